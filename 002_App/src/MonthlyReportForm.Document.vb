' Builds a C1PrintDocument report for one teacher and also prepares the month grid and its data.
' BuildPrintDocument sets up a page header and footer, fills seven per-day tables from filtered
' marks over the _fromDate to _pivotEnd range, and renders only the non-empty tables between
' StartDoc and EndDoc. InitializeGrid creates _grid, BuildMonthEntries adds one status per day of
' a month to _dateFormatter, and LoadReport passes that same _dateFormatter to the document's Fill
' before writing it into _grid. So LoadReport relies on _grid already existing, and it sees
' whatever statuses BuildMonthEntries has added.
Partial Public Class MonthlyReportForm
    Inherits System.Windows.Forms.Form

#Region " Main printing "
    Private Function BuildPrintDocument(ByVal selectedTeacher As Teacher) As C1.C1PrintDocument.C1PrintDocument
        ' With no teacher there is nothing to report, so the caller gets Nothing instead of a
        ' document and must check for it.
        If selectedTeacher Is Nothing Then Return Nothing

#Region " Khai bao bien "
        Dim preview As New PrintPreviewForm
        Dim tables(0 To 7) As C1.C1PrintDocument.RenderTable
        ' Both ends of the range are formatted as day/month/year, for example 05/03/2024.
        Dim fromText As String = Format(Me._fromDate, "dd/MM/yyyy")
        Dim toText As String = Format(Me._pivotEnd, "dd/MM/yyyy")

#End Region

#Region " Khai bao ben trong "
        Dim index As Integer
#End Region

#Region " Khai bao C1PrintDocument object "
        Dim doc As New C1.C1PrintDocument.C1PrintDocument
#End Region

#Region " Config properties cua Document "
        With doc
            ' The teacher name and the suffix are joined with no separator, and the same text
            ' appears again in the header's second row.
            .DocumentName = selectedTeacher.Name & "SlsReport" '<--- Ten tai lieu
            .PageSettings.Landscape = False
            ' Header, footer
            .PageSettings.Margins.Top = 10
            .PageSettings.Margins.Left = 40
            .PageSettings.Margins.Bottom = 20
        End With
#End Region

#Region " Printing code "

#Region " Page header code "
        ' Page header
        Dim headerTable As New C1.C1PrintDocument.RenderTable(doc) ' Tao table

        With headerTable
            .Columns.AddSome(1)
            .Body.Rows.AddSome(3)
            ' The header is 60% of the page bounds width, so a width of 800 gives CInt(480) = 480.
            .Width = CInt(doc.PageSettings.Bounds.Width * 0.6)
            .Columns.AllWidths = 4.5


        End With

        ' The header has one column and three rows: the organization title, the report name, then
        ' the location with today's date.
        headerTable.Body.Cell(0, 0).RenderText.Text = AppContext.Configuration.Organization.Title.ToString
        headerTable.Body.Cell(0, 0).RenderText.Style.Font = New System.Drawing.Font("Times New Roman", 11, FontStyle.Regular)
        headerTable.Body.Cell(0, 0).RenderText.Style.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Center

        headerTable.Body.Cell(1, 0).RenderText.Text = selectedTeacher.Name & "SlsReport"
        headerTable.Body.Cell(1, 0).RenderText.Style.Font = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
        headerTable.Body.Cell(1, 0).RenderText.Style.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Center

        ' The third row's text is set only when Codes exists, but its font and alignment are
        ' styled either way, so otherwise it stays blank.
        If AppContext.Codes IsNot Nothing Then
            headerTable.Body.Cell(2, 0).RenderText.Text = AppContext.Codes.Location & " ngày " & Today().ToString("dd/MM/yyyy")
        End If

        headerTable.Body.Cell(2, 0).RenderText.Style.Font = New System.Drawing.Font("Arial", 9, FontStyle.Regular)
        headerTable.Body.Cell(2, 0).RenderText.Style.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Center


        ' Cell border settings via .Body properties
        headerTable.Body.Rows(0).StyleTableCell.BorderTableVert.Empty = True

        ' Table border settings via .Style properties
        headerTable.Style.Borders.Top.Empty = True
        headerTable.Style.Borders.Left.Empty = True
        headerTable.Style.Borders.Right.Empty = True
        headerTable.Style.Borders.Bottom.Empty = True

        ' As the page header, this table repeats on every page of the document.
        With doc.PageHeader
            .RenderObject = headerTable
            .RenderObject.Style.AlignChildrenHorz = C1.C1PrintDocument.AlignHorzEnum.Center
        End With

