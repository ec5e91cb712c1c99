Imports System.IO

' File > Backup database: LoaderForm copies the open file through DataFile and closes itself.
Public Class FormsTests
    <Fact>
    Public Sub BackupCopiesTheOpenDatabaseFile()
        Dim dir As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim db As String = Path.Combine(dir, "school.jsp")
        Attendance.DatabaseSchema.CreateDatabase(db)
        Dim file As New App.AppStartup(db)
        file.BackupPath = Path.Combine(dir, "backup.jsp")
        Using f As New App.LoaderForm
            f.DatabaseLocation = file
            f.ShowDialog()
            Assert.False(f._hasFailed)
        End Using
        Assert.Equal(IO.File.ReadAllBytes(db), IO.File.ReadAllBytes(file.BackupPath))
    End Sub

    <Fact>
    Public Sub ViewLogWindowOpens()
        Using f As New App.LogEntryForm
            f.Show()
            Assert.True(f.Visible)
        End Using
    End Sub

    ' File > Open database: DatabaseSourceForm opens the chosen file as the session.
    <Fact>
    Public Sub OpenDatabaseMakesTheFileTheSession()
        Dim db As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".jsp")
        Attendance.DatabaseSchema.CreateDatabase(db)
        Dim recent As New ArrayList(App.DataFile.LoadRecentFiles())
        Try
            Using f As New App.DatabaseSourceForm With {.BrowseRequested = False}
                f.Show()
                f.FileNameTextBox.Text = db
                f.OkButton.PerformClick()
                Assert.Equal(DialogResult.OK, f.DialogResult)
            End Using
            Assert.True(App.AppContext.IsConnected)
            Assert.Equal(db, App.AppContext.Session.FilePath)
            Assert.Equal(db, App.AppContext.RecentFiles(0))
        Finally
            App.AppUtilities.ResetCurrentFile()
            App.DataFile.SaveRecentFiles(recent)
        End Try
    End Sub
End Class
