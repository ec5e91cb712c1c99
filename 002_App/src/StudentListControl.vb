''' <summary>
''' Shows a C1FlexGrid list of Student objects taken from an AttendanceService collection and
''' filters it in two passes. RefreshStudentList rebuilds the rows using the status filter chosen by
''' the radio buttons plus any active advanced-search criteria, checked through
''' MatchesContactFilter, MatchesStudentFilter and MatchesScheduleFilter, and keeps each Student in
''' its row's UserData. ApplySearchFilter then hides rows that fail the search box text on every key
''' release, without rebuilding. The Selected* properties read the Student back from the current
''' row. mb_GridLoaded is False until the Load handler finishes and is cleared during a rebuild,
''' which keeps grid events from being passed on as the control's own events and makes the selection
''' getters return defaults.
''' </summary>
Public Class StudentListControl
    Implements Dialogs.IDocumentHandler

#Region " Custom Events"

    Public Delegate Sub BeforeMouseDownHandler(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs)
    Public Delegate Sub ItemActivatedHandler()
    Public Delegate Sub SelectionChangedHandler()
    Public Delegate Sub GridMouseUpHandler()
    Public Delegate Sub BeforeRowChangeHandler()
    Public Delegate Sub ItemDropHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)

    ''' <summary>
    ''' SelectionChanged is raised on row changes once the grid is loaded, at the end of every
    ''' refresh, and when SelectedStudentId finds a matching row.
    ''' </summary>
    Public Event SelectionChanged As SelectionChangedHandler
    Public Event BeforeRowChange As BeforeRowChangeHandler
    Public Event GridMouseUp As GridMouseUpHandler
    Public Event ItemActivated As ItemActivatedHandler
    Public Event BeforeGridMouseDown As BeforeMouseDownHandler
    Public Event ItemDrop As ItemDropHandler

    ''' <summary>
    ''' A double-click and Enter in the search box both end in ItemActivated, so listeners handle
    ''' the two gestures in one place.
    ''' </summary>
    Private Sub FlexGridStudentList_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlexGridStudentList.DoubleClick
        RaiseEvent ItemActivated()
    End Sub

    Private Sub FlexGridStudentList_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles FlexGridStudentList.RowColChange
        ' Row changes caused by clearing and refilling the grid fall in the window where
        ' mb_GridLoaded is False, so they are not reported.
        If Not mb_GridLoaded Then Exit Sub

        RaiseEvent SelectionChanged()
    End Sub

    ''' <summary>
    ''' Unlike SelectionChanged, this is passed on even while mb_GridLoaded is False.
    ''' </summary>
    Private Sub FlexGridStudentList_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles FlexGridStudentList.BeforeRowColChange
        RaiseEvent BeforeRowChange()
    End Sub

    Private Sub FlexGridStudentList_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FlexGridStudentList.MouseUp
        RaiseEvent GridMouseUp()
    End Sub

    Private Sub FlexGridStudentList_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FlexGridStudentList.MouseDown
        If Not mb_GridLoaded Then Exit Sub
    End Sub

    ''' <summary>
    ''' The grid's own args object is handed on unchanged, so listeners see the same instance the
    ''' grid is processing.
    ''' </summary>
    Private Sub FlexGridStudentList_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles FlexGridStudentList.BeforeMouseDown
        If Not mb_GridLoaded Then Exit Sub

        RaiseEvent BeforeGridMouseDown(sender, e)
    End Sub

    Private Sub FlexGridStudentList_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles FlexGridStudentList.DragDrop
        If Not mb_GridLoaded Then Exit Sub

        RaiseEvent ItemDrop(sender, e)
    End Sub

    ''' <summary>
    ''' Any change in the advanced search panel rebuilds the whole list, because those criteria are
    ''' applied only during the rebuild, not by ApplySearchFilter.
    ''' </summary>
    Private Sub ucAdvancedSearch1_AdvancedSearchChanged() Handles ucAdvancedSearch1.AdvancedSearchChanged
        RefreshStudentList()
    End Sub

#End Region

