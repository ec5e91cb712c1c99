Imports App
Imports Attendance

' Teachers and students saved to a school file and found again through the program's collections.
Public Class PeopleTests
    Private Shared Function NewFile() As String
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".db")
        DatabaseSchema.CreateDatabase(path)
        Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=""" & path & """"
    End Function

    <Fact>
    Public Sub ATeacherIsAddedEditedAndDeleted()
        Dim file = NewFile()
        Dim t As New Teacher With {.FirstName = "Ann", .LastName = "Smith", .HomePhone = "5551234", .LessonRate = 25D}
        t.Save(file)

        Dim found = New TeacherCollection(file, -1).FindByName("ann smith")
        Assert.Equal(25D, found.Price)
        found.MobilePhone = "5559876"
        DirectCast(found, IEditable(Of Teacher)).MarkModified()
        found.Save(file)
        Assert.Equal("5559876", New TeacherCollection(file, -1).FindById(t.Id).Mobile)

        found.Delete(file)
        Assert.Empty(New TeacherCollection(file, -1))
    End Sub

    <Fact>
    Public Sub TwoStudentsOfAFamilyAreFoundAgainByNameAndByNumber()
        Dim file = NewFile()
        For Each first In {"Tom", "Mia"}
            Dim s As New Student With {.FirstName = first, .LastName = "Lee", .FamilyId = 4, .Phone = "5550101"}
            s.Save(file)
        Next

        Dim students As New AttendanceService(file)
        Assert.Equal(2, students.Count)
        Assert.Same(students(0).Family, students(1).Family)
        Assert.Equal("Mia Lee, Tom Lee", students(0).Family.GetStudentNames())
        Assert.Equal(2, students.Where(Function(s) s.MatchesSearch("5550101")).Count())
        Assert.Equal("Mia", students.Single(Function(s) s.MatchesSearch("MIA")).FirstName)
    End Sub

    <Fact>
    Public Sub ATeacherOrStudentWithoutANameIsRefusedAndAPhoneTwiceIsADuplicate()
        Assert.False(Teacher.HasRequiredFields(New Teacher With {.FirstName = "Ann"}))
        Assert.False(Student.IsComplete(New Student With {.FirstName = " "}))

        Dim list As New TeacherCollection
        Dim a As New Teacher With {.FirstName = "A", .LastName = "B", .HomePhone = "5551111"}
        list.AddItem(a)
        list.AddItem(New Teacher With {.FirstName = "C", .LastName = "D", .MobilePhone = "5551111"})
        Assert.Equal("C D", list.FindDuplicate(a).Name)
        Assert.Null(list.FindDuplicate(New Teacher With {.HomePhone = "5552222"}))
    End Sub
End Class
