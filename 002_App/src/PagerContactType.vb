' The pay period's attendance sheets, one per teacher: the data layer's AttendanceReport3 on the period its
' opener sets (_Parent_Source) or, in the reports hub, the one starting on the chosen day (Record).
Public Class PagerContactType
    Inherits ReportWindow

    Private ReadOnly _report As New AttendanceReport3

    Public Sub New()
        ReportTitle = _report.ReportName
        Fields = 1
        Parts = RequestPart.Record
        Actions = 2 Or 8 Or 32
    End Sub

    Public Overrides Sub Prepare()
        _report.Period = If(_Parent_Source, Record)
        _report.CollectLessons()
        Items = _report.Participants
    End Sub

    Public Overrides Sub CollectPrintDocuments()
        _report.CollectPrintDocuments()
        PrintDocuments = _report.PrintDocuments
    End Sub

    Public Overrides Sub BuildGroups()
        Prepare()
        CollectPrintDocuments()
    End Sub

    Public Overrides Sub CollectReminders()
        _report.BuildAttendanceRecords()
        Reminders = _report.ReportItems
    End Sub
End Class
