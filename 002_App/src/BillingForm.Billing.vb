' The family account window's steps its handlers call: loading the account's invoices and
' payments, opening the invoice editor, the fees and print windows, and the card on file.
Partial Public Class BillingForm

    Private Sub InitializeLookups()
        If Settings Is Nothing Then Return
        _batch = Settings.Transactions()
        RefreshBookings()
    End Sub

    Private Sub InitializeMenus()
        DeleteMenuItem.Enabled = False
    End Sub

    Private Sub InitializeButtons()
        UpdateButtons()
    End Sub

    Private Sub InitializeFilters()
        If FilterComboBox.Items.Count > 0 AndAlso FilterComboBox.SelectedIndex < 0 Then FilterComboBox.SelectedIndex = 0
    End Sub

    ' The account's payments and bookings, tied to its invoices.
    Private Sub RefreshBookings()
        If Settings Is Nothing Then Return
        _creditCardProcessor = New AccountTotalsLoader
        _creditCardProcessor.AddRange(New BalanceStatement(AppContext.AppDatabase.Current, AppContext.Codes.Id, Settings))
        Settings.Bookings = _creditCardProcessor
        If _batch IsNot Nothing Then _batch.LoadFrom(_creditCardProcessor)
    End Sub

    Private Sub RefreshImages()
        FormatEntryGrid()
    End Sub

    Private Sub RefreshSummary()
        UpdateTotals()
    End Sub

    Private Sub RefreshBatchHeader()
        UpdateTotals()
    End Sub

    Private Sub RefreshEntryGrid()
        RefreshBatchItems()
    End Sub

    ' Lists the account's payments, or only those of the selected invoice.
    Private Sub LoadEntries(ByVal allEntries As Boolean)
        Dim inv As Invoice = TryCast(_billingState, Invoice)
        If allEntries OrElse inv Is Nothing Then
            RefreshDetailGrid()
            Return
        End If
        DetailGrid.Rows.Count = 1
        For Each p In inv.Payments
            AddEntryRow(p)
        Next
    End Sub

    Private Sub UpdateButtons()
        Dim hasItem As Boolean = EntryGrid.Row > 0 AndAlso TypeOf EntryGrid.Rows(EntryGrid.Row).UserData Is Invoice
        DeleteMenuItem.Enabled = hasItem AndAlso CanEdit
        SaveCommand.Enabled = CanEdit AndAlso Not AppContext.RememberUser
        PrintCommand.Enabled = Settings IsNot Nothing
        ExportCommand.Enabled = hasItem
    End Sub

    Private Sub OnDetailRowChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DetailGrid.RowColChange
        _bookingDraft = Nothing
        If DetailGrid.Row > 0 Then _bookingDraft = TryCast(DetailGrid.Rows(DetailGrid.Row).UserData, Booking)
    End Sub

    ' Opens the invoice editor on a new invoice of the account.
    Private Sub SaveEntry()
        If Settings Is Nothing OrElse Not CanEdit Then Return
        Dim editor As New DateRangeForm
        editor.Connection = Settings
        editor.IsReadOnly = True
        editor.OwnerWindow = Me
        If editor.ShowDialog(Me) = DialogResult.OK AndAlso editor.CurrentTransaction IsNot Nothing Then
            _batch.AddItem(editor.CurrentTransaction)
            RefreshEntryGrid()
            FormatEntryGrid()
        End If
    End Sub

    ' Opens the invoice editor on the selected invoice.
    Private Sub ExportEntry()
        Dim inv As Invoice = TryCast(_billingState, Invoice)
        If inv Is Nothing AndAlso EntryGrid.Row > 0 Then inv = TryCast(EntryGrid.Rows(EntryGrid.Row).UserData, Invoice)
        If inv Is Nothing Then Return
        Dim editor As New DateRangeForm
        editor.Connection = Settings
        editor.CurrentTransaction = inv
        editor.ChargeCalculator = New BalanceStatement(AppContext.AppDatabase.Current, AppContext.Codes.Id)
        editor.OwnerWindow = Me
        If editor.ShowDialog(Me) = DialogResult.OK Then
            RefreshBookings()
            RefreshEntryGrid()
            RefreshDetailGrid()
            FormatEntryGrid()
        End If
    End Sub

    Private Sub EditBooking()
        ExportEntry()
    End Sub

    ' The family's transactions, printed.
    Private Sub PrintEntry()
        If Settings Is Nothing Then Return
        Dim printForm As New TransactionPrintForm
        printForm.CurrentAccount = Settings
        printForm.CurrentInvoice = TryCast(_billingState, Invoice)
        printForm.SavedTransaction = _batch
        printForm.CurrentBalance = _creditCardProcessor
        printForm.ShowDialog(Me)
    End Sub

    ' The initial fees of the family's students, billed on a new invoice.
    Private Sub AddEntry()
        If Settings Is Nothing OrElse Not CanEdit Then Return
        Dim fees As New FeeSummaryForm
        fees._student = Settings
        fees._parentForm = Me
        fees.ShowDialog(Me)
        _batch = Settings.Transactions()
        RefreshBookings()
        RefreshEntryGrid()
        RefreshDetailGrid()
        FormatEntryGrid()
    End Sub

    ' Deletes the selected payment.
    Private Sub RemoveEntry()
        If DetailGrid.Row <= 0 OrElse Not CanEdit Then Return
        Dim entry As Contact = TryCast(DetailGrid.Rows(DetailGrid.Row).UserData, Contact)
        If entry Is Nothing Then Return
        If MsgBox(StringTable.GetString(42486), MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Return
        CType(entry, IEditable(Of Contact)).MarkDeleted()
        Try
            entry.Commit(AppContext.AppDatabase.Current)
        Catch ex As Exception
            MsgBox(StringTable.GetString(10419), MsgBoxStyle.Critical)
            Return
        End Try
        _creditCardProcessor.Remove(entry)
        RemoveEntryRow(entry)
        RefreshSummary()
        FormatEntryGrid()
    End Sub

    Private Sub ClearEditor()
        _billingState = Nothing
        NameTextBox.Text = ""
        OptionsGroup.Visible = False
    End Sub

    Private Function IsCodeValid() As Boolean
        Dim code As String = TryCast(CodeTextBox.Value, String)
        Return code Is Nothing OrElse code.Length = 0 OrElse Contact.IsCreditCardValid(code)
    End Function

    Private Function IsAmountValid() As Boolean
        Dim expiry As String = TryCast(AmountBox.Value, String)
        Return expiry Is Nothing OrElse expiry.Length = 0 OrElse Contact.IsCreditCardExpiryValid(expiry)
    End Function

    ' Keeps the card of the editor on the account.
    Private Sub StoreControlValues()
        If Settings Is Nothing Then Return
        If Not IsCodeValid() OrElse Not IsAmountValid() Then
            MsgBox(StringTable.GetString(42585), MsgBoxStyle.Information, StringTable.GetString(42664))
            Return
        End If
        Settings.creditCardName = NameBox.Text
        Settings.creditCardNumber = CStr(If(CodeTextBox.Value, ""))
        Settings.expiry = CStr(If(AmountBox.Value, ""))
        Try
            Settings.Save(AppContext.AppDatabase.Connection)
        Catch ex As Exception
            MsgBox(StringTable.GetString(54226), MsgBoxStyle.Critical, StringTable.GetString(54406))
        End Try
    End Sub

    ' Shows the account's card in the editor again.
    Private Sub ReloadData()
        If Settings Is Nothing Then Return
        NameBox.Text = Settings.creditCardName
        CodeTextBox.Value = Contact.GetMaskedCreditCardNumber(Settings.creditCardNumber)
        AmountBox.Value = Contact.MaskExpiry(Settings.expiry)
        CodeHintLabel.Text = Contact.FormatCode(Settings.creditCardNumber)
    End Sub

    Private Sub HoverControl_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
        Dim ctl As Control = TryCast(sender, Control)
        If ctl IsNot Nothing Then ExportFormatControl.HighlightMarkedText(CStr(ctl.Tag))
    End Sub

    Private Sub HoverControl_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        ExportFormatControl.ClearHelpText()
    End Sub

    Private Sub FormatDetailGrid()
        For Each c As C1.Win.C1FlexGrid.Column In DetailGrid.Cols
            If c.DataType Is GetType(Decimal) Then c.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
        Next
    End Sub

    Private Sub SaveGridLayout()
        For Each g In {EntryGrid, DetailGrid}
            For Each c As C1.Win.C1FlexGrid.Column In g.Cols
                WindowPersistence.SaveSetting(Me.Name, g.Name & "." & c.Index, c.Width)
            Next
        Next
    End Sub

    Private Sub RestoreGridLayout()
        For Each g In {EntryGrid, DetailGrid}
            For Each c As C1.Win.C1FlexGrid.Column In g.Cols
                Dim w As Object = WindowPersistence.LoadSetting(Me.Name, g.Name & "." & c.Index)
                If IsNumeric(w) AndAlso CInt(w) > 0 Then c.Width = CInt(w)
            Next
        Next
    End Sub

    Private Sub UpdateCaption()
        If Settings IsNot Nothing Then Me.Text = Settings.Name
    End Sub
End Class
