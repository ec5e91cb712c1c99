Imports System.IO
Imports System.Reflection
Imports App

' The dialogs the daily schedule (AttendanceForm3) opens, each set up as its opener does, on a new school file.
Public Class DailyWindowsTests
    Private ReadOnly _errors As New List(Of Exception)
    Private ReadOnly _boxes As New List(Of String)

    ' Runs the job on an open file with a school year; collects what the windows raise and the message boxes they show (and closes them).
    Private Sub OnFile(job As Action)
        Dim db As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".jsp")
        Attendance.DatabaseSchema.CreateDatabase(db)
        Dim h As Threading.ThreadExceptionEventHandler = Sub(s, e) _errors.Add(e.Exception)
        AddHandler Application.ThreadException, h
        Using t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal AndAlso x.GetType().Name.StartsWith("MessageBox")).ToList()
                                       _boxes.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(f)))
                                       f.Close()
                                   Next
                               End Sub
            t.Start()
            Try
                Assert.Equal("", AppUtilities.ImportFile(db))
                AppContext.Codes = New Dispatcher With {.IsLoaded = True, .ItemCount = 1, .StartDate = #3/1/2027#, .EndDate = #6/30/2027#}
                job()
            Finally
                RemoveHandler Application.ThreadException, h
                AppContext.Codes = Nothing
                AppUtilities.ResetCurrentFile()
            End Try
        End Using
        Assert.Empty(_errors)
    End Sub

    Private Shared ReadOnly Property Cache As SessionCache
        Get
            Return AppContext.AppDatabase.DataCache
        End Get
    End Property

    ' Teachers saved to the file and loaded back, as the session's teacher list holds them.
    Private Shared Function SavedTeachers(ParamArray names() As String) As TeacherCollection
        For Each n In names
            Call New Teacher With {.Name = n}.Save(AppContext.AppDatabase.Connection)
        Next
        Return New TeacherCollection(AppContext.AppDatabase.Connection, -1)
    End Function

    ' A teacher's availability block (weekday, slots 36-48) saved to the file.
    Private Shared Sub Available(t As Teacher, studio As Attendance.Category)
        Call New IExclusion With {.StudioId = studio.Id, .DayOfWeek = 1, .StartSlot = 36, .FinishSlot = 48, .Teacher = t}.Save(AppContext.AppDatabase.Connection)
    End Sub

    Private Shared Sub OnShown(f As Form, look As Action)
        AddHandler f.Shown, Sub()
                                look()
                                f.Close()
                            End Sub
    End Sub

    <Fact>
    Public Sub PickingAGroupClassListsTheTermsClassesUnderTheirDayInTimeOrder()
        Dim rows As New List(Of String)
        OnFile(Sub()
                   Dim lessons As New DetailRecordSet
                   lessons.Add(New Assignment2 With {.DayIndex = 1, .StartTime = #10:00:00 AM#, .Period = CByte(40), .Description = "Choir"})
                   lessons.Add(New Assignment2 With {.DayIndex = 1, .StartTime = #9:00:00 AM#, .Period = CByte(36), .Description = "Band"})
                   Cache.Lessons = lessons
                   Using f As New RowPickerDialog
                       OnShown(f, Sub() rows.AddRange(From r As C1.Win.C1FlexGrid.Row In f.PageGrid.Rows Where r.Visible AndAlso r.Index > 0 Select CStr(r("Description"))))
                       f.ShowDialog()
                   End Using
               End Sub)
        Assert.Equal({AppContext.DayNames(1), "Band", "Choir"}, rows)
    End Sub

    <Fact>
    Public Sub ANewLessonInAnEmptyCellTakesTheTeacherAvailableInThatSlot()
        Dim shown As String = ""
        OnFile(Sub()
                   Cache.groupLoader = SavedTeachers("Jo Bach")
                   Dim studio As New Attendance.Category With {.Name = "Studio A"}
                   Available(Cache.groupLoader(0), studio)
                   Using f As New LessonEditForm2
                       f.Context = New AttendanceStatus("", #3/15/2027#)
                       f.IsNew = True
                       f.IsLocked = False
                       f.TimeSlot = ConflictCheck.GetTimeSlot(CByte(40))
                       f.Group = studio
                       f.SelectedDate = #3/15/2027#
                       OnShown(f, Sub() shown = f.LabelTeacher.Text & "|" & f.LabelStudio.Text & "|" & f.LabelDate.Text & "|" & f.LabelStudents.Text)
                       f.ShowDialog()
                   End Using
               End Sub)
        Assert.Equal("Jo Bach|Studio A|15/03/2027|0 student(s)", shown)
    End Sub

    <Fact>
    Public Sub AnExistingLessonOpensWithItsTitleLockedAndItsStudentsCounted()
        Dim shown As String = ""
        OnFile(Sub()
                   Cache.groupLoader = SavedTeachers()
                   Dim day As New AttendanceStatus("", #3/15/2027#)
                   Dim lesson As New ContainerItem(Nothing, day) With {.Title = "Duo", .Studio = New Attendance.Category With {.Name = "Studio C"}, .StartTime = #10:00:00 AM#, .EndTime = #11:00:00 AM#, .StudentList = New LessonSessionList}
                   lesson.StudentList.Add(New Assignment(New Attendance.Student With {.FirstName = "Ann"}))
                   lesson.StudentList.Add(New Assignment(New Attendance.Student With {.FirstName = "Ben"}))
                   Using f As New LessonEditForm2
                       f.Context = day
                       f.Container = lesson
                       f.IsNew = False
                       f.IsLocked = False
                       f.Group = lesson.Group
                       f.SelectedDate = #3/15/2027#
                       OnShown(f, Sub() shown = f.TextBoxLessonTitle.Text & "|" & f.TextBoxLessonTitle.Enabled & "|" & f.LabelStudents.Text)
                       f.ShowDialog()
                   End Using
               End Sub)
        Assert.Equal("Duo|False|2 student(s)", shown)
    End Sub

    ' A start typed a little past a quarter hour goes back to it; 10:52 keeps its hour.
    <Fact>
    Public Sub ATypedStartTimeSnapsToTheNearestQuarterHour()
        Dim shown As New List(Of Date)
        OnFile(Sub()
                   Cache.groupLoader = SavedTeachers()
                   Dim day As New AttendanceStatus("", #3/15/2027#)
                   Dim lesson As New ContainerItem(Nothing, day) With {.Title = "Duo", .Studio = New Attendance.Category With {.Name = "Studio C"}, .StartTime = #10:00:00 AM#, .EndTime = #11:00:00 AM#, .StudentList = New LessonSessionList}
                   Using f As New LessonEditForm2
                       f.Context = day
                       f.Container = lesson
                       f.IsNew = False
                       f.IsLocked = False
                       f.Group = lesson.Group
                       f.SelectedDate = #3/15/2027#
                       OnShown(f, Sub()
                                      For Each typed In {#10:17:00 AM#, #10:52:00 AM#}
                                          f.UcLessonStartTime1.StartTimeInput.Value = Today.Add(typed.TimeOfDay)
                                          shown.Add(f.UcLessonStartTime1.StartTime)
                                      Next
                                  End Sub)
                       f.ShowDialog()
                   End Using
               End Sub)
        Assert.Equal({#10:15:00 AM#, #10:45:00 AM#}, shown)
    End Sub

    <Fact>
    Public Sub MovingALessonShowsItsSourceAndTheTeacherOfTheTargetSlot()
        Dim shown As String = ""
        OnFile(Sub()
                   Cache.groupLoader = SavedTeachers("Jo Bach")
                   Cache.groupLoader.SetPageSource(New ChangeEventArgs(AppContext.AppDatabase.Connection))
                   Dim t = Cache.groupLoader(0)
                   Dim studio As New Attendance.Category With {.Name = "Studio B"}
                   Available(t, studio)
                   Using owner As New AttendanceForm3, f As New LessonMoveForm
                       ' The day sheet flags the cell whose editor is open.
                       GetType(AttendanceForm3).GetField("_cellFlags", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(owner, New AttendanceStatus.AttendanceFlag(66, 5) {})
                       f.SelectedDate = #3/15/2027#
                       f.Item = New GroupItem With {.StartTime = #9:00:00 AM#, .EndTime = #9:30:00 AM#, .Teacher = t}
                       f.Context = New AttendanceStatus("", #3/15/2027#)
                       f.SetOwnerForm(owner)
                       f.Show(owner)
                       f.StartDate = #3/15/2027#
                       f.Period = ConflictCheck.GetPeriod(CByte(40))
                       f.Group = studio
                       f.ShowInitialValues()
                       shown = f.TeacherLabel.Text & "|" & f.StartTimeLabel.Text & "|" & f.LabelTargetStudio.Text & "|" & f.LabelTeacherName.Text & "|" & f.GroupMoveTo.Visible
                       f.Close()
                   End Using
               End Sub)
        Assert.Equal("Jo Bach|09:00|Studio B|Jo Bach|True", shown)
    End Sub

    <Fact>
    Public Sub TheStudentsOfALessonAreListedAndTheSelectedOnesPriceShown()
        Dim shown As String = ""
        OnFile(Sub()
                   Cache.typeLoader = New ChangeEventArgs(AppContext.AppDatabase.Connection)
                   Dim lesson As New ContainerItem With {.Assignments = New List(Of Object) From {
                       New Assignment(New Attendance.Student With {.FirstName = "Ann", .LastName = "Lee"}) With {.StatusText = "", .Price = 20D}}}
                   Using f As New LessonStudentsForm
                       f.SelectedItem = lesson
                       OnShown(f, Sub() shown = f.SelectedStudentsGrid.Rows.Count & "|" & CStr(f.SelectedStudentsGrid(0, 0)) & "|" & f.GroupPriceEdit.Value & "|" & f.GroupLessonDetailsGroupBox.Visible)
                       f.ShowDialog()
                   End Using
               End Sub)
        Assert.Equal("1|Ann Lee|20|True", shown)
    End Sub

    <Fact>
    Public Sub ATeachersDayCannotGoToATeacherWithOverlappingLessons()
        Dim shown As String = ""
        Dim result As DialogResult
        OnFile(Sub()
                   Dim ts = SavedTeachers("Jo Bach", "Al Berg")
                   Dim jo = ts.FindByName("jo bach"), al = ts.FindByName("al berg")
                   Dim day As New AttendanceStatus("", #3/15/2027#)
                   day.ScheduleItems = New List(Of ScheduleItem) From {
                       New GroupItem With {.TeacherID = jo.Id, .StartPeriod = 40, .EndPeriod = 44},
                       New GroupItem With {.TeacherID = al.Id, .StartPeriod = 42, .EndPeriod = 46}}
                   Using f As New ScheduleSwapForm
                       f.Request = day
                       f.InputTeacher = jo
                       AddHandler f.Shown, Sub()
                                               shown = f.SourceSelector.SelectedTeacher.FullName & "|" & f.SourceSelector.Enabled & "|" & f.DestSelector.TeacherCountLabel.Text
                                               f.DestSelector.SelectedTeacher = al
                                               f.ButtonSave.PerformClick()
                                               result = f.DialogResult
                                               f.Close()
                                           End Sub
                       f.ShowDialog()
                   End Using
               End Sub)
        Assert.Equal("Jo Bach|False|Count:     2", shown)
        Assert.Equal(DialogResult.None, result)
        Assert.Equal({"Al Berg has existing periods. Clear the overlapping periods of Al Berg first. Saving cannot continue."}, _boxes)
    End Sub

    ' Teacher availability (TeacherScheduleForm's new spot): the dialog writes the block to the file, and the window's list
    ' (EntryRepository.LoadForCode, as TeacherScheduleForm loads it) reads the term's blocks back with their teachers.
    <Fact>
    Public Sub DefiningASpotSavesTheTeachersAvailabilityForThatDayAndSlots()
        Dim spots As New EntryRepository
        OnFile(Sub()
                   AppContext.Codes.Id = 1
                   Dim teachers = SavedTeachers("Jo Bach")
                   Using schedule As New TeacherScheduleForm, f As New LessonEditDialog
                       f._isNewRecord = True
                       f._currentTeacher = teachers(0)
                       f._lessonIndex = 40
                       f._recordVersion = 44
                       f._selectedOwner = New Attendance.Category
                       f._initialDayOfWeek = 2
                       f.SetScheduleValidator(schedule)
                       AddHandler f.Shown, Sub() f.DialogResult = DialogResult.OK
                       f.ShowDialog()
                   End Using
                   spots.LoadForCode(AppContext.AppDatabase.Connection, AppContext.Codes, New TeacherCollection(AppContext.AppDatabase.Connection, -1))
               End Sub)
        Dim spot = Assert.Single(spots)
        Assert.Equal({40, 44, 2}, {spot.StartSlot, spot.EndSlot, spot.DayOfWeek})
        Assert.Equal("Jo Bach", spot.Teacher.FullName)
    End Sub

    ' Teacher availability's tile (TeacherScheduleForm's selected spot): the spot's hours and minutes and its lesson count,
    ' all cleared once no spot is selected.
    <Fact>
    Public Sub TheSelectedSpotsTileShowsItsTimesAndClearsWithoutASpot()
        Dim shown As String = ""
        OnFile(Sub()
                   Using tile As New LessonSlotControl
                       tile._selectedSpot = New IExclusion With {.DayOfWeek = 1, .StartSlot = 36, .FinishSlot = 42, .AvaibaleStartTime = #9:05:00 AM#, .AvaibaleFinishTime = #10:30:00 AM#}
                       tile.RefreshDisplay()
                       shown = tile.StartTimeLabel.Text & "|" & tile.FinishTimeLabel.Text & "|" & tile.LessonCountLabel.Text
                       tile._selectedSpot = Nothing
                       tile.RefreshDisplay()
                       shown &= "|" & tile.StartTimeLabel.Text & "|" & tile.LessonCountLabel.Text
                   End Using
               End Sub)
        Assert.Equal("09:05|10:30|BOS||", shown)
    End Sub

    ' A day's sheet (the daily schedule's Save, through CalendarModel): its lessons are written by the data layer's attendance
    ' records and a date's sheet is looked up among its day records; both queries are hidden strings. (What a sheet loads for
    ' its day, AttendanceStatus.New, is another issue's.)
    <Fact>
    Public Sub ADaysSheetIsSavedAndLookedUpThroughTheDataLayerBehindHiddenSql()
        OnFile(Sub()
                   Dim cs = AppContext.AppDatabase.Connection
                   Dim day As New AttendanceStatus(cs, #3/15/2027#)
                   day.Add(GroupItem.CreateGroupItem(New Attendance.AttendanceRecord, day))
                   Assert.Contains("E19949", Assert.ThrowsAny(Of Exception)(Sub() Call New CalendarModel().Save(day, cs)).Message)
                   Assert.Equal("E15206", Assert.ThrowsAny(Of Exception)(Function() CalendarModel.IsNewDate(cs, day.ScheduleDate)).Message)
               End Sub)
    End Sub
End Class
