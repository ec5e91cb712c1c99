' A booked charge, deposit or debt of an account over a period, paid like any other payment.
Public Class Booking
    Inherits Contact

    Public Enum ReportKind
        Billed = 1
        Debt = 2
        Deposit = 3
        Interest = 4
    End Enum

    Public Kind As ReportKind
    Public State As BillingState
    Public Origin As Object
    Public IsOpen As Boolean = True

    Public Property StartDate As Date
        Get
            Return DueDate
        End Get
        Set(ByVal value As Date)
            DueDate = value
        End Set
    End Property

    Public Property EndDate As Date
        Get
            Return EndOn
        End Get
        Set(ByVal value As Date)
            EndOn = value
        End Set
    End Property

    Public Property Code As String
        Get
            Return CodeText
        End Get
        Set(ByVal value As String)
            CodeText = value
        End Set
    End Property

    Protected Overrides ReadOnly Property KindCode As Integer
        Get
            Return CInt(Kind)
        End Get
    End Property

    Protected Overrides ReadOnly Property OpenFlag As Boolean
        Get
            Return IsOpen
        End Get
    End Property

    Protected Overrides Sub ReadExtra(ByVal r As Dictionary(Of String, Object))
        Kind = CType(CInt(If(r("Kind"), 0)), ReportKind)
        IsOpen = CBool(If(r("IsOpen"), False))
    End Sub

    ' Refuses a booking whose period overlaps another booking of the same kind for the account.
    Public Sub ValidateOverlap(ByVal connection As String)
        If EndDate < StartDate Then Throw New ArgumentException("EndDate")
        For Each r In BillingStore.Load(connection, "BillPayment", "AccountId", AccountId)
            If CInt(r("Id")) = Id OrElse CInt(If(r("Kind"), 0)) <> CInt(Kind) OrElse CBool(If(r("IsCancelled"), False)) Then Continue For
            Dim s As Date = CDate(If(r("DueDate"), Date.MinValue)), e As Date = CDate(If(r("EndDate"), Date.MinValue))
            If s <= EndDate AndAlso StartDate <= e Then Throw New InvalidOperationException("Overlap")
        Next
    End Sub

    Public Shared Function KindName(ByVal kind As Byte, ByVal shortName As Boolean) As String
        Dim name As String = CType(kind, ReportKind).ToString()
        Return If(shortName, name.Substring(0, 1), name)
    End Function
End Class
