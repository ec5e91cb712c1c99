' Handles deleting and saving the lesson entries shown in the detail grid, and writing the current
' document's quantity and notes back to the database. A delete starts at the delete button with
' the selected `_lessonEntryData` and goes to ConfirmDelete. ConfirmDelete asks for confirmation,
' then marks the item deleted and persists it. It then clears the item from the grid, recomputes
' and redisplays the totals, and drops the item from the in-memory lists. Every persistence step
' marks the object deleted or modified before writing through `AppContext.AppDatabase.Connection`.
' On an exception it shows a critical message box instead of rethrowing. `_currentOrder` is the
' shared document that the save and summary methods read and write.
Imports C1.Win.C1FlexGrid

Partial Public Class AttendanceForm
    Inherits System.Windows.Forms.Form
    Implements ChangeBroadcaster.ISubscriber

    'Component-Designer erforderlich.
    Friend WithEvents ModifiedLabel As System.Windows.Forms.Label
    Friend WithEvents SizeLabel As System.Windows.Forms.Label

    ''' <summary>
    ''' Dispatches on the runtime type: a GroupItem or ContainerItem is marked modified and saved,
    ''' and any other LessonRecord is ignored. Failures are only shown in a message box, so the
    ''' caller cannot tell whether the save succeeded.
    ''' </summary>
    Private Sub SaveItem(ByVal item As LessonRecord)
        If TypeOf item Is GroupItem Then
            Try
                Dim group As GroupItem = CType(item, GroupItem)

                ' The item is flagged as modified before Save, the same order used by every save
                ' in this file.
                CType(group, IEditable(Of GroupItem)).MarkModified()

                group.Save(AppContext.AppDatabase.Connection)

            Catch ex As Exception
                MsgBox(StringTable.GetString(3130), MsgBoxStyle.Critical,
                    StringTable.GetString(2482))
            End Try
        ElseIf TypeOf item Is ContainerItem Then
            Try
                Dim container As ContainerItem = CType(item, ContainerItem)

                CType(container, IEditable(Of ContainerItem)).MarkModified()

                container.Save(AppContext.AppDatabase.Connection)

            Catch ex As Exception
                Dim answer As MsgBoxResult = MsgBox(StringTable.GetString(3130), MsgBoxStyle.Critical,
                   StringTable.GetString(2482))
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Passes the currently selected entry to EditItem.
    ''' </summary>
    Private Sub OnRemoveClick(sender As Object, e As EventArgs) Handles RemoveButton.Click
        EditItem(_lessonEntryData)
    End Sub


    ''' <summary>
    ''' Does nothing when no lookup source is set; otherwise shows a prompt for it with False as the
    ''' second argument.
    ''' </summary>
    Private Sub OnCloseClick(sender As Object, e As EventArgs) Handles CancelButton.Click
        If _lookupSource Is Nothing Then
            Return
        End If
        Dialogs.ShowPrompt(_lookupSource, False)
    End Sub

    ''' <summary>
    ''' Without a selected entry there is nothing to confirm.
    ''' </summary>
    Private Sub OnDeleteClick2(sender As Object, e As EventArgs) Handles DeleteButton.Click
        If _lessonEntryData Is Nothing Then
            Return
        End If
        ConfirmDelete(_lessonEntryData)
    End Sub

    ''' <summary>
    ''' `result` starts as No. An early return, a failed write, or an item that is neither a
    ''' container nor a group therefore leaves it not Yes, and the check below the type branches
    ''' then skips all grid and list cleanup.
    ''' </summary>
    Private Sub ConfirmDelete(ByVal item As LessonRecord)
        If item Is Nothing Then
            Return
        End If

        Dim result As MsgBoxResult = MsgBoxResult.No

        If TypeOf item Is ContainerItem Then
            Dim container As ContainerItem = CType(item, ContainerItem)

            If container.IsEmpty Then
                result = MsgBox(StringTable.GetString(3328) & container.DisplayName &
                          StringTable.GetString(3427), MsgBoxStyle.YesNo)
            Else
                ' A non-empty container first gets a critical warning, whose result is not used,
                ' and then the same yes/no question as an empty one.
                Dim warning As MsgBoxResult = MsgBox(StringTable.GetString(3430), MsgBoxStyle.Critical)

                result = MsgBox(StringTable.GetString(3328) & container.DisplayName &
                          StringTable.GetString(3427), MsgBoxStyle.YesNo)
            End If

            ' Any answer other than Yes aborts before anything is written.
            If result <> MsgBoxResult.Yes Then
                Return
            End If

            Try
                CType(container, IEditable(Of ContainerItem)).MarkDeleted()

                container.Delete(AppContext.AppDatabase.Connection)

            Catch ex As Exception

                ' Returning here leaves the grid and the lists untouched when the delete failed.
                Dim answer As MsgBoxResult = MsgBox(StringTable.GetString(3742), MsgBoxStyle.Critical,
                               StringTable.GetString(3948))
                Return
            End Try

        ElseIf TypeOf item Is GroupItem Then
            Dim group As GroupItem = CType(item, GroupItem)

            ' A group without an owner is left alone and the user is never asked.
            If group.Owner Is Nothing Then
                Return
            End If

            result = MsgBox(StringTable.GetString(3995) & group.Caption &
                StringTable.GetString(4058), MsgBoxStyle.YesNo)

            If result <> MsgBoxResult.Yes Then
                Return
            End If

            Try
                ' Groups are marked deleted and then persisted through Save, not Delete.
                CType(group, IEditable(Of GroupItem)).MarkDeleted()

                group.Save(AppContext.AppDatabase.Connection)

            Catch ex As Exception

                MsgBox(StringTable.GetString(3742), MsgBoxStyle.Critical,
                       StringTable.GetString(3948))
                Return
            End Try

        End If

        ' Only a confirmed and successfully persisted container or group gets past this point.
        If result <> MsgBoxResult.Yes Then
            Return
        End If

        ' The grid cell is cleared and the summaries are recomputed before the item is removed
        ' from `ParentGroup.Items` and `_currentOrder.Lessons`. `_dataBinder` is reloaded only
        ' after both lists have changed.
        RemoveItemFromGrid(item)

        UpdateSummaryLabels()

        ApplyAssignmentToRows(_currentOrder)

        OnSummaryRefresh()

        If item.ParentGroup IsNot Nothing AndAlso
          item.ParentGroup.Items IsNot Nothing Then

            item.ParentGroup.Items.Remove(item)
        End If

        If _currentOrder IsNot Nothing AndAlso
          _currentOrder.Lessons IsNot Nothing Then

            _currentOrder.Lessons.Remove(item)
        End If

        _dataBinder.Reload()

        DetailPanel.Visible = False


    End Sub

    ''' <summary>
    ''' Finds the first cell whose UserData is the same instance as `item`, compared by reference
    ''' with Is. It clears that cell's value, UserData, image and combo list, then stops searching.
    ''' If the row holds a DayEntry, the item also leaves that day's lesson group. For example, a
    ''' day with one lesson drops to 0 and its row is deleted, while a day with two drops to 1 and
    ''' keeps its row with an empty cell.
    ''' </summary>
    Private Sub RemoveItemFromGrid(ByVal item As LessonRecord)
        Dim found As Boolean = False
        Dim emptyRow As Row = Nothing

        For Each row As Row In DetailGrid.Rows

            'die col in grid durchgehen
            For col As Integer = 0 To DetailGrid.Cols.Count - 1
                Dim cell As CellRange = DetailGrid.GetCellRange(row.Index, col)
                'die mit der klasse ist gleich    
                If cell.UserData Is item Then
                    found = True
                    cell.Data = Nothing
                    cell.UserData = Nothing
                    cell.Image = Nothing
                    cell.Style.ComboList = ""
                    'wenn beinhate objecttype ist
                    If TypeOf row.UserData Is PageDocument.DayEntry Then
                        Dim entry As PageDocument.DayEntry = CType(row.UserData, PageDocument.DayEntry)

                        Dim entries As RowGroup = entry.Lessons

                        If entries IsNot Nothing Then
                            'objecttype in objecttype list entfernen
                            entries.Remove(item)
                            If entries.Count = 0 Then
                                'die row mit nutzerdefinierte objecttype üwrtragen
                                emptyRow = row
                            End If
                        End If

                    End If
                End If

                ' Leaves the column loop; the matching check after it leaves the row loop as well.
                If found = True Then
                    Exit For
                End If
            Next

            'objecttype in grid vorhanden 
            If found = True Then
                Exit For
            End If

        Next
        'die zeile mit nutzerdefinierte objecttype auch entfernen
        If emptyRow IsNot Nothing Then
            ' The row is deleted only after the For Each over Rows has ended, so the collection is
            ' not changed while it is being iterated.
            DetailGrid.Rows.Remove(emptyRow)

        End If


    End Sub

    ''' <summary>
    ''' Enter in the quantity or name field sends the key sequence stored as string 4079.
    ''' </summary>
    Private Sub OnNotesKeyDown(sender As Object, e As KeyEventArgs) Handles QuantityEdit.KeyDown, NameTextBox.KeyDown
        If e.KeyData = Keys.Enter Then
            SendKeys.Send(StringTable.GetString(4079))

        End If

    End Sub

    ''' <summary>
    ''' Both fields save the quantity when validated. NameTextBox is also wired to SaveNotes, so
    ''' leaving the name box runs both saves.
    ''' </summary>
    Private Sub OnSaveAmountClick(sender As Object, e As EventArgs) Handles QuantityEdit.Validated, NameTextBox.Validated
        SaveAmount()
    End Sub

    Private Sub OnSaveNotesClick(sender As Object, e As EventArgs) Handles NameTextBox.Validated
        SaveNotes()
    End Sub

    ''' <summary>
    ''' Converts the editor value with CDec, stores it on the order, marks the order modified and
    ''' saves. On failure it returns before the summaries are refreshed; on success it recomputes
    ''' labels, reapplies the assignment to the rows and raises the summary refresh.
    ''' </summary>
    Private Sub SaveAmount()
        'in den inhatl object
        If _currentOrder Is Nothing Then
            Return
        End If

        _currentOrder.Quantity = CDec(QuantityEdit.Value)
        CType(_currentOrder, IEditable(Of PageDocument)).MarkModified()

        Try
            _currentOrder.Save(AppContext.AppDatabase.Connection)
        Catch ex As Exception
            Dim answer As MsgBoxResult = MsgBox(StringTable.GetString(4090), MsgBoxStyle.Critical,
                                   StringTable.GetString(2482))
            Return
        End Try

        UpdateSummaryLabels()

        ApplyAssignmentToRows(_currentOrder)

        OnSummaryRefresh()

    End Sub

    ''' <summary>
    ''' Follows the same mark-and-save pattern for the notes text, but it does not refresh the
    ''' summaries afterwards.
    ''' </summary>
    Private Sub SaveNotes()
        'in den inhatl object
        If _currentOrder Is Nothing Then
            Return
        End If

        _currentOrder.Notes = NameTextBox.Text

        CType(_currentOrder, IEditable(Of PageDocument)).MarkModified()

        Try
            _currentOrder.Save(AppContext.AppDatabase.Connection)
        Catch ex As Exception
            Dim answer As MsgBoxResult = MsgBox(StringTable.GetString(4090), MsgBoxStyle.Critical,
                                  StringTable.GetString(2482))
        End Try
    End Sub

    ''' <summary>
    ''' `_currentOrder` is dereferenced without a check, so callers must ensure it is set.
    ''' Recalculate runs first, FillGridRows next and UpdateTotals last, and only then do the labels
    ''' read the totals.
    ''' </summary>
    Private Sub UpdateSummaryLabels()

        _currentOrder.Recalculate()
        FillGridRows()
        _currentOrder.UpdateTotals()
        ContentPanel.Visible = True
        ' Count and value are joined by separator string 4266, and the amounts use format string
        ' 2256, as do tax and discount.
        SizeLabel.Text = _currentOrder.TotalCount.ToString & StringTable.GetString(4266) & _currentOrder.TotalValue.ToString(StringTable.GetString(2256))
        ModifiedLabel.Text = _currentOrder.ModifiedCount.ToString & StringTable.GetString(4266) & _currentOrder.ModifiedValue.ToString(StringTable.GetString(2256))
        TaxLabel.Text = _currentOrder.Tax.ToString(StringTable.GetString(2256))
        DiscountLabel.Text = _currentOrder.Discount.ToString(StringTable.GetString(2256))
        ' Writing the stored quantity back keeps the editor in line with the recomputed order.
        QuantityEdit.Value = _currentOrder.Quantity

    End Sub

    ''' <summary>
    ''' Rows without a DayEntry, or whose DayEntry has no lessons, are skipped untouched. Column
    ''' keys come from the string table.
    ''' </summary>
    Private Sub FillGridRows()

        For Each row As Row In DetailGrid.Rows()
            If TypeOf row.UserData Is PageDocument.DayEntry Then
                Dim entry As PageDocument.DayEntry = CType(row.UserData, PageDocument.DayEntry)
                Dim entries As RowGroup = entry.Lessons
                If entries Is Nothing OrElse entries.Count <= 0 Then Continue For
                row(StringTable.GetString(4273)) = entry.DayNumber

                ' A blank label makes the column show the formatted discount instead.
                If String.IsNullOrWhiteSpace(entry.Label) Then
                    row(StringTable.GetString(4296)) = entry.Discount.ToString(StringTable.GetString(2256))
                Else
                    row(StringTable.GetString(4296)) = entry.Label
                End If
                ' A blank remark leaves whatever the column already holds.
                If Not String.IsNullOrWhiteSpace(entry.Remark) Then row(StringTable.GetString(4305)) = entry.Remark
            End If
        Next
    End Sub

#Region " Windows Form Designer generated code "

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Base disposal sits in Finally, so it still runs if disposing the components throws.
        Try
            If disposing AndAlso Not _components Is Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

End Class
