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
    ' The teacher list keeps a teacher taken out of it (AddTeacher) hidden when the status filter is switched.
    <Fact>
    Public Sub ATeacherTakenOutOfTheListStaysOutWhenTheFilterChanges()
        Dim cs = DataLayerTests.NewDatabase()
        Call New App.Teacher With {.FirstName = "Ann", .LastName = "Lee"}.Save(cs)
        Call New App.Teacher With {.FirstName = "Tom", .LastName = "Ray"}.Save(cs)
        Dim teachers As New App.TeacherCollection(cs, -1)
        Using c As New App.TeacherListControl With {._teachers = teachers}
            c.RefreshGrid()
            c.AddTeacher(teachers.FindByName("ann lee"))
            c.AllRadioButton.Checked = True
            Assert.Equal({"Ray"}, c.TeacherGrid.Rows.Cast(Of C1.Win.C1FlexGrid.Row)().Where(Function(r) r.Visible).Select(Function(r) TryCast(r.UserData, App.Teacher)?.LastName).Where(Function(n) n IsNot Nothing))
            Assert.Equal(1, c.VisibleCount)
        End Using
    End Sub

    ' The teacher list window comes back where and as large as it was closed.
    <Fact>
    Public Sub TheTeacherListReopensWithTheBoundsItClosedWith()
        Dim cs = DataLayerTests.NewDatabase()
        Assert.Equal("", App.AppUtilities.ImportFile(cs.Split(""""c)(1)))
        Try
            Dim bounds As New Drawing.Rectangle(40, 50, 700, 520)
            Using list As New App.TeacherSelectForm2
                list.Show()
                Application.DoEvents()
                list.Bounds = bounds
                list.Close()
            End Using
            Using list As New App.TeacherSelectForm2
                list.Show()
                Application.DoEvents()
                Assert.Equal(bounds, list.Bounds)
                list.Close()
            End Using
        Finally
            App.AppUtilities.ResetCurrentFile()
        End Try
    End Sub
End Class
