<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LessonBookingForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LessonBookingForm))
        Me.LabelTeacher = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ButtonViewStudent = New System.Windows.Forms.Button()
        Me.LessonLength = New LessonLengthPicker()
        Me.LessonStartTime = New StartTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ReturningStudentRadio = New System.Windows.Forms.RadioButton()
        Me.NewStudentRadio = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LabelStudio = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.LabelDayOfWeek = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LabelStudent = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ConfirmedCheckBox = New System.Windows.Forms.CheckBox()
        Me.ButtonViewTeacher = New System.Windows.Forms.Button()
        Me.EndDateEdit = New C1.Win.C1Input.C1DateEdit()
        Me.StartDateEdit = New C1.Win.C1Input.C1DateEdit()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LabelInstrument = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.CostNumericEdit = New C1.Win.C1Input.C1NumericEdit()
        Me.PriceNumericEdit = New C1.Win.C1Input.C1NumericEdit()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.StudentSelect = New StudentListControl()
        Me.InstrumentSelect = New GridPanel()
        Me.ButtonAddFamilyMember = New System.Windows.Forms.Button()
        Me.ButtonAddStudent = New System.Windows.Forms.Button()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.HelpProvider = New System.Windows.Forms.HelpProvider()
        Me.HelpBox = New HelpMessagePanel()
        Me.MainMenu = New System.Windows.Forms.MenuStrip()
        Me.ToolsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectTeacherMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewFamilyProfileMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowHelpBoxMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.Panel2.SuspendLayout()
        CType(Me.EndDateEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartDateEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        CType(Me.CostNumericEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PriceNumericEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.MainMenu.SuspendLayout()
        Me.SuspendLayout()
        Me.LabelTeacher.BackColor = System.Drawing.Color.White
        Me.LabelTeacher.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelTeacher, "LabelTeacher")
        Me.LabelTeacher.Name = "LabelTeacher"
        Me.LabelTeacher.Tag = resources.GetString("LabelTeacher.Tag")
        Me.Panel2.BackColor = System.Drawing.Color.SlateGray
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.ButtonViewStudent)
        Me.Panel2.Controls.Add(Me.LessonLength)
        Me.Panel2.Controls.Add(Me.LessonStartTime)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.ReturningStudentRadio)
        Me.Panel2.Controls.Add(Me.NewStudentRadio)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.LabelStudio)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.LabelDayOfWeek)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.LabelStudent)
        Me.Panel2.Controls.Add(Me.Label17)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        Me.ButtonViewStudent.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButtonViewStudent, "ButtonViewStudent")
        Me.ButtonViewStudent.Name = "ButtonViewStudent"
        Me.ButtonViewStudent.UseVisualStyleBackColor = False
        Me.LessonLength.EndTime = New Date(CType(0, Long))
        Me.LessonLength.LengthMinutes = 0
        resources.ApplyResources(Me.LessonLength, "LessonLength")
        Me.LessonLength.SlotLengthMinutes = 120
        Me.LessonLength.Name = "LessonLength"
        Me.LessonLength.StartTime = New Date(CType(0, Long))
        Me.LessonStartTime.LessonPicker = Me.LessonLength
        resources.ApplyResources(Me.LessonStartTime, "LessonStartTime")
        Me.LessonStartTime.IsReady = False
        Me.LessonStartTime.Name = "LessonStartTime"
        Me.LessonStartTime.StartTime = New Date(1, 1, 1, 15, 30, 0, 0)
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        resources.ApplyResources(Me.ReturningStudentRadio, "ReturningStudentRadio")
        Me.ReturningStudentRadio.Name = "ReturningStudentRadio"
        Me.ReturningStudentRadio.Tag = ""
        Me.ReturningStudentRadio.UseVisualStyleBackColor = True
        resources.ApplyResources(Me.NewStudentRadio, "NewStudentRadio")
        Me.NewStudentRadio.Checked = True
        Me.NewStudentRadio.Name = "NewStudentRadio"
        Me.NewStudentRadio.TabStop = True
        Me.NewStudentRadio.Tag = ""
        Me.NewStudentRadio.UseVisualStyleBackColor = True
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        Me.LabelStudio.BackColor = System.Drawing.Color.White
        Me.LabelStudio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelStudio, "LabelStudio")
        Me.LabelStudio.Name = "LabelStudio"
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        Me.LabelDayOfWeek.BackColor = System.Drawing.Color.White
        Me.LabelDayOfWeek.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelDayOfWeek, "LabelDayOfWeek")
        Me.LabelDayOfWeek.Name = "LabelDayOfWeek"
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        Me.LabelStudent.BackColor = System.Drawing.Color.White
        Me.LabelStudent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelStudent, "LabelStudent")
        Me.LabelStudent.Name = "LabelStudent"
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        Me.ConfirmedCheckBox.Checked = True
        Me.ConfirmedCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        resources.ApplyResources(Me.ConfirmedCheckBox, "ConfirmedCheckBox")
        Me.ConfirmedCheckBox.Name = "ConfirmedCheckBox"
        Me.ConfirmedCheckBox.Tag = resources.GetString("ConfirmedCheckBox.Tag")
        Me.ButtonViewTeacher.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButtonViewTeacher, "ButtonViewTeacher")
        Me.ButtonViewTeacher.Name = "ButtonViewTeacher"
        Me.ButtonViewTeacher.UseVisualStyleBackColor = False
        resources.ApplyResources(Me.EndDateEdit, "EndDateEdit")
        Me.EndDateEdit.DropDownFormClassName = "App.CalendarDropDown"
        Me.EndDateEdit.Name = "EndDateEdit"
        resources.ApplyResources(Me.StartDateEdit, "StartDateEdit")
        Me.StartDateEdit.DropDownFormClassName = "App.CalendarDropDown"
        Me.StartDateEdit.Name = "StartDateEdit"
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        Me.LabelInstrument.BackColor = System.Drawing.Color.White
        Me.LabelInstrument.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelInstrument, "LabelInstrument")
        Me.LabelInstrument.Name = "LabelInstrument"
        Me.Panel5.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.EndDateEdit)
        Me.Panel5.Controls.Add(Me.Label6)
        Me.Panel5.Controls.Add(Me.Label8)
        Me.Panel5.Controls.Add(Me.LabelInstrument)
        Me.Panel5.Controls.Add(Me.ConfirmedCheckBox)
        Me.Panel5.Controls.Add(Me.Label18)
        Me.Panel5.Controls.Add(Me.StartDateEdit)
        Me.Panel5.Controls.Add(Me.LabelTeacher)
        Me.Panel5.Controls.Add(Me.Label14)
        Me.Panel5.Controls.Add(Me.CostNumericEdit)
        Me.Panel5.Controls.Add(Me.PriceNumericEdit)
        Me.Panel5.Controls.Add(Me.Label11)
        Me.Panel5.Controls.Add(Me.ButtonViewTeacher)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        Me.CostNumericEdit.DisplayFormat.FormatType = CType(resources.GetObject("CostNumericEdit.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.CostNumericEdit.DisplayFormat.Inherit = CType(resources.GetObject("CostNumericEdit.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.CostNumericEdit.EditFormat.FormatType = CType(resources.GetObject("CostNumericEdit.EditFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.CostNumericEdit.EditFormat.Inherit = CType(resources.GetObject("CostNumericEdit.EditFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.CostNumericEdit, "CostNumericEdit")
        Me.CostNumericEdit.Name = "CostNumericEdit"
        Me.PriceNumericEdit.DisplayFormat.FormatType = CType(resources.GetObject("PriceNumericEdit.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.PriceNumericEdit.DisplayFormat.Inherit = CType(resources.GetObject("PriceNumericEdit.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.PriceNumericEdit.EditFormat.FormatType = CType(resources.GetObject("PriceNumericEdit.EditFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.PriceNumericEdit.EditFormat.Inherit = CType(resources.GetObject("PriceNumericEdit.EditFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.PriceNumericEdit, "PriceNumericEdit")
        Me.PriceNumericEdit.Name = "PriceNumericEdit"
        Me.Panel1.BackColor = System.Drawing.Color.LightBlue
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.StudentSelect)
        Me.Panel1.Controls.Add(Me.InstrumentSelect)
        Me.Panel1.Controls.Add(Me.ButtonAddFamilyMember)
        Me.Panel1.Controls.Add(Me.ButtonAddStudent)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        Me.HelpProvider.SetShowHelp(Me.Panel1, CType(resources.GetObject("Panel1.ShowHelp"), Boolean))
        Me.StudentSelect.SearchEntireFamily = False
        Me.StudentSelect.StudentFilter = "Query Between:"
        resources.ApplyResources(Me.StudentSelect, "StudentSelect")
        Me.StudentSelect.Name = "StudentSelect"
        Me.StudentSelect.MatchAnyTerm = False
        Me.StudentSelect.PanelFilterVisible = True
        Me.StudentSelect.LabelStudentCountVisible = False
        Me.StudentSelect.SelectedStudentId = -1
        Me.StudentSelect.AdvancedSearch = Nothing
        resources.ApplyResources(Me.InstrumentSelect, "InstrumentSelect")
        Me.InstrumentSelect.HeaderHidden = False
        Me.InstrumentSelect.Name = "InstrumentSelect"
        Me.InstrumentSelect.SelectedItem = Nothing
        resources.ApplyResources(Me.ButtonAddFamilyMember, "ButtonAddFamilyMember")
        Me.ButtonAddFamilyMember.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonAddFamilyMember.Name = "ButtonAddFamilyMember"
        Me.ButtonAddFamilyMember.UseVisualStyleBackColor = False
        resources.ApplyResources(Me.ButtonAddStudent, "ButtonAddStudent")
        Me.ButtonAddStudent.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonAddStudent.Name = "ButtonAddStudent"
        Me.ButtonAddStudent.UseVisualStyleBackColor = False
        resources.ApplyResources(Me.ButtonSave, "ButtonSave")
        Me.ButtonSave.Name = "ButtonSave"
        resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Name = "ButtonCancel"
        resources.ApplyResources(Me.HelpBox, "HelpBox")
        Me.HelpBox.Name = "HelpBox"
        Me.HelpProvider.SetShowHelp(Me.HelpBox, CType(resources.GetObject("HelpBox.ShowHelp"), Boolean))
        Me.MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolsMenuItem, Me.HelpMenuItem})
        resources.ApplyResources(Me.MainMenu, "MainMenu")
        Me.MainMenu.Name = "MainMenu"
        Me.HelpProvider.SetShowHelp(Me.MainMenu, CType(resources.GetObject("MainMenu.ShowHelp"), Boolean))
        Me.ToolsMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelectTeacherMenuItem, Me.ViewFamilyProfileMenuItem})
        Me.ToolsMenuItem.Name = "ToolsMenuItem"
        resources.ApplyResources(Me.ToolsMenuItem, "ToolsMenuItem")
        Me.SelectTeacherMenuItem.Name = "SelectTeacherMenuItem"
        resources.ApplyResources(Me.SelectTeacherMenuItem, "SelectTeacherMenuItem")
        Me.ViewFamilyProfileMenuItem.Name = "ViewFamilyProfileMenuItem"
        resources.ApplyResources(Me.ViewFamilyProfileMenuItem, "ViewFamilyProfileMenuItem")
        Me.HelpMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowHelpBoxMenuItem})
        Me.HelpMenuItem.Name = "HelpMenuItem"
        resources.ApplyResources(Me.HelpMenuItem, "HelpMenuItem")
        Me.ShowHelpBoxMenuItem.Name = "ShowHelpBoxMenuItem"
        resources.ApplyResources(Me.ShowHelpBoxMenuItem, "ShowHelpBoxMenuItem")
        Me.TitleLabel.BackColor = System.Drawing.Color.Maroon
        Me.TitleLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.TitleLabel, "TitleLabel")
        Me.TitleLabel.ForeColor = System.Drawing.Color.White
        Me.TitleLabel.Name = "TitleLabel"
        Me.HelpProvider.SetShowHelp(Me.TitleLabel, CType(resources.GetObject("TitleLabel.ShowHelp"), Boolean))
        Me.TitleLabel.Tag = ""
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.ButtonCancel
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.MainMenu)
        Me.Controls.Add(Me.HelpBox)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LessonBookingForm"
        Me.HelpProvider.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.EndDateEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartDateEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.CostNumericEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PriceNumericEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.MainMenu.ResumeLayout(False)
        Me.MainMenu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents LabelStudio As System.Windows.Forms.Label
    Friend WithEvents LabelDayOfWeek As System.Windows.Forms.Label
    Friend WithEvents LabelTeacher As System.Windows.Forms.Label
    Friend WithEvents LabelStudent As System.Windows.Forms.Label
    Friend WithEvents LabelInstrument As System.Windows.Forms.Label
    Friend WithEvents EndDateEdit As C1.Win.C1Input.C1DateEdit
    Friend WithEvents StartDateEdit As C1.Win.C1Input.C1DateEdit
    Friend WithEvents ConfirmedCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents PriceNumericEdit As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents CostNumericEdit As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents ButtonAddStudent As System.Windows.Forms.Button
    Friend WithEvents ButtonViewTeacher As System.Windows.Forms.Button
    Friend WithEvents LessonStartTime As StartTimePicker
    Friend WithEvents LessonLength As LessonLengthPicker
    Friend WithEvents ButtonAddFamilyMember As System.Windows.Forms.Button
    Friend WithEvents ButtonViewStudent As System.Windows.Forms.Button
    Friend WithEvents ReturningStudentRadio As System.Windows.Forms.RadioButton
    Friend WithEvents NewStudentRadio As System.Windows.Forms.RadioButton
    Friend WithEvents InstrumentSelect As GridPanel
    Friend WithEvents StudentSelect As StudentListControl
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents HelpBox As HelpMessagePanel
    Friend WithEvents MainMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectTeacherMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowHelpBoxMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents ViewFamilyProfileMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
