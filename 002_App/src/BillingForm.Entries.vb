' Keeps the billing form's grids and total labels in step with the loaded data. DetailGrid gets
' one row per entry from _creditCardProcessor, and each row keeps its entry in UserData so it can
' be found again by reference. FormatEntryGrid sets the balance cell text and colours for
' EntryGrid rows that hold an Invoice. CommitEntry and DeleteSelectedEntry save an invoice to the
' current application database, then update _batch and the rows. Deletion ends with a fixed chain
' of refreshes, with FormatEntryGrid running last on whatever rows EntryGrid then holds.
Partial Public Class BillingForm
	Inherits System.Windows.Forms.Form
	Implements StringTable2.IEventSink, ChangeBroadcaster.ISubscriber

	''' <summary>
	''' A Nothing entry adds nothing. Without replacedRow the row is appended; with it, the new row
	''' takes the old row's place.
	''' </summary>
	Private Sub AddEntryRow(ByVal entry As Contact, Optional ByVal replacedRow As C1.Win.C1FlexGrid.Row = Nothing)
		If (entry Is Nothing) Then Return
		With DetailGrid
			.Redraw = False
			Dim newRow As C1.Win.C1FlexGrid.Row
			If replacedRow Is Nothing Then
				newRow = .Rows.Add()
			Else
				' Inserting at the old row's index pushes that row down one place, so removing it
				' afterwards leaves the new row where the old one was. For example, replacing row
				' 3 puts the new row at 3, moves the old row to 4, then drops it.
				newRow = .Rows.Insert(replacedRow.Index)
				.Rows.Remove(replacedRow)
			End If
			newRow.UserData = entry
			' Stores the row's index at the time it is added; later removals do not renumber it.
			newRow.Item(StringTable.GetString(41540)) = newRow.Index
			' Dates in year 2001 or earlier stay blank, so a default DateTime (year 1) shows an
			' empty cell.
			If entry.EntryDate.Year > 2001 Then newRow.Item(StringTable.GetString(23499)) = entry.EntryDate
			newRow.Item(StringTable.GetString(23522)) = entry.Reference
			' Only the reference cell is coloured, and overdue wins over cleared when both are
			' set.
			If entry.IsOverdue Then
				Dim cellRange As C1.Win.C1FlexGrid.CellRange = .GetCellRange(newRow.Index, .Cols(StringTable.GetString(23522)).Index)
				cellRange.StyleNew.BackColor = Color.Red
				cellRange.StyleDisplay.ForeColor = Color.White
			ElseIf entry.IsCleared Then
				Dim cellRange As C1.Win.C1FlexGrid.CellRange = .GetCellRange(newRow.Index, .Cols(StringTable.GetString(23522)).Index)
				cellRange.StyleNew.BackColor = Color.Green
				cellRange.StyleDisplay.ForeColor = Color.White
			End If
			' The description is the default. Current scope replaces it with the account name, and
			' every other scope keeps the description.
			newRow.Item(StringTable.GetString(23541)) = entry.Description
			If entry.Scope = Contact.DepositMonthScope.Current Then
				newRow.Item(StringTable.GetString(23541)) = entry.AccountName
			ElseIf entry.Scope = Contact.DepositMonthScope.Previous Then
				newRow.Item(StringTable.GetString(23541)) = entry.Description
			End If
			newRow.Item(StringTable.GetString(23473)) = entry.Amount.ToString(StringTable.GetString(2256))
			newRow.Item(StringTable.GetString(23486)) = entry.Memo
			' A positive PaymentId whose Payment is Nothing gives an empty cell rather than the
			' fixed text used for unpaid entries.
			If entry.PaymentId > 0 Then
				Dim paidOnText As String = ""
				If (Not (entry.Payment Is Nothing)) Then paidOnText = entry.Payment.PaidOn.ToString(StringTable.GetString(13879))
				newRow.Item(StringTable.GetString(41611)) = paidOnText
			Else
				newRow.Item(StringTable.GetString(41611)) = StringTable.GetString(41626)
			End If
			.Redraw = True
		End With
	End Sub
	''' <summary>
	''' Matches by reference, removes only the first matching row, and does nothing when no row
	''' holds the entry.
	''' </summary>
	Private Sub RemoveEntryRow(ByVal entry As Contact)
		
		For Each row As C1.Win.C1FlexGrid.Row In DetailGrid.Rows
			If row.UserData Is entry Then
				DetailGrid.Rows.Remove(row)
				Exit Sub
			End If
		Next
		
	End Sub
	''' <summary>
	''' Does nothing until a processor is loaded.
	''' </summary>
	Private Sub RefreshDetailGrid()
		If _creditCardProcessor Is Nothing Then Return
		Dim snapshot As BalanceStatement = _creditCardProcessor.Clone()
		With DetailGrid
			.Redraw = False
			' Setting the row count to 1 drops every row except the header row.
			.Rows.Count = 1
			'Create each row
			For Each entry As Contact In _creditCardProcessor
				' Excluded entries get no row, while the grand total below is taken from the
				' processor, not counted from the grid rows.
				If entry.Scope = Contact.DepositMonthScope.Excluded Then Continue For
				AddEntryRow(entry)
			Next
			' Setting Row to -1 leaves no row selected after the rebuild.
			.Row = -1
			.Redraw = True
		End With
		GrandTotalLabel.Text = _creditCardProcessor.GetTotal(False, False).ToString(StringTable.GetString(2256))
	End Sub
	Private Sub FormatEntryGrid()
		' The permission picks between the two colour schemes for positive balances.
		Dim highlightArrears As Boolean = Settings.Permissions.IsGranted(AppContext.Codes.HighlightArrears)
		EntryGrid.Rows.Item(0).AllowMerging = True
		Dim invoice As Invoice
		For Each row As C1.Win.C1FlexGrid.Row In EntryGrid.Rows
			invoice = TryCast(row.UserData, Invoice)
			' Rows without an Invoice, such as the header row, are left untouched.
			If invoice Is Nothing Then Continue For
			Dim balance As Decimal = invoice.Balance
			Dim balanceText As String = ""
			Dim balanceCell As C1.Win.C1FlexGrid.CellRange = EntryGrid.GetCellRange(row.Index, EntryGrid.Cols(StringTable.GetString(28303)).Index)
			' A positive balance is also written to two other columns of the row, along with a
			' flag set to True.
			If balance > 0 Then
				balanceText = balance.ToString(StringTable.GetString(2256))
				If highlightArrears Then
					balanceText += StringTable.GetString(41657)
					balanceCell.StyleNew.BackColor = Color.Salmon
					balanceCell.Style.ForeColor = Color.Black
				Else
					balanceText += StringTable.GetString(41688)
					balanceCell.StyleNew.BackColor = Color.White
					balanceCell.Style.ForeColor = Color.Red
				End If
				row.Item(StringTable.GetString(41179)) = balance.ToString(StringTable.GetString(2256))
				row.Item(StringTable.GetString(41150)) = True
			ElseIf balance = 0 Then
				' Status codes 0 to 3 each pick a text; code 3 appends to an empty string, which
				' gives the same result. Any other code leaves the cell empty.
				Select Case invoice.GetStatusCode()
					Case 0 : balanceText = StringTable.GetString(41725)
					Case 1 : balanceText = StringTable.GetString(41734)
					Case 2 : balanceText = StringTable.GetString(41787)
					Case 3 : balanceText += StringTable.GetString(41860)
				End Select
				balanceCell.StyleNew.BackColor = Color.Green
				balanceCell.Style.ForeColor = Color.White
			ElseIf balance < 0 Then
				' A credit is shown as a positive amount after a prefix, so a balance of -25.50
				' displays as the prefix followed by 25.50.
				Dim credit As Decimal = -1 * balance
				balanceText = StringTable.GetString(41903) & credit.ToString(StringTable.GetString(2256))
				balanceCell.StyleNew.BackColor = Color.Green
				balanceCell.Style.ForeColor = Color.White
			End If
			balanceCell.Data = balanceText
		Next
	End Sub
	''' <summary>
	''' The labels are cleared first so they stay blank when either source is missing.
	''' </summary>
	Private Sub UpdateTotals()
		BalanceLabel.Text = ""
		ColumnCountLabel.Text = ""
		DifferenceLabel.Text = ""
		HintLabel2.Text = ""

		If _batch Is Nothing Or _creditCardProcessor Is Nothing Then Return
		Dim batchTotal As Decimal = _batch.GetBatchTotal()
		Dim statementTotal As Decimal = _creditCardProcessor.GetTotal(False, False)
		' For example, a batch total of 100 and a statement total of 80 give a difference of 20.
		Dim difference As Decimal = batchTotal - statementTotal
		Dim unposted As Decimal = _batch.GetUnposted()
		BalanceLabel.Text = batchTotal.ToString(StringTable.GetString(2256))
		ColumnCountLabel.Text = statementTotal.ToString(StringTable.GetString(2256))
		DifferenceLabel.Text = difference.ToString(StringTable.GetString(2256))
		HintLabel2.Text = unposted.ToString(StringTable.GetString(2256))
		' Red means something is still unposted; zero or a negative amount shows lime.
		If unposted > 0 Then
			HintLabel2.BackColor = Color.Red
			HintLabel2.ForeColor = Color.White
		Else
			HintLabel2.BackColor = Color.Lime
			HintLabel2.ForeColor = Color.Black
		End If
	End Sub
	''' <summary>
	''' Returns False after showing the error when Save throws, and then leaves _batch and the rows
	''' unchanged.
	''' </summary>
	Friend Function CommitEntry(ByVal entry As Invoice) As Boolean
		Dim failed As Boolean = False
		' Both flags are read before Save, so the branch below follows the state the entry had
		' when it was passed in.
		Dim isNew As Boolean = CType(entry, IEditable(Of Invoice)).IsNew
		Dim isDeleted As Boolean = CType(entry, IEditable(Of Invoice)).IsDeleted
		Try : entry.Save(AppContext.AppDatabase.Current)
		Catch ex As Exception
			failed = True
			Dim result As MsgBoxResult = MsgBox(StringTable.GetString(41938) & ex.Message)
		End Try
		If failed Then Return False
		' A new entry joins the batch; a deleted one leaves both the batch and the grid. An
		' existing entry loses its old row, which is rebuilt below with the saved values.
		If isNew Then
			_batch.AddItem(entry)
		ElseIf isDeleted Then
			_batch.Remove(entry)
			RemoveItemRow(entry)
		Else
			RemoveItemRow(entry)
		End If
		' failed is always False at this point, so only deleted entries skip getting a fresh row.
		If Not failed And Not isDeleted Then AddItemRow(entry, Nothing)
		Return Not failed
	End Function
	Private Sub DeleteSelectedEntry()
		If _billingState Is Nothing Then
			DeleteMenuItem.Enabled = False
			Return
		End If
		If Not CanEdit Then
			MsgBox(StringTable.GetString(42090))
			Return
		End If

		' Entries with payments need an extra confirmation, and only an explicit Yes to the
		' general question goes ahead.
		If _billingState.HasPayments Then
			If MsgBox(StringTable.GetString(42352), MsgBoxStyle.YesNo) = MsgBoxResult.No Then Return
		End If
		If MsgBox(StringTable.GetString(42486), MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Return
		' The entry is marked deleted before Save, so the save applies the deletion.
		CType(_billingState, IEditable(Of Invoice)).MarkDeleted()
		Try
			_billingState.Save(AppContext.AppDatabase.Current)
			DeleteMenuItem.Enabled = False
			Dim removed As Boolean = _batch.Remove(_billingState)
		Catch ex As Exception
			Dim result As MsgBoxResult = MsgBox(StringTable.GetString(10419), MsgBoxStyle.Critical)
		End Try
		ClearEditor()

		RefreshBatchHeader()

		RefreshEntryGrid()

		RefreshBatchItems()

		RefreshDetailGrid()

		FormatEntryGrid()

	End Sub
	''' <summary>
	''' A ViewKind outside these three leaves the radios unchanged.
	''' </summary>
	Private Sub SelectKindRadio()
		Select Case ViewKind
			Case Invoice.CollectionStatus.Overdue : KindTwoRadio.Checked = True
			Case Invoice.CollectionStatus.Closed : KindThreeRadio.Checked = True
			Case Invoice.CollectionStatus.Open : KindZeroRadio.Checked = True
		End Select
	End Sub
	''' <summary>
	''' Wired to BrowseButton2.Click. Combo positions 0 to 2 choose a stored name, and any other
	''' position gives an empty name.
	''' </summary>
	Private Sub SettingsComboChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BrowseButton2.Click
		Dim selectedIndex As Integer = CategoryComboBox.SelectedIndex
		If selectedIndex < 0 Then Return
		Dim selectedName As String = ""
		Select Case selectedIndex
			Case 0 : selectedName = Settings.PrimaryName
			Case 1 : selectedName = Settings.SecondaryName
			Case 2 : selectedName = Settings.AlternateName
		End Select
		' A name that passes the check fills NameBox and hides DetailsRadio; otherwise
		' DetailsRadio is shown.
		If SelectionChecker.IsValid(selectedName, 3) Then
			NameBox.Text = selectedName
			DetailsRadio.Visible = False
		Else
			DetailsRadio.Visible = True
		End If
	End Sub
	Private Sub OnEntryClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles NameBox.Validating
	End Sub
	''' <summary>
	''' A value that is not a String counts as empty, and the caret is then placed at the start.
	''' </summary>
	Private Sub CodeTextMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CodeTextBox.MouseClick
		Dim text As String = TryCast(CodeTextBox.Value, String)
		If text Is Nothing OrElse text.Length = 0 Then
			CodeTextBox.Select(0, 0)
		End If
	End Sub
	Private Sub NameTextMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles AmountBox.MouseClick
		Dim text As String = TryCast(AmountBox.Value, String)
		If text Is Nothing OrElse text.Length = 0 Then
			AmountBox.Select(0, 0)
		End If
	End Sub
	Private Sub UpdateCodeHint(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeTextBox.Validated
		CodeHintLabel.Text = Contact.FormatCode(TryCast(CodeTextBox.Value, String))
		' The hint label is shown only when the formatted code is not empty.
		If CodeHintLabel.Text.Length > 0 Then CodeHintLabel.Visible = True Else CodeHintLabel.Visible = False
	End Sub
	Private Sub ValidateEntryClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles CodeTextBox.Validating
		' Skipped until the form has loaded. A failed check only shows a message and does not set
		' e.Cancel, so focus can still leave the box.
		If Not _isLoaded Then Return
		If IsCodeValid() Then Return
		Dim result As MsgBoxResult = MsgBox(StringTable.GetString(42585), MsgBoxStyle.Information, StringTable.GetString(42664))
	End Sub
	Private Sub ValidateSummaryClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles AmountBox.Validating
		If Not _isLoaded Then Return
		If IsAmountValid() Then Return
		Dim result As MsgBoxResult = MsgBox(StringTable.GetString(42585), MsgBoxStyle.Information, StringTable.GetString(42664))
	End Sub
	Private Sub OnSaveClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click
		StoreControlValues()
	End Sub
	Private Sub OnRefreshClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefreshButton.Click
		ReloadData()
	End Sub
End Class
