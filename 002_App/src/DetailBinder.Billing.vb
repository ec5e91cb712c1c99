' The binder made for a connection and term.
Partial Public Class DetailBinder
    Public Sub New()
    End Sub

    Public Sub New(ByVal connection As String, ByVal term As Object)
        Setup(connection, term)
    End Sub
End Class
