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

    Private _onModal As Action(Of Form) = Sub(f)
                                           End Sub

    Private Sub Run(body As Action)
        AddHandler Application.ThreadException, AddressOf OnThreadException
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        If f.Modal Then _onModal(f) : f.Close()
                                    Next
                                End Sub
        closer.Start()
        Try
            body()
        Finally
            closer.Dispose()
            RemoveHandler Application.ThreadException, AddressOf OnThreadException
            AppContext.Codes = Nothing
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
    ' Family > Billing while a user is remembered: the name box is locked with the edit commands; otherwise it is editable.
    <Fact>
    Public Sub TheBillingWindowLocksTheNameBoxWhileAUserIsRemembered()
        Dim remembered = AppContext.RememberUser
        Run(Sub()
                Dim family = BilledFamily(NewFile())
                Try
                    Using f As New BillingForm With {.Settings = family}
                        AppContext.RememberUser = True
                        f.Show()
                        Application.DoEvents()
                        Assert.True(f.NameTextBox.ReadOnly)
                        Assert.False(f.AddButton2.Enabled)
                        AppContext.RememberUser = False
                        f.RefreshPermissions()
                        Assert.False(f.NameTextBox.ReadOnly)
                        f.Close()
                    End Using
                Finally
                    AppContext.RememberUser = remembered
                End Try
            End Sub)
    End Sub
    ' The family's one student, with a fall lesson of 30.00 running since September.
    Private Shared Function AddStudent(family As Account) As Student
        Dim tom As New Student With {.FirstName = "Tom", .LastName = "Lee"}
        Dim lesson As New AttendanceMark With {.Student = tom, .Kind = ItemKind.Fall}
        lesson.Price = 30D
        lesson.StartDate = #9/1/2026#
        tom.Assignments = New StudentLessons From {lesson}
        family.Students.Add(tom)
        Return tom
    End Function

    ' Billing > Edit transaction: the editor shows the invoice's line (two lessons at 40.00 come to 80.00)
    ' and the cheque paid on it; the payment it proposes is the balance the family's billing window shows.
    <Fact>
    Public Sub TheTransactionEditorProposesTheBalanceTheBillingWindowShows()
        Run(Sub()
                Dim family = BilledFamily(NewFile())
                Dim proposed As Decimal = 0
                _onModal = Sub(m) proposed = CDec(DirectCast(m, PaymentForm).PaymentAmount.Value)
                Using f As New DateRangeForm With {.IsReadOnly = False, .Connection = family, .CurrentTransaction = family.Transactions()(0)}
                    f.Show()
                    Application.DoEvents()
                    Assert.Equal(2, f.DetailGrid.Rows.Count)
                    Assert.Equal(2, CInt(f.DetailGrid(1, "S23415")))
                    Assert.Equal(40D, CDec(f.DetailGrid(1, "S23432")))
                    Assert.Equal(80D, CDec(f.DetailGrid(1, "S23454")))
                    Assert.Equal(2, f.ChargeGrid.Rows.Count)
                    Assert.Equal(50D, CDec(f.ChargeGrid(1, "S23473")))
                    GetType(DateRangeForm).GetMethod("AddSchedule", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, Nothing)
                    f.Close()
                End Using
                Using f As New BillingForm With {.Settings = family}
                    f.Show()
                    Application.DoEvents()
                    Assert.Equal(30D, DirectCast(f.EntryGrid.Rows(1).UserData, Invoice).Balance)
                    Assert.Equal(30D, proposed)
                    f.Close()
                End Using
            End Sub)
    End Sub

    ' Transaction > Exit: an editor in which nothing was changed closes at once.
    <Fact>
    Public Sub TheTransactionEditorClosesOnExitWhenNothingChanged()
        Run(Sub()
                Dim family = BilledFamily(NewFile())
                Using f As New DateRangeForm With {.IsReadOnly = False, .Connection = family, .CurrentTransaction = family.Transactions()(0)}
                    f.Show()
                    Application.DoEvents()
                    f.RunButton.PerformClick()
                    Assert.True(f.IsDisposed)
                End Using
            End Sub)
    End Sub

    ' Billing > New transaction: a new open invoice for the family; a line added for its one student
    ' is taxed as the file's tax settings say (first tax on and on by default, second off).
    <Fact>
    Public Sub ALineAddedToANewTransactionTakesTheDefaultTaxes()
        Run(Sub()
                NewFile()
                Dim family As New Account With {.FirstName = "Ann", .LastName = "Lee"}
                Dim tom = AddStudent(family)
                Dim tax = AppContext.Configuration.Settings
                tax.Primary.Visible.Value = True
                tax.Primary.Hidden.Value = True
                tax.Secondary.Visible.Value = True
                Using f As New DateRangeForm With {.IsReadOnly = True, .IsAdmin = True, .Connection = family}
                    f.Show()
                    Application.DoEvents()
                    Assert.Same(family, f.CurrentTransaction.Settings)
                    Assert.Equal(Invoice.CollectionStatus.Open, f.CurrentTransaction.Status)
                    Assert.Same(tom, f.AccountGrid.Rows(1).UserData)
                    GetType(DateRangeForm).GetMethod("AddEntry", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, Nothing)
                    Dim line As LedgerEntry = f.DetailGrid.Rows(1).UserData
                    Assert.Same(tom, line.Student)
                    Assert.True(line.PrimaryFlag)
                    Assert.False(line.SecondaryFlag)
                    f.Close()
                End Using
            End Sub)
    End Sub

    ' Transaction > Edit payment: the cheque opens with its amount, date and number; a new amount is saved to it.
    <Fact>
    Public Sub AChequeIsEditedAndItsNewAmountSaved()
        Run(Sub()
                Dim family = BilledFamily(NewFile())
                Dim inv = family.Transactions()(0)
                Dim saved = New BalanceStatement(AppContext.AppDatabase.Current, AppContext.Codes.Id, family).Single()
                Using f As New PaymentForm With {._customer = family, ._currentPayment = saved, ._prefillRequested = False, ._invoice = inv}
                    f.Show()
                    Application.DoEvents()
                    Assert.Equal(50D, CDec(f.PaymentAmount.Value))
                    Assert.Equal(#3/5/2027#, CDate(f.PaymentDate.Value))
                    Assert.True(f.ChequeRadio.Checked)
                    Assert.Equal("1001", f.ChequeReference.Text)
                    f.PaymentAmount.Value = 60D
                    f.SavePaymentButton.PerformClick()
                    Assert.Equal(DialogResult.OK, f.DialogResult)
                    Assert.Equal(60D, saved.Amount)
                    Assert.Same(inv, saved.Invoice)
                End Using
            End Sub)
    End Sub

    ' Transaction > Add lesson: the family's one student is chosen, priced at its lesson rate, and the months of the term are offered; Save adds the line.
    <Fact>
    Public Sub TheAddLessonWindowOffersTheStudentAtItsRateAndTheTermsMonths()
        Run(Sub()
                Dim family = BilledFamily(NewFile())
                Dim tom = AddStudent(family)
                Using editor As New DateRangeForm With {.IsReadOnly = False, .Connection = family, .CurrentTransaction = family.Transactions()(0)}
                    editor.Show()
                    Using f As New LessonForm With {._contactInfo = family, ._isUpdate = True, ._lessonStore = editor}
                        f.Show()
                        Application.DoEvents()
                        Assert.Equal("Lee", f.StudentListGrid(1, "Surname"))
                        Assert.Equal("Tom", f.StudentListGrid(1, "First Name"))
                        Assert.Equal(30D, CDec(f.PriceEdit.Value))
                        Assert.Equal(10, f.MonthListGrid.Rows.Count - 1)
                        Assert.Equal(#9/1/2026#, f.MonthListGrid.Rows(1).UserData)
                        f.MonthListGrid.Row = 1
                        Dim before = editor.DetailGrid.Rows.Count
                        f.ButtonSaveClose.PerformClick()
                        Assert.Equal(before + 1, editor.DetailGrid.Rows.Count)
                        Assert.True(f.IsDisposed)
                    End Using
                    editor.Close()
                End Using
            End Sub)
    End Sub

    ' Family > Initial fees: the student's running lesson is listed at 30.00; Save opens the editor on a new invoice with that line.
    <Fact>
    Public Sub TheInitialFeesBillTheStudentsRunningLessonOnANewInvoice()
        Run(Sub()
                NewFile()
                Dim family As New Account With {.FirstName = "Ann", .LastName = "Lee"}
                Dim tom = AddStudent(family)
                Using f As New FeeSummaryForm With {._student = family, ._depositMode = False}
                    f.Show()
                    Application.DoEvents()
                    Assert.Same(tom, f.StudentGrid.Rows(1).UserData)
                    Assert.Same(tom.Lessons()(0), f.LessonListGrid.Rows(1).UserData)
                    Assert.Equal(30D, CDec(f.LessonListGrid(1, "col_price")))
                    Dim line As LedgerEntry = Nothing
                    _onModal = Sub(m)
                                   Dim editor = TryCast(m, DateRangeForm)
                                   If editor IsNot Nothing Then line = TryCast(editor.DetailGrid.Rows(1).UserData, LedgerEntry)
                               End Sub
                    f.SaveCloseButton.PerformClick()
                    Assert.Same(tom, line.Student)
                    Assert.Equal(30D, line.Amount)
                    f.Close()
                End Using
            End Sub)
    End Sub
    ' Transaction > Edit lesson line: a lesson line of the invoice opens with its student, price and count.
    <Fact>
    Public Sub ALessonLineOpensForEditingWithItsDetails()
        Run(Sub()
                Dim family = BilledFamily(NewFile())
                Dim tom = AddStudent(family)
                Dim line As New LedgerEntry With {.EntryType = LedgerEntry.ChargeType.Lesson, .Student = tom, .EntryDate = #3/8/2027#, .LessonCount = 2, .Price = 25D}
                Using editor As New DateRangeForm With {.IsReadOnly = False, .Connection = family, .CurrentTransaction = family.Transactions()(0)}
                    editor.Show()
                    Using f As New LessonForm With {._contactInfo = family, ._isUpdate = False, ._lessonEntry = line, ._lessonStore = editor}
                        f.Show()
                        Application.DoEvents()
                        Assert.True(f.Visible)
                        Assert.Same(tom, f.StudentListGrid.Rows(f.StudentListGrid.Row).UserData)
                        Assert.Equal(25D, CDec(f.PriceEdit.Value))
                        Assert.Equal(2, CInt(f.LessonCountEdit.Value))
                        Assert.True(f.RadioButtonLessonMonth.Checked)
                        f.Close()
                    End Using
                    editor.Close()
                End Using
            End Sub)
    End Sub

    ' Transaction > Edit lesson line: the line of a student above another in the list keeps its own price, not the student's rate.
    <Fact>
    Public Sub ALessonLineOfAnEarlierStudentKeepsItsPrice()
        Run(Sub()
                Dim family = BilledFamily(NewFile())
                Dim tom = AddStudent(family)
                AddStudent(family).FirstName = "Mia"
                Dim line As New LedgerEntry With {.EntryType = LedgerEntry.ChargeType.Lesson, .Student = tom, .EntryDate = #3/8/2027#, .LessonCount = 2, .Price = 25D}
                Using editor As New DateRangeForm With {.IsReadOnly = False, .Connection = family, .CurrentTransaction = family.Transactions()(0)}
                    editor.Show()
                    Using f As New LessonForm With {._contactInfo = family, ._isUpdate = False, ._lessonEntry = line, ._lessonStore = editor}
                        f.Show()
                        Application.DoEvents()
                        Assert.Same(tom, f.StudentListGrid.Rows(f.StudentListGrid.Row).UserData)
                        Assert.Equal(25D, CDec(f.PriceEdit.Value))
                        f.Close()
                    End Using
                    editor.Close()
                End Using
            End Sub)
    End Sub

    ' The text of a preview's document, as its PDF export writes it.
    Friend Shared Function DocumentText(doc As Object) As String
        Dim pdf = IO.Path.GetTempFileName()
        DirectCast(doc, C1.C1PrintDocument.C1PrintDocument).ExportToPDF(pdf, False)
        Return IO.File.ReadAllText(pdf)
    End Function

    ' Billing > Print, "All" with preview: the course list (layout Forms\BSSCourseList.XML) shows the family's selected student and its invoice's lines.
    <Fact>
    Public Sub TheCourseListPreviewShowsTheFamilysStudentAndLessons()
        Run(Sub()
                Dim family = BilledFamily(NewFile())
                Dim tom = AddStudent(family)
                tom.Status = Student.EnrollmentStatus.Selected
                Dim shown = ""
                _onModal = Sub(m) shown &= If(TypeOf m Is PrintPreviewForm, DocumentText(DirectCast(m, PrintPreviewForm).PrintPreview.Document), m.Text)
                Using f As New TransactionPrintForm With {.CurrentAccount = family}
                    f.Show()
                    f.RadioButtonAll.Checked = True
                    f.CheckBoxPrintPreview.Checked = True
                    f.ButtonPrint.PerformClick()
                    f.Close()
                End Using
                Assert.Contains("(" & tom.FullName & ") Tj", shown)
                Assert.Contains("(" & family.Transactions()(0).GetCourseName() & ") Tj", shown)
            End Sub)
    End Sub
End Class
