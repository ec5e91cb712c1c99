Partial Public Class PageCache
    Private NotInheritable Class LedgerEntry
        Public Shared Function IsValidRegistration(ByVal s As String) As Boolean
            If s Is Nothing OrElse s.Length < 15 OrElse s.Length > 16 Then Return False
            Return s.All(AddressOf Char.IsDigit)
        End Function

        Public Shared Function IsValidExpiry(ByVal s As String) As Boolean
            If s Is Nothing OrElse s.Length <> 4 OrElse Not s.All(AddressOf Char.IsDigit) Then Return False
            Dim month As Integer = CInt(s.Substring(0, 2))
            Return month >= 1 AndAlso month <= 12
        End Function
    End Class
End Class
