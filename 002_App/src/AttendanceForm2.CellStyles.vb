' Paints attendance entries into the grid and opens the dialogs that create or edit them. The
' three Apply functions share one path: check the entry, find its employee's grid column, take the
' cell range its days span, attach the entry as the range's data, set flags in CellStates at the
' range's top-left cell, then style the cells. The remaining subs read the current Grid.Row and
' Grid.Col, map the row back to a day by adding 27, and hand work to the edit dialogs, ResolveItem
' and SaveItem.
Imports C1.Win.C1FlexGrid

Partial Public Class AttendanceForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False when a required link is missing or an exception occurs, and True otherwise,
    ''' including when the employee has no grid column and nothing is drawn. InsertRows shifts the
    ''' target column, and cell styling is applied only when it is zero.
    ''' </summary>
    Private Function ApplyMarkStyle(ByVal LC As AttendanceMark, Optional ByVal InsertRows As Byte = 0) As Boolean
        If LC Is Nothing Then Return False
        If LC.Employee Is Nothing Then Return False
        If LC.LeaveCategory Is Nothing Then Return False
        If TypeOf LC Is ResultRecord AndAlso LC.Leave Is Nothing Then Return False

        Try
            Dim ColumIntex As Integer = LC.StartDay
            Dim RowIntex As Integer = LC.LastDay
            Dim Emp As Category = LC.Employee
            ' GetCategoryColumn gives the column, and the day fields give the rows. For StartDay
            ' 30 and LastDay 33, the range covers rows 3 through 5 in that single column.
            Dim LastRowIndex As Integer = GetCategoryColumn(Emp)
            If LastRowIndex <= 0 Then Return True
            LastRowIndex += InsertRows
            Dim CR As CellRange = Grid.GetCellRange(ColumIntex - 27, LastRowIndex, RowIntex - 28, LastRowIndex)
            CR.Data = LC
            ' The cell is editable only when the entry's period equals the form's CurrentDate.
            ' Otherwise it starts read-only, and the type flags below are OR-ed onto that base.
            If LC.Period(Nothing) = CurrentDate Then
                CellStates(CR.r1, CR.c1) = AttendanceStatus.AttendanceFlag.Editable
            Else
                CellStates(CR.r1, CR.c1) = AttendanceStatus.AttendanceFlag.[ReadOnly]
            End If
            Dim bs As Boolean = True
            ' Select Case True runs the first Case whose type test is true, so at most one extra
            ' flag is added.
            Select Case bs
                Case TypeOf LC Is Assignment2
                    CellStates(CR.r1, CR.c1) = CellStates(CR.r1, CR.c1) Or AttendanceStatus.AttendanceFlag.ReadOnlyBkColor
                Case TypeOf LC Is ResultRecord
                    CellStates(CR.r1, CR.c1) = CellStates(CR.r1, CR.c1) Or AttendanceStatus.AttendanceFlag.[Default]
            End Select
            If InsertRows = 0 Then
                ' The Changed flag marks the selected entry, and only on the unshifted column.
                If SelectedItem IsNot Nothing AndAlso LC Is SelectedItem Then
                    CellStates(CR.r1, CR.c1) = CellStates(CR.r1, CR.c1) Or AttendanceStatus.AttendanceFlag.Changed
                End If
                CommonHelpers.ApplyCellStyle(CR, Grid.Styles(StringTable.GetString(77289)))
                ' Both branches take the back colour from the leave category. Assignment2 entries
                ' always get black text, and every other entry takes the category's fore colour.
                Select Case TypeOf LC Is Assignment2
                    Case True
                        CR.Style.ForeColor = Color.Black
                        CR.Style.BackColor = LC.LeaveCategory.CellsLockedBKColor
                    Case False
                        CR.Style.BackColor = LC.LeaveCategory.CellsLockedBKColor
                        CR.Style.ForeColor = LC.LeaveCategory.CellsLockedForeColor
                End Select
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Works like ApplyMarkStyle, with two differences. Bit 0 of StatusFlags decides editability.
    ''' An entry whose AttendanceStatus is not None is drawn one column to the right and with a
    ''' status-specific named style.
    ''' </summary>
    Private Function ApplyStatusStyle(ByRef lc As LessonRecord, Optional ByVal Insert As Boolean = False) As Boolean
        If lc Is Nothing Then Return False
        If lc.LeaveCategory Is Nothing Then Return False
        If TypeOf lc Is GroupItem AndAlso lc.Leave Is Nothing Then Return False
        If lc.Employee Is Nothing Then Return False
        Try
            Dim ColumIntex As Byte = lc.StartDay
            Dim RowIntex As Byte = lc.LastDay
            Dim Emp As Category = lc.Employee
            Dim LastRowIndex As Integer = GetCategoryColumn(Emp)
            If LastRowIndex <= 0 Then Return True
            ' Both placement and styling depend on the None check, so the shifted column and the
            ' status style always go together.
            If lc.AttendanceStatus(Nothing) <> AttendanceStatus.AttendanceStatusEnum.None Then LastRowIndex += 1
            Dim CR As CellRange = Grid.GetCellRange(ColumIntex - 27, LastRowIndex, RowIntex - 28, LastRowIndex)
            CR.Data = lc
            If (lc.StatusFlags And 1) <> 0 Then
                CellStates(CR.r1, CR.c1) = AttendanceStatus.AttendanceFlag.Editable
            Else
                CellStates(CR.r1, CR.c1) = AttendanceStatus.AttendanceFlag.[ReadOnly]
            End If
            Dim bs As Boolean = True
            Select Case bs
                Case TypeOf lc Is GroupItem
                    CellStates(CR.r1, CR.c1) = CellStates(CR.r1, CR.c1) Or AttendanceStatus.AttendanceFlag.[Default]
                Case TypeOf lc Is ContainerItem
                    CellStates(CR.r1, CR.c1) = CellStates(CR.r1, CR.c1) Or AttendanceStatus.AttendanceFlag.ReadOnlyBkColor
            End Select
            ' For None status, a base style is applied and then recoloured. ContainerItem text is
            ' forced to black, and other entries use the category's fore colour.
            If lc.AttendanceStatus(Nothing) = AttendanceStatus.AttendanceStatusEnum.None Then
                If SelectedItem IsNot Nothing AndAlso lc Is SelectedItem Then
                    CellStates(CR.r1, CR.c1) = CellStates(CR.r1, CR.c1) Or AttendanceStatus.AttendanceFlag.Changed
                End If
                CommonHelpers.ApplyCellStyle(CR, Grid.Styles(StringTable.GetString(77103)))
                CR.Style.BackColor = lc.LeaveCategory.CellsLockedBKColor
                If TypeOf lc Is ContainerItem Then
                    CR.Style.ForeColor = Color.Black
                Else
                    CR.Style.ForeColor = lc.LeaveCategory.CellsLockedForeColor
                End If
            Else
                ' Each status value replaces the whole range style with its own named grid style.
                ' Any value not listed leaves the style unchanged.
                Select Case lc.AttendanceStatus(Nothing)
                    Case AttendanceStatus.AttendanceStatusEnum.Atostogos
                        CR.Style = Grid.Styles(StringTable.GetString(77130))
                    Case AttendanceStatus.AttendanceStatusEnum.Liga
                        CR.Style = Grid.Styles(StringTable.GetString(77157))
                    Case AttendanceStatus.AttendanceStatusEnum.Nedarbingumo
                        CR.Style = Grid.Styles(StringTable.GetString(77190))
                    Case AttendanceStatus.AttendanceStatusEnum.NeisPlaneris
                        CR.Style = Grid.Styles(StringTable.GetString(77223))
                    Case AttendanceStatus.AttendanceStatusEnum.Komandiruotes
                        CR.Style = Grid.Styles(StringTable.GetString(77256))
                End Select
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Refuses any entry that ScanRows does not report as Ok, so conflicting records are never
    ''' drawn. The optional ResultRecord is stored on the record before it is attached to the cells.
    ''' </summary>
    Private Function ApplyExcusedStyle(ByRef CE As AttendanceRecord, Optional ByVal EmpLeaveCat As ResultRecord = Nothing) As Boolean
        If CE Is Nothing Then Return False
        If ScanRows(CE) <> ConflictCheck.ConflictResult.Ok Then Return False
        Try
            Dim ColumIntex As Byte = CE.StartDay
            Dim RowIntex As Byte = CE.LastDay
            If CE.LeaveType Is Nothing Then Return False
            Dim Emp As Category = CE.Employee
            If CE.LeaveCategory Is Nothing Then Return False
            Dim LastRowIndex As Integer = GetCategoryColumn(Emp)
            If LastRowIndex <= 0 Then Return True
            Dim CR As CellRange = Grid.GetCellRange(ColumIntex - 27, LastRowIndex, RowIntex - 28, LastRowIndex)
            CE.EmpLeaveCat = EmpLeaveCat
            CR.Data = CE
            ' Excused records always get only the Default flag, with no editability or selection
            ' marking.
            CellStates(CR.r1, CR.c1) = AttendanceStatus.AttendanceFlag.[Default]
            CommonHelpers.ApplyCellStyle(CR, Grid.Styles(StringTable.GetString(77289)))
            CR.Style.BackColor = CE.LeaveCategory.CellsLockedBKColor
            CR.Style.ForeColor = CE.LeaveCategory.CellsLockedForeColor
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
        Return True
    End Function

    Private Sub OpenCellEditor()
        Dim dr As System.Windows.Forms.DialogResult
        Dim r As Integer = Grid.Row
        Dim c As Integer = Grid.Col
        ' Row 0 and column 0 are rejected together with anything past the grid, so only data cells
        ' open a dialog.
        If r <= 0 Or c <= 0 Or r >= Grid.Rows.Count Or c >= Grid.Cols.Count Then Exit Sub
        Dim LC As ScheduleItem = GetEntryAt(r, c)
        ' The editor opens only on an empty cell. A cell that already holds an entry is left
        ' alone.
        If LC IsNot Nothing Then Exit Sub
        Dim d As New LessonEditForm2
        d.Attendance = Attendance
        d.DoPayOff = True
        ' Adding 27 reverses the StartDay - 27 mapping used when painting, so grid row 3 becomes
        ' day 30.
        d.Row = ConflictCheck.DayToDate(CByte(r + 27))
        d.Col = GetColumnEntry(c)
        d.Period = CurrentDate
        ' The dialog result is stored but never examined.
        dr = d.ShowDialog
    End Sub

    Private Sub OpenNoteEditor()
        Dim dr As System.Windows.Forms.DialogResult
        Dim d As New LessonEditForm2
        d.Attendance = Attendance
        Dim r As Integer = Grid.Row
        Dim c As Integer = Grid.Col
        If r <= 0 Or c <= 0 Or r >= Grid.Rows.Count Or c >= Grid.Cols.Count Then Exit Sub
        d.DoPayOff = True
        If Attendance.IsLocked Then
            d.Locked = True
        Else
            d.Locked = False
        End If
        d.Row = ConflictCheck.DayToDate(CByte(r + 27))
        d.Col = GetColumnEntry(c)
        d.Period = CurrentDate
        ' Passes ResolveItem and SaveItem as callbacks, so the dialog checks and stores items
        ' through the form's own logic.
        d.SetSiblingActions(New LessonEditForm2.LessonSelectHandler(AddressOf ResolveItem), New LessonEditForm2.LessonOverlapCheck(AddressOf SaveItem))
        dr = d.ShowDialog
    End Sub

    Private Sub AddAttendanceRecord()
        Dim dr As System.Windows.Forms.DialogResult
        Dim fd As New RowPickerDialog
        dr = fd.ShowDialog
        If dr <> Windows.Forms.DialogResult.OK Then Exit Sub
        ' The picker exposes its choice through a field, and a Nothing choice ends the add.
        Dim LeaveCategory As Assignment2 = fd._selectedItem
        If LeaveCategory Is Nothing Then Exit Sub
        Dim LC As New ContainerItem(LeaveCategory, Attendance)
        LC.Employee = CurrentSession
        LC.Month = CurrentSession.Month
        ' EndDay is read before StartDay is set and written back afterwards, so the end keeps the
        ' value the new item was created with.
        Dim Ed As Integer = LC.EndDay
        LC.StartDay = CByte(Grid.Row + 27)
        LC.EndDay = CByte(Ed)

        ' Overlap, LimitExceeded and NotCounted each show their own message. Any result other than
        ' Ok stops the add without saving, including results with no message.
        Dim ex As ConflictCheck.ConflictResult = ResolveItem(LC)
        Select Case ex
            Case ConflictCheck.ConflictResult.Overlap
                MsgBox(StringTable.GetString(74571), MsgBoxStyle.Critical, StringTable.GetString(74759))
            Case ConflictCheck.ConflictResult.LimitExceeded
                MsgBox(StringTable.GetString(74790), MsgBoxStyle.Critical, StringTable.GetString(60982))
            Case ConflictCheck.ConflictResult.NotCounted
                MsgBox(StringTable.GetString(61015), MsgBoxStyle.Critical, StringTable.GetString(61173))
        End Select
        If ex <> ConflictCheck.ConflictResult.Ok Then Exit Sub
        SaveItem(LC, Nothing)
    End Sub

    Private Sub ApplyCellByType()
        Dim r As Integer = Grid.Row
        Dim c As Integer = Grid.Col
        If r <= 0 Or c <= 0 Or r >= Grid.Rows.Count Or c >= Grid.Cols.Count Then Exit Sub
        Dim Item As ScheduleItem = GetEntryAt(r, c)
        If Item Is Nothing Then Exit Sub
        ' Each test is a separate If. GroupItem, ResultRecord and AttendanceRecord entries go to
        ' EditEntry, and ContainerItem and Assignment2 entries go to EditLesson.
        If TypeOf Item Is GroupItem Or TypeOf Item Is ResultRecord Then EditEntry(Item)
        If TypeOf Item Is ContainerItem Or TypeOf Item Is Assignment2 Then EditLesson(Item)
        If TypeOf Item Is AttendanceRecord Then EditEntry(Item)
    End Sub
End Class
