''' <summary>
''' A modal dialog picks a source and a destination teacher for one schedule date, checks the
''' choice, and closes with OK only after the user confirms. The caller must set Request and
''' InputTeacher before the form loads, or Load throws. Each save attempt reads both selectors,
''' splits Request.ScheduleItems into per-teacher slot lists, rejects overlapping periods and then
''' room problems, and finally asks for confirmation. The shown code writes nothing back to Request,
''' so the caller reads SourceTeacher and DestTeacher after an OK result.
''' </summary>
Public Class ScheduleSwapForm

#Region "Data Members"

    ''' <summary>
    ''' Set by the caller before Load. It becomes the preselected source teacher.
    ''' </summary>
    Friend InputTeacher As Teacher
    ''' <summary>
    ''' Must be set before Load. It supplies the date, the schedule items and the attendance records
    ''' that the checks use.
    ''' </summary>
    Friend Request As AttendanceStatus
    Private _teachers As TeacherCollection
    ''' <summary>
    ''' Filled from the selectors at each save attempt. These fields keep their values even when
    ''' validation fails, so they only describe a confirmed choice when DialogResult is OK.
    ''' </summary>
    Friend SourceTeacher As Teacher
    Friend DestTeacher As Teacher
    ''' <summary>
    ''' Stays Nothing until SaveSchedule rebuilds it. HasOverlappingPeriods depends on both slot
    ''' lists.
    ''' </summary>
    Private _sourceSlots As SlotCollection
    Private _destSlots As SlotCollection

#End Region

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Request = Nothing
        SourceTeacher = Nothing
        DestTeacher = Nothing

        _sourceSlots = Nothing
        _destSlots = Nothing

    End Sub

#End Region

#Region " UserControl Affecting"

    Private Sub SourceSelector_TeacherActivated() Handles SourceSelector.TeacherActivated
        If Not SourceSelector.SelectedTeacher Is Nothing Then Dialogs.ShowMessage(SourceSelector.SelectedTeacher)
    End Sub

    Private Sub DestSelector_TeacherActivated() Handles DestSelector.TeacherActivated
        If Not DestSelector.SelectedTeacher Is Nothing Then Dialogs.ShowMessage(DestSelector.SelectedTeacher)
    End Sub

#End Region

#Region " Short Events"

    Private Sub ButtonSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        Call SaveSchedule()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' Cancel tells the caller that nothing was chosen.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region " Event Handlers: "

    Private Function HasOverlappingPeriods() As Boolean
        Dim found As Boolean = False
        Dim sourceItem As ScheduleItem
        Dim destItem As ScheduleItem

        For Each sourceItem In _sourceSlots
            For Each destItem In _destSlots
                ' Periods overlap only when each starts before the other ends. For example, source
                ' 2–4 against destination 4–6 gives 4 > 4, which is false, so there is no overlap.
                ' Against destination 3–5 it gives 4 > 3 and 2 < 5, so they overlap.
                If sourceItem.EndPeriod > destItem.StartPeriod And _
                    sourceItem.StartPeriod < destItem.EndPeriod Then
                    found = True
                    ' This leaves only the inner loop. The found flag ends the outer loop.
                    Exit For
                End If
            Next destItem
            If found Then Exit For
        Next sourceItem

        If found Then
            MsgBox(DestTeacher.FullName + " has existing periods. Clear the overlapping periods of " + DestTeacher.FullName + " first. Saving cannot continue.", MsgBoxStyle.Critical)
            Return True
        End If

        Return False
    End Function

    Private Function HasInvalidRoom() As Boolean
        Dim record As AttendanceRecord
        Dim sourceFound As Boolean
        Dim destFound As Boolean

        ' With no records, a schedule that is not current, or a missing teacher, the room check is
        ' skipped and saving may go on.
        If ConflictCheck.IsEmpty(Request.Records) Then Return False
        If Request.IsCurrent = False Then Return False
        If SourceTeacher Is Nothing OrElse DestTeacher Is Nothing Then Return False

        sourceFound = False
        destFound = False

        For Each record In Request.Records
            ' Only PT-state records count. A teacher matches as either the main teacher or the
            ' cover teacher.
            If Not record.State = AttendanceRecord.CellStateValue.PT Then Continue For

            If (record.TeacherId = SourceTeacher.Id OrElse record.CoverTeacherId = SourceTeacher.Id) Then sourceFound = True

            If (record.TeacherId = DestTeacher.Id OrElse record.CoverTeacherId = DestTeacher.Id) Then destFound = True
        Next record

        Dim teacherName As String = ""
        If sourceFound Then teacherName = SourceTeacher.FullName
        ' When both teachers have PT records, the source name is checked first and the destination
        ' name replaces it only if the source room is valid.
        If destFound AndAlso Not (sourceFound AndAlso SelectionChecker.IsInvalid(teacherName, 1)) Then teacherName = DestTeacher.FullName

        If SelectionChecker.IsInvalid(teacherName, 1) Then
            MsgBox(String.Format("The above {0} has no room or room given is invalid. Saving cannot continue.", teacherName), MsgBoxStyle.Critical, "No Room/Invalid Room")
            Return True
        End If
        Return False
    End Function

    Private Sub SaveSchedule()
        Dim answer As MsgBoxResult
        Dim item As ScheduleItem

        ' Both selections are read again on every attempt, so changes made after a rejected save
        ' are used.
        SourceTeacher = SourceSelector.SelectedTeacher
        DestTeacher = DestSelector.SelectedTeacher
        If SourceTeacher Is Nothing Or DestTeacher Is Nothing Then
            MsgBox("Please select a vaid teacher both to copy from and to copy to. Saving cannot continue.", MsgBoxStyle.Critical)
            Exit Sub
        End If


        ' The lists are new on each attempt, so items from earlier attempts don't build up. If the
        ' same teacher is chosen twice, every item lands in both lists. Any item with EndPeriod
        ' greater than StartPeriod then overlaps itself, which stops the save.
        _sourceSlots = New SlotCollection
        _destSlots = New SlotCollection

        For Each item In Request.ScheduleItems
            If item.TeacherId = SourceTeacher.Id Then _sourceSlots.Add(item)
            If item.TeacherId = DestTeacher.Id Then _destSlots.Add(item)
        Next item

        ' The first failing check shows its message and leaves the form open. The confirmation is
        ' only reached when both checks pass.
        If HasOverlappingPeriods() Then Exit Sub
        If HasInvalidRoom() Then Exit Sub

        answer = MsgBox("To " & SourceTeacher.FullName & " for the " & DestTeacher.FullName & " Schedule of " & Request.ScheduleDate.ToString("MM/dd/yyyy") & ". Continue?", MsgBoxStyle.YesNo, "Please Confirm")
        If answer <> MsgBoxResult.Yes Then Exit Sub

        ' OK is set only after the user answers Yes.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub LoadTeachers()
        ' The shared cache is created on first use and refreshed here. Both selectors get the same
        ' collection, so the two grids list the same teachers.
        If AppContext.AppDatabase.DataCache.Teachers Is Nothing Then AppContext.AppDatabase.DataCache.Teachers = New TeacherCollection(AppContext.AppDatabase.Connection, -1)
        _teachers = AppContext.AppDatabase.DataCache.Teachers
        _teachers.Refresh()

        SourceSelector._teachers = _teachers
        SourceSelector.RefreshGrid()
        DestSelector._teachers = _teachers
        DestSelector.RefreshGrid()
    End Sub
#End Region

    ''' <summary>
    ''' Walks the whole control tree. Any control whose Tag is a String gets that text as its
    ''' context help.
    ''' </summary>
    Private Sub SetHelpStrings(ByVal parent As Control)
        '//--- Recursively add HelpString property to all sub controls in parent
        If parent Is Nothing Then Return
        If Not parent.Tag Is Nothing AndAlso TypeOf parent.Tag Is String Then
            Me.ContextHelp.SetHelpString(parent, CType(parent.Tag, String))
        End If
        Dim child As Control
        For Each child In parent.Controls
            SetHelpStrings(child)
        Next
    End Sub

    Private Sub ScheduleSwapForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The required inputs are checked before any UI setup happens.
        If Request Is Nothing Then Throw New Exception(StringTable.GetString(61235))
        If InputTeacher Is Nothing Then Throw New Exception("No Teacher Selected. Close and Retry.")

        Call SetHelpStrings(Me)

        Call LoadTeachers()

        DateLabel.Text = Format(Request.ScheduleDate, "MM/dd/yyyy")

        ' The source selector is locked only if it reports the input teacher as selected.
        ' Otherwise it stays enabled so the user can still choose.
        SourceSelector.SelectedTeacher = InputTeacher
        If Not SourceSelector.SelectedTeacher Is Nothing Then
            SourceSelector.Enabled = False
        End If

        If Request.IsCurrent Then ScheduleLabel.Text = "[Current]"
    End Sub
End Class
