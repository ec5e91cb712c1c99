' Lets the user browse pay periods on the attendance form: a list of years, then month names for
' the chosen year, then a DataGrid of the periods that start in that year and month. Each DataGrid
' row keeps its DataExporter in UserData. Choosing a row stores that period in _dataBinder, fills
' the summary labels and fills SummaryGrid with one row per teacher, sorted by name. Each
' SummaryGrid row holds either the Teacher or the assignment found for that teacher, and selecting
' a row copies it into _teacherInfo and _currentOrder for UpdateMenuState.
Imports C1.Win.C1FlexGrid

Partial Public Class AttendanceForm
    Inherits Form


    Private Sub OnPeriodSelectionChanged( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) _
    Handles DataGrid.RowColChange
        ' The period comes from the UserData that FillRowFromPeriod stored on the row. A header
        ' row, a row without data or no current row gives Nothing, which turns the period tools
        ' off and leaves SummaryGrid as it was.
        Dim empl As DataExporter = TryCast(GridRowHelpers.GetCurrentRowUserData(DataGrid), DataExporter)
        _dataBinder = empl
        If empl Is Nothing Then
            HelpMenuItem.Enabled = False
            ControlToggler.SetEnabled(HelpMenuItem, False)
            ToolbarPanel.Visible = False
            Exit Sub
        End If
        ' These calls need a non-Nothing period: LoadEmployeeRows reads e.Teachers without
        ' checking for Nothing, so the early exit above is what protects it.
        LoadEmployeeInfo(_dataBinder)
        ShowPeriodSummary(_dataBinder)
        LoadEmployeeRows(_dataBinder)
        SetDetailVisible(False)
        ControlToggler.SetEnabled(HelpMenuItem, True)
        HelpMenuItem.Enabled = ControlToggler.IsEnabled(HelpMenuItem)
    End Sub

#Region " Employee List "

    Private Sub LoadPayPeriods()
        ' Both lists are cleared and the grid is hidden, so no stale month or period stays shown
        ' while the years are rebuilt.
        SelectionListBox.Items.Clear()
        ItemsListBox.Items.Clear()
        DataGrid.Visible = False
        Dim currentYear As Integer = 0
        ' Years come from StartDate, scanned newest SortDate first, so the year of the latest
        ' period is normally first in the list.
        For Each yr As Integer In ( _
                From e As DataExporter In _payPeriodCollection _
                Order By e.SortDate Descending _
                Select e.StartDate.Year).Distinct
            Dim index As Integer = SelectionListBox.Items.Add(yr)
            currentYear = yr
        Next
        If SelectionListBox.Items.Count > 0 Then
            ' The first year is selected so the month list can be loaded without any click from
            ' the user.
            SelectionListBox.SelectedIndex = 0
        End If
    End Sub

    Private Sub LoadPayMonths()
        ItemsListBox.Items.Clear()
        If SelectionListBox.SelectedIndex < 0 Then
            Exit Sub
        End If
        Dim year As Integer = CInt(SelectionListBox.SelectedItem)
        ' A year of zero or less is treated as no selection, and the month list stays empty.
        If year <= 0 Then Exit Sub


        ItemsListBox.Items.Clear()


        Dim currentMonth As Integer = 0
        ' Months are limited to periods starting in the selected year and scanned in ascending
        ' SortDate order, so the latest month is normally last.
        For Each mth As Integer In ( _
                From e As DataExporter In _payPeriodCollection _
                Order By e.SortDate _
                Where e.StartDate.Year = year _
                Select e.StartDate.Month).Distinct
            ' The year 2001 and day 1 only serve to build a valid date, so that ToString("MMMM")
            ' gives the month name in the current culture. For example, mth = 3 gives the name for
            ' March.
            Dim aDatetime As Date = DateSerial(2001, mth, 1)
            ItemsListBox.Items.Add(aDatetime.ToString("MMMM"))
            currentMonth = mth
        Next
        If ItemsListBox.Items.Count > 0 Then
            ' The last, and normally most recent, month is selected by default.
            ItemsListBox.SelectedIndex = ItemsListBox.Items.Count - 1
        End If

    End Sub

    Private Sub LoadEmployeeGrid()
        DataGrid.Redraw = False
        ' _canEdit stays False while rows are rebuilt, and also after either early exit below, so
        ' edits are blocked whenever the grid holds no listed periods.
        _canEdit = False

        ' A count of 1 keeps only the header row and drops every period row from the last load.
        DataGrid.Rows.Count = 1

        If ItemsListBox.SelectedIndex < 0 Then
            DataGrid.Redraw = True
            Exit Sub
        Else
            ' all employees having a pay period in the selected month/year
            If SelectionListBox.SelectedIndex < 0 Then
                DataGrid.Redraw = True
                Exit Sub
            End If
        End If
        Dim selectedYear As Integer = CInt(SelectionListBox.SelectedItem)
        Dim selectedMonth As String = CStr(ItemsListBox.SelectedItem)

        ' The month list holds names, so the name is turned back into a number here. This depends
        ' on DateRangeHelpers.ParseMonthName reading the same culture's "MMMM" names that
        ' LoadPayMonths wrote.
        Dim selectedMonthInt As Integer = DateRangeHelpers.ParseMonthName(selectedMonth)

        Dim ee = From e As DataExporter In _payPeriodCollection _
                Order By e.SortDate _
                Where e.StartDate.Year = selectedYear AndAlso e.StartDate.Month = selectedMonthInt _
                Select e

        For Each empl As DataExporter In ee
            If empl Is Nothing Then Continue For
            Dim row As C1.Win.C1FlexGrid.Row = DataGrid.Rows.Add
            FillRowFromPeriod(row, empl)
        Next
        ' Setting Row to -1 leaves no current row, so no period is picked until the user clicks
        ' one.
        DataGrid.Row = -1
        _canEdit = True
        DataGrid.Redraw = True
        DataGrid.Visible = True
    End Sub 'LoadEmployeeGrid

    Private Sub FillRowFromPeriod(ByVal row As C1.Win.C1FlexGrid.Row, _
            ByVal e As DataExporter)
        ' UserData is what OnPeriodSelectionChanged later reads back as the selected period.
        row.UserData = e
        row("StartDate") = e.StartDate
        row("EndDate") = e.EndDate
        ' The cell gets the row index with "_" appended. For example, row 3 gets "3_".
        row("HiddenId") = row.Index.ToString & "_" ' force a string
    End Sub

    Private Sub UpdateFrequencyLabel()
        Dim s As String = ""
        ' The subtitle follows the configured frequency. A value that none of the cases matches
        ' leaves the label empty.
        _payPeriodFrequency = AppContext.Configuration.Instance.PayPeriodFrequency.Value
        Select Case _payPeriodFrequency
            Case DataExporter.PayPeriodFrequencyEnum.Biweekly
                s = "Showing all the employees having a pay period ending in the selected month and whose frequency is Biweekly"


            Case DataExporter.PayPeriodFrequencyEnum.SemiMonthly
                s = "Showing all the employees having a pay period ending in the selected month and whose frequency is Semi-Monthly"

            Case DataExporter.PayPeriodFrequencyEnum.Monthly
                s = "Showing all the employees having a pay period ending in the selected month and whose frequency is Monthly"

            Case DataExporter.PayPeriodFrequencyEnum.Weekly
                s = "Showing all the employees having a pay period ending in the selected month and whose frequency is Weekly"

        End Select
        SubtitleLabel.Text = s
    End Sub