#End Region

#Region " Page footer code "
        ' Page footer
        Dim footerTable As New C1.C1PrintDocument.RenderTable(doc)

        With footerTable
            .Columns.AddSome(3)
            .Body.Rows.AddSome(1)
            ' The footer takes 85% of the page width: 800 - CInt(120) = 680.
            .Width = doc.PageSettings.Bounds.Width - CInt(0.15 * doc.PageSettings.Bounds.Width)
            .Columns.AllWidths = 2.5
        End With
        ' The footer's single row puts the print date near-aligned in cell 0 and the preparer
        ' label far-aligned in cell 2, and leaves the middle cell empty.
        footerTable.Body.Cell(0, 0).RenderText.Text = "Ngày in: " & Format(Date.Today, "dd/MM/yyyy")
        footerTable.Body.Cell(0, 2).RenderText.Text = "Người lập"
        footerTable.Body.Cell(0, 0).RenderText.Style.Font = New System.Drawing.Font("Verdana", 9, FontStyle.Regular)
        footerTable.Body.Cell(0, 2).RenderText.Style.Font = New System.Drawing.Font("Verdana", 9, FontStyle.Regular)
        footerTable.Body.Cell(0, 0).RenderText.Style.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Near
        footerTable.Body.Cell(0, 2).RenderText.Style.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Far

        ' Cell border settings via .Body properties
        footerTable.Body.Rows(0).StyleTableCell.BorderTableVert.Empty = True

        ' Table border settings via .Style properties
        footerTable.Style.Borders.Top.Empty = True
        footerTable.Style.Borders.Left.Empty = True
        footerTable.Style.Borders.Right.Empty = True
        footerTable.Style.Borders.Bottom.Empty = True

        With doc.PageFooter
            .RenderObject = footerTable
            .RenderObject.Style.AlignChildrenHorz = C1.C1PrintDocument.AlignHorzEnum.Center
        End With
#End Region

#Region " Begin content "
        ' StartDoc must come before the RenderBlock calls below, and EndDoc closes the document
        ' after them.
        doc.StartDoc()
        ' Noi dung
#End Region

