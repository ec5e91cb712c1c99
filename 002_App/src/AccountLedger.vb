' A family's invoices judged against the school period.
Public Class AccountLedger
    Private ReadOnly _account As Account

    Friend Sub New(ByVal account As Account)
        _account = account
    End Sub

    Private Shared Function InPeriod(ByVal day As Date) As Boolean
        Return day <> Date.MinValue AndAlso day >= AppContext.Codes.PeriodStart AndAlso day <= AppContext.Codes.PeriodEnd
    End Function

    Public Function CreditReceivedInThisPeriod() As Boolean
        Return _account.Transactions.Any(Function(i) i.IsPaid AndAlso InPeriod(i.PaidDate))
    End Function

    Public Function CreditIncurredInThisPeriod() As Boolean
        Return _account.Transactions.Any(Function(i) Not i.IsCancelled AndAlso InPeriod(i.InvoiceDate))
    End Function

    Public Function PendingQuotes() As Boolean
        Return _account.Transactions.Any(Function(i) Not i.IsPosted AndAlso Not i.IsCancelled)
    End Function
End Class
