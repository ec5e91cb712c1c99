' Student database: the file's students are listed in the window and narrowed by the search text.
Public Class StudentDatabaseTests
    <Fact>
    Public Sub TheStudentsOnFileAreListedAndFoundBySearchText()
        Dim cs = DataLayerTests.NewDatabase()
        For Each name In {"Tom Lee", "Mia Lee", "Ann Cho"}
            Dim s As New Attendance.Student With {.FirstName = name.Split(" "c)(0), .LastName = name.Split(" "c)(1), .FamilyId = If(name.EndsWith("Lee"), 4, 5)}
            s.Save(cs)
        Next
        Assert.Equal("", App.AppUtilities.ImportFile(cs.Split(""""c)(1)))
        Try
            Using f As New App.ConfigurationForm
                f.Show()
                Application.DoEvents()
                f.PageTree.TextBoxSearchString.Text = "Lee"
                f.PageTree.ApplySearchFilter()
                Assert.Equal(2, f.PageTree.VisibleStudentCount)
                f.Close()
            End Using
        Finally
            App.AppUtilities.ResetCurrentFile()
        End Try
    End Sub
End Class
