Partial Class DepositBatchForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DepositBatchForm))
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.NewButton2 = New System.Windows.Forms.Button()
        Me.ItemGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.SaveDialog = New System.Windows.Forms.SaveFileDialog()
        Me.FirstOptionRadio = New System.Windows.Forms.RadioButton()
        Me.RadioKindTwo = New System.Windows.Forms.RadioButton()
        Me.ActionsGroup = New System.Windows.Forms.GroupBox()
        Me.DetailRadio = New System.Windows.Forms.RadioButton()
        Me.FilterGroup = New System.Windows.Forms.GroupBox()
        Me.StartDateEdit = New C1.Win.C1Input.C1DateEdit()
        Me.ExistingDateOption = New System.Windows.Forms.RadioButton()
        Me.ModeRadio = New System.Windows.Forms.RadioButton()
        Me.NextWeekOption = New System.Windows.Forms.RadioButton()
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.DetailsGroup = New System.Windows.Forms.GroupBox()
        Me.PrintBatchButton = New System.Windows.Forms.Button()
        Me.EndLabel = New System.Windows.Forms.Label()
        Me.CountLabel = New System.Windows.Forms.Label()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.NoteLabel = New System.Windows.Forms.Label()
        Me.EndDateEdit = New C1.Win.C1Input.C1DateEdit()
        Me.StartLabel = New System.Windows.Forms.Label()
        Me.CancelButton2 = New System.Windows.Forms.Button()
        Me.DetailsBox = New System.Windows.Forms.GroupBox()
        Me.ButtonPanel = New System.Windows.Forms.Panel()
        Me.ConfirmGroup = New System.Windows.Forms.GroupBox()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.ColumnsGroup = New System.Windows.Forms.GroupBox()
        Me.ColumnLabel = New System.Windows.Forms.Label()
        Me.CountLabel2 = New System.Windows.Forms.Label()
        Me.FooterLabel = New System.Windows.Forms.Label()
        Me.CaptionLabel = New System.Windows.Forms.Label()
        Me.AvailableList = New System.Windows.Forms.ListBox()
        Me.ListLabel = New System.Windows.Forms.Label()
        Me.NewButton = New System.Windows.Forms.Button()
        Me.SelectedList = New System.Windows.Forms.ListBox()
        Me.SelectionGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ActionPanel = New System.Windows.Forms.Panel()
        Me.PrintButton = New System.Windows.Forms.Button()
        Me.BatchReport = New C1.Win.C1Report.C1Report()
        Me.ContextHelp = New System.Windows.Forms.HelpProvider()
        CType(Me.ItemGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ActionsGroup.SuspendLayout()
        Me.FilterGroup.SuspendLayout()
        CType(Me.StartDateEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DetailsGroup.SuspendLayout()
        CType(Me.EndDateEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DetailsBox.SuspendLayout()
        Me.ButtonPanel.SuspendLayout()
        Me.ConfirmGroup.SuspendLayout()
        Me.ColumnsGroup.SuspendLayout()
        CType(Me.SelectionGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ActionPanel.SuspendLayout()
        CType(Me.BatchReport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CancelButton
        '
        resources.ApplyResources(Me.CancelButton, StringTable.GetString(8196))
        Me.CancelButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.Name = StringTable.GetString(8196)
        Me.CancelButton.UseVisualStyleBackColor = False
        '
        'NewButton2
        '
        Me.NewButton2.BackColor = System.Drawing.SystemColors.ButtonFace
        resources.ApplyResources(Me.NewButton2, StringTable.GetString(26238))
        Me.NewButton2.Name = StringTable.GetString(26238)
        Me.NewButton2.UseVisualStyleBackColor = False
        '
        'ItemGrid
        '
        Me.ItemGrid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Free
        resources.ApplyResources(Me.ItemGrid, StringTable.GetString(26287))
        Me.ItemGrid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.ItemGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Heavy
        Me.ItemGrid.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveDown
        Me.ItemGrid.Name = StringTable.GetString(26287)
        Me.ItemGrid.Rows.Count = 5
        Me.ItemGrid.Rows.DefaultSize = 18
        Me.ItemGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.ItemGrid.StyleInfo = resources.GetString(StringTable.GetString(26346))
        '
        'SaveDialog
        '
        Me.SaveDialog.DefaultExt = StringTable.GetString(15977)
        resources.ApplyResources(Me.SaveDialog, StringTable.GetString(25374))
        '
        'FirstOptionRadio
        '
        resources.ApplyResources(Me.FirstOptionRadio, StringTable.GetString(26425))
        Me.FirstOptionRadio.Name = StringTable.GetString(26425)
        Me.FirstOptionRadio.UseVisualStyleBackColor = True
        '
        'RadioKindTwo
        '
        resources.ApplyResources(Me.RadioKindTwo, StringTable.GetString(26456))
        Me.RadioKindTwo.Checked = True
        Me.RadioKindTwo.Name = StringTable.GetString(26456)
        Me.RadioKindTwo.TabStop = True
        Me.RadioKindTwo.UseVisualStyleBackColor = True
        '
        'ActionsGroup
        '
        Me.ActionsGroup.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ActionsGroup.Controls.Add(Me.RadioKindTwo)
        Me.ActionsGroup.Controls.Add(Me.FirstOptionRadio)
        Me.ActionsGroup.Controls.Add(Me.DetailRadio)
        resources.ApplyResources(Me.ActionsGroup, StringTable.GetString(26493))
        Me.ActionsGroup.Name = StringTable.GetString(26493)
        Me.ActionsGroup.TabStop = False
        '
        'DetailRadio
        '
        resources.ApplyResources(Me.DetailRadio, StringTable.GetString(26536))
        Me.DetailRadio.Name = StringTable.GetString(26536)
        Me.DetailRadio.UseVisualStyleBackColor = True
        '
        'FilterGroup
        '
        Me.FilterGroup.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FilterGroup.Controls.Add(Me.StartDateEdit)
        Me.FilterGroup.Controls.Add(Me.ExistingDateOption)
        Me.FilterGroup.Controls.Add(Me.ModeRadio)
        Me.FilterGroup.Controls.Add(Me.NextWeekOption)
        resources.ApplyResources(Me.FilterGroup, StringTable.GetString(26579))
        Me.FilterGroup.Name = StringTable.GetString(26579)
        Me.FilterGroup.TabStop = False
        '
        'StartDateEdit
        '
        resources.ApplyResources(Me.StartDateEdit, StringTable.GetString(26626))
        Me.StartDateEdit.Name = StringTable.GetString(26626)
        '
        'ExistingDateOption
        '
        resources.ApplyResources(Me.ExistingDateOption, StringTable.GetString(26651))
        Me.ExistingDateOption.Name = StringTable.GetString(26651)
        Me.ExistingDateOption.UseVisualStyleBackColor = True
        '
        'ModeRadio
        '
        resources.ApplyResources(Me.ModeRadio, StringTable.GetString(26682))
        Me.ModeRadio.Checked = True
        Me.ModeRadio.Name = StringTable.GetString(26682)
        Me.ModeRadio.TabStop = True
        Me.ModeRadio.UseVisualStyleBackColor = True
        '
        'NextWeekOption
        '
        resources.ApplyResources(Me.NextWeekOption, StringTable.GetString(26715))
        Me.NextWeekOption.Name = StringTable.GetString(26715)
        Me.NextWeekOption.UseVisualStyleBackColor = True
        '
        'BrowseButton
        '
        resources.ApplyResources(Me.BrowseButton, StringTable.GetString(26746))
        Me.BrowseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BrowseButton.Name = StringTable.GetString(26746)
        Me.BrowseButton.UseVisualStyleBackColor = False
        '
        'DetailsGroup
        '
        Me.DetailsGroup.BackColor = System.Drawing.Color.LightGray
        Me.DetailsGroup.Controls.Add(Me.PrintBatchButton)
        Me.DetailsGroup.Controls.Add(Me.ItemGrid)
        Me.DetailsGroup.Controls.Add(Me.EndLabel)
        Me.DetailsGroup.Controls.Add(Me.CountLabel)
        Me.DetailsGroup.Controls.Add(Me.StatusLabel)
        Me.DetailsGroup.Controls.Add(Me.NoteLabel)
        resources.ApplyResources(Me.DetailsGroup, StringTable.GetString(26785))
        Me.DetailsGroup.Name = StringTable.GetString(26785)
        Me.DetailsGroup.TabStop = False
        '
        'PrintBatchButton
        '
        resources.ApplyResources(Me.PrintBatchButton, StringTable.GetString(26840))
        Me.PrintBatchButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.PrintBatchButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.PrintBatchButton.Name = StringTable.GetString(26840)
        Me.PrintBatchButton.UseVisualStyleBackColor = False
        '
        'EndLabel
        '
        resources.ApplyResources(Me.EndLabel, StringTable.GetString(20624))
        Me.EndLabel.BackColor = System.Drawing.Color.White
        Me.EndLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EndLabel.Name = StringTable.GetString(20624)
        '
        'CountLabel
        '
        resources.ApplyResources(Me.CountLabel, StringTable.GetString(26873))
        Me.CountLabel.BackColor = System.Drawing.Color.White
        Me.CountLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CountLabel.Name = StringTable.GetString(26873)
        '
        'StatusLabel
        '
        resources.ApplyResources(Me.StatusLabel, StringTable.GetString(5257))
        Me.StatusLabel.Name = StringTable.GetString(5257)
        '
        'NoteLabel
        '
        resources.ApplyResources(Me.NoteLabel, StringTable.GetString(5718))
        Me.NoteLabel.Name = StringTable.GetString(5718)
        '
        'EndDateEdit
        '
        resources.ApplyResources(Me.EndDateEdit, StringTable.GetString(26916))
        Me.EndDateEdit.Name = StringTable.GetString(26916)
        '
        'StartLabel
        '
        resources.ApplyResources(Me.StartLabel, StringTable.GetString(228))
        Me.StartLabel.Name = StringTable.GetString(228)
        '
        'CancelButton2
        '
        Me.CancelButton2.BackColor = System.Drawing.SystemColors.ButtonFace
        resources.ApplyResources(Me.CancelButton2, StringTable.GetString(26959))
        Me.CancelButton2.Name = StringTable.GetString(26959)
        Me.CancelButton2.UseVisualStyleBackColor = False
        '
        'DetailsBox
        '
        Me.DetailsBox.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.DetailsBox.Controls.Add(Me.ButtonPanel)
        Me.DetailsBox.Controls.Add(Me.NewButton2)
        resources.ApplyResources(Me.DetailsBox, StringTable.GetString(26992))
        Me.DetailsBox.Name = StringTable.GetString(26992)
        Me.DetailsBox.TabStop = False
        '
        'ButtonPanel
        '
        Me.ButtonPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ButtonPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ButtonPanel.Controls.Add(Me.BrowseButton)
        Me.ButtonPanel.Controls.Add(Me.EndDateEdit)
        Me.ButtonPanel.Controls.Add(Me.StartLabel)
        resources.ApplyResources(Me.ButtonPanel, StringTable.GetString(27037))
        Me.ButtonPanel.Name = StringTable.GetString(27037)
        '
        'ConfirmGroup
        '
        Me.ConfirmGroup.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ConfirmGroup.Controls.Add(Me.DeleteButton)
        Me.ConfirmGroup.Controls.Add(Me.ColumnsGroup)
        Me.ConfirmGroup.Controls.Add(Me.AvailableList)
        Me.ConfirmGroup.Controls.Add(Me.ListLabel)
        Me.ConfirmGroup.Controls.Add(Me.NewButton)
        Me.ConfirmGroup.Controls.Add(Me.SelectedList)
        Me.ConfirmGroup.Controls.Add(Me.SelectionGrid)
        resources.ApplyResources(Me.ConfirmGroup, StringTable.GetString(27064))
        Me.ConfirmGroup.Name = StringTable.GetString(27064)
        Me.ConfirmGroup.TabStop = False
        '
        'DeleteButton
        '
        Me.DeleteButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.DeleteButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.DeleteButton, StringTable.GetString(27105))
        Me.DeleteButton.Name = StringTable.GetString(27105)
        Me.DeleteButton.UseVisualStyleBackColor = False
        '
        'ColumnsGroup
        '
        Me.ColumnsGroup.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ColumnsGroup.Controls.Add(Me.ColumnLabel)
        Me.ColumnsGroup.Controls.Add(Me.CountLabel2)
        Me.ColumnsGroup.Controls.Add(Me.FooterLabel)
        Me.ColumnsGroup.Controls.Add(Me.CaptionLabel)
        resources.ApplyResources(Me.ColumnsGroup, StringTable.GetString(5785))
        Me.ColumnsGroup.Name = StringTable.GetString(5785)
        Me.ColumnsGroup.TabStop = False
        '
        'ColumnLabel
        '
        Me.ColumnLabel.BackColor = System.Drawing.Color.White
        Me.ColumnLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.ColumnLabel, StringTable.GetString(27158))
        Me.ColumnLabel.Name = StringTable.GetString(27158)
        '
        'CountLabel2
        '
        Me.CountLabel2.BackColor = System.Drawing.Color.White
        Me.CountLabel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.CountLabel2, StringTable.GetString(27211))
        Me.CountLabel2.Name = StringTable.GetString(27211)
        '
        'FooterLabel
        '
        resources.ApplyResources(Me.FooterLabel, StringTable.GetString(407))
        Me.FooterLabel.Name = StringTable.GetString(407)
        '
        'CaptionLabel
        '
        resources.ApplyResources(Me.CaptionLabel, StringTable.GetString(12033))
        Me.CaptionLabel.Name = StringTable.GetString(12033)
        '
        'AvailableList
        '
        resources.ApplyResources(Me.AvailableList, StringTable.GetString(27256))
        Me.AvailableList.FormattingEnabled = True
        Me.AvailableList.Items.AddRange(New Object() {resources.GetString(StringTable.GetString(27297)), resources.GetString(StringTable.GetString(27350)), resources.GetString(StringTable.GetString(27405)), resources.GetString(StringTable.GetString(27460)), resources.GetString(StringTable.GetString(27515))})
        Me.AvailableList.Name = StringTable.GetString(27256)
        '
        'ListLabel
        '
        resources.ApplyResources(Me.ListLabel, StringTable.GetString(446))
        Me.ListLabel.Name = StringTable.GetString(446)
        '
        'NewButton
        '
        Me.NewButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.NewButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.NewButton, StringTable.GetString(27570))
        Me.NewButton.Name = StringTable.GetString(27570)
        Me.NewButton.UseVisualStyleBackColor = False
        '
        'SelectedList
        '
        resources.ApplyResources(Me.SelectedList, StringTable.GetString(27607))
        Me.SelectedList.FormattingEnabled = True
        Me.SelectedList.Items.AddRange(New Object() {resources.GetString(StringTable.GetString(27646)), resources.GetString(StringTable.GetString(27697))})
        Me.SelectedList.Name = StringTable.GetString(27607)
        '
        'SelectionGrid
        '
        resources.ApplyResources(Me.SelectionGrid, StringTable.GetString(27750))
        Me.SelectionGrid.ExtendLastCol = True
        Me.SelectionGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.SelectionGrid.Name = StringTable.GetString(27750)
        Me.SelectionGrid.Rows.Count = 3
        Me.SelectionGrid.Rows.DefaultSize = 18
        Me.SelectionGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.SelectionGrid.StyleInfo = resources.GetString(StringTable.GetString(27799))
        '
        'ActionPanel
        '
        Me.ActionPanel.Controls.Add(Me.FilterGroup)
        Me.ActionPanel.Controls.Add(Me.ActionsGroup)
        Me.ActionPanel.Controls.Add(Me.DetailsBox)
        resources.ApplyResources(Me.ActionPanel, StringTable.GetString(27868))
        Me.ActionPanel.Name = StringTable.GetString(27868)
        '
        'PrintButton
        '
        Me.PrintButton.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.PrintButton, StringTable.GetString(27915))
        Me.PrintButton.Name = StringTable.GetString(27915)
        Me.PrintButton.UseVisualStyleBackColor = False
        '
        'BatchReport
        '
        Me.BatchReport.ReportDefinition = resources.GetString(StringTable.GetString(12872))
        Me.BatchReport.ReportName = StringTable.GetString(27948)
        '
        'DepositBatchForm
        '
        resources.ApplyResources(Me, StringTable.GetString(509))
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Controls.Add(Me.PrintButton)
        Me.Controls.Add(Me.ActionPanel)
        Me.Controls.Add(Me.CancelButton2)
        Me.Controls.Add(Me.ConfirmGroup)
        Me.Controls.Add(Me.DetailsGroup)
        Me.Controls.Add(Me.CancelButton)
        Me.Name = StringTable.GetString(27991)
        Me.ShowInTaskbar = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ItemGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ActionsGroup.ResumeLayout(False)
        Me.ActionsGroup.PerformLayout()
        Me.FilterGroup.ResumeLayout(False)
        Me.FilterGroup.PerformLayout()
        CType(Me.StartDateEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DetailsGroup.ResumeLayout(False)
        Me.DetailsGroup.PerformLayout()
        CType(Me.EndDateEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DetailsBox.ResumeLayout(False)
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.ConfirmGroup.ResumeLayout(False)
        Me.ConfirmGroup.PerformLayout()
        Me.ColumnsGroup.ResumeLayout(False)
        Me.ColumnsGroup.PerformLayout()
        CType(Me.SelectionGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ActionPanel.ResumeLayout(False)
        CType(Me.BatchReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
