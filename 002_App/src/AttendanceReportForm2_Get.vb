' Event handlers for an attendance report form. Grid edit hooks guard and apply a contacted-status
' column, and toolbar and menu clicks pass on to report, export, settings and row-check routines.
' A set of radio buttons picks a contact report type: UpdateSelectedContactType sets _context, and
' ShowContactDetails then reads its title and field bits to decide which criteria panels appear.
' The select-all check box and the item list share IsBusy. Each handler acts only while it is True
' and clears it during its own changes, so the events those changes raise are ignored by the other
' handler.
Imports C1.Win.C1FlexGrid
Partial Public Class AttendanceReportForm2
    Inherits System.Windows.Forms.Form

    Friend WithEvents FileSeparator As ToolStripSeparator
    Friend WithEvents MenuSeparator2 As ToolStripSeparator
    Friend WithEvents MainToolStrip As HelpMessagePanel
    Friend WithEvents StatusGroupBox As GroupBox
    Friend WithEvents GeneralRadioButton As RadioButton
    Friend WithEvents OtherRadioButton As RadioButton

    Private Sub OnGridAfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles DetailGrid.AfterEdit
        ' Only the column whose key comes from string 218018 is handled; edits in other columns
        ' pass through untouched.
        If e.Col = DetailGrid.Cols(StringTable.GetString(218018)).Index Then
            ' Rows whose user data is not a ContactGroup are ignored.
            Dim ci As ContactGroup = TryCast(GridRowHelpers.GetRowUserData(DetailGrid, e.Row), ContactGroup)
            If ci Is Nothing Then Exit Sub

            Dim oSelected As Object = DetailGrid.GetData(e.Row, e.Col)
            ' DirectCast needs the cell to hold a boxed value of this enum, not text.
            Dim eSelected As MailItem.TelephoneContactedStatusEnum = DirectCast(oSelected, MailItem.TelephoneContactedStatusEnum)
            ' The row object is treated as an Account to store the chosen status on it.
            CType(ci, Account).ContactedStatus = eSelected
        End If
    End Sub

    Private Sub OnGridBeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles DetailGrid.BeforeEdit
        If e.Col = DetailGrid.Cols(StringTable.GetString(218018)).Index Then
            ' Editing this column is allowed only on rows carrying a ContactGroup; any other row
            ' has the edit cancelled.
            If TypeOf GridRowHelpers.GetRowUserData(DetailGrid, e.Row) Is ContactGroup Then Exit Sub
            e.Cancel = True
        End If
    End Sub


    Private Sub OnGridMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DetailGrid.MouseClick
        If e.Button <> Windows.Forms.MouseButtons.Right Then Exit Sub
        Dim flex As C1FlexGrid = DirectCast(sender, C1FlexGrid)
        Dim nRow As Integer = flex.MouseRow
        ' MouseRow is -1 outside the rows, and row 0 is skipped as well, so only rows from 1 down
        ' can open the dialog.
        If nRow <= 0 Then Exit Sub
        ' Only rows whose user data is AppSettings open the billing dialog, which receives that
        ' object as its settings.
        Dim rowUser As AppSettings = TryCast(flex.Rows(nRow).UserData, AppSettings)
        If rowUser Is Nothing Then Exit Sub

        Dim dlg As New BillingForm
        dlg.Settings = rowUser
        Dim result As DialogResult = dlg.ShowDialog()
    End Sub

    ''' <summary>
    ''' Toggling any of the three check boxes rebuilds the grid.
    ''' </summary>
    Private Sub HandleRefreshClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoggingCheckBox.CheckedChanged, CompressCheckBox.CheckedChanged, ShowHiddenCheckBox.CheckedChanged
        PopulateGrid()
    End Sub

    Private Sub UpdateContactPanel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BuildButton.Click
        UpdateSelectedContactType()
        ' Details are shown only when UpdateSelectedContactType has left a context set.
        If _context IsNot Nothing Then ShowContactDetails()
    End Sub

    Private Sub OnCancelClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AbortButton.Click
        ' Sets the report's Cancel flag and hides the progress panel; it does not wait for the
        ' report to stop.
        AttendanceReport.Cancel = True
        ProgressPanel.Visible = False
    End Sub

    Private Sub OnNewClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        RefreshReport()
    End Sub

    Private Sub OnEditClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        SetAllRowsChecked(True)
    End Sub

    Private Sub OnViewClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        SetAllRowsChecked(False)
    End Sub

    Private Sub OnSaveClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintMenuItem.Click, PrintToolButton.Click
        RefreshAll()
    End Sub

    Private Sub OnAddClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddContactButton.Click, AddContactMenuItem.Click
        ShowSettingsDialog()
    End Sub

    Private Sub OnPrintClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintButton.Click, GenerateButton.Click
        ChooseAccounts()
    End Sub

    Private Sub OnRefreshClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolButton.Click
        ClearOldExports()
    End Sub

    Private Sub OnNoOpClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SecondaryButton.Click

    End Sub

    Private Sub OnReloadClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutMenuItem.Click
        ClearOldExports()
    End Sub

    Private Sub OnToolStripItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles ExportDropDownButton.DropDownItemClicked
        ' Items with no text are skipped; the item text is passed as the settings file to load.
        If Not (e.ClickedItem.Text Is Nothing OrElse e.ClickedItem.Text.Length <= 0) Then
            LoadSettingsFile(e.ClickedItem.Text)
        End If
    End Sub
    Private Sub OnExitClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitMenuItem.Click
        Me.Close()
    End Sub

    Private Sub OnPlaceholderClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionsMenuItem.Click

    End Sub

    Private Sub OnSelectAllChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectAllCheckBox.CheckedChanged
        If IsBusy Then
            ' The check box state is read once and copied to every item.
            Dim chkState As Boolean = SelectAllCheckBox.Checked
            ' Clearing IsBusy makes OnClearSelectionChanged ignore events raised while items are
            ' being checked.
            IsBusy = False
            Dim lastIndex As Integer = ItemsList.Items.Count - 1
            For i As Integer = 0 To lastIndex
                ItemsList.SetItemChecked(i, chkState)
            Next i
            IsBusy = True
        End If
    End Sub
    ''' <summary>
    ''' A change of selection in the list unchecks select-all, with IsBusy cleared so
    ''' OnSelectAllChanged does not then uncheck every item.
    ''' </summary>
    Private Sub OnClearSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemsList.SelectedIndexChanged
        If (Not IsBusy) Then Exit Sub

        IsBusy = False
        SelectAllCheckBox.Checked = False
        IsBusy = True
    End Sub

    Private Sub RadioButtonCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim rdoSender As RadioButton = DirectCast(sender, RadioButton)
        If (rdoSender.Checked) Then
            ' A new Font built from the old one keeps its family and size and changes only the
            ' style.
            rdoSender.Font = New Font(rdoSender.Font, FontStyle.Bold)
        Else
            rdoSender.Font = New Font(rdoSender.Font, FontStyle.Regular)
        End If
    End Sub

    Private Sub SelectRadioButton(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim rdoSender As RadioButton = DirectCast(sender, RadioButton)
        ' The group box is looked for through every ancestor, so a radio button nested in a panel
        ' inside the box still finds it.
        Dim grpBox As GroupBox = FindParentGroupBox(rdoSender)
        If (grpBox IsNot Nothing) Then
            If (rdoSender.Checked) Then
                grpBox.Font = New Font(grpBox.Font, FontStyle.Bold)
                ' The build button caption is format string 217979 filled with the button's Tag.
                BuildButton.Text = String.Format(StringTable.GetString(217979), CStr(rdoSender.Tag))
                BuildButton.Visible = True
            Else
                grpBox.Font = New Font(grpBox.Font, FontStyle.Regular)
            End If

            Dim ctrl As Control
            ' Other radio buttons in the same box go back to regular weight, so only the sender is
            ' shown in bold.
            For Each ctrl In grpBox.Controls
                If (TypeOf (ctrl) Is RadioButton AndAlso ctrl IsNot rdoSender) Then
                    ctrl.Font = New Font(ctrl.Font, FontStyle.Regular)
                End If
            Next
        End If
        ' Radio buttons in different containers do not uncheck each other, so the last selected
        ' one is unchecked here by hand.
        If (Me._selectedRadioButton IsNot Nothing) Then Me._selectedRadioButton.Checked = False
        Me._selectedRadioButton = rdoSender
    End Sub

    Private Function FindParentGroupBox(ByVal c As Control) As GroupBox
        If (c Is Nothing) Then Return Nothing

        ' When the top of the chain is reached, Parent is Nothing and the next call returns
        ' Nothing.
        Dim parentControl As Control = c.Parent
        If (TypeOf (parentControl) Is GroupBox) Then
            Return DirectCast(parentControl, GroupBox)
        End If

        Return FindParentGroupBox(parentControl)
    End Function

    Private Sub UpdateSelectedContactType()
        Dim selected As RadioButton = FindCheckedRadioButton(LayoutTabs)
        ' Select Case True runs only the first Case that is True. General and Text have empty
        ' bodies and leave _context as it was, so choosing LayoutOption1 gives a PhoneContactType.
        ' If no button is checked, _context is also left as it was.
        Select Case True
            Case selected Is GeneralRadioButton
            Case selected Is TextRadioButton
            Case selected Is LayoutOption1
                _context = New PhoneContactType()
            Case selected Is LayoutOption2
                _context = New LockedState()
            Case selected Is SmallRadioButton
                _context = New FaxContactType()
            Case selected Is LargeRadioButton
                _context = New MobileContactType()
            Case selected Is MediumRadioButton
                _context = New PagerContactType()
            Case selected Is OtherRadioButton
                _context = New OtherContactType()
        End Select
        ' Whatever context is kept, new or earlier, gets the current configuration as its
        ' environment.
        If _context IsNot Nothing Then _context.Environment = AppContext.Configuration
    End Sub

    ''' <summary>
    ''' Depth-first search in control order: a checked control is returned before its children, and
    ''' the first checked button found wins.
    ''' </summary>
    Private Function FindCheckedRadioButton(ByVal c As Control) As RadioButton
        If c Is Nothing Then Return Nothing

        If TypeOf c Is RadioButton Then
            Dim rdo As RadioButton = DirectCast(c, RadioButton)
            If rdo.Checked Then Return rdo
        End If
        Dim child As Control
        Dim found As RadioButton
        For Each child In c.Controls
            found = FindCheckedRadioButton(child)
            If found IsNot Nothing AndAlso found.Checked Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Fields is a bit set: 1 preview, 2 header, 4 summary, 8 list and 16 detail. For example,
    ''' Fields = 10 (2 + 8) shows only the header and list panels.
    ''' </summary>
    Private Sub ShowContactDetails()
        If _context Is Nothing Then Exit Sub

        ' Everything in the button panel is hidden first, then the panel and the save button are
        ' shown again, so controls from an earlier report type do not stay visible.
        SetControlsVisible(ButtonFlowPanel, False)
        ButtonFlowPanel.Visible = True
        SaveButton.Visible = True
        With _context
            NoteLabel.Text = .ReportTitle
            NoteLabel.Visible = True
            SaveButton.Text = String.Format(StringTable.GetString(217979), .ReportTitle)
            If (.Fields And 2) = 2 Then
                SetControlsVisible(HeaderPanel, True)
                TitleLabel.Text = .Caption(ContactReport.RequestField.Header)
            End If
            If (.Fields And 8) = 8 Then
                SetControlsVisible(ListPanel, True)
                ListLabel.Text = .Caption(ContactReport.RequestField.List)
            End If
            If (.Fields And 1) = 1 Then
                SetControlsVisible(PreviewPanel, True)
                PreviewLabel.Text = .Caption(ContactReport.RequestField.Preview)
            End If
            ' Summary uses the same panel as preview; when bits 1 and 4 are both set, the summary
            ' caption wins because it is written last.
            If (.Fields And 4) = 4 Then
                SetControlsVisible(PreviewPanel, True)
                PreviewLabel.Text = .Caption(ContactReport.RequestField.Summary)
            End If
            If (.Fields And 16) = 16 Then
                SetControlsVisible(DetailPanel, True)
                DetailLabel.Text = .Caption(ContactReport.RequestField.Detail)
            End If
        End With
        ' Moves to the criteria tab so the panels just shown are in view.
        SectionTabs.SelectedTab = CriteriaTab
    End Sub

    ''' <summary>
    ''' Visibility is set on the control and, recursively, on all of its descendants.
    ''' </summary>
    Private Sub SetControlsVisible(ByVal ctrl As Control, ByVal isVisible As Boolean)
        If ctrl Is Nothing Then Exit Sub

        ctrl.Visible = isVisible
        Dim child As Control
        For Each child In ctrl.Controls
            SetControlsVisible(child, isVisible)
        Next
    End Sub

End Class
