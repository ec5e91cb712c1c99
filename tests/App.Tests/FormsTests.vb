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
End Class
