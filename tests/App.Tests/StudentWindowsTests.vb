' Student and family windows opened as the program opens them.
Public Class StudentWindowsTests
    Private Class BoxCloser
        Implements IDisposable
        Public ReadOnly Titles As New List(Of String)
        Private ReadOnly _t As New Timer With {.Interval = 200}
        Public Sub New()
            AddHandler _t.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        If f.Modal AndAlso TypeOf f IsNot App.EntryForm Then Titles.Add(f.Text) : f.Close()
                                    Next
                                End Sub
            _t.Start()
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            _t.Dispose()
        End Sub
    End Class

    Private Shared Function Loaded(ParamArray names As String()) As String
        Dim cs = DataLayerTests.NewDatabase()
        For Each name In names
            Dim p = name.Split(" "c)
            Call New Attendance.Student With {.FirstName = p(0), .LastName = p(1), .FamilyId = If(p(1) = "Lee", 4, 5)}.Save(cs)
        Next
        Assert.Equal("", App.AppUtilities.ImportFile(cs.Split(""""c)(1)))
        Return cs
    End Function

    <Fact>
    Public Sub RapidEntryListsTheFamiliesAndAddsAMemberBelowItsFamily()
        Loaded("Tom Lee", "Mia Lee", "Ann Cho")
        Dim err As Exception = Nothing
        Dim h As Threading.ThreadExceptionEventHandler = Sub(o, e) err = e.Exception
        AddHandler Application.ThreadException, h
        Try
            Using f As New App.StudentFamilySearchForm, boxes As New BoxCloser
                f.Show()
                Application.DoEvents()
                Assert.Null(err)
                Dim g = f.StudentFamilyGrid
                Assert.Equal(5, g.Rows.Count)
                Assert.Equal({"Cho", "Lee", "Lee"}, {g(2, "LastName"), g(3, "LastName"), g(4, "LastName")})
                g.Row = 2
                f.AddFamilyMemberButton.PerformClick()
                Dim added = DirectCast(g.Rows(3).UserData, Attendance.Student)
                Assert.Equal(3, g.Row)
                Assert.Same(DirectCast(g.Rows(2).UserData, Attendance.Student).Family, added.Family)
                Assert.Equal("Lee", g(4, "LastName"))
                Assert.False(f.AddStudentButton.Enabled)
                Assert.Empty(boxes.Titles)
                f.Close()
            End Using
        Finally
            RemoveHandler Application.ThreadException, h
            App.AppUtilities.ResetCurrentFile()
        End Try
    End Sub
End Class
