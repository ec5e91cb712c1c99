Partial Class AttendanceForm2
    Inherits System.Windows.Forms.Form
    Implements Dialogs.IDocumentHandler
    Implements Dialogs.IPromptHandler
    Implements ChangeBroadcaster.ISubscriber

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponents()
        Me._components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AttendanceForm2))
        Me.StatusLabel2 = New System.Windows.Forms.Label
        Me.ActionButton = New System.Windows.Forms.Button
        Me.MainPanel = New System.Windows.Forms.Panel
        Me.ContentPanel = New System.Windows.Forms.Panel
        Me.DateLabel = New System.Windows.Forms.Label
        Me.ContentPanel2 = New System.Windows.Forms.Panel
        Me.OkButton = New System.Windows.Forms.Button
        Me.CancelButton2 = New System.Windows.Forms.Button
        Me.StatusLabel = New System.Windows.Forms.Label
        Me.FlexGridView = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.EmptyContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.EditMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.EditSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.CopyMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PasteMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SelectAllMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolsMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolsSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.AboutMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.PrintMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.FindMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReplaceMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PreviewMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PreviewSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.EditMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.OptionsSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.RecentMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UndoMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CommandDock = New C1.Win.C1Command.C1CommandDock
        Me.DockingTabs = New C1.Win.C1Command.C1DockingTab
        Me.FirstTabPage = New C1.Win.C1Command.C1DockingTabPage
        Me.ContentSplitter = New System.Windows.Forms.Splitter
        Me.Grid2 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.GridContextMenu2 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.RedoMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CutMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DetailsBox = New System.Windows.Forms.GroupBox
        Me.ApplyButton = New System.Windows.Forms.Button
        Me.HeaderLabel = New System.Windows.Forms.Label
        Me.DescriptionLabel = New System.Windows.Forms.Label
        Me.AmountLabel = New System.Windows.Forms.Label
        Me.DateLabel2 = New System.Windows.Forms.Label
        Me.TotalLabel = New System.Windows.Forms.Label
        Me.NoteLabel = New System.Windows.Forms.Label
        Me.SecondTabPage = New C1.Win.C1Command.C1DockingTabPage
        Me.DetailGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.CancelButton = New System.Windows.Forms.Button
        Me.CommandHolder = New C1.Win.C1Command.C1CommandHolder
        Me.AttendanceCommand = New C1.Win.C1Command.C1Command
        Me.CommandBar = New C1.Win.C1Command.C1Command
        Me.RefreshCommand = New C1.Win.C1Command.C1Command
        Me.CloseCommand = New C1.Win.C1Command.C1Command
        Me.SearchCommand = New C1.Win.C1Command.C1Command
        Me.ClearCommand = New C1.Win.C1Command.C1Command
        Me.PreviousButton = New C1.Win.C1Command.C1Command
        Me.DeleteCommand = New C1.Win.C1Command.C1Command
        Me.CommandBar2 = New C1.Win.C1Command.C1CommandControl
        Me.InfoLabel = New System.Windows.Forms.Label
        Me.ApplyCommand = New C1.Win.C1Command.C1Command
        Me.NavLinkSeventh = New C1.Win.C1Command.C1CommandLink
        Me.NavLinkEighth = New C1.Win.C1Command.C1CommandLink
        Me.NavLinkSixth = New C1.Win.C1Command.C1CommandLink
        Me.FooterLabel = New System.Windows.Forms.Label
        Me.SecondaryCommandDock = New C1.Win.C1Command.C1CommandDock
        Me.StartDateEdit = New C1.Win.C1Input.C1DateEdit
        Me.MainToolBar = New C1.Win.C1Command.C1ToolBar
        Me.ToolbarLink = New C1.Win.C1Command.C1CommandLink
        Me.SideToolBar = New C1.Win.C1Command.C1ToolBar
        Me.NavLinkFirst = New C1.Win.C1Command.C1CommandLink
        Me.NavLinkSecond = New C1.Win.C1Command.C1CommandLink
        Me.NavLinkThird = New C1.Win.C1Command.C1CommandLink
        Me.NavLinkFourth = New C1.Win.C1Command.C1CommandLink
        Me.NavLinkFifth = New C1.Win.C1Command.C1CommandLink
        Me.ClearLink = New C1.Win.C1Command.C1CommandLink
        Me.FooterPanel = New System.Windows.Forms.Panel
        Me.MainSplitter = New System.Windows.Forms.Splitter
        Me.MainMenu = New System.Windows.Forms.MenuStrip
        Me.FileMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.EditMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolsMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.FileSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.OpenMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.AttendanceMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.CopyMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.LoadMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolsSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.SettingsMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.GridContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.FileMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FileSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.RefreshMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CloseMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UndoMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.RedoMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.SelectAllMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SelectSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.ContentsMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.IndexMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SearchMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.UpdateMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LicenseMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextHelp = New System.Windows.Forms.HelpProvider
        Me.Notifier = New LessonInfoControl
        Me.DetailPanel = New TeacherInfoControl
        Me.DetailView = New StudentLessonControl
        Me.MainPanel.SuspendLayout()
        Me.ContentPanel.SuspendLayout()
        Me.ContentPanel2.SuspendLayout()
        CType(Me.FlexGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.EmptyContextMenu.SuspendLayout()
        CType(Me.CommandDock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CommandDock.SuspendLayout()
        CType(Me.DockingTabs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockingTabs.SuspendLayout()
        Me.FirstTabPage.SuspendLayout()
        CType(Me.Grid2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GridContextMenu2.SuspendLayout()
        Me.DetailsBox.SuspendLayout()
        Me.SecondTabPage.SuspendLayout()
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommandHolder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SecondaryCommandDock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SecondaryCommandDock.SuspendLayout()
        CType(Me.StartDateEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainToolBar.SuspendLayout()
        Me.FooterPanel.SuspendLayout()
        Me.MainMenu.SuspendLayout()
        Me.GridContextMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusLabel2
        '
        Me.StatusLabel2.BackColor = System.Drawing.Color.White
        Me.StatusLabel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.StatusLabel2, StringTable.GetString(5257))
        Me.StatusLabel2.Name = StringTable.GetString(5257)
        Me.ContextHelp.SetShowHelp(Me.StatusLabel2, CType(resources.GetObject(StringTable.GetString(32647)), Boolean))
        '
        'ActionButton
        '
        Me.ActionButton.BackColor = System.Drawing.Color.DarkGray
        resources.ApplyResources(Me.ActionButton, StringTable.GetString(6807))
        Me.ActionButton.Name = StringTable.GetString(6807)
        Me.ContextHelp.SetShowHelp(Me.ActionButton, CType(resources.GetObject(StringTable.GetString(64443)), Boolean))
        Me.ActionButton.UseVisualStyleBackColor = True
        '
        'MainPanel
        '
        Me.MainPanel.Controls.Add(Me.ContentPanel)
        Me.MainPanel.Controls.Add(Me.ContentPanel2)
        Me.MainPanel.Controls.Add(Me.FlexGridView)
        Me.MainPanel.Controls.Add(Me.CommandDock)
        resources.ApplyResources(Me.MainPanel, StringTable.GetString(433))
        Me.MainPanel.Name = StringTable.GetString(433)
        Me.ContextHelp.SetShowHelp(Me.MainPanel, CType(resources.GetObject(StringTable.GetString(32194)), Boolean))
        '
        'ContentPanel
        '
        Me.ContentPanel.BackColor = System.Drawing.Color.CadetBlue
        Me.ContentPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ContentPanel.Controls.Add(Me.DateLabel)
        resources.ApplyResources(Me.ContentPanel, StringTable.GetString(64496))
        Me.ContentPanel.Name = StringTable.GetString(64496)
        Me.ContextHelp.SetShowHelp(Me.ContentPanel, CType(resources.GetObject(StringTable.GetString(64521)), Boolean))
        '
        'DateLabel
        '
        resources.ApplyResources(Me.DateLabel, StringTable.GetString(6957))
        Me.DateLabel.Name = StringTable.GetString(6957)
        Me.ContextHelp.SetShowHelp(Me.DateLabel, CType(resources.GetObject(StringTable.GetString(12822)), Boolean))
        '
        'ContentPanel2
        '
        Me.ContentPanel2.BackColor = System.Drawing.Color.CadetBlue
        Me.ContentPanel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ContentPanel2.Controls.Add(Me.OkButton)
        Me.ContentPanel2.Controls.Add(Me.CancelButton2)
        Me.ContentPanel2.Controls.Add(Me.StatusLabel)
        resources.ApplyResources(Me.ContentPanel2, StringTable.GetString(64564))
        Me.ContentPanel2.Name = StringTable.GetString(64564)
        Me.ContextHelp.SetShowHelp(Me.ContentPanel2, CType(resources.GetObject(StringTable.GetString(64595)), Boolean))
        '
        'OkButton
        '
        resources.ApplyResources(Me.OkButton, StringTable.GetString(64772))
        Me.OkButton.Name = StringTable.GetString(64772)
        Me.ContextHelp.SetShowHelp(Me.OkButton, CType(resources.GetObject(StringTable.GetString(64813)), Boolean))
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'CancelButton2
        '
        resources.ApplyResources(Me.CancelButton2, StringTable.GetString(64872))
        Me.CancelButton2.Name = StringTable.GetString(64872)
        Me.ContextHelp.SetShowHelp(Me.CancelButton2, CType(resources.GetObject(StringTable.GetString(64937)), Boolean))
        Me.CancelButton2.UseVisualStyleBackColor = True
        '
        'StatusLabel
        '
        resources.ApplyResources(Me.StatusLabel, StringTable.GetString(228))
        Me.StatusLabel.Name = StringTable.GetString(228)
        Me.ContextHelp.SetShowHelp(Me.StatusLabel, CType(resources.GetObject(StringTable.GetString(33848)), Boolean))
        '
        'FlexGridView
        '
        Me.FlexGridView.AllowEditing = False
        Me.FlexGridView.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.FlexGridView.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(165, Byte), Integer))
        resources.ApplyResources(Me.FlexGridView, StringTable.GetString(65020))
        Me.FlexGridView.ContextMenuStrip = Me.EmptyContextMenu
        Me.FlexGridView.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.FlexGridView.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.FlexGridView.Name = StringTable.GetString(65020)
        Me.FlexGridView.Rows.Count = 15
        Me.FlexGridView.Rows.DefaultSize = 17
        Me.FlexGridView.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.ContextHelp.SetShowHelp(Me.FlexGridView, CType(resources.GetObject(StringTable.GetString(65047)), Boolean))
        Me.FlexGridView.StyleInfo = resources.GetString(StringTable.GetString(65092))
        '
        'EmptyContextMenu
        '
        Me.EmptyContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditMenuItem3, Me.EditSeparator2, Me.CopyMenuItem, Me.PasteMenuItem, Me.DeleteMenuItem, Me.SelectAllMenuItem2, Me.ViewMenuItem, Me.ToolsMenuItem, Me.ToolsSeparator, Me.HelpMenuItem, Me.HelpSeparator, Me.AboutMenuItem, Me.ExitMenuItem2, Me.PrintMenuItem2, Me.FindMenuItem, Me.ReplaceMenuItem, Me.PreviewMenuItem, Me.PreviewSeparator, Me.EditMenuItem2, Me.OptionsSeparator, Me.RecentMenuItem, Me.UndoMenuItem})
        Me.EmptyContextMenu.Name = StringTable.GetString(65139)
        Me.ContextHelp.SetShowHelp(Me.EmptyContextMenu, CType(resources.GetObject(StringTable.GetString(65198)), Boolean))
        resources.ApplyResources(Me.EmptyContextMenu, StringTable.GetString(65139))
        '
        'EditMenuItem3
        '
        resources.ApplyResources(Me.EditMenuItem3, StringTable.GetString(92674))
        Me.EditMenuItem3.Name = StringTable.GetString(92674)
        '
        'EditSeparator2
        '
        Me.EditSeparator2.Name = StringTable.GetString(9560)
        resources.ApplyResources(Me.EditSeparator2, StringTable.GetString(9560))
        '
        'CopyMenuItem
        '
        Me.CopyMenuItem.Name = StringTable.GetString(92711)
        resources.ApplyResources(Me.CopyMenuItem, StringTable.GetString(92711))
        '
        'PasteMenuItem
        '
        Me.PasteMenuItem.Name = StringTable.GetString(92754)
        resources.ApplyResources(Me.PasteMenuItem, StringTable.GetString(92754))
        '
        'DeleteMenuItem
        '
        Me.DeleteMenuItem.Name = StringTable.GetString(92793)
        resources.ApplyResources(Me.DeleteMenuItem, StringTable.GetString(92793))
        '
        'SelectAllMenuItem2
        '
        Me.SelectAllMenuItem2.Name = StringTable.GetString(92840)
        resources.ApplyResources(Me.SelectAllMenuItem2, StringTable.GetString(92840))
        '
        'ViewMenuItem
        '
        Me.ViewMenuItem.Name = StringTable.GetString(92899)
        resources.ApplyResources(Me.ViewMenuItem, StringTable.GetString(92899))
        '
        'ToolsMenuItem
        '
        Me.ToolsMenuItem.Name = StringTable.GetString(92958)
        resources.ApplyResources(Me.ToolsMenuItem, StringTable.GetString(92958))
        '
        'ToolsSeparator
        '
        Me.ToolsSeparator.Name = StringTable.GetString(65660)
        resources.ApplyResources(Me.ToolsSeparator, StringTable.GetString(65660))
        '
        'HelpMenuItem
        '
        Me.HelpMenuItem.Name = StringTable.GetString(93017)
        resources.ApplyResources(Me.HelpMenuItem, StringTable.GetString(93017))
        '
        'HelpSeparator
        '
        Me.HelpSeparator.Name = StringTable.GetString(65752)
        resources.ApplyResources(Me.HelpSeparator, StringTable.GetString(65752))
        '
        'AboutMenuItem
        '
        Me.AboutMenuItem.Name = StringTable.GetString(93064)
        resources.ApplyResources(Me.AboutMenuItem, StringTable.GetString(93064))
        '
        'ExitMenuItem2
        '
        Me.ExitMenuItem2.Name = StringTable.GetString(93137)
        resources.ApplyResources(Me.ExitMenuItem2, StringTable.GetString(93137))
        '
        'PrintMenuItem2
        '
        Me.PrintMenuItem2.Name = StringTable.GetString(93184)
        resources.ApplyResources(Me.PrintMenuItem2, StringTable.GetString(93184))
        '
        'FindMenuItem
        '
        Me.FindMenuItem.Name = StringTable.GetString(93243)
        resources.ApplyResources(Me.FindMenuItem, StringTable.GetString(93243))
        '
        'ReplaceMenuItem
        '
        Me.ReplaceMenuItem.Name = StringTable.GetString(93310)
        resources.ApplyResources(Me.ReplaceMenuItem, StringTable.GetString(93310))
        '
        'PreviewMenuItem
        '
        Me.PreviewMenuItem.Name = StringTable.GetString(93365)
        resources.ApplyResources(Me.PreviewMenuItem, StringTable.GetString(93365))
        '
        'PreviewSeparator
        '
        Me.PreviewSeparator.Name = StringTable.GetString(66175)
        resources.ApplyResources(Me.PreviewSeparator, StringTable.GetString(66175))
        '
        'EditMenuItem2
        '
        Me.EditMenuItem2.Name = StringTable.GetString(93412)
        resources.ApplyResources(Me.EditMenuItem2, StringTable.GetString(93412))
        '
        'OptionsSeparator
        '
        Me.OptionsSeparator.Name = StringTable.GetString(66271)
        resources.ApplyResources(Me.OptionsSeparator, StringTable.GetString(66271))
        '
        'RecentMenuItem
        '
        Me.RecentMenuItem.Name = StringTable.GetString(93463)
        resources.ApplyResources(Me.RecentMenuItem, StringTable.GetString(93463))
        '
        'UndoMenuItem
        '
        Me.UndoMenuItem.Name = StringTable.GetString(93526)
        resources.ApplyResources(Me.UndoMenuItem, StringTable.GetString(93526))
        '
        'CommandDock
        '
        Me.CommandDock.Controls.Add(Me.DockingTabs)
        resources.ApplyResources(Me.CommandDock, StringTable.GetString(66448))
        Me.CommandDock.Id = 2
        Me.CommandDock.MinimumSize = New System.Drawing.Size(50, 0)
        Me.CommandDock.Name = StringTable.GetString(66448)
        Me.ContextHelp.SetShowHelp(Me.CommandDock, CType(resources.GetObject(StringTable.GetString(66481)), Boolean))
        '
        'DockingTabs
        '
        Me.DockingTabs.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.DockingTabs.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DockingTabs.CanAutoHide = True
        Me.DockingTabs.CanCloseTabs = True
        Me.DockingTabs.CanMoveTabs = True
        Me.DockingTabs.Controls.Add(Me.FirstTabPage)
        Me.DockingTabs.Controls.Add(Me.SecondTabPage)
        resources.ApplyResources(Me.DockingTabs, StringTable.GetString(66532))
        Me.DockingTabs.Name = StringTable.GetString(66532)
        Me.DockingTabs.SelectedIndex = 0
        Me.DockingTabs.ShowCaption = True
        Me.ContextHelp.SetShowHelp(Me.DockingTabs, CType(resources.GetObject(StringTable.GetString(66559)), Boolean))
        Me.DockingTabs.TabSizeMode = C1.Win.C1Command.TabSizeModeEnum.Fit
        Me.DockingTabs.TabsSpacing = 0
        '
        'FirstTabPage
        '
        Me.FirstTabPage.Controls.Add(Me.ContentSplitter)
        Me.FirstTabPage.Controls.Add(Me.Grid2)
        Me.FirstTabPage.Controls.Add(Me.DetailsBox)
        resources.ApplyResources(Me.FirstTabPage, StringTable.GetString(17461))
        Me.FirstTabPage.Name = StringTable.GetString(17461)
        Me.ContextHelp.SetShowHelp(Me.FirstTabPage, CType(resources.GetObject(StringTable.GetString(66604)), Boolean))
        '
        'ContentSplitter
        '
        resources.ApplyResources(Me.ContentSplitter, StringTable.GetString(66657))
        Me.ContentSplitter.Name = StringTable.GetString(66657)
        Me.ContextHelp.SetShowHelp(Me.ContentSplitter, CType(resources.GetObject(StringTable.GetString(66676)), Boolean))
        Me.ContentSplitter.TabStop = False
        '
        'Grid2
        '
        Me.Grid2.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid2.AllowEditing = False
        Me.Grid2.BackColor = System.Drawing.SystemColors.Info
        resources.ApplyResources(Me.Grid2, StringTable.GetString(66713))
        Me.Grid2.ContextMenuStrip = Me.GridContextMenu2
        Me.Grid2.ExtendLastCol = True
        Me.Grid2.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid2.Name = StringTable.GetString(66713)
        Me.Grid2.Rows.DefaultSize = 17
        Me.Grid2.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.ContextHelp.SetShowHelp(Me.Grid2, CType(resources.GetObject(StringTable.GetString(66748)), Boolean))
        Me.Grid2.StyleInfo = resources.GetString(StringTable.GetString(66801))
        '
        'GridContextMenu2
        '
        Me.GridContextMenu2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RedoMenuItem, Me.CutMenuItem})
        Me.GridContextMenu2.Name = StringTable.GetString(66856)
        Me.ContextHelp.SetShowHelp(Me.GridContextMenu2, CType(resources.GetObject(StringTable.GetString(66907)), Boolean))
        resources.ApplyResources(Me.GridContextMenu2, StringTable.GetString(66856))
        '
        'RedoMenuItem
        '
        Me.RedoMenuItem.Name = StringTable.GetString(66976)
        resources.ApplyResources(Me.RedoMenuItem, StringTable.GetString(66976))
        '
        'CutMenuItem
        '
        Me.CutMenuItem.Name = StringTable.GetString(67033)
        resources.ApplyResources(Me.CutMenuItem, StringTable.GetString(67033))
        '
        'DetailsBox
        '
        Me.DetailsBox.BackColor = System.Drawing.Color.LightBlue
        Me.DetailsBox.Controls.Add(Me.ApplyButton)
        Me.DetailsBox.Controls.Add(Me.StatusLabel2)
        Me.DetailsBox.Controls.Add(Me.ActionButton)
        Me.DetailsBox.Controls.Add(Me.HeaderLabel)
        Me.DetailsBox.Controls.Add(Me.DescriptionLabel)
        Me.DetailsBox.Controls.Add(Me.AmountLabel)
        Me.DetailsBox.Controls.Add(Me.DateLabel2)
        Me.DetailsBox.Controls.Add(Me.TotalLabel)
        Me.DetailsBox.Controls.Add(Me.NoteLabel)
        resources.ApplyResources(Me.DetailsBox, StringTable.GetString(93589))
        Me.DetailsBox.Name = StringTable.GetString(93589)
        Me.ContextHelp.SetShowHelp(Me.DetailsBox, CType(resources.GetObject(StringTable.GetString(93624)), Boolean))
        Me.DetailsBox.TabStop = False
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.Color.DarkGray
        resources.ApplyResources(Me.ApplyButton, StringTable.GetString(93677))
        Me.ApplyButton.Name = StringTable.GetString(93677)
        Me.ContextHelp.SetShowHelp(Me.ApplyButton, CType(resources.GetObject(StringTable.GetString(93712)), Boolean))
        Me.ApplyButton.UseVisualStyleBackColor = True
        '
        'HeaderLabel
        '
        Me.HeaderLabel.BackColor = System.Drawing.Color.White
        Me.HeaderLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.HeaderLabel, StringTable.GetString(67476))
        Me.HeaderLabel.Name = StringTable.GetString(67476)
        Me.ContextHelp.SetShowHelp(Me.HeaderLabel, CType(resources.GetObject(StringTable.GetString(67513)), Boolean))
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.BackColor = System.Drawing.Color.White
        Me.DescriptionLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.DescriptionLabel, StringTable.GetString(55317))
        Me.DescriptionLabel.Name = StringTable.GetString(55317)
        Me.ContextHelp.SetShowHelp(Me.DescriptionLabel, CType(resources.GetObject(StringTable.GetString(67568)), Boolean))
        '
        'AmountLabel
        '
        Me.AmountLabel.BackColor = System.Drawing.Color.White
        Me.AmountLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.AmountLabel, StringTable.GetString(6731))
        Me.AmountLabel.Name = StringTable.GetString(6731)
        Me.ContextHelp.SetShowHelp(Me.AmountLabel, CType(resources.GetObject(StringTable.GetString(93765)), Boolean))
        '
        'DateLabel2
        '
        Me.DateLabel2.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.DateLabel2, StringTable.GetString(446))
        Me.DateLabel2.Name = StringTable.GetString(446)
        Me.ContextHelp.SetShowHelp(Me.DateLabel2, CType(resources.GetObject(StringTable.GetString(12760)), Boolean))
        '
        'TotalLabel
        '
        resources.ApplyResources(Me.TotalLabel, StringTable.GetString(5718))
        Me.TotalLabel.Name = StringTable.GetString(5718)
        Me.ContextHelp.SetShowHelp(Me.TotalLabel, CType(resources.GetObject(StringTable.GetString(12791)), Boolean))
        '
        'NoteLabel
        '
        Me.NoteLabel.BackColor = System.Drawing.Color.White
        Me.NoteLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.NoteLabel, StringTable.GetString(67699))
        Me.NoteLabel.Name = StringTable.GetString(67699)
        Me.ContextHelp.SetShowHelp(Me.NoteLabel, CType(resources.GetObject(StringTable.GetString(67728)), Boolean))
        '
        'SecondTabPage
        '
        Me.SecondTabPage.Controls.Add(Me.DetailGrid)
        resources.ApplyResources(Me.SecondTabPage, StringTable.GetString(67775))
        Me.SecondTabPage.Name = StringTable.GetString(67775)
        Me.ContextHelp.SetShowHelp(Me.SecondTabPage, CType(resources.GetObject(StringTable.GetString(67810)), Boolean))
        Me.SecondTabPage.TabVisible = False
        '
        'DetailGrid
        '
        Me.DetailGrid.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.DetailGrid.AllowEditing = False
        resources.ApplyResources(Me.DetailGrid, StringTable.GetString(67863))
        Me.DetailGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.DetailGrid.Name = StringTable.GetString(67863)
        Me.DetailGrid.Rows.DefaultSize = 17
        Me.DetailGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.ContextHelp.SetShowHelp(Me.DetailGrid, CType(resources.GetObject(StringTable.GetString(67914)), Boolean))
        '
        'CancelButton
        '
        resources.ApplyResources(Me.CancelButton, StringTable.GetString(8196))
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.Name = StringTable.GetString(8196)
        Me.ContextHelp.SetShowHelp(Me.CancelButton, CType(resources.GetObject(StringTable.GetString(38665)), Boolean))
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'CommandHolder
        '
        Me.CommandHolder.Commands.Add(Me.AttendanceCommand)
        Me.CommandHolder.Commands.Add(Me.CommandBar)
        Me.CommandHolder.Commands.Add(Me.RefreshCommand)
        Me.CommandHolder.Commands.Add(Me.CloseCommand)
        Me.CommandHolder.Commands.Add(Me.SearchCommand)
        Me.CommandHolder.Commands.Add(Me.ClearCommand)
        Me.CommandHolder.Commands.Add(Me.PreviousButton)
        Me.CommandHolder.Commands.Add(Me.DeleteCommand)
        Me.CommandHolder.Commands.Add(Me.CommandBar2)
        Me.CommandHolder.Commands.Add(Me.ApplyCommand)
        Me.CommandHolder.Owner = Me
        '
        'AttendanceCommand
        '
        Me.AttendanceCommand.CheckAutoToggle = True
        Me.AttendanceCommand.Name = StringTable.GetString(67983)
        resources.ApplyResources(Me.AttendanceCommand, StringTable.GetString(67983))
        '
        'CommandBar
        '
        Me.CommandBar.Image = CType(resources.GetObject(StringTable.GetString(68044)), System.Drawing.Image)
        Me.CommandBar.Name = StringTable.GetString(68103)
        resources.ApplyResources(Me.CommandBar, StringTable.GetString(68103))
        Me.CommandBar.Visible = False
        '
        'RefreshCommand
        '
        Me.RefreshCommand.Image = CType(resources.GetObject(StringTable.GetString(68150)), System.Drawing.Image)
        Me.RefreshCommand.Name = StringTable.GetString(68201)
        resources.ApplyResources(Me.RefreshCommand, StringTable.GetString(68201))
        '
        'CloseCommand
        '
        Me.CloseCommand.Image = CType(resources.GetObject(StringTable.GetString(68240)), System.Drawing.Image)
        Me.CloseCommand.Name = StringTable.GetString(68291)
        resources.ApplyResources(Me.CloseCommand, StringTable.GetString(68291))
        '
        'SearchCommand
        '
        Me.SearchCommand.Image = CType(resources.GetObject(StringTable.GetString(68330)), System.Drawing.Image)
        Me.SearchCommand.Name = StringTable.GetString(68385)
        resources.ApplyResources(Me.SearchCommand, StringTable.GetString(68385))
        '
        'ClearCommand
        '
        Me.ClearCommand.Image = CType(resources.GetObject(StringTable.GetString(68428)), System.Drawing.Image)
        Me.ClearCommand.Name = StringTable.GetString(68483)
        resources.ApplyResources(Me.ClearCommand, StringTable.GetString(68483))
        '
        'PreviousButton
        '
        Me.PreviousButton.Name = StringTable.GetString(68526)
        resources.ApplyResources(Me.PreviousButton, StringTable.GetString(68526))
        '
        'DeleteCommand
        '
        Me.DeleteCommand.Name = StringTable.GetString(68571)
        resources.ApplyResources(Me.DeleteCommand, StringTable.GetString(68571))
        '
        'CommandBar2
        '
        Me.CommandBar2.Control = Me.InfoLabel
        Me.CommandBar2.Name = StringTable.GetString(68616)
        '
        'InfoLabel
        '
        Me.InfoLabel.BackColor = System.Drawing.Color.Gold
        Me.InfoLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.InfoLabel, StringTable.GetString(68651))
        Me.InfoLabel.Name = StringTable.GetString(68651)
        Me.ContextHelp.SetShowHelp(Me.InfoLabel, CType(resources.GetObject(StringTable.GetString(68686)), Boolean))
        '
        'ApplyCommand
        '
        Me.ApplyCommand.Icon = CType(resources.GetObject(StringTable.GetString(68739)), System.Drawing.Icon)
        Me.ApplyCommand.Name = StringTable.GetString(68778)
        resources.ApplyResources(Me.ApplyCommand, StringTable.GetString(68778))
        '
        'NavLinkSeventh
        '
        Me.NavLinkSeventh.Command = Me.CommandBar
        Me.NavLinkSeventh.SortOrder = 7
        resources.ApplyResources(Me.NavLinkSeventh, StringTable.GetString(68807))
        '
        'NavLinkEighth
        '
        Me.NavLinkEighth.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Image
        Me.NavLinkEighth.Command = Me.ApplyCommand
        Me.NavLinkEighth.Delimiter = True
        Me.NavLinkEighth.SortOrder = 4
        '
        'NavLinkSixth
        '
        Me.NavLinkSixth.Command = Me.CloseCommand
        Me.NavLinkSixth.SortOrder = 6
        resources.ApplyResources(Me.NavLinkSixth, StringTable.GetString(68838))
        '
        'FooterLabel
        '
        Me.FooterLabel.BackColor = System.Drawing.Color.White
        Me.FooterLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.FooterLabel, StringTable.GetString(68869))
        Me.FooterLabel.Name = StringTable.GetString(68869)
        Me.ContextHelp.SetShowHelp(Me.FooterLabel, CType(resources.GetObject(StringTable.GetString(68902)), Boolean))
        '
        'SecondaryCommandDock
        '
        Me.SecondaryCommandDock.BackColor = System.Drawing.SystemColors.Control
        Me.SecondaryCommandDock.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SecondaryCommandDock.Controls.Add(Me.StartDateEdit)
        Me.SecondaryCommandDock.Controls.Add(Me.MainToolBar)
        Me.SecondaryCommandDock.Controls.Add(Me.SideToolBar)
        resources.ApplyResources(Me.SecondaryCommandDock, StringTable.GetString(18060))
        Me.SecondaryCommandDock.Id = 1
        Me.SecondaryCommandDock.Name = StringTable.GetString(18060)
        Me.ContextHelp.SetShowHelp(Me.SecondaryCommandDock, CType(resources.GetObject(StringTable.GetString(68953)), Boolean))
        '
        'StartDateEdit
        '
        Me.StartDateEdit.Calendar.BackColor = System.Drawing.Color.LemonChiffon
        Me.StartDateEdit.Calendar.CalendarDimensions = CType(resources.GetObject(StringTable.GetString(69000)), System.Drawing.Size)
        Me.StartDateEdit.Calendar.FirstDayOfWeek = CType(resources.GetObject(StringTable.GetString(69081)), System.Windows.Forms.Day)
        Me.StartDateEdit.Calendar.Font = CType(resources.GetObject(StringTable.GetString(69154)), System.Drawing.Font)
        Me.StartDateEdit.Calendar.ImeMode = CType(resources.GetObject(StringTable.GetString(69207)), System.Windows.Forms.ImeMode)
        Me.StartDateEdit.Calendar.MaxDate = New Date(2100, 12, 31, 0, 0, 0, 0)
        Me.StartDateEdit.Calendar.MinDate = New Date(1995, 1, 1, 0, 0, 0, 0)
        Me.StartDateEdit.Calendar.MonthlyBoldedDates = CType(resources.GetObject(StringTable.GetString(69266)), Date())
        Me.StartDateEdit.Calendar.ShowToday = True
        Me.StartDateEdit.Calendar.ShowWeekNumbers = CType(resources.GetObject(StringTable.GetString(69347)), Boolean)
        Me.StartDateEdit.Calendar.TitleBackColor = System.Drawing.Color.FromArgb(CType(CType(14, Byte), Integer), CType(CType(5, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.StartDateEdit.Calendar.TitleForeColor = System.Drawing.Color.White
        resources.ApplyResources(Me.StartDateEdit, StringTable.GetString(69422))
        Me.StartDateEdit.MinShortYear = 1000
        Me.StartDateEdit.Name = StringTable.GetString(69422)
        Me.ContextHelp.SetShowHelp(Me.StartDateEdit, CType(resources.GetObject(StringTable.GetString(69447)), Boolean))
        Me.StartDateEdit.TabStop = False
        '
        'MainToolBar
        '
        Me.MainToolBar.CommandHolder = Nothing
        Me.MainToolBar.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.ToolbarLink})
        Me.MainToolBar.Controls.Add(Me.InfoLabel)
        resources.ApplyResources(Me.MainToolBar, StringTable.GetString(19833))
        Me.MainToolBar.Movable = False
        Me.MainToolBar.Name = StringTable.GetString(19833)
        Me.ContextHelp.SetShowHelp(Me.MainToolBar, CType(resources.GetObject(StringTable.GetString(69490)), Boolean))
        '
        'ToolbarLink
        '
        Me.ToolbarLink.Command = Me.CommandBar2
        '
        'SideToolBar
        '
        Me.SideToolBar.CommandHolder = Nothing
        Me.SideToolBar.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.NavLinkFirst, Me.NavLinkSecond, Me.NavLinkThird, Me.NavLinkFourth, Me.NavLinkEighth, Me.NavLinkFifth, Me.NavLinkSixth, Me.NavLinkSeventh, Me.ClearLink})
        resources.ApplyResources(Me.SideToolBar, StringTable.GetString(69529))
        Me.SideToolBar.MinButtonSize = 32
        Me.SideToolBar.Movable = False
        Me.SideToolBar.Name = StringTable.GetString(69529)
        Me.ContextHelp.SetShowHelp(Me.SideToolBar, CType(resources.GetObject(StringTable.GetString(69550)), Boolean))
        '
        'NavLinkFirst
        '
        Me.NavLinkFirst.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.NavLinkFirst.Command = Me.PreviousButton
        Me.NavLinkFirst.Delimiter = True
        resources.ApplyResources(Me.NavLinkFirst, StringTable.GetString(69589))
        '
        'NavLinkSecond
        '
        Me.NavLinkSecond.Command = Me.ClearCommand
        Me.NavLinkSecond.SortOrder = 1
        '
        'NavLinkThird
        '
        Me.NavLinkThird.Command = Me.SearchCommand
        Me.NavLinkThird.SortOrder = 2
        resources.ApplyResources(Me.NavLinkThird, StringTable.GetString(69638))
        '
        'NavLinkFourth
        '
        Me.NavLinkFourth.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.NavLinkFourth.Command = Me.DeleteCommand
        Me.NavLinkFourth.SortOrder = 3
        resources.ApplyResources(Me.NavLinkFourth, StringTable.GetString(69669))
        '
        'NavLinkFifth
        '
        Me.NavLinkFifth.Command = Me.RefreshCommand
        Me.NavLinkFifth.Delimiter = True
        Me.NavLinkFifth.SortOrder = 5
        resources.ApplyResources(Me.NavLinkFifth, StringTable.GetString(69700))
        '
        'ClearLink
        '
        Me.ClearLink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.ClearLink.Command = Me.AttendanceCommand
        Me.ClearLink.Delimiter = True
        Me.ClearLink.SortOrder = 8
        resources.ApplyResources(Me.ClearLink, StringTable.GetString(69731))
        '
        'FooterPanel
        '
        Me.FooterPanel.Controls.Add(Me.Notifier)
        Me.FooterPanel.Controls.Add(Me.FooterLabel)
        Me.FooterPanel.Controls.Add(Me.DetailPanel)
        Me.FooterPanel.Controls.Add(Me.DetailView)
        Me.FooterPanel.Controls.Add(Me.CancelButton)
        resources.ApplyResources(Me.FooterPanel, StringTable.GetString(5315))
        Me.FooterPanel.Name = StringTable.GetString(5315)
        Me.ContextHelp.SetShowHelp(Me.FooterPanel, CType(resources.GetObject(StringTable.GetString(38276)), Boolean))
        '
        'MainSplitter
        '
        Me.MainSplitter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.MainSplitter, StringTable.GetString(7879))
        Me.MainSplitter.Name = StringTable.GetString(7879)
        Me.ContextHelp.SetShowHelp(Me.MainSplitter, CType(resources.GetObject(StringTable.GetString(69972)), Boolean))
        Me.MainSplitter.TabStop = False
        '
        'MainMenu
        '
        Me.MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuItem2, Me.EditMenuItem, Me.ViewMenuItem2})
        resources.ApplyResources(Me.MainMenu, StringTable.GetString(9092))
        Me.MainMenu.Name = StringTable.GetString(9092)
        Me.ContextHelp.SetShowHelp(Me.MainMenu, CType(resources.GetObject(StringTable.GetString(39340)), Boolean))
        '
        'FileMenuItem2
        '
        Me.FileMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpMenuItem2})
        Me.FileMenuItem2.MergeAction = System.Windows.Forms.MergeAction.MatchOnly
        Me.FileMenuItem2.MergeIndex = 10
        Me.FileMenuItem2.Name = StringTable.GetString(70009)
        resources.ApplyResources(Me.FileMenuItem2, StringTable.GetString(70009))
        '
        'HelpMenuItem2
        '
        Me.HelpMenuItem2.Image = ImageResources.DeleteSmall
        resources.ApplyResources(Me.HelpMenuItem2, StringTable.GetString(70052))
        Me.HelpMenuItem2.Name = StringTable.GetString(70052)
        '
        'EditMenuItem
        '
        Me.EditMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolsMenuItem2, Me.FileSeparator, Me.OpenMenuItem, Me.SaveMenuItem, Me.ExitMenuItem, Me.PrintMenuItem, Me.EditSeparator, Me.AttendanceMenuItem})
        Me.EditMenuItem.MergeAction = System.Windows.Forms.MergeAction.MatchOnly
        Me.EditMenuItem.MergeIndex = 20
        Me.EditMenuItem.Name = StringTable.GetString(46140)
        resources.ApplyResources(Me.EditMenuItem, StringTable.GetString(46140))
        '
        'ToolsMenuItem2
        '
        Me.ToolsMenuItem2.Name = StringTable.GetString(70111)
        resources.ApplyResources(Me.ToolsMenuItem2, StringTable.GetString(70111))
        '
        'FileSeparator
        '
        Me.FileSeparator.Name = StringTable.GetString(5471)
        resources.ApplyResources(Me.FileSeparator, StringTable.GetString(5471))
        '
        'OpenMenuItem
        '
        Me.OpenMenuItem.Name = StringTable.GetString(70204)
        resources.ApplyResources(Me.OpenMenuItem, StringTable.GetString(70204))
        '
        'SaveMenuItem
        '
        Me.SaveMenuItem.Name = StringTable.GetString(70255)
        resources.ApplyResources(Me.SaveMenuItem, StringTable.GetString(70255))
        '
        'ExitMenuItem
        '
        Me.ExitMenuItem.Name = StringTable.GetString(70304)
        resources.ApplyResources(Me.ExitMenuItem, StringTable.GetString(70304))
        '
        'PrintMenuItem
        '
        Me.PrintMenuItem.Name = StringTable.GetString(70353)
        resources.ApplyResources(Me.PrintMenuItem, StringTable.GetString(70353))
        '
        'EditSeparator
        '
        Me.EditSeparator.Name = StringTable.GetString(9310)
        resources.ApplyResources(Me.EditSeparator, StringTable.GetString(9310))
        '
        'AttendanceMenuItem
        '
        Me.AttendanceMenuItem.Name = StringTable.GetString(70404)
        resources.ApplyResources(Me.AttendanceMenuItem, StringTable.GetString(70404))
        '
        'ViewMenuItem2
        '
        Me.ViewMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyMenuItem2, Me.LoadMenuItem, Me.ToolsSeparator2, Me.SettingsMenuItem, Me.AboutMenuItem2})
        Me.ViewMenuItem2.MergeAction = System.Windows.Forms.MergeAction.MatchOnly
        Me.ViewMenuItem2.MergeIndex = 30
        Me.ViewMenuItem2.Name = StringTable.GetString(46404)
        resources.ApplyResources(Me.ViewMenuItem2, StringTable.GetString(46404))
        '
        'CopyMenuItem2
        '
        Me.CopyMenuItem2.Name = StringTable.GetString(70477)
        resources.ApplyResources(Me.CopyMenuItem2, StringTable.GetString(70477))
        '
        'LoadMenuItem
        '
        Me.LoadMenuItem.Name = StringTable.GetString(70560)
        resources.ApplyResources(Me.LoadMenuItem, StringTable.GetString(70560))
        '
        'ToolsSeparator2
        '
        Me.ToolsSeparator2.Name = StringTable.GetString(5565)
        resources.ApplyResources(Me.ToolsSeparator2, StringTable.GetString(5565))
        '
        'SettingsMenuItem
        '
        Me.SettingsMenuItem.Name = StringTable.GetString(93806)
        resources.ApplyResources(Me.SettingsMenuItem, StringTable.GetString(93806))
        '
        'AboutMenuItem2
        '
        Me.AboutMenuItem2.Name = StringTable.GetString(70694)
        resources.ApplyResources(Me.AboutMenuItem2, StringTable.GetString(70694))
        '
        'GridContextMenu
        '
        Me.GridContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuItem, Me.FileSeparator2, Me.RefreshMenuItem, Me.CloseMenuItem, Me.UndoMenuItem2, Me.RedoMenuItem2, Me.SelectAllMenuItem, Me.SelectSeparator, Me.ContentsMenuItem, Me.IndexMenuItem, Me.SearchMenuItem, Me.HelpSeparator2, Me.UpdateMenuItem, Me.LicenseMenuItem})
        Me.GridContextMenu.Name = StringTable.GetString(44985)
        Me.ContextHelp.SetShowHelp(Me.GridContextMenu, CType(resources.GetObject(StringTable.GetString(70751)), Boolean))
        resources.ApplyResources(Me.GridContextMenu, StringTable.GetString(70834))
        '
        'FileMenuItem
        '
        resources.ApplyResources(Me.FileMenuItem, StringTable.GetString(93869))
        Me.FileMenuItem.Name = StringTable.GetString(93869)
        '
        'FileSeparator2
        '
        Me.FileSeparator2.Name = StringTable.GetString(70962)
        resources.ApplyResources(Me.FileSeparator2, StringTable.GetString(70962))
        '
        'RefreshMenuItem
        '
        Me.RefreshMenuItem.Name = StringTable.GetString(93926)
        resources.ApplyResources(Me.RefreshMenuItem, StringTable.GetString(93926))
        '
        'CloseMenuItem
        '
        Me.CloseMenuItem.Name = StringTable.GetString(93999)
        resources.ApplyResources(Me.CloseMenuItem, StringTable.GetString(93999))
        '
        'UndoMenuItem2
        '
        Me.UndoMenuItem2.Name = StringTable.GetString(94072)
        resources.ApplyResources(Me.UndoMenuItem2, StringTable.GetString(94072))
        '
        'RedoMenuItem2
        '
        Me.RedoMenuItem2.Name = StringTable.GetString(94145)
        resources.ApplyResources(Me.RedoMenuItem2, StringTable.GetString(94145))
        '
        'SelectAllMenuItem
        '
        Me.SelectAllMenuItem.Name = StringTable.GetString(94214)
        resources.ApplyResources(Me.SelectAllMenuItem, StringTable.GetString(94214))
        '
        'SelectSeparator
        '
        Me.SelectSeparator.Name = StringTable.GetString(71311)
        resources.ApplyResources(Me.SelectSeparator, StringTable.GetString(71311))
        '
        'ContentsMenuItem
        '
        Me.ContentsMenuItem.Name = StringTable.GetString(94283)
        resources.ApplyResources(Me.ContentsMenuItem, StringTable.GetString(94283))
        '
        'IndexMenuItem
        '
        Me.IndexMenuItem.Name = StringTable.GetString(94364)
        resources.ApplyResources(Me.IndexMenuItem, StringTable.GetString(94364))
        '
        'SearchMenuItem
        '
        Me.SearchMenuItem.Name = StringTable.GetString(94419)
        resources.ApplyResources(Me.SearchMenuItem, StringTable.GetString(94419))
        '
        'HelpSeparator2
        '
        Me.HelpSeparator2.Name = StringTable.GetString(71557)
        resources.ApplyResources(Me.HelpSeparator2, StringTable.GetString(71557))
        '
        'UpdateMenuItem
        '
        Me.UpdateMenuItem.Name = StringTable.GetString(94472)
        resources.ApplyResources(Me.UpdateMenuItem, StringTable.GetString(94472))
        '
        'LicenseMenuItem
        '
        Me.LicenseMenuItem.Name = StringTable.GetString(94543)
        resources.ApplyResources(Me.LicenseMenuItem, StringTable.GetString(94543))
        '
        'Notifier
        '
        resources.ApplyResources(Me.Notifier, StringTable.GetString(69796))
        Me.Notifier.Name = StringTable.GetString(69796)
        Me.ContextHelp.SetShowHelp(Me.Notifier, CType(resources.GetObject(StringTable.GetString(69831)), Boolean))
        '
        'DetailPanel
        '
        resources.ApplyResources(Me.DetailPanel, StringTable.GetString(69884))
        Me.DetailPanel.Name = StringTable.GetString(69884)
        Me.ContextHelp.SetShowHelp(Me.DetailPanel, CType(resources.GetObject(StringTable.GetString(69919)), Boolean))
        '
        'DetailView
        '
        resources.ApplyResources(Me.DetailView, StringTable.GetString(94614))
        Me.DetailView.Name = StringTable.GetString(94614)
        Me.ContextHelp.SetShowHelp(Me.DetailView, CType(resources.GetObject(StringTable.GetString(94649)), Boolean))
        '
        'AttendanceForm2
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.DarkGray
        MyBase.CancelButton = Me.CancelButton
        resources.ApplyResources(Me, StringTable.GetString(509))
        Me.Controls.Add(Me.FooterPanel)
        Me.Controls.Add(Me.MainSplitter)
        Me.Controls.Add(Me.MainPanel)
        Me.Controls.Add(Me.SecondaryCommandDock)
        Me.Controls.Add(Me.MainMenu)
        Me.DoubleBuffered = True
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MainMenu
        Me.Name = StringTable.GetString(71752)
        Me.ContextHelp.SetShowHelp(Me, CType(resources.GetObject(StringTable.GetString(40613)), Boolean))
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MainPanel.ResumeLayout(False)
        Me.ContentPanel.ResumeLayout(False)
        Me.ContentPanel2.ResumeLayout(False)
        CType(Me.FlexGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.EmptyContextMenu.ResumeLayout(False)
        CType(Me.CommandDock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CommandDock.ResumeLayout(False)
        CType(Me.DockingTabs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockingTabs.ResumeLayout(False)
        Me.FirstTabPage.ResumeLayout(False)
        CType(Me.Grid2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GridContextMenu2.ResumeLayout(False)
        Me.DetailsBox.ResumeLayout(False)
        Me.SecondTabPage.ResumeLayout(False)
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommandHolder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SecondaryCommandDock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SecondaryCommandDock.ResumeLayout(False)
        CType(Me.StartDateEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainToolBar.ResumeLayout(False)
        Me.FooterPanel.ResumeLayout(False)
        Me.MainMenu.ResumeLayout(False)
        Me.MainMenu.PerformLayout()
        Me.GridContextMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
