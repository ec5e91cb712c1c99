Partial Class MainForm2
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm2))
        Me.MainMenuStrip = New System.Windows.Forms.MenuStrip()
        Me.PasteMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpTopicsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CutMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FifthSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.CopyMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ThirdSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LargeIconsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RedoMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FourthSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ViewMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.IndexMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SearchMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FilterMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SortMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SixthSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ZoomMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomInMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomOutMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeventhSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ContentsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DetailsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefreshMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FirstSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ViewMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainToolStrip = New System.Windows.Forms.ToolStrip()
        Me.SaveButton = New System.Windows.Forms.ToolStripButton()
        Me.PrintButton = New System.Windows.Forms.ToolStripButton()
        Me.SplitActionButton = New System.Windows.Forms.ToolStripSplitButton()
        Me.SettingsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SmallIconsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SearchToolButton = New System.Windows.Forms.ToolStripButton()
        Me.NewToolButton = New System.Windows.Forms.ToolStripButton()
        Me.SecondSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolbarDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ContextMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RedoMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CutMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.StatusLabel = New System.Windows.Forms.ToolStripLabel()
        Me.SearchTextBox = New System.Windows.Forms.ToolStripTextBox()
        Me.TitleLabel = New System.Windows.Forms.ToolStripLabel()
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me._components)
        Me.LogoPictureBox2 = New System.Windows.Forms.PictureBox()
        Me.CommandHolder = New C1.Win.C1Command.C1CommandHolder()
        Me.OpenCommand = New C1.Win.C1Command.C1Command()
        Me.SaveCommand = New C1.Win.C1Command.C1Command()
        Me.PrintCommand2 = New C1.Win.C1Command.C1Command()
        Me.ExitCommand2 = New C1.Win.C1Command.C1Command()
        Me.HelpCommand2 = New C1.Win.C1Command.C1Command()
        Me.SearchCommand3 = New C1.Win.C1Command.C1Command()
        Me.FileMenu = New C1.Win.C1Command.C1CommandMenu()
        Me.NewLink = New C1.Win.C1Command.C1CommandLink()
        Me.RefreshCommand = New C1.Win.C1Command.C1Command()
        Me.SettingsLink = New C1.Win.C1Command.C1CommandLink()
        Me.AboutLink = New C1.Win.C1Command.C1CommandLink()
        Me.ContactLink = New C1.Win.C1Command.C1CommandLink()
        Me.UndoCommand = New C1.Win.C1Command.C1Command()
        Me.EditMenu = New C1.Win.C1Command.C1CommandMenu()
        Me.CopyLink = New C1.Win.C1Command.C1CommandLink()
        Me.ViewMenu = New C1.Win.C1Command.C1CommandMenu()
        Me.ToolsMenu = New C1.Win.C1Command.C1CommandMenu()
        Me.PasteLink = New C1.Win.C1Command.C1CommandLink()
        Me.ZoomCommand = New C1.Win.C1Command.C1Command()
        Me.ReportCommand = New C1.Win.C1Command.C1Command()
        Me.ExportCommand = New C1.Win.C1Command.C1Command()
        Me.ImportCommand = New C1.Win.C1Command.C1Command()
        Me.PreviewCommand = New C1.Win.C1Command.C1Command()
        Me.PrintPreviewCommand = New C1.Win.C1Command.C1Command()
        Me.PageSetupCommand = New C1.Win.C1Command.C1Command()
        Me.ProfileCommand = New C1.Win.C1Command.C1Command()
        Me.LogCommand = New C1.Win.C1Command.C1Command()
        Me.StatusCommand = New C1.Win.C1Command.C1Command()
        Me.WindowMenu = New C1.Win.C1Command.C1CommandMenu()
        Me.ThemeLink = New C1.Win.C1Command.C1CommandLink()
        Me.FilterCommand = New C1.Win.C1Command.C1Command()
        Me.SortCommand = New C1.Win.C1Command.C1Command()
        Me.HistoryMenu = New C1.Win.C1Command.C1CommandMenu()
        Me.FavoriteLink = New C1.Win.C1Command.C1CommandLink()
        Me.BookmarkCommand = New C1.Win.C1Command.C1Command()
        Me.TagLink = New C1.Win.C1Command.C1CommandLink()
        Me.LockCommand = New C1.Win.C1Command.C1Command()
        Me.UnlockLink = New C1.Win.C1Command.C1CommandLink()
        Me.ZoomInCommand = New C1.Win.C1Command.C1Command()
        Me.ZoomOutLink = New C1.Win.C1Command.C1CommandLink()
        Me.RotateCommand = New C1.Win.C1Command.C1Command()
        Me.FlipLink = New C1.Win.C1Command.C1CommandLink()
        Me.MirrorCommand = New C1.Win.C1Command.C1Command()
        Me.CropCommand = New C1.Win.C1Command.C1Command()
        Me.FileCommand = New C1.Win.C1Command.C1Command()
        Me.EditCommand = New C1.Win.C1Command.C1Command()
        Me.ViewCommand = New C1.Win.C1Command.C1Command()
        Me.ToolsCommand = New C1.Win.C1Command.C1Command()
        Me.HelpCommand = New C1.Win.C1Command.C1Command()
        Me.SearchCommand2 = New C1.Win.C1Command.C1Command()
        Me.PrintCommand = New C1.Win.C1Command.C1Command()
        Me.RefreshCommand2 = New C1.Win.C1Command.C1Command()
        Me.ExitCommand = New C1.Win.C1Command.C1Command()
        Me.ActionCommand = New C1.Win.C1Command.C1Command()
        Me.SearchCommand = New C1.Win.C1Command.C1Command()
        Me.SideOutBar = New C1.Win.C1Command.C1OutBar()
        Me.SidePage = New C1.Win.C1Command.C1OutPage()
        Me.MainToolBar = New C1.Win.C1Command.C1ToolBar()
        Me.FirstCommandLink = New C1.Win.C1Command.C1CommandLink()
        Me.SecondCommandLink = New C1.Win.C1Command.C1CommandLink()
        Me.ThirdCommandLink = New C1.Win.C1Command.C1CommandLink()
        Me.SecondSidePage = New C1.Win.C1Command.C1OutPage()
        Me.SecondToolBar = New C1.Win.C1Command.C1ToolBar()
        Me.FourthCommandLink = New C1.Win.C1Command.C1CommandLink()
        Me.FifthCommandLink = New C1.Win.C1Command.C1CommandLink()
        Me.SixthCommandLink = New C1.Win.C1Command.C1CommandLink()
        Me.SeventhCommandLink = New C1.Win.C1Command.C1CommandLink()
        Me.SearchCommandLink = New C1.Win.C1Command.C1CommandLink()
        Me.ActionCommandLink = New C1.Win.C1Command.C1CommandLink()
        Me.ThirdSidePage = New C1.Win.C1Command.C1OutPage()
        Me.ThirdToolBar = New C1.Win.C1Command.C1ToolBar()
        Me.EighthCommandLink = New C1.Win.C1Command.C1CommandLink()
        Me.NinthCommandLink = New C1.Win.C1Command.C1CommandLink()
        Me.TenthCommandLink = New C1.Win.C1Command.C1CommandLink()
        Me.EleventhCommandLink = New C1.Win.C1Command.C1CommandLink()
        Me.TwelfthCommandLink = New C1.Win.C1Command.C1CommandLink()
        Me.ThirteenthCommandLink = New C1.Win.C1Command.C1CommandLink()
        Me.FourteenthCommandLink = New C1.Win.C1Command.C1CommandLink()
        Me.FifteenthCommandLink = New C1.Win.C1Command.C1CommandLink()
        Me.SixteenthCommandLink = New C1.Win.C1Command.C1CommandLink()
        Me.StatusBar = New System.Windows.Forms.StatusBar()
        Me.StatusPanel7 = New System.Windows.Forms.StatusBarPanel()
        Me.StatusPanel2 = New System.Windows.Forms.StatusBarPanel()
        Me.StatusPanel1 = New System.Windows.Forms.StatusBarPanel()
        Me.StatusPanel6 = New System.Windows.Forms.StatusBarPanel()
        Me.StatusPanel4 = New System.Windows.Forms.StatusBarPanel()
        Me.StatusPanel5 = New System.Windows.Forms.StatusBarPanel()
        Me.StatusPanel8 = New System.Windows.Forms.StatusBarPanel()
        Me.StatusPanel3 = New System.Windows.Forms.StatusBarPanel()
        Me.StatusPanel9 = New System.Windows.Forms.StatusBarPanel()
        Me.ContentPanel = New System.Windows.Forms.Panel()
        Me.MainPanel = New System.Windows.Forms.Panel()
        Me.FooterPanel = New System.Windows.Forms.Panel()
        Me.WebsiteLinkLabel = New System.Windows.Forms.LinkLabel()
        Me.VersionLabel = New System.Windows.Forms.Label()
        Me.SettingsButton = New System.Windows.Forms.Button()
        Me.LogoPictureBox = New System.Windows.Forms.PictureBox()
        Me.HelpButton = New System.Windows.Forms.Button()
        Me.StatusLabel2 = New System.Windows.Forms.Label()
        Me.TitleLabel2 = New System.Windows.Forms.Label()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.PrintButton2 = New System.Windows.Forms.Button()
        Me.FooterLabel = New System.Windows.Forms.Label()
        Me.NoteLabel = New System.Windows.Forms.Label()
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.PathLabel = New System.Windows.Forms.Label()
        Me.RefreshButton = New System.Windows.Forms.Button()
        Me.CountLabel = New System.Windows.Forms.Label()
        Me.SaveButton2 = New System.Windows.Forms.Button()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.StatusLabel3 = New System.Windows.Forms.Label()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.HintLabel = New System.Windows.Forms.Label()
        Me.ApplyButton = New System.Windows.Forms.Button()
        Me.EnableCheckBox = New System.Windows.Forms.CheckBox()
        Me.TitleLabel3 = New System.Windows.Forms.Label()
        Me.SmallImages = New System.Windows.Forms.ImageList(Me._components)
        Me.LargeImages = New System.Windows.Forms.ImageList(Me._components)
        Me.MenuImages = New System.Windows.Forms.ImageList(Me._components)
        Me.ToolImages = New System.Windows.Forms.ImageList(Me._components)
        Me.OutBarImages = New System.Windows.Forms.ImageList(Me._components)
        Me.HelpProvider = New System.Windows.Forms.HelpProvider()
        Me.MainMenuStrip.SuspendLayout()
        Me.MainToolStrip.SuspendLayout()
        CType(Me.LogoPictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommandHolder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SideOutBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SideOutBar.SuspendLayout()
        Me.SidePage.SuspendLayout()
        Me.SecondSidePage.SuspendLayout()
        Me.ThirdSidePage.SuspendLayout()
        CType(Me.StatusPanel7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusPanel6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusPanel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusPanel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusPanel8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusPanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusPanel9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContentPanel.SuspendLayout()
        Me.MainPanel.SuspendLayout()
        Me.FooterPanel.SuspendLayout()
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenuStrip
        '
        Me.MainMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PasteMenuItem, Me.IndexMenuItem, Me.SearchMenuItem, Me.DetailsMenuItem, Me.OptionsMenuItem, Me.FileMenuItem})
        resources.ApplyResources(Me.MainMenuStrip, StringTable.GetString(132167))
        Me.MainMenuStrip.MdiWindowListItem = Me.OptionsMenuItem
        Me.MainMenuStrip.Name = StringTable.GetString(132167)
        '
        'PasteMenuItem
        '
        Me.PasteMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpMenuItem, Me.HelpTopicsMenuItem, Me.CutMenuItem, Me.ViewMenuItem, Me.FifthSeparator, Me.CopyMenuItem2, Me.ThirdSeparator, Me.ExitMenuItem, Me.ImportMenuItem, Me.LargeIconsMenuItem, Me.ExportMenuItem, Me.RedoMenuItem, Me.FourthSeparator, Me.ViewMenuItem3, Me.UndoMenuItem2})
        resources.ApplyResources(Me.PasteMenuItem, StringTable.GetString(132186))
        Me.PasteMenuItem.Name = StringTable.GetString(132186)
        '
        'HelpMenuItem
        '
        Me.HelpMenuItem.Name = StringTable.GetString(132203)
        resources.ApplyResources(Me.HelpMenuItem, StringTable.GetString(132203))
        '
        'HelpTopicsMenuItem
        '
        Me.HelpTopicsMenuItem.Name = StringTable.GetString(132260)
        resources.ApplyResources(Me.HelpTopicsMenuItem, StringTable.GetString(132260))
        '
        'CutMenuItem
        '
        resources.ApplyResources(Me.CutMenuItem, StringTable.GetString(132323))
        Me.CutMenuItem.Name = StringTable.GetString(132323)
        '
        'ViewMenuItem
        '
        Me.ViewMenuItem.Name = StringTable.GetString(132366)
        resources.ApplyResources(Me.ViewMenuItem, StringTable.GetString(132366))
        '
        'FifthSeparator
        '
        Me.FifthSeparator.Name = StringTable.GetString(5565)
        resources.ApplyResources(Me.FifthSeparator, StringTable.GetString(5565))
        '
        'CopyMenuItem2
        '
        resources.ApplyResources(Me.CopyMenuItem2, StringTable.GetString(132421))
        Me.CopyMenuItem2.Name = StringTable.GetString(132421)
        '
        'ThirdSeparator
        '
        Me.ThirdSeparator.Name = StringTable.GetString(9560)
        resources.ApplyResources(Me.ThirdSeparator, StringTable.GetString(9560))
        '
        'ExitMenuItem
        '
        Me.ExitMenuItem.Name = StringTable.GetString(132476)
        resources.ApplyResources(Me.ExitMenuItem, StringTable.GetString(132476))
        '
        'ImportMenuItem
        '
        resources.ApplyResources(Me.ImportMenuItem, StringTable.GetString(132527))
        Me.ImportMenuItem.Name = StringTable.GetString(132527)
        '
        'LargeIconsMenuItem
        '
        Me.LargeIconsMenuItem.Name = StringTable.GetString(132572)
        resources.ApplyResources(Me.LargeIconsMenuItem, StringTable.GetString(132572))
        '
        'ExportMenuItem
        '
        resources.ApplyResources(Me.ExportMenuItem, StringTable.GetString(132649))
        Me.ExportMenuItem.Name = StringTable.GetString(132649)
        '
        'RedoMenuItem
        '
        Me.RedoMenuItem.Name = StringTable.GetString(132724)
        resources.ApplyResources(Me.RedoMenuItem, StringTable.GetString(132724))
        '
        'FourthSeparator
        '
        Me.FourthSeparator.Name = StringTable.GetString(65660)
        resources.ApplyResources(Me.FourthSeparator, StringTable.GetString(65660))
        '
        'ViewMenuItem3
        '
        Me.ViewMenuItem3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolsMenuItem2, Me.WindowMenuItem})
        Me.ViewMenuItem3.Name = StringTable.GetString(132779)
        resources.ApplyResources(Me.ViewMenuItem3, StringTable.GetString(132779))
        '
        'ToolsMenuItem2
        '
        Me.ToolsMenuItem2.Checked = True
        Me.ToolsMenuItem2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolsMenuItem2.Name = StringTable.GetString(132836)
        resources.ApplyResources(Me.ToolsMenuItem2, StringTable.GetString(132836))
        '
        'WindowMenuItem
        '
        Me.WindowMenuItem.Name = StringTable.GetString(132885)
        resources.ApplyResources(Me.WindowMenuItem, StringTable.GetString(132885))
        '
        'UndoMenuItem2
        '
        Me.UndoMenuItem2.Name = StringTable.GetString(132932)
        resources.ApplyResources(Me.UndoMenuItem2, StringTable.GetString(132932))
        '
        'IndexMenuItem
        '
        Me.IndexMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutMenuItem, Me.LogMenuItem, Me.OpenMenuItem3, Me.SaveMenuItem, Me.SaveAsMenuItem})
        Me.IndexMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.IndexMenuItem.MergeIndex = 20
        Me.IndexMenuItem.Name = StringTable.GetString(132975)
        resources.ApplyResources(Me.IndexMenuItem, StringTable.GetString(132975))
        '
        'AboutMenuItem
        '
        Me.AboutMenuItem.Checked = True
        Me.AboutMenuItem.CheckOnClick = True
        Me.AboutMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AboutMenuItem.Name = StringTable.GetString(132992)
        resources.ApplyResources(Me.AboutMenuItem, StringTable.GetString(132992))
        '
        'LogMenuItem
        '
        Me.LogMenuItem.Checked = True
        Me.LogMenuItem.CheckOnClick = True
        Me.LogMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.LogMenuItem.Name = StringTable.GetString(133041)
        resources.ApplyResources(Me.LogMenuItem, StringTable.GetString(133041))
        '
        'OpenMenuItem3
        '
        Me.OpenMenuItem3.Name = StringTable.GetString(133094)
        resources.ApplyResources(Me.OpenMenuItem3, StringTable.GetString(133094))
        '
        'SaveMenuItem
        '
        Me.SaveMenuItem.Name = StringTable.GetString(133147)
        resources.ApplyResources(Me.SaveMenuItem, StringTable.GetString(133147))
        '
        'SaveAsMenuItem
        '
        Me.SaveAsMenuItem.Name = StringTable.GetString(133202)
        resources.ApplyResources(Me.SaveAsMenuItem, StringTable.GetString(133202))
        '
        'SearchMenuItem
        '
        Me.SearchMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FilterMenuItem, Me.SortMenuItem, Me.SixthSeparator, Me.ZoomMenuItem, Me.ZoomInMenuItem, Me.ZoomOutMenuItem, Me.SeventhSeparator, Me.ContentsMenuItem})
        Me.SearchMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.SearchMenuItem.MergeIndex = 10
        Me.SearchMenuItem.Name = StringTable.GetString(133259)
        resources.ApplyResources(Me.SearchMenuItem, StringTable.GetString(133259))
        '
        'FilterMenuItem
        '
        resources.ApplyResources(Me.FilterMenuItem, StringTable.GetString(133276))
        Me.FilterMenuItem.Name = StringTable.GetString(133276)
        '
        'SortMenuItem
        '
        resources.ApplyResources(Me.SortMenuItem, StringTable.GetString(133319))
        Me.SortMenuItem.Name = StringTable.GetString(133319)
        '
        'SixthSeparator
        '
        Me.SixthSeparator.Name = StringTable.GetString(65752)
        resources.ApplyResources(Me.SixthSeparator, StringTable.GetString(65752))
        '
        'ZoomMenuItem
        '
        resources.ApplyResources(Me.ZoomMenuItem, StringTable.GetString(133362))
        Me.ZoomMenuItem.Name = StringTable.GetString(133362)
        '
        'ZoomInMenuItem
        '
        resources.ApplyResources(Me.ZoomInMenuItem, StringTable.GetString(133403))
        Me.ZoomInMenuItem.Name = StringTable.GetString(133403)
        '
        'ZoomOutMenuItem
        '
        resources.ApplyResources(Me.ZoomOutMenuItem, StringTable.GetString(133446))
        Me.ZoomOutMenuItem.Name = StringTable.GetString(133446)
        '
        'SeventhSeparator
        '
        Me.SeventhSeparator.Name = StringTable.GetString(66271)
        resources.ApplyResources(Me.SeventhSeparator, StringTable.GetString(66271))
        '
        'ContentsMenuItem
        '
        Me.ContentsMenuItem.Name = StringTable.GetString(133491)
        resources.ApplyResources(Me.ContentsMenuItem, StringTable.GetString(133491))
        '
        'DetailsMenuItem
        '
        Me.DetailsMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenMenuItem2, Me.PrintMenuItem})
        Me.DetailsMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.DetailsMenuItem.MergeIndex = 30
        Me.DetailsMenuItem.Name = StringTable.GetString(133544)
        resources.ApplyResources(Me.DetailsMenuItem, StringTable.GetString(133544))
        '
        'OpenMenuItem2
        '
        Me.OpenMenuItem2.Name = StringTable.GetString(133563)
        resources.ApplyResources(Me.OpenMenuItem2, StringTable.GetString(133563))
        '
        'PrintMenuItem
        '
        Me.PrintMenuItem.Name = StringTable.GetString(133612)
        resources.ApplyResources(Me.PrintMenuItem, StringTable.GetString(133612))
        '
        'OptionsMenuItem
        '
        Me.OptionsMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReportMenuItem, Me.RefreshMenuItem, Me.CloseMenuItem, Me.NewMenuItem, Me.WindowMenuItem2, Me.ToolsMenuItem})
        Me.OptionsMenuItem.Name = StringTable.GetString(133679)
        resources.ApplyResources(Me.OptionsMenuItem, StringTable.GetString(133679))
        '
        'ReportMenuItem
        '
        Me.ReportMenuItem.Name = StringTable.GetString(133702)
        resources.ApplyResources(Me.ReportMenuItem, StringTable.GetString(133702))
        '
        'RefreshMenuItem
        '
        Me.RefreshMenuItem.Name = StringTable.GetString(133755)
        resources.ApplyResources(Me.RefreshMenuItem, StringTable.GetString(133755))
        '
        'CloseMenuItem
        '
        Me.CloseMenuItem.Name = StringTable.GetString(133804)
        resources.ApplyResources(Me.CloseMenuItem, StringTable.GetString(133804))
        '
        'NewMenuItem
        '
        Me.NewMenuItem.Name = StringTable.GetString(133863)
        resources.ApplyResources(Me.NewMenuItem, StringTable.GetString(133863))
        '
        'WindowMenuItem2
        '
        Me.WindowMenuItem2.Name = StringTable.GetString(133926)
        resources.ApplyResources(Me.WindowMenuItem2, StringTable.GetString(133926))
        '
        'ToolsMenuItem
        '
        Me.ToolsMenuItem.Name = StringTable.GetString(133977)
        resources.ApplyResources(Me.ToolsMenuItem, StringTable.GetString(133977))
        '
        'FileMenuItem
        '
        Me.FileMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuItem2, Me.EditMenuItem, Me.FirstSeparator, Me.ViewMenuItem2, Me.AboutMenuItem2, Me.SettingsMenuItem2, Me.MenuSeparator2, Me.OpenMenuItem})
        Me.FileMenuItem.Name = StringTable.GetString(134036)
        resources.ApplyResources(Me.FileMenuItem, StringTable.GetString(134036))
        '
        'FileMenuItem2
        '
        resources.ApplyResources(Me.FileMenuItem2, StringTable.GetString(134053))
        Me.FileMenuItem2.Name = StringTable.GetString(134053)
        '
        'EditMenuItem
        '
        resources.ApplyResources(Me.EditMenuItem, StringTable.GetString(134096))
        Me.EditMenuItem.Name = StringTable.GetString(134096)
        '
        'FirstSeparator
        '
        Me.FirstSeparator.Name = StringTable.GetString(66175)
        resources.ApplyResources(Me.FirstSeparator, StringTable.GetString(66175))
        '
        'ViewMenuItem2
        '
        Me.ViewMenuItem2.Name = StringTable.GetString(134143)
        resources.ApplyResources(Me.ViewMenuItem2, StringTable.GetString(134143))
        '
        'AboutMenuItem2
        '
        Me.AboutMenuItem2.Name = StringTable.GetString(134188)
        resources.ApplyResources(Me.AboutMenuItem2, StringTable.GetString(134188))
        '
        'SettingsMenuItem2
        '
        Me.SettingsMenuItem2.Name = StringTable.GetString(134241)
        resources.ApplyResources(Me.SettingsMenuItem2, StringTable.GetString(134241))
        '
        'MenuSeparator2
        '
        Me.MenuSeparator2.Name = StringTable.GetString(5471)
        resources.ApplyResources(Me.MenuSeparator2, StringTable.GetString(5471))
        '
        'OpenMenuItem
        '
        Me.OpenMenuItem.Name = StringTable.GetString(134292)
        resources.ApplyResources(Me.OpenMenuItem, StringTable.GetString(134292))
        '
        'MainToolStrip
        '
        Me.MainToolStrip.BackColor = System.Drawing.SystemColors.Control
        Me.MainToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.MainToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveButton, Me.PrintButton, Me.SplitActionButton, Me.SearchToolButton, Me.NewToolButton, Me.SecondSeparator, Me.ToolbarDropDownButton, Me.MenuSeparator, Me.StatusLabel, Me.SearchTextBox, Me.TitleLabel})
        resources.ApplyResources(Me.MainToolStrip, StringTable.GetString(99396))
        Me.MainToolStrip.Name = StringTable.GetString(99396)
        '
        'SaveButton
        '
        Me.SaveButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.SaveButton, StringTable.GetString(134373))
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(15, 1, 0, 2)
        Me.SaveButton.Name = StringTable.GetString(134373)
        '
        'PrintButton
        '
        Me.PrintButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.PrintButton, StringTable.GetString(134422))
        Me.PrintButton.Name = StringTable.GetString(134422)
        '
        'SplitActionButton
        '
        Me.SplitActionButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SplitActionButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SettingsMenuItem, Me.SmallIconsMenuItem, Me.NewMenuItem2})
        resources.ApplyResources(Me.SplitActionButton, StringTable.GetString(134461))
        Me.SplitActionButton.Name = StringTable.GetString(134461)
        '
        'SettingsMenuItem
        '
        Me.SettingsMenuItem.Name = StringTable.GetString(134502)
        resources.ApplyResources(Me.SettingsMenuItem, StringTable.GetString(134502))
        '
        'SmallIconsMenuItem
        '
        Me.SmallIconsMenuItem.Name = StringTable.GetString(134573)
        resources.ApplyResources(Me.SmallIconsMenuItem, StringTable.GetString(134573))
        '
        'NewMenuItem2
        '
        Me.NewMenuItem2.Name = StringTable.GetString(134648)
        resources.ApplyResources(Me.NewMenuItem2, StringTable.GetString(134648))
        '
        'SearchToolButton
        '
        Me.SearchToolButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.SearchToolButton, StringTable.GetString(134725))
        Me.SearchToolButton.Name = StringTable.GetString(134725)
        '
        'NewToolButton
        '
        Me.NewToolButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.NewToolButton, StringTable.GetString(134766))
        Me.NewToolButton.Name = StringTable.GetString(134766)
        '
        'SecondSeparator
        '
        Me.SecondSeparator.Name = StringTable.GetString(9310)
        resources.ApplyResources(Me.SecondSeparator, StringTable.GetString(9310))
        '
        'ToolbarDropDownButton
        '
        Me.ToolbarDropDownButton.AutoToolTip = False
        Me.ToolbarDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolbarDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContextMenuItem, Me.UndoMenuItem, Me.RedoMenuItem2, Me.CutMenuItem2, Me.CopyMenuItem, Me.PasteMenuItem2})
        resources.ApplyResources(Me.ToolbarDropDownButton, StringTable.GetString(134805))
        Me.ToolbarDropDownButton.Margin = New System.Windows.Forms.Padding(10, 1, 10, 2)
        Me.ToolbarDropDownButton.Name = StringTable.GetString(134805)
        '
        'ContextMenuItem
        '
        Me.ContextMenuItem.Name = StringTable.GetString(134858)
        resources.ApplyResources(Me.ContextMenuItem, StringTable.GetString(134858))
        '
        'UndoMenuItem
        '
        Me.UndoMenuItem.Name = StringTable.GetString(134899)
        resources.ApplyResources(Me.UndoMenuItem, StringTable.GetString(134899))
        '
        'RedoMenuItem2
        '
        Me.RedoMenuItem2.Name = StringTable.GetString(134940)
        resources.ApplyResources(Me.RedoMenuItem2, StringTable.GetString(134940))
        '
        'CutMenuItem2
        '
        Me.CutMenuItem2.Name = StringTable.GetString(134981)
        resources.ApplyResources(Me.CutMenuItem2, StringTable.GetString(134981))
        '
        'CopyMenuItem
        '
        Me.CopyMenuItem.Name = StringTable.GetString(135022)
        resources.ApplyResources(Me.CopyMenuItem, StringTable.GetString(135022))
        '
        'PasteMenuItem2
        '
        Me.PasteMenuItem2.Name = StringTable.GetString(135063)
        resources.ApplyResources(Me.PasteMenuItem2, StringTable.GetString(135063))
        '
        'MenuSeparator
        '
        Me.MenuSeparator.Name = StringTable.GetString(71311)
        resources.ApplyResources(Me.MenuSeparator, StringTable.GetString(71311))
        '
        'StatusLabel
        '
        Me.StatusLabel.BackColor = System.Drawing.SystemColors.Control
        Me.StatusLabel.Name = StringTable.GetString(135104)
        resources.ApplyResources(Me.StatusLabel, StringTable.GetString(135104))
        '
        'SearchTextBox
        '
        Me.SearchTextBox.BackColor = System.Drawing.Color.White
        Me.SearchTextBox.Name = StringTable.GetString(135135)
        resources.ApplyResources(Me.SearchTextBox, StringTable.GetString(135135))
        '
        'TitleLabel
        '
        resources.ApplyResources(Me.TitleLabel, StringTable.GetString(135180))
        Me.TitleLabel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TitleLabel.ForeColor = System.Drawing.Color.Red
        Me.TitleLabel.Name = StringTable.GetString(135180)
        Me.TitleLabel.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        '
        'HelpToolTip
        '
        Me.HelpToolTip.IsBalloon = True
        Me.HelpToolTip.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'LogoPictureBox2
        '
        resources.ApplyResources(Me.LogoPictureBox2, StringTable.GetString(135235))
        Me.LogoPictureBox2.Name = StringTable.GetString(135235)
        Me.LogoPictureBox2.TabStop = False
        '
        'CommandHolder
        '
        Me.CommandHolder.Commands.Add(Me.OpenCommand)
        Me.CommandHolder.Commands.Add(Me.OpenCommand)
        Me.CommandHolder.Commands.Add(Me.SaveCommand)
        Me.CommandHolder.Commands.Add(Me.SaveCommand)
        Me.CommandHolder.Commands.Add(Me.PrintCommand2)
        Me.CommandHolder.Commands.Add(Me.PrintCommand2)
        Me.CommandHolder.Commands.Add(Me.ExitCommand2)
        Me.CommandHolder.Commands.Add(Me.ExitCommand2)
        Me.CommandHolder.Commands.Add(Me.HelpCommand2)
        Me.CommandHolder.Commands.Add(Me.HelpCommand2)
        Me.CommandHolder.Commands.Add(Me.SearchCommand3)
        Me.CommandHolder.Commands.Add(Me.SearchCommand3)
        Me.CommandHolder.Commands.Add(Me.FileMenu)
        Me.CommandHolder.Commands.Add(Me.RefreshCommand)
        Me.CommandHolder.Commands.Add(Me.UndoCommand)
        Me.CommandHolder.Commands.Add(Me.FileMenu)
        Me.CommandHolder.Commands.Add(Me.RefreshCommand)
        Me.CommandHolder.Commands.Add(Me.EditMenu)
        Me.CommandHolder.Commands.Add(Me.EditMenu)
        Me.CommandHolder.Commands.Add(Me.ViewMenu)
        Me.CommandHolder.Commands.Add(Me.ViewMenu)
        Me.CommandHolder.Commands.Add(Me.ToolsMenu)
        Me.CommandHolder.Commands.Add(Me.ZoomCommand)
        Me.CommandHolder.Commands.Add(Me.ToolsMenu)
        Me.CommandHolder.Commands.Add(Me.ReportCommand)
        Me.CommandHolder.Commands.Add(Me.ReportCommand)
        Me.CommandHolder.Commands.Add(Me.ZoomCommand)
        Me.CommandHolder.Commands.Add(Me.ExportCommand)
        Me.CommandHolder.Commands.Add(Me.ExportCommand)
        Me.CommandHolder.Commands.Add(Me.ImportCommand)
        Me.CommandHolder.Commands.Add(Me.ImportCommand)
        Me.CommandHolder.Commands.Add(Me.PreviewCommand)
        Me.CommandHolder.Commands.Add(Me.PreviewCommand)
        Me.CommandHolder.Commands.Add(Me.PrintPreviewCommand)
        Me.CommandHolder.Commands.Add(Me.PrintPreviewCommand)
        Me.CommandHolder.Commands.Add(Me.PageSetupCommand)
        Me.CommandHolder.Commands.Add(Me.PageSetupCommand)
        Me.CommandHolder.Commands.Add(Me.ProfileCommand)
        Me.CommandHolder.Commands.Add(Me.ProfileCommand)
        Me.CommandHolder.Commands.Add(Me.LogCommand)
        Me.CommandHolder.Commands.Add(Me.LogCommand)
        Me.CommandHolder.Commands.Add(Me.StatusCommand)
        Me.CommandHolder.Commands.Add(Me.StatusCommand)
        Me.CommandHolder.Commands.Add(Me.WindowMenu)
        Me.CommandHolder.Commands.Add(Me.FilterCommand)
        Me.CommandHolder.Commands.Add(Me.WindowMenu)
        Me.CommandHolder.Commands.Add(Me.SortCommand)
        Me.CommandHolder.Commands.Add(Me.SortCommand)
        Me.CommandHolder.Commands.Add(Me.FilterCommand)
        Me.CommandHolder.Commands.Add(Me.HistoryMenu)
        Me.CommandHolder.Commands.Add(Me.BookmarkCommand)
        Me.CommandHolder.Commands.Add(Me.LockCommand)
        Me.CommandHolder.Commands.Add(Me.ZoomInCommand)
        Me.CommandHolder.Commands.Add(Me.RotateCommand)
        Me.CommandHolder.Commands.Add(Me.HistoryMenu)
        Me.CommandHolder.Commands.Add(Me.BookmarkCommand)
        Me.CommandHolder.Commands.Add(Me.LockCommand)
        Me.CommandHolder.Commands.Add(Me.ZoomInCommand)
        Me.CommandHolder.Commands.Add(Me.RotateCommand)
        Me.CommandHolder.Commands.Add(Me.UndoCommand)
        Me.CommandHolder.Commands.Add(Me.MirrorCommand)
        Me.CommandHolder.Commands.Add(Me.MirrorCommand)
        Me.CommandHolder.Commands.Add(Me.CropCommand)
        Me.CommandHolder.Commands.Add(Me.CropCommand)
        Me.CommandHolder.Commands.Add(Me.FileCommand)
        Me.CommandHolder.Commands.Add(Me.FileCommand)
        Me.CommandHolder.Commands.Add(Me.EditCommand)
        Me.CommandHolder.Commands.Add(Me.EditCommand)
        Me.CommandHolder.Commands.Add(Me.ViewCommand)
        Me.CommandHolder.Commands.Add(Me.ViewCommand)
        Me.CommandHolder.Commands.Add(Me.ToolsCommand)
        Me.CommandHolder.Commands.Add(Me.ToolsCommand)
        Me.CommandHolder.Commands.Add(Me.HelpCommand)
        Me.CommandHolder.Commands.Add(Me.HelpCommand)
        Me.CommandHolder.Commands.Add(Me.SearchCommand2)
        Me.CommandHolder.Commands.Add(Me.SearchCommand2)
        Me.CommandHolder.Commands.Add(Me.PrintCommand)
        Me.CommandHolder.Commands.Add(Me.PrintCommand)
        Me.CommandHolder.Commands.Add(Me.RefreshCommand2)
        Me.CommandHolder.Commands.Add(Me.RefreshCommand2)
        Me.CommandHolder.Commands.Add(Me.ExitCommand)
        Me.CommandHolder.Commands.Add(Me.ActionCommand)
        Me.CommandHolder.Commands.Add(Me.SearchCommand)
        Me.CommandHolder.LookAndFeel = CType(1, C1.Win.C1Command.LookAndFeelEnum)
        Me.CommandHolder.Owner = Me
        '
        'OpenCommand
        '
        Me.OpenCommand.Image = CType(resources.GetObject(StringTable.GetString(135278)), System.Drawing.Image)
        Me.OpenCommand.Name = StringTable.GetString(135343)
        resources.ApplyResources(Me.OpenCommand, StringTable.GetString(135343))
        '
        'SaveCommand
        '
        Me.SaveCommand.Image = CType(resources.GetObject(StringTable.GetString(135396)), System.Drawing.Image)
        Me.SaveCommand.Name = StringTable.GetString(135461)
        resources.ApplyResources(Me.SaveCommand, StringTable.GetString(135461))
        '
        'PrintCommand2
        '
        Me.PrintCommand2.Image = CType(resources.GetObject(StringTable.GetString(135514)), System.Drawing.Image)
        Me.PrintCommand2.Name = StringTable.GetString(135587)
        resources.ApplyResources(Me.PrintCommand2, StringTable.GetString(135587))
        '
        'ExitCommand2
        '
        Me.ExitCommand2.Image = CType(resources.GetObject(StringTable.GetString(135648)), System.Drawing.Image)
        Me.ExitCommand2.Name = StringTable.GetString(135709)
        resources.ApplyResources(Me.ExitCommand2, StringTable.GetString(135709))
        '
        'HelpCommand2
        '
        Me.HelpCommand2.Image = CType(resources.GetObject(StringTable.GetString(135758)), System.Drawing.Image)
        Me.HelpCommand2.Name = StringTable.GetString(135823)
        resources.ApplyResources(Me.HelpCommand2, StringTable.GetString(135823))
        Me.HelpCommand2.Visible = False
        '
        'SearchCommand3
        '
        Me.SearchCommand3.Name = StringTable.GetString(113370)
        resources.ApplyResources(Me.SearchCommand3, StringTable.GetString(113370))
        '
        'FileMenu
        '
        Me.FileMenu.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.NewLink, Me.SettingsLink, Me.AboutLink, Me.ContactLink})
        Me.FileMenu.HideNonRecentLinks = False
        Me.FileMenu.Name = StringTable.GetString(19887)
        resources.ApplyResources(Me.FileMenu, StringTable.GetString(19887))
        '
        'NewLink
        '
        Me.NewLink.Command = Me.RefreshCommand
        '
        'RefreshCommand
        '
        Me.RefreshCommand.Icon = CType(resources.GetObject(StringTable.GetString(135876)), System.Drawing.Icon)
        Me.RefreshCommand.Name = StringTable.GetString(135913)
        resources.ApplyResources(Me.RefreshCommand, StringTable.GetString(135913))
        '
        'SettingsLink
        '
        Me.SettingsLink.Delimiter = True
        Me.SettingsLink.SortOrder = 1
        '
        'AboutLink
        '
        Me.AboutLink.SortOrder = 2
        '
        'ContactLink
        '
        Me.ContactLink.Command = Me.UndoCommand
        Me.ContactLink.Delimiter = True
        Me.ContactLink.SortOrder = 3
        '
        'UndoCommand
        '
        Me.UndoCommand.Name = StringTable.GetString(135940)
        resources.ApplyResources(Me.UndoCommand, StringTable.GetString(135940))
        '
        'EditMenu
        '
        Me.EditMenu.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.CopyLink})
        Me.EditMenu.Name = StringTable.GetString(135967)
        resources.ApplyResources(Me.EditMenu, StringTable.GetString(135967))
        '
        'CopyLink
        '
        resources.ApplyResources(Me.CopyLink, StringTable.GetString(136002))
        '
        'ViewMenu
        '
        Me.ViewMenu.Name = StringTable.GetString(136033)
        resources.ApplyResources(Me.ViewMenu, StringTable.GetString(136033))
        '
        'ToolsMenu
        '
        Me.ToolsMenu.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.PasteLink})
        Me.ToolsMenu.Name = StringTable.GetString(136062)
        resources.ApplyResources(Me.ToolsMenu, StringTable.GetString(136062))
        '
        'PasteLink
        '
        Me.PasteLink.Command = Me.ZoomCommand
        resources.ApplyResources(Me.PasteLink, StringTable.GetString(136091))
        '
        'ZoomCommand
        '
        Me.ZoomCommand.Name = StringTable.GetString(113476)
        resources.ApplyResources(Me.ZoomCommand, StringTable.GetString(113476))
        '
        'ReportCommand
        '
        Me.ReportCommand.Image = CType(resources.GetObject(StringTable.GetString(136122)), System.Drawing.Image)
        Me.ReportCommand.Name = StringTable.GetString(136173)
        resources.ApplyResources(Me.ReportCommand, StringTable.GetString(136173))
        '
        'ExportCommand
        '
        Me.ExportCommand.Name = StringTable.GetString(113530)
        resources.ApplyResources(Me.ExportCommand, StringTable.GetString(113530))
        '
        'ImportCommand
        '
        Me.ImportCommand.Image = CType(resources.GetObject(StringTable.GetString(136212)), System.Drawing.Image)
        Me.ImportCommand.Name = StringTable.GetString(113551)
        resources.ApplyResources(Me.ImportCommand, StringTable.GetString(113551))
        '
        'PreviewCommand
        '
        Me.PreviewCommand.Image = CType(resources.GetObject(StringTable.GetString(136245)), System.Drawing.Image)
        Me.PreviewCommand.Name = StringTable.GetString(113572)
        resources.ApplyResources(Me.PreviewCommand, StringTable.GetString(113572))
        '
        'PrintPreviewCommand
        '
        Me.PrintPreviewCommand.Name = StringTable.GetString(113593)
        resources.ApplyResources(Me.PrintPreviewCommand, StringTable.GetString(113593))
        '
        'PageSetupCommand
        '
        Me.PageSetupCommand.Image = CType(resources.GetObject(StringTable.GetString(113614)), System.Drawing.Image)
        Me.PageSetupCommand.Name = StringTable.GetString(113647)
        resources.ApplyResources(Me.PageSetupCommand, StringTable.GetString(113647))
        '
        'ProfileCommand
        '
        Me.ProfileCommand.Image = CType(resources.GetObject(StringTable.GetString(136278)), System.Drawing.Image)
        Me.ProfileCommand.Name = StringTable.GetString(136311)
        resources.ApplyResources(Me.ProfileCommand, StringTable.GetString(136311))
        '
        'LogCommand
        '
        Me.LogCommand.Image = CType(resources.GetObject(StringTable.GetString(136332)), System.Drawing.Image)
        Me.LogCommand.Name = StringTable.GetString(136367)
        resources.ApplyResources(Me.LogCommand, StringTable.GetString(136367))
        '
        'StatusCommand
        '
        Me.StatusCommand.Name = StringTable.GetString(136390)
        resources.ApplyResources(Me.StatusCommand, StringTable.GetString(136390))
        '
        'WindowMenu
        '
        Me.WindowMenu.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.ThemeLink})
        Me.WindowMenu.HideNonRecentLinks = False
        Me.WindowMenu.Name = StringTable.GetString(136441)
        resources.ApplyResources(Me.WindowMenu, StringTable.GetString(136441))
        '
        'ThemeLink
        '
        Me.ThemeLink.Command = Me.FilterCommand
        '
        'FilterCommand
        '
        Me.FilterCommand.Checked = True
        Me.FilterCommand.Name = StringTable.GetString(136470)
        resources.ApplyResources(Me.FilterCommand, StringTable.GetString(136470))
        '
        'SortCommand
        '
        Me.SortCommand.Name = StringTable.GetString(136505)
        resources.ApplyResources(Me.SortCommand, StringTable.GetString(136505))
        '
        'HistoryMenu
        '
        Me.HistoryMenu.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.FavoriteLink, Me.TagLink, Me.UnlockLink, Me.ZoomOutLink, Me.FlipLink})
        Me.HistoryMenu.HideNonRecentLinks = False
        Me.HistoryMenu.Name = StringTable.GetString(136528)
        resources.ApplyResources(Me.HistoryMenu, StringTable.GetString(136528))
        '
        'FavoriteLink
        '
        Me.FavoriteLink.Command = Me.BookmarkCommand
        '
        'BookmarkCommand
        '
        Me.BookmarkCommand.Icon = CType(resources.GetObject(StringTable.GetString(136557)), System.Drawing.Icon)
        Me.BookmarkCommand.Name = StringTable.GetString(136620)
        resources.ApplyResources(Me.BookmarkCommand, StringTable.GetString(136620))
        '
        'TagLink
        '
        Me.TagLink.Command = Me.LockCommand
        '
        'LockCommand
        '
        Me.LockCommand.Icon = CType(resources.GetObject(StringTable.GetString(136673)), System.Drawing.Icon)
        Me.LockCommand.Name = StringTable.GetString(136736)
        resources.ApplyResources(Me.LockCommand, StringTable.GetString(136736))
        '
        'UnlockLink
        '
        Me.UnlockLink.Command = Me.ZoomInCommand
        '
        'ZoomInCommand
        '
        Me.ZoomInCommand.Icon = CType(resources.GetObject(StringTable.GetString(136789)), System.Drawing.Icon)
        Me.ZoomInCommand.Name = StringTable.GetString(136848)
        resources.ApplyResources(Me.ZoomInCommand, StringTable.GetString(136848))
        '
        'ZoomOutLink
        '
        Me.ZoomOutLink.Command = Me.RotateCommand
        Me.ZoomOutLink.Delimiter = True
        '
        'RotateCommand
        '
        Me.RotateCommand.Icon = CType(resources.GetObject(StringTable.GetString(136897)), System.Drawing.Icon)
        Me.RotateCommand.Name = StringTable.GetString(136968)
        resources.ApplyResources(Me.RotateCommand, StringTable.GetString(136968))
        '
        'FlipLink
        '
        Me.FlipLink.Command = Me.StatusCommand
        Me.FlipLink.SortOrder = 4
        '
        'MirrorCommand
        '
        Me.MirrorCommand.Image = CType(resources.GetObject(StringTable.GetString(137029)), System.Drawing.Image)
        Me.MirrorCommand.Name = StringTable.GetString(137100)
        resources.ApplyResources(Me.MirrorCommand, StringTable.GetString(137100))
        '
        'CropCommand
        '
        Me.CropCommand.Icon = CType(resources.GetObject(StringTable.GetString(137159)), System.Drawing.Icon)
        Me.CropCommand.Name = StringTable.GetString(137202)
        resources.ApplyResources(Me.CropCommand, StringTable.GetString(137202))
        Me.CropCommand.Visible = False
        '
        'FileCommand
        '
        Me.FileCommand.Icon = CType(resources.GetObject(StringTable.GetString(137235)), System.Drawing.Icon)
        Me.FileCommand.Name = StringTable.GetString(137280)
        resources.ApplyResources(Me.FileCommand, StringTable.GetString(137280))
        Me.FileCommand.Visible = False
        '
        'EditCommand
        '
        Me.EditCommand.Icon = CType(resources.GetObject(StringTable.GetString(137315)), System.Drawing.Icon)
        Me.EditCommand.Name = StringTable.GetString(137376)
        resources.ApplyResources(Me.EditCommand, StringTable.GetString(137376))
        Me.EditCommand.Visible = False
        '
        'ViewCommand
        '
        Me.ViewCommand.Image = CType(resources.GetObject(StringTable.GetString(137427)), System.Drawing.Image)
        Me.ViewCommand.Name = StringTable.GetString(137474)
        resources.ApplyResources(Me.ViewCommand, StringTable.GetString(137474))
        '
        'ToolsCommand
        '
        Me.ToolsCommand.Image = CType(resources.GetObject(StringTable.GetString(137509)), System.Drawing.Image)
        Me.ToolsCommand.Name = StringTable.GetString(137574)
        resources.ApplyResources(Me.ToolsCommand, StringTable.GetString(137574))
        '
        'HelpCommand
        '
        Me.HelpCommand.Image = CType(resources.GetObject(StringTable.GetString(137627)), System.Drawing.Image)
        Me.HelpCommand.Name = StringTable.GetString(137686)
        resources.ApplyResources(Me.HelpCommand, StringTable.GetString(137686))
        '
        'SearchCommand2
        '
        Me.SearchCommand2.Image = CType(resources.GetObject(StringTable.GetString(137733)), System.Drawing.Image)
        Me.SearchCommand2.Name = StringTable.GetString(137780)
        resources.ApplyResources(Me.SearchCommand2, StringTable.GetString(137780))
        '
        'PrintCommand
        '
        Me.PrintCommand.Name = StringTable.GetString(137815)
        resources.ApplyResources(Me.PrintCommand, StringTable.GetString(137815))
        Me.PrintCommand.Visible = False
        '
        'RefreshCommand2
        '
        Me.RefreshCommand2.Name = StringTable.GetString(137866)
        resources.ApplyResources(Me.RefreshCommand2, StringTable.GetString(137866))
        '
        'ExitCommand
        '
        Me.ExitCommand.Icon = CType(resources.GetObject(StringTable.GetString(137889)), System.Drawing.Icon)
        Me.ExitCommand.Name = StringTable.GetString(137960)
        resources.ApplyResources(Me.ExitCommand, StringTable.GetString(137960))
        Me.ExitCommand.Visible = False
        '
        'ActionCommand
        '
        Me.ActionCommand.Image = CType(resources.GetObject(StringTable.GetString(138021)), System.Drawing.Image)
        Me.ActionCommand.Name = StringTable.GetString(138066)
        resources.ApplyResources(Me.ActionCommand, StringTable.GetString(138066))
        '
        'SearchCommand
        '
        Me.SearchCommand.Image = CType(resources.GetObject(StringTable.GetString(138099)), System.Drawing.Image)
        Me.SearchCommand.Name = StringTable.GetString(138150)
        resources.ApplyResources(Me.SearchCommand, StringTable.GetString(138150))
        '
        'SideOutBar
        '
        Me.SideOutBar.Animate = False
        Me.SideOutBar.Controls.Add(Me.SidePage)
        Me.SideOutBar.Controls.Add(Me.SecondSidePage)
        Me.SideOutBar.Controls.Add(Me.ThirdSidePage)
        Me.SideOutBar.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.SideOutBar, StringTable.GetString(138189))
        Me.SideOutBar.LookAndFeel = CType(3, C1.Win.C1Command.LookAndFeelEnum)
        Me.SideOutBar.Name = StringTable.GetString(138189)
        Me.SideOutBar.SelectedIndex = 0
        Me.HelpProvider.SetShowHelp(Me.SideOutBar, CBool(resources.GetObject(StringTable.GetString(138202))))
        '
        'SidePage
        '
        Me.SidePage.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.SidePage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SidePage.Controls.Add(Me.MainToolBar)
        Me.SidePage.ForeColor = System.Drawing.SystemColors.HighlightText
        resources.ApplyResources(Me.SidePage, StringTable.GetString(138233))
        Me.SidePage.Name = StringTable.GetString(138233)
        '
        'MainToolBar
        '
        Me.MainToolBar.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.MainToolBar.ButtonLookVert = C1.Win.C1Command.ButtonLookFlags.TextAndImage
        Me.MainToolBar.CommandHolder = Nothing
        Me.MainToolBar.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.FirstCommandLink, Me.SecondCommandLink, Me.ThirdCommandLink})
        resources.ApplyResources(Me.MainToolBar, StringTable.GetString(138260))
        Me.MainToolBar.ForeColor = System.Drawing.Color.White
        Me.MainToolBar.Horizontal = False
        Me.MainToolBar.MinButtonSize = 48
        Me.MainToolBar.Movable = False
        Me.MainToolBar.Name = StringTable.GetString(138260)
        '
        'FirstCommandLink
        '
        Me.FirstCommandLink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.TextAndImage
        Me.FirstCommandLink.Command = Me.OpenCommand
        resources.ApplyResources(Me.FirstCommandLink, StringTable.GetString(20469))
        '
        'SecondCommandLink
        '
        Me.SecondCommandLink.Command = Me.SaveCommand
        Me.SecondCommandLink.SortOrder = 1
        resources.ApplyResources(Me.SecondCommandLink, StringTable.GetString(20498))
        '
        'ThirdCommandLink
        '
        Me.ThirdCommandLink.Command = Me.ExitCommand2
        Me.ThirdCommandLink.SortOrder = 2
        '
        'SecondSidePage
        '
        Me.SecondSidePage.Controls.Add(Me.SecondToolBar)
        resources.ApplyResources(Me.SecondSidePage, StringTable.GetString(138287))
        Me.SecondSidePage.Name = StringTable.GetString(138287)
        '
        'SecondToolBar
        '
        Me.SecondToolBar.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.SecondToolBar.ButtonLookVert = C1.Win.C1Command.ButtonLookFlags.TextAndImage
        Me.SecondToolBar.CommandHolder = Nothing
        Me.SecondToolBar.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.FourthCommandLink, Me.FifthCommandLink, Me.SixthCommandLink, Me.SeventhCommandLink, Me.SearchCommandLink, Me.ActionCommandLink})
        resources.ApplyResources(Me.SecondToolBar, StringTable.GetString(138326))
        Me.SecondToolBar.ForeColor = System.Drawing.Color.White
        Me.SecondToolBar.ForeHiColor = System.Drawing.Color.White
        Me.SecondToolBar.Horizontal = False
        Me.SecondToolBar.MinButtonSize = 48
        Me.SecondToolBar.Movable = False
        Me.SecondToolBar.Name = StringTable.GetString(138326)
        '
        'FourthCommandLink
        '
        Me.FourthCommandLink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.TextAndImage
        Me.FourthCommandLink.Command = Me.HelpCommand
        resources.ApplyResources(Me.FourthCommandLink, StringTable.GetString(138365))
        '
        'FifthCommandLink
        '
        Me.FifthCommandLink.Command = Me.PrintCommand
        Me.FifthCommandLink.SortOrder = 1
        '
        'SixthCommandLink
        '
        Me.SixthCommandLink.Command = Me.SearchCommand2
        Me.SixthCommandLink.SortOrder = 2
        '
        'SeventhCommandLink
        '
        Me.SeventhCommandLink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.TextAndImage
        Me.SeventhCommandLink.Command = Me.HelpCommand2
        Me.SeventhCommandLink.SortOrder = 3
        resources.ApplyResources(Me.SeventhCommandLink, StringTable.GetString(138420))
        '
        'SearchCommandLink
        '
        Me.SearchCommandLink.Command = Me.SearchCommand
        Me.SearchCommandLink.SortOrder = 4
        '
        'ActionCommandLink
        '
        Me.ActionCommandLink.Command = Me.ActionCommand
        Me.ActionCommandLink.SortOrder = 5
        '
        'ThirdSidePage
        '
        Me.ThirdSidePage.Controls.Add(Me.ThirdToolBar)
        Me.ThirdSidePage.ForeColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ThirdSidePage, StringTable.GetString(138483))
        Me.ThirdSidePage.Name = StringTable.GetString(138483)
        '
        'ThirdToolBar
        '
        Me.ThirdToolBar.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ThirdToolBar.ButtonLookVert = C1.Win.C1Command.ButtonLookFlags.TextAndImage
        Me.ThirdToolBar.CommandHolder = Nothing
        Me.ThirdToolBar.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.EighthCommandLink, Me.NinthCommandLink, Me.TenthCommandLink, Me.EleventhCommandLink, Me.TwelfthCommandLink, Me.ThirteenthCommandLink, Me.FourteenthCommandLink, Me.FifteenthCommandLink, Me.SixteenthCommandLink})
        resources.ApplyResources(Me.ThirdToolBar, StringTable.GetString(138524))
        Me.ThirdToolBar.ForeColor = System.Drawing.Color.White
        Me.ThirdToolBar.Horizontal = False
        Me.ThirdToolBar.MinButtonSize = 48
        Me.ThirdToolBar.Movable = False
        Me.ThirdToolBar.Name = StringTable.GetString(138524)
        '
        'EighthCommandLink
        '
        Me.EighthCommandLink.Command = Me.ReportCommand
        '
        'NinthCommandLink
        '
        Me.NinthCommandLink.Command = Me.MirrorCommand
        Me.NinthCommandLink.SortOrder = 1
        '
        'TenthCommandLink
        '
        Me.TenthCommandLink.Command = Me.FileCommand
        Me.TenthCommandLink.SortOrder = 2
        '
        'EleventhCommandLink
        '
        Me.EleventhCommandLink.Command = Me.CropCommand
        Me.EleventhCommandLink.SortOrder = 3
        '
        'TwelfthCommandLink
        '
        Me.TwelfthCommandLink.Command = Me.EditCommand
        Me.TwelfthCommandLink.SortOrder = 4
        '
        'ThirteenthCommandLink
        '
        Me.ThirteenthCommandLink.Command = Me.ViewCommand
        Me.ThirteenthCommandLink.SortOrder = 5
        '
        'FourteenthCommandLink
        '
        Me.FourteenthCommandLink.Command = Me.ToolsCommand
        Me.FourteenthCommandLink.SortOrder = 6
        resources.ApplyResources(Me.FourteenthCommandLink, StringTable.GetString(138565))
        '
        'FifteenthCommandLink
        '
        Me.FifteenthCommandLink.Command = Me.ExitCommand
        Me.FifteenthCommandLink.SortOrder = 7
        '
        'SixteenthCommandLink
        '
        Me.SixteenthCommandLink.Command = Me.PrintCommand2
        Me.SixteenthCommandLink.SortOrder = 8
        '
        'StatusBar
        '
        resources.ApplyResources(Me.StatusBar, StringTable.GetString(138626))
        Me.StatusBar.Name = StringTable.GetString(138626)
        Me.StatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusPanel7, Me.StatusPanel2, Me.StatusPanel1, Me.StatusPanel6, Me.StatusPanel4, Me.StatusPanel5, Me.StatusPanel8, Me.StatusPanel3, Me.StatusPanel9})
        Me.StatusBar.ShowPanels = True
        '
        'StatusPanel7
        '
        resources.ApplyResources(Me.StatusPanel7, StringTable.GetString(138647))
        '
        'StatusPanel2
        '
        resources.ApplyResources(Me.StatusPanel2, StringTable.GetString(138686))
        Me.StatusPanel2.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
        '
        'StatusPanel1
        '
        resources.ApplyResources(Me.StatusPanel1, StringTable.GetString(138731))
        Me.StatusPanel1.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
        '
        'StatusPanel6
        '
        resources.ApplyResources(Me.StatusPanel6, StringTable.GetString(138776))
        Me.StatusPanel6.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
        '
        'StatusPanel4
        '
        Me.StatusPanel4.BorderStyle = System.Windows.Forms.StatusBarPanelBorderStyle.None
        resources.ApplyResources(Me.StatusPanel4, StringTable.GetString(138815))
        '
        'StatusPanel5
        '
        resources.ApplyResources(Me.StatusPanel5, StringTable.GetString(138864))
        Me.StatusPanel5.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
        '
        'StatusPanel8
        '
        Me.StatusPanel8.BorderStyle = System.Windows.Forms.StatusBarPanelBorderStyle.None
        resources.ApplyResources(Me.StatusPanel8, StringTable.GetString(138913))
        '
        'StatusPanel3
        '
        Me.StatusPanel3.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusPanel3.BorderStyle = System.Windows.Forms.StatusBarPanelBorderStyle.Raised
        resources.ApplyResources(Me.StatusPanel3, StringTable.GetString(138962))
        Me.StatusPanel3.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
        '
        'StatusPanel9
        '
        resources.ApplyResources(Me.StatusPanel9, StringTable.GetString(139007))
        '
        'ContentPanel
        '
        Me.ContentPanel.BackColor = System.Drawing.Color.White
        Me.ContentPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ContentPanel.Controls.Add(Me.MainPanel)
        resources.ApplyResources(Me.ContentPanel, StringTable.GetString(139038))
        Me.ContentPanel.Name = StringTable.GetString(139038)
        Me.HelpProvider.SetShowHelp(Me.ContentPanel, CBool(resources.GetObject(StringTable.GetString(139077))))
        '
        'MainPanel
        '
        resources.ApplyResources(Me.MainPanel, StringTable.GetString(433))
        Me.MainPanel.BackColor = System.Drawing.Color.DarkBlue
        Me.MainPanel.Controls.Add(Me.FooterPanel)
        Me.MainPanel.Name = StringTable.GetString(433)
        '
        'FooterPanel
        '
        resources.ApplyResources(Me.FooterPanel, StringTable.GetString(5315))
        Me.FooterPanel.BackColor = System.Drawing.Color.White
        Me.FooterPanel.Controls.Add(Me.WebsiteLinkLabel)
        Me.FooterPanel.Controls.Add(Me.VersionLabel)
        Me.FooterPanel.Controls.Add(Me.SettingsButton)
        Me.FooterPanel.Controls.Add(Me.LogoPictureBox)
        Me.FooterPanel.Controls.Add(Me.HelpButton)
        Me.FooterPanel.Controls.Add(Me.StatusLabel2)
        Me.FooterPanel.Controls.Add(Me.TitleLabel2)
        Me.FooterPanel.Controls.Add(Me.CloseButton)
        Me.FooterPanel.Controls.Add(Me.PrintButton2)
        Me.FooterPanel.Controls.Add(Me.FooterLabel)
        Me.FooterPanel.Controls.Add(Me.NoteLabel)
        Me.FooterPanel.Controls.Add(Me.BrowseButton)
        Me.FooterPanel.Controls.Add(Me.PathLabel)
        Me.FooterPanel.Controls.Add(Me.RefreshButton)
        Me.FooterPanel.Controls.Add(Me.CountLabel)
        Me.FooterPanel.Controls.Add(Me.SaveButton2)
        Me.FooterPanel.Controls.Add(Me.DescriptionLabel)
        Me.FooterPanel.Controls.Add(Me.OkButton)
        Me.FooterPanel.Controls.Add(Me.StatusLabel3)
        Me.FooterPanel.Controls.Add(Me.CancelButton)
        Me.FooterPanel.Controls.Add(Me.HintLabel)
        Me.FooterPanel.Controls.Add(Me.ApplyButton)
        Me.FooterPanel.Controls.Add(Me.EnableCheckBox)
        Me.FooterPanel.Controls.Add(Me.TitleLabel3)
        Me.FooterPanel.Name = StringTable.GetString(5315)
        Me.HelpProvider.SetShowHelp(Me.FooterPanel, CBool(resources.GetObject(StringTable.GetString(38276))))
        '
        'WebsiteLinkLabel
        '
        resources.ApplyResources(Me.WebsiteLinkLabel, StringTable.GetString(139134))
        Me.WebsiteLinkLabel.Name = StringTable.GetString(139134)
        Me.WebsiteLinkLabel.TabStop = True
        '
        'VersionLabel
        '
        resources.ApplyResources(Me.VersionLabel, StringTable.GetString(8029))
        Me.VersionLabel.Name = StringTable.GetString(8029)
        Me.HelpProvider.SetShowHelp(Me.VersionLabel, CBool(resources.GetObject(StringTable.GetString(12173))))
        '
        'SettingsButton
        '
        resources.ApplyResources(Me.SettingsButton, StringTable.GetString(139191))
        Me.SettingsButton.Name = StringTable.GetString(139191)
        Me.HelpProvider.SetShowHelp(Me.SettingsButton, CBool(resources.GetObject(StringTable.GetString(139230))))
        Me.SettingsButton.UseVisualStyleBackColor = True
        '
        'LogoPictureBox
        '
        Me.LogoPictureBox.Image = ImageResources.BlueTriangleMedium
        resources.ApplyResources(Me.LogoPictureBox, StringTable.GetString(90172))
        Me.LogoPictureBox.Name = StringTable.GetString(90172)
        Me.LogoPictureBox.TabStop = False
        '
        'HelpButton
        '
        resources.ApplyResources(Me.HelpButton, StringTable.GetString(139287))
        Me.HelpButton.Name = StringTable.GetString(139287)
        Me.HelpButton.UseVisualStyleBackColor = True
        '
        'StatusLabel2
        '
        resources.ApplyResources(Me.StatusLabel2, StringTable.GetString(12033))
        Me.StatusLabel2.Name = StringTable.GetString(12033)
        Me.HelpProvider.SetShowHelp(Me.StatusLabel2, CBool(resources.GetObject(StringTable.GetString(12046))))
        '
        'TitleLabel2
        '
        resources.ApplyResources(Me.TitleLabel2, StringTable.GetString(6654))
        Me.TitleLabel2.Name = StringTable.GetString(6654)
        Me.HelpProvider.SetShowHelp(Me.TitleLabel2, CBool(resources.GetObject(StringTable.GetString(11609))))
        '
        'CloseButton
        '
        resources.ApplyResources(Me.CloseButton, StringTable.GetString(139338))
        Me.CloseButton.Name = StringTable.GetString(139338)
        Me.HelpProvider.SetShowHelp(Me.CloseButton, CBool(resources.GetObject(StringTable.GetString(139387))))
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'PrintButton2
        '
        resources.ApplyResources(Me.PrintButton2, StringTable.GetString(139454))
        Me.PrintButton2.Name = StringTable.GetString(139454)
        Me.HelpProvider.SetShowHelp(Me.PrintButton2, CBool(resources.GetObject(StringTable.GetString(139509))))
        Me.PrintButton2.UseVisualStyleBackColor = True
        '
        'FooterLabel
        '
        resources.ApplyResources(Me.FooterLabel, StringTable.GetString(446))
        Me.FooterLabel.Name = StringTable.GetString(446)
        '
        'NoteLabel
        '
        resources.ApplyResources(Me.NoteLabel, StringTable.GetString(407))
        Me.NoteLabel.Name = StringTable.GetString(407)
        Me.HelpProvider.SetShowHelp(Me.NoteLabel, CBool(resources.GetObject(StringTable.GetString(31831))))
        '
        'BrowseButton
        '
        resources.ApplyResources(Me.BrowseButton, StringTable.GetString(139582))
        Me.BrowseButton.Name = StringTable.GetString(139582)
        Me.HelpProvider.SetShowHelp(Me.BrowseButton, CBool(resources.GetObject(StringTable.GetString(139649))))
        Me.BrowseButton.UseVisualStyleBackColor = True
        '
        'PathLabel
        '
        resources.ApplyResources(Me.PathLabel, StringTable.GetString(357))
        Me.PathLabel.Name = StringTable.GetString(357)
        Me.HelpProvider.SetShowHelp(Me.PathLabel, CBool(resources.GetObject(StringTable.GetString(32616))))
        '
        'RefreshButton
        '
        resources.ApplyResources(Me.RefreshButton, StringTable.GetString(139734))
        Me.RefreshButton.Name = StringTable.GetString(139734)
        Me.HelpProvider.SetShowHelp(Me.RefreshButton, CBool(resources.GetObject(StringTable.GetString(139779))))
        Me.RefreshButton.UseVisualStyleBackColor = True
        '
        'CountLabel
        '
        resources.ApplyResources(Me.CountLabel, StringTable.GetString(6957))
        Me.CountLabel.Name = StringTable.GetString(6957)
        Me.HelpProvider.SetShowHelp(Me.CountLabel, CBool(resources.GetObject(StringTable.GetString(12822))))
        '
        'SaveButton2
        '
        resources.ApplyResources(Me.SaveButton2, StringTable.GetString(139842))
        Me.SaveButton2.Name = StringTable.GetString(139842)
        Me.HelpProvider.SetShowHelp(Me.SaveButton2, CBool(resources.GetObject(StringTable.GetString(139891))))
        Me.SaveButton2.UseVisualStyleBackColor = True
        '
        'DescriptionLabel
        '
        resources.ApplyResources(Me.DescriptionLabel, StringTable.GetString(228))
        Me.DescriptionLabel.Name = StringTable.GetString(228)
        Me.HelpProvider.SetShowHelp(Me.DescriptionLabel, CBool(resources.GetObject(StringTable.GetString(33848))))
        '
        'OkButton
        '
        resources.ApplyResources(Me.OkButton, StringTable.GetString(139958))
        Me.OkButton.Name = StringTable.GetString(139958)
        Me.HelpProvider.SetShowHelp(Me.OkButton, CBool(resources.GetObject(StringTable.GetString(140001))))
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'StatusLabel3
        '
        resources.ApplyResources(Me.StatusLabel3, StringTable.GetString(5257))
        Me.StatusLabel3.Name = StringTable.GetString(5257)
        Me.HelpProvider.SetShowHelp(Me.StatusLabel3, CBool(resources.GetObject(StringTable.GetString(32647))))
        '
        'CancelButton
        '
        resources.ApplyResources(Me.CancelButton, StringTable.GetString(140062))
        Me.CancelButton.Name = StringTable.GetString(140062)
        Me.HelpProvider.SetShowHelp(Me.CancelButton, CBool(resources.GetObject(StringTable.GetString(140119))))
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'HintLabel
        '
        resources.ApplyResources(Me.HintLabel, StringTable.GetString(5718))
        Me.HintLabel.Name = StringTable.GetString(5718)
        Me.HelpProvider.SetShowHelp(Me.HintLabel, CBool(resources.GetObject(StringTable.GetString(12791))))
        '
        'ApplyButton
        '
        resources.ApplyResources(Me.ApplyButton, StringTable.GetString(140194))
        Me.ApplyButton.Name = StringTable.GetString(140194)
        Me.ApplyButton.UseVisualStyleBackColor = True
        '
        'EnableCheckBox
        '
        resources.ApplyResources(Me.EnableCheckBox, StringTable.GetString(140247))
        Me.EnableCheckBox.Name = StringTable.GetString(140247)
        Me.EnableCheckBox.UseVisualStyleBackColor = True
        '
        'TitleLabel3
        '
        resources.ApplyResources(Me.TitleLabel3, StringTable.GetString(140308))
        Me.TitleLabel3.Name = StringTable.GetString(140308)
        '
        'SmallImages
        '
        Me.SmallImages.ImageStream = CType(resources.GetObject(StringTable.GetString(140357)), System.Windows.Forms.ImageListStreamer)
        BlankImages.Fill(Me.SmallImages, 3)
        Me.SmallImages.TransparentColor = System.Drawing.Color.White
        Me.SmallImages.Images.SetKeyName(0, StringTable.GetString(41600))
        Me.SmallImages.Images.SetKeyName(1, "")
        Me.SmallImages.Images.SetKeyName(2, StringTable.GetString(49616))
        '
        'LargeImages
        '
        Me.LargeImages.ImageStream = CType(resources.GetObject(StringTable.GetString(140402)), System.Windows.Forms.ImageListStreamer)
        BlankImages.Fill(Me.LargeImages, 17)
        Me.LargeImages.TransparentColor = System.Drawing.Color.Magenta
        Me.LargeImages.Images.SetKeyName(0, StringTable.GetString(140499))
        Me.LargeImages.Images.SetKeyName(1, StringTable.GetString(140532))
        Me.LargeImages.Images.SetKeyName(2, StringTable.GetString(140557))
        Me.LargeImages.Images.SetKeyName(3, StringTable.GetString(140582))
        Me.LargeImages.Images.SetKeyName(4, StringTable.GetString(140631))
        Me.LargeImages.Images.SetKeyName(5, StringTable.GetString(140680))
        Me.LargeImages.Images.SetKeyName(6, StringTable.GetString(140735))
        Me.LargeImages.Images.SetKeyName(7, StringTable.GetString(140762))
        Me.LargeImages.Images.SetKeyName(8, "")
        Me.LargeImages.Images.SetKeyName(9, "")
        Me.LargeImages.Images.SetKeyName(10, "")
        Me.LargeImages.Images.SetKeyName(11, "")
        Me.LargeImages.Images.SetKeyName(12, "")
        Me.LargeImages.Images.SetKeyName(13, "")
        Me.LargeImages.Images.SetKeyName(14, StringTable.GetString(140801))
        Me.LargeImages.Images.SetKeyName(15, StringTable.GetString(140850))
        Me.LargeImages.Images.SetKeyName(16, StringTable.GetString(140899))
        '
        'MenuImages
        '
        Me.MenuImages.ImageStream = CType(resources.GetObject(StringTable.GetString(140930)), System.Windows.Forms.ImageListStreamer)
        BlankImages.Fill(Me.MenuImages, 6)
        Me.MenuImages.TransparentColor = System.Drawing.Color.Transparent
        Me.MenuImages.Images.SetKeyName(0, "")
        Me.MenuImages.Images.SetKeyName(1, "")
        Me.MenuImages.Images.SetKeyName(2, "")
        Me.MenuImages.Images.SetKeyName(3, "")
        Me.MenuImages.Images.SetKeyName(4, StringTable.GetString(140995))
        Me.MenuImages.Images.SetKeyName(5, StringTable.GetString(141014))
        '
        'ToolImages
        '
        Me.ToolImages.ImageStream = CType(resources.GetObject(StringTable.GetString(141037)), System.Windows.Forms.ImageListStreamer)
        BlankImages.Fill(Me.ToolImages, 1)
        Me.ToolImages.TransparentColor = System.Drawing.Color.White
        Me.ToolImages.Images.SetKeyName(0, StringTable.GetString(49616))
        '
        'OutBarImages
        '
        Me.OutBarImages.ImageStream = CType(resources.GetObject(StringTable.GetString(141094)), System.Windows.Forms.ImageListStreamer)
        BlankImages.Fill(Me.OutBarImages, 1)
        Me.OutBarImages.TransparentColor = System.Drawing.Color.Transparent
        Me.OutBarImages.Images.SetKeyName(0, StringTable.GetString(141157))
        '
        'MainForm2
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackgroundImage = ImageResources.back1
        resources.ApplyResources(Me, StringTable.GetString(509))
        Me.Controls.Add(Me.MainMenuStrip)
        Me.Controls.Add(Me.SideOutBar)
        Me.Controls.Add(Me.MainToolStrip)
        Me.Controls.Add(Me.LogoPictureBox2)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.ContentPanel)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        MyBase.MainMenuStrip = Me.MainMenuStrip
        Me.Name = StringTable.GetString(141172)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MainMenuStrip.ResumeLayout(False)
        Me.MainMenuStrip.PerformLayout()
        Me.MainToolStrip.ResumeLayout(False)
        Me.MainToolStrip.PerformLayout()
        CType(Me.LogoPictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommandHolder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SideOutBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SideOutBar.ResumeLayout(False)
        Me.SidePage.ResumeLayout(False)
        Me.SecondSidePage.ResumeLayout(False)
        Me.ThirdSidePage.ResumeLayout(False)
        CType(Me.StatusPanel7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusPanel6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusPanel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusPanel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusPanel8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusPanel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusPanel9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContentPanel.ResumeLayout(False)
        Me.MainPanel.ResumeLayout(False)
        Me.FooterPanel.ResumeLayout(False)
        Me.FooterPanel.PerformLayout()
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
