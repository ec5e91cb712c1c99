' Shows a month grid in a drop-down so the user can pick a date, then writes that date into the
' owning text box and closes. Each activation takes the start date from the owner (or InitialDate,
' or today), fills the year box and calls setCalendar. setCalendar lays the days out Sunday-first
' in grid rows 2 to 7 and records the cell bounds of the month and the cells for today and the
' selected day. BeforeRowColChange and OwnerDrawCell read those bounds to block and paint cells.
' The month buttons, radio buttons and year box change curMonth or curYear and redraw. The
' isLoaded flag is cleared during every rebuild so that events raised by the code's own changes to
' the grid and controls do nothing.
Partial Public Class CalendarDropDown
    Inherits C1.Win.C1Input.DropDownForm

    ''' <summary>
    ''' The day the user is on, rebuilt from a cell's user data on each grid move and written to the
    ''' owner on click or Escape.
    ''' </summary>
    Friend SelectedDate As Date
    Friend EscapePressed As Boolean = False
    Private curMonth As Integer
    Private curYear As Integer
    ''' <summary>
    ''' Grid cell of SelectedDate within the shown month, or -1 when it falls in another month;
    ''' OwnerDrawCell fills this cell.
    ''' </summary>
    Private curDayColumn As Integer
    Private curDayRow As Integer
    ''' <summary>
    ''' These three mark where the month's day cells start and end, so cells outside that span can
    ''' be refused and painted apart.
    ''' </summary>
    Private firstMonthDayColumn As Integer
    Private lastMonthRow As Integer
    Private lastMonthColumn As Integer
    ''' <summary>
    ''' Cell of today's date, or -1 when the shown month is not the current one; OwnerDrawCell
    ''' outlines it in red.
    ''' </summary>
    Private todayDayColumn As Integer
    Private todayDayRow As Integer
    Private isInitialized As Boolean = False
    Private isLoaded As Boolean = False
    Private radioButtons(11) As RadioButton
    ''' <summary>
    ''' Column the user is limited to, or -1 for no limit, as set through WeekStart.
    ''' </summary>
    Private curFirstDayOfWeek As Integer = -1
    Friend Property WeekStart() As Integer
        Get
            Return curFirstDayOfWeek
        End Get
        Set(ByVal Value As Integer)
            ' The column is shifted one step past the value given, with 7 wrapping to 0: a value
            ' of 0 selects column 1, and 6 selects column 0. The getter returns the column, not
            ' the value that was set.
            curFirstDayOfWeek = Value + 1
            If curFirstDayOfWeek = 7 Then
                curFirstDayOfWeek = 0
            End If
        End Set
    End Property
    ''' <summary>
    ''' The year 1600 is below the 1900 cutoff in CustomCalendar_Activated, so an unset InitialDate
    ''' falls through to today.
    ''' </summary>
    Private dtInitialValue As Date = New Date(1600, 1, 1)
    Friend Property InitialDate() As Date
        Get
            Return dtInitialValue
        End Get
        Set(ByVal Value As Date)
            dtInitialValue = Value
        End Set
    End Property

    Private Sub initializeRadioButtons()
        For Each ctrl As Control In RadioPanel.Controls
            With CType(ctrl, RadioButton)
                ' Every child of RadioPanel is cast to RadioButton, and its Tag (1 to 12) gives
                ' its array slot and, later, the month it selects.
                radioButtons(CInt(.Tag) - 1) = CType(ctrl, RadioButton)
                AddHandler .CheckedChanged, AddressOf RadioButtonCheckedChanged
            End With
        Next
        ' initialize weekdays
        With CalendarGrid
            .Redraw = False
            Dim cg As C1.Win.C1FlexGrid.CellRange = .GetCellRange(0, 0, 0, 6)
            .Rows(0).AllowMerging = True
            .Rows(0).Height = 25
            cg.StyleNew.BackColor = Color.FromKnownColor(KnownColor.ActiveCaption)
            cg.Style.ForeColor = Color.White
            cg.Style.Font = New Font("Calibri", 9, FontStyle.Bold)
            cg.Style.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            ' Weekday entry 6 goes to column 0 and entries 0 to 5 go to columns 1 to 6, following
            ' the Sunday-first column order used by setCalendar.
            For t As Integer = 0 To 5
                .Rows(1).Item(t + 1) = AppContext.WeekDays(t).Substring(0, 3)
            Next t
            .Rows(1).Item(0) = AppContext.WeekDays(6).Substring(0, 3)
            cg = .GetCellRange(1, 0, 1, 6)
            .Rows(1).AllowMerging = False
            cg.StyleNew.ForeColor = Color.DarkBlue
            cg.Style.Font = New Font("Calibri", 7, FontStyle.Regular)
            cg.Style.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            cg.Style.Border.Direction = C1.Win.C1FlexGrid.BorderDirEnum.Horizontal
            .Styles.EmptyArea.BackColor = .BackColor
            .Redraw = False
        End With
        ' Marks setup as done so that later activations do not add handlers or styles a second
        ' time.
        isInitialized = True
    End Sub

    Private Sub setCalendar()
        ' Cleared first because checking a radio button and resetting Row and Col below raise
        ' events that must not rebuild the grid again.
        isLoaded = False
        Dim dayColumn As Integer
        Dim cg As C1.Win.C1FlexGrid.CellRange
        Dim iCol As Integer
        Dim iRow As Integer
        Dim isCurrentMonth As Boolean

        With CalendarGrid
            .Redraw = False
            Dim todayDay As Integer = Today.Day
            todayDayRow = -1
            todayDayColumn = -1
            ' add highlight to the current month
            isCurrentMonth = curYear = Today.Year And curMonth = Today.Month
            If isCurrentMonth Then
                todayDayColumn = CInt(Today.DayOfWeek)
            End If
            For Each rb As RadioButton In radioButtons
                rb.Font = New Font("Calibri", 6.75!, FontStyle.Regular)
            Next
            ' Setting Checked raises RadioButtonCheckedChanged, which exits here because isLoaded
            ' is False.
            radioButtons(curMonth - 1).Checked = True
            radioButtons(curMonth - 1).Font = New Font("Calibri", 6.75!, FontStyle.Bold)
            cg = .GetCellRange(2, 0, 7, 6)
            .Clear(C1.Win.C1FlexGrid.ClearFlags.Content, cg)
            .Clear(C1.Win.C1FlexGrid.ClearFlags.UserData, cg)

            For iCol = 0 To 6
                .Rows(0).Item(iCol) = Format(DateSerial(curYear, curMonth, 1), "MMMM yyyy")
            Next iCol

            ' Gives the column of day 1 with Sunday as 0. For example, a month starting on
            ' Saturday puts day 1 in row 2, column 6.
            dayColumn = DatePart(DateInterval.Weekday, DateSerial(curYear, curMonth, 1), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) - 1

            iRow = 2
            firstMonthDayColumn = dayColumn
            curDayRow = -1
            curDayColumn = -1
            For iDay As Integer = 1 To Date.DaysInMonth(curYear, curMonth)
                ' The test is true only on the first pass where iDay equals today's day and the
                ' shown month is the current one.
                If (todayDayRow > 0 Or todayDayColumn < 0 Or iDay <> todayDay) = False Then
                    todayDayRow = iRow
                End If
                If SelectedDate.Month = curMonth And SelectedDate.Year = curYear And SelectedDate.Day = iDay Then
                    curDayRow = iRow
                    curDayColumn = dayColumn
                End If
                .Rows(iRow).Item(dayColumn) = iDay.ToString()
                ' add user data to the row
                cg = .GetCellRange(iRow, dayColumn)
                ' The day number is kept as user data; RowColChange and Click build the date from
                ' it, and the cleared cells outside the month carry none.
                cg.UserData = iDay
                dayColumn = dayColumn + 1
                If (dayColumn > 6) Then
                    dayColumn = 0
                    iRow = iRow + 1
                End If
            Next iDay
            ' If the last day filled column 6, the loop has already moved to the next row. For
            ' example, a 28-day month starting in column 0 ends at row 5, column 6, leaving iRow
            ' at 6 and dayColumn at 0.
            If dayColumn = 0 Then
                lastMonthRow = iRow - 1
                lastMonthColumn = 6
            Else
                ' Otherwise, a 31-day month starting in column 6 ends with day 31 at row 7, column
                ' 1, so lastMonthRow is 7 and lastMonthColumn is 1.
                lastMonthRow = iRow
                lastMonthColumn = dayColumn - 1
            End If
            ' set margins
            cg = .GetCellRange(2, 0, 7, 6)
            cg.StyleDisplay.Margins.Right = 4
            cg.StyleDisplay.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            ' Clears the grid selection, so no day looks picked until the user moves.
            .Row = -1
            .Col = -1

            .Redraw = True
        End With
        isLoaded = True
    End Sub

    Private Sub TextBoxYear_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxYear.TextChanged
        If Not isLoaded Then
            Exit Sub
        End If
        If TypeOf (TextBoxYear.Value) Is Integer Then
            Dim value As Integer = CInt(TextBoxYear.Value)
            ' Years are accepted only strictly between 1880 and 2100; other values are ignored
            ' until validation.
            If value <= 1880 Or value >= 2100 Then
            Else
                curYear = value
                setCalendar()
            End If
        End If
    End Sub

    Private Sub TextBoxYear_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBoxYear.MouseUp
        If isLoaded Then
            TextBoxYear.SelectAll()
        End If
    End Sub

    Private Sub TextBoxYear_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxYear.Validated
        Dim bError As Boolean = False
        If TypeOf (TextBoxYear.Value) Is Integer Then
            Dim value As Integer = CInt(TextBoxYear.Value)
            If value <= 1880 Or value >= 2100 Then
                bError = True
            End If
        Else
            bError = True
        End If
        If bError Then
            ' An invalid or non-numeric entry is replaced by the year already shown.
            TextBoxYear.Value = curYear
        Else
            curYear = CInt(TextBoxYear.Value)
            setCalendar()
        End If
    End Sub

    Private Sub CalendarGrid_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles CalendarGrid.BeforeRowColChange
        If Not isLoaded Then
            Exit Sub
        End If

        Dim bError As Boolean = False
        ' With WeekStart set, any cell outside that one column is refused.
        If curFirstDayOfWeek >= 0 Then
            If e.NewRange.c1 <> curFirstDayOfWeek Then
                bError = True
            End If
        End If

        Dim row As Integer = e.NewRange.r1
        Dim column As Integer = e.NewRange.c1
        ' Refuses the header rows, the blank cells before day 1 and after the last day, and any
        ' row below the month, so the current cell stays on a real day.
        If (row = 2 And column < firstMonthDayColumn) Or (row = lastMonthRow And column > lastMonthColumn) Or row > lastMonthRow Or row < 2 Then
            bError = True
        End If
        If bError Then
            e.Cancel = True
        Else
            CalendarGrid.Invalidate()
        End If
    End Sub

    Private Sub CalendarGrid_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles CalendarGrid.RowColChange
        If Not isLoaded Then
            Exit Sub
        End If
        Dim selectedCell As C1.Win.C1FlexGrid.CellRange
        Dim i As Integer = CalendarGrid.Row
        Dim j As Integer = CalendarGrid.Col
        selectedCell = CalendarGrid.GetCellRange(i, j)
        ' Updates SelectedDate as the selection moves; Click and Escape then hand this value to
        ' the owner.
        SelectedDate = DateSerial(curYear, curMonth, CInt(selectedCell.UserData))
        curDayRow = i
        curDayColumn = j
    End Sub

    Private Sub CalendarGrid_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalendarGrid.DoubleClick

    End Sub

    Private Sub RadioButtonCheckedChanged(ByVal sender As Object, ByVal e As EventArgs)

        If Not isLoaded Then
            Exit Sub
        End If
        Dim rb As RadioButton = CType(sender, RadioButton)
        curMonth = CInt(rb.Tag)
        setCalendar()
    End Sub

    Private Sub ButtonMonthBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMonthBack.Click
        curMonth = curMonth - 1
        If curMonth < 1 Then
            curMonth = 12
            curYear = curYear - 1
            ' Setting the year box raises TextChanged, which may rebuild the grid before the
            ' setCalendar call below.
            TextBoxYear.Value = curYear
        End If
        setCalendar()
    End Sub

    Private Sub ButtonMonthNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMonthNext.Click
        curMonth = curMonth + 1
        If curMonth > 12 Then
            curMonth = 1
            curYear = curYear + 1
            TextBoxYear.Value = curYear
        End If
        setCalendar()
    End Sub

    Private Sub CustomCalendar_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Only records the key in a flag that other code can read; KeyPress handles the
            ' closing.
            EscapePressed = True
        End If
    End Sub
    Private Sub CustomCalendar_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = Chr(27) Then
            ' On Escape the current SelectedDate is written to the owner before the drop-down
            ' closes.
            CType(OwnerControl, C1.Win.C1Input.C1TextBox).Value = SelectedDate
            CType(OwnerControl, C1.Win.C1Input.C1TextBox).SelectAll()
            CloseDropDown()
        End If
    End Sub

    Private Sub CalendarGrid_OwnerDrawCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles CalendarGrid.OwnerDrawCell
        Dim Handled As Boolean = False
        If e.Row <= 1 Then
            Return
        End If
        ' In the WeekStart column, cells outside the month's days are filled yellow.
        If e.Col = curFirstDayOfWeek And (e.Row = 2 And e.Col < firstMonthDayColumn Or e.Row = lastMonthRow And e.Col > lastMonthColumn Or e.Row > lastMonthRow Or e.Row < 2) Then
            e.Graphics.FillRectangle(Brushes.Yellow, e.Bounds)
            Handled = True
        End If
        ' The selected day gets a filled circle with white text. All other day cells have their
        ' text set to black, so every day cell is owner-drawn.
        If e.Row = curDayRow And e.Col = curDayColumn Then
            e.Graphics.FillEllipse(Brushes.DarkSlateBlue, e.Bounds)
            e.Style.ForeColor = Color.White
            Handled = True
        Else
            e.Style.ForeColor = Color.Black
            Handled = True
        End If
        If e.Col = todayDayColumn And e.Row = todayDayRow Then
            e.Graphics.DrawEllipse(Pens.Red, e.Bounds)
            Handled = True
        End If
        If Handled Then
            ' Only the content is drawn over the shapes, so the number stays visible on top of the
            ' circle.
            e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Content)
            e.Handled = True
        End If
    End Sub

    Private Sub CalendarGrid_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles CalendarGrid.Paint
        Dim g As Graphics = e.Graphics
        ' The line is drawn at fixed pixel positions, whatever the row heights or grid width.
        g.DrawLine(Pens.Black, 4, 42, 163, 42)
    End Sub

    Private Sub CustomCalendar_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Kept False while the year box is set below, so TextChanged does not rebuild the grid
        ' early.
        isLoaded = False
        If Not isInitialized Then
            initializeRadioButtons()
        End If
        ' Start date order: a Date already in the owner, then InitialDate if its year is after
        ' 1900, otherwise today.
        If TypeOf (CType(OwnerControl, C1.Win.C1Input.C1TextBox).Value) Is Date Then
            SelectedDate = CDate(CType(OwnerControl, C1.Win.C1Input.C1TextBox).Value)
        Else
            If dtInitialValue.Year > 1900 Then
                SelectedDate = dtInitialValue
            Else
                SelectedDate = Today
            End If
        End If
        curYear = SelectedDate.Year
        curMonth = SelectedDate.Month
        TextBoxYear.Value = curYear
        setCalendar()
        isLoaded = True
        ' Lets the form see Escape before the focused child control does.
        Me.KeyPreview = True
    End Sub

    Private Sub CustomCalendar_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub CalendarGrid_Click(sender As Object, e As EventArgs) Handles CalendarGrid.Click
        Dim iRow As Integer = CalendarGrid.Row
        Dim iCol As Integer = CalendarGrid.Col
        Dim iDay As Integer
        Dim cg As C1.Win.C1FlexGrid.CellRange
        ' Only clicks on day rows 2 to 7 count; the 1 to 31 check then keeps the drop-down open
        ' for cells that yield no day number.
        If iRow > 1 And iRow <= 7 And iCol >= 0 And iCol < 7 Then
            Try
                cg = CalendarGrid.GetCellRange(iRow, iCol)
                iDay = CommonHelpers.AsInt(cg.UserData)
            Catch ex As Exception
            End Try
            If iDay > 0 And iDay < 32 Then
                CType(OwnerControl, C1.Win.C1Input.C1TextBox).Value = SelectedDate
                CType(OwnerControl, C1.Win.C1Input.C1TextBox).SelectAll()
                CloseDropDown()
            End If
        End If
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
End Class
