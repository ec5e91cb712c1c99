' Handles the main form's status bar, menu and command events: it paints the owner-drawn status
' panels and routes clicks on them and on menu items to dialogs, MDI layout changes and a side
' panel. DrawStatusBarPanel paints each panel from AppContext state (current user, database,
' codes), and clicks on those same panels open related dialogs unless the app lacks focus. The
' side panel's visibility is kept in step across LogoPictureBox2, SideOutBar and FilterCommand,
' with redraw suspended around each change. LoadMatchingItems searches a collection that
' EnsureCollectionLoaded creates once in the database cache and keeps in _sessionState, then
' prompts for a single match or opens a text window for several.
Partial Public Class MainForm2
	Inherits Form

	''' <summary>
	''' Shows ColumnSelectionForm modally and disposes it after the dialog closes, because a form
	''' shown with ShowDialog is not disposed on close.
	''' </summary>
	Private Sub ShowAboutBox()
		Dim frm As ColumnSelectionForm = New ColumnSelectionForm()
		frm.ShowDialog()
		frm.Dispose()
	End Sub

#Region "Application Events"
	Private Sub OnStatusBarPanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar.PanelClick
		' Panel clicks are ignored while AppContext reports that the application lacks focus.
		If Not AppContext.AppHasFocus Then
			Return
		End If
		If e.Button = MouseButtons.Left Then
			' Panel is always True, so each "Panel = (x Is y)" test reduces to the identity check
			' alone; only left clicks on panels 5, 3, 6 or 1 do anything.
			Dim Panel As Boolean = True
			If Panel = (e.StatusBarPanel Is StatusPanel5) Then
				ShowDocumentDialog()
			ElseIf Panel = (e.StatusBarPanel Is StatusPanel3) Then
				ShowEditableReport()
			ElseIf Panel = (e.StatusBarPanel Is StatusPanel6) OrElse Panel = (e.StatusBarPanel Is StatusPanel1) Then
				EditCompanySettings()
			End If
		End If
	End Sub

	''' <summary>
	''' Owner-draw handler: each matched panel has its bounds filled with a background colour and
	''' its text drawn in a bold font whose family comes from the string table, and every brush,
	''' font and format it creates is disposed before the branch ends; panels other than 1, 2, 3, 5
	''' and 6 get nothing drawn here.
	''' </summary>
	Private Sub DrawStatusBarPanel(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar.DrawItem

		Dim G As Graphics
		G = e.Graphics

		Dim B As Brush
		Dim DrawText As String
		Dim Panel As Boolean = True
		If Panel = (e.Panel Is StatusPanel1) Then
			Dim sbrush As SolidBrush
			sbrush = New SolidBrush(ChangeBroadcaster.HighlightColor)
			G.FillRectangle(sbrush, e.Bounds)
			Dim F As Font = New Font(StringTable.GetString(1928), 10, FontStyle.Bold)
			Dim sf As StringFormat = New StringFormat()
			sf.Alignment = StringAlignment.Center
			sf.LineAlignment = StringAlignment.Center
			' The string-table default text in light gray applies when there is no current user;
			' otherwise ChangeBroadcaster's status text for that user is drawn in white.
			DrawText = StringTable.GetString(142573)
			B = Brushes.LightGray
			If Not AppContext.CurrentUser3 Is Nothing Then
				DrawText = ChangeBroadcaster.GetStatusText(AppContext.CurrentUser3)
				B = Brushes.White
			End If
			' The text is anchored at the panel's centre, for example X 100 and Width 200 give
			' 200, and Center alignment on both axes centres the string on that point.
			G.DrawString(DrawText, F, B, CSng(e.Bounds.X + (e.Bounds.Width / 2)), CSng(e.Bounds.Y + (e.Bounds.Height / 2)), sf)
			sbrush.Dispose()
			F.Dispose()
			sf.Dispose()
			' The tooltip mirrors whatever text was drawn, so it shows the default string when no
			' user is set.
			e.Panel.ToolTipText = DrawText
		ElseIf Panel = (e.Panel Is StatusPanel2) Then
			' Panel 2 is painted only when both flags are true; otherwise this handler leaves it
			' unpainted.
			If AppContext.RememberUser And AppContext.HasCompanyPath Then
				DrawText = StringTable.GetString(142600)
				Dim sbrush As SolidBrush
				sbrush = New SolidBrush(Color.Yellow)
				G.FillRectangle(sbrush, e.Bounds)
				Dim F As Font = New Font(StringTable.GetString(1928), 9, FontStyle.Bold)
				Dim sf As StringFormat = New StringFormat()
				sf.Alignment = StringAlignment.Center
				sf.LineAlignment = StringAlignment.Center
				G.DrawString(DrawText, F, Brushes.Black, CSng(e.Bounds.X + (e.Bounds.Width / 2)), CSng(e.Bounds.Y + (e.Bounds.Height / 2)), sf)
				sbrush.Dispose()
				F.Dispose()
				sf.Dispose()
			End If
		ElseIf Panel = (e.Panel Is StatusPanel3) Then
			Dim Bkg As System.Drawing.Color = Color.DarkKhaki
			' The background falls back to dark khaki when there is no database, and otherwise
			' takes the database's FormColor.
			If Not AppContext.AppDatabase Is Nothing Then Bkg = AppContext.AppDatabase.FormColor
			Dim sbrush As SolidBrush
			sbrush = New SolidBrush(Bkg)
			G.FillRectangle(sbrush, e.Bounds)
			Dim F As Font = New Font(StringTable.GetString(1928), 10, FontStyle.Bold)
			Dim sf As StringFormat = New StringFormat()
			' Near alignment, with X set to the panel's left edge, left-aligns the text while
			' still centring it vertically.
			sf.Alignment = StringAlignment.Near
			sf.LineAlignment = StringAlignment.Center
			DrawText = ""
			If Not AppContext.AppDatabase Is Nothing Then
				' Two string-table fragments are joined with the database's UserID and UserLogin;
				' the text stays empty without a database.
				DrawText = StringTable.GetString(142629) + AppContext.AppDatabase.UserID + StringTable.GetString(46713) + AppContext.AppDatabase.UserLogin
			End If
			G.DrawString(DrawText, F, Brushes.Black, e.Bounds.X, CSng(e.Bounds.Y + (e.Bounds.Height / 2)), sf)
			sbrush.Dispose()
			F.Dispose()
			sf.Dispose()
			' The tooltip changes only when a database exists, so without one the previous tooltip
			' text stays.
			If Not AppContext.AppDatabase Is Nothing Then
				e.Panel.ToolTipText = AppContext.AppDatabase.UserLogin
			End If
		ElseIf Panel = (e.Panel Is StatusPanel5) Then
			Dim F As Font = New Font(StringTable.GetString(1928), 10, FontStyle.Bold)
			Dim sf As StringFormat = New StringFormat()
			sf.Alignment = StringAlignment.Center
			sf.LineAlignment = StringAlignment.Center
			Dim saForcolor As System.Drawing.Color = Drawing.Color.LightSteelBlue
			Dim sbrush As SolidBrush
			sbrush = New SolidBrush(saForcolor)
			G.FillRectangle(sbrush, e.Bounds)
			DrawText = ""
			' Without Codes the panel shows an empty light-steel-blue block.
			If Not AppContext.Codes Is Nothing Then DrawText = StringTable.GetString(142654) + AppContext.Codes.UserID
			G.DrawString(DrawText, F, Brushes.Black, CSng(e.Bounds.X + (e.Bounds.Width / 2)), CSng(e.Bounds.Y + (e.Bounds.Height / 2)), sf)
			sbrush.Dispose()
			F.Dispose()
			sf.Dispose()
		ElseIf Panel = (e.Panel Is StatusPanel6) Then
			Dim F As Font = New Font(StringTable.GetString(1928), 10, FontStyle.Bold)
			Dim sf As StringFormat = New StringFormat()
			sf.Alignment = StringAlignment.Center
			sf.LineAlignment = StringAlignment.Center
			Dim Forcolor As System.Drawing.Color = Color.Firebrick
			Dim sbrush As SolidBrush
			sbrush = New SolidBrush(Forcolor)
			G.FillRectangle(sbrush, e.Bounds)
			DrawText = ""
			' The current user's ProcessID follows a string-table prefix in black on firebrick;
			' with no current user the text is empty.
			If Not AppContext.CurrentUser3 Is Nothing Then DrawText = StringTable.GetString(142675) + AppContext.CurrentUser3.ProcessID
			G.DrawString(DrawText, F, Brushes.Black, CSng(e.Bounds.X + (e.Bounds.Width / 2)), CSng(e.Bounds.Y + (e.Bounds.Height / 2)), sf)
			sbrush.Dispose()
			F.Dispose()
			sf.Dispose()
		End If
	End Sub
#End Region

#Region "Application Methods"
	''' <summary>
	''' Each caller below passes True before changing controls and False afterward, so the controls'
	''' visibility changes are made together while redraw is suspended.
	''' </summary>
	Private Sub SetLayoutSuspended(ByVal suspend As Boolean)
		If suspend Then
			RedrawUtils.SuspendRedraw(Me)
		Else
			RedrawUtils.SetRedraw(Me)
		End If
	End Sub

	Private Sub HideSidePanel()
		SetLayoutSuspended(True)
		LogoPictureBox2.Visible = False
		SideOutBar.Visible = False
		FilterCommand.Checked = False
		SetLayoutSuspended(False)
	End Sub

	Friend Sub ShowSidePanel()
		SetLayoutSuspended(True)
		LogoPictureBox2.Visible = True
		SideOutBar.Visible = True
		FilterCommand.Checked = True
		SetLayoutSuspended(False)
	End Sub

	''' <summary>
	''' The new state is the inverse of LogoPictureBox2's visibility, and Force always gives False:
	''' a visible logo hides all three controls, and with Force they stay hidden even when already
	''' hidden.
	''' </summary>
	Private Sub ToggleSidePanel(Optional ByVal Force As Boolean = False)
		SetLayoutSuspended(True)
		Dim TBState As Boolean
		TBState = Not LogoPictureBox2.Visible
		If Force Then TBState = False
		LogoPictureBox2.Visible = TBState
		SideOutBar.Visible = TBState
		FilterCommand.Checked = TBState
		SetLayoutSuspended(False)
	End Sub

	Private Sub OnTogglePanelClick(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles FilterCommand.Click
		ToggleSidePanel()
	End Sub

	Private Sub OnOpenPanelClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintMenuItem.Click
		ShowDocumentDialog()
	End Sub

	''' <summary>
	''' Both OpenMenuItem2 and CancelButton open the admin dialog.
	''' </summary>
	Private Sub OnRefreshPanelClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenMenuItem2.Click, CancelButton.Click
		ShowAdminDialog()
	End Sub

	Private Sub OnClosePanelClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitMenuItem.Click
		EditCompanySettings()
	End Sub

#End Region

	''' <summary>
	''' Only items with non-empty text lead to a database switch, and that text is what
	''' SwitchDatabase receives.
	''' </summary>
	Private Sub OnToolStripItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolbarDropDownButton.DropDownItemClicked
		If Not e.ClickedItem.Text Is Nothing AndAlso e.ClickedItem.Text.Length > 0 Then
			Me.SwitchDatabase(e.ClickedItem.Text)
		End If
	End Sub

	Private Sub OnExitClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles UndoMenuItem2.Click
		Me.Close()
	End Sub

	Private Sub OnSpacerClick(ByVal sender As Object, ByVal e As System.EventArgs)
	End Sub

	Private Sub OnSeparatorClick(ByVal sender As Object, ByVal e As System.EventArgs)
	End Sub

	Private Sub OnPlaceholderClick(ByVal sender As Object, ByVal e As System.EventArgs)
	End Sub

	Private Sub OnViewToggleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles AboutMenuItem.Click
		' The toolbar's visibility follows AboutMenuItem's Checked state as read when the click is
		' handled.
		Me.MainToolStrip.Visible = AboutMenuItem.Checked
	End Sub

	Private Sub OnStatusBarToggleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles LogMenuItem.Click
		' Status-bar visibility follows the menu item's checked state.
		Me.StatusBar.Visible = LogMenuItem.Checked
	End Sub

	Private Sub OnCascadeWindowsClick(ByVal sender As Object, ByVal e As EventArgs) Handles RefreshMenuItem.Click
		LayoutMdi(MdiLayout.Cascade)
	End Sub

	Private Sub OnTileVerticalClick(ByVal sender As Object, ByVal e As EventArgs) Handles CloseMenuItem.Click
		LayoutMdi(MdiLayout.TileVertical)
	End Sub

	Private Sub OnTileHorizontalClick(ByVal sender As Object, ByVal e As EventArgs) Handles NewMenuItem.Click
		LayoutMdi(MdiLayout.TileHorizontal)
	End Sub

	Private Sub OnArrangeIconsClick(ByVal sender As Object, ByVal e As EventArgs) Handles ToolsMenuItem.Click
		LayoutMdi(MdiLayout.ArrangeIcons)
	End Sub

	''' <summary>
	''' MdiChildren returns an array, so closing children while looping over it does not disturb the
	''' loop.
	''' </summary>
	Private Sub CloseAllChildren(ByVal sender As Object, ByVal e As EventArgs) Handles WindowMenuItem2.Click
		Dim MDIParentWindow As Form
		For Each MDIParentWindow In MdiChildren
			MDIParentWindow.Close()
		Next
	End Sub

	''' <summary>
	''' Maps the three menu items to the three side pages; any other sender leaves the selected page
	''' unchanged.
	''' </summary>
	Private Sub SelectPageBySender(ByVal sender As Object, ByVal e As EventArgs) Handles OpenMenuItem3.Click, SaveMenuItem.Click, SaveAsMenuItem.Click
		If sender Is OpenMenuItem3 Then
			SideOutBar.SelectedPage = SidePage
		ElseIf sender Is SaveMenuItem Then
			SideOutBar.SelectedPage = SecondSidePage
		ElseIf sender Is SaveAsMenuItem Then
			SideOutBar.SelectedPage = ThirdSidePage
		End If
	End Sub

	Private Sub OnFirstActionClick(ByVal sender As Object, ByVal e As EventArgs) Handles EditMenuItem.Click
		ShowReportForm()
	End Sub

	Private Sub OnSecondActionClick(ByVal sender As Object, ByVal e As EventArgs) Handles FileMenuItem2.Click, NewToolButton.Click
		LaunchExternalApp()
	End Sub

	Private Sub OnThirdActionClick(ByVal sender As Object, ByVal e As EventArgs) Handles SettingsMenuItem2.Click
		OpenHelpFile()
	End Sub

	Private Sub OnFourthActionClick(ByVal sender As Object, ByVal e As EventArgs) Handles ViewMenuItem2.Click
		ShowAboutDialog2()
	End Sub

	Private Sub OnFifthActionClick(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles HelpCommand.Click
		OpenSupplierList()
	End Sub

	Private Sub OnSixthActionClick(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles PrintCommand.Click
		OpenStockLevels()
	End Sub

	Private Sub OnSeventhActionClick(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles HelpCommand2.Click
		OpenCustomerList()
	End Sub

	Private Sub OnEighthActionClick(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles SearchCommand.Click
		OpenOrderEntry()
	End Sub

	Private Sub OnNinthActionClick(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles SearchCommand2.Click
		OpenInvoiceEntry()
	End Sub

	Private Sub OnTenthActionClick(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles ActionCommand.Click
		OpenProductList()
	End Sub

	''' <summary>
	''' Creates the AttendanceService only when the cache has none, so later calls reuse the cached
	''' instance; AppContext.AppDatabase must not be Nothing here.
	''' </summary>
	Private Sub EnsureCollectionLoaded()
		If AppContext.AppDatabase.DataCache.CurrentTerm Is Nothing Then AppContext.AppDatabase.DataCache.CurrentTerm = New AttendanceService(AppContext.AppDatabase.Connection)
		_sessionState = AppContext.AppDatabase.DataCache.CurrentTerm
	End Sub

	Private Sub LoadMatchingItems(ByVal searchText As String)
		' Empty text returns at once; searchText must not be Nothing, since .Length is read first.
		If searchText.Length <= 0 Then
			Return
		End If
		Dim matches As New BatchFormFilter()
		' The collection is loaded only on the first search that finds _sessionState empty.
		If _sessionState Is Nothing Then EnsureCollectionLoaded()
		Dim isNumber As Boolean = False
		' IsNumeric picks the match mode: numeric text such as "1234" goes through MatchesNumber,
		' and any other text goes through MatchesParentName.
		If IsNumeric(searchText) Then isNumber = True
		For Each item As Student In _sessionState
			If Not item.Account Is Nothing Then
				If isNumber Then
					If item.Account.MatchesNumber(searchText, False) Then
						' The Contains check keeps each account once even when several students
						' share it.
						If Not matches.Contains(item.Account) Then matches.AddItem(item.Account)
					End If
				Else
					If item.Account.MatchesParentName(searchText, True) Then
						If Not matches.Contains(item.Account) Then matches.AddItem(item.Account)
					End If
				End If
			End If
		Next
		' One match hides TitleLabel and prompts with that account; several hide it and open the
		' text window; none shows TitleLabel instead.
		If matches.Count = 1 Then
			TitleLabel.Visible = False
			Dialogs.ShowPrompt(matches(0), False, False)
		ElseIf matches.Count > 1 Then
			TitleLabel.Visible = False
			OpenTextWindow(True)
		Else
			TitleLabel.Visible = True
		End If
	End Sub

	Private Sub OnReloadClick(ByVal sender As Object, ByVal e As EventArgs) Handles OpenMenuItem.Click
		ResetRememberOption()
	End Sub

	Private Sub OnDontShowAgainChanged(ByVal sender As Object, ByVal e As EventArgs) Handles EnableCheckBox.CheckedChanged
		' The checkbox state is saved under the form's name and a string-table key; each uncheck
		' also shows an information message.
		WindowPersistence.SaveSetting(Me.Name, StringTable.GetString(142694), EnableCheckBox.Checked)
		If Not EnableCheckBox.Checked Then
			MsgBox(StringTable.GetString(142749), MsgBoxStyle.Information, "")
		End If
	End Sub

End Class
