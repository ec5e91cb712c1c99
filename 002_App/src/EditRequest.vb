' The e-mail request of a day sheet's lesson: its records and teachers.
Public Class EditRequest
    Inherits ContactReport

    Public Property Context As AttendanceStatus
    Public Property Records As RecordList

    Public Sub LoadData()
        Items = Records
        CollectReminders()
    End Sub
End Class
