''' <summary>
''' Lets the user choose which students belong to a schedule line and edit each student's entry on
''' it. The form works in two modes, picked in Load. When CurrentLine is set it is permanent mode:
''' grid rows hold Clone results of the line's ChildItem entries (ClassRoster) or Assignment entries
''' (ContainerItem), and a details panel edits the selected row. Otherwise grid rows hold Student
''' objects taken from StudentList. Before the selected row changes, or a student is added or saved,
''' SaveCurrentEntry writes the panel back into CurrentEntry. Removed payloads gather in
''' removedItems, and SaveAndClose builds a new list from the grid rows plus those removals, assigns
''' it, and returns DialogResult.OK.
''' </summary>
Public Class LessonStudentsForm
    Implements ChangeBroadcaster.ISubscriber

    ''' <summary>
    ''' Input for non-permanent mode, where it must not be Nothing. SaveAndClose replaces it with a
    ''' new list built from the grid rows, so callers read the result from this field after an OK
    ''' result.
    ''' </summary>
    Friend StudentList As AttendanceService
    ''' <summary>
    ''' Setting this before Load switches the form into permanent mode. Load throws unless it is
    ''' Nothing, a ClassRoster or a ContainerItem.
    ''' </summary>
    Friend CurrentLine As ScheduleItem
    ''' <summary>
    ''' The row payload whose values the details panel shows. ShowCurrentEntry sets it, and
    ''' SaveCurrentEntry copies the panel controls back into it.
    ''' </summary>
    Friend CurrentEntry As Object
    ''' <summary>
    ''' Set by LoadData from the data cache's current term and handed to the student picker by
    ''' LoadStudentList, so LoadData must run first.
    ''' </summary>
    Private allStudents As AttendanceService
    ''' <summary>
    ''' Set by LoadData and used as the instrument drop-down's Filter in SetupInstrumentDropDown.
    ''' </summary>
    Private typeLoader As ChangeEventArgs

    ''' <summary>
    ''' Payloads taken out of the grid, plus entries that were already marked deleted when the line
    ''' was loaded. In permanent mode SaveAndClose deletes the ones that are not new and appends
    ''' them to the saved list. In non-permanent mode nothing reads it.
    ''' </summary>
    Private removedItems As New Collection
#Region "parameteters"
    ''' <summary>
    ''' True exactly when CurrentLine was set at Load. It selects the branch taken by filling,
    ''' showing, removing, duplicate checks and saving.
    ''' </summary>
    Private isPermanent As Boolean = False 'permanent arrangement
    ''' <summary>
    ''' DisplayName of the student being dragged from the picker, written into the dropped row's
    ''' second column.
    ''' </summary>
    Private dragText As String = ""
    Private dragStudent As Student
    ''' <summary>
    ''' The picker grid while a drag from it is in progress, and Nothing otherwise. DragOver uses it
    ''' to accept drops only from another grid.
    ''' </summary>
    Private dragSource As C1.Win.C1FlexGrid.C1FlexGrid = Nothing
    Private instrumentForm As InstrumentSelectDropDown
    Private calendarForm As CalendarDropDown

#End Region
    ''' <summary>
    ''' The details group box for the current line type. ShowCurrentEntry hides it first and shows
    ''' it again only after a row's values have been loaded.
    ''' </summary>
    Private activeDetailsPanel As Control = LessonDetailsGroupBox
    ''' <summary>
    ''' Stays False until Load has finished. AddStudent also clears it briefly. While it is False,
    ''' BeforeRowColChange and SaveCurrentEntry skip validation and write-back, so programmatic row
    ''' moves do not re-save the entry.
    ''' </summary>
    Private isLoaded As Boolean = False

    ''' <summary>
    ''' Validates and stores the open entry before the picker's selected student is added.
    ''' </summary>
    Private Sub ButtonAddStudent_Click(sender As Object, e As EventArgs) Handles ButtonAddStudent.Click
        AddStudent()

    End Sub

    Private Sub ButtonRemoveInstrument_Click(sender As Object, e As EventArgs) Handles ButtonRemoveInstrument.Click
        RemoveStudent()

    End Sub

    Private Sub ButtonRemoveAll_Click(sender As Object, e As EventArgs) Handles ButtonRemoveAll.Click
        RemoveAllStudents()
    End Sub

    ''' <summary>
    ''' Only SaveAndClose assigns new lists to CurrentLine or StudentList, so closing here leaves
    ''' both as they were.
    ''' </summary>
    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' SaveAndClose runs its own validation and can return without closing, leaving the form open
    ''' for correction.
    ''' </summary>
    Private Sub ButtonSave_Click(sender As Object, e As EventArgs) Handles ButtonSave.Click
        If SaveCurrentEntry() Then
            SaveAndClose()
        End If


    End Sub

    ''' <summary>
    ''' Fires before the grid moves to another row. A failed validation cancels the move, so the
    ''' user stays on the invalid entry until it is fixed.
    ''' </summary>
    Private Sub SelectedStudentsGrid_BeforeRowColChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles SelectedStudentsGrid.BeforeRowColChange
        If Not isLoaded Then
            Exit Sub
        End If
        If Not SaveCurrentEntry() Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Delete and Backspace both remove the current row, with the same rules as the remove button.
    ''' </summary>
    Private Sub SelectedStudentsGrid_KeyDown(sender As Object, e As KeyEventArgs) Handles SelectedStudentsGrid.KeyDown
        If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
            RemoveStudent()
        End If
    End Sub

    ''' <summary>
    ''' Once the move is accepted, the details panel is reloaded for the new row.
    ''' </summary>
    Private Sub SelectedStudentsGrid_RowColChange(sender As Object, e As EventArgs) Handles SelectedStudentsGrid.RowColChange
        ShowCurrentEntry()
    End Sub

    ''' <summary>
    ''' Swallows typed characters so the instrument can only be set through its drop-down form.
    ''' </summary>
    Private Sub InstrumentDropDown_KeyPress(sender As Object, e As KeyPressEventArgs) Handles InstrumentDropDown.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' The picker shows every student of the current term. Students already chosen are later hidden
    ''' one by one through SetStudentRowVisibility.
    ''' </summary>
    Private Sub LoadStudentList()
        Me.StudentSelect._studentList = allStudents
        Me.StudentSelect.RefreshStudentList()
    End Sub

    ''' <summary>
    ''' Rebuilds the selected-students grid from CurrentLine or StudentList, and switches which
    ''' details panel and rate labels are shown for the line type.
    ''' </summary>
    Private Sub FillSelectedStudents()

        SelectedStudentsGrid.Rows.Count = 0
        'make sure we have a form of the correct type
        If isPermanent Then 'Type of Permanent Arrangement
            ' Lesson line: each grid row gets a clone of an Assignment. Edits therefore touch the
            ' clone, and only SaveAndClose puts the clones back onto the line.
            If TypeOf Me.CurrentLine Is ContainerItem Then
                Dim tempform As ContainerItem = DirectCast(Me.CurrentLine, ContainerItem)
                If tempform.Assignments Is Nothing Then
                    Exit Sub
                End If
                For Each temp As Assignment In tempform.Assignments
                    If temp Is Nothing Then
                        Continue For
                    End If
                    ' Entries already deleted are not shown. They go straight to removedItems so
                    ' the saved list still carries them as deletions.
                    If DirectCast(temp, IEditable(Of Assignment)).IsDeleted Then
                        Me.removedItems.Add(temp)
                        Continue For
                    End If
                    Dim tempclone As Assignment = DirectCast(DirectCast(temp, IEditable(Of Assignment)).Clone(), Assignment)
                    Dim tempstudent As Student = tempclone.Student
                    ' Entries with no student are skipped and do not appear in removedItems
                    ' either.
                    If tempstudent Is Nothing Then
                        Continue For
                    End If
                    Dim temprow As C1.Win.C1FlexGrid.Row
                    temprow = SelectedStudentsGrid.AddItem("" & tempstudent.DisplayName) 'add student to grid
                    temprow.UserData = tempclone
                Next
                ' The group panel is moved onto the single-lesson panel's position so both occupy
                ' the same place on the form.
                Me.activeDetailsPanel = Me.GroupLessonDetailsGroupBox
                LessonDetailsGroupBox.Visible = False
                GroupLessonDetailsGroupBox.Location = LessonDetailsGroupBox.Location
                GroupLessonDetailsGroupBox.Visible = True

                Select Case tempform.PriceRate
                    Case PriceRateType.PerLesson
                        Me.GroupPriceRateLabel.Text = StringTable.GetString(109694)
                    Case PriceRateType.PerMonth
                        Me.GroupPriceRateLabel.Text = StringTable.GetString(109713)
                    Case PriceRateType.PerTerm
                        Me.GroupPriceRateLabel.Text = StringTable.GetString(41409)
                End Select
                Select Case tempform.CostRate
                    Case CostRateType.PerLesson
                        Me.GroupCostRateLabel.Text = StringTable.GetString(109732)
                    Case CostRateType.PerMonth
                        Me.GroupCostRateLabel.Text = StringTable.GetString(109803)
                    Case CostRateType.PerTerm
                        Me.GroupCostRateLabel.Text = StringTable.GetString(109874)

                End Select
                ' Cost controls appear only when the line has ShowCost set.
                If tempform.ShowCost Then
                    Me.GroupCostEdit.Visible = True
                    Me.GroupCostLabel.Visible = True
                    Me.GroupCostRateLabel.Visible = True
                Else
                    Me.GroupCostEdit.Visible = False
                    Me.GroupCostLabel.Visible = False
                    Me.GroupCostRateLabel.Visible = False

                End If
                ' A lesson line has no student limit, so the limit box is hidden. Removing all
                ' students is disabled for this type.
                Me.MaxStudentsTextBox.Visible = False
                Me.StudentLimitLabel.Visible = False

                Me.ButtonRemoveAll.Enabled = False
            ElseIf TypeOf Me.CurrentLine Is ClassRoster Then
                Dim tempform As ClassRoster = DirectCast(Me.CurrentLine, ClassRoster)
                If tempform.Enrollments Is Nothing Then
                    Exit Sub
                End If
                For Each temp As ChildItem In tempform.Enrollments
                    If temp Is Nothing Then
                        Continue For
                    End If
                    If DirectCast(temp, IEditable(Of ChildItem)).IsDeleted Then
                        Me.removedItems.Add(temp)
                        Continue For
                    End If
                    Dim tempclone As ChildItem = DirectCast(temp.Clone(), ChildItem)
                    Dim tempstudent As Student = tempclone.Student
                    If tempstudent Is Nothing Then
                        Continue For
                    End If
                    Dim temprow As C1.Win.C1FlexGrid.Row
                    temprow = SelectedStudentsGrid.AddItem("" & tempstudent.DisplayName) 'add student to grid
                    temprow.UserData = tempclone
                Next
                Me.activeDetailsPanel = Me.LessonDetailsGroupBox
                ' The limit box starts with the roster's MaxStudents. ValidateMaxStudents checks
                ' the edited text later, and SaveAndClose writes it back.
                Me.MaxStudentsTextBox.Text = tempform.MaxStudents.ToString
                Me.MaxStudentsTextBox.Visible = True
                LessonDetailsGroupBox.Visible = True

                Select Case tempform.PriceRate
                    Case PriceRateType.PerLesson
                        Me.PriceRateLabel.Text = StringTable.GetString(109694)
                    Case PriceRateType.PerMonth
                        Me.PriceRateLabel.Text = StringTable.GetString(109713)
                    Case PriceRateType.PerTerm
                        Me.PriceRateLabel.Text = StringTable.GetString(109911)

                End Select
                Select Case tempform.CostRate
                    Case CostRateType.PerLesson
                        Me.CostRateLabel.Text = StringTable.GetString(109732)
                    Case CostRateType.PerMonth
                        Me.CostRateLabel.Text = StringTable.GetString(109803)
                    Case CostRateType.PerTerm
                        Me.CostRateLabel.Text = StringTable.GetString(109874)

                End Select
                If tempform.ShowCost Then
                    Me.CostEdit.Visible = True
                    Me.CostLabel.Visible = True
                    Me.CostRateLabel.Visible = True
                Else
                    Me.CostEdit.Visible = False
                    Me.CostLabel.Visible = False
                    Me.CostRateLabel.Visible = False
                End If
                Me.StudentLimitLabel.Visible = True
            End If
        Else    'not permanent arrangement
            ' In non-permanent mode, each Student in StudentList is stored as its own row payload
            ' without cloning.
            If Me.StudentList Is Nothing Then 'check the form
                Exit Sub 'no form, exit
            End If
            For Each temp As Student In Me.StudentList
                If temp Is Nothing Then 'this only happends if something went wrong
                    Continue For
                End If
                Dim temprow As C1.Win.C1FlexGrid.Row 'add the student from the list to the grid at the end of list
                temprow = SelectedStudentsGrid.AddItem("" & temp.DisplayName) 'add student to grid
                temprow.UserData = temp

            Next

        End If

        ' Resetting to -1 and then selecting row 0 raises RowColChange, so ShowCurrentEntry fills
        ' the panel for the first row. On an empty grid no row is selected.
        SelectedStudentsGrid.Row = -1
        If SelectedStudentsGrid.Rows.Count > 0 Then
            Me.SelectedStudentsGrid.Row = 0
        End If
        Me.StudentCountLabel.Text = Me.SelectedStudentsGrid.Rows.Count.ToString()

    End Sub

    ''' <summary>
    ''' Loads the selected row's payload into the details panel and makes it CurrentEntry. In
    ''' non-permanent mode the panel stays hidden.
    ''' </summary>
    Private Sub ShowCurrentEntry()
        If Not Me.activeDetailsPanel Is Nothing Then
            activeDetailsPanel.Visible = False
        End If

        ' Non-permanent rows are plain Students with no editable details.
        If Not isPermanent Then
            Exit Sub
        End If
        Dim i As Integer = SelectedStudentsGrid.Row
        'check if it is a valid row index
        If i < 0 Or i > SelectedStudentsGrid.Rows.Count Then
            Exit Sub
        End If
        'get the item at this row
        Dim tempobject As Object
        tempobject = SelectedStudentsGrid.Rows(i).UserData
        'check if itt is nothing
        If tempobject Is Nothing Then
            Exit Sub
        End If
        'what kind of item is it
        If TypeOf tempobject Is Assignment Then
            Dim tempstudentarrangement As Assignment = DirectCast(tempobject, Assignment)
            Dim tempform As ContainerItem = DirectCast(Me.CurrentLine, ContainerItem)
            If tempstudentarrangement Is Nothing Then Exit Sub
            ' populate screen
            Dim lineitem As Assignment = tempstudentarrangement
            Me.GroupPriceEdit.Value = lineitem.Price
            Me.GroupCostEdit.Value = lineitem.Cost
            If Not tempstudentarrangement.Student Is Nothing Then
                Me.GroupLessonDetailsGroupBox.Text = tempstudentarrangement.Student.DisplayName & StringTable.GetString(109932)
            End If
            ' IndexOf looks for the entry's StatusText among the texts FillAttendanceStatuses
            ' added. A text that is not found gives -1, which clears the selection.
            Dim tempidx As Integer = AttendanceStatusComboBox.Items.IndexOf(lineitem.StatusText)
            AttendanceStatusComboBox.SelectedIndex = tempidx
            lineitem = Nothing
            CurrentEntry = tempstudentarrangement
            ' Unscheduled entries, which includes every student added in this form, always get an
            ' editable price and their own rate label.
            If tempstudentarrangement.Unscheduled Then
                Me.UnscheduledStudentLabel.Visible = True
                Me.GroupPriceRateLabel.Text = StringTable.GetString(109963)
                Me.GroupPriceEdit.Enabled = True
            Else
                UnscheduledStudentLabel.Visible = False
                ' For scheduled entries, price can be edited only when the line is charged per
                ' lesson. Per-month and per-term prices stay read-only.
                Select Case tempform.PriceRate
                    Case PriceRateType.PerMonth
                        GroupPriceRateLabel.Text = StringTable.GetString(109713)
                        GroupPriceEdit.Enabled = False
                    Case PriceRateType.PerLesson
                        Me.GroupPriceRateLabel.Text = StringTable.GetString(109694)

                        Me.GroupPriceEdit.Enabled = True
                    Case PriceRateType.PerTerm
                        Me.GroupPriceRateLabel.Text = StringTable.GetString(109911)
                        Me.GroupPriceEdit.Enabled = False
                End Select
            End If
            If (tempform.ShowCost) Then
                Me.GroupCostEdit.Visible = True
                Me.GroupCostEdit.Enabled = True
                Me.GroupCostLabel.Visible = True
                If tempstudentarrangement.Unscheduled Then
                    Me.GroupCostRateLabel.Text = StringTable.GetString(109996)
                    Me.GroupPriceEdit.Enabled = True
                Else
                    ' Scheduled entries follow the same pattern for cost: only a per-lesson cost
                    ' rate leaves the cost edit enabled.
                    Select Case tempform.CostRate
                        Case CostRateType.PerMonth
                            Me.GroupCostRateLabel.Text = StringTable.GetString(110091)
                            Me.GroupCostEdit.Enabled = False
                        Case CostRateType.PerLesson
                            Me.GroupCostRateLabel.Text = StringTable.GetString(110172)
                            Me.GroupCostEdit.Enabled = True
                        Case CostRateType.PerTerm
                            Me.GroupCostRateLabel.Text = StringTable.GetString(110253)
                            Me.GroupCostEdit.Enabled = False
                    End Select

                End If
            Else
                Me.GroupCostEdit.Visible = False
                GroupCostLabel.Visible = False

            End If
        ElseIf TypeOf tempobject Is ChildItem Then 'student arrangement
            Dim tempstudentarrangement As ChildItem = DirectCast(tempobject, ChildItem)
            Dim tempform As ClassRoster = DirectCast(Me.CurrentLine, ClassRoster)
            If tempstudentarrangement Is Nothing Then Exit Sub
            ' populate screen
            Dim lineitem As ChildItem = tempstudentarrangement
            ' Clamps the entry's dates into the roster's range before display. For example, an
            ' entry starting a week before the roster's StartDate is shown, and later saved, with
            ' the roster's StartDate. This changes the grid's clone directly.
            If lineitem.StartDate < tempform.StartDate Then
                lineitem.StartDate = tempform.StartDate
            End If
            If lineitem.EndDate > tempform.EndDate Then
                lineitem.EndDate = tempform.EndDate
            End If
            Me.StartDateEdit.Value = lineitem.StartDate
            Me.EndDateEdit.Value = lineitem.EndDate
            Me.PriceEdit.Value = lineitem.Price
            Me.CostEdit.Value = lineitem.Cost
            Me.ConfirmedCheckBox.Checked = lineitem.Confirmed
            ' The instrument drop-down form exists only after SetupInstrumentDropDown, which Load
            ' runs before FillSelectedStudents.
            If Not instrumentForm Is Nothing Then
                instrumentForm.SelectedInstrument = lineitem.Instrument
            End If
            If Not tempstudentarrangement.Student Is Nothing Then
                Me.LessonDetailsGroupBox.Text = tempstudentarrangement.Student.DisplayName & StringTable.GetString(109932)
            End If
            Me.CurrentEntry = tempstudentarrangement

            lineitem = Nothing
        End If
        ' Shows the panel only after every value has been loaded into it.
        If Not activeDetailsPanel Is Nothing Then
            activeDetailsPanel.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Fills the status combo with the text of each enum value. SaveCurrentEntry turns the chosen
    ''' text back into a value with ParseStatus, and ShowCurrentEntry finds an entry's text here by
    ''' IndexOf, so these texts must match both.
    ''' </summary>
    Private Sub FillAttendanceStatuses()
        AttendanceStatusComboBox.Items.Clear()
        For Each temprg As AttendanceStatus.AttendanceStatusEnum In System.Enum.GetValues(GetType(AttendanceStatus.AttendanceStatusEnum))
            AttendanceStatusComboBox.Items.Add(AttendanceStatus.StatusText(temprg, False))
        Next
    End Sub

    ''' <summary>
    ''' Only roster lines use the date pickers. Both calendars open on the roster's start or end
    ''' date, with weeks beginning on the roster's lesson day.
    ''' </summary>
    Private Sub SetupCalendars()

        If TypeOf CurrentLine Is ClassRoster Then
            Try
                Dim tempform As ClassRoster = DirectCast(CurrentLine, ClassRoster)
                LessonDetailsGroupBox.Visible = True
                calendarForm = DirectCast(StartDateEdit.DropDownForm, CalendarDropDown)
                calendarForm.WeekStart = tempform.LessonDay
                calendarForm.InitialDate = tempform.StartDate
                calendarForm = DirectCast(EndDateEdit.DropDownForm, CalendarDropDown)
                calendarForm.InitialDate = tempform.EndDate
                calendarForm.WeekStart = tempform.LessonDay
            Catch ex As Exception
                ' A failure while configuring the calendars is shown to the user and loading
                ' continues.
                Dim tempmsgboxresult As MsgBoxResult = MsgBox(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The instrument drop-down's list is restricted by typeLoader, so LoadData must run before
    ''' this.
    ''' </summary>
    Private Sub SetupInstrumentDropDown()
        instrumentForm = DirectCast(InstrumentDropDown.DropDownForm, InstrumentSelectDropDown)
        instrumentForm.Filter = typeLoader
    End Sub

    ''' <summary>
    ''' Adds the picker's selected student as a new row after the current row, or at the end, and
    ''' builds the payload that fits the line type.
    ''' </summary>
    Private Sub AddStudent()
        If Not SaveCurrentEntry() Then
            Exit Sub
        End If
        Dim temp As Student = Me.StudentSelect.SelectedStudent
        ' 255 is the Byte ceiling used when the line is not a roster. A roster uses its own
        ' MaxStudents: with a limit of 4 and 4 rows already present, nothing is added.
        Dim maxstudents As Byte = 255
        If temp Is Nothing Then
            Exit Sub
        End If
        'check if student is already selected
        If IsStudentSelected(temp) Then
            Exit Sub
        End If
        'check the number of student max
        If TypeOf Me.CurrentLine Is ClassRoster Then
            maxstudents = DirectCast(Me.CurrentLine, ClassRoster).MaxStudents

        End If
        If Me.SelectedStudentsGrid.Rows.Count >= maxstudents Then
            Exit Sub
        End If
        Dim temprow As C1.Win.C1FlexGrid.Row
        'add student to grid
        If Me.SelectedStudentsGrid.Row >= 0 Then
            temprow = SelectedStudentsGrid.AddItem("" & temp.DisplayName, Me.SelectedStudentsGrid.Row + 1) 'add student to grid, after the current row in the grid
        Else
            temprow = SelectedStudentsGrid.AddItem("" & temp.DisplayName, Me.SelectedStudentsGrid.Rows.Count) 'add student to grid, at the end of the grid
        End If
        Dim obj As Object = Nothing

        If TypeOf CurrentLine Is ClassRoster Then
            Dim tempform As ClassRoster = DirectCast(CurrentLine, ClassRoster)
            ' New roster entries start confirmed, with the roster's default price and cost and the
            ' roster as Owner.
            Dim tempsa As New ChildItem(temp)
            With tempsa
                .Confirmed = True
                .Price = tempform.DefaultPrice
                .Cost = tempform.DefaultCost
                .Owner = tempform
                ' If the roster has not started yet, the entry starts with the roster. If it is
                ' running, the entry starts on the lesson day computed from today by
                ' CommonHelpers.NextDayOfWeek. If it is already over, the entry uses the roster's
                ' start.
                If tempform.StartDate >= Today() Then
                    .StartDate = tempform.StartDate
                ElseIf Today() < tempform.EndDate Then
                    .StartDate = CommonHelpers.NextDayOfWeek(tempform.LessonDay, Today(), False, False)

                Else
                    .StartDate = tempform.StartDate
                End If

                ' Whether the roster's end is today or later, or already past, the entry's EndDate
                ' is set to the roster's EndDate.
                If tempform.EndDate >= Today() Then
                    .EndDate = tempform.EndDate
                ElseIf Today() > tempform.EndDate Then
                    .EndDate = tempform.EndDate
                Else
                    .EndDate = CommonHelpers.NextDayOfWeek(tempform.LessonDay, Today(), True, False)
                End If
                ' The instrument defaults to the student's preferred instrument, and the drop-down
                ' is synced to it.
                Dim tempinstrumant As Department = temp.PreferredInstrument
                .Instrument = tempinstrumant
                If Not instrumentForm Is Nothing Then
                    instrumentForm.SelectedInstrument = .Instrument
                End If
            End With
            obj = tempsa
        ElseIf TypeOf CurrentLine Is ContainerItem Then
            Dim tempform As ContainerItem = DirectCast(CurrentLine, ContainerItem)
            ' New lesson entries copy the line's price and cost, are marked Present, and are
            ' flagged Unscheduled. That flag lets them be removed without the confirmation that
            ' scheduled entries need.
            Dim tempsa As New Assignment(temp)
            With tempsa
                .Price = CurrentLine.Price
                .Cost = CurrentLine.Cost
                .Owner = tempform
                .Status = AttendanceStatus.AttendanceStatusEnum.Present
                .Unscheduled = True
            End With
            obj = tempsa
        Else
            ' In non-permanent mode the row payload is the Student itself.
            obj = temp
        End If
        temprow.UserData = obj
        ' Hides the added student in the picker so it cannot be picked twice. RemoveStudent shows
        ' it again.
        StudentSelect.SetStudentRowVisibility(temp, False)

        Me.StudentCountLabel.Text = Me.SelectedStudentsGrid.Rows.Count.ToString
        ' SaveCurrentEntry already ran at the top, so isLoaded is cleared while the new row is
        ' selected. This stops BeforeRowColChange from validating again. RowColChange still runs
        ' and shows the new entry.
        Me.isLoaded = False
        SelectedStudentsGrid.Row = temprow.Index
        Me.isLoaded = True

        ' Disables adding once the grid reaches the limit. RemoveStudent and RemoveAllStudents
        ' turn it back on.
        If Me.SelectedStudentsGrid.Rows.Count >= maxstudents Then
            Me.ButtonAddStudent.Enabled = False
        Else
            Me.ButtonAddStudent.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Reports whether a student is already in the grid. It compares object references, so a
    ''' different Student instance for the same person is not found.
    ''' </summary>
    Private Function IsStudentSelected(selStudent As Student) As Boolean

        ' Permanent payloads are ChildItem or Assignment, so the student is taken out through
        ' GetEnrollment before comparing.
        If Me.isPermanent Then
            For Each temprow As C1.Win.C1FlexGrid.Row In Me.SelectedStudentsGrid.Rows
                If Me.GetEnrollment(temprow.UserData) Is selStudent Then
                    Return True
                End If
            Next
        Else

            For Each temprow As C1.Win.C1FlexGrid.Row In Me.SelectedStudentsGrid.Rows
                If temprow.UserData Is selStudent Then

                    Return True
                End If
            Next
        End If

        Return False
    End Function
    ''' <summary>
    ''' Returns the Student behind any row payload: a Student, or the Student of a ChildItem or
    ''' Assignment. Nothing and any other type give Nothing.
    ''' </summary>
    Public Function GetEnrollment(item As Object) As Student
        If item Is Nothing Then
            Return Nothing
        End If

        If TypeOf item Is Student Then
            Return DirectCast(item, Student)
        End If

        If TypeOf item Is ChildItem Then
            Return DirectCast(item, ChildItem).Student
        End If

        If TypeOf item Is Assignment Then
            Return DirectCast(item, Assignment).Student
        End If

        Return Nothing
    End Function
    ''' <summary>
    ''' Removes the current row, records its payload in removedItems, and shows the student again in
    ''' the picker.
    ''' </summary>
    Private Sub RemoveStudent()
        Dim i As Integer = SelectedStudentsGrid.Row
        'check if it is a valid row index
        If i >= 0 AndAlso i <= SelectedStudentsGrid.Rows.Count Then
            'get the item at this row
            Dim tempobject As Object
            tempobject = SelectedStudentsGrid.Rows(i).UserData
            Dim tempstudent As Student = Nothing
            If Me.isPermanent Then
                tempstudent = Me.GetEnrollment(tempobject)

                'move the students to confirm from the student grid to the tempGroupSectionList
                If TypeOf tempobject Is Assignment Then 'This is a new arrangement
                    Dim tempstudentteach As Assignment = DirectCast(tempobject, Assignment)

                    'how do we check if this student is eligible to stay
                    If Not tempstudentteach.Unscheduled Then 'Cannot change data in permanent arrangement
                        Dim v As MsgBoxResult = MsgBox(StringTable.GetString(110324), MsgBoxStyle.Critical, StringTable.GetString(73976))
                        If MsgBox(StringTable.GetString(110730) & tempstudentteach.Student.DisplayName & StringTable.GetString(110795) _
                            , MsgBoxStyle.YesNo, StringTable.GetString(110832)) <> MsgBoxResult.Yes Then
                            Exit Sub
                        End If
                    End If

                End If
            Else
                tempstudent = TryCast(SelectedStudentsGrid.Rows(i).UserData, Student)
            End If
            ' Row is set to -1 after removal, so no row is current until the user selects one.
            Me.SelectedStudentsGrid.RemoveItem(i)
            Me.SelectedStudentsGrid.Row = -1
            Me.removedItems.Add(tempobject)
            StudentSelect.SetStudentRowVisibility(tempstudent, True)
        End If

        Me.StudentCountLabel.Text = Me.SelectedStudentsGrid.Rows.Count.ToString()
        ' The count just fell, so the grid is below any limit and adding is enabled again.
        Me.ButtonAddStudent.Enabled = True
    End Sub

    ''' <summary>
    ''' Records every payload as removed, clears the grid and shows the whole picker again. For
    ''' lesson lines the button is disabled by FillSelectedStudents.
    ''' </summary>
    Private Sub RemoveAllStudents()
        For Each temp As C1.Win.C1FlexGrid.Row In Me.SelectedStudentsGrid.Rows
            Dim tempobject As Object = temp.UserData
            Me.removedItems.Add(tempobject)
        Next

        Me.SelectedStudentsGrid.Rows.Count = 0
        Me.StudentSelect.ShowAllRows()
        Me.StudentCountLabel.Text = Me.SelectedStudentsGrid.Rows.Count.ToString()
        Me.ButtonAddStudent.Enabled = True
    End Sub

    ''' <summary>
    ''' Accepts a move only when a drag from another grid is in progress and carries string data.
    ''' </summary>
    Private Sub SelectedStudentsGrid_DragOver(sender As Object, e As DragEventArgs) Handles SelectedStudentsGrid.DragOver
        If Not dragSource Is Nothing AndAlso Not dragSource.Equals(sender) Then
            If e.Data.GetDataPresent(GetType(String)) Then
                e.Effect = DragDropEffects.Move
            End If
        End If

    End Sub

    ''' <summary>
    ''' Starts a drag from the picker when a cell of a Student row is pressed. The student and its
    ''' name are kept in dragStudent and dragText for the drop handler.
    ''' </summary>
    Private Sub StudentGrid_BeforeMouseDown(sender As Object, e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs)
        Dim test As C1.Win.C1FlexGrid.HitTestInfo = StudentSelect.FlexGridStudentList.HitTest(e.X, e.Y)

        If test.Type = C1.Win.C1FlexGrid.HitTestTypeEnum.Cell Then
            If TypeOf (StudentSelect.FlexGridStudentList.Rows(test.Row).UserData) Is Student Then
                Dim tempRow As Integer = test.Row

                StudentSelect.FlexGridStudentList.Select(tempRow, 0, tempRow, 1, False)
                dragSource = StudentSelect.FlexGridStudentList
                Dim tempstudent As Student = TryCast(StudentSelect.FlexGridStudentList.Rows(test.Row).UserData, Student)
                If tempstudent Is Nothing Then
                    Exit Sub
                End If
                dragText = tempstudent.DisplayName
                dragStudent = tempstudent
                ' DoDragDrop returns only when the drag ends. If the drop was accepted as a move,
                ' the picker row is hidden the same way an added student would be.
                Dim tmp As DragDropEffects = StudentSelect.FlexGridStudentList.DoDragDrop(StudentSelect.FlexGridStudentList.Clip, DragDropEffects.Move)
                If (tmp = DragDropEffects.Move) Then
                    StudentSelect.FlexGridStudentList.Rows(tempRow).Visible = False
                End If
                ' Clearing the source ends the drag, so DragOver refuses further drops until the
                ' next drag starts.
                dragSource = Nothing
            End If

        End If

    End Sub

    ''' <summary>
    ''' Inserts the dragged student where it is dropped. The drop point is in screen coordinates and
    ''' is converted to grid coordinates before hit-testing.
    ''' </summary>
    Private Sub SelectedStudentsGrid_DragDrop(sender As Object, e As DragEventArgs) Handles SelectedStudentsGrid.DragDrop
        Dim ClientPoint As New Point(e.X, e.Y)
        ClientPoint = Me.SelectedStudentsGrid.PointToClient(ClientPoint)
        Dim test As C1.Win.C1FlexGrid.HitTestInfo = Me.SelectedStudentsGrid.HitTest(ClientPoint.X, ClientPoint.Y)
        Dim localRowIdx As Integer = test.Row
        ' An empty grid inserts at 0. Otherwise a drop outside any row goes to the end, and row 0
        ' is raised to 1. For example, with 3 rows, a drop below the last row gives -1, which
        ' becomes 3.
        If Me.SelectedStudentsGrid.Rows.Count = 0 Then
            localRowIdx = 0
        Else
            If localRowIdx < 0 Then
                localRowIdx = Me.SelectedStudentsGrid.Rows.Count
            End If
            If localRowIdx < 1 Then
                localRowIdx = 1
            End If
        End If
        If Me.IsStudentSelected(dragStudent) Then
            Exit Sub
        End If
        Dim temprow As C1.Win.C1FlexGrid.Row = Me.SelectedStudentsGrid.Rows.Insert(localRowIdx)
        Me.SelectedStudentsGrid.Select(localRowIdx, 0, localRowIdx, Me.SelectedStudentsGrid.Cols.Count - 1, False)
        ' The new row's payload is the dragged Student itself, and its name goes into column 1.
        temprow.UserData = dragStudent
        temprow.Item(1) = dragText
        Me.SelectedStudentsGrid.Clip = dragText
    End Sub

    ''' <summary>
    ''' Reads the data the other setup steps rely on, so Load calls it before LoadStudentList and
    ''' SetupInstrumentDropDown.
    ''' </summary>
    Private Sub LoadData()

        allStudents = AppContext.AppDatabase.DataCache.CurrentTerm
        typeLoader = AppContext.AppDatabase.DataCache.typeLoader


    End Sub
    ''' <summary>
    ''' Rebuilds the edited list from the grid and assigns it to the roster, the lesson line or
    ''' StudentList, then closes with OK. A failed validation returns with the form still open.
    ''' </summary>
    Private Sub SaveAndClose()


        If isPermanent Then 'permenent arrangement
            If TypeOf CurrentLine Is ClassRoster Then 'workshop
                If Not ValidateCurrentEntry() Then
                    Exit Sub
                End If
                If Not ValidateMaxStudents() Then
                    Exit Sub
                End If
                'get the line being edited
                Dim currentroster As ClassRoster = DirectCast(CurrentLine, ClassRoster)
                Dim templist As New ShiftSetting 'list of students from grid
                ' Only ChildItem payloads are kept. Rows holding any other type are left out of
                ' the saved enrollments.
                For i = 0 To SelectedStudentsGrid.Rows.Count - 1 'loop through the grid to get student from grid
                    Dim tempstudent As ChildItem = TryCast(SelectedStudentsGrid.Rows(i).UserData, ChildItem)
                    If Not tempstudent Is Nothing Then 'exit if no student
                        templist.AddItem(tempstudent)
                    End If
                Next 'i

                'remove the students to cancel from the student lists
                If Not Me.removedItems Is Nothing AndAlso removedItems.Count > 0 Then
                    For Each tempstudentarrangement As ChildItem In Me.removedItems
                        ' Entries created in this form and then removed were never part of the
                        ' roster, so they are dropped. Earlier entries are marked deleted and kept
                        ' in the list so the deletion is carried with it.
                        If DirectCast(tempstudentarrangement, IEditable(Of ChildItem)).IsNew Then
                            Continue For
                        End If
                        DirectCast(tempstudentarrangement, IEditable(Of ChildItem)).Delete()
                        templist.AddItem(tempstudentarrangement)
                    Next
                End If
                currentroster.Enrollments = templist
                ' ValidateMaxStudents has already confirmed the text is numeric and rounds to
                ' 2..255, so CByte cannot overflow here.
                currentroster.MaxStudents = CByte(MaxStudentsTextBox.Text)

            ElseIf TypeOf CurrentLine Is ContainerItem Then 'lesson
                If Not ValidateCurrentEntry() Then
                    Exit Sub
                End If
                Dim currentlesson As ContainerItem = DirectCast(CurrentLine, ContainerItem)
                Dim templist As New LessonSessionList 'list of students from grid
                ' The lesson list is built the same way: Assignment rows, then non-new removed
                ' entries marked deleted.
                For i = 0 To SelectedStudentsGrid.Rows.Count - 1 'get student from grid
                    Dim tempstudent As Assignment = TryCast(SelectedStudentsGrid.Rows(i).UserData, Assignment)
                    If Not tempstudent Is Nothing Then
                        templist.AddItem(tempstudent)
                    End If
                Next 'i

                'remove the students to cancel
                If Not Me.removedItems Is Nothing AndAlso removedItems.Count > 0 Then
                    For Each tempstudentarrangement As Assignment In Me.removedItems
                        If DirectCast(tempstudentarrangement, IEditable(Of Assignment)).IsNew Then
                            Continue For
                        End If
                        DirectCast(tempstudentarrangement, IEditable(Of Assignment)).Delete()
                        templist.AddItem(tempstudentarrangement)
                    Next

                End If
                currentlesson.Assignments = templist

            End If

        Else
            ' Non-permanent save keeps only Student payloads, and removedItems is not used.
            Dim templist As New AttendanceService 'list of students from grid
            For i = 0 To SelectedStudentsGrid.Rows.Count - 1 'get students from grid
                Dim tempstudent As Student = TryCast(SelectedStudentsGrid.Rows(i).UserData, Student)
                If Not tempstudent Is Nothing Then
                    templist.AddItem(tempstudent)
                End If
            Next
            StudentList = templist

        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' Accepts the student limit only if it is numeric and rounds into 2..255. For example, "3.6"
    ''' gives 4 and passes, "2.5" rounds to 2 and passes, "1" fails, and "300" fails.
    ''' </summary>
    Private Function ValidateMaxStudents() As Boolean
        If Not IsNumeric(Me.MaxStudentsTextBox.Text) Then
            Dim temp As MsgBoxResult = MsgBox(StringTable.GetString(110847), MsgBoxStyle.Critical)
            Return False
        End If
        ' The value is rounded as CByte rounds it and must fit in a Byte.
        Dim tempmaxstudente As Double = Math.Round(CDbl(Me.MaxStudentsTextBox.Text))
        If tempmaxstudente < 2 OrElse tempmaxstudente > 255 Then
            Dim temp As MsgBoxResult = MsgBox(StringTable.GetString(110938), MsgBoxStyle.Critical)
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Writes the details panel into CurrentEntry after validating it. It returns True with nothing
    ''' done before Load finishes or when no entry is shown.
    ''' </summary>
    Private Function SaveCurrentEntry() As Boolean
        If Not Me.isLoaded Then
            Return True
        End If

        If CurrentEntry Is Nothing Then
            Return True
        End If
        'Check if student data
        If Not ValidateCurrentEntry() Then
            Return False
        End If

        If TypeOf CurrentEntry Is Assignment Then 'permenent arrangement

            Dim tempstudent2 As Assignment = DirectCast(CurrentEntry, Assignment)
            With tempstudent2
                ' An empty (DBNull) price or cost edit leaves the entry's existing value
                ' unchanged.
                If Not Me.GroupPriceEdit.Value Is DBNull.Value Then
                    .Price = CDec(Me.GroupPriceEdit.Value)
                End If
                If Not Me.GroupCostEdit.Value Is DBNull.Value Then
                    .Cost = CDec(Me.GroupCostEdit.Value)
                End If

                ' The status is rebuilt from the selected combo text, which FillAttendanceStatuses
                ' produced from the same enum.
                .Status = AttendanceStatus.ParseStatus(Me.AttendanceStatusComboBox.Items(AttendanceStatusComboBox.SelectedIndex).ToString())
            End With

        ElseIf TypeOf CurrentEntry Is ChildItem Then 'student arrangement

            Dim tempstudent2 As ChildItem = DirectCast(CurrentEntry, ChildItem)
            With tempstudent2
                .Confirmed = Me.ConfirmedCheckBox.Checked
                ' Dates can be converted directly because ValidateCurrentEntry has already
                ' required both to hold DateTime values.
                .StartDate = CDate(Me.StartDateEdit.Value)
                .EndDate = CDate(Me.EndDateEdit.Value)
                .Instrument = instrumentForm.SelectedInstrument
                If Not Me.PriceEdit.Value Is DBNull.Value Then
                    .Price = CDec(Me.PriceEdit.Value)
                End If
                If Not Me.CostEdit.Value Is DBNull.Value Then
                    .Cost = CDec(Me.CostEdit.Value)
                End If

            End With

        End If
        Return True
    End Function
    ''' <summary>
    ''' Checks the details panel for the current line type, showing a message and returning False at
    ''' the first problem. Other line types always pass.
    ''' </summary>
    Private Function ValidateCurrentEntry() As Boolean
        If TypeOf CurrentLine Is ClassRoster Then
            If CurrentEntry Is Nothing Then
                Return True
            End If
            Dim test As ClassRoster = DirectCast(CurrentLine, ClassRoster)
            ' Before the instrument drop-down is set up nothing can be checked, so the entry
            ' passes.
            If instrumentForm Is Nothing Then
                Return True
            End If
            If instrumentForm.SelectedInstrument Is Nothing Then
                Dim tempmsgboxresult As MsgBoxResult = MsgBox(StringTable.GetString(111047), MsgBoxStyle.Critical, StringTable.GetString(111114))
                Return False
            End If
            'Price
            'must be decimal
            If Not TypeOf PriceEdit.Value Is Decimal Then
                MsgBox(StringTable.GetString(53074), MsgBoxStyle.Critical)
                Return False
            End If
            Dim tempdec As Decimal = CDec(PriceEdit.Value)
            'must be positive
            If tempdec < 0.0 Then
                Dim Tempmsgbox As MsgBoxResult = MsgBox(StringTable.GetString(111159), MsgBoxStyle.Critical)
                Return False
            End If

            'Startdate
            If StartDateEdit.ValueIsDbNull OrElse Not TypeOf (StartDateEdit.Value) Is DateTime Then
                Dim Tempmsgbox As MsgBoxResult = MsgBox(StringTable.GetString(111212), MsgBoxStyle.Critical)
                Return False
            End If
            'Enddate
            If EndDateEdit.ValueIsDbNull OrElse Not TypeOf (EndDateEdit.Value) Is DateTime Then
                Dim Tempmsgbox As MsgBoxResult = MsgBox(StringTable.GetString(111283), MsgBoxStyle.Critical)
                Return False
            End If
            ' tempstopdate holds the start edit's value and temperdate the end edit's.
            Dim tempstopdate As Date = CDate(StartDateEdit.Value)
            Dim temperdate As Date = CDate(EndDateEdit.Value)


            'Date must be > 2000
            If tempstopdate.Year < 2000 Then
                Dim Tempmsgbox As MsgBoxResult = MsgBox(StringTable.GetString(111350), MsgBoxStyle.Critical)
                Return False
            End If

            If temperdate.Year < 2000 Then
                Dim Tempmsgbox As MsgBoxResult = MsgBox(StringTable.GetString(111449), MsgBoxStyle.Critical)
                Return False
            End If


            'Startdate must be before enddate
            If tempstopdate > temperdate Then
                Dim Tempmsgbox As MsgBoxResult = MsgBox(StringTable.GetString(111544), MsgBoxStyle.Critical)
                Return False
            End If

            'Startdate must be within the period that's its rate is active
            If tempstopdate < test.StartDate Then
                MsgBox(StringTable.GetString(111645) & test.StartDate.ToString(StringTable.GetString(47085)), MsgBoxStyle.Critical)
                Return False
            End If

            'Enddate must be within the period that's its rate is active
            If temperdate > test.EndDate Then
                Dim Tempmsgbox As MsgBoxResult = MsgBox(StringTable.GetString(111781) & test.EndDate.ToString(StringTable.GetString(47085)), MsgBoxStyle.Critical)
                Return False
            End If
            'check starting dayofweek
            Dim tempidx As Integer = DatePart(DateInterval.Weekday, tempstopdate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) - 1
            If tempidx <> test.LessonDay Then
                MsgBox(StringTable.GetString(111906) & test.LessonDayName, MsgBoxStyle.Critical, StringTable.GetString(111969))
                Return False
            End If

            ' The end date must fall on the lesson day as well.
            tempidx = DatePart(DateInterval.Weekday, temperdate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) - 1
            If tempidx <> test.LessonDay Then
                MsgBox(StringTable.GetString(111994) & test.LessonDayName, MsgBoxStyle.Critical, StringTable.GetString(111969))
                Return False
            End If
        ElseIf TypeOf CurrentLine Is ContainerItem Then
            ' Lesson entries need a decimal price and cost, neither negative. Cost is checked even
            ' when its edit is hidden.
            If Not TypeOf GroupPriceEdit.Value Is Decimal Then
                MsgBox(StringTable.GetString(53074), MsgBoxStyle.Critical)
                Return False
            End If
            Dim tempprice As Decimal = CDec(GroupPriceEdit.Value)
            'must be positive

            If tempprice < 0.0 Then
                MsgBox(StringTable.GetString(111159), MsgBoxStyle.Critical)
                Return False
            End If

            If Not TypeOf GroupCostEdit.Value Is Decimal Then
                MsgBox(StringTable.GetString(112055), MsgBoxStyle.Critical)
                Return False
            End If

            tempprice = CDec(GroupCostEdit.Value)
            'must be positive

            If tempprice < 0.0 Then
                Dim test As MsgBoxResult = MsgBox(StringTable.GetString(112106), MsgBoxStyle.Critical)
                Return False
            End If
        End If

        Return True
    End Function
    ''' <summary>
    ''' Walks the whole control tree recursively and uses any control's String Tag as its help text.
    ''' </summary>
    Private Sub SetHelpStrings(parent As Control)
        If parent Is Nothing Then Exit Sub
        If Not parent.Tag Is Nothing AndAlso TypeOf (parent.Tag) Is String Then
            Me.HelpProvider.SetHelpString(parent, CStr(parent.Tag))
        End If
        For Each ctrl As Control In parent.Controls
            SetHelpStrings(ctrl)
        Next
    End Sub

    ''' <summary>
    ''' The ISubscriber member. Save is enabled only when the current user has the EditArrangements
    ''' right and RememberUser is not True.
    ''' </summary>
    Public Sub RefreshPermissions() Implements ChangeBroadcaster.ISubscriber.RefreshPermissions
        Dim tempbool As Boolean = AccessChecker.HasAccess(AppContext.CurrentUser3, AccessChecker.AccessRight.EditArrangements)
        Me.ButtonSave.Enabled = Not (AppContext.RememberUser = True) And tempbool

    End Sub
    ''' <summary>
    ''' Setup order matters. Data comes before the picker and instrument filter. Statuses, calendars
    ''' and the instrument form must exist before FillSelectedStudents, whose row selection triggers
    ''' ShowCurrentEntry. isLoaded is set last so rows selected during filling are not re-validated.
    ''' </summary>
    Private Sub LessonStudentsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetHelpStrings(Me)


        If Not Me.CurrentLine Is Nothing Then
            Me.isPermanent = True  'permanent arrangement
        End If
        ' A CurrentLine of any type other than ClassRoster or ContainerItem stops Load with an
        ' exception.
        If Not Me.CurrentLine Is Nothing And Not TypeOf CurrentLine Is ClassRoster And Not TypeOf CurrentLine Is ContainerItem Then
            Throw New Exception(StringTable.GetString(44854))
        End If
        LoadData()

        FillAttendanceStatuses()
        SetupCalendars()

        SetupInstrumentDropDown()

        'if the student list is nothing and student list is not permanent arrangement throw exception

        If Not Me.isPermanent And Me.StudentList Is Nothing Then
            Throw New Exception(StringTable.GetString(112157))
        End If
        LessonDetailsGroupBox.Visible = False
        Me.RefreshPermissions()
        ChangeBroadcaster.Subscribe(Me)
        Me.LoadStudentList()
        FillSelectedStudents()
        Me.isLoaded = True
    End Sub

End Class
