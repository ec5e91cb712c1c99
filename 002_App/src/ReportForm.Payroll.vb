' The pay period lists and grid of the payroll report window (as AttendanceForm's LoadPayMonths/LoadEmployeeGrid).
Partial Public Class ReportForm
    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TargetList.Items.Clear()
        SourceList.Items.Clear()
        If Records Is Nothing Then Return
        For Each yr As Integer In (From p In Records Order By p.SortDate Descending Select p.StartDate.Year).Distinct
            TargetList.Items.Add(yr)
        Next
        If TargetList.Items.Count > 0 Then TargetList.SelectedIndex = 0
    End Sub

    ' The months of the chosen year, shown by name.
    Private Sub c99ef3b32f91faffb328ac8844a6081d1()
        SourceList.Items.Clear()
        If TargetList.SelectedIndex < 0 OrElse Records Is Nothing Then Return
        Dim year As Integer = CInt(TargetList.SelectedItem)
        SourceList.FormatString = "MMMM"
        For Each mth As Integer In (From p In Records Order By p.SortDate Where p.StartDate.Year = year Select p.StartDate.Month).Distinct
            SourceList.Items.Add(DateSerial(year, mth, 1))
        Next
        If SourceList.Items.Count > 0 Then SourceList.SelectedIndex = SourceList.Items.Count - 1
    End Sub

    ' The pay periods starting in the chosen month, one grid row each.
    Private Sub c906740a2dd4f9e67ce21fbbceae01178()
        _isInitializing = False
        GridView.Rows.Count = GridView.Rows.Fixed
        If SourceList.SelectedIndex < 0 OrElse Records Is Nothing Then Return
        Dim month As Date = CDate(SourceList.SelectedItem)
        For Each p As DataExporter In From e In Records Order By e.SortDate Where e.StartDate.Year = month.Year AndAlso e.StartDate.Month = month.Month
            Dim row As C1.Win.C1FlexGrid.Row = GridView.Rows.Add()
            row.UserData = p
            row(1) = p.StartDate.ToShortDateString() & " - " & p.EndDate.ToShortDateString()
        Next
        GridView.Row = -1
        _isInitializing = True
    End Sub

    ' A picked period: the single period, or the range's first then last period.
    Private Sub cb5e58056796d8cd0fb02e0ad3c11e67f(ByVal period As DataExporter)
        If period IsNot Nothing AndAlso SummaryRadio.Checked Then
            If StartDate Is Nothing Then
                StartDate = period
            ElseIf EndDate Is Nothing Then
                EndDate = period
            End If
        End If
        cb7caec9fdbfe343404b29f71ff1da13e()
    End Sub

    Private Sub cb7caec9fdbfe343404b29f71ff1da13e()
        DateLabel.Text = If(Filter Is Nothing, "", Filter.ToString())
        TotalLabel.Text = If(StartDate Is Nothing, "", StartDate.ToString())
        FooterLabel.Text = If(EndDate Is Nothing, "", EndDate.ToString())
    End Sub
End Class
