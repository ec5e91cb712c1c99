' Builds a date-filtered production report and shows it in a print preview dialog, and supplies
' helpers that lay out an Excel sheet with C1Excel. ShowReport filters Records by the selected
' dates and feeds the ordered lots into a ReportRange. A ReportBuilder turns them into a
' DataTable, and a view of that table sorted by lot_group is bound to Report and rendered. The
' sheet helpers share the style fields that CreateStyles builds for one workbook, so CreateStyles
' must run on the target book before the write helpers apply those styles. WriteHeaderRows returns
' the next free row index, which a caller can pass on as the row for the column headers.
Imports JasperDataLayer
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Imports System.IO

Imports C1.Win.C1Report
Imports C1.C1Excel


Partial Public Class ReportForm
    Inherits System.Windows.Forms.Form

    'Excel Style--------------------------------

    '-------------------------------------------

#Region "new function"
    ''' <summary>
    ''' Both dates must be set before anything is built; otherwise the user is warned and nothing is
    ''' queried or rendered.
    ''' </summary>
    Private Sub ShowReport()
        If StartDate Is Nothing OrElse EndDate Is Nothing Then
            MsgBox("Please select Begin Date and End Date", MsgBoxStyle.Critical, "Warning")
            Return
        End If

        ' The filter is inclusive at both ends, so a record starting exactly on either bound is
        ' kept, and ordering by StartDate makes the lots reach listExec in chronological order.
        Dim tempList = From item In Records Where item.StartDate >= StartDate.c8cadc823d6b09545b5cc35a6c97055da AndAlso item.StartDate <= EndDate.c1cea57f7bd1706b4aad0be7a6aab6df1 Order By item.StartDate

        Dim listExec As New ReportRange

        For Each lot In tempList
            listExec.cea3d99f3d98144e2072690aaf38ff09c(lot)
        Next

        ' The builder combines the filtered lots with the form's department, category, column,
        ' company and grouping settings and the database user id to produce the table the report
        ' binds to.
        Dim _qe As New ReportBuilder
        _qe.Items = listExec
        _qe.UserId = AppContext.AppDatabase.UserId
        _qe.Department = Department
        _qe.Category = Category
        _qe.Columns = Columns
        _qe.Company = Company
        _qe.Grouping = Grouping
        Dim dt As DataTable = _qe.BuildTable()

        ' A Nothing table ends the method with an information message before any preview form is
        ' created.
        If dt Is Nothing Then
            MsgBox("No Data.", MsgBoxStyle.Information, "Warning")
            Return
        End If

        ' Sorting the view rather than the table makes the report read rows in ascending lot_group
        ' order.
        Dim dv As New DataView(dt)
        dv.Sort = "lot_group asc"
        Try
            Dim _preview As New PrintPreviewForm

            LoadReport("Loading...")

            Dim compID As String = ""
            Dim compName As String = ""
            ' With no configuration loaded, both company strings stay empty and the report fields
            ' are filled with blanks.
            If Not AppContext.Configuration Is Nothing Then
                compID = AppContext.Configuration.Company.CompanyName.Value
                compName = AppContext.Configuration.Company.BranchName.Value
            End If


            '----
            Report.DataSource.ConnectionString = ""
            ' The report reads from the in-memory DataView rather than a database connection, and
            ' RecordSource names the bound table.
            Report.DataSource.Recordset = dv
            Report.DataSource.RecordSource = "Table " & dt.TableName
            Report.Fields("c12E75C90").Text = String.Format("PRODUCTION REPORT FROM DATE '{0}' TO DATE '{1}'", StartDate.c8cadc823d6b09545b5cc35a6c97055da.ToString("dd-MM-yyyy"), EndDate.c1cea57f7bd1706b4aad0be7a6aab6df1.ToString("dd-MM-yyyy"))
            Report.Fields("c3A68722D").Text = compName

            ' ----

            Report.Fields("c3A68722D").Text = String.Format("PRODUCTION REPORT FROM DATE '{0}' TO DATE '{1}'", StartDate.c8cadc823d6b09545b5cc35a6c97055da.ToString("dd-MM-yyyy"), EndDate.c1cea57f7bd1706b4aad0be7a6aab6df1.ToString("dd-MM-yyyy"))
            Report.Fields("c0F1B2354").Text = compName
            ' The inner handler shows render or preview errors, preferring the inner exception's
            ' message, and Finally disposes the preview form whether or not the dialog was shown.
            Try
                Report.Render()

                Dim pages As Integer = -1

                ' The preview opens only when rendering has finished and was not cancelled.
                If Not Report.IsBusy And Not Report.Cancel Then
                    ResetReport()

                    _preview.PrintPreview.Document = Report.Document
                    Dim p As DialogResult = _preview.ShowDialog()
                End If
            Catch ex As Exception
                MsgBox(If(ex.InnerException IsNot Nothing, ex.InnerException.Message, ex.Message))
            Finally
                _preview.Dispose()
            End Try
        Catch ex As Exception
            ' Failures outside rendering, such as in LoadReport or the field assignments, show a
            ' generic message and then call ResetReport.
            MsgBox("Error Report", MsgBoxStyle.Critical, "Warning")
            ResetReport()
        End Try
    End Sub
