' Loads one date's attendance into the grid and keeps the screen in step with it. RefreshView gets
' the status from LoadSchedule, which checks the Calendar cache first, then either creates a new
' status or loads a stored one, and adds the active records. RefreshView then clears the grid,
' sets styles and menu states by lock state, processes the items and picks column visibility by
' load state. BuildColumns adds a pair of columns per filter item and stores each right column in
' ExcludedColumns, which ClearGrid and SetColumnVisibility use later. SaveSchedule saves only when
' its guards pass, then calls RefreshView again.
Option Explicit On

Imports C1.C1Excel
Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid
Imports System.Text
Imports JasperDataLayer

Partial Public Class AttendanceForm2
    Inherits Form


#Region "Fields & Properties"

#End Region

#Region "Form Specific Control Handling"

    ''' <summary>
    ''' Needs Filter to be set and throws otherwise. New columns are added after any that already
    ''' exist, and ExcludedColumns is cleared first, so it holds only the right-hand columns from
    ''' this call.
    ''' </summary>
    Private Sub BuildColumns()
        If Filter Is Nothing Then Throw New Exception(StringTable.GetString(75067))

        With Grid
            Dim oldRedraw As Boolean = .Redraw
            ' The previous Redraw value is restored at the end instead of forcing True, so an
            ' outer caller that switched redraw off keeps it off.
            .Redraw = False

            .Rows(0).AllowMerging = True
            .Rows(0).Height = 19
            .Rows(0).Style = .Styles(StringTable.GetString(71808))

            .AllowSorting = AllowSortingEnum.None

            ExcludedColumns.Clear()

            For Each filterItem In Filter
                Dim leftColumn As Column = .Cols.Add()
                Dim rightColumn As Column = .Cols.Add()
                ExcludedColumns.Add(rightColumn)

                Dim categoryName = filterItem.Name
                Dim categoryId = filterItem.Id

                leftColumn.AllowMerging = True
                rightColumn.AllowMerging = True

                leftColumn.Width = _columnWidth
                rightColumn.Width = _columnWidth

                ' Row 0 and both columns allow merging, so the header text for the filter item
                ' spans the pair and both cells share the same UserData.
                With .GetCellRange(0, leftColumn.Index, 0, rightColumn.Index)
                    .Data = New CellData(filterItem, True)
                    .UserData = filterItem
                End With
            Next

            For Each col In ExcludedColumns
                ' Styles the rows from 1 to the last row. When the grid has only the header row,
                ' this range is rows 1 to 0.
                With .GetCellRange(1, CType(col, Column).Index, .Rows.Count - 1, CType(col, Column).Index)
                    .Style = Grid.Styles(StringTable.GetString(75108))
                End With
            Next


            .Redraw = oldRedraw
        End With

    End Sub

    ''' <summary>
    ''' Mode 1 hides every right-hand column, mode 3 shows them all, and mode 2 shows only those
    ''' where HasEntriesInColumn is true. Any other value leaves visibility as it is.
    ''' </summary>
    Private Sub SetColumnVisibility(ByVal displayMode As Byte)
        With Grid
            Dim oldRedraw As Boolean = .Redraw

            .Redraw = False

            For Each col In ExcludedColumns
                Select Case displayMode
                    Case 1
                        CType(col, Column).Visible = False
                    Case 2
                        If HasEntriesInColumn(col) Then
                            CType(col, Column).Visible = True
                        Else
                            CType(col, Column).Visible = False
                        End If

                    Case 3
                        CType(col, Column).Visible = True
                End Select
            Next

            .Redraw = oldRedraw
        End With
    End Sub

    Private Sub ClearGrid()

        With Grid
            Dim oldRedraw As Boolean = .Redraw
            .Redraw = False

            ' Starting at row 1 and column 1 keeps the header row and column 0 intact.
            Dim range As CellRange = .GetCellRange(1, 1, .Rows.Count - 1, .Cols.Count - 1)
            .Clear(ClearFlags.Content, range)
            .Clear(ClearFlags.UserData, range)
            ' The right-hand column style is applied first. The loop below then clears the style
            ' on every second column from 1 (with 7 columns: 1, 3 and 5), so an excluded column at
            ' an odd index ends up with no style.
            For Each col As Column In ExcludedColumns
                With .GetCellRange(1, col.Index, .Rows.Count - 1, col.Index)
                    .Style = Grid.Styles(StringTable.GetString(75108))
                End With
            Next

            For colIndex As Integer = 1 To .Cols.Count - 1 Step 2
                With .GetCellRange(1, colIndex, .Rows.Count - 1, colIndex)
                    .Style = Nothing
                End With
            Next

            .Redraw = oldRedraw
        End With

        ' Resets every element of the two-dimensional CellStates array, whatever its bounds.
        For i As Integer = 0 To CellStates.GetUpperBound(0)
            For j As Integer = 0 To CellStates.GetUpperBound(1)
                CellStates(i, j) = Nothing
            Next
        Next

    End Sub

    ''' <summary>
    ''' A status found in Calendar is returned as it is, without adding records again. A new date is
    ''' created and cached, and on failure the user sees a message and gets Nothing. An existing
    ''' date is loaded from the database. Here the loaded status is not added to Calendar.
    ''' </summary>
    Private Function LoadSchedule(ByVal scheduleDate As Date) As AttendanceStatus

        Dim status As AttendanceStatus

        status = Calendar.FindByDate(scheduleDate)

        If status IsNot Nothing Then
            Return status
        End If

        If CalendarModel.IsNewDate(AppContext.AppDatabase.Connection, scheduleDate) Then
            Try
                status = New AttendanceStatus(AppContext.AppDatabase.Connection, scheduleDate, Context, Layout, Filter, Renderer)
                Calendar.AddItem(status)
            Catch e As Exception
                Dim result As MsgBoxResult = MsgBox(StringTable.GetString(94743), MsgBoxStyle.Critical, StringTable.GetString(43992))
                Return Nothing
            End Try
        Else
            status = AttendanceStatus.Load(AppContext.AppDatabase.Connection, AppContext.Codes, scheduleDate, Ledger, Totals)
        End If

        If status Is Nothing Then Return Nothing

        Dim records As New RecordList(AppContext.AppDatabase.Connection, scheduleDate, Context, Renderer, Filter, Layout)

        ' Makes sure status.Records exists before records are added to it.
        If status.Records Is Nothing Then status.Records = New RecordList

        For Each record In records
            ' Null and inactive records are skipped, so only active ones reach the status.
            If record Is Nothing Then Continue For

            If record.IsActive = False Then Continue For

            status.AddRecord(record)
        Next

        Return status

    End Function


    Private Function RefreshView() As AttendanceStatus

        ' _isLoaded is False while the view rebuilds and True once it is done or nothing was
        ' loaded. If an exception is caught below, it stays False.
        _isLoaded = False

        Attendance = LoadSchedule(CurrentDate)

        If Attendance Is Nothing Then
            _isLoaded = True
            Return Nothing
        End If

        With Me
            Dim oldCursor As Cursor = .Cursor
            .Cursor = Cursors.WaitCursor

            ContentPanel2.Visible = False
            ContentPanel.Visible = False
            ' Both panels are placed at the same spot, and each branch below shows at most one of
            ' them.
            ContentPanel.Location = ContentPanel2.Location

            Try
                Grid.Redraw = False

                ClearGrid()

                ' A locked status gets grey rows, the grid context menu, copy and refresh turned
                ' on, and load and close turned off. An unlocked one gets the no-data look and the
                ' reverse menu states.
                If Attendance.IsLocked Then
                    Grid.Styles.Normal.BackColor = Color.Gainsboro
                    Grid.Styles.Alternate.BackColor = Color.WhiteSmoke
                    Grid.Visible = True

                    ContentPanel2.Visible = False

                    Grid.ContextMenuStrip = GridContextMenu
                    InfoLabel.BackColor = Color.Gold
                    InfoLabel.Text = StringTable.GetString(75133)
                    InfoLabel.Font = New Font(StringTable.GetString(75168), 12, FontStyle.Bold Or FontStyle.Italic)

                    Notifier.Visible = False

                    CopyMenuItem2.Enabled = True
                    RefreshCommand.Enabled = True
                    LoadMenuItem.Enabled = False
                    CloseCommand.Enabled = False

                    _detailControl = DetailView

                Else
                    ShowNoDataStatus()

                    Grid.ContextMenuStrip = EmptyContextMenu

                    CopyMenuItem2.Enabled = False
                    RefreshCommand.Enabled = False
                    LoadMenuItem.Enabled = True
                    CloseCommand.Enabled = True

                    _detailControl = Notifier

                End If

                ' Items are processed, and the grid refreshed and regrouped, only when there is
                ' data to show.
                If Attendance.State <> AttendanceStatus.LoadState.NoData Then

                    For Each item In Attendance.Items
                        If item Is Nothing Then Continue For
                        ProcessEntry(item, Nothing)
                    Next

                    RefreshGrid(Attendance)
                    RecountGroups()

                End If


                ' Detailed shows every right-hand column (mode 3). NoData hides the grid and shows
                ' ContentPanel. Any other state shows the grid with the right-hand columns hidden
                ' (mode 1).
                If Attendance.State = AttendanceStatus.LoadState.Detailed Then
                    ContentPanel2.Visible = True

                    SetColumnVisibility(3)

                ElseIf Attendance.State = AttendanceStatus.LoadState.NoData Then
                    Grid.Visible = False
                    ContentPanel.Visible = True

                    _isLoaded = True

                Else

                    Grid.Visible = True
                    ContentPanel2.Visible = False

                    SetColumnVisibility(1)

                End If

                Grid.Redraw = True
                Grid.Row = -1
                Grid.Col = -1
                _isLoaded = True

                ' Refresh
                Grid.Refresh()
                Grid.Update()

            Catch e As Exception
                ' Turns redraw back on and clears the selection so a failed load does not leave
                ' the grid frozen.
                Grid.Redraw = True
                Grid.Row = -1
                Grid.Col = -1

                Dim result As MsgBoxResult = MsgBox(e.Message)
            End Try

            ' Runs after the Try block, so the cursor comes back on both the success and the error
            ' path.
            .Cursor = oldCursor
        End With

        ' Returns Attendance even when an exception was caught above.
        Return Attendance

    End Function

    Private Sub ShowNoDataStatus()
        InfoLabel.BackColor = Color.SeaShell
        InfoLabel.Text = StringTable.GetString(75193)
        Grid.Styles.Normal.BackColor = Color.FromArgb(248, 250, 165)
        Grid.Styles.Alternate.BackColor = Color.FromArgb(248, 250, 165)
        InfoLabel.Font = New Font(StringTable.GetString(75168), 12, FontStyle.Bold)
    End Sub

    Private Sub SaveSchedule()
        ' Saving happens only when the status exists, its state is Normal, and it is locked. The
        ' future-date check comes before the lock check. For example, tomorrow's date with
        ' ShowWarnings False shows the warning and saves nothing.
        If Attendance Is Nothing Then
        ElseIf Attendance.State <> AttendanceStatus.LoadState.Normal Then
        ElseIf CurrentDate > Today And AppContext.ShowWarnings = False Then
            Dim result As MsgBoxResult = MsgBox(StringTable.GetString(75238), MsgBoxStyle.Exclamation)
        ElseIf Attendance.IsLocked = False Then
        Else
            ' At the end the cursor is set to Default rather than to its earlier value.
            Me.Cursor = Cursors.WaitCursor

            Attendance.Save(AppContext.AppDatabase.Connection, AppContext.Codes, Ledger, Totals)

            DetailView.Visible = False
            CopyMenuItem2.Enabled = False
            RefreshCommand.Enabled = False
            RefreshCommand.Enabled = False
            LoadMenuItem.Enabled = True
            CloseCommand.Enabled = True

            ' RefreshView calls LoadSchedule again, which may return the status cached in
            ' Calendar.
            Dim refreshed As AttendanceStatus = RefreshView()

            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub MarkWeekdaySlots()

        Dim dateKey As String = StringTable.GetString(94899) & Format(CurrentDate, StringTable.GetString(13879)) & StringTable.GetString(94899)

        Dim dayIndex As Byte

        Try
            ' With Monday as the first day, DatePart gives 1 to 7, so Monday becomes 0 and Sunday
            ' 6. A Wednesday gives 3 - 1 = 2. If DatePart throws, 7 makes the check below return
            ' early.
            dayIndex = DatePart(DateInterval.Weekday, CurrentDate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) - 1
        Catch e As Exception
            dayIndex = 7
        End Try

        If dayIndex >= 7 Then Return

        ' A slot is marked only when its weekday and code id match and CurrentDate falls between
        ' its StartDate and EndDate, with both ends included.
        For Each slot In Ledger
            If slot Is Nothing Then Continue For
            If slot.WeekdayIndex <> dayIndex Then Continue For
            If slot.CodeId <> AppContext.Codes.Id Then Continue For
            If slot.StartDate > CurrentDate Then Continue For
            If slot.EndDate < CurrentDate Then Continue For

            ApplyMarkStyle(slot, 0)
        Next

    End Sub

#End Region

End Class
