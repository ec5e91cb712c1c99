' Maintains a seven-day schedule grid in which each day is a header row followed by its entry
' rows, ordered by the slot number stored in the UserData of the cell in the column named by
' StringTable.GetString(1953). A day's block runs from its header row in dayRows to the row before
' the next day's header, or to the end of the grid for day 6. The insert methods ask
' FindLastRowBelowLevel for the position that keeps that slot order. The find methods walk the
' same block and match rows whose UserData is a RowGroup. RefreshSummary recomputes the totals
' labels from the calendar grid.
Partial Public Class AttendanceForm4
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the grid index of the row in the given day's block whose first RowGroup item is a
    ''' GroupItem for targetStudent and whose slot cell holds the given slot, or -1 when there is no
    ''' such row.
    ''' </summary>
    Private Shared Function FindEntryRowIndexByCode(ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal dayRows As C1.Win.C1FlexGrid.Row(), ByVal day As Byte, ByVal targetStudent As Student, ByVal slot As Integer) As Integer

        Dim entry As GroupItem

        Dim row As C1.Win.C1FlexGrid.Row

        Dim rowGroup As RowGroup

        Dim cell As C1.Win.C1FlexGrid.CellRange

        Dim cellSlot As Integer

        Try
            Dim lastRow As Integer

            ' day indexes dayRows, so only 0 through 6 are valid; because day is a Byte it cannot
            ' be negative.
            If day > 6 Then Return -1

            ' The block ends just above the next day's header row; the last day has no next header
            ' and runs to the final grid row.
            If day = 6 Then
                lastRow = grid.Rows.Count - 1
            Else
                lastRow = dayRows(day + 1).Index - 1
            End If

            ' When the header row is also the block's last row, the day has no entries.
            If dayRows(day).Index = lastRow Then
                Return -1
            Else
                For rowIndex As Integer = dayRows(day).Index To lastRow
                    row = grid.Rows(rowIndex)

                    ' Rows without a RowGroup, such as the header row itself, are skipped.
                    If Not TypeOf row.UserData Is RowGroup Then Continue For

                    rowGroup = row.UserData

                    If rowGroup.Count <= 0 Then Continue For
                    If Not TypeOf rowGroup(0) Is GroupItem Then Continue For

                    entry = rowGroup(0)

                    ' Students are matched by reference, so an equal but separate Student object
                    ' does not match.
                    If Not entry.Student Is targetStudent Then Continue For

                    cell = grid.GetCellRange(rowIndex, grid.Cols(StringTable.GetString(1953)).Index)
                    cellSlot = CInt(cell.UserData)

                    If cellSlot = slot Then Return rowIndex
                Next
            End If

        Catch ex As Exception
            ' A failure, for example a missing column or a slot cell without a numeric UserData,
            ' is reported as not found.
            Return -1
        End Try

        Return -1
    End Function

    ''' <summary>
    ''' Does the same block scan as FindEntryRowIndexByCode, but matches ContainerItem rows by Name
    ''' instead of matching students.
    ''' </summary>
    Private Shared Function FindEntryRowIndexByName(ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal dayRows As C1.Win.C1FlexGrid.Row(), ByVal day As Byte, ByVal item As ContainerItem, ByVal slot As Integer) As Integer

        Dim row As C1.Win.C1FlexGrid.Row

        Dim rowGroup As RowGroup

        Dim record As ContainerItem

        Dim cell As C1.Win.C1FlexGrid.CellRange

        Dim cellSlot As Integer

        If grid Is Nothing Then Return -1
        If day > 6 Then Return -1

        Try
            Dim lastRow As Integer

            If day = 6 Then
                lastRow = grid.Rows.Count - 1
            Else
                lastRow = dayRows(day + 1).Index - 1
            End If

            If dayRows(day).Index = lastRow Then
                Return -1
            Else
                For rowIndex As Integer = dayRows(day).Index To lastRow
                    row = grid.Rows(rowIndex)

                    If Not TypeOf row.UserData Is RowGroup Then Continue For

                    rowGroup = row.UserData

                    If rowGroup.Count <= 0 Then Continue For
                    If Not TypeOf rowGroup(0) Is ContainerItem Then Continue For

                    record = rowGroup(0)

                    ' Names are compared with the default string comparison, so the match is
                    ' case-sensitive.
                    If record.Name <> item.Name Then Continue For

                    cell = grid.GetCellRange(rowIndex, grid.Cols(StringTable.GetString(1953)).Index)
                    cellSlot = CInt(cell.UserData)

                    If cellSlot = slot Then Return rowIndex
                Next
            End If
        Catch ex As Exception
            Return -1
        End Try
        Return -1
    End Function

    ''' <summary>
    ''' Inserts a formatted student row into the given day at its slot position and returns it.
    ''' Returns Nothing for an invalid day, an item without a student, or no usable position.
    ''' </summary>
    Private Shared Function InsertEntryRow(ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal dayRows As C1.Win.C1FlexGrid.Row(), ByVal item As GroupItem, ByVal day As Byte) As C1.Win.C1FlexGrid.Row

        Dim row As C1.Win.C1FlexGrid.Row

        Dim cell As C1.Win.C1FlexGrid.CellRange

        If day > 6 Then Return Nothing

        If item.Student Is Nothing Then Return Nothing

        Dim targetGrid As C1.Win.C1FlexGrid.C1FlexGrid = grid

        ' The day header is made visible, because the day now has at least one row.
        dayRows(day).Visible = True

        ' The returned index is the last row whose slot is not above item.Slot, so the new row
        ' goes directly after it.
        Dim rowIndex As Integer = FindLastRowBelowLevel(grid, dayRows, day, item.Slot)

        ' A result of 1 or less means no valid position was found; FindLastRowBelowLevel returns 0
        ' for an invalid day.
        If rowIndex <= 1 Then Return Nothing

        row = targetGrid.Rows.Insert(rowIndex + 1)
        Dim timeText As String = item.StartTime.ToShortTimeString()
        row(StringTable.GetString(1953)) = item.StartTime.ToShortTimeString()

        cell = grid.GetCellRange(row.Index, targetGrid.Cols(StringTable.GetString(1953)).Index)
        ' The slot is stored on the time cell, where FindLastRowBelowLevel and the find methods
        ' read it back.
        cell.UserData = item.Slot
        cell.StyleNew.Font = New System.Drawing.Font(StringTable.GetString(1928), 8, System.Drawing.FontStyle.Regular)
        cell.Style.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter

        row(StringTable.GetString(1962)) = item.Student.Name

        row.StyleNew.Font = New System.Drawing.Font(StringTable.GetString(1928), 8, System.Drawing.FontStyle.Regular)
        cell = grid.GetCellRange(row.Index, grid.Cols(StringTable.GetString(1962)).Index)
        cell.StyleNew.BackColor = Color.BurlyWood
        ' The comment column is filled only when CommentFor(Nothing) returns a value.
        If item.CommentFor(Nothing) IsNot Nothing Then row(StringTable.GetString(1985)) = item.Comment

        cell = grid.GetCellRange(row.Index, grid.Cols(StringTable.GetString(1985)).Index)
        cell.StyleNew.BackColor = Color.BlanchedAlmond

        ' The row's UserData is not set here, and the find methods only match rows whose UserData
        ' is a RowGroup.
        Return row
    End Function

    ''' <summary>
    ''' Inserts a bold, sky-blue header row for a ContainerItem at its slot position in the given
    ''' day, using the same placement and time-cell layout as InsertEntryRow.
    ''' </summary>
    Private Shared Function InsertHeaderRow(ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal dayRows As C1.Win.C1FlexGrid.Row(), ByVal item As ContainerItem, ByVal day As Byte) As C1.Win.C1FlexGrid.Row

        Dim row As C1.Win.C1FlexGrid.Row

        Dim cell As C1.Win.C1FlexGrid.CellRange

        If day > 6 Then Return Nothing

        If item Is Nothing Then Return Nothing

        Dim targetGrid As C1.Win.C1FlexGrid.C1FlexGrid = grid

        dayRows(day).Visible = True

        Dim rowIndex As Integer = FindLastRowBelowLevel(grid, dayRows, day, item.Slot)

        If rowIndex <= 1 Then Return Nothing

        row = targetGrid.Rows.Insert(rowIndex + 1)
        Dim timeText As String = item.StartTime.ToShortTimeString()
        row(StringTable.GetString(1953)) = item.StartTime.ToShortTimeString()

        cell = targetGrid.GetCellRange(row.Index, targetGrid.Cols(StringTable.GetString(1953)).Index)
        cell.UserData = item.Slot
        cell.StyleNew.Font = New System.Drawing.Font(StringTable.GetString(1928), 8, System.Drawing.FontStyle.Regular)
        cell.Style.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter

        row(StringTable.GetString(1962)) = item.Name

        row.StyleNew.Font = New System.Drawing.Font(StringTable.GetString(1928), 8, System.Drawing.FontStyle.Regular)
        cell = targetGrid.GetCellRange(row.Index, grid.Cols(StringTable.GetString(1962)).Index)
        cell.StyleNew.BackColor = Color.LightSkyBlue
        cell.Style.Font = New System.Drawing.Font(StringTable.GetString(1928), 8, System.Drawing.FontStyle.Bold)
        ' The comment column receives fixed table text instead of an item comment.
        row(StringTable.GetString(1985)) = StringTable.GetString(18698)

        cell = targetGrid.GetCellRange(row.Index, grid.Cols(StringTable.GetString(1985)).Index)
        cell.StyleNew.BackColor = Color.BlanchedAlmond

        Return row
    End Function

    ''' <summary>
    ''' Searches every row of the grid, not one day, and returns the first RowGroup whose first item
    ''' is a ContainerItem with the same Name; returns Nothing otherwise.
    ''' </summary>
    Private Shared Function FindGroupByName(ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal item As ContainerItem) As RowGroup

        Dim rowGroup As RowGroup = Nothing

        For Each row As C1.Win.C1FlexGrid.Row In grid.Rows
            If Not TypeOf row.UserData Is RowGroup Then Continue For

            rowGroup = row.UserData

            If rowGroup.Count <= 0 Then Continue For
            If Not TypeOf rowGroup(0) Is ContainerItem Then Continue For

            If DirectCast(rowGroup(0), ContainerItem).Name = item.Name Then Return rowGroup
        Next

        Return Nothing
    End Function

    Private Function CanProceed() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Finds which of the six columns starting at the column named by StringTable.GetString(1921)
    ''' carries dayOfMonth in the UserData of the day's header cell, and returns that column's index
    ''' or -1.
    ''' </summary>
    Private Shared Function FindColumnWithValue(ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal dayRows As C1.Win.C1FlexGrid.Row(), ByVal day As Integer, ByVal dayOfMonth As Byte) As Integer

        If day > 6 Then Return -1

        If Not (dayOfMonth > 0 And dayOfMonth < 32) Then Return -1

        Dim firstColumn As C1.Win.C1FlexGrid.Column = grid.Cols(StringTable.GetString(1921))
        Dim cell As C1.Win.C1FlexGrid.CellRange
        Dim cellValue As Byte

        Try
            ' Offsets 0 to 5 cover six consecutive columns. A cell whose UserData cannot convert
            ' to a Byte ends the whole search with -1.
            For offset As Integer = 0 To 5
                cell = grid.GetCellRange(dayRows(day).Index, firstColumn.Index + offset)
                cellValue = CByte(cell.UserData)

                If cellValue = dayOfMonth Then Return firstColumn.Index + offset
            Next

        Catch ex As Exception
            Return -1
        End Try

        Return -1
    End Function

    ''' <summary>
    ''' Returns the index after which a row with the given slot should be inserted. Example: header
    ''' at 9, slots 1, 3 and 5 in rows 10 to 12, and the next header at 13. For slot 4, row 12 holds
    ''' 5, so the result is 11. For slot 6, no row holds a larger slot, so the result is 12. Equal
    ''' slots are not larger, so new rows follow existing ones with the same slot.
    ''' </summary>
    Private Shared Function FindLastRowBelowLevel(ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal dayRows As C1.Win.C1FlexGrid.Row(), ByVal day As Byte, ByVal slot As Byte) As Integer

        If day > 6 Then Return 0

        Dim lastRow As Integer

        Try
            If day = 6 Then
                lastRow = grid.Rows.Count - 1
            Else
                lastRow = dayRows(day + 1).Index - 1
            End If

            If dayRows(day).Index = lastRow Then
                Return lastRow
            Else
                For rowIndex As Integer = dayRows(day).Index To lastRow
                    Dim cell As C1.Win.C1FlexGrid.CellRange = grid.GetCellRange(rowIndex, grid.Cols(StringTable.GetString(1953)).Index)

                    ' An empty UserData converts to 0, so the header row never stops the scan.
                    If CByte(cell.UserData) > slot Then Return rowIndex - 1
                Next

                Return lastRow
            End If
        Catch ex As Exception
            ' On failure the caller appends at the end of the block.
            Return lastRow
        End Try
    End Function

    ''' <summary>
    ''' Fills the summary labels from BuildTotals: Width and Height are counts with their sum, Low
    ''' and High are amounts formatted with one table format string, and the grand total adds the
    ''' adjustment input.
    ''' </summary>
    Private Sub RefreshSummary()

        Dim totals As GridTotals = BuildTotals(_calendarGrid)

        DetailsGroup.Visible = True

        DateLabel2.Text = totals.Width.ToString
        SecondCountLabel.Text = totals.Height.ToString
        LocationLabel.Text = (totals.Width + totals.Height).ToString
        CodeLabel.Text = totals.Low.ToString(StringTable.GetString(18709))
        CountLabel.Text = totals.High.ToString(StringTable.GetString(18709))

        TotalAmountLabel.Text = (totals.Low + totals.High).ToString(StringTable.GetString(18709))

        Dim adjustment As Decimal = 0
        ' A non-numeric adjustment counts as 0, so the grand total then equals Low plus High.
        If IsNumeric(AdjustmentInput.Value) Then adjustment = AdjustmentInput.Value

        Dim grandTotal As String = (totals.Low + totals.High + adjustment).ToString(StringTable.GetString(18709))

        GrandTotalLabel.Text = grandTotal

    End Sub

End Class
