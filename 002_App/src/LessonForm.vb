' Collects one lesson charge for a student, either on a single date or as a monthly batch, then
' validates it, copies it into a ledger entry and hands that entry to the date-range form that
' opened this one. The caller must set _contactInfo, _isUpdate, _lessonEntry and _lessonStore
' before the form loads. Load fills the contact labels and the student grid, then either seeds
' defaults or copies the existing entry's values into the controls, and finally fills the month
' grid. Grid and edit events keep the price and the total label current. Saving runs
' ValidateObject, then PopulateNewLessonDetails, then one of the two store calls.
Imports JasperDataLayer
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input

Public Class LessonForm

    Private m_bInitializing As Boolean = False
    ''' <summary>
    ''' Supplies the parent names and phones and the list of students shown in the grid; Load throws
    ''' if it is Nothing.
    ''' </summary>
    Friend _contactInfo As AppSettings

    Friend _isUpdate As Boolean = False
    ''' <summary>
    ''' Entry that is filled in place by PopulateNewLessonDetails and passed to _lessonStore;
    ''' PopulateDefaults replaces it with a new LedgerEntry.
    ''' </summary>
    Friend _lessonEntry As LedgerEntry

    Friend _lessonStore As DateRangeForm
    Dim m_xSelectedStudent As Student

    ''' <summary>
    ''' Lesson count remembered for month mode, so switching back to month mode restores the last
    ''' count entered there.
    ''' </summary>
    Dim m_iDefaultLessonCount As Integer = 2
    Dim m_dLessonDate As Date
    ''' <summary>
    ''' Chooses which branch ValidateObject uses for the lesson date: the date edit when True, the
    ''' selected month row when False.
    ''' </summary>
    Dim m_bLessonDateEnabled As Boolean = True
    ''' <summary>
    ''' Starts at -1 and keeps the last student rate read, so PopulateDefaults reuses it when no
    ''' student is selected.
    ''' </summary>
    Dim m_dAmount As Decimal = -1

    Private Sub PopulateStudentDetails()
        Dim x As AppSettings = _contactInfo

        LabelParent1.Text = x.Parent1Name
        LabelParent2.Text = x.Parent2Name
        LabelPhone1.Text = CommonHelpers.FormatPhoneNumber(x.Parent1Phone)
        LabelPhone2.Text = CommonHelpers.FormatPhoneNumber(x.Parent2Phone)

    End Sub
    Private Sub PopulateStudentList()
        Dim r As Row
        Dim xStudent As Student

        With StudentListGrid
            m_bInitializing = False
            .Redraw = False
            ' Setting the count to 1 keeps only the header row, so students are listed from row 1.
            .Rows.Count = 1
            xStudent = Nothing
            r = Nothing

            For Each s As Student In _contactInfo.Students
                r = .Rows.Add
                r.UserData = s
                xStudent = s
                r.Item("Surname") = s.Surname
                r.Item("First Name") = s.FirstName
            Next

            ' The last student added becomes the selected row; with no students the selection
            ' stays at -1.
            .Row = -1
            If Not r Is Nothing Then
                .Row = r.Index
            End If

            .Redraw = True
            m_bInitializing = True
            ' With exactly one student (header plus one row), that student is chosen without
            ' waiting for a row change.
            If .Rows.Count = 2 Then
                m_xSelectedStudent = xStudent
            End If
        End With
    End Sub
    Private Sub PopulatePrice()
        ' Purpose : Populates price
        Dim iRow As Integer
        iRow = StudentListGrid.Row

        ' A row of 0 is the header and -1 is no selection, so the price is left unchanged in both
        ' cases.
        If iRow <= 0 Then Exit Sub
        m_xSelectedStudent = TryCast(StudentListGrid.Rows(iRow).UserData, Student)
        If Not m_xSelectedStudent Is Nothing Then
            ' The student's rate is stored in m_dAmount as well as shown, which lets
            ' PopulateDefaults reuse it later.
            m_dAmount = m_xSelectedStudent.LessonRate.GetPrice()
            PriceEdit.Value = m_dAmount
        End If
    End Sub
    Private Sub StudentListGrid_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles StudentListGrid.RowColChange
        PopulatePrice()
    End Sub
    Private Sub RadioButtonLessonMonth_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonLessonMonth.CheckedChanged
        If RadioButtonLessonMonth.Checked = True Then
            GroupBoxMonths.Enabled = True
            LessonDateEdit.Enabled = False
            ' Month mode allows several lessons and restores the remembered count; date mode below
            ' fixes the count at 1 and locks the edit.
            LessonCountEdit.Value = m_iDefaultLessonCount
            LessonCountEdit.Enabled = True
            m_bLessonDateEnabled = False
        Else
            GroupBoxMonths.Enabled = False
            LessonDateEdit.Enabled = True
            LessonCountEdit.Value = 1
            LessonCountEdit.Enabled = False
            m_bLessonDateEnabled = True
        End If
        PopulateTotalPrice()
    End Sub
    Private Sub PriceEdit_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles PriceEdit.Validated
        PopulateTotalPrice()
    End Sub
    Private Sub LessonCountEdit_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles LessonCountEdit.Validated
        If RadioButtonLessonMonth.Checked = True Then
            ' The count is remembered only in month mode, because date mode always forces it to 1.
            m_iDefaultLessonCount = LessonCountEdit.Value
        End If
        PopulateTotalPrice()
    End Sub
    Private Sub ButtonSaveClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSaveClose.Click
        Dim xDiaryDetails As ChargeLineCollection
        ' Nothing is stored and the form stays open when validation fails.
        If PopulateNewLessonDetails() = True Then
            xDiaryDetails = New ChargeLineCollection
            ' The entry goes into a one-item collection because both store methods take a
            ' collection.
            xDiaryDetails.AddItem(_lessonEntry)
            If _isUpdate = True Then
                _lessonStore.AddEntries(xDiaryDetails)
            Else
                _lessonStore.UpdateEntryRows(xDiaryDetails)
            End If
            Me.Close()
        End If
    End Sub
    Private Function ValidateObject() As Boolean
        Dim iCount As Integer
        Dim dAmount As Decimal
        Dim iRow As Integer
        Dim vParts() As String
        ' Validates the object
        If m_xSelectedStudent Is Nothing Then
            MsgBox("No Chosen Student", MsgBoxStyle.Critical)
            Return False
        End If

        If m_bLessonDateEnabled = True Then
            ' In date mode the value must be a real Date, and it must fall inside the period from
            ' AppContext.Codes inclusive of both ends.
            If Not TypeOf LessonDateEdit.Value Is Date Then
                MsgBox("Not A Date", MsgBoxStyle.Critical)
                Return False
            End If
            m_dLessonDate = CDate(LessonDateEdit.Value)
            If m_dLessonDate < AppContext.Codes.PeriodStart Or m_dLessonDate > AppContext.Codes.PeriodEnd Then
                vParts = New String() {"Not within student's chosen period of (", Format(AppContext.Codes.PeriodStart, "dd/MM/yyyy"), ") - (", _
                    Format(AppContext.Codes.PeriodEnd, "dd/MM/yyyy"), ")"}
                MsgBox(String.Concat(vParts), MsgBoxStyle.Critical)
                Return False
            End If
            ' A date that DateValidator reports as historic against the lock date is accepted only
            ' when the user answers Yes.
            If DateValidator.IsHistoric(AppContext.AppDatabase.LockDate, m_dLessonDate) Then
                If MsgBox("Are you intending to add lesson(s) to a historic date that you may not want to do?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Return False
            End If
        Else
            iRow = MonthListGrid.Row
            If iRow <= 0 Then
                MsgBox("No Month Chosen", MsgBoxStyle.Critical)
                Return False
            End If
            ' In month mode the date is the first day of the chosen month, taken from the row's
            ' UserData set in PopulateMonthList.
            m_dLessonDate = CDate(MonthListGrid.Rows(iRow).UserData)

        End If

        If Not TypeOf LessonCountEdit.Value Is Integer And Not TypeOf LessonCountEdit.Value Is Decimal Then
            MsgBox("Not A Number", MsgBoxStyle.Critical)
            Return False
        End If

        iCount = CInt(LessonCountEdit.Value)
        ' The count must be between 1 and 20 inclusive; this range also keeps the later CByte
        ' conversion within a Byte.
        If iCount <= 0 Then
            MsgBox("Not A Number", MsgBoxStyle.Critical)
            Return False
        ElseIf iCount > 20 Then
            MsgBox("Too Many Classes", MsgBoxStyle.Critical)
            Return False
        End If

        If Not TypeOf PriceEdit.Value Is Single And Not TypeOf PriceEdit.Value Is Decimal Then
            MsgBox("Not A Price", MsgBoxStyle.Critical)
            Return False
        End If

        dAmount = CDec(PriceEdit.Value)
        ' The price per lesson must be above 0 and at most 30, so 0 and -1 are both rejected.
        If dAmount <= 0 Then
            MsgBox("Invalid Price", MsgBoxStyle.Critical)
            Return False
        ElseIf dAmount > 30 Then
            MsgBox("Invalid Price", MsgBoxStyle.Critical)
            Return False
        End If
        Return True
    End Function
    Private Function PopulateNewLessonDetails() As Boolean
        If ValidateObject() = False Then Return False
        With _lessonEntry
            .EntryDate = m_dLessonDate
            .EntryType = LedgerEntry.ChargeType.NotYetAttended
            .IsAttended = False
            .Student = m_xSelectedStudent
            ' ValidateObject has already limited the count to 1–20, so this conversion cannot
            ' overflow.
            .LessonCount = CByte(LessonCountEdit.Value)
            .Price = CDec(PriceEdit.Value)
            ' Each flag is set only when its option is both enabled and automatic; a flag is never
            ' cleared here, so an entry that already had one keeps it.
            If AppContext.Options.LessonDefaults.Invoicing.Enabled.Value And AppContext.Options.LessonDefaults.Invoicing.Automatic.Value Then
                .AutoInvoice = True
            End If
            If AppContext.Options.LessonDefaults.Reminders.Enabled.Value And AppContext.Options.LessonDefaults.Reminders.Automatic.Value Then
                .AutoRemind = True
            End If
        End With
        Return True
    End Function
    Private Sub PopulateMonthList()
        Dim dMonth As Date = AppContext.Codes.PeriodStart
        With MonthListGrid
            Dim r As Row
            m_bInitializing = False
            .Redraw = False
            .Rows.Count = 1
            .AllowMerging = AllowMergingEnum.Free
            ' Steps one month at a time from PeriodStart, keeping its day; with a start of 15 Jan
            ' and an end of 10 Mar the rows are January and February only, because 15 Mar is past
            ' the end.
            Do While dMonth <= AppContext.Codes.PeriodEnd
                r = .Rows.Add
                r.UserData = DateSerial(dMonth.Year, dMonth.Month, 1)
                r.Item(0) = dMonth.Year
                r.Item(1) = MonthName(dMonth.Month)
                dMonth = dMonth.AddMonths(1)
            Loop
            .Row = -1
            .Redraw = True
            m_bInitializing = True
        End With
    End Sub
    Private Sub PopulateLessonDetails()
        ' Values are copied only for an existing entry with a student that is still Not Yet
        ' Attended; otherwise the controls keep their designer values.
        If _lessonEntry Is Nothing Then Exit Sub
        If _lessonEntry.Student Is Nothing Then Exit Sub
        If _lessonEntry.EntryType <> LedgerEntry.ChargeType.NotYetAttended Then Exit Sub
        With _lessonEntry
            LessonDateEdit.Value = .EntryDate
            PriceEdit.Value = .Price
            LessonCountEdit.Value = .LessonCount
            ' A count of 1 selects date mode and any other count selects month mode, which runs
            ' the CheckedChanged handler.
            If .LessonCount = 1 Then
                RadioButtonLessonDate.Checked = True
            Else
                RadioButtonLessonMonth.Checked = True
            End If
            ' Selects the grid row whose student Id matches the entry's student, comparing Ids
            ' rather than object references.
            For Each r As Row In StudentListGrid.Rows
                If TypeOf r.UserData Is Student Then
                    If CType(r.UserData, Student).Id = .Student.Id Then
                        StudentListGrid.Row = r.Index
                        Exit For
                    End If
                End If
            Next
            ' The price is applied again because changing the grid row can run PopulatePrice,
            ' which would replace it with the student's standard rate.
            PriceEdit.Value = .Price
        End With
        PopulateTotalPrice()
    End Sub
    Private Sub PopulateDefaults()
        ' A fresh entry starts on today's date with a count of 1, priced at the selected student's
        ' rate when one is selected.
        LessonDateEdit.Value = Today
        PriceEdit.Value = 0.0
        LessonCountEdit.Value = 1
        _lessonEntry = New LedgerEntry
        If Not m_xSelectedStudent Is Nothing Then
            m_dAmount = m_xSelectedStudent.LessonRate.GetPrice()
        End If
        PriceEdit.Value = m_dAmount
        PopulateTotalPrice()
    End Sub
    Private Sub ButtonClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        If _isUpdate = True Then
            _lessonEntry = Nothing
        End If
    End Sub
    Private Sub PopulateTotalPrice()
        LabelTotal.Text = ""
        ' The total is left blank unless both edits hold values of numeric types; for example, a
        ' count of 4 at 12.50 shows 50.00 in the current culture's currency format.
        If Not TypeOf LessonCountEdit.Value Is Integer And Not TypeOf LessonCountEdit.Value Is Decimal Then
            Exit Sub
        End If
        If Not TypeOf PriceEdit.Value Is Single And Not TypeOf PriceEdit.Value Is Decimal Then
            Exit Sub
        End If
        Dim iCount As Integer = LessonCountEdit.Value
        Dim dAmount As Decimal = PriceEdit.Value
        LabelTotal.Text = Format(iCount * dAmount, "Currency")
    End Sub
    ''' <summary>
    ''' Walks the control tree recursively, so every nested control whose Tag is a string gets that
    ''' text as its help string.
    ''' </summary>
    Private Sub LabelHelpAdd(ByVal ctl As System.Windows.Forms.Control)
        If ctl Is Nothing Then Exit Sub
        If Not ctl.Tag Is Nothing AndAlso TypeOf ctl.Tag Is String Then
            HelpProvider1.SetHelpString(ctl, CStr(ctl.Tag))
        End If
        For Each child As System.Windows.Forms.Control In ctl.Controls
            LabelHelpAdd(child)
        Next
    End Sub

    Private Sub LessonForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Purpose : Initialises the form
        m_bInitializing = False
        LabelHelpAdd(Me)

        ' The form cannot work without contact details, so it fails at once rather than showing
        ' empty labels and an empty grid.
        If _contactInfo Is Nothing Then
            Throw New Exception("Student details Is nothing")
        End If
        If (_isUpdate = False AndAlso _lessonEntry Is Nothing) Then
            Dim vResult As MsgBoxResult = MsgBox("Lesson(s) Does Not Exist", MsgBoxStyle.Critical)
            Me.Close()
            Exit Sub
        End If

        ' When _isUpdate is False, the entry must still be Not Yet Attended before it can be
        ' edited here.
        If (_isUpdate = True OrElse _lessonEntry.EntryType = LedgerEntry.ChargeType.NotYetAttended) = False Then
            MsgBox("Lesson Is Not 'Not Yet Attended'", MsgBoxStyle.Critical)
            Me.Close()
        End If

        PopulateStudentDetails()
        ' The student grid is filled first because both of the following branches read the
        ' selected student or search the grid rows.
        PopulateStudentList()

        If _isUpdate = True Then
            PopulateDefaults()
        Else
            PopulateLessonDetails()
        End If

        PopulateMonthList()


        m_bInitializing = True
    End Sub
End Class
