' Builds a fee summary and invoice for one family record held in _student, which the caller must
' set before the form loads. On load it fills the parent and phone labels and a student grid that
' marks, for each student with active lessons, whether registration, book, deposit, tuition and
' misc charges already exist this school year. Those same students go into _activeStudents, which
' then drives the lessons, rentals, books and registration grids, each row with its own checkbox.
' Every edit, checkbox button and radio change reruns DoCalcNewGrandTotal, which does nothing
' until isLoaded is set at the end of Load. Save and Close turns each checked row into a
' LedgerEntry on a new Invoice and passes it to DateRangeForm, closing with OK only if that dialog
' returns OK.
Imports C1.Win.C1FlexGrid

Public Class FeeSummaryForm

    ''' <summary>
    ''' Stays False while Load fills the grids, so RentalGrid_RowColChange,
    ''' InitialFeeRadio_CheckedChanged and DoCalcNewGrandTotal ignore the events raised during that
    ''' work.
    ''' </summary>
    Private isLoaded As Boolean = False

    ''' <summary>
    ''' Family record supplying parents, phones, students and invoices; Load throws if it is
    ''' Nothing, so it must be assigned before Show or ShowDialog.
    ''' </summary>
    Friend _student As AppSettings
    ''' <summary>
    ''' Owner for the DateRangeForm dialog; when Nothing, that dialog is shown without an owner.
    ''' </summary>
    Friend _parentForm As BillingForm

    ''' <summary>
    ''' Shared loader taken from the database cache by InitTypeLoader and passed to each student's
    ''' rentals in UpdateRentalList, so it must be set before that runs.
    ''' </summary>
    Private typeLoader As ChangeEventArgs

    ''' <summary>
    ''' Students with at least one active lesson; UpdateStudentList fills it and the four
    ''' Update*List methods read it, so it must be filled first.
    ''' </summary>
    Private _activeStudents As New AttendanceService
    ''' <summary>
    ''' Students whose rows start unchecked in the lessons, rentals and registration grids; the
    ''' shown code only reads it.
    ''' </summary>
    Private _uncheckedStudents As New AttendanceService

    ''' <summary>
    ''' Set by FilterBilledStudents when any student with active lessons already appears on an
    ''' existing invoice line.
    ''' </summary>
    Private _hasBilledStudents As Boolean = False
    ''' <summary>
    ''' Counts students added by UpdateStudentList; zero makes Load show a message and close the
    ''' form.
    ''' </summary>
    Private _studentCount As Integer = 0
    ''' <summary>
    ''' Cell value captured by BookGrid_BeforeEdit before an edit starts.
    ''' </summary>
    Private _editOldValue As Object

    ''' <summary>
    ''' Sum of the visible section totals from the last DoCalcNewGrandTotal; DoShowCurrentTotals
    ''' refuses to save when it is zero or less.
    ''' </summary>
    Private _grandTotal As Decimal = 0

    ''' <summary>
    ''' Decides whether Summer lessons are billed as Deposit (True) or Tuition (False) in
    ''' DoSaveClose; InitialFeeRadio_CheckedChanged keeps it in step with the radios.
    ''' </summary>
    Friend _depositMode As Boolean = True

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Copies the two parent names and formatted phone numbers from _student into the header
    ''' labels.
    ''' </summary>
    Private Sub LoadStudent()
        With _student
            Parent1Label.Text = .Parent1
            Parent2Label.Text = .Parent2
            Phone1Label.Text = CommonHelpers.FormatPhoneNumber(.Phone1)
            Phone2Label.Text = CommonHelpers.FormatPhoneNumber(.Phone2)
        End With
    End Sub

    ''' <summary>
    ''' Refills StudentGrid with one row per student who has active lessons, and adds each such
    ''' student to _activeStudents and to _studentCount. For each of five charge types it asks the
    ''' ledger how many charges exist this school year: a count above zero shows the "Change" image,
    ''' zero writes "New" in red. Column names do not follow the charge type, e.g. col_status shows
    ''' Book and col_renter_name shows Tuition. Each student costs five CountCharges calls on the
    ''' open connection.
    ''' </summary>
    Private Sub UpdateStudentList()
        Dim cr As CellRange
        Dim bookCount As Integer
        Dim depositCount As Integer
        Dim tuitionCount As Integer
        Dim regCount As Integer
        Dim miscCount As Integer
        Dim gridRow As Row
        Dim lessonCount As Integer
        With StudentGrid
            ' Redraw is turned off so the grid is not repainted after every added row, then turned
            ' back on at the end.
            .Redraw = False
            ' Setting the count to 1 leaves only the header row and drops rows from any earlier
            ' fill.
            .Rows.Count = 1
            For Each s As Student In _student.Students
                lessonCount = s.Lessons.CountActive(True)
                If lessonCount > 0 Then
                    'Add to list
                    _activeStudents.AddItem(s)

                    _studentCount += 1
                    gridRow = .Rows.Add

                    'Added to UserData to access at checkbox select
                    gridRow.UserData = s

                    gridRow("col_object") = s
                    gridRow("col_active") = lessonCount

                    cr = .GetCellRange(gridRow.Index, .Cols("col_item_name").Index)
                    regCount = s.Ledger.CountCharges(AppContext.AppDatabase.Connection, AppContext.Codes.SchoolYear, LedgerEntry.ChargeType.Registration)
                    If regCount > 0 Then
                        cr.Image = AppContext.DataImages.Images("Change")
                    Else
                        cr.Data = "New"
                        cr.StyleNew.ForeColor = Color.Red
                        cr.StyleDisplay.Font = New Font("Microsoft Sans Serif", 9, FontStyle.Regular)
                    End If

                    cr = .GetCellRange(gridRow.Index, .Cols("col_status").Index)
                    bookCount = s.Ledger.CountCharges(AppContext.AppDatabase.Connection, AppContext.Codes.SchoolYear, LedgerEntry.ChargeType.Book)
                    If bookCount > 0 Then
                        cr.Image = AppContext.DataImages.Images("Change")
                    Else
                        cr.Data = "New"
                        cr.StyleNew.ForeColor = Color.Red
                        cr.StyleDisplay.Font = New Font("Microsoft Sans Serif", 9, FontStyle.Regular)
                    End If

                    cr = .GetCellRange(gridRow.Index, .Cols("col_billing_cycle").Index)
                    depositCount = s.Ledger.CountCharges(AppContext.AppDatabase.Connection, AppContext.Codes.SchoolYear, LedgerEntry.ChargeType.Deposit)
                    If depositCount > 0 Then
                        cr.Image = AppContext.DataImages.Images("Change")
                    Else
                        cr.Data = "New"
                        cr.StyleNew.ForeColor = Color.Red
                        cr.StyleDisplay.Font = New Font("Microsoft Sans Serif", 9, FontStyle.Regular)
                    End If

                    cr = .GetCellRange(gridRow.Index, .Cols("col_renter_name").Index)
                    tuitionCount = s.Ledger.CountCharges(AppContext.AppDatabase.Connection, AppContext.Codes.SchoolYear, LedgerEntry.ChargeType.Tuition)
                    If tuitionCount > 0 Then
                        cr.Image = AppContext.DataImages.Images("Change")
                    Else
                        cr.Data = "New"
                        cr.StyleNew.ForeColor = Color.Red
                        cr.StyleDisplay.Font = New Font("Microsoft Sans Serif", 9, FontStyle.Regular)
                    End If

                    cr = .GetCellRange(gridRow.Index, .Cols("col_quantity").Index)
                    miscCount = s.Ledger.CountCharges(AppContext.AppDatabase.Connection, AppContext.Codes.SchoolYear, LedgerEntry.ChargeType.Misc)
                    If miscCount > 0 Then
                        cr.Image = AppContext.DataImages.Images("Change")
                    Else
                        cr.Data = "New"
                        cr.StyleNew.ForeColor = Color.Red
                        cr.StyleDisplay.Font = New Font("Microsoft Sans Serif", 9, FontStyle.Regular)
                    End If
                End If
            Next
            ' Row -1 leaves the grid with no selected row after the fill.
            .Row = -1
            .Redraw = True
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds _activeStudents from students with active lessons, then removes each one that
    ''' appears on a line of any existing invoice, setting _hasBilledStudents when one is removed.
    ''' Invoices are loaded for the school year only when _student.Invoices is Nothing.
    ''' </summary>
    Private Sub FilterBilledStudents()
        Dim lessonStudents As AttendanceService
        Dim lessonCount As Integer
        Dim billedCount As Integer
        If _student IsNot Nothing Then
            ' A second list is iterated below so students can be removed from _activeStudents
            ' without changing the collection being enumerated.
            lessonStudents = New AttendanceService
            _activeStudents.Clear()
            For Each s As Student In _student.Students
                lessonCount = s.Lessons.CountActive(True)
                If lessonCount > 0 Then
                    _activeStudents.AddItem(s)
                    lessonStudents.AddItem(s)
                End If
            Next
            If _student.Invoices Is Nothing Then
                _student.LoadInvoices(AppContext.AppDatabase.Connection, AppContext.Codes.SchoolYear)
            End If
            For Each inv As Invoice In _student.Invoices
                ' Once every active student has been removed, the remaining invoices cannot change
                ' the result, so the scan stops.
                If _activeStudents.Count > 0 Then
                    For Each s As Student In lessonStudents
                        billedCount = inv.Lines.GetByStudent(s).Count
                        If billedCount > 0 Then
                            _activeStudents.Remove(s)
                            _hasBilledStudents = True
                        End If
                    Next
                Else
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Fills LessonListGrid with one row per billable lesson item of each active student, ordered
    ''' by SortOrder then SortKey. The first item reuses the row added for the student; later items
    ''' get new rows, so a student with no billable items keeps one row holding only the student.
    ''' Each item row keeps the item in the row's UserData and the student in the col_object cell's
    ''' UserData, which DoSaveClose reads back.
    ''' </summary>
    Private Sub UpdateLessonsList()
        Dim LessonChecked As Boolean
        Dim items As IEnumerable(Of BookCopy)
        Dim gridRow As Row
        Dim i As Integer
        Dim cr As CellRange
        Dim term As String
        Dim billPeriod As Integer
        With LessonListGrid
            .Redraw = False
            .Rows.Count = 1

            For Each s As Student In _activeStudents

                ' A row starts checked unless the student is in _uncheckedStudents or the
                ' IncludeLessons fee setting is off.
                LessonChecked = True

                If _uncheckedStudents.Contains(s) Then
                    LessonChecked = False
                End If

                If Not AppContext.Configuration.Fees.IncludeLessons.Value Then
                    LessonChecked = False
                End If

                gridRow = .Rows.Add
                gridRow("col_object") = s ' Need for checkbox 
                i = 1

                ' Assignments are loaded only when not yet present, so a second fill reuses what
                ' is already loaded.
                If s.Assignments Is Nothing Then
                    s.LoadAssignments(AppContext.AppDatabase.Connection, AppContext.Codes.SchoolYear, Nothing, Nothing, Nothing)
                End If

                ' The Where clause runs after the ordering, so only billable items remain, still
                ' in SortOrder then SortKey order.
                items = From a In s.Lessons Order By a.SortOrder, a.SortKey Where a.IsBillable(Nothing) Select a

                For Each item As BookCopy In items
                    If item IsNot Nothing Then
                        'new row for each item
                        If i > 1 Then
                            gridRow = .Rows.Add
                        End If

                        'added to UserData so the item can be reached when clicked on
                        gridRow.UserData = item
                        cr = .GetCellRange(gridRow.Index, .Cols("col_object").Index)
                        'set student to the cell's UserData too
                        cr.UserData = s

                        With item
                            gridRow("col_grade") = .Grade
                            gridRow("col_length") = Format(.Length, "@")
                            If .Teacher IsNot Nothing Then
                                gridRow(StringTable.GetString(25650)) = .Teacher.Name
                            End If
                            gridRow("col_eff_date") = Format(.EffectiveDate(s), "short date")
                            gridRow("col_end_date") = Format(.EndDate(s), "short date")
                            gridRow("col_price") = .Price(s).ToString("C")

                            ' Term and quantity are reset per item so a kind other than Fall,
                            ' Spring or Summer gets an empty term and quantity 0, which makes its
                            ' row total 0 until the quantity is edited.
                            term = ""
                            billPeriod = 0

                            Select Case .Kind

                                ' Fall and Spring default to a quantity of 1 and Summer to 4; with
                                ' a price of 25.00 a Summer row totals 4 × 25.00 = 100.00.
                                Case ItemKind.Fall
                                    term = "Fall"
                                    billPeriod = 1

                                Case ItemKind.Spring
                                    term = "Spring"
                                    billPeriod = 1

                                Case ItemKind.Summer
                                    term = "Summer"
                                    billPeriod = 4

                            End Select

                            gridRow("col_term") = term
                            gridRow("col_qty") = billPeriod

                            'check box for each item separately
                            gridRow("col_item_active") = LessonChecked
                        End With

                        i += 1
                    End If
                Next

            Next

            .Row = -1
            .Redraw = True
        End With
    End Sub

    ''' <summary>
    ''' Fills RentalGrid with each active student's rentals for the school year, one row per rental,
    ''' the first reusing the row that shows the student's name. The student is kept in the
    ''' col_object cell's UserData and the rental in the row's UserData. If no row beyond the header
    ''' results, the rental group box and its All and Clear buttons are hidden.
    ''' </summary>
    Private Sub UpdateRentalList()
        Dim cr As CellRange
        Dim isChecked As Boolean
        Dim gridRow As Row
        Dim i As Integer
        With RentalGrid
            .Redraw = False
            .Rows.Count = 1
            For Each s As Student In _activeStudents
                isChecked = True
                If _uncheckedStudents.Contains(s) Then
                    isChecked = False
                End If

                ' Rentals are reloaded on every fill and then given their types through
                ' typeLoader, which InitTypeLoader must already have set.
                s.LoadRentals(AppContext.AppDatabase.Connection, AppContext.Codes.SchoolYear)
                s.Rentals.ApplyTypes(typeLoader)

                If s.Rentals IsNot Nothing AndAlso s.Rentals.Count <> 0 Then
                    gridRow = .Rows.Add
                    gridRow("col_object") = s.Name
                    cr = .GetCellRange(gridRow.Index, .Cols("col_object").Index)
                    cr.UserData = s
                    i = 1
                    For Each rental As RentalItem In s.Rentals
                        If i > 1 Then
                            gridRow = .Rows.Add
                        End If

                        'Added to UserData to access at checkbox select
                        gridRow.UserData = rental

                        With rental
                            gridRow(StringTable.GetString(1985)) = .Instrument.ToString()
                            gridRow("col_eff_date") = Format(.EffectiveDate, StringTable.GetString(47085))
                            gridRow("col_end_date") = Format(.EndDate, StringTable.GetString(47085))
                            gridRow("col_price") = .Price.ToString("C")
                            ' Quantity is fixed at 1; DoCalcNewGrandTotal and DoSaveClose bill a
                            ' rental at its price alone.
                            gridRow("col_qty") = 1
                            gridRow("col_item_active") = isChecked
                        End With

                        i += 1
                    Next
                End If
            Next

            ' A count of 1 or less means only the header row exists, so nothing was rented.
            If .Rows.Count <= 1 Then
                RentalListGroupBox.Visible = False
                AllRentalsButton.Visible = False
                ClearRentalsButton.Visible = False
            End If

            .Row = -1
            .Redraw = True
        End With
    End Sub

    ''' <summary>
    ''' Adds one registration row per active student, priced from the DefaultAmount fee setting
    ''' divided by 100, so a setting of 3500 shows as 35. A row starts checked unless the student is
    ''' in _uncheckedStudents or IncludeRegistrationFee is off.
    ''' </summary>
    Private Sub UpdateRegistrationFees()
        Dim LessonChecked As Boolean
        Dim gridRow As Row
        With RegistrationGrid
            .Redraw = False
            .Rows.Count = 1

            For Each s As Student In _activeStudents
                If s IsNot Nothing Then
                    LessonChecked = True

                    If _uncheckedStudents.Contains(s) Then
                        LessonChecked = False
                    End If

                    If Not AppContext.Configuration.Fees.IncludeRegistrationFee.Value Then
                        LessonChecked = False
                    End If

                    gridRow = .Rows.Add
                    gridRow.UserData = s
                    gridRow("col_object") = s.Name
                    gridRow("col_price") = AppContext.Configuration.Fees.DefaultAmount.Value / 100
                    gridRow("col_item_active") = LessonChecked
                End If
            Next

            .Row = -1
            .Redraw = True
        End With
    End Sub

    ''' <summary>
    ''' Adds one book row per active student with quantity equal to the number of active lessons and
    ''' price from the BookPrice setting divided by 100; e.g. 2 lessons at a setting of 1500 give 2
    ''' × 15 = 30. The checkbox comes from the IncludeBooks setting alone.
    ''' </summary>
    Private Sub UpdateBooksList()
        Dim bookQty As Integer
        Dim isChecked As Boolean
        Dim gridRow As Row
        With BookGrid
            .Redraw = False
            .Rows.Count = 1
            For Each s As Student In _activeStudents
                If s IsNot Nothing Then
                    isChecked = True
                    If _uncheckedStudents.Contains(s) Then
                        isChecked = False
                    End If

                    bookQty = s.Lessons.CountActive(True)
                    ' Students without active lessons are skipped, so no book row ever has a
                    ' quantity of zero or less at fill time.
                    If bookQty <= 0 Then
                        Continue For
                    End If

                    gridRow = .Rows.Add

                    'Added to UserData to access at checkbox select
                    gridRow.UserData = s
                    gridRow("col_object") = s.Name
                    gridRow("col_price") = AppContext.Configuration.Fees.BookPrice.Value / 100
                    gridRow("col_qty") = bookQty
                    gridRow("col_item_active") = AppContext.Configuration.Fees.IncludeBooks.Value
                End If
            Next
            .Row = -1
            .Redraw = True
        End With
    End Sub

    ''' <summary>
    ''' Each Clear button unchecks every data row of its grid and each All button checks them, both
    ''' through DoClearGrid, which also recalculates the totals.
    ''' </summary>
    Private Sub ClearLessonsButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ClearLessonsButton.Click
        DoClearGrid(LessonListGrid, False)
    End Sub

    Private Sub ClearRentalsButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ClearRentalsButton.Click
        DoClearGrid(RentalGrid, False)
    End Sub

    Private Sub ClearRegistrationButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ClearRegistrationButton.Click
        DoClearGrid(RegistrationGrid, False)
    End Sub

    Private Sub ClearBooksButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ClearBooksButton.Click
        DoClearGrid(BookGrid, False)
    End Sub

    Private Sub AllLessonsButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AllLessonsButton.Click
        DoClearGrid(LessonListGrid, True)
    End Sub

    Private Sub AllRentalsButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AllRentalsButton.Click
        DoClearGrid(RentalGrid, True)
    End Sub

    Private Sub AllRegButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AllRegButton.Click
        DoClearGrid(RegistrationGrid, True)
    End Sub

    Private Sub AllBooksButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AllBooksButton.Click
        DoClearGrid(BookGrid, True)
    End Sub

    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    Private Sub SaveCloseButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveCloseButton.Click
        DoSaveClose()
    End Sub

    ''' <summary>
    ''' The four RowColChange handlers keep at most one grid with a selected row; the other grids
    ''' are set to row -1. The Row &gt; 0 test stops the handlers raised by those resets from
    ''' clearing this grid in turn.
    ''' </summary>
    Private Sub LessonListGrid_RowColChange(ByVal sender As Object, ByVal e As EventArgs) Handles LessonListGrid.RowColChange
        If LessonListGrid.Row > 0 Then
            BookGrid.Row = -1
            RentalGrid.Row = -1
            RegistrationGrid.Row = -1
        End If
    End Sub

    Private Sub BookGrid_RowColChange(ByVal sender As Object, ByVal e As EventArgs) Handles BookGrid.RowColChange
        If BookGrid.Row > 0 Then
            LessonListGrid.Row = -1
            RentalGrid.Row = -1
            RegistrationGrid.Row = -1
        End If
    End Sub

    Private Sub RegistrationGrid_RowColChange(ByVal sender As Object, ByVal e As EventArgs) Handles RegistrationGrid.RowColChange
        If RegistrationGrid.Row > 0 Then
            LessonListGrid.Row = -1
            RentalGrid.Row = -1
            BookGrid.Row = -1
        End If
    End Sub

    Private Sub RentalGrid_RowColChange(ByVal sender As Object, ByVal e As EventArgs) Handles RentalGrid.RowColChange
        ' Ignored during Load, while UpdateRentalList sets the rental grid's row.
        If isLoaded = False Then
            Return
        End If
        If RentalGrid.Row > 0 Then
            LessonListGrid.Row = -1
            BookGrid.Row = -1
            RegistrationGrid.Row = -1
        End If
    End Sub

    ''' <summary>
    ''' Every AfterEdit handler recalculates all section totals and the grand total after a cell
    ''' value changes.
    ''' </summary>
    Private Sub LessonListGrid_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles LessonListGrid.AfterEdit
        DoCalcNewGrandTotal()
    End Sub

    ''' <summary>
    ''' Rejects lesson edits that are not numeric, a price outside 0 to 3000 or a quantity outside 0
    ''' to 10; setting e.Cancel keeps the editor open on the bad text. CInt rounds, so "10.4"
    ''' becomes 10 and passes while "11" is refused.
    ''' </summary>
    Private Sub LessonListGrid_ValidateEdit(ByVal sender As Object, ByVal e As ValidateEditEventArgs) Handles LessonListGrid.ValidateEdit

        'Check price
        If e.Col = LessonListGrid.Cols("col_price").Index Then
            Dim x As String = LessonListGrid.Editor.Text

            If Not IsNumeric(x) Then
                e.Cancel = True
                Exit Sub
            End If

            Dim d As Decimal = CDec(x)
            If d < 0 Or d > 3000 Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        'Check quantity
        If e.Col = LessonListGrid.Cols("col_qty").Index Then
            Dim y As String = LessonListGrid.Editor.Text
            If Not IsNumeric(y) Then
                e.Cancel = True
                Exit Sub
            End If
            Dim i As Integer = CInt(y)
            If i < 0 Or i > 10 Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub RentalGrid_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles RentalGrid.AfterEdit
        DoCalcNewGrandTotal()
    End Sub

    ''' <summary>
    ''' Same checks as the lessons grid, except the price limit is 0 to 200.
    ''' </summary>
    Private Sub RentalGrid_ValidateEdit(ByVal sender As Object, ByVal e As ValidateEditEventArgs) Handles RentalGrid.ValidateEdit

        'Check price
        If e.Col = RentalGrid.Cols("col_price").Index Then
            Dim x As String = RentalGrid.Editor.Text

            If Not IsNumeric(x) Then
                e.Cancel = True
                Exit Sub
            End If

            Dim d As Decimal = CDec(x)
            If d < 0 Or d > 200 Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        'Check quantity
        If e.Col = RentalGrid.Cols("col_qty").Index Then
            Dim y As String = RentalGrid.Editor.Text
            If Not IsNumeric(y) Then
                e.Cancel = True
                Exit Sub
            End If
            Dim i As Integer = CInt(y)
            If i < 0 Or i > 10 Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Allows edits only in the price, quantity and checkbox columns, and records the cell's
    ''' current value whether or not the edit is cancelled.
    ''' </summary>
    Private Sub BookGrid_BeforeEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles BookGrid.BeforeEdit
        If e.Col <> BookGrid.Cols("col_price").Index And e.Col <> BookGrid.Cols("col_qty").Index And e.Col <> BookGrid.Cols("col_item_active").Index Then
            e.Cancel = True
        End If
        Dim cr As CellRange = BookGrid.GetCellRange(e.Row, e.Col)
        _editOldValue = cr.Data
    End Sub

    Private Sub BookGrid_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles BookGrid.AfterEdit
        DoCalcNewGrandTotal()
    End Sub

    ''' <summary>
    ''' Book price must be numeric and within 0 to 200, quantity numeric and within 0 to 10.
    ''' </summary>
    Private Sub BookGrid_ValidateEdit(ByVal sender As Object, ByVal e As ValidateEditEventArgs) Handles BookGrid.ValidateEdit

        'Check price
        If e.Col = BookGrid.Cols("col_price").Index Then
            Dim x As String = BookGrid.Editor.Text

            If Not IsNumeric(x) Then
                e.Cancel = True
                Exit Sub
            End If

            Dim d As Decimal = CDec(x)
            If d < 0 Or d > 200 Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        'Check quantity
        If e.Col = BookGrid.Cols("col_qty").Index Then
            Dim y As String = BookGrid.Editor.Text
            If Not IsNumeric(y) Then
                e.Cancel = True
                Exit Sub
            End If
            Dim i As Integer = CInt(y)
            If i < 0 Or i > 10 Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub RegistrationGrid_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles RegistrationGrid.AfterEdit
        DoCalcNewGrandTotal()
    End Sub

    ''' <summary>
    ''' Registration has only a price check, numeric and within 0 to 200; no quantity column is
    ''' validated.
    ''' </summary>
    Private Sub RegistrationGrid_ValidateEdit(ByVal sender As Object, ByVal e As ValidateEditEventArgs) Handles RegistrationGrid.ValidateEdit

        'Check price
        If e.Col = RegistrationGrid.Cols("col_price").Index Then
            Dim x As String = RegistrationGrid.Editor.Text

            If Not IsNumeric(x) Then
                e.Cancel = True
                Exit Sub
            End If

            Dim d As Decimal = CDec(x)
            If d < 0 Or d > 200 Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Edits are refused with no current row or on the header, and unless the row's UserData is an
    ''' AttendanceMark.
    ''' </summary>
    Private Sub LessonListGrid_BeforeEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles LessonListGrid.BeforeEdit
        Dim r As Integer = LessonListGrid.Row
        If r <= 0 Then
            e.Cancel = True
            Exit Sub
        End If
        Dim obj As Object = LessonListGrid.Rows(r).UserData
        If Not TypeOf LessonListGrid.Rows(r).UserData Is AttendanceMark Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Only rows holding a RentalItem can be edited, which excludes the header and any row without
    ''' a rental.
    ''' </summary>
    Private Sub RentalGrid_BeforeEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles RentalGrid.BeforeEdit
        Dim r As Integer = RentalGrid.Row
        If r <= 0 Then
            e.Cancel = True
            Exit Sub
        End If
        If Not TypeOf RentalGrid.Rows(r).UserData Is RentalItem Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Switches between initial-fee and deposit mode: the checked radio is shown bold, _depositMode
    ''' is set, the rental and book group boxes are shown only in initial-fee mode, and totals are
    ''' recalculated.
    ''' </summary>
    Private Sub InitialFeeRadio_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles InitialFeeRadio.CheckedChanged

        If isLoaded = False Then
            Return
        End If

        ' Both fonts are reset to regular first so that only the selected radio ends up bold.
        InitialFeeRadio.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular)
        DepositRadio.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular)

        If InitialFeeRadio.Checked Then
            _depositMode = False
            InitialFeeRadio.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold)
            RentalListGroupBox.Visible = True
            BookListGroupBox.Visible = True
        Else
            _depositMode = True
            DepositRadio.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold)
            RentalListGroupBox.Visible = False
            BookListGroupBox.Visible = False
        End If
        DoCalcNewGrandTotal()
    End Sub

    ''' <summary>
    ''' Returns False, after showing a message, when the last computed grand total is zero or less;
    ''' it reads _grandTotal without recalculating it.
    ''' </summary>
    Private Function DoShowCurrentTotals() As Boolean
        If _grandTotal <= 0 Then
            Dim result As MsgBoxResult = MsgBox("Nothing Selected to bill for.", MsgBoxStyle.Critical, "Nothing to do")
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Turns every checked row into a LedgerEntry on a new Invoice dated today for the current
    ''' school year, then opens DateRangeForm on that invoice. Lesson rows are always billed;
    ''' rental, book and registration rows are billed only when InitialFeeRadio is checked, just as
    ''' DoCalcNewGrandTotal adds them only when DepositRadio is unchecked. Unchecked rows and rows
    ''' whose UserData is not of the expected type, such as the header, are skipped.
    ''' </summary>
    Private Sub DoSaveClose()

        If Not DoShowCurrentTotals() Then
            Exit Sub
        End If

        Dim lines As New ChargeLineCollection
        Dim newInvoice As New Invoice
        Dim result As DialogResult
        Dim dateForm As DateRangeForm
        Dim qty As Integer
        Dim price As Decimal
        Dim entry As LedgerEntry
        Dim mark As AttendanceMark
        Dim cr As CellRange
        Dim rental As RentalItem
        Dim bookStudent As Student
        Dim regStudent As Student

        With newInvoice
            .StudentList = _student
            .ChangeRegistration = False
            .NotesInfo = NotesTextBox.Text
            .ChangePrice = False
            .StatusOnly = False
            .ChangeRegistration = False
            .NoApproved = False
            .EffectiveDate = Today
            .ExitDate = Today
            .PriorYear = AppContext.Codes.SchoolYear
        End With

        For Each tR As Row In LessonListGrid.Rows
            ' Only rows whose UserData is an AttendanceMark become lesson charges.
            mark = TryCast(tR.UserData, AttendanceMark)
            If mark IsNot Nothing Then
                If Not CBool(tR("col_item_active")) Then
                    Continue For
                End If
                entry = New LedgerEntry
                With entry
                    ' The student comes from the col_object cell's UserData set in
                    ' UpdateLessonsList, not from the row's UserData, which holds the item.
                    cr = LessonListGrid.GetCellRange(tR.Index, LessonListGrid.Cols("col_object").Index)
                    .Student = TryCast(cr.UserData, Student)
                    .EntryDate = mark.EffectiveDate(Nothing)
                    ' Fall and Spring map to their own tuition types; Summer becomes Deposit or
                    ' Tuition according to _depositMode; other kinds leave EntryType as the new
                    ' entry's default.
                    Select Case mark.Kind
                        Case ItemKind.Fall
                            .EntryType = LedgerEntry.ChargeType.FallTuition
                        Case ItemKind.Spring
                            .EntryType = LedgerEntry.ChargeType.SpringTuition
                        Case ItemKind.Summer
                            If _depositMode Then
                                .EntryType = LedgerEntry.ChargeType.Deposit
                            Else
                                .EntryType = LedgerEntry.ChargeType.Tuition
                            End If
                    End Select
                    If TypeOf mark Is Assignment2 Then
                        .IsGroupLesson = True
                    End If
                    qty = CInt(tR("col_qty"))
                    price = CDec(tR("col_price"))
                    .Amount = price
                    ' CByte raises an overflow for values outside 0 to 255; the quantity editor
                    ' limits typed values to 0 to 10.
                    .Quantity = CByte(qty)
                End With
                lines.AddItem(entry)
            End If
        Next

        If InitialFeeRadio.Checked Then
            'Rentals
            For Each tR As Row In RentalGrid.Rows
                rental = TryCast(tR.UserData, RentalItem)
                If rental IsNot Nothing Then
                    If Not CBool(tR("col_item_active")) Then
                        Continue For
                    End If
                    entry = New LedgerEntry
                    With entry
                        .Student = rental.Student
                        .EntryDate = rental.EffectiveDate
                        .EntryType = LedgerEntry.ChargeType.Rental
                        ' Each rental is billed as one unit at its grid price; the col_qty cell is
                        ' not read.
                        qty = 1
                        price = CDec(tR("col_price"))
                        .Amount = price
                        .Quantity = CByte(qty)
                    End With
                    lines.AddItem(entry)
                End If
            Next

            'Books
            For Each tR As Row In BookGrid.Rows
                bookStudent = TryCast(tR.UserData, Student)
                If bookStudent IsNot Nothing Then
                    If Not CBool(tR("col_item_active")) Then
                        Continue For
                    End If
                    entry = New LedgerEntry
                    With entry
                        .Student = bookStudent
                        .EntryDate = Today
                        .EntryType = LedgerEntry.ChargeType.Book
                        qty = CInt(tR("col_qty"))
                        price = CDec(tR("col_price"))
                        .Amount = price
                        .Quantity = CByte(qty)
                    End With
                    lines.AddItem(entry)
                End If
            Next

            'Registration
            For Each tR As Row In RegistrationGrid.Rows
                regStudent = TryCast(tR.UserData, Student)
                If regStudent IsNot Nothing Then
                    If Not CBool(tR("col_item_active")) Then
                        Continue For
                    End If
                    entry = New LedgerEntry
                    With entry
                        .Student = regStudent
                        .EntryDate = Today
                        .EntryType = LedgerEntry.ChargeType.Registration
                        ' Registration is always one unit at the grid price.
                        .Amount = CDec(tR("col_price"))
                        .Quantity = 1
                    End With
                    lines.AddItem(entry)
                End If
            Next
        End If

        newInvoice.Lines = lines

        dateForm = New DateRangeForm
        ' DateRangeForm receives the family record, the new invoice and the owner window before it
        ' is shown modally.
        dateForm.Connection = _student
        dateForm._isLoading = True
        dateForm.CurrentTransaction = newInvoice
        dateForm.IsReadOnly = False
        dateForm.OwnerWindow = _parentForm
        If _parentForm IsNot Nothing Then
            result = dateForm.ShowDialog(_parentForm)
        Else
            result = dateForm.ShowDialog()
        End If

        ' Any result other than OK leaves this form open with the selections unchanged.
        If result = DialogResult.OK Then
            DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Recomputes each row's col_total and the section labels and sums them into _grandTotal,
    ''' skipping the header row of each grid. A lesson row is qty × price, e.g. 4 × 25.00 = 100.00,
    ''' and a book row is price × qty; rental and registration rows use the price alone. Unchecked
    ''' rows count as 0. When DepositRadio is checked, only lessons are summed and the rental and
    ''' book labels are hidden.
    ''' </summary>
    Private Sub DoCalcNewGrandTotal()

        ' Returns early until Load has filled every grid, so partial grids are never summed.
        If isLoaded = False Then
            Exit Sub
        End If

        Dim dd As Decimal
        Dim qty As Integer
        Dim price As Decimal

        ' The labels show "--" until this pass writes their new values.
        RentalTotalLabel.Text = "--"
        BookTotalLabel.Text = "--"
        LessonTotalLabel.Text = "--"

        _grandTotal = 0
        Dim currRowTotal As Decimal = 0

        '=========lessons
        For Each rw As Row In LessonListGrid.Rows
            If rw.Index <= 0 Then
                Continue For
            End If
            If CBool(rw("col_item_active")) = True Then
                qty = CInt(rw("col_qty"))
                price = CDec(rw("col_price"))
                dd = CDec(qty) * price
            Else
                dd = 0
            End If
            rw("col_total") = dd
            currRowTotal += dd
        Next
        LessonTotalLabel.Text = currRowTotal.ToString("C")
        _grandTotal += currRowTotal

        If DepositRadio.Checked Then
            'deposit: lessons only
            RentalTotalLabel.Visible = False
            BookTotalLabel.Visible = False
        Else
            RentalTotalLabel.Visible = True
            BookTotalLabel.Visible = True

            '----------rentals
            currRowTotal = 0
            For Each rw As Row In RentalGrid.Rows
                If rw.Index <= 0 Then
                    Continue For
                End If
                If CBool(rw("col_item_active")) = True Then
                    price = CDec(rw("col_price"))
                    dd = price
                Else
                    dd = 0
                End If
                rw("col_total") = dd
                currRowTotal += dd
            Next
            RentalTotalLabel.Text = currRowTotal.ToString("C")
            _grandTotal += currRowTotal

            '----------registration
            currRowTotal = 0
            For Each rw As Row In RegistrationGrid.Rows
                If rw.Index <= 0 Then
                    Continue For
                End If
                If CBool(rw("col_item_active")) = True Then
                    dd = CDec(rw("col_price"))
                Else
                    dd = 0
                End If
                rw("col_total") = dd
                currRowTotal += dd
            Next
            RegFeeLabel.Text = currRowTotal.ToString("C")
            _grandTotal += currRowTotal

            '----------books
            currRowTotal = 0
            For Each rw As Row In BookGrid.Rows
                If rw.Index <= 0 Then
                    Continue For
                End If
                If CBool(rw("col_item_active")) = True Then
                    qty = CInt(rw("col_qty"))
                    price = CDec(rw("col_price"))
                    dd = price * CDec(qty)
                Else
                    dd = 0
                End If
                rw("col_total") = dd
                currRowTotal += dd
            Next
            BookTotalLabel.Text = currRowTotal.ToString("C")
            _grandTotal += currRowTotal
        End If
        GrandTotalLabel.Text = Format(_grandTotal, "currency")

    End Sub

    ''' <summary>
    ''' Writes the given value into the checkbox of every data row, leaving the header row alone,
    ''' then recalculates totals. The All buttons pass True and the Clear buttons pass False.
    ''' </summary>
    Private Sub DoClearGrid(ByVal cf1flex As C1FlexGrid, ByVal UncheckAll As Boolean)
        If cf1flex Is Nothing Then
            Exit Sub
        End If

        For Each tR As Row In cf1flex.Rows
            If tR.Index <= 0 Then
                Continue For
            End If

            tR("col_item_active") = UncheckAll
        Next

        DoCalcNewGrandTotal()
    End Sub

    ''' <summary>
    ''' Creates the loader once in the shared data cache and reuses it afterwards, so every form
    ''' that calls this works with the same instance.
    ''' </summary>
    Private Sub InitTypeLoader()
        If AppContext.AppDatabase.DataCache.typeLoader Is Nothing Then
            AppContext.AppDatabase.DataCache.typeLoader = New ChangeEventArgs(AppContext.AppDatabase.Connection)
        End If
        typeLoader = AppContext.AppDatabase.DataCache.typeLoader
    End Sub

    ''' <summary>
    ''' Walks the control tree depth first and gives every control whose Tag is a string that string
    ''' as its help text.
    ''' </summary>
    Private Sub SetHelpString(ByVal c As Control)

        If c Is Nothing Then Exit Sub

        If c.Tag IsNot Nothing AndAlso TypeOf (c.Tag) Is String Then
            HelpProvider.SetHelpString(c, CStr(c.Tag))
        End If

        For Each subC As Control In c.Controls
            SetHelpString(subC)
        Next

    End Sub

    ''' <summary>
    ''' Order matters: help strings, then the loader, then student info, then the student grid,
    ''' which fills _activeStudents for the four section grids. isLoaded stays False throughout so
    ''' the totals and event handlers wait, and one recalculation runs once it is set.
    ''' </summary>
    Private Sub FeeSummaryForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        isLoaded = False
        SetHelpString(Me)

        If _student Is Nothing Then
            ' The form cannot work without a family record, so a missing one stops Load with an
            ' exception.
            Throw New Exception("No main student info")
        End If

        InitTypeLoader()

        'Student Info
        LoadStudent()

        UpdateStudentList()

        ' With no student having active lessons there is nothing to bill, so the user is told and
        ' the form closes before the section grids are built.
        If _studentCount = 0 Then
            Dim result As MsgBoxResult = MsgBox("No registrations approved." _
                        & vbCrLf + " Must approve at Approval Screen.",
                        MsgBoxStyle.OkOnly)
            Me.Close()
            Exit Sub
        End If

        UpdateLessonsList()
        UpdateRentalList()
        UpdateBooksList()
        UpdateRegistrationFees()

        isLoaded = True
        DoCalcNewGrandTotal()
    End Sub

End Class
