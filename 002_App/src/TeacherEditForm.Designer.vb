<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TeacherEditForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TeacherEditForm))
        Me.C1CommandLinkPrintTeacher = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandPrintTeacher = New C1.Win.C1Command.C1Command()
        Me.CommandHolder = New C1.Win.C1Command.C1CommandHolder()
        Me.C1CommandDeleteTeacher = New C1.Win.C1Command.C1Command()
        Me.C1CommandSave = New C1.Win.C1Command.C1Command()
        Me.C1CommandCancel = New C1.Win.C1Command.C1Command()
        Me.C1CommandLinkDeleteTeacher = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLinkSave = New C1.Win.C1Command.C1CommandLink()
        Me.CostTextBox = New C1.Win.C1Input.C1TextBox()
        Me.PriceTextBox = New C1.Win.C1Input.C1TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.MainInstrumentLabel = New System.Windows.Forms.Label()
        Me.ScheduleColourLabel = New System.Windows.Forms.Label()
        Me.DateEnteredLabel = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.SelectInstrumentsButton = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.StartDateEdit = New C1.Win.C1Input.C1DateEdit()
        Me.ForegroundColourButton = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.BackgroundColourButton = New System.Windows.Forms.Button()
        Me.C1CommandLinkCancel = New C1.Win.C1Command.C1CommandLink()
        Me.ToolBar1 = New C1.Win.C1Command.C1ToolBar()
        Me.NotesTextBox = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.FirstNameTextBox = New System.Windows.Forms.TextBox()
        Me.LastNameTextBox = New System.Windows.Forms.TextBox()
        Me.FirstNameLabel = New System.Windows.Forms.Label()
        Me.LastNameLabel = New System.Windows.Forms.Label()
        Me.StatusPanel = New System.Windows.Forms.Panel()
        Me.InactiveRadioButton = New System.Windows.Forms.RadioButton()
        Me.ActiveRadioButton = New System.Windows.Forms.RadioButton()
        Me.DeletedRadioButton = New System.Windows.Forms.RadioButton()
        Me.DeletedStatusLabel = New System.Windows.Forms.Label()
        Me.ContactPanel = New System.Windows.Forms.Panel()
        Me.AddressInstructionsLabel = New System.Windows.Forms.Label()
        Me.EmailGreetingLabel = New System.Windows.Forms.Label()
        Me.EmailGreetingTextBox = New System.Windows.Forms.TextBox()
        Me.TextBoxEmail = New System.Windows.Forms.TextBox()
        Me.EmailLabel = New System.Windows.Forms.Label()
        Me.TextBoxPostalCode = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBoxCity = New System.Windows.Forms.TextBox()
        Me.TextBoxAddress2 = New System.Windows.Forms.TextBox()
        Me.TextBoxAddress1 = New System.Windows.Forms.TextBox()
        Me.PostalCodeLabel = New System.Windows.Forms.Label()
        Me.ProvinceLabel = New System.Windows.Forms.Label()
        Me.CityLabel = New System.Windows.Forms.Label()
        Me.Phone2Label = New System.Windows.Forms.Label()
        Me.Phone1Label = New System.Windows.Forms.Label()
        Me.PhoneTextBox1 = New C1.Win.C1Input.C1TextBox()
        Me.PhoneTextBox2 = New C1.Win.C1Input.C1TextBox()
        Me.ProvinceTextBox = New System.Windows.Forms.TextBox()
        Me.AddressLabel = New System.Windows.Forms.Label()
        Me.ErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ColourPicker = New System.Windows.Forms.ColorDialog()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.HelpProvider = New System.Windows.Forms.HelpProvider()
        CType(Me.CommandHolder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CostTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PriceTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.StartDateEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.StatusPanel.SuspendLayout()
        Me.ContactPanel.SuspendLayout()
        CType(Me.PhoneTextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PhoneTextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'C1CommandLinkPrintTeacher
        '
        Me.C1CommandLinkPrintTeacher.ButtonLook = CType(3, C1.Win.C1Command.ButtonLookFlags)
        Me.C1CommandLinkPrintTeacher.Command = Me.C1CommandPrintTeacher
        Me.C1CommandLinkPrintTeacher.Delimiter = True
        resources.ApplyResources(Me.C1CommandLinkPrintTeacher, "C1CommandLinkPrintTeacher")
        '
        'C1CommandPrintTeacher
        '
        Me.C1CommandPrintTeacher.Image = CType(resources.GetObject("C1CommandPrintTeacher.Image"), System.Drawing.Image)
        Me.C1CommandPrintTeacher.Name = "C1CommandPrintTeacher"
        resources.ApplyResources(Me.C1CommandPrintTeacher, "C1CommandPrintTeacher")
        '
        'CommandHolder
        '
        Me.CommandHolder.Commands.Add(Me.C1CommandPrintTeacher)
        Me.CommandHolder.Commands.Add(Me.C1CommandDeleteTeacher)
        Me.CommandHolder.Commands.Add(Me.C1CommandSave)
        Me.CommandHolder.Commands.Add(Me.C1CommandCancel)
        Me.CommandHolder.Owner = Me
        '
        'C1CommandDeleteTeacher
        '
        Me.C1CommandDeleteTeacher.Image = CType(resources.GetObject("C1CommandDeleteTeacher.Image"), System.Drawing.Image)
        Me.C1CommandDeleteTeacher.Name = "C1CommandDeleteTeacher"
        resources.ApplyResources(Me.C1CommandDeleteTeacher, "C1CommandDeleteTeacher")
        Me.C1CommandDeleteTeacher.Visible = False
        '
        'C1CommandSave
        '
        Me.C1CommandSave.Image = CType(resources.GetObject("C1CommandSave.Image"), System.Drawing.Image)
        Me.C1CommandSave.Name = "C1CommandSave"
        resources.ApplyResources(Me.C1CommandSave, "C1CommandSave")
        '
        'C1CommandCancel
        '
        Me.C1CommandCancel.Name = "C1CommandCancel"
        resources.ApplyResources(Me.C1CommandCancel, "C1CommandCancel")
        '
        'C1CommandLinkDeleteTeacher
        '
        Me.C1CommandLinkDeleteTeacher.ButtonLook = CType(3, C1.Win.C1Command.ButtonLookFlags)
        Me.C1CommandLinkDeleteTeacher.Command = Me.C1CommandDeleteTeacher
        '
        'C1CommandLinkSave
        '
        Me.C1CommandLinkSave.ButtonLook = CType(3, C1.Win.C1Command.ButtonLookFlags)
        Me.C1CommandLinkSave.Command = Me.C1CommandSave
        '
        'CostTextBox
        '
        Me.CostTextBox.DisplayFormat.FormatType = CType(resources.GetObject("C1TextBoxCost.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.CostTextBox.DisplayFormat.Inherit = CType(resources.GetObject("C1TextBoxCost.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.CostTextBox, "C1TextBoxCost")
        Me.CostTextBox.Name = "C1TextBoxCost"
        '
        'PriceTextBox
        '
        Me.PriceTextBox.DisplayFormat.FormatType = CType(resources.GetObject("C1TextBoxPrice.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.PriceTextBox.DisplayFormat.Inherit = CType(resources.GetObject("C1TextBoxPrice.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.PriceTextBox, "C1TextBoxPrice")
        Me.PriceTextBox.Name = "C1TextBoxPrice"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CostTextBox)
        Me.GroupBox1.Controls.Add(Me.PriceTextBox)
        Me.GroupBox1.Controls.Add(Me.MainInstrumentLabel)
        Me.GroupBox1.Controls.Add(Me.ScheduleColourLabel)
        Me.GroupBox1.Controls.Add(Me.DateEnteredLabel)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.SelectInstrumentsButton)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.StartDateEdit)
        Me.GroupBox1.Controls.Add(Me.ForegroundColourButton)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.BackgroundColourButton)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'MainInstrumentLabel
        '
        Me.MainInstrumentLabel.BackColor = System.Drawing.Color.Crimson
        Me.MainInstrumentLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.MainInstrumentLabel, "LabelMainInstrument")
        Me.MainInstrumentLabel.ForeColor = System.Drawing.SystemColors.Window
        Me.MainInstrumentLabel.Name = "LabelMainInstrument"
        '
        'ScheduleColourLabel
        '
        Me.ScheduleColourLabel.BackColor = System.Drawing.Color.White
        Me.ScheduleColourLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.ScheduleColourLabel, "LabelScheduleColours")
        Me.ScheduleColourLabel.Name = "LabelScheduleColours"
        '
        'DateEnteredLabel
        '
        Me.DateEnteredLabel.BackColor = System.Drawing.Color.White
        Me.DateEnteredLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.DateEnteredLabel, "LabelDateEntered")
        Me.DateEnteredLabel.Name = "LabelDateEntered"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'SelectInstrumentsButton
        '
        resources.ApplyResources(Me.SelectInstrumentsButton, "ButtonSelectTeacherInstruments")
        Me.SelectInstrumentsButton.Name = "ButtonSelectTeacherInstruments"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'StartDateEdit
        '
        resources.ApplyResources(Me.StartDateEdit, "C1DateEditDateStarted")
        Me.StartDateEdit.DropDownFormClassName = "BD45D9D2-D21D-4df2-86CE-64F55C958E52"
        Me.StartDateEdit.Name = "C1DateEditDateStarted"
        '
        'ForegroundColourButton
        '
        resources.ApplyResources(Me.ForegroundColourButton, "ButtonForegroundColour")
        Me.ForegroundColourButton.Name = "ButtonForegroundColour"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'BackgroundColourButton
        '
        resources.ApplyResources(Me.BackgroundColourButton, "ButtonBackgroundColour")
        Me.BackgroundColourButton.Name = "ButtonBackgroundColour"
        '
        'C1CommandLinkCancel
        '
        Me.C1CommandLinkCancel.ButtonLook = CType(1, C1.Win.C1Command.ButtonLookFlags)
        Me.C1CommandLinkCancel.Command = Me.C1CommandCancel
        '
        'ToolBar1
        '
        Me.ToolBar1.ButtonLayoutVert = CType(0, C1.Win.C1Command.ButtonLayoutEnum)
        Me.ToolBar1.CommandHolder = Nothing
        Me.ToolBar1.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.C1CommandLinkSave, Me.C1CommandLinkPrintTeacher, Me.C1CommandLinkDeleteTeacher, Me.C1CommandLinkCancel})
        resources.ApplyResources(Me.ToolBar1, "C1ToolBar1")
        Me.ToolBar1.Movable = False
        Me.ToolBar1.Name = "C1ToolBar1"
        '
        'NotesTextBox
        '
        Me.NotesTextBox.AcceptsReturn = True
        Me.NotesTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.NotesTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.NotesTextBox, "TextBoxNotes")
        Me.NotesTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.NotesTextBox.Name = "TextBoxNotes"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.NotesTextBox)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Panel1)
        Me.GroupBox3.Controls.Add(Me.StatusPanel)
        Me.GroupBox3.Controls.Add(Me.ContactPanel)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.FirstNameTextBox)
        Me.Panel1.Controls.Add(Me.LastNameTextBox)
        Me.Panel1.Controls.Add(Me.FirstNameLabel)
        Me.Panel1.Controls.Add(Me.LastNameLabel)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'FirstNameTextBox
        '
        Me.FirstNameTextBox.AcceptsReturn = True
        Me.FirstNameTextBox.BackColor = System.Drawing.Color.White
        Me.FirstNameTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FirstNameTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.FirstNameTextBox, "TextBoxfname")
        Me.FirstNameTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FirstNameTextBox.Name = "TextBoxfname"
        Me.FirstNameTextBox.Tag = "fname"
        '
        'LastNameTextBox
        '
        Me.LastNameTextBox.AcceptsReturn = True
        Me.LastNameTextBox.BackColor = System.Drawing.Color.White
        Me.LastNameTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LastNameTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.LastNameTextBox, "TextBoxlname")
        Me.LastNameTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LastNameTextBox.Name = "TextBoxlname"
        Me.LastNameTextBox.Tag = "lname"
        '
        'FirstNameLabel
        '
        resources.ApplyResources(Me.FirstNameLabel, "Label1")
        Me.FirstNameLabel.Name = "Label1"
        '
        'LastNameLabel
        '
        resources.ApplyResources(Me.LastNameLabel, "Label2")
        Me.LastNameLabel.Name = "Label2"
        '
        'StatusPanel
        '
        Me.StatusPanel.BackColor = System.Drawing.SystemColors.Control
        Me.StatusPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.StatusPanel.Controls.Add(Me.InactiveRadioButton)
        Me.StatusPanel.Controls.Add(Me.ActiveRadioButton)
        Me.StatusPanel.Controls.Add(Me.DeletedRadioButton)
        Me.StatusPanel.Controls.Add(Me.DeletedStatusLabel)
        Me.StatusPanel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.StatusPanel, "Picture5")
        Me.StatusPanel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.StatusPanel.Name = "Picture5"
        Me.StatusPanel.TabStop = True
        '
        'InactiveRadioButton
        '
        Me.InactiveRadioButton.BackColor = System.Drawing.SystemColors.Control
        Me.InactiveRadioButton.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.InactiveRadioButton, "RadioButtonInactive")
        Me.InactiveRadioButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.InactiveRadioButton.Name = "RadioButtonInactive"
        Me.InactiveRadioButton.UseVisualStyleBackColor = False
        '
        'ActiveRadioButton
        '
        Me.ActiveRadioButton.BackColor = System.Drawing.SystemColors.Control
        Me.ActiveRadioButton.Checked = True
        Me.ActiveRadioButton.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.ActiveRadioButton, "RadioButtonActive")
        Me.ActiveRadioButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider.SetHelpString(Me.ActiveRadioButton, resources.GetString("RadioButtonActive.HelpString"))
        Me.ActiveRadioButton.Name = "RadioButtonActive"
        Me.HelpProvider.SetShowHelp(Me.ActiveRadioButton, CType(resources.GetObject("RadioButtonActive.ShowHelp"), Boolean))
        Me.ActiveRadioButton.TabStop = True
        Me.ActiveRadioButton.UseVisualStyleBackColor = False
        '
        'DeletedRadioButton
        '
        Me.DeletedRadioButton.BackColor = System.Drawing.SystemColors.Control
        Me.DeletedRadioButton.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.DeletedRadioButton, "RadioButtonDeleted")
        Me.DeletedRadioButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DeletedRadioButton.Name = "RadioButtonDeleted"
        Me.DeletedRadioButton.UseVisualStyleBackColor = False
        '
        'DeletedStatusLabel
        '
        Me.DeletedStatusLabel.BackColor = System.Drawing.SystemColors.Control
        Me.DeletedStatusLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.DeletedStatusLabel, "LabelMisc3")
        Me.DeletedStatusLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DeletedStatusLabel.Name = "LabelMisc3"
        '
        'ContactPanel
        '
        Me.ContactPanel.BackColor = System.Drawing.Color.Gainsboro
        Me.ContactPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ContactPanel.Controls.Add(Me.AddressInstructionsLabel)
        Me.ContactPanel.Controls.Add(Me.EmailGreetingLabel)
        Me.ContactPanel.Controls.Add(Me.EmailGreetingTextBox)
        Me.ContactPanel.Controls.Add(Me.TextBoxEmail)
        Me.ContactPanel.Controls.Add(Me.EmailLabel)
        Me.ContactPanel.Controls.Add(Me.TextBoxPostalCode)
        Me.ContactPanel.Controls.Add(Me.Label5)
        Me.ContactPanel.Controls.Add(Me.TextBoxCity)
        Me.ContactPanel.Controls.Add(Me.TextBoxAddress2)
        Me.ContactPanel.Controls.Add(Me.TextBoxAddress1)
        Me.ContactPanel.Controls.Add(Me.PostalCodeLabel)
        Me.ContactPanel.Controls.Add(Me.ProvinceLabel)
        Me.ContactPanel.Controls.Add(Me.CityLabel)
        Me.ContactPanel.Controls.Add(Me.Phone2Label)
        Me.ContactPanel.Controls.Add(Me.Phone1Label)
        Me.ContactPanel.Controls.Add(Me.PhoneTextBox1)
        Me.ContactPanel.Controls.Add(Me.PhoneTextBox2)
        Me.ContactPanel.Controls.Add(Me.ProvinceTextBox)
        Me.ContactPanel.Controls.Add(Me.AddressLabel)
        Me.ContactPanel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.ContactPanel, "Picture3")
        Me.ContactPanel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ContactPanel.Name = "Picture3"
        '
        'AddressInstructionsLabel
        '
        resources.ApplyResources(Me.AddressInstructionsLabel, "LabelAddressAsInstructions")
        Me.AddressInstructionsLabel.Name = "LabelAddressAsInstructions"
        Me.HelpProvider.SetShowHelp(Me.AddressInstructionsLabel, CType(resources.GetObject("LabelAddressAsInstructions.ShowHelp"), Boolean))
        '
        'EmailGreetingLabel
        '
        resources.ApplyResources(Me.EmailGreetingLabel, "Label3")
        Me.EmailGreetingLabel.BackColor = System.Drawing.Color.Transparent
        Me.EmailGreetingLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.EmailGreetingLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EmailGreetingLabel.Name = "Label3"
        '
        'EmailGreetingTextBox
        '
        Me.EmailGreetingTextBox.AcceptsReturn = True
        Me.EmailGreetingTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.EmailGreetingTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.EmailGreetingTextBox, "TextBoxEmailGreeting")
        Me.EmailGreetingTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EmailGreetingTextBox.Name = "TextBoxEmailGreeting"
        '
        'TextBoxEmail
        '
        Me.TextBoxEmail.AcceptsReturn = True
        Me.TextBoxEmail.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxEmail.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.TextBoxEmail, "TextBoxEmail")
        Me.TextBoxEmail.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxEmail.Name = "TextBoxEmail"
        '
        'EmailLabel
        '
        Me.EmailLabel.BackColor = System.Drawing.Color.Transparent
        Me.EmailLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.EmailLabel, "Label6")
        Me.EmailLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EmailLabel.Name = "Label6"
        '
        'TextBoxPostalCode
        '
        Me.TextBoxPostalCode.AcceptsReturn = True
        Me.TextBoxPostalCode.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxPostalCode.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.TextBoxPostalCode, "TextBoxPostalCode")
        Me.TextBoxPostalCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxPostalCode.Name = "TextBoxPostalCode"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Name = "Label5"
        '
        'TextBoxCity
        '
        Me.TextBoxCity.AcceptsReturn = True
        Me.TextBoxCity.BackColor = System.Drawing.Color.White
        Me.TextBoxCity.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.TextBoxCity, "TextBoxCity")
        Me.TextBoxCity.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxCity.Name = "TextBoxCity"
        Me.TextBoxCity.TabStop = False
        '
        'TextBoxAddress2
        '
        Me.TextBoxAddress2.AcceptsReturn = True
        Me.TextBoxAddress2.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxAddress2.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.TextBoxAddress2, "TextBoxAddress2")
        Me.TextBoxAddress2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxAddress2.Name = "TextBoxAddress2"
        '
        'TextBoxAddress1
        '
        Me.TextBoxAddress1.AcceptsReturn = True
        Me.TextBoxAddress1.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxAddress1.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.TextBoxAddress1, "TextBoxAddress1")
        Me.TextBoxAddress1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxAddress1.Name = "TextBoxAddress1"
        '
        'PostalCodeLabel
        '
        Me.PostalCodeLabel.BackColor = System.Drawing.Color.Transparent
        Me.PostalCodeLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.PostalCodeLabel, "LabelMisc0")
        Me.PostalCodeLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PostalCodeLabel.Name = "LabelMisc0"
        '
        'ProvinceLabel
        '
        resources.ApplyResources(Me.ProvinceLabel, "LabelMisc9")
        Me.ProvinceLabel.BackColor = System.Drawing.Color.Transparent
        Me.ProvinceLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ProvinceLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ProvinceLabel.Name = "LabelMisc9"
        '
        'CityLabel
        '
        resources.ApplyResources(Me.CityLabel, "LabelMisc5")
        Me.CityLabel.BackColor = System.Drawing.Color.Transparent
        Me.CityLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.CityLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CityLabel.Name = "LabelMisc5"
        '
        'Phone2Label
        '
        Me.Phone2Label.BackColor = System.Drawing.Color.Transparent
        Me.Phone2Label.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Phone2Label, "LabelMisc6")
        Me.Phone2Label.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Phone2Label.Name = "LabelMisc6"
        '
        'Phone1Label
        '
        Me.Phone1Label.BackColor = System.Drawing.Color.Transparent
        Me.Phone1Label.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Phone1Label, "LabelMisc8")
        Me.Phone1Label.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Phone1Label.Name = "LabelMisc8"
        '
        'PhoneTextBox1
        '
        Me.PhoneTextBox1.DisplayFormat.FormatType = CType(resources.GetObject("C1TextBoxphone2.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.PhoneTextBox1.DisplayFormat.Inherit = CType(resources.GetObject("C1TextBoxphone2.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.PhoneTextBox1, "C1TextBoxphone2")
        Me.PhoneTextBox1.Name = "C1TextBoxphone2"
        '
        'PhoneTextBox2
        '
        Me.PhoneTextBox2.DisplayFormat.FormatType = CType(resources.GetObject("C1TextBoxphone1.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.PhoneTextBox2.DisplayFormat.Inherit = CType(resources.GetObject("C1TextBoxphone1.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.PhoneTextBox2, "C1TextBoxphone1")
        Me.PhoneTextBox2.Name = "C1TextBoxphone1"
        '
        'ProvinceTextBox
        '
        Me.ProvinceTextBox.AcceptsReturn = True
        Me.ProvinceTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.ProvinceTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.ProvinceTextBox, "TextBoxProvince")
        Me.ProvinceTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ProvinceTextBox.Name = "TextBoxProvince"
        '
        'AddressLabel
        '
        Me.AddressLabel.BackColor = System.Drawing.Color.Transparent
        Me.AddressLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.AddressLabel, "LabelMisc7")
        Me.AddressLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AddressLabel.Name = "LabelMisc7"
        '
        'ErrorProvider
        '
        Me.ErrorProvider.ContainerControl = Me
        '
        'ColourPicker
        '
        Me.ColourPicker.AnyColor = True
        Me.ColourPicker.FullOpen = True
        '
        'CancelButton
        '
        resources.ApplyResources(Me.CancelButton, "ButtonCancel")
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.Name = "ButtonCancel"
        '
        'SaveButton
        '
        resources.ApplyResources(Me.SaveButton, "ButtonSave")
        Me.SaveButton.Name = "ButtonSave"
        '
        'HelpProvider
        '
        resources.ApplyResources(Me.HelpProvider, "HelpProvider1")
        '
        'TeacherEditForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        MyBase.CancelButton = Me.CancelButton
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TeacherEditForm"
        Me.ShowInTaskbar = False
        CType(Me.CommandHolder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CostTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PriceTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.StartDateEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.StatusPanel.ResumeLayout(False)
        Me.ContactPanel.ResumeLayout(False)
        Me.ContactPanel.PerformLayout()
        CType(Me.PhoneTextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PhoneTextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents C1CommandLinkPrintTeacher As C1.Win.C1Command.C1CommandLink
    Friend WithEvents CommandHolder As C1.Win.C1Command.C1CommandHolder
    Friend WithEvents C1CommandDeleteTeacher As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandSave As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandCancel As C1.Win.C1Command.C1Command
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CostTextBox As C1.Win.C1Input.C1TextBox
    Friend WithEvents PriceTextBox As C1.Win.C1Input.C1TextBox
    Friend WithEvents MainInstrumentLabel As System.Windows.Forms.Label
    Friend WithEvents ScheduleColourLabel As System.Windows.Forms.Label
    Friend WithEvents DateEnteredLabel As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents SelectInstrumentsButton As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents StartDateEdit As C1.Win.C1Input.C1DateEdit
    Friend WithEvents ForegroundColourButton As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents BackgroundColourButton As System.Windows.Forms.Button
    Friend WithEvents ToolBar1 As C1.Win.C1Command.C1ToolBar
    Friend WithEvents C1CommandLinkSave As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLinkDeleteTeacher As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLinkCancel As C1.Win.C1Command.C1CommandLink
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Public WithEvents NotesTextBox As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents FirstNameTextBox As System.Windows.Forms.TextBox
    Public WithEvents LastNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FirstNameLabel As System.Windows.Forms.Label
    Friend WithEvents LastNameLabel As System.Windows.Forms.Label
    Public WithEvents StatusPanel As System.Windows.Forms.Panel
    Public WithEvents InactiveRadioButton As System.Windows.Forms.RadioButton
    Public WithEvents ActiveRadioButton As System.Windows.Forms.RadioButton
    Public WithEvents DeletedRadioButton As System.Windows.Forms.RadioButton
    Public WithEvents DeletedStatusLabel As System.Windows.Forms.Label
    Public WithEvents ContactPanel As System.Windows.Forms.Panel
    Public WithEvents TextBoxEmail As System.Windows.Forms.TextBox
    Public WithEvents EmailLabel As System.Windows.Forms.Label
    Public WithEvents TextBoxPostalCode As System.Windows.Forms.TextBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents TextBoxCity As System.Windows.Forms.TextBox
    Public WithEvents TextBoxAddress2 As System.Windows.Forms.TextBox
    Public WithEvents TextBoxAddress1 As System.Windows.Forms.TextBox
    Public WithEvents PostalCodeLabel As System.Windows.Forms.Label
    Public WithEvents ProvinceLabel As System.Windows.Forms.Label
    Public WithEvents CityLabel As System.Windows.Forms.Label
    Public WithEvents Phone2Label As System.Windows.Forms.Label
    Public WithEvents Phone1Label As System.Windows.Forms.Label
    Friend WithEvents PhoneTextBox1 As C1.Win.C1Input.C1TextBox
    Friend WithEvents PhoneTextBox2 As C1.Win.C1Input.C1TextBox
    Public WithEvents ProvinceTextBox As System.Windows.Forms.TextBox
    Public WithEvents AddressLabel As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents ColourPicker As System.Windows.Forms.ColorDialog
    Friend WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Private WithEvents C1CommandPrintTeacher As C1.Win.C1Command.C1Command
    Public WithEvents EmailGreetingTextBox As System.Windows.Forms.TextBox
    Public WithEvents EmailGreetingLabel As System.Windows.Forms.Label
    Friend WithEvents AddressInstructionsLabel As System.Windows.Forms.Label


End Class
