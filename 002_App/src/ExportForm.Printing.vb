' Turns the form's flex grid into a printable report and keeps the grid's rows, columns and
' selection in step with the form's controls. PrintGridReport walks Grid's columns and rows into a
' C1PrintDocument and shows it in a modal preview. ApplyFilter shows or hides those same rows from
' two search boxes, and AddMonthColumns appends one read-only column per month of the configured
' code period. WireRadioButtons attaches the radio handlers. InitializeDataSources fills the
' batch, item provider and document fields from the database's shared data cache, creating missing
' cache entries first.
Imports C1.C1PrintDocument

Partial Public Class ExportForm
	Inherits Form
	Implements StringTable2.IEventSink, ChangeBroadcaster.ISubscriber

	Private Sub PrintGridReport()

		Dim i As Integer

		Dim rptDoc As C1PrintDocument = New C1PrintDocument()
		Dim rptPrev As PrintPreviewForm = New PrintPreviewForm()

		With rptDoc
			' Millimetres are set before any size is assigned, so the left margin of 30 means 30
			' mm.
			.DefaultUnit = UnitTypeEnum.Mm
			.DocumentName = AppContext.Configuration.CurrentOrganization.Name.ToString()
			.PageSettings.Landscape = True
			.PageSettings.Margins.Left = 30
			' StartDoc must come before the RenderBlock call and EndDoc after it; the page header
			' set below is repeated on each page.
			.StartDoc()

			' The page header has three cells: today's date on the left, the database name plus a
			' suffix on the right, and an empty centre cell. Borders are hidden so the header
			' reads as a plain line of text.
			Dim rptHeaderTable As C1.C1PrintDocument.RenderTable = New C1.C1PrintDocument.RenderTable(rptDoc)
			With rptHeaderTable
				.Columns.AddSome(3)
				.Body.Rows.AddSome(1)
				.WidthStr = StringTable.GetString(30112)
				.Columns.AllWidths = StringTable.GetString(30119)

				CType(.Body.Cell(0, 0), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = Format(Today, StringTable.GetString(47085))
				CType(.Body.Cell(0, 1), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = AppContext.AppDatabase.Name & StringTable.GetString(47110)
				CType(.Body.Cell(0, 2), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = ""

				.Body.Rows(0).HeightStr = StringTable.GetString(30157)
				.Body.Rows(0).StyleTableCell.Font = New Font(StringTable.GetString(30055), 7, FontStyle.Bold)
				CType(.Body.Cell(0, 0), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Style.TextAlignHorz = AlignHorzEnum.Near
				CType(.Body.Cell(0, 1), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Style.TextAlignHorz = AlignHorzEnum.Far
				CType(.Body.Cell(0, 2), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Style.TextAlignHorz = AlignHorzEnum.Center
				.Body.Rows(0).StyleTableCell.TextAlignVert = AlignVertEnum.Center
			End With
			Call CommonHelpers.HideTableBorders(rptHeaderTable)
			.PageHeader.RenderObject = rptHeaderTable
			.PageHeader.RenderObject.Style.AlignChildrenHorz = AlignHorzEnum.Center

			' The report body has twenty fixed columns: ten detail columns (0-9) and ten period
			' columns (10-19), whose widths and fonts are set by index below.
			Dim rptTable As C1.C1PrintDocument.RenderTable = New C1.C1PrintDocument.RenderTable(rptDoc)
			With rptTable
				.Columns.AddSome(20)
				.Header.Rows.Add()
			End With

			Dim c As Integer = 0

			' Header cells are filled left to right in grid order, skipping hidden columns and the
			' one excluded by name. Header position c is therefore the c-th remaining grid column,
			' while body cells are filled from fixed column names. Both orders must match for
			' headings to sit over their data.
			For Each C1Col As C1.Win.C1FlexGrid.Column In Grid.Cols
				If C1Col.Visible = False Then
					Continue For
				End If

				If C1Col.Name = StringTable.GetString(28303) Then
					Continue For
				End If

				CType(rptTable.Header.Cell(0, c), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = GetColumnHeader(C1Col)
				rptTable.Header.Cell(0, c).StyleTableCell.TextAlignVert = AlignVertEnum.Top

				rptTable.Header.Cell(0, c).StyleTableCell.Font = New Font(StringTable.GetString(30055), 7, FontStyle.Bold)
				c = c + 1
			Next

			rptTable.Columns(0).WidthStr = StringTable.GetString(47131)
			rptTable.Columns(1).WidthStr = StringTable.GetString(47144)
			rptTable.Columns(2).WidthStr = StringTable.GetString(47157)
			rptTable.Columns(3).WidthStr = StringTable.GetString(47168)
			rptTable.Columns(4).WidthStr = StringTable.GetString(47181)
			rptTable.Columns(5).WidthStr = StringTable.GetString(47194)
			rptTable.Columns(6).WidthStr = StringTable.GetString(47207)
			rptTable.Columns(7).WidthStr = StringTable.GetString(47181)
			rptTable.Columns(8).WidthStr = StringTable.GetString(47220)
			rptTable.Columns(9).WidthStr = StringTable.GetString(47220)

			For i = 0 To 9
				rptTable.Columns(10 + i).WidthStr = StringTable.GetString(47233)
			Next

			For i = 0 To 19
				rptTable.Columns(i).StyleTableCell.Font = New Font(StringTable.GetString(30055), 6, FontStyle.Regular)
			Next

			Dim nUpperRowsCount As Integer = rptTable.Body.Rows.Add
			Dim nIndex, nOldIndex As Integer
			nOldIndex = 0

			Dim nRow As Integer = 0
			Dim STR_CONTACT_NAME, STR_MOBILE_NO As String
			STR_CONTACT_NAME = ""
			STR_MOBILE_NO = ""

			Dim BLN_NEW_ID, BLN_FIRST_ROW As Boolean

			' Row index 0 is skipped. Consecutive rows with the same ID form a group. Only the
			' group's first body row gets the ID, mobile and contact name in columns 0-2 plus a
			' black border; later rows in the group leave those cells blank. For IDs 5, 5, 7
			' column 0 shows 5, blank, 7. Contact details are re-read only when the new ID is
			' above zero.
			For Each C1Row As C1.Win.C1FlexGrid.Row In Grid.Rows
				If C1Row.Index <= 0 Then
					Continue For
				End If

				nIndex = CInt(C1Row(StringTable.GetString(11216)))

				If nIndex <> nOldIndex Then
					BLN_NEW_ID = True
					BLN_FIRST_ROW = False
					nOldIndex = nIndex
					If nOldIndex > 0 Then
						STR_CONTACT_NAME = GetCellText(C1Row, StringTable.GetString(25665), "")
						STR_MOBILE_NO = GetCellText(C1Row, StringTable.GetString(23369), "")
					End If
				Else
					BLN_NEW_ID = False
				End If

				nUpperRowsCount = rptTable.Body.Rows.Add
				' BLN_FIRST_ROW starts False, so the first data row writes its group cells even
				' when its ID equals the initial nOldIndex of 0.
				If BLN_NEW_ID Or BLN_FIRST_ROW = False Then

					CType(rptTable.Body.Cell(nRow, 0), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = nOldIndex.ToString()
					rptTable.Body.Cell(nRow, 0).StyleTableCell.TextAlignHorz = AlignHorzEnum.Center
					rptTable.Body.Rows(nRow).StyleTableCell.Borders.All = New LineDef(Color.Black, 15)
					CType(rptTable.Body.Cell(nRow, 1), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = STR_MOBILE_NO
					CType(rptTable.Body.Cell(nRow, 2), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = STR_CONTACT_NAME
					BLN_FIRST_ROW = True
				End If
				CType(rptTable.Body.Cell(nRow, 3), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = GetCellText(C1Row, StringTable.GetString(25966), "")
				CType(rptTable.Body.Cell(nRow, 4), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = GetCellText(C1Row, StringTable.GetString(46681), "")

				' Column 5 is the only body column that passes GetCellText a non-empty default.
				CType(rptTable.Body.Cell(nRow, 5), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = GetCellText(C1Row, StringTable.GetString(11182), StringTable.GetString(47246))
				CType(rptTable.Body.Cell(nRow, 6), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = GetCellText(C1Row, StringTable.GetString(11375), "")
				CType(rptTable.Body.Cell(nRow, 7), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = GetCellText(C1Row, StringTable.GetString(46700), "")
				CType(rptTable.Body.Cell(nRow, 8), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = GetCellText(C1Row, StringTable.GetString(46720), "")

				CType(rptTable.Body.Cell(nRow, 9), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = GetCellText(C1Row, StringTable.GetString(46782), "")

				' The ten period columns are read by grid column index 11 to 20, not by name, so
				' they depend on the grid's column order.
				For i = 0 To 9
					CType(rptTable.Body.Cell(nRow, 10 + i), C1.C1PrintDocument.DocumentElementWithRO).RenderText.Text = GetCellText(C1Row, i + 11, "")
				Next
				nRow += 1
			Next

			' RenderBlock lays the filled table into the document, after which the table object is
			' disposed.
			Dim RenderInfo As C1.C1PrintDocument.MeasureInfo = .RenderBlock(rptTable)
			rptTable.Dispose()

			.EndDoc()
		End With

		rptPrev.Text = rptDoc.DocumentName
		rptPrev.PrintPreview.Document = rptDoc
		' ShowDialog blocks until the preview closes. Both the preview form and the document are
		' disposed afterwards.
		Dim ret As DialogResult = rptPrev.ShowDialog()
		rptPrev.Dispose()
		rptDoc.Dispose()
	End Sub

	''' <summary>
	''' Each click builds a fresh report from the grid's current contents.
	''' </summary>
	Private Sub OnPrintClick(sender As Object, e As EventArgs) Handles ActionButton.Click

		PrintGridReport()

	End Sub

	''' <summary>
	''' Hides grid rows whose settings object fails a search, and shows every row when both boxes
	''' are empty. The name search is upper-cased, and the filter text has formatting stripped.
	''' Redraw is off during the pass so the grid repaints once.
	''' </summary>
	Private Sub ApplyFilter()

		Dim cCtlgReader As AppSettings
		Dim cCurrRow As AppSettings
		Dim nLoop As Integer

		Dim arr_Search_name() As String
		Dim nPhraseFound() As Boolean

		Dim str_Search_name As String = SearchBox.Text.ToUpper()
		Dim str_Search_text As String = FilterTextBox.Text

		str_Search_text = CommonHelpers.StripFormatting(str_Search_text)

		Dim blnFilterName As Boolean = Len(str_Search_name) > 0
		Dim blnFilterCode As Boolean = Len(str_Search_text) > 0

		If blnFilterName = False And blnFilterCode = False Then

			Grid.Redraw = False
			For Each rw As C1.Win.C1FlexGrid.Row In Grid.Rows
				rw.Visible = True
			Next

			Grid.Redraw = True
		Else
			arr_Search_name = str_Search_name.Split(" "c)
			ReDim nPhraseFound(arr_Search_name.GetUpperBound(0))

			Dim bln_CodeFound As Boolean = False

			Dim bln_FIlter_by_Captions As Boolean

			' Either of two radio buttons switches matching to captions; the flag goes to each
			' MatchesPhrases call.
			bln_FIlter_by_Captions = RadioEleventh.Checked Or RadioNinth.Checked

			cCtlgReader = Nothing
			cCurrRow = Nothing

			Grid.Redraw = False

			' Rows without an AppSettings in UserData keep their current visibility. Consecutive
			' rows sharing one AppSettings instance, compared by reference, form a group. Once a
			' group is hidden, its remaining rows are hidden without matching again. bln_CodeFound
			' is True when the row fails.
			For Each C1Row As C1.Win.C1FlexGrid.Row In Grid.Rows

				cCtlgReader = TryCast(C1Row.UserData, AppSettings)

				If cCtlgReader Is Nothing Then
					Continue For
				Else
					If cCtlgReader Is cCurrRow Then
						If bln_CodeFound Then
							C1Row.Visible = False
							Continue For
						End If
					Else
						cCurrRow = cCtlgReader
						bln_CodeFound = False

						For nLoop = 0 To nPhraseFound.GetUpperBound(0)
							nPhraseFound(nLoop) = False
						Next

					End If

					' The searches combine as AND: a row stays visible only if the name phrase
					' matches (when set) and the filter text matches (when set). The text test
					' runs only if the name test has not already rejected the row.
					If blnFilterName Then
						bln_CodeFound = Not cCtlgReader.MatchesPhrases(str_Search_name, bln_FIlter_by_Captions)
					End If

					If bln_CodeFound Or blnFilterCode = False Then

					Else
						bln_CodeFound = Not cCtlgReader.MatchesPhrases(str_Search_text, bln_FIlter_by_Captions)
					End If

					If bln_CodeFound Then
						C1Row.Visible = False
					Else
						C1Row.Visible = True
					End If

				End If

			Next

			Grid.Redraw = True
		End If

	End Sub

	''' <summary>
	''' All three sink members accept Invoice notifications and do nothing. Shadows hides the
	''' inherited Handle property by name within this class.
	''' </summary>
	Public Shadows Sub Handle(item As Invoice) Implements StringTable2.IEventSink.Handle
	End Sub

	Public Sub Dispatch(item As Invoice) Implements StringTable2.IEventSink.Dispatch
	End Sub

	Public Sub Process(item As Invoice) Implements StringTable2.IEventSink.Process
	End Sub

	''' <summary>
	''' Adds one column per calendar month, from the StartDate month through the EndDate month
	''' inclusive; if the start month is later, no column is added. Starting at day 1 keeps
	''' AddMonths from shifting the day. A start in month 11 and an end in month 2 of the next year
	''' give four columns.
	''' </summary>
	Private Sub AddMonthColumns()

		Dim dtMonth, dtStart As Date
		Dim C1Col As C1.Win.C1FlexGrid.Column
		Dim nYearMonth As Integer

		With Grid
			.Redraw = False
			dtStart = AppContext.Codes.StartDate
			dtMonth = DateSerial(dtStart.Year, dtStart.Month, 1)
			Do Until dtMonth.Year > AppContext.Codes.EndDate.Year Or (dtMonth.Year = AppContext.Codes.EndDate.Year And dtMonth.Month > AppContext.Codes.EndDate.Month)
				C1Col = .Cols.Add()
				C1Col.AllowEditing = False
				C1Col.StyleNew.Font = New Font(StringTable.GetString(18650), 8, FontStyle.Regular)
				C1Col.Caption = Format(dtMonth, StringTable.GetString(47267))
				' Column names carry year*100+month, so 2000 and 7 give 200007.
				nYearMonth = dtMonth.Year * 100 + dtMonth.Month
				C1Col.Name = StringTable.GetString(46954) & nYearMonth.ToString()
				dtMonth = dtMonth.AddMonths(1)
			Loop
			.Redraw = True
		End With

	End Sub

	''' <summary>
	''' Row mode shows the options group and selects whole rows. Period mode hides the group, shows
	''' the value label and lets the grid pick rows list-box style. With neither radio checked,
	''' nothing changes.
	''' </summary>
	Private Sub UpdateSelectionMode()

		If RadioModeB.Checked Then
			OptionsGroup.Visible = True
			Grid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
			ValueLabel.Visible = False
		ElseIf PeriodRadio.Checked Then
			OptionsGroup.Visible = False
			Grid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
			ValueLabel.Visible = True
		End If
	End Sub

	''' <summary>
	''' Radio buttons directly in ContentPanel get both the font and period handlers, while those in
	''' ButtonPanel get only the font handler. PeriodRadio and RadioModeB get the font handler
	''' explicitly. AddHandler does not check for duplicates, so a second call makes each handler
	''' run twice per change.
	''' </summary>
	Private Sub WireRadioButtons()

		Dim cRadioButton As RadioButton

		For Each ctl As Control In Me.ContentPanel.Controls
			If TypeOf (ctl) Is RadioButton Then
				cRadioButton = ctl
				AddHandler cRadioButton.CheckedChanged, AddressOf UpdateRadioFont
				AddHandler cRadioButton.CheckedChanged, AddressOf SelectRadioPeriod
			End If
		Next

		For Each ctl As Control In ButtonPanel.Controls
			If TypeOf (ctl) Is RadioButton Then
				cRadioButton = ctl
				AddHandler cRadioButton.CheckedChanged, AddressOf UpdateRadioFont
			End If
		Next
		AddHandler PeriodRadio.CheckedChanged, AddressOf UpdateRadioFont
		AddHandler RadioModeB.CheckedChanged, AddressOf UpdateRadioFont

		SetMenuEnabled(MainMenu, False)
		SetItemsEnabled(GridContextMenu, False)

	End Sub

	''' <summary>
	''' The attendance service and date validator are created only when the cache lacks them, so
	''' later users of the same DataCache share those instances. The fields are read from the cache
	''' afterwards, so the checks must run first.
	''' </summary>
	Private Sub InitializeDataSources()

		If AppContext.AppDatabase.DataCache.CurrentTerm Is Nothing Then AppContext.AppDatabase.DataCache.CurrentTerm = New AttendanceService(AppContext.AppDatabase.Connection)
		If AppContext.AppDatabase.DataCache.Document Is Nothing Then AppContext.AppDatabase.DataCache.Document = New DateValidator()
		_currentBatch = AppContext.AppDatabase.DataCache.CurrentTerm
		_itemProvider = _currentBatch.GetItemProvider()
		_document = AppContext.AppDatabase.DataCache.Document

	End Sub
End Class
