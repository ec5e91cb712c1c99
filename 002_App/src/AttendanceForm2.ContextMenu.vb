' Drives the attendance grid's right-click menus and the actions behind them. UpdateMenuVisibility
' shows or hides items in GridContextMenu when Attendance.IsLocked, or in EmptyContextMenu
' otherwise, depending on the runtime type of the item it is given. The Click handlers then pass
' control to the dialog openers, to HandleGridCellClick, which writes an attendance mark, or to
' AddCellEntry, which adds a lesson to an empty cell. Both of those read Grid.Row and Grid.Col and
' reject row 0, column 0 and positions past the grid. BuildTimeGrid lays out the time column those
' rows stand for.
Imports C1.Win.C1FlexGrid

Partial Public Class AttendanceForm2
    Inherits Form
    Implements Dialogs.IDocumentHandler, Dialogs.IPromptHandler, ChangeBroadcaster.ISubscriber

    ''' <summary>
    ''' Sender is read with TryCast, so anything that is not a ScheduleItem becomes Nothing and
    ''' reaches an Else branch. Within each branch the blanket loops run first and the single-item
    ''' lines after them override them.
    ''' </summary>
    Private Sub UpdateMenuVisibility(ByVal Sender As Object)
        Dim oItem As ScheduleItem = TryCast(Sender, ScheduleItem)

        If Attendance.IsLocked Then
            ' Separators are not ToolStripMenuItem, so TryCast gives Nothing for them and this
            ' loop leaves their visibility as it was.
            For Each tsi As Object In GridContextMenu.Items
                Dim tsmi As ToolStripMenuItem = TryCast(tsi, ToolStripMenuItem)
                If tsmi IsNot Nothing Then tsmi.Visible = True
            Next

            ' The type tests run in this order, so an object that matches more than one of them
            ' takes the first matching branch.
            If TypeOf oItem Is ResultRecord Then
                Dim oCell As ResultRecord = CType(oItem, ResultRecord)
                Dim bEnable As Boolean = True

                RefreshMenuItem.Visible = False
                FileMenuItem.Visible = True
                FileMenuItem.Text = oItem.ToString
                FileSeparator2.Visible = True
                UndoMenuItem2.Visible = bEnable
                CloseMenuItem.Visible = bEnable
                SelectAllMenuItem.Visible = bEnable
                IndexMenuItem.Visible = bEnable
                SearchMenuItem.Visible = False

            ElseIf TypeOf oItem Is AttendanceRecord Then
                ' Hides every menu item, and the lines after it reveal only the header and refresh
                ' items.
                For Each tsi As Object In GridContextMenu.Items
                    Dim tsmi As ToolStripMenuItem = TryCast(tsi, ToolStripMenuItem)
                    If tsmi IsNot Nothing Then tsmi.Visible = False
                Next
                FileMenuItem.Visible = True
                FileMenuItem.Text = StringTable.GetString(94702) & oItem.ToString
                RefreshMenuItem.Visible = True
                SelectSeparator.Visible = False
                HelpSeparator2.Visible = False

            ElseIf TypeOf oItem Is Assignment2 Then
                For Each tsi As Object In GridContextMenu.Items
                    Dim tsmi As ToolStripMenuItem = TryCast(tsi, ToolStripMenuItem)
                    If tsmi IsNot Nothing Then tsmi.Visible = False
                Next
                Dim oAssignment As Assignment2 = CType(oItem, Assignment2)
                FileMenuItem.Text = oAssignment.Title
                FileMenuItem.Visible = True

            Else
                ' Also reached when Sender was Nothing or of an unlisted type.
                For Each tsi As Object In GridContextMenu.Items
                    Dim tsmi As ToolStripMenuItem = TryCast(tsi, ToolStripMenuItem)
                    If tsmi IsNot Nothing Then tsmi.Visible = False
                Next
                RefreshMenuItem.Visible = False
                SearchMenuItem.Visible = True
            End If
        Else
            If TypeOf oItem Is GroupItem Then
                EditMenuItem3.Text = oItem.ToString
                ' Unlike the locked loops, this one sets separators as well as menu items.
                For Each tsi As Object In EmptyContextMenu.Items
                    If TypeOf tsi Is ToolStripMenuItem Then CType(tsi, ToolStripMenuItem).Visible = True
                    If TypeOf tsi Is ToolStripSeparator Then CType(tsi, ToolStripSeparator).Visible = True
                Next
                PrintMenuItem2.Visible = False
                FindMenuItem.Visible = False
                ReplaceMenuItem.Visible = False
                SettingsMenuItem.Enabled = True
                AboutMenuItem.Visible = True

            ElseIf TypeOf oItem Is ContainerItem Then
                ' This branch sets items one by one with no blanket loop, so any item it does not
                ' name keeps the visibility left by the previous call.
                Dim oContainer As ContainerItem = CType(oItem, ContainerItem)
                EditMenuItem3.Text = oContainer.Title
                EditMenuItem3.Visible = True
                EditSeparator2.Visible = True
                CopyMenuItem.Visible = True
                PasteMenuItem.Visible = False
                PasteMenuItem.Visible = False
                DeleteMenuItem.Visible = False
                SelectAllMenuItem2.Visible = False
                ViewMenuItem.Visible = False
                PrintMenuItem2.Visible = False
                FindMenuItem.Visible = False
                ReplaceMenuItem.Visible = False
                RecentMenuItem.Visible = False
                UndoMenuItem.Visible = False
                AboutMenuItem.Visible = True
                SettingsMenuItem.Enabled = True
                ToolsMenuItem.Visible = True
                ToolsSeparator.Visible = True
                HelpMenuItem.Visible = True
                HelpSeparator.Visible = True
                AboutMenuItem.Visible = True
                ExitMenuItem2.Visible = True
                PreviewMenuItem.Visible = True
                EditMenuItem2.Visible = True

            Else
                For Each tsi As Object In EmptyContextMenu.Items
                    If TypeOf tsi Is ToolStripMenuItem Then CType(tsi, ToolStripMenuItem).Visible = False
                    If TypeOf tsi Is ToolStripSeparator Then CType(tsi, ToolStripSeparator).Visible = False
                Next
                PreviewMenuItem.Visible = True
                PrintMenuItem2.Visible = True
                FindMenuItem.Visible = True
                ReplaceMenuItem.Visible = True
                ' Settings is disabled here rather than hidden. It keeps whatever visibility an
                ' earlier call gave it, and the GroupItem and ContainerItem branches enable it
                ' again.
                SettingsMenuItem.Enabled = False
                AboutMenuItem.Visible = False
            End If
        End If
    End Sub

    Private Sub HandleSaveClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IndexMenuItem.Click, ExitMenuItem2.Click
        ShowCellEditor()
    End Sub

    Private Sub HandleSelectionDialogClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecentMenuItem.Click
        ApplySelectionState()
    End Sub

    Private Sub HandleEditDialogClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoMenuItem.Click
        OpenEditDialog()
    End Sub

    ''' <summary>
    ''' Turns the clicked menu item into one of four CellStateValue marks for the current cell. It
    ''' does nothing unless the attendance is locked.
    ''' </summary>
    Private Sub HandleGridCellClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseMenuItem.Click, UndoMenuItem2.Click, RedoMenuItem2.Click, SelectAllMenuItem.Click
        Dim iCol As Integer
        Dim eAction As AttendanceRecord.CellStateValue
        Dim iRow As Integer
        Dim oCell As ResultRecord
        Dim tsmi As ToolStripMenuItem
        Dim eStatus As AttendanceStatus.AttendanceStatusEnum

        ' Attendance marks are applied only while Attendance.IsLocked.
        If Attendance.IsLocked Then
            iRow = Grid.Row
            iCol = Grid.Col

            ' Row 0 and column 0 hold the header and the time labels, so they can never take a
            ' mark. For example, Grid.Row = 0 exits here.
            If Not (iRow > 0 And iCol > 0 And iRow < Grid.Rows.Count And iCol < Grid.Cols.Count) Then Exit Sub

            oCell = TryCast(GetEntryAt(iRow, iCol), ResultRecord)
            If oCell Is Nothing Then Exit Sub

            ' CType relies on the handler being wired only to ToolStripMenuItem clicks. Any other
            ' sender would throw InvalidCastException.
            tsmi = CType(sender, ToolStripMenuItem)
            ' Select Case True compares object identity, so each Case matches only the exact menu
            ' item instance.
            Select Case True
                Case tsmi Is CloseMenuItem
                    eAction = AttendanceRecord.CellStateValue.Absent
                Case tsmi Is UndoMenuItem2
                    eAction = AttendanceRecord.CellStateValue.Present
                Case tsmi Is SelectAllMenuItem
                    eAction = AttendanceRecord.CellStateValue.Late
                Case tsmi Is RedoMenuItem2
                    eAction = AttendanceRecord.CellStateValue.Excused
            End Select

            ' Only Absent and Excused go through the status step. When Option1 is set,
            ' ConfirmStatusChange may change the status, and the result is mapped back to an
            ' action. For example, Excused clicked and Absent returned gives an Absent mark, while
            ' any other returned status leaves eAction as it was.
            If eAction = AttendanceRecord.CellStateValue.Absent Or eAction = AttendanceRecord.CellStateValue.Excused Then
                eStatus = AttendanceStatus.AttendanceStatusEnum.Absent
                If eAction = AttendanceRecord.CellStateValue.Excused Then eStatus = AttendanceStatus.AttendanceStatusEnum.Excused
                If AppContext.Configuration.Options.Option1.Value Then eStatus = ConfirmStatusChange(oCell, eStatus)
                If eStatus = AttendanceStatus.AttendanceStatusEnum.Absent Then
                    eAction = AttendanceRecord.CellStateValue.Absent
                ElseIf eStatus = AttendanceStatus.AttendanceStatusEnum.Excused Then
                    eAction = AttendanceRecord.CellStateValue.Excused
                End If
            End If

            AddOrReplaceEntry(oCell, eAction)
        End If
    End Sub

    Private Sub HandleRefreshClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingsMenuItem.Click, AboutMenuItem.Click
        ShowEntryDialog()
    End Sub

    Private Sub HandleClearClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearMenuItem.Click
        ApplySelectionState()
    End Sub

    Private Sub HandleEditClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditMenuItem.Click
        OpenEditDialog()
    End Sub

    Private Sub HandleAddCellClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviewMenuItem.Click
        AddCellEntry()
    End Sub

    ''' <summary>
    ''' Works only while the attendance is unlocked, the reverse of HandleGridCellClick. It opens
    ''' LessonDetailsForm only for a cell whose Data is Nothing.
    ''' </summary>
    Private Sub AddCellEntry()
        Dim iCol As Integer
        Dim oRange As CellRange
        Dim oDetails As LessonDetailsForm
        Dim iRow As Integer

        If Not Attendance.IsLocked Then
            oDetails = New LessonDetailsForm()
            iRow = Grid.Row
            iCol = Grid.Col

            If Not (iRow > 0 And iCol > 0 And iRow < Grid.Rows.Count And iCol < Grid.Cols.Count) Then Exit Sub

            oRange = Grid.GetCellRange(iRow, iCol)
            If oRange.Data IsNot Nothing Then Exit Sub

            oDetails._lessonDate = CurrentDate
            ' The length comes from the row number: row 1 gives 28 and row 66 gives 93. A row
            ' above 228 would make CByte throw OverflowException.
            oDetails._lengthMinutes = CByte(iRow + 27)
            oDetails._studio = CurrentSession
            oDetails._attendance = Attendance
            Dim oResult As DialogResult = oDetails.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Colours every cell whose GroupItem.Teacher or ResultRecord.Instructor is the same instance
    ''' as oTeacher. Matching uses Is, so an equal but separate Teacher object does not match. Cells
    ''' that do not match are never reset, and a Nothing teacher changes nothing.
    ''' </summary>
    Friend Sub HighlightMatchingCells(ByVal oTeacher As Teacher)
        Dim oColumn As Column
        Dim oRange As CellRange
        Dim iRow As Integer
        Dim oGroup As GroupItem
        Dim oCell As ResultRecord

        If oTeacher Is Nothing Then
        Else
            For Each oColumn In Grid.Cols
                ' Row 0 is skipped, but every column, including column 0, is scanned.
                For iRow = 1 To Grid.Rows.Count - 1
                    oRange = Grid.GetCellRange(iRow, oColumn.Index)
                    If TypeOf oRange.Data Is GroupItem Then
                        oGroup = TryCast(oRange.Data, GroupItem)
                        If Not oGroup Is Nothing Then
                            If oGroup.Teacher Is oTeacher Then
                                oRange.Style.BackColor = oTeacher.BackgroundColor
                                oRange.Style.ForeColor = oTeacher.TextColor
                            End If
                        End If
                    ElseIf TypeOf oRange.Data Is ResultRecord Then
                        oCell = TryCast(oRange.Data, ResultRecord)
                        If Not oCell Is Nothing Then
                            If oCell.Instructor Is oTeacher Then
                                oRange.Style.BackColor = oTeacher.BackgroundColor
                                oRange.Style.ForeColor = oTeacher.TextColor
                            End If
                        End If
                    End If
                Next
            Next
        End If
    End Sub

    Private Sub ApplySelectionState()
        ' Does nothing when no item is selected. Otherwise it hands the selected student to
        ' Dialogs.ShowPrompt with False.
        If _currentSelection IsNot Nothing Then Dialogs.ShowPrompt(_currentSelection.Student, False)
    End Sub

    Private Sub OpenEditDialog()
        ' Needs both a selection and its Student. The student's Roster supplies the list and the
        ' form opens modally, owned by this form.
        If _currentSelection IsNot Nothing AndAlso _currentSelection.Student IsNot Nothing Then
            Dim oInfo As New LessonInfoForm()
            oInfo.StudentSource = _currentSelection.Student.Roster
            oInfo.InitialStudent = _currentSelection.Student
            Dim oResult As DialogResult = oInfo.ShowDialog(Me)
        End If
    End Sub

    Private Sub EditSelectedItem()
        Dim oStudents As LessonStudentsForm

        ' Only a ContainerItem selection opens LessonStudentsForm. On OK, ProcessEntry runs before
        ' SaveItem, both given the same selection.
        If _currentSelection IsNot Nothing AndAlso TypeOf _currentSelection Is ContainerItem Then
            oStudents = New LessonStudentsForm()
            oStudents.SelectedItem = _currentSelection
            If oStudents.ShowDialog() = DialogResult.OK Then
                Dim bProcessed As Boolean = ProcessEntry(_currentSelection, Nothing)
                Dim bSaved As Boolean = SaveItem(_currentSelection, Nothing)
            End If
        End If
    End Sub

    Private Sub OnLayoutPlaceholder()
    End Sub

    Private Sub BuildTimeGrid()
        Dim iHour, iMinute As Integer
        Dim sMinutes As String
        Dim i As Integer
        Dim bRedraw As Boolean

        ' Redraw is saved, turned off during the batch of changes, and restored afterwards, so the
        ' grid does not repaint once per row.
        With Grid
            bRedraw = .Redraw
            .Redraw = False
            ' 67 rows is header row 0 plus 33 slots of two rows each. Column 0 and Free merging
            ' let each pair with identical labels merge into one cell.
            .Rows.Count = 67
            .Cols.Count = 1
            .Cols(0).Style = .Styles(StringTable.GetString(71787))
            .Cols(0).AllowMerging = True
            .Rows(0).Style = .Styles(StringTable.GetString(71808))
            .AllowMerging = AllowMergingEnum.Free

            For i = 0 To 64 Step 2
                ' i only takes even values, so i Mod 4 is 0 or 2 and the minute is 0 or 30. For
                ' example, i=2 gives 7:30, i=4 gives 8:00 and i=64 gives hour 23, which fills rows
                ' 65 and 66.
                iHour = CInt(Math.Floor(i / 4) + 7)
                iMinute = (i Mod 4) * 15
                sMinutes = StringTable.GetString(75052)
                ' A zero minute uses a string-table entry instead of the digit 0.
                If iMinute > 0 Then sMinutes = CStr(iMinute)
                ' Converts to a 12-hour clock, so i=24 gives hour 13, shown as 1.
                If iHour >= 13 Then iHour = iHour - 12
                Grid(i + 1, 0) = CStr(iHour) & StringTable.GetString(75057) & sMinutes & StringTable.GetString(75060)
                Grid(i + 2, 0) = CStr(iHour) & StringTable.GetString(75057) & sMinutes & StringTable.GetString(75060)
                .Rows(i + 1).Height = 9
                .Rows(i + 2).Height = 9
            Next

            .Redraw = bRedraw
        End With

        DetailView.Location = Notifier.Location
    End Sub

End Class
