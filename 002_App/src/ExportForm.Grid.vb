' Fills the export grid with one group of rows for each qualifying item of a month branch or of
' the whole provider, chosen by _panelOpacity. The radio buttons decide which ledger checks may
' qualify an item, and the first check that passes fixes the row style. Each item gets one row per
' quote, payment cells in month columns, and sometimes a summary row. Rows keep their item in
' UserData so FindWorkerRow can find them later, while ValidateViewSelection and SetLeaveKind work
' from PeriodCombo's selected index.
Imports C1.Win.C1FlexGrid
Imports JasperDataLayer

Partial Public Class ExportForm
  Inherits System.Windows.Forms.Form

  Private Sub RebuildGrid()
    ' _isLoaded works as a reentry guard. It is cleared before the fill and set again at
    ' the end, also when the fill throws, so later calls can rebuild again.
    If Not _isLoaded Then Return
    ' Only 0 to 8 are accepted: 0 to 7 pick a month branch and 8 means the whole provider; any
    ' other value returns before the grid is touched.
    If Not (_panelOpacity >= 0 And _panelOpacity <= 8) Then Return
    ' RadioFifteenth turns on all three checks, while each of the other radios turns on just one.
    Dim IncludePayments As Boolean = RadioHoliday.Checked Or RadioFifteenth.Checked
    Dim IncludeBilings As Boolean = RadioTwelfth.Checked Or RadioFifteenth.Checked
    Dim IncludeQuotes As Boolean = RadioFourteenth.Checked Or RadioFifteenth.Checked
    _isLoaded = False
    Try
    With Grid
      .Redraw = False
      ' Drops every data row and keeps only the first row, so each rebuild starts from an empty
      ' grid.
      .Rows.Count = 1
      Dim SyvazaBranch As BatchFormFilter
      If _panelOpacity < 8 Then
        SyvazaBranch = Me._itemProvider.GetBranchForMonthIndex(_panelOpacity)
        SyvazaBranch.MakeSureWereWorkingOn(_panelOpacity)
        StatusLabel.Text = StringTable.GetString(46898) & AppContext.MonthArray(_panelOpacity)
      Else
        SyvazaBranch = Me._itemProvider
        SyvazaBranch.MakeSureWereWorkingOn()
        StatusLabel.Text = StringTable.GetString(25778)
      End If
      StatusLabel.Visible = True
      Dim Counter As Integer = 1
      Dim BlueRow As Boolean = True
      For Each Ccr As AppSettings In SyvazaBranch

        If Ccr Is Nothing Then Continue For
        If Ccr.cv_Quotes Is Nothing OrElse Ccr.cv_Quotes.Count = 0 Then Continue For

        Dim MultipleQuotes As Boolean = (Ccr.cv_Quotes.Count > 1)

        ' Outside the whole-provider view an item also needs billings to be listed.
        If _panelOpacity <> 8 AndAlso (Ccr.cv_Billings Is Nothing OrElse Ccr.cv_Billings.Count = 0) Then Continue For

        Dim ExludeJobFromStatement As Boolean = False
        Dim IsView As Boolean = False
        Dim IncludePayment As Boolean = False
        Dim IncludeBiling As Boolean = False
        Dim IncludeQuote As Boolean = False

        Dim ReportType As PageStatus = PageStatus.Idle

        ' The checks run in priority order and IsView stops later ones. With all three enabled, if
        ' no credit was received but credit was incurred, the item gets Paused, IncludePayment
        ' becomes True and the quotes check never runs.
        If IncludePayments Then
          ExludeJobFromStatement = Ccr.Ledger.CreditReceivedInThisPeriod()
          ' Only this branch leaves IncludePayment False, so payment cells are filled only for
          ' items chosen by billings or quotes.
          If ExludeJobFromStatement Then IncludePayment = False : ReportType = PageStatus.Running : IsView = True
        End If

        If Not IsView AndAlso IncludeBilings Then
          IncludeBiling = Ccr.Ledger.CreditIncurredInThisPeriod()
          If IncludeBiling Then IncludePayment = True : ReportType = PageStatus.Paused : IsView = True
        End If

        If Not IsView AndAlso IncludeQuotes Then
          IncludeQuote = Ccr.Ledger.PendingQuotes()
          If IncludeQuote Then IncludePayment = True : ReportType = PageStatus.Stopped : IsView = True
        End If

        ' Items that pass none of the enabled checks get no rows and do not advance Counter or the
        ' colour toggle.
        If Not IsView Then Continue For

        'lets make a new row                  

        Dim cFrstRowadded As C1.Win.C1FlexGrid.Row = .Rows.Add
        ' cLstRowadded stays on the item's first row while LastNA follows the latest quote row;
        ' when they differ at the end, a summary row is added.
        Dim cLstRowadded As C1.Win.C1FlexGrid.Row = cFrstRowadded

        Dim nr As C1.Win.C1FlexGrid.Row = Nothing
        Dim LastNA As C1.Win.C1FlexGrid.Row = cFrstRowadded
        Dim GroupRow As C1.Win.C1FlexGrid.Row = cFrstRowadded

        cFrstRowadded(StringTable.GetString(11216)) = Counter
        cFrstRowadded(StringTable.GetString(25665)) = Ccr.GetCustAbbr(False)


        ' Keyed by the month-column name, so it keeps only the first invoice seen for each month
        ' across all of the item's quotes.
        Dim dateCollistToadd As New Collection
        Dim IncludeDate As Boolean = True

        Dim qList As New Collection
        Dim PayM As String = ""
        Dim OneQuote As Boolean = False
        Dim NetL As Integer = 0
        Dim oldImpl As Boolean = False

        Dim Cr As CellRange

        Dim QuoteAdded As Boolean = False


        For Each cQuotes As Student In Ccr.cv_Quotes
          If cQuotes Is Nothing Then Continue For
          Dim cQ = cQuotes.Entries.GetCurrentEntries()

          If cQ Is Nothing OrElse cQ.Count = 0 Then Continue For
          Dim cL = cQ.GetLastBilling()
          Dim dt As Date

          oldImpl = False
          ' When a last billing exists, its date is used, and the day count inside the current
          ' period is written only if it is positive.
          If cL IsNot Nothing AndAlso cL.Count > 0 Then
            oldImpl = True
            dt = cL.CurrentImplementationDate()
            If dt.Year < 2100 Then
              Dim k = cQuotes.Parent.DaysBetweenDates(dt, AppContext.Codes.PeriodStart, AppContext.Codes.PeriodEnd)
              If k > 0 Then
                cFrstRowadded(StringTable.GetString(46681)) = k
              End If
            End If
          Else
            dt = cQ.CurrentImplementationDate()
          End If

          NetL = cQ.Count

          If Not IncludePayment AndAlso NetL <= 0 Then GoTo gonect


          If Not IncludePayment Then
            If Not cQuotes.Ledger.JobIsActive() Then
              ' With IncludePayment False, an inactive job gets its row reset and the Unknown
              ' style, and an on-hold job gets a reset row; QuoteAdded then stays set for the rest
              ' of this item.
              InitializeRow(cFrstRowadded)
              QuoteAdded = True
              ReportType = PageStatus.Unknown
            ElseIf cQuotes.Ledger.JobIsOnHold() Then
              InitializeRow(cFrstRowadded)
              QuoteAdded = True
            End If
          End If

          'lets make a new row
          If Not IncludeDate Then
            cFrstRowadded = .Rows.Add
            LastNA = cFrstRowadded
            IncludeDate = False
          End If

          BindRowPage(cFrstRowadded, cQuotes)

          ' Only years 1901 to 2099 are shown as dates; anything else shows fixed text.
          If dt.Year > 1900 And dt.Year < 2100 Then
            cFrstRowadded(StringTable.GetString(11182)) = dt
          Else
            cFrstRowadded(StringTable.GetString(11182)) = StringTable.GetString(15987)
          End If

          If oldImpl Then
            cFrstRowadded(StringTable.GetString(25966)) = StringTable.GetString(46947)
          End If

          ' Every row of the item points to the same object, which FindWorkerRow matches by
          ' reference.
          cFrstRowadded.UserData = Ccr

          cFrstRowadded(StringTable.GetString(23369)) = cQuotes.Status
          cFrstRowadded(StringTable.GetString(11375)) = NetL

          Dim PayMeth As String = ""

          If cQuotes.cv_PayMethod IsNot Nothing Then
            PayMeth = cQuotes.cv_PayMethod.GetDescription()
          End If

          cFrstRowadded(StringTable.GetString(46700)) = PayMeth

          ' BlueRow flips once per item, so all rows of one item share a shade.
          SetRowHighlight(cFrstRowadded, BlueRow)

          ApplyRowStyle(cFrstRowadded, ReportType)


          IncludeDate = False
          OneQuote = True

          If QuoteAdded Then GoTo gonect


          If IncludePayment Then
            cFrstRowadded(StringTable.GetString(46720)) = StringTable.GetString(46713)
            cFrstRowadded(StringTable.GetString(46782)) = StringTable.GetString(46713)
            For Each ptsp As Invoice In Ccr.cv_PaymentsMade
              If ptsp Is Nothing Then Continue For

              Dim pr = False

              If ptsp.IsTimeSpan() Then

                ' A default PaidDate or a year of 2100 or later is skipped.
                If ptsp.PaidDate = Nothing OrElse _
                    Not (ptsp.PaidDate.Year < 2100) Then Continue For
                ' The key is year times 100 plus month, so year 2024 and month 11 give 202411 and
                ' months of different years never share a column.
                Dim mthyear = ptsp.PaidDate.Year * 100 + ptsp.PaidDate.Month

                If Not dateCollistToadd.Contains(StringTable.GetString(46954) & mthyear.ToString) Then
                  dateCollistToadd.Add(ptsp, StringTable.GetString(46954) & mthyear.ToString)
                End If

                Dim ColNA As String = StringTable.GetString(46954) & mthyear.ToString
                ' Grid.Cols with this name expects a column for that month to exist already.
                Cr = Grid.GetCellRange(cFrstRowadded.Index, Grid.Cols(ColNA).Index)

                pr = True
              ElseIf ptsp.IsCredit() Then
                If ptsp.PaidDate = Nothing OrElse Not (ptsp.PaidDate.Year < 2100) Then Continue For
                Dim mthyear = ptsp.PaidDate.Year * 100 + ptsp.PaidDate.Month

                If Not dateCollistToadd.Contains(StringTable.GetString(46954) & mthyear.ToString) Then
                  dateCollistToadd.Add(ptsp, StringTable.GetString(46954) & mthyear.ToString)
                End If

                Cr = Grid.GetCellRange(cFrstRowadded.Index, Grid.Cols(StringTable.GetString(46782)).Index)
                Cr.StyleNew.ForeColor = System.Drawing.Color.Red

                If Not dateCollistToadd.Contains(StringTable.GetString(46954) & mthyear) Then
                  dateCollistToadd.Add(ptsp, StringTable.GetString(46954) & mthyear)
                End If

                Cr = Grid.GetCellRange(cFrstRowadded.Index, Grid.Cols(StringTable.GetString(46782)).Index)
                Cr.StyleNew.ForeColor = System.Drawing.Color.Red


                'lets keep the cb in the cell
                Cr.Data = New CellWrapper(ptsp, cQuotes)

                Dim colnm As String = StringTable.GetString(46954) & mthyear.ToString
                Cr = Grid.GetCellRange(cFrstRowadded.Index, Grid.Cols(colnm).Index)
                pr = True

              End If

              ' Only time spans and credits set pr; other invoice kinds leave no cell.
              If pr Then
                Cr.Data = New CellWrapper(ptsp, cQuotes)
                Cr.StyleNew.BackColor = GetKindColor(ptsp)

              End If

            Next


          End If

