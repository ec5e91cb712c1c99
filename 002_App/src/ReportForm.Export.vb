' Exports the selected records for the chosen date range to a one-sheet C1Excel workbook, and
' opens a print preview for the current filter. ExportRecords gathers the selected records in date
' order into a ReportRange and passes them, with the form's settings, to ReportBuilder to get a
' DataTable. It then writes title rows, column headers, one numbered row per table row and a
' totals row through the form's Write helpers. A running rowIndex tracks the next free sheet row.
' OpenEditor reloads Filter, prepares a PagerContactType report from it and shows the report's
' print documents in a modal PrintPreviewForm.
Imports C1.C1Excel

Partial Public Class ReportForm
    Inherits System.Windows.Forms.Form

#Region "Excel"

    Private Sub ExportRecords()
        ' Both ends of the date range must be set; otherwise an error box is shown and nothing is
        ' exported.
        If StartDate Is Nothing OrElse EndDate Is Nothing Then
            MsgBox(StringTable.GetString(14968), MsgBoxStyle.Critical, StringTable.GetString(13464))
        Else
            'collect the records to export
            Dim ordered = Records.Where(AddressOf IsSelectedRecord).OrderBy(AddressOf GetRecordDate)
            ' The ReportRange receives records in ascending GetRecordDate order, because the query
            ' is sorted before the loop.
            Dim selected As New ReportRange()
            ' Each element is converted to DataExporter as it is enumerated.
            For Each item As DataExporter In ordered
                selected.Add(item)
            Next

            'save as excel file
            Dim sheetName As String = StringTable.GetString(15389)
            Dim savePath As String = PromptSavePath(sheetName)
            ' If the chosen path is not available, the export stops silently before any table is
            ' built.
            If Not SelectionChecker.IsFileAvailable(savePath, 4) Then
                Return
            End If

            Dim builder As New ReportBuilder()
            builder.Items = selected
            builder.UserId = AppContext.AppDatabase.UserId
            builder.Department = Department
            builder.Category = Category
            builder.Columns = Columns
            builder.Company = Company
            builder.Grouping = Grouping

            Dim table As DataTable = builder.BuildTable()
            ' When the builder returns Nothing, an information box is shown and no workbook is
            ' written.
            If table Is Nothing Then
                MsgBox(StringTable.GetString(13515), MsgBoxStyle.Information, StringTable.GetString(13464))
            Else
                Dim view As New DataView(table)
                ' The view's sort decides the order of the detail rows and their numbering.
                ' Compute below still reads the unsorted table.
                view.Sort = StringTable.GetString(14342)

                Dim book As New C1XLBook()
                Dim sheet As XLSheet = book.Sheets.Add()
                sheet.Name = sheetName
                ' This width applies to every sheet column that the header call gives no width of
                ' its own.
                sheet.DefaultColumnWidth = 1400
                ' Styles are created on the book before any row is written.
                Me.CreateStyles(sheet.Book)

                Dim rowIndex As Integer = 0
                Dim companyName As String = ""
                Dim officeName As String = ""
                ' Without Configuration the titles are written with empty company and office
                ' names.
                If AppContext.Configuration IsNot Nothing Then
                    companyName = AppContext.Configuration.Company.CompanyName.Value
                    officeName = AppContext.Configuration.Company.BranchName.Value
                End If

                'title rows
                rowIndex = Me.WriteHeaderRows(sheet, 6, String.Format(StringTable.GetString(15184), companyName), _
                                              String.Format(StringTable.GetString(15241), StartDate.FromDate.ToString(StringTable.GetString(13879)), EndDate.ToDate.ToString(StringTable.GetString(13879))), _
                                              officeName)

                'column headers
                Me.WriteColumnHeaders(sheet, rowIndex, _
                    New String() {"", StringTable.GetString(14367), "", StringTable.GetString(14382), StringTable.GetString(14409), _
                                  StringTable.GetString(14422), StringTable.GetString(14409), StringTable.GetString(14445), _
                                  StringTable.GetString(14482), StringTable.GetString(14499), StringTable.GetString(14520)}, _
                    New Integer() {1, 2, 1, 1, 1, 1, 1, 1, 1, 1, 1}, _
                    New Integer() {800, 1500, 1500, 2000, 2000, 2000, 2000, 2200, 2000, 1600, 1500}, _
                    New String() {"", "", "", "", StringTable.GetString(2256), "", StringTable.GetString(2256), "", _
                                  StringTable.GetString(2256), StringTable.GetString(2256), StringTable.GetString(2256)})
                ' The four arrays are parallel, with one entry per header cell across eleven
                ' cells. The header call returns no index, so this step moves past the header row.
                rowIndex += 1

                'detail rows
                Dim counter As Integer = 1
                For i As Integer = 0 To view.Count - 1
                    ' The counter is written into the underlying DataRow just before the row is
                    ' output, so rows are numbered 1, 2, 3 in the view's sort order.
                    view(i).Row(StringTable.GetString(14531)) = counter
                    Me.WriteRow(sheet, rowIndex, view(i).Row)
                    rowIndex += 1
                    counter += 1
                Next

                'totals
                Dim note As String = ""
                ' The note is filled only when the range is not complete.
                If Not selected.IsComplete Then note = StringTable.GetString(14556)

                Dim countA As Integer = 0
                Dim amountA As Decimal = 0D
                Dim countB As Integer = 0
                Dim amountB As Decimal = 0D
                Dim countC As Integer = 0
                Dim amountC As Decimal = 0D
                Dim amountD As Decimal = 0D
                Dim amountE As Decimal = 0D
                Dim value As Object

                ' Each total is computed over the whole table with an empty filter. A non-numeric
                ' result, such as DBNull from an empty table, leaves that total at zero.
                value = table.Compute(StringTable.GetString(15430), "")
                If IsNumeric(value) Then countA = CInt(value)
                value = table.Compute(StringTable.GetString(15477), "")
                If IsNumeric(value) Then amountA = CDec(value)
                value = table.Compute(StringTable.GetString(15526), "")
                If IsNumeric(value) Then countB = CInt(value)
                value = table.Compute(StringTable.GetString(15569), "")
                If IsNumeric(value) Then amountB = CDec(value)
                value = table.Compute(StringTable.GetString(15614), "")
                If IsNumeric(value) Then countC = CInt(value)
                value = table.Compute(StringTable.GetString(15647), "")
                If IsNumeric(value) Then amountC = CDec(value)
                value = table.Compute(StringTable.GetString(15688), "")
                If IsNumeric(value) Then amountD = CDec(value)
                value = table.Compute(StringTable.GetString(15745), "")
                If IsNumeric(value) Then amountE = CDec(value)

                ' The totals row goes directly below the last detail row, with the note in the
                ' twelfth cell.
                Me.WriteDataRows(sheet, rowIndex, _
                    New Object() {"", StringTable.GetString(14559), "", countA, amountA, countB, amountB, countC, amountC, amountD, amountE, note}, _
                    New Integer() {1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1}, _
                    New String() {"", "", "", "", StringTable.GetString(2256), "", StringTable.GetString(2256), "", _
                                  StringTable.GetString(2256), StringTable.GetString(2256), StringTable.GetString(2256), ""}, _
                    New String() {"", "", "", "", "", "", "", "", "", "", "", "", "", ""})

                ' This row is written one row below the totals only when IsComplete is true. The
                ' note above is set only when it is false, so each export carries exactly one of
                ' the two.
                If selected.IsComplete Then
                    Me.WriteDataRows(sheet, rowIndex + 1, _
                        New Object() {StringTable.GetString(14572)}, _
                        New Integer() {2}, _
                        New String() {""}, _
                        New String() {StringTable.GetString(14597)})
                End If

                Try
                    ' If the book holds a sheet with this name, that sheet is removed before
                    ' saving.
                    If book.Sheets.IndexOf(StringTable.GetString(14606)) >= 0 Then book.Sheets.Remove(StringTable.GetString(14606))
                    book.Save(savePath)
                Catch ex As Exception
                    ' Save failures are reported with the path and the exception message and are
                    ' not rethrown.
                    MsgBox(StringTable.GetString(14619) & savePath & StringTable.GetString(11227) & ex.Message, MsgBoxStyle.OkOnly, Nothing)
                End Try
            End If
        End If
    End Sub
#End Region

#Region "Function"

    Private Sub OpenEditor()
        ' A report can only be built when Filter is set.
        If Filter Is Nothing Then
            MsgBox(StringTable.GetString(13292), MsgBoxStyle.Information, StringTable.GetString(13464))
        Else
            Dim preview As PrintPreviewForm
            Dim options As TeacherCollection
            Dim report As New PagerContactType()
            report._Parent_Source = Filter
            Try
                ' If the reload fails, the error is logged and the method returns before any
                ' report work is done.
                Filter.Reload()
            Catch ex As Exception
                LogModule.ShowError(ex, True)
                Return
            End Try
            ' The report is prepared and named, and its print documents are collected before the
            ' preview receives them.
            report.Prepare()
            options = New TeacherCollection()
            report.ReportName = report.GetName()
            report.CollectPrintDocuments()
            preview = New PrintPreviewForm()
            preview._documents = report.PrintDocuments
            preview.ShowDialog(Me)
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
            preview.Dispose()
        End If
    End Sub
#End Region

End Class
