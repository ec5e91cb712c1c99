<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LessonEditForm2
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LessonEditForm2))
        Me.LabelTeacher = New System.Windows.Forms.Label
        Me.GroupBoxStudents = New System.Windows.Forms.GroupBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBoxLessonTitle = New System.Windows.Forms.TextBox
        Me.LabelDate = New System.Windows.Forms.Label
        Me.UcLessonLength1 = New LessonLengthPicker
        Me.UcLessonStartTime1 = New StartTimePicker
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.LabelStudio = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.ButtonLaunchGroupPaymentManager = New System.Windows.Forms.Button
        Me.LabelMaxStudents = New System.Windows.Forms.Label
        Me.LabelStudents = New System.Windows.Forms.Label
        Me.ButtonStudentList = New System.Windows.Forms.Button
        Me.ButtonSelectTeacher = New System.Windows.Forms.Button
        Me.C1NumericEditCost = New C1.Win.C1Input.C1NumericEdit
        Me.C1NumericEditPrice = New C1.Win.C1Input.C1NumericEdit
        Me.ButtonSave = New System.Windows.Forms.Button
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.GroupBoxPrice = New System.Windows.Forms.GroupBox
        Me.RadioButtonFlatPrice = New System.Windows.Forms.RadioButton
        Me.RadioButtonMonthlyPrice = New System.Windows.Forms.RadioButton
        Me.RadioButtonPerLessonPrice = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBoxCost = New System.Windows.Forms.GroupBox
        Me.RadioButtonFlatCost = New System.Windows.Forms.RadioButton
        Me.CheckBoxPaidPerLesson = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.RadioButtonPerLessonCost = New System.Windows.Forms.RadioButton
        Me.RadioButtonMonthlyCost = New System.Windows.Forms.RadioButton
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ManageStudentListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SelectTeacherToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ShowHelpBoxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UcHelpBox1 = New HelpMessagePanel
        Me.GroupBoxStudents.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.C1NumericEditCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1NumericEditPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxPrice.SuspendLayout()
        Me.GroupBoxCost.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelTeacher
        '
        Me.LabelTeacher.BackColor = System.Drawing.Color.White
        Me.LabelTeacher.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelTeacher, "LabelTeacher")
        Me.LabelTeacher.Name = "LabelTeacher"
        Me.HelpProvider1.SetShowHelp(Me.LabelTeacher, CType(resources.GetObject("LabelTeacher.ShowHelp"), Boolean))
        '
        'GroupBoxStudents
        '
        Me.GroupBoxStudents.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBoxStudents.Controls.Add(Me.Panel2)
        resources.ApplyResources(Me.GroupBoxStudents, "GroupBox3")
        Me.GroupBoxStudents.Name = "GroupBox3"
        Me.HelpProvider1.SetShowHelp(Me.GroupBoxStudents, CType(resources.GetObject("GroupBox3.ShowHelp"), Boolean))
        Me.GroupBoxStudents.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.TextBoxLessonTitle)
        Me.Panel2.Controls.Add(Me.LabelDate)
        Me.Panel2.Controls.Add(Me.UcLessonLength1)
        Me.Panel2.Controls.Add(Me.UcLessonStartTime1)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.LabelStudio)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Label9)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        Me.HelpProvider1.SetShowHelp(Me.Panel2, CType(resources.GetObject("Panel2.ShowHelp"), Boolean))
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        Me.HelpProvider1.SetShowHelp(Me.Label1, CType(resources.GetObject("Label1.ShowHelp"), Boolean))
        '
        'TextBoxLessonTitle
        '
        Me.TextBoxLessonTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.TextBoxLessonTitle, "TextBoxLessonTitle")
        Me.TextBoxLessonTitle.Name = "TextBoxLessonTitle"
        Me.HelpProvider1.SetShowHelp(Me.TextBoxLessonTitle, CType(resources.GetObject("TextBoxLessonTitle.ShowHelp"), Boolean))
        Me.TextBoxLessonTitle.Tag = ""
        '
        'LabelDate
        '
        Me.LabelDate.BackColor = System.Drawing.Color.White
        Me.LabelDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelDate, "LabelDate")
        Me.LabelDate.Name = "LabelDate"
        Me.HelpProvider1.SetShowHelp(Me.LabelDate, CType(resources.GetObject("LabelDate.ShowHelp"), Boolean))
        '
        'UcLessonLength1
        '
        Me.UcLessonLength1.EndTime = New Date(0)
        Me.UcLessonLength1.LengthMinutes = 0
        resources.ApplyResources(Me.UcLessonLength1, "UcLessonLength1")
        Me.UcLessonLength1.SlotLengthMinutes = 120
        Me.UcLessonLength1.Name = "UcLessonLength1"
        Me.HelpProvider1.SetShowHelp(Me.UcLessonLength1, CType(resources.GetObject("UcLessonLength1.ShowHelp"), Boolean))
        Me.UcLessonLength1.StartTime = New Date(0)
        '
        'UcLessonStartTime1
        '
        Me.UcLessonStartTime1.LessonPicker = Me.UcLessonLength1
        resources.ApplyResources(Me.UcLessonStartTime1, "UcLessonStartTime1")
        Me.UcLessonStartTime1.IsReady = False
        Me.UcLessonStartTime1.Name = "UcLessonStartTime1"
        Me.HelpProvider1.SetShowHelp(Me.UcLessonStartTime1, CType(resources.GetObject("UcLessonStartTime1.ShowHelp"), Boolean))
        Me.UcLessonStartTime1.StartTime = New Date(1, 1, 1, 15, 30, 0, 0)
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        Me.HelpProvider1.SetShowHelp(Me.Label5, CType(resources.GetObject("Label5.ShowHelp"), Boolean))
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        Me.HelpProvider1.SetShowHelp(Me.Label6, CType(resources.GetObject("Label6.ShowHelp"), Boolean))
        '
        'LabelStudio
        '
        Me.LabelStudio.BackColor = System.Drawing.Color.White
        Me.LabelStudio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelStudio, "LabelStudio")
        Me.LabelStudio.Name = "LabelStudio"
        Me.HelpProvider1.SetShowHelp(Me.LabelStudio, CType(resources.GetObject("LabelStudio.ShowHelp"), Boolean))
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        Me.HelpProvider1.SetShowHelp(Me.Label8, CType(resources.GetObject("Label8.ShowHelp"), Boolean))
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        Me.HelpProvider1.SetShowHelp(Me.Label9, CType(resources.GetObject("Label9.ShowHelp"), Boolean))
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Name = "Label24"
        Me.HelpProvider1.SetShowHelp(Me.Label24, CType(resources.GetObject("Label24.ShowHelp"), Boolean))
        '
        'ButtonCancel
        '
        resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
        Me.ButtonCancel.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.HelpProvider1.SetShowHelp(Me.ButtonCancel, CType(resources.GetObject("ButtonCancel.ShowHelp"), Boolean))
        Me.ButtonCancel.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.Panel5)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.HelpProvider1.SetShowHelp(Me.GroupBox1, CType(resources.GetObject("GroupBox1.ShowHelp"), Boolean))
        Me.GroupBox1.TabStop = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.PapayaWhip
        Me.Panel5.Controls.Add(Me.ButtonLaunchGroupPaymentManager)
        Me.Panel5.Controls.Add(Me.LabelMaxStudents)
        Me.Panel5.Controls.Add(Me.Label24)
        Me.Panel5.Controls.Add(Me.LabelStudents)
        Me.Panel5.Controls.Add(Me.ButtonStudentList)
        Me.Panel5.Controls.Add(Me.LabelTeacher)
        Me.Panel5.Controls.Add(Me.ButtonSelectTeacher)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        Me.HelpProvider1.SetShowHelp(Me.Panel5, CType(resources.GetObject("Panel5.ShowHelp"), Boolean))
        '
        'ButtonLaunchGroupPaymentManager
        '
        Me.ButtonLaunchGroupPaymentManager.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButtonLaunchGroupPaymentManager, "ButtonLaunchGroupPaymentManager")
        Me.ButtonLaunchGroupPaymentManager.Name = "ButtonLaunchGroupPaymentManager"
        Me.HelpProvider1.SetShowHelp(Me.ButtonLaunchGroupPaymentManager, CType(resources.GetObject("ButtonLaunchGroupPaymentManager.ShowHelp"), Boolean))
        Me.ButtonLaunchGroupPaymentManager.UseVisualStyleBackColor = False
        '
        'LabelMaxStudents
        '
        resources.ApplyResources(Me.LabelMaxStudents, "LabelMaxStudents")
        Me.LabelMaxStudents.BackColor = System.Drawing.Color.White
        Me.LabelMaxStudents.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelMaxStudents.ForeColor = System.Drawing.Color.Black
        Me.LabelMaxStudents.Name = "LabelMaxStudents"
        Me.HelpProvider1.SetShowHelp(Me.LabelMaxStudents, CType(resources.GetObject("LabelMaxStudents.ShowHelp"), Boolean))
        '
        'LabelStudents
        '
        Me.LabelStudents.BackColor = System.Drawing.Color.White
        Me.LabelStudents.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelStudents, "LabelStudents")
        Me.LabelStudents.Name = "LabelStudents"
        Me.HelpProvider1.SetShowHelp(Me.LabelStudents, CType(resources.GetObject("LabelStudents.ShowHelp"), Boolean))
        '
        'ButtonStudentList
        '
        Me.ButtonStudentList.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButtonStudentList, "ButtonStudentList")
        Me.ButtonStudentList.Name = "ButtonStudentList"
        Me.HelpProvider1.SetShowHelp(Me.ButtonStudentList, CType(resources.GetObject("ButtonStudentList.ShowHelp"), Boolean))
        Me.ButtonStudentList.UseVisualStyleBackColor = False
        '
        'ButtonSelectTeacher
        '
        Me.ButtonSelectTeacher.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButtonSelectTeacher, "ButtonSelectTeacher")
        Me.ButtonSelectTeacher.Name = "ButtonSelectTeacher"
        Me.HelpProvider1.SetShowHelp(Me.ButtonSelectTeacher, CType(resources.GetObject("ButtonSelectTeacher.ShowHelp"), Boolean))
        Me.ButtonSelectTeacher.UseVisualStyleBackColor = False
        '
        'C1NumericEditCost
        '
        Me.C1NumericEditCost.DisplayFormat.FormatType = CType(resources.GetObject("C1NumericEditCost.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.C1NumericEditCost.DisplayFormat.Inherit = CType(resources.GetObject("C1NumericEditCost.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.C1NumericEditCost.EditFormat.FormatType = CType(resources.GetObject("C1NumericEditCost.EditFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.C1NumericEditCost.EditFormat.Inherit = CType(resources.GetObject("C1NumericEditCost.EditFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.C1NumericEditCost, "C1NumericEditCost")
        Me.C1NumericEditCost.Name = "C1NumericEditCost"
        Me.HelpProvider1.SetShowHelp(Me.C1NumericEditCost, CType(resources.GetObject("C1NumericEditCost.ShowHelp"), Boolean))
        '
        'C1NumericEditPrice
        '
        Me.C1NumericEditPrice.DisplayFormat.FormatType = CType(resources.GetObject("C1NumericEditPrice.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.C1NumericEditPrice.DisplayFormat.Inherit = CType(resources.GetObject("C1NumericEditPrice.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.C1NumericEditPrice.EditFormat.FormatType = CType(resources.GetObject("C1NumericEditPrice.EditFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.C1NumericEditPrice.EditFormat.Inherit = CType(resources.GetObject("C1NumericEditPrice.EditFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.C1NumericEditPrice, "C1NumericEditPrice")
        Me.C1NumericEditPrice.Name = "C1NumericEditPrice"
        Me.HelpProvider1.SetShowHelp(Me.C1NumericEditPrice, CType(resources.GetObject("C1NumericEditPrice.ShowHelp"), Boolean))
        '
        'ButtonSave
        '
        resources.ApplyResources(Me.ButtonSave, "ButtonSave")
        Me.ButtonSave.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonSave.Name = "ButtonSave"
        Me.HelpProvider1.SetShowHelp(Me.ButtonSave, CType(resources.GetObject("ButtonSave.ShowHelp"), Boolean))
        Me.ButtonSave.UseVisualStyleBackColor = False
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'GroupBoxPrice
        '
        Me.GroupBoxPrice.BackColor = System.Drawing.Color.GhostWhite
        Me.GroupBoxPrice.Controls.Add(Me.RadioButtonFlatPrice)
        Me.GroupBoxPrice.Controls.Add(Me.RadioButtonMonthlyPrice)
        Me.GroupBoxPrice.Controls.Add(Me.RadioButtonPerLessonPrice)
        Me.GroupBoxPrice.Controls.Add(Me.Label2)
        Me.GroupBoxPrice.Controls.Add(Me.C1NumericEditPrice)
        resources.ApplyResources(Me.GroupBoxPrice, "GroupBoxPrice")
        Me.GroupBoxPrice.Name = "GroupBoxPrice"
        Me.HelpProvider1.SetShowHelp(Me.GroupBoxPrice, CType(resources.GetObject("GroupBoxPrice.ShowHelp"), Boolean))
        Me.GroupBoxPrice.TabStop = False
        '
        'RadioButtonFlatPrice
        '
        resources.ApplyResources(Me.RadioButtonFlatPrice, "RadioButtonFlatPrice")
        Me.RadioButtonFlatPrice.Name = "RadioButtonFlatPrice"
        Me.HelpProvider1.SetShowHelp(Me.RadioButtonFlatPrice, CType(resources.GetObject("RadioButtonFlatPrice.ShowHelp"), Boolean))
        Me.RadioButtonFlatPrice.Tag = ""
        Me.RadioButtonFlatPrice.UseVisualStyleBackColor = True
        '
        'RadioButtonMonthlyPrice
        '
        resources.ApplyResources(Me.RadioButtonMonthlyPrice, "RadioButtonMonthlyPrice")
        Me.RadioButtonMonthlyPrice.Name = "RadioButtonMonthlyPrice"
        Me.HelpProvider1.SetShowHelp(Me.RadioButtonMonthlyPrice, CType(resources.GetObject("RadioButtonMonthlyPrice.ShowHelp"), Boolean))
        Me.RadioButtonMonthlyPrice.Tag = "1"
        Me.RadioButtonMonthlyPrice.UseVisualStyleBackColor = True
        '
        'RadioButtonPerLessonPrice
        '
        resources.ApplyResources(Me.RadioButtonPerLessonPrice, "RadioButtonPerLessonPrice")
        Me.RadioButtonPerLessonPrice.Checked = True
        Me.RadioButtonPerLessonPrice.Name = "RadioButtonPerLessonPrice"
        Me.HelpProvider1.SetShowHelp(Me.RadioButtonPerLessonPrice, CType(resources.GetObject("RadioButtonPerLessonPrice.ShowHelp"), Boolean))
        Me.RadioButtonPerLessonPrice.TabStop = True
        Me.RadioButtonPerLessonPrice.Tag = "2"
        Me.RadioButtonPerLessonPrice.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        Me.HelpProvider1.SetShowHelp(Me.Label2, CType(resources.GetObject("Label2.ShowHelp"), Boolean))
        '
        'GroupBoxCost
        '
        Me.GroupBoxCost.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBoxCost.Controls.Add(Me.RadioButtonFlatCost)
        Me.GroupBoxCost.Controls.Add(Me.CheckBoxPaidPerLesson)
        Me.GroupBoxCost.Controls.Add(Me.Label3)
        Me.GroupBoxCost.Controls.Add(Me.RadioButtonPerLessonCost)
        Me.GroupBoxCost.Controls.Add(Me.RadioButtonMonthlyCost)
        Me.GroupBoxCost.Controls.Add(Me.C1NumericEditCost)
        resources.ApplyResources(Me.GroupBoxCost, "GroupBoxCost")
        Me.GroupBoxCost.Name = "GroupBoxCost"
        Me.HelpProvider1.SetShowHelp(Me.GroupBoxCost, CType(resources.GetObject("GroupBoxCost.ShowHelp"), Boolean))
        Me.GroupBoxCost.TabStop = False
        '
        'RadioButtonFlatCost
        '
        resources.ApplyResources(Me.RadioButtonFlatCost, "RadioButtonFlatCost")
        Me.RadioButtonFlatCost.Name = "RadioButtonFlatCost"
        Me.HelpProvider1.SetShowHelp(Me.RadioButtonFlatCost, CType(resources.GetObject("RadioButtonFlatCost.ShowHelp"), Boolean))
        Me.RadioButtonFlatCost.Tag = ""
        Me.RadioButtonFlatCost.UseVisualStyleBackColor = True
        '
        'CheckBoxPaidPerLesson
        '
        resources.ApplyResources(Me.CheckBoxPaidPerLesson, "CheckBoxPaidPerLesson")
        Me.CheckBoxPaidPerLesson.Name = "CheckBoxPaidPerLesson"
        Me.HelpProvider1.SetShowHelp(Me.CheckBoxPaidPerLesson, CType(resources.GetObject("CheckBoxPaidPerLesson.ShowHelp"), Boolean))
        Me.CheckBoxPaidPerLesson.Tag = ""
        Me.CheckBoxPaidPerLesson.UseVisualStyleBackColor = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        Me.HelpProvider1.SetShowHelp(Me.Label3, CType(resources.GetObject("Label3.ShowHelp"), Boolean))
        '
        'RadioButtonPerLessonCost
        '
        resources.ApplyResources(Me.RadioButtonPerLessonCost, "RadioButtonPerLessonCost")
        Me.RadioButtonPerLessonCost.Checked = True
        Me.RadioButtonPerLessonCost.Name = "RadioButtonPerLessonCost"
        Me.HelpProvider1.SetShowHelp(Me.RadioButtonPerLessonCost, CType(resources.GetObject("RadioButtonPerLessonCost.ShowHelp"), Boolean))
        Me.RadioButtonPerLessonCost.TabStop = True
        Me.RadioButtonPerLessonCost.Tag = ""
        Me.RadioButtonPerLessonCost.UseVisualStyleBackColor = True
        '
        'RadioButtonMonthlyCost
        '
        resources.ApplyResources(Me.RadioButtonMonthlyCost, "RadioButtonMonthlyCost")
        Me.RadioButtonMonthlyCost.Name = "RadioButtonMonthlyCost"
        Me.HelpProvider1.SetShowHelp(Me.RadioButtonMonthlyCost, CType(resources.GetObject("RadioButtonMonthlyCost.ShowHelp"), Boolean))
        Me.RadioButtonMonthlyCost.Tag = ""
        Me.RadioButtonMonthlyCost.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolsToolStripMenuItem, Me.HelpToolStripMenuItem})
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.HelpProvider1.SetShowHelp(Me.MenuStrip1, CType(resources.GetObject("MenuStrip1.ShowHelp"), Boolean))
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ManageStudentListToolStripMenuItem, Me.SelectTeacherToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        resources.ApplyResources(Me.ToolsToolStripMenuItem, "ToolsToolStripMenuItem")
        '
        'ManageStudentListToolStripMenuItem
        '
        Me.ManageStudentListToolStripMenuItem.Name = "ManageStudentListToolStripMenuItem"
        resources.ApplyResources(Me.ManageStudentListToolStripMenuItem, "ManageStudentListToolStripMenuItem")
        '
        'SelectTeacherToolStripMenuItem
        '
        Me.SelectTeacherToolStripMenuItem.Name = "SelectTeacherToolStripMenuItem"
        resources.ApplyResources(Me.SelectTeacherToolStripMenuItem, "SelectTeacherToolStripMenuItem")
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowHelpBoxToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        resources.ApplyResources(Me.HelpToolStripMenuItem, "HelpToolStripMenuItem")
        '
        'ShowHelpBoxToolStripMenuItem
        '
        Me.ShowHelpBoxToolStripMenuItem.Name = "ShowHelpBoxToolStripMenuItem"
        resources.ApplyResources(Me.ShowHelpBoxToolStripMenuItem, "ShowHelpBoxToolStripMenuItem")
        '
        'UcHelpBox1
        '
        resources.ApplyResources(Me.UcHelpBox1, "UcHelpBox1")
        Me.UcHelpBox1.Name = "UcHelpBox1"
        Me.HelpProvider1.SetShowHelp(Me.UcHelpBox1, CType(resources.GetObject("UcHelpBox1.ShowHelp"), Boolean))
        '
        'LessonEditForm2
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlDark
        Me.CancelButton = Me.ButtonCancel
        Me.Controls.Add(Me.UcHelpBox1)
        Me.Controls.Add(Me.GroupBoxCost)
        Me.Controls.Add(Me.GroupBoxPrice)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.GroupBoxStudents)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LessonEdit"
        Me.HelpProvider1.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
        Me.ShowIcon = False
        Me.GroupBoxStudents.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.C1NumericEditCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1NumericEditPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxPrice.ResumeLayout(False)
        Me.GroupBoxPrice.PerformLayout()
        Me.GroupBoxCost.ResumeLayout(False)
        Me.GroupBoxCost.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelTeacher As System.Windows.Forms.Label
    Friend WithEvents GroupBoxStudents As System.Windows.Forms.GroupBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents C1NumericEditCost As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents C1NumericEditPrice As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents ButtonSelectTeacher As System.Windows.Forms.Button
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents LabelStudents As System.Windows.Forms.Label
    Friend WithEvents ButtonStudentList As System.Windows.Forms.Button
    Friend WithEvents LabelMaxStudents As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents UcLessonStartTime1 As StartTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents LabelStudio As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents LabelDate As System.Windows.Forms.Label
    Friend WithEvents TextBoxLessonTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents GroupBoxPrice As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonMonthlyPrice As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPerLessonPrice As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxCost As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxPaidPerLesson As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonPerLessonCost As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonMonthlyCost As System.Windows.Forms.RadioButton
    Friend WithEvents ButtonLaunchGroupPaymentManager As System.Windows.Forms.Button
    Friend WithEvents RadioButtonFlatPrice As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonFlatCost As System.Windows.Forms.RadioButton
    Friend WithEvents UcHelpBox1 As HelpMessagePanel
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowHelpBoxToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManageStudentListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectTeacherToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents UcLessonLength1 As LessonLengthPicker
End Class
