' A cheque or deposit batch of the deposit screen: its lines, its bookings and its state.
Public Class BatchFormSelection
    Inherits DepositItem
    Implements IEditable(Of BatchFormSelection)

    Public AccountId As Integer
    Public BatchType As Integer
    Public Status As Contact.DepositMonthScope
    Public Scope As Contact.DepositMonthScope
    Public IssueDate As Date
    Public StartDate As Date
    Public EndDate As Date
    Public Notes As String = ""
    Public IsPrinted As Boolean
    Public IsClosed As Boolean
    Public IsCompleted As Boolean
    Public Lines As New BalanceStatement

    Public ReadOnly Property Id As Integer
        Get
            Return _id
        End Get
    End Property

    Public Property DocumentDate As Date
        Get
            Return If(EndDate = Date.MinValue, IssueDate, EndDate)
        End Get
        Set(ByVal value As Date)
            EndDate = value
        End Set
    End Property

    Public Property Entries As BalanceStatement
        Get
            Return Lines
        End Get
        Set(ByVal value As BalanceStatement)
            Lines = value
        End Set
    End Property

    ' The bookings deposited in this batch.
    Public Sub LoadDetails(ByVal connection As String)
        If _id <= 0 Then Return
        Bookings = New BalanceStatement
        For Each r In BillingStore.Load(connection, "BillPayment", "BatchId", _id)
            Dim b = DirectCast(Contact.FromRow(r, New Booking), Booking)
            b.Deposit = Me
            Bookings.Add(b)
        Next
    End Sub

    ' Writes the batch with its lines and bookings, or removes it and frees them when it is deleted.
    Public Sub VoidCheck(ByVal connection As String)
        If _isDeleted Then
            For Each c In Lines.Concat(Bookings)
                If c.Deposit Is Me Then c.Deposit = Nothing
                If Not c.IsNew Then c.Commit(connection)
            Next
            If _id > 0 Then BillingStore.Delete(connection, "BillBatch", "Id", _id)
            Return
        End If
        Saved(BillingStore.Save(connection, "BillBatch", _id,
            {"BatchType", "Kind", "AccountId", "Status", "Scope", "IssueDate", "StartDate", "EndDate", "Notes", "IsPrinted", "IsClosed", "IsCompleted"},
            {BatchType, CInt(Kind), AccountId, CInt(Status), CInt(Scope), IssueDate, StartDate, EndDate, Notes, IsPrinted, IsClosed, IsCompleted}))
        For Each c In Lines.Concat(Bookings)
            If c Is Nothing Then Continue For
            If c.Deposit Is Nothing AndAlso c.Selection Is Nothing Then c.Selection = Me
            c.Commit(connection)
        Next
    End Sub

    Friend Shared Function FromRow(ByVal r As Dictionary(Of String, Object)) As BatchFormSelection
        Dim b As New BatchFormSelection
        With b
            ._id = CInt(r("Id")) : ._isNew = False
            .BatchType = CInt(If(r("BatchType"), 0)) : .Kind = CType(CInt(If(r("Kind"), 0)), Booking.ReportKind)
            .AccountId = CInt(If(r("AccountId"), 0))
            .Status = CType(CInt(If(r("Status"), 0)), Contact.DepositMonthScope)
            .Scope = CType(CInt(If(r("Scope"), 0)), Contact.DepositMonthScope)
            .IssueDate = CDate(If(r("IssueDate"), Date.MinValue))
            .StartDate = CDate(If(r("StartDate"), Date.MinValue))
            .EndDate = CDate(If(r("EndDate"), Date.MinValue))
            .Notes = CStr(If(r("Notes"), ""))
            .IsPrinted = CBool(If(r("IsPrinted"), False)) : .IsClosed = CBool(If(r("IsClosed"), False)) : .IsCompleted = CBool(If(r("IsCompleted"), False))
        End With
        Return b
    End Function

    Private Function CloneSelection() As Object Implements IEditable(Of BatchFormSelection).Clone
        Return Clone()
    End Function

    Private Sub DeleteSelection() Implements IEditable(Of BatchFormSelection).MarkDeleted, IEditable(Of BatchFormSelection).Delete
        MarkDeleted()
    End Sub

    Private Sub AcceptSelection() Implements IEditable(Of BatchFormSelection).AcceptChanges
        AcceptChanges()
    End Sub

    Private Sub ModifySelection() Implements IEditable(Of BatchFormSelection).MarkModified, IEditable(Of BatchFormSelection).EndEdit, IEditable(Of BatchFormSelection).Update
        MarkModified()
    End Sub

    Private ReadOnly Property SelectionDeleted As Boolean Implements IEditable(Of BatchFormSelection).IsDeleted
        Get
            Return IsDeleted
        End Get
    End Property

    Private ReadOnly Property SelectionNew As Boolean Implements IEditable(Of BatchFormSelection).IsNew
        Get
            Return IsNew
        End Get
    End Property

    Private ReadOnly Property SelectionModified As Boolean Implements IEditable(Of BatchFormSelection).IsModified
        Get
            Return IsModified
        End Get
    End Property

    Private ReadOnly Property SelectionCommitted As Boolean Implements IEditable(Of BatchFormSelection).IsCommitted
        Get
            Return IsCommitted
        End Get
    End Property
End Class
