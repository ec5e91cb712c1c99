' Each window the main window opens without a caller's state shows under Xvfb with a file and a school year open.
Public Class WindowsTests
    <Theory>
    <InlineData("AttendanceForm")>
    <InlineData("AttendanceReportForm")>
    <InlineData("TeacherAnnualPayForm")>
    <InlineData("SchoolTermForm")>
    <InlineData("StaffListForm")>
    <InlineData("ColumnSelectionForm")>
    <InlineData("SchedulePrintForm")>
    <InlineData("EmailDistributionForm")>
    <InlineData("TeacherListForm")>
    Public Sub WindowOfTheJobListOpens(ByVal name As String)
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".jsp")
        Attendance.DatabaseSchema.CreateDatabase(path)
        Dim raised As New List(Of Exception)
        Dim handler As Threading.ThreadExceptionEventHandler = Sub(o, e) raised.Add(e.Exception)
        AddHandler Application.ThreadException, handler
        Try
            Assert.Equal("", App.AppUtilities.ImportFile(path))
            App.AppContext.Codes = New App.Dispatcher With {.Id = 1, .StartDate = #9/1/2026#, .EndDate = #6/30/2027#, .IsLoaded = True, .ItemCount = 1}
            Using f = DirectCast(Activator.CreateInstance(GetType(App.MainForm2).Assembly.GetType("App." & name)), Form)
                f.Show()
                Application.DoEvents()
                Assert.True(f.Visible)
                f.Close()
            End Using
            Assert.Empty(raised)
        Finally
            RemoveHandler Application.ThreadException, handler
            App.AppContext.Codes = Nothing
            App.AppUtilities.ResetCurrentFile()
        End Try
    End Sub
End Class
