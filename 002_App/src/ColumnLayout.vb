' A family's invoices (its transactions).
Public Class ColumnLayout
    Inherits List(Of Invoice)

    Public Sub New()
    End Sub

    Public Sub New(ByVal connection As String, ByVal first As Object, Optional ByVal code As Object = Nothing)
        If code Is Nothing Then
            AddRange(Invoice.LoadForAccount(connection, Nothing))
        Else
            AddRange(Invoice.LoadForAccount(connection, BillingStore.IdOf(first)))
            For Each inv In Me
                inv.Settings = first
            Next
        End If
    End Sub

    ' A new invoice for the account, with the lines among the changes.
    Public Shared Function Create(ByVal account As Account, ByVal code As Integer, ByVal document As Object, ByVal user As Object, ByVal changes As Collection) As ColumnLayout
        Dim inv As New Invoice With {.Settings = account, .DocumentType = code, .TransactionDate = Today, .StartDate = Today, .EndDate = Today}
        If changes IsNot Nothing Then
            For Each change In changes
                Dim line As LedgerEntry = TryCast(change, LedgerEntry)
                If line IsNot Nothing Then line.CopyBillingState(inv) : inv.Entries.AddItem(line)
            Next
        End If
        Dim layout As New ColumnLayout
        layout.Add(inv)
        Return layout
    End Function

    Public Sub SetFilter(ByVal mode As Invoice.FilterMode)
        For Each inv In Me
            inv.Mode = mode
        Next
    End Sub

    ' Posts the invoices and saves them.
    Public Sub Export(ByVal connection As String)
        For Each inv In Me
            inv.IsPosted = True
            inv.CommitAll(connection)
        Next
    End Sub

    ' Gives each account of the list its own invoices.
    Public Sub Fill(ByVal accounts As BatchFormFilter)
        For Each a In accounts
            Dim own As New ColumnLayout
            own.AddRange(Me.Where(Function(i) i.AccountId = a.Id))
            For Each inv In own
                inv.Settings = a
            Next
            a.Layout = own
            a.Invoices = own
        Next
    End Sub

    Public Sub Bind(ByVal accounts As BatchFormFilter)
        Fill(accounts)
    End Sub

    Public Sub Attach(ByVal accounts As BatchFormFilter)
        Fill(accounts)
    End Sub

    Public Sub Apply(ByVal statement As BalanceStatement)
        LoadFrom(statement)
    End Sub

    ' Takes the statement's payments as the payments of the matching invoices.
    Public Sub LoadFrom(ByVal statement As BalanceStatement)
        If statement Is Nothing Then Return
        For Each inv In Me
            For Each p As Contact In statement
                If p IsNot Nothing AndAlso p.Invoice Is Nothing AndAlso inv.Id > 0 AndAlso p.InvoiceId = inv.Id AndAlso Not inv.Payments.Any(Function(q) q.Id = p.Id) Then
                    p.Invoice = inv
                    inv.Payments.Add(p)
                End If
            Next
        Next
    End Sub

    Public Sub AddItem(ByVal item As Invoice)
        If Not Contains(item) Then Add(item)
    End Sub

    Public Sub SortItems()
        Sort(Function(a, b) a.TransactionDate.CompareTo(b.TransactionDate))
    End Sub

    Public Function GetBatchTotal() As Decimal
        Return Me.Sum(Function(i) i.Total)
    End Function

    ' What is billed on invoices not yet posted.
    Public Function GetUnposted() As Decimal
        Return Me.Where(Function(i) Not i.IsPosted AndAlso Not i.IsCancelled).Sum(Function(i) i.Total)
    End Function

    Public Sub Save(ByVal connection As String)
        For Each inv In Me
            inv.CommitAll(connection)
        Next
    End Sub
End Class
