Partial Class BillingForm
    Inherits System.Windows.Forms.Form

    Private _components As System.ComponentModel.IContainer

    Friend WithEvents MainSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents DetailsGroup2 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents DockingTabs As C1.Win.C1Command.C1DockingTab
    Friend WithEvents DetailsTabPage2 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents InnerSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents EntryGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TopPanel As System.Windows.Forms.Panel
    Friend WithEvents KindZeroRadio As System.Windows.Forms.RadioButton
    Friend WithEvents KindThreeRadio As System.Windows.Forms.RadioButton
    Friend WithEvents TitleLabel2 As System.Windows.Forms.Label
    Friend WithEvents KindTwoRadio As System.Windows.Forms.RadioButton
    Friend WithEvents HintLabel2 As System.Windows.Forms.Label
    Friend WithEvents ErrorLabel As System.Windows.Forms.Label
    Friend WithEvents DetailsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ContentPanel As System.Windows.Forms.Panel
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend Shadows WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents DifferenceLabel As System.Windows.Forms.Label
    Friend WithEvents ColumnCountLabel As System.Windows.Forms.Label
    Friend WithEvents BalanceLabel As System.Windows.Forms.Label
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Friend WithEvents FooterLabel As System.Windows.Forms.Label
    Friend WithEvents OptionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents NameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents AdvancedTabPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents MainSplitter2 As System.Windows.Forms.SplitContainer
    Friend WithEvents DetailGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents GrandTotalLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionLabel2 As System.Windows.Forms.Label
    Friend WithEvents HistoryTabPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents OptionCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents AddButton2 As System.Windows.Forms.Button
    Friend WithEvents CategoryComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents CategoryLabel As System.Windows.Forms.Label
    Friend WithEvents EditButton As System.Windows.Forms.Button
    Friend WithEvents HintLabel As System.Windows.Forms.Label
    Friend WithEvents AmountBox As C1.Win.C1Input.C1TextBox
    Friend WithEvents NameBox As System.Windows.Forms.TextBox
    Friend WithEvents CodeTextBox As C1.Win.C1Input.C1TextBox
    Friend WithEvents ErrorLabel2 As System.Windows.Forms.Label
    Friend WithEvents SummaryTabPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents SearchButton As System.Windows.Forms.Button
    Friend WithEvents ClearButton As System.Windows.Forms.Button
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents RefreshButton As System.Windows.Forms.Button
    Friend WithEvents AmountLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents StatusLabel2 As System.Windows.Forms.Label
    Friend WithEvents NameTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents AddButton As System.Windows.Forms.Button
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents DetailsTabPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents ButtonPanel As System.Windows.Forms.Panel
    Friend WithEvents BrowseButton2 As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents BrowseButton As System.Windows.Forms.Button
    Friend WithEvents CommandHolder As C1.Win.C1Command.C1CommandHolder
    Friend WithEvents GridContextMenu As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents SortLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents FilterLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents OpenLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents ExportCommand As C1.Win.C1Command.C1Command
    Friend WithEvents ResetLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents RowContextMenu As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents PrintLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents SaveCommand2 As C1.Win.C1Command.C1Command
    Friend WithEvents HelpLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents SettingsCommand As C1.Win.C1Command.C1Command
    Friend WithEvents ExportLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents CloseLink2 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents RefreshCommand As C1.Win.C1Command.C1Command
    Friend WithEvents ToolMenu As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents PrintLink2 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents ExportLink2 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents RefreshLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents CloseLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents DeleteButton2 As System.Windows.Forms.Button
    Friend WithEvents EnableCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents MainMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents FileMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileOpenMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileSaveMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReloadMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewZoomMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewResetMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewRefreshMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SortComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents FilterComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ExportFormatControl As HelpMessagePanel
    Friend WithEvents ValidationProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents AboutLink As C1.Win.C1Command.C1CommandLink

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BillingForm))
        Me.MainSplitter = New System.Windows.Forms.SplitContainer()
        Me.DetailsGroup2 = New System.Windows.Forms.GroupBox()
        Me.DataGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.DockingTabs = New C1.Win.C1Command.C1DockingTab()
        Me.DetailsTabPage2 = New C1.Win.C1Command.C1DockingTabPage()
        Me.InnerSplitter = New System.Windows.Forms.SplitContainer()
        Me.EntryGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TopPanel = New System.Windows.Forms.Panel()
        Me.KindZeroRadio = New System.Windows.Forms.RadioButton()
        Me.KindThreeRadio = New System.Windows.Forms.RadioButton()
        Me.TitleLabel2 = New System.Windows.Forms.Label()
        Me.KindTwoRadio = New System.Windows.Forms.RadioButton()
        Me.HintLabel2 = New System.Windows.Forms.Label()
        Me.ErrorLabel = New System.Windows.Forms.Label()
        Me.DetailsGroup = New System.Windows.Forms.GroupBox()
        Me.ContentPanel = New System.Windows.Forms.Panel()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.DifferenceLabel = New System.Windows.Forms.Label()
        Me.ColumnCountLabel = New System.Windows.Forms.Label()
        Me.BalanceLabel = New System.Windows.Forms.Label()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.HeaderLabel = New System.Windows.Forms.Label()
        Me.FooterLabel = New System.Windows.Forms.Label()
        Me.OptionsGroup = New System.Windows.Forms.GroupBox()
        Me.NameTextBox = New System.Windows.Forms.TextBox()
        Me.AdvancedTabPage = New C1.Win.C1Command.C1DockingTabPage()
        Me.MainSplitter2 = New System.Windows.Forms.SplitContainer()
        Me.DetailGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GrandTotalLabel = New System.Windows.Forms.Label()
        Me.DescriptionLabel2 = New System.Windows.Forms.Label()
        Me.HistoryTabPage = New C1.Win.C1Command.C1DockingTabPage()
        Me.OptionCheckBox = New System.Windows.Forms.CheckBox()
        Me.ApplyButton = New System.Windows.Forms.Button()
        Me.AddButton2 = New System.Windows.Forms.Button()
        Me.ContentPanel2 = New System.Windows.Forms.Panel()
        Me.DetailsRadio = New System.Windows.Forms.Label()
        Me.CategoryComboBox = New System.Windows.Forms.ComboBox()
        Me.CategoryLabel = New System.Windows.Forms.Label()
        Me.EditButton = New System.Windows.Forms.Button()
        Me.CodeHintLabel = New System.Windows.Forms.Label()
        Me.HintLabel = New System.Windows.Forms.Label()
        Me.AmountBox = New C1.Win.C1Input.C1TextBox()
        Me.RangeLabel = New System.Windows.Forms.Label()
        Me.NameBox = New System.Windows.Forms.TextBox()
        Me.UnitLabel = New System.Windows.Forms.Label()
        Me.CodeTextBox = New C1.Win.C1Input.C1TextBox()
        Me.ErrorLabel2 = New System.Windows.Forms.Label()
        Me.SummaryTabPage = New C1.Win.C1Command.C1DockingTabPage()
        Me.SearchButton = New System.Windows.Forms.Button()
        Me.ClearButton = New System.Windows.Forms.Button()
        Me.ResultPanel = New System.Windows.Forms.Panel()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.RefreshButton = New System.Windows.Forms.Button()
        Me.AmountLabel = New System.Windows.Forms.Label()
        Me.DescriptionTextBox = New System.Windows.Forms.TextBox()
        Me.SummaryRadio = New System.Windows.Forms.Label()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.StatusLabel2 = New System.Windows.Forms.Label()
        Me.NameTextBox2 = New System.Windows.Forms.TextBox()
        Me.AddButton = New System.Windows.Forms.Button()
        Me.NameLabel = New System.Windows.Forms.Label()
        Me.DetailsTabPage = New C1.Win.C1Command.C1DockingTabPage()
        Me.ButtonPanel = New System.Windows.Forms.Panel()
        Me.BrowseButton2 = New System.Windows.Forms.Button()
        Me.EndDateLabel = New System.Windows.Forms.Label()
        Me.StartDateLabel = New System.Windows.Forms.Label()
        Me.NameLabel2 = New System.Windows.Forms.Label()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.DateLabel = New System.Windows.Forms.Label()
        Me.CountLabel = New System.Windows.Forms.Label()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.ToolbarCommand = New C1.Win.C1Command.C1Command()
        Me.SaveCommand = New C1.Win.C1Command.C1Command()
        Me.ExportCommand2 = New C1.Win.C1Command.C1Command()
        Me.PrintCommand = New C1.Win.C1Command.C1Command()
        Me.CommandHolder = New C1.Win.C1Command.C1CommandHolder()
        Me.GridContextMenu = New C1.Win.C1Command.C1ContextMenu()
        Me.SortLink = New C1.Win.C1Command.C1CommandLink()
        Me.FilterLink = New C1.Win.C1Command.C1CommandLink()
        Me.OpenLink = New C1.Win.C1Command.C1CommandLink()
        Me.ExportCommand = New C1.Win.C1Command.C1Command()
        Me.ResetLink = New C1.Win.C1Command.C1CommandLink()
        Me.RowContextMenu = New C1.Win.C1Command.C1ContextMenu()
        Me.PrintLink = New C1.Win.C1Command.C1CommandLink()
        Me.SaveCommand2 = New C1.Win.C1Command.C1Command()
        Me.HelpLink = New C1.Win.C1Command.C1CommandLink()
        Me.SettingsCommand = New C1.Win.C1Command.C1Command()
        Me.ExportLink = New C1.Win.C1Command.C1CommandLink()
        Me.CloseLink2 = New C1.Win.C1Command.C1CommandLink()
        Me.RefreshCommand = New C1.Win.C1Command.C1Command()
        Me.ToolMenu = New C1.Win.C1Command.C1CommandMenu()
        Me.PrintLink2 = New C1.Win.C1Command.C1CommandLink()
        Me.ExportLink2 = New C1.Win.C1Command.C1CommandLink()
        Me.RefreshLink = New C1.Win.C1Command.C1CommandLink()
        Me.CloseLink = New C1.Win.C1Command.C1CommandLink()
        Me.ContextHelp = New System.Windows.Forms.HelpProvider()
        Me.DeleteButton2 = New System.Windows.Forms.Button()
        Me.EnableCheckBox = New System.Windows.Forms.CheckBox()
        Me.MainMenu = New System.Windows.Forms.MenuStrip()
        Me.FileMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileOpenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileSaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReloadMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewZoomMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewResetMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewRefreshMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SortComboBox = New System.Windows.Forms.ComboBox()
        Me.FilterComboBox = New System.Windows.Forms.ComboBox()
        Me.ExportFormatControl = New HelpMessagePanel()
        Me.ValidationProvider = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.AboutLink = New C1.Win.C1Command.C1CommandLink()
        CType(Me.MainSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainSplitter.Panel1.SuspendLayout()
        Me.MainSplitter.Panel2.SuspendLayout()
        Me.MainSplitter.SuspendLayout()
        Me.DetailsGroup2.SuspendLayout()
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DockingTabs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockingTabs.SuspendLayout()
        Me.DetailsTabPage2.SuspendLayout()
        CType(Me.InnerSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.InnerSplitter.Panel1.SuspendLayout()
        Me.InnerSplitter.Panel2.SuspendLayout()
        Me.InnerSplitter.SuspendLayout()
        CType(Me.EntryGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TopPanel.SuspendLayout()
        Me.DetailsGroup.SuspendLayout()
        Me.ContentPanel.SuspendLayout()
        Me.OptionsGroup.SuspendLayout()
        Me.AdvancedTabPage.SuspendLayout()
        CType(Me.MainSplitter2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainSplitter2.Panel1.SuspendLayout()
        Me.MainSplitter2.Panel2.SuspendLayout()
        Me.MainSplitter2.SuspendLayout()
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.HistoryTabPage.SuspendLayout()
        Me.ContentPanel2.SuspendLayout()
        CType(Me.AmountBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CodeTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SummaryTabPage.SuspendLayout()
        Me.ResultPanel.SuspendLayout()
        Me.ButtonPanel.SuspendLayout()
        CType(Me.CommandHolder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainMenu.SuspendLayout()
        CType(Me.ValidationProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainSplitter
        '
        resources.ApplyResources(Me.MainSplitter, StringTable.GetString(30495))
        Me.MainSplitter.Name = StringTable.GetString(30495)
        Me.MainSplitter.Panel1.Controls.Add(Me.DetailsGroup2)
        Me.ContextHelp.SetShowHelp(Me.MainSplitter.Panel1, CType(resources.GetObject(StringTable.GetString(30526)), Boolean))
        Me.MainSplitter.Panel2.Controls.Add(Me.DockingTabs)
        Me.ContextHelp.SetShowHelp(Me.MainSplitter.Panel2, CType(resources.GetObject(StringTable.GetString(30589)), Boolean))
        Me.ContextHelp.SetShowHelp(Me.MainSplitter, CType(resources.GetObject(StringTable.GetString(30652)), Boolean))
        '
        'DetailsGroup2
        '
        Me.DetailsGroup2.Controls.Add(Me.DataGrid)
        resources.ApplyResources(Me.DetailsGroup2, StringTable.GetString(12853))
        Me.DetailsGroup2.Name = StringTable.GetString(12853)
        Me.ContextHelp.SetShowHelp(Me.DetailsGroup2, CType(resources.GetObject(StringTable.GetString(30701)), Boolean))
        Me.DetailsGroup2.TabStop = False
        '
        'DataGrid
        '
        Me.DataGrid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.RestrictCols
        resources.ApplyResources(Me.DataGrid, StringTable.GetString(19025))
        Me.DataGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.DataGrid.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.DataGrid.Name = StringTable.GetString(19025)
        Me.DataGrid.Rows.Count = 5
        Me.DataGrid.Rows.DefaultSize = 17
        Me.ContextHelp.SetShowHelp(Me.DataGrid, CType(resources.GetObject(StringTable.GetString(30738)), Boolean))
        '
        'DockingTabs
        '
        Me.DockingTabs.Controls.Add(Me.DetailsTabPage2)
        Me.DockingTabs.Controls.Add(Me.AdvancedTabPage)
        Me.DockingTabs.Controls.Add(Me.HistoryTabPage)
        Me.DockingTabs.Controls.Add(Me.SummaryTabPage)
        Me.DockingTabs.Controls.Add(Me.DetailsTabPage)
        resources.ApplyResources(Me.DockingTabs, StringTable.GetString(17434))
        Me.DockingTabs.Name = StringTable.GetString(17434)
        Me.DockingTabs.SelectedIndex = 0
        Me.DockingTabs.SelectedTabBold = True
        Me.ContextHelp.SetShowHelp(Me.DockingTabs, CType(resources.GetObject(StringTable.GetString(30799)), Boolean))
        Me.DockingTabs.TabAreaBackColor = System.Drawing.Color.DarkGray
        Me.DockingTabs.TabsSpacing = -10
        Me.DockingTabs.TabStyle = CType(3, C1.Win.C1Command.TabStyleEnum)
        Me.DockingTabs.Tag = StringTable.GetString(30844)
        '
        'DetailsTabPage2
        '
        Me.DetailsTabPage2.Controls.Add(Me.InnerSplitter)
        resources.ApplyResources(Me.DetailsTabPage2, StringTable.GetString(30851))
        Me.DetailsTabPage2.Name = StringTable.GetString(30851)
        Me.ContextHelp.SetShowHelp(Me.DetailsTabPage2, CType(resources.GetObject(StringTable.GetString(30912)), Boolean))
        Me.DetailsTabPage2.Tag = ""
        '
        'InnerSplitter
        '
        resources.ApplyResources(Me.InnerSplitter, StringTable.GetString(30991))
        Me.InnerSplitter.Name = StringTable.GetString(30991)
        Me.InnerSplitter.Panel1.Controls.Add(Me.EntryGrid)
        Me.InnerSplitter.Panel1.Controls.Add(Me.TopPanel)
        Me.ContextHelp.SetShowHelp(Me.InnerSplitter.Panel1, CType(resources.GetObject(StringTable.GetString(31022)), Boolean))
        Me.InnerSplitter.Panel2.Controls.Add(Me.HintLabel2)
        Me.InnerSplitter.Panel2.Controls.Add(Me.ErrorLabel)
        Me.InnerSplitter.Panel2.Controls.Add(Me.DetailsGroup)
        Me.InnerSplitter.Panel2.Controls.Add(Me.DifferenceLabel)
        Me.InnerSplitter.Panel2.Controls.Add(Me.ColumnCountLabel)
        Me.InnerSplitter.Panel2.Controls.Add(Me.BalanceLabel)
        Me.InnerSplitter.Panel2.Controls.Add(Me.StatusLabel)
        Me.InnerSplitter.Panel2.Controls.Add(Me.HeaderLabel)
        Me.InnerSplitter.Panel2.Controls.Add(Me.FooterLabel)
        Me.InnerSplitter.Panel2.Controls.Add(Me.OptionsGroup)
        Me.ContextHelp.SetShowHelp(Me.InnerSplitter.Panel2, CType(resources.GetObject(StringTable.GetString(31085)), Boolean))
        Me.ContextHelp.SetShowHelp(Me.InnerSplitter, CType(resources.GetObject(StringTable.GetString(31148)), Boolean))
        '
        'EntryGrid
        '
        Me.EntryGrid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Spill
        Me.CommandHolder.SetC1ContextMenu(Me.EntryGrid, Me.GridContextMenu)
        resources.ApplyResources(Me.EntryGrid, StringTable.GetString(31197))
        Me.EntryGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.EntryGrid.Name = StringTable.GetString(31197)
        Me.EntryGrid.Rows.DefaultSize = 17
        Me.EntryGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.ContextHelp.SetShowHelp(Me.EntryGrid, CType(resources.GetObject(StringTable.GetString(31246)), Boolean))
        Me.EntryGrid.Tag = StringTable.GetString(31313)
        '
        'TopPanel
        '
        Me.TopPanel.BackColor = System.Drawing.Color.MistyRose
        Me.TopPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TopPanel.Controls.Add(Me.KindZeroRadio)
        Me.TopPanel.Controls.Add(Me.KindThreeRadio)
        Me.TopPanel.Controls.Add(Me.TitleLabel2)
        Me.TopPanel.Controls.Add(Me.KindTwoRadio)
        resources.ApplyResources(Me.TopPanel, StringTable.GetString(31567))
        Me.TopPanel.Name = StringTable.GetString(31567)
        Me.ContextHelp.SetShowHelp(Me.TopPanel, CType(resources.GetObject(StringTable.GetString(31586)), Boolean))
        '
        'KindZeroRadio
        '
        resources.ApplyResources(Me.KindZeroRadio, StringTable.GetString(31623))
        Me.KindZeroRadio.Name = StringTable.GetString(31623)
        Me.ContextHelp.SetShowHelp(Me.KindZeroRadio, CType(resources.GetObject(StringTable.GetString(31660)), Boolean))
        Me.KindZeroRadio.UseVisualStyleBackColor = True
        '
        'KindThreeRadio
        '
        resources.ApplyResources(Me.KindThreeRadio, StringTable.GetString(31715))
        Me.KindThreeRadio.Name = StringTable.GetString(31715)
        Me.ContextHelp.SetShowHelp(Me.KindThreeRadio, CType(resources.GetObject(StringTable.GetString(31764)), Boolean))
        Me.KindThreeRadio.UseVisualStyleBackColor = True
        '
        'TitleLabel2
        '
        resources.ApplyResources(Me.TitleLabel2, StringTable.GetString(407))
        Me.TitleLabel2.Name = StringTable.GetString(407)
        Me.ContextHelp.SetShowHelp(Me.TitleLabel2, CType(resources.GetObject(StringTable.GetString(31831)), Boolean))
        '
        'KindTwoRadio
        '
        resources.ApplyResources(Me.KindTwoRadio, StringTable.GetString(31862))
        Me.KindTwoRadio.Checked = True
        Me.KindTwoRadio.Name = StringTable.GetString(31862)
        Me.ContextHelp.SetShowHelp(Me.KindTwoRadio, CType(resources.GetObject(StringTable.GetString(31915)), Boolean))
        Me.KindTwoRadio.TabStop = True
        Me.KindTwoRadio.UseVisualStyleBackColor = True
        '
        'HintLabel2
        '
        Me.HintLabel2.BackColor = System.Drawing.Color.White
        Me.HintLabel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.HintLabel2, StringTable.GetString(31986))
        Me.HintLabel2.Name = StringTable.GetString(31986)
        Me.ContextHelp.SetShowHelp(Me.HintLabel2, CType(resources.GetObject(StringTable.GetString(32023)), Boolean))
        '
        'ErrorLabel
        '
        resources.ApplyResources(Me.ErrorLabel, StringTable.GetString(6654))
        Me.ErrorLabel.Name = StringTable.GetString(6654)
        Me.ContextHelp.SetShowHelp(Me.ErrorLabel, CType(resources.GetObject(StringTable.GetString(11609)), Boolean))
        '
        'DetailsGroup
        '
        Me.DetailsGroup.Controls.Add(Me.ContentPanel)
        resources.ApplyResources(Me.DetailsGroup, StringTable.GetString(32078))
        Me.DetailsGroup.Name = StringTable.GetString(32078)
        Me.ContextHelp.SetShowHelp(Me.DetailsGroup, CType(resources.GetObject(StringTable.GetString(32127)), Boolean))
        Me.DetailsGroup.TabStop = False
        '
        'ContentPanel
        '
        Me.ContentPanel.BackColor = System.Drawing.Color.DarkRed
        Me.ContentPanel.Controls.Add(Me.OkButton)
        Me.ContentPanel.Controls.Add(Me.CancelButton)
        resources.ApplyResources(Me.ContentPanel, StringTable.GetString(433))
        Me.ContentPanel.Name = StringTable.GetString(433)
        Me.ContextHelp.SetShowHelp(Me.ContentPanel, CType(resources.GetObject(StringTable.GetString(32194)), Boolean))
        '
        'OkButton
        '
        resources.ApplyResources(Me.OkButton, StringTable.GetString(32225))
        Me.OkButton.BackColor = System.Drawing.SystemColors.Control
        Me.OkButton.ForeColor = System.Drawing.Color.Black
        Me.OkButton.Name = StringTable.GetString(32225)
        Me.ContextHelp.SetShowHelp(Me.OkButton, CType(resources.GetObject(StringTable.GetString(32256)), Boolean))
        Me.OkButton.UseVisualStyleBackColor = False
        '
        'CancelButton
        '
        resources.ApplyResources(Me.CancelButton, StringTable.GetString(32305))
        Me.CancelButton.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton.ForeColor = System.Drawing.Color.Black
        Me.CancelButton.Name = StringTable.GetString(32305)
        Me.ContextHelp.SetShowHelp(Me.CancelButton, CType(resources.GetObject(StringTable.GetString(32340)), Boolean))
        Me.CancelButton.UseVisualStyleBackColor = False
        '
        'DifferenceLabel
        '
        Me.DifferenceLabel.BackColor = System.Drawing.Color.White
        Me.DifferenceLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.DifferenceLabel, StringTable.GetString(32393))
        Me.DifferenceLabel.Name = StringTable.GetString(32393)
        Me.ContextHelp.SetShowHelp(Me.DifferenceLabel, CType(resources.GetObject(StringTable.GetString(32432)), Boolean))
        '
        'ColumnCountLabel
        '
        Me.ColumnCountLabel.BackColor = System.Drawing.Color.White
        Me.ColumnCountLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.ColumnCountLabel, StringTable.GetString(32489))
        Me.ColumnCountLabel.Name = StringTable.GetString(32489)
        Me.ContextHelp.SetShowHelp(Me.ColumnCountLabel, CType(resources.GetObject(StringTable.GetString(32518)), Boolean))
        '
        'BalanceLabel
        '
        Me.BalanceLabel.BackColor = System.Drawing.Color.White
        Me.BalanceLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.BalanceLabel, StringTable.GetString(21365))
        Me.BalanceLabel.Name = StringTable.GetString(21365)
        Me.ContextHelp.SetShowHelp(Me.BalanceLabel, CType(resources.GetObject(StringTable.GetString(32565)), Boolean))
        '
        'StatusLabel
        '
        resources.ApplyResources(Me.StatusLabel, StringTable.GetString(357))
        Me.StatusLabel.Name = StringTable.GetString(357)
        Me.ContextHelp.SetShowHelp(Me.StatusLabel, CType(resources.GetObject(StringTable.GetString(32616)), Boolean))
        '
        'HeaderLabel
        '
        resources.ApplyResources(Me.HeaderLabel, StringTable.GetString(6957))
        Me.HeaderLabel.Name = StringTable.GetString(6957)
        Me.ContextHelp.SetShowHelp(Me.HeaderLabel, CType(resources.GetObject(StringTable.GetString(12822)), Boolean))
        '
        'FooterLabel
        '
        resources.ApplyResources(Me.FooterLabel, StringTable.GetString(5257))
        Me.FooterLabel.Name = StringTable.GetString(5257)
        Me.ContextHelp.SetShowHelp(Me.FooterLabel, CType(resources.GetObject(StringTable.GetString(32647)), Boolean))
        '
        'OptionsGroup
        '
        Me.OptionsGroup.Controls.Add(Me.NameTextBox)
        resources.ApplyResources(Me.OptionsGroup, StringTable.GetString(32678))
        Me.OptionsGroup.Name = StringTable.GetString(32678)
        Me.ContextHelp.SetShowHelp(Me.OptionsGroup, CType(resources.GetObject(StringTable.GetString(32705)), Boolean))
        Me.OptionsGroup.TabStop = False
        '
        'NameTextBox
        '
        Me.NameTextBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.NameTextBox, StringTable.GetString(7038))
        Me.NameTextBox.Name = StringTable.GetString(7038)
        Me.NameTextBox.ReadOnly = True
        Me.ContextHelp.SetShowHelp(Me.NameTextBox, CType(resources.GetObject(StringTable.GetString(32750)), Boolean))
        '
        'AdvancedTabPage
        '
        Me.AdvancedTabPage.Controls.Add(Me.MainSplitter2)
        resources.ApplyResources(Me.AdvancedTabPage, StringTable.GetString(32793))
        Me.AdvancedTabPage.Name = StringTable.GetString(32793)
        Me.ContextHelp.SetShowHelp(Me.AdvancedTabPage, CType(resources.GetObject(StringTable.GetString(32854)), Boolean))
        '
        'MainSplitter2
        '
        resources.ApplyResources(Me.MainSplitter2, StringTable.GetString(32933))
        Me.MainSplitter2.Name = StringTable.GetString(32933)
        Me.MainSplitter2.Panel1.Controls.Add(Me.DetailGrid)
        Me.ContextHelp.SetShowHelp(Me.MainSplitter2.Panel1, CType(resources.GetObject(StringTable.GetString(32978)), Boolean))
        Me.MainSplitter2.Panel2.Controls.Add(Me.GrandTotalLabel)
        Me.MainSplitter2.Panel2.Controls.Add(Me.DescriptionLabel2)
        Me.ContextHelp.SetShowHelp(Me.MainSplitter2.Panel2, CType(resources.GetObject(StringTable.GetString(33055)), Boolean))
        Me.ContextHelp.SetShowHelp(Me.MainSplitter2, CType(resources.GetObject(StringTable.GetString(33132)), Boolean))
        '
        'DetailGrid
        '
        Me.DetailGrid.AllowDelete = True
        Me.DetailGrid.AllowEditing = False
        Me.CommandHolder.SetC1ContextMenu(Me.DetailGrid, Me.RowContextMenu)
        resources.ApplyResources(Me.DetailGrid, StringTable.GetString(33195))
        Me.DetailGrid.Cursor = System.Windows.Forms.Cursors.Default
        Me.DetailGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.DetailGrid.Name = StringTable.GetString(33195)
        Me.DetailGrid.Rows.DefaultSize = 17
        Me.DetailGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.ContextHelp.SetShowHelp(Me.DetailGrid, CType(resources.GetObject(StringTable.GetString(33244)), Boolean))
        Me.DetailGrid.StyleInfo = resources.GetString(StringTable.GetString(33311))
        Me.DetailGrid.Tag = StringTable.GetString(33380)
        '
        'GrandTotalLabel
        '
        Me.GrandTotalLabel.BackColor = System.Drawing.Color.White
        Me.GrandTotalLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.GrandTotalLabel, StringTable.GetString(33760))
        Me.GrandTotalLabel.Name = StringTable.GetString(33760)
        Me.ContextHelp.SetShowHelp(Me.GrandTotalLabel, CType(resources.GetObject(StringTable.GetString(33795)), Boolean))
        '
        'DescriptionLabel2
        '
        resources.ApplyResources(Me.DescriptionLabel2, StringTable.GetString(228))
        Me.DescriptionLabel2.Name = StringTable.GetString(228)
        Me.ContextHelp.SetShowHelp(Me.DescriptionLabel2, CType(resources.GetObject(StringTable.GetString(33848)), Boolean))
        '
        'HistoryTabPage
        '
        Me.HistoryTabPage.Controls.Add(Me.OptionCheckBox)
        Me.HistoryTabPage.Controls.Add(Me.ApplyButton)
        Me.HistoryTabPage.Controls.Add(Me.AddButton2)
        Me.HistoryTabPage.Controls.Add(Me.ContentPanel2)
        Me.HistoryTabPage.Controls.Add(Me.ErrorLabel2)
        resources.ApplyResources(Me.HistoryTabPage, StringTable.GetString(33879))
        Me.HistoryTabPage.Name = StringTable.GetString(33879)
        Me.ContextHelp.SetShowHelp(Me.HistoryTabPage, CType(resources.GetObject(StringTable.GetString(33932)), Boolean))
        Me.HistoryTabPage.Tag = StringTable.GetString(34003)
        '
        'OptionCheckBox
        '
        resources.ApplyResources(Me.OptionCheckBox, StringTable.GetString(34375))
        Me.OptionCheckBox.Name = StringTable.GetString(34375)
        Me.ContextHelp.SetShowHelp(Me.OptionCheckBox, CType(resources.GetObject(StringTable.GetString(34450)), Boolean))
        Me.OptionCheckBox.UseVisualStyleBackColor = True
        '
        'ApplyButton
        '
        resources.ApplyResources(Me.ApplyButton, StringTable.GetString(34543))
        Me.ApplyButton.Name = StringTable.GetString(34543)
        Me.ContextHelp.SetShowHelp(Me.ApplyButton, CType(resources.GetObject(StringTable.GetString(34588)), Boolean))
        Me.ApplyButton.UseVisualStyleBackColor = True
        '
        'AddButton2
        '
        resources.ApplyResources(Me.AddButton2, StringTable.GetString(34651))
        Me.AddButton2.Name = StringTable.GetString(34651)
        Me.ContextHelp.SetShowHelp(Me.AddButton2, CType(resources.GetObject(StringTable.GetString(34676)), Boolean))
        Me.AddButton2.UseVisualStyleBackColor = True
        '
        'ContentPanel2
        '
        Me.ContentPanel2.BackColor = System.Drawing.Color.FromArgb(78, 155, 218)
        Me.ContentPanel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ContentPanel2.Controls.Add(Me.DetailsRadio)
        Me.ContentPanel2.Controls.Add(Me.CategoryComboBox)
        Me.ContentPanel2.Controls.Add(Me.CategoryLabel)
        Me.ContentPanel2.Controls.Add(Me.EditButton)
        Me.ContentPanel2.Controls.Add(Me.CodeHintLabel)
        Me.ContentPanel2.Controls.Add(Me.HintLabel)
        Me.ContentPanel2.Controls.Add(Me.AmountBox)
        Me.ContentPanel2.Controls.Add(Me.NameBox)
        Me.ContentPanel2.Controls.Add(Me.RangeLabel)
        Me.ContentPanel2.Controls.Add(Me.UnitLabel)
        Me.ContentPanel2.Controls.Add(Me.CodeTextBox)
        Me.ContentPanel2.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.ContentPanel2, StringTable.GetString(34719))
        Me.ContentPanel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ContentPanel2.Name = StringTable.GetString(34719)
        Me.ContextHelp.SetShowHelp(Me.ContentPanel2, CType(resources.GetObject(StringTable.GetString(34754)), Boolean))
        '
        'DetailsRadio
        '
        resources.ApplyResources(Me.DetailsRadio, StringTable.GetString(34807))
        Me.DetailsRadio.BackColor = System.Drawing.Color.White
        Me.DetailsRadio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DetailsRadio.Cursor = System.Windows.Forms.Cursors.Default
        Me.DetailsRadio.ForeColor = System.Drawing.Color.DarkRed
        Me.DetailsRadio.Name = StringTable.GetString(34807)
        Me.ContextHelp.SetShowHelp(Me.DetailsRadio, CType(resources.GetObject(StringTable.GetString(34840)), Boolean))
        '
        'CategoryComboBox
        '
        Me.CategoryComboBox.DisplayMember = StringTable.GetString(34891)
        Me.CategoryComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CategoryComboBox.FormattingEnabled = True
        Me.CategoryComboBox.Items.AddRange(New Object() {resources.GetString(StringTable.GetString(34910)), resources.GetString(StringTable.GetString(34963)), resources.GetString(StringTable.GetString(35018))})
        resources.ApplyResources(Me.CategoryComboBox, StringTable.GetString(35073))
        Me.CategoryComboBox.Name = StringTable.GetString(35073)
        Me.ContextHelp.SetShowHelp(Me.CategoryComboBox, CType(resources.GetObject(StringTable.GetString(35114)), Boolean))
        Me.CategoryComboBox.ValueMember = StringTable.GetString(34891)
        '
        'CategoryLabel
        '
        resources.ApplyResources(Me.CategoryLabel, StringTable.GetString(12033))
        Me.CategoryLabel.Name = StringTable.GetString(12033)
        Me.ContextHelp.SetShowHelp(Me.CategoryLabel, CType(resources.GetObject(StringTable.GetString(12046)), Boolean))
        '
        'EditButton
        '
        resources.ApplyResources(Me.EditButton, StringTable.GetString(35173))
        Me.EditButton.Name = StringTable.GetString(35173)
        Me.ContextHelp.SetShowHelp(Me.EditButton, CType(resources.GetObject(StringTable.GetString(35206)), Boolean))
        Me.EditButton.UseVisualStyleBackColor = True
        '
        'CodeHintLabel
        '
        Me.CodeHintLabel.BackColor = System.Drawing.Color.White
        Me.CodeHintLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeHintLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.CodeHintLabel, StringTable.GetString(35257))
        Me.CodeHintLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CodeHintLabel.Name = StringTable.GetString(35257)
        Me.ContextHelp.SetShowHelp(Me.CodeHintLabel, CType(resources.GetObject(StringTable.GetString(35296)), Boolean))
        '
        'HintLabel
        '
        resources.ApplyResources(Me.HintLabel, StringTable.GetString(5718))
        Me.HintLabel.Name = StringTable.GetString(5718)
        Me.ContextHelp.SetShowHelp(Me.HintLabel, CType(resources.GetObject(StringTable.GetString(12791)), Boolean))
        '
        'AmountBox
        '
        resources.ApplyResources(Me.AmountBox, StringTable.GetString(35353))
        Me.AmountBox.DisplayFormat.CustomFormat = resources.GetString(StringTable.GetString(35388))
        Me.AmountBox.DisplayFormat.FormatType = CType(resources.GetObject(StringTable.GetString(35477)), C1.Win.C1Input.FormatTypeEnum)
        Me.AmountBox.DisplayFormat.Inherit = CType(resources.GetObject(StringTable.GetString(35562)), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.AmountBox.EditFormat.CustomFormat = resources.GetString(StringTable.GetString(35641))
        Me.AmountBox.EditFormat.Inherit = CType(resources.GetObject(StringTable.GetString(35724)), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.AmountBox.Label = Me.RangeLabel
        Me.AmountBox.MaskInfo.SaveLiterals = False
        Me.AmountBox.Name = StringTable.GetString(35353)
        Me.ContextHelp.SetShowHelp(Me.AmountBox, CType(resources.GetObject(StringTable.GetString(35797)), Boolean))
        '
        'RangeLabel
        '
        Me.RangeLabel.BackColor = System.Drawing.Color.FromArgb(78, 155, 218)
        Me.RangeLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.RangeLabel, StringTable.GetString(35850))
        Me.RangeLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RangeLabel.Name = StringTable.GetString(35850)
        Me.ContextHelp.SetShowHelp(Me.RangeLabel, CType(resources.GetObject(StringTable.GetString(35873)), Boolean))
        '
        'NameBox
        '
        resources.ApplyResources(Me.NameBox, StringTable.GetString(35914))
        Me.NameBox.Name = StringTable.GetString(35914)
        Me.ContextHelp.SetShowHelp(Me.NameBox, CType(resources.GetObject(StringTable.GetString(35941)), Boolean))
        '
        'UnitLabel
        '
        resources.ApplyResources(Me.UnitLabel, StringTable.GetString(35986))
        Me.UnitLabel.BackColor = System.Drawing.Color.FromArgb(78, 155, 218)
        Me.UnitLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.UnitLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UnitLabel.Name = StringTable.GetString(35986)
        Me.ContextHelp.SetShowHelp(Me.UnitLabel, CType(resources.GetObject(StringTable.GetString(36017)), Boolean))
        '
        'CodeTextBox
        '
        resources.ApplyResources(Me.CodeTextBox, StringTable.GetString(36066))
        Me.CodeTextBox.DisplayFormat.FormatType = CType(resources.GetObject(StringTable.GetString(36111)), C1.Win.C1Input.FormatTypeEnum)
        Me.CodeTextBox.DisplayFormat.Inherit = CType(resources.GetObject(StringTable.GetString(36206)), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.CodeTextBox.Label = Me.UnitLabel
        Me.CodeTextBox.MaskInfo.SaveLiterals = False
        Me.CodeTextBox.Name = StringTable.GetString(36066)
        Me.CodeTextBox.PreValidation.ErrorMessage = resources.GetString(StringTable.GetString(36295))
        Me.CodeTextBox.PreValidation.Inherit = CType(resources.GetObject(StringTable.GetString(36394)), C1.Win.C1Input.PreValidationInheritFlags)
        Me.ContextHelp.SetShowHelp(Me.CodeTextBox, CType(resources.GetObject(StringTable.GetString(36483)), Boolean))
        '
        'ErrorLabel2
        '
        resources.ApplyResources(Me.ErrorLabel2, StringTable.GetString(446))
        Me.ErrorLabel2.Name = StringTable.GetString(446)
        Me.ContextHelp.SetShowHelp(Me.ErrorLabel2, CType(resources.GetObject(StringTable.GetString(12760)), Boolean))
        '
        'SummaryTabPage
        '
        Me.SummaryTabPage.Controls.Add(Me.SearchButton)
        Me.SummaryTabPage.Controls.Add(Me.ClearButton)
        Me.SummaryTabPage.Controls.Add(Me.ResultPanel)
        Me.SummaryTabPage.Controls.Add(Me.NameLabel)
        resources.ApplyResources(Me.SummaryTabPage, StringTable.GetString(36546))
        Me.SummaryTabPage.Name = StringTable.GetString(36546)
        Me.ContextHelp.SetShowHelp(Me.SummaryTabPage, CType(resources.GetObject(StringTable.GetString(36593)), Boolean))
        Me.SummaryTabPage.Tag = StringTable.GetString(36658)
        '
        'SearchButton
        '
        resources.ApplyResources(Me.SearchButton, StringTable.GetString(37030))
        Me.SearchButton.Name = StringTable.GetString(37030)
        Me.ContextHelp.SetShowHelp(Me.SearchButton, CType(resources.GetObject(StringTable.GetString(37065)), Boolean))
        Me.SearchButton.UseVisualStyleBackColor = True
        '
        'ClearButton
        '
        resources.ApplyResources(Me.ClearButton, StringTable.GetString(37118))
        Me.ClearButton.Name = StringTable.GetString(37118)
        Me.ContextHelp.SetShowHelp(Me.ClearButton, CType(resources.GetObject(StringTable.GetString(37159)), Boolean))
        Me.ClearButton.UseVisualStyleBackColor = True
        '
        'ResultPanel
        '
        Me.ResultPanel.BackColor = System.Drawing.Color.MediumAquamarine
        Me.ResultPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ResultPanel.Controls.Add(Me.DeleteButton)
        Me.ResultPanel.Controls.Add(Me.DescriptionLabel)
        Me.ResultPanel.Controls.Add(Me.RefreshButton)
        Me.ResultPanel.Controls.Add(Me.AmountLabel)
        Me.ResultPanel.Controls.Add(Me.DescriptionTextBox)
        Me.ResultPanel.Controls.Add(Me.SummaryRadio)
        Me.ResultPanel.Controls.Add(Me.TitleLabel)
        Me.ResultPanel.Controls.Add(Me.StatusLabel2)
        Me.ResultPanel.Controls.Add(Me.NameTextBox2)
        Me.ResultPanel.Controls.Add(Me.AddButton)
        Me.ResultPanel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.ResultPanel, StringTable.GetString(4531))
        Me.ResultPanel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ResultPanel.Name = StringTable.GetString(4531)
        Me.ContextHelp.SetShowHelp(Me.ResultPanel, CType(resources.GetObject(StringTable.GetString(37218)), Boolean))
        '
        'DeleteButton
        '
        resources.ApplyResources(Me.DeleteButton, StringTable.GetString(37249))
        Me.DeleteButton.Name = StringTable.GetString(37249)
        Me.ContextHelp.SetShowHelp(Me.DeleteButton, CType(resources.GetObject(StringTable.GetString(37308)), Boolean))
        Me.DeleteButton.UseVisualStyleBackColor = True
        '
        'DescriptionLabel
        '
        resources.ApplyResources(Me.DescriptionLabel, StringTable.GetString(37385))
        Me.DescriptionLabel.Name = StringTable.GetString(37385)
        Me.ContextHelp.SetShowHelp(Me.DescriptionLabel, CType(resources.GetObject(StringTable.GetString(37400)), Boolean))
        '
        'RefreshButton
        '
        resources.ApplyResources(Me.RefreshButton, StringTable.GetString(37433))
        Me.RefreshButton.Name = StringTable.GetString(37433)
        Me.ContextHelp.SetShowHelp(Me.RefreshButton, CType(resources.GetObject(StringTable.GetString(37488)), Boolean))
        Me.RefreshButton.UseVisualStyleBackColor = True
        '
        'AmountLabel
        '
        resources.ApplyResources(Me.AmountLabel, StringTable.GetString(7063))
        Me.AmountLabel.Name = StringTable.GetString(7063)
        Me.ContextHelp.SetShowHelp(Me.AmountLabel, CType(resources.GetObject(StringTable.GetString(37561)), Boolean))
        '
        'DescriptionTextBox
        '
        resources.ApplyResources(Me.DescriptionTextBox, StringTable.GetString(37594))
        Me.DescriptionTextBox.Name = StringTable.GetString(37594)
        Me.ContextHelp.SetShowHelp(Me.DescriptionTextBox, CType(resources.GetObject(StringTable.GetString(37647)), Boolean))
        '
        'SummaryRadio
        '
        resources.ApplyResources(Me.SummaryRadio, StringTable.GetString(37718))
        Me.SummaryRadio.BackColor = System.Drawing.Color.White
        Me.SummaryRadio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SummaryRadio.Cursor = System.Windows.Forms.Cursors.Default
        Me.SummaryRadio.ForeColor = System.Drawing.Color.DarkRed
        Me.SummaryRadio.Name = StringTable.GetString(37718)
        Me.ContextHelp.SetShowHelp(Me.SummaryRadio, CType(resources.GetObject(StringTable.GetString(37759)), Boolean))
        '
        'TitleLabel
        '
        resources.ApplyResources(Me.TitleLabel, StringTable.GetString(6899))
        Me.TitleLabel.Name = StringTable.GetString(6899)
        Me.ContextHelp.SetShowHelp(Me.TitleLabel, CType(resources.GetObject(StringTable.GetString(37818)), Boolean))
        '
        'StatusLabel2
        '
        resources.ApplyResources(Me.StatusLabel2, StringTable.GetString(8029))
        Me.StatusLabel2.Name = StringTable.GetString(8029)
        Me.ContextHelp.SetShowHelp(Me.StatusLabel2, CType(resources.GetObject(StringTable.GetString(12173)), Boolean))
        '
        'NameTextBox2
        '
        resources.ApplyResources(Me.NameTextBox2, StringTable.GetString(37851))
        Me.NameTextBox2.Name = StringTable.GetString(37851)
        Me.ContextHelp.SetShowHelp(Me.NameTextBox2, CType(resources.GetObject(StringTable.GetString(37904)), Boolean))
        '
        'AddButton
        '
        resources.ApplyResources(Me.AddButton, StringTable.GetString(37975))
        Me.AddButton.Name = StringTable.GetString(37975)
        Me.ContextHelp.SetShowHelp(Me.AddButton, CType(resources.GetObject(StringTable.GetString(38030)), Boolean))
        Me.AddButton.UseVisualStyleBackColor = True
        '
        'NameLabel
        '
        resources.ApplyResources(Me.NameLabel, StringTable.GetString(6773))
        Me.NameLabel.Name = StringTable.GetString(6773)
        Me.ContextHelp.SetShowHelp(Me.NameLabel, CType(resources.GetObject(StringTable.GetString(38103)), Boolean))
        '
        'DetailsTabPage
        '
        resources.ApplyResources(Me.DetailsTabPage, StringTable.GetString(38136))
        Me.DetailsTabPage.Name = StringTable.GetString(38136)
        Me.ContextHelp.SetShowHelp(Me.DetailsTabPage, CType(resources.GetObject(StringTable.GetString(38197)), Boolean))
        Me.DetailsTabPage.TabVisible = False
        '
        'ButtonPanel
        '
        Me.ButtonPanel.BackColor = System.Drawing.Color.FromArgb(78, 155, 218)
        Me.ButtonPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ButtonPanel.Controls.Add(Me.BrowseButton2)
        Me.ButtonPanel.Controls.Add(Me.EndDateLabel)
        Me.ButtonPanel.Controls.Add(Me.StartDateLabel)
        Me.ButtonPanel.Controls.Add(Me.NameLabel2)
        Me.ButtonPanel.Controls.Add(Me.CodeLabel)
        Me.ButtonPanel.Controls.Add(Me.DateLabel)
        Me.ButtonPanel.Controls.Add(Me.CountLabel)
        resources.ApplyResources(Me.ButtonPanel, StringTable.GetString(5315))
        Me.ButtonPanel.Name = StringTable.GetString(5315)
        Me.ContextHelp.SetShowHelp(Me.ButtonPanel, CType(resources.GetObject(StringTable.GetString(38276)), Boolean))
        '
        'BrowseButton2
        '
        Me.BrowseButton2.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.BrowseButton2, StringTable.GetString(38307))
        Me.BrowseButton2.Name = StringTable.GetString(38307)
        Me.ContextHelp.SetShowHelp(Me.BrowseButton2, CType(resources.GetObject(StringTable.GetString(38354)), Boolean))
        Me.BrowseButton2.UseVisualStyleBackColor = True
        '
        'EndDateLabel
        '
        Me.EndDateLabel.BackColor = System.Drawing.Color.White
        Me.EndDateLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EndDateLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.EndDateLabel, StringTable.GetString(19658))
        Me.EndDateLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EndDateLabel.Name = StringTable.GetString(19658)
        Me.ContextHelp.SetShowHelp(Me.EndDateLabel, CType(resources.GetObject(StringTable.GetString(38419)), Boolean))
        '
        'StartDateLabel
        '
        Me.StartDateLabel.BackColor = System.Drawing.Color.White
        Me.StartDateLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.StartDateLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.StartDateLabel, StringTable.GetString(19635))
        Me.StartDateLabel.ForeColor = System.Drawing.Color.Black
        Me.StartDateLabel.Name = StringTable.GetString(19635)
        Me.ContextHelp.SetShowHelp(Me.StartDateLabel, CType(resources.GetObject(StringTable.GetString(38460)), Boolean))
        '
        'NameLabel2
        '
        Me.NameLabel2.BackColor = System.Drawing.Color.White
        Me.NameLabel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameLabel2.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.NameLabel2, StringTable.GetString(19585))
        Me.NameLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NameLabel2.Name = StringTable.GetString(19585)
        Me.ContextHelp.SetShowHelp(Me.NameLabel2, CType(resources.GetObject(StringTable.GetString(38501)), Boolean))
        '
        'CodeLabel
        '
        Me.CodeLabel.BackColor = System.Drawing.Color.White
        Me.CodeLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.CodeLabel, StringTable.GetString(19610))
        Me.CodeLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CodeLabel.Name = StringTable.GetString(19610)
        Me.ContextHelp.SetShowHelp(Me.CodeLabel, CType(resources.GetObject(StringTable.GetString(38544)), Boolean))
        '
        'DateLabel
        '
        Me.DateLabel.BackColor = System.Drawing.Color.Transparent
        Me.DateLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.DateLabel, StringTable.GetString(19681))
        Me.DateLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DateLabel.Name = StringTable.GetString(19681)
        Me.ContextHelp.SetShowHelp(Me.DateLabel, CType(resources.GetObject(StringTable.GetString(38587)), Boolean))
        '
        'CountLabel
        '
        Me.CountLabel.BackColor = System.Drawing.Color.Transparent
        Me.CountLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.CountLabel, StringTable.GetString(19702))
        Me.CountLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CountLabel.Name = StringTable.GetString(19702)
        Me.ContextHelp.SetShowHelp(Me.CountLabel, CType(resources.GetObject(StringTable.GetString(38626)), Boolean))
        '
        'SaveButton
        '
        resources.ApplyResources(Me.SaveButton, StringTable.GetString(8196))
        Me.SaveButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.SaveButton.Name = StringTable.GetString(8196)
        Me.ContextHelp.SetShowHelp(Me.SaveButton, CType(resources.GetObject(StringTable.GetString(38665)), Boolean))
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'BrowseButton
        '
        resources.ApplyResources(Me.BrowseButton, StringTable.GetString(38706))
        Me.BrowseButton.Name = StringTable.GetString(38706)
        Me.ContextHelp.SetShowHelp(Me.BrowseButton, CType(resources.GetObject(StringTable.GetString(38759)), Boolean))
        Me.BrowseButton.UseVisualStyleBackColor = True
        '
        'ToolbarCommand
        '
        Me.ToolbarCommand.Name = StringTable.GetString(38830)
        resources.ApplyResources(Me.ToolbarCommand, StringTable.GetString(38830))
        '
        'SaveCommand
        '
        Me.SaveCommand.Name = StringTable.GetString(38891)
        resources.ApplyResources(Me.SaveCommand, StringTable.GetString(38891))
        '
        'ExportCommand2
        '
        Me.ExportCommand2.Name = StringTable.GetString(38954)
        resources.ApplyResources(Me.ExportCommand2, StringTable.GetString(38954))
        Me.ExportCommand2.Visible = False
        '
        'PrintCommand
        '
        Me.PrintCommand.Name = StringTable.GetString(38979)
        resources.ApplyResources(Me.PrintCommand, StringTable.GetString(38979))
        '
        'CommandHolder
        '
        Me.CommandHolder.Commands.Add(Me.ToolbarCommand)
        Me.CommandHolder.Commands.Add(Me.SaveCommand)
        Me.CommandHolder.Commands.Add(Me.ExportCommand2)
        Me.CommandHolder.Commands.Add(Me.PrintCommand)
        Me.CommandHolder.Commands.Add(Me.ToolMenu)
        Me.CommandHolder.Commands.Add(Me.GridContextMenu)
        Me.CommandHolder.Commands.Add(Me.ExportCommand)
        Me.CommandHolder.Commands.Add(Me.RowContextMenu)
        Me.CommandHolder.Commands.Add(Me.SaveCommand2)
        Me.CommandHolder.Commands.Add(Me.RefreshCommand)
        Me.CommandHolder.Commands.Add(Me.SettingsCommand)
        Me.CommandHolder.Owner = Me
        '
        'GridContextMenu
        '
        Me.GridContextMenu.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.SortLink, Me.FilterLink, Me.OpenLink, Me.ResetLink})
        Me.GridContextMenu.Name = StringTable.GetString(39024)
        '
        'SortLink
        '
        Me.SortLink.Command = Me.ToolbarCommand
        '
        'FilterLink
        '
        Me.FilterLink.Command = Me.SaveCommand
        Me.FilterLink.SortOrder = 1
        '
        'OpenLink
        '
        Me.OpenLink.Command = Me.ExportCommand
        Me.OpenLink.SortOrder = 2
        '
        'ExportCommand
        '
        Me.ExportCommand.Name = StringTable.GetString(39065)
        resources.ApplyResources(Me.ExportCommand, StringTable.GetString(39065))
        '
        'ResetLink
        '
        Me.ResetLink.Command = Me.PrintCommand
        Me.ResetLink.Delimiter = True
        Me.ResetLink.SortOrder = 3
        '
        'RowContextMenu
        '
        Me.RowContextMenu.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.PrintLink, Me.HelpLink, Me.ExportLink, Me.CloseLink2})
        Me.RowContextMenu.Name = StringTable.GetString(39108)
        '
        'PrintLink
        '
        Me.PrintLink.Command = Me.SaveCommand2
        '
        'SaveCommand2
        '
        Me.SaveCommand2.Name = StringTable.GetString(39151)
        resources.ApplyResources(Me.SaveCommand2, StringTable.GetString(39151))
        '
        'HelpLink
        '
        Me.HelpLink.Command = Me.SettingsCommand
        Me.HelpLink.SortOrder = 1
        '
        'SettingsCommand
        '
        Me.SettingsCommand.Name = StringTable.GetString(20428)
        resources.ApplyResources(Me.SettingsCommand, StringTable.GetString(20428))
        '
        'ExportLink
        '
        Me.ExportLink.Command = Me.ExportCommand2
        Me.ExportLink.SortOrder = 2
        '
        'CloseLink2
        '
        Me.CloseLink2.Command = Me.RefreshCommand
        Me.CloseLink2.Delimiter = True
        Me.CloseLink2.SortOrder = 3
        '
        'RefreshCommand
        '
        Me.RefreshCommand.Name = StringTable.GetString(20383)
        resources.ApplyResources(Me.RefreshCommand, StringTable.GetString(20383))
        '
        'ToolMenu
        '
        Me.ToolMenu.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.PrintLink2, Me.ExportLink2, Me.RefreshLink, Me.CloseLink})
        Me.ToolMenu.HideNonRecentLinks = False
        Me.ToolMenu.Name = StringTable.GetString(19887)
        resources.ApplyResources(Me.ToolMenu, StringTable.GetString(19887))
        '
        'PrintLink2
        '
        Me.PrintLink2.Command = Me.ToolbarCommand
        '
        'ExportLink2
        '
        Me.ExportLink2.Command = Me.SaveCommand
        Me.ExportLink2.SortOrder = 1
        '
        'RefreshLink
        '
        Me.RefreshLink.Command = Me.ExportCommand2
        Me.RefreshLink.SortOrder = 2
        '
        'CloseLink
        '
        Me.CloseLink.Command = Me.PrintCommand
        Me.CloseLink.Delimiter = True
        Me.CloseLink.SortOrder = 3
        '
        'DeleteButton2
        '
        resources.ApplyResources(Me.DeleteButton2, StringTable.GetString(39204))
        Me.DeleteButton2.Name = StringTable.GetString(39204)
        Me.ContextHelp.SetShowHelp(Me.DeleteButton2, CType(resources.GetObject(StringTable.GetString(39235)), Boolean))
        Me.DeleteButton2.UseVisualStyleBackColor = True
        '
        'EnableCheckBox
        '
        resources.ApplyResources(Me.EnableCheckBox, StringTable.GetString(39284))
        Me.EnableCheckBox.BackColor = System.Drawing.SystemColors.Control
        Me.EnableCheckBox.Name = StringTable.GetString(39284)
        Me.ContextHelp.SetShowHelp(Me.EnableCheckBox, CType(resources.GetObject(StringTable.GetString(39303)), Boolean))
        Me.EnableCheckBox.UseVisualStyleBackColor = False
        '
        'MainMenu
        '
        Me.MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuItem2, Me.EditMenuItem, Me.FileMenuItem})
        resources.ApplyResources(Me.MainMenu, StringTable.GetString(9092))
        Me.MainMenu.Name = StringTable.GetString(9092)
        Me.ContextHelp.SetShowHelp(Me.MainMenu, CType(resources.GetObject(StringTable.GetString(39340)), Boolean))
        '
        'FileMenuItem2
        '
        Me.FileMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileOpenMenuItem, Me.FileSaveMenuItem, Me.DeleteMenuItem, Me.FileSeparator, Me.HelpMenuItem2, Me.AboutMenuItem})
        Me.FileMenuItem2.Name = StringTable.GetString(39379)
        resources.ApplyResources(Me.FileMenuItem2, StringTable.GetString(39379))
        '
        'FileOpenMenuItem
        '
        Me.FileOpenMenuItem.Name = StringTable.GetString(39428)
        resources.ApplyResources(Me.FileOpenMenuItem, StringTable.GetString(39428))
        '
        'FileSaveMenuItem
        '
        resources.ApplyResources(Me.FileSaveMenuItem, StringTable.GetString(39483))
        Me.FileSaveMenuItem.Name = StringTable.GetString(39483)
        '
        'DeleteMenuItem
        '
        resources.ApplyResources(Me.DeleteMenuItem, StringTable.GetString(39540))
        Me.DeleteMenuItem.Name = StringTable.GetString(39540)
        '
        'FileSeparator
        '
        Me.FileSeparator.Name = StringTable.GetString(5471)
        resources.ApplyResources(Me.FileSeparator, StringTable.GetString(5471))
        '
        'HelpMenuItem2
        '
        Me.HelpMenuItem2.Name = StringTable.GetString(39601)
        resources.ApplyResources(Me.HelpMenuItem2, StringTable.GetString(39601))
        '
        'AboutMenuItem
        '
        Me.AboutMenuItem.Name = StringTable.GetString(39660)
        resources.ApplyResources(Me.AboutMenuItem, StringTable.GetString(39660))
        '
        'EditMenuItem
        '
        Me.EditMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReloadMenuItem, Me.ViewZoomMenuItem, Me.ViewResetMenuItem, Me.ViewRefreshMenuItem, Me.ToolsMenuItem})
        Me.EditMenuItem.Name = StringTable.GetString(39741)
        resources.ApplyResources(Me.EditMenuItem, StringTable.GetString(39741))
        '
        'ReloadMenuItem
        '
        Me.ReloadMenuItem.Name = StringTable.GetString(39792)
        resources.ApplyResources(Me.ReloadMenuItem, StringTable.GetString(39792))
        '
        'ViewZoomMenuItem
        '
        Me.ViewZoomMenuItem.Name = StringTable.GetString(39861)
        resources.ApplyResources(Me.ViewZoomMenuItem, StringTable.GetString(39861))
        '
        'ViewResetMenuItem
        '
        Me.ViewResetMenuItem.Name = StringTable.GetString(39918)
        resources.ApplyResources(Me.ViewResetMenuItem, StringTable.GetString(39918))
        '
        'ViewRefreshMenuItem
        '
        Me.ViewRefreshMenuItem.Name = StringTable.GetString(39979)
        resources.ApplyResources(Me.ViewRefreshMenuItem, StringTable.GetString(39979))
        '
        'ToolsMenuItem
        '
        Me.ToolsMenuItem.Name = StringTable.GetString(40040)
        resources.ApplyResources(Me.ToolsMenuItem, StringTable.GetString(40040))
        '
        'FileMenuItem
        '
        Me.FileMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpMenuItem})
        Me.FileMenuItem.Name = StringTable.GetString(40119)
        resources.ApplyResources(Me.FileMenuItem, StringTable.GetString(40119))
        '
        'HelpMenuItem
        '
        Me.HelpMenuItem.Name = StringTable.GetString(40162)
        resources.ApplyResources(Me.HelpMenuItem, StringTable.GetString(40162))
        '
        'SortComboBox
        '
        Me.SortComboBox.FormattingEnabled = True
        Me.SortComboBox.Items.AddRange(New Object() {resources.GetString(StringTable.GetString(40219)), resources.GetString(StringTable.GetString(40250)), resources.GetString(StringTable.GetString(40283))})
        resources.ApplyResources(Me.SortComboBox, StringTable.GetString(40316))
        Me.SortComboBox.Name = StringTable.GetString(40316)
        Me.ContextHelp.SetShowHelp(Me.SortComboBox, CType(resources.GetObject(StringTable.GetString(40335)), Boolean))
        '
        'FilterComboBox
        '
        Me.FilterComboBox.FormattingEnabled = True
        Me.FilterComboBox.Items.AddRange(New Object() {resources.GetString(StringTable.GetString(40372)), resources.GetString(StringTable.GetString(40403)), resources.GetString(StringTable.GetString(40436))})
        resources.ApplyResources(Me.FilterComboBox, StringTable.GetString(40469))
        Me.FilterComboBox.Name = StringTable.GetString(40469)
        Me.ContextHelp.SetShowHelp(Me.FilterComboBox, CType(resources.GetObject(StringTable.GetString(40488)), Boolean))
        '
        'ExportFormatControl
        '
        resources.ApplyResources(Me.ExportFormatControl, StringTable.GetString(488))
        Me.ExportFormatControl.Name = StringTable.GetString(488)
        Me.ContextHelp.SetShowHelp(Me.ExportFormatControl, CType(resources.GetObject(StringTable.GetString(40525)), Boolean))
        '
        'ValidationProvider
        '
        Me.ValidationProvider.ContainerControl = Me
        '
        'AboutLink
        '
        Me.AboutLink.Command = Me.ExportCommand
        Me.AboutLink.SortOrder = 2
        '
        'BillingForm
        '
        resources.ApplyResources(Me, StringTable.GetString(509))
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        MyBase.CancelButton = Me.SaveButton
        Me.Controls.Add(Me.ExportFormatControl)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.DeleteButton2)
        Me.Controls.Add(Me.BrowseButton)
        Me.Controls.Add(Me.MainSplitter)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.MainMenu)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.MainMenu
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringTable.GetString(40564)
        Me.ContextHelp.SetShowHelp(Me, CType(resources.GetObject(StringTable.GetString(40613)), Boolean))
        Me.ShowIcon = False
        Me.MainSplitter.Panel1.ResumeLayout(False)
        Me.MainSplitter.Panel2.ResumeLayout(False)
        CType(Me.MainSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainSplitter.ResumeLayout(False)
        Me.DetailsGroup2.ResumeLayout(False)
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DockingTabs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockingTabs.ResumeLayout(False)
        Me.DetailsTabPage2.ResumeLayout(False)
        Me.InnerSplitter.Panel1.ResumeLayout(False)
        Me.InnerSplitter.Panel2.ResumeLayout(False)
        Me.InnerSplitter.Panel2.PerformLayout()
        CType(Me.InnerSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.InnerSplitter.ResumeLayout(False)
        CType(Me.EntryGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TopPanel.ResumeLayout(False)
        Me.TopPanel.PerformLayout()
        Me.DetailsGroup.ResumeLayout(False)
        Me.ContentPanel.ResumeLayout(False)
        Me.OptionsGroup.ResumeLayout(False)
        Me.OptionsGroup.PerformLayout()
        Me.AdvancedTabPage.ResumeLayout(False)
        Me.MainSplitter2.Panel1.ResumeLayout(False)
        Me.MainSplitter2.Panel2.ResumeLayout(False)
        Me.MainSplitter2.Panel2.PerformLayout()
        CType(Me.MainSplitter2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainSplitter2.ResumeLayout(False)
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.HistoryTabPage.ResumeLayout(False)
        Me.HistoryTabPage.PerformLayout()
        Me.ContentPanel2.ResumeLayout(False)
        Me.ContentPanel2.PerformLayout()
        CType(Me.AmountBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CodeTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SummaryTabPage.ResumeLayout(False)
        Me.SummaryTabPage.PerformLayout()
        Me.ResultPanel.ResumeLayout(False)
        Me.ResultPanel.PerformLayout()
        Me.ButtonPanel.ResumeLayout(False)
        CType(Me.CommandHolder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainMenu.ResumeLayout(False)
        Me.MainMenu.PerformLayout()
        CType(Me.ValidationProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
