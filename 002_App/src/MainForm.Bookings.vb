' Removes and edits lesson bookings shown in the form's schedule grids, checks candidate bookings
' for clashes, and routes toolbar commands to editor and report dialogs. Removing a booking clears
' its grid cells through ClearCells, marks the record deleted and persists it, drops it from
' _entries and from _groupBookings or _secondaryPages, then reports on the student's remaining
' lessons and calls UpdateCounts. Grid rows and time slots are offset by 27: ClearCells subtracts
' it from a slot to get a row, and OpenCellEditor adds it to a row to get a slot. FindConflict
' reads the shared _entries and _exclusions lists and is passed to the group class dialog as a
' callback.
Imports C1.Win.C1FlexGrid

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form


#Region "ICurd7"

    ''' <summary>
    ''' Only ResultRecord and Assignment2 are handled; any other mark just has its cells cleared,
    ''' the editor panel hidden and the counts updated.
    ''' </summary>
    Private Sub RemoveBooking(ByVal mark As AttendanceMark)
        ClearCells(mark)


        Dim index As Integer = -1
        Dim student As Student = Nothing
        Dim id As Integer = -1
        If TypeOf mark Is ResultRecord Then
            Dim record = CType(mark, ResultRecord)
            id = record.Id
            student = record.Student
            RemoveRowForItem(record)

            CType(record, IEditable(Of ResultRecord)).MarkDeleted()
            ' A Save failure only shows an error box, and removal from _entries and _groupBookings
            ' still goes ahead.
            Try
                record.Save(AppContext.AppDatabase.Connection)
            Catch ex As Exception
                Dim result As MsgBoxResult = MsgBox(StringTable.GetString(204496), MsgBoxStyle.Critical, StringTable.GetString(10577))
            End Try
            Dim removed As Boolean = _entries.Remove(record)

            _groupBookings.Remove(record)
        ElseIf TypeOf mark Is Assignment2 Then
            Dim record As Assignment2 = TryCast(mark, Assignment2)
            If Not record Is Nothing Then
                id = record.Id
                RemoveRowForItem(record)
                CType(record, IEditable(Of Assignment2)).MarkDeleted()
                record.Delete(AppContext.AppDatabase.Connection)


                Dim removedEntry As Boolean = _entries.Remove(record)
                Dim removedPage As Boolean = _secondaryPages.Remove(record)
            End If
        End If

        ' student is only set in the ResultRecord branch, so removing a group class never notifies
        ' a student or shows the summary below.
        If Not student Is Nothing AndAlso Not student.Lessons Is Nothing Then
            student.NotifyChanged(mark) 'แจ้งเหตุการณ์ให้ผู้ใช้ระบบอื่นรับทราบ
        End If

        EditorPanel.ClearDisplay()
        EditorPanel.Visible = False

        mark = Nothing
        If Not student Is Nothing Then
            ' More than five lessons shows only the count; one to five also lists each lesson's
            ' code, resource title and start time; zero offers to set the student to InProgress
            ' and save.
            Dim count As Integer = student.Lessons.Count
            If count > 5 Then
                Dim manyResult As MsgBoxResult = MsgBox(StringTable.GetString(204660) & student.DisplayName & StringTable.GetString(204695) & CStr(count) & StringTable.GetString(204796), MsgBoxStyle.Information, StringTable.GetString(204815))
            ElseIf count > 0 Then
                Dim text As String = StringTable.GetString(105115)

                For Each item As AttendanceMark In student.Lessons
                    ' Lessons without a resource are left out of the list but still included in
                    ' count.
                    If item.Resource Is Nothing Then Continue For
                    text = text & StringTable.GetString(105115) & item.Code & StringTable.GetString(16717) & item.Resource.Title & StringTable.GetString(204888) & item.StartTime.ToShortTimeString
                Next
                Dim listResult As MsgBoxResult = MsgBox(StringTable.GetString(204660) & student.DisplayName & StringTable.GetString(204899) & CStr(count) & StringTable.GetString(204796) & text, MsgBoxStyle.Information, StringTable.GetString(204815))
            Else
                If MsgBox(student.DisplayName & StringTable.GetString(204988), MsgBoxStyle.YesNo, StringTable.GetString(205130)) = MsgBoxResult.Yes Then
                    student.Status = Student.EnrollmentStatus.InProgress
                    student.Save(AppContext.AppDatabase.Connection)
                    If AppContext.ShowWarnings Then
                        Dim warningResult As MsgBoxResult = MsgBox(StringTable.GetString(205173), MsgBoxStyle.OkOnly, Nothing)
                    End If
                End If
            End If
        End If

        ' Runs on every path, including unhandled mark types.
        UpdateCounts()
    End Sub
    Friend Sub ClearCells(ByVal mark As AttendanceMark)
        If mark Is Nothing Then Exit Sub
        ' EndSlot is exclusive: StartSlot 30 and EndSlot 33 clear rows 3 to 5. StartSlot below 27
        ' makes CByte throw an OverflowException.
        Dim firstRow As Integer = CByte(mark.StartSlot - 27)
        Dim lastRow As Integer = mark.EndSlot - 28
        Dim col As Integer = FindEntryColumn(mark, firstRow)
        ' Column 0 is not a booking column, so a non-positive result means there is nothing to
        ' clear.
        If col <= 0 Then Exit Sub
        For row As Integer = firstRow To lastRow
            Dim range As CellRange = _grids(mark.GridIndex).GetCellRange(row, col)
            range.Data = Nothing
        Next

        ' Only the cell state of the first row is reset, keyed by grid, first row and column.
        _cellStates(CInt(mark.GridIndex), firstRow, col) = AppContext.CellFlag.None2
    End Sub

    Private Sub OnRefreshClick(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles c2ff3527e7eeaa1adbc51f26c6b08c8d1.Click
        EditorPanel.OpenPaymentManager()
    End Sub

    Private Sub OnNoopClick(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles c33cab437767f2352867204d0205e2391.Click
    End Sub

    Private Sub OnEditCellClick(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles EditCommand.Click
        ' Acts on the current cursor cell of the active grid.
        OpenCellEditor(_grids(_activeGridIndex).Row, _grids(_activeGridIndex).Col, _activeGridIndex)
    End Sub

    Private Sub OnToggleCellsClick(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles c71973751353ff31503caf21cce58a874.Click
        RefreshCellState(_grids(_activeGridIndex), True, False)
    End Sub

    Private Sub OnAddClick(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles AddCommand.Click
        EditCell(_grids(_activeGridIndex).Row, _grids(_activeGridIndex).Col, _activeGridIndex)
    End Sub

    Private Sub OnDuplicateClick(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles CopyCommand.Click
        EditCell(_grids(_activeGridIndex).Row, _grids(_activeGridIndex).Col, _activeGridIndex)
    End Sub

    Private Sub OnPrintClick(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles PrintCommand.Click
        ConfirmDeleteNode()
    End Sub

    Private Sub OnExportClick(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles ExportCommand.Click
        OpenPreview()
    End Sub

    Private Sub OnResetClick(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles cedd38e41d4a0e736b10d7d37f9ef37ee.Click
        EditorPanel.ShowHistoryDialog()
    End Sub

    Private Sub OnFreezeClick(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles c9f002531cfc4b5de6f8723511ae235ef.Click
        RefreshCellStateWithWarning(_grids(_activeGridIndex), True)
    End Sub

    Private Sub OnPickDateClick(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles ce8c53ddbc336385d3b4af2656be82d85.Click
        ' The report dialog opens on today's date with the current payload and is disposed once
        ' its modal session ends.
        Dim reportForm As New MonthlyReportForm
        reportForm._defaultDate = Today
        reportForm._options = CurrentPayload
        Dim result = reportForm.ShowDialog()
        reportForm.Dispose()
    End Sub
#End Region

    ''' <summary>
    ''' Needs both CurrentPayload and _displaySettings; otherwise nothing opens.
    ''' </summary>
    Private Sub OpenCellEditor(ByVal row As Integer, ByVal col As Integer, ByVal gridIndex As Integer)
        If CurrentPayload Is Nothing Then Exit Sub
        If _displaySettings Is Nothing Then Exit Sub
        ' Row and column must lie inside the grid and past index 0; And evaluates every bound, not
        ' short-circuiting.
        If row > 0 And col > 0 And row < _grids(gridIndex).Rows.Count And col < _grids(gridIndex).Cols.Count Then
            Dim bookingForm As New LessonBookingForm
            bookingForm._instrument = CurrentPayload
            bookingForm._dayOfWeek = _activeGridIndex
            ' Row 3 becomes slot 30, the inverse of the mapping in ClearCells.
            bookingForm._lessonDate = ConflictCheck.GetSlotTime(CByte(row + 27))
            bookingForm._student = _displaySettings
            ' A new ResultRecord is handed to the dialog, which saves through this form as its
            ' lesson service.
            bookingForm._lessonRecord = New ResultRecord

            bookingForm.SetLessonService(Me)
            bookingForm.ShowDialog()
            bookingForm.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Picks the dialog by mark subtype; any other subtype is ignored. Individual bookings use this
    ''' form as their booking store, while group classes receive FindConflict and TryApplyChange as
    ''' callbacks.
    ''' </summary>
    Private Sub EditBooking(ByVal mark As AttendanceMark)
        If TypeOf mark Is ResultRecord Then
            Dim bookingForm As New LessonBookingForm3
            bookingForm._currentBooking = CType(mark, ResultRecord)
            bookingForm.SetBookingStore(Me)
            Dim bookingResult As DialogResult = bookingForm.ShowDialog()
            bookingForm.Dispose()
        ElseIf TypeOf mark Is Assignment2 Then
            Dim groupForm As New GroupClassEditForm
            groupForm._groupModel = CType(mark, Assignment2)
            Dim roster As Assignment2 = CType(mark, Assignment2)

            groupForm.SetLessonCallbacks(AddressOf FindConflict, AddressOf TryApplyChange)
            Dim groupResult As DialogResult = groupForm.ShowDialog()
            groupForm.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Returns the first non-None result from comparing the mark with each entry in _entries order,
    ''' so later clashes are not reported.
    ''' </summary>
    Friend Function FindConflict(ByVal mark As AttendanceMark) As ConflictCheck.ConflictResult
        For Each entry As AttendanceMark In _entries
            Dim result As ConflictCheck.ConflictResult = AttendanceStatus.CheckConflict(entry, mark)
            If result <> ConflictCheck.ConflictResult.None Then Return result
        Next

        Dim found As Boolean = False
        ' Without a clash, the mark counts as available only if at least one exclusion covers it;
        ' an empty _exclusions list makes every such mark NotAvailable.
        For Each exclusion As IExclusion In _exclusions
            If exclusion.Covers(mark) Then
                found = True
                Exit For
            End If
        Next
        If Not found Then Return ConflictCheck.ConflictResult.NotAvailable
        Return ConflictCheck.ConflictResult.None
    End Function
End Class
