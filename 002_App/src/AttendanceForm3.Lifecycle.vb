' Runs the attendance form's lifecycle: it sets up the shared schedule lists on the session,
' builds the grid's entry list from them, enables commands by permission, restores and saves the
' window layout and grid scroll position, picks the starting date, handles keyboard date
' navigation and tears down on close. InitializeServices must run before LoadGridData, because
' LoadGridData works through the fields it assigns. SaveLayout writes the same setting keys that
' RestoreLayout and InitializeLastUpdated read back. Closing and Closed undo the registrations the
' form joined and clear the stored active instance.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports C1.Win.C1List

Partial Public Class AttendanceForm3
    Inherits System.Windows.Forms.Form
    Implements Dialogs.IDocumentHandler, Dialogs.IPromptHandler, ChangeBroadcaster.ISubscriber

#Region " Setup Data Connection Events "

    ''' <summary>
    ''' Each session list is created only while it is still Nothing, so every form in the session
    ''' reuses the same objects, and this form keeps its own references to them in fields.
    ''' </summary>
    Private Sub InitializeServices()
        If AppContext.Session.ScheduleLists.CurrentTerm Is Nothing Then AppContext.Session.ScheduleLists.CurrentTerm = New PageStore(AppContext.Session.Connection)
        If AppContext.Session.ScheduleLists.StudentCache Is Nothing Then AppContext.Session.ScheduleLists.StudentCache = New DateRangeFilter()
        If AppContext.Session.ScheduleLists.EventCache Is Nothing Then AppContext.Session.ScheduleLists.EventCache = New ConflictingLessons()
        If AppContext.Session.ScheduleLists.AbsenceRecords Is Nothing Then AppContext.Session.ScheduleLists.AbsenceRecords = New DataProvider(AppContext.Session.Connection, -1)
        If AppContext.Session.ScheduleLists.LessonTemplates Is Nothing Then AppContext.Session.ScheduleLists.LessonTemplates = New BranchKey(AppContext.Session.Connection)
        If AppContext.Session.ScheduleLists.HolidayCalendar Is Nothing Then AppContext.Session.ScheduleLists.HolidayCalendar = New AccountKey(AppContext.Session.Connection, -1)
        If AppContext.Session.ScheduleLists.LessonCache Is Nothing Then AppContext.Session.ScheduleLists.LessonCache = New CalendarModel()
        _studentCache = AppContext.Session.ScheduleLists.StudentCache
        _eventCache = AppContext.Session.ScheduleLists.EventCache
        _absenceRecords = AppContext.Session.ScheduleLists.AbsenceRecords
        _lessonTemplates = AppContext.Session.ScheduleLists.LessonTemplates
        _holidayCalendar = AppContext.Session.ScheduleLists.HolidayCalendar
        _disciplineCodes = AppContext.Session.ScheduleLists.CurrentTerm
        _lessonCache = AppContext.Session.ScheduleLists.LessonCache
        ' Runs on every call, including when both objects already existed from an earlier form.
        _holidayCalendar.Attach(_lessonTemplates)

    End Sub

