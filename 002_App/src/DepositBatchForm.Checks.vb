' Handles mouse clicks and cell drawing on the item grid of a deposit batch form, and reads each
' row's state from fixed grid columns. Left clicks in the status column switch cells between
' "Void" and "Active", and right clicks either activate or edit the item under the mouse. Owner
' drawing colours the two label columns by whether their CellLabel is valid. CreateInvoice checks
' the batch date and builds a selection whose kind comes from the checked radio; for the Applied
' kind it calls BuildLines to add lines. Export depends on the FileOk handler setting
' _exportAllowed after ExportExcel clears it.
Imports JasperDataLayer

Partial Public Class DepositBatchForm
    Inherits System.Windows.Forms.Form
    Implements ChangeBroadcaster.ISubscriber

    Private Sub OnGridMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ItemGrid.MouseClick

        Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = DirectCast(sender, C1.Win.C1FlexGrid.C1FlexGrid)
        Dim row As Integer = grid.MouseRow()
        Dim col As Integer = grid.MouseCol()

        ' Row 0 and below is the header or outside any data row, so clicks there do nothing.
        If row <= 0 Then
            Exit Sub

        ElseIf e.Button = MouseButtons.Right Then

            ' In either of the two label columns, both row and column are moved to the click
            ' before activating. Elsewhere only the row moves before editing.
            If col = grid.Cols("c3b94b5240eeaf0bd9d8797544cbebf62").Index Or col = grid.Cols("c60e645d23c48aec700a571baf1eda27b").Index Then
                grid.Row() = row
                grid.Col() = col
                ActivateItemAtMouse()

            Else
                grid.Row() = row
                EditItemAtMouse()

            End If
        ElseIf e.Button = MouseButtons.Left Then
            If col = grid.Cols("c0589599454ff5001996e1888751c4e97").Index Then

                Dim cell As C1.Win.C1FlexGrid.CellRange = grid.GetCellRange(row, col)

                ' Data that is not a string, or is exactly "Active", becomes "Void". "Void" falls
                ' to the ElseIf and becomes "Active". Any other string, such as "Hold", is left as
                ' it is.
                If Not (TypeOf cell.Data Is String AndAlso cell.Data.ToString() <> "Active") Then
                    cell.Data = "Void"
                    cell.StyleNew.ForeColor = Color.Red
                ElseIf cell.Data.ToString() = "Void" Then
                    cell.Data = "Active"
                    cell.StyleNew.ForeColor = Color.Green
                End If
            End If

            ' This runs for every left click on a data row, not just clicks in the status column.
            ApplyCellStyle(row, col)
        End If
    End Sub
    Private Sub OnOwnerDrawCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles ItemGrid.OwnerDrawCell

        Dim row As Integer = e.Row()
        Dim col As Integer = e.Col()

        With ItemGrid

            Dim isCurrent As Boolean
            Dim currentRow As Integer = .Row
            Dim currentCol As Integer = .Col

            If row = currentRow And col = currentCol Then
                isCurrent = True
            End If

            ' Only the two label columns get custom styling; every other cell draws with its
            ' normal style.
            Select Case col

                Case .Cols("c3b94b5240eeaf0bd9d8797544cbebf62").Index, .Cols("c60e645d23c48aec700a571baf1eda27b").Index

                    Dim cell As C1.Win.C1FlexGrid.CellRange = .GetCellRange(row, col)
                    Dim label = TryCast(cell.Data, CellLabel)

                    ' Cells holding no CellLabel keep the default style.
                    If label Is Nothing Then
                        Exit Sub
                    End If

                    ' A valid label is highlighted only in the current cell. An invalid label gets
                    ' the error style whether or not it is current.
                    If label.IsValid Then
                        If isCurrent Then
                            e.Style = _headerStyle
                        End If
                    Else
                        e.Style = _errorStyle

                    End If

            End Select

        End With
    End Sub
    Private Sub ExportExcel()

        _exportAllowed = False
        ' When the dialog is cancelled, FileOk is not raised, so the flag stays False and nothing
        ' is saved.
        SaveDialog.ShowDialog()

        ' _exportAllowed is set in the FileOk handler. It is cleared above before each dialog.
        If _exportAllowed Then

            Dim fileName As String = SaveDialog.FileName
            ' AsDisplayed writes the cells as they appear on screen, including the "Void" and
            ' "Active" text.
            ItemGrid.SaveExcel(fileName, "c50cf16b199c7e541bbacef89780873bd", C1.Win.C1FlexGrid.FileFlags.AsDisplayed)

        End If

    End Sub
    Private Sub OnDialogClosing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SaveDialog.FileOk
        _exportAllowed = True
    End Sub
    Private Sub ExecuteSafely(ByVal selection As BatchFormSelection)

        If selection Is Nothing Then Exit Sub

        Try
            ' Any exception from voiding is shown to the user in a message box and is not passed
            ' on to the caller.
            selection.VoidCheck(AppContext.AppDatabase.Connection)
        Catch ex As Exception
            Dim result = MsgBox("There was a problem while voiding check # " + ex.Message, MsgBoxStyle.Critical, "check void")
        End Try

    End Sub
    ''' <summary>
    ''' Reads validity from the first label column. Non-positive rows and cells without a CellLabel
    ''' count as not flagged.
    ''' </summary>
    Private Function IsRowFlagged(ByVal rowIndex As Integer) As Boolean

        If rowIndex <= 0 Then
            Return False
        End If

        Dim cell As C1.Win.C1FlexGrid.CellRange = ItemGrid.GetCellRange(rowIndex, ItemGrid.Cols("c3b94b5240eeaf0bd9d8797544cbebf62").Index)
        Dim label = TryCast(cell.Data, CellLabel)
        If label Is Nothing Then
            Return False
        End If

        Return label.IsValid

    End Function
    Private Function HasValidCode(ByVal rowIndex As Integer) As Boolean

        If rowIndex <= 0 Then
            Return False
        End If

        Dim cell As C1.Win.C1FlexGrid.CellRange = ItemGrid.GetCellRange(rowIndex, ItemGrid.Cols("c9b4fe9468a8bdf08d2ca2037f52217a7").Index)

        If cell.Data Is Nothing Then
            Return False
        End If

        Return Contact.IsValidCode(CStr(cell.Data))

    End Function
    ''' <summary>
    ''' Returns Nothing for header rows or empty cells, so callers must check for Nothing before
    ''' using the code.
    ''' </summary>
    Private Function GetRowCode(ByVal rowIndex As Integer) As String

        If rowIndex <= 0 Then
            Return Nothing
        End If

        Dim cell As C1.Win.C1FlexGrid.CellRange = ItemGrid.GetCellRange(rowIndex, ItemGrid.Cols("c9b4fe9468a8bdf08d2ca2037f52217a7").Index)

        If cell.Data Is Nothing Then
            Return Nothing
        End If

        Return cell.Data.ToString()

    End Function
    ''' <summary>
    ''' True only for "Active". IsRowStatusOpen covers "Void" and "Hold" from the same column, so a
    ''' row cannot satisfy both.
    ''' </summary>
    Private Function IsRowMarked(ByVal rowIndex As Integer) As Boolean

        If rowIndex <= 0 Then
            Return False
        End If

        Dim cell As C1.Win.C1FlexGrid.CellRange = ItemGrid.GetCellRange(rowIndex, ItemGrid.Cols("c0589599454ff5001996e1888751c4e97").Index)
        If cell.Data Is Nothing Then
            Return False
        End If

        Return CStr(cell.Data) = "Active"

    End Function
    Private Function IsRowStatusOpen(ByVal rowIndex As Integer) As Boolean

        If rowIndex <= 0 Then
            Return False
        End If

        Dim cell As C1.Win.C1FlexGrid.CellRange = ItemGrid.GetCellRange(rowIndex, ItemGrid.Cols("c0589599454ff5001996e1888751c4e97").Index)
        If cell.Data Is Nothing Then
            Return False
        End If

        Return CStr(cell.Data) = "Void" Or CStr(cell.Data) = "Hold"

    End Function
    ''' <summary>
    ''' Unchecking every kind radio means the next CreateInvoice matches no case and builds its
    ''' statement with kind None.
    ''' </summary>
    Private Sub ResetOptions()

        DetailsBox.Visible = False
        DeleteButton.Enabled = False
        DetailsGroup.Visible = False

        RadioKindTwo.Checked = False
        DetailRadio.Checked = False
        FirstOptionRadio.Checked = False
        ModeRadio.Checked = False
        NextWeekOption.Checked = False
        ExistingDateOption.Checked = False
        FilterGroup.Visible = False
        ActionPanel.Visible = True

    End Sub
    Private Sub ShowSummary(ByVal summary As BatchFormSelection)

        If (summary Is Nothing) Then
            Exit Sub
        End If

        If summary.IsPrinted Then

            Dim statusText As String = ""
            Dim dateText As String = ""
            ' Shown check numbers are offset from the Id: Id 42 displays as "Check #10042".
            Dim checkNumber As Integer = summary.Id + 10000
            Dim checkNumberText As String = checkNumber.ToString()
            statusText = Contact.StatusText(summary.Status, False)
            dateText = Format(summary.IssueDate, "MM/dd/yyyy")
            DetailsGroup.Text = "Check #" & checkNumberText + " Date: " + dateText + "Status:" + statusText
            DetailsGroup.BackColor = _alertBackColor
        Else
            Dim statusText As String = ""
            statusText = Contact.StatusText(summary.Status, False)
            DetailsGroup.Text = "Check: AVAILABLE Status:" + statusText
            DetailsGroup.BackColor = _defaultBackColor

        End If

    End Sub
    Private Function CreateInvoice() As BatchFormSelection
        Dim dayDifference As Long
        Dim unusedSelection As BatchFormSelection
        Dim loadTotals As Boolean
        Dim statement As BalanceStatement

        Dim selection As BatchFormSelection = Nothing
        unusedSelection = Nothing
        ' The print button is enabled before validation, so it stays enabled even when the date
        ' checks below return Nothing.
        PrintButton.Enabled = True

        If _batchDate.Year < 1990 Or _batchDate.Year > 2100 Then
            Dim result = MsgBox("Valid Date Required.")
            Return Nothing
        End If

        ' The absolute value rejects dates on either side of today. A batch date 41 days earlier
        ' or later fails, while one exactly 40 days away passes.
        dayDifference = Math.Abs(DateDiff(DateInterval.Day, _batchDate, Today))
        If dayDifference > 40 Then
            MsgBox("Invalid check date advise Finances before proceding with credit return.") : Return Nothing
        End If
        selection = New BatchFormSelection
        selection.IsPrinted = False
        selection.AccountId = AppContext.Codes.Id
        ' IssueDate is today, while the statement below is taken as of _batchDate.
        selection.IssueDate = Today()

        Dim matched As Boolean = True

        ' This matches the first checked radio in this order. If none is checked, Status is never
        ' set and the kind stays None, so the statement takes payments of every kind.
        _lastKind = Contact.DepositMonthScope.None
        Select Case matched
            Case FirstOptionRadio.Checked
                selection.Status = Contact.DepositMonthScope.Refund
                _lastKind = Contact.DepositMonthScope.Refund
            Case RadioKindTwo.Checked
                selection.Status = Contact.DepositMonthScope.Transfer
                _lastKind = Contact.DepositMonthScope.Transfer

            Case DetailRadio.Checked
                selection.Status = Contact.DepositMonthScope.Applied
                _lastKind = Contact.DepositMonthScope.Applied
        End Select

        loadTotals = True

        ' The statement is filtered to the chosen kind and dated at the batch date, then serves as
        ' the selection's line collection.
        statement = New BalanceStatement(AppContext.AppDatabase.Connection, AppContext.Codes.Id, True).ForKind(_lastKind).AsOf(_batchDate)
        selection.Lines = statement

        If _lastKind = Contact.DepositMonthScope.Applied Then
            BuildLines(selection)
        End If

        ' The selection is recorded in _entries only after every date check has passed.
        _entries.AddItem(selection)

        Return selection

    End Function

    Private Sub BuildLines(ByVal selection As BatchFormSelection)

        For Each account As AppSettings In _formFilter

            ' Accounts in _formFilter whose members do not include the current Codes.Id are
            ' skipped.
            If Not account.Members.Includes(AppContext.Codes.Id) Then Continue For

            Dim layout As New ColumnLayout(AppContext.AppDatabase.Connection, account, AppContext.Codes.Id)

            ' Each account gets its own statement, which is used both to load the layout and to
            ' compute each invoice's open balance.
            Dim statement As New BalanceStatement(AppContext.AppDatabase.Connection, AppContext.Codes.Id, account)
            layout.LoadFrom(statement)
            For Each item As Invoice In layout

                ' Invoices posted on the batch date are kept; only those posted later are skipped.
                If item.PostDate > _batchDate Then Continue For

                Dim openAmount = item.OpenBalance(statement)

                ' Zero or negative open balances produce no line, so only invoices that still owe
                ' money are applied.
                If openAmount <= 0 Then Continue For

                Dim line As New Contact
                line.Invoice = item
                line.Selection = selection
                line.PayerId = item.AccountId
                line.Account = account
                line.Amount = openAmount

                line.Status = Contact.DepositMonthScope.Applied

                line.CreatedOn = Today()

                ' Lines are appended to the statement that CreateInvoice assigned to
                ' selection.Lines.
                selection.Lines.AddItem(line)

            Next item

        Next account

    End Sub
End Class
