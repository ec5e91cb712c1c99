' The correspondence entries of the open file, kept in the session's caches.
Public Class CorrespondenceRecord
    Inherits List(Of Object)

    Private _source As Object

    Public Sub New()
    End Sub

    Public Sub New(ByVal connection As String)
        AddRange(ChapterItem.LoadFor(connection, 0))
    End Sub

    Public Sub BindSource(ByVal source As Object)
        _source = source
    End Sub
End Class
