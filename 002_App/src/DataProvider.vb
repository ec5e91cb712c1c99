' A list the session's schedule caches hold; it keeps the file it was opened on.
Friend Class DataProvider
    Inherits CategoryList
    Private ReadOnly _connection As String

    Public Sub New(ByVal connection As String, ByVal limit As Integer)
        MyBase.New(connection, limit)
        _connection = connection
    End Sub
End Class
