' Shows a billing window for one account's students who still have remaining credit. Three
' C1FlexGrid grids list their booked courses, their rentals and a per-student book charge, and
' each row carries a Boolean include flag plus editable units and rate. On load the student grid
' is filled first, which builds toRentalList and toBookList. The lesson, rental and book grids are
' then filled from toRentalList, and rows for students in toBookList start with the flag False.
' prSetupTotals recomputes row, group and grand totals after each accepted edit or payment-mode
' change, and saving builds an Invoice with LedgerEntry lines from the flagged rows before opening
' DateRangeForm.
Imports JasperDataLayer

Public Class StudentBillingForm
    ''' <summary>
    ''' Stays False while the grids are being filled, so prSetupTotals, the rental selection handler
    ''' and the payment-mode handler do nothing until Load finishes; Load sets it True just before
    ''' the first totals pass.
    ''' </summary>
    Dim pbPopulated As Boolean = False

    ''' <summary>
    ''' Account whose students are billed; it must be set before the form is shown or Load reports
    ''' an error and closes. Its cStudents, bookings, parent names and phones feed every grid and
    ''' label.
    ''' </summary>
    Friend _student As AppSettings
    ''' <summary>
    ''' Optional owner passed on to DateRangeForm; when it is Nothing that dialog is shown without
    ''' an owner.
    ''' </summary>
    Friend _ownerWindow As BillingForm
    ''' <summary>
    ''' RentalItem of the currently selected rental row, used to show its customer notes; Nothing
    ''' when no rental row is selected.
    ''' </summary>
    Private txCustomer As RentalItem
    ''' <summary>
    ''' Shared type-resolution object from the data cache, set by prLoadTypes and passed to
    ''' prResolveTypes when rentals load, so prLoadTypes must run before prPopulateRentalList.
    ''' </summary>
    Private typeLoader As ChangeEventArgs

    ''' <summary>
    ''' Students with more than zero remaining credit, in account order; the lesson, rental and book
    ''' grids add rows only for these students.
    ''' </summary>
    Dim toRentalList As New AttendanceService
    ''' <summary>
    ''' Subset of toRentalList whose Deposit plus Lesson ledger credit already reaches the remaining
    ''' credit; their rows in the other grids start with the include flag False.
    ''' </summary>
    Dim toBookList As New AttendanceService

    ''' <summary>
    ''' Set True by prPopulateCompare when a booking removes a candidate from toRentalList.
    ''' </summary>
    Dim tbChanged As Boolean = False
    ''' <summary>
    ''' Counts the students added to the student grid; Load closes the form when it is still zero
    ''' after that grid is filled.
    ''' </summary>
    Dim piSelectedSurfaceGripRowNum As Integer = 0
    ''' <summary>
    ''' Cell value captured in BeforeEdit so AfterEdit can put it back when an edit is rejected.
    ''' </summary>
    Dim poOriginalData As Object
    ''' <summary>
    ''' True puts lesson lines in the Deposit ledger category, False in the Lesson category; the
    ''' payment-mode radio handler flips it.
    ''' </summary>
    Friend _useDepositRate As Boolean = True


