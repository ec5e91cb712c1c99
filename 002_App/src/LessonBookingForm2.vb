''' <summary>
''' Lets the user move an existing booking to another teacher, studio, day and time and change its
''' price and cost. The caller sets _booking and the selection fields, calls SetPresenter, and shows
''' the form with an owner. Load checks the booking and fills the current-details labels, and
''' ShowSelectedLesson fills the "move to" group. On save, the input is checked and a changed clone
''' is built. That clone must pass two conflict checks before it is copied into _booking and handed
''' to the presenter with a pre-edit snapshot. If that hand-over throws, _booking is restored from
''' the snapshot.
''' </summary>
Public Class LessonBookingForm2

#Region "Class Level Variables And Types"

    ''' <summary>
    ''' Day index of the destination; it looks up AppContext.DayNames and is written to DayIndex of
    ''' the new details.
    ''' </summary>
    Friend _selectedIndex As Byte
    ''' <summary>
    ''' Destination start time; ShowSelectedLesson seeds both time controls from it.
    ''' </summary>
    Friend _startTime As Date
    Friend _endTime As Date
    ''' <summary>
    ''' The teacher and studio fields must both be set, or ShowSelectedLesson does nothing.
    ''' </summary>
    Friend _selectedTeacher As Teacher
    Friend _selectedStudio As Category
    Private _instrumentDropDown As InstrumentSelectDropDown
    Private _lessonLength As Byte = 0
    ''' <summary>
    ''' Booking being edited; Load throws if it is Nothing. After a successful conflict check it is
    ''' overwritten in place with the new details.
    ''' </summary>
    Friend _booking As AttendanceMark
    ''' <summary>
    ''' Must be set before the user saves or cancels, because both paths call into it.
    ''' </summary>
    Private _presenter As MainForm
    Private _isActivated As Boolean = False
    Private _cancelEdit As Boolean = False
