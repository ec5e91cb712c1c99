Imports App
Imports Attendance

' The regular (weekly) schedule window and the windows it opens, run under Xvfb.
Public Class RegularScheduleWindowsTests
    Private Shared Sub OpenFile()
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".mdb")
        DatabaseSchema.CreateDatabase(path)
        Assert.Equal("", AppUtilities.ImportFile(path))
        AppContext.Codes = New Dispatcher With {.IsLoaded = True, .ItemCount = 1, .StartDate = #3/1/2027#, .EndDate = #6/30/2027#}
    End Sub

    <Fact>
    Public Sub Probe()
        OpenFile()
        Dim errors As New List(Of Exception)
        Dim h As Threading.ThreadExceptionEventHandler = Sub(s, e) errors.Add(e.Exception)
        AddHandler Application.ThreadException, h
        Try
            Using f As New MainForm
                f.Show()
                Application.DoEvents()
                IO.File.WriteAllText("/tmp/wt_regular/probe.txt", String.Join(vbLf & "----" & vbLf, errors.Select(Function(x) x.ToString())))
            End Using
        Finally
            RemoveHandler Application.ThreadException, h
            AppContext.Codes = Nothing
            AppUtilities.ResetCurrentFile()
        End Try
    End Sub
End Class
