' A list the session's schedule caches hold; it keeps the file it was opened on.
Partial Friend Class AccountKey
    Private ReadOnly _connection As String

    Public Sub New(ByVal connection As String, ByVal limit As Integer)
        _connection = connection
    End Sub
End Class
