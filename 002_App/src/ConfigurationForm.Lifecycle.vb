' Hosts a form that pairs a student list (PageTree) with a search grid (PageGrid) and drives its
' buttons through a shared control group. On load it stores itself in the shared Instance,
' suspends redraw until Shown, builds the grids and data, hands _lessonRecord to the tree, then
' registers with PageRegistry and subscribes SaveAndReset to Dispatcher. The closing and closed
' handlers reverse these registrations. Permissions are applied in two passes: flags are first
' written into _controlGroup, then UpdateControlStates copies them onto each control. PageRegistry
' holds the forms that NotifyForms asks to load a student.
Partial Public Class ConfigurationForm
    Inherits System.Windows.Forms.Form
    Implements Dialogs.IDocumentHandler, ChangeBroadcaster.ISubscriber

    Public WithEvents NameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ApplyButton2 As System.Windows.Forms.Button
    Friend WithEvents NewButton As System.Windows.Forms.Button
    Friend WithEvents PageTree As StudentListControl
    Friend WithEvents PageGrid As AdvancedSearchControl
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents MainTabs As System.Windows.Forms.TabControl
    Friend WithEvents ApplyButton3 As System.Windows.Forms.Button
    Public WithEvents EditButton2 As System.Windows.Forms.Button
    Public WithEvents EditButton As System.Windows.Forms.Button
    Public WithEvents AddButton As System.Windows.Forms.Button

#Region " Khai bao bien va ham cho form khai bao "
    Friend Shared Instance As ConfigurationForm
    Dim _lessonRecord As PageStore
    Dim _pageSource As ChangeEventArgs
    Dim _historyView As Catalog2

    ''' <summary>
    ''' Rebuilds the control group from scratch and records each control's current state in it. A
    ''' TextBox counts as enabled when it is not ReadOnly, and any other control uses Enabled; every
    ''' control's Visible value is recorded as well.
    ''' </summary>
    Private Sub ApplyControlStates()
        Dim btn As System.Windows.Forms.Control
        '---- Init -----
        _controlGroup.ClearAll()
        '---- 'add buttons or textboxes -----
        _controlGroup.PendingControls.Add(NewButton)
        _controlGroup.PendingControls.Add(ApplyButton2)
        Dim i1, i2, i3, i4, i5 As Integer
        i1 = _controlGroup.PendingControls.Add(DeleteButton)
        i2 = _controlGroup.PendingControls.Add(ApplyButton3)
        _controlGroup.PendingControls.Add(AddButton)
        i3 = _controlGroup.PendingControls.Add(EditButton)
        i4 = _controlGroup.PendingControls.Add(EditButton2)
        i5 = _controlGroup.PendingControls.Add(NameTextBox)
        '---- Set permision for button -----
        For Each btn In _controlGroup.PendingControls
            If TypeOf btn Is System.Windows.Forms.TextBox Then
                _controlGroup.SetDisabled(btn, CType(btn, System.Windows.Forms.TextBox).ReadOnly = False)
            Else
                _controlGroup.SetDisabled(btn, btn.Enabled)
            End If
            _controlGroup.SetHidden(btn, btn.Visible)
        Next

    End Sub

    ''' <summary>
    ''' Marks every grouped control editable only when AppContext.RememberUser is False.
    ''' ApplyButton3 becomes viewable only for users with Manager access.
    ''' </summary>
    Private Sub UpdateApplyButton()
        Dim btn As System.Windows.Forms.Control
        ' Tat ca cac menu
        For Each btn In _controlGroup.PendingControls
            _controlGroup.SetEditable(btn, Not AppContext.RememberUser)
        Next
        ' Phan menu chi danh cho user MANAGER
        If Permissions.HasAccess(AppContext.CurrentUser3, Permissions.AccessLevel.Manager) Then
            _controlGroup.SetViewable(ApplyButton3, True)
        Else
            _controlGroup.SetViewable(ApplyButton3, False)
        End If

    End Sub

    Private Sub ReleaseGroup()

    End Sub
    ''' <summary>
    ''' The order matters here. UpdateApplyButton must set the flags before UpdateControlStates
    ''' pushes them onto the controls, or the controls would show stale permissions.
    ''' </summary>
    Public Sub RefreshPermissions() Implements ChangeBroadcaster.ISubscriber.RefreshPermissions
        Me.UpdateApplyButton()
        UpdateControlStates()
    End Sub
    ''' <summary>
    ''' Disposed controls are skipped because setting their properties would fail. For a TextBox,
    ''' the edit flag is inverted into ReadOnly; any other control receives it directly as Enabled.
    ''' </summary>
    Private Sub UpdateControlStates()
        Dim ctrl As Windows.Forms.Control
        For Each ctrl In _controlGroup.PendingControls
            If ctrl.IsDisposed Then
                ' Drop
            Else
                If TypeOf ctrl Is System.Windows.Forms.TextBox Then
                    CType(ctrl, System.Windows.Forms.TextBox).ReadOnly = Not _controlGroup.CanEdit(ctrl)
                Else
                    ctrl.Enabled = _controlGroup.CanEdit(ctrl)
                End If

                ctrl.Visible = _controlGroup.CanView(ctrl)
            End If

        Next
    End Sub

    ''' <summary>
    ''' Restores the window state that OnFormClosing saves, so the form reopens where it was left.
    ''' </summary>
    Private Sub CenterForm()
        WindowPersistence.RestoreWindowState(Me)
    End Sub

