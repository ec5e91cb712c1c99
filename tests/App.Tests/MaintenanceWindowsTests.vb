Imports App

' Maintenance windows of the main menu opened as MainForm2 opens them.
Public Class MaintenanceWindowsTests
    Private Shared Function OpenFile() As String
        Dim cs = DataLayerTests.NewDatabase()
        Assert.Equal("", AppUtilities.ImportFile(cs.Split(""""c)(1)))
        Return cs
    End Function

    ' Closes the modal boxes shown meanwhile and keeps their texts.
    Private Class BoxCloser
        Implements IDisposable
        Public ReadOnly Texts As New List(Of String)
        Private ReadOnly _t As New Timer With {.Interval = 200}
        Public Sub New()
            AddHandler _t.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        If f.Modal Then Texts.Add(f.Text & ":" & CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(f)) & String.Join("|", AllTexts(f))) : f.Close()
                                    Next
                                End Sub
            _t.Start()
        End Sub
        Private Shared Function AllTexts(c As Control) As IEnumerable(Of String)
            Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x.Text}.Concat(AllTexts(x)))
        End Function
        Public Sub Dispose() Implements IDisposable.Dispose
            _t.Dispose()
        End Sub
    End Class

    ' Shows the window; what its Load raises is rethrown.
    Private Shared Sub ShowCatching(f As Form)
        Dim err As Exception = Nothing
        Dim h As Threading.ThreadExceptionEventHandler = Sub(s, e) err = e.Exception
        AddHandler Application.ThreadException, h
        Try
            f.Show()
            Application.DoEvents()
        Finally
            RemoveHandler Application.ThreadException, h
        End Try
        If err IsNot Nothing Then Throw New Exception("Load failed", err)
    End Sub

    <Fact>
    Public Sub TeacherMaintenanceListsTheTeachersOfTheFile()
        Dim cs = OpenFile()
        Try
            Call New Teacher With {.FirstName = "Ann", .LastName = "Lee"}.Save(cs)
            Using f As New TeacherSelectForm2, boxes As New BoxCloser
                ShowCatching(f)
                Assert.Empty(boxes.Texts)
                Dim rows = f.TeacherSelect.TeacherGrid.Rows.Cast(Of C1.Win.C1FlexGrid.Row)().Where(Function(r) TypeOf r.UserData Is Teacher)
                Assert.Equal("Lee", DirectCast(rows.Single().UserData, Teacher).LastName)
            End Using
        Finally
            AppUtilities.ResetCurrentFile()
        End Try
    End Sub
End Class
