' Lessons queued by a teacher swap, saved together through their records.
Public Class PendingInserts
    Inherits List(Of LessonRecord)

    Public Sub AddItem(ByVal item As LessonRecord)
        Add(item)
    End Sub

    Public Sub Save(ByVal connection As String)
        For Each item As LessonRecord In Me
            item.Save(connection)
        Next
    End Sub
End Class
