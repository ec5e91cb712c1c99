' Keeps a working copy of an invoice's ledger entries in step with DetailGrid, and edits payment
' schedules shown in ChargeGrid. CopyWorkingBook has to run first, because it creates
' _boundTransaction and _currentFilter, which the entry-adding methods write into. Each grid row
' holds its object in UserData, and UpdateEntryRows uses that to find rows by reference. Every
' change sets _hasDeletedLine and then calls RefreshTotals. Schedule changes go through a modal
' PaymentForm and are collected in _originalCharges or _deletedSchedules.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command

Partial Public Class DateRangeForm
    Inherits System.Windows.Forms.Form


#Region "acct detail"

#End Region

#Region "sub"
    ''' <summary>
    ''' Adds a blank account charge for the selected account. _hasDeletedLine is set on adds too, so
    ''' it works as a general unsaved-changes flag.
    ''' </summary>
    Private Sub AddEntry()
        If _selectedAccount Is Nothing Then
            MsgBox("no acct selected!", vbCritical, "Acct detail")
            Return
        End If

        _hasDeletedLine = True
        Dim d As New LedgerEntry

        With d
            .EntryDate = Today
            .EntryType = LedgerEntry.ChargeType.Account
            .Quantity = 1
            .Amount = 0
            ' A flag starts on only when the setting is both enabled and on by default; otherwise
            ' it keeps the LedgerEntry default.
            If AppContext.Current.Settings.PrimaryFlag.Enabled.Value And AppContext.Current.Settings.PrimaryFlag.DefaultOn.Value Then .PrimaryFlag = True
            If AppContext.Current.Settings.SecondaryFlag.Enabled.Value And AppContext.Current.Settings.SecondaryFlag.DefaultOn.Value Then .SecondaryFlag = True
            .Student = _selectedAccount
            .SetInvoice(_boundTransaction)

            AddEntryRow(d)
            _currentFilter.AddItem(d)

            RefreshTotals()
            ' Rows.Count - 1 is the row AddEntryRow just appended, so the new line gets the
            ' selection.
            DetailGrid.Row = DetailGrid.Rows.Count - 1 'select last row
        End With
    End Sub

    ''' <summary>
    ''' Adds a Note line that has no account, so unlike AddEntry it needs no selected account and
    ''' never calls SetInvoice.
    ''' </summary>
    Private Sub AddUncategorizedEntry()
        _hasDeletedLine = True


        Dim d As New LedgerEntry

        With d
            .EntryDate = Today
            .EntryType = LedgerEntry.ChargeType.Note
            .Quantity = 1
            .Amount = 0
            .Student = Nothing
            AddEntryRow(d)
            _currentFilter.AddItem(d)

            RefreshTotals()
            DetailGrid.Row = DetailGrid.Rows.Count - 1 'select last row
        End With
    End Sub

    ''' <summary>
    ''' Appends entries that were built elsewhere. The invoice is assigned directly rather than
    ''' through SetInvoice, and the totals are refreshed after each line.
    ''' </summary>
    Friend Sub AddEntries(lines As ChargeLineCollection)
        If lines Is Nothing Then Return
        _hasDeletedLine = True


        For Each d In lines
            AddEntryRow(d)
            _currentFilter.AddItem(d)
            d.Invoice = _boundTransaction

            RefreshTotals()
        Next
    End Sub
    ''' <summary>
    ''' Redraws rows for entries that are already shown. A row matches only when its UserData is the
    ''' same object, so entries not in the grid are skipped without an error.
    ''' </summary>
    Friend Sub UpdateEntryRows(lines As ChargeLineCollection)
        If lines Is Nothing Then Return
        _hasDeletedLine = True


        For Each d In lines
            For Each rit As Row In DetailGrid.Rows
                If rit.UserData Is d Then
                    AddEntryRow(d, rit)
                    Exit For
                End If
            Next
        Next
        RefreshTotals()
    End Sub

    Private Sub Placeholder()

    End Sub
    ''' <summary>
    ''' Opens PaymentForm pre-filled with the current balance. On OK, the payment the form leaves in
    ''' _currentPayment becomes a new ChargeGrid row.
    ''' </summary>
    Private Sub AddSchedule()
        Dim d As New PaymentForm
        With d
            ._customer = Connection
            ._currentPayment = Nothing
            ._prefillRequested = True
            ._invoice = _boundTransaction
            ._initialAmount = _balanceAmount
            .Owner = Me
            Dim result = d.ShowDialog
            If result = Windows.Forms.DialogResult.OK Then
                Dim d2 = ._currentPayment
                AddChargeRow(d2, Nothing)
                _originalCharges.AddItem(d2)
                RefreshTotals()
            End If
        End With
    End Sub

    Private Sub EditSchedule()
        ' With no schedule selected, the related command is disabled and nothing opens.
        If _editState Is Nothing Then ContactSelectCommand.Enabled = False : Return
        If _editState.IsRecorded Then
            MsgBox("can't edit recorded trans!", vbCritical, "edit trans")
            Return
        End If
        If _editState.Status = Contact.DepositMonthScope.Pending Then
            MsgBox("can't edit pending trans", vbCritical, "edit trans")
            Return
        End If

        Dim d As New PaymentForm
        With d
            ._customer = Connection
            ._currentPayment = _editState
            ._prefillRequested = False
            ._invoice = _boundTransaction
            .Owner = Me
            Dim result = d.ShowDialog
            If result = Windows.Forms.DialogResult.OK Then
                Dim d2 = ._currentPayment
                ' Passing the current ChargeGrid row makes AddChargeRow replace that row instead
                ' of appending one.
                AddChargeRow(d2, ChargeGrid.Rows(ChargeGrid.Row))
                _originalCharges.AddItem(d2)
                RefreshTotals()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Builds an offsetting copy of the selected schedule. Only pending ones are refused; recorded
    ''' ones can be reversed. For example, 50.00 becomes a new unrecorded, unposted line of -50.00
    ''' dated today with no batch.
    ''' </summary>
    Private Sub ReverseSchedule()
        If _editState Is Nothing Then CancelCommand.Enabled = False : Return
        If _editState.Status = Contact.DepositMonthScope.Pending Then
            MsgBox("can't rev pending trans", vbCritical, "edit trans")
            Return
        End If

        Dim d = TryCast(CType(_editState, IEditable(Of Contact)).Clone, Contact)
        With d
            .Amount *= -1
            d.TransactionDate = Today
            d.Batch = Nothing
            d.IsRecorded = False
            d.IsPosted = False
            AddChargeRow(d, Nothing)
            _originalCharges.AddItem(d)
            RefreshTotals()
        End With
    End Sub
    Private Sub DeleteSchedule()
        If _editState Is Nothing Then CloseCommand.Enabled = False : Return
        If _editState.IsRecorded Then
            MsgBox("can't delete recorded trans!", vbCritical, "delete trans")
            Return
        End If
        If _editState.Status = Contact.DepositMonthScope.Pending Then
            MsgBox("can't delete pending trans. Please remove pending items from tables.", vbCritical, "edit trans")
            Return
        End If

        Dim current = ChargeGrid.Row
        ' Row 0 is the grid's header row, and -1 means nothing is selected, so both return early.
        If current <= 0 Then Return
        Dim ritem = ChargeGrid.Rows(current)


        If MsgBox("delete trans?", MsgBoxStyle.YesNo, "") <> MsgBoxResult.Yes Then Return

        _hasDeletedLine = True
        ' The removed schedule is kept in _deletedSchedules so the deletion can still be acted on
        ' after its row is gone.
        _deletedSchedules.AddItem(_editState)
        ChargeGrid.Rows.Remove(ritem)
        RefreshTotals()
    End Sub
    Private Sub ShowLedgerInfo()
        If Connection Is Nothing Then Return
        With Connection
            ' The labels are cleared before they are filled, so if a lookup below throws, they are
            ' left blank instead of showing the previous values.
            FromLabel.Text = ""
            CodeLabel.Text = ""
            CreatedLabel.Text = ""
            CountLabel2.Text = ""

            FromLabel.Text = .GetField(1)
            CodeLabel.Text = .GetField(2)

            CreatedLabel.Text = CommonHelpers.FormatPhoneNumber(.Phone)
            CountLabel2.Text = CommonHelpers.FormatPhoneNumber(.Fax)
        End With
    End Sub
    Private Sub LoadCategories()
        Dim d = AccountGrid
        ' Setting Rows.Count to 1 keeps only the header row, so every call rebuilds the list from
        ' scratch. Redraw is turned back on at both exits.
        d.Redraw = False : d.Rows.Count = 1
        If Connection Is Nothing OrElse Connection.Students Is Nothing Then d.Redraw = True : Return

        Dim ritem As Student = Nothing
        For Each c In Connection.Students
            ritem = c
            Dim rw = d.Rows.Add
            rw.UserData = c
            rw(StringTable.GetString(19195)) = c.Name
            rw(StringTable.GetString(23362)) = c.Code
        Next
        ' A count of 2 means the header plus exactly one account. That account is selected
        ' automatically and adding is enabled. Any other count leaves nothing selected.
        If d.Rows.Count = 2 AndAlso Not ritem Is Nothing Then
            _selectedAccount = ritem
            AddCommand.Enabled = True
            d.Row = 1
        Else
            d.Row = -1
        End If
        d.Redraw = True
    End Sub

    Private Sub CopyWorkingBook()
        If CurrentTransaction Is Nothing Then Return

        ' Two clones are made: _boundTransaction is the copy being edited, and _backupBook is a
        ' second copy. _originalEntries keeps the source transaction's own collection.
        _boundTransaction = DirectCast(CType(CurrentTransaction, IEditable(Of Invoice)).Clone, Invoice)
        _backupBook = DirectCast(CType(CurrentTransaction, IEditable(Of Invoice)).Clone, Invoice)

        _originalEntries = CurrentTransaction.Entries
        _currentFilter = New ChargeLineCollection


        ' With no entries, the empty _currentFilter is attached to _boundTransaction as is.
        If _boundTransaction.Entries Is Nothing Then _boundTransaction.Entries = _currentFilter : Return
        For Each c In _boundTransaction.Entries
            ' Each entry is cloned into _currentFilter, and that collection then replaces the
            ' entries of the bound copy.
            _currentFilter.AddItem(DirectCast(CType(c, IEditable(Of LedgerEntry)).Clone, LedgerEntry))
        Next
        _boundTransaction.Entries = _currentFilter
    End Sub

    ''' <summary>
    ''' Fills a DetailGrid row from an entry, with column keys taken from StringTable. If
    ''' existingRow is given, the entry goes in its place, keeping the same index.
    ''' </summary>
    Private Sub AddEntryRow(entry As LedgerEntry, Optional existingRow As Row = Nothing)
        If entry Is Nothing Then Return
        With DetailGrid
            Dim rit As Row
            If existingRow Is Nothing Then
                rit = .Rows.Add
            Else
                ' Inserting at the old index pushes the old row down one place, and removing it
                ' puts the new row where the old one was. For example, an old row at 3 moves to 4
                ' and is removed, leaving the new row at 3.
                rit = .Rows.Insert(existingRow.Index)
                .Rows.Remove(existingRow)
            End If
            rit.UserData = entry
            rit(StringTable.GetString(11216)) = rit.Index
            ' The account column is written only when there is an account, so Note lines leave it
            ' empty.
            If Not entry.Student Is Nothing Then rit(StringTable.GetString(23369)) = entry.Student.Name
            rit(StringTable.GetString(23384)) = entry
            rit(StringTable.GetString(21927)) = entry.Amount
            rit(StringTable.GetString(22028)) = entry.Quantity
            rit(StringTable.GetString(22129)) = entry.PrimaryFlag
            rit(StringTable.GetString(22140)) = entry.SecondaryFlag
        End With
    End Sub
#End Region


End Class