#Region " Noi dung cac table "
        ' Khai bao table chinh cho report
        For index = 0 To 6
            ' Slots 0 to 6 each get a table with eight columns, and DayNames is read with the same
            ' index, so table slot and day name line up.
            tables(index) = New C1.C1PrintDocument.RenderTable(doc)
            tables(index).Columns.AddSome(8)
            tables(index).Header.Rows.AddSome(1)

            tables(index).Columns(0).Width = 0.8
            tables(index).Columns(0).StyleTableCell.Font = New System.Drawing.Font("Verdana", 8, FontStyle.Regular)
            tables(index).Columns(1).Width = 0.9
            tables(index).Columns(1).StyleTableCell.Font = New System.Drawing.Font("Verdana", 8, FontStyle.Regular)
            tables(index).Columns(2).Width = 0.9
            tables(index).Columns(2).StyleTableCell.Font = New System.Drawing.Font("Verdana", 8, FontStyle.Regular)
            tables(index).Columns(3).Width = 0.4
            tables(index).Columns(3).StyleTableCell.Font = New System.Drawing.Font("Verdana", 8, FontStyle.Regular)
            tables(index).Columns(4).Width = 1.2
            tables(index).Columns(4).StyleTableCell.Font = New System.Drawing.Font("Verdana", 8, FontStyle.Regular)
            tables(index).Columns(5).Width = 1
            tables(index).Columns(5).StyleTableCell.Font = New System.Drawing.Font("Verdana", 8, FontStyle.Regular)
            tables(index).Columns(6).Width = 1.2
            ' Column 6 holds the note and uses a smaller 7-point font, while the other columns use
            ' 8 points.
            tables(index).Columns(6).StyleTableCell.Font = New System.Drawing.Font("Verdana", 7, FontStyle.Regular)
            tables(index).Columns(7).Width = 1
            tables(index).Columns(7).StyleTableCell.Font = New System.Drawing.Font("Verdana", 8, FontStyle.Regular)

            ' The day title is indented by two spaces and spans the first three columns of the
            ' header row.
            tables(index).Header.Cell(0, 0).RenderText.Text = Space(2) & AppContext.DayNames(index)
            tables(index).Header.Cell(0, 0).SpanColumns = 3
            tables(index).Header.Cell(0, 0).RenderText.Style.Font = New System.Drawing.Font("Verdana", 12, FontStyle.Bold)
        Next

        ' The filter combines the teacher with two loads over the same date range, and the rows
        ' below keep the order that Sort produces.
        Dim marks As ReportFilter = ReportFilter.Create(selectedTeacher, _fieldBinder.Load(Me._fromDate, Me._pivotEnd), _endPeriodCalculator.Load(Me._fromDate, Me._pivotEnd))
        marks.Sort()
        For Each mark As AttendanceMark In marks
            ' DayIndex picks the day table, so it must be between 0 and 6 for the row to be
            ' rendered.
            Dim dayIndex As Byte = mark.DayIndex
            tables(dayIndex).Body.Rows.AddSome(1)
            ' After one row is added, the new row's index is Count - 1.
            Dim row As Integer = tables(dayIndex).Body.Rows.Count - 1
            ' Each mark is cast to ScheduleItem for its time, customer and room, so a mark of any
            ' other type throws here.
            tables(dayIndex).Body.Cell(row, 0).RenderText.Text = CType(mark, ScheduleItem).StartTime.ToShortTimeString
            ' Assignment2 rows show the description and leave column 2 blank, while ResultRecord
            ' rows show the customer code, name and formatted phone when those exist; columns 3
            ' and 4 are never filled.
            If TypeOf mark Is Assignment2 Then
                tables(dayIndex).Body.Cell(row, 1).RenderText.Text = mark.Description
                tables(dayIndex).Body.Cell(row, 2).RenderText.Text = ""
            ElseIf TypeOf mark Is ResultRecord Then
                If CType(mark, ScheduleItem).Customer IsNot Nothing Then
                    tables(dayIndex).Body.Cell(row, 1).RenderText.Text = CType(mark, ScheduleItem).Customer.Code
                    tables(dayIndex).Body.Cell(row, 2).RenderText.Text = CType(mark, ScheduleItem).Customer.Name
                    If CType(mark, ScheduleItem).Customer.Contact IsNot Nothing Then
                        tables(dayIndex).Body.Cell(row, 5).RenderText.Text = CommonHelpers.FormatPhoneNumber(CType(mark, ScheduleItem).Customer.Contact.Phone)
                    End If
                End If
            End If
            ' Note and room are filled for every mark, whatever its type.
            tables(dayIndex).Body.Cell(row, 6).RenderText.Text = mark.Note
            If CType(mark, ScheduleItem).Room IsNot Nothing Then
                tables(dayIndex).Body.Cell(row, 7).RenderText.Text = CType(mark, ScheduleItem).Room.Name
            End If
        Next

        For i As Byte = 0 To 6
            ' Only days that received at least one body row are rendered, so days with no marks
            ' are left out of the document entirely.
            If tables(i).Body.Rows.Count > 0 Then
                Dim measure = doc.RenderBlock(tables(i))
            End If
        Next
#End Region

#End Region

        doc.EndDoc()
        Return doc
    End Function

    Private Sub OnLayoutChanged(ByVal value As Integer)

    End Sub

#End Region

