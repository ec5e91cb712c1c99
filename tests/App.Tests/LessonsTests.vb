' The day's schedule, terms and pay sheets the lesson forms work on.
Public Class LessonsTests
    Private Shared Function Lesson(teacher As Object, startSlot As Integer, endSlot As Integer) As App.GroupItem
        Return New App.GroupItem With {.Teacher = teacher, .StartSlot = startSlot, .EndSlot = endSlot}
    End Function

    <Fact>
    Public Sub ALessonIsBookedInAFreeSlotAndRefusedInATakenOne()
        Dim teacher As New Object
        Dim day As New App.AttendanceStatus("", #3/15/2027#)
        day.Add(Lesson(teacher, 36, 40))
        Assert.Equal(App.ConflictCheck.ConflictResult.None, day.CheckConflict(Lesson(teacher, 40, 44)))
        Assert.Equal(App.ConflictCheck.ConflictResult.TeacherBusy, day.CheckConflict(Lesson(teacher, 38, 42)))
    End Sub

    <Fact>
    Public Sub ALockedDayRefusesEveryLesson()
        Dim day As New App.AttendanceStatus("", #3/15/2027#) With {.IsLocked = True}
        Assert.Equal(App.ConflictCheck.ConflictResult.DateLocked, day.CheckConflict(Lesson(New Object, 40, 44)))
    End Sub

    <Fact>
    Public Sub AHolidayClosesADayOfTheTerm()
        Dim previous = App.AppContext.AppDatabase
        App.AppContext.AppDatabase = New App.AppStartup(IO.Path.Combine(IO.Path.GetTempPath(), "lessons.jsp"))
        Try
            Dim holidays As New App.DateValidator()
            holidays.Add(New Attendance.Entry With {.HolidayDate = #3/16/2027#})
            App.AppContext.AppDatabase.DataCache.Holidays = holidays
            Dim term As New App.Dispatcher With {.StartDate = #3/1/2027#, .EndDate = #6/30/2027#}
            Assert.True(term.IsSchoolDay(#3/15/2027#))
            Assert.False(term.IsSchoolDay(#3/16/2027#))
            Assert.Equal(#3/17/2027#, term.NextSchoolDay(#3/15/2027#))
            Assert.True(term.IsClosed(#7/1/2027#))
        Finally
            App.AppContext.AppDatabase = previous
        End Try
    End Sub

    <Fact>
    Public Sub APaySheetTotalsTheTeachersLessons()
        Dim monday As New App.PageDocument.DayEntry With {.Lessons = New List(Of Object) From {
            New App.ResultRecord With {.Price = 20D}, New App.ResultRecord With {.Price = 20D}}}
        Dim tuesday As New App.PageDocument.DayEntry With {.Lessons = New List(Of Object) From {New App.ResultRecord With {.Price = 30D}}}
        Dim sheet As New App.PageDocument With {.DayLists = New List(Of App.PageDocument.DayEntry) From {monday, tuesday}}
        sheet.UpdateTotals()
        Assert.Equal(3, sheet.TotalCount)
        Assert.Equal(70D, sheet.TotalValue)
    End Sub
End Class

' The school terms the term and year windows list, read from the file through the data layer.
Public Class TermTests
    <Fact>
    Public Sub TheTermsOfTheFileAreLoadedAndFoundByDate()
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".mdb")
        Attendance.DatabaseSchema.CreateDatabase(file)
        Dim cs As String = New App.AppStartup(file).Connection
        Using c As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & file), cmd As New Mono.Data.Sqlite.SqliteCommand("INSERT INTO CounterBalance_C (E38911, E27190, E38930, E38951, E38964) VALUES ('Spring', '2027-03-01 00:00:00', '2027-06-30 00:00:00', 1, '')", c)
            c.Open()
            cmd.ExecuteNonQuery()
        End Using
        Dim terms As New App.Selector(cs)
        Assert.Equal("Spring", terms.FindByDate(#3/15/2027#).Title)
        Assert.Null(terms.FindByDate(#7/15/2027#))
    End Sub
End Class