gonect:
        Next
        ' Replaced on every rebuild with the invoices gathered for this item, one per month.
        Ccr.cv_NAPayments = New ColumnLayout()

        For Each ptsp As Invoice In dateCollistToadd
          'lets keep the tspans just in case
          Ccr.cv_NAPayments.AddItem(ptsp)
        Next

        If cLstRowadded IsNot LastNA Then

          cFrstRowadded = .Rows.Add

          cFrstRowadded.UserData = Ccr
          cFrstRowadded(StringTable.GetString(23369)) = StringTable.GetString(14559)
          ApplyRowStyle(cFrstRowadded, ReportType)

          SetRowHighlight(cFrstRowadded, BlueRow)

          Cr = Grid.GetCellRange(cFrstRowadded.Index, Grid.Cols(StringTable.GetString(23369)).Index)
          Cr.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
          Cr.Style.Font = New Font(StringTable.GetString(1928), 9, FontStyle.Bold)
          Cr.Style.BackColor = Color.Azure

          ' lets add the tspan
          If IncludePayment Then
            ' The summary row gets the bare Invoice, not a wrapper, in each month column whose
            ' first five characters match the prefix and that has an entry.
            For Each clm As C1.Win.C1FlexGrid.Column In .Cols
              Dim nx As Integer
              If Strings.Left(clm.Name, 5) <> StringTable.GetString(46954) Then
                GoTo gonx
              End If

              If Not dateCollistToadd.Contains(clm.Name) Then GoTo gonx

              Cr = Grid.GetCellRange(cFrstRowadded.Index, clm.Index)

              Dim tvl = CType(dateCollistToadd.Item(clm.Name), Invoice)
              Cr.Data = tvl
