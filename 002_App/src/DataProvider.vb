' A list the session's schedule caches hold; it keeps the file it was opened on.
Friend Class DataProvider
    Private ReadOnly _connection As String

    Public Sub New(ByVal connection As String, ByVal limit As Integer)
        _connection = connection
    End Sub
End Class
