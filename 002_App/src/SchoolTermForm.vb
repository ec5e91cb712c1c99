' Shows the school terms, which are Dispatcher objects from a cached Selector, in a C1FlexGrid
' with one row per term. Each row carries the term's appointment and block counts and its first
' and last scheduled dates, and the form lets the user add, edit, delete, empty and copy
' appointments between terms. Load applies help strings and permissions, subscribes to
' ChangeBroadcaster, takes the cached term collection and AppContext.Codes, then fills the grid.
' An edit passes through ValidateEdit and ValidateGridCellValue before AfterEdit writes it to the
' database through UpdateGridCellValue. Copy mode is a two-phase state held in _Transfer and
' _IsSelectingSchoolTerm: first the user picks a source row, and the Transfer button then switches
' to picking a target row. On closing, the form picks a default term if none is set and refreshes
' the cache when appointments changed.
Imports C1.Win.C1FlexGrid
Imports JasperDataLayer


Public Class SchoolTermForm
    Implements ChangeBroadcaster.ISubscriber

    ''' <summary>
    ''' False while LoadGrid fills rows from Load or TransferFromAndTo, so RowColChange and
    ''' AfterEdit ignore the grid events raised by loading instead of toggling buttons or writing to
    ''' the database.
    ''' </summary>
    Private isLoaded As Boolean = False
    ''' <summary>
    ''' True only while copy mode is active; EnableTransferToFrom sets it and CancelTransfer clears
    ''' it, and BeforeRowColChange, RowColChange and the Transfer button all branch on it.
    ''' </summary>
    Private _Transfer As Boolean
    ''' <summary>
    ''' Within copy mode, True while the user is choosing the source row and False once the Transfer
    ''' button has moved on to choosing the destination row.
    ''' </summary>
    Private _IsSelectingSchoolTerm As Boolean

    ''' <summary>
    ''' Source row of a copy, marked "Copy" in column 0; BeforeRowColChange refuses to let the
    ''' cursor land on it again during the destination phase.
    ''' </summary>
    Private _CurrentRow As C1.Win.C1FlexGrid.Row
    ''' <summary>
    ''' Destination row of a copy, marked "Paste" in column 0; TransferFromAndTo needs both rows to
    ''' be set.
    ''' </summary>
    Private _TargetRow As C1.Win.C1FlexGrid.Row
    ''' <summary>
    ''' Holds the last MaxDate result computed by AddNewSchoolTerm.
    ''' </summary>
    Private _CurrentDate As Nullable(Of Date) = Nothing
    Private Const MaxColumns As Integer = 25

