' Handles cell-level work on the attendance grid: confirming and deleting the current date's
' records, custom-painting cells from a per-cell flag matrix, opening a modeless move editor for a
' cell and clearing its edit mark afterwards, and showing a selected schedule item in the detail
' presenters. CellStates holds one flag value per grid cell. ShowCellEditor sets a flag and
' remembers the cell, CompleteCellEdit clears that flag, and OnOwnerDrawCell reads the flags on
' each paint. ShowCellEditor must run before PrepareCellEditor or CompleteCellEdit, since both use
' the editor and pending cell it stores.
Imports System.Drawing.Drawing2D


Partial Public Class AttendanceForm2
    Inherits System.Windows.Forms.Form
    Implements Dialogs.IDocumentHandler, ChangeBroadcaster.ISubscriber, Dialogs.IPromptHandler

    ''' <summary>
    ''' Asks the user to confirm deleting all data. The success message with the date as dd/MM/yyyy
    ''' appears only when the delete went through, and No shows a warning naming that date. A failed
    ''' delete reports its own error inside TryRefreshGrid.
    ''' </summary>
    Private Sub ConfirmReset()

        If MsgBox("Hapus Semua Data ?", MsgBoxStyle.YesNo) = _
          MsgBoxResult.Yes Then
            If TryLoadDocument() Then
                MsgBox("Record " & CurrentDate.ToString("dd/MM/yyyy") & " berhasil dihapus !", MsgBoxStyle.OkOnly)
                RefreshView()
            End If
        Else
            MsgBox( _
                             "Edit Data Dibatalkan. Record " & CurrentDate.ToString("dd/MM/yyyy") _
                               & " Tidak berhasil dihapus !", _
                              MsgBoxStyle.Exclamation, _
                              "Halo, Ada Dimana?")
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the view only when TryRefreshGrid reports success, and passes that result back
    ''' unchanged.
    ''' </summary>
    Private Function TryLoadDocument() As Boolean
        If TryRefreshGrid(False) Then
            RefreshView()
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns False without deleting when no attendance is loaded, and when it is locked it also
    ''' disables EditMenuItem2. Otherwise it deletes the entries through the application database
    ''' connection and clears the grid; an exception from either step shows an error box and returns
    ''' False.
    ''' </summary>
    Private Function TryRefreshGrid(Optional ByVal force As Boolean = False) As Boolean
        If Attendance Is Nothing Then Return False
        If Attendance.IsLocked Then
            EditMenuItem2.Enabled = False
            Return False
        End If
        Try
            Calendar.DeleteEntries(Attendance, _
                AppContext.AppDatabase.Connection)
            FlexGridView.Clear(0)
        Catch ex As Exception
            Dim failResult As MsgBoxResult = MsgBox("Gagal menghapus data!", _
                                              MsgBoxStyle.Critical)
            Return False
        End Try
        Return True
    End Function


    ''' <summary>
    ''' Indexed (row, column) to match the grid. Bits of value 1, 8 and 32 add extra painting in
    ''' OnOwnerDrawCell, and ShowCellEditor ORs in the Editing flag.
    ''' </summary>
    Private CellStates _
        (,) As AttendanceStatus.AttendanceFlag


    ''' <summary>
    ''' ReDim without Preserve makes a new zeroed matrix sized to the grid's current rows and
    ''' columns, so all earlier flags are lost; it must be rerun when the grid changes size.
    ''' </summary>
    Private Sub InitializeCellFlags()
        ReDim CellStates( _
           Grid.Rows.Count - 1, _
          Grid.Cols.Count - 1)

        With Grid
            For j As Integer = 0 To .Rows.Count - 1
                For i As Integer = 0 To .Cols.Count - 1

                    CellStates(j, 0) = 0
                Next

            Next
        End With

    End Sub


    ''' <summary>
    ''' Text starting with the RTF header is rendered through _lessonList over the cell background.
    ''' Any other cell gets a normal background plus whatever its CellStates bits add, with each bit
    ''' tested on its own in the order 1, 8, 32, so one cell can get several extras.
    ''' </summary>
    Private Sub OnOwnerDrawCell( _
 ByVal sender As Object, _
  ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) _
  Handles FlexGridView.OwnerDrawCell
        Try
            Dim cellText _
                 = FlexGridView.GetDataDisplay( _
                e.Row, e.Col)
            If cellText.StartsWith("{\rtf1") Then
                e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Background)

                ' _lessonList is shared by all RTF cells, so its text and colours are reset from
                ' this cell's style before each render.
                _lessonList.Rtf = cellText
                _lessonList.ForeColor = _
                    e.Style.ForeColor
                _lessonList.BackColor = _
                    e.Style.BackColor
                _lessonList.Render( _
                    e.Graphics, e.Bounds)
                e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Border)
                e.Handled = True
            Else

                e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Background)
                If (CellStates(e.Row, e.Col) And 1) = 1 Then
                    e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.All)
                    ' Right-aligns the icon one pixel inside the edge, offset by the width of
                    ' CellIcons image 5. Example: X 100, width 80 and an icon 16 wide gives X 163.
                    e.Graphics.DrawImage(AppContext.StatusIcons.Images(0), e.Bounds.X + e.Bounds.Width - AppContext.CellIcons.Images(5).Width - 1, e.Bounds.Y)
                    e.Handled = True
                End If
                If (CellStates(e.Row, e.Col) And 8) = 8 Then
                    e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Background)
                    ' Gradient runs from the cell's back colour to white at 45 degrees; the brush
                    ' is created and disposed per cell, so _gradientBrush holds nothing usable
                    ' between paints.
                    _gradientBrush = New LinearGradientBrush(e.Bounds, _
                     e.Style.BackColor, Color.White, 45.0F)
                    e.Graphics.FillRectangle(_gradientBrush, e.Bounds)
                    _gradientBrush.Dispose()

                End If

                If (CellStates(e.Row, e.Col) And 32) = 32 Then
                    ' The box is inset 2 pixels and is 6 pixels narrower and shorter, so a 60×20
                    ' cell gets a 54×14 box at offset (2,2).
                    e.Graphics.FillRectangle(System.Drawing.Brushes.White, e.Bounds.X + 2, e.Bounds.Y + 2, e.Bounds.Width - 6, e.Bounds.Height - 6)
                    e.Graphics.DrawRectangle(System.Drawing.Pens.Brown, e.Bounds.X + 2, e.Bounds.Y + 2, e.Bounds.Width - 6, e.Bounds.Height - 6)
                    e.Graphics.DrawImage(AppContext.CellIcons.Images(4), e.Bounds.X + 1, e.Bounds.Y)

                End If
                ' Content and border go last so text and lines sit above any gradient or box drawn
                ' for the flags.
                e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Border Or _
                C1.Win.C1FlexGrid.DrawCellFlags.Content)
                e.Handled = True
            End If

        Catch ex As Exception

        End Try
    End Sub


    Dim _gradientBrush As System.Drawing. _
                       Drawing2D.LinearGradientBrush

    ''' <summary>
    ''' The row moves up to the top of its merged range, so a merged cell is keyed by its first row;
    ''' the column stays as selected.
    ''' </summary>
    Private Sub ShowCellEditor()

        Dim row As Integer = Grid.Row
        Dim col As Integer = Grid.Col
        Dim mergedRange = _
            Grid.GetMergedRange(row, Grid.Col)
        row = mergedRange.r1


        ' Row 0, column 0 and positions outside the grid are rejected. Of the entries found, only
        ' ResultRecord and GroupItem get past the checks below.
        If row <= 0 Or col <= 0 _
            Or row >= Grid.Rows.Count _
            Or col >= Grid.Cols.Count Then
            Exit Sub
        End If
        Dim entry = GetEntryAt( _
             row, col)
        If entry Is Nothing Then Exit Sub
        If Not TypeOf entry Is ResultRecord AndAlso Not TypeOf entry Is GroupItem Then Exit Sub
        Dim editor As New LessonMoveForm
        _cellEditor = editor
        With editor
            .SelectedDate = CurrentDate
            .Entry = entry
            .Attendance = Attendance
        End With
        ' The editor is shown modeless with this form as owner, so this method returns before the
        ' edit ends; the remembered cell lets CompleteCellEdit clear the mark later.
        CellStates( _
             row, _
            col) = CellStates(row, col) Or _
                 AttendanceStatus.AttendanceFlag.Editing

        _pendingRow = row
        _pendingColumn = col
        _hasPendingEdit = True
        editor.Show(Me)


    End Sub



    ''' <summary>
    ''' With True it clears the bit of value 2 in the remembered cell, since 253 is 11111101 in
    ''' binary and keeps every other bit. It also drops the selection, the editor reference and the
    ''' pending flag. False changes nothing.
    ''' </summary>
    Friend Sub CompleteCellEdit( _
               ByVal completed As Boolean)


        If completed Then
            Dim mask As Byte = 253
            CellStates(_pendingRow, _pendingColumn) = _
            CellStates(_pendingRow, _pendingColumn) And mask


            SelectedItem = Nothing
            _cellEditor = Nothing
            _hasPendingEdit = False
        Else

        End If
    End Sub



    ''' <summary>
    ''' Needs _cellEditor set by ShowCellEditor, or the With block has nothing to work on. For an
    ''' empty cell the time slot key is the row plus 27, so row 1 gives 28, and CByte throws for
    ''' rows above 228. A cell with data gets only TargetDate.
    ''' </summary>
    Private Sub PrepareCellEditor()

        Dim row As Integer = Grid.Row
        Dim col As Integer = Grid.Col
        Dim range As C1.Win.C1FlexGrid.CellRange = _
            Grid.GetCellRange( _
             row, _
              col)

        If row <= 0 Or col <= 0 Then Exit Sub
        With _cellEditor
            .TargetDate = CurrentDate


            If range.Data Is Nothing Then
                .TargetDate = CurrentDate
                .TimeSlot = ConflictCheck.GetTimeSlot( _
                    CByte(row + 27))
                .SessionCategory = CurrentSession
            Else

            End If

            .ShowInitialValues()
        End With

    End Sub

    ''' <summary>
    ''' Blanks the three presenters that BindPresenter fills.
    ''' </summary>
    Private Sub RefreshPresenters()

        DetailView.ClearDisplay()
        Notifier.ClearFields()
        DetailPanel.ClearDisplay()
    End Sub


    ''' <summary>
    ''' Fills the presenter that matches the item's type. An item of any other type leaves found
    ''' False, which hides _detailControl.
    ''' </summary>
    Private Sub BindPresenter( _
           ByVal item As ScheduleItem)

        ' The TypeOf tests run in order and the first match wins; every matching branch also
        ' reloads DetailPanel's teacher.
        Dim found As Boolean = False

        If TypeOf item Is GroupItem Then

            Dim groupEntry As GroupItem = _
              TryCast(item, GroupItem)
            If Not groupEntry Is Nothing Then

                found = True
                Notifier.CurrentItem = groupEntry

                DetailPanel._currentTeacher = groupEntry.Teacher
                DetailPanel.LoadTeacher()
            End If

        ElseIf TypeOf item Is AttendanceRecord Then

            Dim record As AttendanceRecord = _
             TryCast(item, AttendanceRecord)
            If Not record Is Nothing Then

                found = True
                DetailView.Appointment = record
                DetailView.ShowAppointment()

                DetailPanel._currentTeacher = record.Instructor
                DetailPanel.LoadTeacher()
            End If
        ElseIf TypeOf item Is ResultRecord Then

            Dim resultEntry As ResultRecord = _
            DirectCast(item, ResultRecord)

            DetailView.SelectedItem = resultEntry
            DetailView.ShowSelectedItem()

            found = True
            ' For a substitute lesson the panel shows the substitute teacher instead of the
            ' scheduled one.
            If resultEntry.IsSubstitute Then
                DetailPanel._currentTeacher = resultEntry.SubstituteTeacher
                DetailPanel.LoadTeacher()
            Else
                DetailPanel._currentTeacher = resultEntry.Teacher
                DetailPanel.LoadTeacher()

            End If


        ElseIf TypeOf item Is ContainerItem Then


            Dim container As ContainerItem = _
               DirectCast(item, ContainerItem)

            If Not container Is Nothing Then
                found = True


                Notifier.CurrentItem = container
                DetailPanel._currentTeacher = container.Teacher
                DetailPanel.LoadTeacher()

            End If
        ElseIf TypeOf item Is Assignment2 Then
            Dim assignment As Assignment2 = _
       DirectCast(item, Assignment2)

            If Not assignment Is Nothing Then
                found = True
                DetailView.SelectedItem = assignment
                DetailView.ShowSelectedItem()

                DetailPanel._currentTeacher = assignment.Teacher
                DetailPanel.LoadTeacher()
            End If
        End If
        _detailControl.Visible = found
    End Sub


End Class
