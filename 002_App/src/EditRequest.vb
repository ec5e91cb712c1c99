' The e-mail request of a day sheet's lesson: its records and teachers.
Public Class EditRequest
    Inherits ContactReport

    Public Property Context As AttendanceStatus
    Public Property Records As RecordList

    Public Sub LoadData()
        Items = Records
    End Sub
End Class
