' The term's id under the name the billing screens use, and the kinds of billing documents.
Partial Friend Class Dispatcher
    Public ReadOnly Property Current As Integer
        Get
            Return Id
        End Get
    End Property

    ' The months the term bills: from its first month to its last.
    Public ReadOnly Property FirstBillingMonth As Date
        Get
            Return New Date(StartDate.Year, StartDate.Month, 1)
        End Get
    End Property

    Public ReadOnly Property LastBillingMonth As Date
        Get
            Return New Date(EndDate.Year, EndDate.Month, 1)
        End Get
    End Property

    Public ReadOnly Property CurrentPeriod As Date
        Get
            Dim m As New Date(Today.Year, Today.Month, 1)
            If m < FirstBillingMonth Then Return FirstBillingMonth
            If m > LastBillingMonth Then Return LastBillingMonth
            Return m
        End Get
    End Property

    Public ReadOnly Property DefaultType As Integer
        Get
            Return 1
        End Get
    End Property

    Public ReadOnly Property DefaultCode As Integer
        Get
            Return 1
        End Get
    End Property

    Public ReadOnly Property DepositBatchType As Integer
        Get
            Return 2
        End Get
    End Property

    Public ReadOnly Property ExportCode As Integer
        Get
            Return 3
        End Get
    End Property

    Public ReadOnly Property StudentRentals As Integer
        Get
            Return 4
        End Get
    End Property

    Public ReadOnly Property HighlightArrears As Integer
        Get
            Return 6
        End Get
    End Property

    Public ReadOnly Property GridEntry As Integer
        Get
            Return 5
        End Get
    End Property
End Class