#Region " Custom Methods and Properties"

    ''' <summary>
    ''' Gate for event forwarding and the selection getters; the Load handler sets it, and
    ''' RefreshStudentList clears it for the rebuild and restores it afterwards.
    ''' </summary>
    Private mb_GridLoaded As Boolean = False
    ''' <summary>
    ''' Status filter key compared in RefreshStudentList; the starting value is the key that the
    ''' StudentFilter setter maps to OptFilterAll, which excludes inactive students.
    ''' </summary>
    Private mc_strBaseFilter As String = StringTable.GetString(63193)
    ''' <summary>
    ''' Becomes True after the first RefreshStudentList; until then the IDocumentHandler Load and
    ''' Save calls do nothing.
    ''' </summary>
    Private mb_ListLoaded As Boolean = False
    Private mb_ListFamilies As Boolean = False
    ''' <summary>
    ''' Number of rows currently shown; both RefreshStudentList and ApplySearchFilter reset it to
    ''' zero and count again.
    ''' </summary>
    Private mi_CheckedListItemCount As Integer = 0
    ''' <summary>
    ''' When True, ApplySearchFilter matches against the parent contact instead of the student's own
    ''' search match.
    ''' </summary>
    Private mb_MatchAnyTerm As Boolean = False
    ''' <summary>
    ''' Last checked filter radio button, used as the starting point by SelectNextFilter and
    ''' SelectPreviousFilter.
    ''' </summary>
    Private mc_LastSelectedRadioButton As System.Windows.Forms.Control
    ''' <summary>
    ''' Declared WithEvents so AdvancedSearchChanged is handled; assigning a new control through the
    ''' AdvancedSearch setter moves the handler to that control.
    ''' </summary>
    Private WithEvents ucAdvancedSearch1 As New AdvancedSearchControl
    ''' <summary>
    ''' Enumerated as Student items by RefreshStudentList; it is the only data source for the grid.
    ''' </summary>
    Friend _studentList As New AttendanceService
    Friend _listPreferences As New AppContext.ListPreferences

    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.Description("True: Search entire family. False:  Search individual students.")> _
    Public Property SearchEntireFamily() As Boolean
        Get
            Return mb_ListFamilies
        End Get
        Set(ByVal value As Boolean)
            ' Only swaps the search box text between two string-table prompts when the box
            ' currently holds the other prompt, so text the user typed is never overwritten.
            If value Then
                If TextBoxSearchString.Text = StringTable.GetString(242406) Then TextBoxSearchString.Text = StringTable.GetString(242343)
            Else
                If TextBoxSearchString.Text = StringTable.GetString(242343) Then TextBoxSearchString.Text = StringTable.GetString(242406)
            End If
            mb_ListFamilies = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False), _
   System.ComponentModel.Description("Basic Student list Filter: show all, confirmed, inquiry or unscheduled.")> _
      Public Property StudentFilter() As String
        Get
            Return mc_strBaseFilter
        End Get
        Set(ByVal value As String)
            ' Checking a radio button fires OptFilter_CheckedChanged, which rebuilds the list; if
            ' the button is already checked, no event fires. A value matching no case is only
            ' stored, and all radios stay as they were.
            mc_strBaseFilter = value
            Select Case mc_strBaseFilter
                Case StringTable.GetString(63193)
                    OptFilterAll.Checked = True
                Case StringTable.GetString(128739)
                    OptFilterInquiry.Checked = True
                Case StringTable.GetString(128846)
                    OptFilterConfirmed.Checked = True
                Case StringTable.GetString(128515)
                    OptFilterInactive.Checked = True
                Case StringTable.GetString(128632)
                    OptFilterUnscheduled.Checked = True
            End Select
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
   Public Property MatchAnyTerm() As Boolean
        Get
            Return mb_MatchAnyTerm
        End Get
        Set(ByVal value As Boolean)
            mb_MatchAnyTerm = value
        End Set
    End Property
    <System.ComponentModel.Browsable(False)> _
   Public ReadOnly Property VisibleStudentCount() As Integer
        Get
            ' Reflects whichever ran last, a rebuild or a search-text pass.
            Return mi_CheckedListItemCount
        End Get
    End Property
    <System.ComponentModel.Browsable(False)> _
  Public ReadOnly Property SelectedStudent() As Student
        Get
            ' Returns Nothing before the Load handler finishes and during a rebuild.
            If Not mb_GridLoaded Then Return Nothing
            Dim Row As Integer = FlexGridStudentList.Row
            Return GetStudentAtRow(Row)
        End Get
    End Property

    Private Function GetStudentAtRow(ByVal ci_Row As Integer) As Student

        ' Row 0 is the heading row and -1 means no current row, so both give Nothing.
        If ci_Row <= 0 Then Return Nothing
        ' TryCast yields Nothing for rows whose UserData is not a Student.
        Return TryCast(FlexGridStudentList.Rows(ci_Row).UserData, Student)
    End Function

    <System.ComponentModel.Browsable(False)> _
  Public Property SelectedStudentId() As Integer
        Get
            ' -1 stands for no loaded grid or no student on the current row.
            If Not mb_GridLoaded Then Return -1
            Dim Row As Integer = FlexGridStudentList.Row
            Dim oSl As Student = GetStudentAtRow(Row)
            If oSl IsNot Nothing Then
                Return oSl.StudentId
            Else
                Return -1
            End If
        End Get
        Set(ByVal value As Integer)
            ' Zero or a negative id clears the current row. Otherwise the first row whose Student
            ' has that id becomes current and is scrolled to the top. If no row matches, the
            ' selection is left unchanged.
            If value <= 0 Then
                FlexGridStudentList.Row = -1
            Else

                For Each r As C1.Win.C1FlexGrid.Row In FlexGridStudentList.Rows
                    If r.UserData IsNot Nothing AndAlso TypeOf (r.UserData) Is Student AndAlso CType(r.UserData, Student).StudentId = value Then
                        FlexGridStudentList.Row = r.Index
                        FlexGridStudentList.TopRow = r.Index

                        ' Raised here whatever the state of mb_GridLoaded, after the row change
                        ' itself may already have raised it through RowColChange.
                        RaiseEvent SelectionChanged()
                        Exit For
                    End If

                Next


            End If
        End Set
    End Property
    <System.ComponentModel.Browsable(False)> _
   Public ReadOnly Property SelectedStudentSequence() As Integer
        Get

            ' Same -1 convention as SelectedStudentId; the value read is the Student's Sequence.
            If Not mb_GridLoaded Then Return -1
            Dim Row As Integer = FlexGridStudentList.Row
            Dim oSl As Student = GetStudentAtRow(Row)
            If oSl IsNot Nothing Then
                Return oSl.Sequence
            Else
                Return -1
            End If
        End Get

    End Property


    ''' <summary>
    ''' Empty string, not Nothing, when there is no loaded grid or no student row; the last-name and
    ''' phone getters follow the same rule.
    ''' </summary>
    Public ReadOnly Property SelectedFirstName() As String
        Get
            If Not mb_GridLoaded Then Return ""
            Dim Row As Integer = FlexGridStudentList.Row
            Dim oSl As Student = GetStudentAtRow(Row)
            If oSl IsNot Nothing Then
                Return oSl.FirstName
            Else
                Return ""
            End If

        End Get
    End Property
    <System.ComponentModel.Browsable(False)> _
   Public ReadOnly Property SelectedLastName() As String
        Get
            If Not mb_GridLoaded Then Return ""
            Dim Row As Integer = FlexGridStudentList.Row
            Dim oSl As Student = GetStudentAtRow(Row)
            If oSl IsNot Nothing Then
                Return oSl.LastName
            Else
                Return ""
            End If

        End Get

    End Property
    <System.ComponentModel.Browsable(False)> _
   Public ReadOnly Property SelectedPhone() As String
        Get
            If Not mb_GridLoaded Then Return ""
            Dim Row As Integer = FlexGridStudentList.Row
            Dim oSl As Student = GetStudentAtRow(Row)
            If oSl IsNot Nothing Then
                Return oSl.Phone
            Else
                Return ""
            End If

        End Get

    End Property
    Public Property PanelFilterVisible() As Boolean
        Get
            Return PanelFilter.Visible
        End Get
        Set(ByVal value As Boolean)
            PanelFilter.Visible = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the embedded advanced search control, whose checkboxes and fields the three Matches*
    ''' functions read directly.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Property AdvancedSearch() As AdvancedSearchControl
        Get
            Return ucAdvancedSearch1
        End Get
        Set(ByVal value As AdvancedSearchControl)
            ucAdvancedSearch1 = value
        End Set
    End Property

    Public Property LabelStudentCountVisible() As Boolean
        Get
            Return LabelStudentCount.Visible
        End Get
        Set(ByVal value As Boolean)
            LabelStudentCount.Visible = value
        End Set
    End Property


