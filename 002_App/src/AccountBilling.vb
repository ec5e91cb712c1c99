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

    <Extension()>
    Public Function AccountId(ByVal account As Account) As Integer
        Return account.Id
    End Function

    ' What the family was billed, with or without the taxes.
    <Extension()>
    Public Function GetTotalCost(ByVal account As Account, ByVal withTaxes As Boolean) As Decimal
        Return account.Transactions.Sum(Function(i) If(withTaxes, i.Total, i.GetFees()))
    End Function

    <Extension()>
    Public Function Fees(ByVal account As Account) As Decimal
        Return account.Transactions.Sum(Function(i) i.GetFees())
    End Function

    <Extension()>
    Public Function Discounts(ByVal account As Account) As Decimal
        Return account.Transactions.Sum(Function(i) i.SecondTotal)
    End Function

    ' What is still to be collected.
    <Extension()>
    Public Function Misc(ByVal account As Account) As Decimal
        Return account.Transactions.Sum(Function(i) Math.Max(0D, i.Balance))
    End Function

    <Extension()>
    Public Function cv_Quotes(ByVal account As Account) As Account.StudentList
        Return account.Students
    End Function

    <Extension()>
    Public Function cv_Billings(ByVal account As Account) As ColumnLayout
        Return account.Transactions
    End Function

    <Extension()>
    Public Function cv_PaymentsMade(ByVal account As Account) As List(Of Invoice)
        Return account.Transactions.Where(Function(i) i.IsPaid OrElse i.PaidAmount > 0).ToList()
    End Function

    <Extension()>
    Public Function Ledger(ByVal account As Account) As AccountLedger
        Return New AccountLedger(account)
    End Function

    ' The days of the period from the day on.
    <Extension()>
    Public Function DaysBetweenDates(ByVal account As Account, ByVal day As Date, ByVal periodStart As Date, ByVal periodEnd As Date) As Integer
        Dim first As Date = If(day > periodStart, day, periodStart)
        Return Math.Max(0, CInt((periodEnd.Date - first.Date).TotalDays) + 1)
    End Function

    <Extension()>
    Public Function ctHBookings(ByVal account As Account) As ColumnLayout
        Return DirectCast(account.Invoices, ColumnLayout)
    End Function

    <Extension()>
    Public Sub prFillBookings(ByVal account As Account, ByVal location As Object, ByVal type As Object)
        account.LoadInvoices(AppContext.AppDatabase.Connection, AppContext.Codes.Id)
    End Sub
End Module
