' Drives the attendance grid Grid2: it turns clicks, menu commands and selection changes into
' detail display, row building, clearing and deletion. AddEntryRow stores each AttendanceRecord in
' its row's UserData, and the selection, delete and replace paths read that UserData back. Before
' rows are dropped, each record gets AcceptChanges, then the group counts are recomputed.
' Attendance.IsLocked picks the path: when locked, clearing asks for confirmation and deleting an
' InGrid record can be refused by CanApplyChange; when unlocked, deletion rebuilds the view
' through RefreshView. Row changes update the details panel only once _isLoaded is True.
Partial Public Class AttendanceForm2
    Inherits Form
    Implements Dialogs.IDocumentHandler,
        Dialogs.IPromptHandler,
        ChangeBroadcaster.ISubscriber


#Region " Attributes"

    'Home Grid

#End Region


    'Click
    Private Sub GridMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid2.MouseDown

        ' MouseRow and MouseCol give the cell under the pointer; the check below acts only on
        ' cells with both indexes above 0 and inside the current row and column counts, so row 0
        ' and column 0 never respond.
        Dim row As Integer = Grid2.MouseRow
        Dim col As Integer = Grid2.MouseCol
        If row > 0 And col > 0 And row < Grid2.Rows.Count And col < Grid2.Cols.Count Then
            Dim currentCell As C1.Win.C1FlexGrid.CellRange = Grid2.GetCellRange(row, col)
            Dim data = currentCell.Data
            ' The clicked cell is selected first so that the selection matches the cell under the
            ' pointer before PromptConfirm runs.
            If e.Button = Windows.Forms.MouseButtons.Right Then
                Grid2.Select(row, col)
                Call PromptConfirm()

            End If
        ElseIf row < 0 Then
            ' A negative MouseRow means the pointer is over no row; setting Row to -1 clears the
            ' selection, which raises RowColChange and, once loaded, hides the details panel
            ' through ShowEntryDetails(Nothing).
            Grid2.Row = -1
        End If

    End Sub

    Private Sub GridRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid2.RowColChange


        ' Details are refreshed only while _isLoaded is True. At any other time, row changes are
        ' ignored.
        If _isLoaded = False Then Exit Sub

        ' TryCast yields Nothing for a row whose UserData is not an AttendanceRecord, or when no
        ' row is current, and ShowEntryDetails treats that as hiding the panel.
        Dim currSelRowPageL2 As AttendanceRecord = TryCast(GridRowHelpers.GetCurrentRowUserData(Me.Grid2), AttendanceRecord)

        Call ShowEntryDetails(currSelRowPageL2)


    End Sub

    Private Sub ClearAllClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemClearAllEvents.Click
        Call ClearAllRows()

    End Sub

    ''' <summary>
    ''' Both delete menu items lead to the same DeleteSelectedEntry, so they behave identically.
    ''' </summary>
    Private Sub OnDeleteClicked(sender As Object, e As EventArgs) Handles ToolStripMenuItemDeleteEvent.Click

        Call DeleteSelectedEntry()

    End Sub

    Private Sub OnDeleteMenuClicked(sender As Object, e As EventArgs) Handles DeleteMenuItem.Click

        Call DeleteSelectedEntry()

    End Sub

    Private Sub PromptConfirm()

        If Attendance.IsLocked = True Then
            'do nothing
        Else
        End If

    End Sub


    ''' <summary>
    ''' Nothing hides the panel; a page_details_type record returns before any label is touched, so
    ''' the panel keeps whatever it showed before.
    ''' </summary>
    Private Sub ShowEntryDetails(ByVal MySelectedObject As AttendanceRecord)

        If MySelectedObject Is Nothing Then
            'can be the level1 node is selected at tree
            DetailsBox.Visible = False
        Else
            If MySelectedObject.EntryType = AttendanceRecord.CellStateValue.page_details_type Then
                Exit Sub
            End If
            DetailsBox.Visible = True
            DescriptionLabel.Text = MySelectedObject.ToString
            AmountLabel.Text = MySelectedObject.Title
            NoteLabel.Text = ""

            ' The note line is the update time as a short time in the current culture, e.g. "2:05
            ' PM", with " by " and the updater's name added only when update_by is set.
            Dim t As Date = MySelectedObject.UpdatedAt
            Dim st As String = t.ToShortTimeString
            If Not MySelectedObject.update_by Is Nothing Then st &= " by " & MySelectedObject.update_by.Name

            NoteLabel.Text = st

            ' HeaderLabel is emptied first so a record without a Student does not keep the
            ' previous record's phone number.
            HeaderLabel.Text = ""
            If Not MySelectedObject.Student Is Nothing Then
                HeaderLabel.Text = CommonHelpers.FormatPhoneNumber(MySelectedObject.Student.HomePhone)
            End If

        End If
    End Sub


    Private Sub RedrawGrid()

        With Me.Grid2
            ' Switching Redraw off and back on makes the grid repaint.
            .Redraw = False
            .Redraw = True
        End With

    End Sub

#Region "load children group of consignor"

    Private Sub LoadRecentRecords()
        ' Loads records starting two days before today from the application catalogue.
        Call RecordList.LoadRecentRecords(AppContext.AppDatabase.Catalogue, Date.Today.AddDays(-2))
    End Sub

    Private Sub ClearAllRows()

        ' Painting is suspended while rows are removed, and both exit paths, the refusal below and
        ' the normal end, switch it back on.
        Grid.Redraw = False


        ' Only a locked attendance asks for confirmation; answering No leaves every row and record
        ' untouched.
        If Attendance.IsLocked = True Then
            If MsgBox("Any unsaved item will be lost. Are you sure you want to proceed?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Grid.Redraw = True
                Exit Sub
            End If
        End If

        Dim row As C1.Win.C1FlexGrid.Row
        For Each row In Grid2.Rows

            Dim curRange As C1.Win.C1FlexGrid.CellRange = Grid2.GetCellRange(row.Index, 1)
            Dim CurItemL2 As AttendanceRecord = TryCast(curRange.Data, AttendanceRecord)
            ' Rows whose column 1 data is not an AttendanceRecord, such as row 0, are skipped.
            If CurItemL2 Is Nothing Then
                Continue For
            End If

            If Attendance.IsLocked = True Then
                Dim haveDelete As Boolean = CanApplyChange(CurItemL2)
            End If

            ' Each record found accepts its pending changes before its row is discarded.
            DirectCast(CurItemL2, IEditable(Of AttendanceRecord)).AcceptChanges()

        Next

        ' Setting the count to 1 keeps only row 0 and drops every data row at once.
        Grid2.Rows.Count = 1

        ' Group totals are recomputed because the rows they count are gone.
        Me.RecountGroups()

        Grid.Redraw = True
    End Sub

    Private Sub DeleteSelectedEntry()
        Dim currentSelectedRow As AttendanceRecord = TryCast(GridRowHelpers.GetCurrentRowUserData(Me.Grid2), AttendanceRecord)
        ' With no current row, or a row not holding an AttendanceRecord, nothing is deleted.
        If currentSelectedRow Is Nothing Then Exit Sub

        ' When locked, a record already shown in the grid must pass CanApplyChange; a record not
        ' yet InGrid skips that check.
        If Attendance.IsLocked = True Then
            If currentSelectedRow.InGrid = True Then
                'only delete items in db
                If CanApplyChange(currentSelectedRow) = False Then
                    Exit Sub
                End If
            End If

            'clear the unsaved list
            DirectCast(currentSelectedRow, IEditable(Of AttendanceRecord)).AcceptChanges()

            'remove from grid
            Try
                ' Any exception here is discarded so the grid row is still removed below.
                currentSelectedRow.DeleteTempID(AppContext.AppDatabase.Catalogue)
            Catch ex As Exception

            End Try
            ' Removes the row at Grid2.Row, the same row whose UserData was read above.
            Dim removedRow As C1.Win.C1FlexGrid.Row = Me.Grid2.Rows.Remove(Me.Grid2.Row)
        Else
            DirectCast(currentSelectedRow, IEditable(Of AttendanceRecord)).AcceptChanges()
            Try
                currentSelectedRow.DeleteTempID(AppContext.AppDatabase.Catalogue)
            Catch ex As Exception
                ' The failure is only reported; the view is still refreshed below.
                Dim msg As MsgBoxResult = MsgBox("The row cannot be deleted, please ensure all the items below are deleted to before deleting, Otherwise save the data.", MsgBoxStyle.Critical, "Delete row")
            End Try

            ' The unlocked path rebuilds the grid through RefreshView instead of removing a single
            ' row.
            Dim nA As AttendanceStatus = Me.RefreshView()
        End If

    End Sub

    ''' <summary>
    ''' Removes the grid row holding parentHeader.Entry, if any, then builds a new unsaved record
    ''' from parentHeader, adds it to Attendance.Records, applies its status and recounts groups; a
    ''' Nothing header does nothing.
    ''' </summary>
    Private Sub AddOrReplaceEntry(ByVal parentHeader As ResultRecord, ByVal newType As AttendanceRecord.CellStateValue)
        'Try to remove all child of this parent first then add back

        If parentHeader Is Nothing Then Exit Sub


        If Not parentHeader.Entry Is Nothing Then
            'we need to remove this item from the grid
            For Each row As C1.Win.C1FlexGrid.Row In Grid2.Rows
                Dim curRange As C1.Win.C1FlexGrid.CellRange = Grid2.GetCellRange(row.Index, 1)
                Dim CurItemL2 As AttendanceRecord = TryCast(curRange.Data, AttendanceRecord)

                If CurItemL2 Is Nothing Then
                    Continue For
                End If

                ' Rows are matched by reference, not by value; leaving the loop right after Remove
                ' stops the For Each from continuing over a changed row collection and removes
                ' only the first match.
                If CurItemL2 Is parentHeader.Entry Then
                    Dim haveDelete As Boolean = CanApplyChange(CurItemL2)
                    DirectCast(CurItemL2, IEditable(Of AttendanceRecord)).AcceptChanges()
                    Grid2.Rows.Remove(row)
                    Exit For
                End If
            Next
        End If



        'add new item to the list 
        Dim newParent = New AttendanceRecord
        With newParent
            .EntryDate = CurrentDate
            .EntryType = newType
            ' With InDatabase False, AddEntryRow marks the row "new" in red in column 0.
            .InDatabase = False 'false mean not yet DB 
            .InGrid = False 'false mean not see in grid yet

            'copy common attribute from its parent
            .update_by = parentHeader.update_by
            .Teacher = parentHeader.Teacher
            .TimeSlot = parentHeader.TimeSlot
            .Remarks = parentHeader.Remarks
            .Student = parentHeader.Student

            ' Copies the parent's Result at index Nothing into State at the same index.
            .State(Nothing) = parentHeader.Result(Nothing)

            .DeleteTempID(AppContext.AppDatabase.Catalogue)
        End With

        ' Records is cast to BaseCollection to reach its Add method.
        DirectCast(Attendance.Records, JasperDataLayer.BaseCollection(Of AttendanceRecord)).Add(newParent)
        Me.ApplyStatusChange(newParent)
        Call RecountGroups()

    End Sub

    'add row's value to new row
    Private Function AddEntryRow(ByVal ChildLevel As AttendanceRecord) As C1.Win.C1FlexGrid.Row
        ' Callers get Nothing both for a Nothing record and for a record already shown.
        If ChildLevel Is Nothing Then
            Return Nothing
        End If
        'See if name is already on the grid, do not add the same name


        If Not GridRowHelpers.FindRowByUserData(Me.Grid2, ChildLevel) Is Nothing Then
            ' FindRowByUserData matches on the stored record, so the same record never gets a
            ' second row.
            Return Nothing
        End If

        'Add new row 
        Dim myColor As Color = Color.White
        Dim r As C1.Win.C1FlexGrid.Row
        With Me.Grid2
            r = .Rows.Add()
            r.UserData = ChildLevel

            r.Item(StringTable.GetString(75374)) = ChildLevel.ToString
            r.Item("column_group_title") = ChildLevel.Title

            ' Column 3 is the first target; consignor and page rows put a time text there from
            ' their slot, keeping the slot in UserData.
            Dim tmpRange As C1.Win.C1FlexGrid.CellRange = .GetCellRange(r.Index, 3)
            ' EntryType decides which columns are filled and how column 2 is coloured; level1 to
            ' level3 rows add nothing here but still get the bold column 1, phone and "new" marker
            ' below.
            Select Case ChildLevel.EntryType
                Case AttendanceRecord.CellStateValue.consignor_type

                    r.Item("column_group_title") = "(consignor group)"
                    tmpRange.UserData = ChildLevel.GroupSlot
                    tmpRange.Data = CommonHelpers.SlotToTimeString(ChildLevel.GroupSlot, False)

                    tmpRange = .GetCellRange(r.Index, 4)
                    If ChildLevel.GroupCategoryId > 0 Then
                        tmpRange.UserData = ChildLevel.GroupCategoryId
                        ' Column 4 gets the Category object itself here, while page rows store
                        ' only its Name.
                        tmpRange.Data = DirectCast(Filter, JasperDataLayer.BaseCollection(Of Category)).GetById(ChildLevel.GroupCategoryId)
                    End If

                    myColor = Color.Coral
                    tmpRange = .GetCellRange(r.Index, 2)
                    tmpRange.StyleNew.BackColor = myColor
                    tmpRange.Style.Font = New Font("Arial", 9, FontStyle.Regular)

                Case AttendanceRecord.CellStateValue.page_details_type
                    r.Item("column_group_title") = "(page code)"
                    tmpRange = .GetCellRange(r.Index, 2)
                    ' Without a positive FromTeacherId the row is returned early, so it gets no
                    ' bold column 1, phone or "new" marker.
                    If ChildLevel.FromTeacherId <= 0 Then Return r

                    Dim strPageFrom As String = DirectCast(Renderer, JasperDataLayer.BaseCollection(Of Teacher)).GetById(ChildLevel.FromTeacherId).Code
                    Dim strPageTo As String = DirectCast(Renderer, JasperDataLayer.BaseCollection(Of Teacher)).GetById(ChildLevel.ToTeacherId).Code

                    ' E.g. teacher codes "A1" and "B2" give "A1 to B2".
                    tmpRange.Data = strPageFrom & " to " & strPageTo

                    r.Height = 40
                    myColor = Color.Firebrick

                    tmpRange = .GetCellRange(r.Index, 2)
                    tmpRange.StyleNew.BackColor = myColor
                    tmpRange.Style.Font = New Font("Arial", 9, FontStyle.Italic)
                Case AttendanceRecord.CellStateValue.level1_type, AttendanceRecord.CellStateValue.level2_type, AttendanceRecord.CellStateValue.level3_type
                Case AttendanceRecord.CellStateValue.page_type
                    r.Item("column_group_title") = "(page code)"
                    tmpRange.UserData = ChildLevel.TimeSlot
                    tmpRange.Data = CommonHelpers.SlotToTimeString(ChildLevel.TimeSlot, False)

                    tmpRange = .GetCellRange(r.Index, 4)
                    If ChildLevel.CategoryId > 0 Then
                        tmpRange.UserData = ChildLevel.CategoryId
                        tmpRange.Data = DirectCast(Filter, JasperDataLayer.BaseCollection(Of Category)).GetById(ChildLevel.CategoryId).Name
                    End If

                    myColor = Color.CornflowerBlue

                    tmpRange = .GetCellRange(r.Index, 2)
                    tmpRange.StyleNew.BackColor = myColor
                    tmpRange.Style.Font = New Font("Arial", 9, FontStyle.Regular)

                Case Else
                    tmpRange.Data = "do not support page type"
                    ' Unknown types also return early, with the text written into column 3.
                    Return r
            End Select

            tmpRange = .GetCellRange(r.Index, 1)
            tmpRange.StyleNew.Font = New Font("Arial", 9, FontStyle.Bold)

            tmpRange = .GetCellRange(r.Index, 5)
            If ChildLevel.StudentId > 0 Then
                ' The phone comes from the Student looked up by StudentId, only when that id is
                ' positive.
                tmpRange.Data = DirectCast(Context, JasperDataLayer.BaseCollection(Of Student)).GetById(ChildLevel.StudentId).Contact.Phone
            End If


            If ChildLevel.InDatabase = False Then
                tmpRange = .GetCellRange(r.Index, 0)
                tmpRange.Data = "new"
                tmpRange.StyleNew.Font = New Font("Times New Roman", 11, FontStyle.Regular)
                tmpRange.Style.ForeColor = Color.Red
            End If

        End With
        Return r
    End Function

