' Teacher maintenance: a teacher entered in the edit window is saved to the open file and listed at once in the teacher list.
Public Class TeacherEditTests
    <Fact>
    Public Sub ATeacherEnteredInTheEditWindowIsSavedAndListed()
        Dim cs = DataLayerTests.NewDatabase()
        Assert.Equal("", App.AppUtilities.ImportFile(cs.Split(""""c)(1)))
        Try
            Using list As New App.TeacherSelectForm2, f As New App.TeacherEditForm With {._teacherLoadedFromSource = True}
                list.Show()
                f.Show()
                Application.DoEvents()
                f.FirstNameTextBox.Text = "Ann"
                f.LastNameTextBox.Text = "Lee"
                f.SaveButton.PerformClick()
                Assert.Equal(DialogResult.OK, f.DialogResult)
                Assert.Equal({"Lee"}, list.TeacherSelect.TeacherGrid.Rows.Cast(Of C1.Win.C1FlexGrid.Row)().Select(Function(r) TryCast(r.UserData, App.Teacher)?.LastName).Where(Function(n) n IsNot Nothing))
                list.Close()
            End Using
            Assert.NotNull(New App.TeacherCollection(cs, -1).FindByName("ann lee"))
        Finally
            App.AppUtilities.ResetCurrentFile()
        End Try
    End Sub
End Class
