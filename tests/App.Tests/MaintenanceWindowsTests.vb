Imports System.Reflection
Imports App

' Maintenance windows of the main menu: the dialogs through MainForm2's own commands, the MDI lists on their own.
Public Class MaintenanceWindowsTests
    ' A main window with a new file open and a full user logged in.
    Private Shared Function OpenMain(ByRef cs As String) As MainForm2
        cs = DataLayerTests.NewDatabase()
        Dim f As New MainForm2
        GetType(MainForm2).GetMethod("SwitchDatabase", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {cs.Split(""""c)(1)})
        AppContext.CurrentUser3 = Permissions.Create("Teacher", "", cs.Split(""""c)(1), False)
        Dim h = f.Handle
        Return f
    End Function

    ' A school year row, as the data layer reads it; its own save SQL is behind hidden strings.
    Private Shared Function InsertYear(cs As String, title As String, start As Date, [end] As Date) As Integer
        Using c As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & cs.Split(""""c)(1))
            c.Open()
            Using cmd As New Mono.Data.Sqlite.SqliteCommand("INSERT INTO CounterBalance_C (E38911, E27190, E38930, E38951) VALUES (@t, @s, @e, 0); SELECT last_insert_rowid();", c)
                cmd.Parameters.AddWithValue("@t", title)
                cmd.Parameters.AddWithValue("@s", start)
                cmd.Parameters.AddWithValue("@e", [end])
                Return CInt(cmd.ExecuteScalar())
            End Using
        End Using
    End Function

    ' Runs the main window's command; what the window's Load raises is rethrown. A dialog is handed to onShown while open.
    Private Shared Sub Run(main As MainForm2, command As String, Optional onShown As Action(Of Form) = Nothing)
        Dim err As Exception = Nothing
        Dim h As Threading.ThreadExceptionEventHandler = Sub(s, e) err = e.Exception
        Dim shown As EventHandler = Sub(s, e)
                                        Dim f = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o.Modal AndAlso o.GetType().Assembly Is GetType(MainForm2).Assembly)
                                        If onShown IsNot Nothing AndAlso f IsNot Nothing Then onShown(f) : onShown = Nothing
                                    End Sub
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, shown
        AddHandler Application.ThreadException, h
        t.Start()
        Try
            GetType(MainForm2).GetMethod(command, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(main, Nothing)
            Application.DoEvents()
        Finally
            t.Dispose()
            RemoveHandler Application.ThreadException, h
        End Try
        If err IsNot Nothing Then Throw New Exception("Load failed", err)
    End Sub

    ' An MDI window of the main menu, shown on its own: the main window is never shown in tests (its Shown runs the licence gate).
    Private Shared Sub Show(f As Form)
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

    Private Shared Sub Close(main As MainForm2)
        For Each c In main.MdiChildren : c.Close() : Next
        main.Dispose()
        AppContext.Codes = Nothing
        AppContext.CurrentUser3 = Nothing
        AppUtilities.ResetCurrentFile()
    End Sub

    ' Teacher maintenance lists the file's teachers; one deleted (answered Yes) leaves the list.
    <Fact>
    Public Sub TeacherMaintenanceListsTheTeachersOfTheFileAndDropsADeletedOne()
        Dim cs As String = Nothing
        Dim main = OpenMain(cs)
        Try
            Call New Teacher With {.FirstName = "Ann", .LastName = "Lee"}.Save(cs)
            Using boxes As New MessageBoxes(answerYes:=True), f As New TeacherSelectForm2
                Show(f)
                Assert.Empty(boxes.Texts)
                Dim rows = f.TeacherSelect.TeacherGrid.Rows.Cast(Of C1.Win.C1FlexGrid.Row)().Where(Function(r) TypeOf r.UserData Is Teacher)
                Assert.Equal("Lee", DirectCast(rows.Single().UserData, Teacher).LastName)
                f.TeacherSelect.SelectedTeacher = DirectCast(rows.Single().UserData, Teacher)
                f.ButtonDeleteTeacher.PerformClick()
                Assert.Single(boxes.Texts)
                Assert.Empty(rows)
                f.Close()
            End Using
        Finally
            Close(main)
        End Try
    End Sub

    ' The staff window lists the file's users; a user typed into the grid's new row is saved.
    <Fact>
    Public Sub StaffListShowsTheStaffOfTheFileAndSavesAUserTypedIntoTheNewRow()
        Dim cs As String = Nothing
        Dim main = OpenMain(cs)
        Try
            Dim u = Permissions.Create("Anna Berg", "anna", cs.Split(""""c)(1), False)
            u.FirstName = "Anna" : u.LastName = "Berg"
            u.Save(cs.Split(""""c)(1))
            Using boxes As New MessageBoxes, f As New StaffListForm
                Show(f)
                Assert.Empty(boxes.Texts)
                Dim rows = f.StaffGrid.Rows.Cast(Of C1.Win.C1FlexGrid.Row)().Where(Function(r) TypeOf r.UserData Is AccessChecker)
                Assert.Equal("Berg", rows.Single()(StringTable.GetString(14679)))
                Dim g = f.StaffGrid
                g.Size = New Drawing.Size(400, 200) ' the designer's layout is in the absent resources
                Dim y = Enumerable.Range(1, g.Height).First(Function(py) g.HitTest(30, py).Row < 0)
                GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g, {New MouseEventArgs(MouseButtons.Left, 1, 30, y, 0)})
                g.StartEditing(g.Row, g.Cols(StringTable.GetString(227478)).Index)
                g.Editor.Text = "bob"
                Assert.True(g.FinishEditing())
                f.Close()
                Assert.Empty(boxes.Texts)
                Assert.Null(StaffListForm.ActiveInstance)
                Assert.DoesNotContain(f, DirectCast(GetType(StaffListForm).Assembly.GetType("App.ChangeBroadcaster").GetField("Subscribers", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), IEnumerable).Cast(Of Object)())
            End Using
            Assert.NotNull(AccessChecker.Login("bob", "", cs.Split(""""c)(1), False))
        Finally
            Close(main)
        End Try
    End Sub

    ' A user's rights are the boxes ticked for it in the staff window: school structure opens the staff window (Admin),
    ' and without daily financials the teachers' annual pay (Write) is refused.
    <Fact>
    Public Sub TheRightsTickedInTheStaffWindowDecideWhatTheUserOpens()
        Dim cs As String = Nothing
        Dim main = OpenMain(cs)
        Dim path = cs.Split(""""c)(1)
        Try
            Call New AccessChecker With {.UserID = "anna"}.Save(path)
            Using boxes As New MessageBoxes, f As New StaffListForm
                Show(f)
                f.StaffGrid.Select(1, f.StaffGrid.Cols(StringTable.GetString(227478)).Index)
                f.ModifySchoolStructureCheck.Checked = True
                f.StaffGrid.Row = -1
                f.Close()
                Assert.Empty(boxes.Texts)
            End Using
            AppContext.CurrentUser3 = AccessChecker.Login("anna", "", path, False)
            Run(main, "OpenCategoryList")
            Run(main, "OpenReportList")
            Assert.Equal({"StaffListForm"}, main.MdiChildren.Select(Function(c) c.GetType().Name))
        Finally
            Close(main)
        End Try
    End Sub

    <Fact>
    Public Sub AStaffPasswordIsSavedOnlyWhenLongEnoughAndConfirmed()
        Dim cs As String = Nothing
        Dim main = OpenMain(cs)
        Dim path = cs.Split(""""c)(1)
        Try
            Call Permissions.Create("Anna Berg", "anna", path, False).Save(path)
            Using boxes As New MessageBoxes, f As New StaffListForm
                Show(f)
                f.StaffGrid.Row = 1
                Assert.True(f.SecurityGroup.Visible)
                For Each pw In {"abc", "secret"}
                    f.PasswordBox.Text = pw : f.ConfirmPasswordBox.Text = pw
                    f.SetPasswordButton.PerformClick()
                    Application.DoEvents()
                Next
                Assert.Equal({"S227694"}, boxes.Texts)
            End Using
            Assert.Null(AccessChecker.Login("anna", "abc", path, False))
            Assert.NotNull(AccessChecker.Login("anna", "secret", path, False))
        Finally
            Close(main)
        End Try
    End Sub

    ' A usual e-mail address typed into a staff member's row is accepted.
    <Fact>
    Public Sub AStaffEmailAddressIsAccepted()
        Dim cs As String = Nothing
        Dim main = OpenMain(cs)
        Dim path = cs.Split(""""c)(1)
        Try
            Call Permissions.Create("Anna Berg", "anna", path, False).Save(path)
            Using boxes As New MessageBoxes, f As New StaffListForm
                Show(f)
                Dim g = f.StaffGrid
                g.StartEditing(1, g.Cols(StringTable.GetString(92583)).Index)
                g.Editor.Text = "anna@school.org"
                Assert.True(g.FinishEditing())
                Assert.Empty(boxes.Texts)
                f.Close()
            End Using
        Finally
            Close(main)
        End Try
    End Sub

    <Fact>
    Public Sub SchoolTermsAreListedAndClosingWithoutAYearSelectsTheLatest()
        Dim cs As String = Nothing
        Dim main = OpenMain(cs)
        Try
            InsertYear(cs, "2025/26", #9/1/2025#, #6/30/2026#)
            Dim latest = InsertYear(cs, "2026/27", #9/1/2026#, #6/30/2027#)
            MainForm._defaultInstance = Nothing
            AttendanceForm3._activeInstance = Nothing
            Dim names As String() = Nothing
            Using boxes As New MessageBoxes
                Run(main, "ShowLoginDialog", Sub(f)
                                                 Dim g = DirectCast(f, SchoolTermForm).C1FlexGridSchoolTerms
                                                 names = g.Rows.Cast(Of C1.Win.C1FlexGrid.Row)().Where(Function(r) r.UserData IsNot Nothing).Select(Function(r) CStr(r(1))).ToArray()
                                                 f.Close()
                                             End Sub)
                Assert.Empty(boxes.Texts)
            End Using
            Assert.Equal({"2026/27", "2025/26"}, names)
            Assert.Equal(latest, AppContext.Codes.Id)
        Finally
            Close(main)
        End Try
    End Sub

    <Fact>
    Public Sub ATermEndingBeforeItStartsIsRefused()
        Dim cs As String = Nothing
        Dim main = OpenMain(cs)
        Try
            InsertYear(cs, "2026/27", #9/1/2026#, #6/30/2027#)
            MainForm._defaultInstance = Nothing
            AttendanceForm3._activeInstance = Nothing
            Dim accepted As Boolean = True, endCell As Object = Nothing
            Using boxes As New MessageBoxes
                Run(main, "ShowLoginDialog", Sub(f)
                                                 Dim g = DirectCast(f, SchoolTermForm).C1FlexGridSchoolTerms
                                                 g.StartEditing(2, 3)
                                                 g.Editor.Text = "8/1/2026"
                                                 accepted = g.FinishEditing()
                                                 endCell = g(2, 3)
                                                 f.Close()
                                             End Sub)
                Assert.Equal({"S222509"}, boxes.Texts)
            End Using
            Assert.False(accepted)
            Assert.Equal(CStr(#6/30/2027#), CStr(endCell))
        Finally
            Close(main)
        End Try
    End Sub

    <Fact>
    Public Sub ATermWidenedOverAnotherWholeTermIsRefused()
        Dim cs As String = Nothing
        Dim main = OpenMain(cs)
        Try
            InsertYear(cs, "Summer", #7/5/2026#, #7/20/2026#)
            InsertYear(cs, "2026/27", #9/1/2026#, #6/30/2027#)
            MainForm._defaultInstance = Nothing
            AttendanceForm3._activeInstance = Nothing
            Dim accepted As Boolean = True
            Using boxes As New MessageBoxes
                Run(main, "ShowLoginDialog", Sub(f)
                                                 Dim g = DirectCast(f, SchoolTermForm).C1FlexGridSchoolTerms
                                                 Dim row = g.Rows.Cast(Of C1.Win.C1FlexGrid.Row)().First(Function(r) r.UserData IsNot Nothing AndAlso CStr(r(1)) = "2026/27").Index
                                                 g.StartEditing(row, 2)
                                                 g.Editor.Text = "7/1/2026"
                                                 accepted = g.FinishEditing()
                                                 f.Close()
                                             End Sub)
                Assert.Equal({"S223071"}, boxes.Texts)
            End Using
            Assert.False(accepted)
        Finally
            Close(main)
        End Try
    End Sub

    <Fact>
    Public Sub LoggingInFromTheMainWindowMakesTheUserCurrent()
        Dim cs As String = Nothing
        Dim main = OpenMain(cs)
        Dim path = cs.Split(""""c)(1)
        Try
            Dim u = Permissions.Create("Anna Berg", "anna", path, False)
            u.Password = "secret"
            u.Save(path)
            Using boxes As New MessageBoxes
                Run(main, "EditCompanySettings", Sub(f)
                                                     Dim l = DirectCast(f, LoginForm)
                                                     l.TextBoxUserId.Text = "anna"
                                                     l.TextBoxPassword.Text = "secret"
                                                     l.ButtonLogIn.PerformClick()
                                                 End Sub)
                Assert.Empty(boxes.Texts)
            End Using
            Assert.Equal("anna", AppContext.CurrentUser3.UserID)
            Assert.True(AppContext.HasUser)
        Finally
            Close(main)
        End Try
    End Sub

    <Fact>
    Public Sub ClickingASchoolYearMakesItTheSessionsYear()
        Dim cs As String = Nothing
        Dim main = OpenMain(cs)
        Try
            Dim id = InsertYear(cs, "2026/27", #9/1/2026#, #6/30/2027#)
            main.InitializeSession()
            Using boxes As New MessageBoxes
                Run(main, "ShowDocumentDialog", Sub(f)
                                                    Dim g = DirectCast(f, SchoolYearSelectForm).YearGrid
                                                    g.Size = New Drawing.Size(400, 200) ' the designer's layout is in the absent resources
                                                    Dim y = Enumerable.Range(0, g.Height).First(Function(py) g.HitTest(30, py).Row = 1)
                                                    Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
                                                    GetType(Control).GetMethod("OnMouseDown", flags).Invoke(g, {New MouseEventArgs(MouseButtons.Left, 1, 30, y, 0)})
                                                    GetType(Control).GetMethod("OnClick", flags).Invoke(g, {EventArgs.Empty})
                                                End Sub)
                Assert.Empty(boxes.Texts)
            End Using
            Assert.Equal("2026/27", AppContext.Codes.Name)
            Assert.Equal(id, AppContext.AppDatabase.SchoolYearId)
        Finally
            Close(main)
        End Try
    End Sub

    ' The studio list's editor (PageEditorForm): a studio renamed in its cell is still found by object. Its rows are
    ' added as LoadRows adds them, since the studio list itself reads hidden SQL; the rename's save shows a box here.
    <Fact>
    Public Sub AStudioRenamedInItsCellIsStillFoundInTheGrid()
        Dim studio As New Attendance.Category With {.Name = "Room 1"}
        Using boxes As New MessageBoxes, host As New Form, f As New PageEditorForm With {.AllowEditing = True}
            host.Controls.Add(f)
            host.Show()
            f.LoadRows()
            f.PageGrid.Rows.Add()(1) = studio
            f.PageGrid.StartEditing(1, 1)
            f.PageGrid.Editor.Text = "Room 2"
            Assert.True(f.PageGrid.FinishEditing())
            Assert.Equal("Room 2", f.SelectedPageTitle)
            f.PageGrid.Row = -1
            f.SelectedPage = studio
            Assert.Equal(1, f.PageGrid.Row)
        End Using
    End Sub
End Class
