' Handles colouring, adding, editing and inspecting lessons on the attendance grid. A grid row
' plus 27 gives a period number, and each column maps to a group. The entry points read the
' current cell and ignore header row or column 0 and any out-of-range index. They then open
' LessonEditForm2 set up for a new or existing item. A result is saved either through SaveItem or,
' when the context is locked, through an AttendanceRecord that is applied, checked, written to the
' database and added to Context.Records. After a save, the item list, the teacher details and the
' grid selection follow the saved item.
Partial Public Class AttendanceForm3
	Inherits System.Windows.Forms.Form

#Region " Fields "

#End Region

#Region " Shadows Properties "

#End Region

#Region " Shadows Methods "

	''' <summary>
	''' Scans every column and every data row from 1, so header row 0 is skipped. Cells holding a
	''' GroupItem or ContainerItem whose TeacherId matches get the teacher's colours. All other
	''' cells keep their current style, so other teachers' colours are not reset.
	''' </summary>
	Friend Sub ApplyCellColors(ByVal teacher As Teacher)
      If teacher Is Nothing Then Exit Sub
			For Each colGrid As C1.Win.C1FlexGrid.Column In Grid.Cols
        For Row As Integer = 1 To Grid.Rows.Count - 1
          Dim cr As C1.Win.C1FlexGrid.CellRange = Grid.GetCellRange(Row, colGrid.Index)
          ' Select Case True runs only the first branch whose TypeOf test holds.
          Select Case True
            Case TypeOf cr.Data Is GroupItem
              Dim sod As GroupItem = CType(cr.Data, GroupItem)
              If sod.TeacherId = teacher.Id Then
                cr.Style.BackColor = teacher.BackColor
                cr.Style.ForeColor = teacher.ForeColor
              End If
            Case TypeOf cr.Data Is ContainerItem
              Dim sod As ContainerItem = CType(cr.Data, ContainerItem)
              If sod.TeacherId = teacher.Id Then
                cr.Style.BackColor = teacher.BackColor
                cr.Style.ForeColor = teacher.ForeColor
              End If
          End Select
        Next Row
			Next colGrid
	End Sub

#End Region

#Region " ShortCut "

	Private Sub EditCurrentCell()
		Dim Row As Integer = Grid.Row
		Dim Col As Integer = Grid.Col
		' Rejects header row and column 0, negative indexes, and indexes past the last row or
		' column.
		If Row <= 0 Or Row >= Grid.Rows.Count Then Exit Sub
		If Col <= 0 Or Col >= Grid.Cols.Count Then Exit Sub
		' TryCast gives Nothing for items that are not LessonRecord, and EditCell then ignores
		' them.
		Dim cell As LessonRecord = TryCast(GetItemAt(Row, Col), LessonRecord)
		EditCell(cell)
	End Sub

	Private Sub EditCell(ByVal cell As LessonRecord)
    If cell Is Nothing Then Exit Sub
    ' A GroupItem opens the lesson editor, while a ContainerItem opens its details view instead.
    If TypeOf cell Is GroupItem Then EditExistingCell(cell)
    If TypeOf cell Is ContainerItem Then ShowDetails(CType(cell, ScheduleItem))
	End Sub

	Private Sub OnEditClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuDS_EditLesson.Click, EditCellButton.Click
		EditOrAddCell()
	End Sub

	Private Sub EditOrAddCell()
    Dim Row As Integer = Grid.Row
    Dim Col As Integer = Grid.Col
    If Row <= 0 Or Row >= Grid.Rows.Count Then Exit Sub
    If Col <= 0 Or Col >= Grid.Cols.Count Then Exit Sub
    Dim existing As ScheduleItem = GetItemAt(Row, Col)
    ' Only adds: if the cell already holds an item, nothing happens.
    If existing IsNot Nothing Then Exit Sub
    Dim SelectContent As New LessonEditForm2()
    SelectContent.Context = Context
    SelectContent.IsNew = True
    ' Grid row 1 gives time slot 28. CByte throws OverflowException once Row + 27 exceeds 255.
    SelectContent.TimeSlot = ConflictCheck.GetTimeSlot(CByte(Row + 27))
    SelectContent.Group = GetColumnItem(Col)
    SelectContent.SelectedDate = CurrentDate
    If SelectContent.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
    Dim sod As GroupItem = SelectContent.Item
    If sod Is Nothing Then Exit Sub
    ' In a locked context the addition is stored as an Added attendance record rather than through
    ' SaveItem.
    If Context.IsLocked Then
      Dim record As AttendanceRecord = AttendanceRecord.Create(Context, AttendanceRecord.CellStateValue.Added, Nothing, sod, Nothing, Nothing)
      sod = TryCast(record.Apply(Context), GroupItem)
      ' If Apply does not return a GroupItem, the record is invalid, or any conflict is reported,
      ' an error is shown and nothing is saved.
      If sod Is Nothing OrElse Not record.IsValid OrElse record.Result <> ConflictCheck.ConflictResult.None Then
        MsgBox(StringTable.GetString(74454), MsgBoxStyle.Critical, StringTable.GetString(74425))
        Exit Sub
      End If
      Try
        ' If the database save fails, Records and the grid stay unchanged.
        record.Save(AppContext.AppDatabase.Connection)
      Catch ex As Exception
        LogModule.ShowError(ex, True)
        Exit Sub
      End Try
      Context.Records.Add(record)
      RefreshStatus(Context)
      ApplyStyle(sod, CType(Nothing, ResultRecord))
    Else
      ' SaveItem's result is not checked, so the selection below updates even when the save did
      ' not succeed.
      Dim saved As Boolean = SaveItem(sod, Nothing)
    End If
    EmptyStateLabel.Visible = False
    UpdateSelection(sod)
    SelectCellByData(sod)
	End Sub

	Private Sub EditExistingCell(ByVal cell As ScheduleItem)
    Dim so1, so As GroupItem
    If Not TypeOf cell Is GroupItem Then Exit Sub
    so = CType(cell, GroupItem)
    ' The clone is taken before the dialog can change the item, so SaveItem receives the pre-edit
    ' state as its second argument.
    so1 = CType(so.Clone(), GroupItem)
    Dim SelectContent As New LessonEditForm2()
    SelectContent.Context = Context
    SelectContent.IsNew = False
    SelectContent.Item = CType(cell, GroupItem)
    SelectContent.Group = cell.Group
    SelectContent.SelectedDate = CurrentDate
    If SelectContent.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
    so = SelectContent.Item
    ' The dialog must hand back the same instance it was given; Nothing or a different object
    ' abandons the save.
    If so Is Nothing OrElse so IsNot cell Then Exit Sub
    Dim saved As Boolean = SaveItem(so, so1)
    UpdateSelection(so)
    SelectCellByData(so)
  End Sub

	Private Sub AddNewCell()
    Dim SelectContent As New LessonEditForm2()
		SelectContent.Context = Context
		Dim Row As Integer = Grid.Row
		Dim Col As Integer = Grid.Col
		If Row <= 0 Or Row >= Grid.Rows.Count Then Exit Sub
		If Col <= 0 Or Col >= Grid.Cols.Count Then Exit Sub
		SelectContent.IsNew = True
		If Context.IsLocked Then
			SelectContent.IsLocked = True
		Else
			SelectContent.IsLocked = False
		End If
		SelectContent.TimeSlot = ConflictCheck.GetTimeSlot(CByte(Row + 27))
		SelectContent.Group = GetColumnItem(Col)
		SelectContent.SelectedDate = CurrentDate
		' The dialog gets the conflict check and save routines and does its own checking and
		' saving, so the dialog result is not used here.
		SelectContent.SetSiblingActions(AddressOf CheckItemConflict, AddressOf SaveItem)
		SelectContent.ShowDialog()
	End Sub

	Private Sub PickAndAddCell()
		Dim SelectContent As New RowPickerDialog()
		If SelectContent.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
		Dim so As Assignment2 = SelectContent._selectedItem
    If so Is Nothing Then Exit Sub
    Dim item As New ContainerItem(so, Context)
    item.Group = _currentGroup
    item.GroupId = _currentGroup.Id
    ' The end period set by the constructor is captured before StartPeriod is assigned and written
    ' back afterward.
    Dim sit As Integer = item.EndPeriod
    item.StartPeriod = CByte(Grid.Row + 27)
    item.EndPeriod = CByte(sit)
    Dim e As ConflictCheck.ConflictResult = CheckItemConflict(item)
    ' Only the teacher, room and locked-date conflicts show a message. Any other non-None result
    ' exits without one.
    Select Case e
      Case ConflictCheck.ConflictResult.TeacherBusy
        Dim it As MsgBoxResult = MsgBox(StringTable.GetString(74571), MsgBoxStyle.Critical, StringTable.GetString(74759))
			Case ConflictCheck.ConflictResult.RoomBusy
        Dim it As MsgBoxResult = MsgBox(StringTable.GetString(74790), MsgBoxStyle.Critical, StringTable.GetString(60982))
			Case ConflictCheck.ConflictResult.DateLocked
        Dim it As MsgBoxResult = MsgBox(StringTable.GetString(61015), MsgBoxStyle.Critical, StringTable.GetString(61173))
		End Select
    If e <> ConflictCheck.ConflictResult.None Then Exit Sub
    Dim saved As Boolean = SaveItem(item, Nothing)
  End Sub

	Private Sub ShowDetails(ByVal cell As ScheduleItem)
    ' Picks the overload by runtime type; other types do nothing.
    If TypeOf cell Is ContainerItem Then ShowDetails(CType(cell, ContainerItem))
    If TypeOf cell Is Assignment2 Then ShowDetails(CType(cell, Assignment2))
	End Sub

	Private Sub ShowDetails(ByVal assignment As Assignment2)
	End Sub

	Private Sub ShowDetails(ByVal container As ContainerItem)
		Dim SelectContent As New LessonEditForm2()
		SelectContent.Context = Context
		SelectContent.Container = container
		SelectContent.IsNew = False
		SelectContent.SetSiblingActions(AddressOf CheckItemConflict, AddressOf SaveItem)
		' The details view is always opened unlocked, whatever Context.IsLocked says.
		SelectContent.IsLocked = False
		SelectContent.Group = container.Group
		SelectContent.SelectedDate = CurrentDate
		Dim DialogResult As Windows.Forms.DialogResult = SelectContent.ShowDialog()
	End Sub

	Private Sub RefreshDetails()
		ItemList.ClearFields()
		Details.ClearDisplay()
	End Sub

	Private Sub UpdateSelection(ByVal cell As ScheduleItem)
    ' ItemList ends up visible only for a GroupItem or ContainerItem. Any other value, including
    ' Nothing, hides it.
    Dim Visibility As Boolean = False
    If TypeOf cell Is GroupItem Then
      Dim sod As GroupItem = TryCast(cell, GroupItem)
      If sod Is Nothing Then
        Exit Sub
      Else
        Visibility = True
        ItemList.CurrentItem = sod
        ' The item's teacher is loaded into the details panel alongside the list selection.
        Details._currentTeacher = sod.Teacher
        Details.LoadTeacher()
      End If
    ElseIf TypeOf cell Is ContainerItem Then
      Dim so As ContainerItem = CType(cell, ContainerItem)
      If so Is Nothing Then
        Exit Sub
      Else
        Visibility = True
        ItemList.CurrentItem = so
        Details._currentTeacher = so.Teacher
        Details.LoadTeacher()
      End If
    End If
    ItemList.Visible = Visibility
	End Sub

#End Region

End Class
