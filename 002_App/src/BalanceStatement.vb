' A list of payments, charges and deposit lines: an account's statement or a batch's lines.
Public Class BalanceStatement
    Inherits List(Of Contact)

    Private _connection As String
    Private _from As Date = Date.MinValue
    Private _to As Date = Date.MaxValue

    Public Sub New()
    End Sub

    ' (connection, code) loads nothing yet; with an account, that account's payments;
    ' with True, every payment; with two dates, the payments made between them.
    Public Sub New(ByVal connection As String, ByVal first As Object, Optional ByVal second As Object = Nothing)
        _connection = connection
        If TypeOf first Is Date AndAlso TypeOf second Is Date Then
            _from = CDate(first) : _to = CDate(second)
            Retrieve(Nothing)
        ElseIf TypeOf second Is Boolean Then
            If CBool(second) Then Retrieve(Nothing)
        ElseIf second IsNot Nothing Then
            For Each r In BillingStore.Load(connection, "BillPayment", "AccountId", BillingStore.IdOf(second))
                Dim p = Contact.FromRow(r)
                p.Account = second
                Add(p)
            Next
        End If
    End Sub

    Public Sub AddItem(ByVal item As Contact)
        Add(item)
    End Sub

    Public Sub Append(ByVal item As Contact)
        If Not Contains(item) Then Add(item)
    End Sub

    Private Function Filtered(ByVal keep As Func(Of Contact, Boolean)) As BalanceStatement
        Dim s As New BalanceStatement With {._connection = _connection}
        s.AddRange(Me.Where(Function(c) c IsNot Nothing AndAlso keep(c)))
        Return s
    End Function

    Public Function ForKind(ByVal kind As Contact.DepositMonthScope) As BalanceStatement
        If kind = Contact.DepositMonthScope.None OrElse kind = Contact.DepositMonthScope.All Then Return Filtered(Function(c) True)
        Return Filtered(Function(c) c.Status = kind OrElse c.Scope = kind)
    End Function

    Public Function AsOf(ByVal day As Date) As BalanceStatement
        Return Filtered(Function(c) c.PaidOn <= day)
    End Function

    Public Function ForAccount(ByVal account As Object) As BalanceStatement
        Dim id As Integer = BillingStore.IdOf(account)
        Return Filtered(Function(c) c.Account Is account OrElse (id <> 0 AndAlso (c.AccountId = id OrElse c.PayerId = id)))
    End Function

    ' The payments and charges recorded on an invoice; they become its payments.
    Public Function Calculate(ByVal invoice As Invoice) As BalanceStatement
        Dim s As New BalanceStatement With {._connection = _connection}
        If invoice Is Nothing Then Return s
        If invoice.Id > 0 AndAlso _connection IsNot Nothing Then
            For Each r In BillingStore.Load(_connection, "BillPayment", "InvoiceId", invoice.Id)
                If invoice.Payments.Any(Function(q) q.Id = CInt(r("Id"))) Then Continue For
                Dim p = Contact.FromRow(r)
                p.Invoice = invoice
                invoice.Payments.Add(p)
            Next
        End If
        s.AddRange(invoice.Payments)
        Return s
    End Function

    ' The payments of the file (of its period when it has one), each given its account from the list.
    Public Sub Retrieve(ByVal accounts As BatchFormFilter)
        Clear()
        For Each r In BillingStore.Load(_connection, "BillPayment", Nothing, Nothing)
            Dim p = Contact.FromRow(r)
            If p.PaidOn < _from OrElse p.PaidOn > _to Then Continue For
            If accounts IsNot Nothing Then p.Account = accounts.FirstOrDefault(Function(a) a.Id = p.AccountId OrElse a.Id = p.PayerId)
            Add(p)
        Next
    End Sub

    Public Sub SetChart(ByVal chart As BatchFormFilter)
        FillAccounts(chart)
    End Sub

    Public Sub SetColumns(ByVal columns As ColumnLayout)
        FillLayout(columns)
    End Sub

    ' Every payment of the file; each account of the list gets its own statement.
    Public Sub FillAccounts(ByVal accounts As BatchFormFilter)
        Retrieve(accounts)
        If accounts Is Nothing Then Return
        For Each a In accounts
            a.Statement = ForAccount(a)
        Next
    End Sub

    ' Ties the payments to the invoices of the layout they were made on.
    Public Sub FillLayout(ByVal layout As ColumnLayout)
        If layout IsNot Nothing Then layout.LoadFrom(Me)
    End Sub
End Class
