' Fills the form's item grid with balance entries grouped by account, keeps the total labels in
' step with a Boolean flag column, and switches the panels between browsing and paying.
' LoadCategory walks the filtered accounts in sorted order and asks the selection's statement for
' each account's entries. It adds one row per entry of the chosen scope, and FillRow puts the
' account details on the first row of each group. Each row keeps the account as user data on the
' account cell and the entry on the amount cell, and UpdateTotals and CollectCheckedItems read
' those back. CollectCheckedItems stores unflagged entries in _controller, and a later
' LoadCategory clears the flag on rows whose entry _controller contains, so that set survives a
' reload.
Imports JasperDataLayer
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Partial Public Class DepositBatchForm
    Inherits System.Windows.Forms.Form
    Implements ChangeBroadcaster.ISubscriber


    ''' <summary>
    ''' Rebuilds the grid from the selection. Columns are set up from the closed flag and the scope,
    ''' then rows are added per account and entry, and the panels are switched to paying or browsing
    ''' mode. A Nothing selection, or a selection with Nothing entries, leaves the grid and controls
    ''' unchanged.
    ''' </summary>
    Private Sub LoadCategory(ByVal selection As BatchFormSelection)

        If selection Is Nothing Then
            Return
        End If
        If selection.Entries Is Nothing Then
            Exit Sub
        End If
        Dim payeeName As String = ""
        Dim scope As Contact.DepositMonthScope = selection.Scope
        Dim statement As BalanceStatement = selection.Entries
        Me.PrintButton.Enabled = True
        Dim payMode As Boolean = False
        ' An open selection puts the form in pay mode; a closed one only shows the entries.
        If Not selection.IsClosed Then
            payMode = True
        End If

        With Me.ItemGrid

            ' Drawing is suspended while columns and rows change and is resumed near the end, so
            ' the grid repaints once.
            .Redraw = False
            .AllowMerging = AllowMergingEnum.Free
            ' Only the header row is kept, so rows from an earlier load never mix with the new
            ' ones.
            .Rows.Count = 1
            If payMode Then
                .Cols("Description").Caption = "Pay As..."
                .Cols(StringTable.GetString(28535)).Visible = True
                .Cols("Amount").Width = 145
                .Cols("Balance").Width = 145
            Else
                .Cols("Description").Caption = "Purpose..."
                .Cols(StringTable.GetString(28266)).Visible = False
                .Cols(StringTable.GetString(28271)).Visible = False
                .Cols(StringTable.GetString(28535)).Visible = False

            End If

            ' These settings run after the pay-mode ones and win wherever both touch a column; a
            ' scope other than these two keeps the pay-mode layout.
            Select Case scope
                Case Contact.DepositMonthScope.[Expense]
                    CancelButton2.Enabled = True
                    .Cols(StringTable.GetString(29229)).Visible = True

                    .Cols(StringTable.GetString(28303)).ComboList = StringTable.GetString(29250)
                    .Cols(StringTable.GetString(28266)).Visible = False
                    .Cols(StringTable.GetString(28271)).Visible = False
                    .Cols(StringTable.GetString(28316)).Visible = False
                    .Cols(StringTable.GetString(28303)).Visible = False
                    If payMode Then
                        .Cols(StringTable.GetString(28535)).Visible = True
                    Else
                        .Cols(StringTable.GetString(28535)).Visible = False
                    End If
                Case Contact.DepositMonthScope.[Income]
                    CancelButton2.Enabled = True
                    .Cols(StringTable.GetString(28303)).ComboList = StringTable.GetString(29283)
                    .Cols(StringTable.GetString(28303)).Visible = True
                    If payMode Then
                        .Cols(StringTable.GetString(28266)).Visible = True
                        .Cols(StringTable.GetString(28271)).Visible = True
                    End If
                    .Cols(StringTable.GetString(28316)).Visible = True
                    .Cols(StringTable.GetString(28535)).Visible = False
            End Select

            ' row_ctr numbers account groups, not rows. It rises once after each account that
            ' added rows, so accounts with 2 and 1 matching entries give rows numbered 1, 1 and 2.
            Dim row_ctr As Integer = 1
            Dim grandTotal As Decimal = 0D
            Dim accountTotal As Decimal = 0D
            Dim amount As Decimal = 0D
            Dim tr_ctr As Integer = 0
            ' Sorting first fixes the order in which the account groups appear.
            _formFilter.Sort()
            For Each account As AppSettings In _formFilter
                Dim entries As BalanceStatement = _
                    statement.ForAccount(account)
                If entries Is Nothing OrElse entries.Count = 0 Then
                    Continue For
                End If

                ' The account's first matching entry adds the row that carries the account
                ' details, so an account with no matching entry adds no rows.
                Dim gridRow As Row = Nothing
                Dim firstEntry As Boolean = True

                'add the transactions under here
                accountTotal = 0D
                For Each entry As Contact In entries
                    If entry Is Nothing Then
                        Continue For
                    End If
                    ' Entries of another scope are skipped, so the grid shows one scope at a time.
                    If entry.Scope <> scope Then
                        Continue For
                    End If
                    'only this kind
                    tr_ctr += 1
                    Dim note As String = ""
                    gridRow = .Rows.Add()
                    If firstEntry Then
                        ' Only this row gets the account as row user data, and that is what
                        ' RefreshRowsFor matches on.
                        FillRow(gridRow, account)
                    End If

                    gridRow.Item(StringTable.GetString(11216)) = row_ctr.ToString
                    ' The account is kept on the account cell and the entry on the amount cell;
                    ' UpdateTotals and CollectCheckedItems read the entry back from that cell.
                    Dim crng As C1.Win.C1FlexGrid.CellRange = .GetCellRange(gridRow.Index, .Cols(StringTable.GetString(25665)).Index)
                    crng.UserData = account
                    crng = .GetCellRange(gridRow.Index, .Cols(StringTable.GetString(28284)).Index)
                    crng.UserData = entry
                    gridRow.Item(StringTable.GetString(26128)) = note
                    If scope = Contact.DepositMonthScope.Expense Then
                        gridRow.Item(StringTable.GetString(28303)) = "Copy"
                    End If
                    ' In pay mode this text is left to the check below; otherwise Income shows
                    ' AppliesTo and any other scope shows BankName.
                    If payMode Then

                    ElseIf scope = Contact.DepositMonthScope.Income Then
                        gridRow.Item(StringTable.GetString(28316)) = entry.AppliesTo
                    Else
                        gridRow.Item(StringTable.GetString(28316)) = entry.BankName
                    End If
                    Dim actionCell As C1.Win.C1FlexGrid.CellRange = .GetCellRange(gridRow.Index, .Cols(StringTable.GetString(28303)).Index)
                    ' The action text is picked in order: an AppliesTo longer than one character
                    ' gives a green Copy, else a voided entry gives a red Voided, else Delete.
                    ' This replaces the Copy set above for expenses. StyleNew gives the cell its
                    ' own style, so the colour stays on that cell.
                    If Not entry.AppliesTo Is Nothing AndAlso entry.AppliesTo.Length > 1 Then
                        gridRow.Item(StringTable.GetString(28316)) = entry.AppliesTo
                        gridRow.Item(StringTable.GetString(28303)) = "Copy"
                        actionCell.StyleNew.ForeColor = Color.Green
                    ElseIf entry.IsVoided Then
                        gridRow.Item(StringTable.GetString(28303)) = "Voided"
                        actionCell.StyleNew.ForeColor = Color.Red
                    Else
                        gridRow.Item(StringTable.GetString(28303)) = "Delete"
                    End If
                    amount = entry.Amount
                    gridRow.Item(StringTable.GetString(28284)) = amount
                    ' Every new row starts flagged True; entries already held in _controller come
                    ' back unflagged.
                    gridRow.Item(StringTable.GetString(28535)) = True
                    If Not _controller Is Nothing Then
                        If _controller.Contains(entry) Then
                            gridRow.Item(StringTable.GetString(28535)) = False
                        End If
                    End If
                    grandTotal += amount
                    accountTotal += amount
                    firstEntry = False
                Next
                'new group
                If Not firstEntry Then row_ctr += 1

            Next
            ' Totals are recomputed from the grid's flagged rows, not from the sums gathered in
            ' the loop.
            UpdateTotals()

            .Visible = True
            .Row = -1
            .Redraw = True
            If payMode Then

                ' A count of 1 means only the header is left, so no entry matched; the form then
                ' shows a message and returns to browsing.
                If .Rows.Count > 1 Then
                    ButtonPanel.Visible = True
                    ActionPanel.Visible = True
                    ActionsGroup.Enabled = False
                    FilterGroup.Enabled = False
                    DeleteButton.Enabled = False
                    NewButton.Enabled = False
                    CancelButton2.Visible = True
                    DetailsGroup.Text = "Payee " & payeeName
                    DetailsGroup.Visible = True

                    NewButton2.Enabled = False
                Else
                    MsgBox("No transactions matched the selected criteria.")
                    ResetView()
                End If

            Else
                ActionPanel.Visible = False
                DeleteButton.Enabled = Not AppContext.RememberUser
                DetailsGroup.Visible = True

            End If

            ' The summary is shown on both paths, including after a reset.
            ShowSummary(selection)
        End With

    End Sub

    ''' <summary>
    ''' Writes the account-level values into a group's first row and tags the row with the account;
    ''' a Nothing row or account leaves the row unchanged. RefreshRowsFor also uses it to rewrite
    ''' those values in place.
    ''' </summary>
    Private Sub FillRow(ByVal row As C1.Win.C1FlexGrid.Row, ByVal account As AppSettings)

        If row Is Nothing OrElse account Is Nothing Then
            Exit Sub
        End If
        row.UserData = account
        row(StringTable.GetString(25665)) = account.FormatName(True)
        row(StringTable.GetString(29229)) = account.Number
        Dim partLabel As DepositBatchForm.CellLabel


        Dim description As String = account.GetStudentNames()
        row(StringTable.GetString(23369)) = description
        Dim isValid As Boolean = False


        ' Two CellLabel objects are built from the same account, one with False and one with True,
        ' and each goes into its own column as a cell value.
        partLabel = New DepositBatchForm.CellLabel(account, False)
        Dim fullLabel As New CellLabel(account, True)
        isValid = partLabel.IsValid
        row(StringTable.GetString(28266)) = partLabel
        row(StringTable.GetString(28271)) = fullLabel


    End Sub

    ''' <summary>
    ''' Returns the form to browsing: the grid is emptied and hidden, the pay-mode panels are hidden
    ''' and the filter and action controls are enabled again.
    ''' </summary>
    Private Sub ResetView()
        ItemGrid.Rows.Count = 1
        ItemGrid.Visible = False
        NewButton2.Enabled = Not AppContext.RememberUser
        ActionPanel.Visible = False
        CancelButton2.Visible = False
        ButtonPanel.Visible = False
        DetailsGroup.Visible = False

        NewButton.Enabled = True
        ActionsGroup.Enabled = True
        FilterGroup.Enabled = True
        DeleteButton.Enabled = Not AppContext.RememberUser
        ' An uncommitted filter is ended and executed before its reference is dropped, so pending
        ' edits are applied; when RememberUser is set the filter is kept as it is.
        If Not _currentFilter Is Nothing Then
            If Not AppContext.RememberUser Then
                If Not DirectCast(_currentFilter, IEditable(Of BatchFormSelection)).IsCommitted Then
                    'flush any changes
                    DirectCast(_currentFilter, IEditable(Of BatchFormSelection)).EndEdit()
                    ExecuteSafely(_currentFilter)
                End If
                _currentFilter = Nothing
            End If

        End If
        ' The toggle runs only when the confirm group is hidden, so after a reset the group is
        ' always visible.
        If Not ConfirmGroup.Visible Then
            ToggleExpandPanel()
        End If
        PrintButton.Enabled = False

    End Sub

    ''' <summary>
    ''' Counts the flagged rows and sums the amounts of their entries, read from the amount cell's
    ''' user data; index 0 is the header and is skipped.
    ''' </summary>
    Private Sub UpdateTotals()
        Dim ctr As Integer

        Dim struc_tot As Decimal = 0D
        ctr = 0
        Dim amount As Decimal = 0D
        For Each row As C1.Win.C1FlexGrid.Row In ItemGrid.Rows
            If row Is Nothing Then
                Continue For
            End If
            If row.Index < 1 Then
                Continue For
            End If
            Dim isChecked As Boolean = row.Item(StringTable.GetString(28535))
            If isChecked Then
                ctr += 1
                Dim crg As CellRange = ItemGrid.GetCellRange(row.Index, ItemGrid.Cols(StringTable.GetString(28284)).Index)
                Dim entry As Contact = TryCast(crg.UserData, Contact)
                amount = entry.Amount
                struc_tot += amount
            End If
        Next
        'labels
        CountLabel.Text = ctr
        ' The "#,#" pattern rounds to whole units with group separators, so 1234.56 shows as
        ' 1,235, and a zero total gives an empty label.
        EndLabel.Text = Format(struc_tot, "#,#")
    End Sub

    ''' <summary>
    ''' Dropping the stored entry set makes the next LoadCategory leave every row flagged.
    ''' </summary>
    Private Sub ClearSelection()
        Dim selection As BatchFormSelection = CreateInvoice()
        _controller = Nothing

    End Sub

    ''' <summary>
    ''' Rebuilds _controller from scratch with the entries of rows whose flag is False, skipping the
    ''' header row; LoadCategory later reads this set to bring those rows back unflagged.
    ''' </summary>
    Private Sub CollectCheckedItems(ByVal sender As Object, ByVal e As EventArgs)
        _controller = New BalanceStatement
        For Each r As C1.Win.C1FlexGrid.Row In ItemGrid.Rows
            If r.Index = 0 Then
                Continue For
            End If
            If CBool(r.Item(StringTable.GetString(28535))) Then
                Continue For
            End If
            Dim crg As C1.Win.C1FlexGrid.CellRange = ItemGrid.GetCellRange(r.Index, ItemGrid.Cols(StringTable.GetString(28284)).Index)
            Dim entry As Contact = _
                TryCast(crg.UserData, Contact)
            ' Rows with no entry in the amount cell are skipped.
            If entry Is Nothing Then
                Continue For
            End If
            'do not use the checked items
            _controller.Append(entry)

        Next
    End Sub

    ''' <summary>
    ''' Flips the confirm group and moves the details group to make room. Both layouts keep its
    ''' bottom edge at 513, since 192 + 321 and 12 + 501 both come to 513.
    ''' </summary>
    Private Sub ToggleExpandPanel()
        ConfirmGroup.Visible = Not ConfirmGroup.Visible
        If ConfirmGroup.Visible Then
            PrintButton.Text = "Hide clear acct."
            DetailsGroup.Height = 321
            DetailsGroup.Top = 12 * 16

        Else
            PrintButton.Text = "Show more"
            DetailsGroup.Height = 501
            DetailsGroup.Top = 12
        End If

    End Sub

    ''' <summary>
    ''' Rewrites the account values on rows whose row user data is this account. Only a group's
    ''' first row gets that, so the other rows of the group are left alone. A Nothing account does
    ''' nothing.
    ''' </summary>
    Private Sub RefreshRowsFor(ByVal account As AppSettings)
        If account Is Nothing Then
            Exit Sub
        End If
        For Each r As C1.Win.C1FlexGrid.Row In ItemGrid.Rows
            If r.UserData IsNot account Then
                Continue For
            End If
            FillRow(r, account)
        Next
    End Sub


End Class
