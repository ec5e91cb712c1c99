Imports System.IO

Public Class DailyWindowsTests
    Private Shared Function Probe(open As Action, <Runtime.CompilerServices.CallerMemberName> Optional name As String = "") As String
        Dim err As String = ""
        Dim h As Threading.ThreadExceptionEventHandler = Sub(s, e) err &= e.Exception.ToString() & vbLf
        AddHandler Application.ThreadException, h
        Dim db As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".jsp")
        Attendance.DatabaseSchema.CreateDatabase(db)
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f.Modal AndAlso f.GetType().Name.Contains("Message") Then IO.File.AppendAllText("/tmp/dprobe/boxes.txt", name & ": " & CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(f)) & vbLf)
                                   If f.Modal Then f.Close()
                               Next
                           End Sub
        t.Start()
        Try
            App.AppUtilities.ImportFile(db)
            App.AppContext.Codes = New App.Dispatcher With {.IsLoaded = True, .ItemCount = 1, .StartDate = #3/1/2027#, .EndDate = #6/30/2027#}
            open()
        Catch ex As Exception
            err &= "THROWN " & ex.ToString()
        Finally
            t.Dispose()
            RemoveHandler Application.ThreadException, h
            App.AppContext.Codes = Nothing
            App.AppUtilities.ResetCurrentFile()
        End Try
        IO.File.WriteAllText("/tmp/dprobe/" & name & ".txt", err)
        Return err
    End Function

    <Fact>
    Public Sub P1_RowPicker()
        Dim r = Probe(Sub()
                          Dim l As New App.DetailRecordSet
                          l.Add(New App.Assignment2 With {.DayIndex = 1, .StartTime = #10:00:00 AM#, .Period = CByte(40), .Description = "Choir"})
                          l.Add(New App.Assignment2 With {.DayIndex = 1, .StartTime = #9:00:00 AM#, .Period = CByte(36), .Description = "Band"})
                          App.AppContext.AppDatabase.DataCache.Lessons = l
                          Using f As New App.RowPickerDialog
                              AddHandler f.Shown, Sub() IO.File.WriteAllText("/tmp/dprobe/rp.txt", String.Join(";", Enumerable.Range(0, f.PageGrid.Rows.Count).Select(Function(i) f.PageGrid.Rows(i).Visible & ":" & CStr(f.PageGrid(i, 1)) & "/" & CStr(f.PageGrid(i, 2)))))
                              f.ShowDialog()
                          End Using
                      End Sub)
        Assert.Equal("", r)
    End Sub

    <Fact>
    Public Sub P2_Swap()
        Dim r = Probe(Sub()
                          Dim cs = App.AppContext.AppDatabase.Connection
                          Call New App.Teacher With {.FirstName = "Jo", .LastName = "Bach"}.Save(cs)
                          Call New App.Teacher With {.FirstName = "Al", .LastName = "Berg"}.Save(cs)
                          Dim ts = New App.TeacherCollection(cs, -1)
                          Dim day As New App.AttendanceStatus("", #3/15/2027#)
                          day.ScheduleItems = New List(Of App.ScheduleItem) From {New App.GroupItem With {.TeacherID = ts(0).Id, .StartPeriod = 40, .EndPeriod = 44}, New App.GroupItem With {.TeacherID = ts(1).Id, .StartPeriod = 42, .EndPeriod = 46}}
                          Using f As New App.ScheduleSwapForm
                              f.Request = day
                              f.InputTeacher = ts.FindByName("jo bach")
                              AddHandler f.Shown, Sub()
                                                      IO.File.WriteAllText("/tmp/dprobe/sw.txt", f.SourceSelector.SelectedTeacher?.FullName & "|" & f.SourceSelector.Enabled & "|" & f.DestSelector.TeacherCountLabel.Text & "|" & f.DateLabel.Text)
                                                      f.DestSelector.SelectedTeacher = ts.FindByName("al berg")
                                                      f.ButtonSave.PerformClick()
                                                      IO.File.AppendAllText("/tmp/dprobe/sw.txt", "|" & f.DestSelector.SelectedTeacher?.FullName & "|" & f.Visible & f.DialogResult.ToString())
                                                  End Sub
                              f.ShowDialog()
                          End Using
                      End Sub)
        Assert.Equal("", r)
    End Sub

    <Fact>
    Public Sub P3_Details()
        Dim r = Probe(Sub()
                          Using owner As New App.AttendanceForm3, f As New App.LessonDetailsForm
                              f._lessonDate = #3/15/2027#
                              f._lengthMinutes = 40
                              f._studio = New Attendance.Category
                              f.SetService(owner)
                              f._attendance = New App.AttendanceStatus("", #3/15/2027#)
                              f.ShowDialog()
                          End Using
                      End Sub)
        Assert.Equal("", r)
    End Sub

    <Fact>
    Public Sub P4_Move()
        Dim r = Probe(Sub()
                          Call New App.Teacher With {.LastName = "Bach", .FirstName = "Jo"}.Save(App.AppContext.AppDatabase.Connection)
                          Dim cache = App.AppContext.AppDatabase.DataCache
                          cache.groupLoader = New App.TeacherCollection(App.AppContext.AppDatabase.Connection, -1)
                          cache.groupLoader.SetPageSource(New App.ChangeEventArgs(App.AppContext.AppDatabase.Connection))
                          Dim t = cache.groupLoader.Item(0)
                          Dim studio As New Attendance.Category With {.Name = "Studio B"}
                          App.AppContext.AppDatabase.DataCache.Exclusions = New ArrayList
                          Call New App.IExclusion With {.StudioId = studio.Id, .DayOfWeek = 1, .StartSlot = 36, .FinishSlot = 48, .Teacher = t}.Save(Nothing)
                          Using owner As New App.AttendanceForm3, f As New App.LessonMoveForm
                              GetType(App.AttendanceForm3).GetField("_cellFlags", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(owner, Array.CreateInstance(GetType(App.AttendanceStatus.AttendanceFlag), 67, 6))
                              f.SelectedDate = #3/15/2027#
                              f.Item = New App.GroupItem With {.StartSlot = 40, .EndSlot = 44, .StartTime = #10:00:00 AM#, .EndTime = #11:00:00 AM#, .Teacher = t}
                              f.Context = New App.AttendanceStatus("", #3/15/2027#)
                              f.SetOwnerForm(owner)
                              f.Show(owner)
                              f.StartDate = #3/15/2027#
                              f.Period = App.ConflictCheck.GetPeriod(CByte(40))
                              f.Group = studio
                              f.ShowInitialValues()
                              IO.File.WriteAllText("/tmp/dprobe/mv.txt", f.TeacherLabel.Text & "|" & f.StartTimeLabel.Text & "|" & f.LabelTargetStudio.Text & "|" & f.LabelTeacherName.Text & "|" & f.GroupMoveTo.Visible)
                              f.Close()
                          End Using
                      End Sub)
        Assert.Equal("", r)
    End Sub

    <Fact>
    Public Sub P5_Info()
        Dim r = Probe(Sub()
                          Dim fam As New Attendance.Account
                          Dim s As New Attendance.Student With {.FirstName = "Ann"}
                          fam.Students.Add(s)
                          Using f As New App.LessonInfoForm
                              f.StudentSource = fam
                              f.InitialStudent = s
                              f.ShowDialog()
                          End Using
                      End Sub)
        Assert.Equal("", r)
    End Sub

    <Fact>
    Public Sub P6_Students()
        Dim r = Probe(Sub()
                          App.AppContext.AppDatabase.DataCache.typeLoader = New App.ChangeEventArgs(App.AppContext.AppDatabase.Connection)
                          Dim lesson As New App.ContainerItem With {.Assignments = New List(Of Object) From {New App.Assignment(New Attendance.Student With {.FirstName = "Ann", .LastName = "Lee"}) With {.StatusText = "", .Price = 20D}}}
                          Using f As New App.LessonStudentsForm
                              f.SelectedItem = lesson
                              AddHandler f.Shown, Sub() IO.File.WriteAllText("/tmp/dprobe/ls.txt", String.Join(";", Enumerable.Range(0, f.SelectedStudentsGrid.Rows.Count).Select(Function(i) CStr(f.SelectedStudentsGrid(i, 0)) & "," & CStr(f.SelectedStudentsGrid(i, 1)))) & f.GroupPriceEdit.Value & f.LessonDetailsGroupBox.Text)
                              f.ShowDialog()
                          End Using
                      End Sub)
        Assert.Equal("", r)
    End Sub

    <Fact>
    Public Sub P7_Edit()
        Dim r = Probe(Sub()
                          Call New App.Teacher With {.LastName = "Bach", .FirstName = "Jo"}.Save(App.AppContext.AppDatabase.Connection)
                          App.AppContext.AppDatabase.DataCache.groupLoader = New App.TeacherCollection(App.AppContext.AppDatabase.Connection, -1)
                          Dim t = App.AppContext.AppDatabase.DataCache.groupLoader(0)
                          Dim studio As New Attendance.Category With {.Name = "Studio A"}
                          App.AppContext.AppDatabase.DataCache.Exclusions = New ArrayList
                          Call New App.IExclusion With {.StudioId = studio.Id, .DayOfWeek = 1, .StartSlot = 36, .FinishSlot = 48, .Teacher = t}.Save(Nothing)
                          Using f As New App.LessonEditForm2
                              AddHandler f.Shown, Sub() IO.File.WriteAllText("/tmp/dprobe/le.txt", t.Id & "/" & App.IExclusion.GetDefaultTeacherId(Nothing, f.NewStartDateTime, 0, f.CurrentStudio.Id, 40) & f.NewStartDateTime.ToString("s") & "s" & f.CurrentStudio.Id & App.IExclusion.GetDefaultTeacherId(Nothing, #3/15/2027#, 0, 0, 40) & "g" & (App.AppContext.AppDatabase.DataCache.groupLoader.GetById(1) Is Nothing) & f.MainLesson.Title & (f.MainLesson.Studio Is Nothing) & "/" & CStr(f.StartTime) & "/" & If(f.CurrentTeacher Is Nothing, "noT", f.CurrentTeacher.FullName) & "/" & If(f.MainLesson.Teacher Is Nothing, "noML", "ML") & App.AppContext.AppDatabase.DataCache.groupLoader.Count & f.LabelTeacher.Text & "|" & f.LabelStudio.Text & "|" & f.LabelDate.Text)
                              f.Context = New App.AttendanceStatus("", #3/15/2027#)
                              f.IsNew = True
                              f.IsLocked = False
                              f.TimeSlot = App.ConflictCheck.GetTimeSlot(CByte(40))
                              f.Group = studio
                              f.SelectedDate = #3/15/2027#
                              f.ShowDialog()
                          End Using
                      End Sub)
        Assert.Equal("", r)
    End Sub

    <Fact>
    Public Sub P8_EditContainer()
        Dim r = Probe(Sub()
                          Dim cache = App.AppContext.AppDatabase.DataCache
                          cache.groupLoader = New App.TeacherCollection(App.AppContext.AppDatabase.Connection, -1)
                          Dim day As New App.AttendanceStatus("", #3/15/2027#)
                          Dim studio As New Attendance.Category With {.Name = "Studio C"}
                          Dim c As New App.ContainerItem(Nothing, day) With {.Title = "Duo", .Studio = studio, .StartTime = #10:00:00 AM#, .EndTime = #11:00:00 AM#, .StudentList = New App.LessonSessionList}
                          c.StudentList.Add(New App.Assignment(New Attendance.Student With {.FirstName = "Ann"}))
                          Using owner As New App.AttendanceForm3, f As New App.LessonEditForm2
                              f.Context = day
                              f.Container = c
                              f.IsNew = False
                              f.IsLocked = False
                              f.Group = c.Group
                              f.SelectedDate = #3/15/2027#
                              AddHandler f.Shown, Sub() IO.File.WriteAllText("/tmp/dprobe/ec.txt", f.TextBoxLessonTitle.Text & "|" & f.LabelStudio.Text & "|" & f.LabelStudents.Text & "|" & f.TextBoxLessonTitle.Enabled)
                              f.ShowDialog()
                          End Using
                      End Sub)
        Assert.Equal("", r)
    End Sub

    <Fact>
    Public Sub P9_EditGroup()
        Dim r = Probe(Sub()
                          Dim day As New App.AttendanceStatus("", #3/15/2027#)
                          Dim g As New App.GroupItem With {.StartSlot = 40, .EndSlot = 44, .Context = day}
                          Using f As New App.LessonEditForm2
                              f.Context = day
                              f.IsNew = False
                              f.Item = g
                              f.Group = g.Group
                              f.SelectedDate = #3/15/2027#
                              f.ShowDialog()
                          End Using
                      End Sub)
        Assert.Equal("", r)
    End Sub

    <Fact>
    Public Sub P10_Spot()
        Dim r = Probe(Sub()
                          Dim cache = App.AppContext.AppDatabase.DataCache
                          cache.Exclusions = New App.EntryRepository
                          Dim t As New App.Teacher With {.LastName = "Bach"}
                          Using v As New App.TeacherScheduleForm, f As New App.LessonEditDialog
                              f._isNewRecord = True
                              f._currentTeacher = t
                              f._lessonIndex = 40
                              f._recordVersion = 44
                              f._selectedOwner = New Attendance.Category
                              f._initialDayOfWeek = 2
                              f.SetScheduleValidator(v)
                              AddHandler f.Shown, Sub() f.DialogResult = DialogResult.OK
                              f.ShowDialog()
                          End Using
                          Dim b = DirectCast(cache.Exclusions, App.EntryRepository)(0)
                          IO.File.WriteAllText("/tmp/dprobe/sp.txt", b.StartSlot & "-" & b.EndSlot & " " & b.DayOfWeek & " " & b.Teacher.LastName & " " & DirectCast(cache.Exclusions, App.EntryRepository).Count)
                      End Sub)
        Assert.Equal("", r)
    End Sub
End Class
