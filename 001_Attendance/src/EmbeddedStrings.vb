' Stand-in for the data layer's hidden string table. It decodes nothing and holds no text:
' each id gives an opaque token made from the id, the same token every time.
Friend Module EmbeddedStrings
    Public Function ReadString(ByVal id As Integer) As String
        Return "E" & id.ToString
    End Function
End Module
