' Bookings taken out of a deposit, or an account's open charges, with their total.
Public Class AccountTotalsLoader
    Inherits BalanceStatement

    Public Function GetTotal(ByVal paidOnly As Boolean, ByVal withCancelled As Boolean) As Decimal
        Return Me.Where(Function(c) c IsNot Nothing AndAlso (withCancelled OrElse Not c.IsCancelled) AndAlso (Not paidOnly OrElse c.IsPaid)).Sum(Function(c) c.Amount)
    End Function

    Public Function Clone() As BalanceStatement
        Dim s As New BalanceStatement
        s.AddRange(Me)
        Return s
    End Function

    Public Sub SaveAll(ByVal connection As String)
        For Each c In Me
            If c IsNot Nothing Then c.Commit(connection)
        Next
    End Sub
End Class
