Partial Class AttendanceForm3
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AttendanceForm3))
        Me.PrimaryButton = New System.Windows.Forms.Button
        Me.HeaderPanel = New System.Windows.Forms.Panel
        Me.ContentPanel = New System.Windows.Forms.Panel
        Me.DateLabel = New System.Windows.Forms.Label
        Me.ContentPanel2 = New System.Windows.Forms.Panel
        Me.OkButton = New System.Windows.Forms.Button
        Me.ToolbarButtonOne = New System.Windows.Forms.Button
        Me.SaveButton = New System.Windows.Forms.Button
        Me.StatusLabel2 = New System.Windows.Forms.Label
        Me.GridControl = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.ContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.MenuItemOne = New System.Windows.Forms.ToolStripMenuItem
        Me.SeparatorOne = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemTwo = New System.Windows.Forms.ToolStripMenuItem
        Me.AbsentMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LateMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExcusedMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HolidayMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemSeven = New System.Windows.Forms.ToolStripMenuItem
        Me.SeparatorTwo = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemEight = New System.Windows.Forms.ToolStripMenuItem
        Me.SeparatorThree = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemNine = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemTen = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemEleven = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemEighteen = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemNineteen = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemTwelve = New System.Windows.Forms.ToolStripMenuItem
        Me.SeparatorFour = New System.Windows.Forms.ToolStripSeparator
        Me.SaveMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SeparatorFive = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemFourteen = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemFifteen = New System.Windows.Forms.ToolStripMenuItem
        Me.CommandDock2 = New C1.Win.C1Command.C1CommandDock
        Me.DockingTab = New C1.Win.C1Command.C1DockingTab
        Me.ContentTabPage = New C1.Win.C1Command.C1DockingTabPage
        Me.MainSplitter = New System.Windows.Forms.Splitter
        Me.Grid2 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.ListContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.MenuItemSixteen = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemSeventeen = New System.Windows.Forms.ToolStripMenuItem
        Me.DetailsGroup = New System.Windows.Forms.GroupBox
        Me.StatusLabel = New System.Windows.Forms.Label
        Me.HintLabel = New System.Windows.Forms.Label
        Me.CancelButton = New System.Windows.Forms.Button
        Me.ActionButton2 = New System.Windows.Forms.Button
        Me.RemarksLabel = New System.Windows.Forms.Label
        Me.NameLabel = New System.Windows.Forms.Label
        Me.CodeLabel = New System.Windows.Forms.Label
        Me.InfoLabel = New System.Windows.Forms.Label
        Me.HintLabel3 = New System.Windows.Forms.Label
        Me.CaptionLabel = New System.Windows.Forms.Label
        Me.DetailTabPage = New C1.Win.C1Command.C1DockingTabPage
        Me.DetailGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.ActionButton = New System.Windows.Forms.Button
        Me.CommandHolder = New C1.Win.C1Command.C1CommandHolder
        Me.OpenCommand = New C1.Win.C1Command.C1Command
        Me.CommandBar = New C1.Win.C1Command.C1Command
        Me.ExportCommand = New C1.Win.C1Command.C1Command
        Me.PrintCommand = New C1.Win.C1Command.C1Command
        Me.RefreshCommand = New C1.Win.C1Command.C1Command
        Me.CloseCommand = New C1.Win.C1Command.C1Command
        Me.CommandBar2 = New C1.Win.C1Command.C1Command
        Me.ClearCommand = New C1.Win.C1Command.C1Command
        Me.CommandControl = New C1.Win.C1Command.C1CommandControl
        Me.HintLabel2 = New System.Windows.Forms.Label
        Me.MainCommand = New C1.Win.C1Command.C1Command
        Me.SeventhCommandLink = New C1.Win.C1Command.C1CommandLink
        Me.EighthCommandLink = New C1.Win.C1Command.C1CommandLink
        Me.SixthCommandLink = New C1.Win.C1Command.C1CommandLink
        Me.EmptyStateLabel = New System.Windows.Forms.Label
        Me.CommandDock = New C1.Win.C1Command.C1CommandDock
        Me.DateEdit = New C1.Win.C1Input.C1DateEdit
        Me.MainToolBar = New C1.Win.C1Command.C1ToolBar
        Me.CommandLink = New C1.Win.C1Command.C1CommandLink
        Me.SideToolBar = New C1.Win.C1Command.C1ToolBar
        Me.FirstCommandLink = New C1.Win.C1Command.C1CommandLink
        Me.SecondCommandLink = New C1.Win.C1Command.C1CommandLink
        Me.ThirdCommandLink = New C1.Win.C1Command.C1CommandLink
        Me.FourthCommandLink = New C1.Win.C1Command.C1CommandLink
        Me.FifthCommandLink = New C1.Win.C1Command.C1CommandLink
        Me.MainCommandLink = New C1.Win.C1Command.C1CommandLink
        Me.FooterPanel = New System.Windows.Forms.Panel
        Me.ItemList = New LessonInfoControl
        Me.Details = New TeacherInfoControl
        Me.MainSplitter2 = New System.Windows.Forms.Splitter
        Me.MainMenu = New System.Windows.Forms.MenuStrip
        Me.FileMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuSeparatorOne = New System.Windows.Forms.ToolStripSeparator
        Me.ExportMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CloseMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuSeparatorTwo = New System.Windows.Forms.ToolStripSeparator
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SettingsMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuSeparatorThree = New System.Windows.Forms.ToolStripSeparator
        Me.UndoMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RedoMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TreeContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.MainMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MainSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.ContextCopyMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextPasteMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextDeleteMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextRenameMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.ContextPropertiesMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextRefreshMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextOpenMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolbarSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.ToolbarZoomMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolbarFitMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpProvider = New System.Windows.Forms.HelpProvider
        Me.HeaderPanel.SuspendLayout()
        Me.ContentPanel.SuspendLayout()
        Me.ContentPanel2.SuspendLayout()
        CType(Me.GridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenu.SuspendLayout()
        CType(Me.CommandDock2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CommandDock2.SuspendLayout()
        CType(Me.DockingTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockingTab.SuspendLayout()
        Me.ContentTabPage.SuspendLayout()
        CType(Me.Grid2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ListContextMenu.SuspendLayout()
        Me.DetailsGroup.SuspendLayout()
        Me.DetailTabPage.SuspendLayout()
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommandHolder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommandDock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CommandDock.SuspendLayout()
        CType(Me.DateEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainToolBar.SuspendLayout()
        Me.FooterPanel.SuspendLayout()
        Me.MainMenu.SuspendLayout()
        Me.TreeContextMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'PrimaryButton
        '
        Me.PrimaryButton.BackColor = System.Drawing.Color.DarkGray
        resources.ApplyResources(Me.PrimaryButton, StringTable.GetString(6807))
        Me.PrimaryButton.Name = StringTable.GetString(6807)
        Me.HelpProvider.SetShowHelp(Me.PrimaryButton, CType(resources.GetObject(StringTable.GetString(64443)), Boolean))
        Me.PrimaryButton.UseVisualStyleBackColor = True
        '
        'HeaderPanel
        '
        Me.HeaderPanel.Controls.Add(Me.ContentPanel)
        Me.HeaderPanel.Controls.Add(Me.ContentPanel2)
        Me.HeaderPanel.Controls.Add(Me.GridControl)
        Me.HeaderPanel.Controls.Add(Me.CommandDock2)
        resources.ApplyResources(Me.HeaderPanel, StringTable.GetString(433))
        Me.HeaderPanel.Name = StringTable.GetString(433)
        Me.HelpProvider.SetShowHelp(Me.HeaderPanel, CType(resources.GetObject(StringTable.GetString(32194)), Boolean))
        '
        'ContentPanel
        '
        Me.ContentPanel.BackColor = System.Drawing.Color.CadetBlue
        Me.ContentPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ContentPanel.Controls.Add(Me.DateLabel)
        resources.ApplyResources(Me.ContentPanel, StringTable.GetString(64496))
        Me.ContentPanel.Name = StringTable.GetString(64496)
        Me.HelpProvider.SetShowHelp(Me.ContentPanel, CType(resources.GetObject(StringTable.GetString(64521)), Boolean))
        '
        'DateLabel
        '
        resources.ApplyResources(Me.DateLabel, StringTable.GetString(6957))
        Me.DateLabel.Name = StringTable.GetString(6957)
        Me.HelpProvider.SetShowHelp(Me.DateLabel, CType(resources.GetObject(StringTable.GetString(12822)), Boolean))
        '
        'ContentPanel2
        '
        Me.ContentPanel2.BackColor = System.Drawing.Color.CadetBlue
        Me.ContentPanel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ContentPanel2.Controls.Add(Me.OkButton)
        Me.ContentPanel2.Controls.Add(Me.ToolbarButtonOne)
        Me.ContentPanel2.Controls.Add(Me.SaveButton)
        Me.ContentPanel2.Controls.Add(Me.StatusLabel2)
        resources.ApplyResources(Me.ContentPanel2, StringTable.GetString(64564))
        Me.ContentPanel2.Name = StringTable.GetString(64564)
        Me.HelpProvider.SetShowHelp(Me.ContentPanel2, CType(resources.GetObject(StringTable.GetString(64595)), Boolean))
        '
        'OkButton
        '
        resources.ApplyResources(Me.OkButton, StringTable.GetString(64644))
        Me.OkButton.Name = StringTable.GetString(64644)
        Me.HelpProvider.SetShowHelp(Me.OkButton, CType(resources.GetObject(StringTable.GetString(64699)), Boolean))
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'ToolbarButtonOne
        '
        resources.ApplyResources(Me.ToolbarButtonOne, StringTable.GetString(64772))
        Me.ToolbarButtonOne.Name = StringTable.GetString(64772)
        Me.HelpProvider.SetShowHelp(Me.ToolbarButtonOne, CType(resources.GetObject(StringTable.GetString(64813)), Boolean))
        Me.ToolbarButtonOne.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        resources.ApplyResources(Me.SaveButton, StringTable.GetString(64872))
        Me.SaveButton.Name = StringTable.GetString(64872)
        Me.HelpProvider.SetShowHelp(Me.SaveButton, CType(resources.GetObject(StringTable.GetString(64937)), Boolean))
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'StatusLabel2
        '
        resources.ApplyResources(Me.StatusLabel2, StringTable.GetString(228))
        Me.StatusLabel2.Name = StringTable.GetString(228)
        Me.HelpProvider.SetShowHelp(Me.StatusLabel2, CType(resources.GetObject(StringTable.GetString(33848)), Boolean))
        '
        'GridControl
        '
        Me.GridControl.AllowEditing = False
        Me.GridControl.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.GridControl.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(165, Byte), Integer))
        resources.ApplyResources(Me.GridControl, StringTable.GetString(65020))
        Me.GridControl.ContextMenuStrip = Me.ContextMenu
        Me.GridControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.GridControl.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.GridControl.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.GridControl.Name = StringTable.GetString(65020)
        Me.GridControl.Rows.Count = 15
        Me.GridControl.Rows.DefaultSize = 17
        Me.GridControl.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.HelpProvider.SetShowHelp(Me.GridControl, CType(resources.GetObject(StringTable.GetString(65047)), Boolean))
        Me.GridControl.StyleInfo = resources.GetString(StringTable.GetString(65092))
        '
        'ContextMenu
        '
        Me.ContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemOne, Me.SeparatorOne, Me.MenuItemTwo, Me.AbsentMenuItem, Me.LateMenuItem, Me.ExcusedMenuItem, Me.HolidayMenuItem, Me.MenuItemSeven, Me.SeparatorTwo, Me.MenuItemEight, Me.SeparatorThree, Me.MenuItemNine, Me.MenuItemTen, Me.MenuItemEleven, Me.MenuItemEighteen, Me.MenuItemNineteen, Me.MenuItemTwelve, Me.SeparatorFour, Me.SaveMenuItem, Me.SeparatorFive, Me.MenuItemFourteen, Me.MenuItemFifteen})
        Me.ContextMenu.Name = StringTable.GetString(65139)
        Me.HelpProvider.SetShowHelp(Me.ContextMenu, CType(resources.GetObject(StringTable.GetString(65198)), Boolean))
        resources.ApplyResources(Me.ContextMenu, StringTable.GetString(65139))
        '
        'MenuItemOne
        '
        resources.ApplyResources(Me.MenuItemOne, StringTable.GetString(65275))
        Me.MenuItemOne.Name = StringTable.GetString(65275)
        '
        'SeparatorOne
        '
        Me.SeparatorOne.Name = StringTable.GetString(9560)
        resources.ApplyResources(Me.SeparatorOne, StringTable.GetString(9560))
        '
        'MenuItemTwo
        '
        Me.MenuItemTwo.Name = StringTable.GetString(65318)
        resources.ApplyResources(Me.MenuItemTwo, StringTable.GetString(65318))
        '
        'AbsentMenuItem
        '
        Me.AbsentMenuItem.Name = StringTable.GetString(65367)
        resources.ApplyResources(Me.AbsentMenuItem, StringTable.GetString(65367))
        '
        'LateMenuItem
        '
        Me.LateMenuItem.Name = StringTable.GetString(65412)
        resources.ApplyResources(Me.LateMenuItem, StringTable.GetString(65412))
        '
        'ExcusedMenuItem
        '
        Me.ExcusedMenuItem.Name = StringTable.GetString(65465)
        resources.ApplyResources(Me.ExcusedMenuItem, StringTable.GetString(65465))
        '
        'HolidayMenuItem
        '
        Me.HolidayMenuItem.Name = StringTable.GetString(65530)
        resources.ApplyResources(Me.HolidayMenuItem, StringTable.GetString(65530))
        '
        'MenuItemSeven
        '
        Me.MenuItemSeven.Name = StringTable.GetString(65595)
        resources.ApplyResources(Me.MenuItemSeven, StringTable.GetString(65595))
        '
        'SeparatorTwo
        '
        Me.SeparatorTwo.Name = StringTable.GetString(65660)
        resources.ApplyResources(Me.SeparatorTwo, StringTable.GetString(65660))
        '
        'MenuItemEight
        '
        Me.MenuItemEight.Name = StringTable.GetString(65699)
        resources.ApplyResources(Me.MenuItemEight, StringTable.GetString(65699))
        '
        'SeparatorThree
        '
        Me.SeparatorThree.Name = StringTable.GetString(65752)
        resources.ApplyResources(Me.SeparatorThree, StringTable.GetString(65752))
        '
        'MenuItemNine
        '
        Me.MenuItemNine.Name = StringTable.GetString(65791)
        resources.ApplyResources(Me.MenuItemNine, StringTable.GetString(65791))
        '
        'MenuItemTen
        '
        Me.MenuItemTen.Name = StringTable.GetString(65870)
        resources.ApplyResources(Me.MenuItemTen, StringTable.GetString(65870))
        '
        'MenuItemEleven
        '
        Me.MenuItemEleven.Name = StringTable.GetString(65923)
        resources.ApplyResources(Me.MenuItemEleven, StringTable.GetString(65923))
        '
        'MenuItemEighteen
        '
        Me.MenuItemEighteen.Name = StringTable.GetString(65988)
        resources.ApplyResources(Me.MenuItemEighteen, StringTable.GetString(65988))
        '
        'MenuItemNineteen
        '
        Me.MenuItemNineteen.Name = StringTable.GetString(66061)
        resources.ApplyResources(Me.MenuItemNineteen, StringTable.GetString(66061))
        '
        'MenuItemTwelve
        '
        Me.MenuItemTwelve.Name = StringTable.GetString(66122)
        resources.ApplyResources(Me.MenuItemTwelve, StringTable.GetString(66122))
        '
        'SeparatorFour
        '
        Me.SeparatorFour.Name = StringTable.GetString(66175)
        resources.ApplyResources(Me.SeparatorFour, StringTable.GetString(66175))
        '
        'SaveMenuItem
        '
        Me.SaveMenuItem.Name = StringTable.GetString(66214)
        resources.ApplyResources(Me.SaveMenuItem, StringTable.GetString(66214))
        '
        'SeparatorFive
        '
        Me.SeparatorFive.Name = StringTable.GetString(66271)
        resources.ApplyResources(Me.SeparatorFive, StringTable.GetString(66271))
        '
        'MenuItemFourteen
        '
        Me.MenuItemFourteen.Name = StringTable.GetString(66310)
        resources.ApplyResources(Me.MenuItemFourteen, StringTable.GetString(66310))
        '
        'MenuItemFifteen
        '
        Me.MenuItemFifteen.Name = StringTable.GetString(66379)
        resources.ApplyResources(Me.MenuItemFifteen, StringTable.GetString(66379))
        '
        'CommandDock2
        '
        Me.CommandDock2.Controls.Add(Me.DockingTab)
        resources.ApplyResources(Me.CommandDock2, StringTable.GetString(66448))
        Me.CommandDock2.Id = 2
        Me.CommandDock2.MinimumSize = New System.Drawing.Size(50, 0)
        Me.CommandDock2.Name = StringTable.GetString(66448)
        Me.HelpProvider.SetShowHelp(Me.CommandDock2, CType(resources.GetObject(StringTable.GetString(66481)), Boolean))
        '
        'DockingTab
        '
        Me.DockingTab.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.DockingTab.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DockingTab.CanAutoHide = True
        Me.DockingTab.CanCloseTabs = True
        Me.DockingTab.CanMoveTabs = True
        Me.DockingTab.Controls.Add(Me.ContentTabPage)
        Me.DockingTab.Controls.Add(Me.DetailTabPage)
        resources.ApplyResources(Me.DockingTab, StringTable.GetString(66532))
        Me.DockingTab.Name = StringTable.GetString(66532)
        Me.DockingTab.SelectedIndex = 0
        Me.DockingTab.ShowCaption = True
        Me.HelpProvider.SetShowHelp(Me.DockingTab, CType(resources.GetObject(StringTable.GetString(66559)), Boolean))
        Me.DockingTab.TabSizeMode = C1.Win.C1Command.TabSizeModeEnum.Fit
        Me.DockingTab.TabsSpacing = 0
        '
        'ContentTabPage
        '
        Me.ContentTabPage.Controls.Add(Me.MainSplitter)
        Me.ContentTabPage.Controls.Add(Me.Grid2)
        Me.ContentTabPage.Controls.Add(Me.DetailsGroup)
        resources.ApplyResources(Me.ContentTabPage, StringTable.GetString(17461))
        Me.ContentTabPage.Name = StringTable.GetString(17461)
        Me.HelpProvider.SetShowHelp(Me.ContentTabPage, CType(resources.GetObject(StringTable.GetString(66604)), Boolean))
        '
        'MainSplitter
        '
        resources.ApplyResources(Me.MainSplitter, StringTable.GetString(66657))
        Me.MainSplitter.Name = StringTable.GetString(66657)
        Me.HelpProvider.SetShowHelp(Me.MainSplitter, CType(resources.GetObject(StringTable.GetString(66676)), Boolean))
        Me.MainSplitter.TabStop = False
        '
        'Grid2
        '
        Me.Grid2.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid2.AllowEditing = False
        Me.Grid2.BackColor = System.Drawing.SystemColors.Info
        resources.ApplyResources(Me.Grid2, StringTable.GetString(66713))
        Me.Grid2.ContextMenuStrip = Me.ListContextMenu
        Me.Grid2.ExtendLastCol = True
        Me.Grid2.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid2.Name = StringTable.GetString(66713)
        Me.Grid2.Rows.DefaultSize = 17
        Me.Grid2.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.HelpProvider.SetShowHelp(Me.Grid2, CType(resources.GetObject(StringTable.GetString(66748)), Boolean))
        Me.Grid2.StyleInfo = resources.GetString(StringTable.GetString(66801))
        '
        'ListContextMenu
        '
        Me.ListContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemSixteen, Me.MenuItemSeventeen})
        Me.ListContextMenu.Name = StringTable.GetString(66856)
        Me.HelpProvider.SetShowHelp(Me.ListContextMenu, CType(resources.GetObject(StringTable.GetString(66907)), Boolean))
        resources.ApplyResources(Me.ListContextMenu, StringTable.GetString(66856))
        '
        'MenuItemSixteen
        '
        Me.MenuItemSixteen.Name = StringTable.GetString(66976)
        resources.ApplyResources(Me.MenuItemSixteen, StringTable.GetString(66976))
        '
        'MenuItemSeventeen
        '
        Me.MenuItemSeventeen.Name = StringTable.GetString(67033)
        resources.ApplyResources(Me.MenuItemSeventeen, StringTable.GetString(67033))
        '
        'DetailsGroup
        '
        Me.DetailsGroup.BackColor = System.Drawing.Color.LightBlue
        Me.DetailsGroup.Controls.Add(Me.StatusLabel)
        Me.DetailsGroup.Controls.Add(Me.HintLabel)
        Me.DetailsGroup.Controls.Add(Me.CancelButton)
        Me.DetailsGroup.Controls.Add(Me.ActionButton2)
        Me.DetailsGroup.Controls.Add(Me.PrimaryButton)
        Me.DetailsGroup.Controls.Add(Me.RemarksLabel)
        Me.DetailsGroup.Controls.Add(Me.NameLabel)
        Me.DetailsGroup.Controls.Add(Me.CodeLabel)
        Me.DetailsGroup.Controls.Add(Me.InfoLabel)
        Me.DetailsGroup.Controls.Add(Me.HintLabel3)
        Me.DetailsGroup.Controls.Add(Me.CaptionLabel)
        resources.ApplyResources(Me.DetailsGroup, StringTable.GetString(67096))
        Me.DetailsGroup.Name = StringTable.GetString(67096)
        Me.HelpProvider.SetShowHelp(Me.DetailsGroup, CType(resources.GetObject(StringTable.GetString(67127)), Boolean))
        Me.DetailsGroup.TabStop = False
        '
        'StatusLabel
        '
        Me.StatusLabel.BackColor = System.Drawing.Color.White
        Me.StatusLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.StatusLabel, StringTable.GetString(67176))
        Me.StatusLabel.Name = StringTable.GetString(67176)
        Me.HelpProvider.SetShowHelp(Me.StatusLabel, CType(resources.GetObject(StringTable.GetString(67209)), Boolean))
        '
        'HintLabel
        '
        Me.HintLabel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.HintLabel, StringTable.GetString(357))
        Me.HintLabel.Name = StringTable.GetString(357)
        Me.HelpProvider.SetShowHelp(Me.HintLabel, CType(resources.GetObject(StringTable.GetString(32616)), Boolean))
        '
        'CancelButton
        '
        Me.CancelButton.BackColor = System.Drawing.Color.DarkGray
        resources.ApplyResources(Me.CancelButton, StringTable.GetString(67260))
        Me.CancelButton.Name = StringTable.GetString(67260)
        Me.HelpProvider.SetShowHelp(Me.CancelButton, CType(resources.GetObject(StringTable.GetString(67307)), Boolean))
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'ActionButton2
        '
        Me.ActionButton2.BackColor = System.Drawing.Color.DarkGray
        resources.ApplyResources(Me.ActionButton2, StringTable.GetString(67372))
        Me.ActionButton2.Name = StringTable.GetString(67372)
        Me.HelpProvider.SetShowHelp(Me.ActionButton2, CType(resources.GetObject(StringTable.GetString(67415)), Boolean))
        Me.ActionButton2.UseVisualStyleBackColor = True
        '
        'RemarksLabel
        '
        Me.RemarksLabel.BackColor = System.Drawing.Color.White
        Me.RemarksLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.RemarksLabel, StringTable.GetString(67476))
        Me.RemarksLabel.Name = StringTable.GetString(67476)
        Me.HelpProvider.SetShowHelp(Me.RemarksLabel, CType(resources.GetObject(StringTable.GetString(67513)), Boolean))
        '
        'NameLabel
        '
        Me.NameLabel.BackColor = System.Drawing.Color.White
        Me.NameLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.NameLabel, StringTable.GetString(55317))
        Me.NameLabel.Name = StringTable.GetString(55317)
        Me.HelpProvider.SetShowHelp(Me.NameLabel, CType(resources.GetObject(StringTable.GetString(67568)), Boolean))
        '
        'CodeLabel
        '
        Me.CodeLabel.BackColor = System.Drawing.Color.White
        Me.CodeLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.CodeLabel, StringTable.GetString(67619))
        Me.CodeLabel.Name = StringTable.GetString(67619)
        Me.HelpProvider.SetShowHelp(Me.CodeLabel, CType(resources.GetObject(StringTable.GetString(67650)), Boolean))
        '
        'InfoLabel
        '
        Me.InfoLabel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.InfoLabel, StringTable.GetString(446))
        Me.InfoLabel.Name = StringTable.GetString(446)
        Me.HelpProvider.SetShowHelp(Me.InfoLabel, CType(resources.GetObject(StringTable.GetString(12760)), Boolean))
        '
        'HintLabel3
        '
        resources.ApplyResources(Me.HintLabel3, StringTable.GetString(5718))
        Me.HintLabel3.Name = StringTable.GetString(5718)
        Me.HelpProvider.SetShowHelp(Me.HintLabel3, CType(resources.GetObject(StringTable.GetString(12791)), Boolean))
        '
        'CaptionLabel
        '
        Me.CaptionLabel.BackColor = System.Drawing.Color.White
        Me.CaptionLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.CaptionLabel, StringTable.GetString(67699))
        Me.CaptionLabel.Name = StringTable.GetString(67699)
        Me.HelpProvider.SetShowHelp(Me.CaptionLabel, CType(resources.GetObject(StringTable.GetString(67728)), Boolean))
        '
        'DetailTabPage
        '
        Me.DetailTabPage.Controls.Add(Me.DetailGrid)
        resources.ApplyResources(Me.DetailTabPage, StringTable.GetString(67775))
        Me.DetailTabPage.Name = StringTable.GetString(67775)
        Me.HelpProvider.SetShowHelp(Me.DetailTabPage, CType(resources.GetObject(StringTable.GetString(67810)), Boolean))
        Me.DetailTabPage.TabVisible = False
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
        Me.HelpProvider.SetShowHelp(Me.DetailGrid, CType(resources.GetObject(StringTable.GetString(67914)), Boolean))
        '
        'ActionButton
        '
        resources.ApplyResources(Me.ActionButton, StringTable.GetString(8196))
        Me.ActionButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ActionButton.Name = StringTable.GetString(8196)
        Me.HelpProvider.SetShowHelp(Me.ActionButton, CType(resources.GetObject(StringTable.GetString(38665)), Boolean))
        Me.ActionButton.UseVisualStyleBackColor = True
        '
        'CommandHolder
        '
        Me.CommandHolder.Commands.Add(Me.OpenCommand)
        Me.CommandHolder.Commands.Add(Me.CommandBar)
        Me.CommandHolder.Commands.Add(Me.ExportCommand)
        Me.CommandHolder.Commands.Add(Me.PrintCommand)
        Me.CommandHolder.Commands.Add(Me.RefreshCommand)
        Me.CommandHolder.Commands.Add(Me.CloseCommand)
        Me.CommandHolder.Commands.Add(Me.CommandBar2)
        Me.CommandHolder.Commands.Add(Me.ClearCommand)
        Me.CommandHolder.Commands.Add(Me.CommandControl)
        Me.CommandHolder.Commands.Add(Me.MainCommand)
        Me.CommandHolder.Owner = Me
        '
        'OpenCommand
        '
        Me.OpenCommand.CheckAutoToggle = True
        Me.OpenCommand.Name = StringTable.GetString(67983)
        resources.ApplyResources(Me.OpenCommand, StringTable.GetString(67983))
        '
        'CommandBar
        '
        Me.CommandBar.Image = CType(resources.GetObject(StringTable.GetString(68044)), System.Drawing.Image)
        Me.CommandBar.Name = StringTable.GetString(68103)
        resources.ApplyResources(Me.CommandBar, StringTable.GetString(68103))
        Me.CommandBar.Visible = False
        '
        'ExportCommand
        '
        Me.ExportCommand.Image = CType(resources.GetObject(StringTable.GetString(68150)), System.Drawing.Image)
        Me.ExportCommand.Name = StringTable.GetString(68201)
        resources.ApplyResources(Me.ExportCommand, StringTable.GetString(68201))
        '
        'PrintCommand
        '
        Me.PrintCommand.Image = CType(resources.GetObject(StringTable.GetString(68240)), System.Drawing.Image)
        Me.PrintCommand.Name = StringTable.GetString(68291)
        resources.ApplyResources(Me.PrintCommand, StringTable.GetString(68291))
        '
        'RefreshCommand
        '
        Me.RefreshCommand.Image = CType(resources.GetObject(StringTable.GetString(68330)), System.Drawing.Image)
        Me.RefreshCommand.Name = StringTable.GetString(68385)
        resources.ApplyResources(Me.RefreshCommand, StringTable.GetString(68385))
        '
        'CloseCommand
        '
        Me.CloseCommand.Image = CType(resources.GetObject(StringTable.GetString(68428)), System.Drawing.Image)
        Me.CloseCommand.Name = StringTable.GetString(68483)
        resources.ApplyResources(Me.CloseCommand, StringTable.GetString(68483))
        '
        'CommandBar2
        '
        Me.CommandBar2.Name = StringTable.GetString(68526)
        resources.ApplyResources(Me.CommandBar2, StringTable.GetString(68526))
        '
        'ClearCommand
        '
        Me.ClearCommand.Name = StringTable.GetString(68571)
        resources.ApplyResources(Me.ClearCommand, StringTable.GetString(68571))
        '
        'CommandControl
        '
        Me.CommandControl.Control = Me.HintLabel2
        Me.CommandControl.Name = StringTable.GetString(68616)
        '
        'HintLabel2
        '
        Me.HintLabel2.BackColor = System.Drawing.Color.Gold
        Me.HintLabel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.HintLabel2, StringTable.GetString(68651))
        Me.HintLabel2.Name = StringTable.GetString(68651)
        Me.HelpProvider.SetShowHelp(Me.HintLabel2, CType(resources.GetObject(StringTable.GetString(68686)), Boolean))
        '
        'MainCommand
        '
        Me.MainCommand.Icon = CType(resources.GetObject(StringTable.GetString(68739)), System.Drawing.Icon)
        Me.MainCommand.Name = StringTable.GetString(68778)
        resources.ApplyResources(Me.MainCommand, StringTable.GetString(68778))
        '
        'SeventhCommandLink
        '
        Me.SeventhCommandLink.Command = Me.CommandBar
        Me.SeventhCommandLink.SortOrder = 7
        resources.ApplyResources(Me.SeventhCommandLink, StringTable.GetString(68807))
        '
        'EighthCommandLink
        '
        Me.EighthCommandLink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Image
        Me.EighthCommandLink.Command = Me.MainCommand
        Me.EighthCommandLink.Delimiter = True
        Me.EighthCommandLink.SortOrder = 4
        '
        'SixthCommandLink
        '
        Me.SixthCommandLink.Command = Me.PrintCommand
        Me.SixthCommandLink.SortOrder = 6
        resources.ApplyResources(Me.SixthCommandLink, StringTable.GetString(68838))
        '
        'EmptyStateLabel
        '
        Me.EmptyStateLabel.BackColor = System.Drawing.Color.White
        Me.EmptyStateLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.EmptyStateLabel, StringTable.GetString(68869))
        Me.EmptyStateLabel.Name = StringTable.GetString(68869)
        Me.HelpProvider.SetShowHelp(Me.EmptyStateLabel, CType(resources.GetObject(StringTable.GetString(68902)), Boolean))
        '
        'CommandDock
        '
        Me.CommandDock.BackColor = System.Drawing.SystemColors.Control
        Me.CommandDock.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.CommandDock.Controls.Add(Me.DateEdit)
        Me.CommandDock.Controls.Add(Me.MainToolBar)
        Me.CommandDock.Controls.Add(Me.SideToolBar)
        resources.ApplyResources(Me.CommandDock, StringTable.GetString(18060))
        Me.CommandDock.Id = 1
        Me.CommandDock.Name = StringTable.GetString(18060)
        Me.HelpProvider.SetShowHelp(Me.CommandDock, CType(resources.GetObject(StringTable.GetString(68953)), Boolean))
        '
        'DateEdit
        '
        Me.DateEdit.Calendar.BackColor = System.Drawing.Color.LemonChiffon
        Me.DateEdit.Calendar.CalendarDimensions = CType(resources.GetObject(StringTable.GetString(69000)), System.Drawing.Size)
        Me.DateEdit.Calendar.FirstDayOfWeek = CType(resources.GetObject(StringTable.GetString(69081)), System.Windows.Forms.Day)
        Me.DateEdit.Calendar.Font = CType(resources.GetObject(StringTable.GetString(69154)), System.Drawing.Font)
        Me.DateEdit.Calendar.ImeMode = CType(resources.GetObject(StringTable.GetString(69207)), System.Windows.Forms.ImeMode)
        Me.DateEdit.Calendar.MaxDate = New Date(2100, 12, 31, 0, 0, 0, 0)
        Me.DateEdit.Calendar.MinDate = New Date(1995, 1, 1, 0, 0, 0, 0)
        Me.DateEdit.Calendar.MonthlyBoldedDates = CType(resources.GetObject(StringTable.GetString(69266)), Date())
        Me.DateEdit.Calendar.ShowToday = True
        Me.DateEdit.Calendar.ShowWeekNumbers = CType(resources.GetObject(StringTable.GetString(69347)), Boolean)
        Me.DateEdit.Calendar.TitleBackColor = System.Drawing.Color.FromArgb(CType(CType(14, Byte), Integer), CType(CType(5, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.DateEdit.Calendar.TitleForeColor = System.Drawing.Color.White
        resources.ApplyResources(Me.DateEdit, StringTable.GetString(69422))
        Me.DateEdit.MinShortYear = 1000
        Me.DateEdit.Name = StringTable.GetString(69422)
        Me.HelpProvider.SetShowHelp(Me.DateEdit, CType(resources.GetObject(StringTable.GetString(69447)), Boolean))
        Me.DateEdit.TabStop = False
        '
        'MainToolBar
        '
        Me.MainToolBar.CommandHolder = Nothing
        Me.MainToolBar.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.CommandLink})
        Me.MainToolBar.Controls.Add(Me.HintLabel2)
        resources.ApplyResources(Me.MainToolBar, StringTable.GetString(19833))
        Me.MainToolBar.Movable = False
        Me.MainToolBar.Name = StringTable.GetString(19833)
        Me.HelpProvider.SetShowHelp(Me.MainToolBar, CType(resources.GetObject(StringTable.GetString(69490)), Boolean))
        '
        'CommandLink
        '
        Me.CommandLink.Command = Me.CommandControl
        '
        'SideToolBar
        '
        Me.SideToolBar.CommandHolder = Nothing
        Me.SideToolBar.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.FirstCommandLink, Me.SecondCommandLink, Me.ThirdCommandLink, Me.FourthCommandLink, Me.EighthCommandLink, Me.FifthCommandLink, Me.SixthCommandLink, Me.SeventhCommandLink, Me.MainCommandLink})
        resources.ApplyResources(Me.SideToolBar, StringTable.GetString(69529))
        Me.SideToolBar.MinButtonSize = 32
        Me.SideToolBar.Movable = False
        Me.SideToolBar.Name = StringTable.GetString(69529)
        Me.HelpProvider.SetShowHelp(Me.SideToolBar, CType(resources.GetObject(StringTable.GetString(69550)), Boolean))
        '
        'FirstCommandLink
        '
        Me.FirstCommandLink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.FirstCommandLink.Command = Me.CommandBar2
        Me.FirstCommandLink.Delimiter = True
        resources.ApplyResources(Me.FirstCommandLink, StringTable.GetString(69589))
        '
        'SecondCommandLink
        '
        Me.SecondCommandLink.Command = Me.CloseCommand
        Me.SecondCommandLink.SortOrder = 1
        '
        'ThirdCommandLink
        '
        Me.ThirdCommandLink.Command = Me.RefreshCommand
        Me.ThirdCommandLink.SortOrder = 2
        resources.ApplyResources(Me.ThirdCommandLink, StringTable.GetString(69638))
        '
        'FourthCommandLink
        '
        Me.FourthCommandLink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.FourthCommandLink.Command = Me.ClearCommand
        Me.FourthCommandLink.SortOrder = 3
        resources.ApplyResources(Me.FourthCommandLink, StringTable.GetString(69669))
        '
        'FifthCommandLink
        '
        Me.FifthCommandLink.Command = Me.ExportCommand
        Me.FifthCommandLink.Delimiter = True
        Me.FifthCommandLink.SortOrder = 5
        resources.ApplyResources(Me.FifthCommandLink, StringTable.GetString(69700))
        '
        'MainCommandLink
        '
        Me.MainCommandLink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.MainCommandLink.Command = Me.OpenCommand
        Me.MainCommandLink.Delimiter = True
        Me.MainCommandLink.SortOrder = 8
        resources.ApplyResources(Me.MainCommandLink, StringTable.GetString(69731))
        '
        'FooterPanel
        '
        Me.FooterPanel.Controls.Add(Me.ItemList)
        Me.FooterPanel.Controls.Add(Me.EmptyStateLabel)
        Me.FooterPanel.Controls.Add(Me.Details)
        Me.FooterPanel.Controls.Add(Me.ActionButton)
        resources.ApplyResources(Me.FooterPanel, StringTable.GetString(5315))
        Me.FooterPanel.Name = StringTable.GetString(5315)
        Me.HelpProvider.SetShowHelp(Me.FooterPanel, CType(resources.GetObject(StringTable.GetString(38276)), Boolean))
        '
        'ItemList
        '
        resources.ApplyResources(Me.ItemList, StringTable.GetString(69796))
        Me.ItemList.Name = StringTable.GetString(69796)
        Me.HelpProvider.SetShowHelp(Me.ItemList, CType(resources.GetObject(StringTable.GetString(69831)), Boolean))
        '
        'Details
        '
        resources.ApplyResources(Me.Details, StringTable.GetString(69884))
        Me.Details.Name = StringTable.GetString(69884)
        Me.HelpProvider.SetShowHelp(Me.Details, CType(resources.GetObject(StringTable.GetString(69919)), Boolean))
        '
        'MainSplitter2
        '
        Me.MainSplitter2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.MainSplitter2, StringTable.GetString(7879))
        Me.MainSplitter2.Name = StringTable.GetString(7879)
        Me.HelpProvider.SetShowHelp(Me.MainSplitter2, CType(resources.GetObject(StringTable.GetString(69972)), Boolean))
        Me.MainSplitter2.TabStop = False
        '
        'MainMenu
        '
        Me.MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuItem, Me.EditMenuItem, Me.ViewMenuItem})
        resources.ApplyResources(Me.MainMenu, StringTable.GetString(9092))
        Me.MainMenu.Name = StringTable.GetString(9092)
        Me.HelpProvider.SetShowHelp(Me.MainMenu, CType(resources.GetObject(StringTable.GetString(39340)), Boolean))
        '
        'FileMenuItem
        '
        Me.FileMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenMenuItem})
        Me.FileMenuItem.MergeAction = System.Windows.Forms.MergeAction.MatchOnly
        Me.FileMenuItem.MergeIndex = 10
        Me.FileMenuItem.Name = StringTable.GetString(70009)
        resources.ApplyResources(Me.FileMenuItem, StringTable.GetString(70009))
        '
        'OpenMenuItem
        '
        Me.OpenMenuItem.Image = ImageResources.DeleteSmall
        resources.ApplyResources(Me.OpenMenuItem, StringTable.GetString(70052))
        Me.OpenMenuItem.Name = StringTable.GetString(70052)
        '
        'EditMenuItem
        '
        Me.EditMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveMenuItem2, Me.MenuSeparatorOne, Me.ExportMenuItem, Me.PrintMenuItem, Me.CloseMenuItem, Me.ExitMenuItem, Me.MenuSeparatorTwo, Me.HelpMenuItem})
        Me.EditMenuItem.MergeAction = System.Windows.Forms.MergeAction.MatchOnly
        Me.EditMenuItem.MergeIndex = 20
        Me.EditMenuItem.Name = StringTable.GetString(46140)
        resources.ApplyResources(Me.EditMenuItem, StringTable.GetString(46140))
        '
        'SaveMenuItem2
        '
        Me.SaveMenuItem2.Name = StringTable.GetString(70111)
        resources.ApplyResources(Me.SaveMenuItem2, StringTable.GetString(70111))
        '
        'MenuSeparatorOne
        '
        Me.MenuSeparatorOne.Name = StringTable.GetString(5471)
        resources.ApplyResources(Me.MenuSeparatorOne, StringTable.GetString(5471))
        '
        'ExportMenuItem
        '
        Me.ExportMenuItem.Name = StringTable.GetString(70204)
        resources.ApplyResources(Me.ExportMenuItem, StringTable.GetString(70204))
        '
        'PrintMenuItem
        '
        Me.PrintMenuItem.Name = StringTable.GetString(70255)
        resources.ApplyResources(Me.PrintMenuItem, StringTable.GetString(70255))
        '
        'CloseMenuItem
        '
        Me.CloseMenuItem.Name = StringTable.GetString(70304)
        resources.ApplyResources(Me.CloseMenuItem, StringTable.GetString(70304))
        '
        'ExitMenuItem
        '
        Me.ExitMenuItem.Name = StringTable.GetString(70353)
        resources.ApplyResources(Me.ExitMenuItem, StringTable.GetString(70353))
        '
        'MenuSeparatorTwo
        '
        Me.MenuSeparatorTwo.Name = StringTable.GetString(9310)
        resources.ApplyResources(Me.MenuSeparatorTwo, StringTable.GetString(9310))
        '
        'HelpMenuItem
        '
        Me.HelpMenuItem.Name = StringTable.GetString(70404)
        resources.ApplyResources(Me.HelpMenuItem, StringTable.GetString(70404))
        '
        'ViewMenuItem
        '
        Me.ViewMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutMenuItem, Me.SettingsMenuItem, Me.MenuSeparatorThree, Me.UndoMenuItem, Me.RedoMenuItem})
        Me.ViewMenuItem.MergeAction = System.Windows.Forms.MergeAction.MatchOnly
        Me.ViewMenuItem.MergeIndex = 30
        Me.ViewMenuItem.Name = StringTable.GetString(46404)
        resources.ApplyResources(Me.ViewMenuItem, StringTable.GetString(46404))
        '
        'AboutMenuItem
        '
        Me.AboutMenuItem.Name = StringTable.GetString(70477)
        resources.ApplyResources(Me.AboutMenuItem, StringTable.GetString(70477))
        '
        'SettingsMenuItem
        '
        Me.SettingsMenuItem.Name = StringTable.GetString(70560)
        resources.ApplyResources(Me.SettingsMenuItem, StringTable.GetString(70560))
        '
        'MenuSeparatorThree
        '
        Me.MenuSeparatorThree.Name = StringTable.GetString(5565)
        resources.ApplyResources(Me.MenuSeparatorThree, StringTable.GetString(5565))
        '
        'UndoMenuItem
        '
        Me.UndoMenuItem.Name = StringTable.GetString(70623)
        resources.ApplyResources(Me.UndoMenuItem, StringTable.GetString(70623))
        '
        'RedoMenuItem
        '
        Me.RedoMenuItem.Name = StringTable.GetString(70694)
        resources.ApplyResources(Me.RedoMenuItem, StringTable.GetString(70694))
        '
        'TreeContextMenu
        '
        Me.TreeContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MainMenuItem, Me.MainSeparator, Me.ContextCopyMenuItem, Me.ContextPasteMenuItem, Me.ContextDeleteMenuItem, Me.ContextRenameMenuItem, Me.ContextSeparator, Me.ContextPropertiesMenuItem, Me.ContextRefreshMenuItem, Me.ContextOpenMenuItem, Me.ToolbarSeparator, Me.ToolbarZoomMenuItem, Me.ToolbarFitMenuItem})
        Me.TreeContextMenu.Name = StringTable.GetString(44985)
        Me.HelpProvider.SetShowHelp(Me.TreeContextMenu, CType(resources.GetObject(StringTable.GetString(70751)), Boolean))
        resources.ApplyResources(Me.TreeContextMenu, StringTable.GetString(70834))
        '
        'MainMenuItem
        '
        resources.ApplyResources(Me.MainMenuItem, StringTable.GetString(70899))
        Me.MainMenuItem.Name = StringTable.GetString(70899)
        '
        'MainSeparator
        '
        Me.MainSeparator.Name = StringTable.GetString(70962)
        resources.ApplyResources(Me.MainSeparator, StringTable.GetString(70962))
        '
        'ContextCopyMenuItem
        '
        Me.ContextCopyMenuItem.Name = StringTable.GetString(71003)
        resources.ApplyResources(Me.ContextCopyMenuItem, StringTable.GetString(71003))
        '
        'ContextPasteMenuItem
        '
        Me.ContextPasteMenuItem.Name = StringTable.GetString(71082)
        resources.ApplyResources(Me.ContextPasteMenuItem, StringTable.GetString(71082))
        '
        'ContextDeleteMenuItem
        '
        Me.ContextDeleteMenuItem.Name = StringTable.GetString(71161)
        resources.ApplyResources(Me.ContextDeleteMenuItem, StringTable.GetString(71161))
        '
        'ContextRenameMenuItem
        '
        Me.ContextRenameMenuItem.Name = StringTable.GetString(71236)
        resources.ApplyResources(Me.ContextRenameMenuItem, StringTable.GetString(71236))
        '
        'ContextSeparator
        '
        Me.ContextSeparator.Name = StringTable.GetString(71311)
        resources.ApplyResources(Me.ContextSeparator, StringTable.GetString(71311))
        '
        'ContextPropertiesMenuItem
        '
        Me.ContextPropertiesMenuItem.Name = StringTable.GetString(71350)
        resources.ApplyResources(Me.ContextPropertiesMenuItem, StringTable.GetString(71350))
        '
        'ContextRefreshMenuItem
        '
        Me.ContextRefreshMenuItem.Name = StringTable.GetString(71437)
        resources.ApplyResources(Me.ContextRefreshMenuItem, StringTable.GetString(71437))
        '
        'ContextOpenMenuItem
        '
        Me.ContextOpenMenuItem.Name = StringTable.GetString(71498)
        resources.ApplyResources(Me.ContextOpenMenuItem, StringTable.GetString(71498))
        '
        'ToolbarSeparator
        '
        Me.ToolbarSeparator.Name = StringTable.GetString(71557)
        resources.ApplyResources(Me.ToolbarSeparator, StringTable.GetString(71557))
        '
        'ToolbarZoomMenuItem
        '
        Me.ToolbarZoomMenuItem.Name = StringTable.GetString(71598)
        resources.ApplyResources(Me.ToolbarZoomMenuItem, StringTable.GetString(71598))
        '
        'ToolbarFitMenuItem
        '
        Me.ToolbarFitMenuItem.Name = StringTable.GetString(71675)
        resources.ApplyResources(Me.ToolbarFitMenuItem, StringTable.GetString(71675))
        '
        'AttendanceForm3
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.DarkGray
        MyBase.CancelButton = Me.ActionButton
        resources.ApplyResources(Me, StringTable.GetString(509))
        Me.Controls.Add(Me.FooterPanel)
        Me.Controls.Add(Me.MainSplitter2)
        Me.Controls.Add(Me.HeaderPanel)
        Me.Controls.Add(Me.CommandDock)
        Me.Controls.Add(Me.MainMenu)
        Me.DoubleBuffered = True
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MainMenu
        Me.Name = StringTable.GetString(71752)
        Me.HelpProvider.SetShowHelp(Me, CType(resources.GetObject(StringTable.GetString(40613)), Boolean))
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.HeaderPanel.ResumeLayout(False)
        Me.ContentPanel.ResumeLayout(False)
        Me.ContentPanel2.ResumeLayout(False)
        CType(Me.GridControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenu.ResumeLayout(False)
        CType(Me.CommandDock2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CommandDock2.ResumeLayout(False)
        CType(Me.DockingTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockingTab.ResumeLayout(False)
        Me.ContentTabPage.ResumeLayout(False)
        CType(Me.Grid2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ListContextMenu.ResumeLayout(False)
        Me.DetailsGroup.ResumeLayout(False)
        Me.DetailTabPage.ResumeLayout(False)
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommandHolder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommandDock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CommandDock.ResumeLayout(False)
        CType(Me.DateEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainToolBar.ResumeLayout(False)
        Me.FooterPanel.ResumeLayout(False)
        Me.MainMenu.ResumeLayout(False)
        Me.MainMenu.PerformLayout()
        Me.TreeContextMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
