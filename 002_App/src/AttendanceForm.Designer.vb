Partial Class AttendanceForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AttendanceForm))
        Me.MainTabs = New System.Windows.Forms.TabControl()
        Me.DetailsTab = New System.Windows.Forms.TabPage()
        Me.AddButton2 = New System.Windows.Forms.Button()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.ToolbarPanel = New System.Windows.Forms.Panel()
        Me.FilterPanel = New System.Windows.Forms.Panel()
        Me.HeaderLabel = New System.Windows.Forms.Label()
        Me.FilterLabel = New System.Windows.Forms.Label()
        Me.SearchLabel = New System.Windows.Forms.Label()
        Me.ContentPanel2 = New System.Windows.Forms.Panel()
        Me.SummaryGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.MainToolStrip = New System.Windows.Forms.ToolStrip()
        Me.RefreshButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolbarSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolbarSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveToolButton = New System.Windows.Forms.ToolStripButton()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.FooterPanel = New System.Windows.Forms.Panel()
        Me.CaptionLabel2 = New System.Windows.Forms.Label()
        Me.NoteLabel = New System.Windows.Forms.Label()
        Me.HintLabel = New System.Windows.Forms.Label()
        Me.FooterLabel2 = New System.Windows.Forms.Label()
        Me.HeaderPanel = New System.Windows.Forms.Panel()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.SubtitleLabel = New System.Windows.Forms.Label()
        Me.OptionsGroup = New System.Windows.Forms.GroupBox()
        Me.DataGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ItemsListBox = New System.Windows.Forms.ListBox()
        Me.SelectionListBox = New System.Windows.Forms.ListBox()
        Me.SummaryTab = New System.Windows.Forms.TabPage()
        Me.HeaderPanel2 = New System.Windows.Forms.Panel()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.PrimaryButton = New System.Windows.Forms.Button()
        Me.DetailPanel = New System.Windows.Forms.Panel()
        Me.AddButton = New System.Windows.Forms.Button()
        Me.CaptionLabel = New System.Windows.Forms.Label()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.PrimaryButton2 = New System.Windows.Forms.Button()
        Me.HoursLabel = New System.Windows.Forms.Label()
        Me.ReferenceLabel = New System.Windows.Forms.Label()
        Me.NameLabel2 = New System.Windows.Forms.Label()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.EmployeeLabel = New System.Windows.Forms.Label()
        Me.DateLabel = New System.Windows.Forms.Label()
        Me.HintLabel2 = New System.Windows.Forms.Label()
        Me.OvertimeLabel = New System.Windows.Forms.Label()
        Me.DetailButton = New System.Windows.Forms.Button()
        Me.ContentPanel = New System.Windows.Forms.Panel()
        Me.AuthorLabel = New System.Windows.Forms.Label()
        Me.ModifiedLabel = New System.Windows.Forms.Label()
        Me.CreatedLabel = New System.Windows.Forms.Label()
        Me.SizeLabel = New System.Windows.Forms.Label()
        Me.NameLabel = New System.Windows.Forms.Label()
        Me.NameTextBox = New System.Windows.Forms.TextBox()
        Me.PriceLabel = New System.Windows.Forms.Label()
        Me.QuantityEdit = New C1.Win.C1Input.C1NumericEdit()
        Me.QuantityLabel = New System.Windows.Forms.Label()
        Me.NetLabel = New System.Windows.Forms.Label()
        Me.FooterLabel = New System.Windows.Forms.Label()
        Me.DiscountLabel = New System.Windows.Forms.Label()
        Me.TaxLabel = New System.Windows.Forms.Label()
        Me.LayoutSplitter = New System.Windows.Forms.Splitter()
        Me.DetailGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ListPanel = New System.Windows.Forms.Panel()
        Me.DateLabel2 = New System.Windows.Forms.Label()
        Me.ValueLabel = New System.Windows.Forms.Label()
        Me.AmountLabel = New System.Windows.Forms.Label()
        Me.LabelEndDate = New System.Windows.Forms.Label()
        Me.CountLabel = New System.Windows.Forms.Label()
        Me.SaveButton2 = New System.Windows.Forms.Button()
        Me.CommandHolder = New C1.Win.C1Command.C1CommandHolder()
        Me.GridContextMenu = New C1.Win.C1Command.C1ContextMenu()
        Me.FileLink = New C1.Win.C1Command.C1CommandLink()
        Me.UndoCommand = New C1.Win.C1Command.C1Command()
        Me.EditLink = New C1.Win.C1Command.C1CommandLink()
        Me.PasteCommand = New C1.Win.C1Command.C1Command()
        Me.ViewLink = New C1.Win.C1Command.C1CommandLink()
        Me.OpenCommand = New C1.Win.C1Command.C1Command()
        Me.ToolsLink = New C1.Win.C1Command.C1CommandLink()
        Me.ExitCommand = New C1.Win.C1Command.C1Command()
        Me.HelpLink = New C1.Win.C1Command.C1CommandLink()
        Me.CopyCommand = New C1.Win.C1Command.C1Command()
        Me.WindowLink = New C1.Win.C1Command.C1CommandLink()
        Me.SaveCommand = New C1.Win.C1Command.C1Command()
        Me.ExportLink = New C1.Win.C1Command.C1CommandLink()
        Me.NewCommand = New C1.Win.C1Command.C1Command()
        Me.PrintLink = New C1.Win.C1Command.C1CommandLink()
        Me.OverrideCommand = New C1.Win.C1Command.C1Command()
        Me.SearchLink = New C1.Win.C1Command.C1CommandLink()
        Me.EditCommand = New C1.Win.C1Command.C1Command()
        Me.ReportLink = New C1.Win.C1Command.C1CommandLink()
        Me.ApproveCommand = New C1.Win.C1Command.C1Command()
        Me.OptionsLink = New C1.Win.C1Command.C1CommandLink()
        Me.AboutCommand = New C1.Win.C1Command.C1Command()
        Me.TreeContextMenu = New C1.Win.C1Command.C1ContextMenu()
        Me.LogLink = New C1.Win.C1Command.C1CommandLink()
        Me.FilterCommand = New C1.Win.C1Command.C1Command()
        Me.SortCommand = New C1.Win.C1Command.C1Command()
        Me.GroupCommand = New C1.Win.C1Command.C1Command()
        Me.ToolContextMenu = New C1.Win.C1Command.C1ContextMenu()
        Me.SupportLink = New C1.Win.C1Command.C1CommandLink()
        Me.ContactLink = New C1.Win.C1Command.C1CommandLink()
        Me.HelpCommand = New C1.Win.C1Command.C1Command()
        Me.MainMenu = New System.Windows.Forms.MenuStrip()
        Me.FileMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.NewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.AddMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContentSplitter = New HelpMessagePanel()
        Me.MainTabs.SuspendLayout()
        Me.DetailsTab.SuspendLayout()
        Me.ToolbarPanel.SuspendLayout()
        Me.FilterPanel.SuspendLayout()
        Me.ContentPanel2.SuspendLayout()
        CType(Me.SummaryGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainToolStrip.SuspendLayout()
        Me.FooterPanel.SuspendLayout()
        Me.HeaderPanel.SuspendLayout()
        Me.OptionsGroup.SuspendLayout()
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SummaryTab.SuspendLayout()
        Me.HeaderPanel2.SuspendLayout()
        Me.DetailPanel.SuspendLayout()
        Me.ContentPanel.SuspendLayout()
        CType(Me.QuantityEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ListPanel.SuspendLayout()
        CType(Me.CommandHolder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainTabs
        '
        resources.ApplyResources(Me.MainTabs, StringTable.GetString(4320))
        Me.MainTabs.Controls.Add(Me.DetailsTab)
        Me.MainTabs.Controls.Add(Me.SummaryTab)
        Me.MainTabs.Name = StringTable.GetString(4320)
        Me.MainTabs.SelectedIndex = 0
        '
        'DetailsTab
        '
        Me.DetailsTab.BackColor = System.Drawing.Color.LightBlue
        Me.DetailsTab.Controls.Add(Me.AddButton2)
        Me.DetailsTab.Controls.Add(Me.CancelButton)
        Me.DetailsTab.Controls.Add(Me.ToolbarPanel)
        Me.DetailsTab.Controls.Add(Me.OptionsGroup)
        Me.DetailsTab.Controls.Add(Me.ItemsListBox)
        Me.DetailsTab.Controls.Add(Me.SelectionListBox)
        resources.ApplyResources(Me.DetailsTab, StringTable.GetString(4343))
        Me.DetailsTab.Name = StringTable.GetString(4343)
        '
        'AddButton2
        '
        resources.ApplyResources(Me.AddButton2, StringTable.GetString(4390))
        Me.AddButton2.Name = StringTable.GetString(4390)
        Me.AddButton2.UseVisualStyleBackColor = True
        '
        'CancelButton
        '
        resources.ApplyResources(Me.CancelButton, StringTable.GetString(4443))
        Me.CancelButton.Name = StringTable.GetString(4443)
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'ToolbarPanel
        '
        resources.ApplyResources(Me.ToolbarPanel, StringTable.GetString(4486))
        Me.ToolbarPanel.Controls.Add(Me.FilterPanel)
        Me.ToolbarPanel.Controls.Add(Me.ContentPanel2)
        Me.ToolbarPanel.Controls.Add(Me.FooterPanel)
        Me.ToolbarPanel.Controls.Add(Me.HeaderPanel)
        Me.ToolbarPanel.Name = StringTable.GetString(4486)
        '
        'FilterPanel
        '
        Me.FilterPanel.BackColor = System.Drawing.SystemColors.Control
        Me.FilterPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FilterPanel.Controls.Add(Me.HeaderLabel)
        Me.FilterPanel.Controls.Add(Me.FilterLabel)
        Me.FilterPanel.Controls.Add(Me.SearchLabel)
        resources.ApplyResources(Me.FilterPanel, StringTable.GetString(4531))
        Me.FilterPanel.Name = StringTable.GetString(4531)
        Me.FilterPanel.Tag = StringTable.GetString(4544)
        '
        'HeaderLabel
        '
        resources.ApplyResources(Me.HeaderLabel, StringTable.GetString(4914))
        Me.HeaderLabel.BackColor = System.Drawing.Color.LimeGreen
        Me.HeaderLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.HeaderLabel.Name = StringTable.GetString(4914)
        Me.HeaderLabel.Tag = StringTable.GetString(4955)
        '
        'FilterLabel
        '
        Me.FilterLabel.BackColor = System.Drawing.Color.LightSkyBlue
        Me.FilterLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.FilterLabel, StringTable.GetString(5257))
        Me.FilterLabel.Name = StringTable.GetString(5257)
        '
        'SearchLabel
        '
        resources.ApplyResources(Me.SearchLabel, StringTable.GetString(5270))
        Me.SearchLabel.Name = StringTable.GetString(5270)
        Me.SearchLabel.Tag = StringTable.GetString(4544)
        '
        'ContentPanel2
        '
        resources.ApplyResources(Me.ContentPanel2, StringTable.GetString(5315))
        Me.ContentPanel2.BackColor = System.Drawing.SystemColors.Control
        Me.ContentPanel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ContentPanel2.Controls.Add(Me.SummaryGrid)
        Me.ContentPanel2.Controls.Add(Me.MainToolStrip)
        Me.ContentPanel2.Controls.Add(Me.StatusLabel)
        Me.ContentPanel2.Name = StringTable.GetString(5315)
        '
        'SummaryGrid
        '
        Me.SummaryGrid.AllowEditing = False
        resources.ApplyResources(Me.SummaryGrid, StringTable.GetString(5328))
        Me.SummaryGrid.Name = StringTable.GetString(5328)
        Me.SummaryGrid.Rows.Count = 3
        Me.SummaryGrid.Rows.DefaultSize = 17
        Me.SummaryGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        '
        'MainToolStrip
        '
        Me.MainToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.MainToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RefreshButton, Me.ToolbarSeparator, Me.PrintButton, Me.ToolbarSeparator2, Me.SaveToolButton})
        resources.ApplyResources(Me.MainToolStrip, StringTable.GetString(5371))
        Me.MainToolStrip.Name = StringTable.GetString(5371)
        '
        'RefreshButton
        '
        Me.RefreshButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.RefreshButton, StringTable.GetString(5412))
        Me.RefreshButton.Name = StringTable.GetString(5412)
        '
        'ToolbarSeparator
        '
        Me.ToolbarSeparator.Name = StringTable.GetString(5471)
        resources.ApplyResources(Me.ToolbarSeparator, StringTable.GetString(5471))
        '
        'PrintButton
        '
        Me.PrintButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.PrintButton, StringTable.GetString(5510))
        Me.PrintButton.Name = StringTable.GetString(5510)
        '
        'ToolbarSeparator2
        '
        Me.ToolbarSeparator2.Name = StringTable.GetString(5565)
        resources.ApplyResources(Me.ToolbarSeparator2, StringTable.GetString(5565))
        '
        'SaveToolButton
        '
        Me.SaveToolButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.SaveToolButton, StringTable.GetString(5604))
        Me.SaveToolButton.Name = StringTable.GetString(5604)
        Me.SaveToolButton.Tag = resources.GetString(StringTable.GetString(5657))
        '
        'StatusLabel
        '
        Me.StatusLabel.BackColor = System.Drawing.Color.LightSkyBlue
        Me.StatusLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.StatusLabel, StringTable.GetString(5718))
        Me.StatusLabel.Name = StringTable.GetString(5718)
        '
        'FooterPanel
        '
        Me.FooterPanel.BackColor = System.Drawing.SystemColors.Control
        Me.FooterPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FooterPanel.Controls.Add(Me.CaptionLabel2)
        Me.FooterPanel.Controls.Add(Me.NoteLabel)
        Me.FooterPanel.Controls.Add(Me.HintLabel)
        Me.FooterPanel.Controls.Add(Me.FooterLabel2)
        resources.ApplyResources(Me.FooterPanel, StringTable.GetString(433))
        Me.FooterPanel.Name = StringTable.GetString(433)
        '
        'CaptionLabel2
        '
        resources.ApplyResources(Me.CaptionLabel2, StringTable.GetString(407))
        Me.CaptionLabel2.Name = StringTable.GetString(407)
        '
        'NoteLabel
        '
        resources.ApplyResources(Me.NoteLabel, StringTable.GetString(5731))
        Me.NoteLabel.Name = StringTable.GetString(5731)
        '
        'HintLabel
        '
        resources.ApplyResources(Me.HintLabel, StringTable.GetString(5756))
        Me.HintLabel.Name = StringTable.GetString(5756)
        '
        'FooterLabel2
        '
        Me.FooterLabel2.BackColor = System.Drawing.Color.LightSkyBlue
        Me.FooterLabel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.FooterLabel2, StringTable.GetString(446))
        Me.FooterLabel2.Name = StringTable.GetString(446)
        '
        'HeaderPanel
        '
        Me.HeaderPanel.BackColor = System.Drawing.SystemColors.Control
        Me.HeaderPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.HeaderPanel.Controls.Add(Me.TitleLabel)
        Me.HeaderPanel.Controls.Add(Me.SubtitleLabel)
        resources.ApplyResources(Me.HeaderPanel, StringTable.GetString(301))
        Me.HeaderPanel.Name = StringTable.GetString(301)
        '
        'TitleLabel
        '
        Me.TitleLabel.BackColor = System.Drawing.Color.LightSkyBlue
        Me.TitleLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.TitleLabel, StringTable.GetString(357))
        Me.TitleLabel.Name = StringTable.GetString(357)
        '
        'SubtitleLabel
        '
        resources.ApplyResources(Me.SubtitleLabel, StringTable.GetString(459))
        Me.SubtitleLabel.Name = StringTable.GetString(459)
        '
        'OptionsGroup
        '
        Me.OptionsGroup.BackColor = System.Drawing.SystemColors.Control
        Me.OptionsGroup.Controls.Add(Me.DataGrid)
        resources.ApplyResources(Me.OptionsGroup, StringTable.GetString(5785))
        Me.OptionsGroup.Name = StringTable.GetString(5785)
        Me.OptionsGroup.TabStop = False
        '
        'DataGrid
        '
        resources.ApplyResources(Me.DataGrid, StringTable.GetString(5804))
        Me.DataGrid.Name = StringTable.GetString(5804)
        Me.DataGrid.Rows.Count = 3
        Me.DataGrid.Rows.DefaultSize = 17
        Me.DataGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        '
        'ItemsListBox
        '
        resources.ApplyResources(Me.ItemsListBox, StringTable.GetString(5845))
        Me.ItemsListBox.FormattingEnabled = True
        Me.ItemsListBox.Items.AddRange(New Object() {resources.GetString(StringTable.GetString(5886)), resources.GetString(StringTable.GetString(5939)), resources.GetString(StringTable.GetString(5994)), resources.GetString(StringTable.GetString(6049)), resources.GetString(StringTable.GetString(6104))})
        Me.ItemsListBox.Name = StringTable.GetString(5845)
        '
        'SelectionListBox
        '
        resources.ApplyResources(Me.SelectionListBox, StringTable.GetString(6159))
        Me.SelectionListBox.FormattingEnabled = True
        Me.SelectionListBox.Items.AddRange(New Object() {resources.GetString(StringTable.GetString(6198)), resources.GetString(StringTable.GetString(6249))})
        Me.SelectionListBox.Name = StringTable.GetString(6159)
        '
        'SummaryTab
        '
        Me.SummaryTab.BackColor = System.Drawing.SystemColors.Control
        Me.SummaryTab.Controls.Add(Me.HeaderPanel2)
        Me.SummaryTab.Controls.Add(Me.LayoutSplitter)
        Me.SummaryTab.Controls.Add(Me.DetailGrid)
        Me.SummaryTab.Controls.Add(Me.ListPanel)
        resources.ApplyResources(Me.SummaryTab, StringTable.GetString(6302))
        Me.SummaryTab.Name = StringTable.GetString(6302)
        '
        'HeaderPanel2
        '
        Me.HeaderPanel2.Controls.Add(Me.SaveButton)
        Me.HeaderPanel2.Controls.Add(Me.PrimaryButton)
        Me.HeaderPanel2.Controls.Add(Me.DetailPanel)
        Me.HeaderPanel2.Controls.Add(Me.ContentPanel)
        resources.ApplyResources(Me.HeaderPanel2, StringTable.GetString(6351))
        Me.HeaderPanel2.Name = StringTable.GetString(6351)
        '
        'SaveButton
        '
        Me.SaveButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.SaveButton, StringTable.GetString(6378))
        Me.SaveButton.Name = StringTable.GetString(6378)
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'PrimaryButton
        '
        Me.PrimaryButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.PrimaryButton, StringTable.GetString(6423))
        Me.PrimaryButton.Name = StringTable.GetString(6423)
        Me.PrimaryButton.UseVisualStyleBackColor = True
        '
        'DetailPanel
        '
        Me.DetailPanel.BackColor = System.Drawing.Color.White
        Me.DetailPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DetailPanel.Controls.Add(Me.AddButton)
        Me.DetailPanel.Controls.Add(Me.CaptionLabel)
        Me.DetailPanel.Controls.Add(Me.DescriptionLabel)
        Me.DetailPanel.Controls.Add(Me.PrimaryButton2)
        Me.DetailPanel.Controls.Add(Me.HoursLabel)
        Me.DetailPanel.Controls.Add(Me.ReferenceLabel)
        Me.DetailPanel.Controls.Add(Me.NameLabel2)
        Me.DetailPanel.Controls.Add(Me.InfoLabel)
        Me.DetailPanel.Controls.Add(Me.EmployeeLabel)
        Me.DetailPanel.Controls.Add(Me.DateLabel)
        Me.DetailPanel.Controls.Add(Me.HintLabel2)
        Me.DetailPanel.Controls.Add(Me.OvertimeLabel)
        Me.DetailPanel.Controls.Add(Me.DetailButton)
        resources.ApplyResources(Me.DetailPanel, StringTable.GetString(6468))
        Me.DetailPanel.Name = StringTable.GetString(6468)
        '
        'AddButton
        '
        Me.AddButton.BackColor = System.Drawing.Color.DarkGray
        resources.ApplyResources(Me.AddButton, StringTable.GetString(6505))
        Me.AddButton.Name = StringTable.GetString(6505)
        Me.AddButton.UseVisualStyleBackColor = True
        '
        'CaptionLabel
        '
        Me.CaptionLabel.BackColor = System.Drawing.Color.LightSkyBlue
        Me.CaptionLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.CaptionLabel, StringTable.GetString(6540))
        Me.CaptionLabel.Name = StringTable.GetString(6540)
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.DescriptionLabel, StringTable.GetString(6577))
        Me.DescriptionLabel.Name = StringTable.GetString(6577)
        '
        'PrimaryButton2
        '
        Me.PrimaryButton2.BackColor = System.Drawing.Color.DarkGray
        resources.ApplyResources(Me.PrimaryButton2, StringTable.GetString(6592))
        Me.PrimaryButton2.Name = StringTable.GetString(6592)
        Me.PrimaryButton2.UseVisualStyleBackColor = True
        '
        'HoursLabel
        '
        Me.HoursLabel.BackColor = System.Drawing.Color.White
        Me.HoursLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.HoursLabel, StringTable.GetString(6633))
        Me.HoursLabel.Name = StringTable.GetString(6633)
        '
        'ReferenceLabel
        '
        Me.ReferenceLabel.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ReferenceLabel, StringTable.GetString(6654))
        Me.ReferenceLabel.Name = StringTable.GetString(6654)
        '
        'NameLabel2
        '
        Me.NameLabel2.BackColor = System.Drawing.Color.White
        Me.NameLabel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.NameLabel2, StringTable.GetString(6667))
        Me.NameLabel2.Name = StringTable.GetString(6667)
        '
        'InfoLabel
        '
        Me.InfoLabel.BackColor = System.Drawing.Color.White
        Me.InfoLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.InfoLabel, StringTable.GetString(6700))
        Me.InfoLabel.Name = StringTable.GetString(6700)
        '
        'EmployeeLabel
        '
        Me.EmployeeLabel.BackColor = System.Drawing.Color.White
        Me.EmployeeLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.EmployeeLabel, StringTable.GetString(6731))
        Me.EmployeeLabel.Name = StringTable.GetString(6731)
        '
        'DateLabel
        '
        Me.DateLabel.BackColor = System.Drawing.Color.White
        Me.DateLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.DateLabel, StringTable.GetString(6754))
        Me.DateLabel.Name = StringTable.GetString(6754)
        '
        'HintLabel2
        '
        Me.HintLabel2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.HintLabel2, StringTable.GetString(6773))
        Me.HintLabel2.Name = StringTable.GetString(6773)
        '
        'OvertimeLabel
        '
        Me.OvertimeLabel.BackColor = System.Drawing.Color.White
        Me.OvertimeLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.OvertimeLabel, StringTable.GetString(6788))
        Me.OvertimeLabel.Name = StringTable.GetString(6788)
        '
        'DetailButton
        '
        Me.DetailButton.BackColor = System.Drawing.Color.DarkGray
        resources.ApplyResources(Me.DetailButton, StringTable.GetString(6807))
        Me.DetailButton.Name = StringTable.GetString(6807)
        Me.DetailButton.UseVisualStyleBackColor = True
        '
        'ContentPanel
        '
        Me.ContentPanel.BackColor = System.Drawing.Color.White
        Me.ContentPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ContentPanel.Controls.Add(Me.AuthorLabel)
        Me.ContentPanel.Controls.Add(Me.ModifiedLabel)
        Me.ContentPanel.Controls.Add(Me.CreatedLabel)
        Me.ContentPanel.Controls.Add(Me.SizeLabel)
        Me.ContentPanel.Controls.Add(Me.NameLabel)
        Me.ContentPanel.Controls.Add(Me.NameTextBox)
        Me.ContentPanel.Controls.Add(Me.PriceLabel)
        Me.ContentPanel.Controls.Add(Me.QuantityEdit)
        Me.ContentPanel.Controls.Add(Me.QuantityLabel)
        Me.ContentPanel.Controls.Add(Me.NetLabel)
        Me.ContentPanel.Controls.Add(Me.FooterLabel)
        Me.ContentPanel.Controls.Add(Me.DiscountLabel)
        Me.ContentPanel.Controls.Add(Me.TaxLabel)
        resources.ApplyResources(Me.ContentPanel, StringTable.GetString(6842))
        Me.ContentPanel.Name = StringTable.GetString(6842)
        '
        'AuthorLabel
        '
        resources.ApplyResources(Me.AuthorLabel, StringTable.GetString(6899))
        Me.AuthorLabel.Name = StringTable.GetString(6899)
        '
        'ModifiedLabel
        '
        Me.ModifiedLabel.BackColor = System.Drawing.Color.White
        Me.ModifiedLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.ModifiedLabel, StringTable.GetString(6914))
        Me.ModifiedLabel.Name = StringTable.GetString(6914)
        '
        'CreatedLabel
        '
        resources.ApplyResources(Me.CreatedLabel, StringTable.GetString(6957))
        Me.CreatedLabel.Name = StringTable.GetString(6957)
        '
        'SizeLabel
        '
        Me.SizeLabel.BackColor = System.Drawing.Color.White
        Me.SizeLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.SizeLabel, StringTable.GetString(6970))
        Me.SizeLabel.Name = StringTable.GetString(6970)
        '
        'NameLabel
        '
        resources.ApplyResources(Me.NameLabel, StringTable.GetString(7017))
        Me.NameLabel.Name = StringTable.GetString(7017)
        '
        'NameTextBox
        '
        resources.ApplyResources(Me.NameTextBox, StringTable.GetString(7038))
        Me.NameTextBox.Name = StringTable.GetString(7038)
        '
        'PriceLabel
        '
        resources.ApplyResources(Me.PriceLabel, StringTable.GetString(7063))
        Me.PriceLabel.Name = StringTable.GetString(7063)
        '
        'QuantityEdit
        '
        resources.ApplyResources(Me.QuantityEdit, StringTable.GetString(7078))
        Me.QuantityEdit.DisplayFormat.FormatType = CType(resources.GetObject(StringTable.GetString(7131)), C1.Win.C1Input.FormatTypeEnum)
        Me.QuantityEdit.DisplayFormat.Inherit = CType(resources.GetObject(StringTable.GetString(7234)), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.QuantityEdit.EditFormat.FormatType = CType(resources.GetObject(StringTable.GetString(7331)), C1.Win.C1Input.FormatTypeEnum)
        Me.QuantityEdit.EditFormat.Inherit = CType(resources.GetObject(StringTable.GetString(7428)), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.QuantityEdit.Label = Me.QuantityLabel
        Me.QuantityEdit.Name = StringTable.GetString(7078)
        Me.QuantityEdit.PostValidation.ErrorMessage = resources.GetString(StringTable.GetString(7519))
        Me.QuantityEdit.PostValidation.Inherit = CType(resources.GetObject(StringTable.GetString(7628)), C1.Win.C1Input.PostValidationInheritFlags)
        '
        'QuantityLabel
        '
        resources.ApplyResources(Me.QuantityLabel, StringTable.GetString(7727))
        Me.QuantityLabel.Name = StringTable.GetString(7727)
        '
        'NetLabel
        '
        resources.ApplyResources(Me.NetLabel, StringTable.GetString(228))
        Me.NetLabel.Name = StringTable.GetString(228)
        '
        'FooterLabel
        '
        Me.FooterLabel.BackColor = System.Drawing.Color.MediumSeaGreen
        Me.FooterLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.FooterLabel, StringTable.GetString(7764))
        Me.FooterLabel.Name = StringTable.GetString(7764)
        '
        'DiscountLabel
        '
        Me.DiscountLabel.BackColor = System.Drawing.Color.MediumSeaGreen
        Me.DiscountLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.DiscountLabel, StringTable.GetString(7823))
        Me.DiscountLabel.Name = StringTable.GetString(7823)
        '
        'TaxLabel
        '
        Me.TaxLabel.BackColor = System.Drawing.Color.White
        Me.TaxLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.TaxLabel, StringTable.GetString(7844))
        Me.TaxLabel.Name = StringTable.GetString(7844)
        '
        'LayoutSplitter
        '
        Me.LayoutSplitter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LayoutSplitter, StringTable.GetString(7879))
        Me.LayoutSplitter.Name = StringTable.GetString(7879)
        Me.LayoutSplitter.TabStop = False
        '
        'DetailGrid
        '
        Me.DetailGrid.AllowEditing = False
        Me.DetailGrid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Free
        Me.DetailGrid.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.DetailGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.DetailGrid.BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.CommandHolder.SetC1ContextMenu(Me.DetailGrid, Me.GridContextMenu)
        resources.ApplyResources(Me.DetailGrid, StringTable.GetString(7898))
        Me.DetailGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.DetailGrid.ForeColor = System.Drawing.Color.Black
        Me.DetailGrid.Name = StringTable.GetString(7898)
        Me.DetailGrid.Rows.Count = 20
        Me.DetailGrid.Rows.DefaultSize = 15
        Me.DetailGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.DetailGrid.ShowCursor = True
        Me.DetailGrid.ShowSort = False
        Me.DetailGrid.StyleInfo = resources.GetString(StringTable.GetString(7935))
        '
        'ListPanel
        '
        Me.ListPanel.BackColor = System.Drawing.Color.White
        Me.ListPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListPanel.Controls.Add(Me.DateLabel2)
        Me.ListPanel.Controls.Add(Me.ValueLabel)
        Me.ListPanel.Controls.Add(Me.AmountLabel)
        Me.ListPanel.Controls.Add(Me.LabelEndDate)
        Me.ListPanel.Controls.Add(Me.CountLabel)
        resources.ApplyResources(Me.ListPanel, StringTable.GetString(7992))
        Me.ListPanel.Name = StringTable.GetString(7992)
        '
        'DateLabel2
        '
        resources.ApplyResources(Me.DateLabel2, StringTable.GetString(8029))
        Me.DateLabel2.Name = StringTable.GetString(8029)
        '
        'ValueLabel
        '
        resources.ApplyResources(Me.ValueLabel, StringTable.GetString(8044))
        Me.ValueLabel.BackColor = System.Drawing.SystemColors.Info
        Me.ValueLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ValueLabel.ForeColor = System.Drawing.Color.Black
        Me.ValueLabel.Name = StringTable.GetString(8044)
        '
        'AmountLabel
        '
        Me.AmountLabel.BackColor = System.Drawing.Color.LightSkyBlue
        Me.AmountLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.AmountLabel, StringTable.GetString(8093))
        Me.AmountLabel.Name = StringTable.GetString(8093)
        '
        'LabelEndDate
        '
        resources.ApplyResources(Me.LabelEndDate, StringTable.GetString(8134))
        Me.LabelEndDate.Name = StringTable.GetString(8134)
        '
        'CountLabel
        '
        resources.ApplyResources(Me.CountLabel, StringTable.GetString(8163))
        Me.CountLabel.Name = StringTable.GetString(8163)
        '
        'SaveButton2
        '
        resources.ApplyResources(Me.SaveButton2, StringTable.GetString(8196))
        Me.SaveButton2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.SaveButton2.Name = StringTable.GetString(8196)
        Me.SaveButton2.UseVisualStyleBackColor = True
        '
        'CommandHolder
        '
        Me.CommandHolder.Commands.Add(Me.ExitCommand)
        Me.CommandHolder.Commands.Add(Me.OpenCommand)
        Me.CommandHolder.Commands.Add(Me.SaveCommand)
        Me.CommandHolder.Commands.Add(Me.CopyCommand)
        Me.CommandHolder.Commands.Add(Me.PasteCommand)
        Me.CommandHolder.Commands.Add(Me.UndoCommand)
        Me.CommandHolder.Commands.Add(Me.GridContextMenu)
        Me.CommandHolder.Commands.Add(Me.NewCommand)
        Me.CommandHolder.Commands.Add(Me.OverrideCommand)
        Me.CommandHolder.Commands.Add(Me.EditCommand)
        Me.CommandHolder.Commands.Add(Me.ApproveCommand)
        Me.CommandHolder.Commands.Add(Me.AboutCommand)
        Me.CommandHolder.Commands.Add(Me.GridContextMenu)
        Me.CommandHolder.Commands.Add(Me.NewCommand)
        Me.CommandHolder.Commands.Add(Me.EditCommand)
        Me.CommandHolder.Commands.Add(Me.ApproveCommand)
        Me.CommandHolder.Commands.Add(Me.AboutCommand)
        Me.CommandHolder.Commands.Add(Me.TreeContextMenu)
        Me.CommandHolder.Commands.Add(Me.FilterCommand)
        Me.CommandHolder.Commands.Add(Me.TreeContextMenu)
        Me.CommandHolder.Commands.Add(Me.FilterCommand)
        Me.CommandHolder.Commands.Add(Me.SortCommand)
        Me.CommandHolder.Commands.Add(Me.GroupCommand)
        Me.CommandHolder.Commands.Add(Me.ToolContextMenu)
        Me.CommandHolder.Commands.Add(Me.HelpCommand)
        Me.CommandHolder.Commands.Add(Me.ToolContextMenu)
        Me.CommandHolder.Commands.Add(Me.HelpCommand)
        Me.CommandHolder.Commands.Add(Me.OverrideCommand)
        Me.CommandHolder.Owner = Me
        '
        'GridContextMenu
        '
        Me.GridContextMenu.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.FileLink, Me.EditLink, Me.ViewLink, Me.ToolsLink, Me.HelpLink, Me.WindowLink, Me.ExportLink, Me.PrintLink, Me.SearchLink, Me.ReportLink, Me.OptionsLink})
        Me.GridContextMenu.Name = StringTable.GetString(8219)
        '
        'FileLink
        '
        Me.FileLink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.FileLink.Command = Me.UndoCommand
        resources.ApplyResources(Me.FileLink, StringTable.GetString(8280))
        '
        'UndoCommand
        '
        Me.UndoCommand.Name = StringTable.GetString(8317)
        resources.ApplyResources(Me.UndoCommand, StringTable.GetString(8317))
        '
        'EditLink
        '
        Me.EditLink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.TextAndImage
        Me.EditLink.Command = Me.PasteCommand
        Me.EditLink.Delimiter = True
        Me.EditLink.SortOrder = 1
        resources.ApplyResources(Me.EditLink, StringTable.GetString(8346))
        '
        'PasteCommand
        '
        Me.PasteCommand.Icon = CType(resources.GetObject(StringTable.GetString(8389)), System.Drawing.Icon)
        Me.PasteCommand.Name = StringTable.GetString(2722)
        resources.ApplyResources(Me.PasteCommand, StringTable.GetString(2722))
        '
        'ViewLink
        '
        Me.ViewLink.Command = Me.OpenCommand
        Me.ViewLink.SortOrder = 2
        resources.ApplyResources(Me.ViewLink, StringTable.GetString(8434))
        '
        'OpenCommand
        '
        Me.OpenCommand.Image = ImageResources.NS28x16
        Me.OpenCommand.Name = StringTable.GetString(2757)
        resources.ApplyResources(Me.OpenCommand, StringTable.GetString(2757))
        '
        'ToolsLink
        '
        Me.ToolsLink.Command = Me.ExitCommand
        Me.ToolsLink.SortOrder = 3
        resources.ApplyResources(Me.ToolsLink, StringTable.GetString(8473))
        '
        'ExitCommand
        '
        Me.ExitCommand.Image = ImageResources.CL28x16
        Me.ExitCommand.Name = StringTable.GetString(2788)
        resources.ApplyResources(Me.ExitCommand, StringTable.GetString(2788))
        '
        'HelpLink
        '
        Me.HelpLink.Command = Me.CopyCommand
        Me.HelpLink.SortOrder = 4
        '
        'CopyCommand
        '
        Me.CopyCommand.Image = ImageResources.SubsequentCancel28x16
        Me.CopyCommand.Name = StringTable.GetString(2929)
        resources.ApplyResources(Me.CopyCommand, StringTable.GetString(2929))
        '
        'WindowLink
        '
        Me.WindowLink.Command = Me.SaveCommand
        Me.WindowLink.SortOrder = 5
        '
        'SaveCommand
        '
        Me.SaveCommand.Image = ImageResources.StudentCancel28x16
        Me.SaveCommand.Name = StringTable.GetString(2827)
        resources.ApplyResources(Me.SaveCommand, StringTable.GetString(2827))
        '
        'ExportLink
        '
        Me.ExportLink.Command = Me.NewCommand
        Me.ExportLink.SortOrder = 6
        '
        'NewCommand
        '
        Me.NewCommand.Image = ImageResources.TeacherCancel28x16
        Me.NewCommand.Name = StringTable.GetString(2878)
        resources.ApplyResources(Me.NewCommand, StringTable.GetString(2878))
        '
        'PrintLink
        '
        Me.PrintLink.Command = Me.OverrideCommand
        Me.PrintLink.Delimiter = True
        Me.PrintLink.SortOrder = 7
        '
        'OverrideCommand
        '
        Me.OverrideCommand.Name = StringTable.GetString(8520)
        resources.ApplyResources(Me.OverrideCommand, StringTable.GetString(8520))
        '
        'SearchLink
        '
        Me.SearchLink.Command = Me.EditCommand
        Me.SearchLink.Delimiter = True
        Me.SearchLink.SortOrder = 8
        '
        'EditCommand
        '
        Me.EditCommand.Icon = CType(resources.GetObject(StringTable.GetString(8561)), System.Drawing.Icon)
        Me.EditCommand.Name = StringTable.GetString(8614)
        resources.ApplyResources(Me.EditCommand, StringTable.GetString(8614))
        '
        'ReportLink
        '
        Me.ReportLink.Command = Me.ApproveCommand
        Me.ReportLink.SortOrder = 9
        '
        'ApproveCommand
        '
        Me.ApproveCommand.Name = StringTable.GetString(8657)
        resources.ApplyResources(Me.ApproveCommand, StringTable.GetString(8657))
        Me.ApproveCommand.Visible = False
        '
        'OptionsLink
        '
        Me.OptionsLink.Command = Me.AboutCommand
        Me.OptionsLink.SortOrder = 10
        '
        'AboutCommand
        '
        Me.AboutCommand.Image = ImageResources.Delete
        Me.AboutCommand.Name = StringTable.GetString(8710)
        resources.ApplyResources(Me.AboutCommand, StringTable.GetString(8710))
        '
        'TreeContextMenu
        '
        Me.TreeContextMenu.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.LogLink})
        Me.TreeContextMenu.Name = StringTable.GetString(8753)
        '
        'LogLink
        '
        Me.LogLink.Command = Me.FilterCommand
        resources.ApplyResources(Me.LogLink, StringTable.GetString(8796))
        '
        'FilterCommand
        '
        Me.FilterCommand.Name = StringTable.GetString(8843)
        resources.ApplyResources(Me.FilterCommand, StringTable.GetString(8843))
        '
        'SortCommand
        '
        Me.SortCommand.Name = StringTable.GetString(8882)
        resources.ApplyResources(Me.SortCommand, StringTable.GetString(8882))
        '
        'GroupCommand
        '
        Me.GroupCommand.Name = StringTable.GetString(8939)
        resources.ApplyResources(Me.GroupCommand, StringTable.GetString(8939))
        '
        'ToolContextMenu
        '
        Me.ToolContextMenu.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.SupportLink, Me.ContactLink})
        Me.ToolContextMenu.Name = StringTable.GetString(8996)
        '
        'ContactLink
        '
        Me.ContactLink.Command = Me.HelpCommand
        Me.ContactLink.SortOrder = 1
        '
        'HelpCommand
        '
        Me.HelpCommand.Name = StringTable.GetString(9037)
        resources.ApplyResources(Me.HelpCommand, StringTable.GetString(9037))
        '
        'MainMenu
        '
        Me.MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuItem})
        resources.ApplyResources(Me.MainMenu, StringTable.GetString(9092))
        Me.MainMenu.Name = StringTable.GetString(9092)
        '
        'FileMenuItem
        '
        Me.FileMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditMenuItem, Me.HelpMenuItem, Me.FileSeparator, Me.NewMenuItem, Me.OpenMenuItem, Me.SaveMenuItem, Me.MenuSeparator, Me.AddMenuItem})
        Me.FileMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.FileMenuItem.MergeIndex = 2
        Me.FileMenuItem.Name = StringTable.GetString(9113)
        resources.ApplyResources(Me.FileMenuItem, StringTable.GetString(9113))
        '
        'EditMenuItem
        '
        Me.EditMenuItem.Name = StringTable.GetString(9180)
        resources.ApplyResources(Me.EditMenuItem, StringTable.GetString(9180))
        '
        'HelpMenuItem
        '
        Me.HelpMenuItem.Name = StringTable.GetString(9245)
        resources.ApplyResources(Me.HelpMenuItem, StringTable.GetString(9245))
        '
        'FileSeparator
        '
        Me.FileSeparator.Name = StringTable.GetString(9310)
        resources.ApplyResources(Me.FileSeparator, StringTable.GetString(9310))
        '
        'NewMenuItem
        '
        Me.NewMenuItem.Name = StringTable.GetString(9349)
        resources.ApplyResources(Me.NewMenuItem, StringTable.GetString(9349))
        '
        'OpenMenuItem
        '
        Me.OpenMenuItem.Name = StringTable.GetString(9412)
        resources.ApplyResources(Me.OpenMenuItem, StringTable.GetString(9412))
        '
        'SaveMenuItem
        '
        Me.SaveMenuItem.Name = StringTable.GetString(9487)
        resources.ApplyResources(Me.SaveMenuItem, StringTable.GetString(9487))
        '
        'MenuSeparator
        '
        Me.MenuSeparator.Name = StringTable.GetString(9560)
        resources.ApplyResources(Me.MenuSeparator, StringTable.GetString(9560))
        '
        'AddMenuItem
        '
        Me.AddMenuItem.Name = StringTable.GetString(9599)
        resources.ApplyResources(Me.AddMenuItem, StringTable.GetString(9599))
        '
        'ContentSplitter
        '
        resources.ApplyResources(Me.ContentSplitter, StringTable.GetString(488))
        Me.ContentSplitter.Name = StringTable.GetString(488)
        '
        'AttendanceForm
        '
        resources.ApplyResources(Me, StringTable.GetString(509))
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        MyBase.CancelButton = Me.SaveButton2
        Me.Controls.Add(Me.ContentSplitter)
        Me.Controls.Add(Me.SaveButton2)
        Me.Controls.Add(Me.MainTabs)
        Me.Controls.Add(Me.MainMenu)
        Me.Name = StringTable.GetString(9674)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MainTabs.ResumeLayout(False)
        Me.DetailsTab.ResumeLayout(False)
        Me.ToolbarPanel.ResumeLayout(False)
        Me.FilterPanel.ResumeLayout(False)
        Me.FilterPanel.PerformLayout()
        Me.ContentPanel2.ResumeLayout(False)
        Me.ContentPanel2.PerformLayout()
        CType(Me.SummaryGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainToolStrip.ResumeLayout(False)
        Me.MainToolStrip.PerformLayout()
        Me.FooterPanel.ResumeLayout(False)
        Me.FooterPanel.PerformLayout()
        Me.HeaderPanel.ResumeLayout(False)
        Me.HeaderPanel.PerformLayout()
        Me.OptionsGroup.ResumeLayout(False)
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SummaryTab.ResumeLayout(False)
        Me.HeaderPanel2.ResumeLayout(False)
        Me.DetailPanel.ResumeLayout(False)
        Me.ContentPanel.ResumeLayout(False)
        Me.ContentPanel.PerformLayout()
        CType(Me.QuantityEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ListPanel.ResumeLayout(False)
        Me.ListPanel.PerformLayout()
        CType(Me.CommandHolder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainMenu.ResumeLayout(False)
        Me.MainMenu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
