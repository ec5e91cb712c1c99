' Handles cell-level interaction on the schedule form. It sets context-menu command visibility by
' the kind of entry in a cell, and it sends a grid selection to a booking editor, the payment
' manager or the cell editor. It also runs a preview mode around a modeless LessonBookingForm2.
' OpenPreview stores the grid index, row and column, flags that cell in _cellStates and keeps the
' dialog in _instrumentFilter. ClosePreview reads those same stored fields to clear the flags,
' redraw the grid and close the dialog, so it must follow OpenPreview before the fields change.
' _activeGridIndex, set on page changes, picks the grid the other methods work on.
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Interfaces"

    ''' <summary>
    ''' Bindings are set up before the full refresh, so the refresh runs with them in place.
    ''' </summary>
    Public Sub InitializeView()
        InitializeBindings()
        RefreshAll()
    End Sub

#End Region

#Region "Context Menu Command Event Handlers"

    ''' <summary>
    ''' Commands that a branch does not name keep their previous visibility. For example,
    ''' FilterCommand and EditCommand are set only in the Assignment2 branch, so they stay visible
    ''' after moving to an empty cell.
    ''' </summary>
    Private Sub UpdateCommandState(ByVal mark As AttendanceMark)
        If _isPreviewing Then
            For Each cmdLnk As C1.Win.C1Command.C1CommandLink In CType(ContextMenu, C1.Win.C1Command.C1CommandMenu).CommandLinks
                cmdLnk.Command.Visible = False
            Next
        ElseIf (mark Is Nothing) Then
            ApplyCommand.Visible = False
            CloseCommand2.Visible = False
            ExportCommand.Visible = False
            DeleteCommand.Visible = True
            AboutCommand.Visible = False
            AddCommand.Visible = True
            PrintCommand.Visible = False
            NewCommand.Visible = False
            DeleteLessonCommand.Visible = False
            CloseLink.Delimiter = False
            CloseCommand.Visible = False
        ElseIf TypeOf mark Is ResultRecord Then
            ' The cast throws InvalidCastException if the ResultRecord is not also a ScheduleItem.
            CountLink.Text = StringTable.GetString(203614) + CType(mark, ScheduleItem).ToString()
            DeleteCommand.Visible = False
            AboutCommand.Visible = False
            ApplyCommand.Visible = True
            ExportCommand.Visible = False
            AddCommand.Visible = False
            PrintCommand.Visible = True
            NewCommand.Visible = True
            DeleteLessonCommand.Visible = True
            CloseLink.Delimiter = True
            CloseCommand.Visible = False
        ElseIf TypeOf mark Is Assignment2 Then
            DeleteCommand.Visible = False
            AddCommand.Visible = False
            FilterCommand.Visible = True
            NewCommand.Visible = True
            EditCommand.Visible = True
            DeleteLessonCommand.Visible = True
            AboutCommand.Visible = True
            ApplyCommand.Visible = False
            RenameCommand.Visible = False
            PrintCommand.Visible = False
            CloseCommand2.Visible = False
            ExportCommand.Visible = False
            CloseLink.Delimiter = False
            CloseCommand.Visible = False
        End If
        ' This runs after every branch, so during preview Save becomes visible again whenever
        ' CurrentPayload is set.
        If (CurrentPayload Is Nothing) Then
            SaveCommand.Visible = False
        Else
            SaveCommand.Visible = True
        End If
    End Sub

    Private Sub OnGridSelectionChanged( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs)

        ' Senders that are not grids give Nothing and are ignored.
        Dim gd = TryCast(sender, C1.Win.C1FlexGrid.C1FlexGrid)
        If (gd IsNot Nothing) Then
            ' The zeros convert to False, so a plain selection never forces an edit.
            RefreshCellState(gd, 0, 0)
        End If

    End Sub

    ''' <summary>
    ''' A ResultRecord is edited only when _isLoaded or bImposeRestoration is set; otherwise it
    ''' opens the payment manager. An Assignment2 is always edited. An empty cell whose UserData is
    ''' a Teacher opens the cell editor on the active grid.
    ''' </summary>
    Private Sub RefreshCellState( _
        ByVal gd As C1.Win.C1FlexGrid.C1FlexGrid, _
        Optional ByVal bImposeRestoration As Boolean = 0, _
        Optional ByVal bDeleted As Boolean = 0)

        Dim rw As Integer = gd.Row
        Dim cl As Integer = gd.Col
        Dim rng As C1.Win.C1FlexGrid.CellRange = gd.GetCellRange(rw, cl)
        Dim cmk As Teacher = TryCast(rng.UserData, Teacher)
        Dim ob As AttendanceMark = GetEntryAt(rw, cl)

        If (ob Is Nothing And cmk Is Nothing) Then Return

        If (Not ob Is Nothing) Then ' So there is an object in the cell.

            If TypeOf ob Is ResultRecord Then
                If (_isLoaded Or bImposeRestoration) Then
                    EditBooking(ob)
                    ' Clearing the flag makes the forced edit happen once. The next plain
                    ' selection of a ResultRecord goes to the payment manager until _isLoaded is
                    ' set again.
                    _isLoaded = 0
                Else
                    EditorPanel.OpenPaymentManager()
                End If
            ElseIf TypeOf ob Is Assignment2 Then
                EditBooking(ob)
            End If
        ElseIf (Not cmk Is Nothing) Then
            OpenCellEditor(rw, cl, _activeGridIndex)
        End If

    End Sub


    ''' <summary>
    ''' This follows the same path as RefreshCellState, but CurrentPayload rather than the cell's
    ''' Teacher decides the empty-cell case. For a ResultRecord under a forced edit, it only clears
    ''' _isLoaded.
    ''' </summary>
    Private Sub RefreshCellStateWithWarning( _
        ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid, _
        Optional ByVal bImposeRestoration As Boolean = 0)

        If (AppContext.ShowWarnings) Then
            Dim msgr As MsgBoxResult = MsgBox(StringTable.GetString(203627))
        End If

        Dim rw As Integer = DirectCast(grid, C1.Win.C1FlexGrid.C1FlexGrid).Row
        Dim cl As Integer = grid.Col
        Dim rng As C1.Win.C1FlexGrid.CellRange = grid.GetCellRange(rw, cl)
        Dim ob As AttendanceMark = GetEntryAt(rw, cl)

        If (ob Is Nothing And CurrentPayload Is Nothing) Then Return

        If (Not ob Is Nothing) Then ' So there is an object in the cell.
            If TypeOf ob Is ResultRecord Then
                If (_isLoaded Or bImposeRestoration) Then
                    _isLoaded = 0
                ElseIf TypeOf ob Is ResultRecord Then
                    EditorPanel.OpenPaymentManager()
                End If
            End If

        ElseIf Not CurrentPayload Is Nothing Then
            OpenCellEditor(rw, cl, _activeGridIndex)
        End If
    End Sub

    ''' <summary>
    ''' ShowDialog blocks until the form closes, and the form is disposed afterwards because a
    ''' modally shown form is not disposed on close.
    ''' </summary>
    Private Sub ShowProperties(ByVal mark As AttendanceMark)
        Dim cp As New NewScheduleForm
        cp.ScheduleModel = mark
        Dim dlr As System.Windows.Forms.DialogResult = cp.ShowDialog()
        cp.Dispose()
    End Sub

