' Prepares the billing form when it loads and saves its layout when it closes. Loading attaches
' hover handlers to tagged controls, runs the initialisers, and requires Settings before going on.
' It then records the form as Instance, fills the grids and applies permissions, and only after
' that subscribes to change broadcasts. Closing saves the splitter and grid layout and
' unsubscribes. _isLoaded stays False until every loading step has finished.
Partial Public Class BillingForm
    Inherits Form
    Implements StringTable2.IEventSink, ChangeBroadcaster.ISubscriber

    Private Sub AttachHoverHandlers(ByVal ctl As Control)

        If Not ctl Is Nothing Then

            ' Only controls whose Tag is a String get hover handlers, and DockingTabs is left out.
            ' The recursion still visits DockingTabs' children, so its tagged pages and controls
            ' are wired.
            If Not ctl.Tag Is Nothing AndAlso TypeOf ctl.Tag Is String AndAlso Not ctl Is DockingTabs Then
                AddHandler ctl.MouseEnter, AddressOf HoverControl_MouseEnter
                AddHandler ctl.MouseLeave, AddressOf HoverControl_MouseLeave
            End If

            For Each child As Control In ctl.Controls
                AttachHoverHandlers(child)
            Next

        End If

    End Sub

    Public Sub RefreshPermissions() Implements ChangeBroadcaster.ISubscriber.RefreshPermissions

        ' While AppContext.RememberUser is True, these items are disabled and the name box is
        ' read-only. This runs once on load and again whenever ChangeBroadcaster calls back.
        FileOpenMenuItem.Enabled = Not AppContext.RememberUser
        AboutMenuItem.Enabled = Not AppContext.RememberUser
        NameTextBox.ReadOnly = AppContext.RememberUser
        ReloadMenuItem.Enabled = Not AppContext.RememberUser
        AddButton2.Enabled = Not AppContext.RememberUser
        BrowseButton.Enabled = Not AppContext.RememberUser
        DeleteButton2.Enabled = Not AppContext.RememberUser

    End Sub

    Private Sub RestoreSplitterDistance()
        Dim distance As Integer = CInt(WindowPersistence.LoadSetting(Me.Name, StringTable.GetString(30495)))
        ' Stored values below 100 are ignored, so the designer distance stays. For example, 80
        ' keeps the default, while 250 is applied.
        If Not distance < 100 Then
            MainSplitter.SplitterDistance = distance
        End If
    End Sub


    Private Sub SaveLayoutOnClosing(ByVal eventsender As Object, ByVal eventargs As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        ' This uses the same key that RestoreSplitterDistance reads, so the next load gets this
        ' distance back.
        WindowPersistence.SaveSetting(Me.Name, StringTable.GetString(30495), MainSplitter.SplitterDistance)
        SaveGridLayout()

        ChangeBroadcaster.Unsubscribe(Me)

    End Sub

    Private Sub InitializeForm(ByVal eventsender As Object, ByVal eventargs As System.EventArgs) Handles MyBase.Load

        _isLoaded = False

        Call AttachHoverHandlers(Me)

        Call InitializeMenus()
        Call InitializeButtons()
        Call InitializeLookups()
        Call InitializeFilters()
        Call SelectKindRadio()

        If Settings Is Nothing Then

            ' This is thrown after menus, buttons, lookups and filters are set up, but before
            ' Instance is assigned or any grid is filled.
            Throw New Exception(StringTable.GetString(44497))

        End If

        Instance = Me

        Call ShowOrderDetails()
        Call GridPopulator.PopulateGrid(DataGrid, Settings, Nothing)
        Call RefreshBatchItems()
        Call RefreshDetailGrid()
        Call FormatDetailGrid()
        Call RestoreGridLayout()
        Call FormatEntryGrid()
        Call Me.RefreshPermissions()
        ' Subscribing comes after the first RefreshPermissions, and is undone on Closing.
        Call ChangeBroadcaster.Subscribe(Me)

        Call RestoreSplitterDistance()

        Call UpdateCaption()

        DockingTabs.SelectedTab = DetailsTabPage2

        _isLoaded = True

    End Sub



    Private Shared Function Wrap(item As BookCopy) As BookCopy
        Return item
    End Function


    Private Shared Function GetFirstCode(item As BookCopy) As Byte
        ' CType raises InvalidCastException unless item is actually an AttendanceMark.
        Return CType(item, AttendanceMark).MarkCode
    End Function

    Private Shared Function GetSecondCode(item As BookCopy) As Byte
        ' This cast likewise fails unless item is actually a ScheduleItem.
        Return CType(item, ScheduleItem).ItemCode
    End Function
End Class
