' Event handlers for the configuration form, linking option radio buttons, the PageTree list, the
' PageGrid search mode and the detail tab area. Two radio buttons switch PageTree between plain
' and advanced search. An option group sets PageTree's filter key from the chosen button's Tag. A
' selection change in PageTree shows or hides the details and enables the action buttons. Most
' handlers do nothing while _isDirty is false. _selectedPage, _lastSearchTerm and _activeControl
' carry state from one handler to the next, and any pending rename is saved through SaveRename
' before the list is filtered again or the row changes.
Partial Public Class ConfigurationForm
    Inherits System.Windows.Forms.Form
    Implements Dialogs.IDocumentHandler, ChangeBroadcaster.ISubscriber

#Region " Windows Form Designer generated code "

    Public WithEvents InfoLabel As System.Windows.Forms.Label
    Public WithEvents DetailLabel As System.Windows.Forms.Label
    Public WithEvents CaptionLabel As System.Windows.Forms.Label
    Friend WithEvents DetailsTab As System.Windows.Forms.TabPage
    Public WithEvents NoteLabel As System.Windows.Forms.Label
    Friend WithEvents HintLabel As System.Windows.Forms.Label
    Friend WithEvents ValueLabel As System.Windows.Forms.Label
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents SecondOptionRadio2 As System.Windows.Forms.RadioButton
    Friend WithEvents FirstOptionRadio2 As System.Windows.Forms.RadioButton
    Friend WithEvents ExportButton As System.Windows.Forms.Button
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents BrowseButton As System.Windows.Forms.Button
    Friend WithEvents ItemGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents RenameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ToggleButton As System.Windows.Forms.Button
