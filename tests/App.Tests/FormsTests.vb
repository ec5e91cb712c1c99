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
    ' File > New database: DatabaseSourceForm asks where (SaveFileDialog) and for the admin password, then opens the new file.
    <Fact>
    Public Sub NewDatabaseBecomesTheSessionWithTheGivenPassword()
        Dim db As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".jsp")
        Dim recent As New ArrayList(App.DataFile.LoadRecentFiles())
        Dim ticks As Integer = 0
        Dim driver As New Timer With {.Interval = 200}
        AddHandler driver.Tick, Sub()
                                    ticks += 1
                                    Dim top = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Modal)
                                    If top Is Nothing OrElse TypeOf top Is App.DatabaseSourceForm AndAlso ticks < 100 Then Return
                                    Dim pw = TryCast(top, App.PasswordChangeForm)
                                    Dim name = AllControls(top).OfType(Of ComboBox).FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                    If pw IsNot Nothing Then
                                        pw.TextBoxNewPassword1.Text = "s3cret" : pw.TextBoxNewPassword2.Text = "s3cret"
                                        pw.BeginInvoke(New Action(AddressOf pw.ButtonSetPassword.PerformClick))
                                    ElseIf name IsNot Nothing AndAlso top.AcceptButton IsNot Nothing Then
                                        name.Text = db
                                        top.AcceptButton.PerformClick()
                                    Else
                                        top.Close()
                                    End If
                                End Sub
        Dim errors As New List(Of Exception)
        Dim onError As Threading.ThreadExceptionEventHandler = Sub(o, e) errors.Add(e.Exception)
        AddHandler Application.ThreadException, onError
        Try
            driver.Start()
            Using f As New App.DatabaseSourceForm With {.CreateNewRequested = True}
                Assert.Equal(DialogResult.OK, f.ShowDialog())
            End Using
            Assert.Empty(errors)
            Assert.True(IO.File.Exists(db))
            Assert.True(App.AppContext.IsConnected)
            Assert.Equal(db, App.AppContext.AppDatabase.FilePath)
            Assert.Equal(db, App.AppContext.RecentFiles(0))
            Assert.NotNull(App.AccessChecker.Login("Admin", "s3cret", db, False))
        Finally
            driver.Dispose()
            RemoveHandler Application.ThreadException, onError
            App.AppUtilities.ResetCurrentFile()
            App.DataFile.SaveRecentFiles(recent)
        End Try
    End Sub

    Private Shared Function AllControls(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function
End Class
