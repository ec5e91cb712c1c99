' Stand-in for the program's hidden string table. It decodes nothing and holds no text:
' each id gives an opaque token made from the id, the same token every time.
Public Module StringTable
    Public Function GetString(ByVal id As Integer) As String
        Return "S" & id.ToString
    End Function
End Module
