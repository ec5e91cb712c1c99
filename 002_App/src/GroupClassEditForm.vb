' Edits one group class by working on a clone of the model that the caller puts in _groupModel,
' and writes changes back only when a save succeeds. On Load, the form registers itself, applies
' permissions, clones the model, fills the controls from the clone and sets up the date
' drop-downs. ValidateInput guards both the student-list dialog and SaveGroupClass, and
' SetGroupClass copies the controls back onto the clone. A save checks the clone through
' RecordList and the caller's LessonValidator, copies it onto the model and calls the caller's
' LessonOverlapCheck. If that call fails, the model is restored from a backup clone.
' SetLessonCallbacks must supply both delegates before a save, because they are invoked without a
' Nothing check.
Partial Public Class GroupClassEditForm
    Implements Dialogs.IDocumentHandler
    Implements Dialogs.IPromptHandler
    Implements ChangeBroadcaster.ISubscriber

    ''' <summary>
    ''' Set from outside the form; when True, ValidateInput asks for confirmation of a past start
    ''' date even if the date control was never edited.
    ''' </summary>
    Friend _hasPendingChanges As Boolean
    Private _teacher As Teacher
    ''' <summary>
    ''' Must be assigned by the caller before the form loads, because Load clones it at once. It
    ''' stays untouched until a save is accepted.
    ''' </summary>
    Friend _groupModel As Assignment2
    ''' <summary>
    ''' Working copy that the controls read from and write to; the students dialog also edits it
    ''' directly.
    ''' </summary>
    Private _groupClone As Assignment2
    ''' <summary>
    ''' Second, independent clone taken at load time; it restores the model after a failed save and
    ''' is passed to the save callback as the old state.
    ''' </summary>
    Private _groupBackup As Assignment2
    ''' <summary>
    ''' Copied from the clone in DisplayGroupClass and then used for the calendars and written back
    ''' in SetGroupClass, so the day itself is never edited on this form.
    ''' </summary>
    Private _dayOfWeek As Byte
    Private _calendarForm As CalendarDropDown
    Private _startDateChanged As Boolean = False
    ''' <summary>
    ''' Stays False until the form is Shown, so that date changes made while Load fills the controls
    ''' are not counted as user edits.
    ''' </summary>
    Private suspendToggle As Boolean = False
    Private ValidateItem As LessonValidator
    Private _saveFunction As LessonOverlapCheck

    ''' <summary>
    ''' Called in SaveGroupClass with the edited clone; any result other than Ok blocks the save.
    ''' </summary>
    Public Delegate Function LessonValidator(ByVal LessonObj As AttendanceMark) As ConflictCheck.ConflictResult
    ''' <summary>
    ''' Called with the updated model and the backup; True means the save went through, and False
    ''' makes the form roll the model back.
    ''' </summary>
    Public Delegate Function LessonOverlapCheck(ByVal LessonObj As AttendanceMark, ByVal OldLesson As AttendanceMark) As Boolean

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    Private Sub ButtonViewTeacher_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonViewTeacher.Click
        Dialogs.ShowMessage(_teacher)
    End Sub

    Private Sub ButtonLaunchGroupPaymentManager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLaunchGroupPaymentManager.Click
        Me.ShowStudentSelection()
    End Sub

    Private Sub SelectTeacher_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dialogs.ShowEmptyPrompt()
    End Sub

    ''' <summary>
    ''' DisplayGroupClass sets the start date during Load, before Shown sets suspendToggle, so only
    ''' later edits mark the date as changed.
    ''' </summary>
    Private Sub C1DateStartDate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles C1DateStartDate.TextChanged
        If suspendToggle Then
            _startDateChanged = True
        End If
    End Sub

    Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        SaveGroupClass()
    End Sub

    Private Sub SelectInstruments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SelectInstruments()
    End Sub

    Private Sub ButtonStudentList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStudentList.Click
        ' The student list is opened only with valid input, because ShowLessonStudents converts
        ' the control values with CDate and CDec.
        If ValidateInput() Then
            ShowLessonStudents()
        End If
    End Sub

    ''' <summary>
    ''' Passes the clone's instruments into the selection dialog, writes the dialog's selection back
    ''' to the clone and then redraws from the clone.
    ''' </summary>
    Private Sub SelectInstruments()
        Dim instrumentForm As New InstrumentSelectionForm
        instrumentForm.SelectedInstruments = _groupClone.Instruments
        Dim diagResult As DialogResult = instrumentForm.ShowDialog
        _groupClone.Instruments = instrumentForm.SelectedInstruments
        DisplayGroupClass()
    End Sub

    ''' <summary>
    ''' Pushes the current control values into the clone first so the students form works on what is
    ''' on screen, then refreshes from the clone after the form closes.
    ''' </summary>
    Private Sub ShowLessonStudents()
        SetGroupClass()
        Dim studentsForm As New LessonStudentsForm
        studentsForm.GroupClass = _groupClone
        studentsForm.Owner = Me
        Dim diagResult As DialogResult = studentsForm.ShowDialog
        DisplayGroupClass()
    End Sub

    Public Sub Prompt(ByVal teacherObj As Teacher, _
                      ByVal SuccessFlag As Boolean, ByVal AbortedFlag As Boolean) Implements Dialogs.IPromptHandler.Prompt

    End Sub

    Public Sub Save(ByVal studentObj As Student) Implements Dialogs.IDocumentHandler.Save

    End Sub

    Public Shadows Sub Load(ByVal studentObj As Student) Implements Dialogs.IDocumentHandler.Load

    End Sub

    ''' <summary>
    ''' Hands over _groupModel, not the clone. When this is called after a save, the dialog
    ''' therefore sees the values just copied onto the model.
    ''' </summary>
    Private Sub ShowStudentSelection()
        Dim selectStudentsForm As StudentSelectionForm
        selectStudentsForm = New StudentSelectionForm
        selectStudentsForm._dataSource = _groupModel
        Dim diagResult As DialogResult = selectStudentsForm.ShowDialog
    End Sub

    Private Sub CloneGroupClass()
        ' Two separate Clone calls, so edits to _groupClone never reach _groupBackup.
        _groupClone = TryCast(_groupModel.Clone, Assignment2)
        _groupBackup = DirectCast(_groupModel.Clone, Assignment2)
    End Sub

    Private Sub DisplayGroupClass()
        Try

            ' With no clone there is nothing to show, and the controls keep their designer values.
            If _groupClone Is Nothing Then
                Exit Sub
            End If

            Dim groupClass = Me._groupClone

            Me.TextBoxClassTitle.Text = groupClass.Title
            Me.LabelDayOfWeek.Text = groupClass.DayName
            Me._dayOfWeek = groupClass.DayOfWeek

            ' If the studio or teacher is Nothing, its label keeps whatever text it had before.
            If Not groupClass.Studio Is Nothing Then
                Me.LabelStudio.Text = groupClass.Studio.Name
            End If
            If Not groupClass.Teacher Is Nothing Then
                Me.LabelTeacher.Text = groupClass.Teacher.FullName
            End If
            _teacher = groupClass.Teacher
            Me.C1DateStartDate.Value = groupClass.StartDate(Nothing)
            Me.C1DateEndDate.Value = groupClass.EndDate(Nothing)

            Me.UcLessonStartTime1.StartTime = groupClass.StartTime
            Me.UcLessonLength1.StartTime = groupClass.StartTime
            Me.UcLessonLength1.EndTime = groupClass.EndTime
            ' 60 * 12 gives 720 minutes, which is set before RebuildSlots so the slots are built
            ' with it.
            Me.UcLessonLength1.SlotLengthMinutes = 60 * 12
            Me.UcLessonLength1.RebuildSlots()
            Me.C1NumericEditDefaultPrice.Value = groupClass.Price(Nothing)
            Me.C1NumericEditDefaultCost.Value = groupClass.Cost(Nothing)
            Select Case groupClass.PriceType
                Case ItemKind.PerLesson
                    Me.RadioButtonPerLessonPrice.Checked = True
                Case ItemKind.Monthly
                    Me.RadioButtonMonthlyPrice.Checked = True
                Case ItemKind.Flat
                    Me.RadioButtonFlatPrice.Checked = True
            End Select
            Select Case groupClass.CostType
                Case ItemKind.PerLesson
                    Me.RadioButtonPerLessonCost.Checked = True
                Case ItemKind.Monthly
                    Me.RadioButtonMonthlyCost.Checked = True
                Case ItemKind.Flat
                    Me.RadioButtonFlatCost.Checked = True
            End Select
            Me.CheckBoxPaidPerLesson.Checked = groupClass.PaidPerLesson
            Me.LabelMaxStudents.Text = groupClass.MaxStudents.ToString
            Me.LabelStudents.Text = ""
            ' Stays 0 when Enrollments is Nothing, so the label then reads "0 students".
            Dim studentCount As Integer
            If Not groupClass.Enrollments Is Nothing Then
                studentCount = groupClass.Enrollments.ActiveEnrollments().Count
            End If
            Me.LabelStudents.Text = studentCount.ToString & " students"
            Me.CheckBoxConfirmed.Checked = groupClass.Confirmed(Nothing)

            ' The payment-manager button shows when the group is current or has no active
            ' students, for example a group with 0 active enrollments; otherwise it is hidden.
            If groupClass.IsCurrent(Nothing) OrElse studentCount <= 0 Then
                Me.ButtonLaunchGroupPaymentManager.Visible = True
            Else
                Me.ButtonLaunchGroupPaymentManager.Visible = False
            End If

        Catch ex As Exception
            ' Any failure while filling the controls only shows the message, so the form may stay
            ' partly filled.
            Dim res As MsgBoxResult = MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Depends on _dayOfWeek, which DisplayGroupClass sets, so it has to run after it, as it does
    ''' in Load. Only the start calendar gets an initial date, computed from today.
    ''' </summary>
    Private Sub EnableTeacherCalendar()
        Try

            ' Set both calendars to the group's day of week
            _calendarForm = DirectCast(C1DateStartDate.DropDownForm, CalendarDropDown)
            _calendarForm.WeekStart = _dayOfWeek
            _calendarForm.InitialDate = CommonHelpers.NextDayOfWeek(_dayOfWeek, Today, False, False)
            _calendarForm = DirectCast(C1DateEndDate.DropDownForm, CalendarDropDown)
            _calendarForm.WeekStart = _dayOfWeek

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Checks the fields in a fixed order and returns False at the first failure, marking the
    ''' control or showing a message. An unexpected exception also ends in False.
    ''' </summary>
    Private Function ValidateInput() As Boolean
        Dim haderror As Boolean = False

        Try
            Dim startDate As Date, endDate As Date
            Dim groupName As String
            Me.ErrorProvider1.SetError(Me.TextBoxClassTitle, "")
            'Check Class Title
            If Me.TextBoxClassTitle.Text Is Nothing OrElse _
            Me.TextBoxClassTitle.Text.Length < 4 Then
                Me.ErrorProvider1.SetError(Me.TextBoxClassTitle, "Please enter a Class Title")
                Return False
            End If
            groupName = Me.TextBoxClassTitle.Text
            ' Uses the model's Id for the uniqueness check, or 0 when there is no model.
            Dim id As Integer = 0
            If Not _groupModel Is Nothing Then
                id = _groupModel.Id
            End If
            If Not Assignment2.IsNameUnique(AppContext.AppDatabase.Connection, AppContext.Codes.Id, groupName, id) Then
                Dim result As MsgBoxResult = MsgBox(("The group " & groupName & " already exists" & vbCrLf & "Please enter another Group Name."), MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Invalid Form")
                Me.ErrorProvider1.SetError(Me.TextBoxClassTitle, "Group already exists")
                Return False
            End If

            ' Check lesson Start Time
            Me.ErrorProvider1.SetError(Me.UcLessonStartTime1, "")
            ' Compares whole Date values against 09:00 and 22:00 on 1 Jan of year 1, both
            ' inclusive. For example, 08:30 and 22:01 fail, while 09:00 and 22:00 pass.
            If Me.UcLessonStartTime1.StartTime > New Date(1, 1, 1, 22, 0, 0, 0) Or _
                Me.UcLessonStartTime1.StartTime < New Date(1, 1, 1, 9, 0, 0, 0) Then
                Me.ErrorProvider1.SetError(Me.UcLessonStartTime1, "Invalid Lesson Start Time")
                Return False
            End If

            'check default price
            Me.ErrorProvider1.SetError(Me.C1NumericEditDefaultPrice, "")
            ' The value must be a Decimal between 0 and 100 inclusive. Any other value type, such
            ' as Nothing, is rejected outright.
            If (TypeOf Me.C1NumericEditDefaultPrice.Value Is Decimal) Then
                If CDec(Me.C1NumericEditDefaultPrice.Value) < 0 Or _
                    CDec(Me.C1NumericEditDefaultPrice.Value) > 100 Then
                    Me.ErrorProvider1.SetError(Me.C1NumericEditDefaultPrice, "Class Price is invalid")
                    Dim res As MsgBoxResult = MsgBox("Please enter valid Class Cost", MsgBoxStyle.Critical, "Class Price is invalid")
                    Return False
                End If
            Else
                Me.ErrorProvider1.SetError(Me.C1NumericEditDefaultPrice, "Class Price is invalid")
                Dim res As MsgBoxResult = MsgBox("Please enter valid Class Cost", MsgBoxStyle.Critical, "Class Price is invalid")
                Return False
            End If

            'check default cost
            Me.ErrorProvider1.SetError(Me.C1NumericEditDefaultCost, "")
            If (TypeOf Me.C1NumericEditDefaultCost.Value Is Decimal) Then
                If CDec(Me.C1NumericEditDefaultCost.Value) < 0 Or CDec(Me.C1NumericEditDefaultCost.Value) > 100 Then
                    Me.ErrorProvider1.SetError(Me.C1NumericEditDefaultCost, "Class Price is invalid")
                    Dim res As MsgBoxResult = MsgBox("Please enter valid Class Cost", MsgBoxStyle.Critical, "Class Price is invalid")
                    Return False
                End If
            Else
                Me.ErrorProvider1.SetError(Me.C1NumericEditDefaultCost, "Class Price is invalid")
                MsgBox("Please enter Class Price", MsgBoxStyle.Critical, "Class Price is invalid")
                Return False
            End If

            ' Check Start Date
            Me.ErrorProvider1.SetError(Me.C1DateStartDate, "")
            ' The empty Then branch means a valid Date passes on, and anything else opens the
            ' drop-down so the user can pick a date.
            If Not Me.C1DateStartDate.Value Is Nothing AndAlso TypeOf Me.C1DateStartDate.Value Is Date Then
            Else
                Me.ErrorProvider1.SetError(Me.C1DateStartDate, "Invalid Start Date")
                Me.C1DateStartDate.OpenDropDown()
                Return False
            End If
            If Not Me.C1DateEndDate.Value Is Nothing AndAlso TypeOf Me.C1DateEndDate.Value Is Date Then
            Else
                Me.C1DateEndDate.OpenDropDown()
                Return False
            End If
            startDate = CDate(Me.C1DateStartDate.Value)
            endDate = CDate(Me.C1DateEndDate.Value)
            ' Rejects dates before the year 2000, which catches unset or minimum dates before the
            ' day-of-week checks.
            If startDate.Year < 2000 Then
                Dim res As MsgBoxResult = MsgBox("Invalid Start Date", MsgBoxStyle.Critical, "Invalid Form")
                Return False
            End If

            If endDate.Year < 2000 Then
                MsgBox("Invalid End Date", MsgBoxStyle.Critical, "Invalid Form")
                Return False
            End If
            ' make sure the start date is the right day of week
            Dim checkDay As Integer
            ' With Monday as the first day, DatePart returns 1 for Monday through 7 for Sunday, so
            ' subtracting 1 gives Monday = 0. For example, a Wednesday gives 3 - 1 = 2, which must
            ' equal the clone's DayOfWeek.
            checkDay = DatePart(DateInterval.Weekday, startDate, _
                        FirstDayOfWeek.Monday) - 1
            If checkDay <> _groupClone.DayOfWeek Then
                Dim res As MsgBoxResult
                res = MsgBox("Please enter a start date that is a " & _groupClone.DayName, MsgBoxStyle.Critical, "Invalid Form")
                Return False
            End If

            ' make sure the end date is the right day of week
            checkDay = DatePart(DateInterval.Weekday, endDate, _
                        FirstDayOfWeek.Monday) - 1

            If checkDay <> _groupClone.DayOfWeek Then
                Dim res As MsgBoxResult
                res = MsgBox("Please enter an end date that is a " & _groupClone.DayName, MsgBoxStyle.Critical, "Invalid Form")
                Return False
            End If

            ' Confirm a start date in the past
            If _hasPendingChanges Or _startDateChanged Then
                If startDate < Today Then
                    If MsgBox("Group start is in the past, are you sure you want to use this start date?", MsgBoxStyle.YesNo, "Invalid Form information") <> MsgBoxResult.Yes Then
                        Return False
                    End If
                End If
            End If

            ' start Date Check
            If startDate < AppContext.Codes.YearStart Or startDate > AppContext.Codes.YearEnd Then
                MsgBox("The start date is outside the current Year," & vbCrLf & _
                                "The system is setup for use between " _
                                & AppContext.Codes.YearStart.ToString("yyyy-MMM-dd") & _
                                " and " & AppContext.Codes.YearEnd.ToString("yyyy-MMM-dd"), MsgBoxStyle.Critical, "Invalid Start Date")
                Return False
            End If

            If endDate < AppContext.Codes.YearStart Or endDate > AppContext.Codes.YearEnd Then
                Dim result As MsgBoxResult = MsgBox(("The end date is outside the current Year," & vbCrLf & "The " & "system is setup for use between " _
                                                & AppContext.Codes.YearStart.ToString("yyyy-MMM-dd") & " and " & AppContext.Codes.YearEnd.ToString("yyyy-MMM-dd")), MsgBoxStyle.Critical, "Invalid End Date")
                Return False
            End If
            'Check Start and End are Consistent
            If startDate > endDate Then
                Dim result As MsgBoxResult
                result = MsgBox("Start and End dates are not consistent", MsgBoxStyle.Critical, "Invalid Form")
                Return False
            End If


        Catch ex As Exception
            Dim result As MsgBoxResult = MsgBox("A Critical Error has occurred while validating the form" & vbCrLf & _
                                "The program will terminate please restart the program to continue.", MsgBoxStyle.Exclamation)
            haderror = True
        End Try

        Return Not haderror
    End Function

    ''' <summary>
    ''' Stores the two callbacks that SaveGroupClass invokes; both must be set before the user can
    ''' save.
    ''' </summary>
    Public Sub SetLessonCallbacks(ByVal ValidateDeleteFunction As LessonValidator, ByVal SaveGroupClassFunction As LessonOverlapCheck)
        ValidateItem = ValidateDeleteFunction
        _saveFunction = SaveGroupClassFunction
    End Sub

    ''' <summary>
    ''' Relies on ValidateInput having passed, because CDate and CDec would throw on empty or
    ''' wrong-typed values.
    ''' </summary>
    Private Sub SetGroupClass()

        With _groupClone
            .StartTime = Me.UcLessonStartTime1.StartTime
            .EndTime = Me.UcLessonLength1.EndTime
            .DayOfWeek = _dayOfWeek
            .StartDate(Nothing) = CDate(Me.C1DateStartDate.Value)
            .EndDate(Nothing) = CDate(Me.C1DateEndDate.Value)
            .Price(Nothing) = CDec(Me.C1NumericEditDefaultPrice.Value)
            .Cost(Nothing) = CDec(Me.C1NumericEditDefaultCost.Value)
            ' PerLesson is the default, and a checked Monthly or Flat radio overrides it. For
            ' example, with neither radio checked the type stays PerLesson.
            .PriceType = ItemKind.PerLesson
            If Me.RadioButtonMonthlyPrice.Checked Then
                .PriceType = ItemKind.Monthly
            End If
            If Me.RadioButtonFlatPrice.Checked Then
                .PriceType = ItemKind.Flat
            End If
            .CostType = ItemKind.PerLesson
            If Me.RadioButtonMonthlyCost.Checked Then
                .CostType = ItemKind.Monthly
            End If
            If Me.RadioButtonFlatCost.Checked Then
                .CostType = ItemKind.Flat
            End If
            .PaidPerLesson = Me.CheckBoxPaidPerLesson.Checked
            .Title = Me.TextBoxClassTitle.Text
            ' Every save through this form marks the group as confirmed, whatever the check box
            ' showed.
            .Confirmed(Nothing) = True
        End With
    End Sub

    Private Sub SaveGroupClass()
        Dim StudentActive As Integer
        Dim result As ConflictCheck.ConflictResult
        Dim isOK As Boolean
        Dim selObj As ChildItem

        If ValidateInput() = False Then
            Exit Sub
        End If
        StudentActive = 0
        Me.SetGroupClass()
        ' Pulls each enrollment's dates inside the group's range; for example, an enrollment
        ' starting a week before the group's start is moved to the start. Active enrollments are
        ' counted along the way for the follow-up prompt.
        If Not _groupClone.Enrollments Is Nothing Then
        For Each selObj In _groupClone.Enrollments
            If selObj.StartDate(Nothing) < _groupClone.StartDate(Nothing) Then
                selObj.StartDate(Nothing) = _groupClone.StartDate(Nothing)
            End If
            If selObj.EndDate(Nothing) > _groupClone.EndDate(Nothing) Then
                selObj.EndDate(Nothing) = _groupClone.EndDate(Nothing)
            End If

            If selObj.IsActive Then
                StudentActive = StudentActive + 1
            End If
        Next
        End If
        ' When this check returns True, the save stops after the message and the model is left
        ' unchanged.
        If RecordList.ValidateItem(AppContext.AppDatabase.Connection, _groupClone) Then
            MsgBox("A Group that should have no cost, Cannot be changed.", MsgBoxStyle.OkOnly)
        Else
            ' Only Ok lets the save continue. The listed conflicts show a message, and any other
            ' non-Ok result stops the save silently.
            result = Me.ValidateItem(_groupClone)
            Select Case result
                Case ConflictCheck.ConflictResult.HasLessonsAndPayments
                    MsgBox("Cannot change classes while they have classes and payments associated with them.", MsgBoxStyle.Critical)
                Case ConflictCheck.ConflictResult.HasLessons
                    MsgBox("Cannot remove students from class with lessons", MsgBoxStyle.Critical)
                Case ConflictCheck.ConflictResult.HasPaidPayments
                    MsgBox("Cannot remove students from a class with paid payments", MsgBoxStyle.Critical)
                Case ConflictCheck.ConflictResult.FlatPricingConflict, ConflictCheck.ConflictResult.PerLessonPricingConflict
                    MsgBox("Cannot remove students from Flat Pricing or Per lesson Pricing" & vbCrLf & _
                           "while Monthly Pricing is active", MsgBoxStyle.Critical)
            End Select
            If result <> ConflictCheck.ConflictResult.Ok Then
                Exit Sub
            End If

            ' The edited values reach the model only here, after all checks pass. They are then
            ' marked modified so the save callback treats the model as changed.
            Assignment2.CopyValues(_groupModel, _groupClone)
            CType(_groupModel, IEditable(Of Assignment2)).MarkModified()
            isOK = Me._saveFunction(_groupModel, _groupBackup)
            If Not isOK Then
                ' A failed save copies the backup onto the model, putting the model back to its
                ' state at load time while the form stays open.
                Assignment2.CopyValues(_groupModel, _groupBackup)
                MsgBox("Cannot save Group " & vbCrLf & "A database error occurred", MsgBoxStyle.Critical, "Save Group")
            Else
                ' Offers to adjust student payments only when at least one enrollment is active.
                ' The form then closes with OK either way.
                If StudentActive > 0 Then
                    If MsgBox("Do you wish to update the Payment Settings for the " & vbCrLf & _
                                    "Group's active Students?", MsgBoxStyle.YesNo, "Update Active Student Payments") = MsgBoxResult.Yes Then
                        Me.ShowStudentSelection()
                    End If
                End If

                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End If
    End Sub

    Private Sub ShowHelpBoxToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowHelpBoxToolStripMenuItem.Click
        ToggleHelpBox()
    End Sub

    Private Sub HelpTarget_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ctrl As Control = CType(sender, Control)
        ' Each hover target's Tag is passed to the help box to pick the text to highlight.
        UcHelpBox1.HighlightMarkedText(ctrl.Tag)
    End Sub

    Private Sub HelpTarget_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        UcHelpBox1.ClearHelpText()
    End Sub

    Private Sub ToggleHelpBox()
        If UcHelpBox1.Visible Then
            UcHelpBox1.Visible = False
            ' Shrinks or grows the form by the help box height plus 7, so hiding a 120-pixel box
            ' makes the form 127 pixels shorter.
            Me.Height = Me.Height - UcHelpBox1.Height - 7
            ShowHelpBoxToolStripMenuItem.Text = ResourceStrings.GetMessage(45, "Show Help Box")
        Else
            UcHelpBox1.Visible = True
            Me.Height = Me.Height + UcHelpBox1.Height + 7
            ShowHelpBoxToolStripMenuItem.Text = ResourceStrings.GetMessage(1250, "Hide Help Box")
        End If
    End Sub

    Private Sub RestoreHelpBox()
        ' If no setting is stored, the box stays as designed. Only a stored False toggles it,
        ' which assumes the box is visible at this point.
        Dim isVisible As Object = WindowPersistence.LoadSetting(Me.Name, "ucHelpBox")
        If Not isVisible Is Nothing Then
            If (Not CBool(isVisible)) Then
                Call ToggleHelpBox()
            End If
        End If
    End Sub

    Private Sub SaveHelpBoxState()
        WindowPersistence.SaveSetting(Me.Name, "ucHelpBox", UcHelpBox1.Visible)
    End Sub

    Public Sub RefreshPermissions() Implements ChangeBroadcaster.ISubscriber.RefreshPermissions
        Dim isAdminUser As Boolean

        isAdminUser = AccessChecker.HasAccess(AppContext.CurrentUser3, AccessChecker.AccessRight.Is_Access)
        ' Save is enabled only for users with Is_Access while RememberUser is off. The broadcaster
        ' can call this again after Load.
        Me.ButtonSave.Enabled = (Not AppContext.RememberUser) And isAdminUser

    End Sub

    ''' <summary>
    ''' Mirrors the registrations made in Load and stores the help box visibility for the next
    ''' RestoreHelpBox.
    ''' </summary>
    Private Sub GroupClassEditForm_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        PageRegistry.UnregisterForm(Me)
        ChangeBroadcaster.Unsubscribe(Me)
        TeacherEditForm.UnregisterOpenForm(Me)
        Call SaveHelpBoxState()
    End Sub

    Private Sub GroupClassEditForm_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        Call RestoreHelpBox()
        ' From here on, start-date edits count as user changes for the past-date confirmation.
        Me.suspendToggle = True
    End Sub

    Private Sub GroupClassEditForm_Load(ByVal sender As System.Object, _
                          ByVal e As System.EventArgs) Handles MyBase.Load

        ' Order matters: the form registers and subscribes first, then clones the model, fills the
        ' controls from the clone and finally sets the calendars, which read _dayOfWeek set during
        ' filling.
        HelpMessagePanel.WireHoverEvents(Me, AddressOf HelpTarget_MouseEnter, AddressOf HelpTarget_MouseLeave)

        TeacherEditForm.RegisterOpenForm(Me)
        PageRegistry.RegisterForm(Me)
        RefreshPermissions()
        ChangeBroadcaster.Subscribe(Me)

        CloneGroupClass()
        DisplayGroupClass()

        EnableTeacherCalendar()

    End Sub

End Class
