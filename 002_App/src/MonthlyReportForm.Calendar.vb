' Fills a month calendar grid and builds a payment summary from it. Seven hidden weekday rows sit
' at the top of _grid, and up to six week columns start at _dataColumn; each calendar cell holds
' its day of the month as a Byte in UserData. The Find helpers walk those rows and columns to map
' a day, a weekday or a student back to a grid position, returning -1 when nothing matches.
' UpdateDateRanges sets _monthStart and the period fields from the date pickers and check boxes,
' and PopulateCalendar and LoadItems read those fields, so it must run before them. BuildReport
' writes paid totals back into each student row and builds a summary RenderTable.
Imports C1.C1PrintDocument

Partial Public Class MonthlyReportForm
    Inherits System.Windows.Forms.Form

#Region " Fields & Variables "

#End Region

#Region " Print "
    ''' <summary>
    ''' Only rows whose student column holds a Student in UserData are counted, so weekday rows and
    ''' other rows are skipped. Cells in the six week columns that hold a GroupItem add to the row
    ''' totals.
    ''' </summary>
    Private Sub BuildReport(ByRef myreport As C1PrintDocument)
        Dim totalPaid As Integer = 0 ' Total paid
        Dim totalCommission As Decimal = 0
        Dim studentCount As Integer = 0
        Dim totalAmount As Decimal = 0

        For Each gridRow As C1.Win.C1FlexGrid.Row In _grid.Rows
            Dim range As C1.Win.C1FlexGrid.CellRange = _grid.GetCellRange(gridRow.Index, _grid.Cols(StringTable.GetString(14668)).Index)
            If Not TypeOf range.UserData Is Student Then Continue For
            studentCount += 1

            Dim paidCount As Integer = 0
            Dim paidAmount As Decimal = 0
            Dim rowCommission As Decimal = 0

            ' Six columns, weekIndex 0 to 5, because a month can span six calendar weeks in
            ' PopulateCalendar.
            For weekIndex As Integer = 0 To 5
                range = _grid.GetCellRange(gridRow.Index, _dataColumn.Index + weekIndex)
                Dim cell As GroupItem = TryCast(range.UserData, GroupItem)

                If cell Is Nothing Then Continue For

                ' A status that cannot be read becomes Byte.MaxValue, which matches no case below,
                ' so that cell adds nothing.
                Dim status As Byte = CommonHelpers.AsByte(cell.CourseStatus(Nothing), Byte.MaxValue) ' courses_status
                Dim cellAmount As Decimal = cell.PaymentAmount(Nothing) ' payment_amount
                Dim cellCommission As Decimal = cell.Commission(Nothing) ' commission

                ' Only status 0 changes the totals. The other cases are matched but change
                ' nothing, so refunds, debts, pensions and free lessons leave the row sums alone.
                Select Case status

                    Case 0 ' paid
                        paidCount += 1
                        paidAmount += cellAmount
                        rowCommission += cellCommission
                    Case 1 ' refund

                    Case 2 ' debtor

                    Case 3 ' pension

                    Case 4 ' free
                End Select

            Next

            gridRow(StringTable.GetString(188140)) = paidCount ' paid_total
            gridRow(StringTable.GetString(41398)) = Format(paidAmount, StringTable.GetString(79577)) ' paid_amount
            gridRow(StringTable.GetString(4296)) = Format(rowCommission, StringTable.GetString(79577)) ' commission
            ' The balance is paid amount minus commission. For example, 300 paid with 45
            ' commission shows 255, formatted with the same format string as the other money
            ' columns.
            gridRow(StringTable.GetString(188161)) = Format(paidAmount - rowCommission, StringTable.GetString(79577)) ' balance

            totalAmount += paidAmount ' total_amount
            totalCommission += rowCommission ' total_commission
            totalPaid += paidCount ' total_paid
        Next

        ' Builds a three-row, two-column summary: label on the left, value on the right. The rows
        ' hold total paid lessons, number of students and total commission.
        _currentTable = New C1.C1PrintDocument.RenderTable(myreport)
        _currentTable.Columns.AddSome(2)
        _currentTable.Body.Rows.AddSome(3)
        _currentTable.Style.AlignInParentHorz = AlignInParentHorzEnum.Center

        _currentTable.Columns.Item(0).Width = 2.5
        _currentTable.Columns.Item(1).Width = 1.2
        _currentTable.Body.Cell(0, 0).RenderText.Text = StringTable.GetString(188172)
        _currentTable.Body.Cell(0, 1).RenderText.Text = totalPaid.ToString
        _currentTable.Body.Cell(1, 0).RenderText.Text = StringTable.GetString(188201)
        _currentTable.Body.Cell(1, 1).RenderText.Text = studentCount.ToString
        _currentTable.Body.Cell(2, 0).RenderText.Text = StringTable.GetString(188244)
        _currentTable.Body.Cell(2, 1).RenderText.Text = Format(totalCommission, StringTable.GetString(79577))

        _currentTable.Body.StyleTableCell.TextAlignHorz = AlignHorzEnum.Left
        _currentTable.Body.Cell(0, 1).StyleTableCell.TextAlignHorz = AlignHorzEnum.Center
        _currentTable.Body.Cell(1, 1).StyleTableCell.TextAlignHorz = AlignHorzEnum.Center
        _currentTable.Body.Cell(2, 1).StyleTableCell.TextAlignHorz = AlignHorzEnum.Center
        ' The bold body font is set for every cell first, and the value column is then switched
        ' back to regular, so only the labels stay bold.
        _currentTable.Body.StyleTableCell.Font = New Font(StringTable.GetString(30055), 9, FontStyle.Bold)

        _currentTable.Body.Cell(0, 1).StyleTableCell.Font = New Font(StringTable.GetString(30055), 9, FontStyle.Regular)
        _currentTable.Body.Cell(1, 1).StyleTableCell.Font = New Font(StringTable.GetString(30055), 9, FontStyle.Regular)
        _currentTable.Body.Cell(2, 1).StyleTableCell.Font = New Font(StringTable.GetString(30055), 9, FontStyle.Regular)
    End Sub
#End Region

#Region " GRG_SETS "
    ''' <summary>
    ''' Scans the six week columns of one weekday row for the cell whose UserData equals dayOfMonth
    ''' and returns that column index. The day must be 1 to 31. An empty UserData converts to 0 and
    ''' so never matches. A conversion error returns -1.
    ''' </summary>
    Private Function FindColumnByValue(ByVal rowIndex As Integer, ByVal dayOfMonth As Byte) As Integer
        If rowIndex < 0 Then Return -1
        If Not (dayOfMonth > 0 And dayOfMonth < 32) Then Return -1
        Try

            For weekIndex As Integer = 0 To 5
                Dim range As C1.Win.C1FlexGrid.CellRange = _grid.GetCellRange(rowIndex, _dataColumn.Index + weekIndex)
                Dim cellValue As Byte = CType(range.UserData, Byte)
                If cellValue = dayOfMonth Then Return _dataColumn.Index + weekIndex
            Next
        Catch ex As Exception
        End Try
        Return -1
    End Function

    ''' <summary>
    ''' Walks down from startRow while rows share the same UserData group key. It returns the last
    ''' row before one whose value column exceeds maxValue, or the last row of the group. For
    ''' example, if rows 5 to 7 hold values 1, 3 and 9 with maxValue 4, it returns 6. If startRow
    ''' itself exceeds maxValue, the result is startRow - 1.
    ''' </summary>
    Private Function FindRowGroupEnd(ByVal startRow As Integer, ByVal maxValue As Byte) As Integer
        If startRow < 0 Then Return startRow
        Try
            Dim currentRow As Integer = startRow
            Dim groupKey As Integer = CInt(_grid.Rows(currentRow).UserData)
            Do While currentRow < _grid.Rows.Count AndAlso CInt(_grid.Rows(currentRow).UserData) = groupKey
                Dim range As C1.Win.C1FlexGrid.CellRange = _grid.GetCellRange(currentRow, _grid.Cols(StringTable.GetString(1953)).Index)
                ' Checked before currentRow advances, so the row that exceeds the limit is never
                ' included.
                If CByte(range.UserData) > maxValue Then Return currentRow - 1
                currentRow += 1
            Loop
            Return currentRow - 1
        Catch ex As Exception
        End Try
        ' Reached only through the catch, so any conversion error yields startRow rather than -1.
        Return startRow
    End Function

    ''' <summary>
    ''' Looks within startRow's weekday group, whose key must be 0 to 6, for a row whose student
    ''' cell holds this exact Student instance and whose value cell equals value.
    ''' </summary>
    Private Function FindMatchingCell(ByVal startRow As Integer, ByVal targetStudent As Student, ByVal value As Byte) As Integer
        If startRow < 0 Then Return -1
        Try
            Dim currentRow As Integer = startRow
            Dim groupKey As Integer = CType(_grid.Rows(currentRow).UserData, Integer)
            If Not (groupKey >= 0 And groupKey < 7) Then Return -1
            ' No row-count bound is checked here. Running past the last row raises an exception,
            ' which the catch turns into -1.
            Do While CInt(_grid.Rows(currentRow).UserData) = groupKey
                Dim studentRange As C1.Win.C1FlexGrid.CellRange = _grid.GetCellRange(currentRow, _grid.Cols(StringTable.GetString(14668)).Index)
                Dim valueRange As C1.Win.C1FlexGrid.CellRange = _grid.GetCellRange(currentRow, _grid.Cols(StringTable.GetString(1953)).Index)
                ' Is compares references, so an equal but separate Student object does not match.
                If studentRange.UserData Is targetStudent And CInt(valueRange.UserData) = value Then Return currentRow
                currentRow += 1
            Loop
        Catch ex As Exception
            Return -1
        End Try
        Return -1
    End Function

    ''' <summary>
    ''' Returns the grid index of the first row whose UserData is the weekday index dayIndex.
    ''' </summary>
    Private Function FindRowByWeekday(ByVal dayIndex As Integer) As Integer
        If Not (dayIndex >= 0 And dayIndex < 7) Then Return Nothing

        For Each gridRow As C1.Win.C1FlexGrid.Row In _grid.Rows
            ' The value 7 marks rows with no usable weekday, so they can never match a valid
            ' dayIndex.
            Dim rowDay As Byte = 7
            Try
                If CType(gridRow, C1.Win.C1FlexGrid.RowCol).UserData IsNot Nothing Then
                    Dim rowValue As Integer = CInt(CType(gridRow, C1.Win.C1FlexGrid.RowCol).UserData)
                    If (rowValue >= 0 And rowValue < 7) Then rowDay = CByte(rowValue)
                End If
            Catch ex As Exception
                Return -1
            End Try

            If rowDay < 7 And rowDay = dayIndex Then Return gridRow.Index
        Next

        Return -1
    End Function

#End Region

    ''' <summary>
    ''' Adds one hidden row per weekday with its index in UserData, then places each day of the
    ''' month into its weekday row and week column. Row access by weekdayNumber - 1 needs these
    ''' seven rows to be grid rows 0 to 6.
    ''' </summary>
    Private Sub PopulateCalendar()
        For dayIndex As Byte = 0 To 6
            With _grid.Rows.Add
                .Item(1) = AppContext.WeekDays(dayIndex)
                .UserData = dayIndex
                .Visible = False
            End With
        Next

        Dim weekIndex As Integer = 0
        ' DatePart with Monday first gives 1 to 7. Subtracting 1 lets the loop increment before
        ' use, so day 1 lands on its own weekday. For example, a month starting on Wednesday gives
        ' 3 - 1 = 2, and day 1 becomes 3, which is row 2.
        Dim weekdayNumber As Integer = CType(DatePart(DateInterval.Weekday, _monthStart, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1), Integer) - 1
        Dim calendarRow As C1.Win.C1FlexGrid.Row
        Dim range As C1.Win.C1FlexGrid.CellRange
        For dayOfMonth As Integer = 1 To Date.DaysInMonth(_monthStart.Year, _monthStart.Month)

            weekdayNumber += 1
            ' After Sunday (7) the count wraps to Monday and moves to the next week column. A
            ' 31-day month starting on a Sunday reaches weekIndex 5 on day 30.
            If weekdayNumber > 7 Then
                weekdayNumber = 1
                weekIndex += 1
            End If

            calendarRow = _grid.Rows(weekdayNumber - 1)
            calendarRow(_dataColumn.Index + weekIndex) = CStr(dayOfMonth)
            range = _grid.GetCellRange(weekdayNumber - 1, _dataColumn.Index + weekIndex)
            ' The Byte day number in UserData is what FindColumnByValue matches against.
            range.UserData = CType(dayOfMonth, Byte)

        Next
    End Sub

    ''' <summary>
    ''' Derives the month from StartDateEdit, a second month from DateLimitEdit, and the closing
    ''' dates from EndDateEdit. It then picks _periodStart and _periodEnd from the three check
    ''' boxes.
    ''' </summary>
    Private Sub UpdateDateRanges()
        Dim selectedDate As Date = StartDateEdit.Value
        _monthStart = DateSerial(selectedDate.Year, selectedDate.Month, 1)
        _monthEnd = DateSerial(selectedDate.Year, selectedDate.Month, Date.DaysInMonth(selectedDate.Year, selectedDate.Month))

        selectedDate = DateLimitEdit.Value
        _otherMonthStart = DateSerial(selectedDate.Year, selectedDate.Month, 1)
        _otherMonthEnd = DateSerial(selectedDate.Year, selectedDate.Month, Date.DaysInMonth(selectedDate.Year, selectedDate.Month))

        Dim endDate As Date = EndDateEdit.Value

        ' For closings
        _fromDate = CommonHelpers.NextDayOfWeek(0, endDate, True, True) ' Для решения
        _pivotEnd = CommonHelpers.NextDayOfWeek(0, endDate, True, False)

        ' For open episods
        If ShowGridLinesCheckBox.Checked And Not ConfirmExitCheckBox.Checked Then
            ' Если "добавлять которые в решении и которые в работе"
            _periodStart = _monthStart ' Включаем с начала месяца по конец месяца
            _periodEnd = _monthEnd
        ElseIf Not ShowGridLinesCheckBox.Checked And ConfirmExitCheckBox.Checked Then
            ' Если только которые в решении
            _periodStart = _fromDate
            _periodEnd = _pivotEnd
        ElseIf ShowGridLinesCheckBox.Checked And ConfirmExitCheckBox.Checked Then
            ' Добавлять которые в решении и которые в работе за исключением тех, которые в решении были закрыты до начала месяца
            _periodStart = _monthStart ' Включаем с начала месяца по конец месяца
            ' Widens the range to the union of the month and the closing range. For example, a
            ' closing start of 20 February with a March month starts the period on 20 February.
            If _fromDate < _monthStart Then _periodStart = _fromDate ' Если начало работы Раньше начала месяца, то берем начало работы
            _periodEnd = _monthEnd ' конец трудоустройства (конец месяца)
            If _pivotEnd > _monthEnd Then _periodEnd = _pivotEnd ' дата конца трудоустройства должна быть больше конца анализируемого периода
        ElseIf AlternateEndDateCheckBox.Checked And Not ShowGridLinesCheckBox.Checked And Not ConfirmExitCheckBox.Checked Then
            ' Если добавлять которые в решении и которые в работе за период (всегда когда выбран период, в котором сейчас стоят клиенты)
            _periodStart = _otherMonthStart ' Включаем начало и конец периода (которые указаны)
            _periodEnd = _otherMonthEnd
        Else
            ' A single far-future day, so the teacher load in LoadItems gets an empty, zero-length
            ' period.
            _periodStart = DateSerial(2100, 1, 1) ' Не включаем потому что не отмечены добавлять за период или за месяц
            _periodEnd = _periodStart
        End If
    End Sub

    ''' <summary>
    ''' Reloads the checklist with teachers for the current period, sorted by name. It uses
    ''' _periodStart and _periodEnd, so UpdateDateRanges must run first.
    ''' </summary>
    Private Sub LoadItems()
        ItemList.Items.Clear()
        Dim teachers As TeacherCollection = _account.LoadForPeriod(AppContext.AppDatabase.CALLED_PROGRAMM, _periodStart, _periodEnd, True, True)
        teachers.SortByName()
        Dim selectedIndex As Integer = -1
        For Each currentTeacher As Teacher In teachers
            Dim itemIndex As Integer = ItemList.Items.Add(currentTeacher, CheckState.Checked)
            ' With no _options teacher, every item stays checked. Otherwise only the item that is
            ' that same instance stays checked, and the list scrolls to it.
            If _options Is Nothing Then Continue For
            If currentTeacher Is _options Then
                ItemList.SetItemChecked(itemIndex, True)
                selectedIndex = itemIndex
            Else
                ItemList.SetItemChecked(itemIndex, False)
            End If
        Next
        If selectedIndex >= 0 Then
            ItemList.TopIndex = selectedIndex
        ElseIf Not _options Is Nothing Then
            ' The _options teacher is not in the period's list, so the user is told by name.
            MsgBox(_options.FullName + StringTable.GetString(188263), MsgBoxStyle.OkOnly, StringTable.GetString(188356))
        End If
    End Sub

    ''' <summary>
    ''' Both editors are set to Today first. An unset _defaultDate has year 1, which is at or below
    ''' 2001, so it is replaced with Today before the start and limit editors take it.
    ''' </summary>
    Private Sub InitializeDates()

        EndDateEdit.Value = Today
        StartDateEdit.Value = Today

        If _defaultDate.Year <= 2001 Then _defaultDate = Today
        StartDateEdit.Value = _defaultDate
        DateLimitEdit.Value = _defaultDate
    End Sub


End Class
