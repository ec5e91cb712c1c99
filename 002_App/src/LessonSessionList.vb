Public Class LessonSessionList
    Public Sub AddItem(ByVal a0 As Object)
    End Sub
    Public Property Count As Integer
End Class
