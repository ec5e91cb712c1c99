' Shows the details of one proposed lesson and lets the user save it. The caller sets the studio,
' date, length and attendance fields and calls SetService before the form loads. On load the form
' checks those inputs and makes sure the shared loaders in the data cache exist. It then looks up
' the lesson setup and builds either a single-student record or a group record with one member per
' existing child, fills the labels and asks SelectKey for conflicts. Save passes the built record
' to SelectKey.SaveItem and closes the form only when that call reports success.
Imports JasperDataLayer

Friend Class LessonDetailsForm
    ''' <summary>
    ''' Load rejects a Nothing studio, a year outside 1990–2100 and a length outside 10–200 minutes.
    ''' _attendance is copied as-is into the built record.
    ''' </summary>
    Friend _lessonDate As Date
    Friend _lengthMinutes As Byte
    Friend _studio As Category
    Friend _attendance As AttendanceStatus
    ''' <summary>
    ''' Holds the record built by AddStudent, which is what SaveStudent hands to SelectKey. It stays
    ''' Nothing when no setup is found, so a save in that state throws.
    ''' </summary>
    Private vToStudent As LessonRecord
    ''' <summary>
    ''' Set while the record is built and shown by the view button. It stays Nothing when no setup
    ''' is found, so the button then does nothing.
    ''' </summary>
    Private vToTeacher As Teacher
    ''' <summary>
    ''' These four fields point at shared cache instances assigned by SetupLocals, and AddStudent
    ''' uses them to turn setup ids into objects.
    ''' </summary>
    Private itemLoader As CategoryList
    Private typeLoader As ChangeEventArgs
    Private groupLoader As TeacherCollection
    Private repository As AttendanceService
    Private SelectKey As AttendanceForm3

    ''' <summary>
    ''' Must be called before Load runs, because AddStudent calls SelectKey.CheckItemConflict and
    ''' SaveStudent calls SelectKey.SaveItem.
    ''' </summary>
    Friend Sub SetService(ByVal cSelectKey As AttendanceForm3)
        SelectKey = cSelectKey
    End Sub
    Private Sub ButtonViewTeacher_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonViewTeacher.Click
        ' This parses as (vToTeacher Is Nothing) = False, so it is a not-Nothing test.
        If vToTeacher Is Nothing = False Then
            Dialogs.ShowMessage(vToTeacher)
        End If
    End Sub
    Private Sub ButtonSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        SaveStudent()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        vToStudent = Nothing
        Me.Close()
    End Sub

    Private Sub SaveStudent()
        If vToStudent Is Nothing Then
            Throw New Exception("Missing Student Data")
        End If
        ' When SaveItem returns False the form stays open, so the user can retry or cancel.
        Dim cok As Boolean = SelectKey.SaveItem(vToStudent, Nothing)
        If Not cok Then
            Return
        End If
        Me.Close()
    End Sub

    Private Sub AddStudent()
        LabelSStudent.Text = ""
        ' The lookup uses the connection, the current code id, the studio id, the length and the
        ' date. A Nothing result, or one whose SetupExists is False, hides the details, shows the
        ' not-found label and disables Save.
        Dim cSetup As AttendanceMark = ResultRecord.CreateLessonModel(AppContext.AppDatabase.Connection, AppContext.Codes.Id, _studio.Id, _lengthMinutes, _lessonDate)
        If cSetup Is Nothing OrElse cSetup.SetupExists(Nothing) = False Then
            PanelDetails.Visible = False
            LabelNotFound.Visible = True
            ButtonSave.Enabled = False
        Else
            ' A ResultRecord setup becomes a single-lesson GroupItem. An Assignment2 setup becomes
            ' a ContainerItem holding sessions.
            If TypeOf cSetup Is ResultRecord Then
                Dim cNewTeacherHours As GroupItem = New GroupItem
                Dim vNewSetup As ScheduleItem = CType(cSetup, ScheduleItem)
                With cNewTeacherHours
                    ' An unknown student id leaves the student label blank, because the label was
                    ' cleared at the top of this method.
                    .Student = repository.GetItem(vNewSetup.StudentID)
                    .Instrument(Nothing) = typeLoader.GetItem(vNewSetup.InstrumentID)
                    .Outcome = False
                    .Status(Nothing) = AttendanceStatus.AttendanceStatusEnum.None
                    .Attendance = _attendance
                    .Teacher = groupLoader.GetItem(vNewSetup.TeacherID)
                    vToTeacher = .Teacher
                    .LessonPrice(Nothing) = vNewSetup.Price(Nothing)
                    .LessonCost(Nothing) = vNewSetup.Cost(Nothing)
                    .TimeStart = vNewSetup.TimeStart
                    .TimeFinish = vNewSetup.TimeFinish
                    .Studio = itemLoader.GetItem(vNewSetup.StudioID)
                    .Flags = AttendanceStatus.AttendanceFlag.None

                    LabelSStartTime.Text = Format(.StartTime, StringTable.GetString(49683))
                    Me.LabelSFinishTime.Text = Format(.FinishTime, StringTable.GetString(49683))
                    If .Student IsNot Nothing Then LabelSStudent.Text = .Student.FullName
                    LabelSTeacher.Text = .TeacherName
                    LabelSDay.Text = Format(_lessonDate, StringTable.GetString(79548))
                    If .Studio IsNot Nothing Then LabelSStudio.Text = .Studio.Code
                    LabelSInstrument.Text = .InstrumentName
                    LabelSPrice.Text = Format(.LessonPrice(Nothing), StringTable.GetString(79577))
                    Me.LabelSCost.Text = Format(.LessonCost(Nothing), StringTable.GetString(79577))
                    ' The field is assigned only after every property is set, so the conflict
                    ' check and save see a complete record.
                    vToStudent = cNewTeacherHours
                End With
            ElseIf TypeOf cSetup Is Assignment2 Then
                Dim cNewTeacherHourss As New ContainerItem
                Dim vNewSetup As Assignment2 = CType(cSetup, Assignment2)
                Dim cSessions As New LessonSessionList
                With cNewTeacherHourss
                    ' Only children whose SetupExists is True become members. For example, 4
                    ' children with 3 existing setups give 3 sessions, and the label then reads 3.
                    For Each cChild As ChildItem In vNewSetup.Children
                        If cChild.SetupExists(Nothing) Then
                            Dim cMember As New Assignment(repository.GetItem(cChild.StudentID))
                            cMember.Price(Nothing) = cChild.Price(Nothing)
                            cMember.Cost(Nothing) = cChild.Cost(Nothing)
                            ' Each member keeps a reference back to its owning container.
                            cMember.Container = cNewTeacherHourss
                            cMember.Completed = False
                            cMember.Status(Nothing) = AttendanceStatus.AttendanceStatusEnum.None
                            cMember.Flags = AttendanceStatus.AttendanceFlag.None
                            cSessions.AddItem(cMember)
                        End If
                    Next
                    cNewTeacherHourss.Sessions = cSessions
                    .GroupID = vNewSetup.GroupID
                    .Outcome = False
                    .Status(Nothing) = AttendanceStatus.AttendanceStatusEnum.None
                    .AttendanceState = _attendance
                    .Teacher = groupLoader.GetItem(vNewSetup.TeacherID)
                    vToTeacher = .Teacher
                    .Price(Nothing) = vNewSetup.GroupPrice(Nothing)
                    .Cost(Nothing) = vNewSetup.GroupCost(Nothing)
                    .HourIsPaid = vNewSetup.HourIsPaid
                    .RateTeacherHours = vNewSetup.RateTeacherHours
                    .RateVariation = vNewSetup.RateVariation
                    .TimeStart = vNewSetup.TimeStart
                    .TimeFinish = vNewSetup.TimeFinish
                    .Studio = itemLoader.GetItem(vNewSetup.StudioID)
                    .Flags = AttendanceStatus.AttendanceFlag.None

                    LabelSStartTime.Text = Format(.StartTime, StringTable.GetString(49683))
                    Me.LabelSFinishTime.Text = Format(.FinishTime, StringTable.GetString(49683))
                    ' The count of sessions is placed between two table strings.
                    LabelSStudent.Text = StringTable.GetString(80468) & cSessions.Count & StringTable.GetString(80497)
                    LabelSTeacher.Text = .TeacherName
                    LabelSDay.Text = Format(_lessonDate, StringTable.GetString(79548))
                    If .Studio IsNot Nothing Then LabelSStudio.Text = .Studio.Code
                    ' The group record carries no single instrument, so the label is blanked.
                    LabelSInstrument.Text = ""
                    ' Group amounts use a fixed two-decimal format instead of the table format
                    ' used for single lessons.
                    LabelSPrice.Text = .Price(Nothing).ToString("0.00")
                    Me.LabelSCost.Text = .Cost(Nothing).ToString("0.00")
                    vToStudent = cNewTeacherHourss
                End With
            End If

            ' The conflict check runs for both record shapes. Any result other than None shows the
            ' conflict label and disables Save, but the built record is kept.
            Dim myConflict As ConflictCheck.ConflictResult = SelectKey.CheckItemConflict(CType(vToStudent, ScheduleItem))

            If myConflict <> ConflictCheck.ConflictResult.None Then
                LabelConflict.Visible = True
                ButtonSave.Enabled = False
            End If
        End If

    End Sub

    Private Sub SetupLocals()
        ' Each loader is created once against the shared connection and stored in the cache, so
        ' later forms reuse it instead of building another.
        If AppContext.AppDatabase.DataCache.Repository Is Nothing Then AppContext.AppDatabase.DataCache.Repository = New AttendanceService(AppContext.AppDatabase.Connection)
        If AppContext.AppDatabase.DataCache.ItemLoader Is Nothing Then AppContext.AppDatabase.DataCache.ItemLoader = New CategoryList(AppContext.AppDatabase.Connection, -1)
        If AppContext.AppDatabase.DataCache.TypeLoader Is Nothing Then
            AppContext.AppDatabase.DataCache.TypeLoader = New ChangeEventArgs(AppContext.AppDatabase.Connection)
        End If

        If AppContext.AppDatabase.DataCache.GroupLoader Is Nothing Then
            AppContext.AppDatabase.DataCache.GroupLoader = New TeacherCollection(AppContext.AppDatabase.Connection, -1)
        End If

        ' The cache references are copied only after every entry has been made non-Nothing.
        itemLoader = AppContext.AppDatabase.DataCache.ItemLoader
        typeLoader = AppContext.AppDatabase.DataCache.TypeLoader
        groupLoader = AppContext.AppDatabase.DataCache.GroupLoader
        repository = AppContext.AppDatabase.DataCache.Repository
    End Sub

    ''' <summary>
    ''' Walks the whole control tree recursively. Every control whose Tag is a String gets that text
    ''' as its help string.
    ''' </summary>
    Private Sub LoadHelpTagsForProject(ByVal cControl As Control)
        If cControl Is Nothing Then Return
        If cControl.Tag IsNot Nothing AndAlso TypeOf cControl.Tag Is String Then
            HelpProvider1.SetHelpString(cControl, CStr(cControl.Tag))
        End If
        For Each cChild As Control In cControl.Controls
            LoadHelpTagsForProject(cChild)
        Next
    End Sub

    Private Sub LessonDetailsForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        LoadHelpTagsForProject(Me)
        ' The exceptions thrown by these checks leave Load before any data is looked up.
        If _studio Is Nothing Then
            Throw New Exception("Missing Setup Class")
        End If
        If _lessonDate.Year > 2100 Or _lessonDate.Year < 1990 Then
            Throw New Exception("No Selected Date")
        End If
        If _lengthMinutes > 200 Or _lengthMinutes < 10 Then
            Throw New Exception("No Selected Studio")
        End If
        ' SetupLocals must run before AddStudent, because AddStudent dereferences the loader
        ' fields.
        SetupLocals()
        AddStudent()
    End Sub

End Class
