Imports System.IO
Imports System.Reflection

' The main window's File and View commands. File > Backup database: LoaderForm copies the open file through DataFile and closes itself.
Public Class FormsTests
    ' The main window shown with its start-up block marked done (the licence gate refuses here). While a command runs, a
    ' file dialog is answered with SavePath and the password dialog with "s3cret"; message boxes are closed (MessageBoxes).
    Private Class ShownMain
        Implements IDisposable
        Public ReadOnly Main As New App.MainForm2
        Public ReadOnly Errors As New List(Of Exception)
        Public SavePath As String
        Private ReadOnly _recent As New ArrayList(App.DataFile.LoadRecentFiles())
        Private ReadOnly _h As Threading.ThreadExceptionEventHandler = Sub(s, e) Errors.Add(e.Exception)
        Private ReadOnly _t As New Timer With {.Interval = 200}

        Public Sub New()
            AddHandler Application.ThreadException, _h
            AddHandler _t.Tick, Sub()
                                    Dim top = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Modal)
                                    If top Is Nothing Then Return
                                    Dim pw = TryCast(top, App.PasswordChangeForm)
                                    Dim name = AllControls(top).OfType(Of ComboBox).FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                    If pw IsNot Nothing Then
                                        pw.TextBoxNewPassword1.Text = "s3cret" : pw.TextBoxNewPassword2.Text = "s3cret"
                                        pw.BeginInvoke(New Action(AddressOf pw.ButtonSetPassword.PerformClick))
                                    ElseIf name IsNot Nothing AndAlso top.AcceptButton IsNot Nothing Then
                                        name.Text = SavePath
                                        top.AcceptButton.PerformClick()
                                    End If
                                End Sub
            _t.Start()
            GetType(App.MainForm2).GetField("_isInitialized", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Main, False)
            Main.Show()
        End Sub

        ' A menu item of the main window, by its field's name.
        Public Function Item(name As String) As ToolStripItem
            Return DirectCast(GetType(App.MainForm2).GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Main), ToolStripItem)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            _t.Dispose()
            RemoveHandler Application.ThreadException, _h
            App.Dispatcher.RemoveDataChangedHandler(AddressOf Main.RefreshAllViews)
            App.DataFile.RemoveRecentFilesHandler(AddressOf Main.RefreshAndInvalidate)
            App.DatabaseSourceForm.UnregisterOpenWindow(Main)
            Main.Dispose()
            App.MainForm2.Instance = Nothing
            App.AppContext.CurrentUser3 = Nothing
            App.AppContext.RememberUser = False ' set by the main window's Load until a login
            App.AppUtilities.ResetCurrentFile()
            App.DataFile.SaveRecentFiles(_recent)
        End Sub
    End Class

    ' Three backups in one run each write a whole copy: the closed LoaderForms no longer follow the file's progress.
    <Fact>
    Public Sub BackupCopiesTheOpenDatabaseFile()
        Dim dir As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim db As String = Path.Combine(dir, "school.jsp")
        Attendance.DatabaseSchema.CreateDatabase(db)
        Using s As New ShownMain, boxes As New MessageBoxes
            Assert.Equal("", App.AppUtilities.ImportFile(db))
            For i = 1 To 3
                s.SavePath = Path.Combine(dir, "backup" & i & ".jsp")
                s.Item("HelpTopicsMenuItem").PerformClick()
                Assert.Equal(IO.File.ReadAllBytes(db), IO.File.ReadAllBytes(s.SavePath))
            Next
            Assert.Empty(boxes.Texts)
            Assert.Empty(s.Errors)
        End Using
    End Sub

    ' View: the status-bar item hides and shows the status bar; the side-bar item (FilterCommand) toggles the side bar and its tick.
    <Fact>
    Public Sub ViewTogglesTheStatusBarAndTheSideBar()
        Using s As New ShownMain
            Dim statusBar = s.Item("LogMenuItem")
            statusBar.PerformClick()
            Assert.False(s.Main.StatusBar.Visible)
            statusBar.PerformClick()
            Assert.True(s.Main.StatusBar.Visible)
            Dim sideBar = DirectCast(s.Item("IndexMenuItem"), ToolStripMenuItem).DropDownItems.OfType(Of ToolStripMenuItem).Last()
            Dim shown = s.Main.SideOutBar.Visible
            sideBar.PerformClick()
            Assert.Equal(Not shown, s.Main.SideOutBar.Visible)
            Assert.Equal(Not shown, sideBar.Checked)
            Assert.Empty(s.Errors)
        End Using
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
    ' File > New database: DatabaseSourceForm asks where (SaveFileDialog) and for the admin password, then opens the new file,
    ' which heads the main window's recent-files drop-down.
    <Fact>
    Public Sub NewDatabaseBecomesTheSessionWithTheGivenPassword()
        Dim db As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".jsp")
        Using s As New ShownMain With {.SavePath = db}, boxes As New MessageBoxes
            s.Item("HelpMenuItem").PerformClick()
            Assert.Empty(s.Errors)
            Assert.True(IO.File.Exists(db))
            Assert.True(App.AppContext.IsConnected)
            Assert.Equal(db, App.AppContext.AppDatabase.FilePath)
            Assert.Equal(db, App.AppContext.RecentFiles(0))
            Assert.Equal(db, DirectCast(s.Item("ToolbarDropDownButton"), ToolStripDropDownButton).DropDownItems(0).Text)
            Assert.NotNull(App.AccessChecker.Login("Admin", "s3cret", db, False))
        End Using
    End Sub

    Private Shared Function AllControls(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function
End Class
