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
End Class
