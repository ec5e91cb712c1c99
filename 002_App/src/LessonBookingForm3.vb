''' <summary>
''' Edits one existing lesson booking record in a popup form. The caller sets _currentBooking and
''' the owner form through SetBookingStore before showing the form. Load checks the record and its
''' student, fills the controls through LoadBooking, sets control access, and subscribes for
''' permission refreshes until FormClosing unsubscribes. Saving runs CheckValidData, then builds two
''' clones: one takes the edits and one keeps the old values. Unless an equal booking already
''' exists, the owner checks the edited clone for conflicts before the edits are copied into the
''' live record and applied. The help box's visibility is stored under the form's name and restored
''' when the form is shown.
''' </summary>
Public Class LessonBookingForm3
    Implements ChangeBroadcaster.ISubscriber

    ''' <summary>
    ''' The live record being edited, set by the caller before Load; Load closes the form when it or
    ''' its Student is Nothing, and SaveChanges writes accepted edits straight into it.
    ''' </summary>
    Friend _currentBooking As ResultRecord
    ''' <summary>
    ''' The booking's student, taken from _currentBooking in Load; the rental and payment handlers
    ''' exit silently while it is Nothing.
    ''' </summary>
    Private objPersonNameOnly As Student
    ''' <summary>
    ''' Set through SetBookingStore; SaveChanges calls FindConflict and TryApplyChange on it, so it
    ''' must be set before a save reaches that point.
    ''' </summary>
    Private objOwner As MainForm
    ''' <summary>
    ''' Kept from LoadBooking; while it is Nothing or has no selected instrument, CheckValidData
    ''' refuses every save, so a booking LoadBooking could not fill cannot be saved.
    ''' </summary>
    Private objStudioRoomCollection As InstrumentSelectDropDown

    ''' <summary>
    ''' False at the start of Load and True only when Load takes the path that fills the form.
    ''' </summary>
    Private bolInitialLoadComplete As Boolean = False
    ''' <summary>
    ''' Set by the end date's TextChanged handler: True while the trimmed end date text is blank,
    ''' False otherwise.
    ''' </summary>
    Private bolDatesHaveChanged As Boolean

    Private strSentOldDays As String = ""
    Dim intDayOfWeek As Integer
    ''' <summary>
    ''' The confirmed flag as loaded from the record; the uncheck prompt and the offer to add
    ''' lessons after a save both compare against it.
    ''' </summary>
    Private bolWasConfirmed As Boolean = False
#Region "new form procedures for popup window"
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub


    Public Sub SetBookingStore(ByVal objOwnerIn As MainForm)
        ' Stores the owner form that SaveChanges later uses for conflict checks and applying the
        ' change.
        Me.objOwner = objOwnerIn
    End Sub

    Private Sub ButtonSave_Click(sender As Object, e As EventArgs) Handles ButtonSave.Click
        SaveChanges()
    End Sub

    ' use as general procedure
    Private Sub RadioButtonTeacher_CheckChanged(sender As Object, e As EventArgs) Handles RadioButtonReturningStudent.CheckedChanged, RadioButtonNewStudent.CheckedChanged
        Dim objradiobutton As RadioButton = CType(sender, RadioButton)
        ' Both radio buttons raise CheckedChanged when the selection moves, so the newly checked
        ' one turns bold and the other returns to regular.
        If objradiobutton.Checked Then
            objradiobutton.Font = New Font("Calibri", 9, FontStyle.Bold)
        Else
            objradiobutton.Font = New Font("Calibri", 9, FontStyle.Regular)
        End If
    End Sub


    Private Sub CheckBoxConfirmed_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxConfirmed.CheckedChanged
        Dim bolChecked As Boolean = CheckBoxConfirmed.Checked
        ' bolWasConfirmed is not updated here, so a box checked during this session can be
        ' unchecked again without the prompt.
        If bolWasConfirmed And Not bolChecked Then
            'only need warning if checkbox has already been checked once to ask if sure you want to uncheck it.
            Dim iResult As Integer = MsgBox("This request can only be treated as confirmed if your bookings are confirmed, actually received, by the family.  By unchecking this we cannot offer a complete service up to family death, incapacitation, divorce, etc.  Are you sure you want to unconfirm this booking?", MsgBoxStyle.YesNo)
            If iResult = vbNo Then
                ' Re-checking raises CheckedChanged again, but bolChecked is then True, so the
                ' prompt is not shown twice.
                CheckBoxConfirmed.Checked = True
            End If
        End If
    End Sub

    Private Sub C1DropDownInstrument_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles C1DropDownInstrument.KeyPress
        ' Marking every keystroke handled keeps typed text out of the instrument box, so a value
        ' can only come from the dropdown.
        e.Handled = True
    End Sub

    Private Sub C1DateEndDate_Formatted(ByVal sender As System.Object, ByVal e As C1.Win.C1Input.FormatEventArgs) Handles C1DateEndDate.Formatted
    End Sub

    Private Sub C1DateEndDate_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1DateEndDate.GotFocus
    End Sub

    Private Sub C1DateEndDate_HideSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1DateEndDate.HideSelectionChanged
    End Sub

    Private Sub C1DateEndDate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1DateEndDate.LostFocus
        'set end date to correct value
        If C1DateEndDate.Text = "" Then
            C1DateEndDate.CustomFormat = StringTable.GetString(29771)
            C1DateEndDate.Value = ""
        End If
    End Sub

    Private Sub C1DateEndDate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1DateEndDate.TextChanged
        ' check for valid dates / period

        If Trim(C1DateEndDate.Text) = "" Then
            bolDatesHaveChanged = True
        Else
            bolDatesHaveChanged = False
        End If


    End Sub
#End Region

    Private Sub ButtonRentalManager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRentalManager.Click, RentalManagerToolStripMenuItem.Click
        Dim objRentalManager As StudentRentalsForm
        If objPersonNameOnly Is Nothing Then
            Exit Sub
        End If
        ' Without the EditLessons right the click does nothing and shows no message.
        If Not AccessChecker.HasAccess(AppContext.CurrentUser3, AccessChecker.AccessRight.EditLessons) Then Exit Sub

        ' The rental form gets the student's family and the student, and AddOnLoad is set; its
        ' dialog result is not used.
        objRentalManager = New StudentRentalsForm()
        objRentalManager.Settings = objPersonNameOnly.Family
        objRentalManager.SelectedStudent = objPersonNameOnly
        objRentalManager.AddOnLoad = True
        Dim dr As DialogResult = objRentalManager.ShowDialog()
    End Sub

    Private Sub ButtonGotPaymentManager_Click(sender As Object, e As EventArgs) Handles ButtonGotPaymentManager.Click, PaymentManagerToolStripMenuItem.Click
        Dim objPaymentManager As BillingForm
        If objPersonNameOnly Is Nothing Then
            Exit Sub
        End If
        ' Without the ViewPayments right the click does nothing and shows no message.
        If Not AccessChecker.HasAccess(AppContext.CurrentUser3, AccessChecker.AccessRight.ViewPayments) Then Exit Sub

        objPaymentManager = New BillingForm()
        objPaymentManager.Settings = objPersonNameOnly.Family
        Dim dr As DialogResult = objPaymentManager.ShowDialog()
    End Sub

    Friend Sub LoadBooking()

        Try
            ' Each guard below exits without a message, leaving the controls as designed and
            ' objStudioRoomCollection unset, which CheckValidData then rejects.
            If Not (_currentBooking IsNot Nothing AndAlso _currentBooking.IsLoaded) Then
                Exit Sub
            End If
            If _currentBooking.Studio Is Nothing Then
                Exit Sub
            End If
            If _currentBooking.Teacher Is Nothing Then
                Exit Sub
            End If

            With _currentBooking
                Me.LabelStudio.Text = .Studio.Name
                Me.LabelTeacher.Text = .Teacher.FullName
                ' objPersonNameOnly must already be set; Load assigns it just before calling this
                ' method.
                Me.LabelStudent.Text = objPersonNameOnly.FullName

                Try
                    ' If assigning the stored start time throws, the control falls back to 2:00
                    ' PM.
                    Me.UcLessonStartTime1.StartTime = .StartTime
                Catch
                    Me.UcLessonStartTime1.StartTime = #2:00:00 PM#
                End Try
                Try
                    ' If either time assignment throws, the length falls back to 2 minutes; the
                    ' slots are rebuilt in every case.
                    Me.UcLessonLength1.StartTime = .StartTime
                    Me.UcLessonLength1.EndTime = .EndTime
                Catch
                    Me.UcLessonLength1.LengthMinutes = 2
                End Try
                Me.UcLessonLength1.RebuildSlots()

                'now set instrumnet
                Me.objStudioRoomCollection = CType(C1DropDownInstrument.DropDownForm, InstrumentSelectDropDown)
                ' The list is limited to the teacher's instruments, and the booking's instrument
                ' is then selected in it.
                Me.objStudioRoomCollection.Filter = .Teacher.Instruments
                Me.objStudioRoomCollection.SelectedInstrument = .Instrument(Nothing)
                ' At first load bolWasConfirmed is still False when this raises CheckedChanged, so
                ' the uncheck prompt cannot appear while the form is being filled.
                Me.CheckBoxConfirmed.Checked = .Confirmed(Nothing)
                bolWasConfirmed = .Confirmed(Nothing)

                ' set student or teacher based
                If .IsNewStudent(Nothing) Then
                    RadioButtonNewStudent.Checked = True
                Else
                    RadioButtonReturningStudent.Checked = True
                End If

                ' The studio id is kept as an integer in the label's Tag.
                LabelStudio.Tag = CommonHelpers.AsInt(.StudioId)
                LabelDayOfWeek.Text = .DayOfWeekName

                Me.C1DateStartDate.Value = .StartDate(Nothing)
                ' An end date in 2001 or earlier counts as no end date: for example 1 Jan 2001
                ' gives Year 2001, which is not over 2001, so the box is blanked, and
                ' CheckValidData then rejects the save until an end date is entered.
                If Year(.EndDate(Nothing)) > 2001 Then
                    C1DateEndDate.Value = .EndDate(Nothing)
                Else
                    Me.C1DateEndDate.CustomFormat = StringTable.GetString(29771)
                    Me.C1DateEndDate.Value = ""
                End If
                Me.C1NumericEditPrice.Value = .Price(Nothing)
                Me.C1NumericEditCost.Value = .Cost(Nothing)
            End With
        Catch ex As Exception
            ' Any error while filling is shown as its message, and the form stays open as far as
            ' it was filled.
            Dim iResult2 As Integer = MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Checks run in order; the first failure shows its message and returns False. True means every
    ''' control value can be cast safely in SaveChanges.
    ''' </summary>
    Private Function CheckValidData() As Boolean
        If objStudioRoomCollection Is Nothing OrElse objStudioRoomCollection.SelectedInstrument Is Nothing Then
            Dim iResult As Integer = MsgBox("No Teacher Active - Please choose another teacher / studio", MsgBoxStyle.Critical)
            Return False
        End If

        ' The type checks come before the casts below, so a non-Decimal value is reported instead
        ' of failing the conversion.
        If Not TypeOf C1NumericEditPrice.Value Is Decimal Then
            MsgBox("Invalid price per hour", MsgBoxStyle.Critical)
            Return False
        End If
        If Not TypeOf C1NumericEditCost.Value Is Decimal Then
            Dim iresult3 As Integer = MsgBox("Invalid Cost Per Hour", MsgBoxStyle.Critical)
            Return False
        End If
        ' check for decimal values
        Dim dbpricePerHour As Decimal = CType(C1NumericEditPrice.Value, Decimal)
        Dim dbpricePerCost As Decimal = CType(C1NumericEditCost.Value, Decimal)
        ' Only negative values are rejected; zero passes both this check and the cost check.
        If dbpricePerHour < 0 Then
            Dim iResult As Integer = MsgBox("Price must be over 0.  - PLEASE CORRECT and Try Again", MsgBoxStyle.Critical)
            Return False

        End If
        If dbpricePerCost < 0 Then
            Dim iResult As Integer = MsgBox("Cost must be over 0.  - PLEASE CORRECT and Try Again", MsgBoxStyle.Critical)
            Return False

        End If
        ' Equal values pass: price 30 and cost 30 are accepted, price 25 and cost 30 are not.
        If dbpricePerHour < dbpricePerCost Then
            Dim iResult As Integer = MsgBox("Price can not be less than cost. Please change one of these", MsgBoxStyle.Critical)
            Return False

        End If


        ' A DBNull or non-Date value is rejected before the Date casts below.
        If C1DateStartDate.ValueIsDbNull OrElse Not TypeOf (C1DateStartDate.Value) Is Date Then

            Dim iResult As Integer = MsgBox("Start date is not a valid date", MsgBoxStyle.Critical)
            Return False
        End If
        If C1DateEndDate.ValueIsDbNull OrElse Not TypeOf (C1DateEndDate.Value) Is Date Then

            Dim iResult As Integer = MsgBox("Invalid end date", MsgBoxStyle.Critical)
            Return False
        End If


        Dim dtStartDate As Date = CType(C1DateStartDate.Value, Date)
        Dim dtEndDate As Date = CType(C1DateEndDate.Value, Date)

        If dtStartDate.Year < 2000 Then
            Dim iResult As Integer = MsgBox("Start Date is set less than year 2000.  Please check this date", MsgBoxStyle.Critical, "Error")
            Return False

        End If

        If dtEndDate.Year < 2000 Then
            Dim iResult As Integer = MsgBox("End Date is set less than year 2000.  Is this correct?", MsgBoxStyle.Critical, "Error")
            Return False

        End If
        ' Both bounds are inclusive: a date equal to CalendarStart or CalendarEnd passes.
        If dtStartDate < AppContext.Codes.CalendarStart Or dtStartDate > AppContext.Codes.CalendarEnd Then
            Dim iResult As Integer = MsgBox("Start Date is outside of range of the teachers calendar" & vbCrLf & "Calendar set for period: " & AppContext.Codes.CalendarStart.ToString("dd/MM/yyyy") & " - " & AppContext.Codes.CalendarEnd.ToString("dd/MM/yyyy"), MsgBoxStyle.Critical, "Error")
            Return False

        End If
        If dtEndDate < AppContext.Codes.CalendarStart Or dtEndDate > AppContext.Codes.CalendarEnd Then
            Dim iResult As Integer = MsgBox("End date is outside of the range of the teachers calendar" & vbCrLf & "Calendar set for period: " & AppContext.Codes.CalendarStart.ToString("dd/MM/yyyy") & " - " & AppContext.Codes.CalendarEnd.ToString("dd/MM/yyyy"), MsgBoxStyle.Critical, "Error")
            Return False

        End If
        ' A start date equal to the end date passes.
        If dtStartDate > dtEndDate Then
            Dim iResult As Integer = MsgBox("End date is before Start Date.  Start date must be before end Date", MsgBoxStyle.Critical, "Error")
            Return False

        End If

        ' Check weekday vs dates - everything must match.
        Dim intStartdateDayofWeek As Integer = DatePart(DateInterval.Weekday, dtStartDate, FirstDayOfWeek.Monday) - 1
        If intStartdateDayofWeek <> _currentBooking.DayOfWeekIndex Then
            MsgBox("START date is wrong for weekday ..." & _currentBooking.DayOfWeekName, MsgBoxStyle.Critical, "Error")
            Return False
        End If
        Dim intEndDayofweek As Integer = DatePart(DateInterval.Weekday, dtEndDate, FirstDayOfWeek.Monday) - 1
        If intEndDayofweek <> _currentBooking.DayOfWeekIndex Then
            MsgBox("END date is wrong for Weekday ..." & _currentBooking.DayOfWeekName, MsgBoxStyle.Critical, "Error")
            Return False
        End If
        Return True

    End Function

    ''' <summary>
    ''' Nothing is changed unless validation passes. On a failed apply the form stays open with the
    ''' live record restored. A successful apply closes the form.
    ''' </summary>
    Private Sub SaveChanges()
        Dim dr As DialogResult

        If CheckValidData() = False Then
            Exit Sub
        End If

        ' The first clone takes the edits and is what gets checked; the second keeps the pre-edit
        ' values for TryApplyChange and for restoring after a failure.
        Dim objClonedNewProgramLegacy As ResultRecord = CType(_currentBooking.Clone(), ResultRecord)
        Dim objClonedOldProgramLegacy As ResultRecord = CType(_currentBooking.Clone(), ResultRecord)

        With objClonedNewProgramLegacy
            .StartTime = UcLessonStartTime1.StartTime
            .EndTime = UcLessonLength1.EndTime

            .StartDate(Nothing) = CType(C1DateStartDate.Value, Date)
            .EndDate(Nothing) = CType(C1DateEndDate.Value, Date)
            ' The studio is copied from the live record, since this form has no control for
            ' changing it.
            .Studio = _currentBooking.Studio
            .Instrument(Nothing) = objStudioRoomCollection.SelectedInstrument

            ' For money values
            .Price(Nothing) = CType(C1NumericEditPrice.Value, Decimal)
            .Cost(Nothing) = CType(C1NumericEditCost.Value, Decimal)

            .Confirmed(Nothing) = CheckBoxConfirmed.Checked

            If RadioButtonNewStudent.Checked = True Then
                .IsNewStudent(Nothing) = True
            Else
                .IsNewStudent(Nothing) = False
            End If
        End With

        ' When an equal booking already exists, only the message is shown: the live record is not
        ' changed, nothing is applied, and the form stays open.
        If RecordList.Exists(AppContext.AppDatabase.Bookings, CType(objClonedNewProgramLegacy, AttendanceMark)) Then
            Dim ires As Integer = MsgBox("Changes Saved", MsgBoxStyle.OkOnly)
        Else
            Dim conflict As ConflictCheck.ConflictResult = objOwner.FindConflict(objClonedNewProgramLegacy)
            ' Each listed conflict shows its own string-table message; any other result that is
            ' not None aborts the save without a message.
            If conflict <> ConflictCheck.ConflictResult.None Then
                Select Case conflict
                    Case ConflictCheck.ConflictResult.TeacherBusy
                        Dim ires As Integer = MsgBox(StringTable.GetString(60408), MsgBoxStyle.Critical)
                    Case ConflictCheck.ConflictResult.OutsideCalendar
                        Dim ires As Integer = MsgBox(StringTable.GetString(60651), MsgBoxStyle.Critical)
                    Case ConflictCheck.ConflictResult.StudentBusy
                        Dim ires As Integer = MsgBox(StringTable.GetString(194698), MsgBoxStyle.Critical)
                    Case ConflictCheck.ConflictResult.StudioBusy
                        Dim ires As Integer = MsgBox(StringTable.GetString(196623), MsgBoxStyle.Critical)
                End Select
            End If
            If conflict <> ConflictCheck.ConflictResult.None Then
                Exit Sub 'abort - not saved changes
            End If

            ' The edits are copied into the live record and committed before the owner applies
            ' them. If applying fails, the pre-edit values, edit state included, are copied back.
            ResultRecord.CopyValues(_currentBooking, objClonedNewProgramLegacy)
            CType(_currentBooking, IEditable(Of ResultRecord)).EndEdit()
            Dim bolSucess As Boolean = objOwner.TryApplyChange(_currentBooking, objClonedOldProgramLegacy)

            ' After a failed apply the pre-edit clone is copied back over the live record.
            If Not bolSucess Then
                ResultRecord.CopyValues(_currentBooking, objClonedOldProgramLegacy)
            Else
                ' The offer to add lessons appears only when the booking was unconfirmed at load
                ' and is confirmed now.
                If Not bolWasConfirmed And CheckBoxConfirmed.Checked Then
                    Dim DateResult As Integer = MsgBox("Do You Want To Add New Lessons For the New Dates?", MsgBoxStyle.YesNo)
                    If DateResult = MsgBoxResult.Yes Then
                        ' A missing student or family closes the form without opening the fee
                        ' form.
                        If objPersonNameOnly Is Nothing Then
                            Me.Close()
                            Exit Sub
                        End If

                        If objPersonNameOnly.Family Is Nothing Then
                            Me.Close()
                            Exit Sub
                        End If

                        Dim objAddingLessonForm As New FeeSummaryForm()

                        objAddingLessonForm._student = objPersonNameOnly.Family

                        ' A new student opens the fee form with deposit mode off, and a returning
                        ' student with it on.
                        If Me.RadioButtonNewStudent.Checked Then
                            objAddingLessonForm._depositMode = False
                        Else
                            objAddingLessonForm._depositMode = True
                        End If

                        dr = objAddingLessonForm.ShowDialog()
                    End If
                End If
                ' The form closes after a successful apply, whether or not the fee form was shown.
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Called once from Load and again through the change broadcaster while the form is subscribed.
    ''' </summary>
    Public Sub RefreshPermissions() Implements ChangeBroadcaster.ISubscriber.RefreshPermissions
        Dim bolEditCanContinue As Boolean = AccessChecker.HasAccess(AppContext.CurrentUser3, AccessChecker.AccessRight.EditLessons)

        ' Save is enabled only when RememberUser is False and the current user has the EditLessons
        ' right.
        ButtonSave.Enabled = Not AppContext.RememberUser And bolEditCanContinue

        ButtonGotPaymentManager.Enabled = AccessChecker.HasAccess(AppContext.CurrentUser3, AccessChecker.AccessRight.ViewPayments)
        ' Each menu item follows its button, so both paths to the same form share one access rule.
        PaymentManagerToolStripMenuItem.Enabled = ButtonGotPaymentManager.Enabled
        ButtonRentalManager.Enabled = AccessChecker.HasAccess(AppContext.CurrentUser3, AccessChecker.AccessRight.EditLessons)
        RentalManagerToolStripMenuItem.Enabled = ButtonRentalManager.Enabled

    End Sub

    Private Sub ShowHelpBoxToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ShowHelpBoxToolStripMenuItem.Click
        ShowHideHelpBox()
    End Sub
    ''' <summary>
    ''' Wired by HelpMessagePanel in Load; the control's Tag is passed to the help box to choose the
    ''' text to highlight.
    ''' </summary>
    Private Sub ControlSelectedMouseUp(sender As Object, e As EventArgs)
        Dim ctrl As Control = CType((sender), Control)
        UcHelpBox1.HighlightMarkedText(ctrl.Tag)

    End Sub

    Private Sub UcHelpBox1_HelpTextUpdated(sender As Object, e As EventArgs)
        UcHelpBox1.ClearHelpText()
    End Sub
    Private Sub ShowHideHelpBox()

        ' The height changes by the box height plus 7, so hiding and showing cancel out: a 120
        ' high box shrinks the form by 127 and showing it adds 127 back.
        If UcHelpBox1.Visible = True Then
            UcHelpBox1.Visible = False
            Me.Height -= Me.UcHelpBox1.Height + 7
            Me.ShowHelpBoxToolStripMenuItem.Text = ResourceStrings.GetMessage(45, "Show Assist Box")
        Else

            UcHelpBox1.Visible = True
            Me.Height += Me.UcHelpBox1.Height + 7
            Me.ShowHelpBoxToolStripMenuItem.Text = ResourceStrings.GetMessage(1250, "Hide Assist Box")

        End If
    End Sub

    ''' <summary>
    ''' The stored flag is read back under the form's name; nothing changes when no setting exists
    ''' or it is True.
    ''' </summary>
    Private Sub LoadHelpBoxState()
        Dim objSetting As Object = WindowPersistence.LoadSetting(Me.Name, StringTable.GetString(61206))
        Dim bolVisible As Boolean
        If objSetting IsNot Nothing Then
            bolVisible = CBool(objSetting)
            ' Hiding goes through the toggle so the form height shrinks too; the result is hidden
            ' only because the box is visible when Shown fires.
            If Not bolVisible Then ShowHideHelpBox()
        End If
    End Sub

    Private Sub SaveHelpBoxState()
        WindowPersistence.SaveSetting(Me.Name, StringTable.GetString(61206), UcHelpBox1.Visible)
    End Sub

    Private Sub LessonBookingForm3_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Pairs with Subscribe in Load, so a closed form stops receiving RefreshPermissions calls.
        ChangeBroadcaster.Unsubscribe(Me)
        ' Saving on close stores the box's final visibility under the same key that
        ' LoadHelpBoxState reads.
        SaveHelpBoxState()
    End Sub

    Private Sub LessonBookingForm3_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Restoring here, after Load, lets the toggle resize a form whose controls are already
        ' filled.
        LoadHelpBoxState()
    End Sub

    Private Sub LessonBookingForm3_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim iResult As Integer
        ' Reset at the start so the flag is True only after a complete load.
        bolInitialLoadComplete = False


        ' Hover events from the form's controls drive the help box's highlighting and clearing.
        HelpMessagePanel.WireHoverEvents(Me, AddressOf ControlSelectedMouseUp, AddressOf UcHelpBox1_HelpTextUpdated)

        ' A missing booking or student shows a message and closes the form before anything is
        ' filled or subscribed.
        If _currentBooking Is Nothing Then
            iResult = MsgBox(ResourceStrings.GetMessage(1302, "Corrupt Details - Unable to change program"), MsgBoxStyle.Critical)
            Me.Close()
        ElseIf _currentBooking.Student Is Nothing Then
            iResult = MsgBox(ResourceStrings.GetMessage(1301, "Corrupt Details - Unable to change program"), MsgBoxStyle.Critical)
            Me.Close()
        Else
            ' The student must be set before LoadBooking, which reads its FullName.
            Me.objPersonNameOnly = _currentBooking.Student
            LoadBooking()
            RefreshPermissions()
            ' Subscribing after RefreshPermissions means the initial state is set before any broadcast
            ' arrives.
            ChangeBroadcaster.Subscribe(Me)

            ' Reached only on the path where the form was filled and subscribed.
            bolInitialLoadComplete = True

        End If
    End Sub

End Class
