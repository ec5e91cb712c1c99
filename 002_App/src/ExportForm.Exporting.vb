' Exports invoices for accounts picked in a grid and shows the results in that grid's month
' columns. ExportSelectedInvoices takes either the current row or all selected rows, gets the
' account from each row's UserData, and exports each account at most once. An account with no
' invoices gets a newly created ColumnLayout, which is exported and then passed to
' FillInvoiceColumns. FillInvoiceColumns writes a CellWrapper for each invoice into a column named
' by a prefix plus year*100+month, and styles each student row and the total row. The GetCellText
' overloads and GetColumnHeader read grid values and return an empty string when the row, column
' or value is missing.
Partial Class ExportForm
    Inherits System.Windows.Forms.Form

    Private Sub FillInvoiceColumns(ByVal aAccount As AppSettings, ByVal aLayout As ColumnLayout)
        Dim cr As C1.Win.C1FlexGrid.CellRange
        If aAccount Is Nothing Then Return
        If aAccount.Students Is Nothing Then Return
        Dim aMonthInvoices As New Collection
        ' Every row styled in this call gets Paused, or Stopped when RadioModeB is checked.
        Dim aStatus As PageStatus = PageStatus.Paused
        If RadioModeB.Checked Then aStatus = PageStatus.Stopped
        If aLayout Is Nothing Then Return
        ' The total row is filled only when the account has more than one student.
        Dim bSeveral As Boolean = aAccount.Students.Count > 1
        With Grid
            ' Rows are matched to the account with Is, so only rows that point to this exact
            ' account object count.
            Dim aRows As New Collection
            For Each aRow As C1.Win.C1FlexGrid.Row In .Rows
                If aRow.UserData Is aAccount Then aRows.Add(aRow)
            Next
            Dim aTotalRow As C1.Win.C1FlexGrid.Row = Nothing
            For Each aRow As C1.Win.C1FlexGrid.Row In aRows
                If aRow Is Nothing Then Continue For
                cr = .GetCellRange(aRow.Index, .Cols(StringTable.GetString(23369)).Index)
                ' The total row is only remembered here and handled after the loop, once all
                ' per-month invoices of every student are known.
                If CStr(cr.Data) = StringTable.GetString(14559) Then
                    aTotalRow = aRow
                Else
                    cr = Grid.GetCellRange(aRow.Index, .Cols(StringTable.GetString(23369)).Index)
                    Dim aStudent As Student = TryCast(cr.UserData, Student)
                    If aStudent Is Nothing Then Continue For
                    Dim aFirstCol As Integer = Grid.Cols(StringTable.GetString(46720)).Index
                    ' Before the invoices are refilled, both columns are set to the same string
                    ' and the cell two columns after the first is cleared.
                    aRow(StringTable.GetString(46720)) = StringTable.GetString(46713)
                    aRow(StringTable.GetString(46782)) = StringTable.GetString(46713)
                    aRow(aFirstCol + 2) = ""
                    For Each aInvoice As Invoice In aLayout
                        If aInvoice Is Nothing Then Continue For
                        Dim aItem As Object
                        For Each aEntry As LedgerEntry In aInvoice.Entries
                            aItem = aEntry
                        Next
                        Dim bFlagged As Boolean = aInvoice.IsFlagged()
                        ' An invoice with no date (MinValue) or a year of 2100 or later is skipped
                        ' and gets no cell.
                        If aInvoice.InvoiceDate = DateTime.MinValue OrElse aInvoice.InvoiceDate.Year >= 2100 Then Continue For
                        Dim aDate As DateTime = aInvoice.InvoiceDate
                        ' The month key is year*100+month, so month 7 of year 2023 gives 202307,
                        ' which is appended to the prefix to name the column.
                        Dim aMonth As Integer = aDate.Year * 100 + aDate.Month
                        ' Only the first invoice seen for a month, across all students of this
                        ' account, is kept for the total row. Later invoices in the same month do
                        ' not replace it.
                        If Not aMonthInvoices.Contains(StringTable.GetString(46954) & aMonth.ToString()) Then
                            aMonthInvoices.Add(aInvoice, StringTable.GetString(46954) & aMonth.ToString())
                        End If
                        Dim aColName As String = StringTable.GetString(46954) & aMonth.ToString()
                        cr = .GetCellRange(aRow.Index, .Cols(aColName).Index)
                        ' A later invoice in the same month overwrites this cell, so the last one
                        ' in layout order stays visible.
                        cr.Data = New CellWrapper(aInvoice, aStudent)
                        ' A flagged invoice also writes its wrapper, in red, into the second reset
                        ' column, so that column ends up showing the last flagged invoice of the
                        ' row.
                        If bFlagged Then
                            cr.StyleNew.BackColor = Color.White
                            cr.Style.ForeColor = Color.Red
                            cr = .GetCellRange(aRow.Index, .Cols(StringTable.GetString(46782)).Index)
                            cr.StyleNew.ForeColor = Color.Red
                            cr.Data = New CellWrapper(aInvoice, aStudent)
                        Else
                            cr.StyleNew.BackColor = GetKindColor(aInvoice)
                        End If
                    Next
                    ApplyRowStyle(aRow, aStatus)
                End If
            Next
            If bSeveral AndAlso aTotalRow IsNot Nothing Then
                ApplyRowStyle(aTotalRow, aStatus)
                For Each aCol As C1.Win.C1FlexGrid.Column In .Cols
                    ' Columns whose first five characters equal the prefix are month columns. Only
                    ' those that have a stored invoice are written into the total row.
                    If Strings.Left(aCol.Name, 5) = StringTable.GetString(46954) Then
                        If aMonthInvoices.Contains(aCol.Name) Then
                            cr = .GetCellRange(aTotalRow.Index, aCol.Index)
                            cr.Data = CType(aMonthInvoices(aCol.Name), Invoice)
                        End If
                    End If
                Next
            End If
        End With
    End Sub

    Private Sub ExportSelectedInvoices()
        Dim aMode As Invoice.FilterMode
        ' With no batch selection, the method only shows a message.
        If _batchSelection Is Nothing Then
            MsgBox(StringTable.GetString(47028), MsgBoxStyle.OkOnly)
        Else
            ' When PeriodRadio is not checked, the method exports a single row. Combo indexes 0, 1
            ' and 2 map to Month, Quarter and Year, and any other index leaves aMode at its
            ' default.
            Dim bSingle As Boolean = Not PeriodRadio.Checked
            If bSingle Then
                Dim aPeriod As Byte = CByte(PeriodCombo.SelectedIndex + 1)
                Select Case aPeriod
                    Case 1
                        aMode = Invoice.FilterMode.Month
                    Case 2
                        aMode = Invoice.FilterMode.Quarter
                    Case 3
                        aMode = Invoice.FilterMode.Year
                End Select
            End If
            With Grid
                Dim aRows As New Collection
                If bSingle Then
                    ' A current row index of 0 or less returns without exporting anything. The
                    ' view is validated before any export starts.
                    If .Row <= 0 Then Return
                    aRows.Add(.Rows(.Row))
                    If Not ValidateViewSelection() Then Return
                Else
                    For Each aRow As C1.Win.C1FlexGrid.Row In .Rows.Selected
                        aRows.Add(aRow)
                    Next
                End If
                ' An account can own several grid rows, so aDone prevents a second export of the
                ' same account.
                Dim aDone As New BatchFormFilter
                For Each aRow As C1.Win.C1FlexGrid.Row In aRows
                    If aRow Is Nothing Then Continue For
                    Dim aAccount As AppSettings = TryCast(aRow.UserData, AppSettings)
                    If aAccount Is Nothing Then Continue For
                    If aDone.Contains(aAccount) Then Continue For
                    Dim bNoInvoices As Boolean = aAccount.Invoices Is Nothing OrElse aAccount.Invoices.Count = 0
                    ' An account with no worker row is skipped and is not marked done.
                    Dim aWorkerRow As C1.Win.C1FlexGrid.Row = FindWorkerRow(aAccount)
                    If aWorkerRow Is Nothing Then Continue For
                    If bNoInvoices Then
                        ' An inactive account with no invoices is skipped.
                        If Not aAccount.IsActive Then Continue For
                        Dim aLayout As ColumnLayout = Nothing
                        ' If the new set cannot be created, the failure is reported and the layout
                        ' stays Nothing, so neither export nor column fill happens.
                        Try
                            aLayout = ColumnLayout.Create(aAccount, AppContext.Codes.DefaultCode, _document, AppContext.CurrentUser, Nothing)
                        Catch ex As Exception
                            MsgBox(StringTable.GetString(40642), MsgBoxStyle.Critical)
                        End Try
                        ' The period filter is applied only in single-row mode.
                        If bSingle AndAlso aLayout IsNot Nothing Then aLayout.SetFilter(aMode)
                        Try
                            If aLayout IsNot Nothing Then aLayout.Export(AppContext.AppDatabase.Connection)
                        Catch ex As Exception
                            MsgBox(StringTable.GetString(40642), MsgBoxStyle.Critical)
                            ' If exporting a new layout fails, the whole method returns, so any
                            ' remaining rows are left unprocessed.
                            Return
                        End Try
                        ' If creating the layout failed, aLayout is Nothing and FillInvoiceColumns
                        ' returns at once.
                        FillInvoiceColumns(aAccount, aLayout)
                    Else
                        If bSingle Then aAccount.Invoices.SetFilter(aMode)
                        Try
                            aAccount.Invoices.Export(AppContext.AppDatabase.Connection)
                            For Each aGridRow As C1.Win.C1FlexGrid.Row In .Rows
                                ' After a successful export, every row of the account is styled
                                ' Stopped, whatever RadioModeB says.
                                If aGridRow.UserData Is aAccount Then ApplyRowStyle(aGridRow, PageStatus.Stopped)
                            Next
                        Catch ex As Exception
                            ' Here a failed export shows the message and moves on to the next row,
                            ' and the account is still marked done.
                            MsgBox(StringTable.GetString(40642), MsgBoxStyle.Critical)
                        End Try
                    End If
                    aDone.AddItem(aAccount)
                Next
            End With
        End If
    End Sub

    ''' <summary>
    ''' Returns an empty string for a missing row, a negative column index or an empty cell. When
    ''' aFormat is given, the text comes from VB Format, otherwise from CStr.
    ''' </summary>
    Private Function GetCellText(ByVal aRow As C1.Win.C1FlexGrid.Row, ByVal aColumn As Integer, Optional ByVal aFormat As String = "") As String
        If aRow Is Nothing Then
            Return ""
        ElseIf aColumn < 0 Then
            Return ""
        ElseIf aRow(aColumn) Is Nothing Then
            Return ""
        ElseIf aFormat.Length > 0 Then
            Return Format(aRow(aColumn), aFormat)
        Else
            Return CStr(aRow(aColumn))
        End If
    End Function

    ''' <summary>
    ''' This overload reads the cell by column name and also returns an empty string when the name
    ''' is Nothing or empty.
    ''' </summary>
    Private Function GetCellText(ByVal aRow As C1.Win.C1FlexGrid.Row, ByVal aColumn As String, Optional ByVal aFormat As String = "") As String
        If aRow Is Nothing Then
            Return ""
        ElseIf aColumn Is Nothing Then
            Return ""
        ElseIf aColumn.Length <= 0 Then
            Return ""
        ElseIf aRow(aColumn) Is Nothing Then
            Return ""
        ElseIf aFormat.Length > 0 Then
            Return Format(aRow(aColumn), aFormat)
        Else
            Return CStr(aRow(aColumn))
        End If
    End Function

    ''' <summary>
    ''' Returns the text in row 0 of the column only when that value is a String. Any other type, or
    ''' Nothing, gives an empty string.
    ''' </summary>
    Private Function GetColumnHeader(ByVal aColumn As C1.Win.C1FlexGrid.Column) As String
        If aColumn Is Nothing Then
            Return ""
        ElseIf aColumn(0) Is Nothing Then
            Return ""
        ElseIf Not TypeOf aColumn(0) Is String Then
            Return ""
        Else
            Return CStr(aColumn(0))
        End If
    End Function

    Private Sub NoOp()
    End Sub

End Class
