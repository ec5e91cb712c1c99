' The program's session state, shared by its windows.
Friend Class AppContext
    Public Shared ShowWarnings As Boolean
End Class
