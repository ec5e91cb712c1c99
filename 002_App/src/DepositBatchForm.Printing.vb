' Prints the form's item grid and a banded report built from the same grid. PrintGrid copies the
' grid straight into an 11-column C1PrintDocument table, adds a three-cell page header and opens
' it in a PrintPreviewForm. OnRunClicked passes _currentFilter to RenderReport. RenderReport gets
' a DataTable from BuildReportTable, loads the layout through LoadReportLayout, sets the header
' fields, then renders and previews BatchReport. LoadReportLayout runs before the data source and
' fields are set, so those settings apply to the loaded layout. SetDefaultDates and
' ApplyLocalization prepare the date editors and the radio handlers.
Partial Public Class DepositBatchForm
    Inherits System.Windows.Forms.Form
    Implements ChangeBroadcaster.ISubscriber

    ''' <summary>
    ''' Builds the whole document between StartDoc and EndDoc, previews it modally, then disposes
    ''' the preview form and the document.
    ''' </summary>
    Private Sub PrintGrid()
        Dim _rdoc As New C1.C1PrintDocument.C1PrintDocument
        Dim tt As PrintPreviewForm = New PrintPreviewForm
        Dim rt As C1.C1PrintDocument.RenderTable = Nothing

        With _rdoc
            .DefaultUnit = C1.C1PrintDocument.UnitTypeEnum.Twips
            ' The same name is used as the preview window title after EndDoc; the currency label
            ' is looked up by _pageSize.
            .DocumentName = StringTable.GetString(29994) & AppContext.CurrencyNames(_pageSize) & StringTable.GetString(16717) & AppContext.AppDatabase.CompanyName
            .PageSettings.Landscape = True

            ' RenderBlock and the PageHeader assignment below must come after StartDoc and before
            ' EndDoc to be part of the document.
            .StartDoc()

            rt = New C1.C1PrintDocument.RenderTable(_rdoc)
            ' The header loop fills these 11 columns in order, one for each visible grid column,
            ' using i as the target index.
            rt.Columns.AddSome(11)
            Dim row1 As Integer = rt.Header.Rows.Add
            Dim i As Integer = 0


            '///////////////////////////
            '/ ENCABEZADO DE GRILLA
            '//////////////////////////

            For Each col As C1.Win.C1FlexGrid.Column In ItemGrid.Cols
                ' Hidden columns are skipped without advancing i, so the printed header has no
                ' gaps.
                If Not col.Visible Then Continue For
                rt.Header.Cell(0, i).RenderText.Text = GetColumnHeader(col)
                rt.Header.Cell(0, i).StyleTableCell.TextAlignVert = C1.C1PrintDocument.AlignVertEnum.Top
                rt.Header.Cell(0, i).StyleTableCell.Font = New Font(StringTable.GetString(30055), 7, FontStyle.Bold)

                i += 1
            Next

            '///////////////////////////////////////
            '/ CONFIGURACION DE ANCHO DE COLUMNAS
            '//////////////////////////////////////
            rt.Columns(0).WidthStr = StringTable.GetString(30068)
            rt.Columns(1).WidthStr = StringTable.GetString(30081)
            rt.Columns(2).WidthStr = StringTable.GetString(30094)
            rt.Columns(3).WidthStr = StringTable.GetString(30094)
            rt.Columns(4).WidthStr = StringTable.GetString(30094)
            rt.Columns(5).WidthStr = StringTable.GetString(30094)
            rt.Columns(6).WidthStr = StringTable.GetString(30101)
            rt.Columns(7).WidthStr = StringTable.GetString(30101)
            rt.Columns(8).WidthStr = StringTable.GetString(30101)
            rt.Columns(9).WidthStr = StringTable.GetString(30101)
            rt.Columns(10).WidthStr = StringTable.GetString(30101)

            ' The first body row is created here; inside the loop a row is added only when
            ' rowCount is above zero, so the table ends with exactly one row per data row, and
            ' grid row 0 (the header) is skipped.
            rt.Body.Rows.Add()

            Dim pagoAnt As Integer = 0
            Dim rowCount As Integer = 0
            Dim pagoAct As Integer

            For Each rw As C1.Win.C1FlexGrid.Row In ItemGrid.Rows
                ''//////////////////////////////
                ''/ BODY DE LA GRILLA
                ''/////////////////////////////
                If rw.Index <= 0 Then Continue For
                If rowCount > 0 Then rt.Body.Rows.Add()
                pagoAct = CInt(rw.Item(StringTable.GetString(11216)))

                ' Only the first row of a run with the same value prints that number in column 0
                ' and gets a bordered row. For grid values 5, 5, 7, column 0 shows 5, blank, 7.
                ' Because pagoAnt starts at 0, a leading value of 0 is never printed.
                If pagoAct <> pagoAnt Then
                    pagoAnt = pagoAct
                    rt.Body.Cell(rowCount, 0).RenderText.Text = pagoAnt.ToString
                    rt.Body.Cell(rowCount, 0).StyleTableCell.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Far
                    rt.Body.Rows(rowCount).StyleTableCell.Borders.All = New C1.C1PrintDocument.LineDef(Color.Black, 15)
                End If
                ' Body cells read grid columns by fixed index 1 to 10, while the header counts
                ' only visible columns.
                rt.Body.Cell(rowCount, 1).RenderText.Text = GetCellText(rw, 1, "")
                rt.Body.Cell(rowCount, 2).RenderText.Text = GetCellText(rw, 2, "")
                rt.Body.Cell(rowCount, 3).RenderText.Text = GetCellText(rw, 3, "")
                rt.Body.Cell(rowCount, 4).RenderText.Text = GetCellText(rw, 4, "")
                rt.Body.Cell(rowCount, 5).RenderText.Text = GetCellText(rw, 5, "")
                rt.Body.Cell(rowCount, 6).RenderText.Text = GetCellText(rw, 6, StringTable.GetString(2256))

                rt.Body.Cell(rowCount, 7).RenderText.Text = GetCellText(rw, 7, StringTable.GetString(2256))
                rt.Body.Cell(rowCount, 8).RenderText.Text = GetCellText(rw, 8, StringTable.GetString(2256))
                rt.Body.Cell(rowCount, 9).RenderText.Text = GetCellText(rw, 9, StringTable.GetString(2256))
                rt.Body.Cell(rowCount, 10).RenderText.Text = GetCellText(rw, 10, StringTable.GetString(2256))


                rt.Body.Rows(rowCount).StyleTableCell.Font = New Font(StringTable.GetString(30055), 6, FontStyle.Bold)
                rt.Body.Rows(rowCount).StyleTableCell.TextAlignVert = C1.C1PrintDocument.AlignVertEnum.Top

                ' Columns 6 to 10 are right aligned; the first group row right aligns column 0 as
                ' well.
                For cont As Integer = 6 To 10
                    rt.Body.Cell(rowCount, cont).StyleTableCell.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Far
                Next

                rowCount += 1
            Next


            ' The table is disposed as soon as it has been rendered into the document.
            .RenderBlock(rt)
            rt.Dispose()


            ' A one-row, three-column table used as the page header: company name at left,
            ' currency label centred, and a third text at right.
            Dim layout As C1.C1PrintDocument.RenderTable = New C1.C1PrintDocument.RenderTable(_rdoc)
            layout.Columns.AddSome(3)
            layout.Body.Rows.AddSome(1)
            layout.WidthStr = StringTable.GetString(30112)
            layout.Columns.AllWidths = StringTable.GetString(30119)

            layout.Body.Cell(0, 0).RenderText.Text = AppContext.AppDatabase.CompanyName
            layout.Body.Cell(0, 1).RenderText.Text = AppContext.CurrencyNames(_pageSize)
            ' fecha holds a string table entry used as is, not a computed date.
            Dim fecha As String = StringTable.GetString(30126)
            layout.Body.Cell(0, 2).RenderText.Text = fecha

            layout.Body.Rows(0).HeightStr = StringTable.GetString(30157)
            layout.Body.Rows(0).StyleTableCell.Font = New Font(StringTable.GetString(30055), 9, FontStyle.Bold)

            layout.Body.Cell(0, 0).RenderText.Style.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Near
            layout.Body.Cell(0, 1).RenderText.Style.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Center
            layout.Body.Cell(0, 2).RenderText.Style.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Far
            layout.Body.Rows(0).StyleTableCell.TextAlignVert = C1.C1PrintDocument.AlignVertEnum.Center

            CommonHelpers.HideTableBorders(layout)

            ' Set as the document's page header, so the layout table repeats at the top of each
            ' page.
            With .PageHeader
                .RenderObject = layout
                .RenderObject.Style.AlignChildrenHorz = C1.C1PrintDocument.AlignHorzEnum.Far
            End With
            .EndDoc()
        End With

        tt.Text = _rdoc.DocumentName
        tt.PrintPreview.Document = _rdoc

        tt.ShowDialog()
        tt.Dispose()
        _rdoc.Dispose()

    End Sub

    ''' <summary>
    ''' Does nothing when no selection is given. micol lists contacts to leave out of the report,
    ''' and Nothing leaves out none.
    ''' </summary>
    Private Sub RenderReport(ByVal gr As BatchFormSelection, Optional ByVal micol As BalanceStatement = Nothing)

        If gr Is Nothing Then Exit Sub 'Si no ha cargado datos.
        Dim oDatos As DataTable = BuildReportTable(gr, micol)
        LoadReportLayout()

        Dim tt As PrintPreviewForm = New PrintPreviewForm

        ' Data and field texts are applied only after LoadReportLayout, so the loaded definition
        ' receives them.
        BatchReport.DataSource.Recordset = oDatos
        BatchReport.Fields(StringTable.GetString(13741)).Picture = Nothing
        BatchReport.Fields(StringTable.GetString(13741)).Text = AppContext.Configuration.Company.CompanyName.ToString
        BatchReport.Fields(StringTable.GetString(16922)).Text = AppContext.Configuration.Profile.ServerTime.ToString
        BatchReport.Fields(StringTable.GetString(30170)).Text = gr.StartDate.ToString(StringTable.GetString(30203))
        BatchReport.Fields(StringTable.GetString(30238)).Text = StringTable.GetString(30277) & AppContext.Configuration.Company.CompanyName.ToString

        ' Only the All and Custom scopes change this field; any other scope keeps the text from
        ' the layout.
        If gr.Scope = Contact.DepositMonthScope.All Then
            BatchReport.Fields(StringTable.GetString(30330)).Text = StringTable.GetString(30351)
        Else
            If gr.Scope = Contact.DepositMonthScope.Custom Then
                BatchReport.Fields(StringTable.GetString(30330)).Text = StringTable.GetString(30372)
            End If
        End If
        ' A failure in Render or in the preview shows the inner exception's message when one
        ' exists, otherwise its own. The preview form is disposed on both paths.
        Try
            BatchReport.Render()
            tt.PrintPreview.Document = BatchReport.Document
            tt.ShowDialog()
        Catch ex As Exception
            If ex.InnerException IsNot Nothing Then
                MsgBox(ex.InnerException.Message)
            Else
                MsgBox(ex.Message)
            End If
        End Try
        tt.Dispose()



    End Sub


    ''' <summary>
    ''' Returns one DataRow for each visible data row of ItemGrid, leaving out row 0 and any row
    ''' whose Contact is in micol.
    ''' </summary>
    Private Function BuildReportTable(ByVal gr As BatchFormSelection, Optional ByVal micol As BalanceStatement = Nothing) As DataTable
        Dim cc As Boolean = False
        ' OrElse keeps Count from being read on Nothing. cc is True only when micol holds at least
        ' one item.
        If Not (micol Is Nothing OrElse micol.Count <= 0) Then cc = True


        Dim oDt As DataTable = New DataTable
        Dim cColumn As DataColumn
        Dim oDr As DataRow

        Dim cMov As Contact

        ' Six columns. Several target names differ from the grid columns they are filled from, as
        ' the copy below shows.
        cColumn = oDt.Columns.Add(StringTable.GetString(26052), GetType(String))
        oDt.Columns.Add(StringTable.GetString(26029), GetType(String))
        cColumn = oDt.Columns.Add(StringTable.GetString(29229), GetType(String))
        oDt.Columns.Add(StringTable.GetString(29152), GetType(DateTime))
        oDt.Columns.Add(StringTable.GetString(23541), GetType(String))
        oDt.Columns.Add(StringTable.GetString(30385), GetType(Single))


        With ItemGrid

            For Each fila As C1.Win.C1FlexGrid.Row In ItemGrid.Rows
                If fila.Index <= 0 Then Continue For
                If Not fila.Visible Then Continue For
                If cc Then
                    ' The Contact is read from the cell's UserData; TryCast yields Nothing when
                    ' the object there is not a Contact.
                    cMov = TryCast(.GetCellRange(fila.Index, .Cols(StringTable.GetString(28284)).Index).UserData, Contact)
                    If micol.Contains(cMov) Then Continue For
                End If

                oDr = oDt.NewRow()

                ' Each value is copied only when the grid cell is not Nothing; otherwise the field
                ' stays DBNull, as in any new DataRow.
                If Not fila.Item(StringTable.GetString(23369)) Is Nothing Then oDr(StringTable.GetString(26052)) = fila.Item(StringTable.GetString(23369))
                If Not fila.Item(StringTable.GetString(25665)) Is Nothing Then oDr(StringTable.GetString(26029)) = fila.Item(StringTable.GetString(25665))
                If Not fila.Item(StringTable.GetString(29229)) Is Nothing Then oDr(StringTable.GetString(29229)) = fila.Item(StringTable.GetString(29229))
                If Not fila.Item(StringTable.GetString(29152)) Is Nothing Then oDr(StringTable.GetString(29152)) = fila.Item(StringTable.GetString(29152))
                If Not fila.Item(StringTable.GetString(28316)) Is Nothing Then oDr(StringTable.GetString(23541)) = fila.Item(StringTable.GetString(28316))
                ' The grid column that holds the Contact UserData also supplies the value for the
                ' Single column.
                If Not fila.Item(StringTable.GetString(28284)) Is Nothing Then oDr(StringTable.GetString(30385)) = fila.Item(StringTable.GetString(28284))

                oDt.Rows.Add(oDr)

            Next
        End With

        Return oDt
    End Function


    Private Sub LoadReportLayout()
        ' The path is the application directory plus a table entry. When ShowWarnings is set, it
        ' is replaced entirely by another entry. The second argument to Load names the report to
        ' take from that file.
        Dim _path As String = My.Application.Info.DirectoryPath & StringTable.GetString(13087)
        If AppContext.ShowWarnings Then _path = StringTable.GetString(13134)
        BatchReport.Load(_path, StringTable.GetString(27948))

    End Sub



    Private Sub OnRunClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Nothing is passed for micol, so no rows are left out.
        RenderReport(_currentFilter, Nothing)

    End Sub

    Private Sub SetDefaultDates()
        ' Today carries no time of day, so _batchDate and the end date both fall at midnight.
        _batchDate = Today


        EndDateEdit.Value = Today


        ' Start is set to the first day of the current month while end is today.
        StartDateEdit.Value = DateSerial(Today.Year, Today.Month, 1)

    End Sub

    Private Sub ApplyLocalization()
        AttachRadioHandlers(Me)
    End Sub


End Class
