Partial Public Class Contact
    Public Shared Function IsValidEmail(ByVal address As String) As Boolean
        Return MailItem.IsValidEmail(address)
    End Function
End Class
