' Student and family windows opened as the program opens them.
Public Class StudentWindowsTests
    ' Opens a dialog through open(); once a form of type T is up, act runs on it and it is closed. Message boxes are closed and their titles kept.
    Private Shared Function Modal(Of T As Form)(open As Action, act As Action(Of T), titles As List(Of String)) As Exception
        Dim err As Exception = Nothing, done As Boolean
        Dim h As Threading.ThreadExceptionEventHandler = Sub(o, e) err = e.Exception
        AddHandler Application.ThreadException, h
        Using tm As New Timer With {.Interval = 200}, boxes As New Timer With {.Interval = 200}
            AddHandler boxes.Tick, Sub()
                                       For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                           If f.Modal AndAlso f.GetType().Assembly IsNot GetType(T).Assembly Then titles.Add(f.Text) : f.Close()
                                       Next
                                   End Sub
            AddHandler tm.Tick, Sub()
                                    Dim f = Application.OpenForms.OfType(Of T).FirstOrDefault()
                                    If f Is Nothing OrElse done Then Return
                                    done = True
                                    Try
                                        act(f)
                                    Catch ex As Exception
                                        err = ex
                                    End Try
                                    If f.DialogResult = DialogResult.None Then f.Close()
                                End Sub
            boxes.Start()
            tm.Start()
            Try
                open()
            Finally
                RemoveHandler Application.ThreadException, h
            End Try
        End Using
        Return If(err, If(done, Nothing, New Exception(GetType(T).Name & " was not shown")))
    End Function

    Friend Shared Function Loaded(ParamArray names As String()) As String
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
        Dim cs = Loaded("Tom Lee", "Mia Lee", "Ann Cho")
        Try
            Dim store As New App.AttendanceService(cs)
            Dim boxes As New List(Of String)
            Dim err = Modal(Of App.StudentFamilySearchForm)(
                Sub() Call New App.StudentFamilySearchForm With {._familyRepository = store, ._originalFamilies = store.GetFamilies()}.ShowDialog(),
                Sub(f)
                    Dim g = f.StudentFamilyGrid
                    Assert.Equal(5, g.Rows.Count)
                    Assert.Equal({"Cho", "Lee", "Lee"}, {g(2, "LastName"), g(3, "LastName"), g(4, "LastName")})
                    g.Row = 2
                    f.AddFamilyMemberButton.PerformClick()
                    Assert.Equal(3, g.Row)
                    Assert.Same(DirectCast(g.Rows(2).UserData, Attendance.Student).Family, DirectCast(g.Rows(3).UserData, Attendance.Student).Family)
                    Assert.Equal("Lee", g(4, "LastName"))
                    Assert.False(f.AddStudentButton.Enabled)
                End Sub, boxes)
            Assert.Null(err)
            Assert.Empty(boxes)
        Finally
            App.AppUtilities.ResetCurrentFile()
        End Try
    End Sub

    ' File > Import: the browse button runs the import's file dialog code, which stops on its hidden file filter (S87489).
    <Fact>
    Public Sub TheImportsBrowseButtonOpensItsFileDialog()
        Loaded("Tom Lee")
        Try
            Using f As New App.ColumnSelectionForm
                f.Show()
                Dim ex = Assert.Throws(Of ArgumentException)(Sub() f.ButtonOne.PerformClick())
                Assert.Contains("BrowseForFile", ex.StackTrace)
                Assert.Contains("set_Filter", ex.StackTrace)
            End Using
        Finally
            App.AppUtilities.ResetCurrentFile()
        End Try
    End Sub

    <Fact>
    Public Sub TheGroupsStudentPickerListsItsCurrentStudents()
        Dim cs = Loaded("Tom Lee", "Mia Lee", "Ann Cho")
        Try
            Dim students As New App.AttendanceService(cs)
            Dim list As New App.ShiftSetting
            For Each st In students.OrderBy(Function(x) x.FirstName)
                list.AddItem(New App.ChildItem(st) With {.IsHistorical = st.FirstName = "Mia"})
            Next
            Dim boxes As New List(Of String), names As New List(Of String), canOpen As Boolean
            Dim err = Modal(Of App.StudentSelectionForm)(
                Sub() Call New App.StudentSelectionForm With {._dataSource = New App.Assignment2 With {.Enrollments = list}}.ShowDialog(),
                Sub(f)
                    For r = 0 To f.SelectedStudentsGrid.Rows.Count - 1
                        names.Add(CStr(f.SelectedStudentsGrid(r, 0)).Trim())
                    Next
                    canOpen = f.LaunchProfileButton.Enabled
                End Sub, boxes)
            Assert.Null(err)
            Assert.Empty(boxes)
            Assert.Equal({"Cho, Ann", "Lee, Tom"}, names)
            Assert.True(canOpen)
        Finally
            App.AppUtilities.ResetCurrentFile()
        End Try
    End Sub

    <Fact>
    Public Sub ACorrespondenceNoteIsMadeOnlyWithACallerType()
        Dim cs = Loaded("Tom Lee")
        Try
            Dim dlg As New App.CorrespondenceForm With {._sender = New App.AttendanceService(cs).GetItem(0).Family}
            Dim boxes As New List(Of String)
            Dim err = Modal(Of App.CorrespondenceForm)(
                Sub() dlg.ShowDialog(),
                Sub(f)
                    f.TextBoxNotes.Text = "Asked about fees"
                    f.ButtonOk.PerformClick()
                    Assert.Null(f.NewMessage)
                    f.ListBoxMessageType.SelectedIndex = 1
                    f.ButtonOk.PerformClick()
                End Sub, boxes)
            Assert.Null(err)
            Assert.Equal({"Error"}, boxes)
            Assert.Equal(DialogResult.OK, dlg.DialogResult)
            Assert.Equal("Asked about fees", dlg.NewMessage.Notes)
            Assert.Equal(App.ChapterItem.MessageKind.Email, dlg.NewMessage.MessageType)
            Assert.Equal(Today, dlg.NewMessage.CorrespondenceDate.Date)
        Finally
            App.AppUtilities.ResetCurrentFile()
        End Try
    End Sub

    <Fact>
    Public Sub TheRentalsWindowListsEachStudentOfTheFamilyWithItsRentals()
        Dim cs = Loaded("Tom Lee", "Mia Lee")
        App.AppContext.Codes = New App.Dispatcher
        Try
            Dim students As New App.AttendanceService(cs)
            Dim tom = students.Single(Function(x) x.FirstName = "Tom")
            Call New App.RentalItem With {.Student = tom, .Sport = "Cello", .RentalDate = #3/5/2027#, .Total = 40D}.SaveItem(cs)
            Dim boxes As New List(Of String), rows As New List(Of String), count As String = Nothing
            Dim err = Modal(Of App.StudentRentalsForm)(
                Sub() Call New App.StudentRentalsForm With {.Settings = tom.Family, .SelectedStudent = tom, .AddOnLoad = False}.ShowDialog(),
                Sub(f)
                    Dim g = f.C1FlexGridStudentList
                    For r = 1 To g.Rows.Count - 1
                        rows.Add(g(r, "StudentName") & "|" & g(r, "Instrument") & "|" & g(r, "Total"))
                    Next
                    count = f.LabelRentalCount.Text
                End Sub, boxes)
            Assert.Null(err)
            Assert.Empty(boxes)
            Assert.Equal(2, rows.Count)
            Assert.Contains("Tom Lee|Cello|" & 40D.ToString("$ #,##0.00"), rows)
            Assert.Contains("Mia Lee||", rows)
            Assert.Equal("1 Item", count)
        Finally
            App.AppContext.Codes = Nothing
            App.AppUtilities.ResetCurrentFile()
        End Try
    End Sub

    ' Rentals: Add on the student's row opens the rental dialog; the rental it saves is listed with its instrument and total, and Edit changes it.
    <Fact>
    Public Sub ARentalAddedAndEditedThroughTheDialogIsListed()
        Dim cs = Loaded("Tom Lee")
        App.AppContext.Codes = New App.Dispatcher
        Try
            Dim tom = New App.AttendanceService(cs).GetItem(0)
            Call New App.RentalItem With {.Student = tom, .Sport = "Cello", .RentalDate = #3/5/2027#, .Total = 40D}.SaveItem(cs)
            Dim ctl = Function(d As Form, n As String) DirectCast(GetType(App.RentalEditDialog).GetField(n, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(d), Control)
            Dim setTo = Function(sport As String, total As Decimal) Sub(d As App.RentalEditDialog)
                                                                        ctl(d, "_sport").Text = sport
                                                                        DirectCast(ctl(d, "_total"), NumericUpDown).Value = total
                                                                        DirectCast(d.AcceptButton, Button).PerformClick()
                                                                    End Sub
            Dim boxes As New List(Of String), rows As New List(Of String), count As String = Nothing
            Dim err = Modal(Of App.StudentRentalsForm)(
                Sub() Call New App.StudentRentalsForm With {.Settings = tom.Family, .SelectedStudent = tom, .AddOnLoad = False}.ShowDialog(),
                Sub(f)
                    Dim g = f.C1FlexGridStudentList
                    Dim pick = Sub(sport As String) g.Row = Enumerable.Range(1, g.Rows.Count - 1).First(Function(r) CStr(g(r, "Instrument")) = sport)
                    pick("Cello")
                    Assert.Null(Modal(Of App.RentalEditDialog)(Sub() f.ButtonAddRental.PerformClick(), setTo("Violin", 25D), boxes))
                    pick("Violin")
                    Assert.Null(Modal(Of App.RentalEditDialog)(Sub() f.ButtonEditRental.PerformClick(), setTo("Viola", 30D), boxes))
                    For r = 1 To g.Rows.Count - 1
                        rows.Add(g(r, "StudentName") & "|" & g(r, "Instrument") & "|" & g(r, "Total"))
                    Next
                    count = f.LabelRentalCount.Text
                End Sub, boxes)
            Assert.Null(err)
            Assert.Empty(boxes)
            Assert.Equal({"Tom Lee|Cello|" & 40D.ToString("$ #,##0.00"), "|Viola|" & 30D.ToString("$ #,##0.00")}, rows)
            Assert.Equal("2 Items", count)
        Finally
            App.AppContext.Codes = Nothing
            App.AppUtilities.ResetCurrentFile()
        End Try
    End Sub
End Class
