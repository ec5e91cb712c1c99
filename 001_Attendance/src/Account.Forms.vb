Partial Public Class Account
    ' The main window's search box: a numeric entry is looked for in the account code.
    Public Function MatchesNumber(ByVal text As String, ByVal ignoreCase As Boolean) As Boolean
        Return Contains(Code, text, ignoreCase)
    End Function
End Class
