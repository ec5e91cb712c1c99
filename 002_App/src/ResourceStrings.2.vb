' The rest of ResourceStrings: the same opaque token as StringTable for the same id.
Partial Module ResourceStrings
    Public Function GetString(ByVal id As Integer) As String
        Return StringTable.GetString(id)
    End Function
End Module
