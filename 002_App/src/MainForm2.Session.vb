' Runs the session side of the MDI main window: it opens a database file, puts back the previous
' database and user when an import does not succeed, and enables toolbars, menus and buttons from
' the current user, database and access rights. On first show, the Shown handler checks the
' license status, loads the recent-file list, opens the most recent file if it passes validation,
' then refreshes permissions, subscribes to change broadcasts and initializes the session. A
' floating content panel is centered and shown unless a saved per-form setting says otherwise, and
' it moves to the front or back as focus and child windows change. Click handlers forward to
' single actions, and closing the form removes its registered handlers.
Partial Public Class MainForm2
    Inherits System.Windows.Forms.Form
    Implements Dialogs.IRefreshable, ChangeBroadcaster.ISubscriber

    ''' <summary>
    ''' Each click handler below forwards to one action method; the Handles clause, not the method
    ''' name, decides which control triggers it, so check the Handles list before renaming or moving
    ''' one.
    ''' </summary>
    Private Sub OnReloadMenuClick(sender As System.Object, e As System.EventArgs) Handles CloseButton.Click
        OpenDocumentWindow()
    End Sub

    Private Sub OnSaveMenuClick(sender As System.Object, e As System.EventArgs) Handles PrintButton2.Click
        OpenBlankChild()
    End Sub

    Private Sub OnPrintMenuClick(sender As System.Object, e As System.EventArgs) Handles SettingsButton.Click
        ShowChangePasswordDialog()
    End Sub

    Private Sub OnOpenChildMenuClick(sender As System.Object, e As System.EventArgs) Handles RefreshButton.Click
        OpenChildForm()
    End Sub

    Private Sub OnExportMenuClick(sender As System.Object, e As System.EventArgs) Handles OkButton.Click
        ShowAboutDialog()
    End Sub

    Private Sub OnCloseDocumentClick(sender As System.Object, e As System.EventArgs) Handles BrowseButton.Click
        OpenAuditLog()
    End Sub

    Private Sub OnSettingsMenuClick(sender As System.Object, e As System.EventArgs) Handles SaveButton2.Click
        ShowLoginDialog()
    End Sub

    ''' <summary>
    ''' Only hides the panel; the saved setting is left as it is, so CenterOverlayPanel shows it
    ''' again the next time it runs.
    ''' </summary>
    Private Sub OnHidePanelClick(sender As System.Object, e As System.EventArgs) Handles HelpButton.Click
        ContentPanel.Visible = False
    End Sub

    Private Sub CenterOverlayPanel()
        ' The saved per-form flag decides visibility: when it is True the panel stays hidden, and
        ' when it is False the panel is shown and raised above other controls.
        Dim msg = (CBool(WindowPersistence.LoadSetting(Me.Name, StringTable.GetString(142694))))
        ' The / operator yields a Double that is rounded into an Integer, then capped; for
        ' example, a width of 1000 and a panel width of 400 give 300, which is capped to 275.
        Dim xx As Integer = Me.Width / 2 - ContentPanel.Width / 2
        If xx > 275 Then xx = 275
        ' For example, a height of 600 and a panel height of 300 give 150, which is under the 200
        ' cap and is kept.
        Dim yy As Integer = Me.Height / 2 - ContentPanel.Height / 2
        If yy > 200 Then yy = 200

        ContentPanel.Left = xx
        ContentPanel.Top = yy
        ContentPanel.Visible = Not msg
        If Not msg Then
            ContentPanel.BringToFront()
        End If

    End Sub

    Private Sub ResetRememberOption()
        ' Writing False before recentering makes CenterOverlayPanel read the new value, so the
        ' panel reappears at once.
        WindowPersistence.SaveSetting(Me.Name, StringTable.GetString(142694), False)
        EnableCheckBox.Checked = False
        CenterOverlayPanel()
    End Sub

    Private Sub OpenChildForm()

        ' Without a signed-in user no child window opens, which matches UpdateControlStates
        ' disabling the toolbars in that state.
        If AppContext.HasUser = False Then
            Return
        End If

        Dim f As New TeacherListForm
        f.MdiParent = Me
        ' The child gets no teacher list from here, so it starts without a preset list.
        f.Teachers = Nothing
        f.Show()
        HideSidePanel()

    End Sub

    Private Sub OnWebsiteLinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles WebsiteLinkLabel.LinkClicked

        Dim Siite As Process = Process.Start(StringTable.GetString(142947))


    End Sub

    Private Sub LaunchExternalApp()

        ' By default the path is relative to the application folder; when ShowWarnings is set, a
        ' different string from the table replaces it.
        Dim dbb As String = My.Application.Info.DirectoryPath & StringTable.GetString(143032)

        If AppContext.ShowWarnings Then
            dbb = StringTable.GetString(143065)
        End If

        ' Any failure to start the process is shown to the user in a message.
        Try
            Dim newProc As New Process
            newProc.StartInfo.Arguments = ""
            newProc.StartInfo.FileName = dbb
            newProc.StartInfo.WindowStyle = ProcessWindowStyle.Maximized
            Dim kx As Boolean = newProc.Start
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    Private Sub ShowReportForm()
        ' The flag is cleared on the shared default instance before it is shown, so the splash
        ' form starts in its uninitialized state.
        LicenseSplashForm.IsInitialized = False
        LicenseSplashForm.Show()
    End Sub

    Private Sub OnBackupDatabaseClick(sender As Object, e As EventArgs) Handles HelpTopicsMenuItem.Click
        Dim dlg As New SaveFileDialog
        If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
        ' The chosen path is stored on the database object before the loader runs, so the loader
        ' can read it through DatabaseLocation.
        AppContext.AppDatabase.BackupPath = dlg.FileName
        Dim f As New LoaderForm
        f.DatabaseLocation = AppContext.AppDatabase
        f._selectedText = dlg.FileName
        ' The dialog is modal, so the outcome flags below are read only after the loader has
        ' finished.
        f.ShowDialog(Me)
        f.DatabaseLocation = Nothing ' the closed window no longer follows the file's progress
        If f._hasFailed Then MsgBox(f._lastError.Message, MsgBoxStyle.Critical)
    End Sub

    Private Sub ShowAboutDialog2()

        Dim ff As New LicenseSplashForm
        ff.Show(Me)


    End Sub

    Private Sub OpenHelpFile()
        Dim Siite As Process = Process.Start(StringTable.GetString(143184))


    End Sub

    ''' <summary>
    ''' Walks the control tree depth first and registers every String Tag as that control's help
    ''' text; controls with other Tag types are skipped, but their children are still visited.
    ''' </summary>
    Private Sub SetHelpStringsRecursive(ctl As Control)
        If ctl Is Nothing Then
            Return
        End If

        If ctl.Tag IsNot Nothing AndAlso TypeOf ctl.Tag Is String Then
            HelpProvider.SetHelpString(ctl, CStr(ctl.Tag))
        End If

        For Each child As Control In ctl.Controls
            SetHelpStringsRecursive(child)
        Next
    End Sub

    Public Sub RefreshPermissions() Implements ChangeBroadcaster.ISubscriber.RefreshPermissions


        ' Remembering the user turns this item off; UpdateControlStates may later set it again
        ' from canUse.
        Me.CopyMenuItem2.Enabled = Not AppContext.RememberUser
        Dim canEdit As Boolean
        ' View rights gate the first five commands and Edit rights gate the rest; SaveButton2,
        ' OkButton and CancelButton copy the state of the command before them rather than querying
        ' rights again.
        Dim canView As Boolean = AccessChecker.HasAccess(AppContext.CurrentUser3, AccessChecker.AccessRight.View)
        HelpCommand2.Enabled = canView
        SearchCommand2.Enabled = canView
        PrintCommand.Enabled = canView
        HelpCommand.Enabled = canView
        ExitCommand.Enabled = canView

        canEdit = AccessChecker.HasAccess(AppContext.CurrentUser3, AccessChecker.AccessRight.Edit)
        ReportCommand.Enabled = canEdit
        SaveButton2.Enabled = ReportCommand.Enabled
        EditCommand.Enabled = canEdit
        ViewCommand.Enabled = canEdit
        ToolsCommand.Enabled = canEdit
        OkButton.Enabled = ToolsCommand.Enabled

        OpenMenuItem2.Enabled = canEdit

        CancelButton.Enabled = OpenMenuItem2.Enabled

    End Sub


    Private Sub SwitchDatabase(fileName As String)

        Dim result As String
        ' The database and user are captured before the import so that every branch other than
        ' success can put them back.
        Dim oldDatabase As AppStartup = AppContext.AppDatabase
        Dim oldUser As AccessChecker = AppContext.CurrentUser3
        result = AppUtilities.ImportFile(fileName)
        Dim showSourceForm As Boolean
        Dim createNew As Boolean = False
        showSourceForm = False
        Dim answer As MsgBoxResult
        Dim sourceForm As DatabaseSourceForm

        ' An empty result means success: removing the file and then inserting it at index 0 moves
        ' it to the top of the recent list without creating a duplicate, and the list is then
        ' redrawn and saved.
        If result.Length = 0 Then
            AppContext.IsConnected = True
            Me.Text = ""
            If AppContext.Configuration IsNot Nothing Then
                Me.Text = AppContext.Configuration.Owner.Name.ToString() & StringTable.GetString(46713) & AppContext.Configuration.Profile.Version.ToString()
            End If
            AppContext.RecentFiles.Remove(fileName)
            AppContext.RecentFiles.Insert(0, fileName)
            RefreshRecentFiles()
            AppStartup.SaveRecentFiles(AppContext.RecentFiles)
            createNew = False
            showSourceForm = False
        ElseIf result = StringTable.GetString(82687) Then
            MsgBox(StringTable.GetString(143235) & fileName, MsgBoxStyle.Critical, StringTable.GetString(143298))
            AppContext.RecentFiles.Remove(fileName)
            RefreshRecentFiles()
            AppStartup.SaveRecentFiles(AppContext.RecentFiles)
            If AppContext.AppDatabase Is Nothing Then
                showSourceForm = True
            End If
            AppContext.AppDatabase = oldDatabase
            AppContext.CurrentUser3 = oldUser
        ElseIf result = StringTable.GetString(82644) Then
            answer = MsgBox(StringTable.GetString(143327), MsgBoxStyle.YesNo, StringTable.GetString(143467))
            If answer = MsgBoxResult.Yes Then
                createNew = True
                showSourceForm = True
            End If
            AppContext.AppDatabase = oldDatabase
            AppContext.CurrentUser3 = oldUser
        ElseIf result = StringTable.GetString(82948) Then
            createNew = False
            showSourceForm = False
            AppContext.AppDatabase = oldDatabase
            AppContext.CurrentUser3 = oldUser
        Else
            MsgBox(StringTable.GetString(143510) & result, MsgBoxStyle.Critical, fileName)
            AppContext.AppDatabase = oldDatabase
            AppContext.CurrentUser3 = oldUser
        End If

        ' Both flags are recomputed from whatever database and user remain after the branch above,
        ' whether new or restored.
        AppContext.HasDatabase = AppContext.AppDatabase IsNot Nothing
        AppContext.HasUser = AppContext.CurrentUser3 IsNot Nothing

        ' The source form is shown modally, after the flags are updated, so it sees the final
        ' session state.
        If showSourceForm Then
            sourceForm = New DatabaseSourceForm
            sourceForm.CreateNewRequested = createNew
            sourceForm.ShowDialog()
        End If
    End Sub

    Friend Sub InitializeSession()
        ' Control states are set before the broadcaster is initialized and before the title is
        ' chosen from the database.
        UpdateControlStates()
        ChangeBroadcaster.Initialize()

        If AppContext.AppDatabase Is Nothing Then
            Me.Text = StringTable.GetString(143670)
        Else
            Me.Text = AppContext.AppDatabase.Title
            StatusBar.Invalidate()
            ' For an opened database whose configuration is not yet complete, the panel is forced
            ' visible and an information message follows.
            If AppContext.Configuration IsNot Nothing AndAlso Not AppContext.Configuration.State.IsConfigured.Value Then
                ContentPanel.Visible = True
                MsgBox(StringTable.GetString(143697), MsgBoxStyle.Information, StringTable.GetString(143971))
            End If
        End If
    End Sub

    Private Sub UpdateControlStates()
        ' Most commands need a user, a database and a loaded Codes object together; PrintMenuItem
        ' skips the Codes check, and some items depend on HasDatabase alone.
        Dim canUse As Boolean = AppContext.HasUser AndAlso AppContext.AppDatabase IsNot Nothing AndAlso AppContext.Codes IsNot Nothing

        MainToolBar.Enabled = AppContext.HasUser
        SecondToolBar.Enabled = AppContext.HasUser
        ThirdToolBar.Enabled = AppContext.HasUser

        If AppContext.HasUser Then
            ShowSidePanel()
        Else
            HideSidePanel()
        End If

        CopyMenuItem2.Enabled = canUse
        ExitMenuItem.Enabled = AppContext.HasDatabase
        ImportMenuItem.Enabled = canUse
        ExportMenuItem.Enabled = canUse
        IndexMenuItem.Enabled = AppContext.HasUser
        SettingsMenuItem.Enabled = canUse
        SmallIconsMenuItem.Enabled = canUse
        LargeIconsMenuItem.Enabled = canUse
        NewMenuItem2.Enabled = canUse
        SaveButton.Enabled = canUse
        PrintMenuItem.Enabled = AppContext.HasUser AndAlso AppContext.AppDatabase IsNot Nothing
        HelpTopicsMenuItem.Enabled = AppContext.HasDatabase
        RefreshButton.Enabled = canUse
        BrowseButton.Enabled = canUse
        PrintButton2.Enabled = canUse
        CloseButton.Enabled = canUse
        SettingsButton.Enabled = canUse
    End Sub

    Private Sub OnFormClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Removing these handlers keeps the dispatcher and startup lists from calling into this
        ' closed form.
        Dispatcher.RemoveDataChangedHandler(AddressOf RefreshAllViews)
        AppStartup.RemoveRecentFilesHandler(AddressOf RefreshAndInvalidate)
        DatabaseSourceForm.UnregisterOpenWindow(Me)
        AppUtilities.ResetCurrentFile()
    End Sub

    Private Sub OnKeyDownShortcut(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' Alt+Shift+V opens the tax rates.
        If e.Alt And e.Shift And e.KeyCode = Keys.V Then
            OpenTaxRates()
        End If

    End Sub
    Friend Sub RefreshRecentFiles()

        ' The list is cleared and rebuilt in stored order, so the first drop-down item is always
        ' the most recent file.
        ToolbarDropDownButton.DropDownItems.Clear()
        For Each yd As String In AppContext.RecentFiles

            ToolbarDropDownButton.DropDownItems.Add(yd)
        Next

    End Sub
    Private Sub ResetInputFields()

        ' The form's image lists are published through AppContext so other windows can use the
        ' same images.
        AppContext.LargeImageList = LargeImages
        AppContext.SmallImageList = SmallImages
        AppContext.ToolImageList = ToolImages
        AppContext.MenuImageList = MenuImages
        AppContext.OutBarImageList = OutBarImages

        SideOutBar.SelectedIndex = 0

        StatusPanel6.Text = ""

        StatusPanel2.Text = StringTable.GetString(142600)


    End Sub

    Private Sub OnPanelVisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ' Because this handler runs on GotFocus, a visible panel is raised whenever the main form
        ' regains focus.
        If ContentPanel.Visible Then
            ContentPanel.BringToFront()
        End If
    End Sub

    Private Sub SendPanelToBack(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MdiChildActivate
        ' The panel is sent back when an MDI child activates, so it does not cover the child
        ' window.
        ContentPanel.SendToBack()
    End Sub

    Private Sub OnStartupTick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown


        If _isInitialized Then


            ' The flag is cleared first, so this startup sequence runs once even though Shown may
            ' fire again.
            _isInitialized = False

            ' When CheckForUpdate returns True, the whole startup sequence is skipped.
            Dim kz = ReportMode.CheckForUpdate()

            If Not kz Then

                ' The default of 3 applies when there is no license key; 3 is not in the accepted
                ' set below, so the application exits in that case.
                Dim status As Byte = 3
                If ReportMode.LicenseKey IsNot Nothing Then
                    status = ExpiryFormatter.GetStatus(ReportMode.LicenseKey)
                End If

                If Not (status = 1) And Not (status = 2) And Not (status = 5) Then
                    MsgBox(StringTable.GetString(144022), MsgBoxStyle.OkOnly)
                    Application.Exit()
                    Return
                End If

                If status = 4 Then
                    AppContext.TrialMode = True
                End If

                AppContext.RecentFiles = AppStartup.LoadRecentFiles()
                Dim lastFile As String = ""
                If AppContext.RecentFiles.Count > 0 Then
                    lastFile = CStr(AppContext.RecentFiles(0))
                End If

                ' The most recent file is opened only when SelectionChecker accepts it; with an
                ' empty list, lastFile stays empty.
                If SelectionChecker.IsValid(lastFile, 2) Then
                    SwitchDatabase(lastFile)
                End If

                RefreshRecentFiles()
                RefreshPermissions()
                ' Subscribing after RefreshPermissions means broadcasts only arrive once the
                ' initial rights have been applied.
                ChangeBroadcaster.Subscribe(Me)
                ' This runs after RefreshPermissions, so UpdateControlStates sets CopyMenuItem2 last at
                ' startup.
                InitializeSession()

                ' The panel is placed last, after the session title and control states are set.
                CenterOverlayPanel()
            End If

        End If


    End Sub


End Class
