' The family account's billing side: the card kept on file and the invoice list, statement and
' bookings the App's billing screens attach to it.
Partial Public Class Account
    Public creditCardName As String = ""
    Public creditCardNumber As String = ""
    Public expiry As String = ""
    Public Layout As Object
    Public Statement As Object
    Public Bookings As Object
    Public Invoices As Object
    Public ReadOnly Permissions As New BillingGrants

    ' The billing codes granted on the account, such as the highlighting of arrears.
    Public Class BillingGrants
        Inherits List(Of Integer)

        Public Function IsGranted(ByVal code As Integer) As Boolean
            Return Contains(code)
        End Function
    End Class
End Class
