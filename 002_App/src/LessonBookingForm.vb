' Books one lesson for a fixed teacher, studio, weekday and lesson date, which the caller puts in
' the Friend fields before the form loads. The Load handler checks those fields, fills the lists
' and date controls, and registers the form with two registries; Closing undoes the registration.
' Saving runs ClosingCode: ReadyForStorage validates the inputs, the values are copied into
' _lessonRecord, and the record must pass a duplicate check, a closed-period check and the
' FindConflict codes of the MainForm given to SetLessonService. Only then is it applied and linked
' to the student. The flag bInitializing holds back the selection handlers until the form is first
' activated.
Option Explicit On
Imports JasperDataLayer

Partial Public Class LessonBookingForm
    Implements Dialogs.IDocumentHandler, Dialogs.IPromptHandler
#Region "Declarations"
    ''' <summary>
    ''' Weekday that both the start date and the end date must fall on, where 0 is Monday;
    ''' ReadyForStorage compares it against DatePart results.
    ''' </summary>
    Friend _dayOfWeek As Byte
    Friend _instrument As Teacher
    Friend _student As Category
    Friend _lessonDate As DateTime
    ''' <summary>
    ''' Record that ClosingCode fills and hands to the duplicate check, the conflict check and
    ''' TryApplyChange; it must be set before saving, because the With block writes straight into
    ''' it.
    ''' </summary>
    Friend _lessonRecord As ResultRecord
    Private myFamilyMemberStudio As CalendarDropDown
    Private myTeacher As Student
    Private myStudent As MainForm
    ''' <summary>
    ''' Set when ReadyForStorage opens the start-date dropdown because no date was chosen; the
    ''' DropDownClosed handler then retries the save once.
    ''' </summary>
    Private bDateChangeAlerted As Boolean = False
    ''' <summary>
    ''' False until the first Activated event, so list selection events fired while Load fills the
    ''' controls do not update the labels or buttons.
    ''' </summary>
    Private bInitializing As Boolean = False
    ''' <summary>
    ''' Set by LoadDates on failure; the Activated handler then closes the form, since a form cannot
    ''' close itself cleanly while still inside Load.
    ''' </summary>
    Private bClosingDueToEarlyExit As Boolean = False
#End Region
#Region "Interface Implementation"
    ''' <summary>
    ''' Must be called before the user saves, because ClosingCode calls FindConflict and
    ''' TryApplyChange on this object without a null check.
    ''' </summary>
    Public Sub SetLessonService(ByVal dg As MainForm)
        myStudent = dg
    End Sub
    Private Sub ButtonAddFamilyMember_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAddFamilyMember.Click
        ' Nothing happens when no student is selected; the True argument is passed through to
        ' ShowPrompt.
        If StudentSelect.SelectedStudent IsNot Nothing Then Dialogs.ShowPrompt(StudentSelect.SelectedStudent, True)
    End Sub
    Private Sub ButtonViewTeacher_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonViewTeacher.Click, SelectTeacherMenuItem.Click
        Dialogs.ShowMessage(_instrument)
    End Sub
    ''' <summary>
    ''' Fills the teacher label, price and cost from tLesson and can reload the instrument list from
    ''' it; a Nothing tLesson leaves the form unchanged.
    ''' </summary>
    Friend Sub Prompt(ByVal tLesson As Teacher, ByVal bLockIt As Boolean, ByVal bLoadStudent As Boolean) Implements Dialogs.IPromptHandler.Prompt
        Dim myCurrentStudent As Department
        If tLesson Is Nothing Then Exit Sub
        With tLesson
            LabelTeacher.Text = .Name
            PriceNumericEdit.Value = .Price
            CostNumericEdit.Value = .Cost
            If bLoadStudent Then
                ' The current selection is saved before LoadItems replaces the list, and is
                ' restored afterwards, so reloading does not lose the user's choice if that item
                ' is still present.
                myCurrentStudent = InstrumentSelect.SelectedItem
                LabelInstrument.Text = ""
                InstrumentSelect.LoadItems(tLesson.Instruments, False)
                InstrumentSelect.SelectedItem = myCurrentStudent
            End If
        End With
    End Sub
    ''' <summary>
    ''' Both radio buttons share this handler: both fonts are first reset to regular, and then only
    ''' the button that raised the event is made bold.
    ''' </summary>
    Private Sub ConfirmedRadioButtons_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReturningStudentRadio.CheckedChanged, NewStudentRadio.CheckedChanged
        Dim oRadioButton As System.Windows.Forms.RadioButton
        NewStudentRadio.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular)
        ReturningStudentRadio.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular)
        oRadioButton = DirectCast(sender, System.Windows.Forms.RadioButton)
        oRadioButton.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
    End Sub
    Private Sub ButtonAddStudent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAddStudent.Click
        Dialogs.ShowEmptyPrompt()
    End Sub
#End Region
#Region "private methods"
    Private Sub btn_ViewFamilyMember_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonViewStudent.Click, ViewFamilyProfileMenuItem.Click
        ' With no student loaded, the view commands are disabled instead of opening an empty
        ' prompt.
        If myTeacher Is Nothing Then
            ButtonViewStudent.Enabled = False
            ViewFamilyProfileMenuItem.Enabled = False
        Else
            Dialogs.ShowPrompt(myTeacher, False)
        End If
    End Sub
    Private Sub InstrumentSelect_RowSelected() Handles InstrumentSelect.RowSelected
        Dim oInstrument As Department = InstrumentSelect.SelectedItem
        ' Only after activation does a row selection update the instrument label, whose Tag is
        ' what ClosingCode later reads as the record's instrument.
        If Not (oInstrument Is Nothing) And bInitializing Then
            LabelInstrument.Tag = oInstrument
            LabelInstrument.Text = oInstrument.DisplayName
        End If
    End Sub
    ''' <summary>
    ''' Runs on every student selection change once the form is active, and keeps the add and view
    ''' buttons and the menu item enabled only while a student is selected.
    ''' </summary>
    Private Sub LoadTeacher() Handles StudentSelect.SelectionChanged
        Dim ex As Exception
        If Not bInitializing Then Exit Sub
        Try
            myTeacher = StudentSelect.SelectedStudent
            If myTeacher IsNot Nothing Then
                LabelStudent.Text = myTeacher.Name
                ButtonAddFamilyMember.Enabled = True
                ButtonViewStudent.Enabled = True
            Else
                ButtonAddFamilyMember.Enabled = False
                ButtonViewStudent.Enabled = False
            End If
            ' The menu item mirrors the view button, so both paths to the profile are enabled or
            ' disabled together.
            ViewFamilyProfileMenuItem.Enabled = ButtonViewStudent.Enabled
        Catch ex
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Sets the time controls to _lessonDate with a 30-minute default length, then fills the labels
    ''' and their Tags from the Friend fields; ClosingCode later reads the weekday back from
    ''' LabelDayOfWeek.Tag.
    ''' </summary>
    Private Sub LoadDates()
        Dim teacherStart As DateTime
        Dim teacherEnd As DateTime
        Dim ex As Exception
        Try
            LessonStartTime.StartTime = _lessonDate
            LessonLength.StartTime = _lessonDate
            LessonLength.LengthMinutes = 30
            ' The slots are rebuilt after the start time and length are set, so they reflect both
            ' values.
            LessonLength.RebuildSlots()
            teacherStart = CommonHelpers.NextDayOfWeek(_dayOfWeek, AppContext.Codes.StartDate, False, False)
            If teacherStart < Today And Today < AppContext.Codes.EndDate Then teacherStart = CommonHelpers.NextDayOfWeek(_dayOfWeek, Today, False, False)

            teacherEnd = CommonHelpers.NextDayOfWeek(_dayOfWeek, AppContext.Codes.EndDate, True, False)

            ' The start date starts empty so that the user must pick one; ReadyForStorage opens
            ' the dropdown if it is still empty on save.
            StartDateEdit.Value = Nothing
            EndDateEdit.Value = teacherEnd

            LabelStudent.Text = ""
            LabelInstrument.Text = ""
            ' -1 is a placeholder; lines below overwrite the Tag with the current list item, which
            ' may be Nothing.
            LabelInstrument.Tag = -1
            PriceNumericEdit.Value = _instrument.Price
            CostNumericEdit.Value = _instrument.Cost
            LabelStudio.Tag = _student
            LabelDayOfWeek.Tag = _dayOfWeek
            LabelStudio.Text = _student.Title
            LabelTeacher.Text = _instrument.Name
            LabelDayOfWeek.Text = AppContext.DayNames(_dayOfWeek)
            ConfirmedCheckBox.Checked = True
            LabelStudent.Text = ""
            LabelInstrument.Tag = InstrumentSelect.SelectedItem
            LabelInstrument.Text = InstrumentSelect.SelectedText
        Catch ex
            ' Any failure here marks the form for closing on its first activation rather than
            ' leaving it half filled.
            MsgBox("Error Loading Form. Accounts are not validated.")
            bClosingDueToEarlyExit = True
        End Try
    End Sub

    ''' <summary>
    ''' Sets up both calendar dropdowns to start their weeks on the lesson weekday; the start
    ''' calendar opens on the next such day from today, and the end calendar on the next such day
    ''' about three months ahead.
    ''' </summary>
    Private Sub LoadTeacherFamilyMemberPopups()
        Try

            myFamilyMemberStudio = DirectCast(StartDateEdit.DropDownForm, CalendarDropDown)
            myFamilyMemberStudio.WeekStart = _dayOfWeek
            myFamilyMemberStudio.InitialDate = CommonHelpers.NextDayOfWeek(_dayOfWeek, Today, False, False)
            ' The same field is reused, so from here on it refers to the end-date calendar.
            myFamilyMemberStudio = DirectCast(EndDateEdit.DropDownForm, CalendarDropDown)

            myFamilyMemberStudio.InitialDate = CommonHelpers.NextDayOfWeek(_dayOfWeek, DateAdd(DateInterval.Month, 3, Today), False, False)
            myFamilyMemberStudio.WeekStart = _dayOfWeek
        Catch ex As Exception
            MsgBox("Error in loadTeacherFamilyMember: " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Reloads the student list with the same filter used at load time, then selects the given
    ''' student by Id; a Nothing argument is ignored.
    ''' </summary>
    Friend Shadows Sub Load(ByVal l As Student) Implements Dialogs.IDocumentHandler.Load
        If l Is Nothing Then Exit Sub
        StudentSelect.StudentFilter = "Query Between:"
        StudentSelect.RefreshStudentList()
        StudentSelect.SelectedStudentId = l.Id
    End Sub
    Public Sub Save(ByVal l As Student) Implements Dialogs.IDocumentHandler.Save
        StudentSelect.RefreshStudentList()
        ' -1 clears the selection; ReadyForStorage treats any Id of 0 or less as nothing selected.
        StudentSelect.SelectedStudentId = -1
    End Sub
    ''' <summary>
    ''' Checks the inputs in a fixed order and stops at the first failure with a message or an
    ''' opened dropdown, returning True only when every check passes.
    ''' </summary>
    Private Function ReadyForStorage() As Boolean
        Dim d1, d2 As Date
        Dim iDow As Integer
        If StudentSelect.SelectedStudentId <= 0 Then
            MsgBox("You have not selected an instrument.", MsgBoxStyle.Critical)
            Return False
        End If
        If InstrumentSelect.SelectedItem Is Nothing Then
            MsgBox("No student is associated with this registration.  Please select a student and try again.", MsgBoxStyle.Critical)
            Return False
        End If
        ' A missing start date raises the retry flag before the dropdown opens, so that choosing a
        ' date resumes the save without a second click.
        If (StartDateEdit.Value) Is Nothing OrElse Not TypeOf StartDateEdit.Value Is DateTime Then
            bDateChangeAlerted = True
            StartDateEdit.OpenDropDown()
            Return False
        End If
        If (EndDateEdit.Value) Is Nothing OrElse Not TypeOf EndDateEdit.Value Is DateTime Then
            EndDateEdit.OpenDropDown()
            Return False
        End If
        d1 = CDate(StartDateEdit.Value)
        d2 = CDate(EndDateEdit.Value)
        ' Years before 2000 are rejected here, before the term range check below.
        If d1.Year < 2000 Then
            MsgBox("Invalid Start Date:  Please enter a valid date.", MsgBoxStyle.Critical, "Validation Error")
            Return False
        End If
        If d2.Year < 2000 Then
            MsgBox("Invalid End Date:  Please enter a valid date.", MsgBoxStyle.Critical, "Validation Error")
            Return False
        End If

        If d1 < Today Then
            ' A past start date is allowed only when the user answers Yes; any other answer
            ' cancels the save.
            If MsgBox("The student's start date is in the past." & vbNewLine &
              "Do you wish to continue with this value?",
             MsgBoxStyle.YesNo, "") <> MsgBoxResult.Yes Then Return False
        End If
        ' Both dates must lie within the StartDate to EndDate range of AppContext.Codes, bounds
        ' included, since only strictly earlier or later dates fail.
        If (d1 < AppContext.Codes.StartDate) Or (d1 > AppContext.Codes.EndDate) Then
            Dim sError As String
            sError = "The registration must occur after " _
            & AppContext.Codes.StartDate.ToString("d") & " and before " _
            & AppContext.Codes.EndDate.ToString("d")
            MsgBox(sError, MsgBoxStyle.Critical, "Validation Error")
            Return False
        End If
        If (d2 < AppContext.Codes.StartDate) Or (d2 > AppContext.Codes.EndDate) Then
            Dim sError As String
            sError = "The registration must expire no sooner than " _
            & AppContext.Codes.StartDate.ToString("d") & " and before " _
            & AppContext.Codes.EndDate.ToString("d")
            MsgBox(sError, MsgBoxStyle.Critical, "Validation Error")
            Return False
        End If
        ' Equal start and end dates pass, which gives a one-day registration.
        If d1 > d2 Then
            MsgBox("No reasonable length registration has a start date greater than the end date.", MsgBoxStyle.Critical, "Validation Error")
            Return False
        End If
        ' With Monday as the first day, DatePart returns 1 for Monday through 7 for Sunday, so
        ' subtracting 1 matches the 0-based _dayOfWeek; a Wednesday gives 3 - 1 = 2.
        iDow = DatePart(DateInterval.Weekday, d1, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) - 1
        If iDow <> _dayOfWeek Then
            MsgBox("The registration start date is invalid." & vbNewLine &
                   "The program " & AppContext.DayNames(_dayOfWeek), MsgBoxStyle.Critical, "Validation Error")
            Return False
        End If
        iDow = DatePart(DateInterval.Weekday, d2, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) - 1
        If iDow <> _dayOfWeek Then
            MsgBox("The registration end date is invalid." & vbNewLine &
                   "The program " & AppContext.DayNames(_dayOfWeek), MsgBoxStyle.Critical, "Validation Error")
            Return False
        End If
        Return True
    End Function

    Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        ClosingCode()
    End Sub
    ''' <summary>
    ''' Shared by the Save button and the start-date dropdown retry. The form closes only when every
    ''' check and any follow-up dialog succeeds; each failure leaves it open for correction, except
    ''' a failure while linking the record, which closes it.
    ''' </summary>
    Private Sub ClosingCode()
        Dim ex As Exception
        Dim bResult As ConflictCheck.ConflictResult
        Dim bSucceeded As Boolean
        Dim oActivityBox As StudentRentalsForm
        Dim oNoteTaker As FeeSummaryForm
        Dim oNoteTakerResult As System.Windows.Forms.DialogResult
        Dim myDialogResult As System.Windows.Forms.DialogResult
        If Not ReadyForStorage() Then
            Exit Sub
        End If
        With _lessonRecord
            .TermId = AppContext.Codes.Id
            .Student = StudentSelect.SelectedStudent
            .Teacher = _instrument
            .StartTime = LessonStartTime.StartTime
            .EndTime = LessonLength.EndTime
            ' Reads back the weekday stored in the Tag by LoadDates, not the raw field, so the two
            ' must stay in step.
            .DayOfWeek = CByte(LabelDayOfWeek.Tag)
            .Studio = _student
            .StartDate(Nothing) = CDate(StartDateEdit.Value)
            .EndDate(Nothing) = CDate(EndDateEdit.Value)
            ' TryCast yields Nothing when the Tag holds anything other than a Department, such as
            ' the -1 placeholder.
            .Instrument(Nothing) = TryCast(LabelInstrument.Tag, Department)
            .Price(Nothing) = CDec(PriceNumericEdit.Value)
            .Cost(Nothing) = CDec(CostNumericEdit.Value)
            .Confirmed(Nothing) = ConfirmedCheckBox.Checked
            If NewStudentRadio.Checked Then
                .NewStudent(Nothing) = True
            Else
                .NewStudent(Nothing) = False
            End If
        End With
        ' The checks run in order: duplicate, then closed period, then FindConflict; the first two
        ' only show a message and leave the form open.
        If RecordList.IsDuplicate(AppContext.AppDatabase.Connection, _lessonRecord) Then
            MsgBox("Auth Failed", MsgBoxStyle.Critical, "Validation Error")

        ElseIf AttendanceStatus.IsPeriodClosed(AppContext.AppDatabase.Connection, _lessonRecord) Then
            MsgBox("End of year registration is disabled.  Submitting this registration will reset the" & vbNewLine _
                             & "confirmation status of all registrations.", MsgBoxStyle.OkOnly)
        Else
            bResult = myStudent.FindConflict(_lessonRecord)
            ' Any non-zero code stops the save; codes other than 1, 2, 4, 5 and 6 exit without a
            ' message.
            If Not bResult = 0 Then
                Select Case bResult
                    Case 1
                        MsgBox("That family already has this instrument registered and has been finalized.",
                               MsgBoxStyle.Critical, "Validation Error")
                    Case 5
                        MsgBox(("Your entries conflict with an existing teacher registration. The registration window has been triggered to display the teacher's current registration."), MsgBoxStyle.Critical, "Validation Error")
                    Case 4
                        MsgBox("This student cannot be registered with this teacher during this season.",
                               MsgBoxStyle.Critical, "Validation Error")
                    Case 2
                        MsgBox("The registration start/end dates are outside of the teacher's range..",
                              MsgBoxStyle.Critical, "Validation Error")
                    Case 6
                        MsgBox("This family contains a student with a schedule conflict who has not completed their registration for this time slot." & vbNewLine _
                                                                    & "Would you like to address that first?", MsgBoxStyle.Critical, "Validation Error")
                End Select
                Exit Sub
            End If

            ' Nothing after this point runs unless TryApplyChange reports success.
            bSucceeded = myStudent.TryApplyChange(_lessonRecord, Nothing)
            If Not bSucceeded Then Exit Sub
            ' This check lies outside the Try below, so a missing student raises the exception to
            ' the caller instead of closing the form.
            If _lessonRecord.Student Is Nothing Then Throw New Exception("Error Code 631.4557.www")
            Try
                _lessonRecord.Student.Status = Student.EnrollmentStatus.Active
                If _lessonRecord.Student.Family Is Nothing Then Throw New Exception("")
                ' The assignments collection is created on demand before the new record is added,
                ' and the student's lessons are then refreshed from the database.
                If _lessonRecord.Student.Assignments Is Nothing Then _lessonRecord.Student.Assignments = New StudentLessons
                DirectCast(_lessonRecord.Student.Assignments, StudentLessons).Add(_lessonRecord)
                _lessonRecord.Student.RefreshLessons(AppContext.AppDatabase.Connection)
            Catch ex
                MsgBox("Error during post-confirmation. ", MsgBoxStyle.Critical, "Internal Error")
                Me.Close()
                Exit Sub
            End Try
            ' A warning only; the flow continues either way.
            If AppContext.ShowWarnings Then MsgBox("Enrolment Saving is disabled in debug mode")
            ' For confirmed records, each optional follow-up dialog must return OK, or the booking
            ' form stays open.
            If _lessonRecord.Confirmed(Nothing) Then
                If MsgBox("This registration is marked final.  Allow user to edit?", MsgBoxStyle.YesNo, "Allow edit?") = MsgBoxResult.Yes Then
                    oActivityBox = New StudentRentalsForm
                    oActivityBox.Settings = _lessonRecord.Student.Family
                    oActivityBox.SelectedStudent = _lessonRecord.Student
                    oActivityBox.ThisMark = _lessonRecord
                    oActivityBox.AddOnLoad = True
                    myDialogResult = oActivityBox.ShowDialog()
                    If myDialogResult <> System.Windows.Forms.DialogResult.OK Then Exit Sub
                End If
                If MsgBox("Allow void?", MsgBoxStyle.YesNo, "?Void") = MsgBoxResult.Yes Then
                    oNoteTaker = New FeeSummaryForm
                    oNoteTaker._student = _lessonRecord.Student.Family
                    ' Deposit mode is the inverse of the new-student choice: returning students
                    ' get deposit mode.
                    If NewStudentRadio.Checked Then
                        oNoteTaker._depositMode = False
                    Else
                        oNoteTaker._depositMode = True
                    End If
                    oNoteTaker._parentForm = Nothing

                    oNoteTakerResult = oNoteTaker.ShowDialog

                    If oNoteTakerResult <> System.Windows.Forms.DialogResult.OK Then Exit Sub
                End If

            End If
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' A close with Escape cancels the pending retry; any other close after the alert has been
    ''' raised clears the flag first, so the save is retried only once.
    ''' </summary>
    Private Sub CguMinDate_DropDownClosed(ByVal sender As Object, ByVal e As C1.Win.C1Input.DropDownClosedEventArgs) Handles StartDateEdit.DropDownClosed
        If DirectCast(StartDateEdit.DropDownForm, CalendarDropDown).EscapePressed Then
            bDateChangeAlerted = False
        End If
        If bDateChangeAlerted = True Then
            bDateChangeAlerted = False
            ClosingCode()
        End If
    End Sub
    Private Sub EnrollmentHelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowHelpBoxMenuItem.Click
        ShowHelp()
    End Sub
    ''' <summary>
    ''' Wired in the Load handler through WireHoverEvents; the sender's Tag chooses the help text to
    ''' highlight.
    ''' </summary>
    Private Sub UcHelpBox1_CommandButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim myControl As System.Windows.Forms.Control
        myControl = DirectCast(sender, System.Windows.Forms.Control)
        HelpBox.HighlightMarkedText(myControl.Tag)
    End Sub
    Private Sub UcHelpBox1_ClearHelp(ByVal sender As Object, ByVal e As System.EventArgs)
        HelpBox.ClearHelpText()
    End Sub
    ''' <summary>
    ''' Toggles the help panel and grows or shrinks the form by the panel height plus 7 pixels, so
    ''' repeated toggles return to the same height.
    ''' </summary>
    Private Sub ShowHelp()
        If HelpBox.Visible Then
            HelpBox.Visible = False
            Me.Height = Me.Height - HelpBox.Height - 7
            ShowHelpBoxMenuItem.Text = ResourceStrings.GetMessage(45, "")
        Else
            HelpBox.Visible = True
            Me.Height = Me.Height + HelpBox.Height + 7
            ShowHelpBoxMenuItem.Text = ResourceStrings.GetMessage(1250, "")
        End If
    End Sub
    ''' <summary>
    ''' The form is toggled only when the stored value is False; with no stored setting the current
    ''' help state is kept.
    ''' </summary>
    Private Sub RestoreHelpBoxState()
        Dim oVisible As Object = WindowPersistence.LoadSetting(Me.Name, "")
        Dim bVisible As Boolean
        If oVisible IsNot Nothing Then
            bVisible = CBool(oVisible)
            If Not bVisible Then ShowHelp()
        End If
    End Sub
    Private Sub SaveHelpBoxState()
        WindowPersistence.SaveSetting(Me.Name, "", HelpBox.Visible)
    End Sub
    ''' <summary>
    ''' Creates the shared term and change caches only once per application, then points the student
    ''' list at the shared term cache.
    ''' </summary>
    Private Sub InitializeLists()
        If AppContext.AppDatabase.DataCache.CurrentTerm Is Nothing Then AppContext.AppDatabase.DataCache.CurrentTerm = New AttendanceService(AppContext.AppDatabase.Connection)
        If AppContext.AppDatabase.DataCache.Changes Is Nothing Then AppContext.AppDatabase.DataCache.Changes = New ChangeEventArgs(AppContext.AppDatabase.Connection)
        StudentSelect._studentList = AppContext.AppDatabase.DataCache.CurrentTerm
    End Sub
    ''' <summary>
    ''' Mirrors the two registrations made in the Load handler and saves the help panel state for
    ''' the next time the form is shown.
    ''' </summary>
    Private Sub LessonBookingForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        PageRegistry.UnregisterForm(Me)
        TeacherEditForm.UnregisterOpenForm(Me)
        SaveHelpBoxState()
    End Sub
    Private Sub LessonBookingForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Static, so focus moves to the search box only on the first activation and not each time
        ' the form regains focus.
        Static bFocused As Boolean = False
        If bClosingDueToEarlyExit Then
            Me.Close()
        Else
            bInitializing = True
            If Not bFocused Then StudentSelect.TextBoxSearchString.Focus()
            bFocused = True
        End If
    End Sub
    Private Sub LessonBookingForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Left
                ' Alt+Left moves to the next student filter and Alt+Right to the previous one.
                If e.Alt Then StudentSelect.SelectNextFilter()
            Case Keys.Right
                If e.Alt Then StudentSelect.SelectPreviousFilter()
        End Select
    End Sub
    Private Sub LessonBookingForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        RestoreHelpBoxState()
    End Sub
    ''' <summary>
    ''' Refuses to open without the teacher, a lesson date, the term codes and the studio; the date
    ''' check also rejects an unset DateTime, which falls at or before 7:00 AM on the default date.
    ''' </summary>
    Private Sub LessonBookingForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If _instrument Is Nothing Then
            Throw New Exception("Error 1.11.41.141: Critical data has been lost. Please re-initialize the software.")
        End If
        If _lessonDate <= #7:00:00 AM# Then
            Throw New Exception("Error 1.11.41.141: Critical data has been lost. Please re-initialize the software.")
        End If
        If AppContext.Codes Is Nothing Then
            Throw New Exception("Error 1.3.41.141: Critical data has been lost. Please re-initialize the software.")
        End If
        If _student Is Nothing Then Throw New Exception("error 631.84214.441")
        HelpMessagePanel.WireHoverEvents(Me, AddressOf UcHelpBox1_CommandButtonClick, AddressOf UcHelpBox1_ClearHelp)
        ' The caches must exist before the student list is refreshed, because the list reads from
        ' the shared term cache.
        InitializeLists()
        StudentSelect.StudentFilter = "Query Between:"
        StudentSelect.RefreshStudentList()
        InstrumentSelect.LoadItems(_instrument.Instruments, True)
        TeacherEditForm.RegisterOpenForm(Me)
        PageRegistry.RegisterForm(Me)

        ' Dates are loaded after the instrument list is filled, because LoadDates copies the
        ' list's current selection into the instrument label.
        LoadDates()
        LoadTeacherFamilyMemberPopups()
    End Sub
#End Region

End Class
