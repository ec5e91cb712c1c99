' Moves settings between AppContext.Configuration and the form's controls in both directions.
' LoadControls and RefreshControls copy stored values into the controls, and SaveSettings and
' SaveValues write control values back. Each save assigns every value, calls EndEdit on it, then
' persists one group through a Configuration save method on AppContext.AppDatabase.Connection and
' reports the result in a message box. Whole-number settings are stored as hundredths, so the two
' directions must scale by the same factor of 100. Both save paths do nothing when there is no
' database or RememberUser is set.
Partial Public Class OptionsForm
    Inherits Form
    Implements ChangeBroadcaster.ISubscriber

#Region " Process "

    ''' <summary>
    ''' Fills the general, profile and option controls. Theme is set as text here; the Language item
    ''' list is only rebuilt when FillComboItems is called.
    ''' </summary>
    Private Sub LoadControls()
        ' applying
        InputTextBox1.Text = AppContext.Configuration.General.Field1.ToString
        InputTextBox7.Text = AppContext.Configuration.General.Field7.ToString
        InputTextBox6.Text = AppContext.Configuration.Profile.Field6.ToString
        InputTextBox5.Text = AppContext.Configuration.Profile.Field5.ToString
        InputTextBox4.Text = AppContext.Configuration.Profile.Field4.ToString
        InputTextBox3.Text = AppContext.Configuration.Profile.Field3.ToString
        ThemeComboBox.Text = AppContext.Configuration.Profile.Theme.ToString
        LanguageComboBox.Text = AppContext.Configuration.Profile.Language.ToString
        InputTextBox2.Text = AppContext.Configuration.Profile.Field2.ToString

        ' Exactly one radio button is set from UseSecond, so the stored choice is mapped to one of
        ' the two buttons.
        EnableCheckBox2.Checked = AppContext.Configuration.Options.Enabled.Value
        If AppContext.Configuration.Options.UseSecond.Value Then
            SecondRadioButton.Checked = True
        Else
            FirstRadioButton.Checked = True
        End If
        ' Stored integers are hundredths, so a stored Timeout of 250 shows as 2.5; SaveValues
        ' multiplies by 100 to reverse this.
        TimeoutNumericEdit.Value = AppContext.Configuration.Options.Timeout.Value / 100.0#

        OptionCheckBox1.Checked = AppContext.Configuration.Options.Option1.Value
        OptionCheckBox2.Checked = AppContext.Configuration.Options.Option2.Value
        RetryNumericEdit.Value = AppContext.Configuration.Options.Retry.Value / 100.0#
    End Sub
#End Region

#Region " Process "

    ''' <summary>
    ''' Writes the general and profile fields back and saves them in two steps: general first, then
    ''' profile.
    ''' </summary>
    Private Sub SaveSettings()

        ' Without a database connection there is nothing to save to, so the method returns
        ' silently with no message.
        Dim noDatabase As Boolean = (Nothing Is AppContext.AppDatabase)
        If noDatabase Then
            Exit Sub
        End If
        ' When RememberUser is set, nothing is written and no message appears, even though the
        ' controls may have been edited.
        Dim remember = AppContext.RememberUser
        If remember Then
            Exit Sub
        End If

        '//////// General info
        AppContext.Configuration.General.Field1.Value = InputTextBox1.Text
        ' Each field is assigned and then committed through its IEditable interface; a new field
        ' needs both lines. DirectCast throws if the value does not implement that interface.
        DirectCast(AppContext.Configuration.General.Field1, IEditable(Of PersistentValue(Of String))).EndEdit()
        AppContext.Configuration.General.Field7.Value = InputTextBox7.Text
        DirectCast(AppContext.Configuration.General.Field7, IEditable(Of PersistentValue(Of String))).EndEdit()
        AppContext.Configuration.Profile.Field6.Value = InputTextBox6.Text
        DirectCast(AppContext.Configuration.Profile.Field6, IEditable(Of PersistentValue(Of String))).EndEdit()
        AppContext.Configuration.Profile.Field5.Value = InputTextBox5.Text
        DirectCast(AppContext.Configuration.Profile.Field5, IEditable(Of PersistentValue(Of String))).EndEdit()
        AppContext.Configuration.Profile.Field4.Value = InputTextBox4.Text
        DirectCast(AppContext.Configuration.Profile.Field4, IEditable(Of PersistentValue(Of String))).EndEdit()
        AppContext.Configuration.Profile.Field3.Value = InputTextBox3.Text
        DirectCast(AppContext.Configuration.Profile.Field3, IEditable(Of PersistentValue(Of String))).EndEdit()
        AppContext.Configuration.Profile.Language.Value = LanguageComboBox.Text
        DirectCast(AppContext.Configuration.Profile.Language, IEditable(Of PersistentValue(Of String))).EndEdit()
        AppContext.Configuration.Profile.Field2.Value = InputTextBox2.Text
        DirectCast(AppContext.Configuration.Profile.Field2, IEditable(Of PersistentValue(Of String))).EndEdit()
        AppContext.Configuration.Profile.Theme.Value = ThemeComboBox.Text
        DirectCast(AppContext.Configuration.Profile.Theme, IEditable(Of PersistentValue(Of String))).EndEdit()

        ' IsConfigured is set in memory before saving, so it stays True even if SaveGeneral later
        ' fails.
        AppContext.Configuration.State.IsConfigured.Value = True
        DirectCast(AppContext.Configuration.State.IsConfigured, IEditable(Of PersistentValue(Of Boolean))).EndEdit()


        '//////// Save info
        Dim saved = AppContext.Configuration.SaveGeneral(AppContext.AppDatabase.Connection)

        If Not saved Then
            MsgBox(StringTable.GetString(165176), MsgBoxStyle.Critical, StringTable.GetString(95068))
        Else
            ' Only after a successful general save is the main form repainted and the success
            ' message shown.
            AppHost.AppForms.WindowManager.MainForm.Invalidate()

            MsgBox(StringTable.GetString(165380), MsgBoxStyle.Information, StringTable.GetString(165423))
        End If
        ' The profile save runs only after the general save succeeded. If it fails, the error box
        ' appears after the success box already shown.
        If Not saved Then
            Exit Sub
        End If

        Dim profileSaved = AppContext.Configuration.SaveProfile(AppContext.AppDatabase.Connection)
        If Not profileSaved Then
            MsgBox(StringTable.GetString(165176), MsgBoxStyle.Critical, StringTable.GetString(95068))
        End If
    End Sub
