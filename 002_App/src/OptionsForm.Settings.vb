' Moves values between this options form's controls and AppContext.Configuration, and writes them
' to storage through AppContext.AppDatabase.Connection. The load and restore methods copy stored
' values into the controls. The save methods copy control state back, then call SaveEmployee,
' SaveAttendance or SaveSettings and report the result in a message box. Attendance and settings
' saves do nothing when there is no database or RememberUser is True. Hours values are scaled by
' 10000 between storage and their numeric editors.
Imports C1.Win.C1Input

Partial Public Class OptionsForm
    Inherits Form
    Implements ChangeBroadcaster.ISubscriber

    ''' <summary>
    ''' Checks the text in EmployeeIdTextBox with IsValidCode before anything changes. On failure it
    ''' shows an error and leaves the configuration untouched. Otherwise it writes the code into the
    ''' current row, saves it and reports success or failure in a message box.
    ''' </summary>
    Private Sub ValidateAndSave()

        Dim isRowExist As String = Me.EmployeeIdTextBox.Text
        If Not IsValidCode(isRowExist) Then
            MsgBox(StringTable.GetString(165506), MsgBoxStyle.Critical, "")
            Exit Sub
        End If

        ' The value is assigned only after validation passes, so an invalid entry never reaches
        ' CurrentRow.
        AppContext.Configuration.CurrentRow.EmployeeCode.Value = isRowExist

        Dim isSaved As Boolean = AppContext.Configuration.SaveEmployee(AppContext.AppDatabase.Connection)
        If Not isSaved Then
            MsgBox(StringTable.GetString(165176), MsgBoxStyle.Critical, StringTable.GetString(95068))
            Exit Sub
        Else
            MsgBox(StringTable.GetString(165541), MsgBoxStyle.Information, StringTable.GetString(165423))
        End If

    End Sub

    ''' <summary>
    ''' The Using block disposes the dialog once ShowDialog returns, so each call builds and shows a
    ''' fresh dialog.
    ''' </summary>
    Private Sub OpenEntryDialog(ByVal readOnlyMode As Boolean)
        Using dialog As New EntryDialog()
            dialog.ReadOnlyMode = readOnlyMode
            dialog.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Clicking SaveButton2 saves whichever attendance radio button is currently checked.
    ''' </summary>
    Private Sub OnRadioChanged(sender As Object, e As EventArgs) Handles SaveButton2.Click
        SaveAttendanceStatus()
    End Sub

    ''' <summary>
    ''' Checks the radio button that matches the stored attendance status. A value outside the four
    ''' listed cases leaves every radio button as it was.
    ''' </summary>
    Private Sub RestoreAttendanceStatus()
        Select Case AppContext.Configuration.Attendance.Status.Value
            Case AttendanceStatus.AttendanceStatusEnum.Present
                Me.PresentRadio.Checked = True
            Case AttendanceStatus.AttendanceStatusEnum.Late
                Me.LateRadio.Checked = True
            Case AttendanceStatus.AttendanceStatusEnum.Absent
                Me.AbsentRadio.Checked = True
            Case AttendanceStatus.AttendanceStatusEnum.Excused
                Me.ExcusedRadio.Checked = True
        End Select
    End Sub

    Private Sub SaveAttendanceStatus()

        ' Both guards return without any message, so the click has no visible effect when there is
        ' no database or RememberUser is True.
        If AppContext.AppDatabase Is Nothing Then Exit Sub
        If AppContext.RememberUser = True Then Exit Sub

        ' Each comparison below reduces to that radio button's own Checked value. The first
        ' checked button in the order Present, Late, Absent, Excused decides the status. If none
        ' is checked, the stored status is kept but is still committed and saved.
        Dim isChecked As Boolean = True

        If isChecked = Me.PresentRadio.Checked Then
            AppContext.Configuration.Attendance.Status.Value = AttendanceStatus.AttendanceStatusEnum.Present
        ElseIf isChecked = Me.LateRadio.Checked Then
            AppContext.Configuration.Attendance.Status.Value = AttendanceStatus.AttendanceStatusEnum.Late
        ElseIf isChecked = Me.AbsentRadio.Checked Then
            AppContext.Configuration.Attendance.Status.Value = AttendanceStatus.AttendanceStatusEnum.Absent
        ElseIf isChecked = Me.ExcusedRadio.Checked Then
            AppContext.Configuration.Attendance.Status.Value = AttendanceStatus.AttendanceStatusEnum.Excused
        End If

        ' EndEdit is called through the IEditable interface to commit the pending status change
        ' before SaveAttendance writes it.
        CType(AppContext.Configuration.Attendance.Status, IEditable(Of PersistentValue(Of AttendanceStatus.AttendanceStatusEnum))).EndEdit()

        Dim isSuccess As Boolean = AppContext.Configuration.SaveAttendance(AppContext.AppDatabase.Connection)
        If Not isSuccess Then
            MsgBox(StringTable.GetString(165176), MsgBoxStyle.Critical, StringTable.GetString(95068))
        Else
            MsgBox(StringTable.GetString(165578), MsgBoxStyle.Information, StringTable.GetString(165423))
        End If

    End Sub

    Private Sub OnSaveClick(sender As Object, e As EventArgs) Handles Button6.Click
        SaveSettingsValues()
    End Sub

    ''' <summary>
    ''' Copies the primary and secondary settings groups into their controls, pairing each field
    ''' with the same control that SaveSettingsValues reads back.
    ''' </summary>
    Private Sub LoadSettingsFields()
        OptionCheckBox5.Checked = AppContext.Configuration.Settings.Primary.Active.Value
        InputTextBox8.Text = AppContext.Configuration.Settings.Primary.Name.Value
        ' Stored hours are divided by 10000 for display, so a stored 15000 appears as 1.5.
        PortNumericEdit.Value = AppContext.Configuration.Settings.Primary.Hours.Value / 10000
        OptionCheckBox6.Checked = AppContext.Configuration.Settings.Primary.FlagOne.Value
        OptionCheckBox7.Checked = AppContext.Configuration.Settings.Primary.FlagTwo.Value
        OptionCheckBox8.Checked = AppContext.Configuration.Settings.Primary.FlagThree.Value
        OptionCheckBox4.Checked = AppContext.Configuration.Settings.Primary.FlagFour.Value
        OptionCheckBox3.Checked = AppContext.Configuration.Settings.Primary.FlagFive.Value
        DebugCheckBox.Checked = AppContext.Configuration.Settings.Primary.FlagSix.Value

        ReadOnlyCheckBox.Checked = AppContext.Configuration.Settings.Secondary.Active.Value
        NameTextBox.Text = AppContext.Configuration.Settings.Secondary.Name.Value
        SecondaryHoursEdit.Value = AppContext.Configuration.Settings.Secondary.Hours.Value / 10000
        AutoSaveCheckBox.Checked = AppContext.Configuration.Settings.Secondary.FlagOne.Value
        EnableCheckBox.Checked = AppContext.Configuration.Settings.Secondary.FlagTwo.Value
        SecondaryFlagThreeCheck.Checked = AppContext.Configuration.Settings.Secondary.FlagThree.Value
        PreviewCheckBox.Checked = AppContext.Configuration.Settings.Secondary.FlagFour.Value
        LogCheckBox.Checked = AppContext.Configuration.Settings.Secondary.FlagFive.Value
        CompactModeCheckBox.Checked = AppContext.Configuration.Settings.Secondary.FlagSix.Value
    End Sub

    Private Sub SaveSettingsValues()

        Dim success As Boolean

        ' These are the same silent guards as in SaveAttendanceStatus.
        If AppContext.AppDatabase Is Nothing Then Exit Sub
        If AppContext.RememberUser = True Then Exit Sub

        Dim selectedRate As Decimal

        AppContext.Configuration.Settings.Primary.Active.Value = OptionCheckBox5.Checked
        AppContext.Configuration.Settings.Primary.Name.Value = InputTextBox8.Text

        ' A non-numeric editor value skips this assignment and keeps the previous stored hours,
        ' while the other fields are still saved.
        If IsNumeric(PortNumericEdit.Value) Then
            ' This reverses the load scaling, so 1.5 becomes 15000. CInt rounds any remaining
            ' fraction to the nearest integer, with halves going to even, so 1.23456 gives 12345.6
            ' and stores 12346.
            selectedRate = CDec(PortNumericEdit.Value) * 10000
            AppContext.Configuration.Settings.Primary.Hours.Value = CInt(selectedRate)
        End If

        AppContext.Configuration.Settings.Primary.FlagOne.Value = OptionCheckBox6.Checked
        AppContext.Configuration.Settings.Primary.FlagTwo.Value = OptionCheckBox7.Checked
        AppContext.Configuration.Settings.Primary.FlagThree.Value = OptionCheckBox8.Checked
        AppContext.Configuration.Settings.Primary.FlagFour.Value = OptionCheckBox4.Checked
        AppContext.Configuration.Settings.Primary.FlagFive.Value = OptionCheckBox3.Checked
        AppContext.Configuration.Settings.Primary.FlagSix.Value = DebugCheckBox.Checked


        AppContext.Configuration.Settings.Secondary.Active.Value = ReadOnlyCheckBox.Checked
        AppContext.Configuration.Settings.Secondary.Name.Value = NameTextBox.Text

        If IsNumeric(SecondaryHoursEdit.Value) Then
            selectedRate = CDec(SecondaryHoursEdit.Value) * 10000
            AppContext.Configuration.Settings.Secondary.Hours.Value = CInt(selectedRate)
        End If

        AppContext.Configuration.Settings.Secondary.FlagOne.Value = AutoSaveCheckBox.Checked
        AppContext.Configuration.Settings.Secondary.FlagTwo.Value = EnableCheckBox.Checked
        AppContext.Configuration.Settings.Secondary.FlagThree.Value = SecondaryFlagThreeCheck.Checked
        AppContext.Configuration.Settings.Secondary.FlagFour.Value = PreviewCheckBox.Checked
        AppContext.Configuration.Settings.Secondary.FlagFive.Value = LogCheckBox.Checked
        AppContext.Configuration.Settings.Secondary.FlagSix.Value = CompactModeCheckBox.Checked

        ' Every field of both groups is assigned before this single save call. A failed save
        ' therefore leaves the in-memory configuration already changed.
        success = AppContext.Configuration.SaveSettings(AppContext.AppDatabase.Connection)
        If Not success Then
            MsgBox(StringTable.GetString(165176), MsgBoxStyle.Critical, StringTable.GetString(95068))
        Else
            MsgBox(StringTable.GetString(165641), MsgBoxStyle.Information, StringTable.GetString(165423))
        End If

    End Sub

    ''' <summary>
    ''' Fills the detail controls for display. Most values are shown through ToString, while
    ''' Approved is read as a Boolean to set the check box.
    ''' </summary>
    Private Sub ShowReportDetails()

        EmailTextBox.Text = AppContext.Configuration.Details.Email.ToString
        InputTextBox.Text = AppContext.Configuration.Details.InputValue.ToString
        ApprovedCheck.Checked = AppContext.Configuration.Details.Approved.Value
        BalanceTextBox.Text = AppContext.Configuration.Details.Balance.ToString
        LeaveTextBox.Text = AppContext.Configuration.Details.Leave.ToString
        DatabaseTextBox.Text = AppContext.Configuration.Details.DatabaseName.ToString
        CarryOverTextBox.Text = AppContext.Configuration.Details.CarryOver.ToString

    End Sub

End Class
