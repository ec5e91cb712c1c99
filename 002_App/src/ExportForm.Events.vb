' Handles the user events of a form built around a C1FlexGrid: radio buttons, buttons, key
' presses, and grid mouse and selection changes. Most handlers check the shared _isLoaded flag and
' return early while it is False, so changes made during setup or inside UpdateRadioFont do not
' trigger grid rebuilds. Radio changes lead to RebuildGrid and ApplyFilter. A change of grid
' selection sets _kindFilter, _selectedPage and _batchSelection, then sets panel visibility and
' menu state from the row's PageStatus. Several handlers only forward to another method of the
' class.
Imports C1.Win.C1FlexGrid

Partial Public Class ExportForm
    Inherits System.Windows.Forms.Form
    Implements StringTable2.IEventSink, ChangeBroadcaster.ISubscriber

    ''' <summary>
    ''' WithEvents lets methods of this class attach to these items' events through Handles clauses.
    ''' </summary>
    Friend WithEvents ExportMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GridContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportPdfMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintPreviewMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RemoveMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextHelpProvider As System.Windows.Forms.HelpProvider

#Region " Event Handlers "

    ''' <summary>
    ''' CheckedChanged fires both on the radio that loses its check and on the one that gains it.
    ''' The .Checked test means a switch rebuilds only once, for the newly checked radio.
    ''' ApplyFilter runs after RebuildGrid, so it works on the rebuilt grid.
    ''' </summary>
    Private Sub OnRadioChecked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioTwelfth.CheckedChanged, RadioHoliday.CheckedChanged, RadioFourteenth.CheckedChanged, RadioFifteenth.CheckedChanged
        If TypeOf sender Is RadioButton Then
            With DirectCast(sender, RadioButton)
                If .Checked Then
                    Me.RebuildGrid()
                    Me.ApplyFilter()
                End If
            End With
        End If
    End Sub

    Private Sub RefreshWhenEnabled(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PeriodRadio.CheckedChanged, RadioModeB.CheckedChanged
        ' This does nothing unless _isLoaded is True. The checks in UpdateRowDetails raise this
        ' handler, which then refreshes the selection mode.
        If Not Me._isLoaded Then Return
        Me.UpdateSelectionMode()
    End Sub

    Private Sub SetThisMonthRange(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' DateSerial gives midnight dates, so _endDate is the start of the month's last day. For
        ' example, in February of a leap year DaysInMonth returns 29 and the end is the 29th.
        Me._startDate = DateSerial(Today.Year, Today.Month, 1)
        Me._endDate = DateSerial(Today.Year, Today.Month, DateTime.DaysInMonth(Today.Year, Today.Month))
    End Sub

    Private Sub SetLastMonthRange(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' AddMonths(-1) moves January back to December of the previous year and clamps the day
        ' when needed. Only Year and Month are read afterwards, so the day of today never matters.
        Dim lastMonth As Date = Today.AddMonths(-1)
        Me._startDate = DateSerial(lastMonth.Year, lastMonth.Month, 1)
        Me._endDate = DateSerial(lastMonth.Year, lastMonth.Month, DateTime.DaysInMonth(lastMonth.Year, lastMonth.Month))
    End Sub

    Private Sub SelectRadioPeriod(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not Me._isLoaded Then Return
        Dim radio As RadioButton = TryCast(sender, RadioButton)
        If radio Is Nothing Then Return

        ' Select Case True runs the first case whose expression is True. Each case requires the
        ' sender to be that radio and to be checked. If no case matches, _panelOpacity keeps its
        ' previous value.
        Select Case True

            Case sender Is Me.RadioEighth And Me.RadioEighth.Checked

                Me._panelOpacity = 0

            Case sender Is Me.RadioSeventh And Me.RadioSeventh.Checked

                Me._panelOpacity = 1

            Case sender Is Me.RadioSixth And Me.RadioSixth.Checked

                Me._panelOpacity = 2

            Case sender Is Me.RadioFifth And Me.RadioFifth.Checked

                Me._panelOpacity = 3

            Case sender Is Me.RadioFourth And Me.RadioFourth.Checked

                Me._panelOpacity = 4

            Case sender Is Me.RadioThird And Me.RadioThird.Checked

                Me._panelOpacity = 5

            Case sender Is Me.RadioSecond And Me.RadioSecond.Checked

                Me._panelOpacity = 6

            Case sender Is Me.RadioFirst And Me.RadioFirst.Checked

                Me._panelOpacity = 8

        End Select

        ' An event from a radio losing its check changes nothing and skips the rebuild.
        If radio.Checked Then Me.RebuildGrid()
    End Sub

    Private Sub UpdateRadioFont(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not TypeOf sender Is RadioButton Then Return
        If Not Me._isLoaded Then Return
        ' The flag is cleared while the font changes so that handlers gated on _isLoaded return
        ' early during the change. It is restored to True afterwards.
        Me._isLoaded = False

        With DirectCast(sender, RadioButton)
            If .Checked Then
                ' The font name comes from StringTable. Bold marks the checked radio and regular
                ' marks the others, both at 8.25 points. A new Font object is created on every
                ' change.
                .Font = New Font(StringTable.GetString(18650), 8.25!, FontStyle.Bold)
            Else
                .Font = New Font(StringTable.GetString(18650), 8.25!, FontStyle.Regular)
            End If
        End With

        Me._isLoaded = True
    End Sub

    Private Sub ResetFilters(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.OpenPage()
    End Sub

    Private Sub RefreshSummary(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.ClosePage()
    End Sub

    Private Sub ToggleColumnVisibility(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        ' The button's text doubles as the toggle state. When it equals string 46658, the five
        ' named columns are hidden and the text becomes 29462. Any other text takes the show
        ' branch, restores the columns and sets the text back to 46658.
        If Me.ApplyButton.Text = StringTable.GetString(46658) Then
            Me.ApplyButton.Text = StringTable.GetString(29462)
            Me.Grid.Cols(StringTable.GetString(25966)).Visible = False
            Me.Grid.Cols(StringTable.GetString(46681)).Visible = False
            Me.Grid.Cols(StringTable.GetString(11182)).Visible = False
            Me.Grid.Cols(StringTable.GetString(11375)).Visible = False
            Me.Grid.Cols(StringTable.GetString(46700)).Visible = False
        Else
            Me.ApplyButton.Text = StringTable.GetString(46658)
            Me.Grid.Cols(StringTable.GetString(25966)).Visible = True
            Me.Grid.Cols(StringTable.GetString(46681)).Visible = True
            Me.Grid.Cols(StringTable.GetString(11182)).Visible = True
            Me.Grid.Cols(StringTable.GetString(11375)).Visible = True
            Me.Grid.Cols(StringTable.GetString(46700)).Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Runs on every key release in either box, so the filter updates as the user types, but only
    ''' once the form has loaded.
    ''' </summary>
    Private Sub RefreshOnKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FilterTextBox.KeyUp, SearchBox.KeyUp
        If Me._isLoaded Then Me.ApplyFilter()
    End Sub

    Private Sub ReloadGrid(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrimaryButton.Click
        Me.ExportSelectedInvoices()
    End Sub

    Private Sub SaveLayout(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.HandleFormLoad()
    End Sub

    Private Sub CloseForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SecondaryButton.Click
        Me.Close()
    End Sub

    Private Sub HandleGridMouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid.MouseClick
    End Sub

    Private Sub HandleGridKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grid.KeyDown
    End Sub

    Private Sub HandleGridKeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grid.KeyUp

    End Sub

    Private Sub SelectRowOnRightClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid.MouseDown
        Dim col As Integer
        Dim row As Integer
        ' MouseRow and MouseCol are -1 outside any cell. The test requires both to be above 0 and
        ' inside the grid's counts, so index 0 and points off the grid fall to the Else branch.
        With DirectCast(sender, C1FlexGrid)
            row = .MouseRow
            col = .MouseCol
            If row > 0 And col > 0 And row < .Rows.Count And col < .Cols.Count Then
                ' Only a right click selects here, so the context menu acts on the cell under the
                ' pointer. A left click keeps the grid's own selection behaviour.
                If e.Button = MouseButtons.Right Then .Select(row, col)
            Else
                ' Setting Row to -1 clears the selection. This raises RowColChange, and
                ' UpdateRowDetails then hides both panels because rowIndex is not above 0.
                .Row = -1
            End If
        End With
    End Sub

    Private Sub UpdateRowDetails(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Grid.RowColChange
        ' These three fields are cleared first, so they never keep data from a previously selected
        ' row, even when the method returns early.
        Me._kindFilter = Nothing
        Me._selectedPage = Nothing
        Me._batchSelection = Nothing

        If Not Me._isLoaded Then

            Me.HeaderPanel.Visible = False
            Me.OptionsGroup.Visible = False

            Return
        End If

        Dim status As PageStatus = PageStatus.Idle

        With Me.Grid

            Dim rowIndex As Integer = .Row
            Dim colIndex As Integer = .Col
            Dim currentRow As Row = Nothing

            ' A row index of -1 or 0 means no data row is selected. The panels are hidden and the
            ' menus are set for the Idle status.
            If rowIndex <= 0 Then

                Me.HeaderPanel.Visible = False
                Me.OptionsGroup.Visible = False
                Me.UpdateMenuState(PageStatus.Idle)

            Else

                currentRow = .Rows(rowIndex)
                Me._selectedPage = Me.GetRowPage(currentRow)
                ' TryCast yields Nothing when UserData is not an AppSettings.
                Me._batchSelection = TryCast(currentRow.UserData, AppSettings)

                Dim cell As C1.Win.C1FlexGrid.CellRange = .GetCellRange(rowIndex, colIndex)

                ' The cell's Data can be an Invoice or a CellWrapper holding one. Any other
                ' content leaves _kindFilter as Nothing.
                If TypeOf cell.Data Is Invoice Then
                    Me._kindFilter = DirectCast(cell.Data, Invoice)
                ElseIf TypeOf cell.Data Is CellWrapper Then
                    Me._kindFilter = DirectCast(cell.Data, CellWrapper).Invoice
                End If

                status = Me.GetRowStatus(currentRow)
                Me.UpdateMenuState(status)

                Select Case status
                    ' Setting Checked here raises RefreshWhenEnabled. _isLoaded is True at this
                    ' point, so that handler updates the selection mode.
                    Case Is = PageStatus.Running
                        Me.PeriodRadio.Enabled = True
                        Me.PeriodRadio.Checked = True
                        Me.HeaderPanel.Visible = True
                        Me.OptionsGroup.Visible = False

                    Case Is = PageStatus.Paused
                        ' In the Paused state PeriodRadio is disabled and RadioModeB is checked
                        ' instead. Both panels are shown, so OptionsGroup appears only in this
                        ' state.
                        Me.PeriodRadio.Enabled = False
                        Me.RadioModeB.Checked = True
                        Me.HeaderPanel.Visible = True
                        Me.OptionsGroup.Visible = True

                    ' Stopped, Unknown and Idle all hide both panels. The menus were already
                    ' updated for the status above.
                    Case PageStatus.Stopped, _
                         PageStatus.Unknown, _
                         PageStatus.Idle
                        Me.HeaderPanel.Visible = False
                        Me.OptionsGroup.Visible = False
                End Select

            End If

        End With
    End Sub

#End Region

#Region " Shortcuts "

    ''' <summary>
    ''' Only top-level entries that are ToolStripMenuItem are changed. Separators and other item
    ''' types are skipped, and items inside submenus are not visited.
    ''' </summary>
    Private Sub SetMenuEnabled(ByVal menu As System.Windows.Forms.MenuStrip, ByVal enabled As Boolean)
        Dim item As System.Windows.Forms.ToolStripMenuItem
        For Each entry As Object In menu.Items
            item = TryCast(entry, System.Windows.Forms.ToolStripMenuItem)
            If Not item Is Nothing Then item.Enabled = enabled
        Next
    End Sub

#End Region

End Class