#End Region


#Region "function format to xls"
    ''' <summary>
    ''' Writes up to three text rows in column 0, skipping any text that SelectionChecker's check
    ''' with argument 1 rejects, so the rows written are packed without gaps: a title and caption
    ''' with no subtitle land in rows 0 and 1 and the function returns 2. A missing sheet returns
    ''' -1.
    ''' </summary>
    Private Function WriteHeaderRows(ByVal sheet As C1.C1Excel.XLSheet,
                                     ByVal lastColumn As Integer,
                                     ByVal title As String,
                                     ByVal subtitle As String,
                                     ByVal caption As String) As Integer

        If sheet Is Nothing Then
            Return -1
        Else
            Dim row As Integer = 0
            Dim colStart As Integer = 0

            If SelectionChecker.c0b5e952e328d85953225374726b273a1(title, 1) Then
                sheet(0, 0).Value = title
                row += 1
            End If

            If SelectionChecker.c0b5e952e328d85953225374726b273a1(subtitle, 1) Then
                sheet(row, 0).Value = subtitle
                row += 1
            End If

            If SelectionChecker.c0b5e952e328d85953225374726b273a1(caption, 1) Then
                sheet(row, 0).Value = caption
                row += 1
            End If


            ' Each written row is merged from column 0 to lastColumn, made 450 units tall and
            ' given the section style; with lastColumn 5, row 1 is merged from cell (1,0) to
            ' (1,5).
            For i As Integer = 0 To row - 1
                sheet(0, 0).Style = _headerStyle

                Dim cr As New C1.C1Excel.XLCellRange(i, i, 0, lastColumn)
                Dim ret = sheet.MergedCells.Add(cr)

                sheet.Rows(i).Height = 450
                sheet.Rows(i).Style = _sectionStyle

            Next

            Return row

        End If
    End Function

    ''' <summary>
    ''' Writes one header per entry of headers into rowIndex and sets that column's width, so spans,
    ''' widths and formats need at least as many entries as headers. A span above 1 merges the
    ''' header across the following columns: a span of 3 at column 2 merges columns 2 to 4. A
    ''' missing sheet does nothing.
    ''' </summary>
    Private Sub WriteColumnHeaders(ByVal sheet As C1.C1Excel.XLSheet,
                                   ByVal rowIndex As Integer,
                                   ByVal headers() As String,
                                   ByVal spans() As Integer,
                                   ByVal widths() As Integer,
                                   ByVal formats() As String)

        If sheet Is Nothing Then

        Else


            For col As Integer = 0 To headers.Count - 1
                sheet(rowIndex, col).Value = headers(col)

                sheet.Columns(col).Width = widths(col)

                ' A given format is a .NET format string, converted to its Excel form and applied
                ' as a new column-wide style.
                If SelectionChecker.c0b5e952e328d85953225374726b273a1(formats(col), 1) Then
                    sheet.Columns(col).Style = New XLStyle(sheet.Book)
                    sheet.Columns(col).Style.Format = XLStyle.FormatDotNetToXL(formats(col))
                End If

                If spans(col) > 1 Then
                    Dim cr As New C1.C1Excel.XLCellRange(rowIndex, rowIndex, col, col + spans(col) - 1)
                    Dim ret = sheet.MergedCells.Add(cr)
                End If
            Next

            ' The title style is set on the whole header row once all of its cells are written.
            sheet.Rows(rowIndex).Style = _titleStyle

        End If
    End Sub

    ''' <summary>
    ''' Writes one row of values and leaves cells whose value is Nothing untouched, including their
    ''' span, format and alignment. spans, formats and aligns are indexed by the same column number,
    ''' so each must be at least as long as values.
    ''' </summary>
    Private Sub WriteDataRows(ByVal sheet As C1.C1Excel.XLSheet,
                              ByVal rowIndex As Integer,
                              ByVal values As Object(),
                              ByVal spans() As Integer,
                              ByVal formats() As String,
                              ByVal aligns As String())

        If sheet Is Nothing Then

        Else


            For col As Integer = 0 To values.Count - 1
                If Not values(col) Is Nothing Then
                    sheet(rowIndex, col).Value = values(col)

                    'merge data
                    If spans(col) > 1 Then
                        Dim cr As New C1.C1Excel.XLCellRange(rowIndex, rowIndex, col, col + spans(col) - 1)
                        Dim ret = sheet.MergedCells.Add(cr)
                    End If
                    ' Each written cell gets its own new style, so its format, bold Courier New
                    ' font and alignment stay on that cell alone.
                    sheet(rowIndex, col).Style = New XLStyle(sheet.Book)
                    If SelectionChecker.c0b5e952e328d85953225374726b273a1(formats(col), 1) Then
                        sheet(rowIndex, col).Style.Format = XLStyle.FormatDotNetToXL(formats(col))
                    End If
                    sheet(rowIndex, col).Style.Font = New System.Drawing.Font("Courier New", 10, Drawing.FontStyle.Bold)

                    ' Only the exact lowercase words left, right and center set alignment; any
                    ' other text keeps the default.
                    If SelectionChecker.c0b5e952e328d85953225374726b273a1(aligns(col), 1) Then
                        Dim _align As String = aligns(col)
                        If _align = "left" Then
                            sheet(rowIndex, col).Style.AlignHorz = XLAlignHorzEnum.Left
                        ElseIf _align = "right" Then
                            sheet(rowIndex, col).Style.AlignHorz = XLAlignHorzEnum.Right
                        ElseIf _align = "center" Then
                            sheet(rowIndex, col).Style.AlignHorz = XLAlignHorzEnum.Center
                        End If
                    End If


                End If

            Next

        End If
    End Sub
#End Region

    ''' <summary>
    ''' Shows a save dialog for an .xls file that proposes fileName and asks before overwriting. It
    ''' returns the chosen path, or an empty string when the user cancels, so callers should test
    ''' for empty before writing.
    ''' </summary>
    Private Function PromptSavePath(ByVal fileName As String) As String
        Dim return_osout As String = ""
        Dim fs As New SaveFileDialog
        fs.OverwritePrompt = True
        fs.Title = "Save Excel File To"
        fs.AddExtension = True
        fs.DefaultExt = ".xls"
        Dim str As String = Today.ToShortDateString.Replace("/", "")

        fs.FileName = fileName

        fs.Filter = "Office Excel (*.xls)|*.xls"

        Dim result As DialogResult
        result = fs.ShowDialog
        If result = Windows.Forms.DialogResult.OK Then

            return_osout = fs.FileName
        End If
        fs.Dispose()
        Return return_osout

    End Function

    ''' <summary>
    ''' Builds the shared styles against the book passed in, so it must run for each new book before
    ''' the write helpers use them. _dataStyle and _footerStyle are clones of _boldStyle and
    ''' _alternateRowStyle given _highlightColor as background, so their bases must be created
    ''' first.
    ''' </summary>
    Private Sub CreateStyles(ByVal book As C1.C1Excel.C1XLBook)



        _headerStyle = New XLStyle(book)
        _headerStyle.AlignHorz = XLAlignHorzEnum.Center
        _headerStyle.AlignVert = XLAlignVertEnum.Top
        _headerStyle.Font = New Font("Courier New", 12, Drawing.FontStyle.Bold Or Drawing.FontStyle.Underline)

        _titleStyle = New XLStyle(book)
        _titleStyle.AlignHorz = XLAlignHorzEnum.Center
        _titleStyle.AlignVert = XLAlignVertEnum.Top
        _titleStyle.Font = New Font("Courier New", 10, Drawing.FontStyle.Bold Or Drawing.FontStyle.Underline)

        _subtitleStyle = New XLStyle(book)
        _subtitleStyle.AlignHorz = XLAlignHorzEnum.Center
        _subtitleStyle.AlignVert = XLAlignVertEnum.Top
        _subtitleStyle.Font = New Font("Courier New", 10, Drawing.FontStyle.Bold)

        _boldStyle = New XLStyle(book)
        _boldStyle.Font = New Font("Courier New", 10, Drawing.FontStyle.Bold)

        _dataStyle = _boldStyle.Clone
        _dataStyle.BackColor = _highlightColor

        _sectionStyle = New XLStyle(book)
        _sectionStyle.Font = New Font("Courier New", 10, Drawing.FontStyle.Bold Or Drawing.FontStyle.Underline)
        _sectionStyle.AlignHorz = XLAlignHorzEnum.Center

        _sectionStyle = New XLStyle(book)
        _sectionStyle.Font = New Font("Courier New", 10, Drawing.FontStyle.Bold Or Drawing.FontStyle.Underline)
        _sectionStyle.AlignHorz = XLAlignHorzEnum.Center

        _alternateRowStyle = New XLStyle(book)
        ' Amounts use a thousands separator and two decimals, so 1234.5 shows as 1,234.50.
        _alternateRowStyle.Format = C1.C1Excel.XLStyle.FormatDotNetToXL("#,##0.00")
        _alternateRowStyle.BorderRight = XLLineStyleEnum.Medium

        _amountStyle = New XLStyle(book)
        _amountStyle.Format = C1.C1Excel.XLStyle.FormatDotNetToXL("#,##0.00")
        _amountStyle.Font = New Font("Courier New", 10, Drawing.FontStyle.Bold)

        _dateStyle = New XLStyle(book)
        _dateStyle.Font = New Font("Courier New", 10, Drawing.FontStyle.Bold)

        _footerStyle = _alternateRowStyle.Clone
        _footerStyle.BackColor = _highlightColor

        _noteStyle = New XLStyle(book)
        _noteStyle.BackColor = _highlightColor

    End Sub

