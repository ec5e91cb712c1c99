' A family's correspondence entries, as the student database shows them.
Public Class ChapterItems
    Inherits List(Of ChapterItem)

    Public Sub New(ByVal settings As Account, ByVal connection As String)
        AddRange(ChapterItem.LoadFor(connection, settings.Id))
    End Sub

    Public Sub Save(ByVal connection As String)
        For Each item As ChapterItem In Me
            item.Save(connection)
        Next
    End Sub
End Class