#End Region


#Region " Event cho form add khai bao "


    ''' <summary>
    ''' Runs on every activation, not only the first. It marks the form dirty and returns focus to
    ''' the tree's search box.
    ''' </summary>
    Private Sub OnPageTreeEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        _isDirty = True
        PageTree.TextBoxSearchString.Focus()
    End Sub

    Private Sub OnFormClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Saves any pending rename for the selected student while the tree still exists, before
        ' the form is unregistered.
        If Not PageTree.SelectedStudent Is Nothing Then Me.SaveRename(PageTree.SelectedStudentId)

        WindowPersistence.SaveWindowState(Me)
        PageRegistry.UnregisterForm(Me)
    End Sub

    Private Sub OnFormClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' The shared Instance is cleared so a closed form is not reused, and a term change no longer reloads it.
        Instance = Nothing
        ' The handler is built from the same SaveAndReset method on this instance that OnFormLoad
        ' subscribed.
        Dispatcher.Unregister(New Dispatcher.DataChangedHandler(AddressOf SaveAndReset))
        ChangeBroadcaster.Unsubscribe(Me)
    End Sub

    Private Sub OnKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim key As System.Windows.Forms.Keys = e.KeyCode
        If key = Windows.Forms.Keys.F4 Then
            MainTabs.SelectedIndex = 0
        ElseIf key = Windows.Forms.Keys.F6 Then
            MainTabs.SelectedIndex = 1
        ElseIf key = Windows.Forms.Keys.Left Then
            If e.Alt Then
                Call SelectNextOption()
            End If
        ElseIf key = Windows.Forms.Keys.Right Then
            If e.Alt Then
                Call SelectPreviousOption()
            End If
        ElseIf key = Windows.Forms.Keys.Enter Then

        End If
    End Sub

    ''' <summary>
    ''' Despite the name, this only suspends redraw when True and resumes it when False; the cursor
    ''' is not changed.
    ''' </summary>
    Private Sub SetWaitCursor(ByVal pEnable As Boolean)
        If pEnable Then
            RedrawUtils.SuspendRedraw(Me)
        Else
            RedrawUtils.SetRedraw(Me)
        End If
    End Sub

    ''' <summary>
    ''' Pairs with SetWaitCursor(True) in OnFormLoad, so painting resumes once the form is first
    ''' displayed.
    ''' </summary>
    Private Sub OnWaitCursorReset(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        SetWaitCursor(False)
    End Sub

    Private Sub OnFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' End terminates the whole application, not just this form.
        If AppContext.ShouldExit Then End
        Instance = Me
        SetWaitCursor(True)

        Call CenterForm()
        SetHelpStrings(Me)
        WireTypeRadioEvents()
        ConfigureGrid()
        ConfigureGrid2()
        ClearDetails()
        ' Data must be initialized and saved before the tree gets _lessonRecord and refreshes, and
        ' before the grid receives _pageSource and _historyView.
        InitializeData()
        SaveRecords()
        PageTree._studentList = _lessonRecord
        PageTree.RefreshStudentList()
        PageGrid.Initialize(_pageSource, _historyView)

        ' Registering here lets PageRegistry.NotifyForms push student selections to this form.
        PageRegistry.RegisterForm(Me)


        LoadView()
        ' The status text is applied only when it is non-empty.
        If Me.StatusText.Length > 0 Then
            SetStatusText(StatusText)
        End If
        Dispatcher.Subscribe(New Dispatcher.DataChangedHandler(AddressOf SaveAndReset))


    End Sub

    Private Shared Function GetBuildTime(ByVal item As ChapterItem) As Date
        Return item.CorrespondenceDate
    End Function

#End Region

End Class

Module PageRegistry
    ''' <summary>
    ''' PendingForms is not read or written by the code in this module.
    ''' </summary>
    Friend PendingForms As New ArrayList
    Friend RegisteredForms As New ArrayList
    ' Gan handler cho 1 form, de su dung no cho di xuong cac control con
    Friend Sub RegisterForm(ByVal frm As Dialogs.IDocumentHandler)
        If Not RegisteredForms.Contains(frm) Then
            RegisteredForms.Add(frm)
        End If
    End Sub
    ' Go bo 1 handler tu 1 form khi form do bi close
    Friend Sub UnregisterForm(ByVal frm As Dialogs.IDocumentHandler)
        ' ArrayList.Remove does nothing when the form is not in the list.
        RegisteredForms.Remove(frm)
    End Sub
    ' Udate item dang chon cho cac know cell
    Friend Sub NotifyForms(ByVal student As Student)
        ' Nothing entries are skipped; each registered form receives the same student.
        For Each frm As Dialogs.IDocumentHandler In RegisteredForms
            If Not frm Is Nothing Then frm.Load(student)
        Next
    End Sub
    ' Show message de debug khi can thiet
    Friend Sub ShowMessage(ByVal student As Student)
        ' The message box appears only when warnings are enabled, and its result is not used.
        If AppContext.ShowWarnings Then
            Dim kq As Microsoft.VisualBasic.MsgBoxResult = MsgBox(ResourceStrings.GetString(132130))
        End If
    End Sub

End Module
