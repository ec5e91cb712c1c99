' Student database: the file's students are listed in the window, narrowed by the search text and shown when selected.
Public Class StudentDatabaseTests
    <Fact>
    Public Sub TheStudentsOnFileAreListedFoundBySearchTextAndShownWhenSelected()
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
                ' A selected student's details show (the window first activated, as a click gives it; Xvfb activates none); with no lessons its lesson panel stays hidden.
                GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {EventArgs.Empty})
                For Each st In New App.AttendanceService(cs)
                    f.PageTree.SelectedId = st.Id
                    Assert.StartsWith(st.Name, f.CaptionLabel.Text)
                    Assert.False(f.DetailPanel.Visible)
                Next
                f.Close()
            End Using
        Finally
            App.AppUtilities.ResetCurrentFile()
        End Try
    End Sub
End Class
