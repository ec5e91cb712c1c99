Imports System.Reflection
Imports App
Imports Attendance

' The Accounting page's windows, opened by MainForm2's openers on a new file with a school year and a user.
Public Class AccountingWindowsTests
    ' The shown main window (its start-up block marked done: the licence gate refuses here) and what the windows raise.
    Private Class Session
        Implements IDisposable
        Public ReadOnly Main As New MainForm2
        Public ReadOnly Errors As New List(Of Exception)
        Public ReadOnly Cs As String
        Public ReadOnly Boxes As New List(Of String)
        ' Looks at a dialog of the program the window opens, before it is closed.
        Public Inspect As Action(Of Form)
        Public Inspected As Integer
        Private _busy As Boolean
        Private _state As Boolean()
        Private ReadOnly _h As Threading.ThreadExceptionEventHandler = Sub(s, e) Errors.Add(e.Exception)
        Private ReadOnly _t As New Timer With {.Interval = 200}, _b As New Timer With {.Interval = 150}

        ' The modal windows open: the program's own dialogs, or the message boxes.
        Private Shared Function Modals(ofProgram As Boolean) As List(Of Form)
            Return Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal AndAlso (f.GetType().Assembly Is GetType(MainForm2).Assembly) = ofProgram).ToList()
        End Function

        Public Sub New()
            AddHandler Application.ThreadException, _h
            AddHandler _t.Tick, Sub()
                                    For Each f As Form In Modals(True)
                                        If Inspect Is Nothing OrElse _busy Then Continue For
                                        _busy = True
                                        Try
                                            Inspect(f)
                                        Catch ex As Exception
                                            Errors.Add(ex)
                                        End Try
                                        Inspected += 1
                                        f.Close()
                                        _busy = False
                                    Next
                                End Sub
            AddHandler _b.Tick, Sub()
                                    For Each f As Form In Modals(False)
                                        Boxes.Add(f.Text & ": " & CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(f)))
                                        f.Close()
                                    Next
                                End Sub
            _b.Start()
            _t.Start()
            Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".jsp")
            DatabaseSchema.CreateDatabase(path)
            Assert.Equal("", AppUtilities.ImportFile(path))
            Cs = AppContext.AppDatabase.Connection
            AppContext.Codes = New Dispatcher With {.IsLoaded = True, .ItemCount = 1, .StartDate = #9/1/2026#, .EndDate = #6/30/2027#}
            AppContext.CurrentUser3 = Permissions.Create("Teacher", "", path, False)
            GetType(MainForm2).GetField("_isInitialized", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Main, False)
            _state = {AppContext.RememberUser, AppContext.IsStarted, AppContext.ShowWarnings}
            Main.Show()
        End Sub

        Public Function Open(opener As String) As Form
            GetType(MainForm2).GetMethod(opener, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Main, Nothing)
            Application.DoEvents()
            Return Main.MdiChildren.LastOrDefault()
        End Function

        Public Sub AssertNothingRaised()
            Assert.True(Errors.Count + Boxes.Count = 0, String.Join(vbLf, Errors.Select(Function(e) e.ToString()).Concat(Boxes)))
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            For Each c In Main.MdiChildren : c.Close() : Next
            Application.DoEvents()
            Dispatcher.RemoveDataChangedHandler(AddressOf Main.RefreshAllViews)
            DataFile.RemoveRecentFilesHandler(AddressOf Main.RefreshAndInvalidate)
            DatabaseSourceForm.UnregisterOpenWindow(Main)
            Main.Dispose()
            MainForm2.Instance = Nothing
            AppContext.RememberUser = _state(0) : AppContext.IsStarted = _state(1) : AppContext.ShowWarnings = _state(2)
            AppContext.CurrentUser3 = Nothing
            RemoveHandler Application.ThreadException, _h
            _t.Dispose()
            _b.Dispose()
            AppContext.Codes = Nothing
            AppUtilities.ResetCurrentFile()
        End Sub
    End Class

    ' Deposits: the finalised batches are listed by year and month, each with its number, bookings and total.
    <Fact>
    Public Sub FinalisedDepositBatchesAreListedByYearAndMonth()
        Using s As New Session
            Dim batch As New BatchFormSelection With {.BatchType = 2, .Kind = Booking.ReportKind.Deposit, .IssueDate = #3/8/2027#, .IsCompleted = True}
            batch.Bookings.AddItem(New Booking With {.Amount = 50D, .CheckNumber = "1001"})
            batch.Bookings.AddItem(New Booking With {.Amount = 70D, .CheckNumber = "1002"})
            batch.VoidCheck(s.Cs)
            Dim f = DirectCast(s.Open("OpenInvoiceEntry"), DepositBatchForm)
            f.Refresh()
            Assert.Equal({2027}, f.SelectedList.Items.Cast(Of Integer))
            Assert.Equal(3, Assert.Single(f.AvailableList.Items.Cast(Of Object)).Month)
            Dim g = f.SelectionGrid
            Assert.Equal(2, g.Rows.Count)
            Assert.Equal(batch.Number + 10000, g(1, "S29489"))
            Assert.Equal(2, g(1, "S29544"))
            Assert.Equal(120D, g(1, "S25624"))
            s.AssertNothingRaised()
        End Using
    End Sub

    ' Teachers' annual pay: the teachers started by the chosen year are offered, and Add all puts them on the report's list;
    ' Produce previews the listed teachers' record (layout Reports\_Ed-21AnnualPayRecordReport.xml, read from the file).
    <Fact>
    Public Sub TheYearsTeachersAreAddedToTheAnnualPayRecord()
        Using s As New Session
            Call New Teacher With {.FirstName = "Ann", .LastName = "Lee", .StartDate = #9/1/2020#}.Save(s.Cs)
            Call New Teacher With {.FirstName = "Tom", .LastName = "Ray", .StartDate = New Date(Today.Year + 1, 1, 5)}.Save(s.Cs)
            Dim f = DirectCast(s.Open("OpenCategoryList"), TeacherAnnualPayForm)
            f.AddAllButton.PerformClick()
            Application.DoEvents()
            Dim row As C1.Win.C1FlexGrid.Row = Assert.Single(f.TeacherListGrid.Rows.Cast(Of C1.Win.C1FlexGrid.Row))
            Dim ann = DirectCast(row.UserData, Teacher)
            Assert.Equal("Ann", ann.FirstName)
            Assert.Equal(ann.TeacherName, f.TeacherListGrid(row.Index, "S11280"))
            Dim shown = ""
            s.Inspect = Sub(d) shown = BillingWindowsTests.DocumentText(DirectCast(d, PrintPreviewForm).PrintPreview.Document)
            f.ProduceReportButton.PerformClick()
            Assert.Contains("(Ann) Tj", shown)
            Assert.DoesNotContain("(Tom) Tj", shown)
            shown = ""
            AppContext.ShowWarnings = True ' the developer's copy is not on this machine; the session restores the switch
            f.ProduceReportButton.PerformClick()
            Assert.Contains("(Ann) Tj", shown)
            s.AssertNothingRaised()
        End Using
    End Sub

    ' Teachers' annual pay: Add clicked twice on the same teacher lists the teacher once, so Remove takes the teacher off again.
    <Fact>
    Public Sub ATeacherAddedTwiceIsListedOnceForTheAnnualPayRecord()
        Using s As New Session
            Call New Teacher With {.FirstName = "Ann", .LastName = "Lee", .StartDate = #9/1/2020#}.Save(s.Cs)
            Dim f = DirectCast(s.Open("OpenCategoryList"), TeacherAnnualPayForm)
            f.TeacherSelect.TeacherGrid.Row = 1
            f.AddTeacherButton.PerformClick()
            f.AddTeacherButton.PerformClick()
            Assert.Equal(1, f.TeacherListGrid.Rows.Count)
            f.RemoveTeacherButton.PerformClick()
            f.RemoveTeacherButton.PerformClick()
            Assert.Equal(0, f.TeacherListGrid.Rows.Count)
            s.AssertNothingRaised()
        End Using
    End Sub

    ' Teacher pay: the file's pay periods are listed by year, newest first, and by month, the latest month chosen.
    ' (The month's periods grid stays empty: DateRangeHelpers.ParseMonthName compares with hidden strings.)
    <Fact>
    Public Sub TeacherPayListsThePayPeriodsByYearAndMonth()
        Using s As New Session
            DataLayerTests.Insert("x""" & AppContext.AppDatabase.FilePath & """", "INSERT INTO PayPeriod (E27190, E27209, E6095) VALUES ('2026-12-16', '2026-12-31', 1), ('2027-02-01', '2027-02-28', 2), ('2027-03-01', '2027-03-15', 3), ('2027-03-16', '2027-03-31', 4)")
            Dim f = DirectCast(s.Open("OpenOrderEntry"), AttendanceForm)
            Assert.Equal({2027, 2026}, f.SelectionListBox.Items.Cast(Of Integer))
            Assert.Equal({#2/1/2027#, #3/1/2027#}.Select(Function(d) d.ToString("MMMM")), f.ItemsListBox.Items.Cast(Of String))
            Assert.Equal(1, f.ItemsListBox.SelectedIndex)
            s.AssertNothingRaised()
        End Using
    End Sub

    ' Teacher pay: a sheet without a period empties the sheet's schedule grid and leaves the list of periods as it is.
    <Fact>
    Public Sub ASheetWithoutAPeriodEmptiesTheScheduleGridOnly()
        Using f As New AttendanceForm
            f.DataGrid.Rows.Count = 4
            GetType(AttendanceForm).GetMethod("LoadSchedule", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {New PageDocument})
            Assert.Equal(4, f.DataGrid.Rows.Count)
            Assert.Equal(2, f.DetailGrid.Rows.Count)
        End Using
    End Sub

    ' Teacher pay, File > New: the dialog offers the period after the last one and stores it on OK. The insert
    ' (PayPeriod.Save) is hidden SQL 60141, so OK stops with error 60646 and the file keeps only the old period.
    <Fact>
    Public Sub ANewPayPeriodIsStoredOrStopsOnHiddenSql()
        Using s As New Session
            DataLayerTests.Insert("x""" & AppContext.AppDatabase.FilePath & """", "INSERT INTO PayPeriod (E27190, E27209, E6095) VALUES ('2090-03-16', '2090-03-31', 1)")
            Dim f = DirectCast(s.Open("OpenOrderEntry"), AttendanceForm)
            s.Inspect = Sub(d)
                            Assert.Equal(#4/1/2090#, d.Controls.OfType(Of DateTimePicker).Last().Value.Date)
                            DirectCast(d.AcceptButton, Button).PerformClick()
                        End Sub
            f.NewMenuItem.PerformClick()
            Assert.Equal(1, s.Inspected)
            Assert.StartsWith("E60646", Assert.Single(s.Errors).Message)
            Assert.Empty(s.Boxes)
            Assert.Single(New PayPeriodCollection(s.Cs))
        End Using
    End Sub

    ' Payroll report, opened from Teacher pay: it lists the periods handed on by year, month and period; a picked period is the filter.
    ' Its Custom + Detail report reads the period's statement, hidden SQL 59445: the stop (error 58925) is raised, no "nothing to report" box.
    <Fact>
    Public Sub PayrollReportListsThePeriodsOfTeacherPay()
        Using s As New Session
            DataLayerTests.Insert("x""" & AppContext.AppDatabase.FilePath & """", "INSERT INTO PayPeriod (E27190, E27209, E6095) VALUES ('2027-02-01', '2027-02-28', 1), ('2027-03-01', '2027-03-15', 2), ('2027-03-16', '2027-03-31', 3)")
            Dim f = DirectCast(s.Open("OpenOrderEntry"), AttendanceForm)
            s.Inspect = Sub(d)
                            Dim r = DirectCast(d, ReportForm)
                            Assert.Equal({2027}, r.TargetList.Items.Cast(Of Integer))
                            Assert.Equal({#2/1/2027#, #3/1/2027#}, r.SourceList.Items.Cast(Of Date))
                            Dim g = r.GridView
                            Assert.Equal(3, g.Rows.Count)
                            Assert.Equal(#3/16/2027#, DirectCast(g.Rows(2).UserData, DataExporter).StartDate)
                            g.Row = 2
                            Assert.Same(g.Rows(2).UserData, r.Filter)
                            r.CustomRadio.Checked = True
                            r.DetailRadio.Checked = True
                            r.SearchButton.PerformClick()
                        End Sub
            f.AddButton2.PerformClick()
            Assert.Equal(1, s.Inspected)
            Assert.StartsWith("E58925", Assert.Single(s.Errors).Message)
            Assert.Empty(s.Boxes)
        End Using
    End Sub

    ' Reports hub: the chosen report is shown and handed to Export to Excel, which names it as its source
    ' and, the report not yet built, refuses to export.
    <Fact>
    Public Sub TheChosenReportIsHandedToTheExportOptions()
        Using s As New Session
            Dim f = DirectCast(s.Open("OpenProductList"), AttendanceReportForm2)
            f.LayoutOption1.Checked = True
            f.BuildButton.PerformClick()
            Assert.True(f.ButtonFlowPanel.Visible)
            Assert.Equal(EmbeddedStrings.ReadString(77229), f.NoteLabel.Text)
            s.Inspect = Sub(d)
                            Dim o = DirectCast(d, ExportOptionsForm)
                            Assert.IsType(Of PhoneContactType)(o.Report)
                            Assert.Equal(StringTable.GetString(106691) & o.Report.Caption, o.DataSourceLabel.Text)
                            o.ExportButton.PerformClick()
                        End Sub
            f.AddContactButton.PerformClick()
            Assert.Equal(1, s.Inspected)
            Assert.Equal({"S106881: S106741"}, s.Boxes)
            Assert.Empty(s.Errors)
        End Using
    End Sub

    ' Monthly attendance summary: its template (layout Reports\rosterAttendanceList.xml) is the report the window asks for, with the
    ' title field it sets; a report the file lacks is refused. (Generate reaches the template only once the month's days hold lessons.)
    <Fact>
    Public Sub TheMonthlySummaryTemplateIsTheShippedRosterReport()
        Using f As New AttendanceReportForm
            Dim loadTemplate = Sub(name As String) GetType(AttendanceReportForm).GetMethod("LoadTemplate", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {name})
            loadTemplate("Attendance Roster List")
            Assert.Equal("Attendance Roster List", f.C1Report1.ReportName)
            Assert.NotNull(f.C1Report1.Fields("Label1"))
            Dim refused = Assert.Throws(Of TargetInvocationException)(Sub() loadTemplate("Attendance Roster"))
            Assert.IsType(Of ArgumentException)(refused.InnerException)
            AppContext.ShowWarnings = True ' the developer's copy is not on this machine
            Try
                loadTemplate("Attendance Roster List")
            Finally
                AppContext.ShowWarnings = False
            End Try
        End Using
    End Sub

    ' Reports hub: each report builds through its data-layer report from the file: the week's and the month's day
    ' sheets and the chosen day's sheet (their SQL hidden, none holds a lesson), the file's class types; the pay
    ' period's report stops on its hidden SQL and says so.
    <Fact>
    Public Sub EachReportOfTheHubBuildsFromTheFile()
        Using s As New Session
            DataLayerTests.Insert("x""" & AppContext.AppDatabase.FilePath & """", "INSERT INTO tblClassTypes (IDLITSTerm, E11510) VALUES (1, 'Piano'), (1, 'Choir')")
            AppContext.ShowWarnings = True
            Dim f = DirectCast(s.Open("OpenProductList"), AttendanceReportForm2)
            Dim context = GetType(AttendanceReportForm2).GetField("_context", BindingFlags.NonPublic Or BindingFlags.Instance)
            Dim build = Function(choice As RadioButton) As ContactReport
                            f.SectionTabs.SelectedTab = f.LayoutTab
                            For Each r In {f.LayoutOption1, f.LayoutOption2, f.SmallRadioButton, f.LargeRadioButton, f.MediumRadioButton, f.OtherRadioButton}
                                r.Checked = r Is choice
                            Next
                            f.BuildButton.PerformClick()
                            f.SaveButton.PerformClick()
                            Return DirectCast(context.GetValue(f), ContactReport)
                        End Function
            f.StartDatePicker.Value = #3/15/2027#
            Dim week = Assert.IsType(Of PhoneContactType)(build(f.LayoutOption1))
            Assert.Equal(Enumerable.Range(0, 7).Select(Function(d) #3/15/2027#.AddDays(d)), DirectCast(week.Calendar, CalendarModel).Select(Function(d) d.ScheduleDate))
            Assert.Equal(7, week.AttendanceRecords.Count)
            Assert.Empty(week.Items)
            Assert.IsType(Of LockedState)(build(f.LayoutOption2))
            Assert.Empty(Assert.IsType(Of FaxContactType)(build(f.SmallRadioButton)).Items)
            f.MonthPicker.Value = #2/10/2027#
            Assert.Equal(28, Assert.IsType(Of MobileContactType)(build(f.LargeRadioButton)).AttendanceRecords.Count)
            Assert.False(f.ErrorLabel.Visible)
            Assert.IsType(Of PagerContactType)(build(f.MediumRadioButton))
            Assert.True(f.ErrorLabel.Visible)
            Assert.Equal(StringTable.GetString(218055), f.ErrorLabel.Text)
            Dim types = Assert.IsType(Of OtherContactType)(build(f.OtherRadioButton))
            Assert.Equal({"Piano", "Choir"}, CType(types.Items, IEnumerable).Cast(Of ContactRecord2).Select(Function(t) t.Title))
            s.AssertNothingRaised()
        End Using
    End Sub

    ' Reports hub, compressed view: each student of a family has a call row; a lesson or note goes on its student's row
    ' while that holds none, else under it, and one of no student of the family follows the rows placed before it.
    ' (The family is put on the shown report: no report here gives a family its lessons and notes.)
    <Fact>
    Public Sub TheCompressedViewPlacesEachLessonAndNoteOfAFamily()
        Using s As New Session
            Dim f = DirectCast(s.Open("OpenProductList"), AttendanceReportForm2)
            Dim ann As New Student With {.FirstName = "Ann"}
            Dim bob As New Student With {.FirstName = "Bob"}
            Dim family As New Account With {.LastName = "Lee"}
            family.AddStudent(ann)
            family.AddStudent(bob)
            family.Lessons = New List(Of Object) From {New BookCopy With {.RelatedStudent = ann, .StartTime = #3/15/2027 9:00#},
                                                       New BookCopy With {.StartTime = #3/15/2027 10:00#}}
            family.NoteEntries = New List(Of Object) From {New BookCopy With {.RelatedStudent = bob, .StartTime = #3/15/2027 11:00#},
                                                           New BookCopy With {.RelatedStudent = bob, .StartTime = #3/15/2027 12:00#},
                                                           New BookCopy With {.StartTime = #3/15/2027 13:00#}}
            Dim report As New PhoneContactType With {.Items = New List(Of Object) From {family}}
            GetType(AttendanceReportForm2).GetField("_context", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, report)
            Assert.True(f.ShowHiddenCheckBox.Checked)
            f.CompressCheckBox.Checked = False
            f.CompressCheckBox.Checked = True
            Dim g = f.DetailGrid
            Dim at = Function(h As Integer) New Date(2027, 3, 15, h, 0, 0).ToShortTimeString()
            Assert.Equal(7, g.Rows.Count)
            Assert.Equal({"Ann", at(9)}, {g(2, "S23369"), g(2, "S218603")})
            Assert.Equal(at(10), g(3, "S218603"))
            Assert.Equal({"Bob", at(11)}, {g(4, "S23369"), g(4, "Appointment")})
            Assert.Equal({at(12), at(13)}, {g(5, "Appointment"), g(6, "Appointment")})
            s.AssertNothingRaised()
        End Using
    End Sub

    ' Monthly attendance summary: each day of the month is loaded through the data layer's sheet of the day, whose
    ' SQL is hidden (README): no day holds a lesson, so Generate shows nothing.
    <Fact>
    Public Sub TheSummaryLoadsEachDayThroughItsSheet()
        Using s As New Session
            Dim day As New AttendanceStatus(s.Cs, #3/15/2027#)
            Assert.NotNull(day.Sheet)
            Assert.Empty(day.Items)
            Dim f = DirectCast(s.Open("OpenTaxRates"), AttendanceReportForm)
            s.Inspect = Sub(preview) preview.Tag = Nothing
            f.DateTimePickerMonth.Value = #3/1/2027#
            f.ButtonGenerateList.PerformClick()
            Assert.Equal(0, s.Inspected)
            s.AssertNothingRaised()
        End Using
    End Sub

    ' Deposits: Export saves the batch's grid as a workbook where the save dialog points.
    <Fact>
    Public Sub TheDepositsAreExportedToAWorkbook()
        Using s As New Session
            Dim f = DirectCast(s.Open("OpenInvoiceEntry"), DepositBatchForm)
            Dim file = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xls")
            f.SaveDialog.FileName = file
            ' The save dialog is answered OK, the session's box closer held meanwhile.
            Dim closer = DirectCast(GetType(Session).GetField("_b", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(s), Timer)
            closer.Stop()
            Using accept As New Timer With {.Interval = 50}
                AddHandler accept.Tick, Sub()
                                            Dim d = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o.Modal AndAlso o.GetType().Assembly Is GetType(Form).Assembly)
                                            If d Is Nothing Then Return
                                            GetType(FileDialog).GetMethod("OnFileOk", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.SaveDialog, {New ComponentModel.CancelEventArgs()})
                                            d.Close()
                                        End Sub
                accept.Start()
                f.ExportButton.PerformClick()
            End Using
            closer.Start()
            Assert.Equal({"c50cf16b199c7e541bbacef89780873"}, WorkbookImporter.GetSheetNames(file).Cast(Of String))
            s.AssertNothingRaised()
        End Using
    End Sub

    ' Deposits: a cheque made after Cancel cleared the kinds (a data change enabling its button again) is of no kind and
    ' takes every payment, not those of the kind checked for the cheque made before.
    <Fact>
    Public Sub AChequeMadeWithNoKindCheckedTakesEveryPayment()
        Using s As New Session
            AppContext.RememberUser = False
            Call New App.Contact With {.Status = App.Contact.DepositMonthScope.Refund, .PaidOn = Today, .Amount = 20D}.Commit(s.Cs)
            Dim f = DirectCast(s.Open("OpenInvoiceEntry"), DepositBatchForm)
            Dim made = Function() DirectCast(GetType(DepositBatchForm).GetField("_entries", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), BatchFormState).Last()
            Assert.True(f.RadioKindTwo.Checked)
            f.DeleteButton.PerformClick()
            Assert.Empty(made().Lines)
            ' Cancel (its button shows over a cheque's listed payments).
            GetType(DepositBatchForm).GetMethod("ResetOptions", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, Nothing)
            Assert.False(f.RadioKindTwo.Checked)
            f.RefreshPermissions()
            f.DeleteButton.PerformClick()
            Assert.Equal(App.Contact.DepositMonthScope.None, made().Status)
            Assert.Equal(20D, Assert.Single(made().Lines).Amount)
            Assert.Empty(s.Errors)
        End Using
    End Sub

    ' Side bar > Payment manager and Post-dated cheques, with a school year of id 1: each window's Load reads the term's
    ' private lessons by that id and stops on the bookings' hidden SQL (README), not on reading the id as a term.
    <Fact>
    Public Sub PaymentManagerAndPostDatedChequesLoadTheTermsLessons()
        Using s As New Session
            AppContext.Codes.Id = 1
            Assert.IsType(Of PaymentListForm)(s.Open("OpenSupplierList"))
            Assert.IsType(Of ExportForm)(s.Open("OpenStockLevels"))
            Assert.Equal(2, s.Errors.Count)
            Assert.All(s.Errors, Sub(e) Assert.Contains("E38695E352711E38756", e.Message))
            Assert.Empty(s.Boxes)
        End Using
    End Sub

    ' Without the write right only the reports hub opens from the Accounting page; Alt+Shift+V opens the attendance roster.
    <Fact>
    Public Sub AccountingCommandsNeedTheWriteRight()
        Using s As New Session
            AppContext.CurrentUser3.Level = AccessChecker.AccessLevel.ViewList
            AppContext.CurrentUser3.Rights = AccessChecker.AccessRight.Basic
            For Each opener In {"OpenInvoiceEntry", "OpenOrderEntry", "OpenCategoryList", "OpenSupplierList", "OpenStockLevels", "OpenProductList"}
                s.Open(opener)
            Next
            GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(s.Main, {New KeyEventArgs(Keys.V Or Keys.Alt Or Keys.Shift)})
            Assert.Equal({"AttendanceReportForm2", "AttendanceReportForm"}, s.Main.MdiChildren.Select(Function(c) c.GetType().Name))
            s.AssertNothingRaised()
        End Using
    End Sub
End Class
