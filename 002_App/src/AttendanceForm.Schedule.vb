' Builds and maintains a week-by-day attendance grid in DetailGrid for the period of a
' PageDocument, along with the status label, the detail panel's visibility and the command
' handlers around it. LoadSchedule drives the fill. BuildWeekRows lays out seven hidden row pairs,
' one per weekday, and gives each calendar week its own column with dates stamped in. Each day
' entry then gets an appointment row under its weekday pair, and each of its lessons is marked in
' the column whose stored date matches the lesson date. Marked cells keep their LessonRecord in
' UserData, which the cell-button handler reads to open the editor.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports C1.Win.C1Input

Partial Public Class AttendanceForm
	Inherits System.Windows.Forms.Form

#Region "Set Functions"
	Private Sub SetStatusIndicator(ByVal isOk As Boolean)
		If (isOk) Then
			ValueLabel.Text = "Ok"
			ValueLabel.BackColor = Color.Lime
		Else
			ValueLabel.Text = "No Ok"
			ValueLabel.BackColor = Color.FromName("ColorStatus3")
		End If
	End Sub

	Private Sub SetDetailVisible(ByVal isVisible As Boolean)
		ListPanel.Visible = isVisible
		DetailGrid.Visible = isVisible
		HeaderPanel2.Visible = isVisible
		' _canEdit is held False only while the split position changes, and the position is
		' applied only when _pageSize reaches the splitter's minimum size.
		_canEdit = False
		If (_pageSize >= LayoutSplitter.MinSize) Then
			LayoutSplitter.SplitPosition = _pageSize
		End If
		_canEdit = True
	End Sub

#End Region

#Region "Clear Functions"
	''' <summary>
	''' Cuts the grid back to its two top rows and leaves it hidden with redraw back on, with
	''' ActionColumn pointing at the first date column again.
	''' </summary>
	Private Sub ResetGrid()
		ActionColumn = DetailGrid.Cols("DateCol")

		With DetailGrid
			.Redraw = False
			.Visible = False
			.Rows.Count = 2
			.Redraw = True
		End With
	End Sub

	Private Sub ClearGridCells()
		Dim range As CellRange
		With DetailGrid
			' Content and user data are wiped from row 2 and column 1 onward, so the two top rows
			' keep their text.
			range = .GetCellRange(2, 1, .Rows.Count - 1, .Cols.Count - 1)
			.Clear(ClearFlags.Content, range)
			.Clear(ClearFlags.UserData, range)

			Dim firstCol As Integer = 1
			Dim lastCol As Integer = .Cols.Count - 1

			' Columns are handled in pairs: each odd column loses its cell styles from row 1 down,
			' and the even column after it is hidden. With seven columns, styles of 1, 3 and 5 are
			' reset and 2, 4 and 6 are hidden.
			For i As Integer = firstCol To lastCol Step 2
				range = .GetCellRange(1, i, .Rows.Count - 1, i)
				range.Style = Nothing
				.Cols(i + 1).Visible = False
			Next i
		End With
	End Sub

	Private Sub ClearDetailLabels()
		NameLabel2.Text = ""
		InfoLabel.Text = ""
		DateLabel.Text = ""
		HoursLabel.Text = ""
		OvertimeLabel.Text = ""
	End Sub
#End Region

