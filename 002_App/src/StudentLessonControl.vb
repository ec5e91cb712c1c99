''' <summary>
''' Shows the details of one lesson, either from an AttendanceRecord through ShowAppointment or from
''' SelectedItem through ShowSelectedItem, and each of these first blanks the text fields with
''' ClearDisplay. SelectedItem is the shared state that the button handlers read to open the payment
''' prompt, the billing or student selection form, or the history form. Those handlers treat the
''' item as a ScheduleItem to reach its student and family. The control registers itself with
''' PageRegistry when it loads and unregisters when it is disposed. Through the IDocumentHandler
''' Load callback it redraws itself when the student it shows is reported as changed.
''' </summary>
Public Class StudentLessonControl
    Implements Dialogs.IDocumentHandler

    ''' <summary>
    ''' Its runtime type, ResultRecord or Assignment2, decides what ShowSelectedItem fills in and
    ''' which dialog OpenEditDialog opens; when it is Nothing, every action returns early.
    ''' </summary>
    Friend SelectedItem As AttendanceMark

    ''' <summary>
    ''' Read only by ShowAppointment; the dialogs and the Load callback work from SelectedItem
    ''' instead.
    ''' </summary>
    Friend Appointment As AttendanceRecord

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Blanks only the name, phone, instrument and date texts; the title, start time, visibility
    ''' and button captions keep whatever the last Show call left.
    ''' </summary>
    Friend Sub ClearDisplay()
        Me.TextBoxStudentNumber.Text = ""
        Me.TextBoxStudentName.Text = ""
        Me.LabelInstrument.Text = ""
        Me.LabelStartDate.Text = ""
        Me.LabelEndingDate.Text = ""
    End Sub


    Friend Sub ShowAppointment()
        ClearDisplay()

        If Appointment Is Nothing Then Exit Sub

        Try

            ' Each early exit leaves the fields blanked by ClearDisplay, while the title and start
            ' time still show the earlier lesson.
            If Appointment.Student Is Nothing Then Exit Sub

            Dim lessonStudent = Appointment.Student


            If lessonStudent.Family Is Nothing Then Exit Sub

            Me.LabelTitle.Text = "Lesson On " & lessonStudent.FullName
            TextBoxStudentName.Text = lessonStudent.FullName
            ' The phone number comes from the family, which is why a missing Family ends the
            ' method above.
            TextBoxStudentNumber.Text = CommonHelpers.FormatPhoneNumber(lessonStudent.Family.PhoneNumber)
            LabelStartTime.Text = Appointment.StartTime.ToShortTimeString

            ' An appointment is shown by its start time only, so the date rows are hidden;
            ' ShowSelectedItem turns them back on.
            LabelStartDate.Visible = False
            LabelEndingDate.Visible = False
            LabelStartDateCaption.Visible = False
            LabelEndDateCaption.Visible = False

            If Appointment.BookedInstrument(Nothing) IsNot Nothing Then
                LabelInstrument.Text = Appointment.BookedInstrument(Nothing).Name
            Else
                LabelInstrument.Text = ""
            End If

            TextBoxStudentNumber.Visible = True
            ButtonCopyNumberToClipboard.Visible = True
            ButtonViewStudentPayments.Visible = True
            ButtonEditLesson.Visible = True
            ButtonViewStudentPayments.Enabled = True

        Catch ex As Exception
            ' Any exception while filling the display is reported by its message, and fields
            ' filled before it keep their new values.
            Dim bob As MsgBoxResult
            bob = MsgBox(ex.Message)
        End Try


    End Sub


    Friend Sub ShowSelectedItem()
        ClearDisplay()

        If SelectedItem Is Nothing Then Exit Sub
        ' Stays True for ResultRecord and for any other type, and is set False only for
        ' Assignment2, so the phone box, copy button and payments button are hidden for that
        ' branch, which sets no phone number.
        Dim l_DisplayResult As Boolean = True

        Me.LabelStartDate.Visible = True
        Me.LabelEndingDate.Visible = True
        Me.LabelStartDateCaption.Visible = True
        Me.LabelEndDateCaption.Visible = True


        Try

            ' For a type other than these two, nothing past ClearDisplay is filled, yet the date
            ' rows and the controls driven by l_DisplayResult are still shown.
            If TypeOf SelectedItem Is ResultRecord Then
                Dim ongoing As ResultRecord = SelectedItem


                If ongoing.Student Is Nothing Then Exit Sub
                If ongoing.Student.Family Is Nothing Then Exit Sub


                Me.LabelTitle.Text = "Ongoing Lesson"
                Me.TextBoxStudentName.Text = ongoing.Student.FullName
                Me.ButtonViewStudentPayments.Tag = ongoing.LessonId
                Me.TextBoxStudentNumber.Text = CommonHelpers.FormatPhoneNumber(ongoing.Student.Family.PhoneNumber)
                Me.LabelStartTime.Text = ongoing.LessonTime

                ' "M/d/yyyy" writes month and day without leading zeros and a four-digit year.
                Me.LabelStartDate.Text = Format(ongoing.StartDate(Nothing), "M/d/yyyy")
                Me.LabelEndingDate.Text = Format(ongoing.EndDate(Nothing), "M/d/yyyy")
                If ongoing.Instrument(Nothing) IsNot Nothing Then

                    Me.LabelInstrument.Text = ongoing.Instrument(Nothing).Name


                Else
                    Me.LabelInstrument.Text = ""
                End If

                ButtonViewHistory.Visible = True

                ' Clicking this button goes to OpenEditDialog, which opens BillingForm on the
                ' student's family for a ResultRecord.
                ButtonEditLesson.Text = "Family Payment Manager"


            ElseIf TypeOf SelectedItem Is Assignment2 Then
                l_DisplayResult = False


                Me.LabelTitle.Text = "Grandfathered Lesson"

                Dim grandfathered As Assignment2 = SelectedItem

                Me.TextBoxStudentName.Text = grandfathered.StudentName
                Me.LabelStartTime.Text = grandfathered.LessonTime

                Me.LabelStartDate.Text = Format(grandfathered.StartDate(Nothing), "M/d/yyyy")
                Me.LabelEndingDate.Text = Format(grandfathered.EndDate(Nothing), "M/d/yyyy")


                ' The check uses AssignedInstrument, while the name is read through the item's
                ' ScheduleItem Instrument.
                If grandfathered.AssignedInstrument(Nothing) IsNot Nothing Then

                    Me.LabelInstrument.Text = CType(SelectedItem, ScheduleItem).Instrument(Nothing).Name
                Else
                    Me.LabelInstrument.Text = ""
                End If


                ButtonViewHistory.Visible = False

                ButtonEditLesson.Text = "Not Available"

            End If


            Me.TextBoxStudentNumber.Visible = l_DisplayResult
            Me.ButtonCopyNumberToClipboard.Visible = l_DisplayResult
            Me.ButtonViewStudentPayments.Visible = l_DisplayResult
            ' ButtonViewEditLesson is hidden for every selected item.
            Me.ButtonViewEditLesson.Visible = False

            Me.ButtonViewStudentPayments.Enabled = True

        Catch ex As Exception
            Dim bob As MsgBoxResult
            bob = MsgBox(ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Shared by both text boxes, so one click selects the whole name or number; sender is the box
    ''' that was clicked.
    ''' </summary>
    Private Sub TextBoxStudentNumber_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBoxStudentName.MouseClick, TextBoxStudentNumber.MouseClick
        Dim bob As TextBox = sender
        bob.SelectAll()
    End Sub

    Private Sub ButtonCopyToClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCopyNameToClipboard.Click, ButtonCopyNumberToClipboard.Click
        ' Copies the displayed text, so the number is copied in its formatted form.
        If sender Is ButtonCopyNameToClipboard Then Clipboard.SetDataObject(TextBoxStudentName.Text)
        If sender Is ButtonCopyNumberToClipboard Then Clipboard.SetDataObject(TextBoxStudentNumber.Text)

    End Sub


    Friend Sub OpenPaymentManager()
        If SelectedItem Is Nothing Then Exit Sub

        ' Passes the student with False to Dialogs.ShowPrompt; unlike the edit and history
        ' dialogs, this path makes no family check.
        If CType(SelectedItem, ScheduleItem).Student Is Nothing Then Exit Sub

        Dialogs.ShowPrompt(CType(SelectedItem, ScheduleItem).Student, False)

    End Sub


    Friend Sub OpenEditDialog()


        If SelectedItem Is Nothing Then Exit Sub


        ' Assignment2 items open StudentSelectionForm with the item itself as its data, and
        ' ResultRecord items need a student and family for BillingForm; any other type does
        ' nothing.
        If TypeOf SelectedItem Is Assignment2 Then

            Dim f As New StudentSelectionForm
            f._dataSource = SelectedItem

            Dim bob = f.ShowDialog(Me.ParentForm)
            ' A form shown with ShowDialog is not disposed when it closes, so each dialog is
            ' disposed here once it returns.
            f.Dispose()

        ElseIf TypeOf SelectedItem Is ResultRecord Then

            If CType(SelectedItem, ScheduleItem).Student Is Nothing Then Exit Sub
            If CType(SelectedItem, ScheduleItem).Student.Family Is Nothing Then Exit Sub

            Dim g As New BillingForm
            g.Settings = CType(SelectedItem, ScheduleItem).Student.Family
            Dim bob = g.ShowDialog(Me.ParentForm)
            g.Dispose()
        End If

    End Sub


    Friend Sub ShowHistoryDialog()

        If SelectedItem Is Nothing Then Exit Sub
        If CType(SelectedItem, ScheduleItem).Student Is Nothing Then Exit Sub
        If CType(SelectedItem, ScheduleItem).Student.Family Is Nothing Then Exit Sub


        Dim f As New LessonInfoForm
        f.InitialStudent = CType(SelectedItem, ScheduleItem).Student
        f.StudentSource = CType(SelectedItem, ScheduleItem).Student.Family


        ' This dialog is owned by the control itself, whereas the edit dialogs are owned by
        ' ParentForm.
        Dim bob = f.ShowDialog(Me)
        f.Dispose()

    End Sub


    Friend Sub OnDataRefreshed()

    End Sub

    ''' <summary>
    ''' Shadows hides the base control's Load member under this name, while the Load event is still
    ''' handled by StudentLessonControl_Load.
    ''' </summary>
    Public Shadows Sub Load(ByVal changedStudent As Student) Implements Dialogs.IDocumentHandler.Load

        ' Compares by reference, so only the very Student object held by the selected item
        ' triggers a redraw; another instance of the same student is ignored.
        If SelectedItem Is Nothing OrElse changedStudent IsNot CType(SelectedItem, ScheduleItem).Student _
       Then Exit Sub

        Me.ShowSelectedItem()

    End Sub

    Public Sub Save(ByVal changedStudent As Student) Implements Dialogs.IDocumentHandler.Save

    End Sub

    Private Sub ButtonViewStudentPayments_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonViewStudentPayments.Click
        OpenPaymentManager()
    End Sub

    Private Sub StudentLessonControl_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        PageRegistry.UnregisterForm(Me)
    End Sub

    Private Sub StudentLessonControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Paired with the removal in the Disposed handler, so that a disposed control does not
        ' stay in PageRegistry.
        PageRegistry.RegisterForm(Me)
    End Sub

    Private Sub ButtonEditLesson_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonEditLesson.Click
        OpenEditDialog()
    End Sub

    Private Sub ButtonViewEditLesson_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonViewEditLesson.Click

    End Sub

    Private Sub ButtonViewHistory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonViewHistory.Click
        ShowHistoryDialog()
    End Sub

End Class
