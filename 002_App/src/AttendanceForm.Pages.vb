' Handles the form's menu, toolbar, button and list events for pay periods: adding a period
' through a modal NewPageDialog, deleting the selected period held in _dataBinder, finalizing the
' current order in _currentOrder, and opening a ReportForm filled from the form's shared fields.
' Each change is written through AppContext.AppDatabase.Connection, and then the period list and
' employee grid are reloaded so the view follows _payPeriodCollection. UpdateMenuState works out
' which commands are available from _dataBinder, _currentOrder and _teacherInfo through
' _payPeriodHistory.
Imports System.ComponentModel

Imports JasperDataLayer

Partial Public Class AttendanceForm
    Inherits System.Windows.Forms.Form
    Implements ChangeBroadcaster.ISubscriber

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below can attach to them; several controls share
    ''' one handler, such as the three save commands.
    ''' </summary>
    Friend WithEvents FileSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NewMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolbarSeparator2 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents SaveToolButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ContentSplitter As HelpMessagePanel
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents PrimaryButton As System.Windows.Forms.Button
    Friend WithEvents AuthorLabel As System.Windows.Forms.Label
    Friend WithEvents CreatedLabel As System.Windows.Forms.Label
    Friend WithEvents AddButton2 As System.Windows.Forms.Button
    Friend WithEvents MenuSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AddMenuItem As System.Windows.Forms.ToolStripMenuItem

    Private Sub OnExitClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitMenuItem.Click
        Me.Close()
    End Sub

    Private Sub OnSplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles LayoutSplitter.SplitterMoved
        ' The position is recorded only while _canEdit is set, so moves made otherwise leave
        ' _pageSize unchanged.
        If _canEdit Then _pageSize = LayoutSplitter.SplitPosition
    End Sub

    Private Sub OnPageDialogClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddButton2.Click, AddMenuItem.Click
        ShowPageDialog()
    End Sub

    ''' <summary>
    ''' Copies the form's current state onto a new ReportForm and shows it modally. The form is
    ''' disposed explicitly afterwards because ShowDialog does not dispose it when it closes.
    ''' </summary>
    Private Sub ShowPageDialog()
        Dim dialog As New ReportForm
        dialog._payPeriodFrequency = _payPeriodFrequency
        dialog.Records = _payPeriodCollection
        dialog.Grouping = _payPeriodRepository
        dialog.Company = _lessonCalculator
        dialog.Department = _studentRoster
        dialog._reportFilter = _payEntryRecord
        dialog.Columns = _teacherRecord
        dialog.Category = _payPeriodQuery
        dialog.Filter = _dataBinder
        dialog._payrollRecord = _currentOrder
        dialog._reportLayout = _teacherInfo

        Dim result = dialog.ShowDialog
        dialog.Dispose()
    End Sub

    ''' <summary>
    ''' Each control gets a flag through SetDisabled and then takes Enabled from CanEdit, so the two
    ''' calls stay paired. The toolbar save, print and refresh buttons pass IsNotDisabled of a menu
    ''' item, so SaveMenuItem, OpenMenuItem and NewMenuItem must be set before them.
    ''' </summary>
    Private Sub UpdateMenuState()
        With _payPeriodHistory
            .SetDisabled(HelpMenuItem, Not _dataBinder Is Nothing)
            HelpMenuItem.Enabled = .CanEdit(HelpMenuItem)
            .SetDisabled(SaveMenuItem, Not _currentOrder Is Nothing AndAlso Not _currentOrder.IsFinalized)
            SaveMenuItem.Enabled = .CanEdit(SaveMenuItem)
            _payPeriodHistory.SetDisabled(SaveToolButton, .IsNotDisabled(SaveMenuItem))
            SaveToolButton.Enabled = .CanEdit(SaveToolButton)
            ' Not binds looser than Is and tighter than And, so this means a _teacherInfo is
            ' present and there is no _currentOrder. With a teacher and no order the flag is True;
            ' with both it is False.
            .SetDisabled(NewMenuItem, Not _teacherInfo Is Nothing And _currentOrder Is Nothing)
            NewMenuItem.Enabled = .CanEdit(NewMenuItem)
            .SetDisabled(OpenMenuItem, Not _teacherInfo Is Nothing And Not _currentOrder Is Nothing)
            OpenMenuItem.Enabled = .CanEdit(OpenMenuItem)
            .SetDisabled(PrintButton, .IsNotDisabled(OpenMenuItem))
            PrintButton.Enabled = .CanEdit(PrintButton)
            .SetDisabled(RefreshButton, .IsNotDisabled(NewMenuItem))
            RefreshButton.Enabled = .CanEdit(RefreshButton)
        End With
    End Sub

    Private Sub OnNewClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewMenuItem.Click, AddButton.Click
        AddNewPage()
    End Sub

    Private Sub OnDeleteClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpMenuItem.Click
        DeletePage()
    End Sub

    ''' <summary>
    ''' Exit Sub inside the Using block still disposes the dialog.
    ''' </summary>
    Private Sub AddNewPage()
        Using dialog As New NewPageDialog
        dialog.PayPeriods = _payPeriodCollection
        dialog._payPeriodFrequency = _payPeriodFrequency
        dialog.IsNewEntry = True
        Dim result = dialog.ShowDialog(Me)
        If result = Windows.Forms.DialogResult.OK Then
            Dim newPeriod = dialog.NewPeriod
            ' A missing or deleted period from the dialog is ignored, so nothing is added or
            ' reloaded.
            If newPeriod Is Nothing OrElse newPeriod.IsDeleted Then Exit Sub
            _payPeriodCollection.AddItem(newPeriod)

            LoadPayPeriods()
            LoadEmployeeGrid()
        End If
        End Using
    End Sub

    Private Sub DeletePage()
        ' Without a selected period there is nothing to delete, so the command is switched off
        ' before returning.
        If _dataBinder Is Nothing Then
            HelpMenuItem.Enabled = False
            _payPeriodHistory.SetDisabled(HelpMenuItem, False)
            Exit Sub
        End If

        ' Only the latest period by Period may be deleted. With periods 1, 2 and 3 and period 2
        ' selected, lastPeriod is 3 and the delete is refused. An empty collection gives Nothing
        ' and passes this check.
        Dim lastPeriod = (From item In _payPeriodCollection Order By item.Period).LastOrDefault
        If Not lastPeriod Is Nothing AndAlso Not lastPeriod Is _dataBinder Then
            MsgBox(StringTable.GetString(9711), MsgBoxStyle.Critical, StringTable.GetString(10071))
            Exit Sub
        End If

        Dim msg = MsgBox(StringTable.GetString(10126), MsgBoxStyle.YesNo, StringTable.GetString(10390))
        If Not msg = MsgBoxResult.Yes Then Exit Sub

        ' The period is marked deleted before Save, so the save acts on the deletion. It is
        ' removed from the collection and cleared only after Save returns.
        _dataBinder.MarkDeleted()
        Try
            _dataBinder.Save(AppContext.AppDatabase.Connection)
            Dim removed = _payPeriodCollection.Remove(_dataBinder)
            _dataBinder = Nothing

            LoadPayPeriods()
            LoadEmployeeGrid()

        Catch ex As Exception
            ' On failure the period stays in the collection and remains selected.
            MsgBox(StringTable.GetString(10419), MsgBoxStyle.Critical, StringTable.GetString(10577))
        End Try

        ' Runs after either success or failure, so the detail view is hidden in both cases.
        SetDetailVisible(False)
    End Sub

    Private Sub OnSaveClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveToolButton.Click, SaveMenuItem.Click, SaveButton.Click
        SaveSelectedPage()
    End Sub

    Private Sub SaveSelectedPage()
        ' With no current order, the menu state is recomputed instead so the commands can reflect
        ' that nothing is selected.
        If _currentOrder Is Nothing Then UpdateMenuState() : Exit Sub

        Dim status = _currentOrder.GetFinalizedStatus()
        ' A status that is not Nothing means the order is already finalized. The message shows its
        ' FinalizedOn date, and nothing is saved.
        If Not status Is Nothing Then
            Dim result = MsgBox(StringTable.GetString(10624) & status.FinalizedOn.ToLongDateString & StringTable.GetString(10970), MsgBoxStyle.Critical, StringTable.GetString(11059))
            Exit Sub
        End If

        ' The flag is set and MarkDirty is called before Save so the change gets written. If Save
        ' fails, the flag is reset to False so the order is not left finalized in memory.
        _currentOrder.IsFinalized = True
        _currentOrder.MarkDirty()
        Try
            _currentOrder.Save(AppContext.AppDatabase.Connection)
        Catch ex As Exception
            _currentOrder.IsFinalized = False
            Dim result = MsgBox(StringTable.GetString(10419), MsgBoxStyle.Critical, StringTable.GetString(11134))
            Exit Sub
        End Try

        ' These steps run only after a successful save. The rows get the assignment, the summary
        ' refreshes, the view becomes read-only and the period summary is shown.
        ApplyAssignmentToRows(_currentOrder)
        OnSummaryRefresh()
        SetReadOnly(True)
        ShowPeriodSummary(_currentOrder.Period)
    End Sub

    ''' <summary>
    ''' A new selection in SelectionListBox reloads the pay months.
    ''' </summary>
    Private Sub OnReloadClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectionListBox.SelectedIndexChanged
        LoadPayMonths()
    End Sub

    ''' <summary>
    ''' A new selection in ItemsListBox reloads the employee grid.
    ''' </summary>
    Private Sub OnRefreshClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemsListBox.SelectedIndexChanged
        LoadEmployeeGrid()
    End Sub

    Private Sub OnPanelMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles HeaderPanel.MouseDown
    End Sub

End Class