#End Region

    ''' <summary>
    ''' Reloads _disciplineCodes first so both caches are filled from fresh data. Both caches get
    ''' the same connection, Numbers and lists, and their entries are then merged into one loader.
    ''' </summary>
    Private Sub LoadGridData()
        _disciplineCodes.Reload()
        _studentCache.Fill(AppContext.Session.Connection, AppContext.Numbers, _disciplineCodes, _holidayCalendar, _absenceRecords, _lessonTemplates)
        _eventCache.Populate(AppContext.Session.Connection, AppContext.Numbers, _disciplineCodes, _holidayCalendar, _absenceRecords, _lessonTemplates)
        ' A new ReportFilter replaces any earlier one, so old entries are dropped on a reload.
        ' Student entries are added before event entries.
        _scheduleLoader = New ReportFilter()
        _scheduleLoader.AddRange(_studentCache.GetEntries(AppContext.Numbers))
        _scheduleLoader.AddRange(_eventCache.GetEntries(AppContext.Numbers))
    End Sub

    Private Sub EnsureDefaultView()
        ' Keeps an existing SchoolYears list and only builds one when none is set.
        If AppContext.Session.ScheduleLists.SchoolYears Is Nothing Then AppContext.Session.ScheduleLists.SchoolYears = New Selector(AppContext.Session.Connection, -1)
    End Sub

    ''' <summary>
    ''' Walks the control tree depth first and sets a help string from each control's Tag. Controls
    ''' without a Tag, or with a non-String Tag, get no help string, but their children are still
    ''' visited.
    ''' </summary>
    Private Sub SetHelpStringsRecursive(ByVal ctrl As Control)
        If ctrl Is Nothing Then Exit Sub
        ' Reads as: the Tag is not Nothing and the Tag is a String.
        If Not (ctrl.Tag Is Nothing OrElse Not (TypeOf (ctrl.Tag) Is String)) Then
            HelpProvider.SetHelpString(ctrl, CStr(ctrl.Tag))
        End If

        For Each c As Control In ctrl.Controls
            SetHelpStringsRecursive(c)
        Next

    End Sub

    Public Sub RefreshPermissions() Implements ChangeBroadcaster.ISubscriber.RefreshPermissions
        ' Every command below gets the same value, enabled only when RememberUser is False and the
        ' user has Edit access. With RememberUser set, they are all disabled whatever the
        ' permission.
        Dim bModifyEnabled As Boolean = Permissions.HasAccess(AppContext.CurrentUser3, Permissions.AccessLevel.Edit)

        'Define Menu Option Conditions such as can MODIFY, ADD or DELETE records
        ExportCommand.Enabled = ((Not AppContext.RememberUser) And bModifyEnabled)
        PrintCommand.Enabled = ((Not AppContext.RememberUser) And bModifyEnabled)
        CommandBar.Enabled = ((Not AppContext.RememberUser) And bModifyEnabled)
        SaveButton.Enabled = ((Not AppContext.RememberUser) And bModifyEnabled)
        MenuItemTwo.Enabled = ((Not AppContext.RememberUser) And bModifyEnabled)
        MenuItemNineteen.Enabled = ((Not AppContext.RememberUser) And bModifyEnabled)
        MenuItemEighteen.Enabled = ((Not AppContext.RememberUser) And bModifyEnabled)
        MenuItemEleven.Enabled = ((Not AppContext.RememberUser) And bModifyEnabled)
        LateMenuItem.Enabled = ((Not AppContext.RememberUser) And bModifyEnabled)
        SaveMenuItem.Enabled = ((Not AppContext.RememberUser) And bModifyEnabled)
        AboutMenuItem.Enabled = ((Not AppContext.RememberUser) And bModifyEnabled)
        MenuItemSixteen.Enabled = ((Not AppContext.RememberUser) And bModifyEnabled)
        ContextRenameMenuItem.Enabled = ((Not AppContext.RememberUser) And bModifyEnabled)
        SettingsMenuItem.Enabled = ((Not AppContext.RememberUser) And bModifyEnabled)
        ContextCopyMenuItem.Enabled = ((Not AppContext.RememberUser) And bModifyEnabled)
        ContextDeleteMenuItem.Enabled = ((Not AppContext.RememberUser) And bModifyEnabled)
        ContextPasteMenuItem.Enabled = ((Not AppContext.RememberUser) And bModifyEnabled)
        MenuItemTen.Enabled = ((Not AppContext.RememberUser) And bModifyEnabled)
        AbsentMenuItem.Enabled = ((Not AppContext.RememberUser) And bModifyEnabled)
        MenuItemTwelve.Enabled = ((Not AppContext.RememberUser) And bModifyEnabled)
        MenuItemNine.Enabled = ((Not AppContext.RememberUser) And bModifyEnabled)
        ExcusedMenuItem.Enabled = ((Not AppContext.RememberUser) And bModifyEnabled)
        HolidayMenuItem.Enabled = ((Not AppContext.RememberUser) And bModifyEnabled)
        MenuItemSeven.Enabled = ((Not AppContext.RememberUser) And bModifyEnabled)
        UndoMenuItem.Enabled = ((Not AppContext.RememberUser) And bModifyEnabled)
        RedoMenuItem.Enabled = ((Not AppContext.RememberUser) And bModifyEnabled)
        OpenMenuItem.Enabled = ((Not AppContext.RememberUser) And bModifyEnabled)
        MenuItemSeventeen.Enabled = ((Not AppContext.RememberUser) And bModifyEnabled)
        ContextPropertiesMenuItem.Enabled = ((Not AppContext.RememberUser) And bModifyEnabled)
        ContextRefreshMenuItem.Enabled = ((Not AppContext.RememberUser) And bModifyEnabled)
        ContextOpenMenuItem.Enabled = ((Not AppContext.RememberUser) And bModifyEnabled)

        Dim bDetailsEnabled As Boolean
        ' The add and profile buttons depend on the ViewList and ViewDetails levels alone, not on
        ' RememberUser.
        Dim bListEnabled As Boolean = Permissions.HasAccess(AppContext.CurrentUser3, Permissions.AccessLevel.ViewList)
        ItemList.AddButton.Enabled = bListEnabled
        bDetailsEnabled = Permissions.HasAccess(AppContext.CurrentUser3, Permissions.AccessLevel.ViewDetails)
        Details.ViewProfileButton.Enabled = bDetailsEnabled

    End Sub

    Private Sub RestoreLayout()
        '-------------------------------
        'Redraw turn FALSE to stop events from occurring on the grid and screen
        'Redraw turn FALSE used to minimize flickering as changes are made to the grid
        'and screen
        '-------------------------------
        GridControl.Redraw = False

        Dim pt As Point
        Dim size As Integer
        Dim X, Y As Object
        Dim xPos, yPos As Integer
        Dim frm As Form = Me
        WindowPersistence.RestoreWindowState(frm)

        size = CInt(WindowPersistence.LoadSetting(Me.Name, ResourceStrings.GetString(11592)))
        ' A stored size below the minimum is ignored and the designer value stays. For example, a
        ' stored 40 with MinSize 60 leaves the splitter unchanged.
        If size >= MainSplitter2.MinSize Then MainSplitter2.SplitPosition = size

        size = CInt(WindowPersistence.LoadSetting(Me.Name, ResourceStrings.GetString(77733)))
        If size >= CommandDock2.MinimumSize.Width Then CommandDock2.Width = size

        pt = New Point()

        '-------------------------------
        'Get the scroll bar information from the registry
        '-------------------------------
        X = WindowPersistence.LoadSetting(Me.Name, ResourceStrings.GetString(77746))
        Y = WindowPersistence.LoadSetting(Me.Name, ResourceStrings.GetString(77761))

        ' Both saved values must come back as Integer, or the scroll position is not restored.
        If TypeOf X Is Integer And TypeOf Y Is Integer Then
            xPos = CInt(X)
            yPos = CInt(Y)
            ' Scroll offsets are applied only when both are zero or negative and at least one is
            ' negative. For example, (0, -120) is applied, while (0, 0) is the default and is
            ' skipped, and (10, -5) is rejected.
            If xPos <= 0 And yPos <= 0 And (xPos < 0 Or yPos < 0) Then
                pt.X = xPos
                pt.Y = yPos
                Grid.ScrollPosition = pt
            End If
        End If

        '-------------------------------
        'Redraw ON = back on
        '-------------------------------
        GridControl.Redraw = True
    End Sub

    ''' <summary>
    ''' Saves the window state, the splitter position and the dock width, which RestoreLayout reads
    ''' back under the same keys.
    ''' </summary>
    Private Sub SaveLayout()
        Dim frm As Form = Me
        WindowPersistence.SaveWindowState(frm)

        ' The scroll offsets and the current date are saved only while Grid exists. The date
        ' string is what InitializeLastUpdated parses with CDate.
        If Grid IsNot Nothing Then
            WindowPersistence.SaveSetting(Me.Name, ResourceStrings.GetString(77746), Grid.ScrollPosition.X)
            WindowPersistence.SaveSetting(Me.Name, ResourceStrings.GetString(77761), Grid.ScrollPosition.Y)
            WindowPersistence.SaveSetting(Me.Name, ResourceStrings.GetString(77776), CurrentDate.ToString(ResourceStrings.GetString(72075)))
        End If

        WindowPersistence.SaveSetting(Me.Name, ResourceStrings.GetString(11592), MainSplitter2.SplitPosition)
        WindowPersistence.SaveSetting(Me.Name, ResourceStrings.GetString(77733), CommandDock2.Width)
    End Sub

    Private Sub HandleLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated

    End Sub

    ''' <summary>
    ''' Alt+Left and Alt+Right move one day back or forward, and adding Ctrl makes it seven days.
    ''' Without Alt, or with other keys, nothing happens.
    ''' </summary>
    Private Sub HandleAltArrowKeys(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.Alt Then
            Select Case e.KeyCode
                Case Keys.Left
                    If e.Control Then
                        NavigateToDate(-7)
                    Else
                        NavigateToDate(-1)
                    End If
                Case Keys.Right
                    If e.Control Then
                        NavigateToDate(7)
                    Else
                        NavigateToDate(1)
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Sets CurrentDate either from the saved setting or from today.
    ''' </summary>
    Private Sub InitializeLastUpdated()
        Dim useSavedDate As Boolean = False
        Dim savedValue As Object
        Dim savedDate As DateTime

        ' useSavedDate is a local set to False, so this branch runs only if that value changes.
        If AppContext.ShowWarnings And useSavedDate Then
            ' Starts at year 1774 so the year check below catches the case where no usable saved
            ' date was found.
            CurrentDate = DateSerial(1774, 1, 1)
            savedValue = WindowPersistence.LoadSetting(Me.Name, ResourceStrings.GetString(77776))
            ' Only strings longer than five characters are parsed, and a parsed year must be after
            ' 1990 to be used. Otherwise the date falls back to today.
            If TypeOf savedValue Is String AndAlso CStr(savedValue).Length > 5 Then
                savedDate = CDate(savedValue)
                If savedDate.Year > 1990 Then CurrentDate = savedDate
            End If
            If CurrentDate.Year < 1990 Then CurrentDate = Today
        Else
            CurrentDate = Today
            ' Moves a non-school day such as a weekend or holiday to the day NextSchoolDay
            ' returns, so the form opens on a school day.
            If Not AppContext.Numbers.IsSchoolDay(CurrentDate) Then CurrentDate = AppContext.Numbers.NextSchoolDay(CurrentDate)
        End If
    End Sub

#Region " Events Handling Form Deactivation "

    Private Sub HandleFormClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Update system variable so that the form position and size are saved
        SaveLayout()
        PageRegistry.UnregisterForm(Me)
        TeacherEditForm.UnregisterOpenForm(Me)
        ChangeBroadcaster.Unsubscribe(Me)
        ' Detaches ApplyPendingDate, the same handler method the form registered, so later
        ' data-change notifications stop calling into a closed form.
        Dispatcher.Unregister(New Dispatcher.DataChangedHandler(AddressOf ApplyPendingDate))
    End Sub

    Private Sub HandleFormClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' The comment form is closed together with this one when it exists.
        If _commentForm IsNot Nothing Then _commentForm.Close()
        MainForm2.Instance.UnregisterForm(Me)

        ' Set instance to nothing at end of closing to release it
        _activeInstance = Nothing
        MainForm2.Instance.ShowSidePanel()

    End Sub

#End Region

End Class