#Region "vars"
    ''' <summary>
    ''' The term held in AppContext.Codes when the form loaded; LoadGrid finds its row by Id and
    ''' marks it with the first image in ImageList1.
    ''' </summary>
    Private CurrentSchoolTerm As Dispatcher = Nothing
    ''' <summary>
    ''' Set by LoadGrid to the collection entry whose Id matches CurrentSchoolTerm.
    ''' </summary>
    Private SchoolTerm As Dispatcher = Nothing
    ''' <summary>
    ''' Term collection taken from AppContext.AppDatabase.DataCache.SchoolTerms by
    ''' InitSchoolTermObort; LoadGrid, MaxDate and HasOverlap all read it, and add and delete change
    ''' it.
    ''' </summary>
    Private SchoolTerms As Selector
    ''' <summary>
    ''' Set after a copy or an empty; FormClosing then calls DataCache.SeparateSchoolTerms.
    ''' </summary>
    Private _Appointments As Boolean = False
#End Region

#Region "Protected and Private Sub and Functions "
    ''' <summary>
    ''' Rebuilds the data rows from SchoolTerms. Setting Rows.Count to 2 drops every data row and
    ''' keeps the two header rows, so this can be rerun after a copy, empty or delete.
    ''' </summary>
    Private Sub LoadGrid()

        With C1FlexGridSchoolTerms
            .Redraw = False
            .Rows.Count = 2
            .Rows(0).AllowMerging = True
            Dim col As Integer = 5
            .Rows(1).Item(col) = "Start Date"
            .Rows(1).Item(col + 1) = "End Date"
            .Rows(1).Item(col + 2) = "Start Date"
            .Rows(1).Item(col + 3) = "End Date"


            Dim rowNumber As Integer = 1
            Dim SelectedRow As Integer = -1
            ' Newest start date comes first; Nothing entries in the collection are skipped without
            ' adding a row.
            For Each term As Dispatcher In SchoolTerms.OrderByDescending(Function(o) o.DateLastEffective)
                If term Is Nothing Then Continue For
                Dim CurrentRow As C1.Win.C1FlexGrid.Row = AddTermRow(term, False)
                ' Matches by Id rather than by reference, so the current term is still found when
                ' AppContext.Codes and the collection entry are different objects.
                If CurrentSchoolTerm IsNot Nothing AndAlso term.Id = CurrentSchoolTerm.Id Then
                    SchoolTerm = term
                    SelectedRow = CurrentRow.Index
                    Dim CellRange As C1.Win.C1FlexGrid.CellRange
                    CellRange = .GetCellRange(CurrentRow.Index, 0)
                    CellRange.Image = Me.ImageList1.Images.Item(0)
                    CellRange.StyleNew.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.LeftCenter
                End If

                rowNumber += 1
            Next
            ' SelectedRow stays -1 when no term matches CurrentSchoolTerm.
            .Row = SelectedRow
            .Redraw = True
        End With
    End Sub
    ''' <summary>
    ''' Appends one grid row for a term and returns it. With Blank False it queries the database
    ''' four times for counts and twice for scheduled dates. With Blank True the counts stay 0 and
    ''' both dates stay empty, which AddNewSchoolTerm uses for a term that was just created.
    ''' </summary>
    Friend Function AddTermRow(ByVal SchoolTerm As Dispatcher,
        Optional ByVal Blank As Boolean = False) As C1.Win.C1FlexGrid.Row

        Dim ScheduledCount As Integer
        Dim BlockCount As Integer
        Dim ScheduledCountAll As Integer
        Dim BlockCountAll As Integer
        Dim FirstScheduled As Nullable(Of Date)
        Dim FirstScheduledString As String
        Dim LastScheduled As Nullable(Of Date)
        Dim LastScheduledString As String

        If Blank = False Then
            ScheduledCount = SchoolTerm.CountAppointments(AppContext.AppDatabase.SchoolId, True, True)
            BlockCount = SchoolTerm.CountBlocks(AppContext.AppDatabase.SchoolId, True, True)
            ScheduledCountAll = SchoolTerm.CountAppointments(AppContext.AppDatabase.SchoolId, True, False)
            BlockCountAll = SchoolTerm.CountBlocks(AppContext.AppDatabase.SchoolId, True, False)

            FirstScheduled = SchoolTerm.GetFirstScheduledDate(AppContext.AppDatabase.SchoolId)
            LastScheduled = SchoolTerm.GetLastScheduledDate(AppContext.AppDatabase.SchoolId)
        Else
            FirstScheduled = New Nullable(Of Date)
            LastScheduled = New Nullable(Of Date)
        End If

        ' Empty strings stand in for a missing first or last scheduled date, so those cells are
        ' blank rather than showing a default date.
        FirstScheduledString = ""
        LastScheduledString = ""

        If FirstScheduled.HasValue Then
            Dim tmp As Date = FirstScheduled.Value
            ' Scheduled dates use a fixed month/day/year pattern, while the two effective dates
            ' below go through CStr and follow the current culture.
            FirstScheduledString = tmp.ToString("MM/dd/yyyy")
        End If

        If LastScheduled.HasValue Then
            Dim tmp As Date = LastScheduled.Value
            LastScheduledString = tmp.ToString("MM/dd/yyyy")
        End If

        ' Column 0 shows the row's one-based position among data rows: with the two header rows
        ' and no terms, Rows.Count is 2, so the first term is numbered 1 and lands at index 2.
        Dim nRowNum As Integer = C1FlexGridSchoolTerms.Rows.Count - 1
        'Adding the Current Record Data
        Dim currentRow As C1.Win.C1FlexGrid.Row = Me.C1FlexGridSchoolTerms.AddItem(nRowNum & vbTab &
                                    SchoolTerm.Name & vbTab &
                                    CStr(SchoolTerm.DateLastEffective) & vbTab &
                                    CStr(SchoolTerm.DateNextEffective) & vbTab &
                                    ScheduledCount.ToString & vbTab &
                                    ScheduledCountAll.ToString & vbTab &
                                    BlockCount.ToString & vbTab &
                                    BlockCountAll.ToString & vbTab &
                                    FirstScheduledString & vbTab &
                                    LastScheduledString)
        ' Every handler later recovers the term from UserData by TryCast, and any row without a
        ' Dispatcher here is skipped by those handlers.
        currentRow.UserData = SchoolTerm

        Return currentRow
    End Function

    ''' <summary>
    ''' Looks a column up by its name and returns Nothing, instead of throwing, when no column has
    ''' that name.
    ''' </summary>
    Private Function GetCellValue(ByVal RowNum As Integer, ByVal ColName As String) As Object
        Dim column As C1.Win.C1FlexGrid.Column = C1FlexGridSchoolTerms.Cols(ColName)
        Return If(column Is Nothing, Nothing, column(RowNum))
    End Function

    ''' <summary>
    ''' Only acts when AppContext.Codes is unset. It then picks the term with the latest
    ''' DateLastEffective and records its Id as CurrentTermId. It returns False when Codes was
    ''' already set and True otherwise, even when the collection is empty and Codes stays Nothing.
    ''' </summary>
    Private Function SelectSchoolTerm() As Boolean
        If AppContext.Codes IsNot Nothing Then
            Return False
        End If

        Dim CurrentDates = From s As Dispatcher In SchoolTerms
                                   Order By s.DateLastEffective Descending
        AppContext.Codes = CurrentDates.FirstOrDefault()

        Try
            If AppContext.Codes IsNot Nothing Then
                AppContext.AppDatabase.CurrentTermId = AppContext.Codes.Id
            End If
        Catch ex As Exception
            LogModule.ShowError(ex, True)
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Applies only in the destination phase of copy mode: it cancels a move onto the source row,
    ''' so a term cannot be copied onto itself. The check r1 &gt; 0 leaves moves onto header row 0
    ''' alone.
    ''' </summary>
    Private Sub C1FlexGridSchoolTerms_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles C1FlexGridSchoolTerms.BeforeRowColChange
        If _Transfer = True Then
            Dim NewRow As C1.Win.C1FlexGrid.Row
            Dim NewRange As C1.Win.C1FlexGrid.CellRange = e.NewRange

            If (NewRange.r1 > 0 And e.NewRange.r1 < Me.C1FlexGridSchoolTerms.Rows.Count) Then

                NewRow = Me.C1FlexGridSchoolTerms.Rows.Item(e.NewRange.r1)

                If _IsSelectingSchoolTerm = False And NewRow Is _CurrentRow Then
                    e.Cancel = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Outside copy mode it enables Erase only for rows whose four count columns sum to zero and
    ''' enables Empty only for rows with a positive sum, so a term with appointments must be emptied
    ''' before it can be erased.
    ''' </summary>
    Private Sub C1FlexGridSchoolTerms_RowColChange(ByVal sender As Object, ByVal e As EventArgs) Handles C1FlexGridSchoolTerms.RowColChange
        If Not isLoaded Then Exit Sub
        Dim SelectedRow As Integer

        SelectedRow = C1FlexGridSchoolTerms.Row

        If SelectedRow > 0 And SelectedRow < C1FlexGridSchoolTerms.Rows.Count Then
            If Me._Transfer = True Then
                Me.EnableDisableFromTransfering(SelectedRow)
            Else
                If HasLinkAppt(C1FlexGridSchoolTerms.Row) Then
                    ButtonEraseSchoolTerm.Enabled = False
                    ButtonEmptySchedule.Enabled = True
                Else
                    ButtonEraseSchoolTerm.Enabled = True
                    ButtonEmptySchedule.Enabled = False
                End If
            End If
        Else
            ButtonEraseSchoolTerm.Enabled = False
        End If
    End Sub
    Private Sub ButtonAddNewTerm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAddNewTerm.Click
        AddNewSchoolTerm()
    End Sub
    Private Sub ButtonCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCopy.Click
        EnableTransferToFrom()
    End Sub
    Private Sub ButtonCancelTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancelTransfer.Click
        CancelTransfer()
    End Sub
    Private Sub ButtonTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTransfer.Click
        If Not _Transfer Then Exit Sub
        ' The first press ends source selection and shows the destination prompt; a later press
        ' performs the copy with the rows chosen so far.
        If _IsSelectingSchoolTerm Then
            Beep()
            _IsSelectingSchoolTerm = False
            LabelTransfer.Text = StringTable.GetString(221924)
        Else
            TransferFromAndTo()
        End If
    End Sub
    Private Sub C1FlexGridSchoolTerms_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles C1FlexGridSchoolTerms.MouseDown
    End Sub
    Private Sub C1FlexGridSchoolTerms_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles C1FlexGridSchoolTerms.BeforeEdit
    End Sub
    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub
    Private Sub ButtonEraseSchoolTerm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEraseSchoolTerm.Click
        DeleteCurrentSchoolTerm()
    End Sub
    Private Sub ButtonEmptySchedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEmptySchedule.Click
        EmptySchoolTerm()
    End Sub
    ''' <summary>
    ''' Creates a term that starts the day after the latest DateNextEffective in the collection, or
    ''' today when the collection is empty, and runs four months. If the latest end is day D, the
    ''' new term covers D+1 to D+1 plus four months, so it does not share a day with the previous
    ''' term under HasOverlap.
    ''' </summary>
    Private Sub AddNewSchoolTerm()
        Dim newDate As Date = DateAndTime.Today
        _CurrentDate = MaxDate()
        If _CurrentDate.HasValue Then
            newDate = _CurrentDate.Value.AddDays(1)
        End If
        Dim term As New Dispatcher
        term.Name = "Term"
        term.DateLastEffective = newDate
        term.DateNextEffective = newDate.AddMonths(4)
        term.DateEmpty = False
        Try
            ' The term is saved before it is added to the collection or grid; on failure a message
            ' is shown and nothing local changes.
            term.Update(AppContext.AppDatabase.SchoolId)
        Catch ex As Exception
            Dim response As MsgBoxResult
            response = MsgBox("Unable add a new school term:" + ex.Message + vbCrLf & vbCrLf & "Please send the details to Example Support Services" & vbCrLf & vbCrLf & "The Jasper administrative staff have been notified and will be following up with you", vbCritical)
            Exit Sub
        End Try

        SchoolTerms.Add(term)

        ' Blank is True because a freshly saved term has no appointments, which spares the
        ' database count queries.
        Dim newRow As C1.Win.C1FlexGrid.Row = AddTermRow(term, True)
        If newRow IsNot Nothing AndAlso newRow.Index > 0 Then
            C1FlexGridSchoolTerms.Row = newRow.Index
        End If

    End Sub
    ''' <summary>
    ''' Returns the latest DateNextEffective in SchoolTerms, or Nothing when the collection is
    ''' empty; the first term seeds the maximum.
    ''' </summary>
    Private Function MaxDate() As Nullable(Of Date)
        Dim term As Dispatcher

        Dim latest As Nullable(Of Date)
        For Each term In SchoolTerms
            If latest.HasValue = False Then
                latest = term.DateNextEffective
                Continue For
            End If

            If term.DateNextEffective > latest Then
                latest = term.DateNextEffective
            End If
        Next
        Return latest
    End Function
    ''' <summary>
    ''' Runs before an edited value is committed. It refuses edits on header row 0 and on column 0,
    ''' which holds the row number and copy markers. For other cells it validates the editor's
    ''' pending text and cancels with a message box when ValidateGridCellValue returns a message.
    ''' </summary>
    Private Sub C1FlexGridSchoolTerms_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles C1FlexGridSchoolTerms.ValidateEdit
        If e.Row <= 0 Then
            e.Cancel = True
            Exit Sub
        End If
        If e.Col <= 0 Then
            e.Cancel = True
            Exit Sub
        End If
        Dim value As String = C1FlexGridSchoolTerms.Editor.Text

        Dim error_message As String
        error_message = ValidateGridCellValue(e.Row, e.Col, value)

        If SelectionChecker.HasValue(error_message, 1) Then
            MsgBox(error_message, MsgBoxStyle.Critical)
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Runs after the value is committed to the cell and writes it through to the database, unless
    ''' the form is still loading.
    ''' </summary>
    Private Sub C1FlexGridSchoolTerms_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles C1FlexGridSchoolTerms.AfterEdit
        If isLoaded = False Then Exit Sub

        UpdateGridCellValue(e.Row, e.Col)

    End Sub
    ''' <summary>
    ''' Test to see if the user entered values exist and are valid
    ''' 
    ''' If not valid, returns the message to the user
    ''' </summary>
    ''' <returns></returns>
    Private Function ValidateGridCellValue(ByVal nRowIndex As Integer, ByVal nColIndex As Integer, ByVal strValue As String) As String
        ' Returns "" when the pending value is acceptable and a StringTable message otherwise. The
        ' column that UpdateGridCellValue maps to Term.Name only needs two or more characters.
        ' Every other column goes through the date checks, so editing any other cell also requires
        ' the row's start and end cells to parse.
        Dim StartDay As Date
        Dim EndDate As Date
        Dim ParsedDate As Date
        Dim NewStartDate As Nullable(Of Date)
        Dim NewEndDate As Nullable(Of Date)
        Dim Term As Dispatcher
        Dim s As String

        ' Both header rows, 0 and 1, are refused.
        If nRowIndex <= 1 Then
            Return StringTable.GetString(222237)
        End If

        If nColIndex <= 0 Then
            Return StringTable.GetString(222260)
        End If

        NewStartDate = Nothing
        NewEndDate = Nothing

        With Me.C1FlexGridSchoolTerms
            If nColIndex = .Cols(StringTable.GetString(222289)).Index Then
                s = strValue
                If s Is Nothing OrElse s.Length < 2 Then
                    Return StringTable.GetString(222308)
                End If

            Else
                ' For each date of the start/end pair, the pending text is used when that date is
                ' the column being edited and the stored cell is used otherwise, so the pair is
                ' always checked together.
                If nColIndex = .Cols(StringTable.GetString(11182)).Index Then
                    s = strValue
                Else
                    s = CStr(Me.GetCellValue(nRowIndex, StringTable.GetString(11182)))
                End If
                If Not (SelectionChecker.HasValue(s, 3) AndAlso DateTime.TryParse(s, StartDay)) Then
                    Return StringTable.GetString(222371)
                End If

                If nColIndex = .Cols(StringTable.GetString(11201)).Index Then
                    s = strValue
                Else
                    s = CStr(Me.GetCellValue(nRowIndex, StringTable.GetString(11201)))
                End If
                If Not (SelectionChecker.HasValue(s, 3) AndAlso DateTime.TryParse(s, EndDate)) Then
                    Return StringTable.GetString(222424)
                End If

                ' These two further date cells are optional: an empty or unparsable value leaves
                ' its Nullable unset and skips the bound check below.
                s = CStr(Me.GetCellValue(nRowIndex, StringTable.GetString(222473)))
                If SelectionChecker.HasValue(s, 3) AndAlso DateTime.TryParse(s, ParsedDate) Then
                    NewStartDate = ParsedDate
                End If

                s = CStr(Me.GetCellValue(nRowIndex, StringTable.GetString(222492)))
                If SelectionChecker.HasValue(s, 3) AndAlso DateTime.TryParse(s, ParsedDate) Then
                    NewEndDate = ParsedDate
                End If

                If StartDay > EndDate Then
                    Return StringTable.GetString(222509)
                End If
                If EndDate < StartDay Then
                    Return StringTable.GetString(222614)
                End If

                If NewEndDate.HasValue AndAlso EndDate < NewEndDate.Value Then
                    Return StringTable.GetString(222717)
                End If

                If NewStartDate.HasValue AndAlso StartDay > NewStartDate.Value Then
                    Return StringTable.GetString(222830)
                End If

                ' Counts whole days, so start day 0 to end day 366 passes and day 0 to day 367 is
                ' rejected.
                If DateDiff(DateInterval.Day, StartDay, EndDate) > 366 Then
                    Return StringTable.GetString(222976)
                End If

                ' A row with no Dispatcher skips the overlap test and is accepted.
                Term = TryCast(.Rows.Item(nRowIndex).UserData, Dispatcher)
                If Term Is Nothing Then
                    Return ""
                End If

                If HasOverlap(Term, StartDay, EndDate) Then
                    Return StringTable.GetString(223071)
                End If
            End If
        End With

        Return ""

    End Function

    ''' <summary>
    ''' Reports an overlap when another term starts on or before endDate and ends after it,
    ''' starts before startDate and ends on or after it, or lies wholly within startDate to endDate.
    ''' The edited term is skipped by reference, so
    ''' it never clashes with its own stored dates.
    ''' </summary>
    Private Function HasOverlap(ByVal t As Dispatcher, ByVal startDate As Date, ByVal endDate As Date) As Boolean

        Dim term As Dispatcher
        For Each term In SchoolTerms
            If term Is t Then Continue For

            ' Touching on a single day counts as a clash: with the edited range running from day
            ' 10 to day 20, another term from day 20 to day 25 matches this test, and a term from
            ' day 1 to day 10 matches the next one.
            If term.DateNextEffective > endDate And term.DateLastEffective <= endDate Then
                Return True
            End If

            If term.DateLastEffective < startDate And term.DateNextEffective >= startDate Then
                Return True
            End If

            If term.DateLastEffective >= startDate And term.DateNextEffective <= endDate Then
                Return True
            End If

        Next


        Return False
    End Function

    ''' <summary>
    ''' Sums four count columns for the row; CInt turns a Nothing cell into 0. Any positive total
    ''' means the term has linked appointments or blocks, which decides Erase/Empty availability and
    ''' whether a copy is allowed.
    ''' </summary>
    Private Function HasLinkAppt(ByVal RowNum As Integer) As Boolean
        Dim Total As Integer = CInt(GetCellValue(RowNum, StringTable.GetString(223213)))

        Total += CInt(GetCellValue(RowNum, StringTable.GetString(223224)))
        Total += CInt(GetCellValue(RowNum, StringTable.GetString(223235)))
        Total += CInt(GetCellValue(RowNum, StringTable.GetString(223248)))

        Return If(Total > 0, True, False)

    End Function
    ''' <summary>
    ''' Writes the committed cell back to the term and saves it. It reads the typed cell Data rather
    ''' than the editor text, so a date column is only saved when its Data is a Date, and a name
    ''' only when it is a string of at least two characters.
    ''' </summary>
    Private Sub UpdateGridCellValue(ByVal nRowIndex As Integer, ByVal nColIndex As Integer)
        Dim value As Object
        Dim bUpdated As Boolean
        Dim Term As Dispatcher

        With C1FlexGridSchoolTerms

            '=================================================
            '   Each time a cell is changed, update the database
            '================================================
            bUpdated = False
            Term = TryCast(.Rows.Item(nRowIndex).UserData, Dispatcher)

            If Term Is Nothing Then
                Return
            End If

            If nColIndex = .Cols(StringTable.GetString(222289)).Index Then
                value = .GetCellRange(nRowIndex, nColIndex).Data
                If TypeOf value Is String AndAlso CType(value, String).Length >= 2 Then
                    Term.Name = value.ToString()
                    bUpdated = True
                End If

            ElseIf nColIndex = .Cols(StringTable.GetString(11182)).Index Then
                value = .GetCellRange(nRowIndex, nColIndex).Data
                If TypeOf value Is Date Then
                    Term.DateLastEffective = CDate(value)
                    bUpdated = True
                End If

            ElseIf nColIndex = .Cols(StringTable.GetString(11201)).Index Then
                value = .GetCellRange(nRowIndex, nColIndex).Data
                If TypeOf value Is Date Then
                    Term.DateNextEffective = CDate(value)
                    bUpdated = True
                End If
            End If

            If bUpdated Then
                Try
                    ' Validate runs before Update, and any exception from either is reported
                    ' through LogModule.ShowError; the in-memory term keeps the assigned value
                    ' either way.
                    Term.Validate()
                    Term.Update(AppContext.AppDatabase.SchoolId)
                Catch ex As Exception
                    LogModule.ShowError(ex, True)
                End Try

            End If
        End With
    End Sub
    ''' <summary>
    ''' Enters copy mode in the source phase with no rows chosen. It locks editing and switches to
    ''' whole-row selection, so moving the cursor picks rows, then marks the current row as the
    ''' initial source.
    ''' </summary>
    Private Sub EnableTransferToFrom()
        Me.GroupBox1.Visible = True
        Me._Transfer = True
        _IsSelectingSchoolTerm = True
        _CurrentRow = Nothing
        _TargetRow = Nothing

        Me.C1FlexGridSchoolTerms.AllowEditing = False
        Me.C1FlexGridSchoolTerms.SelectionMode = SelectionModeEnum.Row
        Me.EnableDisableFromTransfering(Me.C1FlexGridSchoolTerms.Row)
    End Sub

    ''' <summary>
    ''' Uses the grid's current row rather than the argument, and ignores header rows. In the source
    ''' phase it moves the red "Copy" marker, and in the destination phase the aquamarine "Paste"
    ''' marker; the marker previously held in the same phase is cleared and its cell styling is
    ''' restored.
    ''' </summary>
    Private Sub EnableDisableFromTransfering(ByVal SelectedRow As Integer)
        Dim OldRow As C1.Win.C1FlexGrid.Row
        Dim OldCellRange As C1.Win.C1FlexGrid.CellRange
        Dim NewCellRange As C1.Win.C1FlexGrid.CellRange

        Dim NewBackColor As Drawing.Color
        Dim NewForeColor As Drawing.Color

        SelectedRow = Me.C1FlexGridSchoolTerms.Row

        If SelectedRow <= 1 Then Exit Sub
        If _IsSelectingSchoolTerm = True Then
            OldRow = _CurrentRow
            _CurrentRow = C1FlexGridSchoolTerms.Rows.Item(SelectedRow)
            _CurrentRow.Item(0) = "Copy"
            NewBackColor = Drawing.Color.Red
            NewForeColor = Drawing.Color.Black
        Else
            OldRow = _TargetRow
            _TargetRow = C1FlexGridSchoolTerms.Rows.Item(SelectedRow)
            _TargetRow.Item(0) = "Paste"
            NewBackColor = Drawing.Color.Aquamarine
            NewForeColor = Drawing.Color.Black
            LabelTransfer.Text = "Select destination term"
        End If

        If Not OldRow Is Nothing Then
            OldRow.Item(0) = ""
            OldCellRange = C1FlexGridSchoolTerms.GetCellRange(OldRow.Index, 0)
            OldCellRange.StyleNew.BackColor = Drawing.SystemColors.Control
            OldCellRange.Style.ForeColor = Drawing.SystemColors.ControlText
            OldCellRange.Style.Font = New Drawing.Font("Arial", 9, Drawing.FontStyle.Regular)
        End If

        NewCellRange = C1FlexGridSchoolTerms.GetCellRange(SelectedRow, 0)
        NewCellRange.StyleNew.BackColor = NewBackColor
        NewCellRange.Style.ForeColor = NewForeColor
        NewCellRange.Style.Font = New Drawing.Font("Arial", 9, Drawing.FontStyle.Bold)
    End Sub
    ''' <summary>
    ''' Needs a source row with linked appointments or blocks and a target row with none; anything
    ''' else ends copy mode with a message. After the copy it leaves copy mode and rebuilds the grid
    ''' with isLoaded False, so the reload does not fire the RowColChange logic.
    ''' </summary>
    Private Sub TransferFromAndTo()
        Dim Count As Integer
        If _CurrentRow Is Nothing Or _TargetRow Is Nothing Then
            Me.CancelTransfer()
            Exit Sub
        End If

        Dim TermFrom As Dispatcher
        Dim TermTo As Dispatcher

        TermFrom = TryCast(_CurrentRow.UserData, Dispatcher)
        TermTo = TryCast(_TargetRow.UserData, Dispatcher)

        If Not Me.HasLinkAppt(_CurrentRow.Index) Then
            MsgBox("Cannot copy since the schedule to copy from has no appointments in it ", MsgBoxStyle.OkOnly)
            Me.CancelTransfer()
            Exit Sub
        End If

        If Me.HasLinkAppt(_TargetRow.Index) Then
            MsgBox("Cannot copy since the schedule to copy to already has appointments in it ", MsgBoxStyle.OkOnly)
            Me.CancelTransfer()
            Exit Sub
        End If

        Try
            Me.Cursor = Cursors.WaitCursor

            ' Returns the number of appointments copied; when it throws, Count stays 0 and no
            ' count message is shown.
            Count = Dispatcher.CopyAppointmentsFromTo(AppContext.AppDatabase.SchoolId, TermFrom, TermTo)

        Catch ex As Exception
            LogModule.ShowError(ex, True)

        Finally
            Me.Cursor = Windows.Forms.Cursors.Arrow
            ' Set in Finally so the cache is refreshed on close even when the copy failed partway.
            _Appointments = True
        End Try
        If Count <= 0 Then
            'nop
        ElseIf Count = 0 Then
        ElseIf Count > 0 Then
            Dim response As MsgBoxResult = MsgBox("Copied " & Count & " appointment(s).", MsgBoxStyle.OkOnly)
        End If


        Me.CancelTransfer()
        Me.isLoaded = False
        Me.LoadGrid()
        Me.isLoaded = True

    End Sub
    ''' <summary>
    ''' Leaves copy mode and restores cell editing and cell selection. It clears column 0 styling
    ''' and text on every row, header rows included, which removes the Copy and Paste markers.
    ''' </summary>
    Private Sub CancelTransfer()
        Me.GroupBox1.Visible = False
        _Transfer = False
        Me.C1FlexGridSchoolTerms.AllowEditing = True
        Me.C1FlexGridSchoolTerms.SelectionMode = SelectionModeEnum.Cell

        Dim gridRow As C1.Win.C1FlexGrid.Row
        Dim CellRange As C1.Win.C1FlexGrid.CellRange

        For Each gridRow In C1FlexGridSchoolTerms.Rows
            CellRange = C1FlexGridSchoolTerms.GetCellRange(gridRow.Index, 0)
            CellRange.StyleNew.BackColor = Drawing.SystemColors.Control
            CellRange.Style.ForeColor = Drawing.SystemColors.ControlText
            CellRange.Data = ""
        Next
    End Sub
    ''' <summary>
    ''' After a Yes confirmation, deletes the selected term's appointment records by term Id and
    ''' rebuilds the grid so the counts and buttons reflect the emptied term. Header rows and rows
    ''' without a term are ignored.
    ''' </summary>
    Private Sub EmptySchoolTerm()
        Dim SelectedRow As Integer
        SelectedRow = Me.C1FlexGridSchoolTerms.Row
        If SelectedRow <= 1 Then Exit Sub

        Dim SchoolTerm As Dispatcher = TryCast(Me.C1FlexGridSchoolTerms.Rows.Item(SelectedRow).UserData, Dispatcher)
        If SchoolTerm Is Nothing Then Exit Sub

        Dim response As MsgBoxResult
        response = MsgBox("Do you want to delete all medications and comments from the term entitled " & SchoolTerm.Name & ",..." & vbCrLf & vbCrLf & "All appointment records associated with these medications/comments, however, will remain. Use with extreme caution.", MsgBoxStyle.YesNo)
        If response <> MsgBoxResult.Yes Then Exit Sub

        Dim NumberRecordsAffected As Integer
        NumberRecordsAffected = Dispatcher.DeleteAllTermAppointments(AppContext.AppDatabase.SchoolId, SchoolTerm.Id)
        _Appointments = True
        Me.LoadGrid()
    End Sub
    ''' <summary>
    ''' Deletes the selected term only when it has no linked appointments or blocks and the user
    ''' confirms. It marks the term deleted through IEditable, saves it, and removes it from the
    ''' collection only after the save succeeds; the grid is rebuilt in every case that reaches the
    ''' end.
    ''' </summary>
    Private Sub DeleteCurrentSchoolTerm()
        Dim SelectedRow As Integer
        Dim SchoolTerm As Dispatcher
        SelectedRow = Me.C1FlexGridSchoolTerms.Row

        If SelectedRow < 2 Or SelectedRow > Me.C1FlexGridSchoolTerms.Rows.Count Then Exit Sub

        SchoolTerm = TryCast(Me.C1FlexGridSchoolTerms.Rows.Item(SelectedRow).UserData, Dispatcher)
        If SchoolTerm Is Nothing Then Exit Sub

        If HasLinkAppt(SelectedRow) Then
            MsgBox("This is a blocked row that can not be deleted.  It contains appointments that MUST be removed before on can delete this school term.", MsgBoxStyle.Critical)
            Exit Sub
        End If
        If MsgBox("Do you want to delete the term entitled " & SchoolTerm.Name & "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Try
                CType(SchoolTerm, IEditable(Of Dispatcher)).MarkDeleted()
                SchoolTerm.Update(AppContext.AppDatabase.SchoolId)
                SchoolTerms.Remove(SchoolTerm)
            Catch ex As Exception
                MsgBox("Unable to mark school term deleted." & vbCrLf & vbCrLf & "The database returned the following error:" & vbCrLf, MsgBoxStyle.Critical, "Unable to delete school term")
            End Try
        End If
        Me.LoadGrid()
    End Sub
    ''' <summary>
    ''' Creates the school's Selector when the cache has none and stores it back, so later openings
    ''' of the form reuse the same cached collection.
    ''' </summary>
    Private Sub InitSchoolTermObort()
        If AppContext.AppDatabase.DataCache.SchoolTerms Is Nothing Then
            AppContext.AppDatabase.DataCache.SchoolTerms = New Selector(AppContext.AppDatabase.SchoolId, -1)
        End If
        Me.SchoolTerms = AppContext.AppDatabase.DataCache.SchoolTerms
    End Sub

    ''' <summary>
    ''' Walks the control tree recursively and gives every control whose Tag is a String that Tag as
    ''' its help text.
    ''' </summary>
    Private Sub SetHelpStrings(ByVal c As Control)

        If c Is Nothing Then Exit Sub

        If c.Tag IsNot Nothing AndAlso TypeOf c.Tag Is String Then
            Me.HelpProvider1.SetHelpString(c, CStr(c.Tag))
        End If

        For Each aControl As Control In c.Controls
            SetHelpStrings(aControl)
        Next
    End Sub
    ''' <summary>
    ''' When AppContext.RememberUser is True, the four action buttons and grid editing are disabled;
    ''' the ISubscriber implementation exposes this for permission refreshes as well as for Load.
    ''' </summary>
    Public Sub RefreshPermissions() Implements ChangeBroadcaster.ISubscriber.RefreshPermissions

        Me.ButtonAddNewTerm.Enabled = Not AppContext.RememberUser
        Me.ButtonEmptySchedule.Enabled = Not AppContext.RememberUser
        Me.ButtonCopy.Enabled = Not AppContext.RememberUser
        Me.ButtonEraseSchoolTerm.Enabled = Not AppContext.RememberUser
        Me.C1FlexGridSchoolTerms.AllowEditing = Not AppContext.RememberUser


    End Sub
#End Region

    ''' <summary>
    ''' SelectSchoolTerm must run before SaveSelection so a default term is in place; Unsubscribe
    ''' balances the Subscribe made in Load.
    ''' </summary>
    Private Sub SchoolTermForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        If SelectSchoolTerm() = True AndAlso AppContext.Codes IsNot Nothing Then
            Dispatcher.SaveSelection()
        End If

        If Me._Appointments = True Then
            AppContext.AppDatabase.DataCache.SeparateSchoolTerms()
        End If

        ChangeBroadcaster.Unsubscribe(Me)

    End Sub

    ''' <summary>
    ''' InitSchoolTermObort must run before LoadGrid, which iterates SchoolTerms. CurrentSchoolTerm
    ''' is captured just before the fill so its row can be marked, and isLoaded stays False until
    ''' the grid is filled.
    ''' </summary>
    Private Sub SchoolTermForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        isLoaded = False
        SetHelpStrings(Me)
        RefreshPermissions()
        ChangeBroadcaster.Subscribe(Me)
        InitSchoolTermObort()
        CurrentSchoolTerm = AppContext.Codes
        LoadGrid()

        isLoaded = True
    End Sub

End Class
