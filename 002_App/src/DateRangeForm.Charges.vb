' Shows a transaction's ledger lines and calculated charges in two grids and keeps the totals and
' balance labels in step with them. ShowTransaction copies the bound transaction's fields and
' calls RebuildLineGrid, which fills DetailGrid and then RefreshTotals. On the charge side,
' CalculateCharges fills _calculatedCharges, SnapshotCharges clones them into _originalCharges and
' _deletedItems, and RebuildChargeGrid lists _originalCharges in ChargeGrid before refreshing
' totals, so these three must run in that order. Shared state is _boundTransaction, _balanceAmount
' and the _isInitialized flag, which AddChargeRow lowers while it writes cells.
Partial Public Class DateRangeForm
    Inherits System.Windows.Forms.Form
    Implements ChangeBroadcaster.ISubscriber

    ''' <summary>
    ''' Rewrites each detail row's cells from its LedgerEntry and sums quantity and amount, then
    ''' sums the charges and sets the balance to amounts minus charges. For example, lines of 100
    ''' and 50 against charges of 120 and a cancelled 30 give a charge total of 120 and a balance of
    ''' 30.
    ''' </summary>
    Private Sub RefreshTotals()
        Dim chargeTotal, amount, amountTotal As Decimal : amountTotal = 0 : Dim quantityTotal, quantity As Decimal : quantity = 0 : quantityTotal = 0 : Dim entry As LedgerEntry
        Dim shownAmount As Decimal
        For Each row As C1.Win.C1FlexGrid.Row In DetailGrid.Rows
            entry = TryCast(row.UserData, LedgerEntry)
            ' Rows with no LedgerEntry attached, such as the header row, are skipped.
            If entry Is Nothing = True Then Continue For
            quantity = entry.Quantity
            amount = entry.Amount
            row(StringTable.GetString(23415)) = quantity
            row(StringTable.GetString(23432)) = entry.UnitPrice
            row(StringTable.GetString(23443)) = entry.Discount
            row(StringTable.GetString(23454)) = amount
            amountTotal += amount : quantityTotal += quantity
        Next
        shownAmount = _boundTransaction.PaidAmount
        PaidLabel.Text = shownAmount.ToString(StringTable.GetString(18709))
        ' Or evaluates both sides, so the label shows when a positive amount exists or when the
        ' user may view payments.
        If shownAmount > 0 Or AppContext.Current.Permissions.Payments.View.Granted Then
            PaidLabel.Visible = True
        Else : PaidLabel.Visible = False : End If
        ' ErrorLabel follows PaidLabel's visibility, just as HintLabel follows RefundLabel below.
        ErrorLabel.Visible = PaidLabel.Visible
        shownAmount = _boundTransaction.RefundAmount
        RefundLabel.Text = shownAmount.ToString(StringTable.GetString(18709))
        If shownAmount > 0 Or AppContext.Current.Permissions.Refunds.View.Granted Then
            RefundLabel.Visible = True
        Else : RefundLabel.Visible = False : End If
        HintLabel.Visible = RefundLabel.Visible
        LineTotalLabel.Text = quantityTotal.ToString(StringTable.GetString(18709))
        FooterLabel.Text = amountTotal.ToString(StringTable.GetString(2256))
        GrandTotalLabel.Text = FooterLabel.Text
        chargeTotal = 0
        For Each row As C1.Win.C1FlexGrid.Row In ChargeGrid.Rows
            Dim charge As Contact = TryCast(row.UserData, Contact)
            Dim chargeAmount As Decimal = 0
            If charge Is Nothing = True Then Continue For
            ' A cancelled charge adds zero to the charge total.
            If charge.IsCancelled = False Then chargeAmount = charge.Amount
            chargeTotal += chargeAmount
        Next
        ChargeTotalLabel.Text = chargeTotal.ToString(StringTable.GetString(2256))
        ' The balance is kept in a field, so it can still be read after this method returns.
        _balanceAmount = amountTotal - chargeTotal
        DateLabel.Text = _balanceAmount.ToString(StringTable.GetString(2256))
        ' A positive balance (amounts exceed charges) turns red and hides CountLabel. A negative
        ' one, e.g. -50, turns green and shows 50 in CountLabel.
        If _balanceAmount > 0 Then
            DateLabel.BackColor = Color.Red : DateLabel.ForeColor = Color.Black : CountLabel.Visible = False
        ElseIf _balanceAmount < 0 Then
            DateLabel.BackColor = Color.Green : DateLabel.ForeColor = Color.White : CountLabel.Visible = True : CountLabel.Text = (-1 * _balanceAmount).ToString(StringTable.GetString(2256))
        Else : DateLabel.BackColor = Color.Green : DateLabel.ForeColor = Color.White : CountLabel.Visible = False
        End If
        ' HeaderLabel2 appears only together with the overpaid amount.
        HeaderLabel2.Visible = CountLabel.Visible
    End Sub

    Private Sub ShowTransaction()
        ' With nothing bound, the form is left unchanged.
        If _boundTransaction Is Nothing = True Then Exit Sub
        With _boundTransaction
            NotesBox.Text = .Notes
            DatePicker.Value = .TransactionDate
        End With : RebuildLineGrid()
    End Sub


    Private Sub RebuildLineGrid()
        Dim runningTotal As Decimal = 0
        Dim lineNumber As Integer

        If _boundTransaction Is Nothing = True Then Exit Sub
        With DetailGrid
            ' Painting is suspended while rows are added, and the count is cut to 1 so only the
            ' header row remains before the lines are re-added.
            .Redraw = False : .Rows.Count = 1 : .Rows(0).AllowMerging = True
            lineNumber = 1
            ' Each entry of the bound transaction gets one row, and its UserData links it back for
            ' RefreshTotals and DeleteCurrentLine.
            For Each entry As LedgerEntry In _boundTransaction.Entries
                AddEntryRow(entry, Nothing)
            Next
            FooterLabel.Text = runningTotal.ToString(StringTable.GetString(2256))
            ' Row -1 leaves no row selected after the rebuild.
            .Row = -1 : .Redraw = True
        End With : RefreshTotals()
    End Sub


    ''' <summary>
    ''' The new transaction starts unpaid, unposted, not a return and not cancelled, with all three
    ''' dates on today. The detail grid is cut back to its header row.
    ''' </summary>
    Private Sub CreateNewTransaction()
        CurrentTransaction = New Invoice
        With CurrentTransaction
            .Settings = Connection
            .DocumentType = AppContext.Codes.DefaultType
            .IsPaid = False
            .IsPosted = False
            .IsReturn = False
            .IsCancelled = False
            .StartDate = Today
            .EndDate = Today
            .TransactionDate = Today
            .Notes = ""
            DetailGrid.Rows.Count = 1
        End With
    End Sub

    ''' <summary>
    ''' Every command and grid editing follow _isEditable. When it is False, ResetButton is shown
    ''' and swaps its Top position with ClearButton, so two False calls put them back.
    ''' </summary>
    Private Sub UpdateButtonStates()
        SaveCommand.Enabled = _isEditable
        DeleteCommand.Enabled = _isEditable
        AddCommand.Enabled = _isEditable
        NewCommand.Enabled = _isEditable
        CloseCommand2.Enabled = _isEditable
        ExitCommand.Enabled = _isEditable
        DetailGrid.AllowEditing = _isEditable
        If _isEditable = False Then
            ResetButton.Visible = True
            Dim clearTop As Integer = ClearButton.Top
            ClearButton.Top = ResetButton.Top
            ResetButton.Top = clearTop
            ClearButton.Enabled = False
        Else : ClearButton.Enabled = True
        End If
    End Sub

    Private Sub ApplyFormColor()
        ' Read-only takes precedence over the return flag. _boundTransaction is read only when the
        ' form is not read-only.
        If IsReadOnly = True Then
            Me.BackColor = Color.PapayaWhip : ClearButton.Visible = True
        ElseIf _boundTransaction.IsReturn = False Then
            ClearButton.Visible = True : Me.BackColor = Color.PowderBlue
        Else : ClearButton.Visible = True : Me.BackColor = Color.RosyBrown
        End If
    End Sub

    Private Sub CalculateCharges()
        ' The calculator is created on first use and then reused.
        If ChargeCalculator Is Nothing Then ChargeCalculator = New BalanceStatement
        _calculatedCharges = ChargeCalculator.Calculate(CurrentTransaction)
    End Sub

    Private Sub SnapshotCharges()
        If _calculatedCharges Is Nothing Then Exit Sub
        _originalCharges = New BalanceStatement
        _deletedItems = New BalanceStatement
        ' Each charge is cloned twice, so _originalCharges and _deletedItems hold separate copies,
        ' apart from the calculated list and from each other.
        For Each charge As Contact In _calculatedCharges
            _originalCharges.AddItem(CType(CType(charge, IEditable(Of Contact)).Clone(), Contact))
            _deletedItems.AddItem(CType(CType(charge, IEditable(Of Contact)).Clone(), Contact))
        Next
    End Sub

    Private Sub RebuildChargeGrid()
        ' The charge grid draws from the snapshot, so SnapshotCharges must have run first.
        If _originalCharges Is Nothing = True Then Exit Sub
        Dim lineNumber As Integer
        With ChargeGrid
            .Redraw = False : .Rows.Count = 1 : .Rows(0).AllowMerging = True
            lineNumber = 1
            For Each charge As Contact In _originalCharges
                AddChargeRow(charge, Nothing)
            Next
            .Row = -1 : .Redraw = True
        End With : RefreshTotals()
    End Sub

    ''' <summary>
    ''' With no targetRow the charge is appended. Otherwise a new row is inserted at targetRow's
    ''' index and the old row removed, replacing it in place. _isInitialized is lowered while cells
    ''' are written and restored on both exit paths.
    ''' </summary>
    Private Sub AddChargeRow(ByVal charge As Contact, Optional ByVal targetRow As C1.Win.C1FlexGrid.Row = Nothing)
        If charge Is Nothing Then Exit Sub
        Dim wasInitialized As Boolean = _isInitialized
        _isInitialized = False
        With ChargeGrid
            Dim row As C1.Win.C1FlexGrid.Row
            If targetRow Is Nothing Then
                row = .Rows.Add
            Else
                row = .Rows.Insert(targetRow.Index)
                targetRow = .Rows.Remove(targetRow)
            End If
            row.UserData = charge
            row(StringTable.GetString(11216)) = row.Index
            row(StringTable.GetString(23473)) = charge.Amount
            row(StringTable.GetString(23486)) = charge.Description
            ' Charges with no month scope leave the date and status cells blank and set no month
            ' column.
            If charge.Scope = Contact.DepositMonthScope.NotApplicable Then
                row(StringTable.GetString(23499)) = ""
                row(StringTable.GetString(23522)) = ""
                _isInitialized = wasInitialized
                Exit Sub
            Else
                row(StringTable.GetString(23499)) = charge.DueDate.ToString(StringTable.GetString(13879))
                row(StringTable.GetString(23522)) = charge.Status
                ' Only the status cell is coloured: red when cancelled, green when paid. Cancelled
                ' takes precedence if both flags are set.
                If charge.IsCancelled = True Then
                    Dim statusCell As C1.Win.C1FlexGrid.CellRange = .GetCellRange(row.Index, .Cols(StringTable.GetString(23522)).Index)
                    statusCell.StyleNew.BackColor = Color.Red : statusCell.StyleDisplay.ForeColor = Color.White
                ElseIf charge.IsPaid = True Then
                    Dim statusCell As C1.Win.C1FlexGrid.CellRange = .GetCellRange(row.Index, .Cols(StringTable.GetString(23522)).Index)
                    statusCell.StyleNew.BackColor = Color.Green : statusCell.StyleDisplay.ForeColor = Color.White
                End If
                ' The month column shows the month name for a single-month scope or the period
                ' name for a period scope. Any other scope leaves it unset.
                If charge.Scope = Contact.DepositMonthScope.SingleMonth Then
                    row(StringTable.GetString(23541)) = charge.MonthName
                ElseIf charge.Scope = Contact.DepositMonthScope.Period Then
                    row(StringTable.GetString(23541)) = charge.PeriodName
                End If
            End If
        End With : _isInitialized = wasInitialized
    End Sub

    Private Sub DeleteCurrentLine()
        Dim rowIndex As Integer = DetailGrid.Row
        Dim targetRow As C1.Win.C1FlexGrid.Row
        Dim entry As LedgerEntry
        ' Index 0 is the header, and a negative index means no selection, so both exit.
        If rowIndex <= 0 Then Exit Sub
        targetRow = DetailGrid.Rows(rowIndex)
        entry = TryCast(targetRow.UserData, LedgerEntry)
        If entry Is Nothing = True Then Exit Sub
        If MsgBox(StringTable.GetString(23554), MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        ' The entry is marked deleted instead of being dropped, and _hasDeletedLine records that a
        ' line was deleted. Only the grid row is removed, after which totals are recomputed.
        CType(entry, IEditable(Of LedgerEntry)).MarkDeleted()
        _hasDeletedLine = True
        DetailGrid.Rows.Remove(targetRow)
        RefreshTotals()
    End Sub

End Class
