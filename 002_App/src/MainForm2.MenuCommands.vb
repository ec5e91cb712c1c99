' Partial MainForm2 code that routes menu and toolbar clicks to methods opening the application's
' child windows and modal dialogs. Most openers share the same guard order: they stop quietly
' without a connection or without enough rights for CurrentUser3 in AccessChecker, then warn
' through ShowNoDocumentWarning when AppContext.Codes is missing or empty. Single-instance windows
' are found through a static instance property; if one exists it is brought forward by
' ActivateForm, otherwise a new MDI child is created. Some of them are added to the OpenForms list
' through RegisterForm, and CloseAllAndExit walks that list. Modal dialogs are usually preceded by
' CloseChildForms, so they open with no other window besides this one.
Partial Public Class MainForm2
    Inherits Form

#Region " menus "

    Private Sub OnLoginMenuClick(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles ReportCommand.Click
        ShowLoginDialog()
    End Sub

    Private Sub OnUserAccountsMenuClick(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles MirrorCommand.Click
        OpenUserAccounts()
    End Sub

    Private Sub OnReportsMenuClick(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles EditCommand.Click
        OpenReportList()
    End Sub

    Private Sub OnAboutMenuClick(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles ToolsCommand.Click
        ShowAboutDialog()
    End Sub

    Private Sub OnChangePasswordMenuClick(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles ViewCommand.Click
        ShowChangePasswordDialog()
    End Sub

    Private Sub OnCategoryMenuClick(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles ExitCommand.Click
        OpenCategoryList()
    End Sub

    Private Sub OnAuditLogMenuClick(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles PrintCommand2.Click, RotateCommand.Click
        OpenAuditLog()
    End Sub

    Private Sub OnEditCompanyClick(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles FileCommand.Click
        EditCompanySettings()
    End Sub

    Private Sub OnInfoMenuClick(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles CropCommand.Click
        ' Using disposes the dialog after it closes, because a form shown with ShowDialog is
        ' hidden rather than disposed when it closes.
        Using oFormLogEntry As New LogEntryForm()
            oFormLogEntry.ShowDialog()
        End Using
    End Sub

    Private Sub OnCheckLicenseClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutMenuItem2.Click
        CheckLicenseStatus()
    End Sub

    Private Sub OnReadOnlyReportClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click, HelpMenuItem.Click
        ShowReadOnlyReport()
    End Sub

    Private Sub OnEditableReportClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintButton.Click, CutMenuItem.Click
        ShowEditableReport()
    End Sub

    Private Sub OnPrintReportClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewMenuItem.Click
        ShowAboutBox()
    End Sub

    Private Sub CloseAllAndExit(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles UndoCommand.Click
        ' Closing a form may remove it from OpenForms through UnregisterForm, so the loop walks a
        ' cloned copy to keep the enumeration valid.
        Dim lForms As New ArrayList
        lForms = CType(OpenForms.Clone(), ArrayList)

        For Each oForm As Form In lForms
            oForm.Close()
        Next

        ' If any entry is still in OpenForms after the close pass, the method returns without
        ' ending the process; with an empty list it falls through to End.
        For Each oForm As Form In OpenForms
            If oForm IsNot Nothing Then
                Exit Sub
            End If
        Next

        End
    End Sub

#End Region

#Region " Data forms "

    ''' <summary>
    ''' Every data-form opener below runs the same checks in the same order: connection first, then
    ''' access rights, then whether the Codes data is loaded and non-empty. Only the last check
    ''' tells the user anything; the first two exit without a message.
    ''' </summary>
    Private Sub OpenCustomerList()
        If AppContext.IsConnected = False Then
            Exit Sub
        End If
        If AccessChecker.HasAccess(AppContext.CurrentUser3, AccessRight.Write) = False Then
            Exit Sub
        End If

        If AppContext.Codes Is Nothing OrElse Not AppContext.Codes.IsLoaded OrElse Not AppContext.Codes.ItemCount > 0 Then
            ShowNoDocumentWarning()
        Else
            ' Single-instance window: the static Instance is used to reuse an open form, and a new
            ' one is registered so CloseAllAndExit can close it.
            If AttendanceForm4.Instance Is Nothing Then
                Dim oForm As New AttendanceForm4()
                oForm.MdiParent = Me
                oForm.Show()
                RegisterForm(oForm)
            Else
                ActivateForm(AttendanceForm4.Instance)
            End If
        End If

    End Sub

    ''' <summary>
    ''' No instance check here, so each call creates another AttendanceForm; the new form is not
    ''' added to OpenForms.
    ''' </summary>
    Private Sub OpenOrderEntry()
        If AppContext.IsConnected = False Then
            Exit Sub
        End If
        If AccessChecker.HasAccess(AppContext.CurrentUser3, AccessRight.Write) = False Then
            Exit Sub
        End If

        If AppContext.Codes Is Nothing OrElse Not AppContext.Codes.IsLoaded OrElse Not AppContext.Codes.ItemCount > 0 Then
            ShowNoDocumentWarning()
        Else
            ' Same pattern as OpenOrderEntry, creating a new DepositBatchForm on every call.
            Dim oForm As New AttendanceForm()
            oForm.MdiParent = Me
            oForm.Show()
            HideSidePanel()
        End If

    End Sub

    Private Sub OpenInvoiceEntry()
        If AppContext.IsConnected = False Then
            Exit Sub
        End If
        If AccessChecker.HasAccess(AppContext.CurrentUser3, AccessRight.Write) = False Then
            Exit Sub
        End If

        If AppContext.Codes Is Nothing OrElse Not AppContext.Codes.IsLoaded OrElse Not AppContext.Codes.ItemCount > 0 Then
            ShowNoDocumentWarning()
        Else
            Dim oForm As New DepositBatchForm()
            oForm.MdiParent = Me
            oForm.Show()
            HideSidePanel()
        End If

    End Sub

    ''' <summary>
    ''' Only a connection is required here; no AccessChecker test is made before the Codes check.
    ''' </summary>
    Private Sub OpenProductList()
        If AppContext.IsConnected = False Then
            Exit Sub
        End If

        If AppContext.Codes Is Nothing OrElse Not AppContext.Codes.IsLoaded OrElse Not AppContext.Codes.ItemCount > 0 Then
            ShowNoDocumentWarning()
        Else
            If AttendanceReportForm2.DefaultInstance Is Nothing Then
                Dim oForm As New AttendanceReportForm2()
                oForm.MdiParent = Me
                oForm.Show()
                RegisterForm(oForm)
            Else
                ActivateForm(AttendanceReportForm2.DefaultInstance)
            End If
            HideSidePanel()
        End If

    End Sub

    Private Sub OpenSupplierList()
        If AppContext.IsConnected = False Then
            Exit Sub
        End If
        If AccessChecker.HasAccess(AppContext.CurrentUser3, AccessRight.Write) = False Then
            Exit Sub
        End If

        If AppContext.Codes Is Nothing OrElse Not AppContext.Codes.IsLoaded OrElse Not AppContext.Codes.ItemCount > 0 Then
            ShowNoDocumentWarning()
        Else
            ' The reused-or-new PaymentListForm is not passed to RegisterForm, unlike the forms
            ' opened by OpenCustomerList and OpenProductList.
            If PaymentListForm.DefaultInstance Is Nothing Then
                Dim oForm As New PaymentListForm()
                oForm.MdiParent = Me
                oForm.Show()
            Else
                ActivateForm(PaymentListForm.DefaultInstance)
            End If
            HideSidePanel()
        End If

    End Sub

    Private Sub OpenStockLevels()
        If AppContext.IsConnected = False Then
            Exit Sub
        End If
        If AccessChecker.HasAccess(AppContext.CurrentUser3, AccessRight.Write) = False Then
            Exit Sub
        End If

        If AppContext.Codes Is Nothing OrElse Not AppContext.Codes.IsLoaded OrElse Not AppContext.Codes.ItemCount > 0 Then
            ShowNoDocumentWarning()
        Else
            If ExportForm.DefaultInstance Is Nothing Then
                Dim oForm As New ExportForm()
                oForm.MdiParent = Me
                oForm.Show()
            Else
                ActivateForm(ExportForm.DefaultInstance)
            End If
            HideSidePanel()
        End If

    End Sub

    ''' <summary>
    ''' Needs Admin rights rather than Write and does not look at Codes.
    ''' </summary>
    Private Sub OpenReportList()
        If AppContext.IsConnected = False Then
            Exit Sub
        End If
        If AccessChecker.HasAccess(AppContext.CurrentUser3, AccessRight.Admin) = False Then
            Exit Sub
        End If

        If StaffListForm.ActiveInstance Is Nothing Then
            Dim oForm As New StaffListForm()
            oForm.MdiParent = Me
            oForm.Show()
        Else
            ActivateForm(StaffListForm.ActiveInstance)
        End If

    End Sub

    Private Sub ShowAboutDialog()
        If AppContext.IsConnected = False Then
            Exit Sub
        End If
        If AccessChecker.HasAccess(AppContext.CurrentUser3, AccessRight.Admin) = False Then
            Exit Sub
        End If

        ' Passing Nothing closes every open form except this one before the modal ItemGridForm
        ' appears.
        CloseChildForms(Nothing)
        Dim oFormItemGrid As New ItemGridForm()
        oFormItemGrid.ShowDialog()

    End Sub

    Private Sub OpenUserAccounts()
        ' No connection or access check; the window is reused through the static _activeForm
        ' field.
        If TeacherSelectForm2._activeForm Is Nothing Then
            Dim oForm As New TeacherSelectForm2()
            oForm.MdiParent = Me
            oForm.Show()
        Else
            ActivateForm(TeacherSelectForm2._activeForm)
        End If
    End Sub

    Private Sub ShowChangePasswordDialog()
        If AppContext.IsConnected = False Then
            Exit Sub
        End If
        If AccessChecker.HasAccess(AppContext.CurrentUser3, AccessRight.Admin) = False Then
            Exit Sub
        End If

        ' Only checks that Codes exists; unlike the data forms it does not require IsLoaded or a
        ' positive ItemCount.
        If AppContext.Codes Is Nothing Then
            ShowNoDocumentWarning()
        Else
            CloseChildForms(Nothing)
            Dim oFormHolidays As New HolidaysForm()
            Dim ioRes As DialogResult
            ioRes = oFormHolidays.ShowDialog()
        End If

    End Sub

    Private Sub ShowLoginDialog()
        ' Child forms are closed before the mode test, so they are closed even when CurrentHost is
        ' FormMode.Edit and no dialog follows.
        If AccessChecker.HasAccess(AppContext.CurrentUser3, AccessRight.Admin) = False Then
            Exit Sub
        End If

        CloseChildForms(Nothing)

        If ChangeBroadcaster.CurrentHost <> FormMode.Edit Then
            ' SchoolTermForm opens only when neither a MainForm default instance nor an active
            ' AttendanceForm3 exists; otherwise a message is shown and the method returns.
            If MainForm._defaultInstance IsNot Nothing Then
                MsgBox(StringTable.GetString(141822), MsgBoxStyle.Exclamation, StringTable.GetString(141998))
                Exit Sub
            End If

            If AttendanceForm3._activeInstance IsNot Nothing Then
                Dim ioMsg As MsgBoxResult
                ioMsg = MsgBox(StringTable.GetString(142051), MsgBoxStyle.Exclamation, StringTable.GetString(142223))
                Exit Sub
            End If

            Dim oFormSchoolTerm As New SchoolTermForm()
            Dim ioRes As DialogResult
            ioRes = oFormSchoolTerm.ShowDialog()
        End If

    End Sub

    Private Sub ShowAdminDialog()
        If AccessChecker.HasAccess(AppContext.CurrentUser3, AccessRight.Admin) = False Then
            Exit Sub
        End If

        CloseChildForms(Nothing)
        Dim oFormOptions As New OptionsForm()
        Dim ioRes As DialogResult
        ioRes = oFormOptions.ShowDialog()

    End Sub

    Private Sub OpenCategoryList()
        If AppContext.IsConnected = False Then
            Exit Sub
        End If
        If AccessChecker.HasAccess(AppContext.CurrentUser3, AccessRight.Write) = False Then
            Exit Sub
        End If

        If TeacherAnnualPayForm.Instance Is Nothing Then
            Dim oForm As New TeacherAnnualPayForm()
            oForm.MdiParent = Me
            oForm.Show()
        Else
            ActivateForm(TeacherAnnualPayForm.Instance)
        End If

    End Sub

    Private Sub OpenAuditLog()
        If AppContext.IsConnected = False Then
            Exit Sub
        End If

        If AppContext.Codes Is Nothing Then
            ShowNoDocumentWarning()
        Else
            If TeacherScheduleForm.Instance Is Nothing Then
                Dim oForm As New TeacherScheduleForm()
                oForm.MdiParent = Me
                oForm.Show()
                RegisterForm(oForm)
            Else
                ActivateForm(TeacherScheduleForm.Instance)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Requires an open session, then lets LoginForm pick a user against AppDatabase.
    ''' </summary>
    Private Sub EditCompanySettings()
        If AppContext.IsSessionOpen = False Then
            Exit Sub
        End If

        Dim oFormLogin As New LoginForm()
        oFormLogin._account = AppContext.AppDatabase
        Dim ioRes As DialogResult
        ioRes = oFormLogin.ShowDialog()

        ' If the dialog is cancelled or loads no user, the previous CurrentUser3 is kept. HasUser
        ' is then recalculated from whichever user remains.
        If oFormLogin._loadedUser IsNot Nothing Then
            AppContext.CurrentUser3 = oFormLogin._loadedUser
        End If
        AppContext.HasUser = AppContext.CurrentUser3 IsNot Nothing
        ' UpdateControlStates runs after HasUser is set, so control states follow the new user
        ' before ChangeBroadcaster is initialised.
        UpdateControlStates()
        ChangeBroadcaster.Initialize()

    End Sub

    Private Sub OpenTaxRates()
        Dim oForm As New AttendanceReportForm()
        oForm.MdiParent = Me
        oForm.Show()
    End Sub

#End Region

#Region " Windows "

    ''' <summary>
    ''' Adds a form once: the test uses reference identity (Is), so registering the same form again
    ''' leaves a single entry.
    ''' </summary>
    Friend Sub RegisterForm(ByVal ao_Form As Form)
        Dim blnFound As Boolean = False

        For Each oForm As Form In OpenForms
            If oForm Is ao_Form Then
                blnFound = True
                Exit For
            End If
        Next

        If Not blnFound Then
            OpenForms.Add(ao_Form)
        End If
    End Sub

    ''' <summary>
    ''' ArrayList.Remove ignores a form that is not in the list, so calling this twice is harmless.
    ''' </summary>
    Friend Sub UnregisterForm(ByVal ao_Form As Form)
        OpenForms.Remove(ao_Form)
    End Sub

    ''' <summary>
    ''' With Nothing, every form in Application.OpenForms except this one is closed, including
    ''' non-MDI windows. Otherwise the given form is also kept open.
    ''' </summary>
    Friend Sub CloseChildForms(Optional ByVal ao_Except As Form = Nothing)
        Dim lForms As New ArrayList

        ' Closing inside this loop would change Application.OpenForms during enumeration, so forms
        ' are collected first and closed in the second loop.
        For Each oForm As Form In Application.OpenForms
            If oForm Is Me Then
            Else
                If oForm IsNot ao_Except Then
                    lForms.Add(oForm)
                End If
            End If
        Next

        For Each oForm As Form In lForms
            oForm.Close()
        Next
    End Sub

    ''' <summary>
    ''' Show restores a hidden form before Activate brings it to the front. The window is then
    ''' maximized, so a reused window always ends up maximized.
    ''' </summary>
    Private Sub ActivateForm(ByVal ao_Form As Form)
        ao_Form.Show()
        ao_Form.Activate()
        If ao_Form.WindowState <> FormWindowState.Maximized Then
            ao_Form.WindowState = FormWindowState.Maximized
        End If
    End Sub

#End Region

#Region " Reports "

    Private Sub ShowEditableReport()
        Dim oFormSource As New DatabaseSourceForm()
        ' Both report entries open DatabaseSourceForm modally and differ only in the flag set
        ' before showing it: this one clears IsStartupPending.
        oFormSource.IsStartupPending = False
        oFormSource.ShowDialog()
    End Sub

    Private Sub ShowReadOnlyReport()
        Dim oFormSource As New DatabaseSourceForm()
        ' Sets CreateNewRequested instead of clearing IsStartupPending.
        oFormSource.CreateNewRequested = True
        Dim ioRes As DialogResult
        ioRes = oFormSource.ShowDialog()
    End Sub

    Private Sub CheckLicenseStatus()
        ' Without an AppDatabase no license lookup is made and nothing is shown.
        If AppContext.AppDatabase Is Nothing Then
            Exit Sub
        End If

        Dim strLicense As String
        strLicense = LicenseHelper.GetLicenseInfo(AppContext.AppDatabase)

        ' Text that passes IsValidText is shown after the informational prefix; anything else,
        ' including a failed lookup, gives the critical message.
        If SelectionChecker.IsValidText(strLicense, 1) Then
            MsgBox(StringTable.GetString(82243) & strLicense, MsgBoxStyle.Information, StringTable.GetString(82298))
        Else
            Dim ioMsg As MsgBoxResult
            ioMsg = MsgBox(StringTable.GetString(142272), MsgBoxStyle.Critical, StringTable.GetString(142524))
        End If

    End Sub

#End Region

End Class