#End Region

    Private Sub OnReloadClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles SummaryGrid.DoubleClick
        PopulatePayPeriodDetails()
    End Sub

    Private Sub OnEmployeeSelected(ByVal sender As Object, ByVal e As System.EventArgs) Handles SummaryGrid.RowColChange
        Dim userData As Object = GridRowHelpers.GetCurrentRowUserData(SummaryGrid)
        ' A row holds a Teacher when no assignment was found for that teacher. Otherwise it holds
        ' the object that FindByTeacherId returned, and that object's Teacher fills _teacherInfo.
        If TypeOf userData Is Teacher Then
            _teacherInfo = CType(userData, Teacher)
            _currentOrder = Nothing
        ElseIf TypeOf userData Is PageDocument Then
            _currentOrder = CType(userData, PageDocument)
            _teacherInfo = _currentOrder.Teacher
        Else
            _teacherInfo = Nothing
            _currentOrder = Nothing
        End If
        UpdateMenuState()
    End Sub

    Private Sub OnDetailsRequested(ByVal sender As Object, ByVal e As System.EventArgs) Handles DetailButton.Click, DetailsMenuItem.Click
        ShowDetails()
    End Sub

    Private Sub OnRefreshClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefreshButton.Click, RefreshMenuItem.Click
        PopulatePayPeriodDetails()
    End Sub

    Private Sub OnSummaryRefresh()
        ShowPeriodSummary(_dataBinder)
    End Sub

#Region " Employee Info  "

    Private Sub ShowPeriodSummary(ByVal employee As DataExporter)
        ' Nothing leaves the toolbar and labels exactly as they were.
        If employee Is Nothing Then Exit Sub

        ToolbarPanel.Visible = True
        HintLabel.Text = employee.StartDate.ToString("")
        NoteLabel.Text = employee.EndDate.ToString("")
        SearchLabel.Text = employee.TotalHours.ToString("")

        ' A verified period shows a lime banner and an unverified one shows a gold banner.
        If employee.IsVerified Then
            HeaderLabel.BackColor = Color.Lime
            HeaderLabel.Text = "Employee is verified for this period"
        Else
            HeaderLabel.BackColor = Color.FromName("Gold")
            HeaderLabel.Text = "Employee is not verified for this period"
        End If

    End Sub


