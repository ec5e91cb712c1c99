' Connects the form's buttons, lists, radio buttons and two grids to the batch operations they
' trigger. The selection grid puts the chosen BatchFormSelection into _currentFilter, and the
' load, save and print handlers all read that shared field. Radio buttons show or hide option
' groups and set _batchDate. In the item grid, an edited check number is checked in ValidateEdit
' and then, in AfterEdit, is written to the row's Contact through ApplyCellStyle, saved with
' Contact.Update, and followed by UpdateTotals. Several handlers only run while _isClosing is
' True, and UpdateRadioFont clears that flag for a moment to silence them.
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid

Partial Public Class DepositBatchForm
    Inherits System.Windows.Forms.Form
    Implements ChangeBroadcaster.ISubscriber

    Friend WithEvents ActionPanel As System.Windows.Forms.Panel
    Friend WithEvents PrintBatchButton As System.Windows.Forms.Button
    ''' <summary>
    ''' PrintButton's Click goes to ToggleViewClick, which expands or collapses the panel instead of
    ''' printing; batch printing goes through PrintBatchButton.
    ''' </summary>
    Friend WithEvents PrintButton As System.Windows.Forms.Button
    Friend WithEvents BatchReport As C1.Win.C1Report.C1Report
    Friend WithEvents ContextHelp As System.Windows.Forms.HelpProvider

