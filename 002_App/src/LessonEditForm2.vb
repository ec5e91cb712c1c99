' Shows one lesson in a dialog for editing and saves it through delegates supplied by the caller.
' Load requires Context, applies control permissions and help wiring, builds a default lesson when
' a new one is requested, and then clones MainLesson into two copies. TempLesson is the working
' copy: BringToWindow fills the controls from it and CopyToLessonObject writes the controls back
' into it. Saving validates the input and calls the caller's delegates; MainLesson is overwritten
' only after the conflict check succeeds, and TempLesson2 is the copy used to roll it back. A
' teacher chosen in the modal selection form comes back through Notify, and permission changes
' arrive through the ChangeBroadcaster subscription, which is opened in Load and dropped in
' Closing.
Partial Public Class LessonEditForm2
    Implements Dialogs.IDocumentHandler
    Implements Dialogs.IPromptHandler
    Implements Dialogs.IDialogSink
    Implements ChangeBroadcaster.ISubscriber

#Region "declarations"
    ''' <summary>
    ''' Set by the caller before Load; unless IsImplied is also set, it makes Load build a default
    ''' lesson through CreateNewLesson.
    ''' </summary>
    Friend IsNewLesson As Boolean
    Friend NewStartDateTime As Date
    ''' <summary>
    ''' When True, BringToWindow disables the start time, length and teacher controls, and nothing
    ''' here turns them back on.
    ''' </summary>
    Friend IsTimeLocked As Boolean = False
    ''' <summary>
    ''' Sends Save to SaveThisImpliedLesson and makes Load show TempRecord instead of TempLesson.
    ''' </summary>
    Friend IsImplied As Boolean
    Friend CurrentSettings As AppSettings
    Friend CurrentStudio As Category
    Friend CurrentTeacher As Teacher
    ''' <summary>
    ''' Rounded to the nearest half hour in CreateNewLesson and used to pick the slot for the
    ''' default teacher lookup.
    ''' </summary>
    Friend StartTime As Date
    ''' <summary>
    ''' The committed lesson; SaveThisLesson overwrites it only after the conflict check returns
    ''' Success.
    ''' </summary>
    Friend MainLesson As ContainerItem
    ''' <summary>
    ''' Working clone edited through the controls; BringToWindow reads it and CopyToLessonObject
    ''' writes it.
    ''' </summary>
    Private TempLesson As ContainerItem
    ''' <summary>
    ''' Second clone taken at load time; it is passed as the old lesson to SaveImpliedLessonStub and
    ''' restored into MainLesson when that call returns False.
    ''' </summary>
    Private TempLesson2 As ContainerItem
    Friend CurrentRecord As AttendanceRecord
    Private TempRecord As AttendanceRecord
    Private TempRecord2 As AttendanceRecord
    ''' <summary>
    ''' Must be set before the form loads, otherwise Load throws; its Date is shown as the lesson
    ''' date.
    ''' </summary>
    Friend Context As AttendanceStatus
    Private callerForm As AttendanceForm3
    Private DefaultLength As Byte
    Private LessonCalendar1 As CalendarDropDown
    Private IsChanged As Boolean = False
    ''' <summary>
    ''' Becomes True in the Shown event, so values set while loading neither mark the form changed
    ''' nor trigger minute snapping.
    ''' </summary>
    Private ShownOnce As Boolean = False
    Private groupLoader As TeacherCollection
    Private repository As AttendanceService
    Private typeLoader As ChangeEventArgs
    Private itemLoader As CategoryList
    Private SaveNewLessonStub As LessonSelectHandler
    Private SaveImpliedLessonStub As LessonOverlapCheck
    Private ControlStates As New ControlRegistry
#End Region

    ''' <summary>
    ''' The returned ConflictResult decides whether the save goes on; only Success lets it continue.
    ''' </summary>
    Public Delegate Function LessonSelectHandler(ByVal LessonObj As ScheduleItem) As ConflictCheck.ConflictResult
    ''' <summary>
    ''' Receives the updated lesson and its pre-edit clone; False makes the caller's save count as
    ''' failed and triggers the rollback.
    ''' </summary>
    Public Delegate Function LessonOverlapCheck(ByVal LessonObj As ScheduleItem, ByVal OldLesson As ScheduleItem) As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub ButtonSelectTeacher_Click(ByVal sender As System.Object, _
                                          ByVal e As System.EventArgs) Handles ButtonSelectTeacher.Click
        SelectTeacher()
    End Sub

    Private Sub SelectTeacherToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                     ByVal e As System.EventArgs) Handles SelectTeacherToolStripMenuItem.Click
        'this is an alias for the ButtonSelectTeacher_Click Routine
        SelectTeacher()
    End Sub

    Private Sub ControlValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If ShownOnce Then
            IsChanged = True
        End If
    End Sub

    Private Sub ButtonSave_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles ButtonSave.Click
        If IsImplied Then
            SaveThisImpliedLesson()
        Else
            SaveThisLesson()
        End If
    End Sub

    ''' <summary>
    ''' Snaps the picker to the nearest quarter hour within 06:00 to 23:45, rounding down for
    ''' remainders up to 7. For example, 10:37 has remainder 7 and becomes 10:30; 10:38 has
    ''' remainder 8 and becomes 10:45; 10:53 becomes 11:00 through the carry below.
    ''' </summary>
    Private Sub LessonStartTimeMinuteValidated(ByVal sender As Object, ByVal e As EventArgs)
        Dim DTP As DateTimePicker
        Dim NewHour As Integer
        Dim NewMin As Integer
        Dim Remainder As Integer
        Dim NewTime As Date
        If ShownOnce Then
            DTP = CType(sender, DateTimePicker)
            NewTime = DTP.Value
            NewMin = NewTime.Minute
            NewHour = NewTime.Hour
            Remainder = NewMin Mod 15
            If Remainder = 0 Then
                'already set
            ElseIf Remainder > 7 Then
                NewMin = NewMin - Remainder + 15
                ' Rounding up from the last quarter carries into the next hour, so 23:53 becomes
                ' hour 24 and is clamped below to 23:45.
                If NewMin = 60 Then
                    NewMin = 0
                    NewHour = NewHour + 1
                End If
            ElseIf Remainder <= 7 Then
                NewMin = NewMin - Remainder
            End If
            'now NewMin is an exact multiple of 15
            'check we haven't gone out of bounds
            If NewHour > 23 Then
                NewHour = 23
                NewMin = 45
            End If
            ' Any time before 06:00 is raised to exactly 06:00.
            If NewHour < 6 Then
                NewHour = 6
                NewMin = 0
            End If
            'now rebuild the current display with this new DateTime value
            NewTime = TimeSerial(NewHour, NewMin, 0)
            ' TimeSerial returns a date in year 1, which is earlier than the DateTimePicker
            ' minimum, so 2000 years are added before the value is assigned.
            NewTime = DateAdd(DateInterval.Year, 2000, NewTime)
            DTP.Value = NewTime
            ' The picker's Tag holds the slot for the snapped time, so it stays in step with the
            ' shown value.
            DTP.Tag = CommonHelpers.TimeToSlot(NewTime)
        End If
    End Sub

    Private Sub ButtonStudentList_Click( _
                                            ByVal sender As System.Object, _
                                            ByVal e As System.EventArgs _
                                           ) Handles ButtonStudentList.Click
        SetStudentList()
    End Sub

    Private Sub ManageStudentListToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                         ByVal e As System.EventArgs) _
                                                         Handles ManageStudentListToolStripMenuItem.Click
        SetStudentList()
    End Sub

    ''' <summary>
    ''' The student list editor opens only after the inputs validate and a teacher has been chosen.
    ''' </summary>
    Private Sub SetStudentList()
        If Not Validate_InputAndDateTime() Then
            Dim mb = MsgBox("Validation of data before creating new teacher failed")
        ElseIf CurrentTeacher Is Nothing Then
            MsgBox("Please select a teacher before managing the student list.")
        Else
            ShowStudentListEditor()
        End If
    End Sub

    ''' <summary>
    ''' Form values are copied into TempLesson first so the editor sees the current edits. The
    ''' editor works on TempLesson, and on OK the controls are refilled from it to refresh the
    ''' student count.
    ''' </summary>
    Private Sub ShowStudentListEditor()
        CopyToLessonObject()
        Dim cSLE As New LessonStudentsForm
        cSLE.CurrentLesson = TempLesson
        'show it modaly so it has to be closed before the user can return to me
        Dim result As DialogResult = cSLE.ShowDialog(Me)
        If result = System.Windows.Forms.DialogResult.OK Then BringToWindow(TempLesson)
    End Sub

    Public Sub Prompt(ByVal TeacherObj As Teacher, _
                      ByVal OkToCreateTeacher As Boolean, _
                      ByVal OkToCreateGroupPayment As Boolean) Implements Dialogs.IPromptHandler.Prompt
    End Sub

    Public Sub Save(ByVal StudentObj As Student) Implements Dialogs.IDocumentHandler.Save
    End Sub

    Public Shadows Sub Load(ByVal StudentObj As Student) Implements Dialogs.IDocumentHandler.Load
    End Sub

#Region " Save Changes "
    ''' <summary>
    ''' Both clones are taken from the same source. TryCast gives Nothing for a clone of the wrong
    ''' type, while CType throws.
    ''' </summary>
    Private Sub SaveTempCopies()
        If MainLesson IsNot Nothing Then
            TempLesson = TryCast(MainLesson.Clone, ContainerItem)
            TempLesson2 = CType(MainLesson.Clone, ContainerItem)
        End If

        If CurrentRecord IsNot Nothing Then
            TempRecord = TryCast(CurrentRecord.Clone, AttendanceRecord)
            TempRecord2 = CType(CurrentRecord.Clone, AttendanceRecord)
        End If
    End Sub
#End Region

#Region " Restore from backups "
    ''' <summary>
    ''' Chooses the record view for implied lessons and the working lesson copy otherwise.
    ''' </summary>
    Private Sub BringToWindow()
        If IsImplied Then
            BringToWindow(CurrentRecord)
        Else
            BringToWindow(TempLesson)
        End If
    End Sub

    ''' <summary>
    ''' Builds the default lesson. The teacher is looked up for the studio and the start slot, price
    ''' and cost come from that teacher or are 0, the length is 30 minutes, and the start time is
    ''' rounded to a half hour. For example, 10:14 has remainder 14 and becomes 10:00, 10:15 also
    ''' goes down to 10:00, and 10:16 has remainder 16 and becomes 10:30.
    ''' </summary>
    Private Sub CreateNewLesson()
        MainLesson = New ContainerItem
        MainLesson.StudentList = New LessonSessionList
        Dim Remainder As Integer
        Dim TeacherId As Integer
        With MainLesson
            .IsNewLesson = True
            .Title = "New Lesson"
            .Studio = CurrentStudio
            .Context = Context
            .PriceType = ItemKind.PerLesson
            .CostType = ItemKind.PerLesson
            ' Needs CurrentStudio to be set and groupLoader to be filled, which is why Load calls
            ' LoadLookupLists before this method.
            TeacherId = IExclusion.GetDefaultTeacherId(AppContext.AppDatabase.Connection, NewStartDateTime, AppContext.Codes.ID, CurrentStudio.ID, CInt(ConflictCheck.GetSlot(StartTime)))
            CurrentTeacher = groupLoader.GetById(TeacherId)
            .Teacher = CurrentTeacher
            ' The lookup can return no teacher; in that case price and cost start at 0.
            If .Teacher IsNot Nothing Then
                .Price(Nothing) = CurrentTeacher.DefaultPrice
                .Cost(Nothing) = CurrentTeacher.DefaultCost
            Else
                .Price(Nothing) = 0D
                .Cost(Nothing) = 0D
            End If
            .PriceType = ItemKind.PerLesson
            .CostType = ItemKind.PerLesson
            .PaidPerLesson = False
            Remainder = StartTime.Minute Mod 30
            If Remainder < 16 Then
                StartTime = StartTime.AddMinutes(-1 * Remainder)
            Else
                StartTime = StartTime.AddMinutes(30 - Remainder)
            End If
            .StartTime = StartTime
            .Length = 30
        End With
    End Sub

    ''' <summary>
    ''' Fills every control from TempLesson and writes any exception into a message box, so a
    ''' failure can leave the controls partly filled.
    ''' </summary>
    Private Sub BringToWindow(ByVal LessonObj As ContainerItem)
        Dim StudentCount As Integer
        Try
            With TempLesson
                TextBoxLessonTitle.Text = .Title
                Dim LessonDate As Date
                ' A new lesson keeps its title editable and only allows per-lesson price and cost.
                ' A stored lesson locks its title and shows its saved price and cost types.
                If .IsNewLesson Then
                    TextBoxLessonTitle.Enabled = True
                    RadioButtonPerLessonPrice.Checked = True
                    RadioButtonPerLessonCost.Checked = True
                    RadioButtonMonthlyPrice.Enabled = False
                    RadioButtonMonthlyCost.Enabled = False
                    RadioButtonFlatPrice.Enabled = False
                    RadioButtonFlatCost.Enabled = False
                    CheckBoxPaidPerLesson.Checked = False
                Else
                    TextBoxLessonTitle.Enabled = False
                    Select Case .PriceType
                        Case ItemKind.PerLesson
                            RadioButtonPerLessonPrice.Checked = True
                        Case ItemKind.PerMonth
                            RadioButtonMonthlyPrice.Checked = True
                        Case ItemKind.Flat
                            RadioButtonFlatPrice.Checked = True
                    End Select
                    Select Case .CostType
                        Case ItemKind.PerLesson
                            RadioButtonPerLessonCost.Checked = True
                        Case ItemKind.PerMonth
                            RadioButtonMonthlyCost.Checked = True
                        Case ItemKind.Flat
                            RadioButtonFlatCost.Checked = True
                    End Select
                    CheckBoxPaidPerLesson.Checked = .PaidPerLesson
                End If
                If .Studio IsNot Nothing Then LabelStudio.Text = .Studio.Name
                If .Teacher IsNot Nothing Then
                    ' Setting CurrentTeacher here means CopyToLessonObject writes the same teacher
                    ' back when saving.
                    CurrentTeacher = .Teacher
                    LabelTeacher.Text = .Teacher.FullName
                Else
                    LabelTeacher.Text = ""
                End If
                LessonDate = .Context.Date
                LabelDate.Text = LessonDate.ToString("dd/MM/yyyy")
                UcLessonStartTime1.StartTime = .StartTime
                ' 180 minutes matches the largest length that Validate_InputAndDateTime accepts.
                UcLessonLength1.SlotLengthMinutes = 180
                UcLessonLength1.StartTime = .StartTime
                UcLessonLength1.EndTime = .EndTime
                ' The slots are rebuilt only after the start and end times are set, so they
                ' reflect both.
                UcLessonLength1.RebuildSlots()
                C1NumericEditPrice.Value = .Price(Nothing)
                C1NumericEditCost.Value = .Cost(Nothing)
                LabelStudents.Text = "None"
                ' With no student list the count stays 0, so the label reads "0 student(s)" and
                ' the "None" text is replaced at once.
                If .StudentList IsNot Nothing Then StudentCount = .StudentList.GetAssignments().Count
                LabelStudents.Text = CStr(StudentCount) & " student(s)"
            End With
            If IsTimeLocked Then
                UcLessonStartTime1.Enabled = False
                UcLessonLength1.Enabled = False
                ButtonSelectTeacher.Enabled = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub BringToWindow(ByVal RecordObj As AttendanceRecord)
    End Sub
