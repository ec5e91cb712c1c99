' The new pay period dialog of the teachers' monthly pay window (AttendanceForm.AddNewPage).
Friend Class NewPageDialog
    Inherits Form

    Public PayPeriods As ReportRange
    Public _payPeriodFrequency As DataExporter.PayPeriodFrequencyEnum
    Public IsNewEntry As Boolean
    Public NewPeriod As DataExporter

    Private ReadOnly _start As New DateTimePicker With {.Dock = DockStyle.Top}
    Private ReadOnly _end As New DateTimePicker With {.Dock = DockStyle.Top}

    Public Sub New()
        Dim ok As New Button With {.Text = "OK", .Dock = DockStyle.Bottom}
        AddHandler ok.Click, AddressOf OnOkClick
        Dim cancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Bottom}
        Controls.AddRange(New Control() {_end, _start, ok, cancel})
        AcceptButton = ok
        CancelButton = cancel
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
    End Sub

    ' The new period starts the day after the last one ends and lasts one period of the frequency.
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        Dim start As Date = Today
        If PayPeriods IsNot Nothing Then
            For Each p As DataExporter In PayPeriods
                If p.EndDate >= start Then start = p.EndDate.AddDays(1)
            Next
        End If
        _start.Value = start
        Select Case _payPeriodFrequency
            Case DataExporter.PayPeriodFrequencyEnum.Weekly : _end.Value = start.AddDays(6)
            Case DataExporter.PayPeriodFrequencyEnum.Biweekly : _end.Value = start.AddDays(13)
            Case DataExporter.PayPeriodFrequencyEnum.SemiMonthly, DataExporter.PayPeriodFrequencyEnum.MonthTo1510to25 : _end.Value = start.AddDays(14)
            Case Else : _end.Value = start.AddMonths(1).AddDays(-1)
        End Select
        MyBase.OnLoad(e)
    End Sub

    ' The period is stored before it is handed back; OK is returned only after a successful save.
    Private Sub OnOkClick(ByVal sender As Object, ByVal e As EventArgs)
        NewPeriod = New DataExporter With {.StartDate = _start.Value.Date, .EndDate = _end.Value.Date}
        NewPeriod.Save(AppContext.AppDatabase.Connection)
        DialogResult = DialogResult.OK
    End Sub
End Class
