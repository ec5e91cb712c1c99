' The reports hub's day attendance notice: the data layer's AttendanceReport2, the people with lessons on
' the sheet of the chosen day (the hub's day status), each notified of that day's attendance.
Public Class FaxContactType
    Inherits ReportWindow

    Private ReadOnly _report As New AttendanceReport2

    Public Sub New()
        ReportTitle = _report.PrintTitle
        Fields = 1
        Parts = RequestPart.DayStatus
        Actions = 2 Or 32
    End Sub

    Public Overrides Sub BuildGroups()
        Dim day As AttendanceStatus = TryCast(DayStatus, AttendanceStatus)
        Dim sheets As New DocumentCollection
        If day IsNot Nothing AndAlso day.Sheet IsNot Nothing Then sheets.AddUnique(day.Sheet)
        _report.PersonProvider = sheets.BuildTree()
        _report(ReportField.AttendanceDate) = FieldValue(RequestField.Day)
        _report.BuildEntryList()
        Items = _report.Entries
    End Sub

    Public Overrides Sub CollectReminders()
        _report.QueueNotifications()
        Reminders = _report.Notifications
    End Sub
End Class
