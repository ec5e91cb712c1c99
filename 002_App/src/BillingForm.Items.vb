' Code-behind for the billing form that moves billing items between the entry grid, the bookings
' of the current account (Settings) and the detail grids. RefreshBatchItems rebuilds the entry
' grid from _batch through AddItemRow, and each row keeps its BillingState in UserData. SaveItems
' reads those rows back to create bookings and then redraws every view. EditItem either opens
' PaymentForm for a draft with no state or loads that state into the editor.
Imports JasperDataLayer

Partial Public Class BillingForm
    Inherits System.Windows.Forms.Form

    Private Sub SaveItems()

        ' Rows without a BillingState in UserData are skipped. Checked rows with a Decimal amount
        ' of zero or more each become a Billed booking from grid entry.
        For Each Row As C1.Win.C1FlexGrid.Row In EntryGrid.Rows

            Dim mItem As BillingState = TryCast(Row.UserData, BillingState)
            If mItem Is Nothing Then Continue For

            ' An empty cell converts to False, so that row is skipped.
            If Not CBool(Row.Item(ResourceStrings.GetString(41150))) Then
                Continue For
            Else
                If Not TypeOf Row.Item(ResourceStrings.GetString(41179)) Is Decimal OrElse CDec(Row.Item(ResourceStrings.GetString(41179))) < 0 Then Continue For
                Dim mNewBooking As New Booking

                With mNewBooking
                    .State = mItem
                    .Account = Settings
                    .StartDate = mItem.StartDate
                    .EndDate = mItem.EndDate
                    .Kind = Booking.ReportKind.Billed
                    .Origin = AppContext.Numbers.GridEntry
                End With

                Try
                    ' Validation runs before AddEntry, so a booking that fails the overlap check
                    ' is never added.
                    mNewBooking.ValidateOverlap(AppContext.Session.Synchronize)
                    Settings.Bookings.AddEntry(mNewBooking)
                Catch ex As Exception
                    MsgBox(ResourceStrings.GetString(40958), MsgBoxStyle.Critical, ResourceStrings.GetString(1743))
                    ' Bookings added for earlier rows stay in Settings.Bookings, and the grids
                    ' are refreshed for them.
                    Exit For
                End Try

            End If
        Next

        ' The refresh runs even after a failure, so the grids show any bookings saved before it.
        RefreshBookings()
        RefreshImages()
        RefreshSummary()
        RefreshBatchItems()
        RefreshDetailGrid()
        FormatEntryGrid()
        HideGridColumns()

    End Sub

    Private Sub HideGridColumns()
        ' Hides the check and amount columns that SaveItems reads, hides the details panel and
        ' clears the selection.
        EntryGrid.Cols.Item(ResourceStrings.GetString(41150)).Visible = False
        EntryGrid.Cols.Item(ResourceStrings.GetString(41179)).Visible = False
        DetailsGroup.Visible = False
        EntryGrid.Row = -1
    End Sub

    Private Sub EditItem()
        'Abre el formulario para editar/Agregar estado

        If _bookingDraft Is Nothing Then Exit Sub
        ' A draft with no state is edited in a modal PaymentForm. CommitBooking receives the
        ' editor's _currentPayment, which may not be the draft object, and only when the dialog
        ' returns OK.
        If _bookingDraft.State Is Nothing Then
            Using mEditor As New PaymentForm()
                mEditor.Owner = Me
                mEditor._prefillRequested = False
                mEditor._customer = Settings
                mEditor._currentPayment = _bookingDraft
                Dim mDialogResult As DialogResult = mEditor.ShowDialog(Me)
                If mDialogResult = DialogResult.OK Then
                    CommitBooking(mEditor._currentPayment)
                End If
            End Using
        Else
            ' A draft that has a state is loaded into _billingState for EditBooking.
            _billingState = _bookingDraft.State
            EditBooking()
            EntryGrid.Row = -1
        End If
    End Sub

    Private Sub CommitBooking(ByVal mBooking As Booking)
        If mBooking Is Nothing Then Exit Sub
        Try
            ' The views are refreshed only when validation succeeds. On failure the message is
            ' shown and the grids keep what they already displayed.
            mBooking.ValidateOverlap(AppContext.Session.Synchronize)
            RefreshBookings()
            RefreshSummary()
            RefreshBatchItems()
            RefreshDetailGrid()
            FormatEntryGrid()
        Catch ex As Exception
            MsgBox(ResourceStrings.GetString(41210), MsgBoxStyle.Critical, ResourceStrings.GetString(1743))
            Exit Sub
        End Try
    End Sub

    Private Sub ShowOrderDetails()
        Dim mAccount As Account = Settings

        ' The labels are cleared first, so they stay blank if a later lookup throws.
        CodeLabel.Text = ""
        NameLabel2.Text = ""
        StartDateLabel.Text = ""
        EndDateLabel.Text = ""

        CodeLabel.Text = mAccount.GetDisplayText((CType(1, Byte)))
        NameLabel2.Text = mAccount.GetDisplayText((CType(2, Byte)))
        StartDateLabel.Text = CommonHelpers.FormatPhoneNumber(mAccount.Phone)
        EndDateLabel.Text = CommonHelpers.FormatPhoneNumber(mAccount.Mobile)

    End Sub

    Private Sub FillLineGrid()


        With DataGrid
            .Redraw = False
            ' Keeps only the first row and drops every earlier line.
            .Rows.Count = 1


            For Each mStudent As Student In Settings.Students

                If mStudent Is Nothing Then Continue For
                ' Only the first non-null student is picked, and only when nothing is selected
                ' yet.
                If _selectedLine Is Nothing Then _selectedLine = mStudent
                Dim mRow = .Rows.Add


                mRow.Item(ResourceStrings.GetString(19195)) = mStudent.Name


                mRow.Item(ResourceStrings.GetString(23362)) = mStudent.Description
                Dim mCount As Integer = 1
                ' A student whose Assignments is Nothing keeps just its name row.
                If mStudent.Assignments Is Nothing Then Continue For
                ' Each lesson is wrapped and sorted by two codes. The query is deferred and runs
                ' when it is enumerated.
                Dim mOrdered = From mAssignment In mStudent.Lessons
                               Select mWrapped = Wrap(mAssignment)
                               Order By GetFirstCode(mWrapped), GetSecondCode(mWrapped)


                For Each mCell As BookCopy In mOrdered

                    If mCell Is Nothing Then Continue For
                    ' The first lesson shares the student's row and each later one gets its own
                    ' row. For example, three lessons give three rows, and the first also holds
                    ' the name.
                    If mCount > 1 Then
                        mRow = .Rows.Add
                    End If
                    With mCell
                        mRow.Item(ResourceStrings.GetString(41370)) = .Title
                    End With

                    mRow.Item(ResourceStrings.GetString(1953)) = mCell.StartTime.ToShortTimeString

                    If Not mCell.Owner Is Nothing Then _
                        mRow.Item(ResourceStrings.GetString(25650)) = mCell.Owner.Name

                    mRow.Item(ResourceStrings.GetString(11182)) = mCell.StartDate(mStudent).ToString(ResourceStrings.GetString(2261))
                    mRow.Item(ResourceStrings.GetString(41377)) = mCell.EndDate(mStudent).ToString(ResourceStrings.GetString(2261))


                    mRow.Item(ResourceStrings.GetString(41398)) = mCell.TotalHours(mStudent).ToString(ResourceStrings.GetString(18709))
                    Dim mPeriod As String = ""
                    Dim mKind = mCell.Kind
                    ' Kinds other than these three leave the period cell empty.
                    Select Case mKind
                        Case ItemKind.Absence
                            mPeriod = ResourceStrings.GetString(41409)
                        Case ItemKind.Exam
                            mPeriod = ResourceStrings.GetString(18866)
                        Case ItemKind.Lesson
                            mPeriod = ResourceStrings.GetString(41428)
                    End Select
                    mRow.Item(ResourceStrings.GetString(41451)) = mPeriod

                    ' Types other than these two leave this cell unset.
                    If TypeOf mCell Is ClassRoster Then
                        mRow.Item(ResourceStrings.GetString(41474)) = ResourceStrings.GetString(41495)
                    ElseIf TypeOf mCell Is AttendanceCell Then
                        mRow.Item(ResourceStrings.GetString(41474)) = ResourceStrings.GetString(41506)
                    End If

                    If mCell.IsCurrent(Nothing) Then
                        mRow.Item(ResourceStrings.GetString(41521)) = True
                    Else
                        mRow.Item(ResourceStrings.GetString(41521)) = False
                    End If

                    Dim mTotal = mOrdered.Count

                    mCell = Nothing

                    mCount += 1

                Next

            Next
            .Redraw = True
        End With

    End Sub

    Private Sub AddItemRow(ByVal mItem As BillingState, _
                                Optional ByVal mRow As C1.Win.C1FlexGrid.Row = Nothing)

        If mItem Is Nothing Then Exit Sub

        With EntryGrid
            .Redraw = False

            Dim mNewRow As C1.Win.C1FlexGrid.Row
            ' With a target row, the new row is inserted at its index and the old row is removed,
            ' so the item is replaced in place.
            If mRow Is Nothing Then
                mNewRow = .Rows.Add
            Else
                mNewRow = .Rows.Insert(mRow.Index)
                .Rows.Remove(mRow)
            End If
            mNewRow.UserData = mItem
            ' Stores the row's grid index at the time it is added.
            mNewRow.Item(ResourceStrings.GetString(41540)) = mNewRow.Index
            ' Dates with a year of 2001 or earlier are left blank.
            If mItem.IssueDate.Year > 2001 Then
                mNewRow.Item(ResourceStrings.GetString(41549)) = mItem.IssueDate
            End If
            If mItem.EndDate.Year > 2001 Then
                mNewRow.Item(ResourceStrings.GetString(23499)) = mItem.EndDate
            End If
            mNewRow.Item(ResourceStrings.GetString(41566)) = mItem.GetTitle()
            mNewRow.Item(ResourceStrings.GetString(23473)) = mItem.GetDescription()

            Dim mTotal = 0
            ' A missing Lines collection shows "0".
            If Not mItem.Lines Is Nothing Then mTotal = mItem.Lines.Count
            mNewRow.Item(ResourceStrings.GetString(41581)) = mTotal.ToString


            Dim mMessage As String = ""

            mMessage = mItem.Notes

            ' Only non-empty notes put an icon in the first cell.
            If mItem.Notes Is Nothing OrElse mItem.Notes.Length <= 0 Then
            Else
                Dim mCell = .GetCellRange(mNewRow.Index, 0)
                mCell.Image = AppContext.Icons.Images(ResourceStrings.GetString(41600))
            End If

            .Redraw = True

        End With

    End Sub

    Private Sub RemoveItemRow(ByVal mItem As BillingState)
        For Each Row As C1.Win.C1FlexGrid.Row In EntryGrid.Rows
            ' Matching is by object reference, and only the first match is removed. Leaving right
            ' after Remove means the loop never continues over the changed collection. Nothing
            ' happens if no row matches.
            If Row.UserData Is mItem Then
                EntryGrid.Rows.Remove(Row)
                Exit Sub
            End If
        Next
    End Sub

    Private Sub RefreshBatchItems()

        If _batch Is Nothing Then Exit Sub

        With EntryGrid
            .Redraw = False
            ' Keeps only the first row, sorts the batch and then re-adds one row per item. Totals
            ' are recomputed only after the grid has been rebuilt.
            .Rows.Count = 1
            Dim mItems As ColumnLayout = _batch
            mItems.SortItems()
            For Each mItem As BillingState In mItems
                AddItemRow(mItem, Nothing)
            Next
            .Row = -1
            .Redraw = True
        End With
        UpdateTotals()

    End Sub

End Class
