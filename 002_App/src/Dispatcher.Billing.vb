' The term's id under the name the billing screens use, and the kinds of billing documents.
Partial Friend Class Dispatcher
    Public ReadOnly Property Current As Integer
        Get
            Return Id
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
