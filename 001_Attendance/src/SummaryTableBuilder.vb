''' <summary>
''' Builds a summary DataTable with one row per record, summing counts and totals over every pay
''' period in ofertas. The constructor sets the report's title, subtitle, visible and groupable
''' columns and options. CollectItems keeps the records from planModificado that have a schedule.
''' BuildTable takes its empty table from CreateSummaryTable. For each period it finds a
''' ScheduleEntry and MenuCollection, generates the period, and merges the period's items into rows
''' that FillRow seeds with zeros and AddTotals adds to. It then sets the approval flag on ofertas
''' from whether each merged item had a commented schedule.
''' </summary>
Public Class SummaryTableBuilder
    Inherits ReportSourceBase

#Region "miembros especificos"

#Region "varibale para el multiidioma"
    ''' <summary>
    ''' Report name and title read the same embedded string. The visible columns are the groupable
    ''' ones plus Dates.
    ''' </summary>
    Public Sub New()
        configuracion = Platform.ReportSettings.Standard
        reporteTitulo = EmbeddedStrings.ReadString(76338)
        Me(Platform.ReportField.Subtitle) = EmbeddedStrings.ReadString(76387)
        atributos = Platform.Attributes.Normal

        'variables para columnas visibles del reporte
        columnasVisibles = Platform.ReportFlags.Summary Or Platform.ReportFlags.Items Or Platform.ReportFlags.Dates Or Platform.ReportFlags.Totals Or Platform.ReportFlags.Clients Or Platform.ReportFlags.Courses Or Platform.ReportFlags.Details
        nombreReporte = EmbeddedStrings.ReadString(76338)
        columnasAgrupables = Platform.ReportFlags.Summary Or Platform.ReportFlags.Items Or Platform.ReportFlags.Totals Or Platform.ReportFlags.Clients Or Platform.ReportFlags.Courses Or Platform.ReportFlags.Details
        opciones = Platform.ReportOptions.ShowTotals Or Platform.ReportOptions.ShowGroups Or Platform.ReportOptions.ShowDetails Or Platform.ReportOptions.ShowComments
    End Sub

    ''' <summary>
    ''' Records without a Schedule are dropped. If planModificado or its Items is missing,
    ''' propiedades keeps whatever value it already had.
    ''' </summary>
    Public Overrides Sub CollectItems()
        Dim propiedad As PhoneCallRecord
        Dim dec As New NodeCollection
        Dim resultado As New ArchiveCollection


        If planModificado IsNot Nothing AndAlso planModificado.Items IsNot Nothing Then

            For Each propiedad In planModificado.Items
                If Not propiedad.Schedule Is Nothing Then
                    resultado.AddUnique(propiedad)
                End If
            Next
            propiedades = resultado
        End If
    End Sub

    Public Overrides Sub Reset()

    End Sub

    Friend Overrides Function CreateState() As Object
        Return Nothing
    End Function

    Public Overrides Sub Initialize()

    End Sub

    Public Overrides Sub Finish()

    End Sub

    Public Overrides Function FormatOption(ByVal contacto As IContact) As String
        Return Nothing
    End Function

#End Region

#Region "Funciones que comparten todos los reportes"

    ''' <summary>
    ''' Returns Nothing in these cases: there are no periods, IdReporte fails the length-5 check, a
    ''' lookup collection is missing, or a schedule lookup or period generation throws. In the last
    ''' case any rows already built are discarded.
    ''' </summary>
    Public Function BuildTable() As DataTable
        Dim deltaFilaPrevia As DataRow
        Dim deltaFila As PhoneCallRecord
        Dim modificadoAllServicios As ScheduleEntry
        Dim menus As MenuCollection
        Dim sumas As Dictionary(Of PhoneCallRecord, DataRow)

        Dim val As DataTable = CreateSummaryTable()
        If ofertas Is Nothing OrElse ofertas.Count <= 0 Then Return Nothing

        If Not TextSearch.HasMinimumLength(IdReporte, 5) OrElse Contacts Is Nothing OrElse Items Is Nothing OrElse Courses Is Nothing OrElse Clients Is Nothing OrElse Rates Is Nothing Then Return Nothing

        modificadoAllServicios = Nothing
        menus = Nothing

        ' Maps each record to its row, so a record that appears in several periods is summed into
        ' one row.
        sumas = New Dictionary(Of PhoneCallRecord, DataRow)

        ' Cleared by any merged item that lacks a schedule or a comment. If nothing is merged, it
        ' stays True.
        Dim todosConComentario As Boolean = True

        For Each ofe As PayPeriod In ofertas
            ' The entry is reused while each period's start date stays in its range. For example,
            ' three periods starting inside one entry's range cause one FindByDate and one
            ' MenuCollection load.
            If modificadoAllServicios Is Nothing OrElse Not modificadoAllServicios.IsWithinRange(ofe.StartDate) Then
                Try
                    modificadoAllServicios = ScheduleEntry.FindByDate(IdReporte, ofe.StartDate)
                    ' When no entry is found, the check below skips this period.
                    If Not modificadoAllServicios Is Nothing Then
                        menus = New MenuCollection(IdReporte, modificadoAllServicios.PrimaryKey)
                    End If
                Catch ex As Exception
                    Return Nothing
                End Try
            End If
            If Not modificadoAllServicios Is Nothing AndAlso Not menus Is Nothing Then
                Try
                    ofe.Generate(IdReporte, modificadoAllServicios, Rates, Contacts, Items, Clients, Courses, menus)

                    Dim gg As Decimal = ofe.CalculateTotals()

                Catch ex As Exception
                    Return Nothing
                End Try
                ' Items are visited by Prefix, then Reference, so this period's new rows are
                ' appended in that order.
                For Each deltaFila In (From dl In ofe.Items
                                       Order By dl.Prefix, dl.Reference)
                    If sumas.ContainsKey(deltaFila) Then
                        deltaFilaPrevia = sumas.Item(deltaFila)
                    Else
                        ' FillRow zeroes the accumulator columns first. AddTotals reads them with
                        ' CInt and CDec, which throw on DBNull.
                        deltaFilaPrevia = val.NewRow
                        Dim ree = Me.FillRow(deltaFilaPrevia, deltaFila)
                        sumas.Add(deltaFila, deltaFilaPrevia)
                    End If
                    If deltaFilaPrevia Is Nothing Then Continue For

                    If Not deltaFila.Schedule Is Nothing Then
                        Me.AddTotals(deltaFilaPrevia, deltaFila.Schedule)
                        If Not deltaFila.Schedule.HasComment Then
                            todosConComentario = False
                        End If
                    Else
                        ' An item with no schedule gets the same missing-comment marker that
                        ' AddTotals writes.
                        deltaFilaPrevia(EmbeddedStrings.ReadString(76261)) = EmbeddedStrings.ReadString(76292)
                        todosConComentario = False
                    End If
                    ' The table's primary key is the record key that FillRow stored. A row already
                    ' added in an earlier period is found here and not added twice, since adding
                    ' the same row again would throw.
                    If Not val.Rows.Contains(deltaFila.PrimaryKey) Then
                        val.Rows.Add(deltaFilaPrevia)
                    End If
                Next
            End If
        Next
        ' A single missing comment or schedule in any period leaves the whole set unapproved.
        ofertas.IsApproved = todosConComentario
        Return val
    End Function


    ''' <summary>
    ''' Column names must match those used by FillRow and AddTotals, so renaming one means changing
    ''' all three methods. The first column is the Integer primary key. The pairs after it hold a
    ''' count (Integer) and a money total (Decimal), except the offered pair, where both columns are
    ''' Decimal. The last column holds the comment marker.
    ''' </summary>
    Private Function CreateSummaryTable() As DataTable

        Dim val As New DataTable
        val.TableName = EmbeddedStrings.ReadString(75937)

        Dim columnas(0) As DataColumn
        columnas(0) = val.Columns.Add(EmbeddedStrings.ReadString(17243), GetType(Integer))
        val.PrimaryKey = columnas

        Dim columnaCantidad As DataColumn = val.Columns.Add(EmbeddedStrings.ReadString(75966), GetType(Integer))

        val.Columns.Add(EmbeddedStrings.ReadString(11488), GetType(String))
        val.Columns.Add(EmbeddedStrings.ReadString(11499), GetType(String))
        val.Columns.Add(EmbeddedStrings.ReadString(11561), GetType(String))

        Dim columnaIdTipo As DataColumn = val.Columns.Add(EmbeddedStrings.ReadString(11578), GetType(String))
        Dim columnaTipoNombre As DataColumn = val.Columns.Add(EmbeddedStrings.ReadString(11595), GetType(String))
        Dim columnaGrupo As DataColumn = val.Columns.Add(EmbeddedStrings.ReadString(11604), GetType(String))

        val.Columns.Add(EmbeddedStrings.ReadString(11621), GetType(String))

        Dim columnaOriginal As DataColumn = val.Columns.Add(EmbeddedStrings.ReadString(75991), GetType(Integer))
        Dim columnaOriginalTotal As DataColumn = val.Columns.Add(EmbeddedStrings.ReadString(76028), GetType(Decimal))

        Dim columnaNuevos As DataColumn = val.Columns.Add(EmbeddedStrings.ReadString(76067), GetType(Integer))
        Dim columnaPrecioNuevos As DataColumn = val.Columns.Add(EmbeddedStrings.ReadString(76100), GetType(Decimal))

        Dim columnaModificado As DataColumn = val.Columns.Add(EmbeddedStrings.ReadString(76135), GetType(Integer))
        Dim columnaPrecioModificado As DataColumn = val.Columns.Add(EmbeddedStrings.ReadString(76158), GetType(Decimal))

        Dim columnaOfertado As DataColumn = val.Columns.Add(EmbeddedStrings.ReadString(76189), GetType(Decimal))
        Dim columnaPrecioOfertado As DataColumn = val.Columns.Add(EmbeddedStrings.ReadString(76236), GetType(Decimal))

        val.Columns.Add(EmbeddedStrings.ReadString(76261), GetType(String))

        Return val

    End Function

    ''' <summary>
    ''' Adds the schedule's four count/total pairs onto the row. For example, a row with original
    ''' count 2 and total 10.50, plus OriginalCount 3 and OriginalTotal 4.25, becomes 5 and 14.75.
    ''' If the schedule, its Record or the row is missing, it returns Nothing and changes nothing.
    ''' </summary>
    Private Function AddTotals(ByVal filaApoyo As DataRow, ByVal propiedad As CallSchedule) As DataRow
        If propiedad Is Nothing OrElse filaApoyo Is Nothing OrElse propiedad.Record Is Nothing Then Return Nothing
        filaApoyo(EmbeddedStrings.ReadString(75991)) = CInt(filaApoyo(EmbeddedStrings.ReadString(75991))) + propiedad.OriginalCount
        filaApoyo(EmbeddedStrings.ReadString(76028)) = CDec(filaApoyo(EmbeddedStrings.ReadString(76028))) + propiedad.OriginalTotal

        filaApoyo(EmbeddedStrings.ReadString(76067)) = CInt(filaApoyo(EmbeddedStrings.ReadString(76067))) + propiedad.NewCount
        filaApoyo(EmbeddedStrings.ReadString(76100)) = CDec(filaApoyo(EmbeddedStrings.ReadString(76100))) + propiedad.NewTotal

        filaApoyo(EmbeddedStrings.ReadString(76135)) = CInt(filaApoyo(EmbeddedStrings.ReadString(76135))) + propiedad.ModifiedCount
        filaApoyo(EmbeddedStrings.ReadString(76158)) = CDec(filaApoyo(EmbeddedStrings.ReadString(76158))) + propiedad.ModifiedTotal

        filaApoyo(EmbeddedStrings.ReadString(76189)) = CDec(filaApoyo(EmbeddedStrings.ReadString(76189))) + propiedad.Offered
        filaApoyo(EmbeddedStrings.ReadString(76236)) = CDec(filaApoyo(EmbeddedStrings.ReadString(76236))) + propiedad.OfferedTotal

        ' The marker is only ever set, never cleared. Once any period's schedule lacks a comment,
        ' the row keeps the marker.
        If Not propiedad.HasComment Then
            filaApoyo(EmbeddedStrings.ReadString(76261)) = EmbeddedStrings.ReadString(76292)
        End If

        Return filaApoyo
    End Function

    ''' <summary>
    ''' Copies the record's descriptive fields and key into a new row and sets the eight
    ''' accumulators to 0. It returns Nothing without changes if the row or the record is missing.
    ''' </summary>
    Private Function FillRow(ByVal filaApoyo As DataRow, ByVal DP As PhoneCallRecord) As DataRow
        If filaApoyo Is Nothing OrElse DP Is Nothing Then Return Nothing

        filaApoyo(EmbeddedStrings.ReadString(11488)) = DP.Reference
        filaApoyo(EmbeddedStrings.ReadString(11499)) = DP.Prefix
        filaApoyo(EmbeddedStrings.ReadString(11561)) = DP.Name
        filaApoyo(EmbeddedStrings.ReadString(11578)) = DP.Title
        filaApoyo(EmbeddedStrings.ReadString(11595)) = DP.Company
        Dim grupo As String = ""
        ' A non-empty Address is stored after a fixed prefix string. An empty Address leaves the
        ' group column as "".
        If TextSearch.HasMinimumLength(DP.Address, 1) Then grupo = EmbeddedStrings.ReadString(5130) & DP.Address
        filaApoyo(EmbeddedStrings.ReadString(11604)) = grupo
        filaApoyo(EmbeddedStrings.ReadString(11621)) = DP.Postcode

        filaApoyo(EmbeddedStrings.ReadString(17243)) = DP.PrimaryKey
        filaApoyo(EmbeddedStrings.ReadString(75991)) = 0
        filaApoyo(EmbeddedStrings.ReadString(76028)) = 0
        filaApoyo(EmbeddedStrings.ReadString(76067)) = 0
        filaApoyo(EmbeddedStrings.ReadString(76100)) = 0
        filaApoyo(EmbeddedStrings.ReadString(76135)) = 0
        filaApoyo(EmbeddedStrings.ReadString(76158)) = 0
        filaApoyo(EmbeddedStrings.ReadString(76189)) = 0
        filaApoyo(EmbeddedStrings.ReadString(76236)) = 0

        Return filaApoyo
    End Function
    Protected Overrides Sub OnStart()

    End Sub

    ''' <summary>
    ''' Returns the name set in the constructor.
    ''' </summary>
    Public Overrides Function GetName() As String

        Return nombreReporte
    End Function

    Protected Overrides Sub OnEnd()

    End Sub

    Public Overrides Sub ApplyFilter(ByVal celda As String)

    End Sub
    ''' <summary>
    ''' With no Return statement, it yields False, the Boolean default, for every cell.
    ''' </summary>
    Public Overrides Function IsSupported(ByVal celda As String) As Boolean

    End Function


#End Region

#End Region
End Class
