Partial Class ExportForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ExportForm))
        Me.PrimaryButton = New System.Windows.Forms.Button()
        Me.Grid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GridContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.ToolsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportPdfMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintPreviewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.RemoveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveDialog = New System.Windows.Forms.SaveFileDialog()
        Me.SecondaryButton = New System.Windows.Forms.Button()
        Me.ContentPanel = New System.Windows.Forms.Panel()
        Me.RadioFirst = New System.Windows.Forms.RadioButton()
        Me.RadioSecond = New System.Windows.Forms.RadioButton()
        Me.RadioThird = New System.Windows.Forms.RadioButton()
        Me.RadioFourth = New System.Windows.Forms.RadioButton()
        Me.RadioFifth = New System.Windows.Forms.RadioButton()
        Me.RadioSixth = New System.Windows.Forms.RadioButton()
        Me.RadioSeventh = New System.Windows.Forms.RadioButton()
        Me.RadioEighth = New System.Windows.Forms.RadioButton()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.ActionButton = New System.Windows.Forms.Button()
        Me.OptionsGroup = New System.Windows.Forms.GroupBox()
        Me.PeriodCombo = New System.Windows.Forms.ComboBox()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.InputTextBox = New System.Windows.Forms.TextBox()
        Me.HintLabel = New System.Windows.Forms.Label()
        Me.ApplyButton = New System.Windows.Forms.Button()
        Me.PeriodRadio = New System.Windows.Forms.RadioButton()
        Me.RadioModeB = New System.Windows.Forms.RadioButton()
        Me.StatusLabel2 = New System.Windows.Forms.Label()
        Me.HeaderPanel = New System.Windows.Forms.Panel()
        Me.ValueLabel = New System.Windows.Forms.Label()
        Me.FooterPanel = New System.Windows.Forms.Panel()
        Me.CaptionLabel = New System.Windows.Forms.Label()
        Me.FilterTextBox = New System.Windows.Forms.TextBox()
        Me.SearchBox = New System.Windows.Forms.TextBox()
        Me.RadioNinth = New System.Windows.Forms.RadioButton()
        Me.NoteLabel = New System.Windows.Forms.Label()
        Me.RadioTenth = New System.Windows.Forms.RadioButton()
        Me.RadioEleventh = New System.Windows.Forms.RadioButton()
        Me.ButtonPanel = New System.Windows.Forms.Panel()
        Me.RadioFifteenth = New System.Windows.Forms.RadioButton()
        Me.RadioTwelfth = New System.Windows.Forms.RadioButton()
        Me.UnitLabel = New System.Windows.Forms.Label()
        Me.RadioHoliday = New System.Windows.Forms.RadioButton()
        Me.RadioFourteenth = New System.Windows.Forms.RadioButton()
        Me.MainMenu = New System.Windows.Forms.MenuStrip()
        Me.FileMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextHelpProvider = New System.Windows.Forms.HelpProvider()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GridContextMenu.SuspendLayout()
        Me.ContentPanel.SuspendLayout()
        Me.OptionsGroup.SuspendLayout()
        Me.HeaderPanel.SuspendLayout()
        Me.FooterPanel.SuspendLayout()
        Me.ButtonPanel.SuspendLayout()
        Me.MainMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'PrimaryButton
        '
        resources.ApplyResources(Me.PrimaryButton, StringTable.GetString(8196))
        Me.PrimaryButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.PrimaryButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.PrimaryButton.Name = StringTable.GetString(8196)
        Me.PrimaryButton.UseVisualStyleBackColor = False
        '
        'Grid
        '
        Me.Grid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Free
        resources.ApplyResources(Me.Grid, StringTable.GetString(44911))
        Me.Grid.ContextMenuStrip = Me.GridContextMenu
        Me.Grid.Name = StringTable.GetString(44911)
        Me.Grid.Rows.Count = 5
        Me.Grid.Rows.DefaultSize = 18
        Me.Grid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.Grid.StyleInfo = resources.GetString(StringTable.GetString(44938))
        '
        'GridContextMenu
        '
        Me.GridContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolsMenuItem, Me.ExportPdfMenuItem, Me.PrintPreviewMenuItem, Me.MenuSeparator, Me.RemoveMenuItem, Me.HelpMenuItem})
        Me.GridContextMenu.Name = StringTable.GetString(44985)
        resources.ApplyResources(Me.GridContextMenu, StringTable.GetString(44985))
        '
        'ToolsMenuItem
        '
        Me.ToolsMenuItem.Name = StringTable.GetString(45020)
        resources.ApplyResources(Me.ToolsMenuItem, StringTable.GetString(45020))
        '
        'ExportPdfMenuItem
        '
        Me.ExportPdfMenuItem.Name = StringTable.GetString(45107)
        resources.ApplyResources(Me.ExportPdfMenuItem, StringTable.GetString(45107))
        '
        'PrintPreviewMenuItem
        '
        Me.PrintPreviewMenuItem.Name = StringTable.GetString(45180)
        resources.ApplyResources(Me.PrintPreviewMenuItem, StringTable.GetString(45180))
        '
        'MenuSeparator
        '
        Me.MenuSeparator.Name = StringTable.GetString(5471)
        resources.ApplyResources(Me.MenuSeparator, StringTable.GetString(5471))
        '
        'RemoveMenuItem
        '
        Me.RemoveMenuItem.Name = StringTable.GetString(45253)
        resources.ApplyResources(Me.RemoveMenuItem, StringTable.GetString(45253))
        '
        'HelpMenuItem
        '
        Me.HelpMenuItem.Name = StringTable.GetString(45346)
        resources.ApplyResources(Me.HelpMenuItem, StringTable.GetString(45346))
        '
        'SaveDialog
        '
        Me.SaveDialog.DefaultExt = StringTable.GetString(15977)
        resources.ApplyResources(Me.SaveDialog, StringTable.GetString(25374))
        '
        'SecondaryButton
        '
        resources.ApplyResources(Me.SecondaryButton, StringTable.GetString(25405))
        Me.SecondaryButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.SecondaryButton.Name = StringTable.GetString(25405)
        Me.SecondaryButton.UseVisualStyleBackColor = False
        '
        'ContentPanel
        '
        Me.ContentPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ContentPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ContentPanel.Controls.Add(Me.RadioFirst)
        Me.ContentPanel.Controls.Add(Me.RadioSecond)
        Me.ContentPanel.Controls.Add(Me.RadioThird)
        Me.ContentPanel.Controls.Add(Me.RadioFourth)
        Me.ContentPanel.Controls.Add(Me.RadioFifth)
        Me.ContentPanel.Controls.Add(Me.RadioSixth)
        Me.ContentPanel.Controls.Add(Me.RadioSeventh)
        Me.ContentPanel.Controls.Add(Me.RadioEighth)
        resources.ApplyResources(Me.ContentPanel, StringTable.GetString(45431))
        Me.ContentPanel.Name = StringTable.GetString(45431)
        '
        'RadioFirst
        '
        resources.ApplyResources(Me.RadioFirst, StringTable.GetString(24904))
        Me.RadioFirst.Name = StringTable.GetString(24904)
        Me.RadioFirst.UseVisualStyleBackColor = True
        '
        'RadioSecond
        '
        resources.ApplyResources(Me.RadioSecond, StringTable.GetString(24941))
        Me.RadioSecond.Name = StringTable.GetString(24941)
        Me.RadioSecond.UseVisualStyleBackColor = True
        '
        'RadioThird
        '
        resources.ApplyResources(Me.RadioThird, StringTable.GetString(24976))
        Me.RadioThird.Name = StringTable.GetString(24976)
        Me.RadioThird.UseVisualStyleBackColor = True
        '
        'RadioFourth
        '
        resources.ApplyResources(Me.RadioFourth, StringTable.GetString(25015))
        Me.RadioFourth.Name = StringTable.GetString(25015)
        Me.RadioFourth.UseVisualStyleBackColor = True
        '
        'RadioFifth
        '
        resources.ApplyResources(Me.RadioFifth, StringTable.GetString(25050))
        Me.RadioFifth.Name = StringTable.GetString(25050)
        Me.RadioFifth.UseVisualStyleBackColor = True
        '
        'RadioSixth
        '
        resources.ApplyResources(Me.RadioSixth, StringTable.GetString(25089))
        Me.RadioSixth.Name = StringTable.GetString(25089)
        Me.RadioSixth.UseVisualStyleBackColor = True
        '
        'RadioSeventh
        '
        resources.ApplyResources(Me.RadioSeventh, StringTable.GetString(25130))
        Me.RadioSeventh.Name = StringTable.GetString(25130)
        Me.RadioSeventh.UseVisualStyleBackColor = True
        '
        'RadioEighth
        '
        resources.ApplyResources(Me.RadioEighth, StringTable.GetString(25167))
        Me.RadioEighth.Name = StringTable.GetString(25167)
        Me.RadioEighth.UseVisualStyleBackColor = True
        '
        'StatusLabel
        '
        resources.ApplyResources(Me.StatusLabel, StringTable.GetString(25239))
        Me.StatusLabel.BackColor = System.Drawing.Color.White
        Me.StatusLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.StatusLabel.Name = StringTable.GetString(25239)
        '
        'ActionButton
        '
        Me.ActionButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ActionButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.ActionButton, StringTable.GetString(45450))
        Me.ActionButton.Name = StringTable.GetString(45450)
        Me.ActionButton.UseVisualStyleBackColor = False
        '
        'OptionsGroup
        '
        Me.OptionsGroup.BackColor = System.Drawing.Color.Gainsboro
        Me.OptionsGroup.Controls.Add(Me.PeriodCombo)
        Me.OptionsGroup.Controls.Add(Me.DescriptionLabel)
        Me.OptionsGroup.Controls.Add(Me.InputTextBox)
        Me.OptionsGroup.Controls.Add(Me.HintLabel)
        resources.ApplyResources(Me.OptionsGroup, StringTable.GetString(26493))
        Me.OptionsGroup.Name = StringTable.GetString(26493)
        Me.OptionsGroup.TabStop = False
        '
        'PeriodCombo
        '
        Me.PeriodCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PeriodCombo.FormattingEnabled = True
        Me.PeriodCombo.Items.AddRange(New Object() {resources.GetString(StringTable.GetString(45485)), resources.GetString(StringTable.GetString(45536)), resources.GetString(StringTable.GetString(45589))})
        resources.ApplyResources(Me.PeriodCombo, StringTable.GetString(45642))
        Me.PeriodCombo.Name = StringTable.GetString(45642)
        '
        'DescriptionLabel
        '
        resources.ApplyResources(Me.DescriptionLabel, StringTable.GetString(6957))
        Me.DescriptionLabel.Name = StringTable.GetString(6957)
        '
        'InputTextBox
        '
        resources.ApplyResources(Me.InputTextBox, StringTable.GetString(19546))
        Me.InputTextBox.Name = StringTable.GetString(19546)
        '
        'HintLabel
        '
        resources.ApplyResources(Me.HintLabel, StringTable.GetString(357))
        Me.HintLabel.Name = StringTable.GetString(357)
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ApplyButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ApplyButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.ApplyButton, StringTable.GetString(45681))
        Me.ApplyButton.Name = StringTable.GetString(45681)
        Me.ApplyButton.UseVisualStyleBackColor = False
        '
        'PeriodRadio
        '
        resources.ApplyResources(Me.PeriodRadio, StringTable.GetString(24822))
        Me.PeriodRadio.Checked = True
        Me.PeriodRadio.Name = StringTable.GetString(24822)
        Me.PeriodRadio.TabStop = True
        Me.PeriodRadio.UseVisualStyleBackColor = True
        '
        'RadioModeB
        '
        resources.ApplyResources(Me.RadioModeB, StringTable.GetString(45714))
        Me.RadioModeB.Name = StringTable.GetString(45714)
        Me.RadioModeB.UseVisualStyleBackColor = True
        '
        'StatusLabel2
        '
        resources.ApplyResources(Me.StatusLabel2, StringTable.GetString(446))
        Me.StatusLabel2.Name = StringTable.GetString(446)
        '
        'HeaderPanel
        '
        Me.HeaderPanel.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.HeaderPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.HeaderPanel.Controls.Add(Me.ValueLabel)
        Me.HeaderPanel.Controls.Add(Me.StatusLabel2)
        Me.HeaderPanel.Controls.Add(Me.PeriodRadio)
        Me.HeaderPanel.Controls.Add(Me.RadioModeB)
        Me.HeaderPanel.Controls.Add(Me.ActionButton)
        resources.ApplyResources(Me.HeaderPanel, StringTable.GetString(45755))
        Me.HeaderPanel.Name = StringTable.GetString(45755)
        '
        'ValueLabel
        '
        resources.ApplyResources(Me.ValueLabel, StringTable.GetString(45800))
        Me.ValueLabel.Name = StringTable.GetString(45800)
        '
        'FooterPanel
        '
        Me.FooterPanel.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.FooterPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FooterPanel.Controls.Add(Me.CaptionLabel)
        Me.FooterPanel.Controls.Add(Me.FilterTextBox)
        Me.FooterPanel.Controls.Add(Me.SearchBox)
        Me.FooterPanel.Controls.Add(Me.RadioNinth)
        Me.FooterPanel.Controls.Add(Me.NoteLabel)
        Me.FooterPanel.Controls.Add(Me.RadioTenth)
        Me.FooterPanel.Controls.Add(Me.RadioEleventh)
        resources.ApplyResources(Me.FooterPanel, StringTable.GetString(45837))
        Me.FooterPanel.Name = StringTable.GetString(45837)
        '
        'CaptionLabel
        '
        resources.ApplyResources(Me.CaptionLabel, StringTable.GetString(228))
        Me.CaptionLabel.Name = StringTable.GetString(228)
        '
        'FilterTextBox
        '
        resources.ApplyResources(Me.FilterTextBox, StringTable.GetString(45876))
        Me.FilterTextBox.Name = StringTable.GetString(45876)
        '
        'SearchBox
        '
        resources.ApplyResources(Me.SearchBox, StringTable.GetString(45913))
        Me.SearchBox.Name = StringTable.GetString(45913)
        '
        'RadioNinth
        '
        resources.ApplyResources(Me.RadioNinth, StringTable.GetString(45948))
        Me.RadioNinth.Checked = True
        Me.RadioNinth.Name = StringTable.GetString(45948)
        Me.RadioNinth.TabStop = True
        Me.RadioNinth.UseVisualStyleBackColor = True
        '
        'NoteLabel
        '
        resources.ApplyResources(Me.NoteLabel, StringTable.GetString(5718))
        Me.NoteLabel.Name = StringTable.GetString(5718)
        '
        'RadioTenth
        '
        resources.ApplyResources(Me.RadioTenth, StringTable.GetString(45991))
        Me.RadioTenth.Name = StringTable.GetString(45991)
        Me.RadioTenth.UseVisualStyleBackColor = True
        '
        'RadioEleventh
        '
        resources.ApplyResources(Me.RadioEleventh, StringTable.GetString(46042))
        Me.RadioEleventh.Name = StringTable.GetString(46042)
        Me.RadioEleventh.UseVisualStyleBackColor = True
        '
        'ButtonPanel
        '
        Me.ButtonPanel.BackColor = System.Drawing.Color.MistyRose
        Me.ButtonPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ButtonPanel.Controls.Add(Me.RadioFifteenth)
        Me.ButtonPanel.Controls.Add(Me.RadioTwelfth)
        Me.ButtonPanel.Controls.Add(Me.UnitLabel)
        Me.ButtonPanel.Controls.Add(Me.RadioHoliday)
        Me.ButtonPanel.Controls.Add(Me.RadioFourteenth)
        resources.ApplyResources(Me.ButtonPanel, StringTable.GetString(31567))
        Me.ButtonPanel.Name = StringTable.GetString(31567)
        '
        'RadioFifteenth
        '
        resources.ApplyResources(Me.RadioFifteenth, StringTable.GetString(31623))
        Me.RadioFifteenth.Name = StringTable.GetString(31623)
        Me.RadioFifteenth.UseVisualStyleBackColor = True
        '
        'RadioTwelfth
        '
        resources.ApplyResources(Me.RadioTwelfth, StringTable.GetString(31862))
        Me.RadioTwelfth.Name = StringTable.GetString(31862)
        Me.RadioTwelfth.UseVisualStyleBackColor = True
        '
        'UnitLabel
        '
        resources.ApplyResources(Me.UnitLabel, StringTable.GetString(5257))
        Me.UnitLabel.Name = StringTable.GetString(5257)
        '
        'RadioHoliday
        '
        resources.ApplyResources(Me.RadioHoliday, StringTable.GetString(46091))
        Me.RadioHoliday.Checked = True
        Me.RadioHoliday.Name = StringTable.GetString(46091)
        Me.RadioHoliday.TabStop = True
        Me.RadioHoliday.UseVisualStyleBackColor = True
        '
        'RadioFourteenth
        '
        resources.ApplyResources(Me.RadioFourteenth, StringTable.GetString(31715))
        Me.RadioFourteenth.Name = StringTable.GetString(31715)
        Me.RadioFourteenth.UseVisualStyleBackColor = True
        '
        'MainMenu
        '
        Me.MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuItem, Me.EditMenuItem})
        resources.ApplyResources(Me.MainMenu, StringTable.GetString(9092))
        Me.MainMenu.Name = StringTable.GetString(9092)
        '
        'FileMenuItem
        '
        Me.FileMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitMenuItem2, Me.ExportMenuItem, Me.PrintMenuItem})
        Me.FileMenuItem.MergeAction = System.Windows.Forms.MergeAction.MatchOnly
        Me.FileMenuItem.MergeIndex = 10
        Me.FileMenuItem.Name = StringTable.GetString(46140)
        resources.ApplyResources(Me.FileMenuItem, StringTable.GetString(46140))
        '
        'ExitMenuItem2
        '
        Me.ExitMenuItem2.Name = StringTable.GetString(46183)
        resources.ApplyResources(Me.ExitMenuItem2, StringTable.GetString(46183))
        '
        'ExportMenuItem
        '
        Me.ExportMenuItem.Name = StringTable.GetString(46266)
        resources.ApplyResources(Me.ExportMenuItem, StringTable.GetString(46266))
        '
        'PrintMenuItem
        '
        Me.PrintMenuItem.Name = StringTable.GetString(46335)
        resources.ApplyResources(Me.PrintMenuItem, StringTable.GetString(46335))
        '
        'EditMenuItem
        '
        Me.EditMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CloseMenuItem, Me.ExitMenuItem})
        Me.EditMenuItem.MergeAction = System.Windows.Forms.MergeAction.MatchOnly
        Me.EditMenuItem.MergeIndex = 30
        Me.EditMenuItem.Name = StringTable.GetString(46404)
        resources.ApplyResources(Me.EditMenuItem, StringTable.GetString(46404))
        '
        'CloseMenuItem
        '
        Me.CloseMenuItem.Name = StringTable.GetString(46449)
        resources.ApplyResources(Me.CloseMenuItem, StringTable.GetString(46449))
        '
        'ExitMenuItem
        '
        Me.ExitMenuItem.Name = StringTable.GetString(46538)
        resources.ApplyResources(Me.ExitMenuItem, StringTable.GetString(46538))
        '
        'ExportForm
        '
        resources.ApplyResources(Me, StringTable.GetString(509))
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Teal
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.FooterPanel)
        Me.Controls.Add(Me.HeaderPanel)
        Me.Controls.Add(Me.ApplyButton)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.OptionsGroup)
        Me.Controls.Add(Me.ContentPanel)
        Me.Controls.Add(Me.PrimaryButton)
        Me.Controls.Add(Me.SecondaryButton)
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.MainMenu)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MainMenu
        Me.Name = StringTable.GetString(46617)
        Me.ShowInTaskbar = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GridContextMenu.ResumeLayout(False)
        Me.ContentPanel.ResumeLayout(False)
        Me.ContentPanel.PerformLayout()
        Me.OptionsGroup.ResumeLayout(False)
        Me.OptionsGroup.PerformLayout()
        Me.HeaderPanel.ResumeLayout(False)
        Me.HeaderPanel.PerformLayout()
        Me.FooterPanel.ResumeLayout(False)
        Me.FooterPanel.PerformLayout()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.MainMenu.ResumeLayout(False)
        Me.MainMenu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
