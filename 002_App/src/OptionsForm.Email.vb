' A partial form that runs three settings areas, each persisted through AppContext.Configuration
' or EmailSettings. The mail area checks the port text, copies the text boxes into MailSettings
' and saves them on the application database connection. The email entry area fills EntryListBox
' from EmailSettings.EmailEntries and shows the selected entry in DetailsPanel. Its two radio
' buttons switch the entry's IsEnabled, and the _isInitialized flag mutes their handler while
' ShowEntry sets them in code. The payroll area moves PayrollSettings values to and from controls,
' calling EndEdit on each value before SavePayrollSettings. LoadProfileDetails fills a result
' group from AccessChecker.GetCurrent.
Partial Public Class OptionsForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing is saved unless the port is valid. Empty text is replaced by a table default and
    ''' accepted, and any other text must parse as a number from 1 to 65535. For example "0" or
    ''' "70000" shows an error and returns, while "25" is saved. The silent flag hides only the
    ''' success message, so a failed save is always reported.
    ''' </summary>
    Private Sub ValidateAndSave(Optional ByVal silent As Boolean = False)

        Dim portText As String = InputTextBox.Text

        If String.IsNullOrEmpty(portText) Then
            InputTextBox.Text = StringTable.GetString(165680)
        ElseIf Not IsNumeric(portText) Then
            MsgBox(StringTable.GetString(165685), MsgBoxStyle.Critical, StringTable.GetString(165794))
            Return
        Else
            Dim port As Integer = CInt(InputTextBox.Text)

            If (port <= 0 Or port > 65535) Then
                MsgBox(StringTable.GetString(165685), MsgBoxStyle.Critical, StringTable.GetString(165794))
                Return
            End If
        End If

        AppContext.Configuration.MailSettings.EmailAddress.Value = EmailTextBox.Text
        ' The port is parsed again from the text box, not from port, because the empty branch
        ' filled the box with the default and never set port.
        AppContext.Configuration.MailSettings.Port.Value = CInt(InputTextBox.Text)
        AppContext.Configuration.MailSettings.IsApproved.Value = ApprovedCheck.Checked
        AppContext.Configuration.MailSettings.Balance.Value = BalanceTextBox.Text
        AppContext.Configuration.MailSettings.LastName.Value = LeaveTextBox.Text
        AppContext.Configuration.MailSettings.FirstName.Value = DatabaseTextBox.Text
        AppContext.Configuration.MailSettings.CarryOver.Value = CarryOverTextBox.Text

        Dim saved As Boolean = AppContext.Configuration.SaveMailSettings(AppContext.AppDatabase.Connection)
        If Not saved Then
            MsgBox(StringTable.GetString(165833), MsgBoxStyle.Critical, StringTable.GetString(95068))
        ElseIf Not silent Then
            MsgBox(StringTable.GetString(166047), MsgBoxStyle.Information, StringTable.GetString(89231))
        End If

    End Sub

    Private Sub OpenSettingsDialog()

        ' Saves the current mail values quietly before the distribution dialog opens. If
        ' validation fails, ValidateAndSave only returns, and the dialog still opens.
        ValidateAndSave(True)

        Dim dialog = New EmailDistributionForm With {.ShouldSaveOnClose = True}

        Dim result As DialogResult = dialog.ShowDialog()
    End Sub

    Private Sub OnEntrySelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EntryListBox.SelectedIndexChanged
        If EntryListBox.SelectedItem IsNot Nothing Then
            Me.ShowEntry(EntryListBox.SelectedItem)
        Else
            DetailsPanel.Visible = False
        End If
    End Sub

    Private Sub OnFileSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExistingFileRadio.CheckedChanged, NoFileRadio.CheckedChanged

        ' ShowEntry clears _isInitialized while it sets these radios, so the handler only acts on
        ' changes the user makes.
        If Not _isInitialized Then Return

        Dim entry As EmailSettings.EmailEntry = GetSelectedEntry()

        ' CheckedChanged fires both for the button being unchecked and for the one being checked.
        ' Testing sender together with Checked makes each switch act once, on the newly checked
        ' button.
        If sender Is NoFileRadio AndAlso NoFileRadio.Checked Then
            If entry IsNot Nothing Then
                entry.IsEnabled = False

                Me.RefreshProfiles()
                Me.ShowEntry(entry)
            End If
        ElseIf sender Is ExistingFileRadio AndAlso ExistingFileRadio.Checked Then
            If entry IsNot Nothing Then
                entry.IsEnabled = True
                ' Enabling the entry copies its email template. RefreshProfiles then saves the
                ' config, and ShowEntry redraws the entry from the updated file state.
                EmailSettings.CopyEmailTemplate(entry)

                Me.RefreshProfiles()
                Me.ShowEntry(entry)
            End If
        Else
            Return
        End If

    End Sub

    Private Function GetSelectedEntry() As EmailSettings.EmailEntry
        ' Returns Nothing when nothing is selected or the item is not an EmailEntry, and callers
        ' check for that.
        Return TryCast(EntryListBox.SelectedItem, EmailSettings.EmailEntry)
    End Function


    Private Sub OnRefreshClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.RefreshProfiles()
    End Sub

    Private Sub OnOpenFileClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelButton3.Click
        Me.OpenContainingFolder()
    End Sub

    Private Sub LoadEntries()

        EntryListBox.Items.Clear()

        If EmailSettings.EmailEntries Is Nothing Then Return

        ' The entries are read as DictionaryEntry pairs, and only the values go into the list.
        For Each item As DictionaryEntry In EmailSettings.EmailEntries
            EntryListBox.Items.Add(item.Value)
        Next
    End Sub

    Private Sub ShowEntry(ByVal item As Object)

        If item Is Nothing OrElse Not TypeOf item Is EmailSettings.EmailEntry Then
            DetailsPanel.Visible = False
            Return
        End If

        Dim entry = DirectCast(item, EmailSettings.EmailEntry)
        DetailsPanel.Visible = True

        NotFoundLabel.Visible = False

        DescriptionLabel2.Text = StringTable.GetString(166098) & EmailSettings.GetEmailTypeText(entry.EmailType)

        ' There are three states: enabled with no output file, enabled with the output file
        ' present, and disabled.
        If entry.IsEnabled AndAlso Not IO.File.Exists(entry.OutputPath) Then

            ' The radio is set to False with the flag off, then to True with the flag on. This
            ' forces a CheckedChanged event even if the radio was already checked, and the handler
            ' sees it. Trace: an enabled entry whose output file is missing is set to IsEnabled
            ' False and saved, and ShowEntry is called again and takes the disabled branch.
            _isInitialized = False
            NoFileRadio.Checked = False
            _isInitialized = True
            NoFileRadio.Checked = True

        ElseIf entry.IsEnabled AndAlso IO.File.Exists(entry.OutputPath) Then

            ' The flag stays off for the whole branch so the radio change here is ignored. It is
            ' set back on at the end of the method.
            _isInitialized = False
            ExistingFileRadio.Checked = True
            FilePathTextBox.Text = entry.OutputPath
            FilePanel.Visible = True

        Else

            _isInitialized = False
            ' The not-found label is shown only for a disabled entry whose source file is missing.
            NotFoundLabel.Visible = Not System.IO.File.Exists(entry.SourcePath)
            NoFileRadio.Checked = True
            FilePathTextBox.Text = ""
            FilePanel.Visible = False

        End If

        _isInitialized = True
    End Sub


    ''' <summary>
    ''' Refreshing only saves the email configuration. The callers redraw the entry themselves.
    ''' </summary>
    Private Sub RefreshProfiles()

        EmailSettings.SaveEmailConfig()

    End Sub

    Private Sub OpenContainingFolder()

        Dim entry As EmailSettings.EmailEntry = GetSelectedEntry()

        ' Only an enabled entry with an existing output file opens a folder. Any exception from
        ' FileInfo or Process.Start is caught and ignored, so the click then does nothing.
        If entry Is Nothing OrElse Not entry.IsEnabled Then Return

        Try
            Dim file = New IO.FileInfo(entry.OutputPath)

            If Not file.Exists Then Return

            Dim folderProcess = Process.Start(StringTable.GetString(166131), file.DirectoryName)

        Catch ex As Exception
        End Try
    End Sub

    Private Sub OnSaveClicked2(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.SaveControlsToSettings()
    End Sub

    Private Sub LoadSettingsIntoControls()

        ' A stored frequency that matches no case leaves all four radios as they were.
        Select Case AppContext.Configuration.PayrollSettings.PayPeriodFrequency.Value
            Case DataExporter.PayPeriodFrequencyEnum.Weekly
                RadioButton2.Checked = True
            Case DataExporter.PayPeriodFrequencyEnum.SemiMonthly
                RadioButton1.Checked = True
            Case DataExporter.PayPeriodFrequencyEnum.BiWeekly
                BiWeeklyRadio.Checked = True
            Case DataExporter.PayPeriodFrequencyEnum.Monthly
                ModeRadio.Checked = True
        End Select

        CheckBox6.Checked = AppContext.Configuration.PayrollSettings.Option6.Value
        CheckBox4.Checked = AppContext.Configuration.PayrollSettings.Option4.Value
        AllowOvertimeCheckBox.Checked = AppContext.Configuration.PayrollSettings.AllowOvertime.Value
        CheckBox2.Checked = AppContext.Configuration.PayrollSettings.Option2.Value

        ' The percentage is stored as an integer 100 times the shown value. For example, a stored
        ' 1250 shows as 12.5, and SaveControlsToSettings reverses this.
        DirectCast(PercentageNumericEdit, C1.Win.C1Input.C1TextBox).Value = AppContext.Configuration.PayrollSettings.Percentage.Value / 100.0

    End Sub

    Private Sub SaveControlsToSettings()

        ' Both exits return without saving and without any message.
        If AppContext.AppDatabase Is Nothing Then Return

        If AppContext.RememberUser Then Return

        ' Select Case True takes the first checked radio in this order. If none is checked,
        ' PayPeriodFrequency keeps its old value.
        Select Case True
            Case RadioButton2.Checked
                AppContext.Configuration.PayrollSettings.PayPeriodFrequency.Value = DataExporter.PayPeriodFrequencyEnum.Weekly
                ' EndEdit is called through the IEditable cast right after each value is assigned,
                ' and all of this happens before SavePayrollSettings writes them.
                DirectCast(AppContext.Configuration.PayrollSettings.PayPeriodFrequency, IEditable(Of PersistentValue(Of DataExporter.PayPeriodFrequencyEnum))).EndEdit()
            Case BiWeeklyRadio.Checked
                AppContext.Configuration.PayrollSettings.PayPeriodFrequency.Value = DataExporter.PayPeriodFrequencyEnum.BiWeekly
                DirectCast(AppContext.Configuration.PayrollSettings.PayPeriodFrequency, IEditable(Of PersistentValue(Of DataExporter.PayPeriodFrequencyEnum))).EndEdit()
            Case RadioButton1.Checked
                AppContext.Configuration.PayrollSettings.PayPeriodFrequency.Value = DataExporter.PayPeriodFrequencyEnum.SemiMonthly
                DirectCast(AppContext.Configuration.PayrollSettings.PayPeriodFrequency, IEditable(Of PersistentValue(Of DataExporter.PayPeriodFrequencyEnum))).EndEdit()
            Case ModeRadio.Checked
                AppContext.Configuration.PayrollSettings.PayPeriodFrequency.Value = DataExporter.PayPeriodFrequencyEnum.Monthly
                DirectCast(AppContext.Configuration.PayrollSettings.PayPeriodFrequency, IEditable(Of PersistentValue(Of DataExporter.PayPeriodFrequencyEnum))).EndEdit()
        End Select

        AppContext.Configuration.PayrollSettings.Option6.Value = CheckBox6.Checked
        DirectCast(AppContext.Configuration.PayrollSettings.Option6, IEditable(Of PersistentValue(Of Boolean))).EndEdit()

        AppContext.Configuration.PayrollSettings.Option4.Value = CheckBox4.Checked
        DirectCast(AppContext.Configuration.PayrollSettings.Option4, IEditable(Of PersistentValue(Of Boolean))).EndEdit()

        AppContext.Configuration.PayrollSettings.AllowOvertime.Value = AllowOvertimeCheckBox.Checked
        DirectCast(AppContext.Configuration.PayrollSettings.AllowOvertime, IEditable(Of PersistentValue(Of Boolean))).EndEdit()

        AppContext.Configuration.PayrollSettings.Option2.Value = CheckBox2.Checked
        DirectCast(AppContext.Configuration.PayrollSettings.Option2, IEditable(Of PersistentValue(Of Boolean))).EndEdit()

        ' An empty or non-numeric value stores 0. Otherwise 12.5 becomes CInt(1250.0), which is
        ' 1250, and CInt rounds any fraction that remains.
        If IsNumeric(DirectCast(PercentageNumericEdit, C1.Win.C1Input.C1TextBox).Value) Then
            Dim percentage As Double = CDbl(DirectCast(PercentageNumericEdit, C1.Win.C1Input.C1TextBox).Value)
            AppContext.Configuration.PayrollSettings.Percentage.Value = CInt(percentage * 100.0)
        Else
            AppContext.Configuration.PayrollSettings.Percentage.Value = 0
        End If

        DirectCast(AppContext.Configuration.PayrollSettings.Percentage, IEditable(Of PersistentValue(Of Integer))).EndEdit()

        Dim saved As Boolean = AppContext.Configuration.SavePayrollSettings(AppContext.AppDatabase.Connection)

        If Not saved Then
            Dim errorResult As MsgBoxResult = MsgBox(StringTable.GetString(165176), MsgBoxStyle.Critical, StringTable.GetString(95068))
        Else
            Dim okResult As MsgBoxResult = MsgBox(StringTable.GetString(166156), MsgBoxStyle.Information, StringTable.GetString(165423))
        End If

    End Sub

    Private Sub LoadProfileDetails()

        ' _currentPage is kept on the form. When it is Nothing, the result group is hidden and an
        ' error is shown instead of field values.
        _currentPage = AccessChecker.GetCurrent(AppContext.AppDatabase.Connection)

        If _currentPage Is Nothing Then
            ResultGroupBox.Visible = False
            Dim result As MsgBoxResult = MsgBox(StringTable.GetString(166211), MsgBoxStyle.Critical, StringTable.GetString(166399))
        Else
            ResultGroupBox.Visible = True

            ResultNameTextBox.Text = _currentPage.LastName
            PortTextBox.Text = _currentPage.FirstName
            NotesTextBox2.Text = ""

        End If
    End Sub

End Class
