' Builds a monthly attendance summary report and fills the on-screen grids that go with it.
' BuildMonthlyReport walks every day of the picked month and loads that day's lessons. It totals
' absences and attendances, as counts and hours, per student and department in a LedgerEntryList.
' It then copies those totals into a DataTable shaped by CreateReportTable2 and renders it through
' AttendanceReport. LoadDetailGrid and AddDetailRow list teachers in DataGrid, FormatSummaryRow
' fills a DetailGrid row, and SetAllRowsChecked toggles the IsChecked column of whichever grid
' matches _context.
Imports C1.Win.C1FlexGrid

Partial Public Class AttendanceReportForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing when either argument is Nothing. A missing instructor or department leaves its
    ''' cell as an empty string rather than Nothing.
    ''' </summary>
    Private Sub FormatSummaryRow(row As Row, entry As BookCopy)
        If row Is Nothing OrElse entry Is Nothing Then Return
        With entry
            '' Appointment
            DetailGrid.SetUserData(row.Index, "UserData", entry)
            row("Appointment") = .StartTime.ToShortTimeString()

            Dim instructorCode As String = ""
            If Not .Instructor Is Nothing Then
                instructorCode = .Instructor.Initials
            End If
            row("DoctorName") = instructorCode

            Dim departmentName As String = ""
            If Not .Department(Nothing) Is Nothing Then
                departmentName = .Department(Nothing).Name
            End If
            row("PatientName") = departmentName
        End With
    End Sub

    Private Sub LoadDetailGrid()
        ' The Or-with-1 test equals 1 only when Flags is 0 or 1, so the grid is loaded only for
        ' other flag values.
        If _context Is Nothing OrElse (CInt(_context.Flags) Or 1) = 1 Then Return
        With DataGrid
            .Redraw = False
            ' Keeps only the header row, clearing earlier results before new rows are added;
            ' Redraw stays off during the rebuild and is restored on every exit path.
            .Rows.Count = 1
            Dim report As DetailReport = TryCast(_context, DetailReport)
            If report Is Nothing OrElse report.Entries Is Nothing OrElse report.Entries.Count <= 0 Then
                .Redraw = True
                Return
            End If

            ' The counter advances only for Teacher entries, so skipped entries leave no gaps in
            ' the "No" numbering.
            Dim current As Integer = 1
            For Each group In report.Entries
                Dim staff As Teacher = TryCast(group, Teacher)
                If staff Is Nothing Then Continue For
                Dim row As C1.Win.C1FlexGrid.Row = .Rows.Add
                AddDetailRow(row, staff, current)
                current += 1
            Next

            .Cols("Status").Visible = True
            .Redraw = True
            .Visible = True
        End With
    End Sub

    Private Sub AddDetailRow(row As Row, staff As Teacher, index As Integer)
        If row Is Nothing OrElse staff Is Nothing Then Return
        With staff
            row("No") = index.ToString()
            ' These column keys come from StringTable, so they must match the keys the grid's
            ' columns were created with.
            row(StringTable.GetString(14668)) = .Code
            row(StringTable.GetString(14679)) = .FullName

            row("Date") = CommonHelpers.FormatPhoneNumber(.Phone)
            row("Time") = CommonHelpers.FormatPhoneNumber(.Mobile)
            row("Status") = MailItem.StatusLabel(staff.Status, "")
            ' New rows start checked; SetAllRowsChecked can change this later.
            row("IsChecked") = True

            row.UserData = staff
            ' StyleNew gives this one cell its own style, so the colours below do not spread to
            ' other cells sharing the column style.
            Dim statusCell As CellRange = DataGrid.GetCellRange(row.Index, DataGrid.Cols("Status").Index)
            statusCell.StyleNew.BackColor = System.Drawing.Color.LightBlue
            statusCell.Style.ForeColor = Drawing.Color.Black
        End With
    End Sub
    ''' <summary>
    ''' The grid is chosen by the type of _context: a ReportWindow uses DetailGrid, a DetailReport
    ''' uses DataGrid, and any other type changes nothing.
    ''' </summary>
    Private Sub SetAllRowsChecked(isChecked As Boolean)
        If _context Is Nothing Then Return
        Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = Nothing
        If TypeOf _context Is ReportWindow Then
            grid = DetailGrid
        Else
            If TypeOf _context Is DetailReport Then
                grid = DataGrid
            End If
        End If
        If grid Is Nothing Then Return
        For Each row As Row In grid.Rows
            ' Index 0 is the header row.
            If row.Index <= 0 Then Continue For
            Dim status As Object = row("Status")
            ' Rows already showing "Post into Invoice" keep their current check state.
            If TypeOf status Is String AndAlso CStr(status) = "Post into Invoice" Then Continue For
            row("IsChecked") = isChecked
        Next
    End Sub

    Private Sub BuildMonthlyReport()
        Dim selectedMonth As Date = MonthPicker.Value
        ' The data source is set up before any totals are gathered.
        InitializeReportDataSource()

        Dim entries As New LedgerEntryList
        '' Danh sách ngày trong tháng
        For Month As Integer = 1 To DateTime.DaysInMonth(selectedMonth.Year, selectedMonth.Month)
            Dim currentDay As Date = DateSerial(selectedMonth.Year, selectedMonth.Month, Month)
            ' A new AttendanceStatus is built for each day, so a 31-day month queries the
            ' connection 31 times.
            Dim dayStatus As New AttendanceStatus(AppContext.AppDatabase.Connection, currentDay, _chartBuilder, _columnFilter, Nothing, Nothing)
            If dayStatus.Items Is Nothing OrElse dayStatus.Items.Count <= 0 Then Continue For
            For Each lesson As LessonRecord In dayStatus.Items
                Dim group As GroupItem = TryCast(lesson, GroupItem)
                If Not group Is Nothing Then
                    ' Totals are keyed by student and department, and a missing entry starts from
                    ' a fresh EmployeeDayTotals.
                    Dim totals As EmployeeDayTotals = entries.FindEntry(group.Student, group.Department(Nothing))
                    If totals Is Nothing Then
                        totals = New EmployeeDayTotals With {.Owner = group.Student, .Code = group.Department(Nothing)}
                    End If

                    ' Absent lessons add to Sequence and Amount, and all others add to Position
                    ' and Rate. For example, a 90-minute absence adds 1 to Sequence and 90 / 60 =
                    ' 1.5 hours to Amount.
                    If group.Status(Nothing) = AttendanceStatus.AttendanceStatusEnum.Absent Then
                        totals.Sequence += 1
                        totals.Amount += New Decimal(group.Minutes / 60.0)
                    Else
                        totals.Position += 1
                        totals.Rate += New Decimal(group.Minutes / 60.0)
                    End If
                    ' Called after every change so that new totals enter the list and existing
                    ' ones stay current.
                    entries.AddOrUpdate(totals)
                Else
                    Dim container As ContainerItem = TryCast(lesson, ContainerItem)
                    If container Is Nothing OrElse container.Assignments Is Nothing OrElse container.Assignments.Count <= 0 Then Continue For
                    For Each assignment In container.Assignments
                        ' Container lessons carry only a department name, so a Department holding
                        ' just that name serves as the key.
                        Dim dept As New Department With {.Name = container.DepartmentName}
                        Dim totals As EmployeeDayTotals = entries.FindEntry(assignment.Student, dept)
                        If totals Is Nothing Then
                            totals = New EmployeeDayTotals With {.Owner = assignment.Student, .Code = dept}
                        End If
                        If assignment.Status(Nothing) = AttendanceStatus.AttendanceStatusEnum.Absent Then
                            totals.Sequence += 1
                            totals.Amount += New Decimal(container.Minutes / 60.0)
                        Else
                            totals.Position += 1
                            totals.Rate += New Decimal(container.Minutes / 60.0)
                        End If
                        entries.AddOrUpdate(totals)
                    Next
                End If
            Next
        Next
        ' Math.Round on a Double rounds halves to even, so 5 entries give 2 and 7 entries give 4.
        CurrentPageIndex = Math.Round(entries.Count / 2)
        Dim table As DataTable = CreateReportTable2()
        '' Khai báo giá trị cho từng dòng
        For Each totals In entries
            ' Entries without a department are skipped, since CopyTotalsToRow reads Code.Id and
            ' Code.Name.
            If totals.Code Is Nothing Then Continue For
            Dim newRow As DataRow = table.NewRow
            CopyTotalsToRow(totals, newRow)
            table.Rows.Add(newRow)
        Next
        Try
            Dim preview As PrintPreviewForm = New PrintPreviewForm
            Me.LoadReportLayout("E_TKC_NOP_THANH_TIEN")
            AttendanceReport.DataSource.Recordset = table
            ' The header field shows the picked month as MM/yyyy, for example 03/2024.
            AttendanceReport.Fields("HDRThang").Text = "Tháng " & selectedMonth.ToString("MM/yyyy")
            Try
                ProgressPanel.Visible = True
                Me.UpdateProgress(0)
                GenerateButton.Enabled = False
                AttendanceReport.Render()
            Catch ex As Exception
                ' A render failure shows the inner exception's message when there is one, then
                ' re-enables the button and resets the progress panel.
                MsgBox(If(ex.InnerException, ex).Message)
                GenerateButton.Enabled = True
                Me.ResetProgressPanel()
            End Try
        Catch ex As Exception
            ' Any failure while loading the layout or setting its fields ends here with a critical
            ' message box.
            MsgBox("Chưa khai báo cấu hình báo cáo !", MsgBoxStyle.Critical, "Thông báo hệ thống")
            Me.ResetProgressPanel()
        End Try
    End Sub
    ''' <summary>
    ''' The column keys must stay the same as those written in CopyTotalsToRow. The two count
    ''' columns are Int32 and the two hour columns are Decimal, matching the EmployeeDayTotals
    ''' fields.
    ''' </summary>
    Private Function CreateReportTable2() As DataTable
        Dim table As New DataTable
        Dim noColumn As DataColumn = table.Columns.Add("No", GetType(Int32))
        Dim nameColumn As DataColumn = table.Columns.Add("Name", GetType(String))
        Dim ownerIdColumn As DataColumn = table.Columns.Add(StringTable.GetString(48491), GetType(Int32))
        Dim ownerCodeColumn As DataColumn = table.Columns.Add(StringTable.GetString(14668), GetType(String))
        table.Columns.Add(StringTable.GetString(14679), GetType(String))
        table.Columns.Add(StringTable.GetString(218796), GetType(Int32))
        Dim absentHoursColumn As DataColumn = table.Columns.Add(StringTable.GetString(218835), GetType(Decimal))
        table.Columns.Add(StringTable.GetString(218870), GetType(Int32))
        Dim attendedHoursColumn As DataColumn = table.Columns.Add(StringTable.GetString(218905), GetType(Decimal))
        Return table
    End Function
    Private Sub CopyTotalsToRow(totals As EmployeeDayTotals, row As DataRow)
        ' "No" holds the department's Id and "Name" holds the department's name, not the
        ' student's.
        row("No") = totals.Code.Id
        row("Name") = totals.Code.Name

        row(StringTable.GetString(48491)) = totals.Owner.Id
        row(StringTable.GetString(14668)) = totals.Owner.Code
        row(StringTable.GetString(14679)) = totals.Owner.FullName

        row(StringTable.GetString(218796)) = totals.Sequence
        row(StringTable.GetString(218835)) = totals.Amount
        row(StringTable.GetString(218870)) = totals.Position
        row(StringTable.GetString(218905)) = totals.Rate
    End Sub
End Class
