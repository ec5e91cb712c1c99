' Runs the page-by-page wizard of the column selection form, where the user picks a workbook, a
' sheet and an import mode before columns show in the FlexGrid. LayoutPages fills _wizardPanels
' with the five page panels and shows only the first. NavigatePage then hides the panel at
' _currentStep, moves the index by one and shows the new panel, so _currentStep and panel
' visibility must change together. Choosing a file goes through BrowseForFile and TryLoadFile,
' which fill ListBoxOne with sheet names and, on success, reset the wizard and step to the second
' page. Check box and radio handlers act only while _isImportRunning is set.
Imports C1.Win.C1FlexGrid

Partial Public Class ColumnSelectionForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Close, Exit, Finish, Done and Quit all share HandleCloseClick, and LayoutPages stacks them
    ''' on one spot near the bottom right of the first page.
    ''' </summary>
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ResetButton As System.Windows.Forms.Button
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents InstructionLabel As System.Windows.Forms.Label
    Friend WithEvents StepLabelOne As System.Windows.Forms.Label
    Friend WithEvents StepLabelTwo As System.Windows.Forms.Label
    Friend WithEvents StepLabelThree As System.Windows.Forms.Label
    Friend WithEvents StepLabelFour As System.Windows.Forms.Label
    Friend WithEvents ExitButton As System.Windows.Forms.Button
    Friend WithEvents FinishButton As System.Windows.Forms.Button
    Friend WithEvents DoneButton As System.Windows.Forms.Button
    Friend WithEvents QuitButton As System.Windows.Forms.Button
    Friend WithEvents HeaderPanel As System.Windows.Forms.Panel
    Friend WithEvents SummaryLabelOne As System.Windows.Forms.Label
    Friend WithEvents SummaryLabelTwo As System.Windows.Forms.Label
    Friend WithEvents SummaryLabelThree As System.Windows.Forms.Label
    Friend WithEvents SummaryLabelFour As System.Windows.Forms.Label
    Friend WithEvents BrowseButton As System.Windows.Forms.Button
    Friend WithEvents FileInfoLabelOne As System.Windows.Forms.Label
    Friend WithEvents FileInfoLabelTwo As System.Windows.Forms.Label
    Friend WithEvents FileInfoLabelThree As System.Windows.Forms.Label
    Friend WithEvents ResultPanel As System.Windows.Forms.Panel
    Friend WithEvents ResultLabelOne As System.Windows.Forms.Label
    Friend WithEvents ResultLabelTwo As System.Windows.Forms.Label
    Friend WithEvents ResultLabelThree As System.Windows.Forms.Label
    Friend WithEvents ResultLabelFour As System.Windows.Forms.Label
    ''' <summary>
    ''' These two buttons are wired to HandleBackClick together with ButtonThree.
    ''' </summary>
    Friend WithEvents PreviousButtonTwo As System.Windows.Forms.Button
    Friend WithEvents PreviousButtonThree As System.Windows.Forms.Button

    Private Sub HandleBackClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonThree.Click, PreviousButtonTwo.Click, PreviousButtonThree.Click
        ' NavigatePage treats every value other than 1 as a step back, so this call moves back by
        ' one page.
        NavigatePage(-11)
    End Sub

    Private Sub HandleNextClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonFour.Click, ButtonFive.Click, ButtonEight.Click
        NavigatePage(1)
    End Sub

    Private Sub HandleCloseClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseButton.Click, ExitButton.Click, FinishButton.Click, DoneButton.Click, QuitButton.Click
        Me.Close()
    End Sub

    Private Sub HandleResetClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetButton.Click
        ResetWizard()
    End Sub


    Private Sub LayoutPages()
        ' Array order sets the page order, so PanelTwo is page 0 and PanelOne is page 1; these
        ' indexes are what _currentStep counts.
        ReDim _wizardPanels(4)
        _wizardPanels(0) = PanelTwo
        _wizardPanels(1) = PanelOne
        _wizardPanels(2) = PanelThree
        _wizardPanels(3) = PanelFour
        _wizardPanels(4) = PanelEight

        Dim objPanel As System.Windows.Forms.Panel
        ' All pages share one position and width and start hidden, so only the panel that
        ' NavigatePage or ResetWizard makes visible shows.
        For Each objPanel In _wizardPanels
            If Not objPanel Is Nothing Then
                With objPanel
                    .Left = 11
                    .Top = 35
                    .Width = Me.Width - 40
                    .Visible = False
                End With
            End If
        Next

        ' Sets the button 15 pixels in from the right and bottom edges of the first page; the
        ' other four close buttons copy this location.
        CloseButton.Left = _wizardPanels(0).Width - (CloseButton.Width + 15)
        CloseButton.Top = _wizardPanels(0).Height - (CloseButton.Height + 15)
        FinishButton.Location = CloseButton.Location
        ExitButton.Location = CloseButton.Location
        DoneButton.Location = CloseButton.Location
        QuitButton.Location = CloseButton.Location

        If Not _wizardPanels(0) Is Nothing Then
            _wizardPanels(0).Visible = True
        End If
    End Sub

    Private Sub NavigatePage(ByVal bl_NextorPrevious As Short)
        ' An out-of-range step leaves every panel as it is.
        If _currentStep < 0 OrElse _currentStep > _wizardPanels.Length - 1 Then
            Exit Sub
        End If

        ' The current page is hidden before the index moves, so only the new page is visible after
        ' the call.
        _wizardPanels(_currentStep).Visible = False

        Select Case bl_NextorPrevious
            Case 1
                ' Next stops at the last index: with five panels, Next from step 4 keeps 4 and
                ' shows that page again.
                If _currentStep < _wizardPanels.Length - 1 Then
                    _currentStep = _currentStep + 1
                End If
                ButtonThree.Enabled = True

            Case Else
                If _currentStep > 0 Then
                    _currentStep = _currentStep - 1
                End If
                ' Back from step 1 or 0 ends at 0, and ButtonThree is disabled there since no
                ' earlier page exists.
                If _currentStep = 0 Then
                    ButtonThree.Enabled = False
                End If
        End Select

        If _currentStep < 0 OrElse _currentStep > _wizardPanels.Length - 1 Then
            Exit Sub
        End If


        _wizardPanels(_currentStep).Visible = True
    End Sub


    Private Sub ResetWizard()
        RadioButtonOne.Checked = False
        RadioButtonThree.Checked = False
        RadioButtonTwo.Checked = False
        ListBoxOne.SelectedIndex = -1
        PanelSeven.Visible = False
        ButtonFive.Enabled = True
        ButtonFour.Enabled = False
        ButtonEight.Enabled = False
        AddAllColumns()
        _columnIndexByName = Nothing
        PanelSix.Visible = False
        ' The page at the old _currentStep is hidden before the index is set back to 0; otherwise
        ' it would stay visible over page 0.
        _wizardPanels(_currentStep).Visible = False
        _wizardPanels(0).Visible = True
        Me.ResultPanel.Visible = False
        _currentStep = 0
        ' Setting Col and Row to -1 leaves the grid with no selected cell.
        FlexGrid.SelectionMode = SelectionModeEnum.ListBox
        FlexGrid.Col = -1
        FlexGrid.Row = -1

    End Sub

    Private Sub HandleBrowseClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOne.Click
        BrowseForFile()

    End Sub


    Private Sub BrowseForFile()
        Dim selectFileDialog As OpenFileDialog = New OpenFileDialog()
        selectFileDialog.Title = StringTable.GetString(87426)
        selectFileDialog.CheckFileExists = True
        selectFileDialog.CheckPathExists = True
        selectFileDialog.Filter = StringTable.GetString(87489)

        Dim selectFileDialogResult As DialogResult = selectFileDialog.ShowDialog()

        If selectFileDialogResult <> DialogResult.OK Then
            Exit Sub
        End If

        ' The path is stored in _excelFileTitle before TryLoadFile runs, since TryLoadFile reads
        ' sheet names from that field.
        _excelFileTitle = selectFileDialog.FileName
        LabelOne.Text = _excelFileTitle

        Dim errorInReading As Boolean = TryLoadFile(_excelFileTitle)

        ' TryLoadFile returns True on success, so this False branch is the failure path: the label
        ' turns gray, an error box shows and ButtonFive is disabled.
        If errorInReading = False Then
            LabelOne.BackColor = Color.LightGray
            Dim errorInReadingMsgBox As Microsoft.VisualBasic.MsgBoxResult
            errorInReadingMsgBox = MsgBox(StringTable.GetString(87540), MsgBoxStyle.Critical, StringTable.GetString(87764))
            ButtonFive.Enabled = False
            PanelSeven.Visible = False
            LabelTwentyOne.Text = ""
        Else
            Dim FileInfoVariable As New System.IO.FileInfo(_excelFileTitle)
            LabelTwentyOne.Text = StringTable.GetString(87815) & FileInfoVariable.Name
            LabelOne.BackColor = Color.White
            ButtonFive.Enabled = True
            ' ResetWizard sets _currentStep to 0 and shows page 0, so the following
            ' NavigatePage(1) lands on page 1, the PanelOne page.
            ResetWizard()

            NavigatePage(1)
        End If

        ' Placed after the text update so LabelTwentyTwo sits 15 pixels right of the label's new
        ' width.
        LabelTwentyTwo.Left = LabelTwentyOne.Left + LabelTwentyOne.Width + 15

    End Sub


    Private Function TryLoadFile(ByVal str_FilePath As String) As Boolean
        If System.IO.File.Exists(str_FilePath) = False Then
            Return False
        End If

        Try

            ' The list is cleared first, so a failed read leaves it empty instead of showing
            ' sheets of an earlier file.
            ListBoxOne.Items.Clear()

            Dim arrlSheetNames As ArrayList = WorkbookImporter.GetSheetNames(_excelFileTitle)

            ' A workbook with no sheets counts as a failed load, the same as a missing file or any
            ' exception below.
            If arrlSheetNames Is Nothing OrElse arrlSheetNames.Count = 0 Then
                Return False
            End If

            Dim strSheet As String
            For Each strSheet In arrlSheetNames


                Dim newSheetIndex As Integer
                newSheetIndex = ListBoxOne.Items.Add(strSheet)

            Next

            Dim FileInfoVariable As New System.IO.FileInfo(str_FilePath)
            LabelSeven.Text = FileInfoVariable.Name
            Return True

        Catch ex As Exception

            Return False
        End Try


    End Function

    Private Sub HandleRowChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxOne.CheckedChanged
        ' Ignored unless _isImportRunning; otherwise the grid is rebuilt from _dataTable and its
        ' row selection cleared.
        If Not _isImportRunning Then
            Exit Sub
        End If

        FillGridFromTable(_dataTable)
        FlexGrid.Row = -1

    End Sub

    Private Sub HandleRadioChecked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonOne.CheckedChanged, RadioButtonTwo.CheckedChanged, RadioButtonThree.CheckedChanged
        If Not _isImportRunning Then
            Exit Sub
        End If

        ' CheckedChanged also fires on the button being unchecked; skipping that event makes
        ' UpdateModeSelection run once per mode switch.
        If Not CType(sender, System.Windows.Forms.RadioButton).Checked Then
            Exit Sub
        End If

        UpdateModeSelection()


    End Sub

    Private Sub UpdateModeSelection()
        Dim isSelectionValid As Boolean
        isSelectionValid = True

        ' Select Case True takes the first checked radio button in this order; the third mode runs
        ' both InitializeLoader and InitializeRules.
        Select Case True
            Case RadioButtonOne.Checked
                _worksheetNames = _teacherFieldNames
                LabelFifteen.Text = StringTable.GetString(87840)
                InitializeRules()
            Case RadioButtonTwo.Checked
                _worksheetNames = _studentFieldNames
                LabelFifteen.Text = StringTable.GetString(87903)
                InitializeLoader()
            Case RadioButtonThree.Checked
                _worksheetNames = _familyFieldNames
                LabelFifteen.Text = StringTable.GetString(87966)
                InitializeLoader()
                InitializeRules()
            Case Else
                isSelectionValid = False
        End Select

        ' The column list reloads even when no mode is checked, but ButtonEight, which
        ' HandleNextClick serves, is enabled only for a valid mode.
        LoadColumnList()
        ButtonEight.Enabled = isSelectionValid
    End Sub

    Private Sub HandleColumnChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlexGrid.RowColChange
        ' Column details show only while the PanelFour page, step 3, is on screen.
        If PanelFour.Visible Then
            ShowColumnDetails(FlexGrid.Col)
        End If
    End Sub
End Class