#Region "Add Functions"
	Private Sub LoadSchedule(ByVal document As PageDocument)
		' With no document, period or active book, the grid is cut back to its two top rows and
		' nothing else is loaded.
		Dim isEnded As Boolean = (document Is Nothing OrElse document.Period Is Nothing OrElse document.ActiveBook Is Nothing)

		If (isEnded) Then
			DetailGrid.Rows.Count = 2
			Exit Sub
		Else
			_canEdit = False

			Dim startDate As Date = document.Period.StartDate
			Dim endDate As Date = document.Period.EndDate

			With DetailGrid
				.Redraw = False

				' Keeping one row drops everything below it, so the fourteen rows from
				' BuildWeekRows start at grid row 1.
				.Rows.Count = 1
				Dim weekRows As Row() = BuildWeekRows(startDate, endDate)

				Dim dayLists As ArrayList() = _
					document.DayLists

				If dayLists Is Nothing Then
					.Redraw = True
					_canEdit = True
					Exit Sub
				End If

				Dim dayIndex As Integer
				Dim dayList As ArrayList

				' Each index of DayLists is treated as a weekday position (0 for Monday) and
				' selects the row pair; items that are not DayEntry, or entries without lessons,
				' add nothing.
				For dayIndex = 0 To dayLists.GetUpperBound(0)
					dayList = dayLists(dayIndex)

					If dayList Is Nothing Then
						Continue For
					End If

					Dim firstEntry As PageDocument.DayEntry = Nothing
					If dayList.Count > 0 AndAlso TypeOf dayList(0) Is PageDocument.DayEntry Then
						firstEntry = DirectCast(dayList(0), PageDocument.DayEntry)
					End If

					For Each item As Object In dayList
						If Not TypeOf item Is PageDocument _
							.DayEntry Then
							Continue For
						End If

						Dim entry As PageDocument.DayEntry = _
							DirectCast(item, PageDocument.DayEntry)

						If entry.Lessons Is Nothing OrElse entry.Lessons.Count <= 0 Then
							Continue For
						End If

						' The first lesson supplies the row's time, concession and user. Every
						' lesson of the entry, this one included, is then marked as a cell.
						Dim lesson As LessonRecord = entry.Lessons(0)

						Dim appointmentRow As Row = AddAppointmentRow(weekRows, CType(dayIndex, Byte), lesson, entry)

						AddDayAppointments(appointmentRow, weekRows, entry, CType(dayIndex, Byte), firstEntry)
					Next item
				Next dayIndex

				UpdateSummaryLabels()
				.Redraw = True
			End With
		End If
	End Sub

	Private Function BuildWeekRows(ByVal startDate As Date, ByVal endDate As Date) As Row()
		' Fourteen slots: even indexes hold the header row and odd indexes the date row of each
		' weekday, Monday through Sunday.
		Dim weekRows(13) As Row

		With DetailGrid
			Dim rowNumber As Byte = 1

			Do
				weekRows(rowNumber - 1) = .Rows.Add
				weekRows(rowNumber - 1).AllowMerging = True
				weekRows(rowNumber - 1).StyleNew.Font = New Font("Arial Narrow", 11.0F, FontStyle.Bold)
				weekRows(rowNumber - 1).Style.TextAlign = TextAlignEnum.CenterCenter
				' Header rows carry -1 in UserData and date rows carry their odd slot number. All
				' start hidden until an appointment reveals their day.
				weekRows(rowNumber - 1).UserData = -1
				weekRows(rowNumber - 1).Visible = False
				weekRows(rowNumber - 1).Height = 20

				weekRows(rowNumber) = .Rows.Add
				weekRows(rowNumber).AllowMerging = True
				' (rowNumber - 1) / 2 maps slot 1 to day 0, slot 3 to day 1, and so on up to slot
				' 13 to day 6. The numerator is always even, so the division is exact.
				Dim dayName As String = AppContext.DayNames(CByte((rowNumber - 1) / 2))
				weekRows(rowNumber)(1) = dayName
				weekRows(rowNumber)(2) = dayName
				weekRows(rowNumber).StyleNew.Font = New Font("Arial Narrow", 11.0F, FontStyle.Bold)
				weekRows(rowNumber).Style.BackColor = Color.Aquamarine
				weekRows(rowNumber).UserData = rowNumber
				weekRows(rowNumber).Visible = False
				weekRows(rowNumber).Height = 20

				rowNumber += 2
			Loop While rowNumber <= 14

			Dim dateColumn As Column = .Cols("DateCol")
			Dim columnOffset As Integer = 0
			' A Monday-first weekday number minus one gives 0 for Monday through 6 for Sunday, so
			' the first date lands on its own weekday pair.
			Dim firstDay As Byte = CByte(DatePart(DateInterval.Weekday, startDate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) - 1)
			Dim rowIndex As Byte = CByte(firstDay * 2)

			Dim range As CellRange
			Dim headerRow As Row
			Dim dateRow As Row
			Dim currentColumn As Column

			Dim currentDate As Date = startDate
			Do While currentDate <= endDate
				headerRow = weekRows(rowIndex + 0)
				dateRow = weekRows(rowIndex + 1)

				currentColumn = .Cols(dateColumn.Index + columnOffset)

				currentColumn.Width = 45
				headerRow(currentColumn.Index) = currentDate.ToString("ddd")
				dateRow(currentColumn.Index) = currentDate.ToString("dd/MMM")

				range = .GetCellRange(dateRow.Index, dateColumn.Index + columnOffset)
				' The date stored on the date-row cell is what FindColumnForDate matches later.
				range.UserData = currentDate
				range.StyleNew.TextAlign = TextAlignEnum.CenterCenter
				range.Style.BackColor = Color.Aquamarine
				currentDate = currentDate.AddDays(1)

				range = .GetCellRange(headerRow.Index, dateColumn.Index + columnOffset)
				range.StyleNew.BackColor = Color.Aquamarine

				rowIndex += 2

				' After Sunday the index wraps to Monday and the next column starts a new week. A
				' period starting on a Wednesday fills slots 4 to 12 of DateCol, then the
				' following Monday goes to slot 0 of the next column.
				If rowIndex > 13 Then
					rowIndex = 0
					columnOffset = columnOffset + 1
				End If
			Loop

		End With

		Return weekRows
	End Function

	Private Function AddAppointmentRow(ByVal weekRows As Row(), ByVal dayIndex As Byte, ByVal lesson As LessonRecord, ByVal entry As PageDocument.DayEntry) As Row
		If lesson Is Nothing Then
			Return Nothing
		End If
		' The pair for dayIndex sits at slots dayIndex*2 and dayIndex*2+1 and is made visible.
		Dim rowIndex As Byte = dayIndex * 2

		weekRows(rowIndex).Visible = True
		weekRows(rowIndex + 1).Visible = True

		Dim newRow As Row = Nothing
		' Sunday has no following pair, so its rows are appended at the end. Other days insert
		' just above the next day's header row, so several entries for one day stack below its
		' date row in arrival order.
		If dayIndex = 6 Then
			newRow = DetailGrid.Rows.Add
		Else
			Dim insertIndex As Integer = _
				weekRows(rowIndex + 2).Index

			newRow = DetailGrid.Rows.Insert(insertIndex)
		End If
		newRow.Height = 20
		newRow("TimeCol") = _
			DirectCast(lesson, ScheduleItem).StartTime.ToShortTimeString()

		newRow("ConcessionCol") = lesson.Concession
		newRow("UserCol") = lesson.UserName
		' The row keeps its DayEntry, and the time cell keeps the lesson details.
		newRow.UserData = entry

		Dim range As CellRange = _
			DetailGrid.GetCellRange(newRow.Index, DetailGrid.Cols("TimeCol").Index)

		range.UserData = DirectCast(lesson, ScheduleItem).Details
		range.StyleNew.Font = New Font("Arial Narrow", 8.0F, FontStyle.Regular)
		range.Style.TextAlign = TextAlignEnum.RightCenter

		newRow.StyleNew.Font = New Font("Arial Narrow", 8.0F, FontStyle.Regular)

		range = _
			DetailGrid.GetCellRange(newRow.Index, DetailGrid.Cols("ConcessionCol").Index)

		' The concession colour tells group items from other lessons and confirmed lessons from
		' unconfirmed ones.
		If TypeOf lesson Is GroupItem Then
			If lesson.IsConfirmed Then
				range.StyleNew.BackColor = Color.LightSeaGreen
			Else
				range.StyleNew.BackColor = Color.BurlyWood
			End If
		Else
			If lesson.IsConfirmed Then
				range.StyleNew.BackColor = Color.LightCyan
			Else
				range.StyleNew.BackColor = Color.LightSkyBlue
			End If
		End If

		range = _
			DetailGrid.GetCellRange(newRow.Index, DetailGrid.Cols("UserCol").Index)

		range.StyleNew.BackColor = Color.BlanchedAlmond

		Return newRow
	End Function

	Private Sub AddDayAppointments(ByVal appointmentRow As Row, ByVal weekRows As Row(), ByVal entry As PageDocument.DayEntry, ByVal dayIndex As Byte, ByVal firstEntry As PageDocument.DayEntry)
		' Nothing is marked when no appointment row exists, which happens when the entry's first
		' lesson is Nothing.
		If appointmentRow Is Nothing Then
			Exit Sub
		End If

		If entry.Lessons Is Nothing Then
			Exit Sub
		End If

		For Each lesson As LessonRecord In entry.Lessons
			AddAppointmentCell(appointmentRow, weekRows, lesson, entry)
		Next lesson
	End Sub

	Private Sub AddAppointmentCell(ByVal appointmentRow As Row, ByVal weekRows As Row(), ByVal lesson As LessonRecord, ByVal entry As PageDocument.DayEntry)
		If lesson Is Nothing Then
			Exit Sub
		End If
		If appointmentRow Is Nothing Then
			Exit Sub
		End If

		If lesson.Attendance Is Nothing Then
			Exit Sub
		End If

		' Placement comes from the lesson's own date, not from the day list it came from: its
		' weekday picks the row pair and the date picks the column.
		Dim dayNumber As Byte = CByte(DatePart(DateInterval.Weekday, lesson.Attendance.LessonDate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) - 1)

		Dim rowIndex As Byte = dayNumber * 2

		weekRows(rowIndex).Visible = True
		weekRows(rowIndex + 1).Visible = True

		Dim dateRow As Row = weekRows(rowIndex + 1)
		Dim lessonDate As Date = lesson.Attendance.LessonDate
		Dim columnIndex As Integer = FindColumnForDate(lessonDate, dateRow)

		Dim isFound As Boolean = lesson.Attendance.Status = AttendanceStatus.LoadState.Found

		' columnIndex is -1 when no date column matches, so such lessons leave no mark.
		If columnIndex > 0 Then
			If isFound Then
				appointmentRow(columnIndex) = "OK."
			Else
				' Lessons that are not found are marked only when their status code is below 255,
				' and only these cells keep the lesson in UserData for the editor.
				If lesson.StatusCode(Nothing) < 255 Then
					Dim mark As String = lesson.Mark

					appointmentRow(columnIndex) = mark

					Dim range As CellRange = _
						DetailGrid.GetCellRange(appointmentRow.Index, columnIndex)

					If mark = "X" Then
						range.StyleNew.Font = New Font("Arial Narrow", 11.0F, FontStyle.Bold)
					Else
						range.StyleNew.Font = New Font("Arial Narrow", 11.0F, FontStyle.Bold)
					End If

					range.Style.TextAlign = TextAlignEnum.RightCenter
					range.Style.Margins.Right = 10
					range.UserData = lesson
				End If
			End If
		End If
	End Sub

	Public Function FindColumnForDate(ByVal targetDate As Date, ByVal dateRow As Row) As Integer
		If dateRow Is Nothing Then
			Return -1
		End If

		Dim range As CellRange
		For columnIndex As Integer = 0 To DetailGrid.Cols.Count - 1
			range = DetailGrid.GetCellRange(dateRow.Index, columnIndex)
			' The match uses the whole Date value, time of day included, so a lesson date must
			' carry the same time as the period start. The first matching column wins.
			If TypeOf range.UserData Is Date AndAlso CDate(range.UserData) = targetDate Then
				Return columnIndex
			End If
		Next

		Return -1
	End Function

#End Region

#Region "Events"

	Private Sub OnRemoveClick(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles RemoveCommand.Click
		' Removal needs a current entry, while the edit handler below passes the entry even when
		' it is Nothing.
		If _lessonEntryData IsNot Nothing Then
			ConfirmDelete(_lessonEntryData)
		End If
	End Sub

	Private Sub OnEditClick(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles EditCommand.Click
		EditItem(_lessonEntryData)
	End Sub

	Private Sub OnRefreshClick(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles RefreshCommand.Click
		ToggleApproval()
	End Sub

	Private Sub OnGridCellClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles DetailGrid.CellButtonClick
		' Only cells holding a LessonRecord, the marked attendance cells, open the editor; other
		' button cells do nothing.
		Dim cellData As Object = DetailGrid.GetCellRange(e.Row, e.Col).UserData
		If TypeOf cellData Is LessonRecord Then
			EditItem(CType(cellData, LessonRecord))
		End If
	End Sub

#End Region

End Class
