' The instruments under the schedule windows' name (ChangeEventArgs, as AttendanceForm3 and the schedule print hold them).
Friend Class BranchKey
    Inherits ChangeEventArgs

    Public Sub New(ByVal connection As String)
        MyBase.New(connection)
    End Sub
End Class
