' Wires the attendance form's menus, toolbar commands, buttons and grid events to methods defined
' elsewhere in the class. Editing actions first check that AppContext.CurrentUser3 has Edit
' access. Navigation moves the date by a day or a week through AddDays, and most navigation
' handlers wait until _isLoaded is set. Grid selection changes flow through RefreshDisplay, which
' restyles the header cells, finds the ScheduleItem under the cursor and shows either the detail
' panel or a time label. A date picked by ApplyDate is staged in _pendingDate until
' CommitPendingDate passes it to SetDate and clears it.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command

Partial Public Class AttendanceForm2
    Inherits Form

    ''' <summary>
    ''' Switches AppContext.Numbers to the session that matches curDate, loading settings first if
    ''' the session list is empty. If no session matches, nothing changes. The date is only staged
    ''' here; SetDate runs later in CommitPendingDate.
    ''' </summary>
    Private Sub ApplyDate(curDate As DateTime)
        If ConflictCheck.IsEmpty(AppContext.Session.ScheduleLists.AttendanceSessions) Then
            InitializeSettings()
        End If
        ' Re-tested rather than using Else, because the list can still be empty after
        ' InitializeSettings.
        If Not ConflictCheck.IsEmpty(AppContext.Session.ScheduleLists.AttendanceSessions) Then
            Dim newAttendanceSession As Dispatcher = AppContext.Session.ScheduleLists.AttendanceSessions.FindByDate(curDate)
            If IsNothing(newAttendanceSession) Then
                Exit Sub
            End If
            _pendingDate = curDate
            ' Numbers must be replaced before StatusModifiedBy reads its ModifiedBy. NotifyChanged
            ' runs last, so listeners see both values.
            AppContext.Numbers = newAttendanceSession
            AppContext.Session.StatusModifiedBy = AppContext.Numbers.ModifiedBy
            Dispatcher.NotifyChanged()
        End If
    End Sub

    ''' <summary>
    ''' Uses the staged date if there is one, otherwise the session date that AppContext.Numbers
    ''' derives from CurrentDate. Clearing the stage after SetDate keeps a later call from reusing
    ''' an old pick.
    ''' </summary>
    Public Sub CommitPendingDate()
        Dim tmpDate As DateTime
        If _pendingDate.HasValue Then
            tmpDate = _pendingDate.Value
        Else
            tmpDate = AppContext.Numbers.GetSessionDate(CurrentDate)
        End If
        SetDate(tmpDate)
        _pendingDate = Nothing
    End Sub

    ''' <summary>
    ''' The reset menu item and the reset command both lead to ConfirmReset. Users without Edit
    ''' access get no response.
    ''' </summary>
    Private Sub OnNextButtonClick(sender As Object, e As EventArgs) Handles ResetMenuItem.Click
        If Permissions.HasAccess(AppContext.CurrentUser3, Permissions.AccessLevel.Edit) Then ConfirmReset()
    End Sub

    Private Sub OnNextButtonCommand(sender As Object, e As ClickEventArgs) Handles ResetCommand.Click
        If Permissions.HasAccess(AppContext.CurrentUser3, Permissions.AccessLevel.Edit) Then ConfirmReset()
    End Sub

    Private Sub OnPreviousButtonClick(sender As Object, e As EventArgs) Handles EditMenuItem.Click, EditMenuItem2.Click
        If Permissions.HasAccess(AppContext.CurrentUser3, Permissions.AccessLevel.Edit) Then UpdateMenuState()
    End Sub

    Private Sub OnPreviousButtonCommand(sender As Object, e As ClickEventArgs) Handles CommandBar.Click
        If Permissions.HasAccess(AppContext.CurrentUser3, Permissions.AccessLevel.Edit) Then UpdateMenuState()
    End Sub

    ''' <summary>
    ''' The save menu item calls SaveChanges, while the two handlers below call SaveSchedule.
    ''' </summary>
    Private Sub OnAddClick(sender As Object, e As EventArgs) Handles SaveMenuItem.Click
        If Permissions.HasAccess(AppContext.CurrentUser3, Permissions.AccessLevel.Edit) Then SaveChanges()
    End Sub

    Private Sub OnAddCommand(sender As Object, e As ClickEventArgs) Handles C1CommandTBCreateDS.Click
        If Permissions.HasAccess(AppContext.CurrentUser3, Permissions.AccessLevel.Edit) Then SaveSchedule()
    End Sub

    Private Sub OnRemoveClick(sender As Object, e As EventArgs) Handles ToolStripMenuItemCreateDailyScheduleEntry.Click
        If Permissions.HasAccess(AppContext.CurrentUser3, Permissions.AccessLevel.Edit) Then SaveSchedule()
    End Sub

    ''' <summary>
    ''' Unlike its neighbours, this handler checks no access level before opening the add dialog.
    ''' </summary>
    Private Sub OnRemoveCommand(sender As Object, e As ClickEventArgs) Handles AddCommand.Click
        ShowAddDialog()
    End Sub

    ''' <summary>
    ''' While an edit is pending, moving onto a cell that holds data is cancelled; moving onto an
    ''' empty cell is still allowed. Nothing is blocked before the form is loaded.
    ''' </summary>
    Private Sub OnBeforeEdit(sender As Object, e As RangeEventArgs) Handles FlexGridView.BeforeRowColChange
        If Not _isLoaded Then Exit Sub
        Dim cell As CellRange = Grid.GetCellRange(e.NewRange.r1, e.NewRange.c1)
        If _hasPendingEdit AndAlso cell.Data IsNot Nothing Then e.Cancel = True
    End Sub

    Private Sub RefreshDisplay()
        ' Static locals keep the header cells highlighted by the previous call, so that highlight
        ' can be reset before a new one is drawn.
        Static anchorRow As Integer = 0
        Static anchorCol As Integer = 0
        If Not _isLoaded Then Exit Sub
        Dim row As Integer = Grid.Row
        Dim col As Integer = Grid.Col
        RefreshPresenters()
        With Grid
            ' The old highlights are reset before the early return, so selecting a header cell
            ' only clears them.
            CommonHelpers.ApplyCellStyle(.GetCellRange(anchorRow, 0), Grid.Styles(ResourceStrings.GetString(71787)))
            CommonHelpers.ApplyCellStyle(.GetCellRange(0, anchorCol), Grid.Styles(ResourceStrings.GetString(71808)))
            ' A selection in the header row or column stops here: anchors, selection, panels and
            ' footer keep their previous state.
            If Not (row > 0 And col > 0) Then
                Return
            End If
            anchorRow = row
            anchorCol = col
            ' Rows are treated in pairs: row 4 highlights the header at row 3, and row 3 stays at
            ' 3.
            If anchorRow Mod 2 = 0 Then anchorRow = anchorRow - 1
            If anchorRow > 0 Then
                CommonHelpers.ApplyCellStyle(.GetCellRange(anchorRow, 0), Grid.Styles(ResourceStrings.GetString(71827)))
            End If
            If anchorCol > 0 Then
                CommonHelpers.ApplyCellStyle(.GetCellRange(0, anchorCol), Grid.Styles(ResourceStrings.GetString(71827)))
            End If
        End With
        ' The column's header cell carries its Category in UserData; any other object gives
        ' Nothing.
        CurrentSession = TryCast(Grid.GetCellRange(0, col).UserData, Category)
        Dim item As ScheduleItem = GetEntryAt(row, col)
        _currentSelection = item
        If item IsNot Nothing Then CurrentDetail = _currentSelection.Teacher
        _detailControl.Visible = False
        ' The footer shows the time of slot row + 27, so row 1 is slot 28. CByte overflows above
        ' 255, which caps row at 228.
        FooterLabel.Text = CommonHelpers.SlotToTimeString(CByte(row + 27), True)
        ' An empty cell shows the time label and disables the item commands. A cell with an entry
        ' shows the detail panel bound to that item.
        If item Is Nothing Then
            FooterLabel.Visible = True
            CommandBar.Enabled = False
            EditMenuItem2.Enabled = False
            DetailPanel.Visible = False
        Else
            DetailPanel.Visible = True
            FooterLabel.Visible = False
            BindPresenter(item)
            CommandBar.Enabled = True
            ' This menu item is enabled only when AppContext.RememberUser is False.
            EditMenuItem2.Enabled = True And Not AppContext.RememberUser
        End If
        ' The cell editor is prepared again for the newly selected cell while an edit is pending.
        If _hasPendingEdit Then PrepareCellEditor()
    End Sub

    Private Sub OnRefreshRequested(sender As Object, e As EventArgs) Handles FlexGridView.RowColChange
        RefreshDisplay()
    End Sub

    ''' <summary>
    ''' Returns Nothing for a Nothing item instead of failing on the Teacher access.
    ''' </summary>
    Private Function GetDetailOf(item As ScheduleItem) As Teacher
        If item Is Nothing Then
            Return Nothing
        Else
            Return item.Teacher
        End If
    End Function

    ''' <summary>
    ''' A double-click on the header row toggles a column of that header's group. A double-click
    ''' anywhere else applies the cell action, as ApplyCellButton does.
    ''' </summary>
    Private Sub ToggleGroupColumns(sender As Object, e As EventArgs) Handles FlexGridView.DoubleClick
        Dim col As Integer
        Dim rng As CellRange
        Dim row As Integer = Grid.MouseRow
        col = Grid.MouseCol
        rng = Grid.GetCellRange(0, col)
        Dim group As Category, current As Category
        If row = 0 Then
            group = TryCast(rng.UserData, Category)
            If group IsNot Nothing Then
                current = group
                ' Walks left while the header cell holds the same Category instance, to find the
                ' group's first column. If the group spans columns 3-5, clicking column 5 stops at
                ' column 2, sets col to 3 and toggles column 4.
                Do While current Is group
                    If col >= 1 Then
                        col = col - 1
                        rng = Grid.GetCellRange(0, col)
                        current = TryCast(rng.UserData, Category)
                    Else
                        current = Nothing
                    End If
                Loop
                col = col + 1
                If col >= 1 Then Grid.Cols(col + 1).Visible = Not Grid.Cols(col + 1).Visible
            End If
        Else
            ApplyCellByType()
        End If
    End Sub

    ''' <summary>
    ''' A right-click inside the data area first moves the selection to the clicked cell. The
    ''' context menu entries are then set from that cell's data.
    ''' </summary>
    Private Sub OnGridRightClick(sender As Object, e As MouseEventArgs) Handles FlexGridView.MouseDown
        Dim col As Integer
        Dim rng As CellRange
        Dim row As Integer = Grid.MouseRow
        col = Grid.MouseCol
        ' Excludes the header row and column and any position outside the grid's row and column
        ' counts.
        If row > 0 And col > 0 And row < Grid.Rows.Count And col < Grid.Cols.Count Then
            rng = Grid.GetCellRange(row, col)
            If e.Button = MouseButtons.Right Then
                Grid.Select(row, col)
                UpdateMenuVisibility(rng.Data)
            End If
        End If
    End Sub

    Private Sub OnHelpClick(sender As Object, e As EventArgs) Handles SubmitButton.Click
        ConfirmAndSubmit()
    End Sub

    Private Sub OnRefreshClick(sender As Object, e As EventArgs) Handles DetailsButton.Click
        ShowDetailsDialog()
    End Sub

    Private Sub OnCloseClick(sender As Object, e As EventArgs) Handles ButtonClose.Click
        Close()
    End Sub

    ''' <summary>
    ''' The type of the current selection picks the action: CellData applies the selection state,
    ''' AttendanceRecord opens it for editing, and any other type does nothing.
    ''' </summary>
    Private Sub DispatchSelection() Handles UCDYSingleLesson1.DetailRequested
        If TypeOf _currentSelection Is CellData Then
            ApplySelectionState()
        ElseIf TypeOf _currentSelection Is AttendanceRecord Then
            EditSelectedItem()
        End If
    End Sub

    Private Sub OnReloadClick(sender As Object, e As ClickEventArgs) Handles C1CommandTBReloadDS.Click
        CycleAttendanceMode()
    End Sub

    Private Sub OnReloadCommand(sender As Object, e As EventArgs) Handles ToolStripMenuItemReloadSchedule.Click
        CycleAttendanceMode()
    End Sub

    ''' <summary>
    ''' The toolbar day buttons move the date even before the form is loaded, unlike the menu
    ''' versions below.
    ''' </summary>
    Private Sub OnPreviousDayClick(sender As Object, e As ClickEventArgs) Handles C1CommandTBNavLastDay.Click
        AddDays(-1)
    End Sub

    Private Sub OnNextDayClick(sender As Object, e As ClickEventArgs) Handles C1CommandTBNavNextDay.Click
        AddDays(1)
    End Sub

    Private Sub OnPreviousWeekClick(sender As Object, e As ClickEventArgs) Handles PreviousButton.Click
        If _isLoaded Then AddDays(-7)
    End Sub

    Private Sub OnWeekNavigationCommand(sender As Object, e As ClickEventArgs) Handles C1CommandTBNavNextWeek.Click
        Dim days As Integer
        If _isLoaded Then
            days = 7
            ' The direction comes from the sender: PreviousButton gives -7 and any other sender
            ' gives +7.
            If sender Is PreviousButton Then days = days * -1
            AddDays(days)
        End If
    End Sub

    Private Sub OnPreviousWeekKey(sender As Object, e As EventArgs) Handles LastWeekToolStripMenuItem.Click
        If _isLoaded Then AddDays(-7)
    End Sub

    Private Sub OnPreviousDayKey(sender As Object, e As EventArgs) Handles LastDayToolStripMenuItem.Click
        If _isLoaded Then AddDays(-1)
    End Sub

    Private Sub OnNextDayKey(sender As Object, e As EventArgs) Handles NextDayToolStripMenuItem.Click
        If _isLoaded Then AddDays(1)
    End Sub

    Private Sub OnWeekNavigationKey(sender As Object, e As EventArgs) Handles NextWeekToolStripMenuItem.Click
        Dim days As Integer
        If _isLoaded Then
            days = 7
            If sender Is PreviousButton Then days = days * -1
            AddDays(days)
        End If
    End Sub

#Region "Menu Handling"

    ''' <summary>
    ''' Sets the attendance status of the selected cell's ScheduleItem from whichever of the six
    ''' menu items was clicked.
    ''' </summary>
    Private Sub OnStatusMenuClick(sender As Object, e As EventArgs) Handles AttendToolStripMenuItem.Click, ToolStripMenuItem2.Click, ToolStripMenuItem4.Click, ToolStripMenuItem5.Click, AbsentNotNotifyToolStripMenuItem.Click, AbsentNotifiedToolStripMenuItem.Click
        Dim iStatus As AttendanceStatus.AttendanceStatusEnum = 0
        Dim iRow As Integer = Grid.Row
        Dim iCol As Integer = Grid.Col
        ' Nothing happens when the cursor is in the header row or column.
        If iRow <= 0 OrElse iCol <= 0 Then Exit Sub
        Dim dr As CellRange = Grid.GetCellRange(iRow, iCol)
        Dim srec As ScheduleItem = TryCast(dr.Data, ScheduleItem)
        If ((srec Is Nothing)) Then
            Exit Sub
        End If
        Dim item As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        ' Maps menu item names to status values 0 to 5. An unmatched name keeps 0, the same value
        ' as the attend item.
        Select Case item.Name
            Case "AttendToolStripMenuItem"
                iStatus = 0
            Case "AbsentNotNotifyToolStripMenuItem"
                iStatus = 1
            Case "AbsentNotifiedToolStripMenuItem"
                iStatus = 2
            Case "ToolStripMenuItem4"
                iStatus = 3
            Case "ToolStripMenuItem2"
                iStatus = 4
            Case "ToolStripMenuItem5"
                iStatus = 5
        End Select
        ApplyStatus(srec, iStatus)
    End Sub

#End Region

    ''' <summary>
    ''' The edit-lesson menu item and EditCellButton both open the cell editor.
    ''' </summary>
    Private Sub OnFormSaveAction(sender As Object, e As EventArgs) Handles ToolStripMenuEditLesson.Click
        OpenCellEditor()
    End Sub

    Private Sub OnFormCancelAction(sender As Object, e As EventArgs) Handles AddRecordMenuItem.Click
        AddAttendanceRecord()
    End Sub

    Private Sub OnFormApplyAction(sender As Object, e As EventArgs) Handles NoteMenuItem.Click
        OpenNoteEditor()
    End Sub

    ''' <summary>
    ''' These two items run the same action as double-clicking a data cell.
    ''' </summary>
    Private Sub OnFormRefreshAction(sender As Object, e As EventArgs) Handles ToolStripMenuItemModifyLessonDetails.Click, ApplyCellButton.Click
        ApplyCellByType()
    End Sub

    Private Sub OnFormPrintAction(sender As Object, e As EventArgs) Handles EditCellButton.Click
        OpenCellEditor()
    End Sub

End Class