#Region " Tao grid "
    Private Sub InitializeGrid()
        ' A new grid replaces any existing _grid, and Redraw is turned off here and not turned
        ' back on in this method.
        _grid = New C1.Win.C1FlexGrid.C1FlexGrid
        With _grid
            .Redraw = False
            ' The grid has 13 columns and 25 rows, but only columns 0, 1, 3, 4, 9, 11 and 12 get
            ' names for lookup.
            .Cols.Count = 13
            .Rows.Count = 25

            .Cols(0).Name = "c4a6b4cb6ac1ba9d48813615c91ab8465"
            .Cols(1).Name = "ceb954eac9da196672b4ca870538bbf53"
            .Cols(3).Name = "c4c49543fb21eadbe89d315c5e4b75afe"
            .Cols(4).Name = "c603eb93d43228ab4938128ffab77cb2b"
            .Cols(9).Name = "c5bd9eb147f3b8a4f9ad5b43431fea8cb"
            .Cols(11).Name = "c1463464c2572d75ef79f6ca841974dcf"
            .Cols(12).Name = "c8cbe892ba1de9d580d997b2cdbe81ec1"
        End With
    End Sub
#End Region

#Region " Tra ve 1 collection gom cac ngay trong thang "
    Private Function BuildMonthEntries(ByVal month As Date) As CalendarModel
        Dim entries As New CalendarModel
        ' For a year outside 2000 to 2100 the caller gets Nothing, not the empty model created
        ' above.
        If month.Year < 2000 Or month.Year > 2100 Then Return Nothing

        Dim firstDay As Date = DateSerial(month.Year, month.Month, 1)
        ' Only the day count is used: February 2024 gives 29, so the loop runs f = 1 to 29.
        Dim lastDay As Date = DateSerial(month.Year, month.Month, Date.DaysInMonth(month.Year, month.Month))
        For f As Integer = 1 To lastDay.Day
            Dim currentDay As Date = DateSerial(month.Year, month.Month, f)
            Dim status As AttendanceStatus = Nothing
            Try
                ' Each status is added to _dateFormatter before the emptiness check, so
                ' _dateFormatter gets every day that constructed, while entries keeps only the
                ' non-empty ones.
                status = New AttendanceStatus(AppContext.AppDatabase.Connection, currentDay, Me._category, Me._branch, Me._department, Me._account)
                _dateFormatter.Add(status)
            Catch ex As Exception
                ' On failure a critical message is shown and the loop stops, so the method returns
                ' the days collected so far, and those days also stay in _dateFormatter.
                MsgBox("Không thể khởi tạo thời gian của 1 ngày", MsgBoxStyle.Critical, "Maỵ qúa")
                Exit For
            End Try
            ' Empty or missing statuses fall into the empty branch and are skipped.
            If status Is Nothing OrElse status.IsEmpty Then
            Else
                entries.Add(status)
            End If
        Next

        Return entries
    End Function
#End Region

#Region " line "

#Region " Tra ve du lieu cua thang "
    Private Function LoadReport(ByVal selectedTeacher As Teacher, ByVal document As C1.C1PrintDocument.C1PrintDocument) As PageDocument

        ' Or evaluates both tests. Nothing is returned when there is no teacher or
        ' _otherMonthStart is earlier than 1990, which includes an unset Date whose year is 1.
        If selectedTeacher Is Nothing Or Me._otherMonthStart.Year < 1990 Then Return Nothing
        ' The document is looked up by _monthStart, while the grid below is filled using
        ' _otherMonthStart.
        Dim record As PageDocument = _contextHelp.GetDocument(AppContext.AppDatabase.Connection, selectedTeacher, Me._monthStart)
        If record Is Nothing Then Return Nothing

        ' Fill receives the shared _dateFormatter built by BuildMonthEntries, with the filters
        ' ordered category, account, department, branch, which differs from the order
        ' AttendanceStatus takes.
        record.Fill(AppContext.AppDatabase.Connection, _dateFormatter, _category, _account, _department, _branch)
        ' PopulateGrid writes into _grid, so InitializeGrid must have run before this call.
        AttendanceForm4.PopulateGrid(record, Me._grid, _otherMonthStart)


        Return record
    End Function
#End Region

#End Region




End Class
