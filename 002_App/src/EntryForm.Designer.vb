Partial Class EntryForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EntryForm))
        Me.ErrorIndicator = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.CommandHolder = New C1.Win.C1Command.C1CommandHolder
        Me.PrimaryCommand = New C1.Win.C1Command.C1Command
        Me.ApplyCommand = New C1.Win.C1Command.C1Command
        Me.ExportCommand = New C1.Win.C1Command.C1Command
        Me.PrintCommand = New C1.Win.C1Command.C1Command
        Me.HelpCommand = New C1.Win.C1Command.C1Command
        Me.RefreshCommand = New C1.Win.C1Command.C1Command
        Me.CloseCommand2 = New C1.Win.C1Command.C1Command
        Me.FilterCommand = New C1.Win.C1Command.C1Command
        Me.SearchCommand = New C1.Win.C1Command.C1Command
        Me.ViewCommand = New C1.Win.C1Command.C1Command
        Me.SortCommand = New C1.Win.C1Command.C1Command
        Me.GroupCommand = New C1.Win.C1Command.C1Command
        Me.ToolbarCommand = New C1.Win.C1Command.C1Command
        Me.StatusCommand = New C1.Win.C1Command.C1Command
        Me.SaveCommand = New C1.Win.C1Command.C1Command
        Me.PrintCommand2 = New C1.Win.C1Command.C1Command
        Me.CloseCommand = New C1.Win.C1Command.C1Command
        Me.NotesTextBox3 = New System.Windows.Forms.TextBox
        Me.TitleLabel2 = New System.Windows.Forms.Label
        Me.SubtitleLabel2 = New System.Windows.Forms.Label
        Me.DescriptionLabel = New System.Windows.Forms.Label
        Me.MainToolBar = New C1.Win.C1Command.C1ToolBar
        Me.ReportLink = New C1.Win.C1Command.C1CommandLink
        Me.SaveCommandLink = New C1.Win.C1Command.C1CommandLink
        Me.PrintCommandLink = New C1.Win.C1Command.C1CommandLink
        Me.ViewLink = New C1.Win.C1Command.C1CommandLink
        Me.SortLink = New C1.Win.C1Command.C1CommandLink
        Me.GroupLink = New C1.Win.C1Command.C1CommandLink
        Me.ExportLink = New C1.Win.C1Command.C1CommandLink
        Me.ToolbarLink = New C1.Win.C1Command.C1CommandLink
        Me.NotesTextBox2 = New System.Windows.Forms.TextBox
        Me.FooterLabel = New System.Windows.Forms.Label
        Me.RemarkLabel = New System.Windows.Forms.Label
        Me.AmountLabel = New System.Windows.Forms.Label
        Me.StateLabel = New System.Windows.Forms.Label
        Me.CategoryDropDown = New C1.Win.C1Input.C1DropDownControl
        Me.CityLabel = New System.Windows.Forms.Label
        Me.FooterPanel = New System.Windows.Forms.Panel
        Me.EmailInput = New C1.Win.C1Input.C1TextBox
        Me.CodeInput = New C1.Win.C1Input.C1TextBox
        Me.HeaderLabel = New System.Windows.Forms.Label
        Me.EndDateTextBox = New C1.Win.C1Input.C1TextBox
        Me.DiscountTextBox = New C1.Win.C1Input.C1TextBox
        Me.OptionsGroupBox = New System.Windows.Forms.GroupBox
        Me.ContentPanel = New System.Windows.Forms.Panel
        Me.ReferenceTextBox = New System.Windows.Forms.TextBox
        Me.NameTextBox2 = New System.Windows.Forms.TextBox
        Me.NameLabel2 = New System.Windows.Forms.Label
        Me.DateLabel2 = New System.Windows.Forms.Label
        Me.DetailsPanel = New System.Windows.Forms.Panel
        Me.DefaultGenderRadio = New System.Windows.Forms.RadioButton
        Me.FirstRadio = New System.Windows.Forms.RadioButton
        Me.RelativeRadio = New System.Windows.Forms.RadioButton
        Me.ValueLabel = New System.Windows.Forms.Label
        Me.HeaderPanel = New System.Windows.Forms.Panel
        Me.CloseButton = New System.Windows.Forms.Button
        Me.TitleLabel3 = New System.Windows.Forms.Label
        Me.SubtitleLabel = New System.Windows.Forms.Label
        Me.AgeTextBox = New System.Windows.Forms.TextBox
        Me.EnableCheckBox = New System.Windows.Forms.CheckBox
        Me.ActiveCheckBox = New System.Windows.Forms.CheckBox
        Me.StatusLabel = New System.Windows.Forms.Label
        Me.ArchivedCheckBox = New System.Windows.Forms.CheckBox
        Me.ActiveCheck2 = New System.Windows.Forms.CheckBox
        Me.DescriptionTextBox = New System.Windows.Forms.TextBox
        Me.BirthDateInput = New C1.Win.C1Input.C1DateEdit
        Me.StartDateLabel = New System.Windows.Forms.Label
        Me.MainPanel = New System.Windows.Forms.Panel
        Me.StatusCombo = New System.Windows.Forms.ComboBox
        Me.CategoryCombo = New System.Windows.Forms.ComboBox
        Me.ActiveCheck = New System.Windows.Forms.CheckBox
        Me.PeriodLabel = New System.Windows.Forms.Label
        Me.QuantityBox = New C1.Win.C1Input.C1TextBox
        Me.DiscountBox = New C1.Win.C1Input.C1TextBox
        Me.PriceBox = New C1.Win.C1Input.C1TextBox
        Me.NoteLabel = New System.Windows.Forms.Label
        Me.PeriodCombo = New System.Windows.Forms.ComboBox
        Me.AmountTextBox = New System.Windows.Forms.TextBox
        Me.AmountLabel2 = New System.Windows.Forms.Label
        Me.TypeCombo = New System.Windows.Forms.ComboBox
        Me.NameTextBox = New System.Windows.Forms.TextBox
        Me.TitleLabel = New System.Windows.Forms.Label
        Me.StatusLabel2 = New System.Windows.Forms.Label
        Me.DateTextBox = New System.Windows.Forms.TextBox
        Me.DateLabel = New System.Windows.Forms.Label
        Me.TotalLabel = New System.Windows.Forms.Label
        Me.NotesTextBox = New System.Windows.Forms.TextBox
        Me.ItemLabel = New System.Windows.Forms.Label
        Me.ItemTextBox = New System.Windows.Forms.TextBox
        Me.AmountTextBox2 = New C1.Win.C1Input.C1TextBox
        Me.MaxValueTextBox = New C1.Win.C1Input.C1TextBox
        Me.MinValueTextBox = New C1.Win.C1Input.C1TextBox
        Me.CategoryDropDown2 = New C1.Win.C1Input.C1DropDownControl
        Me.CodeTextBox = New System.Windows.Forms.TextBox
        Me.RemarkTextBox = New System.Windows.Forms.TextBox
        Me.AddressTextBox = New System.Windows.Forms.TextBox
        Me.PhoneTextBox = New System.Windows.Forms.TextBox
        Me.EmailTextBox = New System.Windows.Forms.TextBox
        Me.FaxTextBox = New System.Windows.Forms.TextBox
        Me.ZipCodeTextBox = New System.Windows.Forms.TextBox
        Me.CityTextBox = New System.Windows.Forms.TextBox
        Me.StateTextBox = New System.Windows.Forms.TextBox
        Me.CodeLabel = New System.Windows.Forms.Label
        Me.NameLabel = New System.Windows.Forms.Label
        Me.AddressLabel = New System.Windows.Forms.Label
        Me.PhoneLabel = New System.Windows.Forms.Label
        Me.EmailLabel = New System.Windows.Forms.Label
        Me.FaxLabel = New System.Windows.Forms.Label
        Me.ZipCodeLabel = New System.Windows.Forms.Label
        Me.DetailTabs = New C1.Win.C1Command.C1DockingTab
        Me.DetailsPage = New C1.Win.C1Command.C1DockingTabPage
        Me.ConfirmButton = New System.Windows.Forms.Button
        Me.OptionsGroupBox2 = New System.Windows.Forms.GroupBox
        Me.ItemsGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.DetailsTabPage = New C1.Win.C1Command.C1DockingTabPage
        Me.DetailsTab = New C1.Win.C1Command.C1DockingTabPage
        Me.OptionsGroup = New System.Windows.Forms.GroupBox
        Me.ItemGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.HelpHints = New System.Windows.Forms.HelpProvider
        CType(Me.ErrorIndicator, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommandHolder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CategoryDropDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FooterPanel.SuspendLayout()
        CType(Me.EmailInput, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CodeInput, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EndDateTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DiscountTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OptionsGroupBox.SuspendLayout()
        Me.ContentPanel.SuspendLayout()
        Me.DetailsPanel.SuspendLayout()
        Me.HeaderPanel.SuspendLayout()
        CType(Me.BirthDateInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainPanel.SuspendLayout()
        CType(Me.QuantityBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DiscountBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PriceBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AmountTextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MaxValueTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MinValueTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CategoryDropDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DetailTabs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DetailTabs.SuspendLayout()
        Me.DetailsPage.SuspendLayout()
        Me.OptionsGroupBox2.SuspendLayout()
        CType(Me.ItemsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DetailsTabPage.SuspendLayout()
        Me.DetailsTab.SuspendLayout()
        Me.OptionsGroup.SuspendLayout()
        CType(Me.ItemGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ErrorIndicator
        '
        Me.ErrorIndicator.ContainerControl = Me
        '
        'CommandHolder
        '
        Dim ctrlCommand1 As Integer = Me.CommandHolder.Commands.Add(Me.PrimaryCommand)
        Dim ctrlCommand2 As Integer = Me.CommandHolder.Commands.Add(Me.PrimaryCommand)
        Dim ctrlCommand3 As Integer = Me.CommandHolder.Commands.Add(Me.PrimaryCommand)
        Dim ctrlCommand4 As Integer = Me.CommandHolder.Commands.Add(Me.PrimaryCommand)
        Dim ctrlCommand5 As Integer = Me.CommandHolder.Commands.Add(Me.ApplyCommand)
        Dim ctrlCommand6 As Integer = Me.CommandHolder.Commands.Add(Me.ApplyCommand)
        Dim ctrlCommand7 As Integer = Me.CommandHolder.Commands.Add(Me.ExportCommand)
        Dim ctrlCommand8 As Integer = Me.CommandHolder.Commands.Add(Me.ExportCommand)
        Dim ctrlCommand9 As Integer = Me.CommandHolder.Commands.Add(Me.ExportCommand)
        Dim ctrlCommand10 As Integer = Me.CommandHolder.Commands.Add(Me.PrintCommand)
        Dim ctrlCommand11 As Integer = Me.CommandHolder.Commands.Add(Me.PrintCommand)
        Dim ctrlCommand12 As Integer = Me.CommandHolder.Commands.Add(Me.PrintCommand)
        Dim ctrlCommand13 As Integer = Me.CommandHolder.Commands.Add(Me.HelpCommand)
        Dim ctrlCommand14 As Integer = Me.CommandHolder.Commands.Add(Me.HelpCommand)
        Dim ctrlCommand15 As Integer = Me.CommandHolder.Commands.Add(Me.RefreshCommand)
        Dim ctrlCommand16 As Integer = Me.CommandHolder.Commands.Add(Me.RefreshCommand)
        Dim ctrlCommand17 As Integer = Me.CommandHolder.Commands.Add(Me.CloseCommand2)
        Dim ctrlCommand18 As Integer = Me.CommandHolder.Commands.Add(Me.CloseCommand2)
        Dim ctrlCommand19 As Integer = Me.CommandHolder.Commands.Add(Me.FilterCommand)
        Dim ctrlCommand20 As Integer = Me.CommandHolder.Commands.Add(Me.FilterCommand)
        Dim ctrlCommand21 As Integer = Me.CommandHolder.Commands.Add(Me.SearchCommand)
        Dim ctrlCommand22 As Integer = Me.CommandHolder.Commands.Add(Me.ViewCommand)
        Dim ctrlCommand23 As Integer = Me.CommandHolder.Commands.Add(Me.ViewCommand)
        Dim ctrlCommand24 As Integer = Me.CommandHolder.Commands.Add(Me.SortCommand)
        Dim ctrlCommand25 As Integer = Me.CommandHolder.Commands.Add(Me.SortCommand)
        Dim ctrlCommand26 As Integer = Me.CommandHolder.Commands.Add(Me.GroupCommand)
        Dim ctrlCommand27 As Integer = Me.CommandHolder.Commands.Add(Me.ToolbarCommand)
        Dim ctrlCommand28 As Integer = Me.CommandHolder.Commands.Add(Me.StatusCommand)
        Dim ctrlCommand29 As Integer = Me.CommandHolder.Commands.Add(Me.SaveCommand)
        Dim ctrlCommand30 As Integer = Me.CommandHolder.Commands.Add(Me.SaveCommand)
        Dim ctrlCommand31 As Integer = Me.CommandHolder.Commands.Add(Me.PrintCommand2)
        Dim ctrlCommand32 As Integer = Me.CommandHolder.Commands.Add(Me.CloseCommand)
        Me.CommandHolder.Owner = Me
        '
        'PrimaryCommand
        '
        Me.PrimaryCommand.Image = CType(resources.GetObject("ba8243fdf4551a4de5c6926537cb856d8"), System.Drawing.Image)
        Me.PrimaryCommand.Name = "C1Command11"
        resources.ApplyResources(Me.PrimaryCommand, "C1Command11")
        '
        'ApplyCommand
        '
        Me.ApplyCommand.Icon = CType(resources.GetObject("bd87b1af8c7688d4b842395cf89916067"), System.Drawing.Icon)
        Me.ApplyCommand.Name = "C1Command21"
        resources.ApplyResources(Me.ApplyCommand, "C1Command21")
        '
        'ExportCommand
        '
        Me.ExportCommand.Image = CType(resources.GetObject("b917278688c462f81d22cb4e9379787e1"), System.Drawing.Image)
        Me.ExportCommand.Name = "C1Command31"
        resources.ApplyResources(Me.ExportCommand, "C1Command31")
        Me.ExportCommand.Visible = False
        '
        'PrintCommand
        '
        Me.PrintCommand.Image = CType(resources.GetObject("b30dc61bf2f4d115eff8f9fdd4b3f02c4"), System.Drawing.Image)
        Me.PrintCommand.Name = "C1Command41"
        resources.ApplyResources(Me.PrintCommand, "C1Command41")
        Me.PrintCommand.Visible = False
        '
        'HelpCommand
        '
        Me.HelpCommand.Name = "C1Command51"
        resources.ApplyResources(Me.HelpCommand, "C1Command51")
        '
        'RefreshCommand
        '
        Me.RefreshCommand.Name = "C1Command61"
        resources.ApplyResources(Me.RefreshCommand, "C1Command61")
        '
        'CloseCommand2
        '
        Me.CloseCommand2.Name = "C1Command81"
        resources.ApplyResources(Me.CloseCommand2, "C1Command81")
        '
        'FilterCommand
        '
        Me.FilterCommand.Image = CType(resources.GetObject("b96d88303b2a4e31ea57b0c1e956f54ff"), System.Drawing.Image)
        Me.FilterCommand.Name = "C1Command91"
        resources.ApplyResources(Me.FilterCommand, "C1Command91")
        '
        'SearchCommand
        '
        Me.SearchCommand.Icon = CType(resources.GetObject("bd4023a7dd67b7e92bfc21ddf6f297881"), System.Drawing.Icon)
        Me.SearchCommand.Name = "C1Command101"
        resources.ApplyResources(Me.SearchCommand, "C1Command101")
        '
        'ViewCommand
        '
        Me.ViewCommand.Image = CType(resources.GetObject("b2dffc07e3062d2af9add590b2c669a3b"), System.Drawing.Image)
        Me.ViewCommand.Name = "C1Command111"
        resources.ApplyResources(Me.ViewCommand, "C1Command111")
        '
        'SortCommand
        '
        Me.SortCommand.Image = CType(resources.GetObject("b2e9d2970f7d9a3acb3a57feae97bde19"), System.Drawing.Image)
        Me.SortCommand.Name = "C1Command121"
        resources.ApplyResources(Me.SortCommand, "C1Command121")
        '
        'GroupCommand
        '
        Me.GroupCommand.Name = "C1Command141"
        resources.ApplyResources(Me.GroupCommand, "C1Command141")
        '
        'ToolbarCommand
        '
        Me.ToolbarCommand.Name = "C1Command151"
        resources.ApplyResources(Me.ToolbarCommand, "C1Command151")
        '
        'StatusCommand
        '
        Me.StatusCommand.Name = "C1Command161"
        resources.ApplyResources(Me.StatusCommand, "C1Command161")
        '
        'SaveCommand
        '
        Me.SaveCommand.Image = CType(resources.GetObject("b70a78406e20e8271dc51072bab789472"), System.Drawing.Image)
        Me.SaveCommand.Name = "C1Command181"
        resources.ApplyResources(Me.SaveCommand, "C1Command181")
        '
        'PrintCommand2
        '
        Me.PrintCommand2.Name = "C1Command201"
        resources.ApplyResources(Me.PrintCommand2, "C1Command201")
        '
        'CloseCommand
        '
        Me.CloseCommand.Name = "C1Command211"
        resources.ApplyResources(Me.CloseCommand, "C1Command211")
        '
        'NotesTextBox3
        '
        Me.NotesTextBox3.AcceptsReturn = True
        resources.ApplyResources(Me.NotesTextBox3, "c4f17a47316bfc8a29075e87b1633fd53")
        Me.NotesTextBox3.BackColor = System.Drawing.SystemColors.Window
        Me.NotesTextBox3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NotesTextBox3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.NotesTextBox3.Name = "c4f17a47316bfc8a29075e87b1633fd53"
        '
        'TitleLabel2
        '
        Me.TitleLabel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.TitleLabel2.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.TitleLabel2, "c5a9a7e1f103455d4d36e6d8016536d3f")
        Me.TitleLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TitleLabel2.Name = "c5a9a7e1f103455d4d36e6d8016536d3f"
        '
        'SubtitleLabel2
        '
        Me.SubtitleLabel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.SubtitleLabel2.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.SubtitleLabel2, "cb95cd9fb19a1ca7e91e8bdced537405b")
        Me.SubtitleLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SubtitleLabel2.Name = "cb95cd9fb19a1ca7e91e8bdced537405b"
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.DescriptionLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.DescriptionLabel, "ce08135526005c284a9cd29bc0bd18ae8")
        Me.DescriptionLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DescriptionLabel.Name = "ce08135526005c284a9cd29bc0bd18ae8"
        '
        'MainToolBar
        '
        Me.MainToolBar.ButtonLayoutVert = CType(0, C1.Win.C1Command.ButtonLayoutEnum)
        Me.MainToolBar.CommandHolder = Nothing
        Me.MainToolBar.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.ReportLink, Me.SaveCommandLink, Me.PrintCommandLink, Me.ViewLink, Me.SortLink, Me.GroupLink, Me.ExportLink, Me.ToolbarLink})
        resources.ApplyResources(Me.MainToolBar, "c92d48a9184412568bf794232c0d0f510")
        Me.MainToolBar.Movable = False
        Me.MainToolBar.Name = "c92d48a9184412568bf794232c0d0f510"
        '
        'ReportLink
        '
        Me.ReportLink.ButtonLook = CType(3, C1.Win.C1Command.ButtonLookFlags)
        Me.ReportLink.Command = Me.ApplyCommand
        Me.ReportLink.Delimiter = True
        resources.ApplyResources(Me.ReportLink, "c82d46b0662782d7e897d88d5d5c122df")
        '
        'SaveCommandLink
        '
        Me.SaveCommandLink.ButtonLook = CType(1, C1.Win.C1Command.ButtonLookFlags)
        Me.SaveCommandLink.Command = Me.PrintCommand2
        Me.SaveCommandLink.Delimiter = True
        Me.SaveCommandLink.SortOrder = 1
        resources.ApplyResources(Me.SaveCommandLink, "c98bccd1e218f47d6c701ef5bfdf8df9e")
        '
        'PrintCommandLink
        '
        Me.PrintCommandLink.ButtonLook = CType(1, C1.Win.C1Command.ButtonLookFlags)
        Me.PrintCommandLink.Command = Me.CloseCommand
        Me.PrintCommandLink.Delimiter = True
        Me.PrintCommandLink.SortOrder = 2
        '
        'ViewLink
        '
        Me.ViewLink.ButtonLook = CType(3, C1.Win.C1Command.ButtonLookFlags)
        Me.ViewLink.Command = Me.ExportCommand
        Me.ViewLink.Delimiter = True
        Me.ViewLink.SortOrder = 3
        '
        'SortLink
        '
        Me.SortLink.ButtonLook = CType(3, C1.Win.C1Command.ButtonLookFlags)
        Me.SortLink.Command = Me.PrintCommand
        Me.SortLink.SortOrder = 4
        '
        'GroupLink
        '
        Me.GroupLink.ButtonLook = CType(1, C1.Win.C1Command.ButtonLookFlags)
        Me.GroupLink.Command = Me.HelpCommand
        Me.GroupLink.Delimiter = True
        Me.GroupLink.SortOrder = 5
        resources.ApplyResources(Me.GroupLink, "cf318bd555f9e1ff2fd1b96fd6299c1a1")
        '
        'ExportLink
        '
        Me.ExportLink.ButtonLook = CType(1, C1.Win.C1Command.ButtonLookFlags)
        Me.ExportLink.Command = Me.RefreshCommand
        Me.ExportLink.Delimiter = True
        Me.ExportLink.SortOrder = 6
        resources.ApplyResources(Me.ExportLink, "cd2095871aee480b4e451c05707006366")
        '
        'ToolbarLink
        '
        Me.ToolbarLink.ButtonLook = CType(1, C1.Win.C1Command.ButtonLookFlags)
        Me.ToolbarLink.Command = Me.CloseCommand2
        Me.ToolbarLink.Delimiter = True
        Me.ToolbarLink.SortOrder = 7
        '
        'NotesTextBox2
        '
        Me.NotesTextBox2.AcceptsReturn = True
        Me.NotesTextBox2.BackColor = System.Drawing.SystemColors.Window
        Me.NotesTextBox2.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.NotesTextBox2, "c3c93aceec02fad2f76ce020a599491a5")
        Me.NotesTextBox2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.NotesTextBox2.Name = "c3c93aceec02fad2f76ce020a599491a5"
        '
        'FooterLabel
        '
        Me.FooterLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.FooterLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.FooterLabel, "c93789fb4d451db66612a610e9e574543")
        Me.FooterLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FooterLabel.Name = "c93789fb4d451db66612a610e9e574543"
        '
        'RemarkLabel
        '
        Me.RemarkLabel.BackColor = System.Drawing.Color.Transparent
        Me.RemarkLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.RemarkLabel, "c1810e929868876263b01746f18b46794")
        Me.RemarkLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RemarkLabel.Name = "c1810e929868876263b01746f18b46794"
        '
        'AmountLabel
        '
        Me.AmountLabel.BackColor = System.Drawing.Color.Transparent
        Me.AmountLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.AmountLabel, "c0c0115dc5c3183e633beb7e926f55c28")
        Me.AmountLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AmountLabel.Name = "c0c0115dc5c3183e633beb7e926f55c28"
        '
        'StateLabel
        '
        Me.StateLabel.BackColor = System.Drawing.Color.Transparent
        Me.StateLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.StateLabel, "c1caa39fdd87ec124972b5dc9c842f87f")
        Me.StateLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.StateLabel.Name = "c1caa39fdd87ec124972b5dc9c842f87f"
        '
        'CategoryDropDown
        '
        Me.CategoryDropDown.DropDownFormClassName = "A.c5591acc58dfec78c3b371ad20b365a37"
        resources.ApplyResources(Me.CategoryDropDown, "c0fcee3b52420b88630843dc4d0f36e46")
        Me.CategoryDropDown.InterceptArrowKeys = False
        Me.CategoryDropDown.MouseClickPassThrough = True
        Me.CategoryDropDown.Name = "c0fcee3b52420b88630843dc4d0f36e46"
        '
        'CityLabel
        '
        Me.CityLabel.BackColor = System.Drawing.Color.Transparent
        Me.CityLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.CityLabel, "ce68e72ab183ab7c0805f6a5a33e6c590")
        Me.CityLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CityLabel.Name = "ce68e72ab183ab7c0805f6a5a33e6c590"
        '
        'FooterPanel
        '
        Me.FooterPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.FooterPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FooterPanel.Controls.Add(Me.EmailInput)
        Me.FooterPanel.Controls.Add(Me.CodeInput)
        Me.FooterPanel.Controls.Add(Me.HeaderLabel)
        Me.FooterPanel.Controls.Add(Me.FooterLabel)
        Me.FooterPanel.Controls.Add(Me.NotesTextBox2)
        Me.FooterPanel.Controls.Add(Me.TitleLabel2)
        Me.FooterPanel.Controls.Add(Me.SubtitleLabel2)
        Me.FooterPanel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.FooterPanel, "cdc1088dfe1a0878e2185646af35f1342")
        Me.FooterPanel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FooterPanel.Name = "cdc1088dfe1a0878e2185646af35f1342"
        '
        'EmailInput
        '
        resources.ApplyResources(Me.EmailInput, "cddb8b17c873f29c2d2bffb121ab4d968")
        Me.EmailInput.DisplayFormat.CustomFormat = resources.GetString("cddb8b17c873f29c2d2bffb121ab4d968.DisplayFormat.CustomFormat")
        Me.EmailInput.DisplayFormat.FormatType = CType(resources.GetObject("cddb8b17c873f29c2d2bffb121ab4d968.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.EmailInput.DisplayFormat.Inherit = CType(resources.GetObject("cddb8b17c873f29c2d2bffb121ab4d968.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.EmailInput.EditFormat.CustomFormat = resources.GetString("cddb8b17c873f29c2d2bffb121ab4d968.EditFormat.CustomFormat")
        Me.EmailInput.EditFormat.Inherit = CType(resources.GetObject("cddb8b17c873f29c2d2bffb121ab4d968.EditFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.EmailInput.MaskInfo.SaveLiterals = False
        Me.EmailInput.Name = "cddb8b17c873f29c2d2bffb121ab4d968"
        '
        'CodeInput
        '
        resources.ApplyResources(Me.CodeInput, "c3d9b8053775a3f726970da8cdaa69894")
        Me.CodeInput.DisplayFormat.FormatType = CType(resources.GetObject("c3d9b8053775a3f726970da8cdaa69894.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.CodeInput.DisplayFormat.Inherit = CType(resources.GetObject("c3d9b8053775a3f726970da8cdaa69894.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.CodeInput.MaskInfo.SaveLiterals = False
        Me.CodeInput.Name = "c3d9b8053775a3f726970da8cdaa69894"
        '
        'HeaderLabel
        '
        Me.HeaderLabel.BackColor = System.Drawing.Color.White
        Me.HeaderLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.HeaderLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.HeaderLabel, "c33b072ff83a27961d48d02d0ceae3775")
        Me.HeaderLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HeaderLabel.Name = "c33b072ff83a27961d48d02d0ceae3775"
        '
        'EndDateTextBox
        '
        Me.EndDateTextBox.DisplayFormat.FormatType = CType(resources.GetObject("c6f330a019bd05f4adf5966cbe6ca67a8.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.EndDateTextBox.DisplayFormat.Inherit = CType(resources.GetObject("c6f330a019bd05f4adf5966cbe6ca67a8.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.EndDateTextBox, "c6f330a019bd05f4adf5966cbe6ca67a8")
        Me.EndDateTextBox.Name = "c6f330a019bd05f4adf5966cbe6ca67a8"
        '
        'DiscountTextBox
        '
        Me.DiscountTextBox.DisplayFormat.FormatType = CType(resources.GetObject("c8564db36dc404708e015115e7ea5dc39.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.DiscountTextBox.DisplayFormat.Inherit = CType(resources.GetObject("c8564db36dc404708e015115e7ea5dc39.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.DiscountTextBox, "c8564db36dc404708e015115e7ea5dc39")
        Me.DiscountTextBox.Name = "c8564db36dc404708e015115e7ea5dc39"
        '
        'OptionsGroupBox
        '
        Me.OptionsGroupBox.Controls.Add(Me.ContentPanel)
        Me.OptionsGroupBox.Controls.Add(Me.DetailsPanel)
        Me.OptionsGroupBox.Controls.Add(Me.HeaderPanel)
        resources.ApplyResources(Me.OptionsGroupBox, "c91968115ef547997deaf6096804761d6")
        Me.OptionsGroupBox.Name = "c91968115ef547997deaf6096804761d6"
        Me.OptionsGroupBox.TabStop = False
        '
        'ContentPanel
        '
        Me.ContentPanel.Controls.Add(Me.ReferenceTextBox)
        Me.ContentPanel.Controls.Add(Me.NameTextBox2)
        Me.ContentPanel.Controls.Add(Me.NameLabel2)
        Me.ContentPanel.Controls.Add(Me.DateLabel2)
        resources.ApplyResources(Me.ContentPanel, "c43c9fc507f1c17c37f16b0edeef319d1")
        Me.ContentPanel.Name = "c43c9fc507f1c17c37f16b0edeef319d1"
        '
        'ReferenceTextBox
        '
        Me.ReferenceTextBox.AcceptsReturn = True
        Me.ReferenceTextBox.BackColor = System.Drawing.Color.White
        Me.ReferenceTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ReferenceTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.ReferenceTextBox, "c8a2739acdc1b022b09c6b514e0d052d5")
        Me.ReferenceTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ReferenceTextBox.Name = "c8a2739acdc1b022b09c6b514e0d052d5"
        Me.ReferenceTextBox.Tag = "S0046"
        '
        'NameTextBox2
        '
        Me.NameTextBox2.AcceptsReturn = True
        Me.NameTextBox2.BackColor = System.Drawing.Color.White
        Me.NameTextBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameTextBox2.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.NameTextBox2, "ce51b5287adcd2cb89d4845e492a2922c")
        Me.NameTextBox2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.NameTextBox2.Name = "ce51b5287adcd2cb89d4845e492a2922c"
        Me.NameTextBox2.Tag = "L0037"
        '
        'NameLabel2
        '
        resources.ApplyResources(Me.NameLabel2, "ceeea1bed0c5e0ae61722945e8d6b0289")
        Me.NameLabel2.Name = "ceeea1bed0c5e0ae61722945e8d6b0289"
        '
        'DateLabel2
        '
        resources.ApplyResources(Me.DateLabel2, "ca687ad96f6a7a2b73f596f9117859988")
        Me.DateLabel2.Name = "ca687ad96f6a7a2b73f596f9117859988"
        '
        'DetailsPanel
        '
        Me.DetailsPanel.BackColor = System.Drawing.SystemColors.Control
        Me.DetailsPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DetailsPanel.Controls.Add(Me.DefaultGenderRadio)
        Me.DetailsPanel.Controls.Add(Me.FirstRadio)
        Me.DetailsPanel.Controls.Add(Me.RelativeRadio)
        Me.DetailsPanel.Controls.Add(Me.ValueLabel)
        Me.DetailsPanel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.DetailsPanel, "c8610c719122da2e84507b29e897dfb0f")
        Me.DetailsPanel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DetailsPanel.Name = "c8610c719122da2e84507b29e897dfb0f"
        '
        'DefaultGenderRadio
        '
        Me.DefaultGenderRadio.BackColor = System.Drawing.SystemColors.Control
        Me.DefaultGenderRadio.Checked = True
        Me.DefaultGenderRadio.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.DefaultGenderRadio, "cd44a73d46baa5f54279e3ee4ef615145")
        Me.DefaultGenderRadio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DefaultGenderRadio.Name = "cd44a73d46baa5f54279e3ee4ef615145"
        Me.DefaultGenderRadio.TabStop = True
        Me.DefaultGenderRadio.UseVisualStyleBackColor = False
        '
        'FirstRadio
        '
        Me.FirstRadio.BackColor = System.Drawing.SystemColors.Control
        Me.FirstRadio.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.FirstRadio, "c791ceeda8be7854d8b00ef7278abbf2d")
        Me.FirstRadio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FirstRadio.Name = "c791ceeda8be7854d8b00ef7278abbf2d"
        Me.FirstRadio.TabStop = True
        Me.FirstRadio.UseVisualStyleBackColor = False
        '
        'RelativeRadio
        '
        Me.RelativeRadio.BackColor = System.Drawing.SystemColors.Control
        Me.RelativeRadio.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.RelativeRadio, "c22e8a31ae00ab46d920d338c4c589740")
        Me.RelativeRadio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RelativeRadio.Name = "c22e8a31ae00ab46d920d338c4c589740"
        Me.RelativeRadio.UseVisualStyleBackColor = False
        '
        'ValueLabel
        '
        Me.ValueLabel.BackColor = System.Drawing.SystemColors.Control
        Me.ValueLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.ValueLabel, "cba99436c2dabfa300ec686b3f112539a")
        Me.ValueLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ValueLabel.Name = "cba99436c2dabfa300ec686b3f112539a"
        '
        'HeaderPanel
        '
        Me.HeaderPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.HeaderPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.HeaderPanel.Controls.Add(Me.CloseButton)
        Me.HeaderPanel.Controls.Add(Me.TitleLabel3)
        Me.HeaderPanel.Controls.Add(Me.SubtitleLabel)
        Me.HeaderPanel.Controls.Add(Me.AgeTextBox)
        Me.HeaderPanel.Controls.Add(Me.EnableCheckBox)
        Me.HeaderPanel.Controls.Add(Me.ActiveCheckBox)
        Me.HeaderPanel.Controls.Add(Me.StatusLabel)
        Me.HeaderPanel.Controls.Add(Me.ArchivedCheckBox)
        Me.HeaderPanel.Controls.Add(Me.ActiveCheck2)
        Me.HeaderPanel.Controls.Add(Me.DescriptionTextBox)
        Me.HeaderPanel.Controls.Add(Me.BirthDateInput)
        Me.HeaderPanel.Controls.Add(Me.StartDateLabel)
        resources.ApplyResources(Me.HeaderPanel, "ce98771be15a43a63151cdef703cbeeaf")
        Me.HeaderPanel.Name = "ce98771be15a43a63151cdef703cbeeaf"
        '
        'CloseButton
        '
        resources.ApplyResources(Me.CloseButton, "c052cfa3124a51640a9039b166ee1a4c7")
        Me.CloseButton.Name = "c052cfa3124a51640a9039b166ee1a4c7"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'TitleLabel3
        '
        resources.ApplyResources(Me.TitleLabel3, "cf485140045e230ea11f476e78063dc7e")
        Me.TitleLabel3.Name = "cf485140045e230ea11f476e78063dc7e"
        '
        'SubtitleLabel
        '
        resources.ApplyResources(Me.SubtitleLabel, "c4c244899b6d4835a9ff83ea48f50759b")
        Me.SubtitleLabel.Name = "c4c244899b6d4835a9ff83ea48f50759b"
        '
        'AgeTextBox
        '
        resources.ApplyResources(Me.AgeTextBox, "cee4264f744751747b5bdbd7e18b820f1")
        Me.AgeTextBox.Name = "cee4264f744751747b5bdbd7e18b820f1"
        '
        'EnableCheckBox
        '
        resources.ApplyResources(Me.EnableCheckBox, "c4460e613758a7061d6adb3446a20b59b")
        Me.EnableCheckBox.Name = "c4460e613758a7061d6adb3446a20b59b"
        '
        'ActiveCheckBox
        '
        resources.ApplyResources(Me.ActiveCheckBox, "c3eacfd0d0ffb53629a00e1137568c622")
        Me.ActiveCheckBox.Name = "c3eacfd0d0ffb53629a00e1137568c622"
        '
        'StatusLabel
        '
        resources.ApplyResources(Me.StatusLabel, "cc5de46032ef19ec449b67b1539972117")
        Me.StatusLabel.Name = "cc5de46032ef19ec449b67b1539972117"
        '
        'ArchivedCheckBox
        '
        Me.ArchivedCheckBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(218, Byte), Integer))
        resources.ApplyResources(Me.ArchivedCheckBox, "c95758b727a407d8e87d31650f5c85790")
        Me.ArchivedCheckBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.ArchivedCheckBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ArchivedCheckBox.Name = "c95758b727a407d8e87d31650f5c85790"
        Me.ArchivedCheckBox.UseVisualStyleBackColor = False
        '
        'ActiveCheck2
        '
        Me.ActiveCheck2.BackColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.ActiveCheck2.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.ActiveCheck2, "cb84926f27039420a18b5eb930ac647dd")
        Me.ActiveCheck2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ActiveCheck2.Name = "cb84926f27039420a18b5eb930ac647dd"
        Me.ActiveCheck2.UseVisualStyleBackColor = False
        '
        'DescriptionTextBox
        '
        Me.DescriptionTextBox.AcceptsReturn = True
        Me.DescriptionTextBox.BackColor = System.Drawing.Color.White
        Me.DescriptionTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.DescriptionTextBox, "c2727d52fd4907b00733c6d62a7cbd00b")
        Me.DescriptionTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DescriptionTextBox.Name = "c2727d52fd4907b00733c6d62a7cbd00b"
        '
        'BirthDateInput
        '
        resources.ApplyResources(Me.BirthDateInput, "c446bc82b3c46baab6548b5c03d57bdfc")
        Me.BirthDateInput.Name = "c446bc82b3c46baab6548b5c03d57bdfc"
        '
        'StartDateLabel
        '
        resources.ApplyResources(Me.StartDateLabel, "ce7a9e74ef6fd57661e59497575cd4821")
        Me.StartDateLabel.Name = "ce7a9e74ef6fd57661e59497575cd4821"
        '
        'MainPanel
        '
        Me.MainPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.MainPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MainPanel.Controls.Add(Me.StatusCombo)
        Me.MainPanel.Controls.Add(Me.CategoryCombo)
        Me.MainPanel.Controls.Add(Me.ActiveCheck)
        Me.MainPanel.Controls.Add(Me.PeriodLabel)
        Me.MainPanel.Controls.Add(Me.QuantityBox)
        Me.MainPanel.Controls.Add(Me.DiscountBox)
        Me.MainPanel.Controls.Add(Me.PriceBox)
        Me.MainPanel.Controls.Add(Me.NoteLabel)
        Me.MainPanel.Controls.Add(Me.PeriodCombo)
        Me.MainPanel.Controls.Add(Me.AmountTextBox)
        Me.MainPanel.Controls.Add(Me.AmountLabel2)
        Me.MainPanel.Controls.Add(Me.TypeCombo)
        Me.MainPanel.Controls.Add(Me.NameTextBox)
        Me.MainPanel.Controls.Add(Me.TitleLabel)
        Me.MainPanel.Controls.Add(Me.CategoryDropDown)
        Me.MainPanel.Controls.Add(Me.DescriptionLabel)
        Me.MainPanel.Controls.Add(Me.StatusLabel2)
        Me.MainPanel.Controls.Add(Me.DateTextBox)
        Me.MainPanel.Controls.Add(Me.DateLabel)
        Me.MainPanel.Controls.Add(Me.TotalLabel)
        Me.MainPanel.Controls.Add(Me.NotesTextBox)
        Me.MainPanel.Controls.Add(Me.ItemLabel)
        Me.MainPanel.Controls.Add(Me.ItemTextBox)
        Me.MainPanel.Controls.Add(Me.AmountTextBox2)
        Me.MainPanel.Controls.Add(Me.MaxValueTextBox)
        Me.MainPanel.Controls.Add(Me.MinValueTextBox)
        Me.MainPanel.Controls.Add(Me.CategoryDropDown2)
        Me.MainPanel.Controls.Add(Me.CodeTextBox)
        Me.MainPanel.Controls.Add(Me.RemarkTextBox)
        Me.MainPanel.Controls.Add(Me.AddressTextBox)
        Me.MainPanel.Controls.Add(Me.PhoneTextBox)
        Me.MainPanel.Controls.Add(Me.EmailTextBox)
        Me.MainPanel.Controls.Add(Me.FaxTextBox)
        Me.MainPanel.Controls.Add(Me.ZipCodeTextBox)
        Me.MainPanel.Controls.Add(Me.CityTextBox)
        Me.MainPanel.Controls.Add(Me.StateTextBox)
        Me.MainPanel.Controls.Add(Me.CodeLabel)
        Me.MainPanel.Controls.Add(Me.NameLabel)
        Me.MainPanel.Controls.Add(Me.AddressLabel)
        Me.MainPanel.Controls.Add(Me.PhoneLabel)
        Me.MainPanel.Controls.Add(Me.EmailLabel)
        Me.MainPanel.Controls.Add(Me.FaxLabel)
        Me.MainPanel.Controls.Add(Me.ZipCodeLabel)
        Me.MainPanel.Controls.Add(Me.CityLabel)
        Me.MainPanel.Controls.Add(Me.StateLabel)
        Me.MainPanel.Controls.Add(Me.RemarkLabel)
        Me.MainPanel.Controls.Add(Me.AmountLabel)
        Me.MainPanel.Controls.Add(Me.EndDateTextBox)
        Me.MainPanel.Controls.Add(Me.DiscountTextBox)
        Me.MainPanel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.MainPanel, "cb5f673a0db7b3c3b30f045165b220b48")
        Me.MainPanel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MainPanel.Name = "cb5f673a0db7b3c3b30f045165b220b48"
        '
        'StatusCombo
        '
        Me.StatusCombo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.StatusCombo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.StatusCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StatusCombo.FormattingEnabled = True
        Me.StatusCombo.Items.AddRange(New Object() {resources.GetString("c1d180e047d46ba214fe4964b33ec41d5.Items"), resources.GetString("c1d180e047d46ba214fe4964b33ec41d5.Items1"), resources.GetString("c1d180e047d46ba214fe4964b33ec41d5.Items2"), resources.GetString("c1d180e047d46ba214fe4964b33ec41d5.Items3"), resources.GetString("c1d180e047d46ba214fe4964b33ec41d5.Items4"), resources.GetString("c1d180e047d46ba214fe4964b33ec41d5.Items5"), resources.GetString("c1d180e047d46ba214fe4964b33ec41d5.Items6"), resources.GetString("c1d180e047d46ba214fe4964b33ec41d5.Items7"), resources.GetString("c1d180e047d46ba214fe4964b33ec41d5.Items8"), resources.GetString("c1d180e047d46ba214fe4964b33ec41d5.Items9")})
        resources.ApplyResources(Me.StatusCombo, "c1d180e047d46ba214fe4964b33ec41d5")
        Me.StatusCombo.Name = "c1d180e047d46ba214fe4964b33ec41d5"
        Me.HelpHints.SetShowHelp(Me.StatusCombo, CType(resources.GetObject("c1d180e047d46ba214fe4964b33ec41d5.ShowHelp"), Boolean))
        '
        'CategoryCombo
        '
        Me.CategoryCombo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CategoryCombo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CategoryCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CategoryCombo.FormattingEnabled = True
        Me.CategoryCombo.Items.AddRange(New Object() {resources.GetString("cadc6e7c030515c8e00b2a79767aa7ae1.Items"), resources.GetString("cadc6e7c030515c8e00b2a79767aa7ae1.Items1"), resources.GetString("cadc6e7c030515c8e00b2a79767aa7ae1.Items2"), resources.GetString("cadc6e7c030515c8e00b2a79767aa7ae1.Items3"), resources.GetString("cadc6e7c030515c8e00b2a79767aa7ae1.Items4"), resources.GetString("cadc6e7c030515c8e00b2a79767aa7ae1.Items5"), resources.GetString("cadc6e7c030515c8e00b2a79767aa7ae1.Items6"), resources.GetString("cadc6e7c030515c8e00b2a79767aa7ae1.Items7"), resources.GetString("cadc6e7c030515c8e00b2a79767aa7ae1.Items8"), resources.GetString("cadc6e7c030515c8e00b2a79767aa7ae1.Items9")})
        resources.ApplyResources(Me.CategoryCombo, "cadc6e7c030515c8e00b2a79767aa7ae1")
        Me.CategoryCombo.Name = "cadc6e7c030515c8e00b2a79767aa7ae1"
        Me.HelpHints.SetShowHelp(Me.CategoryCombo, CType(resources.GetObject("cadc6e7c030515c8e00b2a79767aa7ae1.ShowHelp"), Boolean))
        '
        'ActiveCheck
        '
        resources.ApplyResources(Me.ActiveCheck, "c1710344f64a00f3099a8ee5ff7cf8a79")
        Me.ActiveCheck.Name = "c1710344f64a00f3099a8ee5ff7cf8a79"
        Me.ActiveCheck.UseVisualStyleBackColor = True
        '
        'PeriodLabel
        '
        resources.ApplyResources(Me.PeriodLabel, "cdb5091ac52436a4cd1db24ac8fbf90e8")
        Me.PeriodLabel.BackColor = System.Drawing.Color.Transparent
        Me.PeriodLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.PeriodLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PeriodLabel.Name = "cdb5091ac52436a4cd1db24ac8fbf90e8"
        Me.HelpHints.SetShowHelp(Me.PeriodLabel, CType(resources.GetObject("cdb5091ac52436a4cd1db24ac8fbf90e8.ShowHelp"), Boolean))
        '
        'QuantityBox
        '
        Me.QuantityBox.DisplayFormat.FormatType = CType(resources.GetObject("ca584c10d90239915b458533934598cc4.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.QuantityBox.DisplayFormat.Inherit = CType(resources.GetObject("ca584c10d90239915b458533934598cc4.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.QuantityBox, "ca584c10d90239915b458533934598cc4")
        Me.QuantityBox.Name = "ca584c10d90239915b458533934598cc4"
        Me.HelpHints.SetShowHelp(Me.QuantityBox, CType(resources.GetObject("ca584c10d90239915b458533934598cc4.ShowHelp"), Boolean))
        '
        'DiscountBox
        '
        Me.DiscountBox.DisplayFormat.FormatType = CType(resources.GetObject("c717acf27e7d82359c0944764200bc824.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.DiscountBox.DisplayFormat.Inherit = CType(resources.GetObject("c717acf27e7d82359c0944764200bc824.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.DiscountBox, "c717acf27e7d82359c0944764200bc824")
        Me.DiscountBox.Name = "c717acf27e7d82359c0944764200bc824"
        Me.HelpHints.SetShowHelp(Me.DiscountBox, CType(resources.GetObject("c717acf27e7d82359c0944764200bc824.ShowHelp"), Boolean))
        '
        'PriceBox
        '
        Me.PriceBox.DisplayFormat.FormatType = CType(resources.GetObject("c27e24c3e21236778f9383a869a252fd4.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.PriceBox.DisplayFormat.Inherit = CType(resources.GetObject("c27e24c3e21236778f9383a869a252fd4.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.PriceBox, "c27e24c3e21236778f9383a869a252fd4")
        Me.PriceBox.Name = "c27e24c3e21236778f9383a869a252fd4"
        Me.HelpHints.SetShowHelp(Me.PriceBox, CType(resources.GetObject("c27e24c3e21236778f9383a869a252fd4.ShowHelp"), Boolean))
        '
        'NoteLabel
        '
        resources.ApplyResources(Me.NoteLabel, "caf8694882c66e161bc2553042aae36a2")
        Me.NoteLabel.BackColor = System.Drawing.Color.Transparent
        Me.NoteLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.NoteLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NoteLabel.Name = "caf8694882c66e161bc2553042aae36a2"
        Me.HelpHints.SetShowHelp(Me.NoteLabel, CType(resources.GetObject("caf8694882c66e161bc2553042aae36a2.ShowHelp"), Boolean))
        '
        'PeriodCombo
        '
        Me.PeriodCombo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.PeriodCombo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.PeriodCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PeriodCombo.FormattingEnabled = True
        Me.PeriodCombo.Items.AddRange(New Object() {resources.GetString("c92fb834853af87646fa5d62c755756bb.Items"), resources.GetString("c92fb834853af87646fa5d62c755756bb.Items1"), resources.GetString("c92fb834853af87646fa5d62c755756bb.Items2"), resources.GetString("c92fb834853af87646fa5d62c755756bb.Items3"), resources.GetString("c92fb834853af87646fa5d62c755756bb.Items4"), resources.GetString("c92fb834853af87646fa5d62c755756bb.Items5"), resources.GetString("c92fb834853af87646fa5d62c755756bb.Items6"), resources.GetString("c92fb834853af87646fa5d62c755756bb.Items7"), resources.GetString("c92fb834853af87646fa5d62c755756bb.Items8"), resources.GetString("c92fb834853af87646fa5d62c755756bb.Items9")})
        resources.ApplyResources(Me.PeriodCombo, "c92fb834853af87646fa5d62c755756bb")
        Me.PeriodCombo.Name = "c92fb834853af87646fa5d62c755756bb"
        Me.HelpHints.SetShowHelp(Me.PeriodCombo, CType(resources.GetObject("c92fb834853af87646fa5d62c755756bb.ShowHelp"), Boolean))
        '
        'AmountTextBox
        '
        Me.AmountTextBox.AcceptsReturn = True
        Me.AmountTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.AmountTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.AmountTextBox, "c3219bb2dd7868d81d4fb9498f6fdb1aa")
        Me.AmountTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.AmountTextBox.Name = "c3219bb2dd7868d81d4fb9498f6fdb1aa"
        Me.AmountTextBox.Tag = "Pad3"
        '
        'AmountLabel2
        '
        resources.ApplyResources(Me.AmountLabel2, "c28fdf159a63b055c8709a07199a59159")
        Me.AmountLabel2.BackColor = System.Drawing.Color.Transparent
        Me.AmountLabel2.Cursor = System.Windows.Forms.Cursors.Default
        Me.AmountLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AmountLabel2.Name = "c28fdf159a63b055c8709a07199a59159"
        '
        'TypeCombo
        '
        Me.TypeCombo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.TypeCombo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.TypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeCombo.FormattingEnabled = True
        Me.TypeCombo.Items.AddRange(New Object() {resources.GetString("c8a1cc0692f26bd28bbf885ad8c1d0302.Items"), resources.GetString("c8a1cc0692f26bd28bbf885ad8c1d0302.Items1"), resources.GetString("c8a1cc0692f26bd28bbf885ad8c1d0302.Items2"), resources.GetString("c8a1cc0692f26bd28bbf885ad8c1d0302.Items3"), resources.GetString("c8a1cc0692f26bd28bbf885ad8c1d0302.Items4"), resources.GetString("c8a1cc0692f26bd28bbf885ad8c1d0302.Items5"), resources.GetString("c8a1cc0692f26bd28bbf885ad8c1d0302.Items6"), resources.GetString("c8a1cc0692f26bd28bbf885ad8c1d0302.Items7"), resources.GetString("c8a1cc0692f26bd28bbf885ad8c1d0302.Items8"), resources.GetString("c8a1cc0692f26bd28bbf885ad8c1d0302.Items9"), resources.GetString("c8a1cc0692f26bd28bbf885ad8c1d0302.Items10"), resources.GetString("c8a1cc0692f26bd28bbf885ad8c1d0302.Items11"), resources.GetString("c8a1cc0692f26bd28bbf885ad8c1d0302.Items12"), resources.GetString("c8a1cc0692f26bd28bbf885ad8c1d0302.Items13")})
        resources.ApplyResources(Me.TypeCombo, "c8a1cc0692f26bd28bbf885ad8c1d0302")
        Me.TypeCombo.Name = "c8a1cc0692f26bd28bbf885ad8c1d0302"
        '
        'NameTextBox
        '
        Me.NameTextBox.AcceptsReturn = True
        Me.NameTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.NameTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.NameTextBox, "ca20ca99db1260151e32c92e9cb4e4954")
        Me.NameTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.NameTextBox.Name = "ca20ca99db1260151e32c92e9cb4e4954"
        '
        'TitleLabel
        '
        resources.ApplyResources(Me.TitleLabel, "c0f2f478765da26af54e654451bf0c602")
        Me.TitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.TitleLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.TitleLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TitleLabel.Name = "c0f2f478765da26af54e654451bf0c602"
        '
        'StatusLabel2
        '
        Me.StatusLabel2.BackColor = System.Drawing.Color.Transparent
        Me.StatusLabel2.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.StatusLabel2, "cdcc85df98c04299c1dc98894e47556e6")
        Me.StatusLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.StatusLabel2.Name = "cdcc85df98c04299c1dc98894e47556e6"
        '
        'DateTextBox
        '
        Me.DateTextBox.AcceptsReturn = True
        Me.DateTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.DateTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.DateTextBox, "ce20afa479001c904797de8ba85c09e59")
        Me.DateTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DateTextBox.Name = "ce20afa479001c904797de8ba85c09e59"
        '
        'DateLabel
        '
        resources.ApplyResources(Me.DateLabel, "c9ed72b5f2bbbea53c9f724239a90665e")
        Me.DateLabel.BackColor = System.Drawing.Color.Transparent
        Me.DateLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.DateLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DateLabel.Name = "c9ed72b5f2bbbea53c9f724239a90665e"
        '
        'TotalLabel
        '
        Me.TotalLabel.BackColor = System.Drawing.Color.Transparent
        Me.TotalLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.TotalLabel, "cb506a5ea947484ae891387096383b8f0")
        Me.TotalLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TotalLabel.Name = "cb506a5ea947484ae891387096383b8f0"
        '
        'NotesTextBox
        '
        Me.NotesTextBox.AcceptsReturn = True
        Me.NotesTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.NotesTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.NotesTextBox, "c21ba71e4286e9d07cb00ee7f31ca3a5c")
        Me.NotesTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.NotesTextBox.Name = "c21ba71e4286e9d07cb00ee7f31ca3a5c"
        '
        'ItemLabel
        '
        Me.ItemLabel.BackColor = System.Drawing.Color.Transparent
        Me.ItemLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.ItemLabel, "c9510c0a94796903fdc6a0e74dafffe1e")
        Me.ItemLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ItemLabel.Name = "c9510c0a94796903fdc6a0e74dafffe1e"
        '
        'ItemTextBox
        '
        Me.ItemTextBox.AcceptsReturn = True
        Me.ItemTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.ItemTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.ItemTextBox, "ce90f6d4001348480ebb59e5398d20b1b")
        Me.ItemTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ItemTextBox.Name = "ce90f6d4001348480ebb59e5398d20b1b"
        '
        'AmountTextBox2
        '
        Me.AmountTextBox2.DisplayFormat.FormatType = CType(resources.GetObject("c5e373a793c6d44926943e016887d4045.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.AmountTextBox2.DisplayFormat.Inherit = CType(resources.GetObject("c5e373a793c6d44926943e016887d4045.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.AmountTextBox2, "c5e373a793c6d44926943e016887d4045")
        Me.AmountTextBox2.Name = "c5e373a793c6d44926943e016887d4045"
        '
        'MaxValueTextBox
        '
        Me.MaxValueTextBox.DisplayFormat.FormatType = CType(resources.GetObject("c24ecfddb451569cad972c1c1b014992a.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.MaxValueTextBox.DisplayFormat.Inherit = CType(resources.GetObject("c24ecfddb451569cad972c1c1b014992a.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.MaxValueTextBox, "c24ecfddb451569cad972c1c1b014992a")
        Me.MaxValueTextBox.Name = "c24ecfddb451569cad972c1c1b014992a"
        '
        'MinValueTextBox
        '
        Me.MinValueTextBox.DisplayFormat.FormatType = CType(resources.GetObject("c8015d47d3de03f3ef3d169509a21b2c5.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.MinValueTextBox.DisplayFormat.Inherit = CType(resources.GetObject("c8015d47d3de03f3ef3d169509a21b2c5.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.MinValueTextBox, "c8015d47d3de03f3ef3d169509a21b2c5")
        Me.MinValueTextBox.Name = "c8015d47d3de03f3ef3d169509a21b2c5"
        '
        'CategoryDropDown2
        '
        Me.CategoryDropDown2.DropDownFormClassName = "A.c5591acc58dfec78c3b371ad20b365a37"
        resources.ApplyResources(Me.CategoryDropDown2, "cbae7afb5d25115f5c28387ff9d463327")
        Me.CategoryDropDown2.Name = "cbae7afb5d25115f5c28387ff9d463327"
        '
        'CodeTextBox
        '
        Me.CodeTextBox.AcceptsReturn = True
        Me.CodeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.CodeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.CodeTextBox, "cfeb14b623257ca77227a7bf76342a414")
        Me.CodeTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CodeTextBox.Name = "cfeb14b623257ca77227a7bf76342a414"
        '
        'RemarkTextBox
        '
        Me.RemarkTextBox.AcceptsReturn = True
        Me.RemarkTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.RemarkTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.RemarkTextBox, "c5dec664f724cd39b20c4c7da122c889b")
        Me.RemarkTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.RemarkTextBox.Name = "c5dec664f724cd39b20c4c7da122c889b"
        '
        'AddressTextBox
        '
        Me.AddressTextBox.AcceptsReturn = True
        Me.AddressTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.AddressTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.AddressTextBox, "c9e8b6c366e28e93a3061b21840390150")
        Me.AddressTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.AddressTextBox.Name = "c9e8b6c366e28e93a3061b21840390150"
        '
        'PhoneTextBox
        '
        Me.PhoneTextBox.AcceptsReturn = True
        Me.PhoneTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.PhoneTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.PhoneTextBox, "c148a67ebde049c7eb1181811669e57ee")
        Me.PhoneTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PhoneTextBox.Name = "c148a67ebde049c7eb1181811669e57ee"
        '
        'EmailTextBox
        '
        Me.EmailTextBox.AcceptsReturn = True
        Me.EmailTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.EmailTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.EmailTextBox, "c4ea5521f345e5346272ebb35d887f930")
        Me.EmailTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EmailTextBox.Name = "c4ea5521f345e5346272ebb35d887f930"
        '
        'FaxTextBox
        '
        Me.FaxTextBox.AcceptsReturn = True
        Me.FaxTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.FaxTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.FaxTextBox, "c6c87d7212e9bcca437841613dc81ca53")
        Me.FaxTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FaxTextBox.Name = "c6c87d7212e9bcca437841613dc81ca53"
        '
        'ZipCodeTextBox
        '
        Me.ZipCodeTextBox.AcceptsReturn = True
        Me.ZipCodeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.ZipCodeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.ZipCodeTextBox, "cf6d3a14f4f2e951203585134bed83bbc")
        Me.ZipCodeTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ZipCodeTextBox.Name = "cf6d3a14f4f2e951203585134bed83bbc"
        '
        'CityTextBox
        '
        Me.CityTextBox.AcceptsReturn = True
        Me.CityTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.CityTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.CityTextBox, "c21302e4c66d9e6db93e8591c76ddc001")
        Me.CityTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CityTextBox.Name = "c21302e4c66d9e6db93e8591c76ddc001"
        '
        'StateTextBox
        '
        Me.StateTextBox.AcceptsReturn = True
        Me.StateTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.StateTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.StateTextBox, "ca05d277dac5727f2da478c02453760d7")
        Me.StateTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.StateTextBox.Name = "ca05d277dac5727f2da478c02453760d7"
        '
        'CodeLabel
        '
        resources.ApplyResources(Me.CodeLabel, "c0451377129883a707e699a8acde25bc4")
        Me.CodeLabel.BackColor = System.Drawing.Color.Transparent
        Me.CodeLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.CodeLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CodeLabel.Name = "c0451377129883a707e699a8acde25bc4"
        '
        'NameLabel
        '
        resources.ApplyResources(Me.NameLabel, "c24c3bbed010904fd743099c998f813b9")
        Me.NameLabel.BackColor = System.Drawing.Color.Transparent
        Me.NameLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.NameLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NameLabel.Name = "c24c3bbed010904fd743099c998f813b9"
        '
        'AddressLabel
        '
        resources.ApplyResources(Me.AddressLabel, "c1813ad533f5c797bd1e91ae2e37aba6e")
        Me.AddressLabel.BackColor = System.Drawing.Color.Transparent
        Me.AddressLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.AddressLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AddressLabel.Name = "c1813ad533f5c797bd1e91ae2e37aba6e"
        '
        'PhoneLabel
        '
        resources.ApplyResources(Me.PhoneLabel, "ca28d04318aa15fddb4be648aec3c52fb")
        Me.PhoneLabel.BackColor = System.Drawing.Color.Transparent
        Me.PhoneLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.PhoneLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PhoneLabel.Name = "ca28d04318aa15fddb4be648aec3c52fb"
        '
        'EmailLabel
        '
        Me.EmailLabel.BackColor = System.Drawing.Color.Transparent
        Me.EmailLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.EmailLabel, "c3fcfc43911a84030e9a1a9a577ab6f92")
        Me.EmailLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EmailLabel.Name = "c3fcfc43911a84030e9a1a9a577ab6f92"
        '
        'FaxLabel
        '
        Me.FaxLabel.BackColor = System.Drawing.Color.Transparent
        Me.FaxLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.FaxLabel, "c912534135b546c9d8ef7335632529564")
        Me.FaxLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FaxLabel.Name = "c912534135b546c9d8ef7335632529564"
        '
        'ZipCodeLabel
        '
        resources.ApplyResources(Me.ZipCodeLabel, "c8356459b31acee5f790b33cd2d5e224f")
        Me.ZipCodeLabel.BackColor = System.Drawing.Color.Transparent
        Me.ZipCodeLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ZipCodeLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ZipCodeLabel.Name = "c8356459b31acee5f790b33cd2d5e224f"
        '
        'DetailTabs
        '
        resources.ApplyResources(Me.DetailTabs, "c2cacad6d89eb0977ebdff6aeefaeb7d3")
        Me.DetailTabs.Controls.Add(Me.DetailsPage)
        Me.DetailTabs.Controls.Add(Me.DetailsTabPage)
        Me.DetailTabs.Controls.Add(Me.DetailsTab)
        Me.DetailTabs.HotTrack = True
        Me.DetailTabs.Name = "c2cacad6d89eb0977ebdff6aeefaeb7d3"
        Me.DetailTabs.SelectedIndex = 2
        Me.DetailTabs.SelectedTabBold = True
        Me.DetailTabs.TabAreaBackColor = System.Drawing.Color.Silver
        Me.DetailTabs.TabsSpacing = -10
        Me.DetailTabs.TabStyle = CType(3, C1.Win.C1Command.TabStyleEnum)
        '
        'DetailsPage
        '
        Me.DetailsPage.Controls.Add(Me.ConfirmButton)
        Me.DetailsPage.Controls.Add(Me.OptionsGroupBox2)
        Me.DetailsPage.Controls.Add(Me.OptionsGroupBox)
        resources.ApplyResources(Me.DetailsPage, "c12819bbc7afca0243eeb4801432b3cda")
        Me.DetailsPage.Name = "c12819bbc7afca0243eeb4801432b3cda"
        '
        'ConfirmButton
        '
        resources.ApplyResources(Me.ConfirmButton, "cc8275e0fc1dab3d718fa4369ca517b22")
        Me.ConfirmButton.Name = "cc8275e0fc1dab3d718fa4369ca517b22"
        Me.ConfirmButton.UseVisualStyleBackColor = True
        '
        'OptionsGroupBox2
        '
        resources.ApplyResources(Me.OptionsGroupBox2, "cec042918ad8b345d3f2b9fb35d9bae49")
        Me.OptionsGroupBox2.Controls.Add(Me.ItemsGrid)
        Me.OptionsGroupBox2.Name = "cec042918ad8b345d3f2b9fb35d9bae49"
        Me.OptionsGroupBox2.TabStop = False
        '
        'ItemsGrid
        '
        Me.ItemsGrid.AllowEditing = False
        Me.ItemsGrid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.RestrictCols
        Me.ItemsGrid.CausesValidation = False
        resources.ApplyResources(Me.ItemsGrid, "ced62fddd87e9bad5267a0eaa8d51ad1e")
        Me.ItemsGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Heavy
        Me.ItemsGrid.Name = "ced62fddd87e9bad5267a0eaa8d51ad1e"
        Me.ItemsGrid.Rows.Count = 4
        Me.ItemsGrid.Rows.DefaultSize = 17
        Me.ItemsGrid.Rows.MinSize = 20
        Me.ItemsGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.ItemsGrid.StyleInfo = resources.GetString("ced62fddd87e9bad5267a0eaa8d51ad1e.StyleInfo")
        '
        'DetailsTabPage
        '
        Me.DetailsTabPage.Controls.Add(Me.NotesTextBox3)
        Me.DetailsTabPage.Controls.Add(Me.MainPanel)
        Me.DetailsTabPage.Controls.Add(Me.FooterPanel)
        resources.ApplyResources(Me.DetailsTabPage, "c2bea2c0056d0a1300781cd7cd9b96547")
        Me.DetailsTabPage.Name = "c2bea2c0056d0a1300781cd7cd9b96547"
        '
        'DetailsTab
        '
        Me.DetailsTab.Controls.Add(Me.OptionsGroup)
        resources.ApplyResources(Me.DetailsTab, "c76e5b03d20eefdcf648551e07b48cfb5")
        Me.DetailsTab.Name = "c76e5b03d20eefdcf648551e07b48cfb5"
        Me.DetailsTab.TabVisible = False
        '
        'OptionsGroup
        '
        Me.OptionsGroup.Controls.Add(Me.ItemGrid)
        resources.ApplyResources(Me.OptionsGroup, "ccb8f03ee56a43482fa260885ab896d61")
        Me.OptionsGroup.Name = "ccb8f03ee56a43482fa260885ab896d61"
        Me.OptionsGroup.TabStop = False
        '
        'ItemGrid
        '
        Me.ItemGrid.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.ItemGrid.AllowEditing = False
        resources.ApplyResources(Me.ItemGrid, "caa1cc1c406e96c5c062cad874ccd0767")
        Me.ItemGrid.ExtendLastCol = True
        Me.ItemGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.ItemGrid.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveDown
        Me.ItemGrid.Name = "caa1cc1c406e96c5c062cad874ccd0767"
        Me.ItemGrid.Rows.Count = 4
        Me.ItemGrid.Rows.DefaultSize = 17
        Me.ItemGrid.Rows.Fixed = 0
        Me.ItemGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.ItemGrid.ShowCursor = True
        '
        'EntryForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.DetailTabs)
        Me.Controls.Add(Me.MainToolBar)
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FD00010"
        Me.ShowInTaskbar = False
        CType(Me.ErrorIndicator, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommandHolder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CategoryDropDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FooterPanel.ResumeLayout(False)
        Me.FooterPanel.PerformLayout()
        CType(Me.EmailInput, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CodeInput, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EndDateTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DiscountTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OptionsGroupBox.ResumeLayout(False)
        Me.ContentPanel.ResumeLayout(False)
        Me.ContentPanel.PerformLayout()
        Me.DetailsPanel.ResumeLayout(False)
        Me.HeaderPanel.ResumeLayout(False)
        Me.HeaderPanel.PerformLayout()
        CType(Me.BirthDateInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainPanel.ResumeLayout(False)
        Me.MainPanel.PerformLayout()
        CType(Me.QuantityBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DiscountBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PriceBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AmountTextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MaxValueTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MinValueTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CategoryDropDown2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DetailTabs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DetailTabs.ResumeLayout(False)
        Me.DetailsPage.ResumeLayout(False)
        Me.OptionsGroupBox2.ResumeLayout(False)
        CType(Me.ItemsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DetailsTabPage.ResumeLayout(False)
        Me.DetailsTabPage.PerformLayout()
        Me.DetailsTab.ResumeLayout(False)
        Me.OptionsGroup.ResumeLayout(False)
        CType(Me.ItemGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
