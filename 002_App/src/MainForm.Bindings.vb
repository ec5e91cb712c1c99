' Connects the main form to the session's shared schedule lists and keeps its grids, entry list
' and commands in step with them. EnsureServices creates any missing list in
' AppContext.Session.ScheduleLists and copies each into a field. InitializeBindings then loads
' those lists from the connection and builds _entries from them, so it depends on the fields
' EnsureServices sets. TryApplyChange saves an edited AttendanceCell or ClassRoster and mirrors
' the result into _entries and the matching list before redrawing. Keyboard handlers track
' modifier keys and move between seven pages, and RefreshPermissions enables commands from the
' current user's access levels.
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form
    Implements Dialogs.IDocumentHandler, Dialogs.IPromptHandler, ChangeBroadcaster.ISubscriber

#Region " modifier keys"
#End Region

    ''' <summary>
    ''' Persists one edited mark and reflects it on screen, returning True only if the save
    ''' succeeded; a failed save returns False before UpdateCounts runs, so the lists and grid stay
    ''' as they were. Types other than AttendanceCell and ClassRoster are not saved, but counts are
    ''' refreshed and True is returned.
    ''' </summary>
    Friend Function TryApplyChange(ByVal changed As AttendanceMark, ByVal original As AttendanceMark) As Boolean
        Dim failed As Boolean = False
        Dim cellIsDeleted As Boolean
        Dim cellIsNew As Boolean
        Dim cell As AttendanceCell
        Dim rosterIsDeleted As Boolean
        Dim rosterIsNew As Boolean
        Dim roster As ClassRoster

        If TypeOf changed Is AttendanceCell Then
            cell = CType(changed, AttendanceCell)
            ' The new and deleted flags are read before Save, so the branch below uses the state
            ' the change was submitted with, whatever Save does to the object.
            cellIsNew = CType(cell, IEditable(Of AttendanceCell)).IsNew
            cellIsDeleted = CType(cell, IEditable(Of AttendanceCell)).IsDeleted
            Try
                cell.Save(AppContext.Session.Connection)
            Catch ex As Exception
                failed = True
                MsgBox(ResourceStrings.GetString(205325) & ex.Message, MsgBoxStyle.Critical, ResourceStrings.GetString(28827))
            End Try
            If failed Then Return False
            ' A new cell joins both _entries and _groupBookings, and a deleted one leaves both and
            ' has its cells cleared. An edited cell has the cells of its original position cleared
            ' and its row removed, so DrawEntry can place it again.
            If cellIsNew Then
                _entries.AddItem(cell)
                _groupBookings.AddItem(cell)
            ElseIf cellIsDeleted Then
                _entries.Remove(cell)
                _groupBookings.Remove(cell)
                ClearCells(cell)
            Else
                ' original, not changed, is cleared here because the edit may have moved the mark
                ' away from where it was drawn.
                ClearCells(original)
                RemoveRowForItem(changed)
            End If
            If Not failed And Not cellIsDeleted Then DrawEntry(cell)
        ElseIf TypeOf changed Is ClassRoster Then
            roster = CType(changed, ClassRoster)
            rosterIsNew = CType(roster, IEditable(Of ClassRoster)).IsNew
            rosterIsDeleted = CType(roster, IEditable(Of ClassRoster)).IsDeleted
            Try
                ' Rosters mirror the cell path but go into _secondaryPages instead of
                ' _groupBookings and use Commit rather than Save.
                roster.Commit(AppContext.Session.Connection)
            Catch ex As Exception
                failed = True
                MsgBox(ResourceStrings.GetString(205483) & ex.Message, MsgBoxStyle.OkOnly)
            End Try
            If failed Then Return False
            If rosterIsNew Then
                _entries.AddItem(roster)
                _secondaryPages.AddItem(roster)
            ElseIf rosterIsDeleted Then
                _entries.Remove(roster)
                _secondaryPages.Remove(roster)
                ClearCells(roster)
            Else
                ClearCells(original)
                RemoveRowForItem(changed)
            End If
            If Not failed And Not rosterIsDeleted Then DrawEntry(roster)
        End If
        ' Counts are refreshed for every type after a successful save, including when changed is
        ' neither type.
        UpdateCounts()
        Return Not failed
    End Function

    ''' <summary>
    ''' Each shared list is created only when the session does not yet hold it, so existing lists
    ''' and their loaded data are reused rather than replaced.
    ''' </summary>
    Private Sub EnsureServices()
        If AppContext.Session.ScheduleLists.CurrentTerm Is Nothing Then AppContext.Session.ScheduleLists.CurrentTerm = New PageStore(AppContext.Session.Connection)
        If AppContext.Session.ScheduleLists.GroupBookings Is Nothing Then AppContext.Session.ScheduleLists.GroupBookings = New DateRangeFilter()
        If AppContext.Session.ScheduleLists.SecondaryPages Is Nothing Then AppContext.Session.ScheduleLists.SecondaryPages = New ConflictingLessons()
        If AppContext.Session.ScheduleLists.Items Is Nothing Then AppContext.Session.ScheduleLists.Items = New DataProvider(AppContext.Session.Connection, -1)
        If AppContext.Session.ScheduleLists.PageView Is Nothing Then AppContext.Session.ScheduleLists.PageView = New BranchKey(AppContext.Session.Connection)
        If AppContext.Session.ScheduleLists.ExpiredLessons Is Nothing Then AppContext.Session.ScheduleLists.ExpiredLessons = New CorrespondenceRecord(AppContext.Session.Connection)
        If AppContext.Session.ScheduleLists.GridBinder Is Nothing Then AppContext.Session.ScheduleLists.GridBinder = New AccountKey(AppContext.Session.Connection, -1)
        If AppContext.Session.ScheduleLists.Exclusions Is Nothing Then AppContext.Session.ScheduleLists.Exclusions = New EntryRepository()

        ' Fields point at the same objects as the session, so changes made through the form are
        ' seen by anything else that reads ScheduleLists.
        _groupBookings = AppContext.Session.ScheduleLists.GroupBookings
        _secondaryPages = AppContext.Session.ScheduleLists.SecondaryPages
        _exclusions = AppContext.Session.ScheduleLists.Exclusions
        _items = AppContext.Session.ScheduleLists.Items
        _pageView = AppContext.Session.ScheduleLists.PageView
        _gridBinder = AppContext.Session.ScheduleLists.GridBinder
        _dayRows = AppContext.Session.ScheduleLists.CurrentTerm
        _expiredLessons = AppContext.Session.ScheduleLists.ExpiredLessons

        ' Both the grid binder and the expired-lessons list are tied to the page view; this needs
        ' _pageView and _gridBinder to be assigned first.
        _gridBinder.Attach(_pageView)
        _expiredLessons.BindSource(_pageView)
    End Sub

    ''' <summary>
    ''' _dayRows is reloaded first because Fill and Populate both take it as input. _entries is
    ''' rebuilt from scratch on each call: group bookings are added first, then secondary pages.
    ''' Exclusions are loaded but not added to _entries.
    ''' </summary>
    Private Sub InitializeBindings()
        _dayRows.Reload()
        _groupBookings.Fill(AppContext.Session.Connection, AppContext.Numbers, _dayRows, _gridBinder, _items, _pageView)
        _secondaryPages.Populate(AppContext.Session.Connection, AppContext.Numbers, _dayRows, _gridBinder, _items, _pageView)
        _exclusions.LoadExclusions(AppContext.Session.Connection, AppContext.Numbers, _gridBinder)
        _entries = New EntryList3()
        _entries.AddEntries(_groupBookings.ToEntries(AppContext.Numbers))
        _entries.AddEntries(_secondaryPages.ToEntries(AppContext.Numbers))
    End Sub

    ''' <summary>
    ''' Walks the control tree depth first, giving every control whose Tag is a String that text as
    ''' its context help; Nothing ends the walk for that branch.
    ''' </summary>
    Private Sub RegisterHelpStrings(ByVal Ctl As System.Windows.Forms.Control)
        Dim ctm As System.Windows.Forms.Control = Nothing
        If (Ctl Is Nothing) Then Exit Sub
        If Ctl.Tag IsNot Nothing AndAlso TypeOf (Ctl.Tag) Is String Then Me.ContextHelp.SetHelpString(Ctl, CStr(Ctl.Tag))
        For Each ctm In Ctl.Controls
            RegisterHelpStrings(ctm)
        Next
    End Sub

    ''' <summary>
    ''' Full access enables the command buttons only when AppContext.RememberUser is False. For
    ''' example, a user with full access and RememberUser True gets every command disabled. The
    ''' edit-lesson button follows Modify access alone, and the view-profile button follows Delete
    ''' access alone.
    ''' </summary>
    Public Sub RefreshPermissions() Implements ChangeBroadcaster.ISubscriber.RefreshPermissions
        Dim bssDB As Boolean = Permissions.HasAccess(AppContext.CurrentUser3, Permissions.AccessLevel.Full)
        Dim bssDBDelete As Boolean
        Dim bssDBModify As Boolean = Permissions.HasAccess(AppContext.CurrentUser3, Permissions.AccessLevel.Modify)
        bssDBDelete = Permissions.HasAccess(AppContext.CurrentUser3, Permissions.AccessLevel.Delete)
        Me.PrintButton.Enabled = Not AppContext.RememberUser And bssDB
        Me.ExportCommand.Enabled = Not AppContext.RememberUser And bssDB
        Me.AddCommand.Enabled = Not AppContext.RememberUser And bssDB
        Me.DeleteCommand.Enabled = Not AppContext.RememberUser And bssDB
        Me.CopyCommand2.Enabled = Not AppContext.RememberUser And bssDB
        Me.EditCommand.Enabled = Not AppContext.RememberUser And bssDB
        Me.FindCommand.Enabled = Not AppContext.RememberUser And bssDB
        Me.FilterCommand.Enabled = Not AppContext.RememberUser And bssDB
        Me.ApplyButton.Enabled = Not AppContext.RememberUser And bssDB
        Me.CancelButton.Enabled = Not AppContext.RememberUser And bssDB
        Me.AboutCommand.Enabled = Not AppContext.RememberUser And bssDB
        Me.NewCommand.Enabled = Not AppContext.RememberUser And bssDB
        Me.DeleteLessonCommand.Enabled = Not AppContext.RememberUser And bssDB
        Me.CloseCommand.Enabled = Not AppContext.RememberUser And bssDB
        Me.NewCommand.Enabled = Not AppContext.RememberUser And bssDB
        Me.DeleteLessonCommand.Enabled = Not AppContext.RememberUser And bssDB
        Me.EditorPanel.ButtonEditLesson.Enabled = bssDBModify
        Me.DetailPanel.ViewProfileButton.Enabled = bssDBDelete
    End Sub

#Region " shift keys"
    ''' <summary>
    ''' Escape closes an open preview. PageUp and PageDown step the page tabs within indexes 0 to 6:
    ''' at index 6, PageDown does nothing, and at index 0, PageUp does nothing.
    ''' </summary>
    Private Sub HandleKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        _altPressed = e.Alt
        _isLoaded = e.Shift
        _controlPressed = e.Control
        Select Case e.KeyCode
            Case Keys.Escape
                If _isPreviewing Then ClosePreview()
            Case Keys.PageUp
                If Me.PageTabs.SelectedIndex > 0 Then
                    Me.PageTabs.SelectedIndex -= 1
                End If
            Case Keys.PageDown
                If Me.PageTabs.SelectedIndex < 6 Then
                    Me.PageTabs.SelectedIndex += 1
                End If
        End Select

    End Sub
    ''' <summary>
    ''' Enter refreshes the cell state of the active grid. The digits 1 to 7 select tab indexes 0 to
    ''' 6, so "3" opens index 2.
    ''' </summary>
    Private Sub HandleKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Select Case e.KeyChar
            Case ChrW(13)
                Call RefreshCellState(_grids(_activeGridIndex), False, False)
            Case "1"c
                Me.PageTabs.SelectedIndex = 0
            Case "2"c
                Me.PageTabs.SelectedIndex = 1
            Case "3"c
                Me.PageTabs.SelectedIndex = 2
            Case "4"c
                Me.PageTabs.SelectedIndex = 3
            Case "5"c
                Me.PageTabs.SelectedIndex = 4
            Case "6"c
                Me.PageTabs.SelectedIndex = 5
            Case "7"c
                Me.PageTabs.SelectedIndex = 6
        End Select
    End Sub
    ''' <summary>
    ''' On key up, the modifier fields are reset from the event, so a released Alt, Shift or Control
    ''' is cleared.
    ''' </summary>
    Private Sub TrackModifierKeys(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        _altPressed = e.Alt
        _isLoaded = e.Shift
        _controlPressed = e.Control
    End Sub

#End Region

    ''' <summary>
    ''' Gives each distinct bound source in the first grid's header row a sort order matching its
    ''' left-to-right column position, and saves it. For example, columns bound to A, A, B give A
    ''' order 1 and B order 2.
    ''' </summary>
    Private Sub ValidateColumns()
        Dim seen As ArrayList
        Dim order As Byte
        Dim col As C1.Win.C1FlexGrid.Column
        Dim binding As CellData
        Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = _grids(0)
        seen = New ArrayList()
        order = 1
        For Each col In grid.Cols
            binding = TryCast(_grids(0)(0, col.Index), CellData)
            ' Repeated bindings across adjacent columns are counted once, and columns without a
            ' CellData binding or source are skipped without using up a number.
            If binding IsNot Nothing AndAlso Not seen.Contains(binding) AndAlso binding.Source IsNot Nothing Then
                binding.Source.SortOrder = order
                Try
                    binding.Source.Save(AppContext.Session.Connection)
                Catch ex As Exception
                    ' A failed save is reported but does not stop the loop, and the binding still
                    ' takes its number, so later columns keep their positions.
                    MsgBox(ResourceStrings.GetString(205625) & ex.Message, MsgBoxStyle.Critical)
                End Try
                seen.Add(binding)
                order = CByte(order + 1)
            End If
        Next
        grid = Nothing
    End Sub

End Class
