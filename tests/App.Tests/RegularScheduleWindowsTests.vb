Imports App
Imports Attendance

' The windows the regular (weekly) schedule opens, each opened as its opener does, under Xvfb.
' (MainForm itself stops in Load on hidden SQL E31223E31317 in PageItemCollection.Populate.)
Public Class RegularScheduleWindowsTests
    Private Class Sink
        Implements Dialogs.IDialogSink
        Public Chosen As New List(Of Teacher)
        Public Sub Notify(t As Teacher) Implements Dialogs.IDialogSink.Notify
            Chosen.Add(t)
        End Sub
    End Class

    ' A new file with teachers Ann Smith (Violin, Cello) and Bo Diaz, a spring term, and what the windows raise in Load.
    Private Shared Function OpenFile(errors As List(Of Exception)) As TeacherCollection
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".mdb")
        DatabaseSchema.CreateDatabase(path)
        Assert.Equal("", AppUtilities.ImportFile(path))
        AppContext.Codes = New Dispatcher With {.Id = 1, .IsLoaded = True, .ItemCount = 1, .StartDate = #3/1/2027#, .EndDate = #6/30/2027#}
        _errors = errors
        AddHandler Application.ThreadException, AddressOf OnError
        Dim cs = AppContext.AppDatabase.Connection
        Call New Teacher With {.FirstName = "Ann", .LastName = "Smith"}.Save(cs)
        Call New Teacher With {.FirstName = "Bo", .LastName = "Diaz"}.Save(cs)
        DataLayerTests.Insert(cs, "CREATE TABLE Instruments (Id INTEGER PRIMARY KEY AUTOINCREMENT, Name TEXT, Title TEXT, Description TEXT); INSERT INTO Instruments (Name) VALUES ('Violin'), ('Cello')")
        Dim teachers As New TeacherCollection(cs, -1)
        teachers.FindByName("Ann Smith").Instruments = New ChangeEventArgs(cs)
        Return teachers
    End Function

    Private Shared _errors As List(Of Exception)
    Private Shared Sub OnError(s As Object, e As Threading.ThreadExceptionEventArgs)
        _errors.Add(e.Exception)
    End Sub

    Private Shared Sub CloseFile()
        RemoveHandler Application.ThreadException, AddressOf OnError
        AppContext.Codes = Nothing
        AppUtilities.ResetCurrentFile()
    End Sub

    Private Shared Function RowOf(grid As C1.Win.C1FlexGrid.C1FlexGrid, t As Teacher) As Integer
        Return grid.Rows.Cast(Of C1.Win.C1FlexGrid.Row).First(Function(r) r.UserData Is t).Index
    End Function

    ' Choose a teacher (from the lesson edit and move windows): the file's teachers are listed, the chosen one handed back.
    <Fact>
    Public Sub TheTeacherPickerListsTheTeachersAndHandsBackTheChosenOne()
        Dim errors As New List(Of Exception)
        OpenFile(errors)
        Try
            Using f As New TeacherSelectForm
                Dim sink As New Sink
                f.AttachSink(sink)
                f.Show()
                Application.DoEvents()
                Dim grid = f.TeacherSelect.TeacherGrid
                Dim listed = grid.Rows.Cast(Of C1.Win.C1FlexGrid.Row).Skip(1).Select(Function(r) DirectCast(r.UserData, Teacher)).ToList()
                Assert.Equal({"Bo Diaz", "Ann Smith"}, listed.Select(Function(t) t.FullName))
                grid.Row = RowOf(grid, listed(1))
                f.ButtonSelectTeacher.PerformClick()
                Assert.Same(listed(1), Assert.Single(sink.Chosen))
                Assert.True(f.IsDisposed)
            End Using
            Assert.Empty(errors)
        Finally
            CloseFile()
        End Try
    End Sub

    ' Change the teacher of an availability block: the block (in the file too) and the opened day's lessons in it go to the new teacher.
    <Fact>
    Public Sub ABlocksTeacherIsReplacedWithItsLessons()
        Dim errors As New List(Of Exception)
        Dim teachers = OpenFile(errors)
        Try
            Dim ann = teachers.FindByName("Ann Smith"), bo = teachers.FindByName("Bo Diaz")
            Dim day As New AttendanceStatus("", #3/16/2027#)
            Dim lesson As New GroupItem With {.TeacherID = bo.Id, .StudioID = 3, .StartSlot = 36, .EndSlot = 38}
            day.Add(lesson)
            Dim sheets As New CalendarModel
            sheets.AddItem(day)
            AppContext.AppDatabase.DataCache.Calendar = sheets
            Dim block As New IExclusion With {.Teacher = bo, .StudioId = 3, .DayOfWeek = DayOfWeek.Tuesday, .StartSlot = 36, .FinishSlot = 40}
            block.Save(AppContext.AppDatabase.Connection)
            Using boxes As New MessageBoxes(True), f As New LessonEditForm
                f._lesson = block
                f._studio = New Category With {.Name = "Room A"}
                f._teacherFilter = teachers
                f.Show()
                Application.DoEvents()
                Assert.Equal({"Bo Diaz", "Room A", "09:00", "10:00", "1"}, {f.LabelTeacher.Text, f.LabelStudioValue.Text, f.LabelStartTimeValue.Text, f.LabelFinishTimeValue.Text, f.LabelLessonCount.Text})
                Dim grid = f.TeacherPickerControl.TeacherGrid
                grid.Row = RowOf(grid, ann)
                f.ButtonSave.PerformClick()
                Assert.Equal({"S232940Bo DiazS233017Ann SmithS3427", "S232436"}, boxes.Texts)
                Assert.True(f.IsDisposed)
            End Using
            Assert.Same(ann, block.Teacher)
            Assert.Equal(ann.Id, lesson.TeacherID)
            Assert.Same(ann, Assert.Single(IExclusion.LoadAll(AppContext.AppDatabase.Connection, 0, teachers)).Teacher)
            Assert.Empty(errors)
        Finally
            CloseFile()
        End Try
    End Sub

    ' Book a private lesson in a teacher's free slot: the teacher, an instrument, the slot's time, the term's last weekday, the students.
    <Fact>
    Public Sub ANewLessonIsProposedForTheSlotAndTheTerm()
        Dim errors As New List(Of Exception)
        Dim teachers = OpenFile(errors)
        Try
            Dim ann = teachers.FindByName("Ann Smith")
            For Each first In {"Tom", "Mia"}
                Call New Student With {.FirstName = first, .LastName = "Lee", .FamilyId = 4}.Save(AppContext.AppDatabase.Connection)
            Next
            Using f As New LessonBookingForm
                f._instrument = ann
                f._dayOfWeek = 1
                f._lessonDate = ConflictCheck.GetSlotTime(CByte(9 + 27))
                f._student = New Category With {.Name = "Room A"}
                f._lessonRecord = New ResultRecord
                f.SetLessonService(New MainForm)
                f.Show()
                Application.DoEvents()
                Assert.Equal({"Ann Smith", "Cello", "Tuesday"}, {f.LabelTeacher.Text, f.LabelInstrument.Text, f.LabelDayOfWeek.Text})
                Assert.Equal(#9:00:00 AM#.TimeOfDay, f.LessonStartTime.StartTime.TimeOfDay)
                Assert.Equal(#6/29/2027#, CDate(f.EndDateEdit.Value))
                Assert.Equal("", Convert.ToString(f.StartDateEdit.Value))
                Assert.Equal(2, f.StudentSelect.VisibleStudentCount)
            End Using
            Assert.Empty(errors)
        Finally
            CloseFile()
        End Try
    End Sub

    ' Change a booked lesson (LessonBookingForm3) and move it (LessonBookingForm2): both show the booking they were given.
    <Fact>
    Public Sub ABookedLessonIsShownForChangeAndMove()
        Dim errors As New List(Of Exception)
        Dim teachers = OpenFile(errors)
        Try
            Dim tom As New Student With {.FirstName = "Tom", .LastName = "Lee"}
            Dim booking As New ResultRecord With {.Teacher = teachers.FindByName("Ann Smith"), .Studio = New Category With {.Name = "Room A"}, .Student = tom, .Enrolment = tom, .DayIndex = 1, .StartSlot = 36, .EndSlot = 38, .IsLoaded = True, .Instrument = New Department With {.Description = "Cello"}}
            Dim owner As New MainForm
            Using boxes As New MessageBoxes(True), f As New LessonBookingForm3
                f._currentBooking = booking
                f.SetBookingStore(owner)
                f.Show()
                Application.DoEvents()
                Assert.Equal({"Room A", "Ann Smith", "Tom Lee", "Tuesday"}, {f.LabelStudio.Text, f.LabelTeacher.Text, f.LabelStudent.Text, f.LabelDayOfWeek.Text})
                Assert.Equal(#9:00:00 AM#.TimeOfDay, f.UcLessonStartTime1.StartTime.TimeOfDay)
                Assert.Empty(boxes.Texts)
            End Using
            Using parent As New Form, boxes As New MessageBoxes(True), f As New LessonBookingForm2
                parent.Show()
                f.SetPresenter(owner)
                f._booking = booking
                f.Show(parent)
                Application.DoEvents()
                Assert.Empty(boxes.Texts)
                Assert.Equal({"Ann Smith", "Room A", "Cello", "Tom Lee", "Tuesday", #9:00:00 AM#.ToShortTimeString, #9:30:00 AM#.ToShortTimeString}, {f.LabelSTeacher.Text, f.LabelSStudio.Text, f.LabelSInstrument.Text, f.LabelTitle.Text, f.LabelSDay.Text, f.LabelSStartTime.Text, f.LabelSFinishTime.Text})
                Assert.Equal(parent.Right - f.Width - 30, f.Left)
            End Using
            Assert.Empty(errors)
        Finally
            CloseFile()
        End Try
    End Sub

    ' Create a group class in a teacher's free slot (MainForm.EditCell): the new class is shown with its title, teacher, studio, weekday and time.
    <Fact>
    Public Sub ANewGroupClassIsShownForEditing()
        Dim errors As New List(Of Exception)
        Dim teachers = OpenFile(errors)
        Try
            Dim owner As New MainForm
            Using f As New GroupClassEditForm
                f._hasPendingChanges = True
                f._groupModel = New Assignment2 With {.Category = New Category With {.Name = "Room A"}, .Teacher = teachers.FindByName("Ann Smith"), .DayIndex = 1, .StartSlot = 36, .SlotCount = 5, .Capacity = 30, .Title = "Choir"}
                f.SetLessonCallbacks(AddressOf owner.FindConflict, AddressOf owner.TryApplyChange)
                f.Show()
                Application.DoEvents()
                Assert.Equal({"Choir", "Ann Smith", "Room A", "Tuesday"}, {f.TextBoxClassTitle.Text, f.LabelTeacher.Text, f.LabelStudio.Text, f.LabelDayOfWeek.Text})
                Assert.Equal(#9:00:00 AM#.TimeOfDay, f.UcLessonStartTime1.StartTime.TimeOfDay)
            End Using
            Assert.Empty(errors)
        Finally
            CloseFile()
        End Try
    End Sub

    ' The student list of a group class (what GroupClassEditForm's button opens): LessonStudentsForm lists the group's students.
    <Fact>
    Public Sub TheStudentListOfAGroupClassListsItsStudents()
        Dim errors As New List(Of Exception)
        Dim teachers = OpenFile(errors)
        Try
            Dim students As New ShiftSetting From {New ChildItem(New Student With {.FirstName = "Tom", .LastName = "Lee"}), New ChildItem(New Student With {.FirstName = "Mia", .LastName = "Lee"})}
            AppContext.AppDatabase.DataCache.typeLoader = New ChangeEventArgs(AppContext.AppDatabase.Connection)
            Using boxes As New MessageBoxes(True), f As New LessonStudentsForm
                f.GroupClass = New Assignment2 With {.Teacher = teachers.FindByName("Ann Smith"), .DayOfWeek = 1, .StartDate = #3/2/2027#, .EndDate = #6/29/2027#, .StartTime = #10:00:00 AM#, .EndTime = #11:00:00 AM#, .Title = "Choir", .MaxStudents = 8, .Enrollments = students}
                f.Show()
                Application.DoEvents()
                Assert.Equal("Tom Lee,Mia Lee", String.Join(",", f.SelectedStudentsGrid.Rows.Cast(Of C1.Win.C1FlexGrid.Row).Select(Function(r) CStr(r(0)))))
                Assert.Empty(boxes.Texts)
            End Using
            Assert.Empty(errors)
        Finally
            CloseFile()
        End Try
    End Sub

    ' A group class's name is checked against the term's group classes in the file (the data layer's class nodes,
    ' HierarchyNode.IsCodeAvailable) before its student list opens: that query is a hidden string, and its failure answers "taken".
    <Fact>
    Public Sub AGroupNameIsCheckedAgainstTheFilesGroupClasses()
        Dim errors As New List(Of Exception)
        Dim teachers = OpenFile(errors)
        Try
            Using boxes As New MessageBoxes(True), f As New GroupClassEditForm
                f._groupModel = New Assignment2 With {.Teacher = teachers.FindByName("Ann Smith"), .DayOfWeek = 1, .StartDate = #3/2/2027#, .EndDate = #6/29/2027#, .StartTime = #10:00:00 AM#, .EndTime = #11:00:00 AM#, .Price = 20D, .Cost = 10D, .Title = "Strings"}
                f.Show()
                Application.DoEvents()
                f.ButtonStudentList.PerformClick()
                Assert.Equal({"The group Strings already exists" & vbCrLf & "Please enter another Group Name."}, boxes.Texts)
            End Using
            Assert.False(Assignment2.IsNameUnique(AppContext.AppDatabase.Connection, 1, "Strings", 0))
            Assert.Empty(errors)
        Finally
            CloseFile()
        End Try
    End Sub

    ' A private lesson booked for the term (the save MainForm.TryApplyChange runs) is written as the data layer's booking;
    ' the schedule's booking list (DateRangeFilter, MainForm's GroupBookings) reads the term's bookings through ReservationList, whose SQL is hidden.
    <Fact>
    Public Sub ABookedLessonIsWrittenAsTheTermsBookingWhichTheScheduleListReadsBehindHiddenSql()
        Dim errors As New List(Of Exception)
        Dim teachers = OpenFile(errors)
        Try
            Dim cs = AppContext.AppDatabase.Connection
            Dim tom As New Student With {.FirstName = "Tom", .LastName = "Lee"}
            tom.Save(cs)
            Dim ann = teachers.FindByName("Ann Smith")
            Dim booking As New ResultRecord With {.TermId = AppContext.Codes.Id, .Teacher = ann, .Student = tom, .DayOfWeek = 1, .StartSlot = 36, .EndSlot = 38}
            booking.Save(cs)
            Dim row = Assert.Single(PeopleStore.Query(cs, "SELECT JobID, VendorID, InventoryItemID, Priority, StartSlot, EndSlot FROM Attachment").Rows.Cast(Of Data.DataRow))
            Assert.Equal({1, ann.Id, tom.Id, 1, 36, 38}, row.ItemArray.Select(Function(v) CInt(v)))
            Dim halt = Assert.ThrowsAny(Of Exception)(Sub() Call New DateRangeFilter().Fill(cs, AppContext.Codes, New AttendanceService(cs), teachers, Nothing, Nothing))
            Assert.Contains("E35271" & AppContext.Codes.Id, halt.Message)
            Assert.Empty(errors)
        Finally
            CloseFile()
        End Try
    End Sub

    ' A group class of the term is saved as the data layer's class node (the save MainForm.TryApplyChange runs) and the schedule's
    ' group class list (ConflictingLessons, MainForm's SecondaryPages) reads the term's class nodes: both queries are hidden strings.
    <Fact>
    Public Sub AGroupClassIsSavedAndListedAsTheTermsClassNodesBehindHiddenSql()
        Dim errors As New List(Of Exception)
        Dim teachers = OpenFile(errors)
        Try
            Dim cs = AppContext.AppDatabase.Connection
            Using boxes As New MessageBoxes
                Call New Assignment2 With {.CodeId = AppContext.Codes.Id, .Title = "Choir", .Teacher = teachers.FindByName("Ann Smith"), .DayOfWeek = 1, .StartSlot = 36, .EndSlot = 40}.Commit(cs)
                Assert.Contains("E33462", Assert.Single(boxes.Texts))
            End Using
            Dim halt = Assert.ThrowsAny(Of Exception)(Sub() Call New ConflictingLessons().Populate(cs, AppContext.Codes, New AttendanceService(cs), teachers, Nothing, Nothing))
            Assert.Contains("E35431E35271" & AppContext.Codes.Id, halt.Message)
            Assert.Empty(errors)
        Finally
            CloseFile()
        End Try
    End Sub
End Class