#End Region

#Region " Process "

    ''' <summary>
    ''' Rebuilds the Language list from the theme text. Exact text matches against three localized
    ''' strings choose the item set; any other text leaves the list empty.
    ''' </summary>
    Private Sub FillComboItems()
        LanguageComboBox.Items.Clear()
        Select Case ThemeComboBox.Text
            Case StringTable.GetString(123397)
                LanguageComboBox.Items.AddRange(AppContext.ComboItems1)
            Case StringTable.GetString(123427)
                LanguageComboBox.Items.AddRange(AppContext.ComboItems2)
            Case StringTable.GetString(123440)
                LanguageComboBox.Items.AddRange(AppContext.ComboItems3)
        End Select
    End Sub
#End Region

#Region " Click "

    ''' <summary>
    ''' Saves only the option values through SaveValues, not the general or profile fields.
    ''' </summary>
    Private Sub OnSaveClick2(ByVal sender As Object, ByVal e As EventArgs) Handles Button5.Click
        SaveValues()
    End Sub
#End Region

#Region " Process "

    ''' <summary>
    ''' Repeats the option part of LoadControls and also fills QuantityEdit. General and profile
    ''' controls are left untouched.
    ''' </summary>
    Private Sub RefreshControls()
        EnableCheckBox2.Checked = AppContext.Configuration.Options.Enabled.Value
        If AppContext.Configuration.Options.UseSecond.Value Then
            SecondRadioButton.Checked = True
        Else
            FirstRadioButton.Checked = True
        End If
        TimeoutNumericEdit.Value = AppContext.Configuration.Options.Timeout.Value / 100.0#

        OptionCheckBox1.Checked = AppContext.Configuration.Options.Option1.Value
        OptionCheckBox2.Checked = AppContext.Configuration.Options.Option2.Value
        RetryNumericEdit.Value = AppContext.Configuration.Options.Retry.Value / 100.0#

        QuantityEdit.Value = AppContext.Configuration.Options.Quantity.Value / 100.0#
    End Sub
#End Region

#Region " Process "

    ''' <summary>
    ''' Saves the options group with the same database and RememberUser guards as SaveSettings, then
    ''' calls SaveOptions.
    ''' </summary>
    Private Sub SaveValues()

        Dim noDatabase As Boolean = (Nothing Is AppContext.AppDatabase)
        If noDatabase Then
            Exit Sub
        End If
        Dim remember = AppContext.RememberUser
        If remember Then
            Exit Sub
        End If

        AppContext.Configuration.Options.Enabled.Value = EnableCheckBox2.Checked
        DirectCast(AppContext.Configuration.Options.Enabled, IEditable(Of PersistentValue(Of Boolean))).EndEdit()
        AppContext.Configuration.Options.UseSecond.Value = SecondRadioButton.Checked
        DirectCast(AppContext.Configuration.Options.UseSecond, IEditable(Of PersistentValue(Of Boolean))).EndEdit()
        ' A non-numeric edit value stores 0. Otherwise 1.25 becomes 125; CInt rounds half to even,
        ' and values outside the Integer range make it throw.
        If IsNumeric(TimeoutNumericEdit.Value) Then
            Dim timeout = CDbl(TimeoutNumericEdit.Value)
            AppContext.Configuration.Options.Timeout.Value = CInt(timeout * 100)
        Else
            AppContext.Configuration.Options.Timeout.Value = 0
        End If
        DirectCast(AppContext.Configuration.Options.Timeout, IEditable(Of PersistentValue(Of Integer))).EndEdit()
        AppContext.Configuration.Options.Option1.Value = OptionCheckBox1.Checked
        DirectCast(AppContext.Configuration.Options.Option1, IEditable(Of PersistentValue(Of Boolean))).EndEdit()
        AppContext.Configuration.Options.Option2.Value = OptionCheckBox2.Checked
        DirectCast(AppContext.Configuration.Options.Option2, IEditable(Of PersistentValue(Of Boolean))).EndEdit()
        If IsNumeric(RetryNumericEdit.Value) Then
            Dim retry = CDbl(RetryNumericEdit.Value)
            AppContext.Configuration.Options.Retry.Value = CInt(retry * 100)
        Else
            AppContext.Configuration.Options.Retry.Value = 0
        End If
        DirectCast(AppContext.Configuration.Options.Retry, IEditable(Of PersistentValue(Of Integer))).EndEdit()

        ' Quantity is scaled the same way, so RefreshControls can divide it by 100 to show it
        ' again.
        If IsNumeric(QuantityEdit.Value) Then
            Dim quantity = CDbl(QuantityEdit.Value)
            AppContext.Configuration.Options.Quantity.Value = CInt(quantity * 100)
        Else
            AppContext.Configuration.Options.Quantity.Value = 0
        End If
        DirectCast(AppContext.Configuration.Options.Quantity, IEditable(Of PersistentValue(Of Integer))).EndEdit()

        '//////// Save info
        Dim saved = AppContext.Configuration.SaveOptions(AppContext.AppDatabase.Connection)

        ' On failure the same error strings as the general save are shown. Unlike SaveSettings,
        ' success here does not repaint the main form.
        If Not saved Then
            MsgBox(StringTable.GetString(165176), MsgBoxStyle.Critical, StringTable.GetString(95068))
        Else
            MsgBox(StringTable.GetString(165454), MsgBoxStyle.Information, StringTable.GetString(165423))
        End If
    End Sub
#End Region

#Region " Click "

    ''' <summary>
    ''' Calls OpenEntryDialog with False; the enable handler below passes True.
    ''' </summary>
    Private Sub OnDisableClick(ByVal sender As Object, ByVal e As EventArgs) Handles PrintButton.Click
        OpenEntryDialog(False)
    End Sub
