' Reloads the teachers from the file the list was read from.
Partial Public Class TeacherCollection
    Private _connection As String

    Public Sub Refresh()
        If _connection Is Nothing Then Return
        Clear()
        For Each t In Teacher.LoadAll(_connection)
            Add(t)
        Next
    End Sub
End Class