gonx:
              nx = 0
            Next
          End If
        End If
        BlueRow = Not BlueRow
        Counter += 1
      Next
      ' Clears the current row so nothing is selected after the rebuild.
      .Row = -1
      .Visible = True
      .Redraw = True
    End With
    ' These panels are shown only after a complete fill; if the fill throws, Finally still
    ' restores drawing and the guard but leaves them as they were.
    ApplyButton.Visible = True
    FooterPanel.Visible = True
    SearchBox.Focus()
    ButtonPanel.Visible = True
    Finally
      Grid.Redraw = True
      _isLoaded = True
    End Try
  End Sub

  Private Sub HandleFormLoad()
  End Sub

  Private Sub HandleFormClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SaveDialog.FileOk

  End Sub

  ''' <summary>
  ''' Returns False after showing a message when no period is selected, and True otherwise.
  ''' </summary>
  Private Function ValidateViewSelection() As Boolean
    If PeriodCombo.SelectedIndex < 0 Then
      MsgBox(StringTable.GetString(46965), MsgBoxStyle.OkOnly)
      Return False
    End If
    Return True
  End Function

  ''' <summary>
  ''' Linear scan by reference; since an item's rows are added in order, the first match is its
  ''' first row, and Nothing is returned if there is none.
  ''' </summary>
  Private Function FindWorkerRow(ByVal cq As AppSettings) As C1.Win.C1FlexGrid.Row
    For Each r1 As Row In Grid.Rows
      If r1.UserData Is cq Then Return r1
    Next
    Return Nothing
  End Function

  Private Sub SetLeaveKind(ByVal dx As Invoice)
    If dx Is Nothing Then Return
    ' Index plus one maps 1 to Monthly, 2 to Quarterly and 3 to Yearly; any other value leaves
    ' Mode unchanged.
    Dim v As Byte = CByte(PeriodCombo.SelectedIndex + 1)
    Dim ckmonth As Boolean = False
    Select Case v
      Case 2
        dx.Mode = Invoice.FilterMode.Quarterly
        Return
      Case 1
        dx.Mode = Invoice.FilterMode.Monthly
      Case 3
        dx.Mode = Invoice.FilterMode.Yearly
    End Select

  End Sub

End Class
