Imports App

' Invoices, payments and deposit batches, saved to and read back from a school file.
Public Class BillingTests
    Private Shared Function NewFile() As String
        Return "Data Source=" & IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".db")
    End Function

    Private Shared Function MonthlyInvoice() As Invoice
        Dim inv As New Invoice With {.AccountId = 7, .TransactionDate = #3/1/2027#, .Tax1Rate = 0.05D}
        Dim lines As New ChargeLineCollection
        lines.AddItem(New LedgerEntry With {.EntryType = LedgerEntry.ChargeType.Lesson, .Amount = 40D, .Quantity = 2, .IsTax1 = True})
        lines.AddItem(New LedgerEntry With {.EntryType = LedgerEntry.ChargeType.Lesson, .Amount = 30D, .Quantity = 1, .IsTax1 = True})
        For Each l In lines
            l.CopyBillingState(inv)
        Next
        inv.Lines = lines
        Return inv
    End Function

    <Fact>
    Public Sub MonthlyInvoiceWithTwoLessonsAndATaxComputesItsTotal()
        Dim inv = MonthlyInvoice()
        Assert.Equal(110D, inv.GetFees())
        Assert.Equal(5.5D, inv.FirstTotal)
        Assert.Equal(115.5D, inv.Total)
    End Sub

    <Fact>
    Public Sub APaymentRecordedAgainstTheInvoiceLeavesTheRightBalance()
        Dim file = NewFile()
        Dim inv = MonthlyInvoice()
        inv.CommitAll(file)
        Dim payment As New Contact With {.Invoice = inv, .Amount = 100D, .paymentDate = #3/5/2027#, .paymentMethod = DepositMonthScope.Cheque}
        payment.Commit(file)
        Assert.Equal(15.5D, inv.Balance)

        Dim saved = Invoice.LoadForAccount(file, 7).Single()
        Assert.Equal(115.5D, saved.Total)
        Dim statement As New BalanceStatement(file, 1)
        statement.Calculate(saved)
        Assert.Equal(15.5D, saved.Balance)
        Assert.Equal(15.5D, saved.Entries(0).LineBalance + saved.Entries(1).LineBalance)
    End Sub

    <Fact>
    Public Sub ADepositBatchOfTwoChequesTotalsAndIsFinalised()
        Dim file = NewFile()
        Dim batch As New BatchFormSelection With {.Kind = Booking.ReportKind.Deposit, .IssueDate = #3/8/2027#}
        batch.Bookings.AddItem(New Booking With {.Amount = 50D, .CheckNumber = "1001"})
        batch.Bookings.AddItem(New Booking With {.Amount = 70D, .CheckNumber = "1002"})
        Assert.Equal(120D, batch.TotalAmount())

        batch.IsCompleted = True
        batch.VoidCheck(file)
        Dim state As New BatchFormState(file, 0)
        state.Reload()
        Dim done = state.GetItems(True).Single()
        done.LoadDetails(file)
        Assert.Equal(2, done.CountBookings())
        Assert.Equal(120D, done.TotalAmount())
        Assert.Empty(state.GetItems(False))
    End Sub

    <Fact>
    Public Sub ANewPaymentOpensPrefilledWithTheInvoiceBalance()
        Using f As New PaymentForm
            f._customer = New Attendance.Account()
            f._invoice = MonthlyInvoice()
            f._initialAmount = f._invoice.Balance
            f._prefillRequested = True
            f.Show()
            Assert.Equal(115.5D, CDec(f.PaymentAmount.Value))
            Assert.Equal(Global.App.DepositMonthScope.Cash, f._currentPayment.paymentMethod)
            Assert.Same(f._customer, f._currentPayment.customer)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ACardNumberFailingItsCheckDigitIsRefused()
        Assert.True(Contact.IsCreditCardValid("4111 1111 1111 1111"))
        Assert.False(Contact.IsCreditCardValid("4111 1111 1111 1112"))
        Assert.Equal("Visa", Contact.FormatCode("4111111111111111"))
        Assert.Equal("************1111", Contact.GetMaskedCreditCardNumber("4111111111111111"))
    End Sub

    <Fact>
    Public Sub AFamilyOwesItsRegistrationUntilTheInvoiceWithTheFeeIsPaid()
        Dim family As New Attendance.Account()
        Dim inv As New Invoice With {.TransactionDate = #3/1/2027#}
        Dim lines As New ChargeLineCollection
        lines.AddItem(New LedgerEntry With {.EntryType = LedgerEntry.ChargeType.Registration, .Amount = 25D})
        inv.Lines = lines
        family.Invoices = New ColumnLayout From {inv}
        Dim schedule = family.Schedule()
        Assert.True(schedule.IsRegistrationDue())
        Assert.True(family.IsEnrollmentFee(False))
        inv.IsPaid = True
        Assert.False(schedule.IsRegistrationDue())
        Assert.Equal(1, schedule.CountRegistrationsPaid(Nothing, Nothing))
    End Sub
End Class
