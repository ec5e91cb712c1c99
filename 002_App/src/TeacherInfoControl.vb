' Shows one teacher's name, formatted phone number and instrument names, all taken from the shared
' _currentTeacher field. Callers set that field and then call LoadTeacher, which clears the
' display before refilling it. The buttons copy a field, open the edit dialog (reloading on OK) or
' open a monthly report for the same teacher.
Imports JLData


Public Class TeacherInfoControl
    ''' <summary>
    ''' When this is Nothing, LoadTeacher leaves every field empty.
    ''' </summary>
    Friend _currentTeacher As Teacher

    Friend Sub ClearDisplay()

        Me.InstrumentListBox.Items.Clear()

        Me.TeacherNameBox.Text = ""
        Me.TeacherNumberBox.Text = ""
    End Sub
    ''' <summary>
    ''' Both copy buttons share this handler, and the sender decides which box is copied.
    ''' </summary>
    Private Sub CopyButton_Click(sender As Object, e As EventArgs) Handles CopyNumberButton.Click, CopyNameButton.Click
        If sender Is Me.CopyNameButton Then
            Clipboard.SetDataObject(Me.TeacherNameBox.Text)
        End If
        If sender Is Me.CopyNumberButton Then
            Clipboard.SetDataObject(Me.TeacherNumberBox.Text)
        End If
    End Sub
    ''' <summary>
    ''' A click in either box selects its whole text for manual copying.
    ''' </summary>
    Private Sub TextBox_MouseClick(sender As Object, e As MouseEventArgs) Handles TeacherNumberBox.MouseClick, TeacherNameBox.MouseClick
        Dim atb As TextBox = CType(sender, TextBox)
        atb.SelectAll()
    End Sub

    Friend Sub LoadTeacher()


        Me.ClearDisplay()
        If _currentTeacher Is Nothing Then Exit Sub
        Try
            Me.InstrumentListBox.Items.Clear()
            If _currentTeacher.Instruments IsNot Nothing AndAlso _currentTeacher.Instruments.Count > 0 Then
                For Each ai As Department In _currentTeacher.Instruments
                    Dim aindex As Integer = Me.InstrumentListBox.Items.Add(ai.Name)
                Next
            Else
                ' A null or empty Instruments collection shows this single placeholder instead of
                ' a blank list.
                Me.InstrumentListBox.Items.Add("INSTRUMENT NOT SELECTED")
            End If
            Me.TeacherNameBox.Text = _currentTeacher.FullName
            Me.TeacherNumberBox.Text = CommonHelpers.FormatPhoneNumber(_currentTeacher.PhoneNumber)
        Catch ex As Exception
            ' An error is reported, but any fields already filled stay as they are.
            Dim Response = MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub ViewProfileButton_Click(sender As Object, e As EventArgs) Handles ViewProfileButton.Click

        If _currentTeacher Is Nothing Then
            Exit Sub
        End If
        ' Users without the manual teacher entry right get no response from this button.
        If Not AccessChecker.HasAccess(AppContext.CurrentUser3, AccessChecker.AccessRight.PerformsManualTeacherEntry) Then Exit Sub
        If _currentTeacher Is Nothing Then Exit Sub
        Dim af As New TeacherEditForm
        af._currentTeacher = _currentTeacher
        af._teacherLoadedFromSource = False
        Dim response = af.ShowDialog
        ' The display is reloaded only on OK, so a cancelled dialog leaves it unchanged.
        If response = Windows.Forms.DialogResult.OK Then
            Me.LoadTeacher()
        End If
        af.Dispose()
    End Sub

    Private Sub PrintScheduleButton_Click(sender As Object, e As EventArgs) Handles PrintScheduleButton.Click
        Dim ac As New MonthlyReportForm
        ac._defaultDate = Today
        ac._options = Me._currentTeacher
        Dim response = ac.ShowDialog()
        ac.Dispose()
    End Sub

    Private Sub TeacherInfoControl_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

End Class
