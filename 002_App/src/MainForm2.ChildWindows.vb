' Partial MDI parent form that routes menu, toolbar and command clicks to child windows and
' dialogs. The child-window openers share one gate: they return unless the user is logged in, and
' they show a warning when AppContext.Codes is missing, not loaded or empty. Otherwise each opener
' creates the child with this form as MdiParent, or reuses the instance held in that form's static
' field. The dialog openers copy state from the current MainForm and AttendanceForm3 instances,
' when those exist, into the new form before showing it modally. Two menu items save a language
' choice and keep their check marks mutually exclusive, and UpdateViewModeChecks restores those
' checks from the saved setting.
Partial Public Class MainForm2
    Inherits System.Windows.Forms.Form
    Implements Dialogs.IRefreshable, ChangeBroadcaster.ISubscriber

    Friend WithEvents SaveButton2 As System.Windows.Forms.Button
    Friend WithEvents StatusLabel2 As System.Windows.Forms.Label
    Friend WithEvents TitleLabel2 As System.Windows.Forms.Label
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents PrintButton2 As System.Windows.Forms.Button
    Friend WithEvents FooterLabel As System.Windows.Forms.Label
    Private WithEvents MenuSeparator2 As ToolStripSeparator
    Private WithEvents OpenMenuItem As ToolStripMenuItem
    Friend Shadows WithEvents HelpButton As System.Windows.Forms.Button
    Friend WithEvents LogoPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents VersionLabel As System.Windows.Forms.Label
    Friend WithEvents SettingsButton As System.Windows.Forms.Button
    Private WithEvents ViewMenuItem As ToolStripMenuItem
    Friend WithEvents WebsiteLinkLabel As System.Windows.Forms.LinkLabel
    Private WithEvents SmallIconsMenuItem As ToolStripMenuItem
    Private WithEvents LargeIconsMenuItem As ToolStripMenuItem

    ''' <summary>
    ''' Selecting all text on focus lets new typing replace the previous search instead of appending
    ''' to it.
    ''' </summary>
    Private Sub OnSelectAllClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchTextBox.GotFocus
        SearchTextBox.SelectAll()
    End Sub

    ''' <summary>
    ''' Does nothing unless the user is logged in; only the key equal to StringTable string 141195
    ''' starts a search.
    ''' </summary>
    Private Sub OnInputKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles SearchTextBox.KeyPress
        Dim search As String
        If Not AppContext.IsLoggedIn Then
            Exit Sub
        End If

        If CStr(e.KeyChar) = StringTable.GetString(141195) Then
            ' The key is marked handled before the length check, so it is consumed even when the
            ' box is empty and no search runs.
            e.Handled = True

            search = SearchTextBox.Text
            If search.Length <= 0 Then
                Exit Sub
            End If

            LoadMatchingItems(search)
        End If
    End Sub

    ''' <summary>
    ''' Both CopyMenuItem2 and SaveButton only call Dialogs.ShowEmptyPrompt.
    ''' </summary>
    Private Sub OnExitClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyMenuItem2.Click, SaveButton.Click
        Dialogs.ShowEmptyPrompt()
    End Sub

    ''' <summary>
    ''' Saves Primary and checks ToolsMenuItem2 while unchecking WindowMenuItem, mirroring
    ''' OnSmallIconsClicked, so exactly one of the pair stays checked; then shows message 141198.
    ''' </summary>
    Private Sub OnLargeIconsClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolsMenuItem2.Click
        LanguageSettings.SaveLanguage(LanguageSettings.Language.Primary)
        ToolsMenuItem2.Checked = True
        WindowMenuItem.Checked = False
        MsgBox(StringTable.GetString(141198), MsgBoxStyle.Information, StringTable.GetString(141334))
    End Sub

    Private Sub OnSmallIconsClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WindowMenuItem.Click
        LanguageSettings.SaveLanguage(LanguageSettings.Language.Secondary)
        WindowMenuItem.Checked = True
        ToolsMenuItem2.Checked = False
        MsgBox(StringTable.GetString(141399), MsgBoxStyle.Information, StringTable.GetString(141549))
    End Sub

    ''' <summary>
    ''' Any saved value other than Secondary, Primary included, checks ToolsMenuItem2, so the pair
    ''' always ends with exactly one item checked.
    ''' </summary>
    Private Sub UpdateViewModeChecks()
        Dim language As LanguageSettings.Language = LanguageSettings.LoadLanguage()
        Select Case language
            Case LanguageSettings.Language.Secondary
                WindowMenuItem.Checked = True
                ToolsMenuItem2.Checked = False
            Case Else
                WindowMenuItem.Checked = False
                ToolsMenuItem2.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Five click sources share this opener; _scheduleDayIndex and _currentSchedule are copied only
    ''' when the matching instance exists, otherwise they keep the form's defaults.
    ''' </summary>
    Private Sub OnOptionsClicked(ByVal sender As Object, ByVal e As EventArgs) Handles ImportMenuItem.Click, SplitActionButton.ButtonClick, SettingsMenuItem.Click, SmallIconsMenuItem.Click, LargeIconsMenuItem.Click
        Dim f As New SchedulePrintForm
        If MainForm._defaultInstance IsNot Nothing Then f._scheduleDayIndex = MainForm._defaultInstance._activeGridIndex
        If AttendanceForm3._activeInstance IsNot Nothing Then f._currentSchedule = AttendanceForm3._activeInstance.Context
        ' Opened from SmallIconsMenuItem or LargeIconsMenuItem, _isFirstLoad is False; opened from
        ' the import item, split button or settings item it is True.
        If sender Is SmallIconsMenuItem OrElse sender Is LargeIconsMenuItem Then
            f._isFirstLoad = False
        Else
            f._isFirstLoad = True
        End If
        f.ShowDialog()
    End Sub

    Private Sub OnAboutClicked(ByVal sender As Object, ByVal e As EventArgs) Handles SearchToolButton.Click
        Dim f As New EmailDistributionForm
        f.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' MainForm's CurrentPayload takes precedence; AttendanceForm3's _currentStudent is used only
    ''' when no MainForm instance exists, and with neither present _options keeps its default.
    ''' </summary>
    Private Sub OnShowDateClicked(ByVal sender As Object, ByVal e As EventArgs) Handles ExportMenuItem.Click, NewMenuItem2.Click
        Dim f As New MonthlyReportForm
        f._defaultDate = Today
        If MainForm._defaultInstance IsNot Nothing Then
            f._options = MainForm._defaultInstance.CurrentPayload
        Else
            If AttendanceForm3._activeInstance IsNot Nothing Then f._options = AttendanceForm3._activeInstance._currentStudent
        End If
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' The three refresh variants share one order: base repaint, status bar, then
    ''' UpdateControlStates; this one adds neither a title update nor an Invalidate.
    ''' </summary>
    Friend Sub RefreshAllViews()
        MyBase.Refresh()
        StatusBar.Refresh()
        UpdateControlStates()
    End Sub

    ''' <summary>
    ''' Shadows Form.Refresh, so the title update runs for calls through IRefreshable or a MainForm2
    ''' reference, while calls through a Form reference reach only the base Refresh; the title
    ''' changes only when a database is open.
    ''' </summary>
    Public Shadows Sub Refresh() Implements Dialogs.IRefreshable.Refresh
        MyBase.Refresh()
        StatusBar.Refresh()
        If AppContext.AppDatabase IsNot Nothing Then Me.Text = AppContext.AppDatabase.Title
        UpdateControlStates()
    End Sub

    Friend Sub RefreshAndInvalidate()
        MyBase.Refresh()
        StatusBar.Refresh()
        ' Queues a further repaint after the synchronous one, before control states are updated.
        Me.Invalidate()
        UpdateControlStates()
    End Sub

    ''' <summary>
    ''' Stays silent unless the application is initialized and the user is logged in; the
    ''' child-window openers call it when the code list is unavailable.
    ''' </summary>
    Friend Sub ShowNoDocumentWarning()
        If Not AppContext.IsInitialized Then
            Exit Sub
        End If
        If Not AppContext.IsLoggedIn Then
            Exit Sub
        End If
        MsgBox(StringTable.GetString(141632), MsgBoxStyle.Critical)
    End Sub

    ''' <summary>
    ''' Reuses SchoolYearSelectForm.Instance when it is set, otherwise creates a new form; the
    ''' status bar is refreshed only after the modal dialog returns.
    ''' </summary>
    Private Sub ShowDocumentDialog()
        Dim f As SchoolYearSelectForm
        If Not AppContext.IsInitialized Then
            Exit Sub
        End If
        If Not AppContext.IsLoggedIn Then
            Exit Sub
        End If
        If SchoolYearSelectForm.Instance Is Nothing Then
            f = New SchoolYearSelectForm
            f.ShowDialog()
        Else
            SchoolYearSelectForm.Instance.ShowDialog()
        End If
        StatusBar.Refresh()
    End Sub

    ''' <summary>
    ''' Each C1Command handler maps two commands onto one opener; here fromSearch is False, so no
    ''' search text is passed along.
    ''' </summary>
    Private Sub OnOpenTextCommand(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles OpenCommand.Click, BookmarkCommand.Click
        OpenTextWindow(False)
    End Sub

    Private Sub OnOpenDocumentCommand(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles SaveCommand.Click, LockCommand.Click
        OpenDocumentWindow()
    End Sub

    Private Sub OnOpenMdiCommand(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles ExitCommand2.Click, ZoomInCommand.Click
        OpenMdiChild()
    End Sub

    ''' <summary>
    ''' With fromSearch True, a new window receives the search text through StatusText with
    ''' SecondOptionRadio2 checked, while an existing window is maximized and receives the text
    ''' through SetStatusText.
    ''' </summary>
    Private Sub OpenTextWindow(Optional ByVal fromSearch As Boolean = False)
        Dim f As ConfigurationForm
        If Not AppContext.IsLoggedIn Then
            Exit Sub
        End If

        ' OrElse short-circuits, so IsLoaded and Count are read only when Codes is not Nothing;
        ' Count must be above zero.
        If AppContext.Codes Is Nothing OrElse Not AppContext.Codes.IsLoaded OrElse Not AppContext.Codes.Count > 0 Then
            ShowNoDocumentWarning()
        Else
            If ConfigurationForm.Instance Is Nothing Then
                f = New ConfigurationForm
                f.MdiParent = Me
                If fromSearch Then
                    f.StatusText = SearchTextBox.Text
                    f.SecondOptionRadio2.Checked = True
                End If
                f.Show()
            Else
                ConfigurationForm.Instance.WindowState = FormWindowState.Maximized
                If fromSearch Then ConfigurationForm.Instance.SetStatusText(SearchTextBox.Text)
                ConfigurationForm.Instance.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other openers, this one always creates a new StudentFamilySearchForm and skips
    ''' the Codes check, with both data fields set to Nothing.
    ''' </summary>
    Private Sub OpenBlankChild()
        If Not AppContext.IsLoggedIn Then
            Exit Sub
        End If
        Dim f As New StudentFamilySearchForm
        f.MdiParent = Me
        f._originalFamilies = Nothing
        f._familyRepository = Nothing
        f.Show()
        HideSidePanel()
    End Sub

    Private Sub OpenDocumentWindow()
        Dim f As MainForm
        If Not AppContext.IsLoggedIn Then
            Exit Sub
        End If

        If AppContext.Codes Is Nothing OrElse Not AppContext.Codes.IsLoaded OrElse Not AppContext.Codes.Count > 0 Then
            ShowNoDocumentWarning()
        Else
            ' A single MainForm is tracked through _defaultInstance; an existing one is passed to
            ' ActivateForm instead of being recreated.
            If MainForm._defaultInstance Is Nothing Then
                f = New MainForm
                f.MdiParent = Me
                f.Show()
            Else
                ActivateForm(MainForm._defaultInstance)
            End If
            ' Runs for both the new and the reused window.
            HideSidePanel()
        End If
    End Sub

    Friend Sub OpenMdiChild()
        Dim f As AttendanceForm3
        If Not AppContext.IsLoggedIn Then
            Exit Sub
        End If

        If AppContext.Codes Is Nothing OrElse Not AppContext.Codes.IsLoaded OrElse Not AppContext.Codes.Count > 0 Then
            ShowNoDocumentWarning()
        Else
            If AttendanceForm3._activeInstance Is Nothing Then
                f = Nothing
                f = New AttendanceForm3
                f.MdiParent = Me
                f.Show()
                ' RegisterForm is called only for a newly created window, after it is shown.
                RegisterForm(f)
                ' HideSidePanel runs between RedrawUtils.SuspendRedraw and SetRedraw for a new
                ' window.
                RedrawUtils.SuspendRedraw(Me)
                HideSidePanel()
                RedrawUtils.SetRedraw(Me)
            Else
                ActivateForm(AttendanceForm3._activeInstance)
            End If
            ' Runs after either branch whenever an instance exists, so for a new window
            ' HideSidePanel is called a second time, outside the redraw bracket.
            If AttendanceForm3._activeInstance IsNot Nothing Then HideSidePanel()
        End If
    End Sub

End Class
