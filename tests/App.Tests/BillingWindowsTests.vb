Imports App
Imports Attendance

' The billing windows opened as their openers open them, on a new school file.
Public Class BillingWindowsTests
    Private _errors As New List(Of Exception)

    Private Sub OnThreadException(sender As Object, e As Threading.ThreadExceptionEventArgs)
        _errors.Add(e.Exception)
    End Sub

    Private Shared Function NewFile() As String
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".mdb")
        DatabaseSchema.CreateDatabase(path)
        Assert.Equal("", AppUtilities.ImportFile(path))
        AppContext.Codes = New Dispatcher With {.Id = 1, .IsLoaded = True, .ItemCount = 1, .StartDate = #9/1/2026#, .EndDate = #6/30/2027#}
        Return AppContext.AppDatabase.Connection
    End Function

    Private Sub Run(body As Action)
        AddHandler Application.ThreadException, AddressOf OnThreadException
        Try
            body()
        Finally
            RemoveHandler Application.ThreadException, AddressOf OnThreadException
            AppUtilities.ResetCurrentFile()
        End Try
        Assert.True(_errors.Count = 0, String.Join(vbLf, _errors.Select(Function(e) e.ToString())))
    End Sub

    ' A family's invoice of two lessons (80.00) with a cheque of 50.00 paid against it.
    Private Shared Function BilledFamily(cs As String) As Account
        Dim family As New Account With {.FirstName = "Ann", .LastName = "Lee"}
        Dim inv As New Invoice With {.AccountId = family.Id, .TransactionDate = #3/1/2027#}
        Dim lines As New ChargeLineCollection
        lines.AddItem(New LedgerEntry With {.EntryType = LedgerEntry.ChargeType.Lesson, .Amount = 40D, .Quantity = 2})
        For Each l In lines
            l.CopyBillingState(inv)
        Next
        inv.Lines = lines
        inv.CommitAll(cs)
        Call New Contact With {.Invoice = inv, .customer = family, .Amount = 50D, .paymentDate = #3/5/2027#, .chequeReference = "1001", .paymentMethod = DepositMonthScope.Cheque}.Commit(cs)
        Return family
    End Function

    ' Family > Billing: the account window lists the family's invoice, flagged as owing, and its payment.
    <Fact>
    Public Sub TheFamilysBillingWindowListsItsInvoiceAndPayment()
        Run(Sub()
                Dim family = BilledFamily(NewFile())
                Using f As New BillingForm
                    f.Settings = family
                    f.Show()
                    Application.DoEvents()
                    Dim row = f.EntryGrid.Rows(1)
                    Assert.Equal(2, f.EntryGrid.Rows.Count)
                    Assert.Equal(80D, DirectCast(row.UserData, Invoice).Total)
                    Assert.Equal(True, row("S41150"))
                    Assert.Equal(2, f.DetailGrid.Rows.Count)
                    Assert.Equal("1001", f.DetailGrid(1, "S23522"))
                    Assert.Same(f, BillingForm.Instance)
                    f.Close()
                End Using
            End Sub)
    End Sub
    <Fact>
    Public Sub Probe()
        Run(Sub()
                Dim cs = NewFile()
                Dim family = BilledFamily(cs)
                Dim inv = family.Transactions()(0)
                Using f As New DateRangeForm
                    f.IsReadOnly = False
                    f.Connection = family
                    f.CurrentTransaction = inv
                    f.Show()
                    Application.DoEvents()
                    Console.WriteLine("A rows " & f.ChargeGrid.Rows.Count)
                    f.Close()
                End Using
                Using f As New DateRangeForm
                    f.IsReadOnly = True
                    f.IsAdmin = True
                    f.Connection = family
                    f.Show()
                    Application.DoEvents()
                    Console.WriteLine("B rows " & f.ChargeGrid.Rows.Count)
                    f.Close()
                End Using
            End Sub)
    End Sub
End Class
