' Lets the user drill from year to month to a grid of deposit entries, and records which bookings
' of the loaded entry are paid. LoadYears reloads _entries and fills the year list, LoadMonths
' fills months for the chosen year, and RefreshGrid lists that month's entries with booking counts
' and totals. LoadSelectedInvoice puts the first entry into the shared _currentFilter field.
' SaveInvoice reads ItemGrid rows to mark each booking paid or unpaid, then clears _currentFilter
' and reruns LoadMonths and RefreshGrid. Grid column keys and messages are looked up in
' ResourceStrings by number.
Imports JasperDataLayer

Partial Public Class DepositBatchForm
    Inherits System.Windows.Forms.Form
    Implements ChangeBroadcaster.ISubscriber

    ''' <summary>
    ''' Only the first item from GetItems(False) is used. If it has no bookings once its details are
    ''' loaded, it is deleted, dropped from _entries and the field is cleared. Otherwise the panel
    ''' is toggled, its category is loaded and printing is disabled.
    ''' </summary>
    Private Sub LoadSelectedInvoice()
        Dim debt = _entries.GetItems(False)
        If debt.Count > 0 Then 'Has Search Result
            Dim vDebt As DepositItem
            vDebt = debt(0)
            If IsNothing(vDebt) Then Exit Sub
            _currentFilter = vDebt
            ' Details must be loaded here, since the booking check below depends on them.
            _currentFilter.LoadDetails(AppContext.Session.Current)
            'Check Again
            If IsNothing(_currentFilter.Bookings) OrElse _currentFilter.Bookings.Count = 0 Then
                'No Debt
                DirectCast(_currentFilter, IEditable(Of DepositItem)).Delete()
                ExecuteSafely(_currentFilter)
                _entries.Remove(_currentFilter)
                _currentFilter = Nothing
            Else
                ToggleExpandPanel()
                LoadCategory(_currentFilter)
                PrintButton.Enabled = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' A year is added only when it is greater than the last one added, so the list is distinct
    ''' only if entries arrive in ascending date order. For example, years 2019, 2019, 2020, 2018
    ''' give 2019 and 2020, and 2018 is skipped. Years outside 2000 to 2180 are ignored.
    ''' </summary>
    Private Sub LoadYears()
        SelectedList.Items.Clear()
        AvailableList.Items.Clear()
        SelectionGrid.Visible = False
        Dim lastYear As Integer = 0
        _entries.Reload()
        For Each mCredit In _entries.GetItems(True)
            Dim vYear As Integer = mCredit.DocumentDate.Year
            If vYear > 2180 Or vYear < 2000 Then Continue For
            If vYear > lastYear Then
                SelectedList.Items.Add(vYear)
                lastYear = vYear
            End If
        Next

        If SelectedList.Items.Count > 0 Then SelectedList.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Uses the same rising-value rule as LoadYears, but for months of the selected year. Each
    ''' MonthItem keeps the full DocumentDate of the first entry seen for that month.
    ''' </summary>
    Private Sub LoadMonths()
        If SelectedList.SelectedIndex < 0 Then
            Exit Sub
        End If
        Dim iYear = CInt(SelectedList.SelectedItem)
        If iYear <= 0 Then Exit Sub 'Don't Run
        AvailableList.Items.Clear()
        Dim iMonth As Integer = 0
        For Each mCredit In _entries.GetItems(True).ByYear(iYear)
            Dim vDate = mCredit.DocumentDate
            Dim vMonth = vDate.Month
            If vMonth > iMonth Then
                AvailableList.Items.Add(New MonthItem(mCredit.DocumentDate))
                iMonth = vMonth
            End If
        Next
        If AvailableList.Items.Count > 0 Then AvailableList.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' If the selected item is not a MonthItem, dtDate keeps the default Date in year 1, so the
    ''' year check below exits.
    ''' </summary>
    Private Sub RefreshGrid()
        If AvailableList.SelectedIndex < 0 Then Exit Sub
        Dim dtDate As Date
        Dim vMonthItem = TryCast(AvailableList.SelectedItem, MonthItem)
        If Not IsNothing(vMonthItem) Then dtDate = vMonthItem.Date
        If dtDate.Year < 2000 Then Exit Sub

        SelectionGrid.Visible = True
        ' Setting Rows.Count to 1 keeps only header row 0 and drops all data rows. Redraw stays
        ' off while rows are added.
        ItemGrid.Rows.Count = 1
        SelectionGrid.Redraw = False
        SelectionGrid.Rows.Count = 1
        Dim deptCount As Integer = 0
        Dim debitTotal As Decimal = 0
        For Each mCredit In _entries.GetItems(True).ByMonth(dtDate)
            If IsNothing(mCredit) Then Continue For
            mCredit.LoadDetails(AppContext.Session.Current)
            Dim newRow = SelectionGrid.Rows.Add
            newRow.UserData = mCredit
            ' The shown number is offset by 10000, so entry 25 displays as 10025.
            newRow(ResourceStrings.GetString(29489)) = mCredit.Number + 10000
            newRow(ResourceStrings.GetString(29512)) = mCredit.DocumentDate
            newRow(ResourceStrings.GetString(29535)) = Booking.KindName(CByte(mCredit.Kind), False)
            Dim rowCount = mCredit.CountBookings()
            ' Booking counts and amounts are summed across every entry listed, for the labels
            ' below the grid.
            deptCount = deptCount + rowCount
            newRow(ResourceStrings.GetString(29544)) = rowCount
            Dim rowTotal = mCredit.TotalAmount()
            debitTotal += rowTotal
            newRow(ResourceStrings.GetString(25624)) = rowTotal
        Next
        SelectionGrid.Redraw = True
        CountLabel2.Text = deptCount.ToString
        ColumnLabel.Text = Format(debitTotal, ResourceStrings.GetString(2256))

    End Sub

    ''' <summary>
    ''' Checks length only: any non-null string of exactly six characters passes, whatever its
    ''' content.
    ''' </summary>
    Private Function IsValidCode(code As String) As Boolean
        If code Is Nothing OrElse code.Length <> 6 Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' A missing item and a Kind of zero or less show the same message. If EndDateEdit holds no
    ''' Date, vDateCheck stays in year 1 and fails the 2002 to 2100 range.
    ''' </summary>
    Private Function ValidateInvoice(item As DepositItem) As Boolean
        If IsNothing(item) Then
            MsgBox(ResourceStrings.GetString(29577))
            Return False
        ElseIf item.Kind <= 0 Then
            Dim answer = MsgBox(ResourceStrings.GetString(29577))
            Return False
        End If
        Dim vDateCheck As Date
        'Check Date
        If TypeOf EndDateEdit.Value Is Date Then vDateCheck = CDate(EndDateEdit.Value)
        If vDateCheck.Year < 2002 Or vDateCheck.Year > 2100 Then
            MsgBox(ResourceStrings.GetString(29698))
            Return False
        End If

        Return True
    End Function
    Private Sub SaveInvoice(item As DepositItem)
        If IsNothing(item) Then Exit Sub
        ' Nothing is saved when AppContext.RememberUser is set.
        If AppContext.RememberUser Then Exit Sub
        If ValidateInvoice(item) = False Then Exit Sub
        Dim vDatePayment As Date
        If TypeOf EndDateEdit.Value Is Date Then vDatePayment = CDate(EndDateEdit.Value)
        Dim hasPayed As Boolean = False
        Dim mRemovePayment As New AccountTotalsLoader
        ' Row 0 is the header. Each data row's booking is taken from the UserData of the cell in
        ' the resource-named column.
        For Each vRow As C1.Win.C1FlexGrid.Row In ItemGrid.Rows
            If IsNothing(vRow) Then Continue For
            If vRow.Index = 0 Then Continue For
            Dim cel = ItemGrid.GetCellRange(vRow.Index, ItemGrid.Cols(ResourceStrings.GetString(28284)).Index)
            Dim vPayment = TryCast(cel.UserData, Booking)
            If IsNothing(vPayment) Then Continue For 'Nothing Payment Data
            ' A Debt booking counts as paid only when Booking.IsValidCode accepts the row code and
            ' the row is marked. Its code is then stored with two resource substrings removed.
            ' Otherwise it is unpaid, queued for removal, and its open flag follows the row
            ' status.
            If item.Kind = Booking.ReportKind.Debt Then
                'Payment Debt
                Dim isPayed As Boolean = True
                Dim vCode = GetRowCode(vRow.Index)
                ' Because And does not short-circuit, IsRowMarked runs even when the code check
                ' fails.
                If Booking.IsValidCode(vCode) And IsRowMarked(vRow.Index) Then
                    If Not IsNothing(vCode) Then vPayment.Code = vCode.Replace(ResourceStrings.GetString(28336), "").Replace(ResourceStrings.GetString(29771), "")
                    vPayment.IsPaid = True
                    vPayment.IsOpen = False
                    hasPayed = True
                Else
                    vPayment.IsPaid = False
                    mRemovePayment.AddItem(vPayment)
                    If IsRowStatusOpen(vRow.Index) Then
                        vPayment.IsOpen = True
                    Else
                        vPayment.IsOpen = False
                    End If
                End If
            ElseIf item.Kind = Booking.ReportKind.Deposit Or item.Kind = Booking.ReportKind.Interest Then
                'Payment Deposit Or Interest
                If CBool(vRow(ResourceStrings.GetString(28535))) Then 'Payment
                    vPayment.IsPaid = True
                    hasPayed = True
                Else
                    vPayment.IsPaid = False
                    mRemovePayment.AddItem(vPayment)
                End If
            End If
        Next
        ' If any row was paid, the entry is completed and takes the payment date. Every booking in
        ' its list is linked and marked paid, and the removal loop below then resets each queued
        ' one.
        If hasPayed = True Then
            _currentFilter.IsCompleted = True
            _currentFilter.DocumentDate = vDatePayment
            For Each mCreditPayment In _currentFilter.Bookings
                mCreditPayment.Deposit = _currentFilter
                mCreditPayment.IsPaid = True
            Next

            ExecuteSafely(item)
            ShowSummary(item)
            ActionsGroup.Enabled = True
            FilterGroup.Enabled = True
            NewButton2.Enabled = True
            NewButton.Enabled = True
            DeleteButton.Enabled = True
            CancelButton2.Visible = False
            ActionPanel.Visible = False

        Else
            ' With no paid rows the view is reset, but the removal loop and the report prompt
            ' below still run.
            MsgBox(ResourceStrings.GetString(29774))
            ResetView()
        End If

        'Remove UnUsed
        Dim mRemoveCincompleted = New AccountTotalsLoader
        For Each mCreditPayment In mRemovePayment
            mCreditPayment.Deposit = Nothing
            mCreditPayment.IsPaid = False
            item.Bookings.Remove(mCreditPayment)
        Next
        ' Persists the queued bookings after they are unlinked and marked unpaid.
        mRemovePayment.SaveAll(AppContext.Session.Current)

        If MsgBox(ResourceStrings.GetString(29908), MsgBoxStyle.YesNo, ResourceStrings.GetString(29971)) = MsgBoxResult.Yes Then
            ' The report receives both the saved item and the bookings taken off it.
            RenderReport(item, mRemovePayment)
        End If
        'Save Completed
        'Hide All
        DetailsGroup.Visible = False
        If Not PrintButton.Enabled Then PrintButton.Enabled = True
        ' The field is cleared before LoadMonths and RefreshGrid run, so the lists rebuild from
        ' _entries.
        _currentFilter = Nothing
        If ConfirmGroup.Visible = False Then ToggleExpandPanel()
        LoadMonths() 'Refresh Month
        RefreshGrid()

    End Sub

    ''' <summary>
    ''' Returns an empty string for a missing row, a negative index or an empty cell. When
    ''' formatText is given, the value goes through Format; otherwise it is converted with CStr.
    ''' </summary>
    Private Function GetCellText(row As C1.Win.C1FlexGrid.Row, columnIndex As Integer, Optional formatText As String = "") As String
        If IsNothing(row) Then Return ""
        If columnIndex < 0 Then Return ""
        If row(columnIndex) Is Nothing Then Return ""
        If formatText.Length > 0 Then

            Return Format(row(columnIndex), formatText)
        Else
            Return CStr(row(columnIndex))
        End If
    End Function
    ''' <summary>
    ''' Same as the index overload, but it also returns an empty string for a null or empty column
    ''' name.
    ''' </summary>
    Private Function GetCellText(row As C1.Win.C1FlexGrid.Row, columnName As String, Optional formatText As String = "") As String
        If IsNothing(row) Then Return ""
        If IsNothing(columnName) Then Return ""
        If columnName.Length <= 0 Then Return ""
        If row(columnName) Is Nothing Then Return ""
        If formatText.Length > 0 Then
            Return Format(row(columnName), formatText)
        Else
            Return CStr(row(columnName))
        End If
    End Function
    ''' <summary>
    ''' Treats row 0 of the column as its header and returns it only when that cell holds a String.
    ''' </summary>
    Private Function GetColumnHeader(column As C1.Win.C1FlexGrid.Column) As String
        If IsNothing(column) Then Return ""
        If column(0) Is Nothing Then Return ""
        If TypeOf column(0) IsNot String Then Return ""
        Return CStr(column(0))
    End Function
End Class
