' A report form that wires itself to lists shared through the session, restores checkbox settings,
' and limits supervisor-only controls. On load it creates any missing shared objects, copies them
' into fields, reloads the term list and hands it, with the other lists, to the binder and the
' end-period calculator. It then restores saved settings, refreshes date ranges and items, and
' applies permissions before subscribing to change broadcasts. Closing saves the same settings
' under the same keys and unsubscribes.
Partial Public Class MonthlyReportForm
    Inherits Form
    Implements ChangeBroadcaster.ISubscriber

    Private Sub EnsureBindings()
        ' Each shared object is created only when the session does not hold one yet, so every form
        ' using the session works on the same instances.
        If AppContext.Session.ScheduleLists.CurrentTerm Is Nothing Then AppContext.Session.ScheduleLists.CurrentTerm = New PageStore(AppContext.Session.Connection)
        If AppContext.Session.ScheduleLists.Department Is Nothing Then AppContext.Session.ScheduleLists.Department = New DataProvider(AppContext.Session.Connection, -1)
        If AppContext.Session.ScheduleLists.Branch Is Nothing Then AppContext.Session.ScheduleLists.Branch = New BranchKey(AppContext.Session.Connection)
        If AppContext.Session.ScheduleLists.Account Is Nothing Then AppContext.Session.ScheduleLists.Account = New AccountKey(AppContext.Session.Connection, -1)
        If AppContext.Session.ScheduleLists.Formatter Is Nothing Then AppContext.Session.ScheduleLists.Formatter = New CalendarModel()
        If AppContext.Session.ScheduleLists.ContextHelp Is Nothing Then AppContext.Session.ScheduleLists.ContextHelp = New ContextHelpHolder()
        If AppContext.Session.ScheduleLists.FieldBinder Is Nothing Then AppContext.Session.ScheduleLists.FieldBinder = New DateRangeFilter()
        If AppContext.Session.ScheduleLists.EndPeriodCalculator Is Nothing Then AppContext.Session.ScheduleLists.EndPeriodCalculator = New ConflictingLessons()
        ' The fields are copied only after all the session slots are filled, so none of them is
        ' left Nothing.
        _contextHelp = AppContext.Session.ScheduleLists.ContextHelp
        _fieldBinder = AppContext.Session.ScheduleLists.FieldBinder
        _endPeriodCalculator = AppContext.Session.ScheduleLists.EndPeriodCalculator
        _department = AppContext.Session.ScheduleLists.Department
        _branch = AppContext.Session.ScheduleLists.Branch
        _account = AppContext.Session.ScheduleLists.Account
        _category = AppContext.Session.ScheduleLists.CurrentTerm
        _dateFormatter = AppContext.Session.ScheduleLists.Formatter
    End Sub

    Private Sub BindControls()
        ' The term list is reloaded before it goes to the binder and the calculator, which both
        ' receive the same instances in the same order.
        _category.Reload()
        _fieldBinder.Bind(AppContext.Session.Connection, AppContext.Numbers, _category, _account, _department, _branch)
        _endPeriodCalculator.Initialize(AppContext.Session.Connection, AppContext.Numbers, _category, _account, _department, _branch)
    End Sub

    Public Sub RefreshPermissions() Implements ChangeBroadcaster.ISubscriber.RefreshPermissions
        Dim hasAccess As Boolean = Permissions.HasAccess(AppContext.CurrentUser3, Permissions.AccessLevel.Supervisor)
        ' A tick survives only for users with access. For example, a restored True becomes False
        ' for a user below Supervisor, while a False is never set to True here.
        AlternateEndDateCheckBox.Checked = AlternateEndDateCheckBox.Checked And hasAccess
        AlternateEndDateCheckBox.Enabled = hasAccess
        DateLimitEdit.Enabled = hasAccess
    End Sub

    Private Sub ApplyHelpStrings(ByVal control As Control)
        If control Is Nothing Then Exit Sub
        ' Only string tags become help text; controls with other tags are skipped but their
        ' children are still visited.
        If (Not control.Tag Is Nothing) AndAlso TypeOf control.Tag Is String Then
            ContextHelpProvider.SetHelpString(control, CType(control.Tag, String))
        End If
        ' The recursion reaches controls inside nested containers, not just the form's direct
        ' children.
        For Each child As Control In control.Controls
            ApplyHelpStrings(child)
        Next child
    End Sub

    Private Sub LoadSettings()
        ' Each setting is keyed by the form's name plus a resource string, and CBool throws if the
        ' stored value cannot convert to Boolean.
        AutoSaveCheckBox.Checked = CBool(WindowPersistence.LoadSetting(Name, ResourceStrings.GetString(48665)))
        ShowGridLinesCheckBox.Checked = CBool(WindowPersistence.LoadSetting(Name, ResourceStrings.GetString(186692)))
        DatePanelCheckBox.Checked = CBool(WindowPersistence.LoadSetting(Name, ResourceStrings.GetString(186835)))
        ConfirmExitCheckBox.Checked = CBool(WindowPersistence.LoadSetting(Name, ResourceStrings.GetString(187408)))
        AlternateEndDateCheckBox.Checked = CBool(WindowPersistence.LoadSetting(Name, ResourceStrings.GetString(187021)))
        ExtraCheckBox.Checked = CBool(WindowPersistence.LoadSetting(Name, ResourceStrings.GetString(186943)))
    End Sub

    ''' <summary>
    ''' The keys match LoadSettings one for one, so each checkbox's value is read back on the next
    ''' load.
    ''' </summary>
    Private Sub SaveSettings(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        WindowPersistence.SaveSetting(Name, ResourceStrings.GetString(48665), AutoSaveCheckBox.Checked)
        WindowPersistence.SaveSetting(Name, ResourceStrings.GetString(186692), ShowGridLinesCheckBox.Checked)
        WindowPersistence.SaveSetting(Name, ResourceStrings.GetString(186835), DatePanelCheckBox.Checked)
        WindowPersistence.SaveSetting(Name, ResourceStrings.GetString(187408), ConfirmExitCheckBox.Checked)
        WindowPersistence.SaveSetting(Name, ResourceStrings.GetString(187021), AlternateEndDateCheckBox.Checked)
        WindowPersistence.SaveSetting(Name, ResourceStrings.GetString(186943), ExtraCheckBox.Checked)
        ' Unsubscribing stops the broadcaster from calling RefreshPermissions on a closed form.
        ChangeBroadcaster.Unsubscribe(Me)
    End Sub

    Private Sub HandleKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Closing raises Closing, so leaving by Escape still saves settings and unsubscribes.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _isPrinting = False

        ApplyHelpStrings(Me)

        InitializeDates()
        ' EnsureBindings must come before BindControls, which uses the fields it sets.
        EnsureBindings()
        BindControls()
        LoadSettings()

        UpdateDateRanges()
        LoadItems()

        ' Permissions run after LoadSettings, so a restored supervisor-only tick is cleared for
        ' users without access.
        RefreshPermissions()
        ChangeBroadcaster.Subscribe(Me)
        ' The flag is cleared for the whole setup sequence and set only after the subscription is
        ' in place.
        _isPrinting = True
    End Sub

End Class