#End Region

    ''' <summary>
    ''' Both buttons share this handler, and it runs for the button losing its check and for the one
    ''' gaining it. Both fonts are reset to regular first, so only the checked button ends up bold
    ''' whichever call runs last. The list is refreshed only when _isDirty is set.
    ''' </summary>
    Private Sub OnOptionCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FirstOptionRadio2.CheckedChanged, SecondOptionRadio2.CheckedChanged
        FirstOptionRadio2.Font = New System.Drawing.Font(FirstOptionRadio2.Font, System.Drawing.FontStyle.Regular)
        SecondOptionRadio2.Font = New System.Drawing.Font(SecondOptionRadio2.Font, System.Drawing.FontStyle.Regular)

        If FirstOptionRadio2.Checked Then
            FirstOptionRadio2.Font = New System.Drawing.Font(FirstOptionRadio2.Font, System.Drawing.FontStyle.Bold)
            PageTree.UseAdvancedSearch = False
            If _isDirty Then PageTree.RefreshList()

        ElseIf SecondOptionRadio2.Checked Then
            SecondOptionRadio2.Font = New System.Drawing.Font(SecondOptionRadio2.Font, System.Drawing.FontStyle.Bold)
            PageTree.UseAdvancedSearch = True
            If _isDirty Then PageTree.RefreshList()
        End If
    End Sub

    Private Sub OnCloseClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The new MainForm's MDI parent is the form containing this form's parent control, so
    ''' Me.Parent must not be Nothing here.
    ''' </summary>
    Private Sub OnNewWindowClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim newForm As New MainForm
        newForm.MdiParent = Me.Parent.FindForm
        newForm.Show()
    End Sub

    Private Sub OnSelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FifthOptionRadio.CheckedChanged
        ' Returning for an unchecked sender skips the event raised by the button losing its check,
        ' so the work below runs once per switch.
        If _isDirty = False Then Return
        If Not CType(sender, RadioButton).Checked Then Return
        Dim optionControl As Control
        For Each optionControl In OptionsGroup.Controls
            optionControl.Font = New System.Drawing.Font(optionControl.Font, System.Drawing.FontStyle.Regular)
        Next

        Dim selectedOption As Control = CType(sender, RadioButton)
        selectedOption.Font = New System.Drawing.Font(selectedOption.Font, System.Drawing.FontStyle.Bold)
        ' Recorded so that SelectNextOption and SelectPreviousOption know where to step from.
        _activeControl = selectedOption
        ' The rename is saved against the current index before FilterKey changes and the list is
        ' rebuilt, since the index may name another row afterwards.
        Me.SaveRename(PageTree.CurrentIndex)
        PageTree.FilterKey = CStr(selectedOption.Tag)
        PageTree.RefreshList()
    End Sub

    ''' <summary>
    ''' Steps forward First, Second, Third, Fourth, Fifth, then wraps back to First. If
    ''' _activeControl is none of these five, nothing is checked.
    ''' </summary>
    Public Sub SelectNextOption()
        Select Case True
            Case _activeControl Is FifthOptionRadio : FirstOptionRadio.Checked = True
            Case _activeControl Is FourthOptionRadio : FifthOptionRadio.Checked = True
            Case _activeControl Is ThirdOptionRadio : FourthOptionRadio.Checked = True
            Case _activeControl Is SecondOptionRadio : ThirdOptionRadio.Checked = True
            Case _activeControl Is FirstOptionRadio : SecondOptionRadio.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Steps the other way, so First wraps round to Fifth.
    ''' </summary>
    Public Sub SelectPreviousOption()
        Select Case True
            Case _activeControl Is FifthOptionRadio : FourthOptionRadio.Checked = True
            Case _activeControl Is FourthOptionRadio : ThirdOptionRadio.Checked = True
            Case _activeControl Is ThirdOptionRadio : SecondOptionRadio.Checked = True
            Case _activeControl Is SecondOptionRadio : FirstOptionRadio.Checked = True
            Case _activeControl Is FirstOptionRadio : FifthOptionRadio.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' The hint label and the toggle button are always shown or hidden together, following
    ''' PageGrid's advanced-search state.
    ''' </summary>
    Private Sub SyncHintVisibility() Handles PageGrid.AdvancedSearchChanged
        HintLabel.Visible = PageGrid.IsAdvancedSearch
        ToggleButton.Visible = HintLabel.Visible
    End Sub

    Private Sub OnSaveClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        Dialogs.ShowEmptyPrompt()
    End Sub

    ''' <summary>
    ''' Uses the same prompt as item activation but passes True instead of False. With no page
    ''' selected, nothing is shown.
    ''' </summary>
    Private Sub OnRecordLoaded(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton2.Click
        _selectedPage = PageTree.SelectedPage
        If Not _selectedPage Is Nothing Then Dialogs.ShowPrompt(_selectedPage, True)
    End Sub

    Private Sub DisableCurrentItem() Handles PageTree.ItemActivated
        _selectedPage = PageTree.SelectedPage
        If Not _selectedPage Is Nothing Then Dialogs.ShowPrompt(_selectedPage, False)
    End Sub

    ''' <summary>
    ''' With a page selected, the first tab is shown and the details are refilled. Otherwise the
    ''' panel and tabs are hidden and _lastSearchTerm is cleared, which turns off ReloadIfChanged.
    ''' </summary>
    Private Sub RefreshDetailPanel() Handles PageTree.SelectionChanged
        If _isDirty = False Then Return

        _selectedPage = PageTree.SelectedPage
        If Not _selectedPage Is Nothing Then
            MainTabs.SelectedIndex = 0
            MainTabs.Visible = True
            RefreshDetails()
            ' The name text at selection time is kept so that ReloadIfChanged can tell whether it
            ' was edited.
            _lastSearchTerm = NameTextBox.Text
            _controlGroup.SetActive(ApplyButton2, True)
            ' Enabled is read back from _controlGroup rather than set straight to True, so the
            ' group's own state decides.
            ApplyButton2.Enabled = _controlGroup.IsActive(ApplyButton2)
            _controlGroup.SetActive(NewButton, True)
            NewButton.Enabled = _controlGroup.IsActive(NewButton)
            GeneralPanel.Visible = True
        Else
            GeneralPanel.Visible = False
            ApplyButton2.Enabled = False
            _controlGroup.SetActive(ApplyButton2, False)
            _controlGroup.SetActive(NewButton, False)
            _lastSearchTerm = Nothing
            MainTabs.Visible = False
        End If
    End Sub

    Private Sub ReloadIfChanged() Handles PageTree.BeforeRowChange
        ' Saves only when _isDirty is set, a term was recorded and the text differs. For example,
        ' a recorded "Alpha" with the box now showing "Beta" is saved at the current index before
        ' the row changes.
        If _isDirty = False OrElse _lastSearchTerm Is Nothing OrElse _lastSearchTerm = _
        NameTextBox.Text Then Return
        Me.SaveRename(PageTree.CurrentIndex)
    End Sub

    Private Sub OnDeleteClicked2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewButton.Click
        ' Acts on the page cached by the last selection or activation handler; PageTree is not
        ' read again here.
        If Not _selectedPage Is Nothing Then DeletePage(_selectedPage)
    End Sub

    Private Sub OnRefreshClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToggleButton.Click
        PageGrid.CancelAdvancedSearch()
    End Sub

    Friend Sub SetStatusText(ByVal statusText As String)
        ' Empty text leaves the status unchanged, and statusText must not be Nothing because
        ' .Length is read directly.
        If statusText.Length > 0 Then
            PageTree.StatusLabel.Text = statusText
            PageTree.UpdateStatus()
        End If
    End Sub

End Class
