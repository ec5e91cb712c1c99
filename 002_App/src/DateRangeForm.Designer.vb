Partial Class DateRangeForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DateRangeForm))
        Me.DatePicker = New C1.Win.C1Input.C1DateEdit()
        Me.NotesBox = New System.Windows.Forms.TextBox()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.RunButton = New System.Windows.Forms.Button()
        Me.AccountGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.FromLabel = New System.Windows.Forms.Label()
        Me.CreatedLabel = New System.Windows.Forms.Label()
        Me.FilterPanel = New System.Windows.Forms.Panel()
        Me.CountLabel2 = New System.Windows.Forms.Label()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.NoteLabel = New System.Windows.Forms.Label()
        Me.PeriodGroup = New System.Windows.Forms.GroupBox()
        Me.OptionsGroup2 = New System.Windows.Forms.GroupBox()
        Me.ColumnsGroup = New System.Windows.Forms.GroupBox()
        Me.DetailGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.MainToolBar2 = New C1.Win.C1Command.C1ToolBar()
        Me.CommandHolder = New C1.Win.C1Command.C1CommandHolder()
        Me.PrintCommand = New C1.Win.C1Command.C1Command()
        Me.ActionsMenu = New C1.Win.C1Command.C1CommandMenu()
        Me.PrintLink = New C1.Win.C1Command.C1CommandLink()
        Me.ExportLink = New C1.Win.C1Command.C1CommandLink()
        Me.CloseLink = New C1.Win.C1Command.C1CommandLink()
        Me.SaveLink2 = New C1.Win.C1Command.C1CommandLink()
        Me.HelpLink = New C1.Win.C1Command.C1CommandLink()
        Me.RefreshCommand = New C1.Win.C1Command.C1Command()
        Me.ViewMenu = New C1.Win.C1Command.C1CommandMenu()
        Me.CloseCommand3 = New C1.Win.C1Command.C1Command()
        Me.SaveCommand = New C1.Win.C1Command.C1Command()
        Me.DeleteCommand = New C1.Win.C1Command.C1Command()
        Me.AddCommand = New C1.Win.C1Command.C1Command()
        Me.NewCommand = New C1.Win.C1Command.C1Command()
        Me.CloseCommand2 = New C1.Win.C1Command.C1Command()
        Me.ExitCommand = New C1.Win.C1Command.C1Command()
        Me.RefreshCommand2 = New C1.Win.C1Command.C1Command()
        Me.CancelCommand = New C1.Win.C1Command.C1Command()
        Me.CloseCommand = New C1.Win.C1Command.C1Command()
        Me.ContactSelectCommand = New C1.Win.C1Command.C1Command()
        Me.NewLink = New C1.Win.C1Command.C1CommandLink()
        Me.OpenLink = New C1.Win.C1Command.C1CommandLink()
        Me.EditLink = New C1.Win.C1Command.C1CommandLink()
        Me.ReportLink = New C1.Win.C1Command.C1CommandLink()
        Me.ResetLink = New C1.Win.C1Command.C1CommandLink()
        Me.ExitLink = New C1.Win.C1Command.C1CommandLink()
        Me.ClearButton = New System.Windows.Forms.Button()
        Me.ActionsGroup2 = New System.Windows.Forms.GroupBox()
        Me.ContentPanel = New System.Windows.Forms.Panel()
        Me.HeaderLabel = New System.Windows.Forms.Label()
        Me.LineTotalLabel = New System.Windows.Forms.Label()
        Me.FooterLabel = New System.Windows.Forms.Label()
        Me.DateLabel2 = New System.Windows.Forms.Label()
        Me.RefundLabel = New System.Windows.Forms.Label()
        Me.PaidLabel = New System.Windows.Forms.Label()
        Me.HintLabel = New System.Windows.Forms.Label()
        Me.ErrorLabel = New System.Windows.Forms.Label()
        Me.PreviewButton = New System.Windows.Forms.Button()
        Me.ExportButton = New System.Windows.Forms.Button()
        Me.ValidationProvider = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.ResetButton = New System.Windows.Forms.Button()
        Me.HelpProvider = New System.Windows.Forms.HelpProvider()
        Me.ChargeGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ActionsGroup = New System.Windows.Forms.GroupBox()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.NameLabel = New System.Windows.Forms.Label()
        Me.DescriptionLabel2 = New System.Windows.Forms.Label()
        Me.ValueLabel = New System.Windows.Forms.Label()
        Me.UnitLabel = New System.Windows.Forms.Label()
        Me.DetailsGroup = New System.Windows.Forms.GroupBox()
        Me.MainToolBar = New C1.Win.C1Command.C1ToolBar()
        Me.SaveLink = New C1.Win.C1Command.C1CommandLink()
        Me.PrintLink2 = New C1.Win.C1Command.C1CommandLink()
        Me.RefreshLink = New C1.Win.C1Command.C1CommandLink()
        Me.CancelLink = New C1.Win.C1Command.C1CommandLink()
        Me.OptionsGroup = New System.Windows.Forms.GroupBox()
        Me.FooterPanel = New System.Windows.Forms.Panel()
        Me.HeaderLabel2 = New System.Windows.Forms.Label()
        Me.GrandTotalLabel = New System.Windows.Forms.Label()
        Me.CountLabel = New System.Windows.Forms.Label()
        Me.OwnerLabel = New System.Windows.Forms.Label()
        Me.DateLabel = New System.Windows.Forms.Label()
        Me.ChargeTotalLabel = New System.Windows.Forms.Label()
        Me.AuthorLabel = New System.Windows.Forms.Label()
        Me.TagLabel = New System.Windows.Forms.Label()
        Me.NoteLabel2 = New System.Windows.Forms.Label()
        CType(Me.DatePicker, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AccountGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FilterPanel.SuspendLayout()
        Me.PeriodGroup.SuspendLayout()
        Me.OptionsGroup2.SuspendLayout()
        Me.ColumnsGroup.SuspendLayout()
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommandHolder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ActionsGroup2.SuspendLayout()
        Me.ContentPanel.SuspendLayout()
        CType(Me.ValidationProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChargeGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ActionsGroup.SuspendLayout()
        Me.DetailsGroup.SuspendLayout()
        Me.OptionsGroup.SuspendLayout()
        Me.FooterPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'DatePicker
        '
        resources.ApplyResources(Me.DatePicker, "c2_MonthEndDate")
        Me.DatePicker.Name = "c2_MonthEndDate"
        '
        'NotesBox
        '
        resources.ApplyResources(Me.NotesBox, "c1554_txtInstructions")
        Me.NotesBox.Name = "c1554_txtInstructions"
        '
        'StatusLabel
        '
        resources.ApplyResources(Me.StatusLabel, "lblInstructions")
        Me.StatusLabel.Name = "lblInstructions"
        '
        'RunButton
        '
        resources.ApplyResources(Me.RunButton, "c239_btnCancel")
        Me.RunButton.BackColor = System.Drawing.Color.LightGray
        Me.RunButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.RunButton.Name = "c239_btnCancel"
        Me.RunButton.UseVisualStyleBackColor = True
        '
        'AccountGrid
        '
        Me.AccountGrid.AllowEditing = False
        resources.ApplyResources(Me.AccountGrid, "GRID")
        Me.AccountGrid.ExtendLastCol = True
        Me.AccountGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.AccountGrid.Name = "GRID"
        Me.AccountGrid.Rows.Count = 4
        Me.AccountGrid.Rows.DefaultSize = 18
        Me.AccountGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.AccountGrid.StyleInfo = resources.GetString("GRID.StyleInfo")
        '
        'CodeLabel
        '
        Me.CodeLabel.BackColor = System.Drawing.Color.White
        Me.CodeLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.CodeLabel, "c861_lbl1")
        Me.CodeLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CodeLabel.Name = "c861_lbl1"
        '
        'FromLabel
        '
        Me.FromLabel.BackColor = System.Drawing.Color.White
        Me.FromLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FromLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.FromLabel, "lbl7")
        Me.FromLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FromLabel.Name = "lbl7"
        '
        'CreatedLabel
        '
        Me.CreatedLabel.BackColor = System.Drawing.Color.White
        Me.CreatedLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CreatedLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.CreatedLabel, "lbl8")
        Me.CreatedLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CreatedLabel.Name = "lbl8"
        '
        'FilterPanel
        '
        Me.FilterPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.FilterPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FilterPanel.Controls.Add(Me.CountLabel2)
        Me.FilterPanel.Controls.Add(Me.CreatedLabel)
        Me.FilterPanel.Controls.Add(Me.CodeLabel)
        Me.FilterPanel.Controls.Add(Me.FromLabel)
        Me.FilterPanel.Controls.Add(Me.DescriptionLabel)
        Me.FilterPanel.Controls.Add(Me.NoteLabel)
        resources.ApplyResources(Me.FilterPanel, "c510_pnlProcInstructions")
        Me.FilterPanel.Name = "c510_pnlProcInstructions"
        '
        'CountLabel2
        '
        Me.CountLabel2.BackColor = System.Drawing.Color.White
        Me.CountLabel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CountLabel2.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.CountLabel2, "c1595_lbl8")
        Me.CountLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CountLabel2.Name = "c1595_lbl8"
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.DescriptionLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.DescriptionLabel, "lbl1")
        Me.DescriptionLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DescriptionLabel.Name = "lbl1"
        '
        'NoteLabel
        '
        Me.NoteLabel.BackColor = System.Drawing.Color.Transparent
        Me.NoteLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.NoteLabel, "lbl2")
        Me.NoteLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NoteLabel.Name = "lbl2"
        '
        'PeriodGroup
        '
        Me.PeriodGroup.Controls.Add(Me.AccountGrid)
        resources.ApplyResources(Me.PeriodGroup, "c1504_GroupBox2")
        Me.PeriodGroup.Name = "c1504_GroupBox2"
        Me.PeriodGroup.TabStop = False
        '
        'OptionsGroup2
        '
        Me.OptionsGroup2.BackColor = System.Drawing.SystemColors.Control
        Me.OptionsGroup2.Controls.Add(Me.FilterPanel)
        resources.ApplyResources(Me.OptionsGroup2, "c2030_GroupBox1")
        Me.OptionsGroup2.Name = "c2030_GroupBox1"
        Me.OptionsGroup2.TabStop = False
        '
        'ColumnsGroup
        '
        Me.ColumnsGroup.Controls.Add(Me.DetailGrid)
        Me.ColumnsGroup.Controls.Add(Me.MainToolBar2)
        resources.ApplyResources(Me.ColumnsGroup, "c1986_GroupBox4")
        Me.ColumnsGroup.Name = "c1986_GroupBox4"
        Me.ColumnsGroup.TabStop = False
        '
        'DetailGrid
        '
        Me.DetailGrid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        resources.ApplyResources(Me.DetailGrid, "c4716_Grid1")
        Me.DetailGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.DetailGrid.Name = "c4716_Grid1"
        Me.DetailGrid.Rows.DefaultSize = 18
        Me.DetailGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.DetailGrid.StyleInfo = resources.GetString("c4716_Grid1.StyleInfo")
        '
        'MainToolBar2
        '
        Me.MainToolBar2.Border.Style = C1.Win.C1Command.BorderStyleEnum.None
        Me.MainToolBar2.CommandHolder = Me.CommandHolder
        Me.MainToolBar2.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.NewLink, Me.OpenLink, Me.EditLink, Me.ReportLink, Me.ResetLink, Me.ExitLink})
        resources.ApplyResources(Me.MainToolBar2, "c1859_ToolBar1")
        Me.MainToolBar2.Movable = False
        Me.MainToolBar2.Name = "c1859_ToolBar1"
        '
        'CommandHolder
        '
        Me.CommandHolder.Commands.Add(Me.PrintCommand)
        Me.CommandHolder.Commands.Add(Me.ActionsMenu)
        Me.CommandHolder.Commands.Add(Me.RefreshCommand)
        Me.CommandHolder.Commands.Add(Me.ViewMenu)
        Me.CommandHolder.Commands.Add(Me.CloseCommand3)
        Me.CommandHolder.Commands.Add(Me.SaveCommand)
        Me.CommandHolder.Commands.Add(Me.DeleteCommand)
        Me.CommandHolder.Commands.Add(Me.AddCommand)
        Me.CommandHolder.Commands.Add(Me.NewCommand)
        Me.CommandHolder.Commands.Add(Me.CloseCommand2)
        Me.CommandHolder.Commands.Add(Me.ExitCommand)
        Me.CommandHolder.Commands.Add(Me.RefreshCommand2)
        Me.CommandHolder.Commands.Add(Me.CancelCommand)
        Me.CommandHolder.Commands.Add(Me.CloseCommand)
        Me.CommandHolder.Commands.Add(Me.ContactSelectCommand)
        Me.CommandHolder.Owner = Me
        '
        'PrintCommand
        '
        Me.PrintCommand.Name = "c1793_cmdPrintPreview"
        resources.ApplyResources(Me.PrintCommand, "c1793_cmdPrintPreview")
        '
        'ActionsMenu
        '
        Me.ActionsMenu.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.PrintLink, Me.ExportLink, Me.CloseLink, Me.SaveLink2, Me.HelpLink})
        Me.ActionsMenu.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActionsMenu.HideNonRecentLinks = False
        Me.ActionsMenu.Name = "c1930_cmdPrint"
        Me.ActionsMenu.ShowToolTips = True
        resources.ApplyResources(Me.ActionsMenu, "c1930_cmdPrint")
        '
        'PrintLink
        '
        Me.PrintLink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        '
        'ExportLink
        '
        Me.ExportLink.SortOrder = 1
        '
        'CloseLink
        '
        Me.CloseLink.SortOrder = 2
        '
        'SaveLink2
        '
        Me.SaveLink2.SortOrder = 3
        '
        'HelpLink
        '
        Me.HelpLink.SortOrder = 4
        '
        'RefreshCommand
        '
        Me.RefreshCommand.Name = "c1179_cmdSave"
        resources.ApplyResources(Me.RefreshCommand, "c1179_cmdSave")
        Me.RefreshCommand.Visible = False
        '
        'ViewMenu
        '
        Me.ViewMenu.HideNonRecentLinks = False
        Me.ViewMenu.Name = "c1071_cmdNavigate"
        Me.ViewMenu.ShowToolTips = True
        resources.ApplyResources(Me.ViewMenu, "c1071_cmdNavigate")
        '
        'CloseCommand3
        '
        Me.CloseCommand3.Name = "c1070_MoveFirst"
        resources.ApplyResources(Me.CloseCommand3, "c1070_MoveFirst")
        '
        'SaveCommand
        '
        Me.SaveCommand.Name = "c1164_MovePrevious"
        resources.ApplyResources(Me.SaveCommand, "c1164_MovePrevious")
        '
        'DeleteCommand
        '
        Me.DeleteCommand.Name = "Item18"
        resources.ApplyResources(Me.DeleteCommand, "Item18")
        '
        'AddCommand
        '
        Me.AddCommand.Name = "c1269_MoveNext"
        resources.ApplyResources(Me.AddCommand, "c1269_MoveNext")
        '
        'NewCommand
        '
        Me.NewCommand.Enabled = False
        Me.NewCommand.Name = "c1507_MoveLast"
        resources.ApplyResources(Me.NewCommand, "c1507_MoveLast")
        '
        'CloseCommand2
        '
        Me.CloseCommand2.Name = "c1646_cmdEdit"
        resources.ApplyResources(Me.CloseCommand2, "c1646_cmdEdit")
        '
        'ExitCommand
        '
        Me.ExitCommand.Name = "Item29"
        resources.ApplyResources(Me.ExitCommand, "Item29")
        '
        'RefreshCommand2
        '
        Me.RefreshCommand2.Name = "c1775_Item31"
        resources.ApplyResources(Me.RefreshCommand2, "c1775_Item31")
        '
        'CancelCommand
        '
        Me.CancelCommand.Enabled = False
        Me.CancelCommand.Name = "Item22"
        resources.ApplyResources(Me.CancelCommand, "Item22")
        '
        'CloseCommand
        '
        Me.CloseCommand.Enabled = False
        Me.CloseCommand.Name = "Item28"
        resources.ApplyResources(Me.CloseCommand, "Item28")
        '
        'ContactSelectCommand
        '
        Me.ContactSelectCommand.Enabled = False
        Me.ContactSelectCommand.Name = "c1607_Item27"
        resources.ApplyResources(Me.ContactSelectCommand, "c1607_Item27")
        '
        'NewLink
        '
        Me.NewLink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.NewLink.Command = Me.SaveCommand
        resources.ApplyResources(Me.NewLink, "c1987_C1CommandLink19")
        '
        'OpenLink
        '
        Me.OpenLink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.OpenLink.Command = Me.DeleteCommand
        Me.OpenLink.Delimiter = True
        Me.OpenLink.SortOrder = 1
        resources.ApplyResources(Me.OpenLink, "c1086_C1CommandLink20")
        '
        'EditLink
        '
        Me.EditLink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.EditLink.Command = Me.AddCommand
        Me.EditLink.Delimiter = True
        Me.EditLink.SortOrder = 2
        '
        'ReportLink
        '
        Me.ReportLink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.ReportLink.Command = Me.NewCommand
        Me.ReportLink.Delimiter = True
        Me.ReportLink.SortOrder = 3
        '
        'ResetLink
        '
        Me.ResetLink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.ResetLink.Command = Me.CloseCommand2
        Me.ResetLink.Delimiter = True
        Me.ResetLink.SortOrder = 4
        '
        'ExitLink
        '
        Me.ExitLink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.ExitLink.Command = Me.ExitCommand
        Me.ExitLink.Delimiter = True
        Me.ExitLink.SortOrder = 5
        resources.ApplyResources(Me.ExitLink, "c1975_C1CommandLink11")
        '
        'ClearButton
        '
        resources.ApplyResources(Me.ClearButton, "c1175_btnPROCESS")
        Me.ClearButton.BackColor = System.Drawing.Color.LightGray
        Me.ClearButton.Name = "c1175_btnPROCESS"
        Me.ClearButton.UseVisualStyleBackColor = True
        '
        'ActionsGroup2
        '
        Me.ActionsGroup2.Controls.Add(Me.ContentPanel)
        resources.ApplyResources(Me.ActionsGroup2, "c1794_GroupBox3")
        Me.ActionsGroup2.Name = "c1794_GroupBox3"
        Me.ActionsGroup2.TabStop = False
        '
        'ContentPanel
        '
        Me.ContentPanel.BackColor = System.Drawing.Color.Thistle
        Me.ContentPanel.Controls.Add(Me.HeaderLabel)
        Me.ContentPanel.Controls.Add(Me.LineTotalLabel)
        Me.ContentPanel.Controls.Add(Me.FooterLabel)
        Me.ContentPanel.Controls.Add(Me.DateLabel2)
        Me.ContentPanel.Controls.Add(Me.RefundLabel)
        Me.ContentPanel.Controls.Add(Me.PaidLabel)
        Me.ContentPanel.Controls.Add(Me.HintLabel)
        Me.ContentPanel.Controls.Add(Me.ErrorLabel)
        resources.ApplyResources(Me.ContentPanel, "c1917_pnlTotals")
        Me.ContentPanel.Name = "c1917_pnlTotals"
        '
        'HeaderLabel
        '
        resources.ApplyResources(Me.HeaderLabel, "c1959_Label1")
        Me.HeaderLabel.Name = "c1959_Label1"
        '
        'LineTotalLabel
        '
        Me.LineTotalLabel.BackColor = System.Drawing.Color.White
        Me.LineTotalLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LineTotalLabel, "c2047_Label2")
        Me.LineTotalLabel.Name = "c2047_Label2"
        '
        'FooterLabel
        '
        Me.FooterLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.FooterLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.FooterLabel, "Label3")
        Me.FooterLabel.Name = "Label3"
        '
        'DateLabel2
        '
        resources.ApplyResources(Me.DateLabel2, "c1571_Label4")
        Me.DateLabel2.Name = "c1571_Label4"
        '
        'RefundLabel
        '
        Me.RefundLabel.BackColor = System.Drawing.Color.White
        Me.RefundLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.RefundLabel, "c1461_Label8")
        Me.RefundLabel.Name = "c1461_Label8"
        '
        'PaidLabel
        '
        Me.PaidLabel.BackColor = System.Drawing.Color.White
        Me.PaidLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.PaidLabel, "c2143_Label9")
        Me.PaidLabel.Name = "c2143_Label9"
        '
        'HintLabel
        '
        resources.ApplyResources(Me.HintLabel, "c1765_Label5")
        Me.HintLabel.Name = "c1765_Label5"
        '
        'ErrorLabel
        '
        resources.ApplyResources(Me.ErrorLabel, "c1949_Label6")
        Me.ErrorLabel.Name = "c1949_Label6"
        '
        'PreviewButton
        '
        resources.ApplyResources(Me.PreviewButton, "c1587_btnAutoLoad")
        Me.PreviewButton.BackColor = System.Drawing.Color.LightGray
        Me.PreviewButton.Name = "c1587_btnAutoLoad"
        Me.PreviewButton.UseVisualStyleBackColor = True
        '
        'ExportButton
        '
        Me.ExportButton.BackColor = System.Drawing.Color.LightGray
        resources.ApplyResources(Me.ExportButton, "c2130_btnCheck")
        Me.ExportButton.Name = "c2130_btnCheck"
        Me.ExportButton.UseVisualStyleBackColor = True
        '
        'ValidationProvider
        '
        Me.ValidationProvider.ContainerControl = Me
        '
        'ResetButton
        '
        Me.ResetButton.BackColor = System.Drawing.Color.LightGray
        resources.ApplyResources(Me.ResetButton, "c1053_btnClear")
        Me.ResetButton.Name = "c1053_btnClear"
        Me.ResetButton.UseVisualStyleBackColor = True
        '
        'ChargeGrid
        '
        Me.ChargeGrid.AllowEditing = False
        resources.ApplyResources(Me.ChargeGrid, "c4559_Grid2")
        Me.ChargeGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.ChargeGrid.Name = "c4559_Grid2"
        Me.ChargeGrid.Rows.DefaultSize = 18
        Me.ChargeGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.HelpProvider.SetShowHelp(Me.ChargeGrid, CType(resources.GetObject("c4559_Grid2.ShowHelp"), Boolean))
        Me.ChargeGrid.StyleInfo = resources.GetString("c4559_Grid2.StyleInfo")
        '
        'ActionsGroup
        '
        Me.ActionsGroup.BackColor = System.Drawing.Color.LightBlue
        Me.ActionsGroup.Controls.Add(Me.TitleLabel)
        Me.ActionsGroup.Controls.Add(Me.NameLabel)
        Me.ActionsGroup.Controls.Add(Me.DescriptionLabel2)
        Me.ActionsGroup.Controls.Add(Me.ValueLabel)
        resources.ApplyResources(Me.ActionsGroup, "grpCheck")
        Me.ActionsGroup.Name = "grpCheck"
        Me.ActionsGroup.TabStop = False
        '
        'TitleLabel
        '
        Me.TitleLabel.BackColor = System.Drawing.Color.White
        Me.TitleLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.TitleLabel, "c150_Label15")
        Me.TitleLabel.Name = "c150_Label15"
        '
        'NameLabel
        '
        resources.ApplyResources(Me.NameLabel, "c38_Label14")
        Me.NameLabel.Name = "c38_Label14"
        '
        'DescriptionLabel2
        '
        resources.ApplyResources(Me.DescriptionLabel2, "Label13")
        Me.DescriptionLabel2.Name = "Label13"
        '
        'ValueLabel
        '
        Me.ValueLabel.BackColor = System.Drawing.Color.White
        Me.ValueLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.ValueLabel, "Label12")
        Me.ValueLabel.Name = "Label12"
        '
        'UnitLabel
        '
        Me.UnitLabel.BackColor = System.Drawing.Color.ForestGreen
        Me.UnitLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.UnitLabel, "ca19_Label11")
        Me.UnitLabel.ForeColor = System.Drawing.Color.White
        Me.UnitLabel.Name = "ca19_Label11"
        '
        'DetailsGroup
        '
        Me.DetailsGroup.Controls.Add(Me.ChargeGrid)
        Me.DetailsGroup.Controls.Add(Me.MainToolBar)
        resources.ApplyResources(Me.DetailsGroup, "c16_GroupBox3")
        Me.DetailsGroup.Name = "c16_GroupBox3"
        Me.DetailsGroup.TabStop = False
        '
        'MainToolBar
        '
        Me.MainToolBar.Border.Style = C1.Win.C1Command.BorderStyleEnum.None
        Me.MainToolBar.CommandHolder = Me.CommandHolder
        Me.MainToolBar.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.SaveLink, Me.PrintLink2, Me.RefreshLink, Me.CancelLink})
        resources.ApplyResources(Me.MainToolBar, "c1519_ToolBar2")
        Me.MainToolBar.Movable = False
        Me.MainToolBar.Name = "c1519_ToolBar2"
        '
        'SaveLink
        '
        Me.SaveLink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.SaveLink.Command = Me.RefreshCommand2
        Me.SaveLink.DefaultItem = True
        '
        'PrintLink2
        '
        Me.PrintLink2.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.PrintLink2.Command = Me.ContactSelectCommand
        Me.PrintLink2.Delimiter = True
        Me.PrintLink2.SortOrder = 1
        resources.ApplyResources(Me.PrintLink2, "C1CommandLink10")
        '
        'RefreshLink
        '
        Me.RefreshLink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.RefreshLink.Command = Me.CancelCommand
        Me.RefreshLink.Delimiter = True
        Me.RefreshLink.SortOrder = 2
        resources.ApplyResources(Me.RefreshLink, "C1CommandLink11")
        '
        'CancelLink
        '
        Me.CancelLink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.CancelLink.Command = Me.CloseCommand
        Me.CancelLink.Delimiter = True
        Me.CancelLink.SortOrder = 3
        resources.ApplyResources(Me.CancelLink, "C1CommandLink12")
        '
        'OptionsGroup
        '
        Me.OptionsGroup.Controls.Add(Me.FooterPanel)
        resources.ApplyResources(Me.OptionsGroup, "ca94_GroupBox7")
        Me.OptionsGroup.Name = "ca94_GroupBox7"
        Me.OptionsGroup.TabStop = False
        '
        'FooterPanel
        '
        Me.FooterPanel.BackColor = System.Drawing.Color.SkyBlue
        Me.FooterPanel.Controls.Add(Me.HeaderLabel2)
        Me.FooterPanel.Controls.Add(Me.GrandTotalLabel)
        Me.FooterPanel.Controls.Add(Me.CountLabel)
        Me.FooterPanel.Controls.Add(Me.OwnerLabel)
        Me.FooterPanel.Controls.Add(Me.DateLabel)
        Me.FooterPanel.Controls.Add(Me.ChargeTotalLabel)
        Me.FooterPanel.Controls.Add(Me.AuthorLabel)
        Me.FooterPanel.Controls.Add(Me.TagLabel)
        resources.ApplyResources(Me.FooterPanel, "c1521_Panel3")
        Me.FooterPanel.Name = "c1521_Panel3"
        '
        'HeaderLabel2
        '
        resources.ApplyResources(Me.HeaderLabel2, "Label27")
        Me.HeaderLabel2.Name = "Label27"
        '
        'GrandTotalLabel
        '
        Me.GrandTotalLabel.BackColor = System.Drawing.Color.White
        Me.GrandTotalLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.GrandTotalLabel, "Label28")
        Me.GrandTotalLabel.Name = "Label28"
        '
        'CountLabel
        '
        Me.CountLabel.BackColor = System.Drawing.Color.White
        Me.CountLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.CountLabel, "Label29")
        Me.CountLabel.Name = "Label29"
        '
        'OwnerLabel
        '
        resources.ApplyResources(Me.OwnerLabel, "Label30")
        Me.OwnerLabel.Name = "Label30"
        '
        'DateLabel
        '
        Me.DateLabel.BackColor = System.Drawing.Color.White
        Me.DateLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.DateLabel, "Label31")
        Me.DateLabel.Name = "Label31"
        '
        'ChargeTotalLabel
        '
        Me.ChargeTotalLabel.BackColor = System.Drawing.Color.White
        Me.ChargeTotalLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.ChargeTotalLabel, "Label32")
        Me.ChargeTotalLabel.Name = "Label32"
        '
        'AuthorLabel
        '
        resources.ApplyResources(Me.AuthorLabel, "Label33")
        Me.AuthorLabel.Name = "Label33"
        '
        'TagLabel
        '
        resources.ApplyResources(Me.TagLabel, "ca66_Label34")
        Me.TagLabel.Name = "ca66_Label34"
        '
        'NoteLabel2
        '
        resources.ApplyResources(Me.NoteLabel2, "c1438_Label35")
        Me.NoteLabel2.Name = "c1438_Label35"
        '
        'DateRangeForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.RunButton
        Me.Controls.Add(Me.DatePicker)
        Me.Controls.Add(Me.NoteLabel2)
        Me.Controls.Add(Me.OptionsGroup)
        Me.Controls.Add(Me.DetailsGroup)
        Me.Controls.Add(Me.UnitLabel)
        Me.Controls.Add(Me.ActionsGroup)
        Me.Controls.Add(Me.ResetButton)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.NotesBox)
        Me.Controls.Add(Me.ExportButton)
        Me.Controls.Add(Me.PreviewButton)
        Me.Controls.Add(Me.ActionsGroup2)
        Me.Controls.Add(Me.ClearButton)
        Me.Controls.Add(Me.RunButton)
        Me.Controls.Add(Me.PeriodGroup)
        Me.Controls.Add(Me.OptionsGroup2)
        Me.Controls.Add(Me.ColumnsGroup)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Upload_Bank_Statement"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        CType(Me.DatePicker, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AccountGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FilterPanel.ResumeLayout(False)
        Me.PeriodGroup.ResumeLayout(False)
        Me.OptionsGroup2.ResumeLayout(False)
        Me.ColumnsGroup.ResumeLayout(False)
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommandHolder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ActionsGroup2.ResumeLayout(False)
        Me.ContentPanel.ResumeLayout(False)
        CType(Me.ValidationProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChargeGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ActionsGroup.ResumeLayout(False)
        Me.DetailsGroup.ResumeLayout(False)
        Me.OptionsGroup.ResumeLayout(False)
        Me.FooterPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
