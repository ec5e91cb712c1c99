<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SchedulePrintForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SchedulePrintForm))
        Me.PrintRegularButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.RegularPrintPreviewCheckBox = New System.Windows.Forms.CheckBox()
        Me.TabPageDailySchedule = New System.Windows.Forms.TabPage()
        Me.RegularPanel = New System.Windows.Forms.Panel()
        Me.ScopeGroupBox = New System.Windows.Forms.GroupBox()
        Me.DailyDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.DailyScheduleLabel = New System.Windows.Forms.Label()
        Me.DailyPrintSizeLabel = New System.Windows.Forms.Label()
        Me.DailyPrintSizeCombo = New System.Windows.Forms.ComboBox()
        Me.DailyOptionsGroupBox = New System.Windows.Forms.GroupBox()
        Me.EmailStaffButton = New System.Windows.Forms.Button()
        Me.PrintOptionsGroupBox = New System.Windows.Forms.GroupBox()
        Me.PrintDailyToPdfButton = New System.Windows.Forms.Button()
        Me.PrintDailyButton = New System.Windows.Forms.Button()
        Me.DailyPrintPreviewCheckBox = New System.Windows.Forms.CheckBox()
        Me.DailyHintLabel = New System.Windows.Forms.Label()
        Me.PrintRegularToPdfButton = New System.Windows.Forms.Button()
        Me.SelectedDaysRadioButton = New System.Windows.Forms.RadioButton()
        Me.ThisDayRadioButton = New System.Windows.Forms.RadioButton()
        Me.EntireWeekRadioButton = New System.Windows.Forms.RadioButton()
        Me.DaysOfWeekList = New System.Windows.Forms.CheckedListBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPageRegularSchedule = New System.Windows.Forms.TabPage()
        Me.DailyPanel = New System.Windows.Forms.Panel()
        Me.TermLabel = New System.Windows.Forms.Label()
        Me.RegularPrintSizeCombo = New System.Windows.Forms.ComboBox()
        Me.DaysLabel = New System.Windows.Forms.Label()
        Me.SingleDayLabel = New System.Windows.Forms.Label()
        Me.IncludeEmptyStudiosCheckBox = New System.Windows.Forms.CheckBox()
        Me.IncludeUnconfirmedLessonsCheckBox = New System.Windows.Forms.CheckBox()
        Me.RegularTitleLabel = New System.Windows.Forms.Label()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.SchoolTermTitleLabel = New System.Windows.Forms.Label()
        Me.SchoolTermLabel = New System.Windows.Forms.Label()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageDailySchedule.SuspendLayout()
        Me.RegularPanel.SuspendLayout()
        Me.ScopeGroupBox.SuspendLayout()
        Me.DailyOptionsGroupBox.SuspendLayout()
        Me.PrintOptionsGroupBox.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPageRegularSchedule.SuspendLayout()
        Me.DailyPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonPrintRS
        '
        resources.ApplyResources(Me.PrintRegularButton, "ButtonPrintRS")
        Me.PrintRegularButton.Name = "ButtonPrintRS"
        Me.PrintRegularButton.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        resources.ApplyResources(Me.CloseButton, "ButtonClose")
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Name = "ButtonClose"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'CheckBoxRSPrintPreview
        '
        Me.RegularPrintPreviewCheckBox.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.RegularPrintPreviewCheckBox, "CheckBoxRSPrintPreview")
        Me.RegularPrintPreviewCheckBox.Name = "CheckBoxRSPrintPreview"
        Me.RegularPrintPreviewCheckBox.UseVisualStyleBackColor = False
        '
        'TabPageDailySchedule
        '
        Me.TabPageDailySchedule.BackColor = System.Drawing.Color.LemonChiffon
        Me.TabPageDailySchedule.Controls.Add(Me.RegularPanel)
        resources.ApplyResources(Me.TabPageDailySchedule, "TabPageDailySchedule")
        Me.TabPageDailySchedule.Name = "TabPageDailySchedule"
        '
        'Panel1
        '
        Me.RegularPanel.BackColor = System.Drawing.Color.LightGray
        Me.RegularPanel.Controls.Add(Me.ScopeGroupBox)
        Me.RegularPanel.Controls.Add(Me.DailyOptionsGroupBox)
        Me.RegularPanel.Controls.Add(Me.PrintOptionsGroupBox)
        Me.RegularPanel.Controls.Add(Me.DailyHintLabel)
        resources.ApplyResources(Me.RegularPanel, "Panel1")
        Me.RegularPanel.Name = "Panel1"
        '
        'GroupBox3
        '
        Me.ScopeGroupBox.Controls.Add(Me.DailyDatePicker)
        Me.ScopeGroupBox.Controls.Add(Me.DailyScheduleLabel)
        Me.ScopeGroupBox.Controls.Add(Me.DailyPrintSizeLabel)
        Me.ScopeGroupBox.Controls.Add(Me.DailyPrintSizeCombo)
        resources.ApplyResources(Me.ScopeGroupBox, "GroupBox3")
        Me.ScopeGroupBox.Name = "GroupBox3"
        Me.ScopeGroupBox.TabStop = False
        '
        'DateTimePickerDSDate
        '
        resources.ApplyResources(Me.DailyDatePicker, "DateTimePickerDSDate")
        Me.DailyDatePicker.Name = "DateTimePickerDSDate"
        '
        'Label5
        '
        resources.ApplyResources(Me.DailyScheduleLabel, "Label5")
        Me.DailyScheduleLabel.Name = "Label5"
        '
        'Label1
        '
        resources.ApplyResources(Me.DailyPrintSizeLabel, "Label1")
        Me.DailyPrintSizeLabel.Name = "Label1"
        '
        'ComboBoxPrintSize
        '
        Me.DailyPrintSizeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.DailyPrintSizeCombo, "ComboBoxPrintSize")
        Me.DailyPrintSizeCombo.FormattingEnabled = True
        Me.DailyPrintSizeCombo.Items.AddRange(New Object() {resources.GetString("ComboBoxPrintSize.Items"), resources.GetString("ComboBoxPrintSize.Items1"), resources.GetString("ComboBoxPrintSize.Items2")})
        Me.DailyPrintSizeCombo.Name = "ComboBoxPrintSize"
        '
        'GroupBox2
        '
        Me.DailyOptionsGroupBox.Controls.Add(Me.EmailStaffButton)
        resources.ApplyResources(Me.DailyOptionsGroupBox, "GroupBox2")
        Me.DailyOptionsGroupBox.Name = "GroupBox2"
        Me.DailyOptionsGroupBox.TabStop = False
        '
        'ButtonEmailStaff
        '
        resources.ApplyResources(Me.EmailStaffButton, "ButtonEmailStaff")
        Me.EmailStaffButton.Name = "ButtonEmailStaff"
        Me.HelpProvider1.SetShowHelp(Me.EmailStaffButton, CType(resources.GetObject("ButtonEmailStaff.ShowHelp"), Boolean))
        '
        'GroupBox1
        '
        Me.PrintOptionsGroupBox.Controls.Add(Me.PrintDailyToPdfButton)
        Me.PrintOptionsGroupBox.Controls.Add(Me.PrintDailyButton)
        Me.PrintOptionsGroupBox.Controls.Add(Me.DailyPrintPreviewCheckBox)
        resources.ApplyResources(Me.PrintOptionsGroupBox, "GroupBox1")
        Me.PrintOptionsGroupBox.Name = "GroupBox1"
        Me.PrintOptionsGroupBox.TabStop = False
        '
        'ButtonPrintDStoPDF
        '
        resources.ApplyResources(Me.PrintDailyToPdfButton, "ButtonPrintDStoPDF")
        Me.PrintDailyToPdfButton.Name = "ButtonPrintDStoPDF"
        '
        'ButtonPrintDS
        '
        resources.ApplyResources(Me.PrintDailyButton, "ButtonPrintDS")
        Me.PrintDailyButton.Name = "ButtonPrintDS"
        '
        'CheckBoxDSPrintPreview
        '
        resources.ApplyResources(Me.DailyPrintPreviewCheckBox, "CheckBoxDSPrintPreview")
        Me.DailyPrintPreviewCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.DailyPrintPreviewCheckBox.Name = "CheckBoxDSPrintPreview"
        Me.DailyPrintPreviewCheckBox.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.DailyHintLabel.BackColor = System.Drawing.Color.LemonChiffon
        Me.DailyHintLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.DailyHintLabel, "Label2")
        Me.DailyHintLabel.Name = "Label2"
        '
        'ButtonPrintRStoPDF
        '
        resources.ApplyResources(Me.PrintRegularToPdfButton, "ButtonPrintRStoPDF")
        Me.PrintRegularToPdfButton.Name = "ButtonPrintRStoPDF"
        Me.PrintRegularToPdfButton.UseVisualStyleBackColor = True
        '
        'RadioButtonSelectedDays
        '
        resources.ApplyResources(Me.SelectedDaysRadioButton, "RadioButtonSelectedDays")
        Me.SelectedDaysRadioButton.Name = "RadioButtonSelectedDays"
        '
        'RadioButtonThisDay
        '
        Me.ThisDayRadioButton.Checked = True
        resources.ApplyResources(Me.ThisDayRadioButton, "RadioButtonThisDay")
        Me.ThisDayRadioButton.Name = "RadioButtonThisDay"
        Me.ThisDayRadioButton.TabStop = True
        '
        'RadioButtonEntireWeek
        '
        resources.ApplyResources(Me.EntireWeekRadioButton, "RadioButtonEntireWeek")
        Me.EntireWeekRadioButton.Name = "RadioButtonEntireWeek"
        '
        'CheckedListBoxDaysOfWeek
        '
        resources.ApplyResources(Me.DaysOfWeekList, "CheckedListBoxDaysOfWeek")
        Me.DaysOfWeekList.Items.AddRange(New Object() {resources.GetString("CheckedListBoxDaysOfWeek.Items"), resources.GetString("CheckedListBoxDaysOfWeek.Items1"), resources.GetString("CheckedListBoxDaysOfWeek.Items2"), resources.GetString("CheckedListBoxDaysOfWeek.Items3"), resources.GetString("CheckedListBoxDaysOfWeek.Items4"), resources.GetString("CheckedListBoxDaysOfWeek.Items5"), resources.GetString("CheckedListBoxDaysOfWeek.Items6")})
        Me.DaysOfWeekList.Name = "CheckedListBoxDaysOfWeek"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPageDailySchedule)
        Me.TabControl1.Controls.Add(Me.TabPageRegularSchedule)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPageRegularSchedule
        '
        Me.TabPageRegularSchedule.BackColor = System.Drawing.Color.Maroon
        Me.TabPageRegularSchedule.Controls.Add(Me.DailyPanel)
        resources.ApplyResources(Me.TabPageRegularSchedule, "TabPageRegularSchedule")
        Me.TabPageRegularSchedule.Name = "TabPageRegularSchedule"
        '
        'Panel2
        '
        Me.DailyPanel.BackColor = System.Drawing.Color.LightGray
        Me.DailyPanel.Controls.Add(Me.SchoolTermLabel)
        Me.DailyPanel.Controls.Add(Me.SchoolTermTitleLabel)
        Me.DailyPanel.Controls.Add(Me.TermLabel)
        Me.DailyPanel.Controls.Add(Me.RegularPrintSizeCombo)
        Me.DailyPanel.Controls.Add(Me.DaysLabel)
        Me.DailyPanel.Controls.Add(Me.SingleDayLabel)
        Me.DailyPanel.Controls.Add(Me.IncludeEmptyStudiosCheckBox)
        Me.DailyPanel.Controls.Add(Me.IncludeUnconfirmedLessonsCheckBox)
        Me.DailyPanel.Controls.Add(Me.RegularTitleLabel)
        Me.DailyPanel.Controls.Add(Me.PrintRegularToPdfButton)
        Me.DailyPanel.Controls.Add(Me.ThisDayRadioButton)
        Me.DailyPanel.Controls.Add(Me.SelectedDaysRadioButton)
        Me.DailyPanel.Controls.Add(Me.PrintRegularButton)
        Me.DailyPanel.Controls.Add(Me.RegularPrintPreviewCheckBox)
        Me.DailyPanel.Controls.Add(Me.DaysOfWeekList)
        Me.DailyPanel.Controls.Add(Me.EntireWeekRadioButton)
        resources.ApplyResources(Me.DailyPanel, "Panel2")
        Me.DailyPanel.Name = "Panel2"
        '
        'Label6
        '
        resources.ApplyResources(Me.TermLabel, "Label6")
        Me.TermLabel.Name = "Label6"
        Me.HelpProvider1.SetShowHelp(Me.TermLabel, CType(resources.GetObject("Label6.ShowHelp"), Boolean))
        '
        'ComboBoxRS_PrintSize
        '
        Me.RegularPrintSizeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.RegularPrintSizeCombo, "ComboBoxRS_PrintSize")
        Me.RegularPrintSizeCombo.FormattingEnabled = True
        Me.RegularPrintSizeCombo.Items.AddRange(New Object() {resources.GetString("ComboBoxRS_PrintSize.Items"), resources.GetString("ComboBoxRS_PrintSize.Items1"), resources.GetString("ComboBoxRS_PrintSize.Items2")})
        Me.RegularPrintSizeCombo.Name = "ComboBoxRS_PrintSize"
        Me.HelpProvider1.SetShowHelp(Me.RegularPrintSizeCombo, CType(resources.GetObject("ComboBoxRS_PrintSize.ShowHelp"), Boolean))
        '
        'Label4
        '
        resources.ApplyResources(Me.DaysLabel, "Label4")
        Me.DaysLabel.Name = "Label4"
        '
        'LabelRS_SingleDay
        '
        Me.SingleDayLabel.BackColor = System.Drawing.Color.White
        Me.SingleDayLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.SingleDayLabel, "LabelRS_SingleDay")
        Me.SingleDayLabel.Name = "LabelRS_SingleDay"
        '
        'CheckBoxRS_IncludeEmptyStudios
        '
        resources.ApplyResources(Me.IncludeEmptyStudiosCheckBox, "CheckBoxRS_IncludeEmptyStudios")
        Me.IncludeEmptyStudiosCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.IncludeEmptyStudiosCheckBox.Name = "CheckBoxRS_IncludeEmptyStudios"
        Me.HelpProvider1.SetShowHelp(Me.IncludeEmptyStudiosCheckBox, CType(resources.GetObject("CheckBoxRS_IncludeEmptyStudios.ShowHelp"), Boolean))
        Me.IncludeEmptyStudiosCheckBox.UseVisualStyleBackColor = False
        '
        'CheckBoxRS_IncludeUnconfirmedLessons
        '
        resources.ApplyResources(Me.IncludeUnconfirmedLessonsCheckBox, "CheckBoxRS_IncludeUnconfirmedLessons")
        Me.IncludeUnconfirmedLessonsCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.IncludeUnconfirmedLessonsCheckBox.Name = "CheckBoxRS_IncludeUnconfirmedLessons"
        Me.HelpProvider1.SetShowHelp(Me.IncludeUnconfirmedLessonsCheckBox, CType(resources.GetObject("CheckBoxRS_IncludeUnconfirmedLessons.ShowHelp"), Boolean))
        Me.IncludeUnconfirmedLessonsCheckBox.UseVisualStyleBackColor = False
        '
        'LabelSRS_Title
        '
        Me.RegularTitleLabel.BackColor = System.Drawing.Color.Maroon
        Me.RegularTitleLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.RegularTitleLabel, "LabelSRS_Title")
        Me.RegularTitleLabel.ForeColor = System.Drawing.Color.White
        Me.RegularTitleLabel.Name = "LabelSRS_Title"
        Me.HelpProvider1.SetShowHelp(Me.RegularTitleLabel, CType(resources.GetObject("LabelSRS_Title.ShowHelp"), Boolean))
        '
        'LabelSchoolTermLabel
        '
        resources.ApplyResources(Me.SchoolTermTitleLabel, "LabelSchoolTermLabel")
        Me.SchoolTermTitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.SchoolTermTitleLabel.ForeColor = System.Drawing.Color.Black
        Me.SchoolTermTitleLabel.Name = "LabelSchoolTermLabel"
        Me.HelpProvider1.SetShowHelp(Me.SchoolTermTitleLabel, CType(resources.GetObject("LabelSchoolTermLabel.ShowHelp"), Boolean))
        '
        'LabelSchoolTerm
        '
        Me.SchoolTermLabel.BackColor = System.Drawing.Color.White
        Me.SchoolTermLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.SchoolTermLabel, "LabelSchoolTerm")
        Me.SchoolTermLabel.Name = "LabelSchoolTerm"
        Me.HelpProvider1.SetShowHelp(Me.SchoolTermLabel, CType(resources.GetObject("LabelSchoolTerm.ShowHelp"), Boolean))
        '
        'DaySchedulesForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CloseButton
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "DaySchedulesForm"
        Me.ShowInTaskbar = False
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageDailySchedule.ResumeLayout(False)
        Me.RegularPanel.ResumeLayout(False)
        Me.ScopeGroupBox.ResumeLayout(False)
        Me.ScopeGroupBox.PerformLayout()
        Me.DailyOptionsGroupBox.ResumeLayout(False)
        Me.PrintOptionsGroupBox.ResumeLayout(False)
        Me.PrintOptionsGroupBox.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageRegularSchedule.ResumeLayout(False)
        Me.DailyPanel.ResumeLayout(False)
        Me.DailyPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PrintRegularButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPageDailySchedule As System.Windows.Forms.TabPage
    Friend WithEvents DailyScheduleLabel As System.Windows.Forms.Label
    Friend WithEvents PrintDailyButton As System.Windows.Forms.Button
    Friend WithEvents DailyPrintPreviewCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents SelectedDaysRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ThisDayRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents EntireWeekRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents DaysOfWeekList As System.Windows.Forms.CheckedListBox
    Friend WithEvents RegularPrintPreviewCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents PrintRegularToPdfButton As System.Windows.Forms.Button
    Friend WithEvents PrintDailyToPdfButton As System.Windows.Forms.Button
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents DailyPrintSizeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents DailyPrintSizeLabel As System.Windows.Forms.Label
    Friend WithEvents TabPageRegularSchedule As System.Windows.Forms.TabPage
    Friend WithEvents RegularPanel As System.Windows.Forms.Panel
    Friend WithEvents DailyHintLabel As System.Windows.Forms.Label
    Friend WithEvents EmailStaffButton As System.Windows.Forms.Button
    Friend WithEvents DailyPanel As System.Windows.Forms.Panel
    Friend WithEvents RegularTitleLabel As System.Windows.Forms.Label
    Friend WithEvents ScopeGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents DailyOptionsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents PrintOptionsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents DailyDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents IncludeEmptyStudiosCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents IncludeUnconfirmedLessonsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents SingleDayLabel As System.Windows.Forms.Label
    Friend WithEvents DaysLabel As System.Windows.Forms.Label
    Friend WithEvents TermLabel As System.Windows.Forms.Label
    Friend WithEvents RegularPrintSizeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents SchoolTermLabel As System.Windows.Forms.Label
    Friend WithEvents SchoolTermTitleLabel As System.Windows.Forms.Label

End Class