#End Region


#Region " TextBoxSearchString Class & Methods"

    ''' <summary>
    ''' Clears either prompt text on focus so typing starts from an empty box.
    ''' </summary>
    Private Sub TextBoxSearchString_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSearchString.GotFocus
        If TextBoxSearchString.Text = StringTable.GetString(242343) Or TextBoxSearchString.Text = StringTable.GetString(242406) Then TextBoxSearchString.Text = ""
    End Sub

    ''' <summary>
    ''' SuppressKeyPress keeps Enter from reaching the text box, so it only raises ItemActivated.
    ''' </summary>
    Private Sub TextBoxSearchString_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxSearchString.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                e.SuppressKeyPress = True
                RaiseEvent ItemActivated()
            Case Else
        End Select
    End Sub

    Private Sub TextBoxSearchString_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxSearchString.KeyPress
        ' Also marks the Enter character handled, covering the KeyPress stage.
        If e.KeyChar = ChrW(Keys.Enter) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Runs on every key release, including arrows and modifier keys, so the row visibility always
    ''' matches the current text.
    ''' </summary>
    Private Sub TextBoxSearchString_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxSearchString.KeyUp
        ApplySearchFilter()
    End Sub
    ''' <summary>
    ''' Filters the existing rows by hiding them, without touching the Student collection. The text
    ''' is upper-cased, and both prompts are compared upper-cased so a prompt is never used as a
    ''' search. Example: with 10 student rows and text that 3 of them match, 7 rows are hidden, the
    ''' count becomes 3, and the first of the 3 becomes the current row.
    ''' </summary>
    Friend Sub ApplySearchFilter()
        Dim LastVisibleRow As Integer = 0
        Dim lcString As String = TextBoxSearchString.Text.ToUpper
        If lcString = UCase(StringTable.GetString(242343)) Then Exit Sub
        If lcString = UCase(StringTable.GetString(242406)) Then Exit Sub
        FlexGridStudentList.Redraw = False
        mi_CheckedListItemCount = 0
        If FlexGridStudentList.Rows Is Nothing OrElse FlexGridStudentList.Rows.Count = 0 Then Exit Sub
        For Each r As C1.Win.C1FlexGrid.Row In FlexGridStudentList.Rows
            ' Row 0 is the column heading and must stay visible.
            If r.Index <= 0 Then Continue For 'skip the heading row
            Dim b_VisibleThisRow As Boolean = False
            Dim oStudentListRow As Student = TryCast(r.UserData, Student)
            ' Rows without a Student keep whatever visibility they had.
            If oStudentListRow Is Nothing Then Continue For
            If mb_MatchAnyTerm Then

                ' In this mode a student without a parent contact is skipped, so its row keeps its
                ' previous visibility instead of being hidden.
                If oStudentListRow.ParentContact Is Nothing Then Continue For
                If oStudentListRow.ParentContact.MatchesParentName(lcString, True) Then
                    b_VisibleThisRow = True
                Else
                    b_VisibleThisRow = oStudentListRow.ParentContact.MatchesChildName(lcString, False)

                End If
            Else
                ' The student's own search match is tried first; the parent contact's child names
                ' are the fallback, and when there is no contact the row stays hidden.
                If oStudentListRow.MatchesSearch(lcString) Then
                    b_VisibleThisRow = True
                Else


                    If oStudentListRow.ParentContact IsNot Nothing Then b_VisibleThisRow = oStudentListRow.ParentContact.MatchesChildName(lcString, False)

                End If
            End If
            If b_VisibleThisRow Then
                ' Holds the first matching row despite its name; only the first match is recorded.
                If LastVisibleRow = 0 Then LastVisibleRow = r.Index
                mi_CheckedListItemCount += 1

            End If

            r.Visible = b_VisibleThisRow

        Next
        ' When nothing matches, the current row is left where it was.
        If LastVisibleRow > 0 Then FlexGridStudentList.Row = LastVisibleRow
        FlexGridStudentList.Redraw = True
        ' The count label gets an extra string-table suffix only while search text is present.
        If lcString.Length = 0 Then
            LabelStudentCount.Text = StringTable.GetString(242437) & Space(5) & mi_CheckedListItemCount
        Else
            LabelStudentCount.Text = StringTable.GetString(242437) & Space(5) & mi_CheckedListItemCount & StringTable.GetString(14556)
        End If
    End Sub




