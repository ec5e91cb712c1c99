' Event handlers of the options form, mostly for its buttons. Most handlers open another form with
' this form as its Owner; modal ones are shown with ShowDialog and disposed once closed, while the
' schedule form is shown modeless. Two checkboxes enable or disable the other controls of their
' group box, and the remaining handlers pass control to other methods of the form or fill
' NotesTextBox from a control's Tag.
Partial Class OptionsForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ShowDialog blocks until the dialog closes, so Dispose runs only after the user is finished
    ''' with it.
    ''' </summary>
    Private Sub ShowSettingsDialog(sender As Object, e As EventArgs) Handles BrowseButton2.Click
        Dim form As ItemGridForm = New ItemGridForm()
        form.Owner = Me
        form.ShowDialog()
        form.Dispose()
    End Sub

    Private Sub ShowReportDialog(sender As Object, e As EventArgs) Handles CloseButton.Click
        Dim form As TeacherSelectForm2 = New TeacherSelectForm2()
        form.Owner = Me
        form.ShowDialog()
        form.Dispose()
    End Sub

    Private Sub ShowConfirmDialog(sender As Object, e As EventArgs) Handles ApplyButton2.Click
        Dim form As StaffListForm = New StaffListForm()
        form.Owner = Me
        Dim result As DialogResult = form.ShowDialog()
        form.Dispose()
    End Sub

    Private Sub ShowSearchDialog(sender As Object, e As EventArgs) Handles ResetButton.Click
        Dim form As SchoolTermForm = New SchoolTermForm()
        form.Owner = Me
        Dim result As DialogResult = form.ShowDialog()
        form.Dispose()
    End Sub

    Private Sub ShowPreviewWindow(sender As Object, e As EventArgs) Handles HelpButton.Click
        Dim form As TeacherScheduleForm = New TeacherScheduleForm()
        form.Owner = Me
        ' Show returns at once, so this form is not disposed here; as an owned form it is
        ' minimized and closed together with this form.
        form.Show()
    End Sub

    Private Sub ShowAboutDialog(sender As Object, e As EventArgs) Handles CancelButton.Click
        Dim form As SchoolYearSelectForm = New SchoolYearSelectForm()
        form.Owner = Me
        Dim result As DialogResult = form.ShowDialog()
        form.Dispose()
        ' The main view is repainted only after the year dialog has closed.
        AppHost.AppForms.WindowManager.MainView.Invalidate()
    End Sub

    Private Sub OnSaveClicked(sender As Object, e As EventArgs)
    End Sub

    Private Sub OnCancelClicked(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' ReadOnlyCheckBox governs OptionsGroupBox and any other sender governs ScheduleGroupBox; for
    ''' example, unchecking OptionCheckBox5 disables every other direct child of ScheduleGroupBox.
    ''' </summary>
    Private Sub ToggleEnabledState(sender As Object, e As EventArgs) Handles OptionCheckBox5.CheckedChanged, ReadOnlyCheckBox.CheckedChanged
        Dim checkBox As CheckBox = DirectCast(sender, CheckBox)
        Dim groupBox As GroupBox = ScheduleGroupBox
        Dim ctrl As Control
        If checkBox Is ReadOnlyCheckBox Then groupBox = OptionsGroupBox
        For Each ctrl In groupBox.Controls
            ' The sender is skipped so the checkbox stays usable to turn the group back on.
            If ctrl IsNot sender Then
                ctrl.Enabled = checkBox.Checked
            End If
        Next
    End Sub

    Private Sub ResetForm(sender As Object, e As EventArgs) Handles SaveButton.Click
        RevalueTitle()
    End Sub

    Private Sub ApplyLockState(sender As Object, e As EventArgs) Handles Button1.Click
        ValidateAndSave(False)
    End Sub

    Private Sub RefreshLayout(sender As Object, e As EventArgs) Handles SelectButton.Click
        OpenSettingsDialog()
    End Sub

    Private Sub LoadTagText(sender As Object, e As EventArgs)
        Dim ctrl As Control = DirectCast(sender, Control)
        ' Tag is an Object, so it goes through NormalizeText before becoming the notes text.
        NotesTextBox.Text = ControlHelpers.NormalizeText(ctrl.Tag)
        ControlHelpers.HighlightMarkedText(NotesTextBox)
    End Sub

    Private Sub ClearText(sender As Object, e As EventArgs)
        NotesTextBox.Text = ""
    End Sub

    Private Sub ReloadData(sender As Object, e As EventArgs) Handles Button4.Click
        SaveSettings()
    End Sub

    Private Sub CommitChanges(sender As Object, e As EventArgs) Handles ThemeComboBox.SelectedIndexChanged
        FillComboItems()
    End Sub
End Class
