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

    Private _boxes As New List(Of String)

    Private Sub Run(body As Action)
        AddHandler Application.ThreadException, AddressOf OnThreadException
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        If f.Modal Then _boxes.Add(f.Text) : Console.WriteLine("box " & String.Join("|", Environment.StackTrace.Split(CChar(vbLf)).Where(Function(l) l.Contains(" App.") AndAlso Not l.Contains("Tests")))) : f.Close()
                                    Next
                                End Sub
        closer.Start()
        Try
            body()
        Finally
            closer.Dispose()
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
    Private Sub Try1(name As String, body As Action)
        Try
            body()
        Catch ex As Exception
            _errors.Add(New Exception(name, ex))
        End Try
        Dim n = _errors.Count
        Console.WriteLine(name & " errors so far " & n)
    End Sub

    <Fact>
    Public Sub Probe()
        Run(Sub()
                Dim cs = NewFile()
                Dim family = BilledFamily(cs)
                Dim inv = family.Transactions()(0)
                Using editor As New DateRangeForm
                    editor.IsReadOnly = False
                    editor.Connection = family
                    editor.CurrentTransaction = inv
                    editor.Show()
                    Application.DoEvents()
                    Try1("pay", Sub()
                                    Using f As New PaymentForm With {._customer = family, ._currentPayment = inv.Payments(0), ._prefillRequested = False, ._invoice = inv}
                                        f.Owner = editor
                                        f.Show() : Application.DoEvents() : f.Close()
                                    End Using
                                End Sub)
                    Try1("prepaid new", Sub()
                                            Using f As New PrepaidBillingForm With {._promptOnSave = False, ._selectedStudent = family, ._isBillingMode = True, ._billingSaver = editor}
                                                f.Show() : Application.DoEvents()
                                                Try1("lessonpay", Sub()
                                                                      Using g As New LessonPaymentForm
                                                                          g.Show() : Application.DoEvents() : g.Close()
                                                                      End Using
                                                                  End Sub)
                                                f.Close()
                                            End Using
                                        End Sub)
                    Try1("prepaid edit", Sub()
                                             Using f As New PrepaidBillingForm With {._selectedStudent = family, ._isBillingMode = False, ._billingSaver = editor, ._billingResult = inv.Entries(0)}
                                                 f.Show() : Application.DoEvents() : f.Close()
                                             End Using
                                         End Sub)
                    Try1("lesson new", Sub()
                                           Using f As New LessonForm With {._contactInfo = family, ._isUpdate = True, ._lessonStore = editor}
                                               f.Show() : Application.DoEvents() : f.Close()
                                           End Using
                                       End Sub)
                    Try1("lesson edit", Sub()
                                            Using f As New LessonForm With {._contactInfo = family, ._isUpdate = False, ._lessonEntry = inv.Entries(0), ._lessonStore = editor}
                                                f.Show() : Application.DoEvents() : f.Close()
                                            End Using
                                        End Sub)
                    editor.Close()
                End Using
                Dim tom As New Student With {.FirstName = "Tom", .LastName = "Lee"}
                Dim lesson As New BookCopy With {.Student = tom}
                lesson.Price = 30D
                lesson.StartDate = #9/1/2026#
                tom.Assignments = New StudentLessons From {lesson}
                family.Students.Add(tom)
                Try1("fees", Sub()
                                 Using f As New FeeSummaryForm With {._student = family, ._depositMode = False}
                                     f.Show() : Application.DoEvents() : f.Close()
                                 End Using
                             End Sub)
            End Sub)
    End Sub
End Class