#Region "action"
    ''' <summary>
    ''' Handles selection changes in SourceList and TargetList, not button clicks, and forwards each
    ''' to another member of the form.
    ''' </summary>
    Private Sub HandleShowClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SourceList.SelectedIndexChanged
        c906740a2dd4f9e67ce21fbbceae01178()
    End Sub

    Private Sub HandleRefreshClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TargetList.SelectedIndexChanged
        c99ef3b32f91faffb328ac8844a6081d1()
    End Sub
#End Region


#Region " flexgrid event "
    Private Sub HandleGridMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridView.MouseDown

    End Sub

    ''' <summary>
    ''' Runs only while _isInitializing is True. It takes the current grid row's user data as a
    ''' DataExporter, or Nothing when it is another type, stores it in Filter and passes it on.
    ''' </summary>
    Private Sub HandleGridRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView.RowColChange
        If Not _isInitializing Then Return

        Dim qc As DataExporter = TryCast(GridRowHelpers.GetCurrentRowUserData(GridView), DataExporter)

        Filter = qc

        cb5e58056796d8cd0fb02e0ad3c11e67f(Filter)

    End Sub
#End Region

    ''' <summary>
    ''' Clears both dates and deselects the grid by setting Row to -1, so ShowReport warns until new
    ''' dates are chosen.
    ''' </summary>
    Private Sub HandleClearDates(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        StartDate = Nothing
        EndDate = Nothing
        GridView.Row = -1
        cb7caec9fdbfe343404b29f71ff1da13e()
    End Sub


End Class
