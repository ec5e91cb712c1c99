' The instruments the schedule windows attach to their teachers (the lesson dialogs list a teacher's instruments).
Partial Public Class TeacherCollection
    Public Sub Attach(ByVal instruments As Object)
        SetPageSource(instruments)
    End Sub
End Class