#End Region

#Region " LoadStudentList Class & Methods"

    ''' <summary>
    ''' Shadows is needed because UserControl already has a member named Load. Both IDocumentHandler
    ''' calls ignore the Student passed in and only rebuild after the first load.
    ''' </summary>
    Public Shadows Sub Load(ByVal oStudent As Student) Implements Dialogs.IDocumentHandler.Load
        If mb_ListLoaded Then RefreshStudentList()
    End Sub

    Public Sub Save(ByVal oStudent As Student) Implements Dialogs.IDocumentHandler.Save
        If mb_ListLoaded Then RefreshStudentList()
    End Sub

    ''' <summary>
    ''' Rebuilds every grid row from _studentList. Advanced-search settings decide which of the
    ''' three matcher functions run, the status filter runs for each student, and the search text is
    ''' applied again at the end.
    ''' </summary>
    Friend Sub RefreshStudentList()


        If _studentList Is Nothing Then Exit Sub
        ' Saved so a nested call made during the rebuild restores False, and only the outermost
        ' call restores the value from before the refresh.
        Dim lb_OldGridLoaded As Boolean = mb_GridLoaded    'collapse recursive calls

        mb_GridLoaded = False
        Dim lb_Cont As Boolean
        Dim lb_CheckConf As Boolean = False
        Dim lb_CheckSchedTued As Boolean = False
        Dim lb_CheckInq As Boolean = False

        If _studentList Is Nothing Then Exit Sub

        ' Each checked criterion turns on one matcher: name fields use MatchesContactFilter, class
        ' dates, the inactive option and schedule days use MatchesStudentFilter, and schedule
        ' dates or the starting day use MatchesScheduleFilter.
        If ucAdvancedSearch1 IsNot Nothing AndAlso ucAdvancedSearch1.IsActive Then
            With ucAdvancedSearch1

                If .CheckBoxChildName.Checked Or .CheckBoxParentName.Checked Then lb_CheckInq = True

                If .CheckBoxClassMinDate.Checked Then lb_CheckConf = True
                If .CheckBoxClassMaxDate.Checked Then lb_CheckConf = True

                If .CheckBoxScheduleOptions.Checked Then
                    ' Indexes 0 and 1 are date ranges tested per schedule; index 2 is tested
                    ' against the student's InactiveDate instead.
                    If .ComboBoxScheduleOptions.SelectedIndex = 0 Or .ComboBoxScheduleOptions.SelectedIndex = 1 Then 'Scheduled, Unscheduled
                        lb_CheckSchedTued = True
                    End If
                    If .ComboBoxScheduleOptions.SelectedIndex = 2 Then lb_CheckConf = True 'Inactive
                End If

                'schedule Starting Day filter
                If .CheckBoxScheduleDay.Checked AndAlso .ScheduleDay > 0 Then lb_CheckSchedTued = True

                'Father
                If .CheckBoxFatherName.Checked Then lb_CheckInq = True
                'Mother
                If .CheckBoxMotherName.Checked Then lb_CheckInq = True

                If .CheckBoxScheduleDays.Checked Then lb_CheckConf = True

            End With
        End If

        lb_Cont = False
        Try

            With FlexGridStudentList
                .Redraw = False
                ' Clears from row 1, column 1, and then cuts the row count to 1, leaving only the
                ' heading row before the refill.
                .Clear(C1.Win.C1FlexGrid.ClearFlags.All, 1, 1)
                .Rows.Count = 1
                mi_CheckedListItemCount = 0

                ' A student is added only if it passes the status filter and then each enabled
                ' matcher in turn; the first failing check drops it.
                For Each ostudent_list_Form As Student In _studentList 'insert into list
                    If ostudent_list_Form Is Nothing Then Continue For
                    Select Case mc_strBaseFilter
                        ' The key OptFilterAll maps to, which lists every status except Inactive.
                        Case StringTable.GetString(63193)
                            If ostudent_list_Form.Status = Student.EnrollmentStatus.Inactive Then Continue For
                        Case StringTable.GetString(128739)
                            If ostudent_list_Form.Status <> Student.EnrollmentStatus.Inquiry Then Continue For
                        Case StringTable.GetString(128846)
                            If ostudent_list_Form.Status <> Student.EnrollmentStatus.Confirmed Then Continue For
                        Case StringTable.GetString(128515)
                            If ostudent_list_Form.Status <> Student.EnrollmentStatus.Inactive Then Continue For
                        ' For the key OptFilterUnscheduled maps to, students with any schedule are
                        ' dropped. Both flags stay set for the rest of this loop, so the schedule
                        ' stage uses the simple no-schedule test instead of MatchesScheduleFilter.
                        Case StringTable.GetString(128632)
                            If ostudent_list_Form.Schedules IsNot Nothing AndAlso ostudent_list_Form.Schedules.Count > 0 Then Continue For
                            lb_CheckSchedTued = True
                            lb_Cont = True

                    End Select

                    If lb_CheckInq Then
                        If Not MatchesContactFilter(ostudent_list_Form) Then Continue For
                    End If

                    If lb_CheckConf Then
                        If Not MatchesStudentFilter(ostudent_list_Form) Then Continue For
                    End If

                    If lb_CheckSchedTued Then
                        If lb_Cont Then
                            'unscheduled students only: skip if they have schedules
                            If ostudent_list_Form.Schedules IsNot Nothing AndAlso ostudent_list_Form.Schedules.Count > 0 Then Continue For
                        Else
                            If Not MatchesScheduleFilter(ostudent_list_Form) Then Continue For
                        End If

                    End If


                    Dim ls_f As String = CommonHelpers.AsString(ostudent_list_Form.FirstName)
                    Dim ls_c As String = CommonHelpers.AsString(ostudent_list_Form.LastName)
                    ' The row text is first name, a string-table separator, then last name; the
                    ' Student itself goes in UserData for the selection getters and
                    ' ApplySearchFilter.
                    Dim lr_Row As C1.Win.C1FlexGrid.Row = FlexGridStudentList.AddItem(ls_f & StringTable.GetString(44851) & ls_c)
                    lr_Row.UserData = ostudent_list_Form

                    'store the student's sequence in Column 0
                    Dim lr_Grid_Cell_Range_Child_ID As C1.Win.C1FlexGrid.CellRange = FlexGridStudentList.GetCellRange(lr_Row.Index, 0)
                    ' The sequence is also kept in column 0's cell UserData; nothing in this class
                    ' reads it back.
                    lr_Grid_Cell_Range_Child_ID.UserData = CommonHelpers.AsInt(ostudent_list_Form.Sequence)
                    mi_CheckedListItemCount = mi_CheckedListItemCount + 1
                Next
                LabelStudentCount.Text = StringTable.GetString(242437) & Space(5) & mi_CheckedListItemCount
                .Redraw = True
            End With
        Catch ex As Exception
            ' On failure the rows added so far stay, redraw is turned back on so the grid is not
            ' left frozen, and the method goes on to the search pass below.
            FlexGridStudentList.Redraw = True
            LogModule.ShowError(ex, True)
        End Try

        ' Applies the current search text again so a filter the user typed survives the rebuild;
        ' this also updates the count label.
        ApplySearchFilter()

        ' Restored before SelectionChanged is raised, so listeners that read the selection see the
        ' real loaded state.
        mb_GridLoaded = lb_OldGridLoaded

        RaiseEvent SelectionChanged()

        ' Set even after a caught error, so later Load and Save calls do rebuild.
        mb_ListLoaded = True
        TextBoxSearchString.Focus()
        Dim ReadyStateSet As Boolean
        ReadyStateSet = TextBoxSearchString.Focused

    End Sub

    ''' <summary>
    ''' Each checked name criterion must pass (logical AND); a student without a parent contact
    ''' fails every time. The father and mother checks pass on empty filter text, and otherwise need
    ''' a non-empty first name that contains the filter text, ignoring case.
    ''' </summary>
    Private Function MatchesContactFilter(ByVal oStudentList As Student) As Boolean

        If oStudentList Is Nothing Then Return False
        If oStudentList.ParentContact Is Nothing Then Return False                   'Parent contact

        With oStudentList.ParentContact
            If ucAdvancedSearch1.CheckBoxChildName.Checked Then  'Child
                If Not (.MatchesChildName(ucAdvancedSearch1.TextBoxChildName.Text, False)) Then Return False
            End If

            If ucAdvancedSearch1.CheckBoxParentName.Checked Then  'Parent
                If Not (.MatchesParentName(ucAdvancedSearch1.TextBoxParentName.Text, True)) Then Return False
            End If

            If ucAdvancedSearch1.CheckBoxFatherName.Checked Then 'Father
                Dim ls_FirstNameFilter As String = ucAdvancedSearch1.TextBoxFatherName.Text
                Dim ls_FirstName As String = .FatherFirstName
                If Not ls_FirstNameFilter Is Nothing AndAlso ls_FirstNameFilter.Length > 0 Then
                    If Not ls_FirstName Is Nothing AndAlso ls_FirstName.Length > 0 Then
                        ' InStr is 1-based and returns 0 when the text is not found; e.g. filter
                        ' "ann" in "Joanne" gives 3 and passes.
                        If InStr(ls_FirstName, ls_FirstNameFilter, CompareMethod.Text) <= 0 Then Return False
                    Else
                        Return False
                    End If
                End If
            End If

            If ucAdvancedSearch1.CheckBoxMotherName.Checked Then 'Mother
                Dim ls_FirstNameFilter As String = ucAdvancedSearch1.TextBoxMotherName.Text
                Dim ls_FirstName As String = .MotherFirstName
                If Not ls_FirstNameFilter Is Nothing AndAlso ls_FirstNameFilter.Length > 0 Then
                    If Not ls_FirstName Is Nothing AndAlso ls_FirstName.Length > 0 Then
                        If InStr(ls_FirstName, ls_FirstNameFilter, CompareMethod.Text) <= 0 Then Return False
                    Else
                        Return False
                    End If
                End If
            End If
        End With

        Return True


    End Function


    ''' <summary>
    ''' Applies the student-level advanced criteria, all of which must pass. The class date limits
    ''' are decided by the Student's own MeetsClassMinDate and MeetsClassMaxDate, not by values read
    ''' here.
    ''' </summary>
    Private Function MatchesStudentFilter(ByVal oStudentList As Student) As Boolean

        If oStudentList Is Nothing Then Return False


        With oStudentList
            If ucAdvancedSearch1.CheckBoxClassMinDate.Checked Then
                If Not .MeetsClassMinDate Then Return False

            End If

            If ucAdvancedSearch1.CheckBoxClassMaxDate.Checked Then
                If Not .MeetsClassMaxDate Then Return False
            End If

            If ucAdvancedSearch1.CheckBoxScheduleOptions.Checked AndAlso ucAdvancedSearch1.ComboBoxScheduleOptions.SelectedIndex = 2 Then     'inactive schedules
                Dim ldt_BeginDate As Date = ucAdvancedSearch1.ScheduleMinDate
                Dim ldt_EndDate As Date = ucAdvancedSearch1.ScheduleMaxDate
                ' Inclusive at both ends: an InactiveDate equal to either bound passes.
                If Not (.InactiveDate >= ldt_BeginDate And .InactiveDate <= ldt_EndDate) Then Return False

            End If

            If ucAdvancedSearch1.CheckBoxScheduleDays.Checked Then
                Dim ls_FilterDayStarting_string As String = ucAdvancedSearch1.ComboBoxScheduleDays.Text
                Dim ls_ScheduleDayString As String = .ScheduleDays

                ' Empty filter text passes; otherwise the student's ScheduleDays text must contain
                ' the chosen text, ignoring case, and an empty ScheduleDays fails.
                If Not ls_FilterDayStarting_string Is Nothing AndAlso ls_FilterDayStarting_string.Length > 0 Then
                    If Not ls_ScheduleDayString Is Nothing AndAlso ls_ScheduleDayString.Length > 0 Then
                        If InStr(ls_ScheduleDayString, ls_FilterDayStarting_string, CompareMethod.Text) <= 0 Then Return False
                    Else
                        Return False
                    End If
                End If
            End If
        End With

        Return True
    End Function
    ''' <summary>
    ''' Each criterion flag starts True when its criterion is off and False when it is on. The loop
    ''' sets a flag once any schedule meets it, so the date and the day can be met by different
    ''' schedules. An empty schedule collection passes only when both criteria are off, and a
    ''' Nothing collection always fails.
    ''' </summary>
    Private Function MatchesScheduleFilter(ByVal oStudentList As Student) As Boolean
        Dim ldt_BeginDate As Date
        Dim ldt_EndDate As Date
        Dim li_SchedDayFlags As Integer
        Dim ib_Option1 As Boolean = False
        Dim ib_Option2 As Boolean = False
        Dim ib_SchedDay As Boolean = False
        Dim ib_SchedDate As Boolean = False


        If oStudentList Is Nothing Then Return False
        If oStudentList.Schedules Is Nothing Then Return False 'no Schedules

        If ucAdvancedSearch1.CheckBoxScheduleOptions.Checked Then
            'if they are set then use them else ignore
            ldt_BeginDate = ucAdvancedSearch1.ScheduleMinDate
            ldt_EndDate = ucAdvancedSearch1.ScheduleMaxDate
            If ucAdvancedSearch1.ComboBoxScheduleOptions.SelectedIndex = 0 Then 'schedule begin_date
                ib_Option1 = True
            End If
            If ucAdvancedSearch1.ComboBoxScheduleOptions.SelectedIndex = 1 Then 'schedule end_date
                ib_Option2 = True
            End If
            ' Index 2 counts as already met here, because MatchesStudentFilter checks the inactive
            ' date.
            If ucAdvancedSearch1.ComboBoxScheduleOptions.SelectedIndex = 2 Then ib_SchedDate = True 'inactive dates are checked in MatchesStudentFilter
        Else
            ib_SchedDate = True
        End If
        If ucAdvancedSearch1.CheckBoxScheduleDay.Checked AndAlso ucAdvancedSearch1.ScheduleDay > 0 Then
            li_SchedDayFlags = ucAdvancedSearch1.ScheduleDay 'schedule begin Day
        Else
            ib_SchedDay = True
        End If

        For Each Schedule As BookCopy In oStudentList.Schedules
            If Not ib_SchedDate Then
                If ib_Option1 Then  'schedule begin_date
                    ' Inclusive range on the schedule's begin date; index 1 applies the same test
                    ' to the end date.
                    If Schedule.BeginDate(Nothing) >= ldt_BeginDate And Schedule.BeginDate(Nothing) <= ldt_EndDate Then
                        ib_SchedDate = True
                    End If
                ElseIf ib_Option2 Then 'schedule end_date
                    If Schedule.EndDate(Nothing) >= ldt_BeginDate And Schedule.EndDate(Nothing) <= ldt_EndDate Then
                        ib_SchedDate = True
                    End If
                End If
            End If

            If Not ib_SchedDay Then 'schedule begin Day
                ' Exact equality with the selected ScheduleDay value; no bitwise test is done.
                If Schedule.ScheduleDay = li_SchedDayFlags Then ib_SchedDay = True
            End If
        Next

        Return ib_SchedDate And ib_SchedDay
    End Function

    ''' <summary>
    ''' Rows are compared by reference with UserData, and only the first matching row changes. The
    ''' count label and VisibleStudentCount are not updated.
    ''' </summary>
    Public Sub SetStudentRowVisibility(ByVal oStudent As Student, ByVal b_Visible As Boolean)
        For Each r As C1.Win.C1FlexGrid.Row In FlexGridStudentList.Rows
            If r.UserData Is oStudent Then
                r.Visible = b_Visible
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Makes the heading row and all data rows visible again without updating the count; the next
    ''' key release in the search box hides rows again.
    ''' </summary>
    Public Sub ShowAllRows()
        For Each r As C1.Win.C1FlexGrid.Row In FlexGridStudentList.Rows
            r.Visible = True
        Next
    End Sub


#End Region


#Region " optMakeFilter Class & Methods"

    ''' <summary>
    ''' Forward order is All, Inactive, Unscheduled, Inquiry, Confirmed, then back to All; checking
    ''' the button triggers the rebuild through OptFilter_CheckedChanged. If nothing has been
    ''' recorded yet, nothing happens.
    ''' </summary>
    Public Sub SelectNextFilter()
        Select Case True
            Case mc_LastSelectedRadioButton Is OptFilterAll
                OptFilterInactive.Checked = True
            Case mc_LastSelectedRadioButton Is OptFilterConfirmed
                OptFilterAll.Checked = True
            Case mc_LastSelectedRadioButton Is OptFilterInquiry
                OptFilterConfirmed.Checked = True
            Case mc_LastSelectedRadioButton Is OptFilterUnscheduled
                OptFilterInquiry.Checked = True
            Case mc_LastSelectedRadioButton Is OptFilterInactive
                OptFilterUnscheduled.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Runs the same cycle as SelectNextFilter in the opposite direction.
    ''' </summary>
    Public Sub SelectPreviousFilter()
        Select Case True
            Case mc_LastSelectedRadioButton Is OptFilterAll
                OptFilterConfirmed.Checked = True
            Case mc_LastSelectedRadioButton Is OptFilterConfirmed
                OptFilterInquiry.Checked = True
            Case mc_LastSelectedRadioButton Is OptFilterInquiry
                OptFilterUnscheduled.Checked = True
            Case mc_LastSelectedRadioButton Is OptFilterUnscheduled
                OptFilterInactive.Checked = True
            Case mc_LastSelectedRadioButton Is OptFilterInactive
                OptFilterAll.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' A radio switch raises this twice, once for the button being unchecked (set to regular font)
    ''' and once for the one being checked. Only the checked button records itself, copies its Tag
    ''' into StudentFilter and rebuilds the list.
    ''' </summary>
    Private Sub OptFilter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptFilterAll.CheckedChanged, OptFilterInactive.CheckedChanged, OptFilterConfirmed.CheckedChanged, OptFilterInquiry.CheckedChanged, OptFilterUnscheduled.CheckedChanged
        If Not (TypeOf (sender) Is RadioButton) Then Exit Sub

        Dim lcOptFilter As RadioButton = DirectCast(sender, RadioButton)

        If lcOptFilter.Checked Then
            lcOptFilter.Font = New Font(lcOptFilter.Font, System.Drawing.FontStyle.Bold)
            mc_LastSelectedRadioButton = lcOptFilter
            ' The Tag should equal the key that the StudentFilter setter maps back to this same
            ' button; then the setter's Checked assignment changes nothing and no second event
            ' fires.
            StudentFilter = CStr(lcOptFilter.Tag)

            RefreshStudentList()
        Else
            lcOptFilter.Font = New Font(lcOptFilter.Font, System.Drawing.FontStyle.Regular)
        End If
    End Sub

    Private Sub StudentListControl_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.EnabledChanged
        If Me.Enabled Then
            ' Back colors come from color names stored in the string table.
            FlexGridStudentList.BackColor = Color.FromName(StringTable.GetString(242468))
        Else
            FlexGridStudentList.BackColor = Color.FromName(StringTable.GetString(242481))
        End If
    End Sub

#End Region


    Private Sub StudentListControl_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        ' Pairs with the RegisterForm call in the Load handler.
        PageRegistry.UnregisterForm(Me)
    End Sub

    Private Sub StudentListControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Kept False while setup runs so grid events raised during it are not passed on; from the
        ' end of this handler on, selection getters and forwarded events are live.
        mb_GridLoaded = False
        PageRegistry.RegisterForm(Me)
        mc_LastSelectedRadioButton = OptFilterAll
        TextBoxSearchString.SelectAll()
        mb_GridLoaded = True

    End Sub

End Class
