''' <summary>
''' Move a Lesson
''' </summary>
Friend Class LessonMoveForm
    Implements Dialogs.IDialogSink

    ''' <summary>
    ''' Set by ShowMoveFrom when the lesson cannot be shown. Closing inside Load is not done
    ''' directly; the Activated handler checks this flag and closes the form once it first becomes
    ''' active.
    ''' </summary>
    Private closeOnActivate As Boolean
    ''' <summary>
    ''' Must be set by the caller before the form loads. Load throws unless its year is between 1995
    ''' and 2100 inclusive, so an unset Date (year 1) is rejected.
    ''' </summary>
    Friend LessonDate As Date 'Date of Lessons
    ''' <summary>
    ''' The item being moved. Its runtime type picks the branch in both ShowMoveFrom and SaveMove:
    ''' GroupItem, ResultRecord or AttendanceRecord.
    ''' </summary>
    Friend Lesson As ScheduleItem
    Friend SourceTeacher As Teacher
    ''' <summary>
    ''' The target fields are filled by the caller before the form loads. ShowInitialValues copies
    ''' them into the "move to" controls.
    ''' </summary>
    Friend TargetDate As Date   'Date of Lesson
    Friend TargetStartTime As Date   'Start Time of Lesson
    Friend TargetFinishTime As Date   'End Time of Lesson
    ''' <summary>
    ''' May be preset by the caller. If it is not, ShowInitialValues looks it up. Notify replaces it
    ''' when the user picks a teacher.
    ''' </summary>
    Friend TargetTeacher As Teacher
    Friend TargetCategory As Category
    Friend TargetDepartment As Department
    ''' <summary>
    ''' Used in two ways by MoveSingleLesson: as the attendance value written to the item, and as
    ''' the object whose CheckMove tests the move for conflicts.
    ''' </summary>
    Friend LessonStatus As AttendanceStatus

    ''' <summary>
    ''' True for the GroupItem path and False for the ResultRecord path in ShowMoveFrom.
    ''' </summary>
    Private isSingleLesson As Boolean
    ''' <summary>
    ''' Captured from the source lesson so that ShowTeacher can preselect the same instrument for
    ''' the target teacher.
    ''' </summary>
    Private sourceDepartment As Department
    ''' <summary>
    ''' Taken from DropDownInstrument during Load. It must be assigned before ShowInitialValues
    ''' runs, because ShowTeacher and ValidateInput dereference it.
    ''' </summary>
    Private instrumentDropDown As InstrumentSelectDropDown
    ''' <summary>
    ''' Shared teacher collection from the data cache, assigned in InitConflictSources.
    ''' ShowInitialValues uses it to resolve a looked-up teacher code.
    ''' </summary>
    Private groupLoader As TeacherCollection
    Private typeLoader As ChangeEventArgs
    Private ownerForm As AttendanceForm3

    Public Sub New()

        Me.closeOnActivate = False

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Must be called before the form is shown. The Closed handler and all three move routines call
    ''' into ownerForm.
    ''' </summary>
    Friend Sub SetOwnerForm(ByVal ownerForm As AttendanceForm3)
        Me.ownerForm = ownerForm
    End Sub

    Private Sub ButtonGetTeacher_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonGetTeacher.Click
        Dim L_Form As New TeacherSelectForm
        L_Form.Owner = Me
        ' Registering this form as the sink means a chosen teacher arrives through Notify while
        ' the dialog is still open.
        L_Form.AttachSink(Me)
        Dim L_DialogResult As DialogResult = L_Form.ShowDialog(Me)
        ' Disposed explicitly because a form shown with ShowDialog is hidden, not disposed, when
        ' it closes.
        L_Form.Dispose()
    End Sub

    Private Sub ButtonSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        Me.SaveMove()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Show Date and Time of Move From
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ShowMoveFrom()

        'cse1 a lesson
        If TypeOf Me.Lesson Is GroupItem Then
            ' GroupItem path: a single lesson. All source labels are filled from the item's own
            ' fields.
            Me.isSingleLesson = True
            Dim L_GroupItem As GroupItem = TryCast(Me.Lesson, GroupItem)

            ' Setting closeOnActivate and returning leaves the source labels empty. The form then
            ' closes when it is activated.
            If L_GroupItem Is Nothing Then
                Me.closeOnActivate = True
                Return
            End If
            Me.StartTimeLabel.Text = L_GroupItem.StartTime.ToShortTimeString
            Me.FinishTimeLabel.Text = L_GroupItem.EndTime.ToShortTimeString()
            Me.LabelSummary.Text = L_GroupItem.ToString
            If Not L_GroupItem.Teacher Is Nothing Then
                Me.TeacherLabel.Text = L_GroupItem.Teacher.FullName
                Me.SourceTeacher = L_GroupItem.Teacher
            End If
            ' Day-first format, so the day and month are each two digits followed by a four-digit
            ' year.
            Me.LabelDay.Text = Format(Me.LessonDate, "dd/MM/yyyy")
            If Not L_GroupItem.Category Is Nothing Then

                Me.StudioLabel.Text = L_GroupItem.Category.Title
            End If

            'Instrument
            If Not L_GroupItem.Department Is Nothing Then
                Me.sourceDepartment = L_GroupItem.Department
                Me.InstrumentLabel.Text = L_GroupItem.Department.Description
            End If

            'Teacher Costs
            Me.PriceLabel.Text = Format(L_GroupItem.Price, StringTable.GetString(79577))
            Me.CostLabel.Text = Format(L_GroupItem.Cost, StringTable.GetString(79577))

        ElseIf TypeOf Me.Lesson Is ResultRecord Then
            ' ResultRecord path: one lesson within a group. It uses TeacherPrice and TeacherCost
            ' instead of Price and Cost.
            Me.isSingleLesson = False
            Dim L_ResultRecord As ResultRecord = TryCast(Me.Lesson, ResultRecord)

            If L_ResultRecord Is Nothing Then
                Me.closeOnActivate = True
                Return
            End If
            Me.StartTimeLabel.Text = L_ResultRecord.StartTime.ToShortTimeString
            Me.FinishTimeLabel.Text = L_ResultRecord.EndTime.ToShortTimeString()
            Me.LabelSummary.Text = L_ResultRecord.ToString
            If Not L_ResultRecord.Teacher Is Nothing Then
                Me.TeacherLabel.Text = L_ResultRecord.Teacher.FullName
                Me.SourceTeacher = L_ResultRecord.Teacher
            End If
            Me.LabelDay.Text = Format(Me.LessonDate, "dd/MM/yyyy")
            If Not L_ResultRecord.Category Is Nothing Then
                Me.StudioLabel.Text = L_ResultRecord.Category.Title
            End If

            'Instrument
            If Not L_ResultRecord.Department Is Nothing Then
                Me.sourceDepartment = L_ResultRecord.Department
                Me.InstrumentLabel.Text = L_ResultRecord.Department.Description
            End If

            'Teacher Costs
            Me.PriceLabel.Text = Format(L_ResultRecord.TeacherPrice, StringTable.GetString(79577))
            Me.CostLabel.Text = Format(L_ResultRecord.TeacherCost, StringTable.GetString(79577))

        ElseIf TypeOf Me.Lesson Is AttendanceRecord Then
        Else
            ' An AttendanceRecord leaves the source labels untouched and the form open. Any other
            ' type makes the form close on activation.
            Me.closeOnActivate = True
            Return
        End If

    End Sub

    ''' <summary>
    ''' Set the Target Group Box with data on the target
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub ShowInitialValues()
        ' A TargetDate with a year of 1995 or earlier, such as an unset Date, skips the whole
        ' target setup, including GroupMoveTo.Visible.
        If Me.TargetDate.Year <= 1995 Then Return

        'Set Dates
        Me.DateLesson.Value = Me.TargetDate
        'Set Name
        Me.LabelTargetStudio.Text = Me.TargetCategory.Title

        'Set Lesson Times

        Me.LessonStartTimeControl.StartTime = Me.TargetStartTime
        ' Links the start-time control to the length control. The length control is then given the
        ' same start, its slots are rebuilt, and only after that is the lesson's duration applied,
        ' so the length is chosen from slots built for the new start.
        Me.LessonStartTimeControl.LessonPicker = Me.LessonLengthControl
        Me.LessonLengthControl.StartTime = Me.TargetStartTime
        Me.LessonLengthControl.RebuildSlots()
        Me.LessonLengthControl.LengthMinutes = Me.Lesson.Duration

        If Me.TargetTeacher Is Nothing Then
            ' With no preset teacher, a teacher code is looked up for the target date, the current
            ' codes, the target category and the time slot of the start time. The code is then
            ' resolved through groupLoader, which InitConflictSources must already have filled.
            Dim L_Daycode As Integer = IExclusion.FindTeacherCode(AppContext.AppDatabase.Connection, Me.TargetDate, AppContext.Codes.Id, Me.TargetCategory.Id, ConflictCheck.GetTimeSlot(Me.TargetStartTime))
            Me.TargetTeacher = Me.groupLoader.FindById(L_Daycode)
        End If

        ' If no teacher was found, the teacher name, price and cost stay as designed.
        ' ValidateInput will then refuse to save until one is chosen.
        If Not Me.TargetTeacher Is Nothing Then Me.ShowTeacher()
        ' Shown only when the date guard above passes.
        Me.GroupMoveTo.Visible = True
    End Sub

    Private Sub ShowTeacher()

        'Set Teacher
        If Not Me.TargetTeacher Is Nothing Then
            'Teacher
            Me.instrumentDropDown.Filter = Me.TargetTeacher.Instruments
            If Not Me.sourceDepartment Is Nothing Then Me.instrumentDropDown.SelectedInstrument = Me.sourceDepartment

            Me.LabelTeacherName.Text = Me.TargetTeacher.FullName
            ' The teacher's usual price and cost are formatted with a string-table format, then
            ' assigned to the numeric controls.
            Me.NumericPrice.Value = Format(Me.TargetTeacher.UsualPrice, StringTable.GetString(79594))
            Me.NumericCost.Value = Format(Me.TargetTeacher.UsualCost, StringTable.GetString(79594))

            Me.NumericPrice.Visible = True
            Me.NumericCost.Visible = True

        Else
            ' The no-teacher branch clears the instrument filter and selection and hides the price
            ' and cost inputs.
            Me.instrumentDropDown.Filter = Nothing
            Me.instrumentDropDown.SelectedInstrument = Nothing
            Me.LabelTeacherName.Text = ""
            Me.NumericPrice.Visible = False
            Me.NumericCost.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Set Teacher with that Instrument for TO Section
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Notify(ByVal selected As Teacher) Implements Dialogs.IDialogSink.Notify

        ' A Nothing selection is ignored, so the previously chosen target teacher stays in place.
        If selected Is Nothing Then Return
        Me.TargetTeacher = selected
        Me.ShowTeacher()

    End Sub

    ' we land here when OK is pressed
    Private Sub SaveMove()

        ' Nothing is changed unless every input check passes. On failure the form stays open for
        ' correction.
        If Not Me.ValidateInput() Then Return

        'cse1 one Lesson
        If TypeOf Me.Lesson Is GroupItem Then
            Me.MoveSingleLesson()
            'cse2 singleLessonInGroup 
        ElseIf TypeOf Me.Lesson Is ResultRecord Then
            Me.MoveLessonInGroup()
            'cse3 Whole Group 
        ElseIf TypeOf Me.Lesson Is AttendanceRecord Then
            Me.MoveWholeGroup()

        End If

    End Sub

    ''' <summary>
    ''' Checks run in order. The first failure shows a message and returns False, so later checks
    ''' are not reached.
    ''' </summary>
    Private Function ValidateInput() As Boolean
        Dim L_Date As Date
        Dim L_Value As Decimal

        If Me.TargetTeacher Is Nothing Then
            MsgBox("Choose a TEACHER", MsgBoxStyle.Critical)
            Return False
        End If
        If Me.instrumentDropDown.SelectedInstrument Is Nothing Then
            Dim L_msgboxResult As MsgBoxResult = MsgBox("Please choose a Studio", MsgBoxStyle.Critical)
            Return False
        End If
        ' The start time must be between 9:00 AM and 10:00 PM inclusive. For example, 8:45 AM is
        ' rejected and 10:00 PM is accepted.
        If Me.LessonStartTimeControl.StartTime < #9:00:00 AM# Or Me.LessonStartTimeControl.StartTime > #10:00:00 PM# Then
            MsgBox("One or More of the Lesson Start Times is NOT Between 9 and 17 hours", MsgBoxStyle.Critical)
            Return False
        End If
        If Me.LessonLengthControl.LengthMinutes <= 0 Then
            Dim L_msgboxResult As MsgBoxResult = MsgBox("Please choose at least 1 Lesson", MsgBoxStyle.Critical)
            Return False
        End If

        ' Value must hold a Decimal in the range 0 to 100 inclusive. For example, 100 passes and
        ' 100.5 fails.
        If TypeOf Me.NumericPrice.Value Is Decimal Then
            L_Value = CDec(Me.NumericPrice.Value)
            If L_Value < 0 Or L_Value > 100 Then
                MsgBox("0 - 100 Only (Price)", MsgBoxStyle.Critical, "Teacher")
                Return False
            End If
        Else
            Dim L_msgboxResult As MsgBoxResult = MsgBox("0 - 100 Only (Price)", MsgBoxStyle.Critical, "Teacher")
            Return False
        End If
        ' Same range rule applied to the cost.
        If TypeOf Me.NumericCost.Value Is Decimal Then
            L_Value = CDec(Me.NumericCost.Value)
            If L_Value < 0 Or L_Value > 100 Then
                Dim L_msgboxResult As MsgBoxResult = MsgBox("0 - 100 Only (Price)", MsgBoxStyle.Critical, "Instrument")
                Return False
            End If
        Else
            MsgBox("0 - 100 Only (Instrument)", MsgBoxStyle.Critical, "Instrument")
            Return False
        End If
        L_Date = Me.LessonDate
        Return True


    End Function

    ''' <summary>
    ''' Move one Lesson to One Day from One Student
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MoveSingleLesson()

        ' A clone is taken before any field is edited. GroupItem.Restore can then undo the
        ' in-place edits after a refused conflict, a failed save or an exception.
        Dim L_Undo As GroupItem = Nothing
        Try
            Dim L_GroupItem As GroupItem = TryCast(Me.Lesson, GroupItem)
            If L_GroupItem Is Nothing Then Return
            L_Undo = L_GroupItem.Clone 'Save for undo


            With L_GroupItem
                'set new Value 

                .Department = Me.instrumentDropDown.SelectedInstrument
                .Attendance = Me.LessonStatus

                .Teacher = Me.TargetTeacher

                ' CShort rounds to the nearest whole number, with ties going to even: 12.5 becomes
                ' 12 and 13.5 becomes 14. Validation keeps the value within 0 to 100, so it fits
                ' in a Short.
                .Price = CInt(CShort(Me.NumericPrice.Value))
                .Cost = CInt(CShort(Me.NumericCost.Value))

                .StartTime = Me.LessonStartTimeControl.StartTime
                .EndTime = Me.LessonLengthControl.EndTime

                .Category = Me.TargetCategory

            End With


            ' The conflict check runs on the already-edited item, so it sees the new date, time,
            ' teacher and category.
            Dim L_Result As ConflictCheck.ConflictResult = Me.LessonStatus.CheckMove(L_GroupItem)

            'Query on result
            If L_Result <> ConflictCheck.ConflictResult.None Then
                Select Case L_Result
                    Case ConflictCheck.ConflictResult.BayNameChange
                        Dim L_msgboxResult As MsgBoxResult = MsgBox("This move would result in the change of the name of the lesson bay.", MsgBoxStyle.Critical)
                    Case ConflictCheck.ConflictResult.MonthlyUpgrade
                        MsgBox("One Or More Students Have Already Upgraded to Pay monthly:- This move would result in the loss of reference checking.", MsgBoxStyle.Critical)
                    Case ConflictCheck.ConflictResult.Warning
                        Dim L_msgboxResult As MsgBoxResult = MsgBox(StringTable.GetString(61015), MsgBoxStyle.Critical, StringTable.GetString(61173))
                    Case ConflictCheck.ConflictResult.LeavesBay
                        ' LeavesBay is the only result the user can accept. Answering Yes resets
                        ' the result to None, so the move goes on to be saved.
                        If MsgBox("This student will not be" & " in the lesson bay in the new term." & ControlChars.CrLf & "These lessons will have to be removed from this bay on this day when the term takes effect." & ControlChars.CrLf & "Do you wish to remove the lesson from the bay?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            L_Result = ConflictCheck.ConflictResult.None
                        End If
                    ' Any other non-None result is reported as the lesson being in the past.
                    Case Else
                        Dim L_msgboxResult As MsgBoxResult = MsgBox("The lesson is now in the past.", MsgBoxStyle.Critical)
                End Select
                If L_Result <> ConflictCheck.ConflictResult.None Then
                    ' Rolling back and returning skips Me.Close, so the form stays open for
                    ' another attempt.
                    GroupItem.Restore(L_GroupItem, L_Undo)
                    Return
                End If
            End If

            'Update Database
            Dim L_bool As Boolean = Me.ownerForm.SaveItem(L_GroupItem, L_Undo)
            If Not L_bool Then
                GroupItem.Restore(L_GroupItem, L_Undo)
            End If
        Catch ex As Exception
            ' On any exception the message is shown and the edits are undone if the clone was
            ' made. Execution then falls through to Close.
            Dim L_msgboxResult As MsgBoxResult = MsgBox(ex.Message, MsgBoxStyle.OkOnly)
            If L_Undo IsNot Nothing Then GroupItem.Restore(TryCast(Me.Lesson, GroupItem), L_Undo)
        End Try

        ' Reached after a save attempt or an exception. An unaccepted conflict returns earlier and
        ' does not get here.
        Me.Close()

    End Sub
    ''' <summary>
    ''' Move a whole group to Date
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MoveWholeGroup()


        ' The whole-group record is edited in place through its New* fields and its Action is
        ' marked Move. There is no Try block here, so exceptions reach the caller.
        Dim L_AttendanceRecord As AttendanceRecord = TryCast(Me.Lesson, AttendanceRecord)
        If L_AttendanceRecord Is Nothing Then Throw New Exception("No Wholegroup")
        'Clone for date changes
        Dim L_Undo As AttendanceRecord = L_AttendanceRecord.Clone
        With L_AttendanceRecord
            'Make the date changes
            .IsProposed = False 'proposed date move
            .NewDate = Me.TargetDate
            .Action = AttendanceRecord.CellStateValue.Move
            .NewStartTime = Me.LessonStartTimeControl.StartTime
            .NewEndTime = Me.LessonLengthControl.EndTime
            .NewTeacher = Me.TargetTeacher

            ' Unlike MoveSingleLesson, price and cost are kept as decimals and not rounded to
            ' whole numbers.
            .NewPrice = CDec(Me.NumericPrice.Value)
            .NewCost = CDec(Me.NumericCost.Value)

            ' The department is replaced only when an instrument is selected; otherwise the record
            ' keeps its current value.
            If Not Me.instrumentDropDown.SelectedInstrument Is Nothing Then
                .NewDepartment = Me.instrumentDropDown.SelectedInstrument
            End If


            .NewCategory = Me.TargetCategory
        End With
        ' The conflict check goes through the owner form here, not through LessonStatus as it does
        ' for a single lesson.
        Dim L_Result As ConflictCheck.ConflictResult = Me.ownerForm.CheckItemConflict(L_AttendanceRecord)



        'Query on result
        If L_Result <> ConflictCheck.ConflictResult.None Then
            Select Case L_Result
                Case ConflictCheck.ConflictResult.BayNameChange
                    Dim L_msgboxResult As MsgBoxResult = MsgBox("This move would result in the change of the name of the lesson bay.", MsgBoxStyle.Critical)
                Case ConflictCheck.ConflictResult.MonthlyUpgrade
                    Dim L_msgboxResult As MsgBoxResult = MsgBox("One Or More Students Have Already Upgraded to Pay monthly:- This move would result in the loss of reference checking.", MsgBoxStyle.Critical)
                Case ConflictCheck.ConflictResult.Warning
                    Dim L_msgboxResult As MsgBoxResult = MsgBox(StringTable.GetString(61015), MsgBoxStyle.Critical, StringTable.GetString(61173))
                Case ConflictCheck.ConflictResult.LeavesBay
                    If MsgBox("This student will not be" & " in the lesson bay in the new term." & ControlChars.CrLf & "These lessons will have to be removed from this bay on this day when the term takes effect." & ControlChars.CrLf & "Do you wish to remove the lesson from the bay?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        L_Result = ConflictCheck.ConflictResult.None
                    End If
                Case Else
                    Dim L_msgboxResult As MsgBoxResult = MsgBox("The lesson is now in the past.", MsgBoxStyle.Critical)
            End Select
            ' A refused conflict restores the record and returns without closing the form.
            If L_Result <> ConflictCheck.ConflictResult.None Then
                AttendanceRecord.Restore(L_AttendanceRecord, L_Undo)
                Return
            End If
        End If

        ' A failed save restores the record. The form closes whether or not the save succeeded.
        Dim L_bool As Boolean = Me.ownerForm.SaveItem(L_AttendanceRecord, L_Undo)
        If Not L_bool Then
            AttendanceRecord.Restore(L_AttendanceRecord, L_Undo)
        End If

        Me.Close()


    End Sub

    ''' <summary>
    ''' Move lesson to Date (Single Lesson in a group)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MoveLessonInGroup()

        ' The ResultRecord itself is never modified. A new AttendanceRecord is built carrying its
        ' group, student and item ids, and there is nothing to roll back.
        Dim L_ResultRecord As ResultRecord = TryCast(Me.Lesson, ResultRecord)
        If L_ResultRecord Is Nothing Then Throw New Exception("No Wholegroup")

        Dim L_AttendanceRecord As New AttendanceRecord
        With L_AttendanceRecord
            .Action = AttendanceRecord.CellStateValue.Move
            .GroupId = L_ResultRecord.GroupId
            .StudentId = L_ResultRecord.StudentId
            .ItemId = L_ResultRecord.ItemId
            .Category = L_ResultRecord.Category

            .IsProposed = False 'proposed date move
            .NewDate = Me.TargetDate
            .Action = AttendanceRecord.CellStateValue.Move
            .NewStartTime = Me.LessonStartTimeControl.StartTime
            .NewEndTime = Me.LessonLengthControl.EndTime
            .NewTeacher = Me.TargetTeacher

            .NewPrice = CDec(Me.NumericPrice.Value)
            .NewCost = CDec(Me.NumericCost.Value)

            If Not Me.instrumentDropDown.SelectedInstrument Is Nothing Then
                .NewDepartment = Me.instrumentDropDown.SelectedInstrument
            End If


            .NewCategory = Me.TargetCategory
        End With


        Dim L_Result As ConflictCheck.ConflictResult = Me.ownerForm.CheckItemConflict(L_AttendanceRecord)

        'Query on result
        If L_Result <> ConflictCheck.ConflictResult.None Then
            ' Every conflict except an accepted LeavesBay returns without saving, and the form
            ' stays open.
            Select Case L_Result
                Case ConflictCheck.ConflictResult.BayNameChange
                    MsgBox("This move would result in the change of the name of the lesson bay.", MsgBoxStyle.Critical)
                    Return
                Case ConflictCheck.ConflictResult.MonthlyUpgrade
                    Dim L_msgboxResult As MsgBoxResult = MsgBox("One Or More Students Have Already Upgraded to Pay monthly:- This move would result in the loss of reference checking.", MsgBoxStyle.Critical)
                    Return
                Case ConflictCheck.ConflictResult.Warning
                    Dim L_msgboxResult As MsgBoxResult = MsgBox(StringTable.GetString(61015), MsgBoxStyle.Critical, StringTable.GetString(61173))
                    Return
                Case ConflictCheck.ConflictResult.LeavesBay
                    Dim L_msgboxResult As MsgBoxResult = MsgBox("This student will not be" & " in the lesson bay in the new term." & ControlChars.CrLf & "These lessons will have to be removed from this bay on this day when the term takes effect." & ControlChars.CrLf & "Do you wish to remove the lesson from the bay?", MsgBoxStyle.YesNo)
                    ' Only a Yes answer continues on to the save.
                    If L_msgboxResult <> MsgBoxResult.Yes Then Return
                Case Else
                    Dim L_msgboxResult As MsgBoxResult = MsgBox("The lesson is now in the past.", MsgBoxStyle.Critical)
                    Return
            End Select
        End If


        ' Nothing is passed as the undo copy because the source record was not edited. The form
        ' closes whatever SaveItem returns.
        Dim L_bool As Boolean = Me.ownerForm.SaveItem(L_AttendanceRecord, Nothing) 'do the deed !


        Me.Close()


    End Sub


    REM Conflict
    Private Sub InitConflictSources()

        'conflicts set
        If AppContext.AppDatabase.DataCache.typeLoader Is Nothing Then AppContext.AppDatabase.DataCache.typeLoader = New ChangeEventArgs(AppContext.AppDatabase.Connection)
        If AppContext.AppDatabase.DataCache.groupLoader Is Nothing Then AppContext.AppDatabase.DataCache.groupLoader = New TeacherCollection(AppContext.AppDatabase.Connection, -1)

        Me.typeLoader = AppContext.AppDatabase.DataCache.typeLoader
        Me.groupLoader = AppContext.AppDatabase.DataCache.groupLoader
    End Sub

    ''' <summary>
    ''' Walks the control tree depth-first. Any control whose Tag is a String gets that text as its
    ''' help string.
    ''' </summary>
    Private Sub SetHelpStrings(ByVal ctl As Control)
        Dim L_Child As Control

        If ctl Is Nothing Then Return
        If ctl.Tag IsNot Nothing AndAlso TypeOf ctl.Tag Is String Then
            Me.HelpProvider.SetHelpString(ctl, CStr(ctl.Tag))
        End If
        For Each L_Child In ctl.Controls
            Me.SetHelpStrings(L_Child)
        Next
    End Sub

    Private Sub LessonMoveForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Performs the close deferred by ShowMoveFrom, which cannot cleanly close the form while
        ' Load is running.
        If Me.closeOnActivate Then Me.Close()

    End Sub

    Private Sub LessonMoveForm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        ' Runs on every close, including the deferred one and the one after saving, so ownerForm
        ' must have been set.
        Me.ownerForm.CloseCommentEditor(True)

    End Sub

    Private Sub LessonMoveForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Lesson and LessonDate are preconditions. Load throws before touching any control if
        ' either is missing.
        If Me.Lesson Is Nothing Then
            Throw New Exception("No Object Lesson is Declared")
        End If

        ' For example, a year of 1994 or 2101 throws, and so does an unset Date.
        If Me.LessonDate.Year < 1995 Or Me.LessonDate.Year > 2100 Then
            Throw New Exception("No Lesson Date Set")
        End If

        'Set help strings from tags
        Me.SetHelpStrings(Me)

        'set Events Handlers
        Me.InitConflictSources()

        'Fill Source Group Box
        Me.instrumentDropDown = Me.DropDownInstrument.DropDownForm 'Main form instrument drop down

        ' ShowMoveFrom must run before ShowInitialValues. It sets sourceDepartment, which
        ' ShowTeacher uses to preselect the instrument.
        Call Me.ShowMoveFrom()

        'Filll Target Group Box
        Call Me.ShowInitialValues()

    End Sub

    Private Sub LessonLengthControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles LessonLengthControl.Load
    End Sub


End Class
