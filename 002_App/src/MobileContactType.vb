' The reports hub's monthly attendance sheets: the data layer's WeeklyAttendanceReport on the day sheets of
' the chosen month (the hub's calendar), one document per person with lessons, and a reminder to each.
Public Class MobileContactType
    Inherits ReportWindow

    Private ReadOnly _report As New WeeklyAttendanceReport

    Public Sub New()
        ReportTitle = _report.ReportData
        Fields = 8
        Parts = RequestPart.Calendar
        Actions = 2 Or 8 Or 32
    End Sub

    Public Overrides Sub BuildGroups()
        _report.AttendanceRecords = AttendanceRecords
        _report(ReportField.Period) = FieldValue(RequestField.Month)
        _report.BuildGroups()
        _report.SourceItems = _report.Items
        _report.LoadWeekSchedule()
        Items = _report.Items
        PrintDocuments = _report.PrintDocuments
    End Sub

    Public Overrides Sub CollectReminders()
        _report.CollectAppointments()
        Reminders = _report.ReportItems
    End Sub
End Class
