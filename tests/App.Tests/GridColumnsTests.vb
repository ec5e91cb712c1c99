' Rapid entry of teachers: the grid's columns come from the form's resources.
Public Class GridColumnsTests
    <Fact>
    Public Sub ATeacherTypedIntoTheTeacherGridIsSaved()
        Dim cs = DataLayerTests.NewDatabase()
        Assert.Equal("", App.AppUtilities.ImportFile(cs.Split(""""c)(1)))
        Try
            Using f As New App.TeacherListForm
                f.Show()
                Application.DoEvents()
                f.ButtonAddNewTeacher.PerformClick()
                Dim g = f.C1FlexGridTeacherList
                For Each kv In {({"S14668", "Lee"}), ({"S14679", "Ann"})}
                    g.StartEditing(g.Row, g.Cols.IndexOf(kv(0)))
                    g.Editor.Text = kv(1)
                    Assert.True(g.FinishEditing())
                Next
                f.Close()
            End Using
            Assert.NotNull(New App.TeacherCollection(cs, -1).FindByName("ann lee"))
        Finally
            App.AppUtilities.ResetCurrentFile()
        End Try
    End Sub

    ' The delete button removes the selected teacher's row and the teacher from the file.
    <Fact>
    Public Sub TheSelectedTeacherIsDeletedFromTheGridAndTheFile()
        Dim cs = DataLayerTests.NewDatabase()
        Assert.Equal("", App.AppUtilities.ImportFile(cs.Split(""""c)(1)))
        Try
            Call New App.Teacher With {.FirstName = "Ann", .LastName = "Lee"}.Save(cs)
            Using boxes As New MessageBoxes, f As New App.TeacherListForm
                f.Show()
                Application.DoEvents()
                Dim g = f.C1FlexGridTeacherList
                g.Row = g.Rows.Fixed
                f.ButtonDeleteTeacher.PerformClick()
                Assert.Equal(g.Rows.Fixed, g.Rows.Count)
                Assert.Empty(boxes.Texts)
                f.Close()
            End Using
            Assert.Null(New App.TeacherCollection(cs, -1).FindByName("ann lee"))
        Finally
            App.AppUtilities.ResetCurrentFile()
        End Try
    End Sub

    ' A No to the duplicate-phone prompt removes the new teacher's row; adding another is allowed again.
    <Fact>
    Public Sub ANoToTheDuplicatePhonePromptRemovesTheNewTeachersRow()
        Dim cs = DataLayerTests.NewDatabase()
        Assert.Equal("", App.AppUtilities.ImportFile(cs.Split(""""c)(1)))
        Try
            Call New App.Teacher With {.FirstName = "Ann", .LastName = "Lee", .HomePhone = "5551234567"}.Save(cs)
            Using boxes As New MessageBoxes, f As New App.TeacherListForm
                f.Show()
                Application.DoEvents()
                Dim g = f.C1FlexGridTeacherList
                f.ButtonAddNewTeacher.PerformClick()
                Assert.Equal(4, g.Rows.Count)
                g.StartEditing(g.Row, g.Cols.IndexOf("S92561"))
                g.Editor.Text = "5551234567"
                Assert.True(g.FinishEditing())
                Assert.Single(boxes.Texts)
                Assert.Equal(3, g.Rows.Count)
                Assert.True(f.ButtonAddNewTeacher.Enabled)
                f.Close()
            End Using
            Assert.NotNull(New App.TeacherCollection(cs, -1).FindByName("ann lee"))
        Finally
            App.AppUtilities.ResetCurrentFile()
        End Try
    End Sub
End Class