#End Region


    Private Sub OnPreviewRequested(ByVal sender As Object, ByVal e As System.EventArgs)
        OpenPreview()
    End Sub

    Private Sub OpenPreview()

        ' TypeOf on Nothing is False, so a missing entry takes the first, empty branch and no
        ' preview starts.
        Dim ob As AttendanceMark = GetCurrentEntry()

        If (Not TypeOf ob Is AttendanceMark) Then
        ElseIf ob Is Nothing Then
        Else
            _isPreviewing = True
            Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = _grids(_activeGridIndex)
            ' ClosePreview clears the Preview flag at _hoverRow, _dragStartRow and
            ' _dragStartColumn, and the Highlight flag at _previewGrid, _previewRow and
            ' _previewCol. Both triples start out as the same cell.
            _hoverRow = _activeGridIndex
            _dragStartRow = grid.Row
            _dragStartColumn = grid.Col
            _previewGrid = _activeGridIndex
            _previewRow = grid.Row
            _previewCol = grid.Col

            ' Or sets the Preview bit and keeps the other bits. For example, a cell holding
            ' Highlight ends with Highlight and Preview.
            _cellStates( _
                _activeGridIndex, _
                grid.Row, _
                grid.Col _
                ) = _cellStates(_activeGridIndex, grid.Row, grid.Col) Or _
                AppContext.CellFlag.Preview

            _previewNode = ob
            grid.Invalidate()
            grid = _
                Nothing
            ' Open the dialog with all its fields already initialized.
            ContextMenu.Enabled = False
            ' The dialog is shown modeless with this form as owner and kept in _instrumentFilter,
            ' so ApplyPreviewSettings and ClosePreview can reach it.
            Dim dlg As LessonBookingForm2 = New LessonBookingForm2
            _instrumentFilter = dlg
            _instrumentFilter.SetPresenter(Me)
            _instrumentFilter._booking = ob
            _instrumentFilter.Show(Me)
        End If
    End Sub

    Private Sub RememberCounter(ByVal mark As ResultRecord)
        _draggedLesson = mark
    End Sub

    ' Open the dialog with all its fields already given values.
    Private Sub ApplyPreviewSettings(ByVal lessonTeacher As Teacher, ByVal slotIndex As Byte, ByVal studio As Category)

        ' A preview must be open: after ClosePreview _instrumentFilter is Nothing, and these
        ' assignments would throw NullReferenceException. ShowSelectedLesson runs last so the
        ' dialog sees all four values.
        _instrumentFilter._selectedTeacher = lessonTeacher
        _instrumentFilter._selectedIndex = _activeGridIndex
        _instrumentFilter._startTime = _
            ConflictCheck.SlotToTime(slotIndex)
        _instrumentFilter._selectedStudio = studio
        _instrumentFilter.ShowSelectedLesson()
    End Sub

    Friend Sub ClosePreview()
        ' The menu is re-enabled first because OpenPreview disabled it for the whole preview.
        _isPreviewing = False
        ContextMenu.Enabled = True

        ' A value of -1 or less means no preview grid is recorded, so no flag is cleared.
        If (_previewGrid > -1) Then
            ' Xor is applied only when the bit is set, because Xor on a clear bit would set it.
            ' For example, Highlight plus Preview Xor Highlight leaves only Preview.
            If (_cellStates(_previewGrid, _previewRow, _previewCol) _
                And AppContext.CellFlag.Highlight) = AppContext.CellFlag.Highlight Then
                _cellStates(_previewGrid, _previewRow, _previewCol) _
                    = _cellStates(_previewGrid, _previewRow, _previewCol) _
                    Xor AppContext.CellFlag.Highlight
            End If
            _grids(_previewGrid).Invalidate()
        End If
        If (Not _previewNode Is Nothing) Then
            If (_cellStates(_hoverRow, _dragStartRow, _dragStartColumn) _
                And AppContext.CellFlag.Preview) = AppContext.CellFlag.Preview Then
                _cellStates(_hoverRow, _dragStartRow, _dragStartColumn) _
                    = _cellStates(_hoverRow, _dragStartRow, _dragStartColumn) _
                    Xor AppContext.CellFlag.Preview
            End If
            _grids(_previewGrid).Invalidate()
        End If

        If Not _instrumentFilter Is Nothing Then
            _instrumentFilter.Close()
            ' Setting the field to Nothing stops a second ClosePreview from closing the dialog
            ' again.
            _instrumentFilter = Nothing
        End If
    End Sub

    Private Sub LayoutSideDock(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles DockLayoutCommand.Click

        ' With Dock set to Right, docking layout overrides the given location. The width of 200 is
        ' kept and the height stretches to the parent.
        CommandDock.Controls.Add(MainTabs)
        CommandDock.Dock = DockStyle.Right
        CommandDock.Location = New Point(768, 0)
        CommandDock.Size = New Size(200, 520)
    End Sub

    Private Sub OnEmptyEventOne(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles UnusedCommand1.Click

    End Sub

    Private Sub OnEmptyEventTwo(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles UnusedCommand2.Click

    End Sub

    Private Sub OnEmptyEventThree(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles UnusedCommand3.Click

    End Sub

    Private Sub OnDeleteClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        ConfirmDeleteNode()
    End Sub
    Private Sub OnCloseClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseCommand.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' This is shared by DeleteButton and DeleteLessonCommand. Nothing happens without a current
    ''' entry or when the user answers No.
    ''' </summary>
    Private Sub ConfirmDeleteNode()
        Dim ob As AttendanceMark = GetCurrentEntry()
        If ob Is Nothing Then
        ElseIf MsgBox(StringTable.GetString(203664), MsgBoxStyle.YesNo, StringTable.GetString(10390)) = _
            MsgBoxResult.Yes Then
            RemoveBooking(ob)
        End If
    End Sub

    Private Sub OnDeleteRequested(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteLessonCommand.Click
        ConfirmDeleteNode()
    End Sub

    Private Sub OnPageChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
         Handles PageTabs.SelectedIndexChanged
        ' SelectedIndex is -1 when no tab is selected, so grid 0 is used then. CByte throws
        ' OverflowException above 255; tab 2 gives grid 2.
        _activeGridIndex = 0   ' Initialize.
        If (PageTabs.SelectedIndex >= 0) Then
            _activeGridIndex = _
                CByte(PageTabs.SelectedIndex)
        End If
        ' Counts and highlighting are skipped until _isReady is set.
        If (_isReady) Then
            UpdatePrimaryCounts()
            HighlightCell(_grids(_activeGridIndex))
        End If
    End Sub

End Class
