' Fills and reads a detail grid of attendance records and applies per-kind actions to them on the
' schedule. FormatRow writes a record into a Grid2 row and keeps the record as that row's
' UserData. OpenDetailEditor later reads it back from the current row. SaveEntry builds a
' replacement record for a group item, validates and saves it, then swaps it into Context.Records
' and refreshes the cells, status, selection and column counts. The methods share Context, Grid2
' and the lookup collections _absenceRecords, _holidayCalendar and _disciplineCodes.
Imports C1.Win.C1FlexGrid

Partial Public Class AttendanceForm3
    Inherits System.Windows.Forms.Form

#Region "Class Vars"

#End Region

#Region "Grid Handlers"

    ''' <summary>
    ''' Writes one record into curRow: column 0 marks inactive records, 1 gets a bold font, 2 a kind
    ''' colour and text, 3 a slot time, 4 a category and 5 a phone number. A null record, or one
    ''' already held by any Grid2 row, leaves curRow untouched.
    ''' </summary>
    Private Sub FormatRow(ByVal curEvent As AttendanceRecord, ByVal curRow As Row)
        Dim cellColor As Color
        Dim curRange As CellRange
        Dim userNames As String
        Dim userNames2 As String
        If Not curEvent Is Nothing Then
            ' The duplicate check searches the whole grid, not just curRow, so a record shown
            ' elsewhere is never written a second time.
            If Not GridRowHelpers.FindRowByUserData(Grid2, curEvent) Is Nothing Then
                Return
            End If

            cellColor = Color.White

            With Grid2
                ' FindRowByUserData and GetCurrentRowUserData both rely on the record being stored
                ' here.
                curRow.UserData = curEvent

                curRow(StringTable.GetString(75374)) = curEvent.ToString()
                curRow(StringTable.GetString(75399)) = curEvent.Code
                ' curRange starts at column 3; the Directtashas and Case Else branches write to it
                ' without picking a new range.
                curRange = .GetCellRange(curRow.Index, 3)
                Select Case curEvent.Kind
                    Case AttendanceRecord.CellStateValue.Appointment
                        curRow(StringTable.GetString(75399)) = StringTable.GetString(75418)
                        ' Column 3 keeps the raw slot in UserData and its time text in Data, so
                        ' code can read the slot while the grid shows a time.
                        curRange.UserData = curEvent.StartSlot

                        curRange.Data = CommonHelpers.SlotToTimeString(curEvent.StartSlot, False)

                        curRange = .GetCellRange(curRow.Index, 4)
                        ' A category id of zero or less leaves column 4 empty.
                        If curEvent.CategoryId > 0 Then
                            curRange.UserData = curEvent.CategoryId
                            curRange.Data = _absenceRecords.FindById(curEvent.CategoryId)
                        End If
                        cellColor = Color.Coral

                        ' StyleNew gives the cell its own style, so the font set through Style
                        ' afterwards changes only this cell.
                        curRange = .GetCellRange(curRow.Index, 2)
                        curRange.StyleNew.BackColor = cellColor
                        curRange.Style.Font = New Font(StringTable.GetString(1928), 9, Drawing.FontStyle.Regular)
                        Exit Select
                    Case AttendanceRecord.CellStateValue.Meeting
                        curRow(StringTable.GetString(75399)) = StringTable.GetString(75443)
                        curRange = .GetCellRange(curRow.Index, 2)
                        ' A meeting without a teacher returns here with column 2 empty. The bold
                        ' font, phone and inactive marker below are then skipped as well.
                        If curEvent.TeacherId <= 0 Then
                            Return
                        End If
                        userNames = _holidayCalendar.FindById(curEvent.TeacherId).Name
                        userNames2 = ""
                        If curEvent.SecondTeacherId > 0 Then
                            userNames2 = _holidayCalendar.FindById(curEvent.SecondTeacherId).Name
                        End If

                        ' The separator is appended even when there is no second teacher. The
                        ' 40-pixel row height leaves room for the combined text.
                        curRange.Data = userNames & StringTable.GetString(75474) & userNames2
                        curRow.Height = 40
                        cellColor = Color.Firebrick
                        curRange = .GetCellRange(curRow.Index, 2)
                        curRange.StyleNew.BackColor = cellColor
                        curRange.Style.Font = New Font(StringTable.GetString(1928), 9, Drawing.FontStyle.Italic)
                        Exit Select

                    ' These three kinds set no kind-specific cells, but still reach the shared
                    ' formatting after End Select.
                    Case AttendanceRecord.CellStateValue.Exchange
                        Exit Select
                    Case AttendanceRecord.CellStateValue.Jobreminderhallel
                        Exit Select
                    Case AttendanceRecord.CellStateValue.JobReminde
                        Exit Select
                    Case AttendanceRecord.CellStateValue.Directtashas
                        curRow(StringTable.GetString(75399)) = StringTable.GetString(75481)
                        ' curRange is still column 3 from the range taken before the Select.
                        curRange.UserData = curEvent.TargetSlot

                        curRange.Data = CommonHelpers.SlotToTimeString(curEvent.TargetSlot, False)

                        curRange = .GetCellRange(curRow.Index, 4)
                        If curEvent.TargetCategoryId > 0 Then
                            curRange.UserData = curEvent.TargetCategoryId
                            curRange.Data = _absenceRecords.FindById(curEvent.TargetCategoryId).Description
                        End If

                        cellColor = Color.CornflowerBlue

                        curRange = .GetCellRange(curRow.Index, 2)

                        curRange.StyleNew.BackColor = cellColor
                        curRange.Style.Font = New Font(StringTable.GetString(1928), 9, Drawing.FontStyle.Regular)
                        Exit Select
                    Case Else
                        ' Unknown kinds get a text in column 3 and return before the shared column
                        ' 1, 5 and 0 formatting.
                        curRange.Data = StringTable.GetString(75516)
                        Return
                End Select

                ' Reached by Appointment, a Meeting with a teacher, the three empty cases and
                ' Directtashas.
                curRange = .GetCellRange(curRow.Index, 1)
                curRange.StyleNew.Font = New Font(StringTable.GetString(1928), 9, Drawing.FontStyle.Bold)

                curRange = .GetCellRange(curRow.Index, 5)
                ' The phone comes from _disciplineCodes looked up by StudentId; an id of zero or
                ' less leaves column 5 empty.
                If curEvent.StudentId > 0 Then
                    curRange.Data = _disciplineCodes.FindById(curEvent.StudentId).Contact.Phone
                End If

                ' Inactive records get a red marker in column 0, at size 11 in a separate font.
                If Not curEvent.IsActive Then
                    curRange = .GetCellRange(curRow.Index, 0)
                    curRange.Data = StringTable.GetString(11417)
                    curRange.StyleNew.Font = New Font(StringTable.GetString(49632), 11, Drawing.FontStyle.Regular)
                    curRange.Style.ForeColor = Color.Red
                End If
            End With
        End If
    End Sub

    Friend Sub HandleRecordChanged(ByVal curEvent As AttendanceRecord)

    End Sub

    ''' <summary>
    ''' Returns False for a null, inactive or cancelled record, or a kind of zero or less.
    ''' Exchange-type kinds must find their cell, pass the conflict check and accept the Present
    ''' status. Selfinflicted and Appointment clear the record's cells. Any other kind returns True
    ''' without doing anything.
    ''' </summary>
    Private Function TryApplyAction(ByVal curEvent As AttendanceRecord) As Boolean
        Dim kind As AttendanceRecord.CellStateValue
        Dim item As ScheduleItem

        If curEvent Is Nothing Then
            Return False
        End If
        If Not curEvent.IsActive Then
            Return False
        End If
        If curEvent.IsCancelled Then
            Return False
        End If

        kind = curEvent.Kind
        If kind <= 0 Then
            Return False
        End If

        If kind = AttendanceRecord.CellStateValue.Jobreminderhallel Or kind = AttendanceRecord.CellStateValue.Exchange Or kind = AttendanceRecord.CellStateValue.JobReminde Or kind = AttendanceRecord.CellStateValue.Directtashas Then
            item = FindCell(curEvent, False, 1)
            If item Is Nothing Then
                Return False
            End If
            Dim mark As AttendanceMark = TryCast(item, AttendanceMark)
            Dim result As ConflictCheck.ConflictResult
            result = CheckItemConflict(DirectCast(mark, ScheduleItem))

            ' Only Conflict blocks the action; every other result goes on to ApplyStatus.
            Select Case result
                Case ConflictCheck.ConflictResult.Conflict
                    MsgBox(StringTable.GetString(75543), MsgBoxStyle.Critical, StringTable.GetString(75693))

                    Return False
            End Select

            If Not ApplyStatus(item, AttendanceStatus.AttendanceStatusEnum.Present) Then
                Return False
            End If
        ElseIf kind = AttendanceRecord.CellStateValue.Selfinflicted Then
            item = FindCell(curEvent, True, 0)
            If item Is Nothing Then
                Return False
            End If
            Dim found As Boolean = False
            item = FindCell(curEvent, True, 0)
            ' The cell counts as occupied when it holds a group item or result, or when the
            ' conflict check reports anything other than None.
            If TypeOf item Is GroupItem Or TypeOf item Is ResultRecord Then
                found = True
            Else
                If CheckItemConflict(TryCast(item, ResultRecord)) <> ConflictCheck.ConflictResult.None Then
                    found = True
                End If
            End If
            ' The message is only a warning; the cells are cleared whether or not it is shown.
            If found Then
                MsgBox(StringTable.GetString(75732))
            End If
            ClearItemCells(curEvent)
        ElseIf kind = AttendanceRecord.CellStateValue.Appointment Then
            ClearItemCells(curEvent)
        End If

        Return True
    End Function

#End Region

#Region "Save Event Data"

    ''' <summary>
    ''' Replaces a group item's record with a new one of kind action. An entry whose existing record
    ''' is not an exchange-type kind is refused with a message. A null entry does nothing.
    ''' </summary>
    Private Sub SaveEntry(ByVal entry As GroupItem, ByVal action As AttendanceRecord.CellStateValue)
        Dim backup As GroupItem
        Dim newRecord As AttendanceRecord
        If Not entry Is Nothing Then
            ' The clone is taken before CreateFor, so the entry can be restored from it when
            ' validation fails.
            backup = CType(entry.Clone(), GroupItem)
            If Not entry.Record Is Nothing Then
                Select Case entry.Record.Kind
                    Case AttendanceRecord.CellStateValue.Exchange, AttendanceRecord.CellStateValue.JobReminde, AttendanceRecord.CellStateValue.Jobreminderhallel, AttendanceRecord.CellStateValue.Directtashas
                        Exit Select
                    Case Else
                        MsgBox(StringTable.GetString(75984), MsgBoxStyle.Critical, StringTable.GetString(76248))
                        Return
                End Select
            End If

            newRecord = AttendanceRecord.CreateFor(Context, action, entry, Nothing, Nothing, Nothing)
            newRecord.Validate(Context)
            ' An inactive result means validation failed. The message depends on whether a
            ' conflict was reported, and the entry's values are restored from the clone.
            If Not newRecord.IsActive Then
                If newRecord.ValidationResult <> ConflictCheck.ConflictResult.None Then
                    MsgBox(StringTable.GetString(76309), MsgBoxStyle.Information, StringTable.GetString(76507))
                Else
                    MsgBox(StringTable.GetString(76576))
                End If
                GroupItem.RestoreValues(entry, backup)
            Else
                ' An existing positive id is carried over, so the save addresses the same record
                ' id rather than a new one.
                If Not backup.Record Is Nothing AndAlso backup.Record.Id > 0 Then
                    newRecord.AssignId(backup.Record.Id)
                    DirectCast(newRecord, IEditable(Of AttendanceRecord)).AcceptChanges()
                End If
                ' If Save throws, the error is shown and the method returns before Context.Records
                ' or entry.Record change.
                Try
                    newRecord.Save(AppContext.AppDatabase.Connection)
                Catch ex As Exception
                    LogModule.ShowError(ex, True)
                    Return
                End Try
                ' The old record is swapped out of Context.Records before the entry points at the
                ' new one, and only then are cells, style, status, selection and counts refreshed.
                Context.Records.Remove(backup.Record)
                Context.Records.AddItem(newRecord)
                entry.Record = newRecord
                ClearItemCells(entry)
                ApplyStyle(entry, Nothing)
                RefreshStatus(Context)
                UpdateSelection(entry)
                RecountColumns()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hides the details panel for null, Meeting, Selfinflicted and Other records; the other kinds
    ''' fill the labels. ActionButton2 follows Context.IsLocked for every non-null record, even when
    ''' the panel is then hidden.
    ''' </summary>
    Private Sub ShowDetails(ByVal curEvent As AttendanceRecord)

        If curEvent Is Nothing Then
            DetailsGroup.Visible = False
            Return
        End If
        ActionButton2.Enabled = Context.IsLocked

        Dim curName As String = ""
        ' The status label shows the teacher for exchange-type kinds and the second teacher for
        ' Appointment. Kinds not listed still show the panel with an empty name.
        Select Case curEvent.Kind
            Case AttendanceRecord.CellStateValue.Meeting
                DetailsGroup.Visible = False
                Return
            Case AttendanceRecord.CellStateValue.Selfinflicted, AttendanceRecord.CellStateValue.Other
                DetailsGroup.Visible = False
                Return
            Case AttendanceRecord.CellStateValue.Exchange, AttendanceRecord.CellStateValue.JobReminde, AttendanceRecord.CellStateValue.Jobreminderhallel, AttendanceRecord.CellStateValue.Directtashas
                If Not curEvent.Teacher Is Nothing Then
                    curName = curEvent.Teacher.Name
                End If
            Case AttendanceRecord.CellStateValue.Appointment
                If Not curEvent.SecondTeacher Is Nothing Then
                    curName = curEvent.SecondTeacher.Name
                End If
        End Select

        DetailsGroup.Visible = True
        NameLabel.Text = curEvent.ToString()
        CodeLabel.Text = curEvent.Code
        StatusLabel.Text = curName
        CaptionLabel.Text = ""

        Dim eventTimeString As String = curEvent.StartTime.ToShortTimeString
        ' An EndPeriod of zero shows the start time alone; otherwise the start and end times are
        ' joined by a separator text.
        If curEvent.EndPeriod <> 0 Then
            eventTimeString = eventTimeString & StringTable.GetString(16717) & curEvent.EndTime.ToShortTimeString
        End If

        CaptionLabel.Text = eventTimeString

        RemarksLabel.Text = ""
        ' Without a student, the remarks label stays empty.
        If Not curEvent.Student Is Nothing Then
            RemarksLabel.Text = CommonHelpers.FormatPhoneNumber(curEvent.Student.HomePhone)
        End If

    End Sub

    Private Sub OnRefreshClick(ByVal sender As Object, ByVal e As EventArgs) Handles RefreshButton.Click
        OpenDetailEditor()
    End Sub

    ''' <summary>
    ''' Works on the record stored as the current row's UserData by FormatRow; if there is none,
    ''' nothing happens. The request carries the selected date, the single record and its zero to
    ''' two teachers, and Prepare, LoadData, the dialog and Release run in that order.
    ''' </summary>
    Private Sub OpenDetailEditor()
        Dim curEvent As AttendanceRecord = TryCast(GridRowHelpers.GetCurrentRowUserData(Grid2), AttendanceRecord)
        Dim teachers As TeacherCollection
        Dim request As EditRequest
        Dim records As RecordList
        If Not curEvent Is Nothing Then
            teachers = New TeacherCollection()
            If Not curEvent.Teacher Is Nothing Then
                teachers.AddItem(curEvent.Teacher)
            End If
            If Not curEvent.SecondTeacher Is Nothing Then
                teachers.AddItem(curEvent.SecondTeacher)
            End If
            request = New EditRequest()
            request.Context = Context
            request.FieldValue(ContactReport.RequestField.SelectedDate) = Context.SelectedDate
            records = New RecordList()
            records.AddItem(curEvent)
            request.Records = records
            request.Teachers = teachers
            request.Prepare()
            request.LoadData()
            ShowDetailDialog(request)
            request.Release()
        End If
    End Sub

    ''' <summary>
    ''' Turning Redraw off and back on makes the grid repaint itself.
    ''' </summary>
    Private Sub RedrawGrid()
        With Grid2
            .Redraw = False
            .Redraw = True
        End With
    End Sub

    Private Sub LoadRecentRecords()
        ' Loads records from two days before today onward.
        RecordList.LoadRecentRecords(AppContext.AppDatabase.Connection, Today.AddDays(-2))
    End Sub

#End Region

End Class
