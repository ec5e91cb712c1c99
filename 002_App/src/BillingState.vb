' What every billing document has: its period, issue date, notes and lines.
Public MustInherit Class BillingState
    Inherits BillingRecord(Of Invoice)

    Public Enum BillingMode
        ShowAll = -1
    End Enum

    Public TransactionDate As Date
    Public StartDate As Date
    Public EndDate As Date
    Public Notes As String = ""
    Public Entries As ChargeLineCollection = New ChargeLineCollection

    Public Property Note As String
        Get
            Return Notes
        End Get
        Set(ByVal value As String)
            Notes = value
        End Set
    End Property

    Public Property IssueDate As Date
        Get
            Return TransactionDate
        End Get
        Set(ByVal value As Date)
            TransactionDate = value
        End Set
    End Property

    Public Property Lines As ChargeLineCollection
        Get
            Return Entries
        End Get
        Set(ByVal value As ChargeLineCollection)
            Entries = value
            If value IsNot Nothing AndAlso TypeOf Me Is Invoice Then
                For Each e As LedgerEntry In value
                    e.Invoice = DirectCast(Me, Invoice)
                Next
            End If
        End Set
    End Property

    Public Function GetTitle() As String
        If StartDate = Date.MinValue Then Return TransactionDate.ToShortDateString()
        If EndDate <= StartDate Then Return StartDate.ToShortDateString()
        Return StartDate.ToShortDateString() & " - " & EndDate.ToShortDateString()
    End Function

    Public MustOverride Function GetDescription() As String
    Public MustOverride ReadOnly Property HasPayments As Boolean
    Public MustOverride Sub Save(ByVal connection As String)
End Class
