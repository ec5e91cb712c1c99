Partial Class EmailDistributionForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EmailDistributionForm))
        Me.PrimaryButton = New System.Windows.Forms.Button
        Me.SecondaryButton = New System.Windows.Forms.Button
        Me.ContextHelp = New System.Windows.Forms.HelpProvider
        Me.ProgressIndicator = New System.Windows.Forms.ProgressBar
        Me.StatusLabel2 = New System.Windows.Forms.Label
        Me.MainTabs = New System.Windows.Forms.TabControl
        Me.EditTab = New System.Windows.Forms.TabPage
        Me.FourthButton = New System.Windows.Forms.Button
        Me.OptionsPanel = New System.Windows.Forms.Panel
        Me.OptionRadioSix = New System.Windows.Forms.RadioButton
        Me.OptionRadioSeven = New System.Windows.Forms.RadioButton
        Me.OptionRadioFour = New System.Windows.Forms.RadioButton
        Me.TitleLabel = New System.Windows.Forms.Label
        Me.FooterPanel = New System.Windows.Forms.Panel
        Me.EnableCheckBox = New System.Windows.Forms.CheckBox
        Me.DatePicker = New System.Windows.Forms.DateTimePicker
        Me.ItemList = New System.Windows.Forms.CheckedListBox
        Me.DescriptionLabel = New System.Windows.Forms.Label
        Me.HintLabel = New System.Windows.Forms.Label
        Me.OptionRadioFive = New System.Windows.Forms.RadioButton
        Me.OptionRadioOne = New System.Windows.Forms.RadioButton
        Me.OptionRadioTwo = New System.Windows.Forms.RadioButton
        Me.OptionRadioThree = New System.Windows.Forms.RadioButton
        Me.FirstTab = New System.Windows.Forms.TabPage
        Me.DataGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.PanelBody = New System.Windows.Forms.Panel
        Me.StatusLabel = New System.Windows.Forms.Label
        Me.AddAttachmentButton = New System.Windows.Forms.Button
        Me.RemoveAttachmentButton = New System.Windows.Forms.Button
        Me.SubjectLabel = New System.Windows.Forms.Label
        Me.SecondTab = New System.Windows.Forms.TabPage
        Me.PanelProgress = New System.Windows.Forms.Panel
        Me.CountLabel = New System.Windows.Forms.Label
        Me.SslCheckBox = New System.Windows.Forms.CheckBox
        Me.BodyLabel = New System.Windows.Forms.Label
        Me.CancelButton = New System.Windows.Forms.Button
        Me.ServerComboBox = New System.Windows.Forms.ComboBox
        Me.ClearButton = New System.Windows.Forms.Button
        Me.ContentPanel = New System.Windows.Forms.Panel
        Me.ContentEditor = New System.Windows.Forms.RichTextBox
        Me.ToolBar = New System.Windows.Forms.ToolStrip
        Me.BoldButton = New System.Windows.Forms.ToolStripButton
        Me.ItalicButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripOpenButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSendButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripInfoLabel = New System.Windows.Forms.ToolStripLabel
        Me.FontSizeBox = New System.Windows.Forms.ToolStripComboBox
        Me.ThirdButton = New System.Windows.Forms.Button
        Me.PanelFooter = New System.Windows.Forms.Panel
        Me.ProgressLabel = New System.Windows.Forms.Label
        Me.SubjectTextBox = New System.Windows.Forms.TextBox
        Me.PanelOptions = New System.Windows.Forms.Panel
        Me.HtmlRadioButton = New System.Windows.Forms.RadioButton
        Me.BodyTextBox = New System.Windows.Forms.TextBox
        Me.FromLabel = New System.Windows.Forms.Label
        Me.PlainTextRadioButton = New System.Windows.Forms.RadioButton
        Me.BrowseButton = New System.Windows.Forms.Button
        Me.ThirdTab = New System.Windows.Forms.TabPage
        Me.AttachHtmlCheckBox = New System.Windows.Forms.CheckBox
        Me.RecipientLabel = New System.Windows.Forms.Label
        Me.PanelAttachments = New System.Windows.Forms.Panel
        Me.PreviewBrowser = New System.Windows.Forms.WebBrowser
        Me.PreviewTabPage = New System.Windows.Forms.TabPage
        Me.ResultsListView = New System.Windows.Forms.ListView
        Me.ResultsColumnHeader = New System.Windows.Forms.ColumnHeader
        Me.ColorPicker = New System.Windows.Forms.ColorDialog
        Me.FontPicker = New System.Windows.Forms.FontDialog
        Me.CommandHolder = New C1.Win.C1Command.C1CommandHolder
        Me.ContextMenuHost = New C1.Win.C1Command.C1ContextMenu
        Me.HelpCommandLink = New C1.Win.C1Command.C1CommandLink
        Me.PrintCommand = New C1.Win.C1Command.C1Command
        Me.SaveCommand = New C1.Win.C1Command.C1Command
        Me.ExitCommand = New C1.Win.C1Command.C1Command
        Me.PanelHeader = New System.Windows.Forms.Panel
        Me.AttachmentDialog = New System.Windows.Forms.OpenFileDialog
        Me.MainTabs.SuspendLayout()
        Me.EditTab.SuspendLayout()
        Me.OptionsPanel.SuspendLayout()
        Me.FooterPanel.SuspendLayout()
        Me.FirstTab.SuspendLayout()
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelBody.SuspendLayout()
        Me.SecondTab.SuspendLayout()
        Me.PanelProgress.SuspendLayout()
        Me.ContentPanel.SuspendLayout()
        Me.ToolBar.SuspendLayout()
        Me.PanelFooter.SuspendLayout()
        Me.PanelOptions.SuspendLayout()
        Me.ThirdTab.SuspendLayout()
        Me.PanelAttachments.SuspendLayout()
        Me.PreviewTabPage.SuspendLayout()
        CType(Me.CommandHolder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelHeader.SuspendLayout()
        Me.SuspendLayout()
        '
        'PrimaryButton
        '
        resources.ApplyResources(Me.PrimaryButton, "btnCloseX")
        Me.PrimaryButton.Name = "btnCloseX"
        '
        'SecondaryButton
        '
        resources.ApplyResources(Me.SecondaryButton, "BtnNext")
        Me.SecondaryButton.Name = "BtnNext"
        Me.SecondaryButton.UseVisualStyleBackColor = True
        '
        'ProgressIndicator
        '
        resources.ApplyResources(Me.ProgressIndicator, "PgStatus")
        Me.ProgressIndicator.Name = "PgStatus"
        '
        'StatusLabel2
        '
        resources.ApplyResources(Me.StatusLabel2, "LBlNextN")
        Me.StatusLabel2.Name = "LBlNextN"
        '
        'MainTabs
        '
        Me.MainTabs.Controls.Add(Me.EditTab)
        Me.MainTabs.Controls.Add(Me.FirstTab)
        Me.MainTabs.Controls.Add(Me.SecondTab)
        Me.MainTabs.Controls.Add(Me.ThirdTab)
        Me.MainTabs.Controls.Add(Me.PreviewTabPage)
        Me.MainTabs.HotTrack = True
        resources.ApplyResources(Me.MainTabs, StringTable.GetString(4320))
        Me.MainTabs.Name = StringTable.GetString(4320)
        Me.MainTabs.SelectedIndex = 0
        '
        'EditTab
        '
        Me.EditTab.Controls.Add(Me.FourthButton)
        Me.EditTab.Controls.Add(Me.OptionsPanel)
        Me.EditTab.Controls.Add(Me.TitleLabel)
        Me.EditTab.Controls.Add(Me.FooterPanel)
        Me.EditTab.Controls.Add(Me.OptionRadioTwo)
        Me.EditTab.Controls.Add(Me.OptionRadioThree)
        resources.ApplyResources(Me.EditTab, "TabPage7")
        Me.EditTab.Name = "TabPage7"
        Me.EditTab.UseVisualStyleBackColor = True
        '
        'FourthButton
        '
        resources.ApplyResources(Me.FourthButton, "btnOpenSelect")
        Me.FourthButton.Name = "btnOpenSelect"
        '
        'OptionsPanel
        '
        Me.OptionsPanel.BackColor = System.Drawing.Color.RoyalBlue
        Me.OptionsPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.OptionsPanel.Controls.Add(Me.OptionRadioSix)
        Me.OptionsPanel.Controls.Add(Me.OptionRadioSeven)
        Me.OptionsPanel.Controls.Add(Me.OptionRadioFour)
        resources.ApplyResources(Me.OptionsPanel, "Panel4")
        Me.OptionsPanel.Name = "Panel4"
        '
        'OptionRadioSix
        '
        resources.ApplyResources(Me.OptionRadioSix, "RadPlain")
        Me.OptionRadioSix.Name = "RadPlain"
        Me.OptionRadioSix.TabStop = True
        Me.OptionRadioSix.UseVisualStyleBackColor = True
        '
        'OptionRadioSeven
        '
        resources.ApplyResources(Me.OptionRadioSeven, "RadContains")
        Me.OptionRadioSeven.Name = "RadContains"
        Me.OptionRadioSeven.TabStop = True
        Me.OptionRadioSeven.UseVisualStyleBackColor = True
        '
        'OptionRadioFour
        '
        resources.ApplyResources(Me.OptionRadioFour, "RadCopied")
        Me.OptionRadioFour.Name = "RadCopied"
        Me.OptionRadioFour.TabStop = True
        Me.OptionRadioFour.UseVisualStyleBackColor = True
        '
        'TitleLabel
        '
        resources.ApplyResources(Me.TitleLabel, "Label6")
        Me.TitleLabel.Name = "Label6"
        '
        'FooterPanel
        '
        Me.FooterPanel.BackColor = System.Drawing.Color.Wheat
        Me.FooterPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FooterPanel.Controls.Add(Me.EnableCheckBox)
        Me.FooterPanel.Controls.Add(Me.DatePicker)
        Me.FooterPanel.Controls.Add(Me.ItemList)
        Me.FooterPanel.Controls.Add(Me.DescriptionLabel)
        Me.FooterPanel.Controls.Add(Me.HintLabel)
        Me.FooterPanel.Controls.Add(Me.OptionRadioFive)
        Me.FooterPanel.Controls.Add(Me.OptionRadioOne)
        resources.ApplyResources(Me.FooterPanel, "Panel6")
        Me.FooterPanel.Name = "Panel6"
        '
        'EnableCheckBox
        '
        resources.ApplyResources(Me.EnableCheckBox, "Cbx_tx_fts_any_pending")
        Me.EnableCheckBox.Name = "Cbx_tx_fts_any_pending"
        Me.EnableCheckBox.UseVisualStyleBackColor = True
        '
        'DatePicker
        '
        resources.ApplyResources(Me.DatePicker, "DateTimePicker3")
        Me.DatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DatePicker.Name = "DateTimePicker3"
        Me.DatePicker.Value = New Date(2011, 2, 28, 0, 0, 0, 0)
        '
        'ItemList
        '
        Me.ItemList.CheckOnClick = True
        resources.ApplyResources(Me.ItemList, "ListBoxDep")
        Me.ItemList.Items.AddRange(New Object() {resources.GetString(StringTable.GetString(98225)), resources.GetString(StringTable.GetString(98286)), resources.GetString(StringTable.GetString(98349)), resources.GetString(StringTable.GetString(98412)), resources.GetString(StringTable.GetString(98475)), resources.GetString(StringTable.GetString(98538)), resources.GetString(StringTable.GetString(98601))})
        Me.ItemList.Name = "ListBoxDep"
        '
        'DescriptionLabel
        '
        resources.ApplyResources(Me.DescriptionLabel, "Label4")
        Me.DescriptionLabel.Name = "Label4"
        '
        'HintLabel
        '
        resources.ApplyResources(Me.HintLabel, "Label3")
        Me.HintLabel.Name = "Label3"
        '
        'OptionRadioFive
        '
        resources.ApplyResources(Me.OptionRadioFive, "RadAcknRequest")
        Me.OptionRadioFive.Name = "RadAcknRequest"
        Me.OptionRadioFive.UseVisualStyleBackColor = True
        '
        'OptionRadioOne
        '
        resources.ApplyResources(Me.OptionRadioOne, "RadPending")
        Me.OptionRadioOne.Checked = True
        Me.OptionRadioOne.Name = "RadPending"
        Me.OptionRadioOne.TabStop = True
        Me.OptionRadioOne.UseVisualStyleBackColor = True
        '
        'OptionRadioTwo
        '
        resources.ApplyResources(Me.OptionRadioTwo, StringTable.GetString(98766))
        Me.OptionRadioTwo.Name = StringTable.GetString(98766)
        Me.OptionRadioTwo.UseVisualStyleBackColor = True
        '
        'OptionRadioThree
        '
        resources.ApplyResources(Me.OptionRadioThree, "RadActive")
        Me.OptionRadioThree.Checked = True
        Me.OptionRadioThree.Name = "RadActive"
        Me.OptionRadioThree.TabStop = True
        Me.OptionRadioThree.UseVisualStyleBackColor = True
        '
        'FirstTab
        '
        Me.FirstTab.Controls.Add(Me.DataGrid)
        Me.FirstTab.Controls.Add(Me.PanelBody)
        resources.ApplyResources(Me.FirstTab, "TabPage16")
        Me.FirstTab.Name = "TabPage16"
        Me.FirstTab.UseVisualStyleBackColor = True
        '
        'DataGrid
        '
        Me.CommandHolder.SetC1ContextMenu(Me.DataGrid, Me.ContextMenuHost)
        resources.ApplyResources(Me.DataGrid, "Tablelayoutpanel1")
        Me.DataGrid.Cursor = System.Windows.Forms.Cursors.Default
        Me.DataGrid.Name = "Tablelayoutpanel1"
        Me.DataGrid.Rows.DefaultSize = 17
        '
        'PanelBody
        '
        Me.PanelBody.Controls.Add(Me.StatusLabel)
        Me.PanelBody.Controls.Add(Me.AddAttachmentButton)
        Me.PanelBody.Controls.Add(Me.RemoveAttachmentButton)
        Me.PanelBody.Controls.Add(Me.SubjectLabel)
        resources.ApplyResources(Me.PanelBody, "AxImgViewPnl")
        Me.PanelBody.Name = "AxImgViewPnl"
        '
        'StatusLabel
        '
        resources.ApplyResources(Me.StatusLabel, "CurrentPageN")
        Me.StatusLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.StatusLabel.Name = "CurrentPageN"
        '
        'AddAttachmentButton
        '
        resources.ApplyResources(Me.AddAttachmentButton, "PreviousPage")
        Me.AddAttachmentButton.Name = "PreviousPage"
        Me.AddAttachmentButton.UseVisualStyleBackColor = True
        '
        'RemoveAttachmentButton
        '
        resources.ApplyResources(Me.RemoveAttachmentButton, "NextPage")
        Me.RemoveAttachmentButton.Name = "NextPage"
        Me.RemoveAttachmentButton.UseVisualStyleBackColor = True
        '
        'SubjectLabel
        '
        resources.ApplyResources(Me.SubjectLabel, "PpStatus")
        Me.SubjectLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SubjectLabel.Name = "PpStatus"
        '
        'SecondTab
        '
        Me.SecondTab.Controls.Add(Me.PanelProgress)
        Me.SecondTab.Controls.Add(Me.PanelFooter)
        Me.SecondTab.Controls.Add(Me.PanelOptions)
        Me.SecondTab.Controls.Add(Me.BrowseButton)
        resources.ApplyResources(Me.SecondTab, "TabPage3")
        Me.SecondTab.Name = "TabPage3"
        Me.SecondTab.UseVisualStyleBackColor = True
        '
        'PanelProgress
        '
        Me.PanelProgress.BackColor = System.Drawing.SystemColors.Control
        Me.PanelProgress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelProgress.Controls.Add(Me.CountLabel)
        Me.PanelProgress.Controls.Add(Me.SslCheckBox)
        Me.PanelProgress.Controls.Add(Me.BodyLabel)
        Me.PanelProgress.Controls.Add(Me.CancelButton)
        Me.PanelProgress.Controls.Add(Me.ServerComboBox)
        Me.PanelProgress.Controls.Add(Me.ClearButton)
        Me.PanelProgress.Controls.Add(Me.ContentPanel)
        Me.PanelProgress.Controls.Add(Me.ThirdButton)
        resources.ApplyResources(Me.PanelProgress, "Panel7")
        Me.PanelProgress.Name = "Panel7"
        '
        'CountLabel
        '
        Me.CountLabel.BackColor = System.Drawing.Color.LightSkyBlue
        Me.CountLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.CountLabel, "Label1")
        Me.CountLabel.Name = "Label1"
        '
        'SslCheckBox
        '
        resources.ApplyResources(Me.SslCheckBox, "CheckBoxNL")
        Me.SslCheckBox.Checked = True
        Me.SslCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.SslCheckBox.Name = "CheckBoxNL"
        Me.SslCheckBox.UseVisualStyleBackColor = True
        '
        'BodyLabel
        '
        resources.ApplyResources(Me.BodyLabel, "Label8")
        Me.BodyLabel.Name = "Label8"
        '
        'CancelButton
        '
        resources.ApplyResources(Me.CancelButton, "btnPreview")
        Me.CancelButton.Name = "btnPreview"
        '
        'ServerComboBox
        '
        Me.ServerComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ServerComboBox.FormattingEnabled = True
        Me.ServerComboBox.Items.AddRange(New Object() {resources.GetString(StringTable.GetString(99155)), resources.GetString(StringTable.GetString(99212))})
        resources.ApplyResources(Me.ServerComboBox, "ComboBoxLogoPosition")
        Me.ServerComboBox.Name = "ComboBoxLogoPosition"
        '
        'ClearButton
        '
        resources.ApplyResources(Me.ClearButton, "btnprint")
        Me.ClearButton.Name = "btnprint"
        '
        'ContentPanel
        '
        Me.ContentPanel.Controls.Add(Me.ContentEditor)
        Me.ContentPanel.Controls.Add(Me.ToolBar)
        resources.ApplyResources(Me.ContentPanel, "Panel8")
        Me.ContentPanel.Name = "Panel8"
        '
        'ContentEditor
        '
        resources.ApplyResources(Me.ContentEditor, "ReportTextBox")
        Me.ContentEditor.HideSelection = False
        Me.ContentEditor.Name = "ReportTextBox"
        '
        'ToolBar
        '
        Me.ToolBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BoldButton, Me.ItalicButton, Me.ToolStripOpenButton, Me.ToolStripSendButton, Me.ToolStripInfoLabel, Me.FontSizeBox})
        resources.ApplyResources(Me.ToolBar, "ToolStrip1")
        Me.ToolBar.Name = "ToolStrip1"
        '
        'BoldButton
        '
        Me.BoldButton.CheckOnClick = True
        Me.BoldButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.BoldButton, "ToolStripButton1")
        Me.BoldButton.Name = "ToolStripButton1"
        '
        'ItalicButton
        '
        Me.ItalicButton.CheckOnClick = True
        Me.ItalicButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.ItalicButton, "ToolStripButton8")
        Me.ItalicButton.Name = "ToolStripButton8"
        '
        'ToolStripOpenButton
        '
        Me.ToolStripOpenButton.CheckOnClick = True
        Me.ToolStripOpenButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.ToolStripOpenButton, "ToolStripButton7")
        Me.ToolStripOpenButton.Name = "ToolStripButton7"
        '
        'ToolStripSendButton
        '
        Me.ToolStripSendButton.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripSendButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripSendButton, "ToolStripButton5")
        Me.ToolStripSendButton.Name = "ToolStripButton5"
        '
        'ToolStripInfoLabel
        '
        Me.ToolStripInfoLabel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripInfoLabel.Name = "lblFontSize"
        resources.ApplyResources(Me.ToolStripInfoLabel, "lblFontSize")
        '
        'FontSizeBox
        '
        Me.FontSizeBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FontSizeBox.DropDownWidth = 75
        Me.FontSizeBox.Items.AddRange(New Object() {resources.GetString(StringTable.GetString(99630)), resources.GetString(StringTable.GetString(99705)), resources.GetString(StringTable.GetString(99782)), resources.GetString(StringTable.GetString(99859)), resources.GetString(StringTable.GetString(99936)), resources.GetString(StringTable.GetString(100013)), resources.GetString(StringTable.GetString(100090)), resources.GetString(StringTable.GetString(100167)), resources.GetString(StringTable.GetString(100244)), resources.GetString(StringTable.GetString(100321)), resources.GetString(StringTable.GetString(100398)), resources.GetString(StringTable.GetString(100477)), resources.GetString(StringTable.GetString(100556)), resources.GetString(StringTable.GetString(100635)), resources.GetString(StringTable.GetString(100714)), resources.GetString(StringTable.GetString(100793)), resources.GetString(StringTable.GetString(100872))})
        Me.FontSizeBox.Name = "FontSize"
        resources.ApplyResources(Me.FontSizeBox, "FontSize")
        '
        'ThirdButton
        '
        resources.ApplyResources(Me.ThirdButton, "btnChgFont")
        Me.ThirdButton.Name = "btnChgFont"
        '
        'PanelFooter
        '
        Me.PanelFooter.BackColor = System.Drawing.SystemColors.Control
        Me.PanelFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelFooter.Controls.Add(Me.ProgressLabel)
        Me.PanelFooter.Controls.Add(Me.SubjectTextBox)
        resources.ApplyResources(Me.PanelFooter, "Panel9")
        Me.PanelFooter.Name = "Panel9"
        '
        'ProgressLabel
        '
        Me.ProgressLabel.BackColor = System.Drawing.Color.LightSkyBlue
        Me.ProgressLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.ProgressLabel, "Label7")
        Me.ProgressLabel.Name = "Label7"
        '
        'SubjectTextBox
        '
        resources.ApplyResources(Me.SubjectTextBox, "Text_Copies")
        Me.SubjectTextBox.Name = "Text_Copies"
        '
        'PanelOptions
        '
        Me.PanelOptions.BackColor = System.Drawing.SystemColors.Control
        Me.PanelOptions.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelOptions.Controls.Add(Me.HtmlRadioButton)
        Me.PanelOptions.Controls.Add(Me.BodyTextBox)
        Me.PanelOptions.Controls.Add(Me.FromLabel)
        Me.PanelOptions.Controls.Add(Me.PlainTextRadioButton)
        resources.ApplyResources(Me.PanelOptions, "Panel5")
        Me.PanelOptions.Name = "Panel5"
        '
        'HtmlRadioButton
        '
        resources.ApplyResources(Me.HtmlRadioButton, "RadCustomSize")
        Me.HtmlRadioButton.Checked = True
        Me.HtmlRadioButton.Name = "RadCustomSize"
        Me.HtmlRadioButton.TabStop = True
        Me.HtmlRadioButton.UseVisualStyleBackColor = True
        '
        'BodyTextBox
        '
        resources.ApplyResources(Me.BodyTextBox, "Text_PageSize")
        Me.BodyTextBox.Name = "Text_PageSize"
        '
        'FromLabel
        '
        Me.FromLabel.BackColor = System.Drawing.Color.LightSkyBlue
        Me.FromLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.FromLabel, "Label_Page_Size")
        Me.FromLabel.Name = "Label_Page_Size"
        '
        'PlainTextRadioButton
        '
        resources.ApplyResources(Me.PlainTextRadioButton, "RadAutoSize")
        Me.PlainTextRadioButton.Name = "RadAutoSize"
        Me.PlainTextRadioButton.UseVisualStyleBackColor = True
        '
        'BrowseButton
        '
        resources.ApplyResources(Me.BrowseButton, "btnAddNew")
        Me.BrowseButton.Name = "btnAddNew"
        '
        'ThirdTab
        '
        Me.ThirdTab.BackColor = System.Drawing.Color.Lavender
        Me.ThirdTab.Controls.Add(Me.AttachHtmlCheckBox)
        Me.ThirdTab.Controls.Add(Me.RecipientLabel)
        Me.ThirdTab.Controls.Add(Me.PanelAttachments)
        resources.ApplyResources(Me.ThirdTab, "TabPage1")
        Me.ThirdTab.Name = "TabPage1"
        '
        'AttachHtmlCheckBox
        '
        resources.ApplyResources(Me.AttachHtmlCheckBox, "Cbx_Repeat_Header")
        Me.AttachHtmlCheckBox.Name = "Cbx_Repeat_Header"
        Me.AttachHtmlCheckBox.UseVisualStyleBackColor = True
        '
        'RecipientLabel
        '
        resources.ApplyResources(Me.RecipientLabel, StringTable.GetString(6957))
        Me.RecipientLabel.Name = StringTable.GetString(6957)
        '
        'PanelAttachments
        '
        Me.PanelAttachments.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelAttachments.Controls.Add(Me.PreviewBrowser)
        resources.ApplyResources(Me.PanelAttachments, "Panel2")
        Me.PanelAttachments.Name = "Panel2"
        '
        'PreviewBrowser
        '
        resources.ApplyResources(Me.PreviewBrowser, "HtmlPrev")
        Me.PreviewBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.PreviewBrowser.Name = "HtmlPrev"
        '
        'PreviewTabPage
        '
        Me.PreviewTabPage.Controls.Add(Me.ResultsListView)
        resources.ApplyResources(Me.PreviewTabPage, "ColorPg")
        Me.PreviewTabPage.Name = "ColorPg"
        Me.PreviewTabPage.UseVisualStyleBackColor = True
        '
        'ResultsListView
        '
        Me.ResultsListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ResultsColumnHeader})
        resources.ApplyResources(Me.ResultsListView, "ColorList")
        Me.ResultsListView.Name = "ColorList"
        Me.ResultsListView.UseCompatibleStateImageBehavior = False
        Me.ResultsListView.View = System.Windows.Forms.View.Details
        '
        'ResultsColumnHeader
        '
        resources.ApplyResources(Me.ResultsColumnHeader, "ColorColoumn")
        '
        'CommandHolder
        '
        Me.CommandHolder.Commands.Add(Me.ContextMenuHost)
        Me.CommandHolder.Commands.Add(Me.SaveCommand)
        Me.CommandHolder.Commands.Add(Me.ExitCommand)
        Me.CommandHolder.Commands.Add(Me.PrintCommand)
        Me.CommandHolder.Owner = Me
        '
        'ContextMenuHost
        '
        Me.ContextMenuHost.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.HelpCommandLink})
        Me.ContextMenuHost.Name = StringTable.GetString(101496)
        '
        'HelpCommandLink
        '
        Me.HelpCommandLink.Command = Me.PrintCommand
        '
        'PrintCommand
        '
        Me.PrintCommand.Name = StringTable.GetString(101525)
        resources.ApplyResources(Me.PrintCommand, StringTable.GetString(101525))
        '
        'SaveCommand
        '
        Me.SaveCommand.Name = StringTable.GetString(101566)
        resources.ApplyResources(Me.SaveCommand, StringTable.GetString(101566))
        '
        'ExitCommand
        '
        Me.ExitCommand.Name = StringTable.GetString(101621)
        resources.ApplyResources(Me.ExitCommand, StringTable.GetString(101621))
        '
        'PanelHeader
        '
        Me.PanelHeader.Controls.Add(Me.ProgressIndicator)
        Me.PanelHeader.Controls.Add(Me.SecondaryButton)
        Me.PanelHeader.Controls.Add(Me.StatusLabel2)
        resources.ApplyResources(Me.PanelHeader, "Panel10")
        Me.PanelHeader.Name = "Panel10"
        '
        'AttachmentDialog
        '
        Me.AttachmentDialog.FileName = StringTable.GetString(101713)
        '
        'EmailDistributionForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelHeader)
        Me.Controls.Add(Me.MainTabs)
        Me.Controls.Add(Me.PrimaryButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringTable.GetString(101744)
        Me.ShowInTaskbar = False
        Me.MainTabs.ResumeLayout(False)
        Me.EditTab.ResumeLayout(False)
        Me.EditTab.PerformLayout()
        Me.OptionsPanel.ResumeLayout(False)
        Me.OptionsPanel.PerformLayout()
        Me.FooterPanel.ResumeLayout(False)
        Me.FooterPanel.PerformLayout()
        Me.FirstTab.ResumeLayout(False)
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelBody.ResumeLayout(False)
        Me.PanelBody.PerformLayout()
        Me.SecondTab.ResumeLayout(False)
        Me.PanelProgress.ResumeLayout(False)
        Me.PanelProgress.PerformLayout()
        Me.ContentPanel.ResumeLayout(False)
        Me.ContentPanel.PerformLayout()
        Me.ToolBar.ResumeLayout(False)
        Me.ToolBar.PerformLayout()
        Me.PanelFooter.ResumeLayout(False)
        Me.PanelFooter.PerformLayout()
        Me.PanelOptions.ResumeLayout(False)
        Me.PanelOptions.PerformLayout()
        Me.ThirdTab.ResumeLayout(False)
        Me.ThirdTab.PerformLayout()
        Me.PanelAttachments.ResumeLayout(False)
        Me.PreviewTabPage.ResumeLayout(False)
        CType(Me.CommandHolder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelHeader.ResumeLayout(False)
        Me.PanelHeader.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
