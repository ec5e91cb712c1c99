''' <summary>
''' Shows one student record's lessons and charges so chosen items can be billed as prepaid ledger
''' entries. On load the form checks its required fields, shares the cached holiday, bill and lesson
''' lists, fills the contact labels and the StudentLessonGrid for the current period, then lists the
''' billable months. Picking a month rebuilds the HolidayGrid and then the MonthlyLessonGrid, whose
''' rows keep their lesson object in UserData and start checked. Select All, Clear and cell edits
''' recompute the totals from the checked rows. Save turns each checked row into a LedgerEntry and
''' passes the whole list to _billingSaver in one call. LoadDone stops month-row changes from
''' rebuilding the grids while rows are being filled.
''' </summary>
Public Class PrepaidBillingForm


    ''' <summary>
    ''' MonthListGrid_RowColChange returns at once while this is False. BuildMonthList and
    ''' BuildLessonListForMonth clear it during their rebuilds and set it again afterwards, and Load
    ''' sets it True only after every grid is filled.
    ''' </summary>
    Private LoadDone As Boolean = False 'flag to disable call updates (Triggering when properties are loaded into form during init)
    ''' <summary>
    ''' Must be set before the form loads, or Load throws. Its Students collection supplies the rows
    ''' of both lesson grids.
    ''' </summary>
    Friend _selectedStudent As AppSettings
    ''' <summary>
    ''' When False, _billingResult must also be set before the form loads, or Load throws.
    ''' </summary>
    Friend _isBillingMode As Boolean = False
    Friend _billingResult As LedgerEntry
    ''' <summary>
    ''' Receives all entries built from the checked rows, in one AddEntries call, when Save &amp;
    ''' Close is used.
    ''' </summary>
    Friend _billingSaver As DateRangeForm
    ''' <summary>
    ''' When True, any answer other than Yes stops the save and leaves the form open.
    ''' </summary>
    Friend _promptOnSave As Boolean = False 'Flag for asking with a "MsgBox" before the selected bills are saved.

    'Create a local list of the Holidays and Master bills from cache that can be shared by events
    Private CachedHolidayList As DateValidator
    ''' <summary>
    ''' These four fields point to the shared objects in AppContext.AppDatabase.DataCache, which
    ''' LoadCachedLists assigns, so every use of them in this form reads the same instances.
    ''' </summary>
    Private CachedMasterBillList As TeacherCollection
    Private CachedAllBillList As ChangeEventArgs
    Private CachedAllLessonList As CategoryList

    'Keep track of which month / year of summary lesson list is currently being viewed
    Dim CurLessonListDisplayDate As Date

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    '---------------------------------------------------------------------------------------------
    '---------------------------------------------------------------------------------------------
    Private Sub LoadPrintDetailsToForm()

        ' Copies the names and formatted phone numbers from _selectedStudent into the labels. Load
        ' has already rejected a Nothing _selectedStudent before it calls this.
        With _selectedStudent

            Phone1Value.Text = .ParentName
            Phone2Value.Text = .Parent2Name

            Parent1Value.Text = CommonHelpers.FormatPhoneNumber(.Phone1)
            Parent2Value.Text = CommonHelpers.FormatPhoneNumber(.Phone2)

        End With

    End Sub

    '---------------------------------------------------------------------------------------------
    '---------------------------------------------------------------------------------------------
    Private Sub BuildBillLineItems()

        Dim AllChargesForMonth As ReportFilter
        Dim NewRow As C1.Win.C1FlexGrid.Row
        Dim ItemCount As Integer
        Dim Lesson As Student
        Dim Charges As AttendanceMark
        Dim LessonPeriod As String

        With StudentLessonGrid

            ' Painting stays off while the rows are cleared and rebuilt, and is turned back on
            ' after the loops finish.
            .Redraw = False

            'Set number of rows initially = 1 (Removes all existing rows)
            .Rows.Count = 1

            ' Each non-empty Student starts a block of rows. The first row holds the name, the
            ' monthly total and the first charge, and each further charge adds a row below it.
            For Each Lesson In _selectedStudent.Students

                If Lesson Is Nothing Then
                    'Nothing to show for an empty entry
                Else
                    NewRow = .Rows.Add
                    ' Starting at 1 makes the first charge reuse the name row. For example, a
                    ' student with three charges fills three rows, not four.
                    ItemCount = 1

                    'First add the Student Name for the student plus the summary charge info for the month
                    NewRow(PrintBillCol.StudentName) = Lesson.Name
                    NewRow(PrintBillCol.DisplayAmount) = Lesson.TotalBillDisplayString

                    'Now add all the details for each discrete event
                    AllChargesForMonth = Lesson.LoadAllLineItemsForMonth(AppContext.AppDatabase.OrganizationID, AppContext.Codes.CurrentPeriod, CachedMasterBillList, CachedAllLessonList, CachedAllBillList)

                    ' When no line items come back, only the name and total row stays for this
                    ' student.
                    If AllChargesForMonth Is Nothing Then Continue For

                    AllChargesForMonth.LoadMisc()

                    For Each Charges In AllChargesForMonth

                        If Charges Is Nothing Then
                            'Nothing to show for an empty charge
                        Else
                            'The first charge shares the row of the student name
                            If ItemCount > 1 Then NewRow = .Rows.Add
                            With Charges
                                NewRow(PrintBillCol.Period) = .DayNumber
                                NewRow(PrintBillCol.AppointmentDate) = .StartTime.ToShortTimeString
                                If Not .SubstituteTeacher Is Nothing Then NewRow(PrintBillCol.TeacherLastName) = .SubstituteTeacher.Name
                                ' The start date, end date and rate are worked out for the current
                                ' Lesson and written as text in the DB_DATEONLY_FORMAT and
                                ' RATE_FORMAT layouts.
                                NewRow(PrintBillCol.ChargeStartDate) = .StartDate(Lesson).ToString(DB_DATEONLY_FORMAT)
                                NewRow(PrintBillCol.ChargeEndDate) = .EndDate(Lesson).ToString(DB_DATEONLY_FORMAT)
                                NewRow(PrintBillCol.RateCharged) = .LessonRate(Lesson).ToString(RATE_FORMAT)

                                ' The text is reset for each charge, so a PaymentPeriod outside
                                ' the three cases leaves the cell blank instead of keeping the
                                ' previous charge's text.
                                LessonPeriod = ""
                                Select Case .PaymentPeriod
                                    Case Period.Weekly
                                        LessonPeriod = "Weekly"
                                    Case Period.Monthly
                                        LessonPeriod = "Monthly"
                                    Case Period.Yearly
                                        LessonPeriod = "Yearly"
                                End Select
                                NewRow(PrintBillCol.PeriodCharged) = LessonPeriod
                                ' Only Assignment2 and ResultRecord charges get a kind label. Any
                                ' other charge type leaves the ChargeKind cell empty.
                                If TypeOf Charges Is Assignment2 Then
                                    NewRow(PrintBillCol.ChargeKind) = MISC_CHARGE_TEXT
                                ElseIf TypeOf Charges Is ResultRecord Then
                                    NewRow(PrintBillCol.ChargeKind) = PARTIAL_MONTH_TEXT
                                End If
                            End With
                            ItemCount += 1

                        End If
                    Next

                End If

            Next

            .Redraw = True

        End With

    End Sub

    '---------------------------------------------------------------------------------------------
    '---------------------------------------------------------------------------------------------
    Private Sub SetMultiSelectionList(ByVal NewValue As Boolean)

        ' Sets the check cell only on rows whose UserData is an AttendanceMark, leaving the header
        ' and other rows alone, then recomputes the totals so the labels match the new selection.
        Dim Row As C1.Win.C1FlexGrid.Row

        For Each Row In MonthlyLessonGrid.Rows

            If TypeOf (Row.UserData) Is AttendanceMark Then
                Row(PrintBillCol.ItemSelected) = NewValue
            End If

        Next

        'Update the total bill amount
        UpdateSelectedBillTotals()

    End Sub

    '---------------------------------------------------------------------------------------------
    'Selects and aggregates all lessons and bills for the month marked for invoicing
    '---------------------------------------------------------------------------------------------
    Private Sub UpdateSelectedBillTotals()


        ' For each checked row it sets BillAmount to rate times PeriodMultiplier. It adds that
        ' amount to the total, the multiplier to the bill count and the numeric part of the Misc
        ' cell to the lesson count. For example, rate 25 with multiplier 4 gives a BillAmount of
        ' 100 and adds 4 bills.
        Dim LessonCounter As Integer = 0
        Dim BillCounter As Integer = 0
        Dim BillTotal As Decimal = 0

        For Each Row As C1.Win.C1FlexGrid.Row In MonthlyLessonGrid.Rows

            ' Row 0 is the fixed header row, which holds column titles rather than values.
            If Row.Index > 0 Then
                If Not CBool(Row(PrintBillCol.ItemSelected)) Then Continue For

                If Not TypeOf Row.UserData Is AttendanceMark Then Continue For

                Dim RateValue As Decimal = CDec(Row(PrintBillCol.RateCharged))

                'Bill count is more complicated - need to handle "Misc. charges
                Dim MiscBillVal As Integer = 0
                ' The Misc cell holds the lesson count followed by marker texts. Only the
                ' markers below are removed. If any other text is left over, IsNumeric fails and
                ' this row adds 0 to the lesson count.
                Dim MiscString As String = Row(PrintBillCol.Misc).ToString
                If Not MiscString Is Nothing AndAlso MiscString.Length > 0 Then
                    MiscString = MiscString.Replace(NUMBER_OF_MISC_ITEMS_TEXT, "")
                    MiscString = MiscString.Replace(LESSON_CHUNK_TEXT, "")
                    MiscString = MiscString.Replace(HOLIDAY_MARKER_TEXT, "")
                End If
                If IsNumeric(MiscString) Then MiscBillVal = CInt(MiscString)
                ' CByte throws an OverflowException for values above 255, so a multiplier cell
                ' must stay within the byte range.
                Dim BillValue As Byte = CByte(Row(PrintBillCol.PeriodMultiplier))


                Dim BillLine As Decimal = RateValue * BillValue
                Row(PrintBillCol.BillAmount) = BillLine
                BillTotal += BillLine

                ' The bill count sums the multipliers, not the rows. A weekly row with multiplier
                ' 4 counts as 4 bills, while a monthly row counts as 1.
                BillCounter += BillValue
                LessonCounter += MiscBillVal


            End If

        Next

        'Now update the visible totals

        LessonCountLabel.Text = LessonCounter.ToString
        BillCountLabel.Text = BillCounter.ToString
        ' The total covers only the checked rows and is shown in CURRENCY_FORMAT.
        TotalLabel.Text = BillTotal.ToString(CURRENCY_FORMAT)

    End Sub

    '---------------------------------------------------------------------------------------------
    '---------------------------------------------------------------------------------------------
    Private Sub SelectAllButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectAllButton.Click

        ' Checks every charge row and refreshes the totals.
        SetMultiSelectionList(True)

    End Sub

    '---------------------------------------------------------------------------------------------
    '---------------------------------------------------------------------------------------------
    Private Sub ClearButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClearButton.Click

        ' Unchecks every charge row, so the totals drop to zero.
        SetMultiSelectionList(False)

    End Sub

    '---------------------------------------------------------------------------------------------
    '---------------------------------------------------------------------------------------------
    Private Sub MonthListGrid_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles MonthListGrid.RowColChange

        ' This skips the row changes caused while months or lessons are being loaded.
        If Not LoadDone Then Exit Sub

        Dim CurrentMonthIndex As Integer = MonthListGrid.Row
        ' This excludes the header row (0) and the -1 selection that BuildMonthList sets, so only
        ' a real month row triggers a rebuild.
        If Not (CurrentMonthIndex > 0 And CurrentMonthIndex < MonthListGrid.Rows.Count) Then Exit Sub
        ' Each month row's UserData is the first day of that month, as stored by BuildMonthList.
        CurLessonListDisplayDate = CDate(MonthListGrid.Rows(CurrentMonthIndex).UserData)
        ' The holiday grid must be rebuilt first. BuildLessonListForMonth unhides holiday rows
        ' through ShowHolidaysForDay, and rebuilding the holidays afterwards would add them all
        ' hidden again.
        BuildHolidayList()
        BuildLessonListForMonth()

    End Sub


    '---------------------------------------------------------------------------------------------
    '---------------------------------------------------------------------------------------------
    Private Sub ViewPrepaidReportButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ViewPrepaidReportButton.Click

        Dim PrepaidLessonList As New LessonPaymentForm
        ' The report opens modally, owned by this form.
        PrepaidLessonList.ShowDialog(Me)

    End Sub

    '---------------------------------------------------------------------------------------------
    '---------------------------------------------------------------------------------------------
    Private Sub MonthlyLessonGrid_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles MonthlyLessonGrid.AfterEdit

        ' After any user edit, such as toggling a check cell, the totals are recomputed from the
        ' grid.
        UpdateSelectedBillTotals()

    End Sub

    '---------------------------------------------------------------------------------------------
    '---------------------------------------------------------------------------------------------
    Private Sub CancelButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelButton.Click

        Me.Close()

    End Sub

    '---------------------------------------------------------------------------------------------
    '---------------------------------------------------------------------------------------------
    Private Sub SaveCloseButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveCloseButton.Click

        ' AndAlso means the message box appears only when _promptOnSave is True. Otherwise the
        ' save goes ahead without asking.
        If _promptOnSave AndAlso MsgBox(SAVEWARNINGMESSAGE, MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub

        SaveBills()
        ' The form closes only after SaveBills has passed the entries on.
        Me.Close()

    End Sub

    '---------------------------------------------------------------------------------------------
    '---------------------------------------------------------------------------------------------
    Private Sub SaveBills()


        'Add line items for each of the prepaid months selected

        Dim BillList As New ChargeLineCollection

        ' Unchecked rows and rows without an AttendanceMark in UserData are skipped, as are rows
        ' for which CreatePrepaidBilling returns Nothing. An empty list is still passed to
        ' _billingSaver.
        For Each Row As C1.Win.C1FlexGrid.Row In MonthlyLessonGrid.Rows

            If Not TypeOf Row.UserData Is AttendanceMark Then Continue For
            If Not CBool(Row(PrintBillCol.ItemSelected)) Then Continue For

            Dim CurrentIterationBill As LedgerEntry = CreatePrepaidBilling(Row)
            If Not CurrentIterationBill Is Nothing Then
                BillList.Add(CurrentIterationBill)
            End If

        Next

        ' _billingSaver must be set by the caller, because Load does not check it.
        _billingSaver.AddEntries(BillList)

    End Sub

    '---------------------------------------------------------------------------------------------
    '---------------------------------------------------------------------------------------------
    Private Function CreatePrepaidBilling(ByVal LessonRowFromList As C1.Win.C1FlexGrid.Row) As LedgerEntry

        ' Builds one LedgerEntry from a grid row. The lesson comes from the row's UserData, the
        ' duration from the PeriodMultiplier cell and TotalAmount from the RateCharged cell as it
        ' stands, not from the BillAmount product. The row is rejected with Nothing when UserData
        ' is not an AttendanceMark or has no LessonRecord.
        Dim BillPeriodMulti As Byte
        Dim NewBill As LedgerEntry
        Dim Charges As AttendanceMark
        Dim Lesson As Student
        Dim LessonTotalAmount As Decimal

        If Not TypeOf LessonRowFromList.UserData Is AttendanceMark Then Return Nothing

        Charges = CType(LessonRowFromList.UserData, AttendanceMark)
        Lesson = Charges.LessonRecord
        If Lesson Is Nothing Then Return Nothing

        BillPeriodMulti = CByte(LessonRowFromList(PrintBillCol.PeriodMultiplier))
        LessonTotalAmount = CDec(LessonRowFromList(PrintBillCol.RateCharged))

        NewBill = New LedgerEntry
        NewBill.LessonRecord = Lesson
        ' The entry is dated to the first day of the month currently shown in the lesson list.
        NewBill.ItemDate = CurLessonListDisplayDate
        NewBill.Duration = BillPeriodMulti
        ' A PaymentPeriod outside these three cases leaves EntryType at the LedgerEntry default.
        Select Case Charges.PaymentPeriod
            Case Period.Weekly
                NewBill.EntryType = LedgerEntry.ChargeType.PrepaidLesson
            Case Period.Monthly
                NewBill.EntryType = LedgerEntry.ChargeType.PrepaidMonth
            Case Period.Yearly
                NewBill.EntryType = LedgerEntry.ChargeType.PrepaidYear
        End Select
        If TypeOf Charges Is Assignment2 Then NewBill.HasMisc = True
        NewBill.TotalAmount = LessonTotalAmount

        ' Assignment2 charges test the SpecificMonths option of each billing range, and other
        ' charges test AllMonths. RangeOne sets IsMultiSpan and RangeTwo sets IsYearly. The flags
        ' are only ever set to True here, and And evaluates both operands.
        If TypeOf Charges Is Assignment2 Then
            NewBill.HasMisc = True
            If AppContext.Options.Billing.RangeOne.UseRange.IsSet And AppContext.Options.Billing.RangeOne.SpecificMonths.IsSet Then NewBill.IsMultiSpan = True
            If AppContext.Options.Billing.RangeTwo.UseRange.IsSet And AppContext.Options.Billing.RangeTwo.SpecificMonths.IsSet Then NewBill.IsYearly = True
        Else
            NewBill.HasMisc = False
            If AppContext.Options.Billing.RangeOne.UseRange.IsSet And AppContext.Options.Billing.RangeOne.AllMonths.IsSet Then NewBill.IsMultiSpan = True
            If AppContext.Options.Billing.RangeTwo.UseRange.IsSet And AppContext.Options.Billing.RangeTwo.AllMonths.IsSet Then NewBill.IsYearly = True
        End If

        Return NewBill

    End Function

#Region "Month and Lesson List"

    '---------------------------------------------------------------------------------------------
    '---------------------------------------------------------------------------------------------
    Private Sub BuildMonthList()

        ' Adds one row per month from FirstBillingMonth up to LastBillingMonth inclusive, stepping
        ' one month at a time. For example, Sep 1 to Dec 1 gives four rows. Each row holds the
        ' year in column 0, the month name in column 1, and the month's first day in UserData.
        Dim MonthDate As Date = AppContext.Codes.FirstBillingMonth
        Dim NewRow As C1.Win.C1FlexGrid.Row

        With MonthListGrid

            ' Clearing the flag keeps the row-count and selection changes below from firing a
            ' lesson rebuild.
            LoadDone = False
            .Redraw = False

            'Set number of rows initially = 1 (Removes all existing rows)
            .Rows.Count = 1
            .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Free

            While MonthDate <= AppContext.Codes.LastBillingMonth

                NewRow = .Rows.Add
                NewRow.UserData = DateSerial(MonthDate.Year, MonthDate.Month, 1)
                NewRow(0) = MonthDate.Year
                NewRow(1) = MonthName(MonthDate.Month, False)

                MonthDate = MonthDate.AddMonths(1)

            End While

            ' With no month selected, the lesson list stays empty until the user clicks a month
            ' row.
            .Row = -1
            .Redraw = True
            LoadDone = True

        End With
    End Sub

    '---------------------------------------------------------------------------------------------
    '---------------------------------------------------------------------------------------------
    Private Sub BuildHolidayList()

        ' Fills the HolidayGrid with the shown month's holidays. Each row is hidden and tagged
        ' with its weekday index, so that ShowHolidaysForDay can later reveal only the weekdays
        ' that have lessons.
        Dim FirstDayInMonth As Date
        Dim SortableDate As Integer
        Dim NewRow As C1.Win.C1FlexGrid.Row
        Dim ThisDate As Date

        ' A Date that was never assigned has year 1, so this also hides the panel before any month
        ' has been picked.
        If CurLessonListDisplayDate.Year <= 1990 Then
            'If the date is before some reasonable date (1990), then you probably don't have real data.
            HolidayGroupBox.Visible = False
        Else

            FirstDayInMonth = DateSerial(CurLessonListDisplayDate.Year, CurLessonListDisplayDate.Month, 1)

            With HolidayGrid

                .Redraw = False

                'Set number of rows initially = 1 (Removes all existing rows)
                .Rows.Count = 1

                For Each CurrentHoliday As Entry In CachedHolidayList.LoadHolidaysForMonth(FirstDayInMonth.Year, FirstDayInMonth.Month)

                    NewRow = .Rows.Add
                    ThisDate = CurrentHoliday.HolidayDate
                    ' With Monday as the first day, DatePart returns 1 to 7, so subtracting 1
                    ' gives 0 for Monday through 6 for Sunday. For example, a Wednesday gives 3 -
                    ' 1 = 2, which serves as the sort key and as the WEEKDAYTEXT index.
                    SortableDate = DatePart(DateInterval.Weekday, ThisDate, Microsoft.VisualBasic.FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) - 1
                    NewRow(PrintBillCol.Period) = SortableDate
                    NewRow(PrintBillCol.Day) = AppContext.WEEKDAYTEXT(SortableDate)
                    NewRow(PrintBillCol.Time) = ThisDate
                    ' Rows stay hidden until a listed lesson on the same weekday reveals them.
                    NewRow.Visible = False
                Next

                ' Sorting on the weekday index groups the holidays from Monday to Sunday.
                .Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, .Cols(PrintBillCol.Period).Index)
                .Row = -1
                .Redraw = True

            End With

            HolidayGroupBox.Visible = True

        End If

    End Sub

    '---------------------------------------------------------------------------------------------
    'Shows the holidays that fall on the given day of the week
    '---------------------------------------------------------------------------------------------
    Private Sub ShowHolidaysForDay(ByVal SelectDayOfWeek As Byte)

        ' Only unhides rows and never hides them, so while a lesson list is built, the holidays
        ' for every weekday that has a lesson accumulate as visible. Header row 0 is skipped.
        Dim Row As C1.Win.C1FlexGrid.Row
        For Each Row In HolidayGrid.Rows
            If Row.Index > 0 Then
                If CInt(Row(PrintBillCol.Period)) = SelectDayOfWeek Then
                    Row.Visible = True
                End If
            End If
        Next

    End Sub

    '----------------------------------------------------------
    '----------------------------------------------------------
    Private Sub BuildLessonListForMonth()

        ' For each student, active lessons are ordered by weekday and then AbsoluteIndex. A lesson
        ' gets a row only if it overlaps the shown month. Each row gets the lesson count, Misc
        ' markers, period multiplier and a checked box, and stores the lesson object in UserData
        ' for CreatePrepaidBilling.
        Dim CurMonthNumber As Integer
        Dim LastDayInMonth As Date
        Dim FirstDayInMonth As Date
        Dim HolidayList As IOrderedEnumerable(Of BookCopy)
        Dim FirstItemFromBill As Boolean
        Dim Bill As Student
        Dim PeriodText As String
        Dim WeekdayCount, HolidayCount, LessonCount As Integer
        Dim MiscText As String
        Dim NewRow As C1.Win.C1FlexGrid.Row

        'Show the correct range of months and get rid of previous months
        If CurLessonListDisplayDate.Year <= 1990 Then
            'If the date is before some reasonable date (1990), then you probably don't have real data.
            PartialMonthLabel.Visible = False
            LessonListGroupBox.Visible = False
            SelectAllButton.Visible = False
            ClearButton.Visible = False
        Else

            LessonListGroupBox.Visible = True
            PartialMonthLabel.Visible = True
            SelectAllButton.Visible = True
            ClearButton.Visible = True

            CurMonthNumber = CurLessonListDisplayDate.Month
            FirstDayInMonth = DateSerial(CurLessonListDisplayDate.Year, CurLessonListDisplayDate.Month, 1)
            LastDayInMonth = DateSerial(CurLessonListDisplayDate.Year, CurLessonListDisplayDate.Month, DateTime.DaysInMonth(CurLessonListDisplayDate.Year, CurLessonListDisplayDate.Month))

            LessonListGroupBox.Text = "Possible Holidays for: " & MonthName(CurMonthNumber, False)

            With MonthlyLessonGrid

                ' Clearing the flag blocks rebuild triggers while rows are added, and it is set
                ' again before the totals are computed.
                LoadDone = False
                .Redraw = False

                'Set number of rows initially = 1 (Removes all existing rows)
                .Rows.Count = 1

                For Each Bill In _selectedStudent.Students
                    If Bill Is Nothing Then
                        'Nothing to show for an empty entry
                    Else
                        ' A student without a Lessons collection adds no rows at all, not even a
                        ' name row.
                        If Bill.Lessons Is Nothing Then Continue For
                        FirstItemFromBill = True
                        HolidayList = From NextHoliday As BookCopy In Bill.Lessons Where NextHoliday.ActiveMonth(Nothing) Order By NextHoliday.LessonWeekday, NextHoliday.AbsoluteIndex

                        For Each Charges As BookCopy In HolidayList
                            ' The two tests keep only lessons that overlap the month. For example,
                            ' a lesson ending on Mar 31 is dropped when April is shown, and one
                            ' starting May 1 is dropped as well.
                            If Charges.StartDate(Nothing) > LastDayInMonth Then
                                'Starts after this month
                            Else
                                If Charges.EndDate(Nothing) < FirstDayInMonth Then Continue For

                                NewRow = .Rows.Add
                                ' The student name appears only on that student's first lesson
                                ' row.
                                If FirstItemFromBill Then NewRow(PrintBillCol.StudentName) = Bill.Name
                                FirstItemFromBill = False

                                NewRow(PrintBillCol.Period) = Charges.DayNumber
                                ' Reveals the holidays that fall on this lesson's weekday.
                                Me.ShowHolidaysForDay(Charges.LessonWeekday)
                                NewRow(PrintBillCol.AppointmentDate) = Charges.StartTime.ToShortTimeString
                                NewRow(PrintBillCol.TeacherLastName) = ""
                                If Not Charges.SubstituteTeacher Is Nothing Then NewRow(PrintBillCol.TeacherLastName) = Charges.SubstituteTeacher.Name
                                NewRow(PrintBillCol.RateCharged) = Charges.LessonRate(Bill)

                                ' Example: 5 Tuesdays, 3 lessons and 1 holiday gives 5 > 3 + 1, so
                                ' the misc marker is added, and the holiday adds its own marker.
                                ' The cell reads 3 followed by both markers, and
                                ' UpdateSelectedBillTotals strips the markers to recover 3.
                                WeekdayCount = CalendarUtils.CountWeekdayInMonth(FirstDayInMonth, Charges.LessonWeekday)
                                HolidayCount = CachedHolidayList.CountHolidaysForLesson(Charges, CurLessonListDisplayDate)
                                LessonCount = ResultRecord.CountLessonsForMonth(Charges, Bill, CurLessonListDisplayDate, CachedHolidayList)
                                MiscText = ""
                                If WeekdayCount > LessonCount + HolidayCount Then MiscText = NUMBER_OF_MISC_ITEMS_TEXT
                                If HolidayCount > 0 Then MiscText &= HOLIDAY_MARKER_TEXT
                                NewRow(PrintBillCol.Misc) = LessonCount.ToString & MiscText

                                PeriodText = ""
                                ' Weekly lessons bill once per lesson held, so the multiplier is
                                ' the lesson count. For example, rate 30 with 3 lessons bills 90.
                                ' Monthly and yearly lessons bill once.
                                Select Case Charges.PaymentPeriod
                                    Case Period.Weekly
                                        PeriodText = "Weekly"
                                        NewRow(PrintBillCol.PeriodMultiplier) = LessonCount
                                    Case Period.Monthly
                                        PeriodText = "Monthly"
                                        NewRow(PrintBillCol.PeriodMultiplier) = 1
                                    Case Period.Yearly
                                        PeriodText = "Yearly"
                                        NewRow(PrintBillCol.PeriodMultiplier) = 1
                                End Select
                                NewRow(PrintBillCol.PeriodCharged) = PeriodText
                                ' Every listed lesson starts checked for billing.
                                NewRow(PrintBillCol.ItemSelected) = True
                                ' SetMultiSelectionList, UpdateSelectedBillTotals, SaveBills and
                                ' CreatePrepaidBilling all read this object back from UserData.
                                NewRow.UserData = Charges
                            End If
                        Next
                    End If


                Next
                ' No row is selected after the rebuild.
                .Row = -1
                .Redraw = True

                LoadDone = True

                'Update the total bill amount
                UpdateSelectedBillTotals()

            End With
        End If

    End Sub
#End Region

    '---------------------------------------------------------------------------------------------
    'Load up the cached lists for holidays and all bills.
    '---------------------------------------------------------------------------------------------
    Private Sub LoadCachedLists()

        ' Each shared cache is created only when it is missing, so later forms reuse the lists
        ' already built. The local fields are then pointed at those same objects.
        If AppContext.AppDatabase.DataCache.HolidayList Is Nothing Then AppContext.AppDatabase.DataCache.HolidayList = New DateValidator(AppContext.AppDatabase.Connection)
        If AppContext.AppDatabase.DataCache.MasterBillList Is Nothing Then AppContext.AppDatabase.DataCache.MasterBillList = New TeacherCollection(AppContext.AppDatabase.OrganizationID, -1)
        If AppContext.AppDatabase.DataCache.AllBillList Is Nothing Then AppContext.AppDatabase.DataCache.AllBillList = New ChangeEventArgs(AppContext.AppDatabase.OrganizationID)
        If AppContext.AppDatabase.DataCache.AllLessonList Is Nothing Then AppContext.AppDatabase.DataCache.AllLessonList = New CategoryList(AppContext.AppDatabase.OrganizationID, -1)

        CachedMasterBillList = AppContext.AppDatabase.DataCache.MasterBillList
        CachedAllBillList = AppContext.AppDatabase.DataCache.AllBillList
        CachedAllLessonList = AppContext.AppDatabase.DataCache.AllLessonList
        CachedHolidayList = AppContext.AppDatabase.DataCache.HolidayList

    End Sub

    '---------------------------------------------------------------------------------------------
    '---------------------------------------------------------------------------------------------
    Private Sub RestoreFormLayout()

        Dim SplitterPosition As Integer

        WindowPersistence.RestoreWindowState(Me)
        ' The saved splitter distance is read back under the same key that the Closing handler
        ' writes. Values below 100 are ignored, which keeps the designer's distance.
        SplitterPosition = CInt(WindowPersistence.LoadSetting(Me.Name, "SplitContainer1"))
        If SplitterPosition >= 100 Then MainSplitContainer.SplitterDistance = SplitterPosition

    End Sub

    '---------------------------------------------------------------------------------------------
    'Assigns the help string kept in the Tag of each control
    '---------------------------------------------------------------------------------------------
    Private Sub AssignHelpStrings(ByVal ParentControl As Control)

        ' Walks the whole control tree recursively and uses each control's string Tag as its help
        ' text. Tags that are Nothing or not strings are passed over.
        If ParentControl Is Nothing Then Exit Sub

        If ParentControl.Tag IsNot Nothing AndAlso TypeOf ParentControl.Tag Is String Then HelpProvider.SetHelpString(ParentControl, CStr(ParentControl.Tag))

        For Each ChildControl As Control In ParentControl.Controls
            AssignHelpStrings(ChildControl)
        Next

    End Sub

    Private Sub PrepaidBillingForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        ' The window state and splitter distance are saved on every close, including Cancel, for
        ' RestoreFormLayout to read next time.
        WindowPersistence.SaveWindowState(Me)
        WindowPersistence.SaveSetting(Me.Name, "SplitContainer1", MainSplitContainer.SplitterDistance)

    End Sub

    Private Sub PrepaidBillingForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '----------------------------------------------------------
        '----------------------------------------------------------
        LoadDone = False  'Stops triggers from firing when the form loads with information...

        AssignHelpStrings(Me)
        ' Both required inputs are checked before any grid is built.
        If _selectedStudent Is Nothing Then Throw New Exception(ERROR_DEFAULT_STUDENT_BILL_NOT_SET)
        If Not _isBillingMode AndAlso _billingResult Is Nothing Then Throw New Exception(ERROR_BILL_ITEM_NOT_SET)

        'Load up the cached lists for holidays and all bills.  This significantly increases performance because
        '  there will only one translation from the SQL table.
        LoadCachedLists()

        'Load the display controls
        LoadPrintDetailsToForm()

        'Create Bill line items
        BuildBillLineItems()

        'Load up the months that can be selected for billing.
        BuildMonthList()

        'Lastly restore split bar
        RestoreFormLayout()

        ' Only now can month-row clicks rebuild the holiday and lesson lists.
        LoadDone = True

    End Sub

End Class
