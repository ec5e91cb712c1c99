' Builds and drives an attendance grid, its context menus and the dialogs opened from them.
' BuildTimeRows lays out a header row and 66 time rows with labels in column 0, and resets the
' grid to that one column. BuildCategoryColumns then adds a pair of columns per absence category
' and records every second column of each pair. SetColumnVisibility shows or hides those recorded
' columns. Menu visibility follows Context.IsLocked and the kind of item selected. Locked-mode
' edit commands become AttendanceRecord cell states and pass to SaveEntry, while the dialogs work
' on the selected grid cell or on _selectedCell.
Imports C1.Win.C1FlexGrid

Partial Public Class AttendanceForm3
    Inherits System.Windows.Forms.Form

#Region "Context Menu Handlers"

    ''' <summary>
    ''' Sets menu visibility and enablement from two inputs: whether Context is locked, and whether
    ''' the item is a GroupItem, a ContainerItem or anything else. The locked branch works on
    ''' TreeContextMenu and the unlocked branch on ContextMenu.
    ''' </summary>
    Private Sub UpdateContextMenus(ByVal item As Object)
        ' If the item is not a ScheduleItem, TryCast yields Nothing, no TypeOf test matches, and
        ' the Case Else branch runs.
        Dim selected As ScheduleItem = TryCast(item, ScheduleItem)
        ' Every tree menu entry is made visible first, so each case below starts from a fully
        ' shown menu and only hides what it does not want.
        If Context.IsLocked Then
            For Each menuEntry As Object In TreeContextMenu.Items
                If TypeOf menuEntry Is ToolStripMenuItem Then CType(menuEntry, ToolStripMenuItem).Visible = True
                If TypeOf menuEntry Is ToolStripSeparator Then CType(menuEntry, ToolStripSeparator).Visible = True
            Next
            RedoMenuItem.Enabled = False
            CommandBar.Enabled = False
            OpenMenuItem.Enabled = False
            ' Select Case True runs only the first case whose TypeOf test is true, so an object
            ' passing both tests is handled as a GroupItem.
            Select Case True
                Case TypeOf selected Is GroupItem
                    Dim groupEntry As GroupItem = DirectCast(selected, GroupItem)
                    Dim isGroup As Boolean = True
                    MainMenuItem.Visible = True
                    MainMenuItem.Text = selected.ToString()
                    MainSeparator.Visible = True
                    ContextPasteMenuItem.Visible = True
                    ContextCopyMenuItem.Visible = True
                    ContextRenameMenuItem.Visible = True
                    ContextRefreshMenuItem.Visible = False
                    ContextOpenMenuItem.Visible = False
                    UndoMenuItem.Enabled = True
                Case TypeOf selected Is ContainerItem
                    For Each menuEntry As Object In TreeContextMenu.Items
                        If TypeOf menuEntry Is ToolStripMenuItem Then CType(menuEntry, ToolStripMenuItem).Visible = False
                        If TypeOf menuEntry Is ToolStripSeparator Then CType(menuEntry, ToolStripSeparator).Visible = False
                    Next
                    UndoMenuItem.Enabled = True
                Case Else
                    For Each menuEntry As Object In TreeContextMenu.Items
                        If TypeOf menuEntry Is ToolStripMenuItem Then CType(menuEntry, ToolStripMenuItem).Visible = False
                        If TypeOf menuEntry Is ToolStripSeparator Then CType(menuEntry, ToolStripSeparator).Visible = False
                    Next
                    ContextOpenMenuItem.Visible = True
                    UndoMenuItem.Enabled = False
            End Select
        Else
            ' Unlike the locked branch, redo is re-enabled here before any case is chosen.
            RedoMenuItem.Enabled = True
            Select Case True
                Case TypeOf selected Is GroupItem
                    MenuItemOne.Text = selected.ToString()
                    For Each menuEntry As Object In ContextMenu.Items
                        If TypeOf menuEntry Is ToolStripMenuItem Then CType(menuEntry, ToolStripMenuItem).Visible = True
                        If TypeOf menuEntry Is ToolStripSeparator Then CType(menuEntry, ToolStripSeparator).Visible = True
                    Next
                    MenuItemEleven.Visible = False
                    MenuItemEighteen.Visible = False
                    MenuItemNineteen.Visible = False
                    UndoMenuItem.Enabled = True
                    MenuItemNine.Visible = True
                    MenuItemTen.Visible = False
                    CommandBar.Enabled = True
                    OpenMenuItem.Enabled = True
                ' This case does not reset the whole menu first, so any item not named below keeps
                ' the visibility left by the previous call.
                Case TypeOf selected Is ContainerItem
                    Dim container As ContainerItem = DirectCast(selected, ContainerItem)
                    MenuItemOne.Text = container.Title
                    MenuItemOne.Visible = True
                    SeparatorOne.Visible = True
                    MenuItemTwo.Visible = True
                    AbsentMenuItem.Visible = False
                    AbsentMenuItem.Visible = False
                    LateMenuItem.Visible = False
                    ExcusedMenuItem.Visible = False
                    HolidayMenuItem.Visible = False
                    MenuItemEleven.Visible = False
                    MenuItemEighteen.Visible = False
                    MenuItemNineteen.Visible = False
                    MenuItemFourteen.Visible = False
                    MenuItemFifteen.Visible = False
                    MenuItemNine.Visible = True
                    UndoMenuItem.Enabled = True
                    MenuItemSeven.Visible = True
                    SeparatorTwo.Visible = True
                    MenuItemEight.Visible = True
                    SeparatorThree.Visible = True
                    MenuItemNine.Visible = True
                    MenuItemTen.Visible = False
                    MenuItemTwelve.Visible = True
                    SaveMenuItem.Visible = True
                    CommandBar.Enabled = True
                    OpenMenuItem.Enabled = True
                ' Everything is hidden, and then only the four items below are shown again, with
                ' undo, the command bar and open turned off.
                Case Else
                    For Each menuEntry As Object In ContextMenu.Items
                        If TypeOf menuEntry Is ToolStripMenuItem Then CType(menuEntry, ToolStripMenuItem).Visible = False
                        If TypeOf menuEntry Is ToolStripSeparator Then CType(menuEntry, ToolStripSeparator).Visible = False
                    Next
                    MenuItemTwelve.Visible = True
                    MenuItemEleven.Visible = True
                    MenuItemEighteen.Visible = True
                    MenuItemNineteen.Visible = True
                    UndoMenuItem.Enabled = False
                    MenuItemNine.Visible = False
                    CommandBar.Enabled = False
                    OpenMenuItem.Enabled = False
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Both menu items share one handler and open the same comment editor.
    ''' </summary>
    Private Sub CommentMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContextRefreshMenuItem.Click, _
        MenuItemTen.Click
        OpenCommentEditor()
    End Sub

    Private Sub MenuItemFourteen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemFourteen.Click
        ShowDocument()
    End Sub

    Private Sub MenuItemFifteen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemFifteen.Click
        ShowLessonInfo()
    End Sub

    ''' <summary>
    ''' Acts only while Context is locked, on the GroupItem in the current grid cell. The clicked
    ''' menu item picks a cell state, and Copy or Delete may be swapped by status resolution before
    ''' SaveEntry stores it.
    ''' </summary>
    Private Sub ContextEditMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContextCopyMenuItem.Click, _
        ContextPasteMenuItem.Click, _
        ContextDeleteMenuItem.Click, _
        ContextRenameMenuItem.Click
        Dim selectedColumn As Integer
        Dim entry As GroupItem
        Dim action As AttendanceRecord.CellStateValue
        Dim selectedRow As Integer
        Dim menuItem As ToolStripMenuItem
        Dim status As AttendanceStatus.AttendanceStatusEnum
        If Context.IsLocked Then
            selectedRow = Grid.Row
            selectedColumn = Grid.Col
            ' Row 0 holds the category headers and column 0 the time labels, so only cells with
            ' both indexes at least 1 and inside the grid are accepted.
            If Not (selectedRow > 0 And selectedColumn > 0 And selectedRow < Grid.Rows.Count And selectedColumn < Grid.Cols.Count) Then Exit Sub

            entry = TryCast(GetItemAt(selectedRow, selectedColumn), GroupItem)
            If entry Is Nothing Then Exit Sub

            ' The four cases cover every item this method handles, so action is always assigned.
            menuItem = CType(sender, ToolStripMenuItem)
            Select Case True
                Case menuItem Is ContextCopyMenuItem
                    action = AttendanceRecord.CellStateValue.Copy
                Case menuItem Is ContextPasteMenuItem
                    action = AttendanceRecord.CellStateValue.Paste
                Case menuItem Is ContextRenameMenuItem
                    action = AttendanceRecord.CellStateValue.Rename
                Case menuItem Is ContextDeleteMenuItem
                    action = AttendanceRecord.CellStateValue.Delete
            End Select

            ' Copy starts as Present and Delete as Absent. When Option1 is on, ResolveStatus may
            ' change that status, and a Present result saves as Copy while Absent saves as Delete.
            ' For example, Delete with ResolveStatus returning Present saves as Copy. Any other
            ' resolved status keeps the original action. Paste and Rename skip this step.
            If action = AttendanceRecord.CellStateValue.Copy Or action = AttendanceRecord.CellStateValue.Delete Then
                status = AttendanceStatus.AttendanceStatusEnum.Present
                If action = AttendanceRecord.CellStateValue.Delete Then status = AttendanceStatus.AttendanceStatusEnum.Absent
                If AppContext.Configuration.Options.Option1.Value Then status = ResolveStatus(entry, status)
                If status = AttendanceStatus.AttendanceStatusEnum.Present Then
                    action = AttendanceRecord.CellStateValue.Copy
                ElseIf status = AttendanceStatus.AttendanceStatusEnum.Absent Then
                    action = AttendanceRecord.CellStateValue.Delete
                End If
            End If
            SaveEntry(entry, action)
        End If
    End Sub

    Private Sub OpenDocumentMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuDS_ViewStudentProfile.Click
        ShowDocument()
    End Sub

    Private Sub LessonInfoMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuDS_ViewStudentHistory.Click
        ShowLessonInfo()
    End Sub

    Private Sub MenuItemTwelve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemTwelve.Click
        ShowLessonDetails()
    End Sub

#End Region

#Region "Dialogs"

    ''' <summary>
    ''' Opens the lesson details dialog for the current cell, but only while Context is unlocked and
    ''' only for a cell with no data, meaning an empty slot.
    ''' </summary>
    Private Sub ShowLessonDetails()
        Dim selectedColumn As Integer
        Dim range As CellRange
        Dim detailsForm As LessonDetailsForm
        Dim selectedRow As Integer
        If Not Context.IsLocked Then
            selectedRow = Grid.Row
            selectedColumn = Grid.Col
            If Not (selectedRow > 0 And selectedColumn > 0 And selectedRow < Grid.Rows.Count And selectedColumn < Grid.Cols.Count) Then Exit Sub

            range = Grid.GetCellRange(selectedRow, selectedColumn)
            If range.Data IsNot Nothing Then Exit Sub

            detailsForm = New LessonDetailsForm()
            detailsForm._lessonDate = CurrentDate
            ' The row index is offset by 27, so row 1 gives 28 and the last time row, 66, gives
            ' 93, which fits in a Byte.
            detailsForm._lengthMinutes = CByte(selectedRow + 27)
            detailsForm._studio = _currentGroup
            detailsForm.SetService(Me)
            detailsForm._attendance = Context
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
            ' explicitly here.
            detailsForm.ShowDialog()
            detailsForm.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Does nothing without a selected cell, but passes the cell's Document on even when it is
    ''' Nothing.
    ''' </summary>
    Private Sub ShowDocument()
        If _selectedCell IsNot Nothing Then Dialogs.ShowPrompt(_selectedCell.Document, False)
    End Sub

    Private Sub ShowLessonInfo()
        ' Needs both a selected cell and its Document, because the dialog is seeded with the
        ' document and its Source.
        If _selectedCell IsNot Nothing AndAlso _selectedCell.Document IsNot Nothing Then
            Dim infoForm As New LessonInfoForm()
            infoForm.StudentSource = _selectedCell.Document.Source
            infoForm.InitialStudent = _selectedCell.Document
            Dim result As DialogResult = infoForm.ShowDialog(Me)
            infoForm.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Only a ContainerItem selection opens the students dialog, and the cell is restyled and saved
    ''' only when the dialog returns OK.
    ''' </summary>
    Private Sub EditLessonStudents()
        Dim studentsForm As LessonStudentsForm
        If _selectedCell IsNot Nothing AndAlso TypeOf _selectedCell Is ContainerItem Then
            studentsForm = New LessonStudentsForm()
            studentsForm.SelectedItem = _selectedCell
            If studentsForm.ShowDialog() = DialogResult.OK Then
                Dim styled As Boolean = ApplyStyle(_selectedCell, DirectCast(Nothing, ResultRecord))
                SaveItem(_selectedCell, Nothing)
            End If
            studentsForm.Dispose()
        End If
    End Sub

    Private Sub RefreshView()
    End Sub

#End Region

#Region "Grid"

    ''' <summary>
    ''' Rebuilds the time axis with a header row and 66 rows holding 33 half-hour labels, each label
    ''' written to two adjacent 9-pixel rows.
    ''' </summary>
    Private Sub BuildTimeRows()
        Dim hour, minute As Integer
        Dim minuteText As String
        Dim index As Integer
        Dim wasRedrawing As Boolean
        With Grid
            ' The previous Redraw value is restored at the end rather than forced to True, so a
            ' caller that had turned drawing off keeps it off.
            wasRedrawing = .Redraw
            .Redraw = False
            .Rows.Count = 67
            ' Cutting the grid back to one column removes any category columns, so
            ' BuildCategoryColumns must run after this to add them again.
            .Cols.Count = 1
            .Cols(0).Style = .Styles(StringTable.GetString(71787))
            .Cols(0).AllowMerging = True
            .Rows(0).Style = .Styles(StringTable.GetString(71808))
            .AllowMerging = AllowMergingEnum.Free
            ' The index steps by 2, so index Mod 4 is only 0 or 2 and the minute is only 0 or 30.
            ' Index 0 gives 7:00, index 2 gives 7:30, and index 64 gives hour 23, which is shown
            ' as 11.
            For index = 0 To 64 Step 2
                ' The / operator divides in floating point. Floor truncates the result, whereas
                ' CInt would round (for example, 6/4 = 1.5 would become 2), which would shift the
                ' hours.
                hour = CInt(Math.Floor(index / 4) + 7)
                minute = (index Mod 4) * 15
                minuteText = StringTable.GetString(75052)
                If minute > 0 Then minuteText = CStr(minute)
                If hour >= 13 Then hour = hour - 12
                ' Both rows get the identical label, so column 0's merging joins them into one
                ' cell per half hour.
                Grid(index + 1, 0) = CStr(hour) & StringTable.GetString(75057) & minuteText & StringTable.GetString(75060)
                Grid(index + 2, 0) = CStr(hour) & StringTable.GetString(75057) & minuteText & StringTable.GetString(75060)
                .Rows(index + 1).Height = 9
                .Rows(index + 2).Height = 9
            Next
            .Redraw = wasRedrawing
        End With
    End Sub

    ''' <summary>
    ''' Adds two columns per category in _absenceRecords and merges the header across both. Every
    ''' second column is recorded in _excludedColumns and styled below the header. Because columns
    ''' are appended, BuildTimeRows must run first to clear the old ones and set the row count used
    ''' by the styling loop.
    ''' </summary>
    Private Sub BuildCategoryColumns()
        Dim range As CellRange
        Dim wasRedrawing As Boolean
        Dim firstColumn, secondColumn As Column
        Dim categoryId As Integer
        Dim categoryName As String
        If _absenceRecords Is Nothing Then Throw New Exception(StringTable.GetString(75067))
        With Grid
            wasRedrawing = .Redraw
            .Redraw = False
            .Rows(0).AllowMerging = True
            .Rows(0).Height = 19
            .Rows(0).Style = .Styles(StringTable.GetString(71808))
            .AllowSorting = AllowSortingEnum.None
            ' The list is emptied first so it holds only the columns added by this call, which are
            ' the ones SetColumnVisibility later acts on.
            _excludedColumns.Clear()
            For Each absenceCategory As Category In _absenceRecords
                firstColumn = .Cols.Add()
                secondColumn = .Cols.Add()
                _excludedColumns.Add(secondColumn)
                categoryName = absenceCategory.Name
                categoryId = absenceCategory.Id
                firstColumn.AllowMerging = True
                secondColumn.AllowMerging = True
                firstColumn.Width = _rowLimit
                secondColumn.Width = _rowLimit
                ' This spans header row 0 across both columns of the pair. With row 0 merging on,
                ' the category is shown once over the pair, and the same category is stored as the
                ' range's UserData.
                range = .GetCellRange(0, firstColumn.Index, 0, secondColumn.Index)
                range.Data = New CellData(absenceCategory, True)
                range.UserData = absenceCategory
            Next
            ' The style covers rows 1 to the last row, so the header row keeps its own style.
            For Each excludedColumn As Column In _excludedColumns
                range = .GetCellRange(1, excludedColumn.Index, .Rows.Count - 1, excludedColumn.Index)
                range.Style = .Styles(StringTable.GetString(75108))
            Next
            .Redraw = wasRedrawing
        End With
    End Sub

    ''' <summary>
    ''' Mode 1 hides every recorded second column, mode 2 shows only those for which ColumnHasItems
    ''' is true, and mode 3 shows them all. Any other mode value leaves their visibility unchanged.
    ''' </summary>
    Private Sub SetColumnVisibility(ByVal mode As Byte)
        Dim wasRedrawing As Boolean = Grid.Redraw
        Grid.Redraw = False
        For Each excludedColumn As Column In _excludedColumns
            Select Case mode
                Case 1
                    excludedColumn.Visible = False
                Case 2
                    If ColumnHasItems(excludedColumn) Then
                        excludedColumn.Visible = True
                    Else
                        excludedColumn.Visible = False
                    End If
                Case 3
                    excludedColumn.Visible = True
            End Select
        Next
        Grid.Redraw = wasRedrawing
    End Sub

#End Region

End Class
