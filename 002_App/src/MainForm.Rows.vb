' Drives a summary grid of bookings and a set of per-day worksheet grids in the main form. Each
' summary row stores its booking object in column 0. Selecting a row fills ContentPanel2 and puts
' the record into the Tag of both buttons, and the open, delete and double-click handlers read it
' back from CancelButton.Tag. Clicking a summary row jumps to the matching day tab and cell using
' grid row = slot − 27. HighlightCell does the reverse mapping (slot = row + 27) and keeps static
' state so it can restore the header styles of the previously highlighted cell before styling the
' new one.
Imports JasperDataLayer
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Private WithEvents DeleteLessonCommand As C1.Win.C1Command.C1Command
    Friend WithEvents SingleTeacherPaySummaryPanel As System.Windows.Forms.Panel
    Friend WithEvents TeacherPayPeriodTotalLabel As System.Windows.Forms.Label
    Friend WithEvents TodaysCountPanel As System.Windows.Forms.Panel
    Friend WithEvents PrimaryUnionLabel As System.Windows.Forms.Label
    Friend WithEvents PrimaryCountLabel As System.Windows.Forms.Label
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Friend WithEvents PrimaryLimitLabel As System.Windows.Forms.Label

    Friend Shared Function ShowInfoMessage() As Integer
        MsgBox(StringTable.GetString(203556))
    End Function

    ''' <summary>
    ''' Does nothing for a null item; if the owner id is not found, the category part of the caption
    ''' is empty.
    ''' </summary>
    Private Sub AddRowForItem(ByVal item As AttendanceMark)
        If item Is Nothing Then Exit Sub


        With item
            Dim itemCategory = _items.FindById(item.OwnerId)
            Dim categoryName As String = ""
            If Not itemCategory Is Nothing Then categoryName = itemCategory.Name

            ' Caption is the first three characters of the day name, the slot time and the
            ' category name, joined by the same separator string.
            Dim caption As String = Mid(AppContext.DayNames(item.DayIndex), 1, 3) & _
                    StringTable.GetString(16717) & _
                    CommonHelpers.SlotToTimeString(item.Slot, False) & _
                    StringTable.GetString(16717) & _
                    categoryName

            ' Column 0 holds the item object itself, because RemoveRowForItem and
            ' UpdateDetailPanel find rows by reading that cell.
            Dim rowData As Object() = {item, caption}
            Dim newRow = SummaryGrid.AddItem(rowData)
        End With

    End Sub

    ''' <summary>
    ''' Matches by reference (Is), not by value, and removes only the first matching row.
    ''' </summary>
    Friend Sub RemoveRowForItem(ByVal item As AttendanceMark)
        If item Is Nothing Then Exit Sub
        For Each gridRow As Row In SummaryGrid.Rows()

            Dim cell = SummaryGrid.GetCellRange(gridRow.Index, 0)
            If cell.Data Is item Then
                ' Exits right after removal so the row enumeration does not continue over the
                ' changed collection.
                Dim rowToRemove As Row = SummaryGrid.Rows.Remove(gridRow.Index)
                ContentPanel2.Visible = False
                ' Setting the row to 0 sends later selection handling into the header-row case,
                ' which keeps the detail panel hidden.
                SummaryGrid.Row = 0
                Exit Sub
            End If

        Next
    End Sub


    ''' <summary>
    ''' Row 0 is the header, so the panel is hidden for it and also before the form is ready.
    ''' </summary>
    Private Sub UpdateDetailPanel(
        ByVal sender As Object, ByVal e As EventArgs) Handles SummaryGrid.RowColChange

        With SummaryGrid
            If _isReady = False Then ContentPanel2.Visible = False : GoTo ExitHandler
            If .Row = 0 Then ContentPanel2.Visible = False : GoTo ExitHandler
            Dim cell = .GetCellRange(.Row, 0)
            Dim record = TryCast(cell.Data, ResultRecord)

            If Not record Is Nothing Then

                ContentPanel2.Visible = True
                NameLabel2.Text = record.DisplayName
                NameLabel.Text = Format(record.StartTime(Nothing), StringTable.GetString(2261))
                EndLabel.Text = Format(record.EndTime(Nothing), StringTable.GetString(2261))
                ' Both buttons get the same record, which lets the delete handler read
                ' CancelButton.Tag.
                CancelButton.Tag = record


                ApplyButton.Tag = record
            End If
        End With

