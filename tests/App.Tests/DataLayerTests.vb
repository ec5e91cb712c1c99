Imports Attendance
Imports Mono.Data.Sqlite

' The data layer's jobs on a database made from the shipped schema (where their SQL is visible) or on objects in memory.
Public Class DataLayerTests
    Friend Shared Function NewDatabase() As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".mdb")
        DatabaseSchema.CreateDatabase(path)
        Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=""" & path & """"
    End Function

    ' Rows whose writing SQL is behind hidden strings are put in directly.
    Friend Shared Sub Insert(ByVal cs As String, ByVal sql As String)
        Using c As New SqliteConnection("Data Source=" & cs.Split(""""c)(1))
            c.Open()
            Using cmd As New SqliteCommand(sql, c)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub EmployeeIsSavedLoadedByIdAndCounted()
        Dim cs = NewDatabase()
        Dim staff As New Page2 With {.Name = "Piano", .ModifiedDate = #3/1/2027#, .Status = Page2.Status2.Review}
        staff.Save(cs)
        Assert.True(staff.PrimaryKey > 0)
        Dim loaded As New Page2(cs, staff.PrimaryKey)
        Assert.True(loaded.IsValid)
        Assert.Equal("Piano", loaded.Name)
        Assert.Equal(#3/1/2027#, loaded.ModifiedDate)
        Assert.Equal("PPI", loaded.StatusLabel)
        ' A new employee has sort order -1, the id of a household not yet stored.
        Assert.True(Page2.HasChildren(cs, New PageCache()))
    End Sub

    <Fact>
    Public Sub PayGroupsAreSavedLoadedByIdAndListed()
        Dim cs = NewDatabase()
        Dim weekly As New CacheEntry With {.PageNumber = 40, .Timestamp = #3/17/2027#, .Kind = CacheEntry.EntryKind.Alternate, .Enabled = True}
        weekly.Save(cs)
        Call New CacheEntry With {.PageNumber = 20, .Timestamp = #9/1/2027#}.Save(cs)
        Dim loaded As New CacheEntry(cs, weekly.PrimaryKey)
        Assert.True(loaded.IsValid)
        Assert.Equal(40, loaded.PageNumber)
        Assert.Equal(CacheEntry.EntryKind.Alternate, loaded.Kind)
        Assert.True(loaded.Enabled)
        Assert.Equal(weekly.ToString(), loaded.ToString())
        Assert.Equal(2, New CacheEntryCollection(cs).Count)
    End Sub

    <Fact>
    Public Sub AMissingTableReachesTheCallerAsALoadError()
        Dim path As String = IO.Path.GetTempFileName()
        Dim ex = Assert.Throws(Of Exception)(Function() New CacheEntryCollection("Data Source=""" & path & """"))
        Assert.StartsWith("Unable to Save: ", ex.Message)
        Assert.Contains("tblPayGroups", ex.Message)
    End Sub

    <Fact>
    Public Sub HouseholdLoadsItsBillingRecordsBesideItsAccounts()
        Dim cs = NewDatabase()
        Dim household As New PageCache()
        household.AddEntry(New Account With {.FirstName = "Ann", .LastName = "Lee"})
        Insert(cs, "INSERT INTO AccountRecord (E6095, E6131, E6296) VALUES (3, -1, 0), (3, -1, 1), (4, -1, 0), (3, 9, 0)")
        household.SetResolver(cs, 3)
        Assert.Equal(2, household.ResolverList.Count)
        Assert.All(household.ResolverList, Sub(r) Assert.Same(household, r.Branch))
        Assert.Equal(1, household.Queries.ActiveResolverCount())
        Assert.Same(household.FirstEntry(), household.EntryList(0))
    End Sub

    ' A stored household (clean once loaded or saved) whose fax is changed is due for its next Save.
    <Fact>
    Public Sub HouseholdsFaxChangeMarksItForSaving()
        Dim household As New PageCache()
        household.MarkClean()
        household.Fax2 = "5550199"
        Assert.True(household.IsModified)
    End Sub

    <Fact>
    Public Sub HolidayIsSavedAndFoundByDate()
        Dim cs = NewDatabase()
        Dim holiday As New Entry With {.Date = #12/25/2027 10:30:00 AM#, .PageNumber = 12}
        holiday.Save(cs)
        Dim loaded As New Entry(cs, holiday.PrimaryKey)
        Assert.True(loaded.IsLoaded)
        Assert.Equal(#12/25/2027#, loaded.Date)
        Assert.True(EntryCollection.HasEntryOn(cs, #12/25/2027 6:00:00 PM#))
        Assert.False(EntryCollection.HasEntryOn(cs, #12/26/2027#))
    End Sub

    <Fact>
    Public Sub WeekSheetIsBuiltFromTheTimetableAndItsMarksCounted()
        Dim cs = NewDatabase()
        Dim monday As Date = #3/15/2027#
        Dim menus As New MenuCollection()
        For Each lesson In {New Attachment With {.JobID = 1, .Rank = 0, .StartSlot = 36, .EndSlot = 38},
                            New Attachment With {.JobID = 1, .Rank = 1, .StartSlot = 36, .EndSlot = 38},
                            New Attachment With {.JobID = 2, .Rank = 0, .StartSlot = 40, .EndSlot = 42},
                            New Attachment With {.JobID = 1, .Rank = 0, .StartSlot = 44, .EndSlot = 46}}
            lesson.Active = True
            lesson.ScheduledStart = #3/1/2027#
            lesson.ScheduledEnd = #6/30/2027#
            lesson.Save(cs)
            menus.AddUnique(lesson)
        Next
        Dim sheet = AttendanceRecord4.BuildWeekRecord(cs, 1, monday, menus)
        Dim marks = sheet.Entries.ExtractKindA()
        Assert.Equal(2, marks.Count)
        Assert.All(marks, Sub(m) Assert.Equal(AttendanceRecord4.AttendanceStatusEnum.Attended, m.Status))
        Assert.Equal(AttendanceRecord4.RecordState.Unchanged, sheet.State)
        Call New Entry With {.Date = monday}.Save(cs)
        Assert.Equal(AttendanceRecord4.RecordState.Changed, AttendanceRecord4.BuildWeekRecord(cs, 1, monday, menus).State)
    End Sub

    <Fact>
    Public Sub DaysCancellationsAreRegisteredOnItsSheet()
        Dim cs = NewDatabase()
        Dim monday As Date = #3/15/2027#
        Dim lesson As New Attachment With {.JobID = 1, .Rank = 0, .StartSlot = 36, .EndSlot = 38, .VendorID = 7, .InventoryItemID = 5}
        lesson.Active = True
        lesson.ScheduledStart = #3/1/2027#
        lesson.ScheduledEnd = #6/30/2027#
        Dim sheet = AttendanceRecord4.BuildWeekRecord(cs, 1, monday, New MenuCollection From {lesson})
        Insert(cs, "INSERT INTO AttendanceRecord2 (E23806, E23825, E1559, E17370, E17387, E23844) VALUES ('2027-03-15 00:00:00', 1, 5, 7, 36, 0), ('2027-03-16 00:00:00', 2, 5, 7, 36, 0)")
        CallLog.Register(cs, sheet, monday, Nothing, Nothing, Nothing, Nothing)
        Assert.Equal(1, sheet.Lookups.Count)
        Assert.Equal(AttendanceRecord4.AttendanceStatusEnum.StudentCancelled, sheet.Entries.ExtractKindA()(0).Status)
    End Sub

    <Fact>
    Public Sub NextPayPeriodFollowsTheNewestLoaded()
        Dim cs = NewDatabase()
        Insert(cs, "INSERT INTO PayPeriod (StartDate, E27190, E27209, E6095) VALUES ('2027-01-01 00:00:00', '2027-01-01 00:00:00', '2027-01-14 00:00:00', 1), ('2027-01-15 00:00:00', '2027-01-15 00:00:00', '2027-01-28 00:00:00', 1)")
        Dim periods As New PayPeriodCollection(cs, 1)
        Assert.Equal(1, periods.Count)
        Assert.False(periods(0).IsNew)
        Dim nextPeriod = PayPeriodCollection.CreateNextPeriod(periods, New ScheduleEntry(), PayPeriod.PayPeriodFrequencyEnum.TwoWeeks)
        Assert.Equal(#1/29/2027#, nextPeriod.StartDate)
        Assert.Equal(#2/11/2027#, nextPeriod.EndDate)
        Assert.True(nextPeriod.IsNew)
    End Sub

    <Fact>
    Public Sub LedgerTotalsAddTaxAndDiscount()
        Dim ledger As New AccountRecord With {.Amount = 0.1D, .Balance = -0.05D}
        Dim lesson As New LedgerEntry2 With {.Amount = 20D, .Quantity = 2, .Taxable = True, .Discounted = True, .Group = ledger}
        Dim book As New LedgerEntry2 With {.Rate = 2.5F, .Quantity = 4, .Group = ledger}
        ledger.AddEntry(lesson)
        ledger.AddEntry(book)
        Assert.Equal(4D, lesson.TaxAmount)
        Assert.Equal(-2D, lesson.DiscountAmount)
        Assert.Equal(52D, ledger.SumBalances())
    End Sub

    <Fact>
    Public Sub PayPeriodStatementIsTotalledAndSaved()
        Dim cs = NewDatabase()
        Dim teacher As New PhoneCallRecord(), other As New PhoneCallRecord()
        Dim period As New PayPeriod With {.Statement = New RecordCollection2 From {
            New CallSchedule With {.CallRecord = teacher, .Earned = 100D, .Tax = 10D, .Deduction = 5D, .Benefit = 2D, .Active = 3, .Inactive = 1},
            New CallSchedule With {.CallRecord = teacher, .Earned = 40D},
            New CallSchedule With {.CallRecord = other, .Earned = 50D, .Included = False}}}
        period.UpdatePaidTotal()
        Assert.Equal(87D, period.PaidTotal)
        ' Each teacher counts once in the totals, whether included in the pay or not.
        Assert.Equal(137D, period.CalculateTotals())
        Assert.Equal(4, period.TotalCount)
        period.Statement.LoadNested(cs)
        Assert.Equal(3, period.Statement.Select(Function(r) r.PrimaryKey).Where(Function(id) id > 0).Distinct().Count())
    End Sub

    <Fact>
    Public Sub TeachersPayPeriodReportCountsAttendedLessonsByWeekday()
        Dim teacher As New PhoneCallRecord()
        For Each lessonDay In {#3/1/2027#, #3/8/2027#, #3/2/2027#, #3/15/2027#}
            Dim lesson As New AttendanceRecord5 With {.CurrentStudent = New AttendanceRecord4 With {.Date = lessonDay}, .StartSlot = 36}
            If lessonDay = #3/8/2027# Then lesson.Status = AttendanceRecord4.AttendanceStatusEnum.StudentCancelled
            teacher.Details.AddUnique(lesson)
        Next
        Dim report As New CallSchedule With {.CallRecord = teacher, .PayPeriod = New PayPeriod With {.StartDate = #3/1/2027#, .EndDate = #3/14/2027#}}
        report.Refresh()
        Dim mondays As CallSchedule.ReportRow = Assert.Single(report.MainTableLists(0))
        Assert.Equal(2, mondays.Items.Count)
        Assert.Equal(1D, mondays.Total)
        Assert.Equal(#3/8/2027#, mondays.Dates(1))
        Assert.Single(report.MainTableLists(1))
        Assert.Null(report.MainTableLists(2))
    End Sub

    <Fact>
    Public Sub LessonLengthOverFourHoursOrEndingBeforeItsStartIsReadWithoutOverflow()
        For Each lesson As IRecordBase In New IRecordBase() {New AttendanceRecord5(), New AttendanceRecord2(), New Attachment(), New HierarchyNode()}
            lesson.StartSlot = 36
            lesson.EndSlot = 56
            Assert.Equal(CByte(255), lesson.DurationMinutes)
            lesson.EndSlot = 30
            Assert.Equal(CByte(0), lesson.DurationMinutes)
        Next
    End Sub

    <Fact>
    Public Sub TermOrClosureIsFoundByDate()
        Dim cs = NewDatabase()
        Insert(cs, "INSERT INTO CounterBalance_C (E38911, E27190, E38930, E38951) VALUES ('Spring', '2027-01-04 00:00:00', '2027-03-26 00:00:00', 1), ('Easter', '2027-03-29 00:00:00', '2027-04-09 00:00:00', 1)")
        Dim terms As New RecordCollection4(cs)
        Assert.Equal(2, terms.Count)
        Assert.Equal("Easter", terms.FindByDate(#4/1/2027#).Title)
        Assert.Null(terms.FindByDate(#3/27/2027#))
    End Sub

    <Fact>
    Public Sub ClassTypesAreListed()
        Dim cs = NewDatabase()
        Insert(cs, "INSERT INTO tlkpLITSTerm (IDLITSTerm, IDYear) VALUES (1, 2027)")
        Insert(cs, "INSERT INTO tblClassTypes (IDLITSTerm, E11510, E11687) VALUES (1, 'Piano', 2), (5, 'Choir', 0)")
        Dim types As New RecordCollection3(cs)
        Assert.Equal({"Piano", "Choir"}, types.Select(Function(t) t.Title))
        Assert.Equal(2, CInt(types(0).State))
    End Sub

    <Fact>
    Public Sub StudentsMarkIsReadFromItsRow()
        Dim row As New DataTable()
        For Each c In {"E23563", "E22014", "E1559"} : row.Columns.Add(c, GetType(Integer)) : Next
        For Each c In {"E23572", "E23583"} : row.Columns.Add(c, GetType(Short)) : Next
        For Each c In {"E17210", "E14974"} : row.Columns.Add(c, GetType(Byte)) : Next
        row.Columns.Add("E17427", GetType(Boolean))
        row.Rows.Add(4, 9, 2, 375S, 1S, CByte(3), CByte(AttendanceRecord4.AttendanceFlags.Dirty), True)
        Using r = row.CreateDataReader()
            r.Read()
            Dim mark As New AttendanceRecord3(r)
            Assert.Equal(9, mark.StudentId)
            Assert.Equal(3.75D, mark.Mark)
            Assert.Equal(AttendanceRecord4.AttendanceStatusEnum.StudentCancelled, mark.HomeroomStatus)
            Assert.True(mark.IsConfirmed)
            Assert.Equal(EmbeddedStrings.ReadString(17507), mark.MarkerText)
        End Using
    End Sub

    ' A teacher's sheet is exported as a PDF in the temp folder, named from the phone text whatever it holds.
    <Fact>
    Public Sub ContactSheetIsExportedIntoTheTempFolder()
        Dim report As New ContactReport()
        report(Platform.ReportField.ReportDate) = #3/15/2027#
        Dim teacher As New PhoneCallRecord With {.PrimaryPhone = "555/0101", .SecondaryPhone = "555\0102", .Tag = New C1.C1PrintDocument.C1PrintDocument()}
        Dim pdf As String = report.ExportPdf(teacher)
        Assert.Equal(IO.Path.GetTempPath(), IO.Path.GetDirectoryName(pdf) & IO.Path.DirectorySeparatorChar)
        Assert.True(IO.File.Exists(pdf))
        IO.File.Delete(pdf)
    End Sub

    ' A reminder letter's first-name tokens take the person's first name.
    <Fact>
    Public Sub ReminderLetterFillsTheFirstNameTokens()
        Dim letter As New ContactReport2 With {.Template = "Dear [[FirstName]] ([[PersonFirstName]])", .Subject = New ContactRecord2 With {.FirstName = "Ann", .LastName = "Lee"}}
        letter.Render()
        Assert.Equal("Dear Ann (Ann)", letter.RenderedText)
    End Sub

    <Fact>
    Public Sub SavesFollowTheRecordFlags()
        Dim cs = NewDatabase()
        Dim staff As New Page2 With {.Name = "Piano"}
        staff.Save(cs)
        staff.Name = "Violin"
        staff.Save(cs)
        Assert.Equal("Violin", New Page2(cs, staff.PrimaryKey).Name)
        Dim group As New CacheEntry With {.PageNumber = 10}
        group.Save(cs)
        group.MarkDeleted()
        group.Save(cs)
        Assert.False(New CacheEntry(cs, group.PrimaryKey).IsValid)
        Assert.False(New Page2(cs, 999).IsValid)
    End Sub

    <Fact>
    Public Sub SavingAHolidayRemovedElsewhereIsAConcurrencyError()
        Dim cs = NewDatabase()
        Dim holiday As New Entry With {.Date = #7/1/2027#}
        holiday.Save(cs)
        Dim elsewhere As New Entry(cs, holiday.PrimaryKey)
        elsewhere.MarkDeleted()
        elsewhere.Save(cs)
        holiday.Date = #7/2/2027#
        Dim ex = Assert.Throws(Of Exception)(Sub() holiday.Save(cs))
        Assert.Equal("Exception saving to DB:Concurrent Access Violation, please refresh and try again", ex.Message)
        Assert.True(holiday.IsModified)
    End Sub

    <Fact>
    Public Sub ADeletedHolidayIsDeletedOnce()
        Dim cs = NewDatabase()
        Dim holiday As New Entry With {.Date = #7/1/2027#}
        holiday.Save(cs)
        holiday.MarkDeleted()
        holiday.Save(cs)
        holiday.Save(cs)
        Assert.False(EntryCollection.HasEntryOn(cs, #7/1/2027#))
    End Sub

    <Fact>
    Public Sub HolidaysOnALessonsWeekdayAreCountedFromItsStart()
        Dim lesson As New Attachment With {.Rank = 0}
        lesson.ScheduledStart = #3/10/2027#
        lesson.ScheduledEnd = #3/31/2027#
        Dim holidays As New EntryCollection()
        For Each d In {#3/8/2027#, #3/15/2027#, #3/16/2027#, #3/22/2027#}
            holidays.AddUnique(New Entry With {.Date = d})
        Next
        Assert.Equal(2, holidays.CountMatchingDays(lesson, #3/1/2027#))
        Assert.Equal(0, holidays.CountMatchingDays(lesson, #4/1/2027#))
    End Sub

    <Fact>
    Public Sub NextPayPeriodRules()
        Dim schedule As New ScheduleEntry With {.StartDate = #3/15/2027#}
        Dim first = PayPeriodCollection.CreateNextPeriod(New PayPeriodCollection(), schedule, PayPeriod.PayPeriodFrequencyEnum.CalendarMonth)
        Assert.Equal(#3/1/2027#, first.StartDate)
        Assert.Equal(#3/31/2027#, first.EndDate)
        Dim periods As New PayPeriodCollection From {New PayPeriod With {.StartDate = #3/15/2027#, .EndDate = #3/21/2027#}}
        Dim monthly = PayPeriodCollection.CreateNextPeriod(periods, schedule, PayPeriod.PayPeriodFrequencyEnum.CalendarMonth)
        Assert.Equal(#4/1/2027#, monthly.StartDate)
        Assert.Equal(#4/30/2027#, monthly.EndDate)
    End Sub

    <Fact>
    Public Sub AgeCountsCompletedYearsBeforeThisYearsBirthday()
        Dim person As New Account With {.OpenedOn = Today.AddYears(-10).AddDays(1)}
        Assert.Equal(9, person.AgeInYears)
        Assert.StartsWith(person.AgeInYears.ToString(), person.AgeDescription)
    End Sub
End Class
