' The reports hub's absentee report: the data layer's AttendanceReport on the sheet of the chosen day (the
' hub's day status), the students marked absent, each with a reminder. Every one listed is absent, so the
' hub hides the lessons' status column.
Public Class LockedState
    Inherits ReportWindow

    Private ReadOnly _report As New AttendanceReport

    Public Sub New()
        ReportTitle = _report.ReportName
        Fields = 1
        Parts = RequestPart.DayStatus
        Actions = 2 Or 32
    End Sub

    Public Overrides Sub BuildGroups()
        Dim day As AttendanceStatus = TryCast(DayStatus, AttendanceStatus)
        _report.Record = If(day Is Nothing, Nothing, day.Sheet)
        _report.LoadPersons()
        Items = _report.Persons
    End Sub

    Public Overrides Sub CollectReminders()
        _report.FilterContacts()
        Reminders = _report.Items
    End Sub
End Class