#End Region

    Private Sub LoadEmployeeRows(ByVal e As DataExporter)

        ' With no teachers, only the header row is left.
        If e.Teachers Is Nothing Then
            SummaryGrid.Rows.Count = 1
        Else
            ' Rows are sorted by last name, then first name, and the header row is kept before
            ' they are added again.
            Dim q = From x In e.Teachers _
            Order By x.LastName, x.FirstName

            Dim g As C1.Win.C1FlexGrid.C1FlexGrid = SummaryGrid
            g.Redraw = False
            g.Rows.Count = 1
            For Each x In q
                Dim r As C1.Win.C1FlexGrid.Row = _
                    g.Rows.Add

                FillAssignmentRow(r, x, e)
            Next
            g.Redraw = True
        End If


    End Sub

    ''' <summary>
    ''' Rows are matched by object identity, so only rows that already hold this exact record are
    ''' refreshed, using its own Teacher and Period.
    ''' </summary>
    Private Sub ApplyAssignmentToRows(ByVal record As PageDocument)
        If record Is Nothing Then Exit Sub
        For Each r As C1.Win.C1FlexGrid.Row In SummaryGrid.Rows
            If r.UserData Is record Then
                FillAssignmentRow(r, record.Teacher, record.Period)
            End If
        Next
    End Sub

    Private Sub FillAssignmentRow(ByVal r As C1.Win.C1FlexGrid.Row, ByVal p As Teacher, ByVal ltTimeSheet As DataExporter)
        ' The teacher goes into UserData first. It is replaced below only when an assignment is
        ' found, which is how OnEmployeeSelected tells the two cases apart.
        r("date") = p
        r.UserData = p
        Dim ls As Integer
        If ltTimeSheet Is Nothing OrElse ltTimeSheet.Assignments Is Nothing Then
            ls = 0
        Else
            ls = 1
        End If
        ' ls is 0 or 1, and the If treats any non-zero value as True. When ls is 0, the other
        ' cells keep whatever they already held.
        If ls Then
            Dim firstOT = ltTimeSheet.Assignments.FindByTeacherId(p.Id)
            If Not firstOT Is Nothing Then
                r.UserData = firstOT
                r("Details") = "Yes"
                Dim rngX As C1.Win.C1FlexGrid.CellRange = SummaryGrid.GetCellRange(r.Index, SummaryGrid.Cols("Details").Index)
                ' StyleNew gives this cell its own style, so the colour set next changes only this
                ' cell and not the column's shared style.
                rngX.StyleNew.Font = New Font("Arial", 10, FontStyle.Bold)
                rngX.Style.ForeColor = Color.Green
                Dim hours As Decimal = firstOT.TotalHours
                ' A total of Decimal.MinusOne marks an assignment with no hours entered, so the
                ' hour and comment cells are shown blank instead of -1.
                If hours <> Decimal.MinusOne Then
                    r("Total Hours") = hours

                    r("Sat Hours") = firstOT.SaturdayHours
                    r("Sun Hours") = firstOT.SundayHours
                    r("Comment") = firstOT.Comment
                Else
                    r("Total Hours") = ""
                    r("Sat Hours") = Nothing
                    r("Sun Hours") = Nothing
                    r("Comment") = ""

                End If
                If firstOT.IsFinalized Then
                    r("Finalized") = "Yes"
                    rngX = SummaryGrid.GetCellRange(r.Index, SummaryGrid.Cols("Finalized").Index)
                    rngX.StyleNew.Font = New Font("Arial", 10, FontStyle.Bold)
                    rngX.Style.ForeColor = Color.Green

                Else
                    r("Finalized") = "No"
                    rngX = SummaryGrid.GetCellRange(r.Index, SummaryGrid.Cols("Finalized").Index)
                    rngX.StyleNew.Font = New Font("Arial", 10, FontStyle.Bold)
                    rngX.Style.ForeColor = Color.Red
                End If
                Dim tsStatus As AttendanceStatus = firstOT.GetStatus()
                ' An assignment with no status is shown as "Open".
                If tsStatus Is Nothing Then
                    r("tsStatus") = "Open"
                Else
                    r("tsStatus") = tsStatus.Name
                End If

            Else
                ' A teacher with no assignment in this period gets "No" in red, and the row's
                ' UserData stays the Teacher.
                r("Details") = "No"
                Dim rngX As C1.Win.C1FlexGrid.CellRange = SummaryGrid.GetCellRange(r.Index, SummaryGrid.Cols("Details").Index)
                rngX.StyleNew.Font = New Font("Arial", 10, FontStyle.Bold)
                rngX.Style.ForeColor = Color.Red
            End If
        End If

    End Sub
End Class
