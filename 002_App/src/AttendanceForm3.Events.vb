' Handles the attendance form's user events: toolbar commands, menu items, grid selection, double
' clicks, mouse-downs and date navigation. The save, export and refresh handlers first check that
' the current user has the Edit right. Most week and menu navigation handlers also require
' _isActive. A change of grid cell runs RefreshGrid, which restyles the header cells, stores the
' selected item, group and teacher in form fields, and switches between the details panel and the
' empty-state label. LoadSession puts a date in _overrideDate, and ApplyPendingDate uses that date
' once and then clears it.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports C1.Win.C1List
Imports C1.Win.C1Input

Partial Public Class AttendanceForm3

    Inherits System.Windows.Forms.Form
    Implements Dialogs.IDocumentHandler, Dialogs.IPromptHandler, ChangeBroadcaster.ISubscriber

    ''' <summary>
    ''' Returns True only when AppContext.Codes is set and does not report the day as closed; a
    ''' missing Codes counts as no session.
    ''' </summary>
    Private Function HasSessionFor(day As Date) As Boolean

        If AppContext.Codes Is Nothing Then Return False
        If AppContext.Codes.IsClosed(day) Then
            Return False
        End If
        Return True

    End Function

    ''' <summary>
    ''' Switches the current period to the one FindNotWorkingDayByDate returns for the day, then
    ''' refreshes through Dispatcher. It returns silently, leaving state unchanged, when no periods
    ''' exist or no period matches.
    ''' </summary>
    Private Sub LoadSession(day As Date)

        If ConflictCheck.IsEmpty(AppContext.AppDatabase.DataCache.Periods) Then
            Me.EnsureDefaultView()
        End If
        ' The emptiness check is repeated because the cache can still be empty after
        ' EnsureDefaultView.
        If ConflictCheck.IsEmpty(AppContext.AppDatabase.DataCache.Periods) Then Return
        Dim period = AppContext.AppDatabase.DataCache.Periods.FindNotWorkingDayByDate(day)
        If IsNothing(period) Then Return
        ' Stored so that ApplyPendingDate navigates to this exact day rather than the period's
        ' start date.
        Me._overrideDate = day
        AppContext.Codes = period
        ' AppContext.Codes and CurrentPeriodId are kept in step, so both point at the new period
        ' before the refresh.
        AppContext.AppDatabase.CurrentPeriodId = AppContext.Codes.Id
        Dispatcher.Refresh()

    End Sub

    Public Sub ApplyPendingDate()
        Me.LoadGridData()
        ' With no override, this dereferences AppContext.Codes, so Codes must be set here; the
        ' override is cleared after navigation so it applies only once.
        Dim day = If(Me._overrideDate.HasValue, Me._overrideDate.Value, AppContext.Codes.GetStartDate(Me.CurrentDate))
        Me.NavigateToDate(day)
        Me._overrideDate = Nothing
    End Sub

    ''' <summary>
    ''' The button and command versions of save, export and refresh do the same thing and return
    ''' without action unless the user has the Edit right.
    ''' </summary>
    Private Sub OnSaveRequested(sender As System.Object, e As EventArgs) Handles SaveButton.Click
        If Not AccessChecker.HasRight(AppContext.CurrentUser3, AccessChecker.AccessRight.Edit) Then Return
        Me.ResetDocument()
    End Sub
    Private Sub OnSaveCommandClick(sender As System.Object, e As C1.Win.C1Command.ClickEventArgs) Handles SaveCommand.Click
        If Not AccessChecker.HasRight(AppContext.CurrentUser3, AccessChecker.AccessRight.Edit) Then Return
        Me.ResetDocument()
    End Sub
    Private Sub OnExportRequested(sender As System.Object, e As EventArgs) Handles ExportButton.Click, SaveMenuItem.Click
        If Not AccessChecker.HasRight(AppContext.CurrentUser3, AccessChecker.AccessRight.Edit) Then Return
        Me.RefreshCommandState()
    End Sub
    Private Sub OnExportCommandClick(sender As System.Object, e As C1.Win.C1Command.ClickEventArgs) Handles ExportCommand.Click
        If Not AccessChecker.HasRight(AppContext.CurrentUser3, AccessChecker.AccessRight.Edit) Then Return
        Me.RefreshCommandState()
    End Sub
    Private Sub OnRefreshCommandClick(sender As System.Object, e As C1.Win.C1Command.ClickEventArgs) Handles RefreshCommand.Click
        If Not AccessChecker.HasRight(AppContext.CurrentUser3, AccessChecker.AccessRight.Edit) Then Return
        Me.ReloadSchedule()
    End Sub
    Private Sub OnRefreshRequested(sender As System.Object, e As EventArgs) Handles RefreshButton.Click
        If Not AccessChecker.HasRight(AppContext.CurrentUser3, AccessChecker.AccessRight.Edit) Then Return
        Me.ReloadSchedule()
    End Sub
    Private Sub OnSelectAllCommandClick(sender As System.Object, e As C1.Win.C1Command.ClickEventArgs) Handles SelectAllCommand.Click
        Me.ShowEditDialog()
    End Sub
    ''' <summary>
    ''' While a cell comment is pending, moving onto a cell that holds data is cancelled. Only the
    ''' top-left cell of the new range is tested, and nothing is blocked while the form is inactive.
    ''' </summary>
    Private Sub OnBeforeEditCell(sender As System.Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles GridControl.BeforeRowColChange
        If Me._isActive = False Then Return
        Dim cell = Me.Grid.GetCellRange(e.NewRange.r1, e.NewRange.c1)
        If (Me._hasPendingComment AndAlso cell.Data IsNot Nothing) Then
            e.Cancel = True
        End If
    End Sub

    Private Sub RefreshGrid()
        ' These Static locals keep their values between calls on the same form. They hold the
        ' header row and column highlighted last time, starting at 0.
        Static _lastRow As Integer = 0
        Static _lastCol As Integer = 0
        If Not Me._isActive Then Return
        Dim row As Integer = Me.Grid.Row
        Dim col As Integer = Me.Grid.Col
        Me.RefreshDetails()
        With Me.Grid
            ' The previous highlight is reset before the early return below, so selecting a header
            ' cell clears the highlight without setting a new one.
            CommonHelpers.ApplyCellStyle(.GetCellRange(_lastRow, 0), Me.Grid.Styles(StringTable.GetString(71787)))
            CommonHelpers.ApplyCellStyle(.GetCellRange(0, _lastCol), Me.Grid.Styles(StringTable.GetString(71808)))
            ' Row 0 or column 0 is the header; the method stops here, leaving _lastRow, _lastCol
            ' and the selection fields unchanged.
            If Not (row > 0 And col > 0) Then Return
            _lastRow = row
            _lastCol = col
            ' Even rows map to the odd row above: selecting row 4 highlights row 3's header, and
            ' row 5 highlights row 5.
            If _lastRow Mod 2 = 0 Then _lastRow -= 1
            If _lastRow > 0 Then
                CommonHelpers.ApplyCellStyle(.GetCellRange(_lastRow, 0), Me.Grid.Styles(StringTable.GetString(71827)))
            End If
            If _lastCol > 0 Then
                CommonHelpers.ApplyCellStyle(.GetCellRange(0, _lastCol), Me.Grid.Styles(StringTable.GetString(71827)))
            End If
        End With
        ' The group comes from the column's header cell; it is Nothing when that UserData is not a
        ' Category.
        Me._currentGroup = TryCast(Me.Grid.GetCellRange(0, col).UserData, Category)
        Dim item = Me.GetItemAt(row, col)
        Me._selectedCell = item
        ' _currentStudent is updated only for a non-empty cell, so it keeps the previous teacher
        ' otherwise.
        If item IsNot Nothing Then Me._currentStudent = Me._selectedCell.Teacher
        Me.ItemList.Visible = False
        ' The label shows the time for slot row + 27; for example, row 1 gives slot 28. CByte
        ' needs row + 27 to be at most 255, or it throws an OverflowException.
        Me.EmptyStateLabel.Text = CommonHelpers.SlotToTimeString(CByte(row + 27), True)
        If item Is Nothing Then
            Me.EmptyStateLabel.Visible = True
            Me.SaveMenuItem.Enabled = False
            Me.Details.Visible = False
        Else
            Me.Details.Visible = True
            Me.EmptyStateLabel.Visible = False
            Me.UpdateSelection(item)
            ' When a user is remembered, the item stays selectable but SaveMenuItem stays
            ' disabled.
            Me.SaveMenuItem.Enabled = Not AppContext.RememberUser
        End If
        ' Runs after the selection fields are updated, so the pending comment is saved against the
        ' state just set.
        If Me._hasPendingComment Then Me.SaveCellComment()
    End Sub

    Private Sub OnLoadGrid(sender As System.Object, e As EventArgs) Handles GridControl.RowColChange
        Me.RefreshGrid()
    End Sub
    Private Function GetStudentInfo(item As ScheduleItem) As Teacher
        If item Is Nothing Then Return Nothing
        Return item.Teacher
    End Function
    ''' <summary>
    ''' A double click on the header row walks left while the columns share the same Category
    ''' object, which finds the group's first column. It then toggles the column after it. For a
    ''' group over columns 3 to 5, clicking column 5 steps through 4, 3 and 2, ends back at 3, and
    ''' toggles column 4.
    ''' </summary>
    Private Sub OnGridClickToggleColumns(sender As System.Object, e As EventArgs) Handles GridControl.DoubleClick
        Dim row As Integer = Me.Grid.MouseRow
        Dim col As Integer = Me.Grid.MouseCol
        Dim range = Me.Grid.GetCellRange(0, col)
        If row = 0 Then
            Dim current = TryCast(range.UserData, Category)
            If current IsNot Nothing Then
                Dim selected = current
                While selected Is current
                    If col >= 1 Then
                        col -= 1
                        range = Me.Grid.GetCellRange(0, col)
                        selected = TryCast(range.UserData, Category)
                    Else
                        selected = Nothing
                    End If
                End While
                col += 1
                If col >= 1 Then
                    Me.Grid.Cols(col + 1).Visible = Not Me.Grid.Cols(col + 1).Visible
                End If
            End If
        Else
            ' Body cells outside the grid are ignored. An empty cell, or one that is not a
            ' LessonRecord, goes to EditOrAddCell. A LessonRecord is edited unless
            ' Context.IsLocked, in which case nothing happens.
            If Not (row > 0 And col > 0 And row < Me.Grid.Rows.Count And col < Me.Grid.Cols.Count) Then Return
            Dim record = TryCast(Me.GetItemAt(row, col), LessonRecord)

            If record Is Nothing Then
                Me.EditOrAddCell()
            Else
                If Context.IsLocked Then
                Else
                    Me.EditCell(record)
                End If
            End If
        End If
    End Sub
    Private Sub OnGridMouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles GridControl.MouseDown
        Dim row As Integer = Me.Grid.MouseRow
        Dim col As Integer = Me.Grid.MouseCol
        Dim cellData As Object = Nothing
        ' Only body cells inside the grid give data; header and out-of-range clicks pass Nothing
        ' to UpdateContextMenus.
        If row > 0 And col > 0 And row < Me.Grid.Rows.Count And col < Me.Grid.Cols.Count Then
            Dim r = Me.Grid.GetCellRange(row, col)
            cellData = r.Data
            ' A right click first moves the grid selection to the clicked cell, so menu handlers
            ' that read Grid.Row and Grid.Col, such as OnStatusMenuClick, act on that cell.
            If (e.Button = Windows.Forms.MouseButtons.Right) Then
                Me.Grid.Select(row, col)
            End If
        End If
        Me.UpdateContextMenus(cellData)
    End Sub
    Private Sub OnResetRequested(sender As System.Object, e As EventArgs) Handles ResetButton.Click
        Me.ConfirmAndSubmit()
    End Sub
    Private Sub OnRecalculateRequested(sender As System.Object, e As EventArgs) Handles RecalculateButton.Click
        Me.ShowAttendanceReport()
    End Sub
    Private Sub OnCloseRequested(sender As System.Object, e As EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Dispatches on the runtime type of the item that RefreshGrid stored; GroupItem is tested
    ''' before ContainerItem, and any other type is ignored.
    ''' </summary>
    Private Sub ShowSelectedDetail() Handles ItemList.DetailRequested
        If TypeOf Me._selectedCell Is GroupItem Then
            Me.ShowGroupDetail()
        ElseIf TypeOf Me._selectedCell Is ContainerItem Then
            Me.ShowRecordDetail()
        End If
    End Sub
    Private Sub OnReloadCommandClick(sender As System.Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CommandTBReloadDS.Click
        Me.ToggleStatus()
    End Sub
    Private Sub OnReloadClick(sender As System.Object, e As EventArgs) Handles ToolStripMenuItemReloadSchedule.Click
        Me.ToggleStatus()
    End Sub

    Private Sub OnPreviousDateClick(sender As System.Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CommandTBNavLastDay.Click
        Me.NavigateToDate(-1)
    End Sub
    Private Sub OnNextDateClick(sender As System.Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CommandTBNavNextDay.Click
        Me.NavigateToDate(1)
    End Sub
    Private Sub OnPreviousWeekCommandClick(sender As System.Object, e As C1.Win.C1Command.ClickEventArgs) Handles CommandBar2.Click
        If Me._isActive Then Me.NavigateToDate(-7)
    End Sub
    ''' <summary>
    ''' Moves forward 7 days; the sign flips to minus 7 only when the sender is CommandBar2.
    ''' </summary>
    Private Sub OnShiftCommandClick(sender As System.Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CommandTBNavNextWeek.Click
        If Not Me._isActive Then Return
        Dim days = 7
        If sender Is Me.CommandBar2 Then
            days = days * -1
        End If
        Me.NavigateToDate(days)

    End Sub
    Private Sub OnPreviousWeekRequested(sender As System.Object, e As EventArgs) Handles LastWeekToolStripMenuItem.Click
        If Me._isActive Then Me.NavigateToDate(-7)
    End Sub
    Private Sub OnPreviousDayRequested(sender As System.Object, e As EventArgs) Handles LastDayToolStripMenuItem.Click
        If Me._isActive Then Me.NavigateToDate(-1)
    End Sub
    Private Sub OnNextDayRequested(sender As System.Object, e As EventArgs) Handles NextDayToolStripMenuItem.Click
        If Me._isActive Then Me.NavigateToDate(1)
    End Sub
    Private Sub OnShiftRequested(sender As System.Object, e As EventArgs) Handles NextWeekToolStripMenuItem.Click
        If Not Me._isActive Then Return
        Dim days = 7
        If sender Is Me.CommandBar2 Then
            days = days * -1

        End If
        Me.NavigateToDate(days)
    End Sub
    ''' <summary>
    ''' Maps the clicked menu item to an attendance status, with A as the starting value. It returns
    ''' early for a header cell or a cell holding no ScheduleItem. The status is applied to the item
    ''' in the current grid cell.
    ''' </summary>
    Private Sub OnStatusMenuClick(sender As System.Object, e As EventArgs) Handles MenuItemTwo.Click, AbsentMenuItem.Click, LateMenuItem.Click, ExcusedMenuItem.Click, HolidayMenuItem.Click, MenuItemSeven.Click
        Dim count As Integer = 0
        Dim status As AttendanceStatus.AttendanceStatusEnum = AttendanceStatus.AttendanceStatusEnum.A
        Dim row As Integer = Me.Grid.Row
        Dim col As Integer = Me.Grid.Col
        If Not (row > 0 AndAlso col > 0) Then Return
        Dim r = Me.Grid.GetCellRange(row, col)
        Dim current = TryCast(r.Data, ScheduleItem)
        If current Is Nothing Then Return
        Dim u = DirectCast(sender, ToolStripMenuItem)
        Select Case True
            Case u Is MenuItemTwo
                status = AttendanceStatus.AttendanceStatusEnum.A
            Case u Is AbsentMenuItem
                status = AttendanceStatus.AttendanceStatusEnum.X
            Case u Is LateMenuItem
                status = AttendanceStatus.AttendanceStatusEnum.V
            Case u Is ExcusedMenuItem
                status = AttendanceStatus.AttendanceStatusEnum.D
            Case u Is MenuItemSeven
                status = AttendanceStatus.AttendanceStatusEnum.P
            Case u Is HolidayMenuItem
                status = AttendanceStatus.AttendanceStatusEnum.PH
        End Select
        Dim applied = Me.ApplyStatus(current, status)
    End Sub

    ''' <summary>
    ''' The remaining menu handlers forward straight to their actions, with no rights or _isActive
    ''' check of their own.
    ''' </summary>
    Private Sub OnCopyPreviousClick(sender As System.Object, e As EventArgs) Handles CopyPreviousMenuItem.Click
        Me.PickAndAddCell()
    End Sub

    Private Sub OnSubmitClick(sender As System.Object, e As EventArgs) Handles SubmitMenuItem.Click
        Me.AddNewCell()
    End Sub

    Private Sub OnRefreshGridRequested(sender As System.Object, e As EventArgs) Handles EditMenuItem.Click
        Me.EditCurrentCell()
    End Sub
End Class
