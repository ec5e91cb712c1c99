' Prepares the attendance form in two phases: the Load handler freezes painting, wires up the
' grid, loads data, sets defaults, builds columns and tab groups, and registers the form with
' shared registries and change notifications. The Shown handler later finishes layout and focus
' and lifts the freeze. SetLockedState is the one switch for suspending and resuming redraw across
' the form's main controls.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input
Imports C1.Win.C1Command
Imports C1.C1Excel
Imports C1.Win.C1Report
Imports PrintDialog = System.Windows.Forms.PrintDialog

Partial Public Class AttendanceForm3
    Inherits Form
    Implements Dialogs.IDocumentHandler
    Implements Dialogs.IPromptHandler
    Implements ChangeBroadcaster.ISubscriber
#Region "Public"
#End Region

#Region "Private"
#End Region

#Region "Controls"
#End Region

#Region "Methods"
    ''' <summary>
    ''' The two branches must name the same ten controls; a control added to only one list would
    ''' either never be frozen or never repaint again.
    ''' </summary>
    Private Sub SetLockedState(ByVal locked As Boolean)
        If locked Then
            RedrawUtils.SuspendRedraw(Me)
            RedrawUtils.SuspendRedraw(DockingTab)
            RedrawUtils.SuspendRedraw(CommandDock2)
            RedrawUtils.SuspendRedraw(HeaderPanel)
            RedrawUtils.SuspendRedraw(FooterPanel)
            RedrawUtils.SuspendRedraw(GridControl)
            RedrawUtils.SuspendRedraw(MainSplitter2)
            RedrawUtils.SuspendRedraw(DetailGrid)
            RedrawUtils.SuspendRedraw(Grid2)
            RedrawUtils.SuspendRedraw(DetailsGroup)
        Else
            RedrawUtils.SetRedraw(Me)
            RedrawUtils.SetRedraw(DockingTab)
            RedrawUtils.SetRedraw(CommandDock2)
            RedrawUtils.SetRedraw(HeaderPanel)
            RedrawUtils.SetRedraw(FooterPanel)
            RedrawUtils.SetRedraw(GridControl)
            RedrawUtils.SetRedraw(MainSplitter2)
            RedrawUtils.SetRedraw(DetailGrid)
            RedrawUtils.SetRedraw(Grid2)
            RedrawUtils.SetRedraw(DetailsGroup)
        End If
    End Sub

    ''' <summary>
    ''' Only this handler resumes redraw, and only while _isReadOnly is set. Layout is restored and
    ''' the grid focused first, then the flag is cleared so this runs once, and redraw is resumed
    ''' last so the restored layout paints in one pass.
    ''' </summary>
    Private Sub OnGridFocusRequested(sender As Object, e As EventArgs) Handles Me.Shown
        If _isReadOnly Then
            Dim status As AttendanceStatus = GetCurrentStatus()
            RestoreLayout()
            Grid.Focus()
            _isReadOnly = False
            SetLockedState(False)
        End If
    End Sub

    Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load
        ' End stops the whole process at once, so no later load step or form event runs.
        If AppContext.IsExiting Then End
        SetLockedState(True)
        ' Stays False while the load steps run and becomes True only after the last one.
        _isActive = False
        ' Every step below goes through Grid, so it must be assigned before any of them runs.
        Grid = GridControl
        Grid.Redraw = False
        SetHelpStringsRecursive(Me)
        InitializeServices()
        LoadGridData()
        InitializeLastUpdated()
        DateEdit.Value = CurrentDate
        setDefaultValues()
        RedrawGrid()
        BuildCategoryColumns()
        initializeTabGroups()
        RebuildCellFlags()
        PageRegistry.RegisterForm(Me)
        RefreshPermissions()
        ChangeBroadcaster.Subscribe(Me)
        TeacherEditForm.RegisterOpenForm(Me)
        ' Subscriptions come after data loading and defaults, so notifications reach a fully built
        ' form.
        Dispatcher.AddDataChangedHandler(AddressOf ApplyPendingDate)
        SetColumnVisibility(_currentLevel)
        _isActive = True
    End Sub

    Private Shared Function ToByte(ByVal record As AttendanceRecord) As Byte
        Return record.StatusCode
    End Function

#End Region

End Class
