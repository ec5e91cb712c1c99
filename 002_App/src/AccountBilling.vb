Imports System.Runtime.CompilerServices

' Loads a family account's invoices from the billing store.
Friend Module AccountBilling
    <Extension()>
    Public Sub LoadInvoices(ByVal account As Account, ByVal connection As String, ByVal schoolYear As Object)
        account.Invoices = New ColumnLayout(connection, account, schoolYear)
    End Sub

    <Extension()>
    Public Function Transactions(ByVal account As Account) As ColumnLayout
        If account.Invoices Is Nothing Then account.LoadInvoices(AppContext.AppDatabase.Connection, AppContext.Codes.Id)
        Return DirectCast(account.Invoices, ColumnLayout)
    End Function
End Module