#End Region

 

    Private Sub ShowEntryDialog()
        ' Uses Grid's current cell, with the same bounds rule as the mouse handler: row and column
        ' above 0 and within the counts.
        Dim curr_row As Integer = Me.Grid.Row
        Dim curr_col As Integer = Me.Grid.Col
        If curr_row <= 0 Or curr_col <= 0 Or curr_row >= Me.Grid.Rows.Count Or curr_col >= Me.Grid.Cols.Count Then
            'no need to change the value
            Exit Sub
        End If

        ' Using disposes the form on every exit, including the early Exit Sub lines below.
        Using swapForm As New ScheduleSwapForm
        swapForm.Request = Attendance

        Dim currentSelectedRow As ResultRecord
        ' When locked the cell must hold a ResultRecord, otherwise a GroupItem; either way its
        ' Teacher becomes the dialog's InputTeacher.
        If Attendance.IsLocked = True Then
            currentSelectedRow = TryCast(GetEntryAt(curr_row, curr_col), ResultRecord)
            If currentSelectedRow Is Nothing Then Exit Sub
            swapForm.InputTeacher = currentSelectedRow.Teacher
         
        Else
            Dim currentGroupRow As GroupItem
            currentGroupRow = TryCast(GetEntryAt(curr_row, curr_col), GroupItem)
            If currentGroupRow Is Nothing Then Exit Sub
            swapForm.InputTeacher = currentGroupRow.Teacher

        End If

        Dim result As DialogResult = swapForm.ShowDialog()
        End Using

    End Sub

End Class
