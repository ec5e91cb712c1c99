' Clears and repaints the seven week grids and keeps three parallel per-cell arrays (state,
' highlight, assignment flag) in step with them. RefreshAll turns redraw off, calls ResetGrids,
' then LoadEntries paints the exclusion items, and then DrawEntry runs for every mark in _entries.
' Both painters map an item to rows dateDayNumber − 27 through daynumberInGrid − 28. They find the
' column with FindOwnerColumn. FindEntryColumn works the other way: given a row, it finds the
' column that holds a mark.
Imports C1.Win.C1FlexGrid

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns every grid and every tracking array to an empty state, so a later repaint starts
    ''' from nothing.
    ''' </summary>
    Private Sub ResetGrids()
        Dim r As C1.Win.C1FlexGrid.CellRange
        'Clear the grid cells
        For lDate As Int16 = 0 To 6
            With _grids(lDate)
                ' Starting at row 1 and column 1 leaves the header row and column alone, so only
                ' body cells lose their content, user data and style.
                r = .GetCellRange(1, 1, .Rows.Count - 1, .Cols.Count - 1)
                .Clear(C1.Win.C1FlexGrid.ClearFlags.Content, r)
                .Clear(C1.Win.C1FlexGrid.ClearFlags.UserData, r)
                For dayCol As Integer = 1 To .Cols.Count - 1
                    r = .GetCellRange(1, dayCol, .Rows.Count - 1, dayCol)
                    r.Style = Nothing
                Next dayCol

            End With


        Next
        ' The three arrays are walked with the bounds of _cellStates, so the other two arrays must
        ' be at least that large.
        For wk As Integer = 0 To _cellStates.GetUpperBound(0)
            For dayIndex As Integer = 0 To _cellStates.GetUpperBound(1)
                For ocr As Integer = 0 To _cellStates.GetUpperBound(2)
                    _cellStates(wk, dayIndex, ocr) = AppContext.CellState.None2
                    _cellHighlights(wk, dayIndex, ocr) = AppContext.CellHighlight.NoFill
                    _assignmentFlags(wk, dayIndex, ocr) = False
                Next
            Next
        Next
    End Sub

    Private Sub RefreshAll()
        For lDate As Int16 = 0 To 6
            ' Redraw stays off until every grid is rebuilt, so a refresh shows no half-painted
            ' state.
            _grids(lDate).Redraw = False
        Next
        SummaryGrid.Redraw = False
        ResetGrids()

        ' Any exception from loading or drawing is swallowed here, so the code below still runs
        ' and redraw is always turned back on.
        Try
            Call LoadEntries()
            For Each entry As AttendanceMark In _entries
                DrawEntry(entry)
            Next
        Catch ex As Exception
        End Try
        ' The Monday-based weekday is 1 for Monday through 7 for Sunday. Subtracting 1 gives the
        ' tab index, so a Sunday opens tab 6.
        PageTabs.SelectedIndex = DatePart(DateInterval.Weekday, Today, vbMonday) - 1
        For lDate As Int16 = 0 To 6
            _grids(lDate).Redraw = True
        Next
        SummaryGrid.Redraw = True
        SummaryGrid.Row = -1
    End Sub


    ''' <summary>
    ''' Paints each exclusion returned for AppContext.Numbers. A failure is logged and shown once,
    ''' and the items after it are skipped.
    ''' </summary>
    Private Sub LoadEntries()
        _isGridReady = False
        Try
            For Each eventItem As IExclusion In _exclusions.GetExclusions(AppContext.Numbers)
                PaintItem(eventItem)

            Next
        Catch ex As Exception
            LogModule.LogMessage(ResourceStrings.GetString(203963) & ex.Message, TraceEventType.Error)
            MsgBox(ResourceStrings.GetString(204054) & ex.Message, MsgBoxStyle.OkOnly)
        End Try
    End Sub


    Private Sub PaintItem(ByRef calItem As IExclusion)
        If calItem Is Nothing Then Exit Sub
        If calItem.odsItem Is Nothing Then
            Exit Sub
        End If
        Try

            Dim weekIndex As Byte
            Dim dayOfmonth As Integer
            Dim wkOfMthCollIndex As Integer
            Dim lDate As Integer
            Dim ItemBackColor As Color
            Dim WoutbackColor As Color

            weekIndex = calItem.weekofMonth
            ' Worked example: a dateDayNumber of 30 starts at row 3, and a daynumberInGrid of 32
            ' ends at row 4. A value below 27 makes CByte throw, which the Catch below reports.
            dayOfmonth = CByte(calItem.dateDayNumber - 27)
            wkOfMthCollIndex = CInt(calItem.daynumberInGrid - 28)

            ItemBackColor = calItem.odsItem.gridbackcolor
            WoutbackColor = calItem.odsItem.gridforecolor

            If weekIndex > 6 Or weekIndex < 0 Then
                Exit Sub
            End If
            Dim r As C1.Win.C1FlexGrid.CellRange
            lDate = FindOwnerColumn(calItem.OwnerId)
            ' A column of 0 or less means the owner has no column, so nothing is painted.
            If lDate <= 0 Then Exit Sub
            r = _grids(weekIndex).GetCellRange(dayOfmonth, lDate, wkOfMthCollIndex, lDate)
            r.StyleNew.BackColor = ItemBackColor
            Dim tempStyle As C1.Win.C1FlexGrid.CellStyle = _grids(weekIndex).Styles("Normal")
            CommonHelpers.ApplyCellStyle(r, tempStyle)
            ' The item's colours are written after the shared style helper runs, so they are the
            ' last values set on the range.
            r.Style.BackColor = ItemBackColor
            r.Style.ForeColor = WoutbackColor
            r.UserData = calItem.odsItem
            For iCol As Integer = dayOfmonth To wkOfMthCollIndex
                ' Here the loop counter (a row) goes in the second index and the owner column in
                ' the third, the same layout DrawEntry uses.
                _cellHighlights(weekIndex, iCol, lDate) = AppContext.CellHighlight.NoFill
            Next
        Catch ex As Exception
            LogModule.LogMessage(ResourceStrings.GetString(204202) & ex.Message, TraceEventType.Error)
            MsgBox(ResourceStrings.GetString(204291) & ex.Message, MsgBoxStyle.OkOnly)
        End Try

    End Sub

    ''' <summary>
    ''' Places a mark in the owner's column and records its kind and flags in _cellStates, keyed by
    ''' the mark's first row only.
    ''' </summary>
    Friend Sub DrawEntry(ByVal calItem As AttendanceMark)
        If calItem Is Nothing Then
            Exit Sub
        End If
        If calItem.odsItem Is Nothing Then
            Exit Sub
        End If
        Dim placeholderAllowed As Boolean = False
        Try

            Dim weekIndex As Byte
            Dim dayOfmonth As Integer
            Dim wkOfMthCollIndex As Integer
            Dim isPast As Boolean
            Dim ownerId As Integer
            Dim lDate As Integer
            Dim state As AppContext.CellState
            Dim grid As C1.Win.C1FlexGrid.C1FlexGrid

            weekIndex = calItem.weekofMonth
            dayOfmonth = CByte(calItem.dateDayNumber - 27)
            wkOfMthCollIndex = calItem.daynumberInGrid - 28
            ' An entry dated before _referenceDate gets the Past flag and an extra row from
            ' AddRowForItem.
            isPast = calItem.EventDate(Nothing) < _referenceDate
            ownerId = calItem.OwnerId
            placeholderAllowed = calItem.isCalendarItem(Nothing)


            If weekIndex > 6 Or weekIndex < 0 Then
                Exit Sub
            End If
            grid = _grids(weekIndex)
            Dim r As C1.Win.C1FlexGrid.CellRange
            lDate = FindOwnerColumn(ownerId)
            If lDate <= 0 Then Exit Sub
            r = grid.GetCellRange(dayOfmonth, lDate, wkOfMthCollIndex, lDate)
            With r
                .Data = calItem
                If TypeOf (calItem) Is ClassRoster Then
                    .StyleNew.ForeColor = Color.Black
                End If
                .StyleNew.TextAlign = TextAlignEnum.LeftCenter
                .UserData = calItem.odsItem

            End With

            _cellHighlights(weekIndex, dayOfmonth, lDate) = AppContext.CellHighlight.NoFill
            ' Attendance is the default state; only a ClassRoster becomes Roster. Flags are
            ' combined with Or, so a past roster that is not a calendar item ends as Roster Or
            ' Locked Or Past.
            state = AppContext.CellState.Attendance
            Select Case True
                Case TypeOf calItem Is AttendanceCell
                    state = AppContext.CellState.Attendance
                Case TypeOf calItem Is ClassRoster
                    state = AppContext.CellState.Roster
            End Select
            _cellStates(weekIndex, dayOfmonth, lDate) = state

            If Not placeholderAllowed Then
                _cellStates(weekIndex, dayOfmonth, lDate) = _cellStates(weekIndex, dayOfmonth, lDate) Or AppContext.CellState.Locked
            End If
            If isPast Then
                _cellStates(weekIndex, dayOfmonth, lDate) = _cellStates(weekIndex, dayOfmonth, lDate) Or AppContext.CellState.Past
                AddRowForItem(calItem)
            End If
            grid = Nothing


        Catch ex As Exception
            LogModule.LogMessage(ResourceStrings.GetString(204425) & ex.Message, TraceEventType.Error)
            ' Unlike the other handlers, the user sees only the exception text, with no resource
            ' prefix.
            MsgBox(ex.Message, MsgBoxStyle.OkOnly)
        End Try

    End Sub


    ''' <summary>
    ''' Returns the first column from 1 upward whose cell on the given row holds an AttendanceMark
    ''' with the same obs_guid. It returns −1 for a Nothing mark or when no cell matches.
    ''' </summary>
    Private Function FindEntryColumn(ByVal cevent As AttendanceMark, ByVal row As Integer) As Integer
        Dim wkofMth As Byte
        Dim r As C1.Win.C1FlexGrid.CellRange

        If cevent Is Nothing Then Return -1
        wkofMth = cevent.weekofMonth
        ' The page is chosen by the mark's weekofMonth. The row is used as given, without a range
        ' check.
        For i = 1 To _grids(wkofMth).Cols.Count - 1
            r = _grids(wkofMth).GetCellRange(row, i)
            Dim thisitem As AttendanceMark
            thisitem = TryCast(r.Data, AttendanceMark)

            If Not thisitem Is Nothing AndAlso thisitem.obs_guid = cevent.obs_guid Then
                Return i
            End If

        Next
        Return -1
    End Function



End Class
