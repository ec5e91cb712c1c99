' A family's invoice: its lines, the payments made on it, its totals and balance.
Partial Public Class Invoice
    Inherits BillingState

    Public Enum CollectionStatus
        Open = 0
        Closed = 1
        Collected = 2
        ToBeCollected = 3
        Overdue = 4
        KHNam = Open
        KHThang = Closed
        KHQuy = Overdue
    End Enum

    Public Enum FilterMode
        All
        Month
        Monthly
        Quarter
        Quarterly
        Year
        Yearly
    End Enum

    Public Status As CollectionStatus
    Public Mode As FilterMode
    Public DocumentType As Integer
    Public PaidDate As Date
    Public EffectiveDate As Date
    Public ExitDate As Date
    Public IsPaid As Boolean
    Public IsPosted As Boolean
    Public IsReturn As Boolean
    Public IsCancelled As Boolean
    Public Stopped As Boolean
    Public Suspended As Boolean
    Public ChangeRegistration As Boolean
    Public ChangePrice As Boolean
    Public StatusOnly As Boolean
    Public NoApproved As Boolean
    Public cActive As Boolean
    Public cCashCustomer As Boolean
    Public cDebitCustomer As Boolean
    Public cCalculateTax As Boolean
    Public PriorYear As Object
    Public StudentList As Object
    Public Settings As Object
    Public Tax1Rate As Decimal
    Public Tax2Rate As Decimal
    Friend Payments As New BalanceStatement
    Private _accountId As Integer
    Private _origin As Invoice

    Public ReadOnly Property Id As Integer
        Get
            If _id = 0 AndAlso _origin IsNot Nothing Then Return _origin.Id
            Return _id
        End Get
    End Property

    Public Property AccountId As Integer
        Get
            If Settings IsNot Nothing Then Return BillingStore.IdOf(Settings)
            Return _accountId
        End Get
        Set(ByVal value As Integer)
            _accountId = value
        End Set
    End Property

    Public Property cAccount As Object
        Get
            Return Settings
        End Get
        Set(ByVal value As Object)
            Settings = value
        End Set
    End Property

    Public Property Details As ChargeLineCollection
        Get
            Return Entries
        End Get
        Set(ByVal value As ChargeLineCollection)
            Entries = value
        End Set
    End Property

    Public ReadOnly Property cLines As ChargeLineCollection
        Get
            Return Entries
        End Get
    End Property

    Public Property NotesInfo As String
        Get
            Return Notes
        End Get
        Set(ByVal value As String)
            Notes = value
        End Set
    End Property

    Public Property caCustomerNotes As String
        Get
            Return Notes
        End Get
        Set(ByVal value As String)
            Notes = value
        End Set
    End Property

    Public Property InvoiceDate As Date
        Get
            Return TransactionDate
        End Get
        Set(ByVal value As Date)
            TransactionDate = value
        End Set
    End Property

    Public ReadOnly Property PostDate As Date
        Get
            Return TransactionDate
        End Get
    End Property

    Public ReadOnly Property Schedule As Date
        Get
            Return StartDate
        End Get
    End Property

    Public Property cReceiptDate As Date
        Get
            Return PaidDate
        End Get
        Set(ByVal value As Date)
            PaidDate = value
        End Set
    End Property

    Public Property cEffectiveDate As Date
        Get
            Return EffectiveDate
        End Get
        Set(ByVal value As Date)
            EffectiveDate = value
        End Set
    End Property

    Public Property cInvoiceType As Integer
        Get
            Return DocumentType
        End Get
        Set(ByVal value As Integer)
            DocumentType = value
        End Set
    End Property

    Private Function LiveLines() As IEnumerable(Of LedgerEntry)
        If Entries Is Nothing Then Return New LedgerEntry() {}
        Return Entries.Where(Function(e) e IsNot Nothing AndAlso Not e.IsDeleted)
    End Function

    Public Function GetFees() As Decimal
        Return LiveLines.Sum(Function(e) If(e.EntryType = LedgerEntry.ChargeType.Note, 0D, e.Fee))
    End Function

    Public ReadOnly Property FirstTotal As Decimal
        Get
            Return LiveLines.Sum(Function(e) e.Tax1)
        End Get
    End Property

    Public ReadOnly Property SecondTotal As Decimal
        Get
            Return LiveLines.Sum(Function(e) e.Discount)
        End Get
    End Property

    Public ReadOnly Property Total As Decimal
        Get
            Return LiveLines.Sum(Function(e) e.Amount)
        End Get
    End Property

    Public ReadOnly Property Amount As Decimal
        Get
            Return Total
        End Get
    End Property

    Public Function GetQuantity() As Integer
        Return LiveLines.Sum(Function(e) CInt(e.Quantity))
    End Function

    Public Function GetCourseName() As String
        Return String.Join(", ", LiveLines.Select(Function(e) If(e.Meeting Is Nothing, e.EntryType.ToString(), CStr(e.Meeting.Name))).Distinct())
    End Function

    ' Payments count while not cancelled; negative ones are refunds.
    Public ReadOnly Property PaidAmount As Decimal
        Get
            Return Payments.Where(Function(p) Not p.IsCancelled AndAlso p.Amount > 0).Sum(Function(p) p.Amount)
        End Get
    End Property

    Public ReadOnly Property RefundAmount As Decimal
        Get
            Return -Payments.Where(Function(p) Not p.IsCancelled AndAlso p.Amount < 0).Sum(Function(p) p.Amount)
        End Get
    End Property

    Public ReadOnly Property ActualFee As Decimal
        Get
            Return PaidAmount - RefundAmount
        End Get
    End Property

    Public ReadOnly Property Balance As Decimal
        Get
            Return Total - PaidAmount + RefundAmount
        End Get
    End Property

    ' The balance left once the statement's payments on this invoice are taken off.
    Public Function OpenBalance(ByVal statement As BalanceStatement) As Decimal
        Dim paid As Decimal = 0
        If statement IsNot Nothing Then
            For Each p As Contact In statement
                If p IsNot Nothing AndAlso Not p.IsCancelled AndAlso p.Invoice IsNot Nothing AndAlso (p.Invoice Is Me OrElse (Id > 0 AndAlso p.Invoice.Id = Id)) Then paid += p.Amount
            Next
        End If
        Return Total - paid
    End Function

    Friend Function BalanceOf(ByVal line As LedgerEntry) As Decimal
        Dim left As Decimal = ActualFee
        For Each e In LiveLines()
            Dim due As Decimal = e.Amount
            Dim covered As Decimal = Math.Max(0D, Math.Min(due, left))
            left -= covered
            If e Is line Then Return due - covered
        Next
        Return line.Amount
    End Function

    Public Function GetStatusCode() As Integer
        If IsCancelled Then Return 2
        If IsReturn Then Return 3
        If IsPaid OrElse (Total > 0 AndAlso Balance <= 0) Then Return 1
        Return 0
    End Function

    Public Function IsOverdue() As Boolean
        Return Not IsCancelled AndAlso Balance > 0 AndAlso EndDate <> Date.MinValue AndAlso EndDate < Today
    End Function

    Public Function IsTimeSpan() As Boolean
        Return StartDate <> Date.MinValue AndAlso EndDate > StartDate
    End Function

    Public Function IsCredit() As Boolean
        Return IsReturn OrElse Total < 0
    End Function

    Public Function IsFlagged() As Boolean
        Return LiveLines.Any(Function(e) e.IsTax1 OrElse e.IsTax2)
    End Function

    Public Overrides Function Clone() As Object
        Dim c = DirectCast(MyBase.Clone(), Invoice)
        c._origin = Me
        Return c
    End Function

    Public Shared Sub CopyValues(ByVal target As Invoice, ByVal source As Invoice)
        If target Is Nothing OrElse source Is Nothing Then Return
        Dim keepId = target._id, keepNew = target._isNew, keepOrigin = target._origin
        Dim keepEntries = target.Entries, keepPayments = target.Payments
        For Each f In GetType(Invoice).GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
            f.SetValue(target, f.GetValue(source))
        Next
        target._id = keepId : target._isNew = keepNew : target._origin = keepOrigin
        target.Entries = keepEntries : target.Payments = keepPayments
    End Sub

    ' Saves the invoice row alone, or removes the invoice with its lines when it is marked deleted.
    Public Sub Commit(ByVal connection As String)
        If _isDeleted Then
            If Id > 0 Then
                BillingStore.Delete(connection, "BillLine", "InvoiceId", Id)
                BillingStore.Delete(connection, "BillInvoice", "Id", Id)
            End If
            Return
        End If
        Saved(BillingStore.Save(connection, "BillInvoice", Id,
            {"AccountId", "Status", "Mode", "DocumentType", "InvoiceDate", "StartDate", "EndDate", "PaidDate", "EffectiveDate", "Notes", "IsPaid", "IsPosted", "IsReturn", "IsCancelled", "Tax1Rate", "Tax2Rate"},
            {AccountId, CInt(Status), CInt(Mode), DocumentType, TransactionDate, StartDate, EndDate, PaidDate, EffectiveDate, Notes, IsPaid, IsPosted, IsReturn, IsCancelled, Tax1Rate, Tax2Rate}))
    End Sub

    Public Sub CommitAll(ByVal connection As String)
        Commit(connection)
        If _isDeleted OrElse Entries Is Nothing Then Return
        For Each e As LedgerEntry In Entries.ToList()
            e.Invoice = Me
            e.Commit(connection, Id)
            If e.IsDeleted Then Entries.Remove(e)
        Next
    End Sub

    Public Overrides Sub Save(ByVal connection As String)
        CommitAll(connection)
    End Sub

    Public Overrides ReadOnly Property HasPayments As Boolean
        Get
            Return Payments.Count > 0
        End Get
    End Property

    Public Overrides Function GetDescription() As String
        Return GetCourseName()
    End Function

    ' The account's invoices with their lines and payments.
    Friend Shared Function LoadForAccount(ByVal connection As String, ByVal accountId As Integer?) As List(Of Invoice)
        Dim list As New List(Of Invoice)
        For Each r In BillingStore.Load(connection, "BillInvoice", If(accountId.HasValue, "AccountId", Nothing), accountId)
            Dim inv As New Invoice With {._id = CInt(r("Id")), ._isNew = False, ._accountId = CInt(If(r("AccountId"), 0))}
            With inv
                .Status = CType(CInt(If(r("Status"), 0)), CollectionStatus)
                .Mode = CType(CInt(If(r("Mode"), 0)), FilterMode)
                .DocumentType = CInt(If(r("DocumentType"), 0))
                .TransactionDate = CDate(If(r("InvoiceDate"), Date.MinValue))
                .StartDate = CDate(If(r("StartDate"), Date.MinValue))
                .EndDate = CDate(If(r("EndDate"), Date.MinValue))
                .PaidDate = CDate(If(r("PaidDate"), Date.MinValue))
                .EffectiveDate = CDate(If(r("EffectiveDate"), Date.MinValue))
                .Notes = CStr(If(r("Notes"), ""))
                .IsPaid = CBool(If(r("IsPaid"), False)) : .IsPosted = CBool(If(r("IsPosted"), False))
                .IsReturn = CBool(If(r("IsReturn"), False)) : .IsCancelled = CBool(If(r("IsCancelled"), False))
                .Tax1Rate = CDec(If(r("Tax1Rate"), 0)) : .Tax2Rate = CDec(If(r("Tax2Rate"), 0))
            End With
            For Each lr In BillingStore.Load(connection, "BillLine", "InvoiceId", inv.Id)
                Dim e = LedgerEntry.FromRow(lr)
                e.Invoice = inv
                inv.Entries.AddItem(e)
            Next
            For Each pr In BillingStore.Load(connection, "BillPayment", "InvoiceId", inv.Id)
                Dim p = Contact.FromRow(pr)
                p.Invoice = inv
                inv.Payments.AddItem(p)
            Next
            list.Add(inv)
        Next
        Return list
    End Function
End Class
