Partial Class ReportForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportForm))
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.Validator = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.FilterGroup = New System.Windows.Forms.GroupBox()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.RunButton = New System.Windows.Forms.Button()
        Me.SearchButton = New System.Windows.Forms.Button()
        Me.HelpInfo = New System.Windows.Forms.HelpProvider()
        Me.DetailRadio = New System.Windows.Forms.RadioButton()
        Me.SummaryRadio = New System.Windows.Forms.RadioButton()
        Me.PageLabel = New System.Windows.Forms.Label()
        Me.TotalLabel = New System.Windows.Forms.Label()
        Me.HeaderLabel = New System.Windows.Forms.Label()
        Me.FooterLabel = New System.Windows.Forms.Label()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.SummaryPanel = New System.Windows.Forms.Panel()
        Me.NoteLabel = New System.Windows.Forms.Label()
        Me.DateLabel = New System.Windows.Forms.Label()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.CustomRadio = New System.Windows.Forms.RadioButton()
        Me.AllRadio = New System.Windows.Forms.RadioButton()
        Me.HintLabel = New System.Windows.Forms.Label()
        Me.CaptionLabel = New System.Windows.Forms.Label()
        Me.SubtitleLabel = New System.Windows.Forms.Label()
        Me.GridView = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.SortGroup = New System.Windows.Forms.GroupBox()
        Me.SourceList = New System.Windows.Forms.ListBox()
        Me.TargetList = New System.Windows.Forms.ListBox()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.Report = New C1.Win.C1Report.C1Report()
        Me.DetailPanel = New System.Windows.Forms.Panel()
        Me.OptionsGroup = New System.Windows.Forms.GroupBox()
        Me.FilterPanel = New System.Windows.Forms.Panel()
        Me.ButtonPanel = New System.Windows.Forms.Panel()
        Me.ErrorLabel = New System.Windows.Forms.Label()
        Me.OptionsPanel = New System.Windows.Forms.Panel()
        CType(Me.Validator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FilterGroup.SuspendLayout()
        Me.SummaryPanel.SuspendLayout()
        CType(Me.GridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SortGroup.SuspendLayout()
        CType(Me.Report, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DetailPanel.SuspendLayout()
        Me.OptionsGroup.SuspendLayout()
        Me.FilterPanel.SuspendLayout()
        Me.ButtonPanel.SuspendLayout()
        Me.OptionsPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        resources.ApplyResources(Me.CloseButton, StringTable.GetString(8196))
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Name = StringTable.GetString(8196)
        '
        'Validator
        '
        Me.Validator.ContainerControl = Me
        '
        'FilterGroup
        '
        Me.FilterGroup.BackColor = System.Drawing.Color.White
        Me.FilterGroup.Controls.Add(Me.InfoLabel)
        Me.FilterGroup.Controls.Add(Me.RunButton)
        Me.FilterGroup.Controls.Add(Me.SearchButton)
        resources.ApplyResources(Me.FilterGroup, StringTable.GetString(5785))
        Me.FilterGroup.Name = StringTable.GetString(5785)
        Me.FilterGroup.TabStop = False
        '
        'InfoLabel
        '
        resources.ApplyResources(Me.InfoLabel, StringTable.GetString(6654))
        Me.InfoLabel.Name = StringTable.GetString(6654)
        Me.HelpInfo.SetShowHelp(Me.InfoLabel, CType(resources.GetObject(StringTable.GetString(11609)), Boolean))
        '
        'RunButton
        '
        resources.ApplyResources(Me.RunButton, StringTable.GetString(11640))
        Me.RunButton.Name = StringTable.GetString(11640)
        Me.HelpInfo.SetShowHelp(Me.RunButton, CType(resources.GetObject(StringTable.GetString(11679)), Boolean))
        '
        'SearchButton
        '
        resources.ApplyResources(Me.SearchButton, StringTable.GetString(11736))
        Me.SearchButton.Name = StringTable.GetString(11736)
        '
        'DetailRadio
        '
        Me.DetailRadio.Checked = True
        resources.ApplyResources(Me.DetailRadio, StringTable.GetString(11785))
        Me.DetailRadio.Name = StringTable.GetString(11785)
        Me.HelpInfo.SetShowHelp(Me.DetailRadio, CType(resources.GetObject(StringTable.GetString(11838)), Boolean))
        Me.DetailRadio.TabStop = True
        '
        'SummaryRadio
        '
        resources.ApplyResources(Me.SummaryRadio, StringTable.GetString(11909))
        Me.SummaryRadio.Name = StringTable.GetString(11909)
        Me.HelpInfo.SetShowHelp(Me.SummaryRadio, CType(resources.GetObject(StringTable.GetString(11962)), Boolean))
        '
        'PageLabel
        '
        resources.ApplyResources(Me.PageLabel, StringTable.GetString(12033))
        Me.PageLabel.Name = StringTable.GetString(12033)
        Me.HelpInfo.SetShowHelp(Me.PageLabel, CType(resources.GetObject(StringTable.GetString(12046)), Boolean))
        '
        'TotalLabel
        '
        resources.ApplyResources(Me.TotalLabel, StringTable.GetString(12077))
        Me.TotalLabel.BackColor = System.Drawing.Color.White
        Me.TotalLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TotalLabel.Name = StringTable.GetString(12077)
        Me.HelpInfo.SetShowHelp(Me.TotalLabel, CType(resources.GetObject(StringTable.GetString(12116)), Boolean))
        '
        'HeaderLabel
        '
        resources.ApplyResources(Me.HeaderLabel, StringTable.GetString(8029))
        Me.HeaderLabel.Name = StringTable.GetString(8029)
        Me.HelpInfo.SetShowHelp(Me.HeaderLabel, CType(resources.GetObject(StringTable.GetString(12173)), Boolean))
        '
        'FooterLabel
        '
        resources.ApplyResources(Me.FooterLabel, StringTable.GetString(12206))
        Me.FooterLabel.BackColor = System.Drawing.Color.White
        Me.FooterLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FooterLabel.Name = StringTable.GetString(12206)
        Me.HelpInfo.SetShowHelp(Me.FooterLabel, CType(resources.GetObject(StringTable.GetString(12241)), Boolean))
        '
        'StatusLabel
        '
        resources.ApplyResources(Me.StatusLabel, StringTable.GetString(6577))
        Me.StatusLabel.Name = StringTable.GetString(6577)
        Me.HelpInfo.SetShowHelp(Me.StatusLabel, CType(resources.GetObject(StringTable.GetString(12294)), Boolean))
        '
        'SummaryPanel
        '
        Me.SummaryPanel.BackColor = System.Drawing.Color.LightYellow
        Me.SummaryPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SummaryPanel.Controls.Add(Me.NoteLabel)
        Me.SummaryPanel.Controls.Add(Me.DateLabel)
        resources.ApplyResources(Me.SummaryPanel, StringTable.GetString(12327))
        Me.SummaryPanel.Name = StringTable.GetString(12327)
        Me.HelpInfo.SetShowHelp(Me.SummaryPanel, CType(resources.GetObject(StringTable.GetString(12368)), Boolean))
        '
        'NoteLabel
        '
        resources.ApplyResources(Me.NoteLabel, StringTable.GetString(407))
        Me.NoteLabel.Name = StringTable.GetString(407)
        '
        'DateLabel
        '
        resources.ApplyResources(Me.DateLabel, StringTable.GetString(12427))
        Me.DateLabel.BackColor = System.Drawing.Color.White
        Me.DateLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DateLabel.Name = StringTable.GetString(12427)
        '
        'CancelButton
        '
        resources.ApplyResources(Me.CancelButton, StringTable.GetString(12468))
        Me.CancelButton.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton.Name = StringTable.GetString(12468)
        Me.HelpInfo.SetShowHelp(Me.CancelButton, CType(resources.GetObject(StringTable.GetString(12491)), Boolean))
        Me.CancelButton.UseVisualStyleBackColor = False
        '
        'CustomRadio
        '
        resources.ApplyResources(Me.CustomRadio, StringTable.GetString(12532))
        Me.CustomRadio.Checked = True
        Me.CustomRadio.Name = StringTable.GetString(12532)
        Me.HelpInfo.SetShowHelp(Me.CustomRadio, CType(resources.GetObject(StringTable.GetString(12579)), Boolean))
        Me.CustomRadio.TabStop = True
        '
        'AllRadio
        '
        resources.ApplyResources(Me.AllRadio, StringTable.GetString(12644))
        Me.AllRadio.Name = StringTable.GetString(12644)
        Me.HelpInfo.SetShowHelp(Me.AllRadio, CType(resources.GetObject(StringTable.GetString(12693)), Boolean))
        '
        'HintLabel
        '
        resources.ApplyResources(Me.HintLabel, StringTable.GetString(446))
        Me.HintLabel.Name = StringTable.GetString(446)
        Me.HelpInfo.SetShowHelp(Me.HintLabel, CType(resources.GetObject(StringTable.GetString(12760)), Boolean))
        '
        'CaptionLabel
        '
        resources.ApplyResources(Me.CaptionLabel, StringTable.GetString(5718))
        Me.CaptionLabel.Name = StringTable.GetString(5718)
        Me.HelpInfo.SetShowHelp(Me.CaptionLabel, CType(resources.GetObject(StringTable.GetString(12791)), Boolean))
        '
        'SubtitleLabel
        '
        resources.ApplyResources(Me.SubtitleLabel, StringTable.GetString(6957))
        Me.SubtitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.SubtitleLabel.Name = StringTable.GetString(6957)
        Me.HelpInfo.SetShowHelp(Me.SubtitleLabel, CType(resources.GetObject(StringTable.GetString(12822)), Boolean))
        '
        'GridView
        '
        resources.ApplyResources(Me.GridView, StringTable.GetString(5804))
        Me.GridView.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.GridView.Name = StringTable.GetString(5804)
        Me.GridView.Rows.Count = 3
        Me.GridView.Rows.DefaultSize = 17
        Me.GridView.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        '
        'SortGroup
        '
        Me.SortGroup.BackColor = System.Drawing.SystemColors.Control
        Me.SortGroup.Controls.Add(Me.GridView)
        resources.ApplyResources(Me.SortGroup, StringTable.GetString(12853))
        Me.SortGroup.Name = StringTable.GetString(12853)
        Me.SortGroup.TabStop = False
        '
        'SourceList
        '
        resources.ApplyResources(Me.SourceList, StringTable.GetString(5845))
        Me.SourceList.FormattingEnabled = True
        Me.SourceList.Items.AddRange(New Object() {resources.GetString(StringTable.GetString(5886)), resources.GetString(StringTable.GetString(5939)), resources.GetString(StringTable.GetString(5994)), resources.GetString(StringTable.GetString(6049)), resources.GetString(StringTable.GetString(6104))})
        Me.SourceList.Name = StringTable.GetString(5845)
        '
        'TargetList
        '
        resources.ApplyResources(Me.TargetList, StringTable.GetString(6159))
        Me.TargetList.FormattingEnabled = True
        Me.TargetList.Items.AddRange(New Object() {resources.GetString(StringTable.GetString(6198)), resources.GetString(StringTable.GetString(6249))})
        Me.TargetList.Name = StringTable.GetString(6159)
        '
        'TitleLabel
        '
        Me.TitleLabel.BackColor = System.Drawing.Color.LightSkyBlue
        Me.TitleLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.TitleLabel, StringTable.GetString(5257))
        Me.TitleLabel.Name = StringTable.GetString(5257)
        '
        'Report
        '
        Me.Report.ReportDefinition = resources.GetString(StringTable.GetString(12872))
        Me.Report.ReportName = StringTable.GetString(12925)
        '
        'DetailPanel
        '
        Me.DetailPanel.BackColor = System.Drawing.Color.LightYellow
        Me.DetailPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DetailPanel.Controls.Add(Me.CancelButton)
        Me.DetailPanel.Controls.Add(Me.StatusLabel)
        Me.DetailPanel.Controls.Add(Me.TotalLabel)
        Me.DetailPanel.Controls.Add(Me.HeaderLabel)
        Me.DetailPanel.Controls.Add(Me.PageLabel)
        Me.DetailPanel.Controls.Add(Me.FooterLabel)
        resources.ApplyResources(Me.DetailPanel, StringTable.GetString(12970))
        Me.DetailPanel.Name = StringTable.GetString(12970)
        '
        'OptionsGroup
        '
        Me.OptionsGroup.Controls.Add(Me.FilterPanel)
        resources.ApplyResources(Me.OptionsGroup, StringTable.GetString(13009))
        Me.OptionsGroup.Name = StringTable.GetString(13009)
        Me.OptionsGroup.TabStop = False
        '
        'FilterPanel
        '
        Me.FilterPanel.Controls.Add(Me.SourceList)
        Me.FilterPanel.Controls.Add(Me.TargetList)
        Me.FilterPanel.Controls.Add(Me.SortGroup)
        resources.ApplyResources(Me.FilterPanel, StringTable.GetString(433))
        Me.FilterPanel.Name = StringTable.GetString(433)
        '
        'ButtonPanel
        '
        Me.ButtonPanel.BackColor = System.Drawing.Color.White
        Me.ButtonPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ButtonPanel.Controls.Add(Me.ErrorLabel)
        Me.ButtonPanel.Controls.Add(Me.CustomRadio)
        Me.ButtonPanel.Controls.Add(Me.CaptionLabel)
        Me.ButtonPanel.Controls.Add(Me.AllRadio)
        Me.ButtonPanel.Controls.Add(Me.HintLabel)
        resources.ApplyResources(Me.ButtonPanel, StringTable.GetString(5315))
        Me.ButtonPanel.Name = StringTable.GetString(5315)
        '
        'ErrorLabel
        '
        resources.ApplyResources(Me.ErrorLabel, StringTable.GetString(228))
        Me.ErrorLabel.BackColor = System.Drawing.Color.Transparent
        Me.ErrorLabel.Name = StringTable.GetString(228)
        '
        'OptionsPanel
        '
        Me.OptionsPanel.BackColor = System.Drawing.Color.White
        Me.OptionsPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.OptionsPanel.Controls.Add(Me.SubtitleLabel)
        Me.OptionsPanel.Controls.Add(Me.DetailRadio)
        Me.OptionsPanel.Controls.Add(Me.SummaryRadio)
        Me.OptionsPanel.Controls.Add(Me.DetailPanel)
        Me.OptionsPanel.Controls.Add(Me.SummaryPanel)
        resources.ApplyResources(Me.OptionsPanel, StringTable.GetString(4531))
        Me.OptionsPanel.Name = StringTable.GetString(4531)
        '
        'ReportForm
        '
        resources.ApplyResources(Me, StringTable.GetString(509))
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        MyBase.CancelButton = Me.CloseButton
        Me.Controls.Add(Me.OptionsPanel)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.OptionsGroup)
        Me.Controls.Add(Me.FilterGroup)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.CloseButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = StringTable.GetString(13028)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        CType(Me.Validator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FilterGroup.ResumeLayout(False)
        Me.FilterGroup.PerformLayout()
        Me.SummaryPanel.ResumeLayout(False)
        Me.SummaryPanel.PerformLayout()
        CType(Me.GridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SortGroup.ResumeLayout(False)
        CType(Me.Report, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DetailPanel.ResumeLayout(False)
        Me.DetailPanel.PerformLayout()
        Me.OptionsGroup.ResumeLayout(False)
        Me.FilterPanel.ResumeLayout(False)
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.OptionsPanel.ResumeLayout(False)
        Me.OptionsPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
