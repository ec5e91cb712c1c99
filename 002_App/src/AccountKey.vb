' The teachers under the schedule windows' name (TeacherCollection, as AttendanceForm3 and the schedule print hold them).
Partial Friend Class AccountKey
    Inherits TeacherCollection

    Public Sub New(ByVal connection As String, ByVal limit As Integer)
        MyBase.New(connection, limit)
    End Sub
End Class