#End Region
    Sub New()

        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub SetPresenter(ByVal presenter As MainForm)
        _presenter = presenter
    End Sub

    ''' <summary>
    ''' Populates the details of the lesson to be edited
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PopulateDetails()
        ' Any exception here shows its message and sets _cancelEdit instead of propagating.
        Try
            With _booking
                LabelSTeacher.Text = .Teacher.DisplayName
                LabelSDay.Text = .DayName
                LabelSStartTime.Text = .StartTime.ToShortTimeString
                LabelSFinishTime.Text = .EndTime.ToShortTimeString
                ' Length is the minute difference, e.g. StartMinutes 600 and EndMinutes 645 give
                ' 45; CByte throws for a negative result or one above 255, which lands in the
                ' Catch.
                LessonLengthControl.LengthMinutes = CByte(.EndMinutes - .StartMinutes)
                LabelSStudio.Text = .Studio.Caption
                LabelSInstrument.Text = .Instrument(Nothing).Description
                LabelSPrice.Text = .Price(Nothing).ToString("c")
                LabelSCost.Text = .Cost(Nothing).ToString("c")
                ' Assignment2 bookings are titled by their description and hide the instrument
                ' drop-down, since their save path never changes the instrument.
                If TypeOf _booking Is Assignment2 Then
                    Dim lLW As Assignment2 = CType(_booking, Assignment2)
                    LabelTitle.Text = lLW.Description
                    C1DropDownInstrument.Visible = False
                Else
                    LabelTitle.Text = .Enrolment.DisplayName
                End If
                ' The editable price and cost start at the booking's current values.
                C1NumericDPrice.Value = .Price(Nothing)
                C1NumericDCost.Value = .Cost(Nothing)
            End With
        Catch ex As Exception
            Dim lm As MsgBoxResult
            lm = MsgBox(ex.Message)
            _cancelEdit = True
        End Try
    End Sub
    Friend Sub ShowSelectedLesson()
        If _selectedStudio Is Nothing Then Exit Sub
        If _selectedTeacher Is Nothing Then Exit Sub
        LabelDTeacher.Text = _selectedTeacher.DisplayName
        LabelDDay.Text = AppContext.DayNames(_selectedIndex)
        LessonStartTimeControl.StartTime = _startTime
        ' Start time and length are both set on the length control before RebuildSlots is called.
        LessonLengthControl.StartTime = _startTime
        LessonLengthControl.LengthMinutes = _booking.DurationMinutes
        LessonLengthControl.RebuildSlots()
        LabelDStudio.Text = _selectedStudio.Caption
        ' The drop-down form lists only the selected teacher's instruments and preselects the
        ' booking's current one.
        _instrumentDropDown = CType(C1DropDownInstrument.DropDownForm, InstrumentSelectDropDown)
        _instrumentDropDown.Filter = _selectedTeacher.Instruments
        _instrumentDropDown.SelectedInstrument = _booking.Instrument(Nothing)
        ' Price and cost are reset only when the teacher is the same object as the booking's;
        ' otherwise the boxes keep their existing values.
        If _booking.Teacher Is _selectedTeacher Then
            C1NumericDPrice.Value = _booking.Price(Nothing)
            C1NumericDCost.Value = _booking.Cost(Nothing)
        End If
        GroupBoxMoveTo.Visible = True
    End Sub

    ''' <summary>
    ''' Assigns nothing despite its name. It checks, in order, instrument, price type, cost type,
    ''' negatives, then price against cost, and stops at the first failure with a message. For
    ''' example, price 40 and cost 50 fail, while equal values pass.
    ''' </summary>
    Private Function AssignedValuestoClassLevelVariables() As Boolean
        If _instrumentDropDown.SelectedInstrument Is Nothing Then
            MsgBox("No Teacher Selected" & vbCrLf & _selectedTeacher.FullName & vbCrLf & vbCrLf, MsgBoxStyle.Critical, Nothing)
            Return False
        End If
        ' The type checks guard the CDec conversions below.
        If TypeOf C1NumericDPrice.Value IsNot Decimal Then
            MsgBox(" Invalid Client Price ", MsgBoxStyle.Critical, Nothing)
            Return False
        End If
        If TypeOf C1NumericDCost.Value IsNot Decimal Then
            MsgBox(" Invalid Teacher Cost ", MsgBoxStyle.Critical, Nothing)
            Return False
        End If
        Dim ClientPrice As Decimal
        Dim TeacherCost As Decimal
        ClientPrice = CDec(C1NumericDPrice.Value)
        TeacherCost = CDec(C1NumericDCost.Value)
        If ClientPrice < 0 Then
            MsgBox(" Invalid Client Price : Negative Value Entered ", MsgBoxStyle.Critical, Nothing)
            Return False
        End If
        If TeacherCost < 0 Then
            MsgBox(" Invalid Teacher Cost : Negative Value Entered", MsgBoxStyle.Critical, Nothing)
            Return False
        End If

        If ClientPrice < TeacherCost Then
            MsgBox("Teacher Cost Cannot be Greater than The Client Price" & vbCrLf & "Would You Like To Exit The Program", MsgBoxStyle.Critical, Nothing)
            Return False
        End If

        Return True
    End Function
    Private Sub UpdateEnrolment()
        If Not AssignedValuestoClassLevelVariables() Then Exit Sub
        Dim lResponse As MsgBoxResult
        lResponse = MsgBox("Save ?", MsgBoxStyle.YesNo, "Save To Database")
        If lResponse = MsgBoxResult.No Then Exit Sub
        ' Two clones are taken: the first receives the edits and the second stays an untouched
        ' snapshot of the pre-edit state.
        Dim lNewDetails As AttendanceMark = Nothing
        Dim lOldDetails As AttendanceMark
        If TypeOf _booking Is Assignment2 Then

            Dim lOriginal As Assignment2 = CType(_booking, Assignment2)
            Dim nLeWriteOff As Assignment2 = CType(lOriginal.Clone(), Assignment2)
            Dim nLeWriteOff2 As Assignment2 = CType(lOriginal.Clone(), Assignment2)
            With nLeWriteOff
                .Teacher = _selectedTeacher
                .StartTime = LessonStartTimeControl.StartTime
                .EndTime = LessonLengthControl.EndTime
                .DayIndex = _selectedIndex
                .Studio = _selectedStudio
                ' The Assignment2 path writes WriteOffPrice and WriteOffCost and leaves the
                ' instrument unchanged.
                .WriteOffPrice(Nothing) = CDec(C1NumericDPrice.Value)
                .WriteOffCost(Nothing) = CDec(C1NumericDCost.Value)

            End With
            lNewDetails = nLeWriteOff
            lOldDetails = nLeWriteOff2
        Else
            ' Every booking that is not Assignment2 is cast to ResultRecord; any other type makes
            ' CType throw here.
            Dim lOriginal As ResultRecord = CType(_booking, ResultRecord)
            Dim leStandard1 As ResultRecord = CType(lOriginal.Clone(), ResultRecord)
            Dim leStandard2 As ResultRecord = CType(lOriginal.Clone(), ResultRecord)
            With leStandard1
                .Teacher = _selectedTeacher
                .StartTime = LessonStartTimeControl.StartTime
                .EndTime = LessonLengthControl.EndTime
                .DayIndex = _selectedIndex
                .Studio = _selectedStudio
                .Instrument(Nothing) = _instrumentDropDown.SelectedInstrument
                .Price(Nothing) = CDec(C1NumericDPrice.Value)
                .Cost(Nothing) = CDec(C1NumericDCost.Value)

            End With
            lNewDetails = leStandard1
            lOldDetails = leStandard2
        End If

        ' HasConflict against AppContext.AppDatabase.Bookings runs first, then the presenter's
        ' FindConflict; only Success lets the save continue.
        If RecordList.HasConflict(AppContext.AppDatabase.Bookings, lNewDetails) Then
            MsgBox("These new details clash with available data ! ")
            Exit Sub
        End If
        Dim lSaveResult As ConflictCheck.ConflictResult
        lSaveResult = _presenter.FindConflict(lNewDetails)

        If lSaveResult <> ConflictCheck.ConflictResult.Success Then
            Select Case lSaveResult
                Case ConflictCheck.ConflictResult.ConflictExists
                    MsgBox("Conflict exists , check details are available.", MsgBoxStyle.Critical, Nothing)
                Case ConflictCheck.ConflictResult.LessonBusy
                    MsgBox("Lesson Is busy , Check Details Are Correct.", MsgBoxStyle.Critical, Nothing)
                Case ConflictCheck.ConflictResult.NotSaved
                    MsgBox("The changes could not be saved.", MsgBoxStyle.Critical, Nothing)
                Case ConflictCheck.ConflictResult.DatabaseError
                    MsgBox("!Database Error Occurred.", MsgBoxStyle.Critical, Nothing)
            End Select
        Else
            ' _booking takes the new details before the presenter sees it, so TryApplyChange
            ' receives the edited booking plus the old snapshot.
            If TypeOf _booking Is Assignment2 Then

                Assignment2.CopyDetails(CType(_booking, Assignment2), CType(lNewDetails, Assignment2))

            Else
                ResultRecord.CopyDetails(CType(_booking, ResultRecord), CType(lNewDetails, ResultRecord))
            End If
            Dim lResult As Boolean
            Try
                lResult = _presenter.TryApplyChange(_booking, lOldDetails)
            Catch ex As Exception
                ' On an exception, _booking is restored from the snapshot and the form stays open.
                MsgBox("Whoops ! Error occurred - you may need to further edit this generation ! ", MsgBoxStyle.Critical)
                If TypeOf _booking Is Assignment2 Then
                    Assignment2.CopyDetails(CType(_booking, Assignment2), CType(lOldDetails, Assignment2))
                Else
                    ResultRecord.CopyDetails(CType(_booking, ResultRecord), CType(lOldDetails.Clone(), ResultRecord))
                End If
                Exit Sub
            End Try
            ' The form closes only when TryApplyChange returns True; on False it stays open with
            ' _booking still holding the new details.
            If lResult Then
                _presenter.ClosePreview()
                Close()
            End If
        End If
    End Sub

    Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        UpdateEnrolment()
    End Sub

    Private Sub CancelAndExit(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        _presenter.ClosePreview()
        Me.Close()
    End Sub

    Private Sub C1DropDownInstrument_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles C1DropDownInstrument.KeyPress
        ' Typing is swallowed, so an instrument can be chosen only through the drop-down form.
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Walks the control tree recursively; any control whose Tag is a String gets that text as its
    ''' help string.
    ''' </summary>
    Private Sub SetHelp(ByVal c As Control)
        If c Is Nothing Then Exit Sub
        If Not c.Tag Is Nothing AndAlso TypeOf (c.Tag) Is String Then
            HelpProvider.SetHelpString(c, CStr(c.Tag))
        End If
        Dim CC As Control
        For Each CC In c.Controls
            SetHelp(CC)
        Next
    End Sub

    Private Sub LessonBookingForm2_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated

        _isActivated = True
    End Sub

    Private Sub LessonBookingForm2_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        ' These checks throw before anything is shown. A ResultRecord must have an Enrolment,
        ' while an Assignment2 may lack one.
        If _booking Is Nothing Then
            Throw New Exception("No Enrolment Instance Provided")
        End If
        If _booking.Studio Is Nothing Then
            Throw New Exception("Details not set in enrolment")
        End If
        If _booking.Enrolment Is Nothing _
                AndAlso TypeOf (_booking) Is ResultRecord Then
            Throw New Exception("No Write Off data set")
        End If
        If _booking.Teacher Is Nothing Then Throw New Exception("No Teacher Data")
        SetHelp(Me)
        PopulateDetails()
        ' Needs a non-null Owner. The form's right edge sits 30 pixels inside the owner's, e.g.
        ' owner Right 1000 and width 400 give Left 570, and its top sits 30 pixels below the
        ' owner's.
        Me.Left = Owner.Right - (Me.Width + 30)
        Me.Top = Owner.Top + 30
    End Sub
End Class