#End Region

    ''' <summary>
    ''' Registers this form as the sink; the chosen teacher comes back through Notify while the
    ''' dialog is still open modally.
    ''' </summary>
    Private Sub SelectTeacher()
        Dim TSF As New TeacherSelectForm
        TSF.Owner = Me
        TSF.AttachSink(Me)
        TSF.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' A Nothing selection changes nothing. Choosing a teacher replaces any price and cost the user
    ''' typed with that teacher's defaults.
    ''' </summary>
    Public Sub Notify(ByVal SelectedTeacher As Teacher) Implements Dialogs.IDialogSink.Notify
        If SelectedTeacher IsNot Nothing Then
            Me.LabelTeacher.Text = SelectedTeacher.FullName
            Me.LabelTeacher.Tag = SelectedTeacher
            CurrentTeacher = SelectedTeacher
            Me.C1NumericEditPrice.Value = SelectedTeacher.DefaultPrice
            Me.C1NumericEditCost.Value = SelectedTeacher.DefaultCost
        End If
    End Sub

#Region " Validate "

    ''' <summary>
    ''' Returns at the first check that fails, so at most one error icon shows at a time, and each
    ''' check clears its own icon first. The rules are a title of at least 4 characters, a start
    ''' between 9:00 AM and 10:00 PM, a length of at most 180 minutes, and a price and a cost that
    ''' are Decimals from 0 to 100. An exception shows a message and returns False.
    ''' </summary>
    Private Function Validate_InputAndDateTime() As Boolean
        Dim Cancel As Boolean = False

        Try
            'user has to supply a name
            Me.ErrorProvider1.SetError(Me.TextBoxLessonTitle, "")
            If Me.TextBoxLessonTitle.Text Is Nothing OrElse _
               Me.TextBoxLessonTitle.Text.Length < 4 Then
                Me.ErrorProvider1.SetError(Me.TextBoxLessonTitle, "Prompt")
                Return False
            End If

            'Lesson Start Time
            Me.ErrorProvider1.SetError(Me.UcLessonStartTime1, "")
            If Date.Compare(Me.UcLessonStartTime1.StartTime, #10:00:00 PM#) > 0 _
               Or Date.Compare(Me.UcLessonStartTime1.StartTime, #9:00:00 AM#) < 0 Then
                Me.ErrorProvider1.SetError(Me.UcLessonStartTime1, "Prompt")
                Dim d As Date = #10:00:00 PM#
                Return False
            End If

            'Lesson length 
            Me.ErrorProvider1.SetError(Me.UcLessonLength1, "")
            If Me.UcLessonLength1.LengthMinutes > 180 Then
                Me.ErrorProvider1.SetError(Me.UcLessonLength1, "Prompt")
                Return False
            End If

            Me.ErrorProvider1.SetError(Me.C1NumericEditPrice, "")
            ' An empty or non-Decimal value fails just as an out-of-range number does.
            If TypeOf Me.C1NumericEditPrice.Value Is Decimal Then
                Dim NewVal As Decimal = CDec(Me.C1NumericEditPrice.Value)
                If NewVal < 0 Or NewVal > 100 Then
                    Me.ErrorProvider1.SetError(Me.C1NumericEditPrice, ResourceStrings.GetMessage(1253, "No_Value_Selected_Prompt"))
                    Return False
                End If
            Else
                Me.ErrorProvider1.SetError(Me.C1NumericEditPrice, ResourceStrings.GetMessage(1253, "No_Value_Selected_Prompt"))
                Return False
            End If
            Me.ErrorProvider1.SetError(Me.C1NumericEditCost, "")
            If TypeOf Me.C1NumericEditCost.Value Is Decimal Then
                Dim NewVal As Decimal = CDec(Me.C1NumericEditCost.Value)
                If NewVal < 0 Or NewVal > 100 Then
                    Me.ErrorProvider1.SetError(Me.C1NumericEditCost, ResourceStrings.GetMessage(1252, "No_Value_Selected_Prompt"))
                    Return False
                End If
            Else
                Me.ErrorProvider1.SetError(Me.C1NumericEditCost, ResourceStrings.GetMessage(1252, "No_Value_Selected_Prompt"))
                Return False
            End If

        Catch ex As Exception
            Dim mb = MsgBox(ResourceStrings.GetMessage(1241, "Default_Exception_Message"), MsgBoxStyle.Exclamation)
            Cancel = True
        End Try

        Return Not Cancel
    End Function

#End Region

    ''' <summary>
    ''' Must be called before saving. SaveNewLessonStub may be Nothing, which counts as Success, but
    ''' SaveThisLesson always invokes SaveImpliedLessonStub after a successful conflict check.
    ''' </summary>
    Public Sub SetSiblingActions(ByVal SaveNewLessonStub As LessonSelectHandler, _
                                 ByVal SaveImpliedLessonStub As LessonOverlapCheck)
        Me.SaveNewLessonStub = SaveNewLessonStub
        Me.SaveImpliedLessonStub = SaveImpliedLessonStub
    End Sub

    Private Sub SaveThisImpliedLesson()
    End Sub

    ''' <summary>
    ''' Price and cost types fall back to PerLesson and are replaced by whichever other radio button
    ''' is checked. The CDec and CByte conversions depend on the values having passed validation
    ''' first; for example, a length of at most 180 fits in a Byte.
    ''' </summary>
    Private Sub CopyToLessonObject()
        'Copies the data from the form into the working copy of the lesson
        With TempLesson
            If IsNewLesson Then .IsNewLesson = True
            .StartTime = Me.UcLessonStartTime1.StartTime
            .Length = CByte(Me.UcLessonLength1.LengthMinutes)
            .Context = Context
            .Teacher = CurrentTeacher
            .Studio = CurrentStudio
            .Title = Me.TextBoxLessonTitle.Text
            .Price(Nothing) = CDec(Me.C1NumericEditPrice.Value)
            .Cost(Nothing) = CDec(Me.C1NumericEditCost.Value)
            .PriceType = ItemKind.PerLesson
            If Me.RadioButtonMonthlyPrice.Checked Then .PriceType = ItemKind.PerMonth
            If Me.RadioButtonFlatPrice.Checked Then .PriceType = ItemKind.Flat
            .CostType = ItemKind.PerLesson
            If Me.RadioButtonMonthlyCost.Checked Then .CostType = ItemKind.PerMonth
            If Me.RadioButtonFlatCost.Checked Then .CostType = ItemKind.Flat
            .PaidPerLesson = Me.CheckBoxPaidPerLesson.Checked
        End With
    End Sub

    ''' <summary>
    ''' Checks the input, writes the controls into TempLesson and runs the conflict check. On
    ''' Success the values go into MainLesson and the second delegate is invoked. Failure results
    ''' that have a message are shown, and any result other than Success ends the save with the form
    ''' left open.
    ''' </summary>
    Private Sub SaveThisLesson()
        Dim RetVal As ConflictCheck.ConflictResult
        Dim IsSaved As Boolean
        If Not Validate_InputAndDateTime() Then
            Dim mb = MsgBox(ResourceStrings.GetMessage(1242, "There are fields which have not passed the data entry checks." & ControlChars.CrLf _
                      & "Please correct these entries before trying to save changes."), MsgBoxStyle.Critical)
        Else
            CopyToLessonObject()
            ' With no conflict-check delegate, the save goes straight on as if the check had
            ' succeeded.
            RetVal = ConflictCheck.ConflictResult.Success
            If SaveNewLessonStub IsNot Nothing Then
                RetVal = SaveNewLessonStub.Invoke(TempLesson)
            End If
            Select Case RetVal
                Case ConflictCheck.ConflictResult.Creation_Of_InvoiceItem_Failed
                    Dim mb = MsgBox(ResourceStrings.GetMessage(1243, "Creation of InvoiceItem Failed." & ControlChars.CrLf), MsgBoxStyle.Critical)
                Case ConflictCheck.ConflictResult.Creation_Of_GroupPayment_Failed
                    Dim mb = MsgBox(ResourceStrings.GetMessage(1244, "Creation of Group Payment Failed." & ControlChars.CrLf), MsgBoxStyle.Critical)
                Case ConflictCheck.ConflictResult.Could_Not_Create_AutoInvoicedLesson_For_Cherry_Picked_Lesson
                    MsgBox(ResourceStrings.GetMessage(1245, "Attempted to create AutoInvoiced Lesson for Cherry Picked Lesson, but this Lesson falls into two or more Lesson Groups." _
                                & ControlChars.CrLf & "Can't add lesson to Invoice." _
                                & ControlChars.CrLf & "Try linking the lesson to the Lesson Group and then deleting it from the Invoice first."), MsgBoxStyle.Critical)
                Case ConflictCheck.ConflictResult.GroupPayment_Critical_Error
                    Dim mb = MsgBox(ResourceStrings.GetMessage(1246, "A critical Error occured inserting Lesson into the Invoice"), MsgBoxStyle.Critical, ResourceStrings.GetMessage(1247, "Save Lesson"))
                Case ConflictCheck.ConflictResult.Lesson_Not_Saved
                    Dim mb = MsgBox(ResourceStrings.GetMessage(1248, "Couldn't Save This Lesson for some reason"), MsgBoxStyle.Critical, ResourceStrings.GetMessage(1249, "Save Lesson"))
            End Select
            If RetVal <> ConflictCheck.ConflictResult.Success Then
                Exit Sub
            End If
            ' MainLesson takes the edited values and accepts them as its current state before the
            ' second delegate sees it.
            ContainerItem.CopyValues(MainLesson, TempLesson)
            CType(MainLesson, IEditable(Of ContainerItem)).AcceptChanges()
            IsSaved = SaveImpliedLessonStub.Invoke(MainLesson, TempLesson2)
            ' On False, MainLesson is restored from the pre-edit clone and the form stays open. On
            ' True, the dialog closes with OK.
            If Not IsSaved Then
                ContainerItem.CopyValues(MainLesson, TempLesson2)
            Else
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Takes the shared lookup lists from the data cache; CreateNewLesson depends on groupLoader
    ''' being set here.
    ''' </summary>
    Private Sub LoadLookupLists()
        itemLoader = AppContext.AppDatabase.DataCache.itemLoader
        typeLoader = AppContext.AppDatabase.DataCache.typeLoader
        groupLoader = AppContext.AppDatabase.DataCache.groupLoader
        repository = AppContext.AppDatabase.DataCache.repository
    End Sub

#Region "Help form routines"

    Private Sub ShowHelpBox(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShowHelpBoxToolStripMenuItem.Click
        ToggleHelpBoxesVisibility()
    End Sub

    ''' <summary>
    ''' Highlights the help text that matches the hovered control's Tag; leaving the control clears
    ''' it again.
    ''' </summary>
    Private Sub ControlMouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim c As Control = CType(sender, Control)
        Me.UcHelpBox1.HighlightMarkedText(c.Tag)
    End Sub

    Private Sub ControlMouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.UcHelpBox1.ClearHelpText()
    End Sub

    ''' <summary>
    ''' Walks the whole control tree and gives every control whose Tag is a String that text as its
    ''' HelpProvider help string.
    ''' </summary>
    Private Sub RecurseButtonConnectCode(ByVal c As Control)
        If c Is Nothing Then
            Exit Sub
        Else
            If Not c.Tag Is Nothing AndAlso TypeOf c.Tag Is String Then
                Me.HelpProvider1.SetHelpString(c, CStr(c.Tag))
            End If
            For Each SubControl As Control In c.Controls
                RecurseButtonConnectCode(SubControl)
            Next
        End If
    End Sub

    ''' <summary>
    ''' The form's height changes by the help box height plus a 7 pixel gap, so the window grows or
    ''' shrinks with the box, and the menu text switches between show and hide.
    ''' </summary>
    Private Sub ToggleHelpBoxesVisibility()
        If Me.UcHelpBox1.Visible Then
            Me.UcHelpBox1.Visible = False
            Me.Height = Me.Height - UcHelpBox1.Height - 7
            Me.ShowHelpBoxToolStripMenuItem.Text = ResourceStrings.GetMessage(45, "MenuItem_ShowHelpBox")
        Else
            Me.UcHelpBox1.Visible = True
            Me.Height = Me.Height + UcHelpBox1.Height + 7
            Me.ShowHelpBoxToolStripMenuItem.Text = ResourceStrings.GetMessage(1250, "MenuItem_HideHelpBox")
        End If
    End Sub

#End Region

#Region "Form set up code"

    ''' <summary>
    ''' Initial control states are recorded before any permissions are applied, and the permission
    ''' results are pushed to the controls before this form subscribes to later changes.
    ''' </summary>
    Private Sub InitialiseFormComponents()
        RegisterControls()
        ApplyAccessRights()
        SetUpParameterLimitsOnFormObjects()
        ApplyControlStates()
        ChangeBroadcaster.Subscribe(Me)
    End Sub

    ''' <summary>
    ''' Clears the registry and then records each listed control's enabled and visible state as
    ''' designed.
    ''' </summary>
    Private Sub RegisterControls()
        With ControlStates
            .ClearAll()
            .PendingControls.Add(ButtonSave)
            .PendingControls.Add(GroupBoxPrice)
            .PendingControls.Add(GroupBoxCost)
            For Each ctrl As Object In .PendingControls
                If TypeOf ctrl Is TextBox Then
                    .SetDisabled(ctrl, Not CType(ctrl, TextBox).ReadOnly)
                Else
                    .SetDisabled(ctrl, .IsControlEnabled(ctrl))
                End If
                .SetHidden(ctrl, .IsControlVisible(ctrl))
            Next
        End With
    End Sub

    ''' <summary>
    ''' Saving is editable only when RememberUser is off, and the price and cost groups are visible
    ''' only to users with the Finance right.
    ''' </summary>
    Private Sub ApplyAccessRights()
        With ControlStates
            .SetEditable(ButtonSave, Not AppContext.RememberUser)
            If AccessChecker.HasRight(AppContext.CurrentUser3, AccessChecker.AccessRight.Finance) Then
                .SetViewable(GroupBoxPrice, True)
                .SetViewable(GroupBoxCost, True)
            Else
                .SetViewable(GroupBoxPrice, False)
                .SetViewable(GroupBoxCost, False)
            End If
        End With
    End Sub

    Private Sub SetUpParameterLimitsOnFormObjects()
        With ControlStates
        End With
    End Sub

    ''' <summary>
    ''' Called through the broadcaster subscription so permission changes take effect while the form
    ''' is open.
    ''' </summary>
    Public Sub RefreshPermissions() Implements ChangeBroadcaster.ISubscriber.RefreshPermissions
        ApplyAccessRights()
        ApplyControlStates()
    End Sub

    ''' <summary>
    ''' Skips disposed controls. Text boxes are made read-only instead of disabled, and every other
    ''' control is enabled or disabled.
    ''' </summary>
    Private Sub ApplyControlStates()
        With ControlStates
            For Each ctrl As Object In .PendingControls
                If .IsControlDisposed(ctrl) Then
                Else
                    If TypeOf ctrl Is TextBox Then
                        CType(ctrl, TextBox).ReadOnly = Not .CanEdit(ctrl)
                    Else
                        .SetControlEnabled(ctrl, ControlStates.CanEdit(ctrl))
                    End If
                    .SetControlVisible(ctrl, .CanView(ctrl))
                End If
            Next
        End With
    End Sub

#End Region

    ''' <summary>
    ''' With no stored setting, the help box keeps its designed visibility. The toggle is used
    ''' instead of setting Visible so the form height is adjusted as well.
    ''' </summary>
    Private Sub RestoreHelpBoxState()
        Dim Setting As Object = WindowPersistence.LoadSetting(Me.Name, "HelpBoxVisible")
        Dim IsVisible As Boolean
        If Setting IsNot Nothing Then
            IsVisible = CBool(Setting)
            If Not IsVisible Then ToggleHelpBoxesVisibility()
        End If
    End Sub

    Private Sub SaveHelpBoxState()
        WindowPersistence.SaveSetting(Me.Name, "HelpBoxVisible", Me.UcHelpBox1.Visible)
    End Sub

    ''' <summary>
    ''' Undoes the registrations made in Load and stores the help box visibility for the next
    ''' opening.
    ''' </summary>
    Private Sub LessonEdit_Closing(ByVal sender As Object, _
                                   ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        PageRegistry.UnregisterForm(Me)
        ChangeBroadcaster.Unsubscribe(Me)
        TeacherEditForm.UnregisterOpenForm(Me)
        SaveHelpBoxState()
    End Sub

    Private Sub LessonEdit_Shown(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles MyBase.Shown
        Me.ShownOnce = True
    End Sub

    ''' <summary>
    ''' Order matters here. Permissions and lookups are set up before any lesson is built, the
    ''' default lesson is built before the clones are taken, and the clones exist before the
    ''' controls are filled.
    ''' </summary>
    Private Sub LessonEdit_Load(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles MyBase.Load
        If Context Is Nothing Then
            Throw New Exception(ResourceStrings.GetMessage(1251, "LessonStudentList_Set_When_Not_Expected"))
        End If

        'Initialise Controls
        InitialiseFormComponents()
        HelpMessagePanel.WireHoverEvents(Me, New EventHandler(AddressOf ControlMouseEnter), New EventHandler(AddressOf ControlMouseLeave))
        LoadLookupLists()
        TeacherEditForm.RegisterOpenForm(Me)
        PageRegistry.RegisterForm(Me)

        If IsNewLesson Then
            ' A new implied lesson builds nothing here; its display goes through TempRecord
            ' instead.
            If IsImplied Then
            Else
                CreateNewLesson()
            End If
        End If
        ' Cloning after CreateNewLesson means the working and rollback copies both hold the
        ' default values.
        SaveTempCopies()
        If IsImplied Then
            BringToWindow(TempRecord)
        Else
            ' For non-implied lessons the caller must set NewStartDateTime; an unset Date in year
            ' 1 falls outside the accepted range from 1995 to 2500 and throws.
            If NewStartDateTime.Year < 1995 Or NewStartDateTime.Year > 2500 Then
                Throw New Exception("Lesson date not set in LessonEdit_Load, unexpected fault")
            End If
            BringToWindow(TempLesson)
        End If
        RestoreHelpBoxState()
    End Sub

End Class
