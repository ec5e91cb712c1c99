' Runs the attendance window's lifecycle from load to close. On Load it registers the form, sets
' the shared Instance, builds the grid, restores the saved splitter position and month, and then
' applies per-control permissions. Permission handling goes through _controls: ApplyControlStates
' records each pending control's current edit and visibility state, ApplyLockState overrides
' editability from AppContext.RememberUser, and RestoreControlStates writes CanEdit and CanView
' back to the controls. RefreshPermissions repeats the last two steps when the broadcaster calls
' it. Closing saves the layout and unregisters the form, and Closed clears Instance.
Partial Public Class AttendanceForm4
    Inherits System.Windows.Forms.Form
    Implements Dialogs.IDocumentHandler
    Implements ChangeBroadcaster.ISubscriber

#Region " Generator Code "
    ''' <summary>
    ''' The order matters because states are recorded first, then overridden by the lock, then
    ''' pushed to the controls. Subscribing last means RefreshPermissions can only arrive once the
    ''' list is filled.
    ''' </summary>
    Private Sub InitializeLayout()
        ApplyControlStates()
        ApplyLockState()
        ReleaseControls()
        RestoreControlStates()
        ChangeBroadcaster.Subscribe(Me)
    End Sub

    Private Sub ApplyControlStates()
        ' Add the shared controls to the list so they can be managed centrally
        With _controls
            .ClearAll()

            Dim n As Integer

            n = .PendingControls.Add(ButtonF)
            .PendingControls.Add(ButtonE)
            n = .PendingControls.Add(BrowseButton)

            ' For text boxes the edit state comes from ReadOnly rather than Enabled. This mirrors
            ' RestoreControlStates, which locks text boxes through ReadOnly.
            For Each ctl As Control In .PendingControls
                If TypeOf ctl Is TextBox Then
                    .SetDisabled(ctl, Not CType(ctl, TextBox).ReadOnly)
                Else
                    .SetDisabled(ctl, ctl.Enabled)
                End If
                .SetHidden(ctl, ctl.Visible)
            Next
        End With
    End Sub

    Private Sub ApplyLockState()
        With _controls
            For Each ctl As Control In .PendingControls
                ' Editability depends only on AppContext.RememberUser, and RefreshPermissions applies it
                ' again.
                .SetEditable(ctl, Not AppContext.RememberUser)
            Next
        End With
    End Sub

    Private Sub ReleaseControls()
        With _controls
        End With
    End Sub

    Public Sub RefreshPermissions() Implements ChangeBroadcaster.ISubscriber.RefreshPermissions
        ApplyLockState()
        RestoreControlStates()
    End Sub

    Private Sub RestoreControlStates()
        For Each ctl As Control In _controls.PendingControls
            ' Disposed controls stay in the list but are left untouched.
            If Not ctl.IsDisposed Then
                If TypeOf ctl Is TextBox Then
                    CType(ctl, TextBox).ReadOnly = Not _controls.CanEdit(ctl)
                Else
                    ctl.Enabled = _controls.CanEdit(ctl)
                End If
                ctl.Visible = _controls.CanView(ctl)
            End If
        Next
    End Sub
#End Region

    Private Sub SaveLayoutOnClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        With Me
            WindowPersistence.SaveWindowState(Me)
            ' These setting keys must match the ones LoadSavedLayout reads, or the saved values
            ' are never restored.
            WindowPersistence.SaveSetting(.Name, StringTable.GetString(11592), LayoutSplitter.SplitPosition)
            WindowPersistence.SaveSetting(.Name, StringTable.GetString(18968), _selectedMonth)
            Call PageRegistry.UnregisterForm(Me)
        End With
        ' Unsubscribing on close means RefreshPermissions is not called for this window once it is
        ' closing.
        Call ChangeBroadcaster.Unsubscribe(Me)
    End Sub

    Private Sub OnFormDisposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        MainForm2.Instance.UnregisterForm(Me)

        AttendanceForm4.Instance = Nothing
    End Sub

    Private Sub LoadSavedLayout()
        Dim nSplitPos As Integer
        Dim dSplit As DateTime

        nSplitPos = CInt(WindowPersistence.LoadSetting(Me.Name, StringTable.GetString(11592)))

        ' Saved positions below 100 are ignored and the current position is kept. For example, 80
        ' changes nothing, while 250 moves the splitter.
        If nSplitPos >= 100 Then
            LayoutSplitter.SplitPosition = nSplitPos
        End If

        dSplit = CDate(WindowPersistence.LoadSetting(Me.Name, StringTable.GetString(18968)))

        ' A year of 1990 or earlier counts as no saved month, so the view falls back to day 1 of
        ' the current month.
        If dSplit.Year > 1990 Then
            _selectedMonth = dSplit
        Else
            _selectedMonth = DateSerial(Today.Year, Today.Month, 1)
        End If
    End Sub

    Private Sub KeepSplitWithinBounds(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Dim nH As Integer
        ' For example, with height 600, split 550 and MinExtra 100, nH is 50, so the split moves
        ' to 500.
        nH = Me.Height - LayoutSplitter.SplitPosition
        If nH < LayoutSplitter.MinExtra Then
            LayoutSplitter.SplitPosition = Me.Height - LayoutSplitter.MinExtra
        End If
        ' The form height never drops below MinSize plus MinExtra.
        If Me.Height < LayoutSplitter.MinSize + LayoutSplitter.MinExtra Then Me.Height = LayoutSplitter.MinSize + LayoutSplitter.MinExtra

    End Sub

    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PageRegistry.RegisterForm(Me)

        AttendanceForm4.Instance = Me

        SetHelpStrings(Me)
        EnsureForms()

        ' Marks loading as in progress until the end of this handler.
        _isInitialized = False

        InitializeGrid()

        CaptionFormatter._teachers = _cancellationPolicy
        CaptionFormatter.RefreshGrid()

        ' This must run before DatePicker.Value is set, because it fills _selectedMonth.
        LoadSavedLayout()

        InitializeLayout()

        DatePicker.Value = _selectedMonth
        _monthState = Nothing
        _isInitialized = True
    End Sub

    Friend Structure GridTotals
        Public Id As Integer
        Public Low As Decimal
        Public High As Decimal
        Public Width As Integer
        Public Height As Integer
    End Structure

End Class
