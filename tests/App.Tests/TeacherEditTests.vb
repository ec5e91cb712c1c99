' Teacher maintenance: a teacher entered in the edit window is saved to the open file.
Public Class TeacherEditTests
    <Fact>
    Public Sub ATeacherEnteredInTheEditWindowIsSaved()
        Dim cs = DataLayerTests.NewDatabase()
        Assert.Equal("", App.AppUtilities.ImportFile(cs.Split(""""c)(1)))
        Try
            Using f As New App.TeacherEditForm With {._teacherLoadedFromSource = True}
                f.Show()
                Application.DoEvents()
                f.FirstNameTextBox.Text = "Ann"
                f.LastNameTextBox.Text = "Lee"
                f.SaveButton.PerformClick()
                Assert.Equal(DialogResult.OK, f.DialogResult)
            End Using
            Assert.NotNull(New App.TeacherCollection(cs, -1).FindByName("ann lee"))
        Finally
            App.AppUtilities.ResetCurrentFile()
        End Try
    End Sub
End Class
