' Event handling for an attendance form built around a month grid whose cells carry lesson records
' (group or container items) in their UserData. Moving the selection shows that cell's details, a
' right-click sets the context captions, and a cell button or double-click opens a modal editor
' that saves through TrySaveItem. Month buttons, the date picker and the teacher selector all load
' the entry for _monthState and _selectedMonth and then refresh the summary, skipping months later
' than today. Status and amount edits are written to the database until _rateTable is closed.
' InitializeGrid must run first, because every other handler reads _calendarGrid.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input

Partial Public Class AttendanceForm4
    Inherits System.Windows.Forms.Form
    Implements Dialogs.IDocumentHandler
    Implements ChangeBroadcaster.ISubscriber

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below can attach to them; both month buttons
    ''' share OnMonthButtonClick.
    ''' </summary>
    Friend WithEvents MonthBackButton As Button
    Friend WithEvents MonthForwardButton As Button
    Friend WithEvents DeleteMenuItem As ToolStripMenuItem

    ''' <summary>
    ''' Runs on a cell-button click. It tests the cell's data value, not its UserData as the
    ''' selection handlers do, so only cells whose value is itself a LessonRecord open the editor.
    ''' </summary>
    Private Sub OnGridRowColChanged(ByVal sender As Object, ByVal e As RowColEventArgs) Handles ItemGrid.CellButtonClick
        If TypeOf ItemGrid(e.Row, e.Col) Is LessonRecord Then
            OpenItemEditor(CType(ItemGrid(e.Row, e.Col), LessonRecord))
        End If
    End Sub

    Private Sub OnGridSelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ItemGrid.DoubleClick
        ' On a double-click the grid's current Row and Col are used rather than event arguments,
        ' so the target is the cell selected at the time of the click.
        If TypeOf ItemGrid(ItemGrid.Row, ItemGrid.Col) Is LessonRecord Then
            OpenItemEditor(CType(ItemGrid(ItemGrid.Row, ItemGrid.Col), LessonRecord))
        End If
    End Sub

    Private Sub OnGridCellEnter(ByVal sender As Object, ByVal e As EventArgs) Handles ItemGrid.RowColChange
        Dim currentCol As Integer
        Dim range As CellRange
        Dim currentRow As Row = _calendarGrid.Rows(_calendarGrid.Row)
        currentCol = _calendarGrid.Col
        ' Until initialization finishes, selection changes raised while the grid is being filled
        ' are ignored.
        If Not _isInitialized Then
        Else
            ClearInfoLabels()
            With _calendarGrid
                ' Node rows are group headings and never hold a lesson, so the detail labels stay
                ' cleared.
                If currentRow.IsNode Then
                    Exit Sub
                End If
                ' Only a six-column window starting at _selectedColumn reacts; with an index of 3,
                ' columns 3 through 8 show details and all others exit.
                If Not (currentCol >= _selectedColumn.Index + 0 And currentCol <= _selectedColumn.Index + 5) Then
                    Exit Sub
                End If
                range = .GetCellRange(currentRow.Index, currentCol)
                If TypeOf range.UserData Is LessonRecord Then
                    ShowDetails(CType(range.UserData, LessonRecord))
                Else
                    OptionsGroup.Visible = False
                End If
            End With
        End If
    End Sub

    Private Sub OnGridMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ItemGrid.MouseDown
        Dim currentCol As Integer
        Dim range As CellRange
        Dim currentRow As Integer = _calendarGrid.MouseRow
        currentCol = _calendarGrid.MouseCol
        range = _calendarGrid.GetCellRange(currentRow, currentCol)
        ' Row 0 and column 0 are fixed headers, and MouseRow or MouseCol fall outside the grid
        ' when the click misses a cell, so only real cells pass.
        If currentRow > 0 And currentCol > 0 And currentRow < _calendarGrid.Rows.Count And currentCol < _calendarGrid.Cols.Count Then
            If e.Button = MouseButtons.Right Then
                ' The right-clicked cell is made current first, so later commands that read
                ' _calendarGrid.Row and Col act on it.
                _calendarGrid.Row = currentRow
                _calendarGrid.Col = currentCol
                ' Both item kinds are handed on as LessonRecord; ShowDetails2 then branches on the
                ' concrete type.
                If TypeOf range.UserData Is GroupItem Or TypeOf range.UserData Is ContainerItem Then
                    ShowDetails2(CType(range.UserData, LessonRecord))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the captions and visibility of the context commands for a right-clicked item;
    ''' CommandItemB is hidden for both kinds.
    ''' </summary>
    Private Sub ShowDetails2(ByVal item As LessonRecord)
        Dim containerEntry As ContainerItem
        If TypeOf item Is ContainerItem Then
            CommandButtonB.Text = StringTable.GetString(2031)
            CommandButtonC.Text = StringTable.GetString(2062)
            CommandItemB.Visible = False
            containerEntry = CType(item, ContainerItem)
            ' The action mirrors the checks in ToggleGroupSelection: only a group-kind container
            ' that is not cancelled gets it, with one caption when already selected and another
            ' when not.
            If containerEntry.Kind = ItemKind.Group Then
                If containerEntry.IsCancelled Then
                    ActionCommand.Visible = False
                ElseIf containerEntry.IsSelected Then
                    ActionCommand.Visible = True
                    ActionCommand.Text = StringTable.GetString(2087)
                Else
                    ActionCommand.Visible = True
                    ActionCommand.Text = StringTable.GetString(2130)
                End If
            Else
                ActionCommand.Visible = False
            End If
        ElseIf TypeOf item Is GroupItem Then
            CommandButtonB.Text = StringTable.GetString(2173)
            CommandButtonC.Text = StringTable.GetString(2206)
            CommandItemB.Visible = False
            ActionCommand.Visible = False
        End If
    End Sub

    Private Sub OnMonthButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles MonthBackButton.Click, MonthForwardButton.Click
        Dim clickedButton As Button = CType(sender, Button)
        ' The default step is one month back; only the button whose name matches the table string
        ' steps forward.
        Dim offset As Short = -1
        Dim entry As PageDocument
        If clickedButton.Name = StringTable.GetString(18019) Then offset = 1
        _selectedMonth = _selectedMonth.AddMonths(offset)
        DatePicker.Value = _selectedMonth
        ' Future months and a missing teacher leave the grid as it is while the picker still shows
        ' the new month. If assigning DatePicker.Value raises ValueChanged, OnDateChanged runs the
        ' same load.
        If Not (_selectedMonth > Today OrElse _monthState Is Nothing) Then
            entry = FindOrCreateEntry(_monthState, _selectedMonth)
            LoadEntry(entry)
            RefreshSummary()
        End If
    End Sub

    Private Sub LoadDate() Handles CaptionFormatter.SelectionChanged
        ' The teacher chosen in CaptionFormatter becomes the state for every later month load.
        _monthState = CaptionFormatter.SelectedTeacher
        If Not (_selectedMonth > Today OrElse _monthState Is Nothing) Then
            Dim entry As PageDocument = FindOrCreateEntry(_monthState, _selectedMonth)
            LoadEntry(entry)
            RefreshSummary()
        Else
            ' Only this path reports the refusal; the picker and month buttons skip silently.
            MsgBox(StringTable.GetString(18141), MsgBoxStyle.Critical, StringTable.GetString(18238))
        End If
    End Sub

    Private Sub OnDateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DatePicker.ValueChanged
        Dim entry As PageDocument
        If _isInitialized Then
            ' The picker value is normalized through AsDate before it is used as the month key.
            _selectedMonth = CommonHelpers.AsDate(DatePicker.Value)
            If Not (_selectedMonth > Today OrElse _monthState Is Nothing) Then
                entry = FindOrCreateEntry(_monthState, _selectedMonth)
                LoadEntry(entry)
                RefreshSummary()
            End If
        End If
    End Sub

    Private Sub OnEditorClosed(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteMenuItem.Click
        ' Deleting needs an item held in _paymentCalculator; with none the menu click does
        ' nothing.
        If _paymentCalculator IsNot Nothing Then ConfirmDelete(_paymentCalculator)
    End Sub

    Private Sub OnRefreshClick(ByVal sender As Object, ByVal e As EventArgs) Handles AdjustmentInput.Validated
        ' After the adjustment field validates, the amount is stored first so the summary reflects
        ' it.
        UpdateAmount()
        RefreshSummary()
    End Sub

    ''' <summary>
    ''' Closes the rate table: the amount is written with IsClosed set, after which UpdateAmount and
    ''' SetAttendanceStatus refuse changes.
    ''' </summary>
    Private Sub SaveAmount()
        If Not CanProceed() Then
        Else
            If _rateTable Is Nothing Then
                Exit Sub
            End If
            _rateTable.Amount = CDec(AdjustmentInput.Value)
            _rateTable.IsClosed = True
            _rateTable.Save(AppContext.AppDatabase.Connection)
        End If
    End Sub

    Private Sub UpdateAmount()
        ' A closed table is left untouched, so edits after SaveAmount are not written.
        If _rateTable Is Nothing OrElse _rateTable.IsClosed Then
        Else
            _rateTable.Amount = CDec(AdjustmentInput.Value)
            _rateTable.Save(AppContext.AppDatabase.Connection)
        End If
    End Sub

    Private Sub SetAttendanceStatus(ByVal status As AttendanceStatus.AttendanceStatusEnum)
        Dim currentCol As Integer
        Dim range As CellRange
        Dim item As LessonRecord
        Dim currentRow As Integer
        Dim groupEntry As GroupItem
        Dim containerEntry As ContainerItem
        ' Checks run in order: a table must exist, it must be open, the app must not be read-only,
        ' and a lesson cell with a positive row and column must be selected.
        If _rateTable Is Nothing Then
        Else
            currentRow = _calendarGrid.Row
            currentCol = _calendarGrid.Col
            If _rateTable.IsClosed Then
                MsgBox(StringTable.GetString(18265), MsgBoxStyle.Exclamation)
            ElseIf AppContext.IsReadOnly Then
                MsgBox(StringTable.GetString(2980), MsgBoxStyle.Critical, StringTable.GetString(3101))
            Else
                If currentRow <= 0 Or currentCol <= 0 Then
                    Exit Sub
                End If
                range = _calendarGrid.GetCellRange(currentRow, currentCol)
                item = TryCast(range.UserData, LessonRecord)
                If item Is Nothing Then
                    Exit Sub
                End If
                ' The status doubles as an index into the status image list, and values of 255 or
                ' more are rejected before that lookup.
                If status >= 255 Then
                    Exit Sub
                End If
                ' Image, cell data and the record are updated together so the grid and the stored
                ' item agree.
                range.Image = AppContext.StatusImages.Images(status)
                range.Data = status
                item.Status(Nothing) = status
                ' Only group and container items are saved; any other LessonRecord changes only in
                ' memory and on screen.
                If TypeOf item Is GroupItem Then
                    groupEntry = CType(item, GroupItem)
                    groupEntry.Save(AppContext.AppDatabase.Connection)
                ElseIf TypeOf item Is ContainerItem Then
                    containerEntry = CType(item, ContainerItem)
                    containerEntry.Save(AppContext.AppDatabase.Connection)
                End If
                RefreshSummary()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens a modal editor. A group edits its schedule with no save callback, and a container
    ''' edits its course with TrySaveItem as the overlap check.
    ''' </summary>
    Private Sub OpenItemEditor(ByVal item As ScheduleItem)
        Dim groupEntry As GroupItem
        Dim cellDialog As LessonEditForm2
        Dim containerEntry As ContainerItem
        Dim lessonForm As LessonEditForm2
        If item Is Nothing Then
        Else
            If TypeOf item Is GroupItem Then
                groupEntry = CType(item, GroupItem)
                cellDialog = New LessonEditForm2()
                cellDialog.Tracker = groupEntry.Schedule
                cellDialog.IsEditable = True
                cellDialog.CurrentItem = groupEntry
                cellDialog.Heading = groupEntry.Schedule.Name
                cellDialog.ShowDialog()
            ElseIf TypeOf item Is ContainerItem Then
                containerEntry = CType(item, ContainerItem)
                lessonForm = New LessonEditForm2()
                lessonForm.Tracker = containerEntry.Course
                lessonForm.Lesson = containerEntry
                lessonForm.IsEditable = True
                ' The editor calls TrySaveItem when it saves the lesson, and its Boolean result
                ' reports whether that save succeeded.
                lessonForm.SetSiblingActions(Nothing, New LessonEditForm2.LessonOverlapCheck(AddressOf TrySaveItem))
                lessonForm.Heading = containerEntry.Course.Name
                lessonForm.ShowDialog()
            End If
        End If
    End Sub

    Private Function TrySaveItem(ByVal item As ScheduleItem, ByVal previousItem As ScheduleItem) As Boolean
        Dim lesson As LessonRecord = TryCast(item, LessonRecord)
        Dim containerEntry As ContainerItem
        Dim groupEntry As GroupItem
        ' A non-lesson item fails at once; a database exception shows a message and also returns
        ' False, leaving the detail panel and summary unrefreshed.
        If lesson Is Nothing Then
            Return False
        Else
            Try
                If TypeOf lesson Is ContainerItem Then
                    containerEntry = CType(lesson, ContainerItem)
                    ' Containers go through Update while groups go through Save, matching how each
                    ' kind is persisted elsewhere in this file.
                    containerEntry.Update(AppContext.AppDatabase.Connection)
                ElseIf TypeOf lesson Is GroupItem Then
                    groupEntry = CType(lesson, GroupItem)
                    groupEntry.Save(AppContext.AppDatabase.Connection)
                End If
            Catch ex As Exception
                MsgBox(StringTable.GetString(2284), MsgBoxStyle.Critical, StringTable.GetString(2482))
                Return False
            End Try
            ShowDetails(lesson)
            RefreshSummary()
            Return True
        End If
    End Function

    Private Sub ToggleGroupSelection()
        Dim containerEntry As ContainerItem
        Dim groupRows As RowGroup
        ' Applies only to a non-cancelled group container whose current grid row carries a
        ' non-empty RowGroup.
        If _paymentCalculator Is Nothing Then
        Else
            containerEntry = TryCast(_paymentCalculator, ContainerItem)
            If containerEntry Is Nothing Then
                Exit Sub
            End If
            If Not (containerEntry.Kind = ItemKind.Group) Then
                Exit Sub
            End If
            If containerEntry.IsCancelled Then
                Exit Sub
            End If
            groupRows = TryCast(_calendarGrid.Rows(_calendarGrid.Row).UserData, RowGroup)
            If Not (groupRows IsNot Nothing AndAlso groupRows.Count > 0) Then
                Exit Sub
            End If
            ' Three-state cycle: group-selected goes to unselected, selected-only goes to
            ' unselected, and unselected goes to both selected and group-selected.
            If containerEntry.IsGroupSelected Then
                containerEntry.IsGroupSelected = False
                containerEntry.IsSelected = False
            ElseIf containerEntry.IsSelected Then
                containerEntry.IsSelected = False
            Else
                containerEntry.IsGroupSelected = True
                containerEntry.IsSelected = True
            End If
            ' The entry is saved first, then each other member copies its IsSelected and loses
            ' IsGroupSelected, so only this entry holds the group flag. A failure part-way keeps
            ' earlier saves, shows a message and skips the refresh.
            Try
                containerEntry.Save(AppContext.AppDatabase.Connection)
                For Each member As ContainerItem In groupRows
                    If member Is containerEntry Then
                    Else
                        member.IsSelected = containerEntry.IsSelected
                        member.IsGroupSelected = False
                        member.Save(AppContext.AppDatabase.Connection)
                    End If
                Next
            Catch ex As Exception
                MsgBox(StringTable.GetString(2531), MsgBoxStyle.Critical, StringTable.GetString(2693))
                Exit Sub
            End Try
            RefreshSummary()
        End If
    End Sub

    Private Sub InitializeGrid()
        ' Binds the field that every other handler reads, so this must run before any grid event
        ' is handled.
        _calendarGrid = ItemGrid
        ' The column looked up by key marks the start of the six-column detail window used in
        ' OnGridCellEnter.
        _selectedColumn = _calendarGrid.Cols(StringTable.GetString(1921))
        With _calendarGrid
            .Redraw = False
            .Visible = False
            ' Two rows are kept, the header and row 1, which ClearGridCells leaves intact by
            ' starting at row 2.
            .Rows.Count = 2
            .AllowMerging = AllowMergingEnum.Free
            .Redraw = True
        End With
    End Sub

    Private Sub ClearGridCells()
        Dim range As CellRange
        Dim currentCol As Integer
        With _calendarGrid
            ' Clears values and attached records from row 2 and column 1 onward, leaving the
            ' headers and row 1's content in place.
            range = .GetCellRange(2, 1, .Rows.Count - 1, .Cols.Count - 1)
            .Clear(ClearFlags.Content, range)
            .Clear(ClearFlags.UserData, range)
            ' Columns come in pairs: each odd column loses its style from row 1 down and its even
            ' partner is hidden. With seven columns, columns 1, 3 and 5 are reset and 2, 4 and 6
            ' are hidden.
            For currentCol = 1 To .Cols.Count - 1 Step 2
                range = .GetCellRange(1, currentCol, .Rows.Count - 1, currentCol)
                range.Style = Nothing
                .Cols(currentCol + 1).Visible = False
            Next
        End With
    End Sub

End Class