#End Region

#Region " Click "

    Private Sub OnEnableClick(ByVal sender As Object, ByVal e As EventArgs) Handles ExitButton.Click
        OpenEntryDialog(True)
    End Sub
#End Region

#Region " Click "

    ''' <summary>
    ''' Delegates entirely to ValidateAndSave.
    ''' </summary>
    Private Sub OnResetClick(ByVal sender As Object, ByVal e As EventArgs) Handles HelpButton2.Click
        ValidateAndSave()
    End Sub
#End Region

#Region " Process "

    ''' <summary>
    ''' Shows the employee code, or a fixed localized string when the stored code fails IsValidCode.
    ''' </summary>
    Private Sub ApplyCodeText()

        Dim code =
            AppContext.Configuration.Employee.Code.ToString
        If Not IsValidCode(code) Then
            code = StringTable.GetString(165499)
        End If
        EmployeeIdTextBox.Text = code
    End Sub

    ''' <summary>
    ''' Accepts only non-blank text of exactly three characters that IsNumeric accepts, so "042"
    ''' passes and "42" fails. IsNumeric also accepts a sign, so "-12" passes too.
    ''' </summary>
    Private Function IsValidCode(ByVal code As String) As Boolean
        Return (Not String.IsNullOrWhiteSpace(code) AndAlso
                code.Length = 3 AndAlso IsNumeric(code))
    End Function
#End Region

End Class
