Imports C1.Win.C1FlexGrid
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.ContentPanel = New System.Windows.Forms.Panel
        Me.TodaysCountPanel = New System.Windows.Forms.Panel
        Me.PrimaryUnionLabel = New System.Windows.Forms.Label
        Me.PrimaryCountLabel = New System.Windows.Forms.Label
        Me.HeaderLabel = New System.Windows.Forms.Label
        Me.PrimaryLimitLabel = New System.Windows.Forms.Label
        Me.SingleTeacherPaySummaryPanel = New System.Windows.Forms.Panel
        Me.CaptionLabel = New System.Windows.Forms.Label
        Me.ErrorLabel = New System.Windows.Forms.Label
        Me.TeacherPayPeriodTotalLabel = New System.Windows.Forms.Label
        Me.HintLabel = New System.Windows.Forms.Label
        Me.StatusLabel = New System.Windows.Forms.Label
        Me.DetailPanel = New TeacherInfoControl
        Me.EditorPanel = New StudentLessonControl
        Me.SaveButton = New System.Windows.Forms.Button
        Me.PrintButton = New System.Windows.Forms.Button
        Me.DeleteLessonCommand = New C1.Win.C1Command.C1Command
        Me.CommandHolder = New C1.Win.C1Command.C1CommandHolder
        Me.NewCommand = New C1.Win.C1Command.C1Command
        Me.PrintCommand = New C1.Win.C1Command.C1Command
        Me.DeleteCommand = New C1.Win.C1Command.C1Command
        Me.ContextMenu = New C1.Win.C1Command.C1ContextMenu
        Me.OpenLink = New C1.Win.C1Command.C1CommandLink
        Me.ExportCommand = New C1.Win.C1Command.C1Command
        Me.CountLink = New C1.Win.C1Command.C1CommandLink
        Me.ApplyCommand = New C1.Win.C1Command.C1Command
        Me.RefreshLink = New C1.Win.C1Command.C1CommandLink
        Me.CloseCommand2 = New C1.Win.C1Command.C1Command
        Me.CloseLink = New C1.Win.C1Command.C1CommandLink
        Me.AddCommand = New C1.Win.C1Command.C1Command
        Me.ZoomLink = New C1.Win.C1Command.C1CommandLink
        Me.PreviewLink = New C1.Win.C1Command.C1CommandLink
        Me.PageSetupLink = New C1.Win.C1Command.C1CommandLink
        Me.ExitLink = New C1.Win.C1Command.C1CommandLink
        Me.HelpLink = New C1.Win.C1Command.C1CommandLink
        Me.AboutCommand = New C1.Win.C1Command.C1Command
        Me.AboutLink = New C1.Win.C1Command.C1CommandLink
        Me.CloseCommand = New C1.Win.C1Command.C1Command
        Me.CommandLink = New C1.Win.C1Command.C1CommandLink
        Me.SaveCommand = New C1.Win.C1Command.C1Command
        Me.MainMenu = New C1.Win.C1Command.C1CommandMenu
        Me.ViewLink = New C1.Win.C1Command.C1CommandLink
        Me.RenameCommand = New C1.Win.C1Command.C1Command
        Me.ToolbarLink = New C1.Win.C1Command.C1CommandLink
        Me.FindCommand = New C1.Win.C1Command.C1Command
        Me.FindLink = New C1.Win.C1Command.C1CommandLink
        Me.FilterCommand = New C1.Win.C1Command.C1Command
        Me.NextPageLink = New C1.Win.C1Command.C1CommandLink
        Me.EditCommand = New C1.Win.C1Command.C1Command
        Me.ToolsMenu = New C1.Win.C1Command.C1CommandMenu
        Me.ToolsLink = New C1.Win.C1Command.C1CommandLink
        Me.CopyCommand = New C1.Win.C1Command.C1Command
        Me.CopyLink = New C1.Win.C1Command.C1CommandLink
        Me.PasteCommand = New C1.Win.C1Command.C1Command
        Me.ReportsMenu = New C1.Win.C1Command.C1CommandMenu
        Me.ReportsLink = New C1.Win.C1Command.C1CommandLink
        Me.SearchCommand = New C1.Win.C1Command.C1Command
        Me.FileMenu = New C1.Win.C1Command.C1CommandMenu
        Me.FileLink = New C1.Win.C1Command.C1CommandLink
        Me.HelpMenu = New C1.Win.C1Command.C1CommandMenu
        Me.HelpMenuLink = New C1.Win.C1Command.C1CommandLink
        Me.CopyCommand2 = New C1.Win.C1Command.C1Command
        Me.ApplyButton = New System.Windows.Forms.Button
        Me.NameLabel2 = New System.Windows.Forms.Label
        Me.DetailLabel = New System.Windows.Forms.Label
        Me.CancelButton = New System.Windows.Forms.Button
        Me.NameLabel = New System.Windows.Forms.Label
        Me.ValueLabel = New System.Windows.Forms.Label
        Me.MenuBar = New System.Windows.Forms.MenuStrip
        Me.FileMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MainSplitter = New System.Windows.Forms.Splitter
        Me.Grid4 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.PageGeneral = New C1.Win.C1Command.C1DockingTabPage
        Me.ColumnGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Grid3 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.PageDetails = New C1.Win.C1Command.C1DockingTabPage
        Me.Grid2 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.AlertsGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.ArchiveGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.PageOverview = New C1.Win.C1Command.C1DockingTabPage
        Me.ActiveSource = New InstrumentSelectorControl
        Me.MainTabs = New C1.Win.C1Command.C1DockingTab
        Me.PageFooter = New C1.Win.C1Command.C1DockingTabPage
        Me.FooterPanel = New System.Windows.Forms.Panel
        Me.TitleLabel = New System.Windows.Forms.Label
        Me.SubtitleLabel = New System.Windows.Forms.Label
        Me.ContentPanel2 = New System.Windows.Forms.Panel
        Me.UnitLabel = New System.Windows.Forms.Label
        Me.EndLabel = New System.Windows.Forms.Label
        Me.SummaryGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.CommandDock = New C1.Win.C1Command.C1CommandDock
        Me.ExportGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.PageHistory = New C1.Win.C1Command.C1DockingTabPage
        Me.PageAlerts = New C1.Win.C1Command.C1DockingTabPage
        Me.PageSettings = New C1.Win.C1Command.C1DockingTabPage
        Me.PageExport = New C1.Win.C1Command.C1DockingTabPage
        Me.PageTabs = New C1.Win.C1Command.C1DockingTab
        Me.PageArchive = New C1.Win.C1Command.C1DockingTabPage
        Me.HeaderPanel = New System.Windows.Forms.Panel
        Me.ContextHelp = New System.Windows.Forms.HelpProvider
        Me.ContentPanel.SuspendLayout()
        Me.TodaysCountPanel.SuspendLayout()
        Me.SingleTeacherPaySummaryPanel.SuspendLayout()
        CType(Me.CommandHolder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuBar.SuspendLayout()
        CType(Me.Grid4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PageGeneral.SuspendLayout()
        CType(Me.ColumnGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PageDetails.SuspendLayout()
        CType(Me.Grid2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AlertsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArchiveGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PageOverview.SuspendLayout()
        CType(Me.MainTabs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainTabs.SuspendLayout()
        Me.PageFooter.SuspendLayout()
        Me.FooterPanel.SuspendLayout()
        Me.ContentPanel2.SuspendLayout()
        CType(Me.SummaryGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommandDock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CommandDock.SuspendLayout()
        CType(Me.ExportGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PageHistory.SuspendLayout()
        Me.PageAlerts.SuspendLayout()
        Me.PageSettings.SuspendLayout()
        Me.PageExport.SuspendLayout()
        CType(Me.PageTabs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PageTabs.SuspendLayout()
        Me.PageArchive.SuspendLayout()
        Me.HeaderPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContentPanel
        '
        Me.ContentPanel.Controls.Add(Me.TodaysCountPanel)
        Me.ContentPanel.Controls.Add(Me.SingleTeacherPaySummaryPanel)
        Me.ContentPanel.Controls.Add(Me.StatusLabel)
        Me.ContentPanel.Controls.Add(Me.DetailPanel)
        Me.ContentPanel.Controls.Add(Me.EditorPanel)
        Me.ContentPanel.Controls.Add(Me.SaveButton)
        Me.ContentPanel.Controls.Add(Me.PrintButton)
        resources.ApplyResources(Me.ContentPanel, StringTable.GetString(80289))
        Me.ContentPanel.Name = StringTable.GetString(80289)
        Me.ContextHelp.SetShowHelp(Me.ContentPanel, CType(resources.GetObject(StringTable.GetString(197367)), Boolean))
        '
        'TodaysCountPanel
        '
        Me.TodaysCountPanel.BackColor = System.Drawing.Color.White
        Me.TodaysCountPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TodaysCountPanel.Controls.Add(Me.PrimaryUnionLabel)
        Me.TodaysCountPanel.Controls.Add(Me.PrimaryCountLabel)
        Me.TodaysCountPanel.Controls.Add(Me.HeaderLabel)
        Me.TodaysCountPanel.Controls.Add(Me.PrimaryLimitLabel)
        resources.ApplyResources(Me.TodaysCountPanel, StringTable.GetString(197410))
        Me.TodaysCountPanel.Name = StringTable.GetString(197410)
        Me.ContextHelp.SetShowHelp(Me.TodaysCountPanel, CType(resources.GetObject(StringTable.GetString(197443)), Boolean))
        '
        'PrimaryUnionLabel
        '
        resources.ApplyResources(Me.PrimaryUnionLabel, StringTable.GetString(197494))
        Me.PrimaryUnionLabel.BackColor = System.Drawing.Color.White
        Me.PrimaryUnionLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PrimaryUnionLabel.Name = StringTable.GetString(197494)
        Me.ContextHelp.SetShowHelp(Me.PrimaryUnionLabel, CType(resources.GetObject(StringTable.GetString(197541)), Boolean))
        '
        'PrimaryCountLabel
        '
        resources.ApplyResources(Me.PrimaryCountLabel, StringTable.GetString(197606))
        Me.PrimaryCountLabel.BackColor = System.Drawing.Color.White
        Me.PrimaryCountLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PrimaryCountLabel.Name = StringTable.GetString(197606)
        Me.ContextHelp.SetShowHelp(Me.PrimaryCountLabel, CType(resources.GetObject(StringTable.GetString(197649)), Boolean))
        '
        'HeaderLabel
        '
        Me.HeaderLabel.BackColor = System.Drawing.Color.Maroon
        Me.HeaderLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.HeaderLabel, StringTable.GetString(5257))
        Me.HeaderLabel.ForeColor = System.Drawing.Color.White
        Me.HeaderLabel.Name = StringTable.GetString(5257)
        Me.ContextHelp.SetShowHelp(Me.HeaderLabel, CType(resources.GetObject(StringTable.GetString(32647)), Boolean))
        '
        'PrimaryLimitLabel
        '
        resources.ApplyResources(Me.PrimaryLimitLabel, StringTable.GetString(197710))
        Me.PrimaryLimitLabel.BackColor = System.Drawing.Color.White
        Me.PrimaryLimitLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PrimaryLimitLabel.Name = StringTable.GetString(197710)
        Me.ContextHelp.SetShowHelp(Me.PrimaryLimitLabel, CType(resources.GetObject(StringTable.GetString(197769)), Boolean))
        '
        'SingleTeacherPaySummaryPanel
        '
        Me.SingleTeacherPaySummaryPanel.BackColor = System.Drawing.Color.White
        Me.SingleTeacherPaySummaryPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SingleTeacherPaySummaryPanel.Controls.Add(Me.CaptionLabel)
        Me.SingleTeacherPaySummaryPanel.Controls.Add(Me.ErrorLabel)
        Me.SingleTeacherPaySummaryPanel.Controls.Add(Me.TeacherPayPeriodTotalLabel)
        Me.SingleTeacherPaySummaryPanel.Controls.Add(Me.HintLabel)
        resources.ApplyResources(Me.SingleTeacherPaySummaryPanel, StringTable.GetString(6842))
        Me.SingleTeacherPaySummaryPanel.Name = StringTable.GetString(6842)
        Me.ContextHelp.SetShowHelp(Me.SingleTeacherPaySummaryPanel, CType(resources.GetObject(StringTable.GetString(197846)), Boolean))
        '
        'CaptionLabel
        '
        resources.ApplyResources(Me.CaptionLabel, StringTable.GetString(197921))
        Me.CaptionLabel.BackColor = System.Drawing.Color.White
        Me.CaptionLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CaptionLabel.Name = StringTable.GetString(197921)
        Me.ContextHelp.SetShowHelp(Me.CaptionLabel, CType(resources.GetObject(StringTable.GetString(197966)), Boolean))
        '
        'ErrorLabel
        '
        resources.ApplyResources(Me.ErrorLabel, StringTable.GetString(198029))
        Me.ErrorLabel.BackColor = System.Drawing.Color.White
        Me.ErrorLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ErrorLabel.Name = StringTable.GetString(198029)
        Me.ContextHelp.SetShowHelp(Me.ErrorLabel, CType(resources.GetObject(StringTable.GetString(198082)), Boolean))
        '
        'TeacherPayPeriodTotalLabel
        '
        Me.TeacherPayPeriodTotalLabel.BackColor = System.Drawing.Color.Maroon
        Me.TeacherPayPeriodTotalLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.TeacherPayPeriodTotalLabel, StringTable.GetString(7764))
        Me.TeacherPayPeriodTotalLabel.ForeColor = System.Drawing.Color.White
        Me.TeacherPayPeriodTotalLabel.Name = StringTable.GetString(7764)
        Me.ContextHelp.SetShowHelp(Me.TeacherPayPeriodTotalLabel, CType(resources.GetObject(StringTable.GetString(198153)), Boolean))
        '
        'HintLabel
        '
        resources.ApplyResources(Me.HintLabel, StringTable.GetString(198230))
        Me.HintLabel.BackColor = System.Drawing.Color.White
        Me.HintLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.HintLabel.Name = StringTable.GetString(198230)
        Me.ContextHelp.SetShowHelp(Me.HintLabel, CType(resources.GetObject(StringTable.GetString(198287)), Boolean))
        '
        'StatusLabel
        '
        Me.StatusLabel.BackColor = System.Drawing.Color.White
        Me.StatusLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.StatusLabel, StringTable.GetString(68869))
        Me.StatusLabel.Name = StringTable.GetString(68869)
        Me.ContextHelp.SetShowHelp(Me.StatusLabel, CType(resources.GetObject(StringTable.GetString(68902)), Boolean))
        '
        'DetailPanel
        '
        resources.ApplyResources(Me.DetailPanel, StringTable.GetString(198362))
        Me.DetailPanel.Name = StringTable.GetString(198362)
        Me.ContextHelp.SetShowHelp(Me.DetailPanel, CType(resources.GetObject(StringTable.GetString(198397)), Boolean))
        '
        'EditorPanel
        '
        resources.ApplyResources(Me.EditorPanel, StringTable.GetString(94614))
        Me.EditorPanel.Name = StringTable.GetString(94614)
        Me.ContextHelp.SetShowHelp(Me.EditorPanel, CType(resources.GetObject(StringTable.GetString(94649)), Boolean))
        '
        'SaveButton
        '
        resources.ApplyResources(Me.SaveButton, StringTable.GetString(8196))
        Me.SaveButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.SaveButton.Name = StringTable.GetString(8196)
        Me.ContextHelp.SetShowHelp(Me.SaveButton, CType(resources.GetObject(StringTable.GetString(38665)), Boolean))
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'PrintButton
        '
        resources.ApplyResources(Me.PrintButton, StringTable.GetString(198450))
        Me.PrintButton.Name = StringTable.GetString(198450)
        Me.ContextHelp.SetShowHelp(Me.PrintButton, CType(resources.GetObject(StringTable.GetString(198487)), Boolean))
        Me.PrintButton.UseVisualStyleBackColor = True
        '
        'DeleteLessonCommand
        '
        Me.DeleteLessonCommand.Icon = CType(resources.GetObject(StringTable.GetString(198542)), System.Drawing.Icon)
        Me.DeleteLessonCommand.Name = StringTable.GetString(198597)
        resources.ApplyResources(Me.DeleteLessonCommand, StringTable.GetString(198597))
        '
        'CommandHolder
        '
        Me.CommandHolder.Commands.Add(Me.DeleteLessonCommand)
        Me.CommandHolder.Commands.Add(Me.NewCommand)
        Me.CommandHolder.Commands.Add(Me.PrintCommand)
        Me.CommandHolder.Commands.Add(Me.DeleteCommand)
        Me.CommandHolder.Commands.Add(Me.ContextMenu)
        Me.CommandHolder.Commands.Add(Me.ExportCommand)
        Me.CommandHolder.Commands.Add(Me.ApplyCommand)
        Me.CommandHolder.Commands.Add(Me.CloseCommand2)
        Me.CommandHolder.Commands.Add(Me.AddCommand)
        Me.CommandHolder.Commands.Add(Me.AboutCommand)
        Me.CommandHolder.Commands.Add(Me.CloseCommand)
        Me.CommandHolder.Commands.Add(Me.MainMenu)
        Me.CommandHolder.Commands.Add(Me.RenameCommand)
        Me.CommandHolder.Commands.Add(Me.FindCommand)
        Me.CommandHolder.Commands.Add(Me.FilterCommand)
        Me.CommandHolder.Commands.Add(Me.EditCommand)
        Me.CommandHolder.Commands.Add(Me.ToolsMenu)
        Me.CommandHolder.Commands.Add(Me.CopyCommand)
        Me.CommandHolder.Commands.Add(Me.PasteCommand)
        Me.CommandHolder.Commands.Add(Me.ReportsMenu)
        Me.CommandHolder.Commands.Add(Me.SearchCommand)
        Me.CommandHolder.Commands.Add(Me.FileMenu)
        Me.CommandHolder.Commands.Add(Me.HelpMenu)
        Me.CommandHolder.Commands.Add(Me.CopyCommand2)
        Me.CommandHolder.Commands.Add(Me.SaveCommand)
        Me.CommandHolder.Owner = Me
        '
        'NewCommand
        '
        Me.NewCommand.Icon = CType(resources.GetObject(StringTable.GetString(198642)), System.Drawing.Icon)
        Me.NewCommand.Name = StringTable.GetString(198693)
        resources.ApplyResources(Me.NewCommand, StringTable.GetString(198693))
        '
        'PrintCommand
        '
        Me.PrintCommand.Icon = CType(resources.GetObject(StringTable.GetString(198734)), System.Drawing.Icon)
        Me.PrintCommand.Name = StringTable.GetString(198785)
        resources.ApplyResources(Me.PrintCommand, StringTable.GetString(198785))
        '
        'DeleteCommand
        '
        Me.DeleteCommand.Icon = CType(resources.GetObject(StringTable.GetString(198826)), System.Drawing.Icon)
        Me.DeleteCommand.Name = StringTable.GetString(198887)
        '
        'ContextMenu
        '
        Me.ContextMenu.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.OpenLink, Me.CountLink, Me.RefreshLink, Me.CloseLink, Me.ZoomLink, Me.PreviewLink, Me.PageSetupLink, Me.ExitLink, Me.HelpLink, Me.AboutLink, Me.CommandLink})
        Me.ContextMenu.Name = StringTable.GetString(198938)
        '
        'OpenLink
        '
        Me.OpenLink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.OpenLink.Command = Me.ExportCommand
        resources.ApplyResources(Me.OpenLink, StringTable.GetString(8280))
        '
        'ExportCommand
        '
        Me.ExportCommand.Icon = CType(resources.GetObject(StringTable.GetString(198995)), System.Drawing.Icon)
        Me.ExportCommand.Name = StringTable.GetString(199044)
        resources.ApplyResources(Me.ExportCommand, StringTable.GetString(199044))
        '
        'CountLink
        '
        Me.CountLink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text Or C1.Win.C1Command.ButtonLookFlags.Image
        Me.CountLink.Command = Me.ApplyCommand
        Me.CountLink.OwnerDraw = True
        Me.CountLink.SortOrder = 1
        resources.ApplyResources(Me.CountLink, StringTable.GetString(199083))
        '
        'ApplyCommand
        '
        Me.ApplyCommand.Icon = CType(resources.GetObject(StringTable.GetString(199132)), System.Drawing.Icon)
        Me.ApplyCommand.Name = StringTable.GetString(199183)
        resources.ApplyResources(Me.ApplyCommand, StringTable.GetString(199183))
        '
        'RefreshLink
        '
        Me.RefreshLink.Command = Me.CloseCommand2
        Me.RefreshLink.SortOrder = 2
        resources.ApplyResources(Me.RefreshLink, StringTable.GetString(199224))
        '
        'CloseCommand2
        '
        Me.CloseCommand2.Name = StringTable.GetString(199279)
        '
        'CloseLink
        '
        Me.CloseLink.Command = Me.AddCommand
        Me.CloseLink.Delimiter = True
        Me.CloseLink.SortOrder = 3
        resources.ApplyResources(Me.CloseLink, StringTable.GetString(199326))
        '
        'AddCommand
        '
        Me.AddCommand.Icon = CType(resources.GetObject(StringTable.GetString(199371)), System.Drawing.Icon)
        Me.AddCommand.Name = StringTable.GetString(199418)
        resources.ApplyResources(Me.AddCommand, StringTable.GetString(199418))
        '
        'ZoomLink
        '
        Me.ZoomLink.Command = Me.PrintCommand
        Me.ZoomLink.SortOrder = 4
        resources.ApplyResources(Me.ZoomLink, StringTable.GetString(199455))
        '
        'PreviewLink
        '
        Me.PreviewLink.Command = Me.NewCommand
        Me.PreviewLink.SortOrder = 5
        resources.ApplyResources(Me.PreviewLink, StringTable.GetString(199502))
        '
        'PageSetupLink
        '
        Me.PageSetupLink.Command = Me.DeleteLessonCommand
        Me.PageSetupLink.SortOrder = 6
        resources.ApplyResources(Me.PageSetupLink, StringTable.GetString(199549))
        '
        'ExitLink
        '
        Me.ExitLink.Command = Me.DeleteCommand
        Me.ExitLink.Delimiter = True
        Me.ExitLink.SortOrder = 7
        resources.ApplyResources(Me.ExitLink, StringTable.GetString(199600))
        '
        'HelpLink
        '
        Me.HelpLink.Command = Me.AboutCommand
        Me.HelpLink.SortOrder = 8
        resources.ApplyResources(Me.HelpLink, StringTable.GetString(199659))
        '
        'AboutCommand
        '
        Me.AboutCommand.Icon = CType(resources.GetObject(StringTable.GetString(199722)), System.Drawing.Icon)
        Me.AboutCommand.Name = StringTable.GetString(199787)
        '
        'AboutLink
        '
        Me.AboutLink.Command = Me.CloseCommand
        Me.AboutLink.SortOrder = 9
        '
        'CloseCommand
        '
        Me.CloseCommand.Name = StringTable.GetString(199842)
        resources.ApplyResources(Me.CloseCommand, StringTable.GetString(199842))
        '
        'CommandLink
        '
        Me.CommandLink.Command = Me.SaveCommand
        Me.CommandLink.Delimiter = True
        Me.CommandLink.SortOrder = 10
        resources.ApplyResources(Me.CommandLink, StringTable.GetString(199869))
        '
        'SaveCommand
        '
        Me.SaveCommand.Name = StringTable.GetString(199920)
        resources.ApplyResources(Me.SaveCommand, StringTable.GetString(199920))
        '
        'MainMenu
        '
        Me.MainMenu.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.ViewLink, Me.ToolbarLink, Me.FindLink, Me.NextPageLink})
        Me.MainMenu.Name = StringTable.GetString(19887)
        resources.ApplyResources(Me.MainMenu, StringTable.GetString(19887))
        '
        'ViewLink
        '
        Me.ViewLink.Command = Me.RenameCommand
        '
        'RenameCommand
        '
        Me.RenameCommand.Name = StringTable.GetString(199963)
        resources.ApplyResources(Me.RenameCommand, StringTable.GetString(199963))
        '
        'ToolbarLink
        '
        Me.ToolbarLink.Command = Me.FindCommand
        '
        'FindCommand
        '
        Me.FindCommand.Name = StringTable.GetString(200002)
        resources.ApplyResources(Me.FindCommand, StringTable.GetString(200002))
        '
        'FindLink
        '
        Me.FindLink.Command = Me.FilterCommand
        '
        'FilterCommand
        '
        Me.FilterCommand.Name = StringTable.GetString(200045)
        resources.ApplyResources(Me.FilterCommand, StringTable.GetString(200045))
        '
        'NextPageLink
        '
        Me.NextPageLink.Command = Me.EditCommand
        '
        'EditCommand
        '
        Me.EditCommand.Name = StringTable.GetString(8710)
        resources.ApplyResources(Me.EditCommand, StringTable.GetString(8710))
        '
        'ToolsMenu
        '
        Me.ToolsMenu.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.ToolsLink, Me.CopyLink})
        Me.ToolsMenu.Name = StringTable.GetString(136441)
        resources.ApplyResources(Me.ToolsMenu, StringTable.GetString(136441))
        '
        'ToolsLink
        '
        Me.ToolsLink.Command = Me.CopyCommand
        '
        'CopyCommand
        '
        Me.CopyCommand.Name = StringTable.GetString(200084)
        resources.ApplyResources(Me.CopyCommand, StringTable.GetString(200084))
        '
        'CopyLink
        '
        Me.CopyLink.Command = Me.PasteCommand
        '
        'PasteCommand
        '
        Me.PasteCommand.Name = StringTable.GetString(200141)
        resources.ApplyResources(Me.PasteCommand, StringTable.GetString(200141))
        '
        'ReportsMenu
        '
        Me.ReportsMenu.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.ReportsLink})
        Me.ReportsMenu.Name = StringTable.GetString(200202)
        resources.ApplyResources(Me.ReportsMenu, StringTable.GetString(200202))
        '
        'ReportsLink
        '
        Me.ReportsLink.Command = Me.SearchCommand
        '
        'SearchCommand
        '
        Me.SearchCommand.Name = StringTable.GetString(200231)
        resources.ApplyResources(Me.SearchCommand, StringTable.GetString(200231))
        '
        'FileMenu
        '
        Me.FileMenu.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.FileLink})
        Me.FileMenu.Name = StringTable.GetString(136033)
        resources.ApplyResources(Me.FileMenu, StringTable.GetString(136033))
        '
        'FileLink
        '
        resources.ApplyResources(Me.FileLink, StringTable.GetString(200278))
        '
        'HelpMenu
        '
        Me.HelpMenu.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.HelpMenuLink})
        Me.HelpMenu.Name = StringTable.GetString(135967)
        resources.ApplyResources(Me.HelpMenu, StringTable.GetString(135967))
        '
        'HelpMenuLink
        '
        Me.HelpMenuLink.Command = Me.CopyCommand2
        '
        'CopyCommand2
        '
        Me.CopyCommand2.Icon = CType(resources.GetObject(StringTable.GetString(200307)), System.Drawing.Icon)
        Me.CopyCommand2.Name = StringTable.GetString(200348)
        resources.ApplyResources(Me.CopyCommand2, StringTable.GetString(200348))
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.Color.DarkGray
        resources.ApplyResources(Me.ApplyButton, StringTable.GetString(200379))
        Me.ApplyButton.Name = StringTable.GetString(200379)
        Me.ContextHelp.SetShowHelp(Me.ApplyButton, CType(resources.GetObject(StringTable.GetString(200422)), Boolean))
        Me.ApplyButton.UseVisualStyleBackColor = True
        '
        'NameLabel2
        '
        Me.NameLabel2.BackColor = System.Drawing.Color.White
        Me.NameLabel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.NameLabel2, StringTable.GetString(200483))
        Me.NameLabel2.Name = StringTable.GetString(200483)
        Me.ContextHelp.SetShowHelp(Me.NameLabel2, CType(resources.GetObject(StringTable.GetString(200518)), Boolean))
        '
        'DetailLabel
        '
        Me.DetailLabel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.DetailLabel, StringTable.GetString(159335))
        Me.DetailLabel.Name = StringTable.GetString(159335)
        Me.ContextHelp.SetShowHelp(Me.DetailLabel, CType(resources.GetObject(StringTable.GetString(200571)), Boolean))
        '
        'CancelButton
        '
        Me.CancelButton.BackColor = System.Drawing.Color.DarkGray
        resources.ApplyResources(Me.CancelButton, StringTable.GetString(200604))
        Me.CancelButton.Name = StringTable.GetString(200604)
        Me.ContextHelp.SetShowHelp(Me.CancelButton, CType(resources.GetObject(StringTable.GetString(200643)), Boolean))
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'NameLabel
        '
        Me.NameLabel.BackColor = System.Drawing.Color.White
        Me.NameLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.NameLabel, StringTable.GetString(200700))
        Me.NameLabel.Name = StringTable.GetString(200700)
        Me.ContextHelp.SetShowHelp(Me.NameLabel, CType(resources.GetObject(StringTable.GetString(200735)), Boolean))
        '
        'ValueLabel
        '
        Me.ValueLabel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.ValueLabel, StringTable.GetString(159180))
        Me.ValueLabel.Name = StringTable.GetString(159180)
        Me.ContextHelp.SetShowHelp(Me.ValueLabel, CType(resources.GetObject(StringTable.GetString(200788)), Boolean))
        '
        'MenuBar
        '
        Me.MenuBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuItem, Me.HelpMenuItem})
        resources.ApplyResources(Me.MenuBar, StringTable.GetString(9092))
        Me.MenuBar.Name = StringTable.GetString(9092)
        Me.ContextHelp.SetShowHelp(Me.MenuBar, CType(resources.GetObject(StringTable.GetString(39340)), Boolean))
        '
        'FileMenuItem
        '
        Me.FileMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenMenuItem, Me.SaveMenuItem, Me.ExportMenuItem, Me.PrintMenuItem})
        Me.FileMenuItem.MergeAction = System.Windows.Forms.MergeAction.MatchOnly
        Me.FileMenuItem.MergeIndex = 10
        Me.FileMenuItem.Name = StringTable.GetString(200821)
        resources.ApplyResources(Me.FileMenuItem, StringTable.GetString(200821))
        '
        'OpenMenuItem
        '
        Me.OpenMenuItem.Name = StringTable.GetString(200876)
        resources.ApplyResources(Me.OpenMenuItem, StringTable.GetString(200876))
        '
        'SaveMenuItem
        '
        Me.SaveMenuItem.Name = StringTable.GetString(200931)
        resources.ApplyResources(Me.SaveMenuItem, StringTable.GetString(200931))
        '
        'ExportMenuItem
        '
        Me.ExportMenuItem.Name = StringTable.GetString(200990)
        resources.ApplyResources(Me.ExportMenuItem, StringTable.GetString(200990))
        '
        'PrintMenuItem
        '
        Me.PrintMenuItem.Image = ImageResources.Delete
        Me.PrintMenuItem.Name = StringTable.GetString(70052)
        resources.ApplyResources(Me.PrintMenuItem, StringTable.GetString(70052))
        '
        'HelpMenuItem
        '
        Me.HelpMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitMenuItem})
        Me.HelpMenuItem.MergeAction = System.Windows.Forms.MergeAction.MatchOnly
        Me.HelpMenuItem.MergeIndex = 20
        Me.HelpMenuItem.Name = StringTable.GetString(46140)
        resources.ApplyResources(Me.HelpMenuItem, StringTable.GetString(46140))
        '
        'ExitMenuItem
        '
        Me.ExitMenuItem.Name = StringTable.GetString(201045)
        resources.ApplyResources(Me.ExitMenuItem, StringTable.GetString(201045))
        '
        'MainSplitter
        '
        Me.MainSplitter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.MainSplitter, StringTable.GetString(7879))
        Me.MainSplitter.Name = StringTable.GetString(7879)
        Me.ContextHelp.SetShowHelp(Me.MainSplitter, CType(resources.GetObject(StringTable.GetString(69972)), Boolean))
        Me.MainSplitter.TabStop = False
        '
        'Grid4
        '
        Me.Grid4.AllowEditing = False
        Me.Grid4.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.Grid4.BackColor = System.Drawing.Color.Aqua
        resources.ApplyResources(Me.Grid4, StringTable.GetString(201112))
        Me.Grid4.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.Grid4.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid4.Name = StringTable.GetString(201112)
        Me.Grid4.Rows.DefaultSize = 15
        Me.Grid4.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.ContextHelp.SetShowHelp(Me.Grid4, CType(resources.GetObject(StringTable.GetString(201149)), Boolean))
        Me.Grid4.StyleInfo = resources.GetString(StringTable.GetString(201204))
        Me.Grid4.Tag = StringTable.GetString(201261)
        '
        'PageGeneral
        '
        Me.PageGeneral.Controls.Add(Me.ColumnGrid)
        resources.ApplyResources(Me.PageGeneral, StringTable.GetString(201264))
        Me.PageGeneral.Name = StringTable.GetString(201264)
        Me.ContextHelp.SetShowHelp(Me.PageGeneral, CType(resources.GetObject(StringTable.GetString(201283)), Boolean))
        Me.PageGeneral.TabBackColor = System.Drawing.Color.LightGray
        Me.PageGeneral.TabBackColorSelected = System.Drawing.Color.White
        '
        'ColumnGrid
        '
        Me.ColumnGrid.AllowEditing = False
        Me.ColumnGrid.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.ColumnsUniform
        Me.ColumnGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.ColumnGrid.BackColor = System.Drawing.Color.Cornsilk
        resources.ApplyResources(Me.ColumnGrid, StringTable.GetString(201320))
        Me.ColumnGrid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.ColumnGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.ColumnGrid.ForeColor = System.Drawing.Color.Black
        Me.ColumnGrid.Name = StringTable.GetString(201320)
        Me.ColumnGrid.Rows.DefaultSize = 15
        Me.ColumnGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.ContextHelp.SetShowHelp(Me.ColumnGrid, CType(resources.GetObject(StringTable.GetString(201353)), Boolean))
        Me.ColumnGrid.ShowSort = False
        Me.ColumnGrid.StyleInfo = resources.GetString(StringTable.GetString(201404))
        Me.ColumnGrid.Tag = StringTable.GetString(201457)
        '
        'Grid3
        '
        Me.Grid3.AllowEditing = False
        Me.Grid3.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.Grid3.BackColor = System.Drawing.SystemColors.Info
        resources.ApplyResources(Me.Grid3, StringTable.GetString(201460))
        Me.Grid3.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.Grid3.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid3.Name = StringTable.GetString(201460)
        Me.Grid3.Rows.DefaultSize = 15
        Me.Grid3.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.ContextHelp.SetShowHelp(Me.Grid3, CType(resources.GetObject(StringTable.GetString(201499)), Boolean))
        Me.Grid3.StyleInfo = resources.GetString(StringTable.GetString(201556))
        Me.Grid3.Tag = StringTable.GetString(201615)
        '
        'PageDetails
        '
        Me.PageDetails.Controls.Add(Me.Grid2)
        resources.ApplyResources(Me.PageDetails, StringTable.GetString(201618))
        Me.PageDetails.Name = StringTable.GetString(201618)
        Me.ContextHelp.SetShowHelp(Me.PageDetails, CType(resources.GetObject(StringTable.GetString(201639)), Boolean))
        Me.PageDetails.TabBackColorSelected = System.Drawing.Color.White
        '
        'Grid2
        '
        Me.Grid2.AllowEditing = False
        Me.Grid2.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.ColumnsUniform
        Me.Grid2.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.Grid2.BackColor = System.Drawing.Color.IndianRed
        resources.ApplyResources(Me.Grid2, StringTable.GetString(201678))
        Me.Grid2.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.Grid2.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid2.ForeColor = System.Drawing.Color.Black
        Me.Grid2.Name = StringTable.GetString(201678)
        Me.Grid2.Rows.DefaultSize = 15
        Me.Grid2.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.ContextHelp.SetShowHelp(Me.Grid2, CType(resources.GetObject(StringTable.GetString(201713)), Boolean))
        Me.Grid2.StyleInfo = resources.GetString(StringTable.GetString(201766))
        Me.Grid2.Tag = StringTable.GetString(55750)
        '
        'AlertsGrid
        '
        Me.AlertsGrid.AllowEditing = False
        Me.AlertsGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.AlertsGrid.BackColor = System.Drawing.Color.Blue
        resources.ApplyResources(Me.AlertsGrid, StringTable.GetString(201821))
        Me.AlertsGrid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.AlertsGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.AlertsGrid.Name = StringTable.GetString(201821)
        Me.AlertsGrid.Rows.DefaultSize = 15
        Me.AlertsGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.ContextHelp.SetShowHelp(Me.AlertsGrid, CType(resources.GetObject(StringTable.GetString(201854)), Boolean))
        Me.AlertsGrid.StyleInfo = resources.GetString(StringTable.GetString(201905))
        Me.AlertsGrid.Tag = StringTable.GetString(201958)
        '
        'ArchiveGrid
        '
        Me.ArchiveGrid.AllowEditing = False
        Me.ArchiveGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.ArchiveGrid.BackColor = System.Drawing.Color.MediumPurple
        resources.ApplyResources(Me.ArchiveGrid, StringTable.GetString(201961))
        Me.ArchiveGrid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.ArchiveGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.ArchiveGrid.Name = StringTable.GetString(201961)
        Me.ArchiveGrid.Rows.DefaultSize = 15
        Me.ArchiveGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.ContextHelp.SetShowHelp(Me.ArchiveGrid, CType(resources.GetObject(StringTable.GetString(201998)), Boolean))
        Me.ArchiveGrid.StyleInfo = resources.GetString(StringTable.GetString(202053))
        Me.ArchiveGrid.Tag = StringTable.GetString(202110)
        '
        'PageOverview
        '
        Me.PageOverview.Controls.Add(Me.ActiveSource)
        resources.ApplyResources(Me.PageOverview, StringTable.GetString(202113))
        Me.PageOverview.Name = StringTable.GetString(202113)
        Me.ContextHelp.SetShowHelp(Me.PageOverview, CType(resources.GetObject(StringTable.GetString(202168)), Boolean))
        '
        'ActiveSource
        '
        resources.ApplyResources(Me.ActiveSource, StringTable.GetString(202241))
        Me.ActiveSource.Name = StringTable.GetString(202241)
        Me.ContextHelp.SetShowHelp(Me.ActiveSource, CType(resources.GetObject(StringTable.GetString(202298)), Boolean))
        '
        'MainTabs
        '
        Me.MainTabs.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.MainTabs.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.MainTabs.CanAutoHide = True
        Me.MainTabs.CanCloseTabs = True
        Me.MainTabs.CanMoveTabs = True
        Me.MainTabs.Controls.Add(Me.PageOverview)
        Me.MainTabs.Controls.Add(Me.PageFooter)
        Me.MainTabs.HotTrack = True
        resources.ApplyResources(Me.MainTabs, StringTable.GetString(202373))
        Me.MainTabs.Name = StringTable.GetString(202373)
        Me.MainTabs.SelectedIndex = 0
        Me.MainTabs.ShowCaption = True
        Me.ContextHelp.SetShowHelp(Me.MainTabs, CType(resources.GetObject(StringTable.GetString(202412)), Boolean))
        Me.MainTabs.TabSizeMode = C1.Win.C1Command.TabSizeModeEnum.Fit
        Me.MainTabs.TabsSpacing = 0
        Me.MainTabs.TabStyle = C1.Win.C1Command.TabStyleEnum.Rounded
        '
        'PageFooter
        '
        Me.PageFooter.Controls.Add(Me.FooterPanel)
        resources.ApplyResources(Me.PageFooter, StringTable.GetString(202469))
        Me.PageFooter.Name = StringTable.GetString(202469)
        Me.ContextHelp.SetShowHelp(Me.PageFooter, CType(resources.GetObject(StringTable.GetString(202516)), Boolean))
        Me.PageFooter.TabVisible = False
        '
        'FooterPanel
        '
        Me.FooterPanel.Controls.Add(Me.TitleLabel)
        Me.FooterPanel.Controls.Add(Me.SubtitleLabel)
        Me.FooterPanel.Controls.Add(Me.ContentPanel2)
        Me.FooterPanel.Controls.Add(Me.SummaryGrid)
        resources.ApplyResources(Me.FooterPanel, StringTable.GetString(241))
        Me.FooterPanel.Name = StringTable.GetString(241)
        Me.ContextHelp.SetShowHelp(Me.FooterPanel, CType(resources.GetObject(StringTable.GetString(63162)), Boolean))
        '
        'TitleLabel
        '
        resources.ApplyResources(Me.TitleLabel, StringTable.GetString(78228))
        Me.TitleLabel.Name = StringTable.GetString(78228)
        Me.ContextHelp.SetShowHelp(Me.TitleLabel, CType(resources.GetObject(StringTable.GetString(202581)), Boolean))
        '
        'SubtitleLabel
        '
        resources.ApplyResources(Me.SubtitleLabel, StringTable.GetString(56470))
        Me.SubtitleLabel.Name = StringTable.GetString(56470)
        Me.ContextHelp.SetShowHelp(Me.SubtitleLabel, CType(resources.GetObject(StringTable.GetString(56485)), Boolean))
        '
        'ContentPanel2
        '
        resources.ApplyResources(Me.ContentPanel2, StringTable.GetString(202614))
        Me.ContentPanel2.Controls.Add(Me.ApplyButton)
        Me.ContentPanel2.Controls.Add(Me.NameLabel2)
        Me.ContentPanel2.Controls.Add(Me.DetailLabel)
        Me.ContentPanel2.Controls.Add(Me.CancelButton)
        Me.ContentPanel2.Controls.Add(Me.NameLabel)
        Me.ContentPanel2.Controls.Add(Me.ValueLabel)
        Me.ContentPanel2.Controls.Add(Me.UnitLabel)
        Me.ContentPanel2.Controls.Add(Me.EndLabel)
        Me.ContentPanel2.Name = StringTable.GetString(202614)
        Me.ContextHelp.SetShowHelp(Me.ContentPanel2, CType(resources.GetObject(StringTable.GetString(202665)), Boolean))
        '
        'UnitLabel
        '
        resources.ApplyResources(Me.UnitLabel, StringTable.GetString(78243))
        Me.UnitLabel.Name = StringTable.GetString(78243)
        Me.ContextHelp.SetShowHelp(Me.UnitLabel, CType(resources.GetObject(StringTable.GetString(202734)), Boolean))
        '
        'EndLabel
        '
        Me.EndLabel.BackColor = System.Drawing.Color.White
        Me.EndLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.EndLabel, StringTable.GetString(202767))
        Me.EndLabel.Name = StringTable.GetString(202767)
        Me.ContextHelp.SetShowHelp(Me.EndLabel, CType(resources.GetObject(StringTable.GetString(202804)), Boolean))
        '
        'SummaryGrid
        '
        Me.SummaryGrid.AllowEditing = False
        resources.ApplyResources(Me.SummaryGrid, StringTable.GetString(202859))
        Me.SummaryGrid.BackColor = System.Drawing.SystemColors.Info
        Me.SummaryGrid.EditOptions = C1.Win.C1FlexGrid.EditFlags.None
        Me.SummaryGrid.ExtendLastCol = True
        Me.SummaryGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.SummaryGrid.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.SummaryGrid.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.SummaryGrid.Name = StringTable.GetString(202859)
        Me.SummaryGrid.Rows.Count = 3
        Me.SummaryGrid.Rows.DefaultSize = 17
        Me.SummaryGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.ContextHelp.SetShowHelp(Me.SummaryGrid, CType(resources.GetObject(StringTable.GetString(202908)), Boolean))
        Me.SummaryGrid.StyleInfo = resources.GetString(StringTable.GetString(202975))
        Me.SummaryGrid.Tree.Column = 0
        Me.SummaryGrid.Tree.Indent = 35
        Me.SummaryGrid.Tree.LineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.SummaryGrid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.ButtonBar
        '
        'CommandDock
        '
        Me.CommandDock.Controls.Add(Me.MainTabs)
        resources.ApplyResources(Me.CommandDock, StringTable.GetString(18060))
        Me.CommandDock.Id = 1
        Me.CommandDock.Name = StringTable.GetString(18060)
        Me.ContextHelp.SetShowHelp(Me.CommandDock, CType(resources.GetObject(StringTable.GetString(68953)), Boolean))
        '
        'ExportGrid
        '
        Me.ExportGrid.AllowEditing = False
        Me.ExportGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.ExportGrid.BackColor = System.Drawing.Color.MediumSeaGreen
        resources.ApplyResources(Me.ExportGrid, StringTable.GetString(203044))
        Me.ExportGrid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.ExportGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.ExportGrid.Name = StringTable.GetString(203044)
        Me.ExportGrid.Rows.DefaultSize = 15
        Me.ExportGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.ContextHelp.SetShowHelp(Me.ExportGrid, CType(resources.GetObject(StringTable.GetString(203077)), Boolean))
        Me.ExportGrid.StyleInfo = resources.GetString(StringTable.GetString(203128))
        Me.ExportGrid.Tag = StringTable.GetString(203181)
        '
        'PageHistory
        '
        Me.PageHistory.Controls.Add(Me.Grid3)
        resources.ApplyResources(Me.PageHistory, StringTable.GetString(203184))
        Me.PageHistory.Name = StringTable.GetString(203184)
        Me.ContextHelp.SetShowHelp(Me.PageHistory, CType(resources.GetObject(StringTable.GetString(203209)), Boolean))
        Me.PageHistory.TabBackColorSelected = System.Drawing.Color.White
        '
        'PageAlerts
        '
        Me.PageAlerts.Controls.Add(Me.AlertsGrid)
        resources.ApplyResources(Me.PageAlerts, StringTable.GetString(203252))
        Me.PageAlerts.Name = StringTable.GetString(203252)
        Me.ContextHelp.SetShowHelp(Me.PageAlerts, CType(resources.GetObject(StringTable.GetString(203271)), Boolean))
        Me.PageAlerts.TabBackColorSelected = System.Drawing.Color.White
        '
        'PageSettings
        '
        Me.PageSettings.Controls.Add(Me.Grid4)
        resources.ApplyResources(Me.PageSettings, StringTable.GetString(203308))
        Me.PageSettings.Name = StringTable.GetString(203308)
        Me.ContextHelp.SetShowHelp(Me.PageSettings, CType(resources.GetObject(StringTable.GetString(203331)), Boolean))
        Me.PageSettings.TabBackColorSelected = System.Drawing.Color.White
        '
        'PageExport
        '
        Me.PageExport.Controls.Add(Me.ExportGrid)
        resources.ApplyResources(Me.PageExport, StringTable.GetString(203372))
        Me.PageExport.Name = StringTable.GetString(203372)
        Me.ContextHelp.SetShowHelp(Me.PageExport, CType(resources.GetObject(StringTable.GetString(203391)), Boolean))
        Me.PageExport.TabBackColorSelected = System.Drawing.Color.White
        '
        'PageTabs
        '
        Me.PageTabs.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.PageTabs.Controls.Add(Me.PageGeneral)
        Me.PageTabs.Controls.Add(Me.PageDetails)
        Me.PageTabs.Controls.Add(Me.PageHistory)
        Me.PageTabs.Controls.Add(Me.PageSettings)
        Me.PageTabs.Controls.Add(Me.PageAlerts)
        Me.PageTabs.Controls.Add(Me.PageArchive)
        Me.PageTabs.Controls.Add(Me.PageExport)
        resources.ApplyResources(Me.PageTabs, StringTable.GetString(66532))
        Me.PageTabs.HotTrack = True
        Me.PageTabs.Name = StringTable.GetString(66532)
        Me.PageTabs.SelectedIndex = 0
        Me.PageTabs.ShowCaption = True
        Me.ContextHelp.SetShowHelp(Me.PageTabs, CType(resources.GetObject(StringTable.GetString(66559)), Boolean))
        Me.PageTabs.TabsSpacing = -1
        Me.PageTabs.TabStyle = C1.Win.C1Command.TabStyleEnum.Sloping
        '
        'PageArchive
        '
        Me.PageArchive.Controls.Add(Me.ArchiveGrid)
        resources.ApplyResources(Me.PageArchive, StringTable.GetString(203428))
        Me.PageArchive.Name = StringTable.GetString(203428)
        Me.ContextHelp.SetShowHelp(Me.PageArchive, CType(resources.GetObject(StringTable.GetString(203451)), Boolean))
        Me.PageArchive.TabBackColorSelected = System.Drawing.Color.White
        '
        'HeaderPanel
        '
        Me.HeaderPanel.Controls.Add(Me.PageTabs)
        Me.HeaderPanel.Controls.Add(Me.CommandDock)
        resources.ApplyResources(Me.HeaderPanel, StringTable.GetString(18089))
        Me.HeaderPanel.Name = StringTable.GetString(18089)
        Me.ContextHelp.SetShowHelp(Me.HeaderPanel, CType(resources.GetObject(StringTable.GetString(203492)), Boolean))
        '
        'MainForm
        '
        resources.ApplyResources(Me, StringTable.GetString(509))
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkGray
        Me.Controls.Add(Me.MainSplitter)
        Me.Controls.Add(Me.ContentPanel)
        Me.Controls.Add(Me.HeaderPanel)
        Me.Controls.Add(Me.MenuBar)
        Me.KeyPreview = True
        Me.Name = StringTable.GetString(203517)
        Me.ContextHelp.SetShowHelp(Me, CType(resources.GetObject(StringTable.GetString(40613)), Boolean))
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ContentPanel.ResumeLayout(False)
        Me.TodaysCountPanel.ResumeLayout(False)
        Me.TodaysCountPanel.PerformLayout()
        Me.SingleTeacherPaySummaryPanel.ResumeLayout(False)
        Me.SingleTeacherPaySummaryPanel.PerformLayout()
        CType(Me.CommandHolder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuBar.ResumeLayout(False)
        Me.MenuBar.PerformLayout()
        CType(Me.Grid4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PageGeneral.ResumeLayout(False)
        CType(Me.ColumnGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PageDetails.ResumeLayout(False)
        CType(Me.Grid2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AlertsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArchiveGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PageOverview.ResumeLayout(False)
        CType(Me.MainTabs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainTabs.ResumeLayout(False)
        Me.PageFooter.ResumeLayout(False)
        Me.FooterPanel.ResumeLayout(False)
        Me.FooterPanel.PerformLayout()
        Me.ContentPanel2.ResumeLayout(False)
        CType(Me.SummaryGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommandDock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CommandDock.ResumeLayout(False)
        CType(Me.ExportGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PageHistory.ResumeLayout(False)
        Me.PageAlerts.ResumeLayout(False)
        Me.PageSettings.ResumeLayout(False)
        Me.PageExport.ResumeLayout(False)
        CType(Me.PageTabs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PageTabs.ResumeLayout(False)
        Me.PageArchive.ResumeLayout(False)
        Me.HeaderPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
