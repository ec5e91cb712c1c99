' Lists the active, non-deleted students in one grid and, for the selected student, shows their
' lesson history in a second grid, with the chosen lesson's details in a group box. On Load the
' form attaches help strings from control tags, styles the student grid, fetches or creates the
' shared loaders in the data cache, and then fills the student list with InitialStudent
' preselected. The isLoaded flag keeps both row-change handlers idle while the grids are rebuilt.
' Selecting a student row sets currentStudent and refills the history. Selecting a history row
' fills the detail labels from the record kept in that row's UserData.
Imports JasperDataLayer
Imports C1.Win.C1FlexGrid
Public Class LessonInfoForm
    ''' <summary>
    ''' Cleared in the Closed handler so a closed form is not reused.
    ''' </summary>
    Friend Shared DefaultInstance As LessonInfoForm
    Friend InitialStudent As Student
    ''' <summary>
    ''' Must be set before the form loads, because Load throws when it is Nothing.
    ''' </summary>
    Friend StudentSource As AppSettings
    Private currentStudent As Student

    ''' <summary>
    ''' The row-change handlers do nothing while this is False; Load sets it to True only after
    ''' every grid is filled.
    ''' </summary>
    Private isLoaded As Boolean = False
    ''' <summary>
    ''' When True, the next Activated event closes the form.
    ''' </summary>
    Private closeRequested As Boolean = False
    ''' <summary>
    ''' Shared loaders copied from the data cache by _InitData; typeLoader fills each history query
    ''' and itemLoader resolves studio IDs.
    ''' </summary>
    Private typeLoader As ChangeEventArgs
    Private itemLoader As CategoryList


    ''' <summary>
    ''' Row 0 is the header, so only rows above 0 can select a student; if that row's UserData is
    ''' not a Student, the history is reloaded for the previously current student.
    ''' </summary>
    Private Sub _RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridStudentList.RowColChange
        If isLoaded = False Then Exit Sub
        Dim k As Integer = GridStudentList.Row
        If k > 0 Then
            If TypeOf GridStudentList.Rows(k).UserData Is Student Then
                Me.currentStudent = TryCast(GridStudentList.Rows(k).UserData, Student)
            End If
        End If
        If k <= 0 Then Exit Sub
        LoadLessonHistoryInfo()
    End Sub
    Private Sub _RowColChange2(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridHistory.RowColChange
        If isLoaded = False Then Exit Sub
        With GridHistory
            ' Row 0 or -1 (the header, or no selection after a history refill) hides the details
            ' box.
            If .Row <= 0 Then GroupBoxLessonInfo.Visible = False : Exit Sub
            Dim abstractLesson1 As LessonRecord = TryCast(GridHistory.Rows(GridHistory.Row).UserData, LessonRecord)
            If abstractLesson1 Is Nothing Then
                Exit Sub
            End If
            GroupBoxLessonInfo.Visible = True
            Dim l As LessonRecord = abstractLesson1
            LabelDate.Text = (l.Attendance.LessonDate).ToString("ddd, MMM dd, yyyy")
            LabelStudentName.Text = l.Status(currentStudent)
            LabelTeacher.Text = ""
            ' Teacher was assigned during LoadLessonHistoryInfo from the teacher cache, so it is
            ' set for every row that grid shows.
            If Not CType(l, ScheduleItem).Teacher Is Nothing Then
                LabelTeacher.Text = CType(l, ScheduleItem).Teacher.Name
            End If
            LabelStudio.Text = ""
            ' A studio ID with no matching category leaves the label empty instead of failing.
            Dim studio As Category = itemLoader.FindById(CType(l, ScheduleItem).StudioID)
            If Not studio Is Nothing Then LabelStudio.Text = studio.Title
            LabelInstrument.Text = ""
            Dim instrument As Department = CType(l, ScheduleItem).Instrument(currentStudent)
            If Not instrument Is Nothing Then LabelInstrument.Text = instrument.Description
            ' "C02" formats as currency with two decimals under the current culture, e.g. 45
            ' becomes "$45.00" for en-US.
            LabelPrice.Text = (CType(l, ScheduleItem).Price(currentStudent).ToString("C02"))
            LabelCost.Text = (CType(l, ScheduleItem).Cost(currentStudent).ToString("C02"))
            LabelTime.Text = CType(abstractLesson1, ScheduleItem).StartTime.ToShortTimeString & " (" & CommonHelpers.FormatDuration(CType(abstractLesson1, ScheduleItem).DurationHours, CType(abstractLesson1, ScheduleItem).DurationMinutes) & ")"
            ' GroupItem records are labelled Old Lesson and all others New Lesson, matching the
            ' history grid's duration column.
            If TypeOf abstractLesson1 Is GroupItem Then
                LabelLessonType.Text = "Old Lesson"
            Else
                LabelLessonType.Text = "New Lesson"
            End If
        End With
    End Sub
    Private Sub ButtonClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub
    Private Sub _ReloadInstruments()
        With GridStudentList
            ' Setting the count to 1 keeps only the header row; columns 1 and 2 get bold text and
            ' the grey background.
            .Rows.Count = 1

            .Cols(1).TextAlign = TextAlignEnum.LeftCenter
            .Cols(2).TextAlign = TextAlignEnum.LeftCenter
            .Cols(3).TextAlign = TextAlignEnum.CenterCenter
            .Cols(4).TextAlign = TextAlignEnum.CenterCenter

            .Cols(1).StyleNew.Font = New Drawing.Font(appSetting.GridResultFontName, 9, FontStyle.Bold)
            .Cols(2).StyleNew.Font = New Drawing.Font(appSetting.GridResultFontName, 9, FontStyle.Bold)
            .Cols(3).StyleNew.Font = New Drawing.Font(appSetting.GridResultFontName, 9)
            .Cols(4).StyleNew.Font = New Drawing.Font(appSetting.GridResultFontName, 9)

            .Cols(1).Style.BackColor = Color.WhiteSmoke
            .Cols(2).Style.BackColor = Color.WhiteSmoke
            .Cols(3).Style.BackColor = Color.Cornsilk
        End With
    End Sub
    Private Sub _ReloadStudentList()
        ' Clears isLoaded so that emptying the grid and setting Row do not trigger _RowColChange;
        ' the saved value is restored at the end, also after a caught exception.
        Dim wasLoaded As Boolean = Me.isLoaded
        Me.isLoaded = False
        Dim abstractStudent As Student
        ' Stays -1 when InitialStudent is not in the list, so no row is selected.
        Dim k As Integer = -1
        Try
            GridStudentList.Rows.Count = 1

            For Each abstractStudent In StudentSource.Students
                If Not abstractStudent.IsActive OrElse CType(abstractStudent, IEditable(Of Student)).IsDeleted Then Continue For
                Dim s3 As String = ""
                If abstractStudent.Kind = Student.ParticipantKind.[New] Then
                    s3 = "(New)"
                ElseIf abstractStudent.Kind = Student.ParticipantKind.ChangeFrom Then
                    s3 = "(Trans. From)"
                End If
                ' The leading tab leaves column 0 empty, so the fields land in columns 1 to 5; a
                ' missing Contact gives Nothing, which concatenates as an empty string.
                Dim listViewItem2 As C1.Win.C1FlexGrid.Row = GridStudentList.AddItem(vbTab & CommonHelpers.AsString(abstractStudent.FullName) & vbTab & CommonHelpers.AsString(abstractStudent.Code) & vbTab & abstractStudent.Contact?.ToString() & vbTab & s3 & vbTab & abstractStudent.Notes)
                listViewItem2.UserData = abstractStudent
                If abstractStudent Is InitialStudent Then
                    Me.currentStudent = abstractStudent
                    k = listViewItem2.Index
                    ' Called directly because the row-change handler is suppressed while the list
                    ' is being filled.
                    LoadLessonHistoryInfo()
                End If
            Next
            GridStudentList.Row = k

        Catch ex As System.Exception
            ' Any error is only shown to the user, so the list may be left partly filled.
            MsgBox(ex.Message)
        End Try
        Me.isLoaded = wasLoaded
    End Sub

    Private Sub LoadLessonHistoryInfo()
        If Me.currentStudent Is Nothing Then Exit Sub

        GroupBoxHistory.Text = Me.currentStudent.FullName & " history"

        With GridHistory
            .Redraw = False
            .Rows.Count = 1
            ' Needs typeLoader, so _InitData must run before the first call; Load keeps that
            ' order.
            Dim byDate As New RowGroup(AppContext.AppDatabase.Connection, AppContext.Codes.ID, Me.currentStudent.ID)
            byDate.Fill(Me.typeLoader)

            Dim list As TeacherCollection = AppContext.AppDatabase.DataCache.Teachers
            ' Group Join pairs each lesson with the cached teachers whose ID matches, and
            ' FirstOrDefault gives Nothing when none does; lessons without attendance are dropped
            ' and the rest are ordered newest date first.
            Dim sortByDateDESC = (From IDLesson In byDate Group Join je In list On CType(IDLesson, ScheduleItem).TeacherID Equals je.ID Into LessonTeacher = Group
                                 Where IDLesson.Attendance IsNot Nothing
                                 Select IDLesson, TeacherObj = LessonTeacher.FirstOrDefault()).OrderByDescending(Function(r) r.IDLesson.Attendance.LessonDate)
            For Each abstractLessonViaDate In sortByDateDESC
                ' Lessons whose teacher is not in the cache are skipped and never appear in the
                ' grid.
                If abstractLessonViaDate Is Nothing OrElse abstractLessonViaDate.IDLesson Is Nothing OrElse abstractLessonViaDate.IDLesson.Attendance Is Nothing OrElse abstractLessonViaDate.TeacherObj Is Nothing Then Continue For
                Dim abstractLesson1 As LessonRecord = abstractLessonViaDate.IDLesson
                ' Stored on the record so the detail handler can show the teacher's name without
                ' another lookup.
                CType(abstractLesson1, ScheduleItem).Teacher = abstractLessonViaDate.TeacherObj
                Dim listViewItem2 As Row = GridHistory.AddItem("")
                listViewItem2.Height = 20
                listViewItem2.UserData = abstractLesson1

                listViewItem2(COLUMN_DATE) = abstractLesson1.Attendance.LessonDate

                Dim cellRange As CellRange = GridHistory.GetCellRange(listViewItem2.Index, GridHistory.Cols(COLUMN_STATUS).Index)
                Dim s As String = abstractLesson1.StatusText
                cellRange.Data = s
                ' An "OK" status is drawn at size 11; every other status uses size 9.
                If s = "OK" Then
                    cellRange.StyleNew.Font = New Drawing.Font(appSetting.GridResultFontName, 11, FontStyle.Bold)
                Else
                    cellRange.StyleNew.Font = New Drawing.Font(appSetting.GridResultFontName, 9, FontStyle.Bold)
                End If

                Dim musicLesson As AttendanceStatus = abstractLesson1.Attendance
                If Not musicLesson Is Nothing Then
                    cellRange = GridHistory.GetCellRange(listViewItem2.Index, GridHistory.Cols(COLUMN_CLASSROOM).Index)
                    Dim t As String = ""
                    ' Room and Hall are shown as text; Hall is also highlighted maroon with white
                    ' text, and None leaves the cell empty.
                    Select Case musicLesson.Venue
                        Case AttendanceStatus.LoadState.None
                            t = ""
                        Case AttendanceStatus.LoadState.Room
                            t = "Room"
                        Case AttendanceStatus.LoadState.Hall
                            t = "Hall"
                            cellRange.StyleNew.BackColor = Color.Maroon
                            cellRange.Style.ForeColor = Color.White
                    End Select
                    cellRange.Data = t
                End If

                ' Container lessons show a substitute note in column 4 when this student's
                ' assignment is a substitute; every other record is treated as a GroupItem and
                ' gets a bisque Old Lesson cell.
                If TypeOf abstractLesson1 Is ContainerItem Then
                    Dim lesson = CType(abstractLesson1, ContainerItem)
                    Dim studentDate As Assignment = lesson.GetAssignment(Me.currentStudent)
                    If Not studentDate Is Nothing Then
                        If studentDate.IsSubstitute Then listViewItem2(4) = "(Substitute teacher)"
                    End If
                    listViewItem2(COLUMN_TOTALDURATION) = "New Lesson"
                Else
                    Dim groupLesson = CType(abstractLesson1, GroupItem)
                    Dim instrumentText As String = groupLesson.InstrumentName
                    ' The note is appended when the instrument name passes HasMinLength with 1;
                    ' otherwise the note is used on its own.
                    If groupLesson.HasSubstitute Then
                        If SelectionChecker.HasMinLength(instrumentText, 1) Then
                            instrumentText = instrumentText & "(Substitute teacher)"
                        Else
                            instrumentText = "(Substitute teacher)"
                        End If
                    End If
                    listViewItem2(COLUMN_INSTRUMENT) = instrumentText
                    listViewItem2(COLUMN_TOTALDURATION) = "Old Lesson"

                    cellRange = GridHistory.GetCellRange(listViewItem2.Index, GridHistory.Cols(COLUMN_TOTALDURATION).Index)
                    cellRange.StyleNew.BackColor = Color.Bisque
                End If
            Next
            ' Leaves no history row selected; when isLoaded is True the row-change handler then
            ' hides the details box.
            .Row = -1
            .Redraw = True
        End With
    End Sub
    ''' <summary>
    ''' Walks the control tree recursively, using each string Tag as that control's help text.
    ''' </summary>
    Private Sub FillCGV(ByVal ctrl As Control)
        If ctrl Is Nothing Then Exit Sub
        If ctrl.Tag IsNot Nothing AndAlso TypeOf ctrl.Tag Is String Then HelpProvider.SetHelpString(ctrl, CStr(ctrl.Tag))
        For Each c As Control In ctrl.Controls
            FillCGV(c)
        Next
    End Sub
    Private Sub _InitData()
        ' Creates the shared loaders once in the data cache; later forms reuse the cached
        ' instances.
        If AppContext.AppDatabase.DataCache.itemLoader Is Nothing Then
            AppContext.AppDatabase.DataCache.itemLoader = New CategoryList(AppContext.AppDatabase.Connection, -1)
        End If
        If AppContext.AppDatabase.DataCache.typeLoader Is Nothing Then
            AppContext.AppDatabase.DataCache.typeLoader = New ChangeEventArgs(AppContext.AppDatabase.Connection)
        End If
        itemLoader = AppContext.AppDatabase.DataCache.itemLoader
        typeLoader = AppContext.AppDatabase.DataCache.typeLoader
    End Sub
    Private Sub FormLessonDetail_2014_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        DefaultInstance = Nothing
    End Sub
    Private Sub _UpdatePriceVisibility()
        Dim flag As Boolean = True
        ' Price and cost are hidden whenever the current host mode is Hall or Room.
        If ChangeBroadcaster.CurrentHost = FormMode.Hall Or ChangeBroadcaster.CurrentHost = FormMode.Room Then flag = False
        LabelPrice.Visible = flag
        LabelCost.Visible = flag
        LabelPriceCaption.Visible = flag
        LabelCostCaption.Visible = flag
    End Sub

    Private Sub FormLessonDetail_2014_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Acts on a pending close request at activation, then refreshes price visibility for the
        ' current mode.
        If closeRequested Then Me.Close()
        _UpdatePriceVisibility()
    End Sub

    Private Sub FormLessonDetail_2014_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        isLoaded = False
        If Me.StudentSource Is Nothing Then
            Throw New Exception("Not implement")
        End If
        ' Order matters: the grid is styled first, then the loaders are set up before the student
        ' list, which loads history for InitialStudent.
        FillCGV(Me)
        _ReloadInstruments()
        _InitData()
        _ReloadStudentList()
        isLoaded = True
    End Sub

End Class
