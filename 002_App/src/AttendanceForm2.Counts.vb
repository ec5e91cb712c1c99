' Handles editing, deleting and clearing entries on the attendance grid, and keeps per-category
' present and absent counters in step with them. Row 0 of Grid holds a header cell per column
' whose UserData is a Category and whose Data is a CellData carrying the two counters;
' GetCategoryColumn finds a column by scanning those headers, and UpdateCategoryCount,
' RecountGroups and SetCellCounts all rely on it. Edit actions open LessonEditForm2 modally with
' this form's Attendance schedule and CurrentDate. Deletion clears the item's grid cells before
' marking it deleted and saving through the application database connection.
Imports JasperDataLayer
Partial Public Class AttendanceForm2
    Inherits System.Windows.Forms.Form
    Implements Dialogs.IDocumentHandler, Dialogs.IPromptHandler, ChangeBroadcaster.ISubscriber

    Private Sub EditEntry(ByVal item As ScheduleItem)
        ' Only these three item types open the editor; any other item returns here without effect.
        If Not (TypeOf item Is AttendanceRecord Or TypeOf item Is ResultRecord Or TypeOf item Is GroupItem) Then Return
        Dim trnsfrstudclass As New LessonEditForm2
        trnsfrstudclass.Schedule = Me.Attendance
        trnsfrstudclass.blnTrnsfr = False
        If TypeOf item Is GroupItem Then
            trnsfrstudclass.clsgrp = CType(item, GroupItem)
        ElseIf TypeOf item Is ResultRecord Then
            ' A ResultRecord opens the editor with no person set, while a GroupItem sets clsgrp
            ' instead of clsprsn.
            trnsfrstudclass.clsprsn = Nothing
        ElseIf TypeOf item Is AttendanceRecord Then
            trnsfrstudclass.clsprsn = CType(item, AttendanceRecord)
        End If
        trnsfrstudclass.Category = item.Category
        trnsfrstudclass.Dt = Me.CurrentDate
        ' ShowDialog blocks until the editor closes, so Dispose runs only once the user has
        ' finished.
        trnsfrstudclass.ShowDialog()
        trnsfrstudclass.Dispose()
    End Sub

    Private Sub EditLesson(ByVal item As ScheduleItem)
        ' Dispatches on the runtime type to the matching overload.
        If TypeOf item Is ContainerItem Then EditLesson(CType(item, ContainerItem))
        If TypeOf item Is Assignment2 Then EditLesson(CType(item, Assignment2))
    End Sub

    Private Sub EditLesson(ByVal prprt As Assignment2)
    End Sub

    Private Sub EditLesson(ByVal prprt As ContainerItem)
        Dim trnsfrstudclass As New LessonEditForm2
        trnsfrstudclass.Schedule = Me.Attendance
        trnsfrstudclass.Lesson = prprt
        trnsfrstudclass.blnTrnsfr = False
        ' The editor gets ResolveItem and SaveItem as delegates so it can call back into this form
        ' while it is open.
        trnsfrstudclass.SetSiblingActions(New LessonEditForm2.LessonSelectHandler(AddressOf ResolveItem), New LessonEditForm2.LessonOverlapCheck(AddressOf SaveItem))
        trnsfrstudclass.IsNew = False
        trnsfrstudclass.Category = prprt.Category
        trnsfrstudclass.Dt = Me.CurrentDate
        Dim result As DialogResult = trnsfrstudclass.ShowDialog()
        trnsfrstudclass.Dispose()
    End Sub

    Private Sub CycleAttendanceMode()
        ' Runs only while _isLoaded is True.
        If _isLoaded = False Then Exit Sub
        ' Trace: 1 becomes 2, and 2 becomes 3, which is reset to 1, so the value alternates
        ' between 1 and 2.
        _displayMode += 1
        If _displayMode = 3 Then _displayMode = 1

        ' _isLoaded is cleared while the menu state changes, so any call made during the update
        ' returns at the guard above.
        _isLoaded = False
        AttendanceMenuItem.Checked = False

        Select Case _displayMode
            Case 1
                AttendanceMenuItem.Text = StringTable.GetString(77316)
            Case 2
                AttendanceMenuItem.Checked = True
                AttendanceMenuItem.Text = StringTable.GetString(77347)
            Case 3
                AttendanceMenuItem.Checked = True
                AttendanceMenuItem.Text = StringTable.GetString(77394)
        End Select

        ' The toolbar command mirrors the menu item's checked state.
        AttendanceCommand.Checked = AttendanceMenuItem.Checked

        _isLoaded = True

        SetColumnVisibility(_displayMode)
    End Sub

    Private Sub UpdateCategoryCount(ByVal category As Category, ByVal status As Byte, Optional ByVal undo As Boolean = False)
        Dim enmstts As AttendanceStatus.AttendanceStatusEnum

        ' Bytes 3 and 4 map to Absent and 1 and 2 to Present; any other byte leaves enmstts at its
        ' default enum value, which is passed on unchanged.
        Select Case status
            Case 3, 4
                enmstts = AttendanceStatus.AttendanceStatusEnum.Absent

            Case 1, 2
                enmstts = AttendanceStatus.AttendanceStatusEnum.Present
        End Select
        UpdateCategoryCount(category, enmstts, undo)
    End Sub

    Private Sub UpdateCategoryCount(ByVal category As Category, ByVal status As AttendanceStatus.AttendanceStatusEnum, Optional ByVal undo As Boolean = False)
        Dim chldClmn As Integer = GetCategoryColumn(category)
        ' GetCategoryColumn returns -1 when nothing matches, and column 0 is not a category
        ' column, so both leave the counters untouched.
        If chldClmn <= 0 Then Return
        Dim crng = Grid.GetCellRange(0, chldClmn)

        Dim g As Object = crng.Data
        If Not TypeOf g Is CellData Then
            Return
        End If
        Dim gr As CellData = CType(g, CellData)

        ' Late counts as present and Excused as absent. With undo set, the matching counter is
        ' decremented, reversing an earlier call for the same status.
        Select Case status
            Case AttendanceStatus.AttendanceStatusEnum.Present, AttendanceStatus.AttendanceStatusEnum.Late
                If undo = True Then
                    With gr
                        .PresentCount -= 1
                    End With
                Else
                    With gr
                        .PresentCount += 1
                    End With
                End If
            Case AttendanceStatus.AttendanceStatusEnum.Absent, AttendanceStatus.AttendanceStatusEnum.Excused
                If undo = True Then
                    With gr
                        .AbsentCount -= 1
                    End With
                Else
                    With gr
                        .AbsentCount += 1
                    End With
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Walks columns left to right and treats consecutive columns sharing the same Category object
    ''' as one group. When the category changes, it writes the previous group's total to that
    ''' category's first column and resets. The first write has no previous category, gets -1 and is
    ''' ignored by SetCellCounts.
    ''' </summary>
    Private Sub RecountGroups()
        Dim g As C1.Win.C1FlexGrid.C1FlexGrid = Grid
        Dim previousCategory As Category = Nothing
        Dim q As Integer = 0
        Dim t As Integer = 0
        Dim cntclncls As Integer = 0
        For Each coll As C1.Win.C1FlexGrid.Column In g.Cols
            If coll.Index > 0 Then
                Dim cr As C1.Win.C1FlexGrid.CellRange = g.GetCellRange(0, coll.Index)
                Dim hdr As Category = TryCast(cr.UserData, Category)
                If Not hdr Is Nothing Then
                    If Not hdr Is previousCategory Then
                        ' t is passed as the absent count and cntclncls, which stays 0, as the
                        ' present count.
                        SetCellCounts(GetCategoryColumn(previousCategory), t, cntclncls)
                        previousCategory = hdr
                        t = 0
                        q = 0
                    Else
                        q += 1
                    End If
                    ' q is 0 on a group's first column, so only the second and later columns of a
                    ' group are scanned.
                    If q > 0 Then
                        Dim previousEntry As Object = Nothing
                        For Each r As C1.Win.C1FlexGrid.Row In Grid.Rows
                            If r.Index > 0 Then
                                Dim rng = g.GetCellRange(r.Index, coll.Index)
                                If TypeOf rng.Data Is ScheduleItem Then
                                    Dim res = rng.Data
                                    ' Adjacent rows holding the same object count once. For
                                    ' example, an entry spanning rows 2 to 4 followed by another
                                    ' in row 5 gives 2.
                                    If res IsNot previousEntry Then
                                        previousEntry = res
                                        t += 1
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If
            End If
        Next
        ' Writes the totals for the last group, which the loop never reaches.
        SetCellCounts(GetCategoryColumn(previousCategory), t, cntclncls)
        g = Nothing
    End Sub

    Private Sub SetCellCounts(ByVal column As Integer, ByVal absentCount As Integer, ByVal presentCount As Integer)
        ' Column 0 and out-of-range columns, including -1, are ignored.
        If (column > 0) And (column < Grid.Cols.Count) Then
            Dim coll = Grid.GetCellRange(0, column)
            If TypeOf coll.Data Is CellData Then
                With CType(coll.Data, CellData)
                    .AbsentCount = absentCount
                    .PresentCount = presentCount
                End With
            End If
        End If
    End Sub

    Private Sub OnRowChanged(ByVal row As Integer)
    End Sub

    Private Sub ClearEntryCells(ByVal item As ScheduleItem)
        If item Is Nothing Then Return
        ' col and row hold the first and last grid rows of the item. For example, StartPeriod 30
        ' and EndPeriod 32 give rows 3 to 4.
        Dim col As Integer = item.StartPeriod - CByte(27)
        Dim row As Integer = item.EndPeriod - 28
        ' book is the grid column holding this item; a value of 0 or less means it was not found.
        Dim book As Integer = FindColumnForStudent(item, col)
        If book <= 0 Then Return
        For i As Integer = col To row
            CellStates(i, book) = AttendanceStatus.AttendanceFlag.None
        Next
        ' The range covers every row of the item in that single column, so one assignment clears
        ' all of its data.
        Dim cr = Grid.GetCellRange(col, book, row, book)
        cr.Data = Nothing
        ' Excluded columns get a named style back instead of the default.
        If ExcludedColumns.Contains(Grid.Cols(book)) Then
            cr.Style = Grid.Styles(StringTable.GetString(75108))
        Else
            cr.Style = Nothing
        End If
    End Sub

    Private Sub ConfirmDelete(ByVal item As ScheduleItem)
        If TypeOf item Is GroupItem Then
            Dim res = CType(item, GroupItem)

            Dim result As MsgBoxResult
            If res.IsEmpty = True Then
                result = MsgBox(StringTable.GetString(3995) & res.ToString & StringTable.GetString(4058), MsgBoxStyle.YesNo)
            Else
                ' For a non-empty item, a critical message is shown first and then the same yes/no
                ' prompt; only the second answer is kept.
                result = MsgBox(StringTable.GetString(77415), MsgBoxStyle.Critical)
                result = MsgBox(StringTable.GetString(3995) & res.ToString & StringTable.GetString(4058), MsgBoxStyle.YesNo)
            End If
            If result = MsgBoxResult.Yes Then
                ClearEntryCells(item)
                ' The group is removed from the schedule's item list before being marked deleted
                ' and saved.
                Attendance.Items.Remove(item)
                CType(res, IEditable(Of GroupItem)).MarkDeleted()
                res.Save(AppContext.AppDatabase.Connection)
            End If
        ElseIf TypeOf item Is ContainerItem Then
            Dim res = CType(item, ContainerItem)
            Dim result As MsgBoxResult
            If res.IsEmpty = True Then
                result = MsgBox(StringTable.GetString(3995) & res.ToString & StringTable.GetString(4058), MsgBoxStyle.YesNo)
            Else
                result = MsgBox(StringTable.GetString(77415), MsgBoxStyle.Critical)
                result = MsgBox(StringTable.GetString(3995) & res.ToString & StringTable.GetString(4058), MsgBoxStyle.YesNo)
            End If
            If result = MsgBoxResult.Yes Then
                ClearEntryCells(item)
                CType(res, IEditable(Of ContainerItem)).MarkDeleted()
                res.Save(AppContext.AppDatabase.Connection)
            End If
        ElseIf TypeOf item Is ResultRecord Then

        End If
    End Sub

    Private Sub ShowAddDialog()
        Dim tstfrm As New SchedulePrintForm
        ' The print form works on the same schedule object as this form.
        tstfrm._currentSchedule = Me.Attendance
        tstfrm.ShowDialog()
    End Sub

    Private Function GetEntryAt(ByVal row As Integer, ByVal column As Integer) As ScheduleItem
        ' Row 0 and column 0 are headers and never hold entries.
        If Not ((row > 0) And (column > 0)) Then Return Nothing
        Dim res = Grid.GetData(row, column)
        If res Is Nothing Then Return Nothing
        ' Cells holding other data yield Nothing instead of failing.
        Return TryCast(res, ScheduleItem)
    End Function

    Private Function HasEntriesInColumn(ByVal column As C1.Win.C1FlexGrid.Column) As Boolean
        ' Starts at row 1 to skip the header and returns at the first ScheduleItem found.
        For i As Integer = 1 To Grid.Rows.Count - 1
            If Not (TypeOf Grid.GetCellRange(i, column.Index).Data Is ScheduleItem) Then Continue For
            Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Compares by reference, and the first match wins, so a category spanning several columns
    ''' returns its leftmost one.
    ''' </summary>
    Private Function GetCategoryColumn(ByVal category As Category) As Integer
        If category Is Nothing Then Return -1
        For i As Integer = 1 To Grid.Cols.Count - 1
            Dim crng = Grid.GetCellRange(0, i)
            Dim uu As Category = TryCast(crng.UserData, Category)
            If uu Is category Then Return i
        Next
        Return -1
    End Function

    Private Function GetColumnEntry(ByVal column As Integer) As Category
        If column > Grid.Cols.Count Then Return Nothing
        Return TryCast(Grid.GetCellRange(0, column).UserData, Category)
    End Function

    ''' <summary>
    ''' Keys of 0 or less return -1 without a lookup; otherwise the found category goes through the
    ''' reference-based overload.
    ''' </summary>
    Private Function GetCategoryColumn(ByVal categoryKey As Integer) As Integer
        If categoryKey <= 0 Then
            Return -1
        Else
            Return GetCategoryColumn(Filter.FindById(categoryKey))
        End If
    End Function

    ''' <summary>
    ''' Returns True when either teacher or the schedule is missing. Otherwise it returns True only
    ''' if some item of teacher1 overlaps some item of teacher2. Passing the same teacher twice puts
    ''' each item in both collections.
    ''' </summary>
    Friend Function ValidateOverlap(ByVal teacher1 As Teacher, ByVal teacher2 As Teacher) As Boolean
        If teacher1 Is Nothing Or teacher2 Is Nothing Then Return True
        If Attendance Is Nothing Then Return True
        Dim res As Boolean
        Dim col1Lessons As New SlotCollection
        Dim col2Lessons As New SlotCollection
        Dim less As ScheduleItem
        For Each less In Attendance.Items
            If less.TeacherId = teacher1.Id Then col1Lessons.AddItem(less)
            If less.TeacherId = teacher2.Id Then col2Lessons.AddItem(less)
        Next
        res = False
        Dim result As Boolean = False
        For Each less2 As ScheduleItem In col1Lessons
            For Each less3 As ScheduleItem In col2Lessons
                ' Ranges that only touch do not overlap: 3–5 against 5–7 gives 5 > 5, which is
                ' False.
                If less2.EndPeriod > less3.StartPeriod And less2.StartPeriod < less3.EndPeriod Then
                    res = True
                End If
            Next

        Next
        Return res
    End Function

End Class
