' Handles editing of attendance cells in DetailGrid: a selection change fills the detail panel
' from the cell's LessonRecord, a double-click opens LessonEditForm2, a right-click moves the
' selection and relabels context commands, and status commands write an attendance status into the
' selected cell. Changes are persisted through the item's own Save or Update on
' AppContext.AppDatabase.Connection, and the same refresh sequence follows: UpdateSummaryLabels,
' ApplyAssignmentToRows with _currentOrder, then OnSummaryRefresh. Commands that act on the
' current item read DetailGrid.Row and Col, or the _lessonEntryData field that ShowDetails sets,
' so the selection must be made before they run.
Imports C1.Win.C1FlexGrid
Partial Public Class AttendanceForm
    Inherits System.Windows.Forms.Form
    Implements ChangeBroadcaster.ISubscriber

#Region "Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Runs on double-click, not on selection change. It reads the current cell's UserData, so
    ''' the editor opens only when the cell's UserData is a LessonRecord.
    ''' </summary>
    Private Sub OnGridSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DetailGrid.DoubleClick
        If TypeOf DetailGrid.GetCellRange(DetailGrid.Row, DetailGrid.Col).UserData Is LessonRecord Then
            Me.EditItem(DirectCast(DetailGrid.GetCellRange(DetailGrid.Row, DetailGrid.Col).UserData, LessonRecord))
        End If
    End Sub

    ''' <summary>
    ''' Keeps the detail panel in step with the selected cell, and hides it when the cell carries no
    ''' LessonRecord.
    ''' </summary>
    Private Sub ShowCellDetails(ByVal sender As Object, ByVal e As System.EventArgs) Handles DetailGrid.RowColChange
        Dim r As Row
        Dim grid As C1.Win.C1FlexGrid.C1FlexGrid
        Dim c As Integer = DetailGrid.Row
        ' Row 0 and negative row indexes return at once, so the panel and labels keep whatever
        ' they last showed.
        If c <= 0 Then Return
        r = DetailGrid.Rows(DetailGrid.Row)
        Dim i As Integer = DetailGrid.Col

        ' Without edit rights the method returns before ClearDetailLabels, so earlier label text
        ' stays on screen.
        If Not Me._canEdit Then Return

        Me.ClearDetailLabels()
        grid = DetailGrid
        ' Node rows return after the labels are cleared, but DetailPanel keeps its previous
        ' visibility.
        If r.IsNode Then
            Return
        End If

        ' Check if in columns
        If i < Me.ActionColumn.Index + 0 _
            Or i > Me.ActionColumn.Index + 5 Then
            Return
        End If
        ' Only the six columns from ActionColumn.Index through ActionColumn.Index + 5 reach this
        ' point; with ActionColumn.Index = 3, columns 3 to 8 pass, while 2 or 9 returned above.
        Dim range As C1.Win.C1FlexGrid.CellRange
        range = grid.GetCellRange(r.Index, i)

        If TypeOf range.UserData Is LessonRecord Then
            Me.ShowDetails(DirectCast(range.UserData, LessonRecord))
            Return
        End If
        ' An in-range cell that holds no LessonRecord hides the panel.
        Me.DetailPanel.Visible = False
    End Sub

    ''' <summary>
    ''' A right-click inside the data area selects the clicked cell and prepares the context command
    ''' texts for its item.
    ''' </summary>
    Private Sub OnGridMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DetailGrid.MouseDown
        Dim rowIdx As Integer = DetailGrid.MouseRow
        Dim colIdx As Integer = DetailGrid.MouseCol
        Dim cRange As CellRange = DetailGrid.GetCellRange(rowIdx, colIdx)
        ' Row and column 0 and indexes beyond the grid's counts are ignored.
        If rowIdx > 0 And colIdx > 0 And rowIdx < DetailGrid.Rows.Count _
            And colIdx < DetailGrid.Cols.Count Then
            If e.Button = Windows.Forms.MouseButtons.Right Then
                ' Moving the selection here means commands that later read DetailGrid.Row and Col,
                ' such as ApplyStatus and ToggleApproval, act on the clicked cell.
                DetailGrid.Row = rowIdx
                DetailGrid.Col = colIdx
                If (TypeOf cRange.UserData Is GroupItem OrElse TypeOf cRange.UserData Is ContainerItem) Then
                    ' Other UserData types leave the command states as they were.
                    Me.UpdateCommandStates(DirectCast(cRange.UserData, LessonRecord))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets menu texts and visibility for a container or group item; items of neither type change
    ''' nothing.
    ''' </summary>
    Private Sub UpdateCommandStates(ByVal item As LessonRecord)
        If TypeOf item Is ContainerItem Then
            Me.EditCommand.Text = StringTable.GetString(2031)
            Me.AboutCommand.Text = StringTable.GetString(2062)
            Me.ApproveCommand.Visible = False
            Dim std As ContainerItem = TryCast(item, ContainerItem)
            ' The override command appears only for unlocked attendance containers, which are the
            ' same conditions ToggleApproval checks, and its text depends on IsAssigned.
            If std.Kind = ItemKind.Attendance Then

                If std.IsLocked Then
                    Me.OverrideCommand.Visible = False
                ElseIf std.IsAssigned Then
                    Me.OverrideCommand.Visible = True
                    Me.OverrideCommand.Text = StringTable.GetString(2087)
                Else
                    Me.OverrideCommand.Visible = True
                    Me.OverrideCommand.Text = StringTable.GetString(2130)
                End If

            Else
                Me.OverrideCommand.Visible = False
            End If

        ElseIf TypeOf item Is GroupItem Then
            Me.EditCommand.Text = StringTable.GetString(2173)
            Me.AboutCommand.Text = StringTable.GetString(2206)
            Me.ApproveCommand.Visible = False
            Me.OverrideCommand.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Resets the panel's state first, so a Nothing item leaves the panel hidden and _lookupSource,
    ''' _lessonEntryData and _selectedEmployeeId all Nothing.
    ''' </summary>
    Private Sub ShowDetails(ByVal item As LessonRecord)
        Me.DetailPanel.Visible = False
        Me._lookupSource = Nothing
        Me._lessonEntryData = Nothing
        Me._selectedEmployeeId = Nothing
        Dim startDate As Date = Nothing

        If item Is Nothing Then
            Return
        End If
        Me._lessonEntryData = item
        If TypeOf item Is GroupItem Then

            Dim std As GroupItem = DirectCast(item, GroupItem)
            ' A group without an assigned student leaves NameLabel2 with its previous text and the
            ' lookup fields Nothing.
            If std.AssignedStudent IsNot Nothing Then
                Me.NameLabel2.Text = std.AssignedStudent.DisplayName
                Me._lookupSource = std.AssignedStudent
                Me._selectedEmployeeId = Me._lookupSource.Settings
            End If

            Me.EmployeeLabel.Text = std.Description(Nothing)
            Me.InfoLabel.Text = std.InfoText
            Me.DetailButton.Visible = True
            Me.PrimaryButton2.Text = StringTable.GetString(2173)
            Me.AddButton.Text = StringTable.GetString(2206)
        ElseIf TypeOf item Is ContainerItem Then
            Dim fdr As ContainerItem = DirectCast(item, ContainerItem)
            Me.NameLabel2.Text = fdr.Title
            Me.EmployeeLabel.Text = fdr.Description(Nothing)
            Me.InfoLabel.Text = StringTable.GetString(2233)
            Me.DetailButton.Visible = False

            Me.PrimaryButton2.Text = StringTable.GetString(2031)
            Me.AddButton.Text = StringTable.GetString(2062)
        End If
        ' Hours and overtime are both read through the item's ScheduleItem view with a Nothing
        ' argument and formatted with the same format string.
        Me.HoursLabel.Text = DirectCast(item, ScheduleItem).Hours(Nothing).ToString(StringTable.GetString(2256))
        Me.OvertimeLabel.Text = DirectCast(item, ScheduleItem).Overtime(Nothing).ToString(StringTable.GetString(2256))
        If Not item.Period Is Nothing Then
            startDate = item.Period.StartDate
        End If
        ' An unset Date is year 1, so an item with no Period fails this test and DateLabel keeps
        ' its previous text; a start date in 2024 passes.
        If startDate.Year > 1990 Then
            Me.DateLabel.Text = startDate.ToString(StringTable.GetString(2261))
        End If

        Me.DetailPanel.Visible = True
    End Sub

    ''' <summary>
    ''' Opens the edit dialog for a group or container item and refreshes the summaries only when
    ''' the dialog returns OK.
    ''' </summary>
    Private Sub EditItem(ByVal item As ScheduleItem)
        Dim saved As Boolean
        If item Is Nothing Then
            Return
        End If
        saved = False
        If TypeOf item Is GroupItem Then
            Dim group As GroupItem = DirectCast(item, GroupItem)
            Dim dialog As New LessonEditForm2()
            dialog.Period = group.GroupPeriod
            dialog.IsEditMode = True
            dialog.Entry = group
            dialog.SelectedDate = group.GroupPeriod.StartDate
            If dialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                saved = True
                ' SaveItem already refreshes the details and summaries, so after an OK this
                ' refresh sequence runs a second time at the end of the method.
                Me.SaveItem(group, Nothing)
            End If
        ElseIf TypeOf item Is ContainerItem Then
            Dim container As ContainerItem = DirectCast(item, ContainerItem)
            Dim editForm As New LessonEditForm2()
            editForm.Period = container.Period
            editForm.Record = container
            editForm.IsEditMode = True
            ' The container path does not save here; it gives SaveItem to the dialog as a
            ' delegate, and the dialog decides when to call it.
            editForm.SetSiblingActions(Nothing, New LessonEditForm2.LessonOverlapCheck(AddressOf Me.SaveItem))
            editForm.SelectedDate = container.Period.StartDate
            If editForm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                saved = True
            End If
        End If
        If saved Then
            Me.UpdateSummaryLabels()
            Me.ApplyAssignmentToRows(Me._currentOrder)
            Me.OnSummaryRefresh()
        End If
    End Sub

    ''' <summary>
    ''' Returns False for items that are not LessonRecords or when the database write throws, and
    ''' True otherwise.
    ''' </summary>
    Private Function SaveItem(ByVal item As ScheduleItem, ByVal previous As ScheduleItem) As Boolean
        Dim record As LessonRecord = TryCast(item, LessonRecord)
        If record Is Nothing Then
            Return False
        End If
        Try
            If TypeOf record Is ContainerItem Then
                Dim container As ContainerItem = DirectCast(record, ContainerItem)
                ' Containers are written with Update, groups with Save; a LessonRecord of neither
                ' type writes nothing but is still refreshed and reported as True.
                container.Update(AppContext.AppDatabase.Connection)
            ElseIf TypeOf record Is GroupItem Then
                Dim group As GroupItem = DirectCast(record, GroupItem)
                group.Save(AppContext.AppDatabase.Connection)
            End If
        Catch ex As Exception
            ' On failure the message is shown, and the method returns before any display refresh.
            MsgBox(StringTable.GetString(2284), MsgBoxStyle.Critical, StringTable.GetString(2482))
            Return False
        End Try
        ' Re-showing the record reloads the panel from the saved values and resets
        ' _lessonEntryData to this record.
        Me.ShowDetails(record)
        Me.UpdateSummaryLabels()
        Me.ApplyAssignmentToRows(Me._currentOrder)
        Me.OnSummaryRefresh()
        Return True
    End Function

    ''' <summary>
    ''' Cycles the assignment state of the selected attendance container and copies it to the other
    ''' containers in the current row's group.
    ''' </summary>
    Private Sub ToggleApproval()
        If Me._lessonEntryData Is Nothing Then
            Return
        End If
        Dim record As ContainerItem = TryCast(Me._lessonEntryData, ContainerItem)
        If record Is Nothing Then
            Return
        End If
        If record.Kind <> ItemKind.Attendance Then
            Return
        End If
        If record.IsLocked Then
            Return
        End If
        ' The current grid row's UserData must be a non-empty RowGroup; otherwise nothing changes.
        Dim children As RowGroup = TryCast(Me.DetailGrid.Rows(Me.DetailGrid.Row).UserData, RowGroup)
        If children Is Nothing OrElse children.Count <= 0 Then
            Return
        End If
        ' Three-state cycle: an owner becomes neither owner nor assigned, an assigned non-owner
        ' becomes unassigned, and an unassigned item becomes both owner and assigned.
        If record.IsAssignOwner Then
            record.IsAssignOwner = False
            record.IsAssigned = False
        ElseIf record.IsAssigned Then
            record.IsAssigned = False
        Else
            record.IsAssignOwner = True
            record.IsAssigned = True
        End If
        Try
            ' The record is saved before its siblings, so if a sibling save throws, the record and
            ' any siblings already saved keep their new values.
            record.Save(AppContext.AppDatabase.Connection)
            For Each sibling As ContainerItem In children
                If sibling IsNot record Then
                    sibling.IsAssigned = record.IsAssigned
                    sibling.IsAssignOwner = False
                    sibling.Save(AppContext.AppDatabase.Connection)
                End If
            Next
        Catch ex As Exception
            MsgBox(StringTable.GetString(2531), MsgBoxStyle.Critical, StringTable.GetString(2693))
            Return
        End Try
        Me.UpdateSummaryLabels()
        Me.ApplyAssignmentToRows(Me._currentOrder)
        Me.OnSummaryRefresh()
    End Sub

    ''' <summary>
    ''' Maps the clicked command's Name to an attendance status by comparing it with localized
    ''' strings.
    ''' </summary>
    Private Sub OnStatusCommandClick(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles StatusCommand1.Click, StatusCommand2.Click, StatusCommand3.Click, StatusCommand4.Click, StatusCommand5.Click, StatusCommand6.Click
        Dim command As C1.Win.C1Command.C1Command = DirectCast(sender, C1.Win.C1Command.C1Command)
        Dim status As AttendanceStatus.AttendanceStatusEnum
        Select Case command.Name
            Case StringTable.GetString(2722)
                status = AttendanceStatus.AttendanceStatusEnum.Present
            Case StringTable.GetString(2757)
                status = AttendanceStatus.AttendanceStatusEnum.Absent
            Case StringTable.GetString(2788)
                status = AttendanceStatus.AttendanceStatusEnum.Late
            Case StringTable.GetString(2827)
                status = AttendanceStatus.AttendanceStatusEnum.Excused
            Case StringTable.GetString(2878)
                status = AttendanceStatus.AttendanceStatusEnum.Sick
            Case StringTable.GetString(2929)
                status = AttendanceStatus.AttendanceStatusEnum.Other
            ' A name that matches none of the six strings is treated as Present.
            Case Else
                status = AttendanceStatus.AttendanceStatusEnum.Present
        End Select
        Me.ApplyStatus(status)
    End Sub

    ''' <summary>
    ''' Writes a status into the selected cell's record, restyles the cell, then persists and
    ''' refreshes.
    ''' </summary>
    Private Sub ApplyStatus(ByVal status As AttendanceStatus.AttendanceStatusEnum)
        Dim colIndex As Integer
        Dim range As CellRange
        Dim record As LessonRecord
        Dim rowIndex As Integer
        Dim statusText As String
        ' When AppContext.RememberUser is set, editing is refused with an error message and
        ' nothing changes.
        If AppContext.RememberUser Then
            MsgBox(StringTable.GetString(2980), MsgBoxStyle.Critical, StringTable.GetString(3101))
        Else
            rowIndex = Me.DetailGrid.Row
            colIndex = Me.DetailGrid.Col
            If rowIndex <= 0 Or colIndex <= 0 Then
                Return
            End If
            range = Me.DetailGrid.GetCellRange(rowIndex, colIndex)
            record = TryCast(range.UserData, LessonRecord)
            If record Is Nothing Then
                Return
            End If
            Me.SetNodeStatus(record, status)
            range.Data = status
            ' The cell ends up showing the record's StatusText, not the raw enum value.
            statusText = record.StatusText
            range.Data = statusText
            ' Both branches use an 11-point bold font, and only the font family depends on whether
            ' the text matches the string table entry.
            If statusText = StringTable.GetString(2009) Then
                range.StyleNew.Font = New Font(StringTable.GetString(2012), 11.0F, FontStyle.Bold)
            Else
                range.StyleNew.Font = New Font(StringTable.GetString(1928), 11.0F, FontStyle.Bold)
            End If
            ' The save runs after the cell is restyled, and the summaries are refreshed after the
            ' save.
            Me.SaveItem(record)
            Me.UpdateSummaryLabels()
            Me.ApplyAssignmentToRows(Me._currentOrder)
            Me.OnSummaryRefresh()
        End If
    End Sub

    ''' <summary>
    ''' Sets a record's status, skipping Nothing items.
    ''' </summary>
    Private Sub SetNodeStatus(ByVal item As LessonRecord, ByVal status As AttendanceStatus.AttendanceStatusEnum)
        If item Is Nothing Then
            Return
        End If
        ' Status values of 255 or more are ignored; for example, a status of 255 returns here and
        ' leaves the item unchanged.
        If CInt(status) >= 255 Then
            Return
        End If
        item.Status(Nothing) = status
    End Sub

End Class
