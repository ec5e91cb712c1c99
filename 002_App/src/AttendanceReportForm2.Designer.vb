Partial Class AttendanceReportForm2
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AttendanceReportForm2))
        Me.SecondaryButton = New System.Windows.Forms.Button()
        Me.GenerateButton = New System.Windows.Forms.Button()
        Me.DetailGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GridContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.Components)
        Me.EditMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveDialog = New System.Windows.Forms.SaveFileDialog()
        Me.AttendanceReport = New C1.Win.C1Report.C1Report()
        Me.FormHelpProvider = New System.Windows.Forms.HelpProvider()
        Me.ButtonFlowPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.HeaderPanel = New System.Windows.Forms.Panel()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.ItemsList = New System.Windows.Forms.CheckedListBox()
        Me.SelectAllCheckBox = New System.Windows.Forms.CheckBox()
        Me.ListPanel = New System.Windows.Forms.Panel()
        Me.ListLabel = New System.Windows.Forms.Label()
        Me.MonthPicker = New System.Windows.Forms.DateTimePicker()
        Me.DetailPanel = New System.Windows.Forms.Panel()
        Me.DetailLabel = New System.Windows.Forms.Label()
        Me._yearPicker = New System.Windows.Forms.DateTimePicker()
        Me.PreviewPanel = New System.Windows.Forms.Panel()
        Me.PreviewLabel = New System.Windows.Forms.Label()
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.ErrorLabel = New System.Windows.Forms.Label()
        Me.ProgressPanel = New System.Windows.Forms.Panel()
        Me.ReportProgressBar = New System.Windows.Forms.ProgressBar()
        Me.AbortButton = New System.Windows.Forms.Button()
        Me.ProgressLabel = New System.Windows.Forms.Label()
        Me.LayoutTabs = New System.Windows.Forms.TabControl()
        Me.LayoutPage1 = New System.Windows.Forms.TabPage()
        Me.LayoutGroup1 = New System.Windows.Forms.GroupBox()
        Me.LayoutOption1 = New System.Windows.Forms.RadioButton()
        Me.LayoutOption2 = New System.Windows.Forms.RadioButton()
        Me.LayoutGroup2 = New System.Windows.Forms.GroupBox()
        Me.LayoutOption3 = New System.Windows.Forms.RadioButton()
        Me.LayoutOption4 = New System.Windows.Forms.RadioButton()
        Me.LayoutOption5 = New System.Windows.Forms.RadioButton()
        Me.LayoutOption6 = New System.Windows.Forms.RadioButton()
        Me.LayoutGroup3 = New System.Windows.Forms.GroupBox()
        Me.SmallRadioButton = New System.Windows.Forms.RadioButton()
        Me.LayoutOption7 = New System.Windows.Forms.RadioButton()
        Me.LayoutOption8 = New System.Windows.Forms.RadioButton()
        Me.LayoutOption9 = New System.Windows.Forms.RadioButton()
        Me.LayoutGroup4 = New System.Windows.Forms.GroupBox()
        Me.LayoutOption10 = New System.Windows.Forms.RadioButton()
        Me.LayoutPage2 = New System.Windows.Forms.TabPage()
        Me.OptionsGroupBox = New System.Windows.Forms.GroupBox()
        Me.LargeRadioButton = New System.Windows.Forms.RadioButton()
        Me.MediumRadioButton = New System.Windows.Forms.RadioButton()
        Me.LayoutGroup5 = New System.Windows.Forms.GroupBox()
        Me.TextRadioButton = New System.Windows.Forms.RadioButton()
        Me.LayoutOption11 = New System.Windows.Forms.RadioButton()
        Me.LayoutOption12 = New System.Windows.Forms.RadioButton()
        Me.LayoutGroup6 = New System.Windows.Forms.GroupBox()
        Me.LayoutOption13 = New System.Windows.Forms.RadioButton()
        Me.LayoutOption14 = New System.Windows.Forms.RadioButton()
        Me.LayoutOption15 = New System.Windows.Forms.RadioButton()
        Me.LayoutPage3 = New System.Windows.Forms.TabPage()
        Me.LayoutGroup7 = New System.Windows.Forms.GroupBox()
        Me.LayoutOption16 = New System.Windows.Forms.RadioButton()
        Me.LayoutOption17 = New System.Windows.Forms.RadioButton()
        Me.LayoutGroup8 = New System.Windows.Forms.GroupBox()
        Me.LayoutOption18 = New System.Windows.Forms.RadioButton()
        Me.LayoutOption19 = New System.Windows.Forms.RadioButton()
        Me.LayoutOption20 = New System.Windows.Forms.RadioButton()
        Me.LayoutPage4 = New System.Windows.Forms.TabPage()
        Me.SettingsTab = New System.Windows.Forms.TabPage()
        Me.StatusGroupBox = New System.Windows.Forms.GroupBox()
        Me.GeneralRadioButton = New System.Windows.Forms.RadioButton()
        Me.OtherRadioButton = New System.Windows.Forms.RadioButton()
        Me.BuildButton = New System.Windows.Forms.Button()
        Me.SectionTabs = New System.Windows.Forms.TabControl()
        Me.LayoutTab = New System.Windows.Forms.TabPage()
        Me.CriteriaTab = New System.Windows.Forms.TabPage()
        Me.NoteLabel = New System.Windows.Forms.Label()
        Me.FilterTab = New System.Windows.Forms.TabPage()
        Me.ContentPanel = New System.Windows.Forms.Panel()
        Me.OptionsPanel = New System.Windows.Forms.Panel()
        Me.ApplyButton = New System.Windows.Forms.Button()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.DataGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.FooterPanel = New System.Windows.Forms.Panel()
        Me.ReadOnlyCheckBox = New System.Windows.Forms.CheckBox()
        Me.LoggingCheckBox = New System.Windows.Forms.CheckBox()
        Me.CompressCheckBox = New System.Windows.Forms.CheckBox()
        Me.ShowHiddenCheckBox = New System.Windows.Forms.CheckBox()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.ToolBar = New System.Windows.Forms.ToolStrip()
        Me.ToolBarLabel = New System.Windows.Forms.ToolStripLabel()
        Me.SearchTextBox = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolBarSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.NewToolButton = New System.Windows.Forms.ToolStripButton()
        Me.DeleteToolButton = New System.Windows.Forms.ToolStripButton()
        Me.ExportDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ExportMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.AddContactButton = New System.Windows.Forms.ToolStripButton()
        Me.FileSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintButton = New System.Windows.Forms.ToolStripButton()
        Me.PrintToolButton = New System.Windows.Forms.ToolStripButton()
        Me.FilterComboBox = New System.Windows.Forms.ComboBox()
        Me.AutoSizeCheckBox = New System.Windows.Forms.CheckBox()
        Me.MainMenu = New System.Windows.Forms.MenuStrip()
        Me.FileMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddContactMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefreshMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainToolStrip = New HelpMessagePanel()
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GridContextMenu.SuspendLayout()
        CType(Me.AttendanceReport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonFlowPanel.SuspendLayout()
        Me.HeaderPanel.SuspendLayout()
        Me.ListPanel.SuspendLayout()
        Me.DetailPanel.SuspendLayout()
        Me.PreviewPanel.SuspendLayout()
        Me.ProgressPanel.SuspendLayout()
        Me.LayoutTabs.SuspendLayout()
        Me.LayoutPage1.SuspendLayout()
        Me.LayoutGroup1.SuspendLayout()
        Me.LayoutGroup2.SuspendLayout()
        Me.LayoutGroup3.SuspendLayout()
        Me.LayoutGroup4.SuspendLayout()
        Me.LayoutPage2.SuspendLayout()
        Me.OptionsGroupBox.SuspendLayout()
        Me.LayoutGroup5.SuspendLayout()
        Me.LayoutGroup6.SuspendLayout()
        Me.LayoutPage3.SuspendLayout()
        Me.LayoutGroup7.SuspendLayout()
        Me.LayoutGroup8.SuspendLayout()
        Me.SettingsTab.SuspendLayout()
        Me.StatusGroupBox.SuspendLayout()
        Me.SectionTabs.SuspendLayout()
        Me.LayoutTab.SuspendLayout()
        Me.CriteriaTab.SuspendLayout()
        Me.FilterTab.SuspendLayout()
        Me.ContentPanel.SuspendLayout()
        Me.OptionsPanel.SuspendLayout()
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FooterPanel.SuspendLayout()
        Me.ToolBar.SuspendLayout()
        Me.MainMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'SecondaryButton
        '
        resources.ApplyResources(Me.SecondaryButton, StringTable.GetString(8196))
        Me.SecondaryButton.Name = StringTable.GetString(8196)
        Me.FormHelpProvider.SetShowHelp(Me.SecondaryButton, CType(resources.GetObject(StringTable.GetString(38665)), Boolean))
        Me.SecondaryButton.UseVisualStyleBackColor = True
        '
        'GenerateButton
        '
        resources.ApplyResources(Me.GenerateButton, StringTable.GetString(25202))
        Me.GenerateButton.Name = StringTable.GetString(25202)
        Me.FormHelpProvider.SetShowHelp(Me.GenerateButton, CType(resources.GetObject(StringTable.GetString(208477)), Boolean))
        Me.GenerateButton.UseVisualStyleBackColor = True
        '
        'DetailGrid
        '
        Me.DetailGrid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Free
        resources.ApplyResources(Me.DetailGrid, StringTable.GetString(208532))
        Me.DetailGrid.Name = StringTable.GetString(208532)
        Me.DetailGrid.Rows.Count = 5
        Me.DetailGrid.Rows.DefaultSize = 18
        Me.FormHelpProvider.SetShowHelp(Me.DetailGrid, CType(resources.GetObject(StringTable.GetString(208573)), Boolean))
        Me.DetailGrid.StyleInfo = resources.GetString(StringTable.GetString(208632))
        '
        'GridContextMenu
        '
        Me.GridContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditMenuItem, Me.ViewMenuItem, Me.HelpMenuItem, Me.ToolsMenuItem, Me.OptionsMenuItem})
        Me.GridContextMenu.Name = StringTable.GetString(208693)
        Me.FormHelpProvider.SetShowHelp(Me.GridContextMenu, CType(resources.GetObject(StringTable.GetString(208742)), Boolean))
        resources.ApplyResources(Me.GridContextMenu, StringTable.GetString(208693))
        '
        'EditMenuItem
        '
        Me.EditMenuItem.Name = StringTable.GetString(46266)
        resources.ApplyResources(Me.EditMenuItem, StringTable.GetString(46266))
        '
        'ViewMenuItem
        '
        Me.ViewMenuItem.Name = StringTable.GetString(208809)
        resources.ApplyResources(Me.ViewMenuItem, StringTable.GetString(208809))
        '
        'HelpMenuItem
        '
        Me.HelpMenuItem.Name = StringTable.GetString(208892)
        resources.ApplyResources(Me.HelpMenuItem, StringTable.GetString(208892))
        '
        'ToolsMenuItem
        '
        Me.ToolsMenuItem.Name = StringTable.GetString(208963)
        resources.ApplyResources(Me.ToolsMenuItem, StringTable.GetString(208963))
        '
        'OptionsMenuItem
        '
        Me.OptionsMenuItem.Name = StringTable.GetString(209028)
        resources.ApplyResources(Me.OptionsMenuItem, StringTable.GetString(209028))
        '
        'SaveDialog
        '
        Me.SaveDialog.DefaultExt = StringTable.GetString(15977)
        resources.ApplyResources(Me.SaveDialog, StringTable.GetString(25374))
        '
        'AttendanceReport
        '
        Me.AttendanceReport.ReportDefinition = resources.GetString(StringTable.GetString(12872))
        Me.AttendanceReport.ReportName = StringTable.GetString(12925)
        '
        'ButtonFlowPanel
        '
        Me.ButtonFlowPanel.Controls.Add(Me.HeaderPanel)
        Me.ButtonFlowPanel.Controls.Add(Me.ListPanel)
        Me.ButtonFlowPanel.Controls.Add(Me.DetailPanel)
        Me.ButtonFlowPanel.Controls.Add(Me.PreviewPanel)
        Me.ButtonFlowPanel.Controls.Add(Me.SaveButton)
        Me.ButtonFlowPanel.Controls.Add(Me.ErrorLabel)
        resources.ApplyResources(Me.ButtonFlowPanel, StringTable.GetString(209095))
        Me.ButtonFlowPanel.Name = StringTable.GetString(209095)
        Me.FormHelpProvider.SetShowHelp(Me.ButtonFlowPanel, CType(resources.GetObject(StringTable.GetString(209154)), Boolean))
        '
        'HeaderPanel
        '
        Me.HeaderPanel.BackColor = System.Drawing.Color.Wheat
        Me.HeaderPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.HeaderPanel.Controls.Add(Me.TitleLabel)
        Me.HeaderPanel.Controls.Add(Me.ItemsList)
        Me.HeaderPanel.Controls.Add(Me.SelectAllCheckBox)
        resources.ApplyResources(Me.HeaderPanel, StringTable.GetString(209231))
        Me.HeaderPanel.Name = StringTable.GetString(209231)
        Me.FormHelpProvider.SetShowHelp(Me.HeaderPanel, CType(resources.GetObject(StringTable.GetString(209266)), Boolean))
        '
        'TitleLabel
        '
        resources.ApplyResources(Me.TitleLabel, StringTable.GetString(189390))
        Me.TitleLabel.Name = StringTable.GetString(189390)
        Me.FormHelpProvider.SetShowHelp(Me.TitleLabel, CType(resources.GetObject(StringTable.GetString(189419)), Boolean))
        '
        'ItemsList
        '
        Me.ItemsList.CheckOnClick = True
        resources.ApplyResources(Me.ItemsList, StringTable.GetString(98176))
        Me.ItemsList.Items.AddRange(New Object() {resources.GetString(StringTable.GetString(98225)), resources.GetString(StringTable.GetString(98286)), resources.GetString(StringTable.GetString(98349)), resources.GetString(StringTable.GetString(98412)), resources.GetString(StringTable.GetString(98475)), resources.GetString(StringTable.GetString(98538)), resources.GetString(StringTable.GetString(98601))})
        Me.ItemsList.Name = StringTable.GetString(98176)
        Me.FormHelpProvider.SetShowHelp(Me.ItemsList, CType(resources.GetObject(StringTable.GetString(209319)), Boolean))
        '
        'SelectAllCheckBox
        '
        resources.ApplyResources(Me.SelectAllCheckBox, StringTable.GetString(98092))
        Me.SelectAllCheckBox.Name = StringTable.GetString(98092)
        Me.FormHelpProvider.SetShowHelp(Me.SelectAllCheckBox, CType(resources.GetObject(StringTable.GetString(209386)), Boolean))
        Me.SelectAllCheckBox.UseVisualStyleBackColor = True
        '
        'ListPanel
        '
        Me.ListPanel.Controls.Add(Me.ListLabel)
        Me.ListPanel.Controls.Add(Me.MonthPicker)
        resources.ApplyResources(Me.ListPanel, StringTable.GetString(209433))
        Me.ListPanel.Name = StringTable.GetString(209433)
        Me.FormHelpProvider.SetShowHelp(Me.ListPanel, CType(resources.GetObject(StringTable.GetString(209470)), Boolean))
        '
        'ListLabel
        '
        resources.ApplyResources(Me.ListLabel, StringTable.GetString(209525))
        Me.ListLabel.Name = StringTable.GetString(209525)
        Me.FormHelpProvider.SetShowHelp(Me.ListLabel, CType(resources.GetObject(StringTable.GetString(209546)), Boolean))
        '
        'MonthPicker
        '
        Me.MonthPicker.CalendarMonthBackground = System.Drawing.Color.White
        resources.ApplyResources(Me.MonthPicker, StringTable.GetString(209585))
        Me.MonthPicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.MonthPicker.Name = StringTable.GetString(209585)
        Me.FormHelpProvider.SetShowHelp(Me.MonthPicker, CType(resources.GetObject(StringTable.GetString(209624)), Boolean))
        '
        'DetailPanel
        '
        Me.DetailPanel.Controls.Add(Me.DetailLabel)
        Me.DetailPanel.Controls.Add(Me._yearPicker)
        resources.ApplyResources(Me.DetailPanel, StringTable.GetString(209681))
        Me.DetailPanel.Name = StringTable.GetString(209681)
        Me.FormHelpProvider.SetShowHelp(Me.DetailPanel, CType(resources.GetObject(StringTable.GetString(209716)), Boolean))
        '
        'DetailLabel
        '
        resources.ApplyResources(Me.DetailLabel, StringTable.GetString(209769))
        Me.DetailLabel.Name = StringTable.GetString(209769)
        Me.FormHelpProvider.SetShowHelp(Me.DetailLabel, CType(resources.GetObject(StringTable.GetString(209788)), Boolean))
        '
        '_yearPicker
        '
        resources.ApplyResources(Me._yearPicker, StringTable.GetString(209825))
        Me._yearPicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me._yearPicker.Name = StringTable.GetString(209825)
        Me.FormHelpProvider.SetShowHelp(Me._yearPicker, CType(resources.GetObject(StringTable.GetString(209862)), Boolean))
        Me._yearPicker.ShowUpDown = True
        '
        'PreviewPanel
        '
        Me.PreviewPanel.Controls.Add(Me.PreviewLabel)
        Me.PreviewPanel.Controls.Add(Me.StartDatePicker)
        resources.ApplyResources(Me.PreviewPanel, StringTable.GetString(209917))
        Me.PreviewPanel.Name = StringTable.GetString(209917)
        Me.FormHelpProvider.SetShowHelp(Me.PreviewPanel, CType(resources.GetObject(StringTable.GetString(209952)), Boolean))
        '
        'PreviewLabel
        '
        resources.ApplyResources(Me.PreviewLabel, StringTable.GetString(6754))
        Me.PreviewLabel.Name = StringTable.GetString(6754)
        Me.FormHelpProvider.SetShowHelp(Me.PreviewLabel, CType(resources.GetObject(StringTable.GetString(56197)), Boolean))
        '
        'StartDatePicker
        '
        resources.ApplyResources(Me.StartDatePicker, StringTable.GetString(210005))
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.StartDatePicker.Name = StringTable.GetString(210005)
        Me.FormHelpProvider.SetShowHelp(Me.StartDatePicker, CType(resources.GetObject(StringTable.GetString(210042)), Boolean))
        '
        'SaveButton
        '
        resources.ApplyResources(Me.SaveButton, StringTable.GetString(210097))
        Me.SaveButton.Name = StringTable.GetString(210097)
        Me.FormHelpProvider.SetShowHelp(Me.SaveButton, CType(resources.GetObject(StringTable.GetString(210134)), Boolean))
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'ErrorLabel
        '
        Me.ErrorLabel.ForeColor = System.Drawing.Color.DarkRed
        resources.ApplyResources(Me.ErrorLabel, StringTable.GetString(210189))
        Me.ErrorLabel.Name = StringTable.GetString(210189)
        Me.FormHelpProvider.SetShowHelp(Me.ErrorLabel, CType(resources.GetObject(StringTable.GetString(210210)), Boolean))
        '
        'ProgressPanel
        '
        Me.ProgressPanel.Controls.Add(Me.ReportProgressBar)
        Me.ProgressPanel.Controls.Add(Me.AbortButton)
        Me.ProgressPanel.Controls.Add(Me.ProgressLabel)
        resources.ApplyResources(Me.ProgressPanel, StringTable.GetString(210249))
        Me.ProgressPanel.Name = StringTable.GetString(210249)
        Me.FormHelpProvider.SetShowHelp(Me.ProgressPanel, CType(resources.GetObject(StringTable.GetString(210288)), Boolean))
        '
        'ReportProgressBar
        '
        resources.ApplyResources(Me.ReportProgressBar, StringTable.GetString(210345))
        Me.ReportProgressBar.Name = StringTable.GetString(210345)
        Me.FormHelpProvider.SetShowHelp(Me.ReportProgressBar, CType(resources.GetObject(StringTable.GetString(210382)), Boolean))
        '
        'AbortButton
        '
        resources.ApplyResources(Me.AbortButton, StringTable.GetString(210437))
        Me.AbortButton.Name = StringTable.GetString(210437)
        Me.FormHelpProvider.SetShowHelp(Me.AbortButton, CType(resources.GetObject(StringTable.GetString(210474)), Boolean))
        Me.AbortButton.UseVisualStyleBackColor = True
        '
        'ProgressLabel
        '
        resources.ApplyResources(Me.ProgressLabel, StringTable.GetString(210529))
        Me.ProgressLabel.Name = StringTable.GetString(210529)
        Me.FormHelpProvider.SetShowHelp(Me.ProgressLabel, CType(resources.GetObject(StringTable.GetString(210568)), Boolean))
        '
        'LayoutTabs
        '
        Me.LayoutTabs.Controls.Add(Me.LayoutPage1)
        Me.LayoutTabs.Controls.Add(Me.LayoutPage2)
        Me.LayoutTabs.Controls.Add(Me.LayoutPage3)
        Me.LayoutTabs.Controls.Add(Me.LayoutPage4)
        Me.LayoutTabs.Controls.Add(Me.SettingsTab)
        resources.ApplyResources(Me.LayoutTabs, StringTable.GetString(210625))
        Me.LayoutTabs.Name = StringTable.GetString(210625)
        Me.LayoutTabs.SelectedIndex = 0
        Me.FormHelpProvider.SetShowHelp(Me.LayoutTabs, CType(resources.GetObject(StringTable.GetString(210668)), Boolean))
        '
        'LayoutPage1
        '
        Me.LayoutPage1.Controls.Add(Me.LayoutGroup1)
        Me.LayoutPage1.Controls.Add(Me.LayoutGroup2)
        Me.LayoutPage1.Controls.Add(Me.LayoutGroup3)
        Me.LayoutPage1.Controls.Add(Me.LayoutGroup4)
        resources.ApplyResources(Me.LayoutPage1, StringTable.GetString(210729))
        Me.LayoutPage1.Name = StringTable.GetString(210729)
        Me.FormHelpProvider.SetShowHelp(Me.LayoutPage1, CType(resources.GetObject(StringTable.GetString(210770)), Boolean))
        Me.LayoutPage1.UseVisualStyleBackColor = True
        '
        'LayoutGroup1
        '
        Me.LayoutGroup1.BackColor = System.Drawing.SystemColors.Control
        Me.LayoutGroup1.Controls.Add(Me.LayoutOption1)
        Me.LayoutGroup1.Controls.Add(Me.LayoutOption2)
        resources.ApplyResources(Me.LayoutGroup1, StringTable.GetString(210829))
        Me.LayoutGroup1.Name = StringTable.GetString(210829)
        Me.FormHelpProvider.SetShowHelp(Me.LayoutGroup1, CType(resources.GetObject(StringTable.GetString(210886)), Boolean))
        Me.LayoutGroup1.TabStop = False
        '
        'LayoutOption1
        '
        resources.ApplyResources(Me.LayoutOption1, StringTable.GetString(210961))
        Me.LayoutOption1.Name = StringTable.GetString(210961)
        Me.FormHelpProvider.SetShowHelp(Me.LayoutOption1, CType(resources.GetObject(StringTable.GetString(211012)), Boolean))
        Me.LayoutOption1.TabStop = True
        Me.LayoutOption1.Tag = StringTable.GetString(211081)
        Me.LayoutOption1.UseVisualStyleBackColor = True
        '
        'LayoutOption2
        '
        resources.ApplyResources(Me.LayoutOption2, StringTable.GetString(211136))
        Me.LayoutOption2.Name = StringTable.GetString(211136)
        Me.FormHelpProvider.SetShowHelp(Me.LayoutOption2, CType(resources.GetObject(StringTable.GetString(211191)), Boolean))
        Me.LayoutOption2.TabStop = True
        Me.LayoutOption2.Tag = StringTable.GetString(211264)
        Me.LayoutOption2.UseVisualStyleBackColor = True
        '
        'LayoutGroup2
        '
        Me.LayoutGroup2.BackColor = System.Drawing.SystemColors.Control
        Me.LayoutGroup2.Controls.Add(Me.LayoutOption3)
        Me.LayoutGroup2.Controls.Add(Me.LayoutOption4)
        Me.LayoutGroup2.Controls.Add(Me.LayoutOption5)
        Me.LayoutGroup2.Controls.Add(Me.LayoutOption6)
        resources.ApplyResources(Me.LayoutGroup2, StringTable.GetString(211295))
        Me.LayoutGroup2.Name = StringTable.GetString(211295)
        Me.FormHelpProvider.SetShowHelp(Me.LayoutGroup2, CType(resources.GetObject(StringTable.GetString(211356)), Boolean))
        Me.LayoutGroup2.TabStop = False
        '
        'LayoutOption3
        '
        resources.ApplyResources(Me.LayoutOption3, StringTable.GetString(211435))
        Me.LayoutOption3.Name = StringTable.GetString(211435)
        Me.FormHelpProvider.SetShowHelp(Me.LayoutOption3, CType(resources.GetObject(StringTable.GetString(211494)), Boolean))
        Me.LayoutOption3.TabStop = True
        Me.LayoutOption3.Tag = StringTable.GetString(211571)
        Me.LayoutOption3.UseVisualStyleBackColor = True
        '
        'LayoutOption4
        '
        resources.ApplyResources(Me.LayoutOption4, StringTable.GetString(211606))
        Me.LayoutOption4.Name = StringTable.GetString(211606)
        Me.FormHelpProvider.SetShowHelp(Me.LayoutOption4, CType(resources.GetObject(StringTable.GetString(211663)), Boolean))
        Me.LayoutOption4.TabStop = True
        Me.LayoutOption4.Tag = StringTable.GetString(211738)
        Me.LayoutOption4.UseVisualStyleBackColor = True
        '
        'LayoutOption5
        '
        resources.ApplyResources(Me.LayoutOption5, StringTable.GetString(211771))
        Me.LayoutOption5.Name = StringTable.GetString(211771)
        Me.FormHelpProvider.SetShowHelp(Me.LayoutOption5, CType(resources.GetObject(StringTable.GetString(211838)), Boolean))
        Me.LayoutOption5.TabStop = True
        Me.LayoutOption5.Tag = StringTable.GetString(211923)
        Me.LayoutOption5.UseVisualStyleBackColor = True
        '
        'LayoutOption6
        '
        resources.ApplyResources(Me.LayoutOption6, StringTable.GetString(211950))
        Me.LayoutOption6.Name = StringTable.GetString(211950)
        Me.FormHelpProvider.SetShowHelp(Me.LayoutOption6, CType(resources.GetObject(StringTable.GetString(212013)), Boolean))
        Me.LayoutOption6.TabStop = True
        Me.LayoutOption6.Tag = StringTable.GetString(212094)
        Me.LayoutOption6.UseVisualStyleBackColor = True
        '
        'LayoutGroup3
        '
        Me.LayoutGroup3.BackColor = System.Drawing.SystemColors.Control
        Me.LayoutGroup3.Controls.Add(Me.SmallRadioButton)
        Me.LayoutGroup3.Controls.Add(Me.LayoutOption7)
        Me.LayoutGroup3.Controls.Add(Me.LayoutOption8)
        Me.LayoutGroup3.Controls.Add(Me.LayoutOption9)
        resources.ApplyResources(Me.LayoutGroup3, StringTable.GetString(212133))
        Me.LayoutGroup3.Name = StringTable.GetString(212133)
        Me.FormHelpProvider.SetShowHelp(Me.LayoutGroup3, CType(resources.GetObject(StringTable.GetString(212184)), Boolean))
        Me.LayoutGroup3.TabStop = False
        '
        'SmallRadioButton
        '
        resources.ApplyResources(Me.SmallRadioButton, StringTable.GetString(55627))
        Me.SmallRadioButton.Name = StringTable.GetString(55627)
        Me.FormHelpProvider.SetShowHelp(Me.SmallRadioButton, CType(resources.GetObject(StringTable.GetString(212253)), Boolean))
        Me.SmallRadioButton.TabStop = True
        Me.SmallRadioButton.Tag = StringTable.GetString(212296)
        Me.SmallRadioButton.UseVisualStyleBackColor = True
        '
        'LayoutOption7
        '
        resources.ApplyResources(Me.LayoutOption7, StringTable.GetString(212327))
        Me.LayoutOption7.Name = StringTable.GetString(212327)
        Me.FormHelpProvider.SetShowHelp(Me.LayoutOption7, CType(resources.GetObject(StringTable.GetString(212378)), Boolean))
        Me.LayoutOption7.TabStop = True
        Me.LayoutOption7.Tag = StringTable.GetString(212447)
        Me.LayoutOption7.UseVisualStyleBackColor = True
        '
        'LayoutOption8
        '
        resources.ApplyResources(Me.LayoutOption8, StringTable.GetString(212464))
        Me.LayoutOption8.Name = StringTable.GetString(212464)
        Me.FormHelpProvider.SetShowHelp(Me.LayoutOption8, CType(resources.GetObject(StringTable.GetString(212513)), Boolean))
        Me.LayoutOption8.TabStop = True
        Me.LayoutOption8.Tag = StringTable.GetString(212580)
        Me.LayoutOption8.UseVisualStyleBackColor = True
        '
        'LayoutOption9
        '
        resources.ApplyResources(Me.LayoutOption9, StringTable.GetString(212605))
        Me.LayoutOption9.Name = StringTable.GetString(212605)
        Me.FormHelpProvider.SetShowHelp(Me.LayoutOption9, CType(resources.GetObject(StringTable.GetString(212658)), Boolean))
        Me.LayoutOption9.TabStop = True
        Me.LayoutOption9.Tag = StringTable.GetString(212296)
        Me.LayoutOption9.UseVisualStyleBackColor = True
        '
        'LayoutGroup4
        '
        Me.LayoutGroup4.BackColor = System.Drawing.SystemColors.Control
        Me.LayoutGroup4.Controls.Add(Me.LayoutOption10)
        resources.ApplyResources(Me.LayoutGroup4, StringTable.GetString(212729))
        Me.LayoutGroup4.Name = StringTable.GetString(212729)
        Me.FormHelpProvider.SetShowHelp(Me.LayoutGroup4, CType(resources.GetObject(StringTable.GetString(212790)), Boolean))
        Me.LayoutGroup4.TabStop = False
        '
        'LayoutOption10
        '
        resources.ApplyResources(Me.LayoutOption10, StringTable.GetString(212869))
        Me.LayoutOption10.Name = StringTable.GetString(212869)
        Me.FormHelpProvider.SetShowHelp(Me.LayoutOption10, CType(resources.GetObject(StringTable.GetString(212908)), Boolean))
        Me.LayoutOption10.TabStop = True
        Me.LayoutOption10.Tag = StringTable.GetString(212965)
        Me.LayoutOption10.UseVisualStyleBackColor = True
        '
        'LayoutPage2
        '
        Me.LayoutPage2.Controls.Add(Me.OptionsGroupBox)
        Me.LayoutPage2.Controls.Add(Me.LayoutGroup5)
        Me.LayoutPage2.Controls.Add(Me.LayoutGroup6)
        resources.ApplyResources(Me.LayoutPage2, StringTable.GetString(212994))
        Me.LayoutPage2.Name = StringTable.GetString(212994)
        Me.FormHelpProvider.SetShowHelp(Me.LayoutPage2, CType(resources.GetObject(StringTable.GetString(213037)), Boolean))
        Me.LayoutPage2.UseVisualStyleBackColor = True
        '
        'OptionsGroupBox
        '
        Me.OptionsGroupBox.BackColor = System.Drawing.SystemColors.Control
        Me.OptionsGroupBox.Controls.Add(Me.LargeRadioButton)
        Me.OptionsGroupBox.Controls.Add(Me.MediumRadioButton)
        resources.ApplyResources(Me.OptionsGroupBox, StringTable.GetString(5785))
        Me.OptionsGroupBox.Name = StringTable.GetString(5785)
        Me.FormHelpProvider.SetShowHelp(Me.OptionsGroupBox, CType(resources.GetObject(StringTable.GetString(56561)), Boolean))
        Me.OptionsGroupBox.TabStop = False
        '
        'LargeRadioButton
        '
        resources.ApplyResources(Me.LargeRadioButton, StringTable.GetString(213098))
        Me.LargeRadioButton.Name = StringTable.GetString(213098)
        Me.FormHelpProvider.SetShowHelp(Me.LargeRadioButton, CType(resources.GetObject(StringTable.GetString(213179)), Boolean))
        Me.LargeRadioButton.TabStop = True
        Me.LargeRadioButton.Tag = StringTable.GetString(213278)
        Me.LargeRadioButton.UseVisualStyleBackColor = True
        '
        'MediumRadioButton
        '
        resources.ApplyResources(Me.MediumRadioButton, StringTable.GetString(155391))
        Me.MediumRadioButton.Name = StringTable.GetString(155391)
        Me.FormHelpProvider.SetShowHelp(Me.MediumRadioButton, CType(resources.GetObject(StringTable.GetString(155416)), Boolean))
        Me.MediumRadioButton.TabStop = True
        Me.MediumRadioButton.Tag = StringTable.GetString(213331)
        Me.MediumRadioButton.UseVisualStyleBackColor = True
        '
        'LayoutGroup5
        '
        Me.LayoutGroup5.BackColor = System.Drawing.SystemColors.Control
        Me.LayoutGroup5.Controls.Add(Me.TextRadioButton)
        Me.LayoutGroup5.Controls.Add(Me.LayoutOption11)
        Me.LayoutGroup5.Controls.Add(Me.LayoutOption12)
        resources.ApplyResources(Me.LayoutGroup5, StringTable.GetString(164818))
        Me.LayoutGroup5.Name = StringTable.GetString(164818)
        Me.FormHelpProvider.SetShowHelp(Me.LayoutGroup5, CType(resources.GetObject(StringTable.GetString(213382)), Boolean))
        Me.LayoutGroup5.TabStop = False
        '
        'TextRadioButton
        '
        resources.ApplyResources(Me.TextRadioButton, StringTable.GetString(55602))
        Me.TextRadioButton.Name = StringTable.GetString(55602)
        Me.FormHelpProvider.SetShowHelp(Me.TextRadioButton, CType(resources.GetObject(StringTable.GetString(213419)), Boolean))
        Me.TextRadioButton.TabStop = True
        Me.TextRadioButton.Tag = StringTable.GetString(213462)
        Me.TextRadioButton.UseVisualStyleBackColor = True
        '
        'LayoutOption11
        '
        resources.ApplyResources(Me.LayoutOption11, StringTable.GetString(213505))
        Me.LayoutOption11.Name = StringTable.GetString(213505)
        Me.FormHelpProvider.SetShowHelp(Me.LayoutOption11, CType(resources.GetObject(StringTable.GetString(213532)), Boolean))
        Me.LayoutOption11.TabStop = True
        Me.LayoutOption11.Tag = StringTable.GetString(213577)
        Me.LayoutOption11.UseVisualStyleBackColor = True
        '
        'LayoutOption12
        '
        resources.ApplyResources(Me.LayoutOption12, StringTable.GetString(213638))
        Me.LayoutOption12.Name = StringTable.GetString(213638)
        Me.FormHelpProvider.SetShowHelp(Me.LayoutOption12, CType(resources.GetObject(StringTable.GetString(213687)), Boolean))
        Me.LayoutOption12.TabStop = True
        Me.LayoutOption12.Tag = StringTable.GetString(213754)
        Me.LayoutOption12.UseVisualStyleBackColor = True
        '
        'LayoutGroup6
        '
        Me.LayoutGroup6.BackColor = System.Drawing.SystemColors.Control
        Me.LayoutGroup6.Controls.Add(Me.LayoutOption13)
        Me.LayoutGroup6.Controls.Add(Me.LayoutOption14)
        Me.LayoutGroup6.Controls.Add(Me.LayoutOption15)
        resources.ApplyResources(Me.LayoutGroup6, StringTable.GetString(164852))
        Me.LayoutGroup6.Name = StringTable.GetString(164852)
        Me.FormHelpProvider.SetShowHelp(Me.LayoutGroup6, CType(resources.GetObject(StringTable.GetString(213803)), Boolean))
        Me.LayoutGroup6.TabStop = False
        '
        'LayoutOption13
        '
        resources.ApplyResources(Me.LayoutOption13, StringTable.GetString(213840))
        Me.LayoutOption13.Name = StringTable.GetString(213840)
        Me.FormHelpProvider.SetShowHelp(Me.LayoutOption13, CType(resources.GetObject(StringTable.GetString(213867)), Boolean))
        Me.LayoutOption13.TabStop = True
        Me.LayoutOption13.Tag = StringTable.GetString(213278)
        Me.LayoutOption13.UseVisualStyleBackColor = True
        '
        'LayoutOption14
        '
        resources.ApplyResources(Me.LayoutOption14, StringTable.GetString(213912))
        Me.LayoutOption14.Name = StringTable.GetString(213912)
        Me.FormHelpProvider.SetShowHelp(Me.LayoutOption14, CType(resources.GetObject(StringTable.GetString(213971)), Boolean))
        Me.LayoutOption14.TabStop = True
        Me.LayoutOption14.Tag = StringTable.GetString(214048)
        Me.LayoutOption14.UseVisualStyleBackColor = True
        '
        'LayoutOption15
        '
        resources.ApplyResources(Me.LayoutOption15, StringTable.GetString(214093))
        Me.LayoutOption15.Name = StringTable.GetString(214093)
        Me.FormHelpProvider.SetShowHelp(Me.LayoutOption15, CType(resources.GetObject(StringTable.GetString(214158)), Boolean))
        Me.LayoutOption15.TabStop = True
        Me.LayoutOption15.Tag = StringTable.GetString(213331)
        Me.LayoutOption15.UseVisualStyleBackColor = True
        '
        'LayoutPage3
        '
        Me.LayoutPage3.Controls.Add(Me.LayoutGroup7)
        Me.LayoutPage3.Controls.Add(Me.LayoutGroup8)
        resources.ApplyResources(Me.LayoutPage3, StringTable.GetString(214241))
        Me.LayoutPage3.Name = StringTable.GetString(214241)
        Me.FormHelpProvider.SetShowHelp(Me.LayoutPage3, CType(resources.GetObject(StringTable.GetString(214282)), Boolean))
        Me.LayoutPage3.UseVisualStyleBackColor = True
        '
        'LayoutGroup7
        '
        Me.LayoutGroup7.BackColor = System.Drawing.SystemColors.Control
        Me.LayoutGroup7.Controls.Add(Me.LayoutOption16)
        Me.LayoutGroup7.Controls.Add(Me.LayoutOption17)
        resources.ApplyResources(Me.LayoutGroup7, StringTable.GetString(164901))
        Me.LayoutGroup7.Name = StringTable.GetString(164901)
        Me.FormHelpProvider.SetShowHelp(Me.LayoutGroup7, CType(resources.GetObject(StringTable.GetString(214341)), Boolean))
        Me.LayoutGroup7.TabStop = False
        '
        'LayoutOption16
        '
        resources.ApplyResources(Me.LayoutOption16, StringTable.GetString(214380))
        Me.LayoutOption16.Name = StringTable.GetString(214380)
        Me.FormHelpProvider.SetShowHelp(Me.LayoutOption16, CType(resources.GetObject(StringTable.GetString(214407)), Boolean))
        Me.LayoutOption16.TabStop = True
        Me.LayoutOption16.Tag = StringTable.GetString(214452)
        Me.LayoutOption16.UseVisualStyleBackColor = True
        '
        'LayoutOption17
        '
        resources.ApplyResources(Me.LayoutOption17, StringTable.GetString(214483))
        Me.LayoutOption17.Name = StringTable.GetString(214483)
        Me.FormHelpProvider.SetShowHelp(Me.LayoutOption17, CType(resources.GetObject(StringTable.GetString(214510)), Boolean))
        Me.LayoutOption17.TabStop = True
        Me.LayoutOption17.Tag = StringTable.GetString(214555)
        Me.LayoutOption17.UseVisualStyleBackColor = True
        '
        'LayoutGroup8
        '
        Me.LayoutGroup8.BackColor = System.Drawing.SystemColors.Control
        Me.LayoutGroup8.Controls.Add(Me.LayoutOption18)
        Me.LayoutGroup8.Controls.Add(Me.LayoutOption19)
        Me.LayoutGroup8.Controls.Add(Me.LayoutOption20)
        resources.ApplyResources(Me.LayoutGroup8, StringTable.GetString(164982))
        Me.LayoutGroup8.Name = StringTable.GetString(164982)
        Me.FormHelpProvider.SetShowHelp(Me.LayoutGroup8, CType(resources.GetObject(StringTable.GetString(214592)), Boolean))
        Me.LayoutGroup8.TabStop = False
        '
        'LayoutOption18
        '
        resources.ApplyResources(Me.LayoutOption18, StringTable.GetString(214631))
        Me.LayoutOption18.Name = StringTable.GetString(214631)
        Me.FormHelpProvider.SetShowHelp(Me.LayoutOption18, CType(resources.GetObject(StringTable.GetString(214658)), Boolean))
        Me.LayoutOption18.TabStop = True
        Me.LayoutOption18.Tag = StringTable.GetString(214703)
        Me.LayoutOption18.UseVisualStyleBackColor = True
        '
        'LayoutOption19
        '
        resources.ApplyResources(Me.LayoutOption19, StringTable.GetString(214728))
        Me.LayoutOption19.Name = StringTable.GetString(214728)
        Me.FormHelpProvider.SetShowHelp(Me.LayoutOption19, CType(resources.GetObject(StringTable.GetString(214755)), Boolean))
        Me.LayoutOption19.TabStop = True
        Me.LayoutOption19.Tag = StringTable.GetString(214800)
        Me.LayoutOption19.UseVisualStyleBackColor = True
        '
        'LayoutOption20
        '
        resources.ApplyResources(Me.LayoutOption20, StringTable.GetString(214835))
        Me.LayoutOption20.Name = StringTable.GetString(214835)
        Me.FormHelpProvider.SetShowHelp(Me.LayoutOption20, CType(resources.GetObject(StringTable.GetString(214862)), Boolean))
        Me.LayoutOption20.TabStop = True
        Me.LayoutOption20.Tag = StringTable.GetString(214907)
        Me.LayoutOption20.UseVisualStyleBackColor = True
        '
        'LayoutPage4
        '
        resources.ApplyResources(Me.LayoutPage4, StringTable.GetString(214940))
        Me.LayoutPage4.Name = StringTable.GetString(214940)
        Me.FormHelpProvider.SetShowHelp(Me.LayoutPage4, CType(resources.GetObject(StringTable.GetString(214989)), Boolean))
        Me.LayoutPage4.UseVisualStyleBackColor = True
        '
        'SettingsTab
        '
        Me.SettingsTab.Controls.Add(Me.StatusGroupBox)
        resources.ApplyResources(Me.SettingsTab, StringTable.GetString(215056))
        Me.SettingsTab.Name = StringTable.GetString(215056)
        Me.FormHelpProvider.SetShowHelp(Me.SettingsTab, CType(resources.GetObject(StringTable.GetString(215105)), Boolean))
        Me.SettingsTab.UseVisualStyleBackColor = True
        '
        'StatusGroupBox
        '
        Me.StatusGroupBox.BackColor = System.Drawing.SystemColors.Control
        Me.StatusGroupBox.Controls.Add(Me.GeneralRadioButton)
        Me.StatusGroupBox.Controls.Add(Me.OtherRadioButton)
        resources.ApplyResources(Me.StatusGroupBox, StringTable.GetString(13009))
        Me.StatusGroupBox.Name = StringTable.GetString(13009)
        Me.FormHelpProvider.SetShowHelp(Me.StatusGroupBox, CType(resources.GetObject(StringTable.GetString(215172)), Boolean))
        Me.StatusGroupBox.TabStop = False
        '
        'GeneralRadioButton
        '
        resources.ApplyResources(Me.GeneralRadioButton, StringTable.GetString(215209))
        Me.GeneralRadioButton.Name = StringTable.GetString(215209)
        Me.FormHelpProvider.SetShowHelp(Me.GeneralRadioButton, CType(resources.GetObject(StringTable.GetString(215256)), Boolean))
        Me.GeneralRadioButton.TabStop = True
        Me.GeneralRadioButton.Tag = ""
        Me.GeneralRadioButton.UseVisualStyleBackColor = True
        '
        'OtherRadioButton
        '
        resources.ApplyResources(Me.OtherRadioButton, StringTable.GetString(215321))
        Me.OtherRadioButton.Name = StringTable.GetString(215321)
        Me.FormHelpProvider.SetShowHelp(Me.OtherRadioButton, CType(resources.GetObject(StringTable.GetString(215370)), Boolean))
        Me.OtherRadioButton.TabStop = True
        Me.OtherRadioButton.Tag = ""
        Me.OtherRadioButton.UseVisualStyleBackColor = True
        '
        'BuildButton
        '
        resources.ApplyResources(Me.BuildButton, StringTable.GetString(215437))
        Me.BuildButton.Name = StringTable.GetString(215437)
        Me.FormHelpProvider.SetShowHelp(Me.BuildButton, CType(resources.GetObject(StringTable.GetString(215474)), Boolean))
        Me.BuildButton.UseVisualStyleBackColor = True
        '
        'SectionTabs
        '
        resources.ApplyResources(Me.SectionTabs, StringTable.GetString(215529))
        Me.SectionTabs.Controls.Add(Me.LayoutTab)
        Me.SectionTabs.Controls.Add(Me.CriteriaTab)
        Me.SectionTabs.Controls.Add(Me.FilterTab)
        Me.SectionTabs.Name = StringTable.GetString(215529)
        Me.SectionTabs.SelectedIndex = 0
        Me.FormHelpProvider.SetShowHelp(Me.SectionTabs, CType(resources.GetObject(StringTable.GetString(215580)), Boolean))
        '
        'LayoutTab
        '
        Me.LayoutTab.BackColor = System.Drawing.Color.Cornsilk
        Me.LayoutTab.Controls.Add(Me.BuildButton)
        Me.LayoutTab.Controls.Add(Me.LayoutTabs)
        resources.ApplyResources(Me.LayoutTab, StringTable.GetString(215649))
        Me.LayoutTab.Name = StringTable.GetString(215649)
        Me.FormHelpProvider.SetShowHelp(Me.LayoutTab, CType(resources.GetObject(StringTable.GetString(215684)), Boolean))
        '
        'CriteriaTab
        '
        Me.CriteriaTab.Controls.Add(Me.ButtonFlowPanel)
        Me.CriteriaTab.Controls.Add(Me.NoteLabel)
        resources.ApplyResources(Me.CriteriaTab, StringTable.GetString(215737))
        Me.CriteriaTab.Name = StringTable.GetString(215737)
        Me.FormHelpProvider.SetShowHelp(Me.CriteriaTab, CType(resources.GetObject(StringTable.GetString(215780)), Boolean))
        Me.CriteriaTab.UseVisualStyleBackColor = True
        '
        'NoteLabel
        '
        Me.NoteLabel.BackColor = System.Drawing.Color.Gold
        Me.NoteLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.NoteLabel, StringTable.GetString(215841))
        Me.NoteLabel.Name = StringTable.GetString(215841)
        Me.FormHelpProvider.SetShowHelp(Me.NoteLabel, CType(resources.GetObject(StringTable.GetString(215880)), Boolean))
        '
        'FilterTab
        '
        Me.FilterTab.Controls.Add(Me.ContentPanel)
        Me.FilterTab.Controls.Add(Me.StatusLabel)
        resources.ApplyResources(Me.FilterTab, StringTable.GetString(215937))
        Me.FilterTab.Name = StringTable.GetString(215937)
        Me.FormHelpProvider.SetShowHelp(Me.FilterTab, CType(resources.GetObject(StringTable.GetString(215976)), Boolean))
        Me.FilterTab.UseVisualStyleBackColor = True
        '
        'ContentPanel
        '
        Me.ContentPanel.Controls.Add(Me.OptionsPanel)
        Me.ContentPanel.Controls.Add(Me.DataGrid)
        Me.ContentPanel.Controls.Add(Me.DetailGrid)
        Me.ContentPanel.Controls.Add(Me.FooterPanel)
        resources.ApplyResources(Me.ContentPanel, StringTable.GetString(216033))
        Me.ContentPanel.Name = StringTable.GetString(216033)
        Me.FormHelpProvider.SetShowHelp(Me.ContentPanel, CType(resources.GetObject(StringTable.GetString(216068)), Boolean))
        '
        'OptionsPanel
        '
        Me.OptionsPanel.BackColor = System.Drawing.Color.LightBlue
        Me.OptionsPanel.Controls.Add(Me.ApplyButton)
        Me.OptionsPanel.Controls.Add(Me.CancelButton)
        resources.ApplyResources(Me.OptionsPanel, StringTable.GetString(5315))
        Me.OptionsPanel.Name = StringTable.GetString(5315)
        Me.FormHelpProvider.SetShowHelp(Me.OptionsPanel, CType(resources.GetObject(StringTable.GetString(38276)), Boolean))
        '
        'ApplyButton
        '
        resources.ApplyResources(Me.ApplyButton, StringTable.GetString(98954))
        Me.ApplyButton.Name = StringTable.GetString(98954)
        Me.FormHelpProvider.SetShowHelp(Me.ApplyButton, CType(resources.GetObject(StringTable.GetString(216121)), Boolean))
        Me.ApplyButton.UseVisualStyleBackColor = True
        '
        'CancelButton
        '
        resources.ApplyResources(Me.CancelButton, StringTable.GetString(50709))
        Me.CancelButton.Name = StringTable.GetString(50709)
        Me.FormHelpProvider.SetShowHelp(Me.CancelButton, CType(resources.GetObject(StringTable.GetString(216174)), Boolean))
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'DataGrid
        '
        Me.DataGrid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Free
        resources.ApplyResources(Me.DataGrid, StringTable.GetString(5328))
        Me.DataGrid.Name = StringTable.GetString(5328)
        Me.DataGrid.Rows.Count = 5
        Me.DataGrid.Rows.DefaultSize = 18
        Me.FormHelpProvider.SetShowHelp(Me.DataGrid, CType(resources.GetObject(StringTable.GetString(216223)), Boolean))
        Me.DataGrid.StyleInfo = resources.GetString(StringTable.GetString(216284))
        '
        'FooterPanel
        '
        Me.FooterPanel.BackColor = System.Drawing.Color.LightBlue
        Me.FooterPanel.Controls.Add(Me.ReadOnlyCheckBox)
        Me.FooterPanel.Controls.Add(Me.LoggingCheckBox)
        Me.FooterPanel.Controls.Add(Me.CompressCheckBox)
        Me.FooterPanel.Controls.Add(Me.ShowHiddenCheckBox)
        resources.ApplyResources(Me.FooterPanel, StringTable.GetString(216347))
        Me.FooterPanel.Name = StringTable.GetString(216347)
        Me.FormHelpProvider.SetShowHelp(Me.FooterPanel, CType(resources.GetObject(StringTable.GetString(216392)), Boolean))
        '
        'ReadOnlyCheckBox
        '
        resources.ApplyResources(Me.ReadOnlyCheckBox, StringTable.GetString(216455))
        Me.ReadOnlyCheckBox.Checked = True
        Me.ReadOnlyCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ReadOnlyCheckBox.Name = StringTable.GetString(216455)
        Me.FormHelpProvider.SetShowHelp(Me.ReadOnlyCheckBox, CType(resources.GetObject(StringTable.GetString(216496)), Boolean))
        Me.ReadOnlyCheckBox.UseVisualStyleBackColor = True
        '
        'LoggingCheckBox
        '
        resources.ApplyResources(Me.LoggingCheckBox, StringTable.GetString(216555))
        Me.LoggingCheckBox.Name = StringTable.GetString(216555)
        Me.FormHelpProvider.SetShowHelp(Me.LoggingCheckBox, CType(resources.GetObject(StringTable.GetString(216602)), Boolean))
        Me.LoggingCheckBox.UseVisualStyleBackColor = True
        '
        'CompressCheckBox
        '
        resources.ApplyResources(Me.CompressCheckBox, StringTable.GetString(216667))
        Me.CompressCheckBox.Checked = True
        Me.CompressCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CompressCheckBox.Name = StringTable.GetString(216667)
        Me.FormHelpProvider.SetShowHelp(Me.CompressCheckBox, CType(resources.GetObject(StringTable.GetString(216708)), Boolean))
        Me.CompressCheckBox.UseVisualStyleBackColor = True
        '
        'ShowHiddenCheckBox
        '
        resources.ApplyResources(Me.ShowHiddenCheckBox, StringTable.GetString(216767))
        Me.ShowHiddenCheckBox.Checked = True
        Me.ShowHiddenCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ShowHiddenCheckBox.Name = StringTable.GetString(216767)
        Me.FormHelpProvider.SetShowHelp(Me.ShowHiddenCheckBox, CType(resources.GetObject(StringTable.GetString(216806)), Boolean))
        Me.ShowHiddenCheckBox.UseVisualStyleBackColor = True
        '
        'StatusLabel
        '
        Me.StatusLabel.BackColor = System.Drawing.Color.Gold
        Me.StatusLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.StatusLabel, StringTable.GetString(216863))
        Me.StatusLabel.Name = StringTable.GetString(216863)
        Me.FormHelpProvider.SetShowHelp(Me.StatusLabel, CType(resources.GetObject(StringTable.GetString(216896)), Boolean))
        '
        'ToolBar
        '
        Me.ToolBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarLabel, Me.SearchTextBox, Me.ToolBarSeparator, Me.NewToolButton, Me.DeleteToolButton, Me.ExportDropDownButton, Me.MenuSeparator, Me.AddContactButton, Me.FileSeparator, Me.PrintButton, Me.PrintToolButton})
        resources.ApplyResources(Me.ToolBar, StringTable.GetString(216947))
        Me.ToolBar.Name = StringTable.GetString(216947)
        Me.FormHelpProvider.SetShowHelp(Me.ToolBar, CType(resources.GetObject(StringTable.GetString(216992)), Boolean))
        '
        'ToolBarLabel
        '
        Me.ToolBarLabel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.ToolBarLabel, StringTable.GetString(217055))
        Me.ToolBarLabel.Name = StringTable.GetString(217055)
        Me.ToolBarLabel.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        '
        'SearchTextBox
        '
        Me.SearchTextBox.Name = StringTable.GetString(217088)
        resources.ApplyResources(Me.SearchTextBox, StringTable.GetString(217088))
        '
        'ToolBarSeparator
        '
        Me.ToolBarSeparator.Name = StringTable.GetString(5471)
        resources.ApplyResources(Me.ToolBarSeparator, StringTable.GetString(5471))
        '
        'NewToolButton
        '
        resources.ApplyResources(Me.NewToolButton, StringTable.GetString(217123))
        Me.NewToolButton.Name = StringTable.GetString(217123)
        '
        'DeleteToolButton
        '
        resources.ApplyResources(Me.DeleteToolButton, StringTable.GetString(217174))
        Me.DeleteToolButton.Name = StringTable.GetString(217174)
        '
        'ExportDropDownButton
        '
        Me.ExportDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ExportDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportMenuItem})
        resources.ApplyResources(Me.ExportDropDownButton, StringTable.GetString(217207))
        Me.ExportDropDownButton.Name = StringTable.GetString(217207)
        '
        'ExportMenuItem
        '
        Me.ExportMenuItem.Name = StringTable.GetString(217274)
        resources.ApplyResources(Me.ExportMenuItem, StringTable.GetString(217274))
        '
        'MenuSeparator
        '
        Me.MenuSeparator.Name = StringTable.GetString(9310)
        resources.ApplyResources(Me.MenuSeparator, StringTable.GetString(9310))
        '
        'AddContactButton
        '
        resources.ApplyResources(Me.AddContactButton, StringTable.GetString(217317))
        Me.AddContactButton.Name = StringTable.GetString(217317)
        '
        'FileSeparator
        '
        Me.FileSeparator.Name = StringTable.GetString(5565)
        resources.ApplyResources(Me.FileSeparator, StringTable.GetString(5565))
        '
        'PrintButton
        '
        resources.ApplyResources(Me.PrintButton, StringTable.GetString(134725))
        Me.PrintButton.Name = StringTable.GetString(134725)
        '
        'PrintToolButton
        '
        resources.ApplyResources(Me.PrintToolButton, StringTable.GetString(217358))
        Me.PrintToolButton.Name = StringTable.GetString(217358)
        '
        'FilterComboBox
        '
        Me.FilterComboBox.FormattingEnabled = True
        resources.ApplyResources(Me.FilterComboBox, StringTable.GetString(40469))
        Me.FilterComboBox.Name = StringTable.GetString(40469)
        Me.FormHelpProvider.SetShowHelp(Me.FilterComboBox, CType(resources.GetObject(StringTable.GetString(40488)), Boolean))
        '
        'AutoSizeCheckBox
        '
        resources.ApplyResources(Me.AutoSizeCheckBox, StringTable.GetString(217399))
        Me.AutoSizeCheckBox.Name = StringTable.GetString(217399)
        Me.FormHelpProvider.SetShowHelp(Me.AutoSizeCheckBox, CType(resources.GetObject(StringTable.GetString(217462)), Boolean))
        Me.AutoSizeCheckBox.UseVisualStyleBackColor = True
        '
        'MainMenu
        '
        Me.MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuItem})
        resources.ApplyResources(Me.MainMenu, StringTable.GetString(9092))
        Me.MainMenu.Name = StringTable.GetString(9092)
        Me.FormHelpProvider.SetShowHelp(Me.MainMenu, CType(resources.GetObject(StringTable.GetString(39340)), Boolean))
        '
        'FileMenuItem
        '
        Me.FileMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitMenuItem, Me.AddContactMenuItem, Me.PrintMenuItem, Me.MenuSeparator2, Me.AboutMenuItem, Me.RefreshMenuItem})
        Me.FileMenuItem.Name = StringTable.GetString(46404)
        resources.ApplyResources(Me.FileMenuItem, StringTable.GetString(46404))
        '
        'ExitMenuItem
        '
        resources.ApplyResources(Me.ExitMenuItem, StringTable.GetString(217543))
        Me.ExitMenuItem.Name = StringTable.GetString(217543)
        '
        'AddContactMenuItem
        '
        resources.ApplyResources(Me.AddContactMenuItem, StringTable.GetString(217600))
        Me.AddContactMenuItem.Name = StringTable.GetString(217600)
        '
        'PrintMenuItem
        '
        resources.ApplyResources(Me.PrintMenuItem, StringTable.GetString(217661))
        Me.PrintMenuItem.Name = StringTable.GetString(217661)
        '
        'MenuSeparator2
        '
        Me.MenuSeparator2.Name = StringTable.GetString(9560)
        resources.ApplyResources(Me.MenuSeparator2, StringTable.GetString(9560))
        '
        'AboutMenuItem
        '
        Me.AboutMenuItem.Name = StringTable.GetString(217706)
        resources.ApplyResources(Me.AboutMenuItem, StringTable.GetString(217706))
        '
        'RefreshMenuItem
        '
        Me.RefreshMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyMenuItem, Me.PasteMenuItem})
        Me.RefreshMenuItem.Name = StringTable.GetString(217783)
        resources.ApplyResources(Me.RefreshMenuItem, StringTable.GetString(217783))
        '
        'CopyMenuItem
        '
        Me.CopyMenuItem.Name = StringTable.GetString(217858)
        resources.ApplyResources(Me.CopyMenuItem, StringTable.GetString(217858))
        '
        'PasteMenuItem
        '
        Me.PasteMenuItem.Name = StringTable.GetString(217907)
        resources.ApplyResources(Me.PasteMenuItem, StringTable.GetString(217907))
        '
        'MainToolStrip
        '
        resources.ApplyResources(Me.MainToolStrip, StringTable.GetString(488))
        Me.MainToolStrip.BackColor = System.Drawing.SystemColors.Control
        Me.MainToolStrip.Name = StringTable.GetString(488)
        Me.FormHelpProvider.SetShowHelp(Me.MainToolStrip, CType(resources.GetObject(StringTable.GetString(40525)), Boolean))
        '
        'AttendanceReportForm2
        '
        resources.ApplyResources(Me, StringTable.GetString(509))
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.Controls.Add(Me.FilterComboBox)
        Me.Controls.Add(Me.AutoSizeCheckBox)
        Me.Controls.Add(Me.MainToolStrip)
        Me.Controls.Add(Me.ProgressPanel)
        Me.Controls.Add(Me.SectionTabs)
        Me.Controls.Add(Me.GenerateButton)
        Me.Controls.Add(Me.ToolBar)
        Me.Controls.Add(Me.SecondaryButton)
        Me.Controls.Add(Me.MainMenu)
        Me.MainMenuStrip = Me.MainMenu
        Me.Name = StringTable.GetString(217956)
        Me.FormHelpProvider.SetShowHelp(Me, CType(resources.GetObject(StringTable.GetString(40613)), Boolean))
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GridContextMenu.ResumeLayout(False)
        CType(Me.AttendanceReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonFlowPanel.ResumeLayout(False)
        Me.HeaderPanel.ResumeLayout(False)
        Me.HeaderPanel.PerformLayout()
        Me.ListPanel.ResumeLayout(False)
        Me.ListPanel.PerformLayout()
        Me.DetailPanel.ResumeLayout(False)
        Me.DetailPanel.PerformLayout()
        Me.PreviewPanel.ResumeLayout(False)
        Me.PreviewPanel.PerformLayout()
        Me.ProgressPanel.ResumeLayout(False)
        Me.ProgressPanel.PerformLayout()
        Me.LayoutTabs.ResumeLayout(False)
        Me.LayoutPage1.ResumeLayout(False)
        Me.LayoutGroup1.ResumeLayout(False)
        Me.LayoutGroup1.PerformLayout()
        Me.LayoutGroup2.ResumeLayout(False)
        Me.LayoutGroup2.PerformLayout()
        Me.LayoutGroup3.ResumeLayout(False)
        Me.LayoutGroup3.PerformLayout()
        Me.LayoutGroup4.ResumeLayout(False)
        Me.LayoutGroup4.PerformLayout()
        Me.LayoutPage2.ResumeLayout(False)
        Me.OptionsGroupBox.ResumeLayout(False)
        Me.OptionsGroupBox.PerformLayout()
        Me.LayoutGroup5.ResumeLayout(False)
        Me.LayoutGroup5.PerformLayout()
        Me.LayoutGroup6.ResumeLayout(False)
        Me.LayoutGroup6.PerformLayout()
        Me.LayoutPage3.ResumeLayout(False)
        Me.LayoutGroup7.ResumeLayout(False)
        Me.LayoutGroup7.PerformLayout()
        Me.LayoutGroup8.ResumeLayout(False)
        Me.LayoutGroup8.PerformLayout()
        Me.SettingsTab.ResumeLayout(False)
        Me.StatusGroupBox.ResumeLayout(False)
        Me.StatusGroupBox.PerformLayout()
        Me.SectionTabs.ResumeLayout(False)
        Me.LayoutTab.ResumeLayout(False)
        Me.CriteriaTab.ResumeLayout(False)
        Me.FilterTab.ResumeLayout(False)
        Me.ContentPanel.ResumeLayout(False)
        Me.OptionsPanel.ResumeLayout(False)
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FooterPanel.ResumeLayout(False)
        Me.FooterPanel.PerformLayout()
        Me.ToolBar.ResumeLayout(False)
        Me.ToolBar.PerformLayout()
        Me.MainMenu.ResumeLayout(False)
        Me.MainMenu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
