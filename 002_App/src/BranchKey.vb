' A list the session's schedule caches hold; it keeps the file it was opened on.
Friend Class BranchKey
    Private ReadOnly _connection As String

    Public Sub New()
    End Sub

    Public Sub New(ByVal connection As String)
        _connection = connection
    End Sub
End Class
