' The record set made for a connection and term.
Partial Public Class DetailRecordSet
    Public Sub New()
    End Sub

    Public Sub New(ByVal connection As String, ByVal term As Object)
        Prepare(connection, term)
    End Sub
End Class
