' Edits, saves and draws the attendance grid for one day. Saving goes through SaveDocument, which
' TrySave and ResetDocument wrap with a context reload. Custom cell painting reads per-cell bit
' flags in _cellFlags. The comment editor sets bit 8 on a cell when it opens and clears it when it
' closes with acceptance, so OpenCommentEditor must run before SaveCellComment or
' CloseCommentEditor. Teacher swaps are written either as one attendance record, when the context
' is locked, or as bulk edits of every group and container item.
Imports C1.Win.C1FlexGrid

Partial Public Class AttendanceForm3
    Inherits Form
    Implements Dialogs.IDocumentHandler, Dialogs.IPromptHandler, ChangeBroadcaster.ISubscriber

    ''' <summary>
    ''' Only ever cleared in this file, when an accepted comment editor closes.
    ''' </summary>
    Private _pendingItem As Object

    Private Sub ResetDocument()
        Dim warning As MsgBoxResult
        warning = MsgBox(StringTable.GetString(73547) & CurrentDate.ToString(StringTable.GetString(72075)) & StringTable.GetString(73674), vbExclamation, StringTable.GetString(73976))
        Dim answer As MsgBoxResult
        answer = MsgBox(StringTable.GetString(73991), vbYesNo)
        ' The first message box only informs; the save goes ahead only when the second one gets
        ' Yes.
        If answer <> vbYes Then Exit Sub
        If TrySave() Then
            Dim done As MsgBoxResult
            done = MsgBox(StringTable.GetString(74058) & CurrentDate.ToString(StringTable.GetString(72075)) & StringTable.GetString(74107))
            Dim reloaded = LoadContext()
        End If
    End Sub

    Private Function TrySave() As Boolean
        ' The context is reloaded only after a successful save, so a failed save leaves the loaded
        ' data as it was.
        If SaveDocument(False) Then
            Dim reloaded = LoadContext()
            Return True
        Else
            Return False
        End If
    End Function

    Private Function SaveDocument(Optional ByVal silent As Boolean = False) As Boolean
        ' A locked context is never saved, and the Save menu item is turned off so the user cannot
        ' retry.
        If Context IsNot Nothing AndAlso Context.IsLocked Then
            SaveMenuItem.Enabled = False
            Return False
        End If
        If Context Is Nothing Then Return False
        Try
            _lessonCache.Save(Context, AppContext.AppDatabase.Connection)
            ' The grid is cleared only after the cache save returns without an exception.
            GridControl.Clear(0)
        Catch ex As Exception
            Dim result = MsgBox(StringTable.GetString(74198), vbCritical)
            Return False
        End Try

        Return True
    End Function

    Private Sub RebuildCellFlags()
        ReDim _cellFlags(Grid.Rows.Count - 1, Grid.Cols.Count - 1)

        With Grid
            For row As Integer = 0 To .Rows.Count - 1
                For col As Integer = 0 To .Cols.Count - 1
                    _cellFlags(row, 0) = 0
                Next
            Next
        End With
    End Sub

    ''' <summary>
    ''' Any exception thrown while painting is caught and ignored, so one bad cell cannot stop the
    ''' grid from repainting.
    ''' </summary>
    Private Sub OnOwnerDrawCell(ByVal sender As Object, ByVal e As OwnerDrawCellEventArgs) Handles GridControl.OwnerDrawCell
        Try
            Dim text As String = GridControl.GetDataDisplay(e.Row, e.Col)

            ' Cells whose display text starts with this marker are treated as RTF and rendered
            ' through the shared editor control in the cell's own colours, instead of the
            ' flag-based drawing below.
            If text.StartsWith(StringTable.GetString(74293)) Then
                e.DrawCell(DrawCellFlags.Background)
                _rtfEditor.Rtf = text
                _rtfEditor.ForeColor = e.Style.ForeColor
                _rtfEditor.BackColor = e.Style.BackColor
                _rtfEditor.Render(e.Graphics, e.Bounds)
                e.DrawCell(DrawCellFlags.Border)
                e.Handled = True
            Else
                e.DrawCell(DrawCellFlags.Background)
                'lockolt cella
                If (_cellFlags(e.Row, e.Col) And 1) = 1 Then
                    e.DrawCell(&HFF)
                    e.Graphics.DrawImage(AppContext.LockImages.Images.Item(0), e.Bounds.X + e.Bounds.Width - AppContext.CellImages.Images(5).Width - 1, e.Bounds.Y)
                    e.Handled = True
                End If

                'formazott cella
                If (_cellFlags(e.Row, e.Col) And 8) = 8 Then
                    e.DrawCell(DrawCellFlags.Background)
                    _gradientBrush = New Drawing2D.LinearGradientBrush( _
                          e.Bounds, _
                          e.Style.BackColor, _
                          Color.White, _
                          45.0F)
                    e.Graphics.FillRectangle(_gradientBrush, e.Bounds)
                    _gradientBrush.Dispose()
                End If

                'formázott adat
                If (_cellFlags(e.Row, e.Col) And 32) = 32 Then
                    e.Graphics.FillRectangle(Brushes.White, e.Bounds.X + 2, e.Bounds.Y + 2, e.Bounds.Width - 6, e.Bounds.Height - 6)
                    e.Graphics.DrawRectangle(Pens.Brown, e.Bounds.X + 2, e.Bounds.Y + 2, e.Bounds.Width - 6, e.Bounds.Height - 6)
                    e.Graphics.DrawImage(AppContext.CellImages.Images(4), e.Bounds.X + 1, e.Bounds.Y)
                End If
                If (_cellFlags(e.Row, e.Col) And 64) = 64 Then
                    e.DrawCell(&HFF)
                    e.Handled = True
                End If

                ' Every non-RTF cell ends here, so border and content are painted over whatever
                ' the flag branches drew.
                e.DrawCell(DrawCellFlags.Border Or DrawCellFlags.Content)
                e.Handled = True
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub OpenCommentEditor()
        Dim row As Integer = Grid.Row
        Dim col As Integer = Grid.Col
        Dim range As CellRange = Grid.GetMergedRange(Grid.Row, Grid.Col)
        ' The top row of a merged block is used, together with the original column, so a merged
        ' lesson always maps to one item and one flag cell.
        row = range.r1

        ' Row 0 and column 0 are headers, so clicks there never open an editor.
        If row <= 0 Or col <= 0 Or row >= Grid.Rows.Count Or col >= Grid.Cols.Count Then Exit Sub

        Dim item As ScheduleItem = GetItemAt(row, col)

        If item Is Nothing Then Exit Sub
        If Not TypeOf item Is GroupItem Then Exit Sub
        Dim editor As New LessonMoveForm

        _commentForm = editor
        With editor
            .SelectedDate = CurrentDate
            .Item = item
            .Context = Context
            .SetOwnerForm(Me)
        End With

        ' The cell is marked before the editor is shown, so the next repaint shows the gradient
        ' while editing is in progress.
        _cellFlags(row, col) = _cellFlags(row, col) Or 8

        If TypeOf item Is GroupItem Then
            _commentRow = row
            _commentCol = col
            _hasPendingComment = True
            ' The editor is modeless. Its result comes back later through CloseCommentEditor,
            ' which relies on _commentRow and _commentCol saved here.
            editor.Show(Me)
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' When accepted is False nothing is reset: bit 8 stays set and _hasPendingComment stays True.
    ''' </summary>
    Friend Sub CloseCommentEditor(ByVal accepted As Boolean)
        If accepted Then
            Dim AndNum As Byte = 247
            ' 247 is binary 11110111, so this clears only the bit with value 8 and keeps every
            ' other flag.
            _cellFlags(_commentRow, _commentCol) = _cellFlags(_commentRow, _commentCol) And AndNum
            _pendingItem = Nothing

            _commentForm = Nothing
            _hasPendingComment = False
        Else

        End If
    End Sub

    Private Sub SaveCellComment()
        Dim row As Integer = Grid.Row
        Dim col As Integer = Grid.Col
        Dim range As CellRange = Grid.GetCellRange(row, col)

        If row <= 0 Or col <= 0 Then Exit Sub
        ' Requires _commentForm to be set by OpenCommentEditor first.
        With _commentForm
            .StartDate = CurrentDate
            If range.Data Is Nothing Then
                .StartDate = CurrentDate
                ' The period is looked up from the row plus 27, so row 1 gives 28. CByte throws
                ' for rows above 228.
                .Period = ConflictCheck.GetPeriod(CByte(row + 27))
                .Group = _currentGroup
            Else

            End If
            .ShowInitialValues()
        End With
    End Sub

    Private Sub OnMergeClick(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItemTop_ReplaceTeacher.Click, MergeToolButton.Click, ToolStripMenuDS_ReplaceTeacherForTheDay.Click
        EditMergedRange()
    End Sub

    Private Sub EditMergedRange()
        Dim row As Integer = Grid.Row
        Dim col As Integer = Grid.Col

        ' The cell must be a data cell holding a group with a teacher whose id is positive,
        ' otherwise no swap dialog opens.
        If row <= 0 Or col <= 0 Or row >= Grid.Rows.Count Or col >= Grid.Cols.Count Then Exit Sub

        Dim group As GroupItem = TryCast(GetItemAt(row, col), GroupItem)
        If group Is Nothing OrElse group.Teacher Is Nothing OrElse group.TeacherId <= 0 Then Exit Sub

        Dim swapForm As New ScheduleSwapForm
        swapForm.Request = Context
        swapForm.InputTeacher = group.Teacher
        Dim result As DialogResult = swapForm.ShowDialog()
        ' MergeCells runs only when the dialog returns OK, and the dialog is disposed in either
        ' case.
        If result = DialogResult.OK Then MergeCells(swapForm.SourceTeacher, swapForm.DestTeacher)
        swapForm.Dispose()
    End Sub

    Private Sub MergeCells(ByVal sourceTeacher As Teacher, ByVal destTeacher As Teacher)
        If sourceTeacher Is Nothing OrElse destTeacher Is Nothing Then Exit Sub

        Dim sourceId As Integer = sourceTeacher.Id
        Dim destId As Integer = destTeacher.Id
        If sourceId <= 0 OrElse destId <= 0 Then Exit Sub

        ' A locked context is not edited in place. One SwapTeacher record is validated, saved and
        ' added to the context's records.
        If Context.IsLocked Then
            Dim record As AttendanceRecord = AttendanceRecord.Create(Context, AttendanceRecord.CellStateValue.SwapTeacher, Nothing, Nothing, sourceTeacher, destTeacher)
            record.Validate(Context)
            ' The swap is rejected if the record is invalid or reports any conflict other than
            ' None.
            If Not record.IsValid OrElse record.Result <> ConflictCheck.ConflictResult.None Then
                Dim answer = MsgBox(StringTable.GetString(74304), vbCritical, StringTable.GetString(74425))
                Exit Sub
            End If
            Try
                record.Save(AppContext.AppDatabase.Connection)
            Catch ex As Exception
                LogModule.ShowError(ex, True)
                Exit Sub
            End Try
            Context.Records.AddItem(record)
            RefreshStatus(Context)
        Else
            Dim inserts As New PendingInserts
            Dim updates As New PendingUpdates
            ' Every GroupItem and ContainerItem is marked modified and queued, whether or not its
            ' teacher matched sourceId. Groups go to the insert batch and containers to the update
            ' batch. Items of other types are left untouched.
            For Each item As ScheduleItem In Context.Items
                Select Case True
                    Case TypeOf item Is GroupItem
                        Dim group As GroupItem = DirectCast(item, GroupItem)
                        If group.TeacherId = sourceId Then
                            group.Teacher = destTeacher
                            group.TeacherId = destId
                        End If
                        CType(group, IEditable(Of GroupItem)).MarkModified()
                        inserts.AddItem(group)
                    Case TypeOf item Is ContainerItem
                        Dim container As ContainerItem = DirectCast(item, ContainerItem)
                        If container.TeacherId = sourceId Then
                            container.Teacher = destTeacher
                            container.TeacherId = destId
                        End If
                        CType(container, IEditable(Of ContainerItem)).MarkModified()
                        updates.AddItem(container)
                End Select
            Next
            Try
                ' Inserts are saved before updates. On any save error the error is shown and the
                ' repaint steps below are skipped.
                inserts.Save(AppContext.AppDatabase.Connection)
                updates.Save(AppContext.AppDatabase.Connection)
            Catch ex As Exception
                LogModule.ShowError(ex, True)
                Exit Sub
            End Try
        End If
        ' Runs after both the locked and the unlocked path to recolour cells for the new teacher
        ' and refresh the selected cell.
        ApplyCellColors(destTeacher)
        Dim styled As Boolean = ApplyStyle(_selectedCell, Nothing)
        UpdateSelection(_selectedCell)
    End Sub

End Class
