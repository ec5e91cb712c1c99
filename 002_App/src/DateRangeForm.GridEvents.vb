' Keeps three grids in step with the form's selection fields and turns toolbar commands into
' dialogs or new ledger rows. DetailGrid rows carry LedgerEntry objects in _selectedEntry,
' ChargeGrid rows carry Contact objects in _editState, and AccountGrid rows carry Student objects
' in _selectedAccount. Each row-change handler does nothing until _isInitialized is True, and
' treats row 0 as the header. Dialogs receive Me as their saver or store so they can report back.
' New entries are built here, copy state from _boundTransaction, go to AddEntryRow, then
' RefreshTotals, and the last grid row is selected.
Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid


Partial Public Class DateRangeForm
    Inherits System.Windows.Forms.Form
    Implements ChangeBroadcaster.ISubscriber

    ''' <summary>
    ''' Copies the edited cell back into the row's LedgerEntry, found by comparing the edited column
    ''' index with four columns looked up by key. The first matching Case wins. Edits in any other
    ''' column change only the grid cell, but totals are recalculated either way.
    ''' </summary>
    Private Sub OnEntryGridAfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles DetailGrid.AfterEdit
        Dim row As Row = DetailGrid.Rows(e.Row)
        Dim colt As Integer = e.Col
        _selectedEntry = TryCast(row.UserData, LedgerEntry)
        With DetailGrid
            Dim cr As CellRange = .GetCellRange(e.Row, e.Col)
            Select Case colt
                Case .Cols(StringTable.GetString(21927)).Index
                    _selectedEntry.Amount = CDec(cr.Data)
                Case .Cols(StringTable.GetString(22028)).Index
                    ' CByte limits Quantity to 0 through 255. A larger, negative or non-numeric
                    ' value raises an exception instead of being stored.
                    _selectedEntry.Quantity = CByte(cr.Data)
                Case .Cols(StringTable.GetString(22129)).Index
                    _selectedEntry.IsTax1 = CBool(cr.Data)
                Case .Cols(StringTable.GetString(22140)).Index
                    _selectedEntry.IsTax2 = CBool(cr.Data)
            End Select
        End With
        RefreshTotals()

    End Sub

    ''' <summary>
    ''' A click outside the data rows, where MouseRow is -1 or past the last row, sets Row to -1.
    ''' That fires RowColChange, so OnEntryGridRowChanged clears _selectedEntry.
    ''' </summary>
    Private Sub ResetEntryRowOnMouseOut(ByVal sender As Object, ByVal e As System.EventArgs) Handles DetailGrid.Click
        If DetailGrid.MouseRow < 0 Or DetailGrid.MouseRow >= DetailGrid.Rows.Count Then
            DetailGrid.Row = -1
        End If
    End Sub

    ''' <summary>
    ''' Captures the entry of the row being left, before the move happens; RowColChange then
    ''' replaces it with the new row's entry. An r1 of 0 (header) or a value outside the row count
    ''' is ignored.
    ''' </summary>
    Private Sub OnEntryGridBeforeSelection(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles DetailGrid.BeforeRowColChange
        Dim Rng As CellRange = e.OldRange
        Dim rText As Integer = Rng.r1
        ' Until _isInitialized is set, row changes made while the grid is filled do not touch
        ' _selectedEntry.
        If _isInitialized = False Then Exit Sub
        If rText <= 0 Or rText >= DetailGrid.Rows.Count Then Exit Sub
        _selectedEntry = TryCast(DetailGrid.Rows(rText).UserData, LedgerEntry)
    End Sub

    Private Sub OnEntryGridRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DetailGrid.RowColChange
        Dim Seq As Integer = DetailGrid.Row
        If Me._isInitialized = False Then Exit Sub
        ' Any data row is above 0; the header or no selection (-1) leaves no entry selected.
        If Seq > 0 Then
            _selectedEntry = TryCast(DetailGrid.Rows(DetailGrid.Row).UserData, LedgerEntry)
        Else
            _selectedEntry = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Selects the row under the pointer on mouse down. Pressing on the header (0) or on empty
    ''' space (-1) clears the selection instead.
    ''' </summary>
    Private Sub OnEntryGridMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DetailGrid.MouseDown
        Dim Rw As Integer = DetailGrid.MouseRow
        If Rw > 0 Then
            DetailGrid.Row = DetailGrid.MouseRow
        Else
            DetailGrid.Row = -1
        End If
    End Sub

    ''' <summary>
    ''' Tracks the selected Contact in _editState and enables the contact commands only while a
    ''' Contact row is selected.
    ''' </summary>
    Private Sub OnContactGridRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChargeGrid.RowColChange
        Dim Seq As Integer = ChargeGrid.Row
        If Me._isInitialized = False Then Exit Sub
        If Seq > 0 Then
            _editState = TryCast(ChargeGrid.Rows(ChargeGrid.Row).UserData, Contact)
        Else
            _editState = Nothing
        End If
        ContactSelectCommand.Enabled = Not _editState Is Nothing
        ' CloseCommand and CancelCommand copy ContactSelectCommand's state, so all three switch on
        ' and off together.
        CloseCommand.Enabled = ContactSelectCommand.Enabled
        CancelCommand.Enabled = ContactSelectCommand.Enabled
    End Sub

    Private Sub OnContactGridMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ChargeGrid.MouseDown
        Dim Rw As Integer = ChargeGrid.MouseRow
        If Rw > 0 Then
            ChargeGrid.Row = ChargeGrid.MouseRow
        Else
            ChargeGrid.Row = -1
        End If
    End Sub


    Private Sub UpdateAccountButtons(ByVal sender As Object, ByVal e As EventArgs) Handles AccountGrid.RowColChange
        If _isInitialized = False Then Exit Sub
        ' Both commands are disabled and _selectedAccount is cleared first. An early exit on the
        ' header row therefore leaves nothing selected, and only a row holding a Student turns the
        ' commands back on.
        NewCommand.Enabled = False
        AddCommand.Enabled = False
        With AccountGrid
            _selectedAccount = Nothing
            If .Row <= 0 Then Exit Sub
            _selectedAccount = TryCast(.Rows(.Row).UserData, Student)
            If Not _selectedAccount Is Nothing Then
                NewCommand.Enabled = True
                AddCommand.Enabled = True
            End If
        End With
    End Sub

    Private Sub OnAccountGridMouseDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AccountGrid.Click
        If AccountGrid.MouseRow < 0 Or AccountGrid.MouseRow >= AccountGrid.Rows.Count Then
            AccountGrid.Row = -1
        End If
    End Sub

    ''' <summary>
    ''' Opens PrepaidBillingForm in billing mode for Connection, prompting on save only for admins.
    ''' The dialog result is not read; changes return through _billingSaver, which is this form.
    ''' </summary>
    Private Sub OpenNewEntryDialog(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles DeleteCommand.Click
        Dim frmAdd As New PrepaidBillingForm
        frmAdd._promptOnSave = IsAdmin
        frmAdd._selectedStudent = Connection
        frmAdd._isBillingMode = True
        frmAdd._billingSaver = Me
        Dim res As DialogResult = frmAdd.ShowDialog(Me)
    End Sub

    Private Sub HandleAddAccountClick(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles AddAccountCommand.Click
        AddUncategorizedEntry()
    End Sub

    Private Sub HandleRemoveAccountClick(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles NewCommand.Click
        AddEntry()
    End Sub

    Private Sub HandleSaveClick(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles SaveCommand.Click
        AddOpeningBalance()
    End Sub

    ''' <summary>
    ''' Needs a selected account, and shows an error otherwise. Admins answer a yes/no prompt whose
    ''' answer becomes confirmDelete. Non-admins go straight to SaveEntry with False.
    ''' </summary>
    Private Sub DeleteSelectedEntry(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles AddCommand.Click
        If Not _selectedAccount Is Nothing Then
            Dim confdel As Boolean = False
            If IsAdmin Then

                Dim mbs As MsgBoxResult = MsgBox(StringTable.GetString(22151), MsgBoxStyle.YesNo)
                If mbs = MsgBoxResult.Yes Then
                    confdel = True
                End If
            End If
            SaveEntry(confdel)
        Else
            MsgBox(StringTable.GetString(22238), MsgBoxStyle.Critical, StringTable.GetString(22297))
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Opens the editor that matches the selected detail row's EntryType: PrepaidBillingForm with
    ''' _billingResult, or LessonForm with _lessonEntry. Header rows, rows without an entry and any
    ''' other type do nothing.
    ''' </summary>
    Private Sub EditSelectedEntry(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles CloseCommand2.Click
        Dim Seq As Integer = DetailGrid.Row
        If Seq <= 0 Then Exit Sub
        Dim entry As LedgerEntry = TryCast(DetailGrid.Rows(Seq).UserData, LedgerEntry)
        If entry Is Nothing Then Exit Sub
        Select Case entry.EntryType
            Case LedgerEntry.ChargeType.Prepaid
                Dim frmAdd As New PrepaidBillingForm
                frmAdd._selectedStudent = Connection
                frmAdd._isBillingMode = False
                frmAdd._billingSaver = Me
                frmAdd._billingResult = entry
                Dim res As DialogResult = frmAdd.ShowDialog(Me)
            Case LedgerEntry.ChargeType.Lesson
                Dim frmAdd As New LessonForm
                frmAdd._contactInfo = Connection
                frmAdd._isUpdate = False
                frmAdd._lessonEntry = entry
                frmAdd._lessonStore = Me
                Dim res As DialogResult = frmAdd.ShowDialog(Me)
        End Select

    End Sub

    ''' <summary>
    ''' Opens LessonForm with no entry and _isUpdate set to True, using this form as its store.
    ''' </summary>
    Private Sub OpenNewCategoryDialog(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles ExitCommand.Click
        Dim frmAdd As New LessonForm
        frmAdd._contactInfo = Connection
        frmAdd._isUpdate = True
        frmAdd._lessonStore = Me
        Dim res As DialogResult = frmAdd.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' The four contact commands map to AddSchedule, EditSchedule, ReverseSchedule and
    ''' DeleteSchedule.
    ''' </summary>
    Private Sub HandleContactAddClick(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles RefreshCommand2.Click
        AddSchedule()
    End Sub

    Private Sub HandleContactEditClick(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles ContactSelectCommand.Click
        EditSchedule()
    End Sub

    Private Sub HandleContactDeleteClick(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles CancelCommand.Click
        ReverseSchedule()
    End Sub

    Private Sub HandleContactSelectClick(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles CloseCommand.Click
        DeleteSchedule()
    End Sub

    ''' <summary>
    ''' Builds a Rental charge dated today with quantity 1. With no rental it charges 15 to
    ''' _selectedAccount. With a rental from OnSplitSaved it takes the rental's price and student.
    ''' Unlike AddOpeningBalance, the entry is not added to _currentFilter.
    ''' </summary>
    Private Sub SaveEntry(Optional ByVal confirmDelete As Boolean = False, Optional ByVal rental As RentalItem = Nothing)


        Dim ct As LedgerEntry.ChargeType = LedgerEntry.ChargeType.Rental

        Dim entry As New LedgerEntry
        With entry
            .EntryDate = Today
            .EntryType = ct
            .Quantity = 1
            If rental Is Nothing Then
                .Amount = 15D
                .Student = _selectedAccount
            Else
                .Amount = rental.Price
                .Student = rental.Student

            End If


            ' Each tax flag is set only when that tax is enabled and applies to charges. And
            ' evaluates both Value reads.
            If AppContext.Configuration.Billing.Tax1.Enabled.Value And AppContext.Configuration.Billing.Tax1.ApplyToCharges.Value Then
                .IsTax1 = True
            End If
            If AppContext.Configuration.Billing.Tax2.Enabled.Value And AppContext.Configuration.Billing.Tax2.ApplyToCharges.Value Then
                .IsTax2 = True
            End If

            ' State is copied from _boundTransaction before AddEntryRow, so the row is added with
            ' it already in place.
            .CopyBillingState(_boundTransaction)
            AddEntryRow(entry, Nothing)
            'Refresh on screen (grid)
            RefreshTotals()
            'Select the last row in the grid to show the new row added
            DetailGrid.Row = DetailGrid.Rows.Count - 1
        End With



    End Sub

    ''' <summary>
    ''' Opens StudentRentalsForm in split mode with no rental and returns early without a selected
    ''' account. Each rental it reports through RentalCallback is turned into a charge by
    ''' OnSplitSaved.
    ''' </summary>
    Private Sub ShowSplitDialog()
        If _selectedAccount Is Nothing Then Exit Sub
        Dim ch As New StudentRentalsForm
        ch.Settings = _selectedAccount.Family
        ch.Student = _selectedAccount
        ch.Rental = Nothing
        ch.IsSplit = True
        ch.RentalCallback = New StudentRentalsForm.RentalChangedHandler(AddressOf Me.OnSplitSaved)
        Dim ced As DialogResult = ch.ShowDialog(Me)
    End Sub

    Friend Sub OnSplitSaved(ByVal rental As RentalItem)
        ' Leaves confirmDelete at its default of False.
        SaveEntry(, rental)
    End Sub

    Private Sub OnEntryTypeChanged(ByVal entryType As LedgerEntry.ChargeType)


    End Sub

    Private Sub AddOpeningBalance()
        ' An opening balance needs either a selected account or general fees. Both GoTo statements
        ' jump past the error message when one of them holds.
        If Not _selectedAccount Is Nothing Then GoTo skip
        If AppContext.Configuration.Fees.IsGeneral.Value Then GoTo skip
        MsgBox(StringTable.GetString(22336), MsgBoxStyle.Critical, StringTable.GetString(22297))
        Exit Sub

skip:

        ' Sets _hasDeletedLine before the entry is built.
        _hasDeletedLine = True

        Dim entry As New LedgerEntry
        With entry
            .EntryDate = Today
            .EntryType = LedgerEntry.ChargeType.OpeningBalance
            .Quantity = 1
            .Amount = 0
            'Set the amount to the default fee at the time of adding.
            'NOTE: This value may change at a future time.
            If AppContext.Configuration.Fees.DefaultAmount.Value > 0 Then .Amount = CDec(AppContext.Configuration.Fees.DefaultAmount.Value / 100)
            ' General fees are added with no Student; otherwise the selected account is charged.
            If AppContext.Configuration.Fees.IsGeneral.Value Then
                .Student = Nothing
            Else

                .Student = _selectedAccount
            End If

            ' Opening balances test ApplyToFees, whereas SaveEntry tests ApplyToCharges.
            If AppContext.Configuration.Billing.Tax1.Enabled.Value And AppContext.Configuration.Billing.Tax1.ApplyToFees.Value Then
                .IsTax1 = True
            End If
            If AppContext.Configuration.Billing.Tax2.Enabled.Value And AppContext.Configuration.Billing.Tax2.ApplyToFees.Value Then
                .IsTax2 = True
            End If

            .CopyBillingState(_boundTransaction)
            AddEntryRow(entry, Nothing)
            ' Also adds the entry to _currentFilter, after AddEntryRow and before totals are
            ' refreshed.
            _currentFilter.Add(entry)
            'Refresh on screen (grid)
            RefreshTotals()
            'Select the last row in the grid to show the new row added
            DetailGrid.Row = DetailGrid.Rows.Count - 1
        End With


    End Sub


End Class
