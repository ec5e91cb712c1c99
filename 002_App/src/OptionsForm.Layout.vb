Partial Public Class OptionsForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OptionsForm))
        Me.ApplyButton = New System.Windows.Forms.Button()
        Me.InputTextBox1 = New System.Windows.Forms.TextBox()
        Me.CaptionLabel1 = New System.Windows.Forms.Label()
        Me.CaptionLabel2 = New System.Windows.Forms.Label()
        Me.CaptionLabel3 = New System.Windows.Forms.Label()
        Me.CaptionLabel4 = New System.Windows.Forms.Label()
        Me.CaptionLabel5 = New System.Windows.Forms.Label()
        Me.CaptionLabel6 = New System.Windows.Forms.Label()
        Me.CaptionLabel7 = New System.Windows.Forms.Label()
        Me.CaptionLabel8 = New System.Windows.Forms.Label()
        Me.MainDockingTab = New C1.Win.C1Command.C1DockingTab()
        Me.MainTabPage2 = New C1.Win.C1Command.C1DockingTabPage()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.LanguageComboBox = New System.Windows.Forms.ComboBox()
        Me.ThemeComboBox = New System.Windows.Forms.ComboBox()
        Me.SeparatorLabel = New System.Windows.Forms.Label()
        Me.InputTextBox2 = New System.Windows.Forms.TextBox()
        Me.InputTextBox3 = New System.Windows.Forms.TextBox()
        Me.InputTextBox4 = New System.Windows.Forms.TextBox()
        Me.InputTextBox5 = New System.Windows.Forms.TextBox()
        Me.InputTextBox6 = New System.Windows.Forms.TextBox()
        Me.InputTextBox7 = New System.Windows.Forms.TextBox()
        Me.ThirdTabPage = New C1.Win.C1Command.C1DockingTabPage()
        Me.OptionsGroup = New System.Windows.Forms.GroupBox()
        Me.NotesLabel = New System.Windows.Forms.Label()
        Me.UnitLabel = New System.Windows.Forms.Label()
        Me.QuantityEdit = New C1.Win.C1Input.C1NumericEdit()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.TimeoutGroupBox = New System.Windows.Forms.GroupBox()
        Me.CaptionLabel16 = New System.Windows.Forms.Label()
        Me.RetryNumericEdit = New C1.Win.C1Input.C1NumericEdit()
        Me.OptionCheckBox2 = New System.Windows.Forms.CheckBox()
        Me.OptionCheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CaptionLabel15 = New System.Windows.Forms.Label()
        Me.TimeoutNumericEdit = New C1.Win.C1Input.C1NumericEdit()
        Me.FirstRadioButton = New System.Windows.Forms.RadioButton()
        Me.SecondRadioButton = New System.Windows.Forms.RadioButton()
        Me.EnableCheckBox2 = New System.Windows.Forms.CheckBox()
        Me.DockTab3 = New C1.Win.C1Command.C1DockingTabPage()
        Me.SaveButton2 = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.NumericEdit1 = New C1.Win.C1Input.C1NumericEdit()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.NumericEdit2 = New C1.Win.C1Input.C1NumericEdit()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ExcusedRadio = New System.Windows.Forms.RadioButton()
        Me.AbsentRadio = New System.Windows.Forms.RadioButton()
        Me.LateRadio = New System.Windows.Forms.RadioButton()
        Me.PresentRadio = New System.Windows.Forms.RadioButton()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.DockTab2 = New C1.Win.C1Command.C1DockingTabPage()
        Me.DetailsGroup = New System.Windows.Forms.GroupBox()
        Me.TaxLabel = New System.Windows.Forms.Label()
        Me.DiscountLabel = New System.Windows.Forms.Label()
        Me.PercentageNumericEdit = New C1.Win.C1Input.C1NumericEdit()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.AllowOvertimeCheckBox = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ModeRadio = New System.Windows.Forms.RadioButton()
        Me.BiWeeklyRadio = New System.Windows.Forms.RadioButton()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.SettingsTabPage = New C1.Win.C1Command.C1DockingTabPage()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.OptionsGroupBox = New System.Windows.Forms.GroupBox()
        Me.CompactModeCheckBox = New System.Windows.Forms.CheckBox()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.EnableCheckBox = New System.Windows.Forms.CheckBox()
        Me.SecondaryFlagThreeCheck = New System.Windows.Forms.CheckBox()
        Me.AutoSaveCheckBox = New System.Windows.Forms.CheckBox()
        Me.NameTextBox = New System.Windows.Forms.TextBox()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.LogCheckBox = New System.Windows.Forms.CheckBox()
        Me.PreviewCheckBox = New System.Windows.Forms.CheckBox()
        Me.ValueLabel = New System.Windows.Forms.Label()
        Me.SecondaryHoursEdit = New C1.Win.C1Input.C1NumericEdit()
        Me.ReadOnlyCheckBox = New System.Windows.Forms.CheckBox()
        Me.ScheduleGroupBox = New System.Windows.Forms.GroupBox()
        Me.DebugCheckBox = New System.Windows.Forms.CheckBox()
        Me.NameLabel = New System.Windows.Forms.Label()
        Me.OptionCheckBox7 = New System.Windows.Forms.CheckBox()
        Me.OptionCheckBox8 = New System.Windows.Forms.CheckBox()
        Me.OptionCheckBox6 = New System.Windows.Forms.CheckBox()
        Me.InputTextBox8 = New System.Windows.Forms.TextBox()
        Me.CaptionLabel18 = New System.Windows.Forms.Label()
        Me.OptionCheckBox3 = New System.Windows.Forms.CheckBox()
        Me.OptionCheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CaptionLabel17 = New System.Windows.Forms.Label()
        Me.PortNumericEdit = New C1.Win.C1Input.C1NumericEdit()
        Me.OptionCheckBox5 = New System.Windows.Forms.CheckBox()
        Me.SecondTabPage = New C1.Win.C1Command.C1DockingTabPage()
        Me.LoggingGroupBox = New System.Windows.Forms.GroupBox()
        Me.CaptionLabel13 = New System.Windows.Forms.Label()
        Me.BrowseButton2 = New System.Windows.Forms.Button()
        Me.AdvancedGroupBox = New System.Windows.Forms.GroupBox()
        Me.CaptionLabel14 = New System.Windows.Forms.Label()
        Me.ResetButton = New System.Windows.Forms.Button()
        Me.CaptionLabel11 = New System.Windows.Forms.Label()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.NetworkGroupBox2 = New System.Windows.Forms.GroupBox()
        Me.CaptionLabel12 = New System.Windows.Forms.Label()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.ContentPanel = New System.Windows.Forms.Panel()
        Me.CaptionLabel9 = New System.Windows.Forms.Label()
        Me.GeneralGroupBox = New System.Windows.Forms.GroupBox()
        Me.CaptionLabel10 = New System.Windows.Forms.Label()
        Me.HelpButton = New System.Windows.Forms.Button()
        Me.GeneralTabPage = New C1.Win.C1Command.C1DockingTabPage()
        Me.ResultGroupBox = New System.Windows.Forms.GroupBox()
        Me.TimeoutLabel = New System.Windows.Forms.Label()
        Me.NotesTextBox2 = New System.Windows.Forms.TextBox()
        Me.PathLabel = New System.Windows.Forms.Label()
        Me.PortTextBox = New System.Windows.Forms.TextBox()
        Me.PortLabel = New System.Windows.Forms.Label()
        Me.ResultNameTextBox = New System.Windows.Forms.TextBox()
        Me.UserLabel = New System.Windows.Forms.Label()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.NetworkGroupBox = New System.Windows.Forms.GroupBox()
        Me.ProxyLabel = New System.Windows.Forms.Label()
        Me.ApplyButton2 = New System.Windows.Forms.Button()
        Me.AdvancedTabPage = New C1.Win.C1Command.C1DockingTabPage()
        Me.CustomerLabel = New System.Windows.Forms.Label()
        Me.DateLabel = New System.Windows.Forms.Label()
        Me.BalanceTextBox = New System.Windows.Forms.TextBox()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.ApprovedCheck = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.InputTextBox = New System.Windows.Forms.TextBox()
        Me.SelectButton = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CarryOverTextBox = New System.Windows.Forms.TextBox()
        Me.DatabaseTextBox = New System.Windows.Forms.TextBox()
        Me.LeaveTextBox = New System.Windows.Forms.TextBox()
        Me.SearchLabel = New System.Windows.Forms.Label()
        Me.EmailTextBox = New System.Windows.Forms.TextBox()
        Me.EmailLabel = New System.Windows.Forms.Label()
        Me.FooterLabel = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.HintLabel = New System.Windows.Forms.Label()
        Me.DockTab1 = New C1.Win.C1Command.C1DockingTabPage()
        Me.ContentPanel2 = New System.Windows.Forms.Panel()
        Me.EntryListBox = New System.Windows.Forms.ListBox()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.DetailsPanel = New System.Windows.Forms.Panel()
        Me.NotFoundLabel = New System.Windows.Forms.Label()
        Me.FilePanel = New System.Windows.Forms.Panel()
        Me.AmountLabel = New System.Windows.Forms.Label()
        Me.CancelButton3 = New System.Windows.Forms.Button()
        Me.FilePathTextBox = New System.Windows.Forms.TextBox()
        Me.DescriptionLabel2 = New System.Windows.Forms.Label()
        Me.ExistingFileRadio = New System.Windows.Forms.RadioButton()
        Me.NoFileRadio = New System.Windows.Forms.RadioButton()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.MainTabPage = New C1.Win.C1Command.C1DockingTabPage()
        Me.PrintButton = New System.Windows.Forms.Button()
        Me.TotalLabel = New System.Windows.Forms.Label()
        Me.ExitButton = New System.Windows.Forms.Button()
        Me.RemarkLabel = New System.Windows.Forms.Label()
        Me.HelpButton2 = New System.Windows.Forms.Button()
        Me.VersionLabel = New System.Windows.Forms.Label()
        Me.RegionLabel = New System.Windows.Forms.Label()
        Me.EmployeeIdTextBox = New System.Windows.Forms.TextBox()
        Me.ContactLabel = New System.Windows.Forms.Label()
        Me.ContextHelpProvider = New System.Windows.Forms.HelpProvider()
        Me.AdvancedGroupBox2 = New System.Windows.Forms.GroupBox()
        Me.AdvancedLabel = New System.Windows.Forms.Label()
        Me.CancelButton2 = New System.Windows.Forms.Button()
        Me.StorageGroupBox = New System.Windows.Forms.GroupBox()
        Me.StorageLabel = New System.Windows.Forms.Label()
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.ColorGroupBox = New System.Windows.Forms.GroupBox()
        Me.ColorLabel = New System.Windows.Forms.Label()
        Me.ResetButton2 = New System.Windows.Forms.Button()
        Me.ResetLabel = New System.Windows.Forms.Label()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.FontGroupBox = New System.Windows.Forms.GroupBox()
        Me.FontLabel = New System.Windows.Forms.Label()
        Me.FontButton = New System.Windows.Forms.Button()
        Me.PreviewPanel = New System.Windows.Forms.Panel()
        Me.PreviewLabel = New System.Windows.Forms.Label()
        Me.ShortcutGroupBox = New System.Windows.Forms.GroupBox()
        Me.ShortcutLabel = New System.Windows.Forms.Label()
        Me.ShortcutButton = New System.Windows.Forms.Button()
        Me.NotesTextBox = New System.Windows.Forms.RichTextBox()
        CType(Me.MainDockingTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainDockingTab.SuspendLayout()
        Me.MainTabPage2.SuspendLayout()
        Me.ThirdTabPage.SuspendLayout()
        Me.OptionsGroup.SuspendLayout()
        CType(Me.QuantityEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TimeoutGroupBox.SuspendLayout()
        CType(Me.RetryNumericEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimeoutNumericEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockTab3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.NumericEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.DockTab2.SuspendLayout()
        Me.DetailsGroup.SuspendLayout()
        CType(Me.PercentageNumericEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SettingsTabPage.SuspendLayout()
        Me.OptionsGroupBox.SuspendLayout()
        CType(Me.SecondaryHoursEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ScheduleGroupBox.SuspendLayout()
        CType(Me.PortNumericEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SecondTabPage.SuspendLayout()
        Me.LoggingGroupBox.SuspendLayout()
        Me.AdvancedGroupBox.SuspendLayout()
        Me.NetworkGroupBox2.SuspendLayout()
        Me.ContentPanel.SuspendLayout()
        Me.GeneralGroupBox.SuspendLayout()
        Me.GeneralTabPage.SuspendLayout()
        Me.ResultGroupBox.SuspendLayout()
        Me.NetworkGroupBox.SuspendLayout()
        Me.AdvancedTabPage.SuspendLayout()
        Me.DockTab1.SuspendLayout()
        Me.ContentPanel2.SuspendLayout()
        Me.DetailsPanel.SuspendLayout()
        Me.FilePanel.SuspendLayout()
        Me.MainTabPage.SuspendLayout()
        Me.AdvancedGroupBox2.SuspendLayout()
        Me.StorageGroupBox.SuspendLayout()
        Me.ColorGroupBox.SuspendLayout()
        Me.FontGroupBox.SuspendLayout()
        Me.PreviewPanel.SuspendLayout()
        Me.ShortcutGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'ApplyButton
        '
        resources.ApplyResources(Me.ApplyButton, StringTable.GetString(8196))
        Me.ApplyButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ApplyButton.Name = StringTable.GetString(8196)
        Me.ApplyButton.UseVisualStyleBackColor = True
        '
        'InputTextBox1
        '
        resources.ApplyResources(Me.InputTextBox1, StringTable.GetString(151865))
        Me.InputTextBox1.Name = StringTable.GetString(151865)
        '
        'CaptionLabel1
        '
        resources.ApplyResources(Me.CaptionLabel1, StringTable.GetString(446))
        Me.CaptionLabel1.Name = StringTable.GetString(446)
        '
        'CaptionLabel2
        '
        resources.ApplyResources(Me.CaptionLabel2, StringTable.GetString(5718))
        Me.CaptionLabel2.Name = StringTable.GetString(5718)
        '
        'CaptionLabel3
        '
        resources.ApplyResources(Me.CaptionLabel3, StringTable.GetString(5257))
        Me.CaptionLabel3.Name = StringTable.GetString(5257)
        '
        'CaptionLabel4
        '
        resources.ApplyResources(Me.CaptionLabel4, StringTable.GetString(6957))
        Me.CaptionLabel4.Name = StringTable.GetString(6957)
        '
        'CaptionLabel5
        '
        resources.ApplyResources(Me.CaptionLabel5, StringTable.GetString(357))
        Me.CaptionLabel5.Name = StringTable.GetString(357)
        '
        'CaptionLabel6
        '
        resources.ApplyResources(Me.CaptionLabel6, StringTable.GetString(407))
        Me.CaptionLabel6.Name = StringTable.GetString(407)
        '
        'CaptionLabel7
        '
        resources.ApplyResources(Me.CaptionLabel7, StringTable.GetString(12033))
        Me.CaptionLabel7.Name = StringTable.GetString(12033)
        '
        'CaptionLabel8
        '
        resources.ApplyResources(Me.CaptionLabel8, StringTable.GetString(6654))
        Me.CaptionLabel8.Name = StringTable.GetString(6654)
        '
        'MainDockingTab
        '
        resources.ApplyResources(Me.MainDockingTab, StringTable.GetString(66532))
        Me.MainDockingTab.Controls.Add(Me.MainTabPage2)
        Me.MainDockingTab.Controls.Add(Me.ThirdTabPage)
        Me.MainDockingTab.Controls.Add(Me.DockTab3)
        Me.MainDockingTab.Controls.Add(Me.DockTab2)
        Me.MainDockingTab.Controls.Add(Me.SettingsTabPage)
        Me.MainDockingTab.Controls.Add(Me.SecondTabPage)
        Me.MainDockingTab.Controls.Add(Me.GeneralTabPage)
        Me.MainDockingTab.Controls.Add(Me.AdvancedTabPage)
        Me.MainDockingTab.Controls.Add(Me.DockTab1)
        Me.MainDockingTab.Controls.Add(Me.MainTabPage)
        Me.MainDockingTab.HotTrack = True
        Me.MainDockingTab.MultiLine = True
        Me.MainDockingTab.Name = StringTable.GetString(66532)
        Me.MainDockingTab.SelectedIndex = 0
        Me.MainDockingTab.SelectedTabBold = True
        Me.MainDockingTab.TabsSpacing = 0
        '
        'MainTabPage2
        '
        Me.MainTabPage2.Controls.Add(Me.Button4)
        Me.MainTabPage2.Controls.Add(Me.LanguageComboBox)
        Me.MainTabPage2.Controls.Add(Me.ThemeComboBox)
        Me.MainTabPage2.Controls.Add(Me.SeparatorLabel)
        Me.MainTabPage2.Controls.Add(Me.InputTextBox2)
        Me.MainTabPage2.Controls.Add(Me.InputTextBox3)
        Me.MainTabPage2.Controls.Add(Me.InputTextBox4)
        Me.MainTabPage2.Controls.Add(Me.InputTextBox5)
        Me.MainTabPage2.Controls.Add(Me.InputTextBox6)
        Me.MainTabPage2.Controls.Add(Me.InputTextBox7)
        Me.MainTabPage2.Controls.Add(Me.CaptionLabel1)
        Me.MainTabPage2.Controls.Add(Me.CaptionLabel8)
        Me.MainTabPage2.Controls.Add(Me.InputTextBox1)
        Me.MainTabPage2.Controls.Add(Me.CaptionLabel2)
        Me.MainTabPage2.Controls.Add(Me.CaptionLabel7)
        Me.MainTabPage2.Controls.Add(Me.CaptionLabel3)
        Me.MainTabPage2.Controls.Add(Me.CaptionLabel6)
        Me.MainTabPage2.Controls.Add(Me.CaptionLabel4)
        Me.MainTabPage2.Controls.Add(Me.CaptionLabel5)
        resources.ApplyResources(Me.MainTabPage2, StringTable.GetString(151908))
        Me.MainTabPage2.Name = StringTable.GetString(151908)
        '
        'Button4
        '
        resources.ApplyResources(Me.Button4, StringTable.GetString(151961))
        Me.Button4.BackColor = System.Drawing.SystemColors.Control
        Me.Button4.Name = StringTable.GetString(151961)
        Me.ContextHelpProvider.SetShowHelp(Me.Button4, CType(resources.GetObject(StringTable.GetString(152008)), Boolean))
        Me.Button4.UseVisualStyleBackColor = False
        '
        'LanguageComboBox
        '
        Me.LanguageComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LanguageComboBox.FormattingEnabled = True
        Me.LanguageComboBox.Items.AddRange(New Object() {resources.GetString(StringTable.GetString(117825)), resources.GetString(StringTable.GetString(117870)), resources.GetString(StringTable.GetString(117917))})
        resources.ApplyResources(Me.LanguageComboBox, StringTable.GetString(118489))
        Me.LanguageComboBox.Name = StringTable.GetString(118489)
        '
        'ThemeComboBox
        '
        Me.ThemeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ThemeComboBox.FormattingEnabled = True
        Me.ThemeComboBox.Items.AddRange(New Object() {resources.GetString(StringTable.GetString(152073)), resources.GetString(StringTable.GetString(152116)), resources.GetString(StringTable.GetString(152161))})
        resources.ApplyResources(Me.ThemeComboBox, StringTable.GetString(152206))
        Me.ThemeComboBox.Name = StringTable.GetString(152206)
        '
        'SeparatorLabel
        '
        resources.ApplyResources(Me.SeparatorLabel, StringTable.GetString(78228))
        Me.SeparatorLabel.Name = StringTable.GetString(78228)
        '
        'InputTextBox2
        '
        resources.ApplyResources(Me.InputTextBox2, StringTable.GetString(152237))
        Me.InputTextBox2.Name = StringTable.GetString(152237)
        '
        'InputTextBox3
        '
        resources.ApplyResources(Me.InputTextBox3, StringTable.GetString(152288))
        Me.InputTextBox3.Name = StringTable.GetString(152288)
        '
        'InputTextBox4
        '
        resources.ApplyResources(Me.InputTextBox4, StringTable.GetString(152327))
        Me.InputTextBox4.Name = StringTable.GetString(152327)
        '
        'InputTextBox5
        '
        resources.ApplyResources(Me.InputTextBox5, StringTable.GetString(152374))
        Me.InputTextBox5.Name = StringTable.GetString(152374)
        '
        'InputTextBox6
        '
        resources.ApplyResources(Me.InputTextBox6, StringTable.GetString(90674))
        Me.InputTextBox6.Name = StringTable.GetString(90674)
        '
        'InputTextBox7
        '
        resources.ApplyResources(Me.InputTextBox7, StringTable.GetString(152421))
        Me.InputTextBox7.Name = StringTable.GetString(152421)
        '
        'ThirdTabPage
        '
        Me.ThirdTabPage.BackColor = System.Drawing.Color.PowderBlue
        Me.ThirdTabPage.Controls.Add(Me.OptionsGroup)
        Me.ThirdTabPage.Controls.Add(Me.Button5)
        Me.ThirdTabPage.Controls.Add(Me.TimeoutGroupBox)
        resources.ApplyResources(Me.ThirdTabPage, StringTable.GetString(152466))
        Me.ThirdTabPage.Name = StringTable.GetString(152466)
        Me.ThirdTabPage.TabBackColor = System.Drawing.SystemColors.Control
        Me.ThirdTabPage.TabBackColorSelected = System.Drawing.SystemColors.Control
        '
        'OptionsGroup
        '
        Me.OptionsGroup.BackColor = System.Drawing.SystemColors.Control
        Me.OptionsGroup.Controls.Add(Me.NotesLabel)
        Me.OptionsGroup.Controls.Add(Me.UnitLabel)
        Me.OptionsGroup.Controls.Add(Me.QuantityEdit)
        resources.ApplyResources(Me.OptionsGroup, StringTable.GetString(21007))
        Me.OptionsGroup.Name = StringTable.GetString(21007)
        Me.ContextHelpProvider.SetShowHelp(Me.OptionsGroup, CType(resources.GetObject(StringTable.GetString(152529)), Boolean))
        Me.OptionsGroup.TabStop = False
        Me.OptionsGroup.Tag = StringTable.GetString(152566)
        '
        'NotesLabel
        '
        resources.ApplyResources(Me.NotesLabel, StringTable.GetString(152938))
        Me.NotesLabel.Name = StringTable.GetString(152938)
        Me.ContextHelpProvider.SetShowHelp(Me.NotesLabel, CType(resources.GetObject(StringTable.GetString(152953)), Boolean))
        Me.NotesLabel.Tag = StringTable.GetString(152986)
        '
        'UnitLabel
        '
        resources.ApplyResources(Me.UnitLabel, StringTable.GetString(153206))
        Me.UnitLabel.Name = StringTable.GetString(153206)
        Me.ContextHelpProvider.SetShowHelp(Me.UnitLabel, CType(resources.GetObject(StringTable.GetString(153221)), Boolean))
        Me.UnitLabel.Tag = StringTable.GetString(152566)
        '
        'QuantityEdit
        '
        Me.QuantityEdit.EditFormat.FormatType = CType(resources.GetObject(StringTable.GetString(153254)), C1.Win.C1Input.FormatTypeEnum)
        Me.QuantityEdit.EditFormat.Inherit = CType(resources.GetObject(StringTable.GetString(153361)), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.QuantityEdit, StringTable.GetString(153462))
        Me.QuantityEdit.Name = StringTable.GetString(153462)
        Me.ContextHelpProvider.SetShowHelp(Me.QuantityEdit, CType(resources.GetObject(StringTable.GetString(153525)), Boolean))
        '
        'Button5
        '
        resources.ApplyResources(Me.Button5, StringTable.GetString(153606))
        Me.Button5.BackColor = System.Drawing.SystemColors.Control
        Me.Button5.Name = StringTable.GetString(153606)
        Me.ContextHelpProvider.SetShowHelp(Me.Button5, CType(resources.GetObject(StringTable.GetString(153655)), Boolean))
        Me.Button5.UseVisualStyleBackColor = False
        '
        'TimeoutGroupBox
        '
        Me.TimeoutGroupBox.BackColor = System.Drawing.SystemColors.Control
        Me.TimeoutGroupBox.Controls.Add(Me.CaptionLabel16)
        Me.TimeoutGroupBox.Controls.Add(Me.RetryNumericEdit)
        Me.TimeoutGroupBox.Controls.Add(Me.OptionCheckBox2)
        Me.TimeoutGroupBox.Controls.Add(Me.OptionCheckBox1)
        Me.TimeoutGroupBox.Controls.Add(Me.CaptionLabel15)
        Me.TimeoutGroupBox.Controls.Add(Me.TimeoutNumericEdit)
        Me.TimeoutGroupBox.Controls.Add(Me.FirstRadioButton)
        Me.TimeoutGroupBox.Controls.Add(Me.SecondRadioButton)
        Me.TimeoutGroupBox.Controls.Add(Me.EnableCheckBox2)
        resources.ApplyResources(Me.TimeoutGroupBox, StringTable.GetString(21126))
        Me.TimeoutGroupBox.Name = StringTable.GetString(21126)
        Me.TimeoutGroupBox.TabStop = False
        '
        'CaptionLabel16
        '
        resources.ApplyResources(Me.CaptionLabel16, StringTable.GetString(145290))
        Me.CaptionLabel16.Name = StringTable.GetString(145290)
        '
        'RetryNumericEdit
        '
        Me.RetryNumericEdit.EditFormat.FormatType = CType(resources.GetObject(StringTable.GetString(153722)), C1.Win.C1Input.FormatTypeEnum)
        Me.RetryNumericEdit.EditFormat.Inherit = CType(resources.GetObject(StringTable.GetString(153821)), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.RetryNumericEdit, StringTable.GetString(153914))
        Me.RetryNumericEdit.Name = StringTable.GetString(153914)
        '
        'OptionCheckBox2
        '
        resources.ApplyResources(Me.OptionCheckBox2, StringTable.GetString(153969))
        Me.OptionCheckBox2.Name = StringTable.GetString(153969)
        Me.OptionCheckBox2.UseVisualStyleBackColor = True
        '
        'OptionCheckBox1
        '
        resources.ApplyResources(Me.OptionCheckBox1, StringTable.GetString(154016))
        Me.OptionCheckBox1.Name = StringTable.GetString(154016)
        Me.OptionCheckBox1.UseVisualStyleBackColor = True
        '
        'CaptionLabel15
        '
        resources.ApplyResources(Me.CaptionLabel15, StringTable.GetString(145242))
        Me.CaptionLabel15.Name = StringTable.GetString(145242)
        '
        'TimeoutNumericEdit
        '
        Me.TimeoutNumericEdit.EditFormat.FormatType = CType(resources.GetObject(StringTable.GetString(154049)), C1.Win.C1Input.FormatTypeEnum)
        Me.TimeoutNumericEdit.EditFormat.Inherit = CType(resources.GetObject(StringTable.GetString(154146)), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.TimeoutNumericEdit, StringTable.GetString(154237))
        Me.TimeoutNumericEdit.Name = StringTable.GetString(154237)
        '
        'FirstRadioButton
        '
        resources.ApplyResources(Me.FirstRadioButton, StringTable.GetString(154290))
        Me.FirstRadioButton.Name = StringTable.GetString(154290)
        Me.FirstRadioButton.UseVisualStyleBackColor = True
        '
        'SecondRadioButton
        '
        resources.ApplyResources(Me.SecondRadioButton, StringTable.GetString(154339))
        Me.SecondRadioButton.Checked = True
        Me.SecondRadioButton.Name = StringTable.GetString(154339)
        Me.SecondRadioButton.TabStop = True
        Me.SecondRadioButton.UseVisualStyleBackColor = True
        '
        'EnableCheckBox2
        '
        resources.ApplyResources(Me.EnableCheckBox2, StringTable.GetString(154386))
        Me.EnableCheckBox2.Name = StringTable.GetString(154386)
        Me.EnableCheckBox2.UseVisualStyleBackColor = True
        '
        'DockTab3
        '
        Me.DockTab3.BackColor = System.Drawing.Color.Maroon
        Me.DockTab3.Controls.Add(Me.SaveButton2)
        Me.DockTab3.Controls.Add(Me.GroupBox4)
        Me.DockTab3.Controls.Add(Me.GroupBox3)
        resources.ApplyResources(Me.DockTab3, StringTable.GetString(154447))
        Me.DockTab3.Name = StringTable.GetString(154447)
        Me.DockTab3.TabBackColor = System.Drawing.SystemColors.Control
        Me.DockTab3.TabBackColorSelected = System.Drawing.SystemColors.Control
        '
        'SaveButton2
        '
        resources.ApplyResources(Me.SaveButton2, StringTable.GetString(154516))
        Me.SaveButton2.BackColor = System.Drawing.SystemColors.Control
        Me.SaveButton2.Name = StringTable.GetString(154516)
        Me.ContextHelpProvider.SetShowHelp(Me.SaveButton2, CType(resources.GetObject(StringTable.GetString(154573)), Boolean))
        Me.SaveButton2.UseVisualStyleBackColor = False
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.NumericEdit1)
        Me.GroupBox4.Controls.Add(Me.CheckBox7)
        Me.GroupBox4.Controls.Add(Me.CheckBox8)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.NumericEdit2)
        Me.GroupBox4.Controls.Add(Me.RadioButton4)
        Me.GroupBox4.Controls.Add(Me.RadioButton5)
        Me.GroupBox4.Controls.Add(Me.CheckBox9)
        resources.ApplyResources(Me.GroupBox4, StringTable.GetString(154648))
        Me.GroupBox4.Name = StringTable.GetString(154648)
        Me.ContextHelpProvider.SetShowHelp(Me.GroupBox4, CType(resources.GetObject(StringTable.GetString(154669)), Boolean))
        Me.GroupBox4.TabStop = False
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, StringTable.GetString(154708))
        Me.Label13.Name = StringTable.GetString(154708)
        Me.ContextHelpProvider.SetShowHelp(Me.Label13, CType(resources.GetObject(StringTable.GetString(154723)), Boolean))
        '
        'NumericEdit1
        '
        Me.NumericEdit1.EditFormat.FormatType = CType(resources.GetObject(StringTable.GetString(154756)), C1.Win.C1Input.FormatTypeEnum)
        Me.NumericEdit1.EditFormat.Inherit = CType(resources.GetObject(StringTable.GetString(154829)), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.NumericEdit1, StringTable.GetString(154896))
        Me.NumericEdit1.Name = StringTable.GetString(154896)
        Me.ContextHelpProvider.SetShowHelp(Me.NumericEdit1, CType(resources.GetObject(StringTable.GetString(154925)), Boolean))
        '
        'CheckBox7
        '
        resources.ApplyResources(Me.CheckBox7, StringTable.GetString(154972))
        Me.CheckBox7.Name = StringTable.GetString(154972)
        Me.ContextHelpProvider.SetShowHelp(Me.CheckBox7, CType(resources.GetObject(StringTable.GetString(154991)), Boolean))
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'CheckBox8
        '
        resources.ApplyResources(Me.CheckBox8, StringTable.GetString(155028))
        Me.CheckBox8.Name = StringTable.GetString(155028)
        Me.ContextHelpProvider.SetShowHelp(Me.CheckBox8, CType(resources.GetObject(StringTable.GetString(155047)), Boolean))
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, StringTable.GetString(155084))
        Me.Label14.Name = StringTable.GetString(155084)
        Me.ContextHelpProvider.SetShowHelp(Me.Label14, CType(resources.GetObject(StringTable.GetString(155099)), Boolean))
        '
        'NumericEdit2
        '
        Me.NumericEdit2.EditFormat.FormatType = CType(resources.GetObject(StringTable.GetString(155132)), C1.Win.C1Input.FormatTypeEnum)
        Me.NumericEdit2.EditFormat.Inherit = CType(resources.GetObject(StringTable.GetString(155205)), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.NumericEdit2, StringTable.GetString(155272))
        Me.NumericEdit2.Name = StringTable.GetString(155272)
        Me.ContextHelpProvider.SetShowHelp(Me.NumericEdit2, CType(resources.GetObject(StringTable.GetString(155301)), Boolean))
        '
        'RadioButton4
        '
        resources.ApplyResources(Me.RadioButton4, StringTable.GetString(98015))
        Me.RadioButton4.Name = StringTable.GetString(98015)
        Me.ContextHelpProvider.SetShowHelp(Me.RadioButton4, CType(resources.GetObject(StringTable.GetString(155348)), Boolean))
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton5
        '
        resources.ApplyResources(Me.RadioButton5, StringTable.GetString(155391))
        Me.RadioButton5.Checked = True
        Me.RadioButton5.Name = StringTable.GetString(155391)
        Me.ContextHelpProvider.SetShowHelp(Me.RadioButton5, CType(resources.GetObject(StringTable.GetString(155416)), Boolean))
        Me.RadioButton5.TabStop = True
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'CheckBox9
        '
        resources.ApplyResources(Me.CheckBox9, StringTable.GetString(155459))
        Me.CheckBox9.Name = StringTable.GetString(155459)
        Me.ContextHelpProvider.SetShowHelp(Me.CheckBox9, CType(resources.GetObject(StringTable.GetString(155478)), Boolean))
        Me.CheckBox9.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox3.Controls.Add(Me.ExcusedRadio)
        Me.GroupBox3.Controls.Add(Me.AbsentRadio)
        Me.GroupBox3.Controls.Add(Me.LateRadio)
        Me.GroupBox3.Controls.Add(Me.PresentRadio)
        Me.GroupBox3.Controls.Add(Me.Label15)
        resources.ApplyResources(Me.GroupBox3, StringTable.GetString(21321))
        Me.GroupBox3.Name = StringTable.GetString(21321)
        Me.ContextHelpProvider.SetShowHelp(Me.GroupBox3, CType(resources.GetObject(StringTable.GetString(155515)), Boolean))
        Me.GroupBox3.TabStop = False
        '
        'ExcusedRadio
        '
        resources.ApplyResources(Me.ExcusedRadio, StringTable.GetString(155552))
        Me.ExcusedRadio.Checked = True
        Me.ExcusedRadio.Name = StringTable.GetString(155552)
        Me.ContextHelpProvider.SetShowHelp(Me.ExcusedRadio, CType(resources.GetObject(StringTable.GetString(155627)), Boolean))
        Me.ExcusedRadio.TabStop = True
        Me.ExcusedRadio.UseVisualStyleBackColor = True
        '
        'AbsentRadio
        '
        resources.ApplyResources(Me.AbsentRadio, StringTable.GetString(155720))
        Me.AbsentRadio.Name = StringTable.GetString(155720)
        Me.ContextHelpProvider.SetShowHelp(Me.AbsentRadio, CType(resources.GetObject(StringTable.GetString(155795)), Boolean))
        Me.AbsentRadio.UseVisualStyleBackColor = True
        '
        'LateRadio
        '
        resources.ApplyResources(Me.LateRadio, StringTable.GetString(155888))
        Me.LateRadio.Name = StringTable.GetString(155888)
        Me.ContextHelpProvider.SetShowHelp(Me.LateRadio, CType(resources.GetObject(StringTable.GetString(155943)), Boolean))
        Me.LateRadio.UseVisualStyleBackColor = True
        '
        'PresentRadio
        '
        resources.ApplyResources(Me.PresentRadio, StringTable.GetString(156016))
        Me.PresentRadio.Name = StringTable.GetString(156016)
        Me.PresentRadio.UseVisualStyleBackColor = True
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, StringTable.GetString(62804))
        Me.Label15.Name = StringTable.GetString(62804)
        Me.ContextHelpProvider.SetShowHelp(Me.Label15, CType(resources.GetObject(StringTable.GetString(62819)), Boolean))
        '
        'DockTab2
        '
        Me.DockTab2.BackColor = System.Drawing.Color.NavajoWhite
        Me.DockTab2.Controls.Add(Me.DetailsGroup)
        Me.DockTab2.Controls.Add(Me.Button3)
        Me.DockTab2.Controls.Add(Me.GroupBox2)
        Me.DockTab2.Controls.Add(Me.GroupBox1)
        resources.ApplyResources(Me.DockTab2, StringTable.GetString(156075))
        Me.DockTab2.Name = StringTable.GetString(156075)
        Me.DockTab2.TabBackColor = System.Drawing.SystemColors.Control
        Me.DockTab2.TabBackColorSelected = System.Drawing.SystemColors.Control
        '
        'DetailsGroup
        '
        Me.DetailsGroup.BackColor = System.Drawing.SystemColors.Control
        Me.DetailsGroup.Controls.Add(Me.TaxLabel)
        Me.DetailsGroup.Controls.Add(Me.DiscountLabel)
        Me.DetailsGroup.Controls.Add(Me.PercentageNumericEdit)
        resources.ApplyResources(Me.DetailsGroup, StringTable.GetString(156128))
        Me.DetailsGroup.Name = StringTable.GetString(156128)
        Me.ContextHelpProvider.SetShowHelp(Me.DetailsGroup, CType(resources.GetObject(StringTable.GetString(156149)), Boolean))
        Me.DetailsGroup.TabStop = False
        Me.DetailsGroup.Tag = StringTable.GetString(156188)
        '
        'TaxLabel
        '
        resources.ApplyResources(Me.TaxLabel, StringTable.GetString(156554))
        Me.TaxLabel.Name = StringTable.GetString(156554)
        Me.ContextHelpProvider.SetShowHelp(Me.TaxLabel, CType(resources.GetObject(StringTable.GetString(156569)), Boolean))
        Me.TaxLabel.Tag = StringTable.GetString(152986)
        '
        'DiscountLabel
        '
        resources.ApplyResources(Me.DiscountLabel, StringTable.GetString(156602))
        Me.DiscountLabel.Name = StringTable.GetString(156602)
        Me.ContextHelpProvider.SetShowHelp(Me.DiscountLabel, CType(resources.GetObject(StringTable.GetString(156617)), Boolean))
        Me.DiscountLabel.Tag = StringTable.GetString(156188)
        '
        'PercentageNumericEdit
        '
        Me.PercentageNumericEdit.EditFormat.FormatType = CType(resources.GetObject(StringTable.GetString(156650)), C1.Win.C1Input.FormatTypeEnum)
        Me.PercentageNumericEdit.EditFormat.Inherit = CType(resources.GetObject(StringTable.GetString(156755)), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.PercentageNumericEdit, StringTable.GetString(156854))
        Me.PercentageNumericEdit.Name = StringTable.GetString(156854)
        Me.ContextHelpProvider.SetShowHelp(Me.PercentageNumericEdit, CType(resources.GetObject(StringTable.GetString(156915)), Boolean))
        '
        'Button3
        '
        resources.ApplyResources(Me.Button3, StringTable.GetString(156994))
        Me.Button3.BackColor = System.Drawing.SystemColors.Control
        Me.Button3.Name = StringTable.GetString(156994)
        Me.Button3.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox2.Controls.Add(Me.CheckBox6)
        Me.GroupBox2.Controls.Add(Me.CheckBox2)
        Me.GroupBox2.Controls.Add(Me.AllowOvertimeCheckBox)
        Me.GroupBox2.Controls.Add(Me.CheckBox4)
        Me.GroupBox2.Controls.Add(Me.CheckBox5)
        Me.GroupBox2.Controls.Add(Me.Label12)
        resources.ApplyResources(Me.GroupBox2, StringTable.GetString(157037))
        Me.GroupBox2.Name = StringTable.GetString(157037)
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Tag = ""
        '
        'CheckBox6
        '
        resources.ApplyResources(Me.CheckBox6, StringTable.GetString(157058))
        Me.CheckBox6.Checked = True
        Me.CheckBox6.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox6.Name = StringTable.GetString(157058)
        Me.CheckBox6.Tag = StringTable.GetString(157109)
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        resources.ApplyResources(Me.CheckBox2, StringTable.GetString(157210))
        Me.CheckBox2.Name = StringTable.GetString(157210)
        Me.CheckBox2.Tag = ""
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'AllowOvertimeCheckBox
        '
        resources.ApplyResources(Me.AllowOvertimeCheckBox, StringTable.GetString(157281))
        Me.AllowOvertimeCheckBox.Checked = True
        Me.AllowOvertimeCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AllowOvertimeCheckBox.Name = StringTable.GetString(157281)
        Me.AllowOvertimeCheckBox.Tag = StringTable.GetString(157352)
        Me.AllowOvertimeCheckBox.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        resources.ApplyResources(Me.CheckBox4, StringTable.GetString(157524))
        Me.CheckBox4.Checked = True
        Me.CheckBox4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox4.Name = StringTable.GetString(157524)
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        resources.ApplyResources(Me.CheckBox5, StringTable.GetString(157575))
        Me.CheckBox5.Checked = True
        Me.CheckBox5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox5.Name = StringTable.GetString(157575)
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, StringTable.GetString(157630))
        Me.Label12.Name = StringTable.GetString(157630)
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.ModeRadio)
        Me.GroupBox1.Controls.Add(Me.BiWeeklyRadio)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        resources.ApplyResources(Me.GroupBox1, StringTable.GetString(157645))
        Me.GroupBox1.Name = StringTable.GetString(157645)
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = StringTable.GetString(157666)
        '
        'ModeRadio
        '
        resources.ApplyResources(Me.ModeRadio, StringTable.GetString(157878))
        Me.ModeRadio.Name = StringTable.GetString(157878)
        Me.ContextHelpProvider.SetShowHelp(Me.ModeRadio, CType(resources.GetObject(StringTable.GetString(157945)), Boolean))
        Me.ModeRadio.UseVisualStyleBackColor = True
        '
        'BiWeeklyRadio
        '
        resources.ApplyResources(Me.BiWeeklyRadio, StringTable.GetString(158030))
        Me.BiWeeklyRadio.Name = StringTable.GetString(158030)
        Me.BiWeeklyRadio.UseVisualStyleBackColor = True
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, StringTable.GetString(158101))
        Me.Label11.Name = StringTable.GetString(158101)
        '
        'RadioButton1
        '
        resources.ApplyResources(Me.RadioButton1, StringTable.GetString(158116))
        Me.RadioButton1.Name = StringTable.GetString(158116)
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        resources.ApplyResources(Me.RadioButton2, StringTable.GetString(158183))
        Me.RadioButton2.Checked = True
        Me.RadioButton2.Name = StringTable.GetString(158183)
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'SettingsTabPage
        '
        Me.SettingsTabPage.Controls.Add(Me.Button6)
        Me.SettingsTabPage.Controls.Add(Me.OptionsGroupBox)
        Me.SettingsTabPage.Controls.Add(Me.ScheduleGroupBox)
        resources.ApplyResources(Me.SettingsTabPage, StringTable.GetString(158248))
        Me.SettingsTabPage.Name = StringTable.GetString(158248)
        '
        'Button6
        '
        resources.ApplyResources(Me.Button6, StringTable.GetString(158291))
        Me.Button6.BackColor = System.Drawing.SystemColors.Control
        Me.Button6.Name = StringTable.GetString(158291)
        Me.ContextHelpProvider.SetShowHelp(Me.Button6, CType(resources.GetObject(StringTable.GetString(158322)), Boolean))
        Me.Button6.UseVisualStyleBackColor = False
        '
        'OptionsGroupBox
        '
        Me.OptionsGroupBox.Controls.Add(Me.CompactModeCheckBox)
        Me.OptionsGroupBox.Controls.Add(Me.DescriptionLabel)
        Me.OptionsGroupBox.Controls.Add(Me.EnableCheckBox)
        Me.OptionsGroupBox.Controls.Add(Me.SecondaryFlagThreeCheck)
        Me.OptionsGroupBox.Controls.Add(Me.AutoSaveCheckBox)
        Me.OptionsGroupBox.Controls.Add(Me.NameTextBox)
        Me.OptionsGroupBox.Controls.Add(Me.TitleLabel)
        Me.OptionsGroupBox.Controls.Add(Me.LogCheckBox)
        Me.OptionsGroupBox.Controls.Add(Me.PreviewCheckBox)
        Me.OptionsGroupBox.Controls.Add(Me.ValueLabel)
        Me.OptionsGroupBox.Controls.Add(Me.SecondaryHoursEdit)
        Me.OptionsGroupBox.Controls.Add(Me.ReadOnlyCheckBox)
        resources.ApplyResources(Me.OptionsGroupBox, StringTable.GetString(158371))
        Me.OptionsGroupBox.Name = StringTable.GetString(158371)
        Me.OptionsGroupBox.TabStop = False
        '
        'CompactModeCheckBox
        '
        resources.ApplyResources(Me.CompactModeCheckBox, StringTable.GetString(158396))
        Me.CompactModeCheckBox.Name = StringTable.GetString(158396)
        Me.CompactModeCheckBox.UseVisualStyleBackColor = True
        '
        'DescriptionLabel
        '
        resources.ApplyResources(Me.DescriptionLabel, StringTable.GetString(78243))
        Me.DescriptionLabel.Name = StringTable.GetString(78243)
        '
        'EnableCheckBox
        '
        resources.ApplyResources(Me.EnableCheckBox, StringTable.GetString(158433))
        Me.EnableCheckBox.Name = StringTable.GetString(158433)
        Me.EnableCheckBox.UseVisualStyleBackColor = True
        '
        'SecondaryFlagThreeCheck
        '
        resources.ApplyResources(Me.SecondaryFlagThreeCheck, StringTable.GetString(158470))
        Me.SecondaryFlagThreeCheck.Name = StringTable.GetString(158470)
        Me.SecondaryFlagThreeCheck.UseVisualStyleBackColor = True
        '
        'AutoSaveCheckBox
        '
        resources.ApplyResources(Me.AutoSaveCheckBox, StringTable.GetString(158507))
        Me.AutoSaveCheckBox.Name = StringTable.GetString(158507)
        Me.AutoSaveCheckBox.UseVisualStyleBackColor = True
        '
        'NameTextBox
        '
        resources.ApplyResources(Me.NameTextBox, StringTable.GetString(158542))
        Me.NameTextBox.Name = StringTable.GetString(158542)
        '
        'TitleLabel
        '
        resources.ApplyResources(Me.TitleLabel, StringTable.GetString(158573))
        Me.TitleLabel.Name = StringTable.GetString(158573)
        '
        'LogCheckBox
        '
        resources.ApplyResources(Me.LogCheckBox, StringTable.GetString(158588))
        Me.LogCheckBox.Name = StringTable.GetString(158588)
        Me.LogCheckBox.UseVisualStyleBackColor = True
        '
        'PreviewCheckBox
        '
        resources.ApplyResources(Me.PreviewCheckBox, StringTable.GetString(158637))
        Me.PreviewCheckBox.Name = StringTable.GetString(158637)
        Me.PreviewCheckBox.UseVisualStyleBackColor = True
        '
        'ValueLabel
        '
        resources.ApplyResources(Me.ValueLabel, StringTable.GetString(56470))
        Me.ValueLabel.Name = StringTable.GetString(56470)
        '
        'SecondaryHoursEdit
        '
        Me.SecondaryHoursEdit.DisplayFormat.FormatType = CType(resources.GetObject(StringTable.GetString(158690)), C1.Win.C1Input.FormatTypeEnum)
        Me.SecondaryHoursEdit.DisplayFormat.Inherit = CType(resources.GetObject(StringTable.GetString(158783)), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.SecondaryHoursEdit.EditFormat.FormatType = CType(resources.GetObject(StringTable.GetString(158870)), C1.Win.C1Input.FormatTypeEnum)
        Me.SecondaryHoursEdit.EditFormat.Inherit = CType(resources.GetObject(StringTable.GetString(158957)), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.SecondaryHoursEdit, StringTable.GetString(159038))
        Me.SecondaryHoursEdit.Name = StringTable.GetString(159038)
        '
        'ReadOnlyCheckBox
        '
        resources.ApplyResources(Me.ReadOnlyCheckBox, StringTable.GetString(159081))
        Me.ReadOnlyCheckBox.Name = StringTable.GetString(159081)
        Me.ReadOnlyCheckBox.UseVisualStyleBackColor = True
        '
        'ScheduleGroupBox
        '
        Me.ScheduleGroupBox.Controls.Add(Me.DebugCheckBox)
        Me.ScheduleGroupBox.Controls.Add(Me.NameLabel)
        Me.ScheduleGroupBox.Controls.Add(Me.OptionCheckBox7)
        Me.ScheduleGroupBox.Controls.Add(Me.OptionCheckBox8)
        Me.ScheduleGroupBox.Controls.Add(Me.OptionCheckBox6)
        Me.ScheduleGroupBox.Controls.Add(Me.InputTextBox8)
        Me.ScheduleGroupBox.Controls.Add(Me.CaptionLabel18)
        Me.ScheduleGroupBox.Controls.Add(Me.OptionCheckBox3)
        Me.ScheduleGroupBox.Controls.Add(Me.OptionCheckBox4)
        Me.ScheduleGroupBox.Controls.Add(Me.CaptionLabel17)
        Me.ScheduleGroupBox.Controls.Add(Me.PortNumericEdit)
        Me.ScheduleGroupBox.Controls.Add(Me.OptionCheckBox5)
        resources.ApplyResources(Me.ScheduleGroupBox, StringTable.GetString(159118))
        Me.ScheduleGroupBox.Name = StringTable.GetString(159118)
        Me.ScheduleGroupBox.TabStop = False
        '
        'DebugCheckBox
        '
        resources.ApplyResources(Me.DebugCheckBox, StringTable.GetString(159143))
        Me.DebugCheckBox.Name = StringTable.GetString(159143)
        Me.DebugCheckBox.UseVisualStyleBackColor = True
        '
        'NameLabel
        '
        resources.ApplyResources(Me.NameLabel, StringTable.GetString(159180))
        Me.NameLabel.Name = StringTable.GetString(159180)
        '
        'OptionCheckBox7
        '
        resources.ApplyResources(Me.OptionCheckBox7, StringTable.GetString(159195))
        Me.OptionCheckBox7.Name = StringTable.GetString(159195)
        Me.OptionCheckBox7.UseVisualStyleBackColor = True
        '
        'OptionCheckBox8
        '
        resources.ApplyResources(Me.OptionCheckBox8, StringTable.GetString(159232))
        Me.OptionCheckBox8.Name = StringTable.GetString(159232)
        Me.OptionCheckBox8.UseVisualStyleBackColor = True
        '
        'OptionCheckBox6
        '
        resources.ApplyResources(Me.OptionCheckBox6, StringTable.GetString(159269))
        Me.OptionCheckBox6.Name = StringTable.GetString(159269)
        Me.OptionCheckBox6.UseVisualStyleBackColor = True
        '
        'InputTextBox8
        '
        resources.ApplyResources(Me.InputTextBox8, StringTable.GetString(159304))
        Me.InputTextBox8.Name = StringTable.GetString(159304)
        '
        'CaptionLabel18
        '
        resources.ApplyResources(Me.CaptionLabel18, StringTable.GetString(159335))
        Me.CaptionLabel18.Name = StringTable.GetString(159335)
        '
        'OptionCheckBox3
        '
        resources.ApplyResources(Me.OptionCheckBox3, StringTable.GetString(159350))
        Me.OptionCheckBox3.Name = StringTable.GetString(159350)
        Me.OptionCheckBox3.UseVisualStyleBackColor = True
        '
        'OptionCheckBox4
        '
        resources.ApplyResources(Me.OptionCheckBox4, StringTable.GetString(159399))
        Me.OptionCheckBox4.Name = StringTable.GetString(159399)
        Me.OptionCheckBox4.UseVisualStyleBackColor = True
        '
        'CaptionLabel17
        '
        resources.ApplyResources(Me.CaptionLabel17, StringTable.GetString(159452))
        Me.CaptionLabel17.Name = StringTable.GetString(159452)
        '
        'PortNumericEdit
        '
        Me.PortNumericEdit.DisplayFormat.FormatType = CType(resources.GetObject(StringTable.GetString(159467)), C1.Win.C1Input.FormatTypeEnum)
        Me.PortNumericEdit.DisplayFormat.Inherit = CType(resources.GetObject(StringTable.GetString(159560)), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.PortNumericEdit.EditFormat.FormatType = CType(resources.GetObject(StringTable.GetString(159647)), C1.Win.C1Input.FormatTypeEnum)
        Me.PortNumericEdit.EditFormat.Inherit = CType(resources.GetObject(StringTable.GetString(159734)), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.PortNumericEdit, StringTable.GetString(159815))
        Me.PortNumericEdit.Name = StringTable.GetString(159815)
        '
        'OptionCheckBox5
        '
        resources.ApplyResources(Me.OptionCheckBox5, StringTable.GetString(159858))
        Me.OptionCheckBox5.Name = StringTable.GetString(159858)
        Me.OptionCheckBox5.UseVisualStyleBackColor = True
        '
        'SecondTabPage
        '
        Me.SecondTabPage.BackColor = System.Drawing.Color.SteelBlue
        Me.SecondTabPage.Controls.Add(Me.LoggingGroupBox)
        Me.SecondTabPage.Controls.Add(Me.AdvancedGroupBox)
        Me.SecondTabPage.Controls.Add(Me.NetworkGroupBox2)
        Me.SecondTabPage.Controls.Add(Me.ContentPanel)
        Me.SecondTabPage.Controls.Add(Me.GeneralGroupBox)
        resources.ApplyResources(Me.SecondTabPage, StringTable.GetString(159895))
        Me.SecondTabPage.Name = StringTable.GetString(159895)
        Me.SecondTabPage.TabBackColor = System.Drawing.SystemColors.Control
        Me.SecondTabPage.TabBackColorSelected = System.Drawing.SystemColors.Control
        Me.SecondTabPage.TabVisible = False
        '
        'LoggingGroupBox
        '
        Me.LoggingGroupBox.BackColor = System.Drawing.SystemColors.Control
        Me.LoggingGroupBox.Controls.Add(Me.CaptionLabel13)
        Me.LoggingGroupBox.Controls.Add(Me.BrowseButton2)
        resources.ApplyResources(Me.LoggingGroupBox, StringTable.GetString(12853))
        Me.LoggingGroupBox.Name = StringTable.GetString(12853)
        Me.LoggingGroupBox.TabStop = False
        '
        'CaptionLabel13
        '
        resources.ApplyResources(Me.CaptionLabel13, StringTable.GetString(6899))
        Me.CaptionLabel13.Name = StringTable.GetString(6899)
        '
        'BrowseButton2
        '
        resources.ApplyResources(Me.BrowseButton2, StringTable.GetString(159948))
        Me.BrowseButton2.BackColor = System.Drawing.SystemColors.Control
        Me.BrowseButton2.Name = StringTable.GetString(159948)
        Me.BrowseButton2.UseVisualStyleBackColor = True
        '
        'AdvancedGroupBox
        '
        Me.AdvancedGroupBox.BackColor = System.Drawing.SystemColors.Control
        Me.AdvancedGroupBox.Controls.Add(Me.CaptionLabel14)
        Me.AdvancedGroupBox.Controls.Add(Me.ResetButton)
        Me.AdvancedGroupBox.Controls.Add(Me.CaptionLabel11)
        Me.AdvancedGroupBox.Controls.Add(Me.CancelButton)
        resources.ApplyResources(Me.AdvancedGroupBox, StringTable.GetString(16445))
        Me.AdvancedGroupBox.Name = StringTable.GetString(16445)
        Me.AdvancedGroupBox.TabStop = False
        '
        'CaptionLabel14
        '
        resources.ApplyResources(Me.CaptionLabel14, StringTable.GetString(78258))
        Me.CaptionLabel14.Name = StringTable.GetString(78258)
        '
        'ResetButton
        '
        resources.ApplyResources(Me.ResetButton, StringTable.GetString(159997))
        Me.ResetButton.BackColor = System.Drawing.SystemColors.Control
        Me.ResetButton.Name = StringTable.GetString(159997)
        Me.ResetButton.UseVisualStyleBackColor = True
        '
        'CaptionLabel11
        '
        resources.ApplyResources(Me.CaptionLabel11, StringTable.GetString(6773))
        Me.CaptionLabel11.Name = StringTable.GetString(6773)
        '
        'CancelButton
        '
        resources.ApplyResources(Me.CancelButton, StringTable.GetString(160056))
        Me.CancelButton.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton.Name = StringTable.GetString(160056)
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'NetworkGroupBox2
        '
        Me.NetworkGroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.NetworkGroupBox2.Controls.Add(Me.CaptionLabel12)
        Me.NetworkGroupBox2.Controls.Add(Me.CloseButton)
        resources.ApplyResources(Me.NetworkGroupBox2, StringTable.GetString(13009))
        Me.NetworkGroupBox2.Name = StringTable.GetString(13009)
        Me.NetworkGroupBox2.TabStop = False
        '
        'CaptionLabel12
        '
        resources.ApplyResources(Me.CaptionLabel12, StringTable.GetString(6577))
        Me.CaptionLabel12.Name = StringTable.GetString(6577)
        '
        'CloseButton
        '
        resources.ApplyResources(Me.CloseButton, StringTable.GetString(160089))
        Me.CloseButton.BackColor = System.Drawing.SystemColors.Control
        Me.CloseButton.Name = StringTable.GetString(160089)
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'ContentPanel
        '
        Me.ContentPanel.BackColor = System.Drawing.SystemColors.Control
        Me.ContentPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ContentPanel.Controls.Add(Me.CaptionLabel9)
        resources.ApplyResources(Me.ContentPanel, StringTable.GetString(433))
        Me.ContentPanel.Name = StringTable.GetString(433)
        '
        'CaptionLabel9
        '
        resources.ApplyResources(Me.CaptionLabel9, StringTable.GetString(8029))
        Me.CaptionLabel9.Name = StringTable.GetString(8029)
        '
        'GeneralGroupBox
        '
        Me.GeneralGroupBox.BackColor = System.Drawing.SystemColors.Control
        Me.GeneralGroupBox.Controls.Add(Me.CaptionLabel10)
        Me.GeneralGroupBox.Controls.Add(Me.HelpButton)
        resources.ApplyResources(Me.GeneralGroupBox, StringTable.GetString(5785))
        Me.GeneralGroupBox.Name = StringTable.GetString(5785)
        Me.GeneralGroupBox.TabStop = False
        '
        'CaptionLabel10
        '
        resources.ApplyResources(Me.CaptionLabel10, StringTable.GetString(7063))
        Me.CaptionLabel10.Name = StringTable.GetString(7063)
        '
        'HelpButton
        '
        resources.ApplyResources(Me.HelpButton, StringTable.GetString(160118))
        Me.HelpButton.Name = StringTable.GetString(160118)
        '
        'GeneralTabPage
        '
        Me.GeneralTabPage.BackColor = System.Drawing.Color.DarkGreen
        Me.GeneralTabPage.Controls.Add(Me.ResultGroupBox)
        Me.GeneralTabPage.Controls.Add(Me.NetworkGroupBox)
        resources.ApplyResources(Me.GeneralTabPage, StringTable.GetString(160145))
        Me.GeneralTabPage.Name = StringTable.GetString(160145)
        Me.GeneralTabPage.TabBackColor = System.Drawing.SystemColors.Control
        Me.GeneralTabPage.TabBackColorSelected = System.Drawing.SystemColors.Control
        '
        'ResultGroupBox
        '
        Me.ResultGroupBox.BackColor = System.Drawing.SystemColors.Control
        Me.ResultGroupBox.Controls.Add(Me.TimeoutLabel)
        Me.ResultGroupBox.Controls.Add(Me.NotesTextBox2)
        Me.ResultGroupBox.Controls.Add(Me.PathLabel)
        Me.ResultGroupBox.Controls.Add(Me.PortTextBox)
        Me.ResultGroupBox.Controls.Add(Me.PortLabel)
        Me.ResultGroupBox.Controls.Add(Me.ResultNameTextBox)
        Me.ResultGroupBox.Controls.Add(Me.UserLabel)
        Me.ResultGroupBox.Controls.Add(Me.SaveButton)
        resources.ApplyResources(Me.ResultGroupBox, StringTable.GetString(160204))
        Me.ResultGroupBox.Name = StringTable.GetString(160204)
        Me.ResultGroupBox.TabStop = False
        '
        'TimeoutLabel
        '
        resources.ApplyResources(Me.TimeoutLabel, StringTable.GetString(79436))
        Me.TimeoutLabel.Name = StringTable.GetString(79436)
        '
        'NotesTextBox2
        '
        resources.ApplyResources(Me.NotesTextBox2, StringTable.GetString(160239))
        Me.NotesTextBox2.Name = StringTable.GetString(160239)
        '
        'PathLabel
        '
        resources.ApplyResources(Me.PathLabel, StringTable.GetString(79421))
        Me.PathLabel.Name = StringTable.GetString(79421)
        '
        'PortTextBox
        '
        resources.ApplyResources(Me.PortTextBox, StringTable.GetString(160282))
        Me.PortTextBox.Name = StringTable.GetString(160282)
        '
        'PortLabel
        '
        resources.ApplyResources(Me.PortLabel, StringTable.GetString(160325))
        Me.PortLabel.Name = StringTable.GetString(160325)
        '
        'ResultNameTextBox
        '
        resources.ApplyResources(Me.ResultNameTextBox, StringTable.GetString(160340))
        Me.ResultNameTextBox.Name = StringTable.GetString(160340)
        '
        'UserLabel
        '
        resources.ApplyResources(Me.UserLabel, StringTable.GetString(160377))
        Me.UserLabel.Name = StringTable.GetString(160377)
        '
        'SaveButton
        '
        resources.ApplyResources(Me.SaveButton, StringTable.GetString(160392))
        Me.SaveButton.Name = StringTable.GetString(160392)
        '
        'NetworkGroupBox
        '
        Me.NetworkGroupBox.BackColor = System.Drawing.SystemColors.Control
        Me.NetworkGroupBox.Controls.Add(Me.ProxyLabel)
        Me.NetworkGroupBox.Controls.Add(Me.ApplyButton2)
        resources.ApplyResources(Me.NetworkGroupBox, StringTable.GetString(160423))
        Me.NetworkGroupBox.Name = StringTable.GetString(160423)
        Me.NetworkGroupBox.TabStop = False
        '
        'ProxyLabel
        '
        resources.ApplyResources(Me.ProxyLabel, StringTable.GetString(160444))
        Me.ProxyLabel.Name = StringTable.GetString(160444)
        '
        'ApplyButton2
        '
        resources.ApplyResources(Me.ApplyButton2, StringTable.GetString(160459))
        Me.ApplyButton2.Name = StringTable.GetString(160459)
        '
        'AdvancedTabPage
        '
        Me.AdvancedTabPage.Controls.Add(Me.CustomerLabel)
        Me.AdvancedTabPage.Controls.Add(Me.DateLabel)
        Me.AdvancedTabPage.Controls.Add(Me.BalanceTextBox)
        Me.AdvancedTabPage.Controls.Add(Me.CodeLabel)
        Me.AdvancedTabPage.Controls.Add(Me.ApprovedCheck)
        Me.AdvancedTabPage.Controls.Add(Me.Label5)
        Me.AdvancedTabPage.Controls.Add(Me.Label6)
        Me.AdvancedTabPage.Controls.Add(Me.InputTextBox)
        Me.AdvancedTabPage.Controls.Add(Me.SelectButton)
        Me.AdvancedTabPage.Controls.Add(Me.Label4)
        Me.AdvancedTabPage.Controls.Add(Me.Label3)
        Me.AdvancedTabPage.Controls.Add(Me.Button1)
        Me.AdvancedTabPage.Controls.Add(Me.Label2)
        Me.AdvancedTabPage.Controls.Add(Me.CarryOverTextBox)
        Me.AdvancedTabPage.Controls.Add(Me.DatabaseTextBox)
        Me.AdvancedTabPage.Controls.Add(Me.LeaveTextBox)
        Me.AdvancedTabPage.Controls.Add(Me.SearchLabel)
        Me.AdvancedTabPage.Controls.Add(Me.EmailTextBox)
        Me.AdvancedTabPage.Controls.Add(Me.EmailLabel)
        Me.AdvancedTabPage.Controls.Add(Me.FooterLabel)
        Me.AdvancedTabPage.Controls.Add(Me.Label1)
        Me.AdvancedTabPage.Controls.Add(Me.HintLabel)
        resources.ApplyResources(Me.AdvancedTabPage, StringTable.GetString(160492))
        Me.AdvancedTabPage.Name = StringTable.GetString(160492)
        '
        'CustomerLabel
        '
        resources.ApplyResources(Me.CustomerLabel, StringTable.GetString(160535))
        Me.CustomerLabel.BackColor = System.Drawing.Color.White
        Me.CustomerLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CustomerLabel.Name = StringTable.GetString(160535)
        Me.ContextHelpProvider.SetShowHelp(Me.CustomerLabel, CType(resources.GetObject(StringTable.GetString(160550)), Boolean))
        '
        'DateLabel
        '
        resources.ApplyResources(Me.DateLabel, StringTable.GetString(160583))
        Me.DateLabel.Name = StringTable.GetString(160583)
        Me.ContextHelpProvider.SetShowHelp(Me.DateLabel, CType(resources.GetObject(StringTable.GetString(160598)), Boolean))
        '
        'BalanceTextBox
        '
        resources.ApplyResources(Me.BalanceTextBox, StringTable.GetString(160631))
        Me.BalanceTextBox.Name = StringTable.GetString(160631)
        Me.ContextHelpProvider.SetShowHelp(Me.BalanceTextBox, CType(resources.GetObject(StringTable.GetString(160678)), Boolean))
        '
        'CodeLabel
        '
        resources.ApplyResources(Me.CodeLabel, StringTable.GetString(78213))
        Me.CodeLabel.Name = StringTable.GetString(78213)
        Me.ContextHelpProvider.SetShowHelp(Me.CodeLabel, CType(resources.GetObject(StringTable.GetString(145371)), Boolean))
        '
        'ApprovedCheck
        '
        resources.ApplyResources(Me.ApprovedCheck, StringTable.GetString(160743))
        Me.ApprovedCheck.Name = StringTable.GetString(160743)
        Me.ApprovedCheck.UseVisualStyleBackColor = True
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, StringTable.GetString(160804))
        Me.Label5.Name = StringTable.GetString(160804)
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, StringTable.GetString(160819))
        Me.Label6.Name = StringTable.GetString(160819)
        '
        'InputTextBox
        '
        resources.ApplyResources(Me.InputTextBox, StringTable.GetString(160834))
        Me.InputTextBox.Name = StringTable.GetString(160834)
        '
        'SelectButton
        '
        resources.ApplyResources(Me.SelectButton, StringTable.GetString(160865))
        Me.SelectButton.Name = StringTable.GetString(160865)
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, StringTable.GetString(160910))
        Me.Label4.Name = StringTable.GetString(160910)
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, StringTable.GetString(160925))
        Me.Label3.Name = StringTable.GetString(160925)
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, StringTable.GetString(160940))
        Me.Button1.Name = StringTable.GetString(160940)
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, StringTable.GetString(160991))
        Me.Label2.Name = StringTable.GetString(160991)
        '
        'CarryOverTextBox
        '
        resources.ApplyResources(Me.CarryOverTextBox, StringTable.GetString(161006))
        Me.CarryOverTextBox.Name = StringTable.GetString(161006)
        '
        'DatabaseTextBox
        '
        resources.ApplyResources(Me.DatabaseTextBox, StringTable.GetString(161055))
        Me.DatabaseTextBox.Name = StringTable.GetString(161055)
        '
        'LeaveTextBox
        '
        resources.ApplyResources(Me.LeaveTextBox, StringTable.GetString(161096))
        Me.LeaveTextBox.Name = StringTable.GetString(161096)
        '
        'SearchLabel
        '
        resources.ApplyResources(Me.SearchLabel, StringTable.GetString(78568))
        Me.SearchLabel.Name = StringTable.GetString(78568)
        Me.ContextHelpProvider.SetShowHelp(Me.SearchLabel, CType(resources.GetObject(StringTable.GetString(161133)), Boolean))
        '
        'EmailTextBox
        '
        resources.ApplyResources(Me.EmailTextBox, StringTable.GetString(161166))
        Me.EmailTextBox.Name = StringTable.GetString(161166)
        '
        'EmailLabel
        '
        resources.ApplyResources(Me.EmailLabel, StringTable.GetString(79451))
        Me.EmailLabel.Name = StringTable.GetString(79451)
        '
        'FooterLabel
        '
        resources.ApplyResources(Me.FooterLabel, StringTable.GetString(79466))
        Me.FooterLabel.Name = StringTable.GetString(79466)
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, StringTable.GetString(79481))
        Me.Label1.Name = StringTable.GetString(79481)
        '
        'HintLabel
        '
        resources.ApplyResources(Me.HintLabel, StringTable.GetString(161189))
        Me.HintLabel.Name = StringTable.GetString(161189)
        '
        'DockTab1
        '
        Me.DockTab1.Controls.Add(Me.ContentPanel2)
        Me.DockTab1.Controls.Add(Me.DetailsPanel)
        Me.DockTab1.Controls.Add(Me.Button13)
        Me.DockTab1.Controls.Add(Me.Button8)
        Me.DockTab1.Controls.Add(Me.Button9)
        Me.DockTab1.Controls.Add(Me.Button10)
        Me.DockTab1.Controls.Add(Me.Button11)
        Me.DockTab1.Controls.Add(Me.Button12)
        Me.DockTab1.Controls.Add(Me.Button7)
        Me.DockTab1.Controls.Add(Me.Label10)
        Me.DockTab1.Controls.Add(Me.Label9)
        Me.DockTab1.Controls.Add(Me.Label7)
        Me.DockTab1.Controls.Add(Me.Label8)
        resources.ApplyResources(Me.DockTab1, StringTable.GetString(161204))
        Me.DockTab1.Name = StringTable.GetString(161204)
        '
        'ContentPanel2
        '
        Me.ContentPanel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ContentPanel2.Controls.Add(Me.EntryListBox)
        Me.ContentPanel2.Controls.Add(Me.StatusLabel)
        resources.ApplyResources(Me.ContentPanel2, StringTable.GetString(241))
        Me.ContentPanel2.Name = StringTable.GetString(241)
        '
        'EntryListBox
        '
        Me.EntryListBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.EntryListBox, StringTable.GetString(161265))
        Me.EntryListBox.FormattingEnabled = True
        Me.EntryListBox.Items.AddRange(New Object() {resources.GetString(StringTable.GetString(161308)), resources.GetString(StringTable.GetString(161363)), resources.GetString(StringTable.GetString(161420)), resources.GetString(StringTable.GetString(161477)), resources.GetString(StringTable.GetString(161534)), resources.GetString(StringTable.GetString(161591)), resources.GetString(StringTable.GetString(161648)), resources.GetString(StringTable.GetString(161705)), resources.GetString(StringTable.GetString(161762))})
        Me.EntryListBox.Name = StringTable.GetString(161265)
        '
        'StatusLabel
        '
        Me.StatusLabel.BackColor = System.Drawing.Color.AliceBlue
        Me.StatusLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.StatusLabel, StringTable.GetString(161819))
        Me.StatusLabel.Name = StringTable.GetString(161819)
        Me.ContextHelpProvider.SetShowHelp(Me.StatusLabel, CType(resources.GetObject(StringTable.GetString(161864)), Boolean))
        '
        'DetailsPanel
        '
        Me.DetailsPanel.BackColor = System.Drawing.Color.White
        Me.DetailsPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DetailsPanel.Controls.Add(Me.NotFoundLabel)
        Me.DetailsPanel.Controls.Add(Me.FilePanel)
        Me.DetailsPanel.Controls.Add(Me.DescriptionLabel2)
        Me.DetailsPanel.Controls.Add(Me.ExistingFileRadio)
        Me.DetailsPanel.Controls.Add(Me.NoFileRadio)
        resources.ApplyResources(Me.DetailsPanel, StringTable.GetString(161927))
        Me.DetailsPanel.Name = StringTable.GetString(161927)
        '
        'NotFoundLabel
        '
        resources.ApplyResources(Me.NotFoundLabel, StringTable.GetString(161962))
        Me.NotFoundLabel.BackColor = System.Drawing.Color.White
        Me.NotFoundLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NotFoundLabel.ForeColor = System.Drawing.Color.Red
        Me.NotFoundLabel.Name = StringTable.GetString(161962)
        Me.ContextHelpProvider.SetShowHelp(Me.NotFoundLabel, CType(resources.GetObject(StringTable.GetString(162023)), Boolean))
        '
        'FilePanel
        '
        Me.FilePanel.Controls.Add(Me.AmountLabel)
        Me.FilePanel.Controls.Add(Me.CancelButton3)
        Me.FilePanel.Controls.Add(Me.FilePathTextBox)
        resources.ApplyResources(Me.FilePanel, StringTable.GetString(162102))
        Me.FilePanel.Name = StringTable.GetString(162102)
        Me.FilePanel.Tag = resources.GetString(StringTable.GetString(162141))
        '
        'AmountLabel
        '
        resources.ApplyResources(Me.AmountLabel, StringTable.GetString(162188))
        Me.AmountLabel.Name = StringTable.GetString(162188)
        Me.AmountLabel.Tag = StringTable.GetString(162245)
        '
        'CancelButton3
        '
        Me.CancelButton3.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.CancelButton3, StringTable.GetString(162623))
        Me.CancelButton3.Name = StringTable.GetString(162623)
        Me.ContextHelpProvider.SetShowHelp(Me.CancelButton3, CType(resources.GetObject(StringTable.GetString(162668)), Boolean))
        Me.CancelButton3.Tag = StringTable.GetString(162731)
        Me.CancelButton3.UseVisualStyleBackColor = False
        '
        'FilePathTextBox
        '
        Me.FilePathTextBox.DataBindings.Add(New System.Windows.Forms.Binding(StringTable.GetString(163121), My.MySettings.Default, StringTable.GetString(163130), True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        resources.ApplyResources(Me.FilePathTextBox, StringTable.GetString(163187))
        Me.FilePathTextBox.Name = StringTable.GetString(163187)
        Me.FilePathTextBox.ReadOnly = True
        Me.ContextHelpProvider.SetShowHelp(Me.FilePathTextBox, CType(resources.GetObject(StringTable.GetString(163238)), Boolean))
        Me.FilePathTextBox.Tag = StringTable.GetString(162245)
        Me.FilePathTextBox.Text = My.MySettings.Default.EmailTemplateTeacherSchedule
        '
        'DescriptionLabel2
        '
        Me.DescriptionLabel2.BackColor = System.Drawing.Color.AliceBlue
        Me.DescriptionLabel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.DescriptionLabel2, StringTable.GetString(163307))
        Me.DescriptionLabel2.ForeColor = System.Drawing.Color.Black
        Me.DescriptionLabel2.Name = StringTable.GetString(163307)
        Me.ContextHelpProvider.SetShowHelp(Me.DescriptionLabel2, CType(resources.GetObject(StringTable.GetString(163354)), Boolean))
        '
        'ExistingFileRadio
        '
        resources.ApplyResources(Me.ExistingFileRadio, StringTable.GetString(163419))
        Me.ExistingFileRadio.Name = StringTable.GetString(163419)
        Me.ContextHelpProvider.SetShowHelp(Me.ExistingFileRadio, CType(resources.GetObject(StringTable.GetString(163472)), Boolean))
        Me.ExistingFileRadio.TabStop = True
        Me.ExistingFileRadio.UseVisualStyleBackColor = True
        '
        'NoFileRadio
        '
        resources.ApplyResources(Me.NoFileRadio, StringTable.GetString(163543))
        Me.NoFileRadio.Name = StringTable.GetString(163543)
        Me.NoFileRadio.TabStop = True
        Me.NoFileRadio.UseVisualStyleBackColor = True
        '
        'Button13
        '
        resources.ApplyResources(Me.Button13, StringTable.GetString(163608))
        Me.Button13.Name = StringTable.GetString(163608)
        Me.Button13.Tag = resources.GetString(StringTable.GetString(163625))
        '
        'Button8
        '
        resources.ApplyResources(Me.Button8, StringTable.GetString(163650))
        Me.Button8.Name = StringTable.GetString(163650)
        '
        'Button9
        '
        resources.ApplyResources(Me.Button9, StringTable.GetString(163667))
        Me.Button9.Name = StringTable.GetString(163667)
        '
        'Button10
        '
        resources.ApplyResources(Me.Button10, StringTable.GetString(163684))
        Me.Button10.Name = StringTable.GetString(163684)
        '
        'Button11
        '
        resources.ApplyResources(Me.Button11, StringTable.GetString(163699))
        Me.Button11.Name = StringTable.GetString(163699)
        '
        'Button12
        '
        resources.ApplyResources(Me.Button12, StringTable.GetString(163716))
        Me.Button12.Name = StringTable.GetString(163716)
        '
        'Button7
        '
        resources.ApplyResources(Me.Button7, StringTable.GetString(163731))
        Me.Button7.Name = StringTable.GetString(163731)
        Me.Button7.Tag = StringTable.GetString(163746)
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, StringTable.GetString(164074))
        Me.Label10.Name = StringTable.GetString(164074)
        Me.ContextHelpProvider.SetShowHelp(Me.Label10, CType(resources.GetObject(StringTable.GetString(164127)), Boolean))
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, StringTable.GetString(164198))
        Me.Label9.Name = StringTable.GetString(164198)
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, StringTable.GetString(164213))
        Me.Label7.Name = StringTable.GetString(164213)
        Me.Label7.Tag = StringTable.GetString(163746)
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, StringTable.GetString(164228))
        Me.Label8.Name = StringTable.GetString(164228)
        '
        'MainTabPage
        '
        Me.MainTabPage.BackColor = System.Drawing.Color.LemonChiffon
        Me.MainTabPage.Controls.Add(Me.PrintButton)
        Me.MainTabPage.Controls.Add(Me.TotalLabel)
        Me.MainTabPage.Controls.Add(Me.ExitButton)
        Me.MainTabPage.Controls.Add(Me.RemarkLabel)
        Me.MainTabPage.Controls.Add(Me.HelpButton2)
        Me.MainTabPage.Controls.Add(Me.VersionLabel)
        Me.MainTabPage.Controls.Add(Me.RegionLabel)
        Me.MainTabPage.Controls.Add(Me.EmployeeIdTextBox)
        Me.MainTabPage.Controls.Add(Me.ContactLabel)
        resources.ApplyResources(Me.MainTabPage, StringTable.GetString(164243))
        Me.MainTabPage.Name = StringTable.GetString(164243)
        Me.MainTabPage.TabBackColor = System.Drawing.SystemColors.Control
        Me.MainTabPage.TabBackColorSelected = System.Drawing.SystemColors.Control
        '
        'PrintButton
        '
        resources.ApplyResources(Me.PrintButton, StringTable.GetString(164296))
        Me.PrintButton.BackColor = System.Drawing.SystemColors.Control
        Me.PrintButton.Name = StringTable.GetString(164296)
        Me.ContextHelpProvider.SetShowHelp(Me.PrintButton, CType(resources.GetObject(StringTable.GetString(164333)), Boolean))
        Me.PrintButton.UseVisualStyleBackColor = False
        '
        'TotalLabel
        '
        resources.ApplyResources(Me.TotalLabel, StringTable.GetString(164388))
        Me.TotalLabel.Name = StringTable.GetString(164388)
        Me.ContextHelpProvider.SetShowHelp(Me.TotalLabel, CType(resources.GetObject(StringTable.GetString(164403)), Boolean))
        '
        'ExitButton
        '
        resources.ApplyResources(Me.ExitButton, StringTable.GetString(164436))
        Me.ExitButton.BackColor = System.Drawing.SystemColors.Control
        Me.ExitButton.Name = StringTable.GetString(164436)
        Me.ContextHelpProvider.SetShowHelp(Me.ExitButton, CType(resources.GetObject(StringTable.GetString(164471)), Boolean))
        Me.ExitButton.UseVisualStyleBackColor = False
        '
        'RemarkLabel
        '
        resources.ApplyResources(Me.RemarkLabel, StringTable.GetString(164524))
        Me.RemarkLabel.Name = StringTable.GetString(164524)
        Me.ContextHelpProvider.SetShowHelp(Me.RemarkLabel, CType(resources.GetObject(StringTable.GetString(164539)), Boolean))
        '
        'HelpButton2
        '
        resources.ApplyResources(Me.HelpButton2, StringTable.GetString(164572))
        Me.HelpButton2.BackColor = System.Drawing.SystemColors.Control
        Me.HelpButton2.Name = StringTable.GetString(164572)
        Me.ContextHelpProvider.SetShowHelp(Me.HelpButton2, CType(resources.GetObject(StringTable.GetString(164617)), Boolean))
        Me.HelpButton2.UseVisualStyleBackColor = False
        '
        'VersionLabel
        '
        resources.ApplyResources(Me.VersionLabel, StringTable.GetString(164680))
        Me.VersionLabel.Name = StringTable.GetString(164680)
        '
        'RegionLabel
        '
        resources.ApplyResources(Me.RegionLabel, StringTable.GetString(164695))
        Me.RegionLabel.Name = StringTable.GetString(164695)
        '
        'EmployeeIdTextBox
        '
        resources.ApplyResources(Me.EmployeeIdTextBox, StringTable.GetString(164710))
        Me.EmployeeIdTextBox.Name = StringTable.GetString(164710)
        Me.ContextHelpProvider.SetShowHelp(Me.EmployeeIdTextBox, CType(resources.GetObject(StringTable.GetString(164755)), Boolean))
        '
        'ContactLabel
        '
        resources.ApplyResources(Me.ContactLabel, StringTable.GetString(228))
        Me.ContactLabel.Name = StringTable.GetString(228)
        Me.ContextHelpProvider.SetShowHelp(Me.ContactLabel, CType(resources.GetObject(StringTable.GetString(33848)), Boolean))
        '
        'AdvancedGroupBox2
        '
        Me.AdvancedGroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.AdvancedGroupBox2.Controls.Add(Me.AdvancedLabel)
        Me.AdvancedGroupBox2.Controls.Add(Me.CancelButton2)
        resources.ApplyResources(Me.AdvancedGroupBox2, StringTable.GetString(164818))
        Me.AdvancedGroupBox2.Name = StringTable.GetString(164818)
        Me.AdvancedGroupBox2.TabStop = False
        '
        'AdvancedLabel
        '
        resources.ApplyResources(Me.AdvancedLabel, StringTable.GetString(164837))
        Me.AdvancedLabel.Name = StringTable.GetString(164837)
        '
        'CancelButton2
        '
        resources.ApplyResources(Me.CancelButton2, StringTable.GetString(19131))
        Me.CancelButton2.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton2.Name = StringTable.GetString(19131)
        Me.CancelButton2.UseVisualStyleBackColor = True
        '
        'StorageGroupBox
        '
        Me.StorageGroupBox.BackColor = System.Drawing.SystemColors.Control
        Me.StorageGroupBox.Controls.Add(Me.StorageLabel)
        Me.StorageGroupBox.Controls.Add(Me.BrowseButton)
        resources.ApplyResources(Me.StorageGroupBox, StringTable.GetString(164852))
        Me.StorageGroupBox.Name = StringTable.GetString(164852)
        Me.StorageGroupBox.TabStop = False
        '
        'StorageLabel
        '
        resources.ApplyResources(Me.StorageLabel, StringTable.GetString(164871))
        Me.StorageLabel.Name = StringTable.GetString(164871)
        '
        'BrowseButton
        '
        resources.ApplyResources(Me.BrowseButton, StringTable.GetString(164886))
        Me.BrowseButton.BackColor = System.Drawing.SystemColors.Control
        Me.BrowseButton.Name = StringTable.GetString(164886)
        Me.BrowseButton.UseVisualStyleBackColor = True
        '
        'ColorGroupBox
        '
        Me.ColorGroupBox.BackColor = System.Drawing.SystemColors.Control
        Me.ColorGroupBox.Controls.Add(Me.ColorLabel)
        Me.ColorGroupBox.Controls.Add(Me.ResetButton2)
        Me.ColorGroupBox.Controls.Add(Me.ResetLabel)
        Me.ColorGroupBox.Controls.Add(Me.OkButton)
        resources.ApplyResources(Me.ColorGroupBox, StringTable.GetString(164901))
        Me.ColorGroupBox.Name = StringTable.GetString(164901)
        Me.ColorGroupBox.TabStop = False
        '
        'ColorLabel
        '
        resources.ApplyResources(Me.ColorLabel, StringTable.GetString(164922))
        Me.ColorLabel.Name = StringTable.GetString(164922)
        '
        'ResetButton2
        '
        resources.ApplyResources(Me.ResetButton2, StringTable.GetString(164937))
        Me.ResetButton2.BackColor = System.Drawing.SystemColors.Control
        Me.ResetButton2.Name = StringTable.GetString(164937)
        Me.ResetButton2.UseVisualStyleBackColor = True
        '
        'ResetLabel
        '
        resources.ApplyResources(Me.ResetLabel, StringTable.GetString(164952))
        Me.ResetLabel.Name = StringTable.GetString(164952)
        '
        'OkButton
        '
        resources.ApplyResources(Me.OkButton, StringTable.GetString(164967))
        Me.OkButton.BackColor = System.Drawing.SystemColors.Control
        Me.OkButton.Name = StringTable.GetString(164967)
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'FontGroupBox
        '
        Me.FontGroupBox.BackColor = System.Drawing.SystemColors.Control
        Me.FontGroupBox.Controls.Add(Me.FontLabel)
        Me.FontGroupBox.Controls.Add(Me.FontButton)
        resources.ApplyResources(Me.FontGroupBox, StringTable.GetString(164982))
        Me.FontGroupBox.Name = StringTable.GetString(164982)
        Me.FontGroupBox.TabStop = False
        '
        'FontLabel
        '
        resources.ApplyResources(Me.FontLabel, StringTable.GetString(165003))
        Me.FontLabel.Name = StringTable.GetString(165003)
        '
        'FontButton
        '
        resources.ApplyResources(Me.FontButton, StringTable.GetString(165018))
        Me.FontButton.BackColor = System.Drawing.SystemColors.Control
        Me.FontButton.Name = StringTable.GetString(165018)
        Me.FontButton.UseVisualStyleBackColor = True
        '
        'PreviewPanel
        '
        Me.PreviewPanel.BackColor = System.Drawing.SystemColors.Control
        Me.PreviewPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PreviewPanel.Controls.Add(Me.PreviewLabel)
        resources.ApplyResources(Me.PreviewPanel, StringTable.GetString(5315))
        Me.PreviewPanel.Name = StringTable.GetString(5315)
        '
        'PreviewLabel
        '
        resources.ApplyResources(Me.PreviewLabel, StringTable.GetString(37385))
        Me.PreviewLabel.Name = StringTable.GetString(37385)
        '
        'ShortcutGroupBox
        '
        Me.ShortcutGroupBox.BackColor = System.Drawing.SystemColors.Control
        Me.ShortcutGroupBox.Controls.Add(Me.ShortcutLabel)
        Me.ShortcutGroupBox.Controls.Add(Me.ShortcutButton)
        resources.ApplyResources(Me.ShortcutGroupBox, StringTable.GetString(165033))
        Me.ShortcutGroupBox.Name = StringTable.GetString(165033)
        Me.ShortcutGroupBox.TabStop = False
        '
        'ShortcutLabel
        '
        resources.ApplyResources(Me.ShortcutLabel, StringTable.GetString(165054))
        Me.ShortcutLabel.Name = StringTable.GetString(165054)
        '
        'ShortcutButton
        '
        resources.ApplyResources(Me.ShortcutButton, StringTable.GetString(165069))
        Me.ShortcutButton.Name = StringTable.GetString(165069)
        '
        'NotesTextBox
        '
        resources.ApplyResources(Me.NotesTextBox, StringTable.GetString(165084))
        Me.NotesTextBox.BackColor = System.Drawing.Color.White
        Me.NotesTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NotesTextBox.DetectUrls = False
        Me.NotesTextBox.ForeColor = System.Drawing.Color.Black
        Me.NotesTextBox.Name = StringTable.GetString(165084)
        Me.NotesTextBox.ReadOnly = True
        '
        'OptionsForm
        '
        resources.ApplyResources(Me, StringTable.GetString(509))
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        MyBase.CancelButton = Me.ApplyButton
        Me.Controls.Add(Me.NotesTextBox)
        Me.Controls.Add(Me.MainDockingTab)
        Me.Controls.Add(Me.ApplyButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        MyBase.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringTable.GetString(165129)
        Me.ShowInTaskbar = False
        CType(Me.MainDockingTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainDockingTab.ResumeLayout(False)
        Me.MainTabPage2.ResumeLayout(False)
        Me.MainTabPage2.PerformLayout()
        Me.ThirdTabPage.ResumeLayout(False)
        Me.OptionsGroup.ResumeLayout(False)
        Me.OptionsGroup.PerformLayout()
        CType(Me.QuantityEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TimeoutGroupBox.ResumeLayout(False)
        Me.TimeoutGroupBox.PerformLayout()
        CType(Me.RetryNumericEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimeoutNumericEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockTab3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.NumericEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.DockTab2.ResumeLayout(False)
        Me.DetailsGroup.ResumeLayout(False)
        Me.DetailsGroup.PerformLayout()
        CType(Me.PercentageNumericEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.SettingsTabPage.ResumeLayout(False)
        Me.OptionsGroupBox.ResumeLayout(False)
        Me.OptionsGroupBox.PerformLayout()
        CType(Me.SecondaryHoursEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ScheduleGroupBox.ResumeLayout(False)
        Me.ScheduleGroupBox.PerformLayout()
        CType(Me.PortNumericEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SecondTabPage.ResumeLayout(False)
        Me.LoggingGroupBox.ResumeLayout(False)
        Me.AdvancedGroupBox.ResumeLayout(False)
        Me.NetworkGroupBox2.ResumeLayout(False)
        Me.ContentPanel.ResumeLayout(False)
        Me.GeneralGroupBox.ResumeLayout(False)
        Me.GeneralTabPage.ResumeLayout(False)
        Me.ResultGroupBox.ResumeLayout(False)
        Me.ResultGroupBox.PerformLayout()
        Me.NetworkGroupBox.ResumeLayout(False)
        Me.AdvancedTabPage.ResumeLayout(False)
        Me.AdvancedTabPage.PerformLayout()
        Me.DockTab1.ResumeLayout(False)
        Me.DockTab1.PerformLayout()
        Me.ContentPanel2.ResumeLayout(False)
        Me.DetailsPanel.ResumeLayout(False)
        Me.DetailsPanel.PerformLayout()
        Me.FilePanel.ResumeLayout(False)
        Me.FilePanel.PerformLayout()
        Me.MainTabPage.ResumeLayout(False)
        Me.MainTabPage.PerformLayout()
        Me.AdvancedGroupBox2.ResumeLayout(False)
        Me.StorageGroupBox.ResumeLayout(False)
        Me.ColorGroupBox.ResumeLayout(False)
        Me.FontGroupBox.ResumeLayout(False)
        Me.PreviewPanel.ResumeLayout(False)
        Me.ShortcutGroupBox.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' Sits on ThirdTabPage, whose page background is PowderBlue while its tab is drawn in
    ''' SystemColors.Control, and holds NotesLabel, UnitLabel and QuantityEdit. TabStop is False, so
    ''' Tab moves straight into its children.
    ''' </summary>
    Friend WithEvents OptionsGroup As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Shares its Tag string with TaxLabel. UnitLabel shares a Tag with OptionsGroup, and
    ''' DiscountLabel shares one with DetailsGroup.
    ''' </summary>
    Friend WithEvents NotesLabel As System.Windows.Forms.Label
    Friend WithEvents UnitLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' Edit format type and inherit flags come from resources. The same holds for the other
    ''' C1NumericEdit fields, and each is wrapped in BeginInit and EndInit.
    ''' </summary>
    Friend WithEvents QuantityEdit As C1.Win.C1Input.C1NumericEdit
    ''' <summary>
    ''' Has a Maroon page background, but its tab uses SystemColors.Control whether selected or not.
    ''' It holds SaveButton2, GroupBox4 and GroupBox3, and is the third page added to
    ''' MainDockingTab; SelectedIndex 0 opens the dialog on MainTabPage2 instead.
    ''' </summary>
    Friend WithEvents DockTab3 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents SaveButton2 As System.Windows.Forms.Button
    ''' <summary>
    ''' Sits in GroupBox4 with NumericEdit2, CheckBox7 to CheckBox9 and RadioButton4 and
    ''' RadioButton5. Each of these controls reads its help-provider ShowHelp flag from resources.
    ''' </summary>
    Friend WithEvents NumericEdit1 As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents NumericEdit2 As C1.Win.C1Input.C1NumericEdit
    ''' <summary>
    ''' Checked by default within GroupBox4.
    ''' </summary>
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Checked by default. It is one of four exclusive choices inside GroupBox3.
    ''' </summary>
    Friend WithEvents ExcusedRadio As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' AbsentRadio and LateRadio each read a ShowHelp flag from resources. PresentRadio gets no
    ''' SetShowHelp call.
    ''' </summary>
    Friend WithEvents AbsentRadio As System.Windows.Forms.RadioButton
    Friend WithEvents LateRadio As System.Windows.Forms.RadioButton
    Friend WithEvents PresentRadio As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Has a NavajoWhite page background. It holds DetailsGroup, Button3, GroupBox2 and GroupBox1,
    ''' each with its own radio or check set.
    ''' </summary>
    Friend WithEvents DockTab2 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents DetailsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents TaxLabel As System.Windows.Forms.Label
    Friend WithEvents DiscountLabel As System.Windows.Forms.Label
    Friend WithEvents PercentageNumericEdit As C1.Win.C1Input.C1NumericEdit
    ''' <summary>
    ''' Is the only box in GroupBox2 that starts unchecked. Its Tag is an empty literal, as is
    ''' GroupBox2's own Tag.
    ''' </summary>
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Sets both Checked and CheckState to Checked, as do CheckBox6, CheckBox4 and CheckBox5.
    ''' </summary>
    Friend WithEvents AllowOvertimeCheckBox As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Belongs to GroupBox1 with BiWeeklyRadio, RadioButton1 and RadioButton2. It is the only one
    ''' of the four that gets a ShowHelp flag.
    ''' </summary>
    Friend WithEvents ModeRadio As System.Windows.Forms.RadioButton
    Friend WithEvents BiWeeklyRadio As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Checked by default within GroupBox1.
    ''' </summary>
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Shadows hides Form.CancelButton. This field is an ordinary button inside AdvancedGroupBox.
    ''' The form's Escape-key button is set through MyBase.CancelButton and is ApplyButton, so
    ''' assigning Me.CancelButton never changes which button answers Escape.
    ''' </summary>
    Friend Shadows WithEvents CancelButton As System.Windows.Forms.Button
    ''' <summary>
    ''' Shadows hides the Form.HelpButton property. This field is a plain button inside
    ''' GeneralGroupBox. The caption-bar help button is switched on separately through
    ''' MyBase.HelpButton = True.
    ''' </summary>
    Friend Shadows WithEvents HelpButton As System.Windows.Forms.Button
    ''' <summary>
    ''' Uses a white background and a FixedSingle border, so it reads as a boxed display field on
    ''' AdvancedTabPage.
    ''' </summary>
    Friend WithEvents CustomerLabel As System.Windows.Forms.Label
    Friend WithEvents DateLabel As System.Windows.Forms.Label
    Friend WithEvents BalanceTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    Friend WithEvents ApprovedCheck As System.Windows.Forms.CheckBox
    Friend WithEvents InputTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SelectButton As System.Windows.Forms.Button
    ''' <summary>
    ''' Holds ContentPanel2, DetailsPanel, Button7 to Button13 and Label7 to Label10. Button7 and
    ''' Label7 are given the same Tag string.
    ''' </summary>
    Friend WithEvents DockTab1 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents ContentPanel2 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Its nine items come from resources, so their text and order are changed there, not in code.
    ''' </summary>
    Friend WithEvents EntryListBox As System.Windows.Forms.ListBox
    ''' <summary>
    ''' Shares ContentPanel2 with EntryListBox. It has an AliceBlue background with a FixedSingle
    ''' border.
    ''' </summary>
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents DetailsPanel As System.Windows.Forms.Panel
    ''' <summary>
    ''' Shows red text on white inside DetailsPanel, alongside the file choice radios.
    ''' </summary>
    Friend WithEvents NotFoundLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' Takes its Tag through resources.GetString, while most other Tags here come straight from
    ''' StringTable. It groups AmountLabel, CancelButton3 and FilePathTextBox.
    ''' </summary>
    Friend WithEvents FilePanel As System.Windows.Forms.Panel
    Friend WithEvents AmountLabel As System.Windows.Forms.Label
    Friend WithEvents CancelButton3 As System.Windows.Forms.Button
    ''' <summary>
    ''' Read-only, so its value changes only through code. It is data-bound to My.MySettings.Default
    ''' with OnPropertyChanged, so the setting is written as soon as the bound property changes.
    ''' Text is also assigned from EmailTemplateTeacherSchedule after the binding is added. It
    ''' shares its Tag string with AmountLabel.
    ''' </summary>
    Friend WithEvents FilePathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DescriptionLabel2 As System.Windows.Forms.Label
    ''' <summary>
    ''' Neither this nor NoFileRadio starts checked, so the DetailsPanel pair opens with no
    ''' selection.
    ''' </summary>
    Friend WithEvents ExistingFileRadio As System.Windows.Forms.RadioButton
    Friend WithEvents NoFileRadio As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Has a LemonChiffon page background and is the last of the ten pages added to MainDockingTab.
    ''' </summary>
    Friend WithEvents MainTabPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents PrintButton As System.Windows.Forms.Button
    Friend WithEvents TotalLabel As System.Windows.Forms.Label
    Friend WithEvents ExitButton As System.Windows.Forms.Button
    Friend WithEvents RemarkLabel As System.Windows.Forms.Label
    Friend WithEvents HelpButton2 As System.Windows.Forms.Button
    Friend WithEvents VersionLabel As System.Windows.Forms.Label
    Friend WithEvents RegionLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' Reads its help-provider ShowHelp flag from resources, as do the buttons and labels around it
    ''' on MainTabPage.
    ''' </summary>
    Friend WithEvents EmployeeIdTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ContactLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' Read-only, and DetectUrls is False, so URLs in its text are not turned into clickable links.
    ''' It is added directly to the form, beside MainDockingTab.
    ''' </summary>
    Friend WithEvents NotesTextBox As System.Windows.Forms.RichTextBox
End Class
