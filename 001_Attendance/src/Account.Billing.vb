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
End Class
