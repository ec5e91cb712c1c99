' A list of family accounts the billing screens work through, with their invoices and statements.
Public Class BatchFormFilter
    Inherits List(Of Account)

    Private ReadOnly Property Connection As String
        Get
            Return AppContext.AppDatabase.Connection
        End Get
    End Property

    Public Sub AddItem(ByVal account As Account)
        If Not Contains(account) Then Add(account)
    End Sub

    Public Shadows Sub Sort()
        MyBase.Sort(Function(a, b) String.Compare(a.Name, b.Name, StringComparison.CurrentCultureIgnoreCase))
    End Sub

    ' Every family of the open file.
    Public Sub Load()
        Clear()
        For Each f As Account In New AttendanceService(Connection).GetFamilies()
            AddItem(f)
        Next
    End Sub

    Public Sub LoadAccounts()
        For Each a In Me
            a.LoadDetails(Connection)
        Next
    End Sub

    Public Sub LoadBatches()
        For Each a In Me
            a.LoadInvoices(Connection, AppContext.Codes.Id)
            a.Layout = a.Invoices
        Next
    End Sub

    Public Sub LoadBalances()
        For Each a In Me
            a.Statement = New BalanceStatement(Connection, AppContext.Codes.Id, a)
        Next
    End Sub

    Public Sub PrepareColumns()
        LoadAccounts()
        LoadBatches()
    End Sub

    Public Sub PrepareBalances()
        LoadBalances()
    End Sub

    Private Function Where(ByVal keep As Func(Of Account, Boolean)) As BatchFormFilter
        Dim f As New BatchFormFilter
        f.AddRange(Enumerable.Where(Me, keep))
        Return f
    End Function

    ' Families with a student who has lessons on the weekday (1 to 7).
    Public Function FilterByDay(ByVal day As Integer) As BatchFormFilter
        Return Where(Function(a) a.Students.Any(Function(s) s.ScheduleDays IsNot Nothing AndAlso s.ScheduleDays.Contains(CStr(day))))
    End Function

    ' Accounts carry no branch of their own, so every family belongs to the user's branch.
    Public Function FilterByBranch(ByVal branchId As Object) As BatchFormFilter
        Return Where(Function(a) True)
    End Function

    ' Families owing on an invoice.
    Public Function FilterPending() As BatchFormFilter
        MakeSureWereWorkingOn()
        Return Where(Function(a) a.Transactions.Any(Function(i) i.Balance > 0))
    End Function

    Public Sub LoadDay(ByVal day As Integer)
        MakeSureWereWorkingOn()
    End Sub

    ' The families to collect from, with their invoices and statements loaded.
    Public Function GetCollectionList(ByVal day As Integer) As BatchFormFilter
        MakeSureWereWorkingOn()
        For Each a In Me
            If a.Statement Is Nothing Then a.Statement = New BalanceStatement(Connection, AppContext.Codes.Id, a)
        Next
        Return Where(Function(a) a.Transactions.Count > 0)
    End Function

    ' Families invoiced in the month (0 = January).
    Public Function GetBranchForMonthIndex(ByVal monthIndex As Integer) As BatchFormFilter
        MakeSureWereWorkingOn()
        Return Where(Function(a) a.Transactions.Any(Function(i) i.InvoiceDate.Month = monthIndex + 1))
    End Function

    Public Sub MakeSureWereWorkingOn(Optional ByVal monthIndex As Integer = -1)
        For Each a In Me
            If a.Invoices Is Nothing Then a.LoadInvoices(Connection, AppContext.Codes.Id)
            If a.Layout Is Nothing Then a.Layout = a.Invoices
        Next
    End Sub
End Class
