' Part of an attendance form that maps schedule items onto a FlexGrid, where each column is headed
' by a Category kept in the header cell's UserData and grid rows are derived from an item's slot
' numbers by subtracting 27. The lookups here find columns by category, find items by cell, and
' scan cells for an object by reference. The conflict checks read the grid itself rather than the
' database, so they depend on cells already holding the items placed earlier. Saving and deleting
' write the item through the application database connection first, then update Context.Items and
' clear or restyle the affected cells.
Partial Public Class AttendanceForm3
    Inherits System.Windows.Forms.Form
    Implements Dialogs.IDocumentHandler, Dialogs.IPromptHandler, ChangeBroadcaster.ISubscriber

    ''' <summary>
    ''' Stores a row span in the CellData held by the header cell (row 0) of the given column;
    ''' column 0, indexes past the last column and a header whose Data is not CellData are ignored.
    ''' </summary>
    Private Sub SetCellTag(ByVal column As Integer, ByVal fromRow As Integer, ByVal toRow As Integer)
        If column > 0 And column < Grid.Cols.Count Then
            Dim lRange = Grid.GetCellRange(0, column)
            If TypeOf lRange.Data Is CellData Then
                Dim lData = CType(lRange.Data, CellData)
                lData.FromRow = fromRow
                lData.ToRow = toRow
            End If
        End If
    End Sub

    Private Sub OnColumnSelected(ByVal categoryId As Integer)

    End Sub

    Private Sub ClearItemCells(ByVal item As ScheduleItem)
        If item Is Nothing Then Return

        ' Grid row span: StartSlot 30 gives first row 3, and EndSlot 33 gives last row 5, one
        ' before EndSlot - 27, so the end slot is exclusive. CByte throws an OverflowException if
        ' StartSlot - 27 falls outside 0 to 255.
        Dim lCol As Integer = CByte(item.StartSlot - 27)
        Dim lKodjam = item.EndSlot - 28
        ' The result of FindRowOfNode is used as the grid column; zero or less means the item is
        ' not placed and nothing is cleared.
        Dim lRow = FindRowOfNode(item, lCol)
        If lRow <= 0 Then Return

        ' Resets the per-cell flags for every row of the span before the grid cells lose their
        ' data and style.
        For lSlot = lCol To lKodjam
            _cellFlags(lSlot, lRow) = AttendanceStatus.AttendanceFlag.None
        Next
        Dim lRange = Grid.GetCellRange(lCol, lRow, lKodjam, lRow)
        lRange.Data = Nothing
        ' Excluded columns get a named style back instead of the default one.
        If _excludedColumns.Contains(Grid.Cols(lRow)) Then
            lRange.Style = Grid.Styles(StringTable.GetString(75108))
        Else
            lRange.Style = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Asks for confirmation before deleting a group or container item; a non-editable item first
    ''' gets a critical message but can still be deleted once confirmed. Result records and other
    ''' types are left untouched.
    ''' </summary>
    Private Sub ConfirmDeleteItem(ByVal item As ScheduleItem)
        If TypeOf item Is GroupItem Then
            With CType(item, GroupItem)
                If .IsEditable Then
                    Dim q = MsgBox(StringTable.GetString(3995) & .ToString & StringTable.GetString(4058), MsgBoxStyle.YesNo)
                    If q = vbYes Then
                        ' Cells are cleared while the item still holds its slots, then the item is
                        ' marked deleted and the deletion is written through the database
                        ' connection.
                        ClearItemCells(item)
                        Context.Items.Remove(item)
                        CType(item, IEditable(Of GroupItem)).MarkDeleted()
                        .Update(AppContext.AppDatabase.Connection)
                    End If
                Else
                    MsgBox(StringTable.GetString(77415), MsgBoxStyle.Critical)
                    Dim q = MsgBox(StringTable.GetString(3995) & .ToString & StringTable.GetString(4058), MsgBoxStyle.YesNo)
                    If q = vbYes Then
                        ClearItemCells(item)
                        Context.Items.Remove(item)
                        CType(item, IEditable(Of GroupItem)).MarkDeleted()
                        .Update(AppContext.AppDatabase.Connection)
                    End If
                End If
            End With
        ElseIf TypeOf item Is ContainerItem Then
            With CType(item, ContainerItem)
                If .IsEditable Then
                    Dim q = MsgBox(StringTable.GetString(3995) & .ToString & StringTable.GetString(4058), MsgBoxStyle.YesNo)
                    If q = vbYes Then
                        ClearItemCells(item)
                        CType(item, IEditable(Of ContainerItem)).MarkDeleted()
                        .Update(AppContext.AppDatabase.Connection)
                    End If
                Else
                    MsgBox(StringTable.GetString(77415), MsgBoxStyle.Critical)
                    Dim q = MsgBox(StringTable.GetString(3995) & .ToString & StringTable.GetString(4058), MsgBoxStyle.YesNo)
                    If q = vbYes Then
                        ClearItemCells(item)
                        CType(item, IEditable(Of ContainerItem)).MarkDeleted()
                        .Update(AppContext.AppDatabase.Connection)
                    End If
                End If
            End With
        ElseIf TypeOf item Is ResultRecord Then
        Else
        End If
    End Sub

    Private Sub ShowEditDialog()
        ' The dialog's fields are set before ShowDialog so they are in place when it loads; the
        ' form is disposed once the modal dialog closes.
        Dim lForm As New SchedulePrintForm()
        lForm._isFirstLoad = True
        lForm._currentSchedule = Context
        lForm.ShowDialog()
        lForm.Dispose()

    End Sub

    Private Function GetItemAt(ByVal row As Integer, ByVal col As Integer) As ScheduleItem
        ' Header row and column (index 0) and negative indexes return Nothing; a cell holding
        ' non-ScheduleItem data also yields Nothing through TryCast.
        If Not (row > 0 And col > 0) Then Return Nothing

        Dim lData = Grid.GetData(row, col)
        If lData Is Nothing Then Return Nothing
        Return TryCast(lData, ScheduleItem)
    End Function

    ''' <summary>
    ''' Scans data cells row by row, skipping the header row and column, and selects the first cell
    ''' whose Data is the same object as record; nothing is selected if none matches.
    ''' </summary>
    Private Sub SelectCellByData(ByVal record As LessonRecord)
        With GridControl
            For liRow As Integer = 1 To .Rows.Count - 1
                For liCol As Integer = 1 To .Cols.Count - 1
                    If .GetCellRange(liRow, liCol).Data Is record Then
                        GridControl.Select(.GetCellRange(liRow, liCol))
                        Return
                    End If
                Next
            Next
        End With
    End Sub

    ''' <summary>
    ''' True as soon as any data row of the column holds a ScheduleItem.
    ''' </summary>
    Private Function ColumnHasItems(ByVal col As C1.Win.C1FlexGrid.Column) As Boolean
        For lRow As Integer = 1 To Grid.Rows.Count - 1
            If TypeOf Grid.GetCellRange(lRow, col.Index).Data Is ScheduleItem Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Matches the Category stored in each header cell's UserData by reference, so an equal but
    ''' different Category instance is not found; -1 means no column.
    ''' </summary>
    Private Function GetColumnIndex(ByVal targetCategory As Category) As Integer
        If targetCategory Is Nothing Then Return -1
        For lCol = 1 To Grid.Cols.Count - 1
            Dim lRange = Grid.GetCellRange(0, lCol)
            Dim lNPM = TryCast(lRange.UserData, Category)
            If lNPM Is targetCategory Then Return lCol
        Next

        Return -1
    End Function
    ''' <summary>
    ''' Returns the header cell's Category, or Nothing when the index is past the last column or the
    ''' header holds no Category.
    ''' </summary>
    Private Function GetColumnItem(ByVal col As Integer) As Category
        If col >= Grid.Cols.Count Then Return Nothing


        Dim lRange = Grid.GetCellRange(0, col)
        Dim lNPM = TryCast(lRange.UserData, Category)
        Return lNPM

    End Function

    Private Function GetColumnIndex(ByVal categoryId As Integer) As Integer
        ' Ids of zero or less skip the lookup; otherwise the id is resolved through
        ' _absenceRecords and the found object goes to the reference search, which returns -1 if
        ' FindById gives Nothing.
        If categoryId <= 0 Then Return -1

        Return GetColumnIndex(_absenceRecords.FindById(categoryId))

    End Function


    ''' <summary>
    ''' Dispatches on the runtime type to the matching Context.CheckConflict overload; for any other
    ''' type the function reaches its end without a Return and yields Nothing.
    ''' </summary>
    Friend Function CheckItemConflict(ByVal item As ScheduleItem) As ConflictCheck.ConflictResult
        If TypeOf item Is GroupItem Then
            Return Context.CheckConflict(CType(item, GroupItem))

        ElseIf TypeOf item Is ContainerItem Then
            Return Context.CheckConflict(CType(item, ContainerItem))

        ElseIf TypeOf item Is ResultRecord Then
            Return Context.CheckConflict(CType(item, ResultRecord))

        Else

        End If
    End Function

    Friend Function CheckItemConflict(ByVal group As GroupItem, Optional ByVal index As Integer = -1) As ConflictCheck.ConflictResult
        Return Context.CheckConflict(group)
    End Function

    Friend Function CheckItemConflict(ByVal result As ResultRecord) As ConflictCheck.ConflictResult
        With result
            If result Is Nothing Then Return Nothing
            ' The category's column index; each slot is then read as grid row slot - 27 in that
            ' column.
            Dim lRow = GetColumnIndex(.CategoryId)
            ' EndSlot is exclusive here, as in ClearItemCells and the attendance check, which
            ' stop one slot before the end.
            For lcol = .StartSlot To .EndSlot - 1
                ' For each slot, an empty cell or non-item data ends the check with Nothing and a
                ' different item there is SlotTaken; only the record's own cell lets the check go
                ' on to the rest of the row.
                Dim cr = Grid.GetCellRange(lcol - 27, lRow)
                Dim c0 = TryCast(cr.Data, ScheduleItem)
                If cr.Data Is Nothing Then Return Nothing
                If TypeOf cr.Data Is ScheduleItem Then
                    If c0 Is Nothing Then Return Nothing
                    If c0 Is result Then
                    Else
                        Return ConflictCheck.ConflictResult.SlotTaken
                    End If
                Else
                    Return Nothing
                End If
                ' Scans the same row in every non-excluded column for another result or attendance
                ' record with the same ResourceId, reported as ResourceBusy; for example slot 30
                ' checks row 3 across all columns.
                For Each cc As C1.Win.C1FlexGrid.Column In Grid.Cols
                    If _excludedColumns.Contains(cc) Then Continue For
                    Dim cr1 = Grid.GetCellRange(lcol - 27, cc.Index)
                    If (TypeOf cr1.Data Is ScheduleItem AndAlso Not cr1.Data Is result) Then
                        c0 = TryCast(cr1.Data, ScheduleItem)
                        If TypeOf c0 Is ResultRecord Then
                            If CType(c0, ResultRecord).ResourceId = .ResourceId Then
                                Return ConflictCheck.ConflictResult.ResourceBusy
                            End If
                        ElseIf TypeOf c0 Is AttendanceRecord Then
                            If CType(c0, AttendanceRecord).ResourceId = .ResourceId Then
                                Return ConflictCheck.ConflictResult.ResourceBusy
                            End If
                        End If


                    End If

                Next
            Next
            ' Nothing means every slot passed both checks.
            Return Nothing

        End With

    End Function

    Friend Function CheckItemConflict(ByVal record As AttendanceRecord) As ConflictCheck.ConflictResult
        With record
            ' Any data in rows FirstSlot - 27 up to LastSlot - 28 of the column counts as
            ' SlotTaken; FirstSlot 30 and LastSlot 32 check rows 3 and 4.
            Dim lRow = GetColumnIndex(.ColumnId)
            For lcol = .FirstSlot To .LastSlot - 1

                Dim cr = Grid.GetCellRange(lcol - 27, lRow)
                If cr.Data IsNot Nothing Then
                    Return ConflictCheck.ConflictResult.SlotTaken
                End If
            Next
            Return Nothing
        End With
    End Function
    Public Sub Prompt(ByVal teacher As Teacher, ByVal isNew As Boolean, ByVal canEdit As Boolean) Implements Dialogs.IPromptHandler.Prompt

    End Sub

    Public Sub Save(ByVal student As Student) Implements Dialogs.IDocumentHandler.Save
        ' Both document handler calls only repaint the grid.
        Grid.Refresh()
    End Sub

    Public Sub Load(ByVal student As Student) Implements Dialogs.IDocumentHandler.Load
        Grid.Refresh()
    End Sub

    ''' <summary>
    ''' Writes the item to the database first and only then updates Context.Items and the grid, so a
    ''' failed write leaves both as they were and returns False. Types other than group and
    ''' container items return True without any action.
    ''' </summary>
    Friend Function SaveItem(ByVal item As ScheduleItem, Optional ByVal previousItem As ScheduleItem = Nothing) As Boolean
        Dim lError = False
        If item Is Nothing Then Return False
        If True = (TypeOf item Is GroupItem) Then
            Dim lData = TryCast(item, GroupItem)
            Dim lDataBaru = TryCast(previousItem, GroupItem)
            ' The new and deleted flags are read before the write, so the branch below follows the
            ' state the item had when passed in.
            Dim lAddNew = CType(lData, IEditable(Of GroupItem)).IsNew
            Dim lDelete = CType(lData, IEditable(Of GroupItem)).IsDeleted
            Try
                lData.Update(AppContext.AppDatabase.Connection)
            Catch ex As Exception
                ' Errors are shown through LogModule and turn into a False result.
                LogModule.ShowError(ex, True)
                lError = True
            End Try
            If lError Then Return False

            If lAddNew Then
                Context.Items.AddNew(lData)
            ElseIf lDelete Then
                Context.Items.Remove(lData)
                ClearItemCells(item)
            Else
                ' For an edit, the cells of previousItem, the old placement, are cleared before
                ' ApplyStyle is called for the item.
                ClearItemCells(previousItem)
            End If
            If Not lError And Not lDelete Then Call ApplyStyle(item, Nothing)
        ElseIf True = (TypeOf item Is ContainerItem) Then
            Dim lData = TryCast(item, ContainerItem)
            Dim lDataBaru = TryCast(previousItem, ContainerItem)
            Dim lAddNew = CType(lData, IEditable(Of ContainerItem)).IsNew
            Dim lDelete = CType(lData, IEditable(Of ContainerItem)).IsDeleted
            Try
                ' Container items are written with UpdateAll rather than Update; the remaining
                ' steps match the group branch.
                lData.UpdateAll(AppContext.AppDatabase.Connection)
            Catch ex As Exception
                LogModule.ShowError(ex, True)
                lError = True
            End Try
            If lError Then Return False

            If lAddNew Then
                Context.Items.AddNew(lData)
            ElseIf lDelete Then
                Context.Items.Remove(lData)
                ClearItemCells(item)
            Else
                ClearItemCells(previousItem)
            End If
            If Not lError And Not lDelete Then Call ApplyStyle(item, Nothing)

        End If
        Return Not lError
    End Function



End Class
