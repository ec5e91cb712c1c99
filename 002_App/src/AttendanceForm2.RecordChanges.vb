' Applies attendance record changes to two C1FlexGrid grids, the attendance items and the
' database. ApplyStatusChange is the hub: it adds a Grid2 row for a record, then acts on the
' record's state. A status is applied to the matching cell, an absent or cleared entry is cleared
' or regrouped, and a session record goes to MarkCellsForRecord. FindCellData finds a record's
' cell from its category column and slot. The records' IsChanged and IsEditing flags are shared
' state, and Attendance.IsLocked decides whether cells or attendance items change.
Imports JasperDataLayer
Imports C1.Win.C1FlexGrid

Partial Public Class AttendanceForm2
    Inherits System.Windows.Forms.Form
    Implements Dialogs.IDocumentHandler, Dialogs.IPromptHandler, ChangeBroadcaster.ISubscriber

    ''' <summary>
    ''' Ignores records that are not sessions, have no source, have a non-positive day or period, or
    ''' whose period lookup fails. When locked, only cells change and editing ends; otherwise the
    ''' items get the instructor and the record stays in editing.
    ''' </summary>
    Private Sub MarkCellsForRecord(c As AttendanceRecord)
        Dim School_Calendar As Teacher
        Dim PeriodId As Integer
        Dim ClassDay As Integer
        Dim ColTime As Teacher
        Dim cdr As CellRange
        Dim cdr1 As ResultRecord

        If c Is Nothing Then Return

        If c.State <> AttendanceRecord.CellStateValue.Session Then
            Return
        End If

        If c.Source Is Nothing Then Return

        ClassDay = c.ClassDay
        PeriodId = c.PeriodId

        School_Calendar = Renderer.GetById(PeriodId)
        If ClassDay <= 0 OrElse PeriodId <= 0 Then
            Return
        End If

        ColTime = Renderer.GetById(PeriodId)

        If ColTime Is Nothing Then
            Return
        End If

        ' Every cell of Grid is scanned, so every ResultRecord on the class day is marked; c is
        ' flagged changed only if at least one cell matched.
        If Attendance.IsLocked Then
            For Each r As Row In Grid.Rows
                For Each cl As Column In Grid.Cols
                    cdr = Grid.GetCellRange(r.Index, cl.Index)
                    cdr1 = TryCast(cdr.Data, ResultRecord)

                    If cdr1 IsNot Nothing AndAlso cdr1.ClassDay = ClassDay Then
                        cdr1.IsMarked = True
                        cdr1.AssignedTeacher = ColTime

                        c.IsChanged = True
                    End If
                Next
            Next

            HighlightMatchingCells(School_Calendar)
            c.IsEditing = False

            Return

        End If


        ' IsEditing stays true afterwards, so a later ApplyStatusChange on this record stops after
        ' adding its row, and CanApplyChange refuses it.
        For Each hr As LessonRecord In Attendance.Items
            If CType(hr, ScheduleItem).ClassDay = ClassDay Then

                CType(hr, ScheduleItem).Instructor = School_Calendar

            End If
        Next

        HighlightMatchingCells(School_Calendar)
        c.IsChanged = True
        c.IsEditing = True
    End Sub

    ''' <summary>
    ''' Rebuilds Grid2 from the status's records in editing, in three passes: late, then session,
    ''' then present; records in other states get no row.
    ''' </summary>
    Private Sub RefreshGrid(c As AttendanceStatus)
        Dim Period As AttendanceRecord
        Dim Text As String
        Dim Query As IEnumerable(Of AttendanceRecord)

        If c Is Nothing Then Return
        If c.Records Is Nothing Then Return

        Text = StringTable.GetString(94899) & Format(CurrentDate, StringTable.GetString(13879)) & StringTable.GetString(94899)

        With Grid2
            .Redraw = False
            ' One row is kept, so rows from an earlier refresh are not duplicated.
            .Rows.Count = 1
            .Cols(0).TextAlign = TextAlignEnum.CenterTop

            Query = From cr As AttendanceRecord In CType(c.Records, IEnumerable)
                    Where cr.State = AttendanceRecord.CellStateValue.Late AndAlso cr.IsEditing
                    Select cr
            For Each Period In Query
                If Period Is Nothing Then Continue For
                ApplyStatusChange(Period)
            Next

            Query = From cr As AttendanceRecord In CType(c.Records, IEnumerable)
                    Where cr.State = AttendanceRecord.CellStateValue.Session AndAlso cr.IsEditing
                    Select cr
            For Each Period In Query
                If Period Is Nothing Then Continue For

                ApplyStatusChange(Period)
            Next

            Query = From cr As AttendanceRecord In CType(c.Records, IEnumerable)
                    Where cr.State = AttendanceRecord.CellStateValue.Present AndAlso cr.IsEditing
                    Select cr
            For Each Period In Query
                If Period Is Nothing Then Continue For

                ApplyStatusChange(Period)
            Next

            ' Leaves no row selected and repaints once, after all rows are added.
            .Row = -1
            .Redraw = True
        End With
    End Sub

    ''' <summary>
    ''' Adds the record's row; unless the record is still in editing, it then updates the cell or
    ''' items for its state and saves the record.
    ''' </summary>
    Friend Sub ApplyStatusChange(ByVal x As AttendanceRecord)
        Dim tValue As AttendanceStatus.AttendanceStatusEnum
        Dim hrP As ScheduleItem
        Dim hrL3 As Row
        Dim Value As ResultRecord
        Dim change As Boolean
        Dim Val As GroupItem
        Dim cdr As CellRange

        If x Is Nothing Then Return
        hrL3 = Nothing

        ' For session, absent and cleared, tValue keeps the enum default, which only the status
        ' branch reads.
        Select Case x.State
            Case AttendanceRecord.CellStateValue.Present
                tValue = AttendanceStatus.AttendanceStatusEnum.Present
            Case AttendanceRecord.CellStateValue.Late
                tValue = AttendanceStatus.AttendanceStatusEnum.Late
            Case AttendanceRecord.CellStateValue.Excused
                tValue = AttendanceStatus.AttendanceStatusEnum.Excused
            Case AttendanceRecord.CellStateValue.LeftEarly
                tValue = AttendanceStatus.AttendanceStatusEnum.LeftEarly
            Case AttendanceRecord.CellStateValue.Session
            Case AttendanceRecord.CellStateValue.Absent
        End Select

        hrL3 = AddEntryRow(x)

        ' A record in editing gets its row but is not saved.
        If x.IsEditing Then Return

        x.IsChanged = False
        Select Case x.State
            Case AttendanceRecord.CellStateValue.Present, AttendanceRecord.CellStateValue.Late, AttendanceRecord.CellStateValue.Excused, AttendanceRecord.CellStateValue.LeftEarly
                ' With no matching cell at the current slot, or a failed ApplyStatus, the method
                ' returns before the save and IsChanged stays false.
                hrP = FindCellData(x, False)
                If hrP Is Nothing Then Return
                If Not ApplyStatus(hrP, tValue) Then Return
                If TypeOf hrP Is ResultRecord Then
                    Value = CType(hrP, ResultRecord)
                    Value.Record = x
                    x.IsChanged = True
                    x.IsEditing = False

                Else
                    x.IsChanged = True
                    x.IsEditing = True
                End If
            Case AttendanceRecord.CellStateValue.Absent, AttendanceRecord.CellStateValue.Cleared
                ' A row conflict only resets the flags; the locked or unlocked step below still
                ' runs.
                If ScanRows(x) <> ConflictCheck.ConflictResult.None Then
                    x.IsChanged = False
                    x.IsEditing = False
                ElseIf x.State = AttendanceRecord.CellStateValue.Absent Then

                    change = False

                    ' The original slot is checked: an occupied cell or a column conflict shows an
                    ' OK-only warning, and the current cell is cleared anyway.
                    hrP = FindCellData(x, True)
                    If TypeOf hrP Is GroupItem Or TypeOf hrP Is ResultRecord Then
                        change = True
                    ElseIf hrP IsNot Nothing AndAlso (ScanColumns(TryCast(hrP, ResultRecord)) <> ConflictCheck.ConflictResult.None) Then
                        change = True
                    End If
                    If change Then
                        Dim Reply As MsgBoxResult = MsgBox(StringTable.GetString(75732), MsgBoxStyle.OkOnly)
                    End If


                    hrP = FindCellData(x, False)
                    ClearEntryCells(hrP)
                End If

                ' Locked: IsChanged is set only if the excused style succeeds. Unlocked: a new
                ' group item is added, saved at once and styled.
                If Attendance.IsLocked Then
                    If ApplyExcusedStyle(x, Nothing) Then
                        x.IsChanged = True
                    End If
                Else
                    Val = GroupItem.CreateGroupItem(x, Attendance)
                    x.IsChanged = True
                    x.IsEditing = True
                    Attendance.Add(Val)
                    Val.Save(AppContext.AppDatabase.Current)
                    ProcessEntry(Val, Nothing)
                End If

            Case AttendanceRecord.CellStateValue.Session
                MarkCellsForRecord(x)
        End Select

        x.Save(AppContext.AppDatabase.Current)

        ' The first cell of the new row is emptied only for a changed record that got a row.
        If x.IsChanged And hrL3 IsNot Nothing Then
            cdr = Grid2.GetCellRange(hrL3.Index, 0)
            cdr.Data = ""
        End If
    End Sub


    ''' <summary>
    ''' Returns False for null, unchanged, editing or non-positive records. Otherwise it undoes the
    ''' record's cell effects and returns True, and other positive states return True with no
    ''' action.
    ''' </summary>
    Private Function CanApplyChange(ByVal c As AttendanceRecord) As Boolean
        Dim GridStatus As AttendanceRecord.CellStateValue
        Dim hrL3 As ScheduleItem
        Dim dci As ConflictCheck.ConflictResult
        Dim hr3 As AttendanceMark

        Dim hrP As ScheduleItem
        Dim Check As Boolean

        If c Is Nothing Then Return False

        hrL3 = Nothing
        If Not c.IsChanged Then Return False
        If c.IsEditing Then Return False
        GridStatus = c.State
        If GridStatus <= 0 Then Return False

        If GridStatus = AttendanceRecord.CellStateValue.Excused Or GridStatus = AttendanceRecord.CellStateValue.Present _
                Or GridStatus = AttendanceRecord.CellStateValue.Late Or GridStatus = AttendanceRecord.CellStateValue.LeftEarly Then
            ' Status states read the cell one column right of the category column. A Locked result
            ' shows a critical message and refuses; otherwise the status is reset to None.
            hrL3 = FindCellData(c, False, 1)

            If hrL3 Is Nothing Then
                Return False
            End If

            hr3 = TryCast(hrL3, AttendanceMark)
            dci = ResolveItem(hr3)

            Select Case dci
                Case ConflictCheck.ConflictResult.Locked
                    Dim karibu As MsgBoxResult = MsgBox(StringTable.GetString(75543), MsgBoxStyle.Critical, StringTable.GetString(75693))
                    Return False
            End Select

            If Not ApplyStatus(hrL3, AttendanceStatus.AttendanceStatusEnum.None) Then
                Return False
            End If
        ElseIf GridStatus = AttendanceRecord.CellStateValue.Absent Then
            ' Absent uses the original slot; an empty cell refuses, otherwise the warning may show
            ' before the clearing.
            hrP = FindCellData(c, True)
            If hrP Is Nothing Then
                Return False
            Else
                Check = False
                hrP = FindCellData(c, True)
                If TypeOf hrP Is GroupItem Or TypeOf hrP Is ResultRecord Then
                    Check = True
                ElseIf ScanColumns(TryCast(hrP, ResultRecord)) <> ConflictCheck.ConflictResult.None Then
                    Check = True
                End If
                If Check Then
                    MsgBox(StringTable.GetString(75732), MsgBoxStyle.OkOnly)
                End If

                ClearEntryCells(c)
            End If

        ElseIf GridStatus = AttendanceRecord.CellStateValue.Cleared Then
            ClearEntryCells(c)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns the Grid item whose Id matches the record, else Nothing. Example: category column 4,
    ''' kk 1 and slot 30 give row 3, column 5.
    ''' </summary>
    Private Function FindCellData(ByVal Value As AttendanceRecord, ByVal IgnoreAttendance As Boolean, Optional ByVal kk As Integer = 0) As ScheduleItem
        Dim Day As Category
        Dim IRow, ICol As Integer
        Dim irow2 As Byte
        Dim hr As ScheduleItem
        Dim Cell As CellRange
        Dim Check As Boolean

        If Value Is Nothing Then Return Nothing
        Day = Nothing
        If IgnoreAttendance Then
            Day = Filter.GetById(Value.OriginalCategoryId)
            ' CByte throws OverflowException when the slot minus 27 falls outside 0 to 255.
            irow2 = CByte(Value.OriginalSlot - 27)
        Else
            Day = Filter.GetById(Value.CategoryId)
            irow2 = CByte(Value.Slot - 27)
        End If

        ICol = GetCategoryColumn(Day)
        ' A category without a column yields Nothing before kk is added.
        If ICol <= 0 Then Return Nothing
        ICol = ICol + kk
        IRow = irow2

        If IRow < Grid.Rows.Count And ICol < Grid.Cols.Count Then
            Check = False
            Cell = Grid.GetCellRange(IRow, ICol)
            hr = TryCast(Cell.Data, ScheduleItem)

            If hr Is Nothing Then
                Return Nothing
            Else
                If hr.Id = Value.Id Then
                    Check = True
                    Return hr
                End If
            End If
        End If
        Return Nothing


    End Function


    ''' <summary>
    ''' Tests LessonRecord, then AttendanceMark, then AttendanceRecord, and the first match wins.
    ''' ReadCell reaches only ApplyExcusedStyle, and any other type or Nothing returns False.
    ''' </summary>
    Private Function ProcessEntry(ByVal hr As ScheduleItem, Optional ByVal ReadCell As ResultRecord = Nothing) As Boolean
        If TypeOf hr Is LessonRecord Then
            Return ApplyStatusStyle(CType(hr, LessonRecord), False)
        ElseIf TypeOf hr Is AttendanceMark Then
            Return ApplyMarkStyle(CType(hr, AttendanceMark), 0)
        ElseIf TypeOf hr Is AttendanceRecord Then
            Return ApplyExcusedStyle(CType(hr, AttendanceRecord), ReadCell)
        End If

        Return False
    End Function

End Class
