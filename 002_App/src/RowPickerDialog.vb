' Shows the cached lessons that match the current codes in a tree grid, grouped under seven day
' rows, and lets the user pick one by double-clicking. On load the dialog sets help strings from
' control tags, takes the shared lesson set from the data cache, and rebuilds the grid.
' BuildGroupRows lays down hidden day rows, then FillGrid inserts each lesson under its day, using
' FindInsertIndex to keep rows ordered by period. The picked lesson is left in _selectedItem with
' DialogResult OK.
Imports C1.Win.C1FlexGrid

Public Class RowPickerDialog
    ''' <summary>
    ''' Day rows indexed by DayIndex 0 to 6; FindInsertIndex reads their current Index to find where
    ''' each day's block ends.
    ''' </summary>
    Dim _groupRows() As Row = New Row(6) {}
    Dim _isLoaded As Boolean = False
    Dim _lessons As DetailRecordSet
    Friend _selectedItem As Assignment2 = Nothing

    Private Sub PageGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageGrid.DoubleClick
        Dim rowIndex As Integer = PageGrid.Row
        Dim lesson As Assignment2

        ' Row 0 is the header. Day rows carry a Byte in UserData, so TryCast yields Nothing and
        ' double-clicking them does nothing.
        If rowIndex > 0 Then
            lesson = TryCast(PageGrid.Rows(rowIndex).UserData, Assignment2)
            If lesson IsNot Nothing Then
                _selectedItem = lesson
                Me.DialogResult = DialogResult.OK
                Close()
            End If
        End If
    End Sub

    Sub FillGrid()
        With PageGrid
            .Redraw = False
            .AllowMerging = AllowMergingEnum.Free
            ' Keeps only the fixed header row, so the day rows built next sit at indices 1 to 7.
            .Rows.Count = 1
            BuildGroupRows()
            Dim selectedLessons As DetailRecordSet
            selectedLessons = _lessons.SelectFor(AppContext.Codes)

            If selectedLessons Is Nothing OrElse selectedLessons.Count <= 0 Then
                .Redraw = True
            Else

                ' Sorting by start time first means lessons with the same period land in
                ' start-time order, since FindInsertIndex places a new row after every row whose
                ' period is not greater.
                selectedLessons.SortByTimeLessonStarts()

                For Each lesson As Assignment2 In selectedLessons

                    Dim lessonType As Byte = lesson.DayIndex

                    If lessonType > 6 Then Return

                    _groupRows(lessonType).Visible = True

                    Dim nextSiblingRowIndex As Integer = FindInsertIndex(lessonType, lesson.Period)

                    If nextSiblingRowIndex < 1 Then Continue For

                    ' Inserting one past the returned index puts the lesson directly below that
                    ' row. Each insert shifts later day rows down, which FindInsertIndex picks up
                    ' through Row.Index.
                    Dim currentRow As Row = .Rows.Insert(nextSiblingRowIndex + 1)
                    currentRow.UserData = lesson
                    Dim timeString As String = lesson.StartTime.ToShortTimeString

                    currentRow.Item("Time") = lesson.StartTime.ToShortTimeString

                    Dim cr As CellRange = .GetCellRange(currentRow.Index, .Cols("Time").Index)
                    ' FindInsertIndex compares this stored period when placing later lessons.
                    cr.UserData = lesson.Period

                    currentRow("Description") = lesson.Description
                    currentRow.StyleNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8)
                    cr = .GetCellRange(currentRow.Index, PageGrid.Cols("Description").Index)
                    cr.StyleNew.BackColor = Color.LightSkyBlue
                    cr.Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Bold)

                    currentRow("Subject") = lesson.Subject
                    If lesson.Enrollments IsNot Nothing Then
                        currentRow("SpotsAvailable") = lesson.Enrollments.Count
                    End If

                Next


                .Redraw = True
            End If

        End With

    End Sub

    ''' <summary>
    ''' Returns the row after which a lesson of the given period belongs within its day. The block
    ''' ends just above the next day row, or at the last grid row for day 6. Example: day row 3,
    ''' lessons at 4 (period 2) and 5 (period 5), next day row 6; for period 3 row 5 is the first
    ''' with 5 &gt; 3, so 4 is returned and the new row goes to 5. An empty block returns the day
    ''' row itself.
    ''' </summary>
    Private Function FindInsertIndex(ByVal groupIndex As Byte, ByVal period As Byte) As Integer


        If groupIndex > 6 Then Return 0

        Dim nextSiblingRowIndex As Integer
        Try
            If groupIndex = 6 Then
                nextSiblingRowIndex = PageGrid.Rows.Count - 1
            Else
                nextSiblingRowIndex = _groupRows(groupIndex + 1).Index - 1

            End If

            If _groupRows(groupIndex).Index = nextSiblingRowIndex Then Return nextSiblingRowIndex

            ' The scan starts at the day row, whose Time cell has no period; CByte turns Nothing
            ' into 0, so it never stops the scan.
            For siblingRow As Integer = _groupRows(groupIndex).Index To nextSiblingRowIndex

                Dim cr As CellRange = PageGrid.GetCellRange(siblingRow, PageGrid.Cols("Time").Index)
                If CByte(cr.UserData) > period Then
                    Return siblingRow - 1
                Else
                    Continue For
                End If
            Next

            Return nextSiblingRowIndex

        Catch ex As Exception
            Return nextSiblingRowIndex
        End Try

    End Function

    Private Sub BuildGroupRows()
        With PageGrid
            Dim numberOfRows As Integer = .Rows.Count - 1
            .Tree.Column = 0
            .Tree.Style = TreeStyleFlags.Simple Or TreeStyleFlags.Leaf
            .Tree.LineColor = Color.DarkBlue

            ' Added in order, so day i is row i+1. Each stays hidden until FillGrid finds a lesson
            ' for that day.
            For i As Byte = 0 To 6
                _groupRows(i) = .Rows.Add
                _groupRows(i).AllowMerging = True
                _groupRows(i).Item(1) = AppContext.DayNames(i)
                _groupRows(i).Item(2) = AppContext.DayNames(i)
                _groupRows(i).Item(3) = AppContext.DayNames(i)
                _groupRows(i).Item(4) = AppContext.DayNames(i)

                _groupRows(i).StyleNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 11, FontStyle.Bold)
                _groupRows(i).Style.BackColor = Color.Aquamarine
                ' This Byte is what makes the double-click handler ignore day rows.
                _groupRows(i).UserData = i
                _groupRows(i).Height = 20
                _groupRows(i).Visible = False
                _groupRows(i).IsNode = True
                _groupRows(i).Visible = False
                _groupRows(i).Node.Level = 0

            Next
        End With
    End Sub

    Private Sub SetHelpStrings(ByVal parentControl As Control)


        If parentControl Is Nothing Then Return

        ' Recurses through the whole control tree, turning each string Tag into a help string.
        If parentControl.Tag IsNot Nothing AndAlso TypeOf parentControl.Tag Is String Then
            ContextHelp.SetHelpString(parentControl, CStr(parentControl.Tag))
        End If

        For Each childControl As Control In parentControl.Controls
            Me.SetHelpStrings(childControl)
        Next
    End Sub

    Private Sub LoadData()
        ' Puts an empty set in the cache when none exists, so FillGrid always has a set to query.
        If AppContext.AppDatabase.DataCache.Lessons Is Nothing Then AppContext.AppDatabase.DataCache.Lessons = New DetailRecordSet
        _lessons = AppContext.AppDatabase.DataCache.Lessons

    End Sub

    Private Sub SetupControls()

    End Sub

    Private Sub RowPickerDialog_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Runs on every close, including right after a double-click pick.
        WindowPersistence.SaveWindowState(Me)
    End Sub

    Private Sub RowPickerDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetHelpStrings(Me)
        Me._isLoaded = False
        LoadData()
        SetupControls()
        FillGrid()
        Me._isLoaded = True

    End Sub

End Class