ExitHandler:
    End Sub
    Private Sub OnOpenLessonClicked(
            ByVal sender As Object, ByVal e As EventArgs) _
            Handles CancelButton.Click
        Dim t = TryCast(CancelButton.Tag, ResultRecord)
        If t Is Nothing Then Exit Sub
        EditBooking(t)

    End Sub
    Private Sub OnDeleteLessonClicked(
            ByVal sender As Object, ByVal e As EventArgs) _
            Handles ApplyButton.Click

        ' Reads CancelButton.Tag, which UpdateDetailPanel sets to the same record as
        ' ApplyButton.Tag.
        Dim t = TryCast(CancelButton.Tag, ResultRecord)
        If t Is Nothing Then Exit Sub


        If MsgBox(StringTable.GetString(3995) & _
                  t.ToString() & StringTable.GetString(203593), MsgBoxStyle.YesNo, _
                  StringTable.GetString(10390)) = MsgBoxResult.Yes Then
            RemoveBooking(t)
            ' Clearing the tag makes the open, delete and double-click handlers do nothing until
            ' another row is selected.
            CancelButton.Tag = Nothing
        End If
    End Sub
    Private Sub SelectRowInTabGrid(
        ByVal sender As Object, ByVal e As EventArgs) Handles SummaryGrid.Click

        With SummaryGrid
            If .Row <= 0 Then Exit Sub


            Dim cell = .GetCellRange(.Row, 0)
            Dim record = TryCast(cell.Data, ResultRecord)
            If record Is Nothing Then Exit Sub
            ' Only day indexes 0 to 5 are accepted, because the index selects both the tab and the
            ' entry in _grids.
            If record.DayIndex < 0 Or record.DayIndex >= 6 Then Exit Sub
            PageTabs.SelectedIndex = record.DayIndex

            Dim ownerCol = FindOwnerColumn(record.OwnerId)
            ' Converts the slot to a grid row; for example, slot 30 gives row 3 and slot 27 gives
            ' row 0, which the next check rejects.
            Dim slotRow As Byte = record.Slot - 27

            If Not (ownerCol > 0 And slotRow > 0) Then Exit Sub
            _grids(record.DayIndex).Select(slotRow, ownerCol)

        End With
    End Sub
    Private Sub OnEditLessonClicked(
                       ByVal sender As Object, ByVal e As EventArgs) _
                       Handles SummaryGrid.DoubleClick

        Dim t = TryCast(CancelButton.Tag, ResultRecord)
        If t Is Nothing Then Exit Sub
        EditBooking(t)
    End Sub

    Private Sub OnRowDragged(
        ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.DragRowColEventArgs) Handles WorksheetGrid.AfterDragColumn

    End Sub
    Private Sub OnGridMouseDown(
        ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim grid = DirectCast(sender, C1.Win.C1FlexGrid.C1FlexGrid)
        Dim mouseCol = grid.MouseCol
        Dim mouseRow = grid.MouseRow
        ' Ignores headers (row or column 0) and positions outside the grid, such as the -1
        ' returned when the pointer is not over a cell.
        If mouseRow > 0 And mouseCol > 0 And mouseRow < grid.Rows.Count And mouseCol < grid.Cols.Count Then
            If e.Button = Windows.Forms.MouseButtons.Right Then
                ' A right click selects the cell under the pointer, so later actions apply to that
                ' cell.
                grid.Select(mouseRow, mouseCol)
            End If
        End If
    End Sub
    Private Sub OnBeforeEdit(
        ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs)
        ' Before the form is ready, edits are not cancelled.
        If _isReady = False Then Exit Sub
        Dim r = e.NewRange
        Dim t = TryCast(r.UserData, Teacher)
        ' Only cells holding an AttendanceMark, or whose UserData is a Teacher, may be edited.
        If (TypeOf (r.Data) Is AttendanceMark) = False And t Is Nothing Then
            e.Cancel = True
            Exit Sub
        End If

        ' The flag is checked only at the top-left cell of the range in the active grid.
        If _assignmentFlags(_activeGridIndex, r.r1, r.c1) Then
            e.Cancel = True

        End If

    End Sub
    Private Sub OnGridRefresh(
        ByVal sender As Object, ByVal e As EventArgs)

        Dim grid = DirectCast(sender, C1.Win.C1FlexGrid.C1FlexGrid)
        HighlightCell(grid)
    End Sub
    Private Sub HighlightCell(ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid)
        ' These statics persist across calls and are shared by all grids, so the previous
        ' highlight can be undone even when it was on another grid.
        Static lastRow As Integer = 0
        Static lastCol As Integer = 0
        Static lastGridIndex As Integer = 0
        If _isReady = False Then Exit Sub
        With grid
            Dim rowIndex = .Row
            Dim colIndex = .Col
            Dim r As CellRange
            If rowIndex > 0 And colIndex > 0 Then
                r = .GetCellRange(rowIndex, colIndex)
            Else
                Exit Sub
            End If
            ' Restores the previous row header (column 0) and column header (row 0) to their
            ' normal styles; on the first call both positions are cell (0,0).
            Dim previousGrid = _grids(lastGridIndex)
            Dim copyr = previousGrid.GetCellRange(lastRow, 0)
            Dim ddd = _activeGrid.Styles(StringTable.GetString(71787))
            CommonHelpers.ApplyCellStyle(copyr, ddd)
            copyr = previousGrid.GetCellRange(0, lastCol)
            ddd = _activeGrid.Styles(StringTable.GetString(71808))
            CommonHelpers.ApplyCellStyle(copyr, ddd)

            lastGridIndex = _activeGridIndex
            With grid
                lastRow = rowIndex
                lastCol = colIndex


                ' Even rows are moved up to the odd row above, so rows 3 and 4 both highlight the
                ' header of row 3.
                If lastRow Mod 2 = 0 Then lastRow = lastRow - 1
                If lastRow > 0 Then
                    copyr = .GetCellRange(lastRow, 0)
                    ddd = _activeGrid.Styles(StringTable.GetString(71827))
                    CommonHelpers.ApplyCellStyle(copyr, ddd)

                End If

                If lastCol > 0 Then
                    copyr = .GetCellRange(0, lastCol)
                    ddd = _activeGrid.Styles(StringTable.GetString(71827))
                    CommonHelpers.ApplyCellStyle(copyr, ddd)

                End If
            End With


            ' Becomes Nothing when the column header's UserData is not a Category.
            _displaySettings = TryCast(.GetCellRange(0, colIndex).UserData, Category)

            EditorPanel.ClearDisplay()
            DetailPanel.ClearDisplay()

            Dim t = TryCast(r.UserData, Teacher)
            If Not t Is Nothing Then
                DetailPanel._currentTeacher = t
                DetailPanel.LoadTeacher()
                DetailPanel.Visible = True
                CurrentPayload = t
            Else
                CurrentPayload = Nothing
                DetailPanel.Visible = False
            End If


            Dim dc As AttendanceMark = GetEntryAt(rowIndex, colIndex)
            ' Cleared first, so the slot for this day grid holds Nothing whenever the cell has no
            ' entry.
            _lessonsByDay(_activeGridIndex) = Nothing
            If TypeOf dc Is AttendanceMark Then
                _lessonsByDay(_activeGridIndex) = dc
            End If


            UpdateCommandState(dc)

            StatusLabel.Visible = False

            ' Inverse of the slot − 27 mapping; for example, row 3 shows the time for slot 30.
            EditorPanel.Visible = True : StatusLabel.Text = CommonHelpers.SlotToDateTime(rowIndex + 27).ToShortTimeString
            ShowEditor(dc)

            ' When not previewing, an empty cell hides the editor and shows the time label
            ' instead. When previewing, clicking the current preview node changes nothing.
            If dc Is Nothing And _isPreviewing = False Then
                EditorPanel.Visible = False : StatusLabel.Visible = True
            ElseIf _isPreviewing = True And (dc Is _previewNode) = False Then
                ' −1 means there is no earlier preview cell; otherwise its Selected bit is cleared
                ' with And Not before the new position is stored.
                If _previewGrid > -1 Then _cellStates(_previewGrid, _previewRow, _previewCol) = _cellStates(_previewGrid, _previewRow, _previewCol) And Not AppContext.CellFlag.Selected
                _previewGrid = _activeGridIndex
                _previewRow = rowIndex
                _previewCol = colIndex


                ' Sets only the Selected bit and leaves the other flags on the cell unchanged.
                _cellStates(_activeGridIndex, rowIndex, colIndex) = _cellStates(_activeGridIndex, rowIndex, colIndex) Or AppContext.CellFlag.Selected
                If Not dc Is Nothing Then
                    RememberCounter(DirectCast(dc, ResultRecord))

                ElseIf Not CurrentPayload Is Nothing Then
                    ' An empty cell under a Teacher payload is previewed using the slot (row + 27)
                    ' and the column's Category.
                    ApplyPreviewSettings(CurrentPayload, rowIndex + 27, _displaySettings)


                End If
            End If
        End With
    End Sub
End Class
