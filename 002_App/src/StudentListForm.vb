''' <summary>
''' Lists the students from _roster.MonthList that have positive attendance minutes in a grid, one
''' row each, and lets the user edit a single date column, which is normalised to the first of the
''' month. On confirm, every data row's date is validated and paired with its Student as a
''' ColumnLayout.Enrollment in _selectedRecords; cancel sets _wasCancelled instead. The caller must
''' assign _roster before the form loads and read both fields after it closes.
''' </summary>
Public Class StudentListForm

    ''' <summary>
    ''' Must be set before the form is shown, since the Load handler throws when it is Nothing.
    ''' </summary>
    Friend _roster As AppSettings

    ''' <summary>
    ''' Cleared at the start of each confirm; if a later row fails validation, entries added for
    ''' earlier rows stay in it.
    ''' </summary>
    Friend _selectedRecords As New Collection
    Friend _wasCancelled As Boolean = False

    ''' <summary>
    ''' Set by RowColChange to the Student of the current row, whenever that row carries one.
    ''' </summary>
    Dim StudentLookupGridRow As Student = Nothing

    Private Sub LoadLookupGrid()

        With Me.StudentGrid
            ' Repainting is suspended while rows are added and turned back on after the loop.
            .Redraw = False
            ' Keeps only the header row at index 0, dropping rows from any earlier load.
            .Rows.Count = 1

            For Each Lookup As Student In _roster.MonthList
                ' Students with zero or negative MinuteTaken(True) get no row.
                If Lookup.Attendance.MinuteTaken(True) <= 0 Then Continue For

                Dim row As C1.Win.C1FlexGrid.Row
                row = .Rows.Add
                ' The Student kept here is read back with TryCast by the confirm and row-change
                ' handlers.
                row.UserData = Lookup
                row(StringTable.GetString(19195)) = Lookup
                row(StringTable.GetString(19204)) = StringTable.GetString(19229)
            Next

            ' With -1, no data row is current after loading.
            .Row = -1
            .Redraw = True
        End With
    End Sub

    Private Sub StudentListForm_SelectionPopulate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        If _roster Is Nothing Then Throw New Exception("No Student or Subject, form cannot continue.")

        Me.LoadLookupGrid()

    End Sub

    Private Sub ConfirmButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfirmButton.Click

        With Me.StudentGrid
            Dim SelectedCell As C1.Win.C1FlexGrid.CellRange
            Dim CheckCell As C1.Win.C1FlexGrid.Row
            Dim CheckLookup As Student
            Dim CheckDate As Date


            'Set up the result based on check
            _selectedRecords.Clear()

            'columns each choice
            For Each CheckCell In .Rows

                ' Index 0 is the header row.
                If CheckCell.Index <= 0 Then Continue For
                SelectedCell = .GetCellRange(CheckCell.Index, 1)

                ' A bad row is highlighted and the handler returns without closing, so the user
                ' can correct it.
                If Not TypeOf SelectedCell.Data Is Date Then
                    CheckCell.Selected = True
                    MsgBox("Date was not recognised, did not save.")
                    Exit Sub
                Else
                    CheckDate = CDate(SelectedCell.Data)

                    If CheckDate < AppContext.Codes.MinimumDate Or CheckDate > AppContext.Codes.MaximumDate Then
                        CheckCell.Selected = True
                        MsgBox("You can only add days between [1-31]. Did not save.")
                        Exit Sub
                    End If
                End If

                CheckLookup = TryCast(CheckCell.UserData, Student)

                ' Date checks run before this, so a row without a Student must still hold a valid
                ' date.
                If CheckLookup Is Nothing Then
                    Continue For
                Else

                    Dim DayAdd As New ColumnLayout.Enrollment

                    DayAdd.ClassCode = CheckLookup
                    DayAdd.MonthDay = CheckDate
                    _selectedRecords.Add(DayAdd)
                End If

            Next

        End With

        ' _wasCancelled stays False, which tells the caller to use _selectedRecords.
        Me.Close()
    End Sub

    Private Sub CancelActionButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelActionButton.Click

        _wasCancelled = True 'set the flag that the dialog was cancelled

        Me.Close()
    End Sub

    Private Sub StudentGrid_Click(ByVal sender As Object, ByVal e As EventArgs) Handles StudentGrid.Click

    End Sub

    Private Sub StudentGrid_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles StudentGrid.AfterEdit

    End Sub

    Private Sub StudentGrid_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles StudentGrid.BeforeEdit
        'lock any entry

        If Not e.Col = Me.StudentGrid.Cols(StringTable.GetString(11182)).Index Then
            ' Only the column named by StringTable entry 11182 may be edited.
            e.Cancel = True
        Else
            'is the month a date?
            With Me.StudentGrid.GetCellRange(e.Row, e.Col)

                If TypeOf .Data Is Date Then

                    'lock down the month, force to day 1 of month

                    Dim d As Date = CDate(.Data)

                    ' A day of 15 becomes day 1 of the same month and year.
                    If d.Day <> 1 Then .Data = DateSerial(d.Year, d.Month, 1)

                Else
                    'something else, so set to todays month
                    .Data = DateSerial(Today.Year, Today.Month, 1)
                End If
            End With
        End If
    End Sub

    Private Sub StudentGrid_RowColChange(ByVal sender As Object, ByVal e As EventArgs) Handles StudentGrid.RowColChange

        'find out if it should go to edit mode
        If Me.StudentGrid.Row <= 0 Then Exit Sub

        If Me.StudentGrid.Col = 1 Then
            ' Landing on column 1 starts editing at once, which raises BeforeEdit and its
            ' normalisation.
            Me.StudentGrid.StartEditing(Me.StudentGrid.Row, Me.StudentGrid.Col)
        End If

        Dim GridStudent As Student = TryCast(Me.StudentGrid.Rows(Me.StudentGrid.Row).UserData, Student)
        If GridStudent Is Nothing Then Exit Sub

        StudentLookupGridRow = GridStudent

    End Sub
End Class