#Region "Events"

    Private Sub ProcessSelectedItem(ByVal sender As Object, ByVal e As System.EventArgs) Handles BrowseButton.Click
        SaveInvoice(_currentFilter)
    End Sub

    Private Sub OpenSelectedItem(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewButton.Click
        LoadCategory(_currentFilter)
    End Sub

    Private Sub RefreshItems(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelButton2.Click
        ResetOptions()
    End Sub

    Private Sub IgnoreEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectionGrid.RowColChange


    End Sub

    Private Sub LoadSelectedRow(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectionGrid.DoubleClick
        ' Row 0 is the header and -1 means no selection, so neither loads anything.
        If SelectionGrid.Row <= 0 Then Return
        ' TryCast gives Nothing when the row's UserData is not a BatchFormSelection, and that
        ' Nothing is passed on to LoadCategory.
        _currentFilter = TryCast(SelectionGrid.Rows(SelectionGrid.Row).UserData, BatchFormSelection)
        LoadCategory(_currentFilter)
    End Sub

    Private Sub ClearInvalidRow(sender As Object, e As MouseEventArgs) Handles SelectionGrid.MouseDown
        ' A click outside any data row sets Row to -1, so a following double-click hits the Row <=
        ' 0 guard in LoadSelectedRow rather than reloading the last selected row.
        If SelectionGrid.MouseRow < 0 Then SelectionGrid.Row = -1
    End Sub

    Private Sub RefreshFirstOption(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectedList.SelectedIndexChanged

        ' Returns while UpdateRadioFont has _isClosing set to False.
        If Not _isClosing Then Return 'to prevent recursive loop
        LoadMonths()

    End Sub


    Private Sub RefreshSecondOption(ByVal sender As Object, ByVal e As System.EventArgs) Handles AvailableList.SelectedIndexChanged

        If Not _isClosing Then Return 'to prevent recursive loop
        RefreshGrid()

    End Sub

    Private Sub ValidateBatchDate(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles StartDateEdit.Validating

        ' An empty or non-date editor value is accepted without checks.
        If Not TypeOf (StartDateEdit.Value) Is Date Then Return
        Dim dateEnd As Date = StartDateEdit.Value
        ' Distance from today in either direction, so both checks together accept only dates from
        ' today up to 40 days ahead. For example, today+45 gives 45 and fails the first check,
        ' while today-3 gives 3, passes the first check and fails the second.
        Dim intDiffDays As Long = Math.Abs(DateDiff(DateInterval.Day, Today, dateEnd))
        If intDiffDays > 40 Then
            Dim x As MsgBoxResult = MsgBox("Search date range is too large. Please try again.")
            ' e.Cancel is never set, so focus still leaves the editor and the bad date is replaced
            ' with today.
            StartDateEdit.Value = Today()
            Return
        End If

        If dateEnd < Today() Then
            Dim x As MsgBoxResult = MsgBox("End Date cannot be in the Past. Please try again.")
            StartDateEdit.Value = Today()
            Return
        End If

    End Sub

    Private Sub ToggleFirstOptionGroup(ByVal sender As Object, ByVal e As System.EventArgs) Handles FirstOptionRadio.CheckedChanged, RadioKindTwo.CheckedChanged, DetailRadio.CheckedChanged
        If Not _isClosing Then Exit Sub

        Dim rbCurrent As RadioButton = sender
        ' Visibility follows whichever radio raised the event last; a radio that unchecks hides
        ' the group unless a later checked event shows it again.
        If rbCurrent.Checked Then
            FilterGroup.Visible = True
        Else
            FilterGroup.Visible = False
        End If

    End Sub

    Private Sub ToggleSecondOptionGroup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ModeRadio.CheckedChanged, NextWeekOption.CheckedChanged, ExistingDateOption.CheckedChanged
        If Not _isClosing Then Exit Sub

        Dim rbCurrent As RadioButton = sender
        If rbCurrent.Checked Then
            DetailsBox.Visible = True
        Else
            DetailsBox.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Shares its three CheckedChanged events with ToggleSecondOptionGroup but is not gated by
    ''' _isClosing. If none of the three radios is checked, _batchDate keeps its previous value.
    ''' </summary>
    Private Sub UpdateBatchDate(Obj As Object, e As EventArgs) Handles ModeRadio.CheckedChanged, NextWeekOption.CheckedChanged, ExistingDateOption.CheckedChanged
        If ModeRadio.Checked Then
            _batchDate = Today()
        ElseIf NextWeekOption.Checked Then
            _batchDate = Today().AddDays(7)
        ElseIf ExistingDateOption.Checked Then
            ' Stays DateSerial(1774, 1, 1) unless StartDateEdit holds a Date.
            _batchDate = DateSerial(1774, 1, 1)
            If TypeOf (StartDateEdit.Value) Is Date Then _batchDate = StartDateEdit.Value
        End If
    End Sub

#End Region

    Private Sub UpdateRadioFont(ByVal Obj As Object, ByVal e As System.EventArgs)
        ' Has no Handles clause, so it only runs for events it has been attached to elsewhere.
        If Not TypeOf (Obj) Is RadioButton Then Return
        If Not _isClosing Then
            Return
        Else
            ' While the flag is False, every handler here that is gated on _isClosing returns at
            ' once, so font changes cannot cascade into LoadMonths, RefreshGrid or the panel
            ' toggles. If the flag is already False on entry, nothing changes.
            _isClosing = False
        End If

        Dim rbCurrent As RadioButton = Obj
        If rbCurrent.Checked Then
            ' The font family name comes from StringTable entry 18650, 8.25pt, bold for the
            ' checked radio and regular otherwise.
            rbCurrent.Font = New System.Drawing.Font(StringTable.GetString(18650), 8.25!, System.Drawing.FontStyle.Bold)
        Else
            rbCurrent.Font = New System.Drawing.Font(StringTable.GetString(18650), 8.25!, System.Drawing.FontStyle.Regular)
        End If

        _isClosing = True
    End Sub

    Private Sub ApplyFilter(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewButton2.Click
        ResetView()
    End Sub

    Private Sub ExportItems(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExportButton.Click
        ExportExcel()
    End Sub

    Private Sub ToggleViewClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintButton.Click
        ToggleExpandPanel()
    End Sub

    Private Sub PrintBatchClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintBatchButton.Click
        RenderReport(_currentFilter, Nothing)
    End Sub

    Private Sub CloseForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        Me.Close()

    End Sub

    Private Sub LoadBatchItems(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        Dim boolActive As Boolean = ConfirmGroup.Visible
        ' Collapses ConfirmGroup first if it is showing, so the panel is closed before the new
        ' batch is built.
        If boolActive Then ToggleExpandPanel()
        _currentFilter = CreateInvoice()
        ExecuteSafely(_currentFilter)
        ' LoadCategory runs only when _currentFilter is not Nothing after CreateInvoice and
        ' ExecuteSafely.
        If _currentFilter IsNot Nothing Then LoadCategory(_currentFilter)

    End Sub

    Private Sub ActivateItemAtMouse()
        Dim intRow As Integer = ItemGrid.MouseRow
        Dim intCol As Integer = ItemGrid.MouseCol
        ' Only the intID and CheckNumber columns open the prompt; clicks elsewhere do nothing.
        If intRow <= 0 Then Exit Sub 'return if in the titlebar
        If intCol = ItemGrid.Cols("intID").Index Or intCol = ItemGrid.Cols("CheckNumber").Index Then
            Dim objItem As AppSettings = TryCast(ItemGrid.Rows(intRow).UserData, AppSettings)
            If objItem IsNot Nothing Then Dialogs.ShowPrompt(objItem, False, True)
            ' Refreshes the rows for objItem after the prompt closes, and runs even when objItem
            ' is Nothing.
            RefreshRowsFor(objItem)
            Exit Sub
        End If
    End Sub

    Private Sub EditItemAtMouse()
        Dim intRow As Integer = ItemGrid.MouseRow
        Dim intCol As Integer = ItemGrid.MouseCol
        If intRow <= 0 Then Exit Sub
        Dim objItem As AppSettings = TryCast(ItemGrid.Rows(intRow).UserData, AppSettings)
        If objItem Is Nothing Then Exit Sub
        Dim frm As New BillingForm()
        'FIRST SHOW A CHARGE SCREEN TO ENTER CHARGE INFORMATiON
        frm.CanEdit = False
        ' The form is opened modally with CanEdit False, and the rows are refreshed whatever
        ' result it returns.
        frm.Settings = objItem
        Dim answr2 As DialogResult = frm.ShowDialog()
        RefreshRowsFor(objItem)
    End Sub

    Private Sub ClearItemOnDelete(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ItemGrid.KeyDown
        If e.KeyCode <> Keys.Delete Then Exit Sub
        Dim Col As Integer = ItemGrid.Col
        Dim Row As Integer = ItemGrid.Row
        'if user presses delete and Check Number is the active col, remove CheckNumber
        Dim cel As CellRange
        cel = ItemGrid.GetCellRange(Row, ItemGrid.Cols("CheckNumber").Index)
        ' The row's Contact is kept in the UserData of its CheckNumber cell; a row without one is
        ' ignored.
        Dim objCharge As Contact = TryCast(cel.UserData, Contact)
        If objCharge Is Nothing Then Exit Sub

        If (Row > 0) AndAlso (Col = ItemGrid.Cols!intID.Index Or Col = ItemGrid.Cols!CheckNumber.Index) Then
        Else
            'user pressed delete on some other col
            Exit Sub
        End If
        'remove the check number col and reset edit status
        ItemGrid.Rows(Row).Item("CheckNumber") = ""
        ' The status "X" makes ApplyCellStyle colour the cell black and save the cleared check
        ' number through Contact.Update.
        ItemGrid.Rows(Row).Item("intID") = "X"
        objCharge.CheckNumber = ""
        objCharge.Editable = False
        ApplyCellStyle(Row, ItemGrid.Cols("intID").Index)

    End Sub

    Private Sub OnEmptyEditComplete(ByVal sender As Object, ByVal e As EventArgs) Handles ItemGrid.RowColChange

    End Sub

    Private Sub ValidateCellEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles ItemGrid.ValidateEdit
        Dim GridObj As C1.Win.C1FlexGrid.C1FlexGrid = ItemGrid
        Dim intColumnIndex As Integer = e.Col
        Select Case intColumnIndex
            Case GridObj.Cols("CheckNumber").Index
                Dim strCurrentCheckNumber As String = GridObj.Editor.Text
                ' Empty text and "X" are accepted without validation, so clearing a check number
                ' or resetting the status is always allowed.
                If strCurrentCheckNumber Is Nothing OrElse strCurrentCheckNumber.Length = 0 OrElse strCurrentCheckNumber = "X" Then Exit Sub
                ' Spaces are removed only in this local copy for the validity test; the editor
                ' text itself is left unchanged.
                strCurrentCheckNumber = strCurrentCheckNumber.Replace(" ", "")
                'If the check number is not empty and is not valid, warn the user an do not allow to change the cell value
                If Contact.IsValidCheckNumber(strCurrentCheckNumber) Then
                Else
                    GridObj.Select(e.Row, e.Col)
                    Dim intReturnValue As MsgBoxResult
                    intReturnValue = MsgBox("Invalid check number. Please try again.")
                    ' Cancelling keeps the editor open with the rejected text, so AfterEdit and
                    ' ApplyCellStyle do not run.
                    e.Cancel = True
                    Exit Sub
                End If
            Case GridObj.Cols("intID").Index

        End Select


    End Sub

    Private Sub ValidateRowChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles ItemGrid.BeforeEdit
        Dim GridObj As C1.Win.C1FlexGrid.C1FlexGrid = ItemGrid
        If e.Row <= 0 Then
            ' Blocks editing of header row 0.
            e.Cancel = True
        Else
            Dim intColumnIndex As Integer = e.Col
            Select Case intColumnIndex
                Case GridObj.Cols("intID").Index
                    Dim crCurrentCharge As CellRange = GridObj.GetCellRange(e.Row, GridObj.Cols("CheckNumber").Index)
                    If TypeOf (crCurrentCharge.Data) Is String AndAlso CType(crCurrentCharge.Data, String).Length = 6 Then
                    End If


            End Select
        End If

    End Sub

    Private Sub ApplyCellStyle(ByVal intRow As Integer, ByVal intCol As Integer)
        Dim GridObj As C1.Win.C1FlexGrid.C1FlexGrid = ItemGrid
        Dim boolChanged As Boolean = False
        Dim strStatus As String
        Dim cel As CellRange = GridObj.GetCellRange(intRow, GridObj.Cols("CheckNumber").Index)
        Dim objCharge As Contact = TryCast(cel.UserData, Contact)
        ' Does nothing for rows whose CheckNumber cell carries no Contact, so such rows are never
        ' saved.
        If objCharge Is Nothing Then Exit Sub

        cel = GridObj.GetCellRange(intRow, intCol)
        Select Case intCol
            Case GridObj.Cols("CheckNumber").Index
                ' Accepts only 2 to 10 characters. "ab12" becomes "AB12", is stored on the Contact
                ' and sets the status cell to StringTable entry 28550 in green. A single character
                ' such as "X", or 11 or more characters, leaves the row unchanged and saves
                ' nothing.
                If TypeOf (cel.Data) Is String AndAlso cel.Data.ToString().Length > 1 AndAlso cel.Data.ToString().Length <= 10 Then
                    cel.Data = UCase(cel.Data.ToString())
                    objCharge.CheckNumber = cel.Data.ToString()
                    cel = GridObj.GetCellRange(intRow, GridObj.Cols("intID").Index)
                    cel.Data = StringTable.GetString(28550)
                    cel.StyleNew.ForeColor = Color.Green
                    boolChanged = True
                End If
            Case GridObj.Cols("intID").Index
                strStatus = CStr(cel.Data)
                ' Known status strings set the colour and editability. An unknown status changes
                ' neither, but boolChanged is still set for this column, so the Contact is saved
                ' anyway.
                Select Case strStatus
                    Case "X"
                        cel.StyleNew.ForeColor = Color.Black
                    Case StringTable.GetString(28550)
                        cel.StyleNew.ForeColor = Color.Green
                        objCharge.Editable = False
                    Case StringTable.GetString(28567), StringTable.GetString(28584)
                        cel.StyleNew.ForeColor = Color.Red
                        objCharge.Editable = True
                End Select
                boolChanged = True
        End Select

        ' Saves only after a real change, using the shared application database connection.
        If boolChanged Then objCharge.Update(AppContext.AppDatabase.Connection)
    End Sub

    Private Sub OnCellChanged(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles ItemGrid.AfterEdit
        'read the updated value and set the edit state

        ApplyCellStyle(e.Row, e.Col)
        ' Runs after ApplyCellStyle, so totals are recalculated once the Contact has been updated
        ' and saved.
        UpdateTotals()

    End Sub

    Private Sub OnGridClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemGrid.DoubleClick
        ' A double-click on the item grid opens the row prompt only on the intID or CheckNumber
        ' columns.
        ActivateItemAtMouse()
    End Sub




End Class