#Region " Init"

    Private Sub StudentBillingForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Keeps the handlers and prSetupTotals inert while the grids fill.
        pbPopulated = False

        setHelp(Me)

        If _student Is Nothing Then
            MsgBox(StringTable.GetString(49859), vbCritical)
            Close()
            Exit Sub
        End If

        ' The type loader is needed by prPopulateRentalList, so it is fetched before any grid is
        ' filled.
        prLoadTypes()

        FillLessonInfo()

        ' Must run before the other three grids because it fills toRentalList and toBookList; the
        ' other fill methods only read those lists.
        prPopulateStudentList()

        ' Zero here means no student in the account has remaining credit, so there is nothing to
        ' bill.
        If piSelectedSurfaceGripRowNum = 0 Then
            MsgBox(StringTable.GetString(49956))
            Close()
            Exit Sub
        End If

        prPopulateLessonList()
        prPopulateRentalList()
        prPopulateBookList()

        ' Set before prSetupTotals, which exits while the flag is False.
        pbPopulated = True
        prSetupTotals()

    End Sub

    ''' <summary>
    ''' Shows the account's two parent names and two phone numbers, with the phones passed through
    ''' CommonHelpers.FormatPhoneNumber.
    ''' </summary>
    Private Sub FillLessonInfo()

        With _student
            LabelParent1.Text = .ParentName1
            LabelParent2.Text = .ParentName2
            LabelPhone1.Text = CommonHelpers.FormatPhoneNumber(.cPhone)
            LabelPhone2.Text = CommonHelpers.FormatPhoneNumber(.cOtherPhone)
        End With

    End Sub

    ''' <summary>
    ''' Adds one row per student with remaining credit and compares that credit with the ledger's
    ''' Deposit and Lesson credit counts for the current location and default type. Example: 5
    ''' remaining with 2 deposit and 3 lesson credits sums to 5, which is at least 5, so the cell
    ''' turns blue and the student joins toBookList; with 1 lesson credit the sum is 3, below 5, and
    ''' the cell turns red.
    ''' </summary>
    Private Sub prPopulateStudentList()
        Dim totr As C1.Win.C1FlexGrid.CellRange
        Dim lnBookedSurfaces As Integer
        Dim lnPaidSurfaces As Integer
        Dim lnTotal As Integer
        Dim toRow As C1.Win.C1FlexGrid.Row
        Dim toStudent As Student
        Dim tnCreditSurfaces As Integer

        With C1FlexGridStudentList
            .Redraw = False
            ' Cuts the grid back to its first row, index 0, which the total and save loops skip as
            ' the header.
            .Rows.Count = 1

            For Each toStudent In _student.cStudents
                tnCreditSurfaces = toStudent.cCreditInfo.cDaysRemaining(True)
                ' Students with zero or negative remaining credit are left out of the grid and out
                ' of both lists.
                If tnCreditSurfaces <= 0 Then
                    'skip
                Else
                    toRentalList.AddItem(toStudent)
                    piSelectedSurfaceGripRowNum += 1
                    toRow = .Rows.Add
                    ' The row's UserData and its first keyed cell both hold the Student object
                    ' itself.
                    toRow.UserData = toStudent
                    toRow(StringTable.GetString(19195)) = toStudent
                    toRow(StringTable.GetString(11375)) = tnCreditSurfaces
                    lnBookedSurfaces = toStudent.cLedger.cCreditCount(AppContext.AppDatabase.CurrentLocation, AppContext.Codes.DefaultType, LedgerEntry.ChargeType.Deposit)
                    lnPaidSurfaces = toStudent.cLedger.cCreditCount(AppContext.AppDatabase.CurrentLocation, AppContext.Codes.DefaultType, LedgerEntry.ChargeType.Lesson)
                    toRow(StringTable.GetString(28535)) = lnBookedSurfaces
                    toRow(StringTable.GetString(54983)) = lnPaidSurfaces
                    lnTotal = lnBookedSurfaces + lnPaidSurfaces
                    ' Shows the ledger sum and the remaining credit joined by a separator string.
                    toRow(StringTable.GetString(25624)) = CType(lnTotal, String) & StringTable.GetString(15984) & CType(tnCreditSurfaces, String)

                    totr = .GetCellRange(toRow.Index, .Cols(StringTable.GetString(25624)).Index)
                    ' Blue when the ledger counts reach or pass the remaining credit, red
                    ' otherwise; only the blue case adds the student to toBookList.
                    If lnTotal >= tnCreditSurfaces Then
                        totr.StyleNew.ForeColor = Color.Blue
                        totr.StyleDisplay.Font = New System.Drawing.Font(StringTable.GetString(49632), 9.0!, System.Drawing.FontStyle.Regular)
                        toBookList.AddItem(toStudent)
                    Else
                        totr.StyleNew.ForeColor = Color.Red
                        totr.StyleDisplay.Font = New System.Drawing.Font(StringTable.GetString(49632), 9.0!, System.Drawing.FontStyle.Regular)
                    End If

                End If
            Next

            ' Row -1 leaves no row selected once filling is done.
            .Row = -1
            .Redraw = True
        End With

    End Sub

    ''' <summary>
    ''' Rebuilds toRentalList from students with remaining credit, then walks the account's bookings
    ''' and drops each student that has lines in any booking. Removals happen while iterating
    ''' shurray, a separate list holding the same students, so toRentalList is never changed while
    ''' it is being enumerated.
    ''' </summary>
    Private Sub prPopulateCompare()
        Dim shurray As AttendanceService
        Dim toStudent As Student
        Dim tnCredits As Integer
        Dim tcBooking As Invoice
        Dim lnCredit As Integer
        Dim toCandidate As Student


        If _student Is Nothing Then Exit Sub

        shurray = New AttendanceService
        toRentalList.Clear()

        For Each toStudent In _student.cStudents
            tnCredits = toStudent.cCreditInfo.cDaysRemaining(True)
            If tnCredits <= 0 Then
                'skip
            Else
                toRentalList.AddItem(toStudent)
                shurray.AddItem(toStudent)
            End If
        Next


        'move through the bookings.
        If _student.ctHBookings Is Nothing Then
            ' Bookings are loaded on first use, for the current location and default type.
            Call _student.prFillBookings(AppContext.AppDatabase.CurrentLocation, AppContext.Codes.DefaultType)
        End If

        For Each tcBooking In _student.ctHBookings

            ' Once every candidate has been removed there is nothing left to match, so the loop
            ' stops early.
            If toRentalList.Count > 0 Then
                'remove these students from our viable list
                For Each toCandidate In shurray
                    ' Counts this booking's lines for the candidate; any count above zero removes
                    ' the candidate and sets tbChanged.
                    lnCredit = tcBooking.cLines.prLinesFor(toCandidate).Count
                    If lnCredit > 0 Then
                        'that's a hit. remove it from the viable candidate list
                        Dim lbWasTrue As Boolean = toRentalList.Remove(toCandidate)
                        tbChanged = True
                    End If
                Next

            Else
                'nothing further to reserve.
                Exit For
            End If

        Next tcBooking

    End Sub

    ''' <summary>
    ''' Lists each booked course of every student in toRentalList, one row per course. The first
    ''' course reuses the row that shows the student and later courses get new rows. A student with
    ''' no courses keeps a single row whose UserData stays Nothing, so BeforeEdit refuses edits
    ''' there and prDetermineClose skips it.
    ''' </summary>
    Private Sub prPopulateLessonList()
        Dim tbOK As Boolean
        Dim toRow As C1.Win.C1FlexGrid.Row
        Dim tnLine As Integer
        Dim toStudent As Student
        Dim tcBooking As ResultRecord

        With C1FlexGridLessonList
            .Redraw = False
            .Rows.Count = 1

            For Each toStudent In toRentalList

                tbOK = True
                If toBookList.Contains(toStudent) Then
                    tbOK = False
                End If

                toRow = .Rows.Add

                toRow(StringTable.GetString(19195)) = toStudent

                tnLine = 1
                ' Course data is loaded only once per Student object; a student already loaded
                ' keeps its ctCoursesBooked.
                If toStudent.ctCoursesBooked Is Nothing Then
                    'we have never looked at this student. This is the first look
                    toStudent.prFillBookingAndPermanentCourse(AppContext.AppDatabase.CurrentLocation,
                                                              AppContext.Codes.DefaultType,
                                                              Nothing, Nothing, Nothing)
                End If
                For Each toEntry As Object In toStudent.ctCoursesBooked
                    tcBooking = CType(toEntry, ResultRecord)
                    If tnLine > 1 Then
                        toRow = .Rows.Add
                    End If
                    ' UserData holds the ResultRecord so the edit and save code can tell course
                    ' rows from a student-only row.
                    toRow.UserData = tcBooking

                    With tcBooking
                        toRow(StringTable.GetString(41370)) = .cBookingDate
                        toRow(StringTable.GetString(1953)) = Format(.cLastAttendedDate, StringTable.GetString(49683))
                        ' The supervisor is optional; the cell stays empty when none is set.
                        If .cSupervisor IsNot Nothing Then
                            toRow(StringTable.GetString(25650)) = .cSupervisor.cRecordName
                        End If
                        toRow(StringTable.GetString(11182)) = Format(.cFirstLessonDate(Nothing), StringTable.GetString(47085))
                        toRow(StringTable.GetString(41377)) = Format(.cLastLessonDate(Nothing), StringTable.GetString(47085))
                        ' The rate is stored as text in format 2256; prSetupTotals and
                        ' prDetermineClose read it back with CDec.
                        toRow(StringTable.GetString(41398)) = .cRate(Nothing).ToString(StringTable.GetString(2256))

                        ' Default of 4 units per course; prSetupTotals multiplies it by the rate,
                        ' so 4 at 25.00 gives 100.00.
                        toRow(StringTable.GetString(11216)) = 4

                        toRow(StringTable.GetString(49729)) = tbOK
                    End With

                    tnLine += 1
                Next toEntry

            Next toStudent

            .Row = -1
            .Redraw = True
        End With

    End Sub

    ''' <summary>
    ''' Lists each student in toRentalList with that student's rentals, one rental per row, the
    ''' first rental sharing the student's row. Rentals are reloaded on every call and their types
    ''' resolved through typeLoader. The units cell is always 1 and the row total uses only the
    ''' rate.
    ''' </summary>
    Private Sub prPopulateRentalList()
        Dim tcSurfaceRange As C1.Win.C1FlexGrid.CellRange
        Dim tbOK As Boolean
        Dim toRow As C1.Win.C1FlexGrid.Row
        Dim tnLine As Integer
        Dim toStudent As Student
        Dim tcRental As RentalItem
        Dim lstrNotes As String

        With C1FlexGridRentalList
            .Redraw = False
            .Rows.Count = 1

            For Each toStudent In toRentalList

                tbOK = True

                If toBookList.Contains(toStudent) Then
                    tbOK = False
                End If

                toRow = .Rows.Add
                toRow(StringTable.GetString(19195)) = toStudent.cRecordName
                ' Here the Student goes into the name cell's UserData, which leaves the row's
                ' UserData free for the RentalItem.
                tcSurfaceRange = .GetCellRange(toRow.Index, .Cols(StringTable.GetString(19195)).Index)
                tcSurfaceRange.UserData = toStudent

                tnLine = 1

                toStudent.prFillRentals(AppContext.AppDatabase.CurrentLocation, AppContext.Codes.DefaultType)
                toStudent.ctRentals.prResolveTypes(typeLoader)

                For Each tcRental In toStudent.ctRentals

                    If tnLine > 1 Then
                        toRow = .Rows.Add
                    End If
                    toRow.UserData = tcRental

                    With tcRental
                        toRow(StringTable.GetString(1985)) = .cCourseDescription.ToString
                        toRow(StringTable.GetString(11182)) = Format(.cFirstLessonDate, StringTable.GetString(47085))
                        toRow(StringTable.GetString(41377)) = Format(.cLastLessonDate, StringTable.GetString(47085))
                        toRow(StringTable.GetString(41398)) = .cRate.ToString(StringTable.GetString(2256))

                        ' A rental with customer notes gets an icon in the name cell of its own
                        ' row; the notes text shows when that row is selected.
                        lstrNotes = .caCustomerNotes
                        If lstrNotes.Length > 0 Then
                            tcSurfaceRange = C1FlexGridRentalList.GetCellRange(toRow.Index,
                                                                               C1FlexGridRentalList.Cols(StringTable.GetString(19195)).Index)
                            tcSurfaceRange.Image = AppContext.ImageListIcons.Images(StringTable.GetString(41600))
                        End If

                        toRow(StringTable.GetString(11216)) = 1

                        toRow(StringTable.GetString(49729)) = tbOK
                    End With
                    tnLine += 1
                Next tcRental

            Next toStudent

            .Row = -1
            .Redraw = True
        End With

    End Sub

    ''' <summary>
    ''' Adds one row per student in toRentalList with remaining credit, using a fixed rate of 10 and
    ''' the remaining credit as units, so a student with 3 credits totals 30 once flagged.
    ''' </summary>
    Private Sub prPopulateBookList()
        Dim tnCredits As Integer
        Dim tbOK As Boolean
        Dim toRow As C1.Win.C1FlexGrid.Row
        Dim toStudent As Student

        With C1FlexGridBookList
            .Redraw = False
            .Rows.Count = 1

            For Each toStudent In toRentalList

                If toStudent IsNot Nothing Then

                    tbOK = True
                    If toBookList.Contains(toStudent) Then
                        tbOK = False
                    End If

                    tnCredits = toStudent.cCreditInfo.cDaysRemaining(True)
                    ' Rows are added only for students whose remaining credit is above zero.
                    If tnCredits <= 0 Then Continue For

                    toRow = .Rows.Add
                    toRow.UserData = toStudent
                    toRow(StringTable.GetString(19195)) = toStudent.cRecordName
                    toRow(StringTable.GetString(41398)) = 10D
                    toRow(StringTable.GetString(11216)) = tnCredits
                    toRow(StringTable.GetString(49729)) = tbOK

                End If

            Next toStudent

            .Row = -1
            .Redraw = True
        End With

    End Sub

    ''' <summary>
    ''' Recomputes the total cell of every data row and the group labels from the flag, units and
    ''' rate already in the grids. An unflagged row totals 0; lesson and book rows total units times
    ''' rate, and rental rows total the rate alone. In deposit mode only the lesson total reaches
    ''' the grand total and the rental and book labels are hidden, although those grids keep their
    ''' values; tnOldTotal accumulates the grand total across groups.
    ''' </summary>
    Private Sub prSetupTotals()

        Dim tnOldTotal As Decimal
        Dim tnCourseCost As Decimal
        Dim tnTotal As Decimal

        If pbPopulated = False Then Exit Sub

        ' Each group label is reset to the same text before its loop fills it.
        LabelRentalTotal.Text = StringTable.GetString(49848)
        LabelBookTotal.Text = StringTable.GetString(49848)
        LabelLessonTotal.Text = StringTable.GetString(49848)
        tnOldTotal = 0
        tnTotal = 0

        For Each toRow As C1.Win.C1FlexGrid.Row In C1FlexGridLessonList.Rows
            ' Index 0 is the header row.
            If toRow.Index > 0 Then
                ' CBool of an empty cell gives False, so rows never flagged, such as a student row
                ' with no courses, add nothing.
                If CBool(toRow(StringTable.GetString(49729))) Then
                    Dim tnUnits As Integer = CInt(toRow(StringTable.GetString(11216)))
                    Dim tnCost As Decimal = CDec(toRow(StringTable.GetString(41398)))
                    tnCourseCost = tnUnits * tnCost
                Else
                    tnCourseCost = 0
                End If
                toRow(StringTable.GetString(25624)) = tnCourseCost
                tnTotal += tnCourseCost
            End If
        Next toRow
        LabelLessonTotal.Text = Format(tnTotal, StringTable.GetString(2256))
        tnOldTotal += tnTotal
        If RadioButtonDeposit.Checked Then
            LabelRentalTotal.Visible = False
            LabelBookTotal.Visible = False
        Else
            LabelRentalTotal.Visible = True
            LabelBookTotal.Visible = True

            tnTotal = 0
            For Each toRow As C1.Win.C1FlexGrid.Row In C1FlexGridRentalList.Rows
                If toRow.Index > 0 Then
                    If CBool(toRow(StringTable.GetString(49729))) Then
                        Dim tnCost As Decimal = CDec(toRow(StringTable.GetString(41398)))
                        ' Rental rows ignore their units cell; a flagged rental costs its rate
                        ' once.
                        tnCourseCost = tnCost
                    Else
                        tnCourseCost = 0
                    End If
                    toRow(StringTable.GetString(25624)) = tnCourseCost
                    tnTotal += tnCourseCost
                End If
            Next toRow
            LabelRentalTotal.Text = Format(tnTotal, StringTable.GetString(2256))
            tnOldTotal += tnTotal

            tnTotal = 0
            For Each toRow As C1.Win.C1FlexGrid.Row In C1FlexGridBookList.Rows
                If toRow.Index > 0 Then
                    If CBool(toRow(StringTable.GetString(49729))) Then
                        Dim tnUnits As Integer = CInt(toRow(StringTable.GetString(11216)))
                        Dim tnCost As Decimal = CDec(toRow(StringTable.GetString(41398)))
                        ' A rate of 10 with 3 units gives 30.
                        tnCourseCost = tnCost * tnUnits
                    Else
                        tnCourseCost = 0
                    End If
                    toRow(StringTable.GetString(25624)) = tnCourseCost
                    tnTotal += tnCourseCost
                End If
            Next toRow
            LabelBookTotal.Text = Format(tnTotal, StringTable.GetString(2256))
            tnOldTotal += tnTotal

        End If

        ' The grand total is the lesson total alone in deposit mode, otherwise lessons plus
        ' rentals plus books.
        LabelGrandTotal.Text = Format(tnOldTotal, StringTable.GetString(2256))

    End Sub

    ''' <summary>
    ''' Selecting a data row in one grid clears the selection in the other two, so at most one grid
    ''' has a selected row. Setting Row to -1 raises the other grids' RowColChange, but their Row
    ''' &gt; 0 check stops it cascading back.
    ''' </summary>
    Private Sub C1FlexGridLessonList_RowColChange(sender As Object, e As EventArgs) Handles C1FlexGridLessonList.RowColChange
        If C1FlexGridLessonList.Row > 0 Then
            C1FlexGridBookList.Row = -1
            C1FlexGridRentalList.Row = -1
        End If
    End Sub

    Private Sub C1FlexGridBookList_RowColChange(sender As Object, e As EventArgs) Handles C1FlexGridBookList.RowColChange
        If C1FlexGridBookList.Row > 0 Then
            C1FlexGridLessonList.Row = -1
            C1FlexGridRentalList.Row = -1
        End If
    End Sub

    ''' <summary>
    ''' Also shows the selected rental's customer notes, and hides the notes box for the header, a
    ''' student-only row or a rental without notes. It does nothing while the form is still filling.
    ''' </summary>
    Private Sub C1FlexGridRentalList_RowColChange(sender As Object, e As EventArgs) Handles C1FlexGridRentalList.RowColChange
        Dim tnRow As Integer
        If pbPopulated = False Then Exit Sub
        tnRow = C1FlexGridRentalList.Row
        If tnRow > 0 Then
            txCustomer = TryCast(C1FlexGridRentalList.Rows(tnRow).UserData, RentalItem)
        Else
            txCustomer = Nothing
        End If
        If txCustomer Is Nothing Then
            GroupBoxNotes.Visible = False
        ElseIf txCustomer.caCustomerNotes.Length > 0 Then
            GroupBoxNotes.Visible = True
            TextBoxNotes.Text = txCustomer.caCustomerNotes
        Else
            GroupBoxNotes.Visible = False
        End If

        If C1FlexGridRentalList.Row > 0 Then
            C1FlexGridLessonList.Row = -1
            C1FlexGridBookList.Row = -1
        End If

    End Sub

    ''' <summary>
    ''' Checks an edit after it is made. Flag edits only re-total; a rate must be a Decimal from 0
    ''' to 40 and units an Integer or Short from 0 to 10. A rejected value is replaced with
    ''' poOriginalData from BeforeEdit and totals are not recomputed.
    ''' </summary>
    Private Sub C1FlexGridLessonList_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles C1FlexGridLessonList.AfterEdit
        If e.Col = C1FlexGridLessonList.Cols(StringTable.GetString(49729)).Index Then
            prSetupTotals()
        Else
            If e.Col = C1FlexGridLessonList.Cols(StringTable.GetString(41398)).Index Then
                Dim tcRange As C1.Win.C1FlexGrid.CellRange = C1FlexGridLessonList.GetCellRange(e.Row, e.Col)
                If TypeOf tcRange.Data IsNot Decimal Then
                    tcRange.Data = poOriginalData
                    e.Cancel = True
                    Exit Sub
                End If
                Dim tnUnits As Decimal = CType(tcRange.Data, Decimal)
                If tnUnits < 0 Or tnUnits > 40 Then
                    tcRange.Data = poOriginalData
                    e.Cancel = True
                    Exit Sub
                End If
            End If
            If e.Col = C1FlexGridLessonList.Cols(StringTable.GetString(11216)).Index Then
                Dim tcRange As C1.Win.C1FlexGrid.CellRange = C1FlexGridLessonList.GetCellRange(e.Row, e.Col)
                If TypeOf tcRange.Data IsNot Integer And TypeOf tcRange.Data IsNot Short Then
                    tcRange.Data = poOriginalData
                    e.Cancel = True
                    Exit Sub
                End If
                Dim tnUnits As Integer = CType(tcRange.Data, Integer)
                If tnUnits < 0 Or tnUnits > 10 Then
                    tcRange.Data = poOriginalData
                    e.Cancel = True
                    Exit Sub
                End If
            End If
            prSetupTotals()
        End If
    End Sub

    ''' <summary>
    ''' Same checks as the lesson grid, except the rate may go up to 80.
    ''' </summary>
    Private Sub C1FlexGridRentalList_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles C1FlexGridRentalList.AfterEdit
        If e.Col = C1FlexGridRentalList.Cols(StringTable.GetString(49729)).Index Then
            prSetupTotals()
        Else
            If e.Col = C1FlexGridRentalList.Cols(StringTable.GetString(41398)).Index Then
                Dim tcRange As C1.Win.C1FlexGrid.CellRange = C1FlexGridRentalList.GetCellRange(e.Row, e.Col)
                If TypeOf tcRange.Data IsNot Decimal Then
                    tcRange.Data = poOriginalData
                    e.Cancel = True
                    Exit Sub
                End If
                Dim tnUnits As Decimal = CType(tcRange.Data, Decimal)
                If tnUnits < 0 Or tnUnits > 80 Then
                    tcRange.Data = poOriginalData
                    e.Cancel = True
                    Exit Sub
                End If
            End If
            If e.Col = C1FlexGridRentalList.Cols(StringTable.GetString(11216)).Index Then
                Dim tcRange As C1.Win.C1FlexGrid.CellRange = C1FlexGridRentalList.GetCellRange(e.Row, e.Col)
                If TypeOf tcRange.Data IsNot Integer And TypeOf tcRange.Data IsNot Short Then
                    tcRange.Data = poOriginalData
                    e.Cancel = True
                    Exit Sub
                End If
                Dim tnUnits As Integer = CType(tcRange.Data, Integer)
                If tnUnits < 0 Or tnUnits > 10 Then
                    tcRange.Data = poOriginalData
                    e.Cancel = True
                    Exit Sub
                End If
            End If
            prSetupTotals()
        End If
    End Sub

    ''' <summary>
    ''' Lets only the rate, units and flag columns of the book grid be edited, and saves the cell's
    ''' value for AfterEdit to restore.
    ''' </summary>
    Private Sub C1FlexGridBookList_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles C1FlexGridBookList.BeforeEdit
        If e.Col <> C1FlexGridBookList.Cols(StringTable.GetString(41398)).Index And e.Col <> C1FlexGridBookList.Cols(StringTable.GetString(11216)).Index And e.Col <> C1FlexGridBookList.Cols(StringTable.GetString(49729)).Index Then
            e.Cancel = True
        End If

        Dim tcRange As C1.Win.C1FlexGrid.CellRange = C1FlexGridBookList.GetCellRange(e.Row, e.Col)
        poOriginalData = tcRange.Data
    End Sub

    ''' <summary>
    ''' Same checks as the rental grid: rate from 0 to 80, units from 0 to 10.
    ''' </summary>
    Private Sub C1FlexGridBookList_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles C1FlexGridBookList.AfterEdit
        If e.Col = C1FlexGridBookList.Cols(StringTable.GetString(49729)).Index Then
            prSetupTotals()
        Else
            If e.Col = C1FlexGridBookList.Cols(StringTable.GetString(41398)).Index Then
                Dim tcRange As C1.Win.C1FlexGrid.CellRange = C1FlexGridBookList.GetCellRange(e.Row, e.Col)
                If TypeOf tcRange.Data IsNot Decimal Then
                    tcRange.Data = poOriginalData
                    e.Cancel = True
                    Exit Sub
                End If
                Dim tnUnits As Decimal = CType(tcRange.Data, Decimal)
                If tnUnits < 0 Or tnUnits > 80 Then
                    tcRange.Data = poOriginalData
                    e.Cancel = True
                    Exit Sub
                End If
            End If
            If e.Col = C1FlexGridBookList.Cols(StringTable.GetString(11216)).Index Then
                Dim tcRange As C1.Win.C1FlexGrid.CellRange = C1FlexGridBookList.GetCellRange(e.Row, e.Col)
                If TypeOf tcRange.Data IsNot Integer And TypeOf tcRange.Data IsNot Short Then
                    tcRange.Data = poOriginalData
                    e.Cancel = True
                    Exit Sub
                End If
                Dim tnUnits As Integer = CType(tcRange.Data, Integer)
                If tnUnits < 0 Or tnUnits > 10 Then
                    tcRange.Data = poOriginalData
                    e.Cancel = True
                    Exit Sub
                End If
            End If
            prSetupTotals()
        End If
    End Sub

    ''' <summary>
    ''' Only the initial-payment button is handled; it raises CheckedChanged both when it becomes
    ''' checked and when the deposit button takes over, so one handler covers both directions.
    ''' Initial payment shows the rental and book groups and clears _useDepositRate, while deposit
    ''' hides them and sets it.
    ''' </summary>
    Private Sub RadioButtonInitialPayment_CheckedChanged(sender As Object, e As System.EventArgs) Handles RadioButtonInitialPayment.CheckedChanged
        If pbPopulated = False Then Exit Sub

        ' Both fonts are reset to regular first so only the checked button ends up bold.
        RadioButtonInitialPayment.Font = New System.Drawing.Font(StringTable.GetString(18650), 8.25!, System.Drawing.FontStyle.Regular)
        RadioButtonDeposit.Font = New System.Drawing.Font(StringTable.GetString(18650), 8.25!, System.Drawing.FontStyle.Regular)
        If RadioButtonInitialPayment.Checked Then
            _useDepositRate = False
            RadioButtonInitialPayment.Font = New System.Drawing.Font(StringTable.GetString(18650), 8.25!, System.Drawing.FontStyle.Bold)
            GroupBoxRentalList.Visible = True
            GroupBoxBookList.Visible = True
        Else
            _useDepositRate = True
            RadioButtonDeposit.Font = New System.Drawing.Font(StringTable.GetString(18650), 8.25!, System.Drawing.FontStyle.Bold)
            GroupBoxRentalList.Visible = False
            GroupBoxBookList.Visible = False
        End If
        prSetupTotals()
    End Sub

    ''' <summary>
    ''' Refuses edits on the header and on rows without a ResultRecord, such as a student with no
    ''' courses, judged by the grid's current Row, then saves the cell value for AfterEdit.
    ''' </summary>
    Private Sub C1FlexGridLessonList_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles C1FlexGridLessonList.BeforeEdit
        Dim toData As Object
        Dim tnRow As Integer = C1FlexGridLessonList.Row
        If tnRow <= 0 Then
            e.Cancel = True
        Else
            toData = C1FlexGridLessonList.Rows(tnRow).UserData
            If TypeOf C1FlexGridLessonList.Rows(tnRow).UserData IsNot ResultRecord Then
                e.Cancel = True
            End If
        End If
        poOriginalData = C1FlexGridLessonList.GetCellRange(e.Row, e.Col).Data
    End Sub

    ''' <summary>
    ''' Allows edits only on rows whose UserData is a RentalItem, which leaves student-only rows
    ''' read-only.
    ''' </summary>
    Private Sub C1FlexGridRentalList_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles C1FlexGridRentalList.BeforeEdit
        Dim tnRow As Integer = C1FlexGridRentalList.Row
        If tnRow <= 0 Then
            e.Cancel = True
        Else
            If TypeOf C1FlexGridRentalList.Rows(tnRow).UserData IsNot RentalItem Then
                e.Cancel = True
            End If
        End If
        poOriginalData = C1FlexGridRentalList.GetCellRange(e.Row, e.Col).Data
    End Sub


    ''' <summary>
    ''' Runs on save. It stops unless a lesson row is flagged, then builds an inactive Invoice for
    ''' the account dated today and a ChargeLineCollection with one LedgerEntry per flagged row.
    ''' Lesson lines take the course's first lesson date and the Deposit or Lesson category from
    ''' _useDepositRate, while rental and book lines are added only in initial-payment mode. It then
    ''' shows DateRangeForm modally for the same account.
    ''' </summary>
    Private Sub prDetermineClose()
        Dim tcDeposit As DateRangeForm


        If prValidatelessonTransfer() = False Then Exit Sub

        Dim toDeposit As New Microsoft.VisualBasic.Collection

        Dim tcChargeLines As New ChargeLineCollection
        Dim tcReceiptHeader As Invoice

        tcReceiptHeader = New Invoice
        With tcReceiptHeader
            .cAccount = _student
            .cActive = False
            .caCustomerNotes = ""
            .cCashCustomer = False
            .cDebitCustomer = False
            .cActive = False
            .cCalculateTax = False
            .cReceiptDate = Today
            .cEffectiveDate = Today
            .cInvoiceType = AppContext.Codes.DefaultType
        End With

        For Each trRow As C1.Win.C1FlexGrid.Row In C1FlexGridLessonList.Rows
            Dim toLesson As ResultRecord = TryCast(trRow.UserData, ResultRecord)
            ' Skips the header and student-only rows, whose UserData is not a ResultRecord.
            If toLesson Is Nothing Then Continue For
            If CBool(trRow(StringTable.GetString(49729))) = False Then Continue For

            Dim toLDDepositLine As New LedgerEntry
            With toLDDepositLine
                .cStudent = toLesson.cStudent
                .cCreditDate = toLesson.cFirstLessonDate(Nothing)
                If _useDepositRate Then
                    .cCategory = LedgerEntry.ChargeType.Deposit
                Else
                    .cCategory = LedgerEntry.ChargeType.Lesson
                End If

                Dim lnUnits As Integer = CInt(trRow(StringTable.GetString(11216)))
                Dim lnRate As Decimal = CDec(trRow(StringTable.GetString(41398)))
                .cCurrentRate = lnRate
                ' CByte raises an OverflowException above 255; AfterEdit keeps edited units within
                ' 0 to 10.
                .cCreditsBooked = CByte(lnUnits)

            End With
            tcChargeLines.AddItem(toLDDepositLine)
        Next trRow

        If RadioButtonInitialPayment.Checked = True Then
            For Each trRow As C1.Win.C1FlexGrid.Row In C1FlexGridRentalList.Rows
                Dim toRental As RentalItem = TryCast(trRow.UserData, RentalItem)
                If toRental Is Nothing Then Continue For
                If CBool(trRow(StringTable.GetString(49729))) = False Then Continue For

                Dim toLDDepositLine As New LedgerEntry
                With toLDDepositLine
                    .cStudent = toRental.cStudent
                    .cCreditDate = toRental.cFirstLessonDate
                    .cCategory = LedgerEntry.ChargeType.Rental

                    ' A rental line always books one unit at the row's rate, matching its total in
                    ' prSetupTotals.
                    Dim lnUnits As Integer = 1
                    Dim lnRate As Decimal = CDec(trRow(StringTable.GetString(41398)))
                    .cCurrentRate = lnRate
                    .cCreditsBooked = CByte(lnUnits)

                End With
                tcChargeLines.AddItem(toLDDepositLine)

            Next trRow

            For Each trRow As C1.Win.C1FlexGrid.Row In C1FlexGridBookList.Rows
                Dim toStudent As Student = TryCast(trRow.UserData, Student)
                If toStudent Is Nothing Then Continue For
                If CBool(trRow(StringTable.GetString(49729))) = False Then Continue For

                Dim toLDDepositLine As New LedgerEntry
                With toLDDepositLine
                    .cStudent = toStudent
                    ' Book lines are dated today rather than from a course.
                    .cCreditDate = Today
                    .cCategory = LedgerEntry.ChargeType.Book

                    Dim lnUnits As Integer = CInt(trRow(StringTable.GetString(11216)))
                    Dim lnRate As Decimal = CDec(trRow(StringTable.GetString(41398)))
                    .cCurrentRate = lnRate
                    ' Book units start at the student's remaining credit, so CByte needs that
                    ' value to stay at or below 255 unless the cell was edited.
                    .cCreditsBooked = CByte(lnUnits)

                End With
                tcChargeLines.AddItem(toLDDepositLine)

            Next trRow

        End If

        tcDeposit = New DateRangeForm
        tcDeposit.Connection = _student
        tcDeposit._isLoading = True
        tcDeposit.IsReadOnly = True
        tcDeposit.OwnerWindow = _ownerWindow
        If _ownerWindow Is Nothing Then
            tcDeposit.ShowDialog()
        Else
            tcDeposit.ShowDialog(_ownerWindow)
        End If

        ' This form closes once the dialog returns, whatever its result.
        Close()

    End Sub

    Private Sub ButtonClose_Click(sender As Object, e As EventArgs) Handles ButtonClose.Click
        Close()
    End Sub

    Private Sub ButtonSaveClose_Click(sender As Object, e As EventArgs) Handles ButtonSaveClose.Click

        prDetermineClose()

    End Sub

    ''' <summary>
    ''' Returns True when at least one lesson data row has its flag set; otherwise it shows a
    ''' message and returns False, so no lines are built.
    ''' </summary>
    Private Function prValidatelessonTransfer() As Boolean
        Dim tbHasOK As Boolean = False

        For Each trRow As C1.Win.C1FlexGrid.Row In C1FlexGridLessonList.Rows
            If trRow.Index > 0 Then
                If CBool(trRow(StringTable.GetString(49729))) Then
                    tbHasOK = True
                    Exit For
                End If
            End If
        Next trRow
        If tbHasOK = False Then
            MsgBox(StringTable.GetString(55012))
            Return False
        Else
            Return True
        End If

    End Function


#End Region

#Region " Database"

    ''' <summary>
    ''' Creates the shared type loader for the current location the first time any caller needs it
    ''' and stores it in the data cache, so later callers reuse the same instance.
    ''' </summary>
    Private Sub prLoadTypes()
        If AppContext.AppDatabase.DataCache.typeLoader Is Nothing Then
            AppContext.AppDatabase.DataCache.typeLoader = New ChangeEventArgs(AppContext.AppDatabase.CurrentLocation)
        End If
        typeLoader = AppContext.AppDatabase.DataCache.typeLoader
    End Sub

#End Region

#Region " Functions"
    ''' <summary>
    ''' Walks the control tree depth first and registers each control whose Tag is a String as its
    ''' HelpProvider1 help text; controls with other Tags are skipped, but their children are still
    ''' visited.
    ''' </summary>
    Private Sub setHelp(ByVal tvControl As Control)
        If tvControl Is Nothing Then
            Exit Sub
        Else
            If tvControl.Tag IsNot Nothing AndAlso TypeOf tvControl.Tag Is String Then
                HelpProvider1.SetHelpString(tvControl, CStr(tvControl.Tag))
            End If
            For Each lcControl As Control In tvControl.Controls
                Call setHelp(lcControl)
            Next
        End If
    End Sub

#End Region

End Class
