Partial Class ConfigurationForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConfigurationForm))
        Me.NotesLabel = New System.Windows.Forms.Label()
        Me.DateLabel = New System.Windows.Forms.Label()
        Me.OwnerLabel = New System.Windows.Forms.Label()
        Me.NameTextBox = New System.Windows.Forms.TextBox()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.DetailsPanel = New System.Windows.Forms.Panel()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.RevisionLabel = New System.Windows.Forms.Label()
        Me.HintLabel2 = New System.Windows.Forms.Label()
        Me.CreatedLabel = New System.Windows.Forms.Label()
        Me.AuthorLabel = New System.Windows.Forms.Label()
        Me.EditorLabel = New System.Windows.Forms.Label()
        Me.PathLabel = New System.Windows.Forms.Label()
        Me.SizeLabel = New System.Windows.Forms.Label()
        Me.TimeLabel = New System.Windows.Forms.Label()
        Me.CountLabel = New System.Windows.Forms.Label()
        Me.LimitLabel = New System.Windows.Forms.Label()
        Me.OffsetLabel = New System.Windows.Forms.Label()
        Me.WidthLabel = New System.Windows.Forms.Label()
        Me.HeightLabel = New System.Windows.Forms.Label()
        Me.ApplyButton2 = New System.Windows.Forms.Button()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.NewButton = New System.Windows.Forms.Button()
        Me.ContentPanel = New System.Windows.Forms.Panel()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.ButtonPanel = New System.Windows.Forms.Panel()
        Me.ToggleButton = New System.Windows.Forms.Button()
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.SecondOptionRadio2 = New System.Windows.Forms.RadioButton()
        Me.FirstOptionRadio2 = New System.Windows.Forms.RadioButton()
        Me.HintLabel = New System.Windows.Forms.Label()
        Me.OptionsGroup = New System.Windows.Forms.GroupBox()
        Me.FirstOptionRadio = New System.Windows.Forms.RadioButton()
        Me.SecondOptionRadio = New System.Windows.Forms.RadioButton()
        Me.ValueLabel = New System.Windows.Forms.Label()
        Me.ThirdOptionRadio = New System.Windows.Forms.RadioButton()
        Me.FourthOptionRadio = New System.Windows.Forms.RadioButton()
        Me.FifthOptionRadio = New System.Windows.Forms.RadioButton()
        Me.FilterPanel = New System.Windows.Forms.Panel()
        Me.MainTabs = New System.Windows.Forms.TabControl()
        Me.GeneralTab = New System.Windows.Forms.TabPage()
        Me.GeneralPanel = New System.Windows.Forms.Panel()
        Me.DetailTabs = New System.Windows.Forms.TabControl()
        Me.DetailTab = New System.Windows.Forms.TabPage()
        Me.DetailPanel = New System.Windows.Forms.Panel()
        Me.ListPanel = New System.Windows.Forms.Panel()
        Me.FooterPanel = New System.Windows.Forms.Panel()
        Me.FooterLabel = New System.Windows.Forms.Label()
        Me.BrowseButton2 = New System.Windows.Forms.Button()
        Me.RefreshButton = New System.Windows.Forms.Button()
        Me.ResultGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.LogTab = New System.Windows.Forms.TabPage()
        Me.LogPanel = New System.Windows.Forms.Panel()
        Me.EditButton2 = New System.Windows.Forms.Button()
        Me.EditButton = New System.Windows.Forms.Button()
        Me.RenameTextBox = New System.Windows.Forms.TextBox()
        Me.AddButton = New System.Windows.Forms.Button()
        Me.ItemGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.SidePanel = New System.Windows.Forms.Panel()
        Me.ExportButton = New System.Windows.Forms.Button()
        Me.ApplyButton3 = New System.Windows.Forms.Button()
        Me.ApplyButton = New System.Windows.Forms.Button()
        Me.BottomPanel = New System.Windows.Forms.Panel()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.DetailLabel = New System.Windows.Forms.Label()
        Me.CaptionLabel = New System.Windows.Forms.Label()
        Me.DetailsTab = New System.Windows.Forms.TabPage()
        Me.NoteLabel = New System.Windows.Forms.Label()
        Me.HelpProvider = New System.Windows.Forms.HelpProvider()
        Me.PageTree = New StudentListControl()
        Me.PageGrid = New AdvancedSearchControl()
        Me.DetailsPanel.SuspendLayout()
        Me.ContentPanel.SuspendLayout()
        Me.ButtonPanel.SuspendLayout()
        Me.OptionsGroup.SuspendLayout()
        Me.MainTabs.SuspendLayout()
        Me.GeneralTab.SuspendLayout()
        Me.GeneralPanel.SuspendLayout()
        Me.DetailTabs.SuspendLayout()
        Me.DetailTab.SuspendLayout()
        Me.DetailPanel.SuspendLayout()
        Me.ListPanel.SuspendLayout()
        Me.FooterPanel.SuspendLayout()
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LogTab.SuspendLayout()
        Me.LogPanel.SuspendLayout()
        CType(Me.ItemGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SidePanel.SuspendLayout()
        Me.BottomPanel.SuspendLayout()
        Me.DetailsTab.SuspendLayout()
        Me.SuspendLayout()
        '
        'NotesLabel
        '
        Me.NotesLabel.BackColor = System.Drawing.Color.Transparent
        Me.NotesLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.NotesLabel, StringTable.GetString(125807))
        Me.NotesLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NotesLabel.Name = StringTable.GetString(125807)
        Me.HelpProvider.SetShowHelp(Me.NotesLabel, CBool(resources.GetObject(StringTable.GetString(125844))))
        '
        'DateLabel
        '
        Me.DateLabel.BackColor = System.Drawing.Color.Transparent
        Me.DateLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.DateLabel, StringTable.GetString(125899))
        Me.DateLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DateLabel.Name = StringTable.GetString(125899)
        Me.HelpProvider.SetShowHelp(Me.DateLabel, CBool(resources.GetObject(StringTable.GetString(125946))))
        '
        'OwnerLabel
        '
        Me.OwnerLabel.BackColor = System.Drawing.Color.Transparent
        Me.OwnerLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.OwnerLabel, StringTable.GetString(126011))
        Me.OwnerLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OwnerLabel.Name = StringTable.GetString(126011)
        Me.HelpProvider.SetShowHelp(Me.OwnerLabel, CBool(resources.GetObject(StringTable.GetString(126046))))
        '
        'NameTextBox
        '
        Me.NameTextBox.AcceptsReturn = True
        Me.NameTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.NameTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.NameTextBox, StringTable.GetString(7038))
        Me.NameTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.NameTextBox.Name = StringTable.GetString(7038)
        Me.HelpProvider.SetShowHelp(Me.NameTextBox, CBool(resources.GetObject(StringTable.GetString(32750))))
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.DescriptionLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.DescriptionLabel, StringTable.GetString(126099))
        Me.DescriptionLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DescriptionLabel.Name = StringTable.GetString(126099)
        Me.HelpProvider.SetShowHelp(Me.DescriptionLabel, CBool(resources.GetObject(StringTable.GetString(126132))))
        '
        'DetailsPanel
        '
        Me.DetailsPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.DetailsPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DetailsPanel.Controls.Add(Me.NotesLabel)
        Me.DetailsPanel.Controls.Add(Me.DateLabel)
        Me.DetailsPanel.Controls.Add(Me.OwnerLabel)
        Me.DetailsPanel.Controls.Add(Me.DescriptionLabel)
        Me.DetailsPanel.Controls.Add(Me.CodeLabel)
        Me.DetailsPanel.Controls.Add(Me.RevisionLabel)
        Me.DetailsPanel.Controls.Add(Me.HintLabel2)
        Me.DetailsPanel.Controls.Add(Me.CreatedLabel)
        Me.DetailsPanel.Controls.Add(Me.AuthorLabel)
        Me.DetailsPanel.Controls.Add(Me.EditorLabel)
        Me.DetailsPanel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.DetailsPanel, StringTable.GetString(126183))
        Me.DetailsPanel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DetailsPanel.Name = StringTable.GetString(126183)
        Me.HelpProvider.SetShowHelp(Me.DetailsPanel, CBool(resources.GetObject(StringTable.GetString(126230))))
        Me.DetailsPanel.TabStop = True
        '
        'CodeLabel
        '
        Me.CodeLabel.BackColor = System.Drawing.Color.Transparent
        Me.CodeLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.CodeLabel, StringTable.GetString(126295))
        Me.CodeLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CodeLabel.Name = StringTable.GetString(126295)
        Me.HelpProvider.SetShowHelp(Me.CodeLabel, CBool(resources.GetObject(StringTable.GetString(126342))))
        '
        'RevisionLabel
        '
        Me.RevisionLabel.BackColor = System.Drawing.Color.Transparent
        Me.RevisionLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.RevisionLabel, StringTable.GetString(126407))
        Me.RevisionLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RevisionLabel.Name = StringTable.GetString(126407)
        Me.HelpProvider.SetShowHelp(Me.RevisionLabel, CBool(resources.GetObject(StringTable.GetString(126446))))
        '
        'HintLabel2
        '
        Me.HintLabel2.BackColor = System.Drawing.Color.Transparent
        Me.HintLabel2.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.HintLabel2, StringTable.GetString(126503))
        Me.HintLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HintLabel2.Name = StringTable.GetString(126503)
        Me.HelpProvider.SetShowHelp(Me.HintLabel2, CBool(resources.GetObject(StringTable.GetString(126542))))
        '
        'CreatedLabel
        '
        Me.CreatedLabel.BackColor = System.Drawing.Color.Transparent
        Me.CreatedLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.CreatedLabel, StringTable.GetString(126599))
        Me.CreatedLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CreatedLabel.Name = StringTable.GetString(126599)
        Me.HelpProvider.SetShowHelp(Me.CreatedLabel, CBool(resources.GetObject(StringTable.GetString(126636))))
        '
        'AuthorLabel
        '
        Me.AuthorLabel.BackColor = System.Drawing.Color.Transparent
        Me.AuthorLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.AuthorLabel, StringTable.GetString(126691))
        Me.AuthorLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AuthorLabel.Name = StringTable.GetString(126691)
        Me.HelpProvider.SetShowHelp(Me.AuthorLabel, CBool(resources.GetObject(StringTable.GetString(126722))))
        '
        'EditorLabel
        '
        Me.EditorLabel.BackColor = System.Drawing.Color.Transparent
        Me.EditorLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.EditorLabel, StringTable.GetString(126771))
        Me.EditorLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EditorLabel.Name = StringTable.GetString(126771)
        Me.HelpProvider.SetShowHelp(Me.EditorLabel, CBool(resources.GetObject(StringTable.GetString(126808))))
        '
        'PathLabel
        '
        Me.PathLabel.BackColor = System.Drawing.Color.Transparent
        Me.PathLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.PathLabel, StringTable.GetString(126863))
        Me.PathLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PathLabel.Name = StringTable.GetString(126863)
        Me.HelpProvider.SetShowHelp(Me.PathLabel, CBool(resources.GetObject(StringTable.GetString(126894))))
        '
        'SizeLabel
        '
        Me.SizeLabel.BackColor = System.Drawing.Color.Transparent
        Me.SizeLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.SizeLabel, StringTable.GetString(126943))
        Me.SizeLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SizeLabel.Name = StringTable.GetString(126943)
        Me.HelpProvider.SetShowHelp(Me.SizeLabel, CBool(resources.GetObject(StringTable.GetString(126974))))
        '
        'TimeLabel
        '
        Me.TimeLabel.BackColor = System.Drawing.Color.Transparent
        Me.TimeLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.TimeLabel, StringTable.GetString(127023))
        Me.TimeLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TimeLabel.Name = StringTable.GetString(127023)
        Me.HelpProvider.SetShowHelp(Me.TimeLabel, CBool(resources.GetObject(StringTable.GetString(127052))))
        '
        'CountLabel
        '
        Me.CountLabel.BackColor = System.Drawing.Color.Transparent
        Me.CountLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.CountLabel, StringTable.GetString(127099))
        Me.CountLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CountLabel.Name = StringTable.GetString(127099)
        Me.HelpProvider.SetShowHelp(Me.CountLabel, CBool(resources.GetObject(StringTable.GetString(127128))))
        '
        'LimitLabel
        '
        Me.LimitLabel.BackColor = System.Drawing.Color.Transparent
        Me.LimitLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.LimitLabel, StringTable.GetString(127175))
        Me.LimitLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LimitLabel.Name = StringTable.GetString(127175)
        Me.HelpProvider.SetShowHelp(Me.LimitLabel, CBool(resources.GetObject(StringTable.GetString(127204))))
        '
        'OffsetLabel
        '
        Me.OffsetLabel.BackColor = System.Drawing.Color.Transparent
        Me.OffsetLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.OffsetLabel, StringTable.GetString(127251))
        Me.OffsetLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OffsetLabel.Name = StringTable.GetString(127251)
        Me.HelpProvider.SetShowHelp(Me.OffsetLabel, CBool(resources.GetObject(StringTable.GetString(127280))))
        '
        'WidthLabel
        '
        Me.WidthLabel.BackColor = System.Drawing.Color.Transparent
        Me.WidthLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.WidthLabel, StringTable.GetString(127327))
        Me.WidthLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.WidthLabel.Name = StringTable.GetString(127327)
        Me.HelpProvider.SetShowHelp(Me.WidthLabel, CBool(resources.GetObject(StringTable.GetString(127356))))
        '
        'HeightLabel
        '
        Me.HeightLabel.BackColor = System.Drawing.Color.Transparent
        Me.HeightLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.HeightLabel, StringTable.GetString(127403))
        Me.HeightLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HeightLabel.Name = StringTable.GetString(127403)
        Me.HelpProvider.SetShowHelp(Me.HeightLabel, CBool(resources.GetObject(StringTable.GetString(127432))))
        '
        'ApplyButton2
        '
        resources.ApplyResources(Me.ApplyButton2, StringTable.GetString(127479))
        Me.ApplyButton2.BackColor = System.Drawing.SystemColors.Control
        Me.ApplyButton2.Name = StringTable.GetString(127479)
        Me.HelpProvider.SetShowHelp(Me.ApplyButton2, CBool(resources.GetObject(StringTable.GetString(127522))))
        Me.ApplyButton2.UseVisualStyleBackColor = False
        '
        'CancelButton
        '
        resources.ApplyResources(Me.CancelButton, StringTable.GetString(8196))
        Me.CancelButton.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.Name = StringTable.GetString(8196)
        Me.HelpProvider.SetShowHelp(Me.CancelButton, CBool(resources.GetObject(StringTable.GetString(38665))))
        Me.CancelButton.UseVisualStyleBackColor = False
        '
        'NewButton
        '
        resources.ApplyResources(Me.NewButton, StringTable.GetString(123665))
        Me.NewButton.BackColor = System.Drawing.SystemColors.Control
        Me.NewButton.Name = StringTable.GetString(123665)
        Me.HelpProvider.SetShowHelp(Me.NewButton, CBool(resources.GetObject(StringTable.GetString(127583))))
        Me.NewButton.UseVisualStyleBackColor = False
        '
        'ContentPanel
        '
        resources.ApplyResources(Me.ContentPanel, StringTable.GetString(127640))
        Me.ContentPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ContentPanel.Controls.Add(Me.PageTree)
        Me.ContentPanel.Name = StringTable.GetString(127640)
        Me.HelpProvider.SetShowHelp(Me.ContentPanel, CBool(resources.GetObject(StringTable.GetString(127677))))
        '
        'DeleteButton
        '
        resources.ApplyResources(Me.DeleteButton, StringTable.GetString(108047))
        Me.DeleteButton.BackColor = System.Drawing.SystemColors.Control
        Me.DeleteButton.Name = StringTable.GetString(108047)
        Me.HelpProvider.SetShowHelp(Me.DeleteButton, CBool(resources.GetObject(StringTable.GetString(127732))))
        Me.DeleteButton.UseVisualStyleBackColor = False
        '
        'ButtonPanel
        '
        resources.ApplyResources(Me.ButtonPanel, StringTable.GetString(4531))
        Me.ButtonPanel.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonPanel.Controls.Add(Me.ToggleButton)
        Me.ButtonPanel.Controls.Add(Me.BrowseButton)
        Me.ButtonPanel.Controls.Add(Me.CancelButton)
        Me.ButtonPanel.Controls.Add(Me.ApplyButton2)
        Me.ButtonPanel.Controls.Add(Me.NewButton)
        Me.ButtonPanel.Controls.Add(Me.SecondOptionRadio2)
        Me.ButtonPanel.Controls.Add(Me.FirstOptionRadio2)
        Me.ButtonPanel.Controls.Add(Me.HintLabel)
        Me.ButtonPanel.Controls.Add(Me.DeleteButton)
        Me.ButtonPanel.Controls.Add(Me.ContentPanel)
        Me.ButtonPanel.Controls.Add(Me.OptionsGroup)
        Me.ButtonPanel.Controls.Add(Me.MainTabs)
        Me.ButtonPanel.Name = StringTable.GetString(4531)
        Me.HelpProvider.SetShowHelp(Me.ButtonPanel, CBool(resources.GetObject(StringTable.GetString(37218))))
        '
        'ToggleButton
        '
        Me.ToggleButton.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ToggleButton, StringTable.GetString(127783))
        Me.ToggleButton.Name = StringTable.GetString(127783)
        Me.HelpProvider.SetShowHelp(Me.ToggleButton, CBool(resources.GetObject(StringTable.GetString(127836))))
        Me.ToggleButton.UseVisualStyleBackColor = False
        '
        'BrowseButton
        '
        Me.BrowseButton.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.BrowseButton, StringTable.GetString(127907))
        Me.BrowseButton.Name = StringTable.GetString(127907)
        Me.HelpProvider.SetShowHelp(Me.BrowseButton, CBool(resources.GetObject(StringTable.GetString(127964))))
        Me.BrowseButton.UseVisualStyleBackColor = False
        '
        'SecondOptionRadio2
        '
        resources.ApplyResources(Me.SecondOptionRadio2, StringTable.GetString(128039))
        Me.SecondOptionRadio2.Name = StringTable.GetString(128039)
        Me.HelpProvider.SetShowHelp(Me.SecondOptionRadio2, CBool(resources.GetObject(StringTable.GetString(128090))))
        Me.SecondOptionRadio2.UseVisualStyleBackColor = True
        '
        'FirstOptionRadio2
        '
        resources.ApplyResources(Me.FirstOptionRadio2, StringTable.GetString(128159))
        Me.FirstOptionRadio2.Checked = True
        Me.FirstOptionRadio2.Name = StringTable.GetString(128159)
        Me.HelpProvider.SetShowHelp(Me.FirstOptionRadio2, CBool(resources.GetObject(StringTable.GetString(128206))))
        Me.FirstOptionRadio2.TabStop = True
        Me.FirstOptionRadio2.UseVisualStyleBackColor = True
        '
        'HintLabel
        '
        resources.ApplyResources(Me.HintLabel, StringTable.GetString(128271))
        Me.HintLabel.BackColor = System.Drawing.Color.Blue
        Me.HintLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.HintLabel.ForeColor = System.Drawing.Color.White
        Me.HintLabel.Name = StringTable.GetString(128271)
        Me.HelpProvider.SetShowHelp(Me.HintLabel, CBool(resources.GetObject(StringTable.GetString(128310))))
        '
        'OptionsGroup
        '
        Me.OptionsGroup.BackColor = System.Drawing.SystemColors.Window
        Me.OptionsGroup.Controls.Add(Me.FirstOptionRadio)
        Me.OptionsGroup.Controls.Add(Me.SecondOptionRadio)
        Me.OptionsGroup.Controls.Add(Me.ValueLabel)
        Me.OptionsGroup.Controls.Add(Me.ThirdOptionRadio)
        Me.OptionsGroup.Controls.Add(Me.FourthOptionRadio)
        Me.OptionsGroup.Controls.Add(Me.FifthOptionRadio)
        Me.OptionsGroup.Controls.Add(Me.FilterPanel)
        Me.OptionsGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.OptionsGroup, StringTable.GetString(128367))
        Me.OptionsGroup.Name = StringTable.GetString(128367)
        Me.HelpProvider.SetShowHelp(Me.OptionsGroup, CBool(resources.GetObject(StringTable.GetString(128388))))
        Me.OptionsGroup.TabStop = False
        '
        'FirstOptionRadio
        '
        Me.FirstOptionRadio.BackColor = System.Drawing.SystemColors.ControlLight
        resources.ApplyResources(Me.FirstOptionRadio, StringTable.GetString(128427))
        Me.FirstOptionRadio.Name = StringTable.GetString(128427)
        Me.HelpProvider.SetShowHelp(Me.FirstOptionRadio, CBool(resources.GetObject(StringTable.GetString(128462))))
        Me.FirstOptionRadio.Tag = StringTable.GetString(128515)
        Me.FirstOptionRadio.UseVisualStyleBackColor = False
        '
        'SecondOptionRadio
        '
        resources.ApplyResources(Me.SecondOptionRadio, StringTable.GetString(128532))
        Me.SecondOptionRadio.Name = StringTable.GetString(128532)
        Me.HelpProvider.SetShowHelp(Me.SecondOptionRadio, CBool(resources.GetObject(StringTable.GetString(128573))))
        Me.SecondOptionRadio.Tag = StringTable.GetString(128632)
        '
        'ValueLabel
        '
        resources.ApplyResources(Me.ValueLabel, StringTable.GetString(446))
        Me.ValueLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ValueLabel.Name = StringTable.GetString(446)
        Me.HelpProvider.SetShowHelp(Me.ValueLabel, CBool(resources.GetObject(StringTable.GetString(12760))))
        '
        'ThirdOptionRadio
        '
        resources.ApplyResources(Me.ThirdOptionRadio, StringTable.GetString(128655))
        Me.ThirdOptionRadio.Name = StringTable.GetString(128655)
        Me.HelpProvider.SetShowHelp(Me.ThirdOptionRadio, CBool(resources.GetObject(StringTable.GetString(128688))))
        Me.ThirdOptionRadio.Tag = StringTable.GetString(128739)
        '
        'FourthOptionRadio
        '
        resources.ApplyResources(Me.FourthOptionRadio, StringTable.GetString(128754))
        Me.FourthOptionRadio.Name = StringTable.GetString(128754)
        Me.HelpProvider.SetShowHelp(Me.FourthOptionRadio, CBool(resources.GetObject(StringTable.GetString(128791))))
        Me.FourthOptionRadio.Tag = StringTable.GetString(128846)
        '
        'FifthOptionRadio
        '
        Me.FifthOptionRadio.Checked = True
        resources.ApplyResources(Me.FifthOptionRadio, StringTable.GetString(128865))
        Me.FifthOptionRadio.Name = StringTable.GetString(128865)
        Me.HelpProvider.SetShowHelp(Me.FifthOptionRadio, CBool(resources.GetObject(StringTable.GetString(128890))))
        Me.FifthOptionRadio.TabStop = True
        Me.FifthOptionRadio.Tag = StringTable.GetString(63193)
        '
        'FilterPanel
        '
        Me.FilterPanel.BackColor = System.Drawing.SystemColors.ControlLight
        resources.ApplyResources(Me.FilterPanel, StringTable.GetString(5315))
        Me.FilterPanel.Name = StringTable.GetString(5315)
        Me.HelpProvider.SetShowHelp(Me.FilterPanel, CBool(resources.GetObject(StringTable.GetString(38276))))
        '
        'MainTabs
        '
        Me.MainTabs.Controls.Add(Me.GeneralTab)
        Me.MainTabs.Controls.Add(Me.DetailsTab)
        resources.ApplyResources(Me.MainTabs, StringTable.GetString(4320))
        Me.MainTabs.Name = StringTable.GetString(4320)
        Me.MainTabs.SelectedIndex = 0
        Me.HelpProvider.SetShowHelp(Me.MainTabs, CBool(resources.GetObject(StringTable.GetString(128933))))
        '
        'GeneralTab
        '
        Me.GeneralTab.Controls.Add(Me.GeneralPanel)
        resources.ApplyResources(Me.GeneralTab, StringTable.GetString(128974))
        Me.GeneralTab.Name = StringTable.GetString(128974)
        Me.HelpProvider.SetShowHelp(Me.GeneralTab, CBool(resources.GetObject(StringTable.GetString(128991))))
        Me.GeneralTab.UseVisualStyleBackColor = True
        '
        'GeneralPanel
        '
        Me.GeneralPanel.BackColor = System.Drawing.Color.DarkKhaki
        Me.GeneralPanel.Controls.Add(Me.DetailTabs)
        Me.GeneralPanel.Controls.Add(Me.SidePanel)
        resources.ApplyResources(Me.GeneralPanel, StringTable.GetString(129026))
        Me.GeneralPanel.Name = StringTable.GetString(129026)
        Me.HelpProvider.SetShowHelp(Me.GeneralPanel, CBool(resources.GetObject(StringTable.GetString(129055))))
        '
        'DetailTabs
        '
        Me.DetailTabs.Controls.Add(Me.DetailTab)
        Me.DetailTabs.Controls.Add(Me.LogTab)
        resources.ApplyResources(Me.DetailTabs, StringTable.GetString(129102))
        Me.DetailTabs.Name = StringTable.GetString(129102)
        Me.DetailTabs.SelectedIndex = 0
        Me.HelpProvider.SetShowHelp(Me.DetailTabs, CBool(resources.GetObject(StringTable.GetString(129125))))
        '
        'DetailTab
        '
        Me.DetailTab.Controls.Add(Me.DetailPanel)
        resources.ApplyResources(Me.DetailTab, StringTable.GetString(129166))
        Me.DetailTab.Name = StringTable.GetString(129166)
        Me.HelpProvider.SetShowHelp(Me.DetailTab, CBool(resources.GetObject(StringTable.GetString(129183))))
        '
        'DetailPanel
        '
        Me.DetailPanel.Controls.Add(Me.ListPanel)
        Me.DetailPanel.Controls.Add(Me.ResultGrid)
        resources.ApplyResources(Me.DetailPanel, StringTable.GetString(129218))
        Me.DetailPanel.Name = StringTable.GetString(129218)
        Me.HelpProvider.SetShowHelp(Me.DetailPanel, CBool(resources.GetObject(StringTable.GetString(129249))))
        '
        'ListPanel
        '
        Me.ListPanel.Controls.Add(Me.FooterPanel)
        resources.ApplyResources(Me.ListPanel, StringTable.GetString(433))
        Me.ListPanel.Name = StringTable.GetString(433)
        Me.HelpProvider.SetShowHelp(Me.ListPanel, CBool(resources.GetObject(StringTable.GetString(32194))))
        '
        'FooterPanel
        '
        Me.FooterPanel.BackColor = System.Drawing.SystemColors.Control
        Me.FooterPanel.Controls.Add(Me.FooterLabel)
        Me.FooterPanel.Controls.Add(Me.BrowseButton2)
        Me.FooterPanel.Controls.Add(Me.RefreshButton)
        resources.ApplyResources(Me.FooterPanel, StringTable.GetString(129298))
        Me.FooterPanel.Name = StringTable.GetString(129298)
        Me.HelpProvider.SetShowHelp(Me.FooterPanel, CBool(resources.GetObject(StringTable.GetString(129337))))
        '
        'FooterLabel
        '
        Me.FooterLabel.BackColor = System.Drawing.SystemColors.Control
        Me.FooterLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FooterLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.FooterLabel, StringTable.GetString(129394))
        Me.FooterLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FooterLabel.Name = StringTable.GetString(129394)
        Me.HelpProvider.SetShowHelp(Me.FooterLabel, CBool(resources.GetObject(StringTable.GetString(129431))))
        '
        'BrowseButton2
        '
        Me.BrowseButton2.BackColor = System.Drawing.SystemColors.Control
        Me.BrowseButton2.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.BrowseButton2, StringTable.GetString(129486))
        Me.BrowseButton2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BrowseButton2.Name = StringTable.GetString(129486)
        Me.HelpProvider.SetShowHelp(Me.BrowseButton2, CBool(resources.GetObject(StringTable.GetString(129535))))
        Me.BrowseButton2.UseVisualStyleBackColor = False
        '
        'RefreshButton
        '
        Me.RefreshButton.BackColor = System.Drawing.SystemColors.Control
        Me.RefreshButton.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.RefreshButton, StringTable.GetString(129602))
        Me.RefreshButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RefreshButton.Name = StringTable.GetString(129602)
        Me.HelpProvider.SetShowHelp(Me.RefreshButton, CBool(resources.GetObject(StringTable.GetString(129643))))
        Me.RefreshButton.UseVisualStyleBackColor = False
        '
        'ResultGrid
        '
        Me.ResultGrid.AllowEditing = False
        resources.ApplyResources(Me.ResultGrid, StringTable.GetString(77799))
        Me.ResultGrid.ExtendLastCol = True
        Me.ResultGrid.Name = StringTable.GetString(77799)
        Me.ResultGrid.Rows.Count = 9
        Me.ResultGrid.Rows.DefaultSize = 19
        Me.HelpProvider.SetShowHelp(Me.ResultGrid, CBool(resources.GetObject(StringTable.GetString(129702))))
        Me.ResultGrid.StyleInfo = resources.GetString(StringTable.GetString(77834))
        '
        'LogTab
        '
        Me.LogTab.Controls.Add(Me.LogPanel)
        resources.ApplyResources(Me.LogTab, StringTable.GetString(129755))
        Me.LogTab.Name = StringTable.GetString(129755)
        Me.HelpProvider.SetShowHelp(Me.LogTab, CBool(resources.GetObject(StringTable.GetString(129772))))
        '
        'LogPanel
        '
        Me.LogPanel.Controls.Add(Me.EditButton2)
        Me.LogPanel.Controls.Add(Me.EditButton)
        Me.LogPanel.Controls.Add(Me.RenameTextBox)
        Me.LogPanel.Controls.Add(Me.AddButton)
        Me.LogPanel.Controls.Add(Me.ItemGrid)
        resources.ApplyResources(Me.LogPanel, StringTable.GetString(129807))
        Me.LogPanel.Name = StringTable.GetString(129807)
        Me.HelpProvider.SetShowHelp(Me.LogPanel, CBool(resources.GetObject(StringTable.GetString(129846))))
        '
        'EditButton2
        '
        Me.EditButton2.BackColor = System.Drawing.SystemColors.Control
        Me.EditButton2.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.EditButton2, StringTable.GetString(129903))
        Me.EditButton2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EditButton2.Name = StringTable.GetString(129903)
        Me.HelpProvider.SetShowHelp(Me.EditButton2, CBool(resources.GetObject(StringTable.GetString(129950))))
        Me.EditButton2.UseVisualStyleBackColor = False
        '
        'EditButton
        '
        Me.EditButton.BackColor = System.Drawing.SystemColors.Control
        Me.EditButton.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.EditButton, StringTable.GetString(130015))
        Me.EditButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EditButton.Name = StringTable.GetString(130015)
        Me.HelpProvider.SetShowHelp(Me.EditButton, CBool(resources.GetObject(StringTable.GetString(130040))))
        Me.EditButton.UseVisualStyleBackColor = False
        '
        'RenameTextBox
        '
        Me.RenameTextBox.AcceptsReturn = True
        Me.RenameTextBox.BackColor = System.Drawing.SystemColors.Info
        Me.RenameTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RenameTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.RenameTextBox, StringTable.GetString(130083))
        Me.RenameTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.RenameTextBox.Name = StringTable.GetString(130083)
        Me.HelpProvider.SetShowHelp(Me.RenameTextBox, CBool(resources.GetObject(StringTable.GetString(130136))))
        '
        'AddButton
        '
        Me.AddButton.BackColor = System.Drawing.SystemColors.Control
        Me.AddButton.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.AddButton, StringTable.GetString(130207))
        Me.AddButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AddButton.Name = StringTable.GetString(130207)
        Me.HelpProvider.SetShowHelp(Me.AddButton, CBool(resources.GetObject(StringTable.GetString(130254))))
        Me.AddButton.UseVisualStyleBackColor = False
        '
        'ItemGrid
        '
        Me.ItemGrid.AllowEditing = False
        Me.ItemGrid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.ItemGrid.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.ItemGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.ItemGrid.BackColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.ItemGrid, StringTable.GetString(130319))
        Me.ItemGrid.ExtendLastCol = True
        Me.ItemGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.ItemGrid.Name = StringTable.GetString(130319)
        Me.ItemGrid.Rows.Count = 3
        Me.ItemGrid.Rows.DefaultSize = 19
        Me.ItemGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.HelpProvider.SetShowHelp(Me.ItemGrid, CBool(resources.GetObject(StringTable.GetString(130368))))
        Me.ItemGrid.StyleInfo = resources.GetString(StringTable.GetString(130435))
        '
        'SidePanel
        '
        Me.SidePanel.BackColor = System.Drawing.SystemColors.Menu
        Me.SidePanel.Controls.Add(Me.ExportButton)
        Me.SidePanel.Controls.Add(Me.ApplyButton3)
        Me.SidePanel.Controls.Add(Me.ApplyButton)
        Me.SidePanel.Controls.Add(Me.BottomPanel)
        Me.SidePanel.Controls.Add(Me.NameTextBox)
        Me.SidePanel.Controls.Add(Me.DetailsPanel)
        Me.SidePanel.Controls.Add(Me.CaptionLabel)
        Me.SidePanel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.SidePanel, StringTable.GetString(130504))
        Me.SidePanel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SidePanel.Name = StringTable.GetString(130504)
        Me.HelpProvider.SetShowHelp(Me.SidePanel, CBool(resources.GetObject(StringTable.GetString(130523))))
        Me.SidePanel.TabStop = True
        '
        'ExportButton
        '
        Me.ExportButton.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ExportButton, StringTable.GetString(130560))
        Me.ExportButton.Name = StringTable.GetString(130560)
        Me.HelpProvider.SetShowHelp(Me.ExportButton, CBool(resources.GetObject(StringTable.GetString(130599))))
        Me.ExportButton.UseVisualStyleBackColor = False
        '
        'ApplyButton3
        '
        Me.ApplyButton3.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ApplyButton3, StringTable.GetString(130656))
        Me.ApplyButton3.Name = StringTable.GetString(130656)
        Me.HelpProvider.SetShowHelp(Me.ApplyButton3, CBool(resources.GetObject(StringTable.GetString(130709))))
        Me.ApplyButton3.UseVisualStyleBackColor = False
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ApplyButton, StringTable.GetString(130780))
        Me.ApplyButton.Name = StringTable.GetString(130780)
        Me.HelpProvider.SetShowHelp(Me.ApplyButton, CBool(resources.GetObject(StringTable.GetString(130815))))
        Me.ApplyButton.UseVisualStyleBackColor = False
        '
        'BottomPanel
        '
        Me.BottomPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BottomPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BottomPanel.Controls.Add(Me.InfoLabel)
        Me.BottomPanel.Controls.Add(Me.DetailLabel)
        Me.BottomPanel.Controls.Add(Me.PathLabel)
        Me.BottomPanel.Controls.Add(Me.SizeLabel)
        Me.BottomPanel.Controls.Add(Me.TimeLabel)
        Me.BottomPanel.Controls.Add(Me.CountLabel)
        Me.BottomPanel.Controls.Add(Me.LimitLabel)
        Me.BottomPanel.Controls.Add(Me.OffsetLabel)
        Me.BottomPanel.Controls.Add(Me.WidthLabel)
        Me.BottomPanel.Controls.Add(Me.HeightLabel)
        Me.BottomPanel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.BottomPanel, StringTable.GetString(130868))
        Me.BottomPanel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BottomPanel.Name = StringTable.GetString(130868)
        Me.HelpProvider.SetShowHelp(Me.BottomPanel, CBool(resources.GetObject(StringTable.GetString(130885))))
        Me.BottomPanel.TabStop = True
        '
        'InfoLabel
        '
        Me.InfoLabel.BackColor = System.Drawing.Color.Transparent
        Me.InfoLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.InfoLabel, StringTable.GetString(130920))
        Me.InfoLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.InfoLabel.Name = StringTable.GetString(130920)
        Me.HelpProvider.SetShowHelp(Me.InfoLabel, CBool(resources.GetObject(StringTable.GetString(130951))))
        '
        'DetailLabel
        '
        Me.DetailLabel.BackColor = System.Drawing.Color.Transparent
        Me.DetailLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.DetailLabel, StringTable.GetString(131000))
        Me.DetailLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DetailLabel.Name = StringTable.GetString(131000)
        Me.HelpProvider.SetShowHelp(Me.DetailLabel, CBool(resources.GetObject(StringTable.GetString(131031))))
        '
        'CaptionLabel
        '
        Me.CaptionLabel.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.CaptionLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CaptionLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.CaptionLabel, StringTable.GetString(55317))
        Me.CaptionLabel.ForeColor = System.Drawing.Color.White
        Me.CaptionLabel.Name = StringTable.GetString(55317)
        Me.HelpProvider.SetShowHelp(Me.CaptionLabel, CBool(resources.GetObject(StringTable.GetString(67568))))
        '
        'DetailsTab
        '
        Me.DetailsTab.Controls.Add(Me.PageGrid)
        resources.ApplyResources(Me.DetailsTab, StringTable.GetString(131080))
        Me.DetailsTab.Name = StringTable.GetString(131080)
        Me.HelpProvider.SetShowHelp(Me.DetailsTab, CBool(resources.GetObject(StringTable.GetString(131097))))
        Me.DetailsTab.UseVisualStyleBackColor = True
        '
        'NoteLabel
        '
        Me.NoteLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.NoteLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.NoteLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.NoteLabel, StringTable.GetString(119743))
        Me.NoteLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NoteLabel.Name = StringTable.GetString(119743)
        Me.HelpProvider.SetShowHelp(Me.NoteLabel, CBool(resources.GetObject(StringTable.GetString(131132))))
        '
        'PageTree
        '
        Me.PageTree.SearchEntireFamily = False
        Me.PageTree.StudentFilter = StringTable.GetString(63193)
        resources.ApplyResources(Me.PageTree, StringTable.GetString(108080))
        Me.PageTree.Name = StringTable.GetString(108080)
        Me.PageTree.MatchAnyTerm = False
        Me.PageTree.PanelFilterVisible = False
        Me.HelpProvider.SetShowHelp(Me.PageTree, CBool(resources.GetObject(StringTable.GetString(108113))))
        Me.PageTree.LabelStudentCountVisible = True
        Me.PageTree.SelectedStudentId = -1
        Me.PageTree.AdvancedSearch = Me.PageGrid
        '
        'PageGrid
        '
        resources.ApplyResources(Me.PageGrid, StringTable.GetString(131171))
        Me.PageGrid.Name = StringTable.GetString(131171)
        Me.HelpProvider.SetShowHelp(Me.PageGrid, CBool(resources.GetObject(StringTable.GetString(131206))))
        Me.PageGrid.StudentList = Me.PageTree
        '
        'ConfigurationForm
        '
        resources.ApplyResources(Me, StringTable.GetString(509))
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(61, Byte), Integer))
        MyBase.CancelButton = Me.CancelButton
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.NoteLabel)
        Me.KeyPreview = True
        Me.Name = StringTable.GetString(131259)
        Me.HelpProvider.SetShowHelp(Me, CBool(resources.GetObject(StringTable.GetString(40613))))
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.DetailsPanel.ResumeLayout(False)
        Me.ContentPanel.ResumeLayout(False)
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.OptionsGroup.ResumeLayout(False)
        Me.OptionsGroup.PerformLayout()
        Me.MainTabs.ResumeLayout(False)
        Me.GeneralTab.ResumeLayout(False)
        Me.GeneralPanel.ResumeLayout(False)
        Me.DetailTabs.ResumeLayout(False)
        Me.DetailTab.ResumeLayout(False)
        Me.DetailPanel.ResumeLayout(False)
        Me.ListPanel.ResumeLayout(False)
        Me.FooterPanel.ResumeLayout(False)
        CType(Me.ResultGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LogTab.ResumeLayout(False)
        Me.LogPanel.ResumeLayout(False)
        Me.LogPanel.PerformLayout()
        CType(Me.ItemGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SidePanel.ResumeLayout(False)
        Me.SidePanel.PerformLayout()
        Me.BottomPanel.ResumeLayout(False)
        Me.DetailsTab.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
