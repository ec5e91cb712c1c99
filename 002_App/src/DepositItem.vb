' A deposit batch: the bookings (cheques, debts, interest) deposited together.
Public Class DepositItem
    Inherits BillingRecord(Of DepositItem)

    Public Kind As Booking.ReportKind
    Public Bookings As New BalanceStatement

    Public Property Number As Integer
        Get
            Return _id
        End Get
        Set(ByVal value As Integer)
            _id = value
        End Set
    End Property

    Public Function CountBookings() As Integer
        Return Bookings.Count
    End Function

    Public Function TotalAmount() As Decimal
        Return Bookings.Where(Function(b) b IsNot Nothing AndAlso Not b.IsCancelled).Sum(Function(b) b.Amount)
    End Function
End Class
