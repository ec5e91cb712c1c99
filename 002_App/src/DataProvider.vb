' The studios (categories) under the schedule windows' name (CategoryList, as AttendanceForm3 and the schedule print hold them).
Friend Class DataProvider
    Inherits CategoryList

    Public Sub New(ByVal connection As String, ByVal limit As Integer)
        MyBase.New(connection, limit)
    End Sub
End Class
