' Handles editing and derived display state for seven day grids on the main form, indexed 0 to 6.
' Editing a cell either opens a dialog for a new group assignment or passes the existing entry to
' EditBooking. Change notifier events rebuild or clear a per-cell flag array across every grid,
' then repaint only the active grid. The count methods filter _entries by the current teacher and
' write totals to labels. The lookup helpers treat row 0 and column 0 as headers and return an
' AttendanceMark only when a cell's data holds one.
Imports C1.Win.C1FlexGrid

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form
    Implements Dialogs.IDocumentHandler, Dialogs.IPromptHandler

#Region " FLEXGRID EVENTS "

    ''' <summary>
    ''' Returns without action when there is no current payload or display settings. The target cell
    ''' must lie inside the data area, past the header row and column. Because `And` does not
    ''' short-circuit, all four bounds checks run, so _grids(gridIndex) must exist.
    ''' </summary>
    Private Sub EditCell(ByVal row As Integer, ByVal col As Integer, ByVal gridIndex As Byte)

        If CurrentPayload Is Nothing Then
            Exit Sub
        End If


        If _displaySettings Is Nothing Then
            Exit Sub
        End If

        If row > 0 And col > 0 And row < _grids(gridIndex).Rows.Count And col < _grids(gridIndex).Cols.Count Then

            Dim entry As AttendanceMark = GetEntryInGrid(gridIndex, row, col)

            Using editForm As New GroupClassEditForm()

            ' An empty cell starts a new assignment filled from the current payload. DayIndex and
            ' both dates use _activeGridIndex rather than gridIndex.
            If entry Is Nothing Then
                Dim assignment As New Assignment2
                With assignment
                    .CodeId = AppContext.Codes.Id
                    .Category = _displaySettings
                    .Teacher = CurrentPayload
                    .DayIndex = _activeGridIndex
                    .IsCancelled(Nothing) = False
                    .Room(Nothing) = CurrentPayload.Venue
                    .Subject(Nothing) = CurrentPayload.Category

                    ' Inside the term, the start date is taken from today; outside it, from the
                    ' term start. In both cases the end date comes from the term end, with a
                    ' different third argument.
                    If Today >= AppContext.Codes.TermStart And Today <= AppContext.Codes.TermEnd Then
                        .StartDate(Nothing) = CommonHelpers.NextDayOfWeek(_activeGridIndex, Today, False, False)
                        .EndDate(Nothing) = CommonHelpers.NextDayOfWeek(_activeGridIndex, AppContext.Codes.TermEnd, True, False)
                    Else
                        .StartDate(Nothing) = CommonHelpers.NextDayOfWeek(_activeGridIndex, AppContext.Codes.TermStart, False, False)
                        .EndDate(Nothing) = CommonHelpers.NextDayOfWeek(_activeGridIndex, AppContext.Codes.TermEnd, True, False)
                    End If

                    ' The start slot is offset from the grid row, so row 3 gives slot 30. Slot
                    ' count and capacity are fixed defaults.
                    .StartSlot = row + 27
                    .SlotCount = 5

                    .Shift = New ShiftSetting
                    .Level = CurrentPayload.Level
                    .Capacity = 30
                    .Title = StringTable.GetString(205210)
                End With

                ' The dialog gets the unsaved model and two callbacks it can call while open. The
                ' dialog result is not read, and the Using block disposes the form on both
                ' branches.
                With editForm
                    ._hasPendingChanges = True
                    ._groupModel = assignment
                    .SetLessonCallbacks(AddressOf FindConflict, AddressOf TryApplyChange)

                    Dim result As DialogResult = editForm.ShowDialog
                End With

            Else
                ' For an existing entry, the form created above is disposed without being shown.
                Call EditBooking(entry)
            End If
            End Using
        End If
    End Sub


    ''' <summary>
    ''' Flags are recomputed for all seven grids, but only the active grid is repainted. Other grids
    ''' show their new flags when next drawn.
    ''' </summary>
    Private Sub OnAssignmentsChanged(ByVal args As ChangeEventArgs) Handles _changeNotifier.Changed
        Call LoadAssignmentFlags(args)
        _grids(_activeGridIndex).Refresh()
    End Sub

    ''' <summary>
    ''' Resets the data cells of every grid. Index 0 entries in _assignmentFlags are never written
    ''' here.
    ''' </summary>
    Private Sub ClearAssignmentFlags() Handles _changeNotifier.Cleared
        For day As Byte = 0 To 6
            For col As Integer = 1 To _grids(day).Cols.Count - 1
                For row As Integer = 1 To _grids(day).Rows.Count - 1
                    _assignmentFlags(day, row, col) = False
                Next
            Next
        Next

        _grids(_activeGridIndex).Refresh()

    End Sub

    ''' <summary>
    ''' A flag is True only when a cell's UserData holds a Teacher missing from the collection the
    ''' binder returns for these args. If cells hold teachers A and B and the collection has only A,
    ''' then only B's cells are flagged.
    ''' </summary>
    Private Sub LoadAssignmentFlags(ByVal args As ChangeEventArgs)

        Dim assignedTeachers As TeacherCollection = _gridBinder.GetTeachers(args)

        For day As Byte = 0 To 6
            With _grids(day)

                For col As Integer = 1 To .Cols.Count - 1
                    For row As Integer = 1 To .Rows.Count - 1


                        ' The teacher comes from UserData, while entries are read from the cell
                        ' Data by the lookup helpers.
                        Dim cell As CellRange = .GetCellRange(row, col)
                        Dim cellTeacher As Teacher = TryCast(cell.UserData, Teacher)

                        If Not cellTeacher Is Nothing Then

                            If assignedTeachers.Contains(cellTeacher) Then
                                _assignmentFlags(day, row, col) = False
                            Else
                                _assignmentFlags(day, row, col) = True
                            End If
                        Else
                            _assignmentFlags(day, row, col) = False
                        End If

                    Next
                Next
            End With

        Next

    End Sub

    ''' <summary>
    ''' Both panels are cleared before the detail panel is hidden, so stale content is not shown
    ''' when it becomes visible again.
    ''' </summary>
    Private Sub HideDetailPanel()
        EditorPanel.ClearDisplay()
        DetailPanel.ClearDisplay()

        DetailPanel.Visible = False

    End Sub

    Private Sub ShowEditor(ByVal selectedEntry As AttendanceMark)

        ' The parameter is typed AttendanceMark, so this test fails only for Nothing, which is
        ' ignored.
        If TypeOf selectedEntry Is AttendanceMark Then

            EditorPanel.SelectedItem = selectedEntry

            EditorPanel.ShowSelectedItem()

        End If


    End Sub

    Private Sub UpdateCounts()
        Call UpdatePrimaryCounts()
        Call UpdateSecondaryCounts()
    End Sub

    Private Sub UpdatePrimaryCounts()

        ' These queries are deferred, so each Count or enumeration scans _entries again.
        Dim primaryEntries = From entry In _entries Where entry.Kind = MarkKinds.Primary.Lesson And entry.TeacherId = CurrentTeacherId
        ' An entry is current when it started on or before today and ends strictly after today. An
        ' entry ending today is excluded.
        Dim currentEntries = (From entry In primaryEntries Where entry.EndDate > Today And entry.StartDate <= Today)
        Dim currentCount As Integer = currentEntries.Count
        Dim groupCount As Integer = 0

        Dim groupEntries = From entry In primaryEntries Where entry.IsGroup = True
        ' The group total is the count of the record set after every group entry has been added.
        Dim groups As New DetailRecordSet
        For Each groupItem As Assignment2 In groupEntries
            groups.AddItem(groupItem)
        Next
        groupCount = groups.Count

        ' Students enrolled in groups and students of current entries are combined with Distinct
        ' and Union. Groups enrolling A and B plus current entries for A and C give 3.
        Dim groupStudents = (From assignment In groups Select assignment).SelectMany(Function(assignment) CType(assignment.Enrollments, IEnumerable).Cast(Of Object)()).Select(Function(enrollment) enrollment.Student).Distinct()
        Dim currentStudents = currentEntries.Select(Function(entry) entry.Student).Distinct()
        Dim studentCount = (groupStudents.Union(currentStudents)).Count

        ' Each label shows a count followed by a localized suffix.
        PrimaryCountLabel.Text = groupCount.ToString() & StringTable.GetString(205237)
        PrimaryLimitLabel.Text = currentCount.ToString() & StringTable.GetString(205266)
        PrimaryUnionLabel.Text = studentCount.ToString() & StringTable.GetString(205299)

    End Sub

    Private Sub UpdateSecondaryCounts()
        ' Mirrors the primary counts, but bookings are counted with no date filter.
        Dim bookingEntries = (From entry In _entries Where entry.Kind = MarkKinds.Secondary.Booking And entry.TeacherId = CurrentTeacherId)
        Dim bookingCount As Integer = bookingEntries.Count
        Dim groupCount As Integer = 0

        ' As with the primary counts, secondary group entries are filtered by teacher.
        Dim groupEntries = (From entry In _entries Where entry.Kind = MarkKinds.Secondary.Lesson And entry.IsGroup = True And entry.TeacherId = CurrentTeacherId)
        Dim groups As New DetailRecordSet
        For Each groupItem As Assignment2 In groupEntries
            groups.AddItem(groupItem)
        Next
        groupCount = groups.Count

        Dim groupStudents = (From assignment In groups Select assignment).SelectMany(Function(assignment) CType(assignment.Enrollments, IEnumerable).Cast(Of Object)()).Select(Function(enrollment) enrollment.Student).Distinct()
        Dim bookingStudents = bookingEntries.Select(Function(entry) entry.Student).Distinct()
        Dim studentCount = (groupStudents.Union(bookingStudents)).Count()

        ' Uses the same suffix strings as the primary labels.
        ErrorLabel.Text = groupCount.ToString() & StringTable.GetString(205237)
        HintLabel.Text = bookingCount.ToString() & StringTable.GetString(205266)
        CaptionLabel.Text = studentCount.ToString() & StringTable.GetString(205299)

    End Sub

    Private Function GetCurrentEntry() As AttendanceMark
        ' Reads the entry under the cursor of the active grid.
        Dim entry As AttendanceMark = GetEntryInGrid(_activeGridIndex, _grids(_activeGridIndex).Row, _grids(_activeGridIndex).Col)
        Return entry
    End Function

    Private Function GetEntryFromCell(ByVal cell As CellRange) As AttendanceMark
        'Called to retrieve the entry held by the given grid cell

        If cell.Data Is Nothing = True Then
            Return Nothing
        ElseIf (TypeOf cell.Data Is AttendanceMark) = False Then
            Return Nothing
        Else
            Return cell.Data
        End If
    End Function

    Private Function GetEntryAt(ByVal row As Integer, ByVal col As Integer) As AttendanceMark
        'Called to retrieve the entry held by the given cell of the active grid

        Return GetEntryInGrid(_activeGridIndex, row, col)

    End Function

    Private Function GetEntryInGrid(ByVal gridIndex As Byte, ByVal row As Integer, ByVal col As Integer) As AttendanceMark

        ' Header or negative coordinates return Nothing without reading the grid.
        If Not (row > 0 And col > 0) Then
            Return Nothing
        End If

        Dim value As Object = _grids(gridIndex).GetData(row, col)

        If value Is Nothing Then
            Return Nothing
        ElseIf (TypeOf value Is AttendanceMark) = False Then
            Return Nothing
        Else
            Return value
        End If
    End Function

    ''' <summary>
    ''' Searches only the header row of grid 0 for a Category whose Id matches, and returns -1 when
    ''' none does.
    ''' </summary>
    Private Function FindOwnerColumn(ByVal categoryId As Integer) As Integer

        For col As Integer = 1 To _grids(0).Cols.Count - 1
            Dim cell As CellRange = _grids(0).GetCellRange(0, col)
            Dim header As Category = TryCast(cell.UserData, Category)

            If header Is Nothing Then
                Continue For
            ElseIf header.Id = categoryId Then
                Return col
            End If
        Next

        Return -1
    End Function

    Friend Sub Prompt(ByVal selectedTeacher As Teacher, ByVal isNew As Boolean, ByVal showDetails As Boolean) Implements Dialogs.IPromptHandler.Prompt

        ' Teachers that are missing or have a non-positive Id are ignored, and the warning message
        ' appears only when warnings are enabled.
        If selectedTeacher Is Nothing Then
            Exit Sub
        End If

        If selectedTeacher.Id <= 0 Then
            Exit Sub
        End If

        If AppContext.ShowWarnings = True Then
            MsgBox(StringTable.GetString(205318))
        End If

        Dim promptTeacher As Teacher = selectedTeacher

    End Sub

    ''' <summary>
    ''' Load and Save both just repaint the form.
    ''' </summary>
    Public Sub Load(ByVal item As Student) Implements Dialogs.IDocumentHandler.Load
        Refresh()
    End Sub

    Public Sub Save(ByVal item As Student) Implements Dialogs.IDocumentHandler.Save
        Refresh()
    End Sub

#End Region

End Class
