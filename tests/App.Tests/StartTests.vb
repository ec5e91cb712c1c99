Imports System.IO
Imports System.Reflection

' The start: MainForm2 (created, never shown: Shown runs the licence gate) opens files and runs commands; LoginForm refuses.
Public Class StartTests
    Private Shared Function NewFile() As String
        Return DataLayerTests.NewDatabase().Split(""""c)(1)
    End Function

    Private Shared Sub Switch(f As App.MainForm2, file As String)
        GetType(App.MainForm2).GetMethod("SwitchDatabase", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {file})
    End Sub

    <Fact>
    Public Sub OpeningAFileSetsTheSessionAndTitle()
        Dim db = NewFile()
        Using f As New App.MainForm2
            Try
                Switch(f, db)
                Assert.Equal(Path.GetFullPath(db), App.AppContext.AppDatabase.FilePath)
                Assert.True(App.AppContext.IsConnected)
                Assert.True(App.AppContext.HasDatabase)
                Assert.Contains("S46713", f.Text)
            Finally
                App.AppUtilities.ResetCurrentFile()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub AFailedOpenKeepsThePreviousDatabase()
        Dim db = NewFile()
        Using f As New App.MainForm2, boxes As New MessageBoxes
            Try
                Switch(f, db)
                Dim before = App.AppContext.AppDatabase
                Switch(f, db & ".missing")
                Assert.Equal(1, boxes.Texts.Count)
                Assert.Same(before, App.AppContext.AppDatabase)
                Assert.True(App.AppContext.HasDatabase)
            Finally
                App.AppUtilities.ResetCurrentFile()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub WrongPasswordIsRefusedAndTheFourthFailureAborts()
        Dim db = NewFile()
        Dim u = App.Permissions.Create("Teacher", "anna", db, False)
        u.Password = "right"
        u.Save(db)
        Using f As New App.LoginForm, boxes As New MessageBoxes
            f._account = New App.AppStartup(db)
            f.Show()
            f.TextBoxUserId.Text = "anna"
            For i = 1 To 4
                f.TextBoxPassword.Text = "wrong"
                f.ButtonLogIn.PerformClick()
                Assert.Null(f._loadedUser)
            Next
            Assert.Equal(3, boxes.Texts.Count)
            Assert.Equal(DialogResult.Abort, f.DialogResult)
        End Using
    End Sub

    Private Shared Function MainPage(f As App.MainForm2) As ToolStripItemCollection
        Return DirectCast(f.MainToolBar.Controls(0), ToolStrip).Items
    End Function

    <Fact>
    Public Sub MainPageCommandsOpenTheirWindows()
        Dim db = NewFile()
        Using f As New App.MainForm2
            Try
                Switch(f, db)
                App.AppContext.CurrentUser3 = App.Permissions.Create("Teacher", "", db, False)
                App.AppContext.Codes = New App.Dispatcher With {.IsLoaded = True, .ItemCount = 1}
                ' Windows other tests built but never showed are not this main window's children.
                App.AttendanceForm3._activeInstance = Nothing
                App.MainForm._defaultInstance = Nothing
                For Each item As ToolStripItem In MainPage(f)
                    item.PerformClick()
                Next
                Assert.Equal({"ConfigurationForm", "MainForm", "AttendanceForm3"}, f.MdiChildren.Select(Function(c) c.GetType().Name))
            Finally
                For Each c In f.MdiChildren : c.Close() : Next
                App.AppContext.Codes = Nothing
                App.AppUtilities.ResetCurrentFile()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MainPageCommandsOpenNothingWithoutAUser()
        Dim db = NewFile()
        Using f As New App.MainForm2
            Try
                Switch(f, db)
                App.AppContext.Codes = New App.Dispatcher With {.IsLoaded = True, .ItemCount = 1}
                For Each item As ToolStripItem In MainPage(f)
                    item.PerformClick()
                Next
                Assert.Empty(f.MdiChildren)
            Finally
                App.AppContext.Codes = Nothing
                App.AppUtilities.ResetCurrentFile()
            End Try
        End Using
    End Sub
End Class
