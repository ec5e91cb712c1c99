' The family lessons grid of the daily schedule's billing and entry windows, and the family's students with lessons.
Public Class DailyTests
    <Fact>
    Public Sub AFamilysLessonsFillTheGridInDayOrderAndAStudentWithoutLessonsGetsOneRow()
        Dim family As New Attendance.Account()
        Dim ann As New Attendance.Student With {.FirstName = "Ann", .ClassName = "Piano"}
        Dim lessons As New App.StudentLessons
        lessons.Add(New App.LessonRecord With {.DayCode = 3, .Description = "Tuesday piano", .Teacher = New App.Teacher With {.LastName = "Bach"}})
        lessons.Add(New App.LessonRecord With {.DayCode = 2, .Description = "Monday piano"})
        ann.Assignments = lessons
        family.Students.Add(ann)
        family.Students.Add(New Attendance.Student With {.FirstName = "Ben", .ClassName = "Violin", .Assignments = New App.StudentLessons})

        Using grid As New C1.Win.C1FlexGrid.C1FlexGrid()
            Dim names() As String = {"CLanI", "CLanName", "DataJoin", "beghtime", "Type", "staffs", "students", "EndTime", "Lastnames", "Control", "Comments", "day"}
            grid.Cols.Count = names.Length
            For i As Integer = 0 To names.Length - 1
                grid.Cols(i).Name = names(i)
            Next
            App.GridPopulator.PopulateGrid(grid, family, ann)

            Assert.Equal(4, grid.Rows.Count)
            Assert.Equal("Monday piano", grid.Rows(1)("DataJoin"))
            Assert.Equal("Tuesday piano", grid.Rows(2)("DataJoin"))
            Assert.Equal("Bach", grid.Rows(2)("Lastnames"))
            Assert.Equal("NO VIOLIN", grid.Rows(3)("DataJoin"))
            Assert.Equal(1, grid.Row)
        End Using
    End Sub

    ' The students an administrator's invoice save asks about (StudentListForm): the family's students with lesson minutes taken.
    <Fact>
    Public Sub TheInvoiceSaveListsTheFamilysStudentsThatTakeLessons()
        Dim family As New Attendance.Account()
        Dim tom As New Attendance.Student With {.FirstName = "Tom", .Assignments = New App.StudentLessons From {New App.ResultRecord With {.StartTime = #9:00:00 AM#, .EndTime = #9:30:00 AM#}}}
        family.AddStudent(tom)
        family.AddStudent(New Attendance.Student With {.FirstName = "Mia", .Assignments = New App.StudentLessons})
        Using f As New App.StudentListForm With {._roster = family}
            f.Show()
            Application.DoEvents()
            Assert.Equal(2, f.StudentGrid.Rows.Count)
            Assert.Same(tom, f.StudentGrid.Rows(1).UserData)
        End Using
    End Sub
End Class
