<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GroupClassEditForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GroupClassEditForm))
        Me.LabelTeacher = New System.Windows.Forms.Label()
        Me.PanelGroupClassInformation = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TextBoxClassTitle = New System.Windows.Forms.TextBox()
        Me.CheckBoxConfirmed = New System.Windows.Forms.CheckBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LabelStudio = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.LabelDayOfWeek = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.C1DateEndDate = New C1.Win.C1Input.C1DateEdit()
        Me.C1DateStartDate = New C1.Win.C1Input.C1DateEdit()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.ButtonLaunchGroupPaymentManager = New System.Windows.Forms.Button()
        Me.LabelMaxStudents = New System.Windows.Forms.Label()
        Me.LabelStudents = New System.Windows.Forms.Label()
        Me.ButtonStudentList = New System.Windows.Forms.Button()
        Me.ButtonViewTeacher = New System.Windows.Forms.Button()
        Me.C1NumericEditDefaultCost = New C1.Win.C1Input.C1NumericEdit()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.RadioButtonMonthlyCost = New System.Windows.Forms.RadioButton()
        Me.RadioButtonPerLessonCost = New System.Windows.Forms.RadioButton()
        Me.RadioButtonFlatPrice = New System.Windows.Forms.RadioButton()
        Me.RadioButtonMonthlyPrice = New System.Windows.Forms.RadioButton()
        Me.RadioButtonPerLessonPrice = New System.Windows.Forms.RadioButton()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.C1NumericEditDefaultPrice = New C1.Win.C1Input.C1NumericEdit()
        Me.RadioButtonFlatCost = New System.Windows.Forms.RadioButton()
        Me.CheckBoxPaidPerLesson = New System.Windows.Forms.CheckBox()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectTeacherToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowHelpBoxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LabelTitle = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.UcLessonLength1 = New LessonLengthPicker()
        Me.UcLessonStartTime1 = New StartTimePicker()
        Me.UcHelpBox1 = New HelpMessagePanel()
        Me.PanelGroupClassInformation.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.C1DateEndDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1DateStartDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        CType(Me.C1NumericEditDefaultCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1NumericEditDefaultPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelTeacher
        '
        Me.LabelTeacher.BackColor = System.Drawing.Color.White
        Me.LabelTeacher.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelTeacher, "LabelTeacher")
        Me.LabelTeacher.Name = "LabelTeacher"
        Me.HelpProvider1.SetShowHelp(Me.LabelTeacher, CType(resources.GetObject("LabelTeacher.HelpKeyword"), Boolean))
        '
        'PanelGroupClassInformation
        '
        Me.PanelGroupClassInformation.BackColor = System.Drawing.Color.LightSkyBlue
        Me.PanelGroupClassInformation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelGroupClassInformation.Controls.Add(Me.Label3)
        Me.PanelGroupClassInformation.Controls.Add(Me.Label21)
        Me.PanelGroupClassInformation.Controls.Add(Me.TextBoxClassTitle)
        resources.ApplyResources(Me.PanelGroupClassInformation, "PanelGroupClassInformation")
        Me.PanelGroupClassInformation.Name = "PanelGroupClassInformation"
        Me.HelpProvider1.SetShowHelp(Me.PanelGroupClassInformation, CType(resources.GetObject("PanelGroupClassInformation.HelpKeyword"), Boolean))
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label24")
        Me.Label3.Name = "Label24"
        Me.HelpProvider1.SetShowHelp(Me.Label3, CType(resources.GetObject("Label24.HelpKeyword"), Boolean))
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Name = "Label21"
        Me.HelpProvider1.SetShowHelp(Me.Label21, CType(resources.GetObject("Label21.HelpKeyword"), Boolean))
        '
        'TextBoxClassTitle
        '
        Me.TextBoxClassTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.TextBoxClassTitle, "TextBoxClassTitle")
        Me.TextBoxClassTitle.Name = "TextBoxClassTitle"
        Me.HelpProvider1.SetShowHelp(Me.TextBoxClassTitle, CType(resources.GetObject("TextBoxClassTitle.HelpKeyword"), Boolean))
        Me.TextBoxClassTitle.Tag = ""
        '
        'CheckBoxConfirmed
        '
        resources.ApplyResources(Me.CheckBoxConfirmed, "CheckBoxPaidPerLesson")
        Me.CheckBoxConfirmed.Checked = True
        Me.CheckBoxConfirmed.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxConfirmed.Name = "CheckBoxPaidPerLesson"
        Me.HelpProvider1.SetShowHelp(Me.CheckBoxConfirmed, CType(resources.GetObject("CheckBoxPaidPerLesson.HelpKeyword"), Boolean))
        Me.CheckBoxConfirmed.UseVisualStyleBackColor = True
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label3")
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Name = "Label3"
        Me.HelpProvider1.SetShowHelp(Me.Label24, CType(resources.GetObject("Label3.HelpKeyword"), Boolean))
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.SlateGray
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.UcLessonLength1)
        Me.Panel3.Controls.Add(Me.UcLessonStartTime1)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.LabelStudio)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.LabelDayOfWeek)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.Label15)
        Me.Panel3.Controls.Add(Me.Label16)
        Me.Panel3.Controls.Add(Me.C1DateEndDate)
        Me.Panel3.Controls.Add(Me.C1DateStartDate)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        Me.HelpProvider1.SetShowHelp(Me.Panel3, CType(resources.GetObject("Panel3.HelpKeyword"), Boolean))
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        Me.HelpProvider1.SetShowHelp(Me.Label1, CType(resources.GetObject("Label1.HelpKeyword"), Boolean))
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        Me.HelpProvider1.SetShowHelp(Me.Label2, CType(resources.GetObject("Label2.HelpKeyword"), Boolean))
        '
        'LabelStudio
        '
        Me.LabelStudio.BackColor = System.Drawing.Color.White
        Me.LabelStudio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelStudio, "LabelStudio")
        Me.LabelStudio.Name = "LabelStudio"
        Me.HelpProvider1.SetShowHelp(Me.LabelStudio, CType(resources.GetObject("LabelStudio.HelpKeyword"), Boolean))
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        Me.HelpProvider1.SetShowHelp(Me.Label10, CType(resources.GetObject("Label10.HelpKeyword"), Boolean))
        '
        'LabelDayOfWeek
        '
        Me.LabelDayOfWeek.BackColor = System.Drawing.Color.White
        Me.LabelDayOfWeek.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelDayOfWeek, "LabelDayOfWeek")
        Me.LabelDayOfWeek.Name = "LabelDayOfWeek"
        Me.HelpProvider1.SetShowHelp(Me.LabelDayOfWeek, CType(resources.GetObject("LabelDayOfWeek.HelpKeyword"), Boolean))
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        Me.HelpProvider1.SetShowHelp(Me.Label13, CType(resources.GetObject("Label13.HelpKeyword"), Boolean))
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        Me.HelpProvider1.SetShowHelp(Me.Label15, CType(resources.GetObject("Label15.HelpKeyword"), Boolean))
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        Me.HelpProvider1.SetShowHelp(Me.Label16, CType(resources.GetObject("Label16.HelpKeyword"), Boolean))
        '
        'C1DateEndDate
        '
        Me.C1DateEndDate.Calendar.ImeMode = CType(resources.GetObject("c1DateEndDate.DropDownCalendar.ImeMode"), System.Windows.Forms.ImeMode)
        resources.ApplyResources(Me.C1DateEndDate, "C1DateEndDate")
        Me.C1DateEndDate.DropDownFormClassName = "App.CalendarDropDown"
        Me.C1DateEndDate.Name = "C1DateEndDate"
        Me.HelpProvider1.SetShowHelp(Me.C1DateEndDate, CType(resources.GetObject("C1DateEndDate.HelpKeyword"), Boolean))
        '
        'C1DateStartDate
        '
        Me.C1DateStartDate.Calendar.ImeMode = CType(resources.GetObject("c1DateStartDate.DropDownCalendar.ImeMode"), System.Windows.Forms.ImeMode)
        resources.ApplyResources(Me.C1DateStartDate, "C1DateStartDate")
        Me.C1DateStartDate.DropDownFormClassName = "App.CalendarDropDown"
        Me.C1DateStartDate.Name = "C1DateStartDate"
        Me.HelpProvider1.SetShowHelp(Me.C1DateStartDate, CType(resources.GetObject("C1DateStartDate.HelpKeyword"), Boolean))
        '
        'ButtonCancel
        '
        resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.HelpProvider1.SetShowHelp(Me.ButtonCancel, CType(resources.GetObject("ButtonCancel.HelpKeyword"), Boolean))
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.ButtonLaunchGroupPaymentManager)
        Me.Panel5.Controls.Add(Me.LabelMaxStudents)
        Me.Panel5.Controls.Add(Me.Label24)
        Me.Panel5.Controls.Add(Me.LabelStudents)
        Me.Panel5.Controls.Add(Me.ButtonStudentList)
        Me.Panel5.Controls.Add(Me.LabelTeacher)
        Me.Panel5.Controls.Add(Me.ButtonViewTeacher)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        Me.HelpProvider1.SetShowHelp(Me.Panel5, CType(resources.GetObject("Panel5.HelpKeyword"), Boolean))
        '
        'ButtonLaunchGroupPaymentManager
        '
        Me.ButtonLaunchGroupPaymentManager.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButtonLaunchGroupPaymentManager, "ButtonLaunchGroupPaymentManager")
        Me.ButtonLaunchGroupPaymentManager.Name = "ButtonLaunchGroupPaymentManager"
        Me.HelpProvider1.SetShowHelp(Me.ButtonLaunchGroupPaymentManager, CType(resources.GetObject("ButtonLaunchGroupPaymentManager.HelpKeyword"), Boolean))
        Me.ButtonLaunchGroupPaymentManager.UseVisualStyleBackColor = False
        '
        'LabelMaxStudents
        '
        resources.ApplyResources(Me.LabelMaxStudents, "Label11")
        Me.LabelMaxStudents.BackColor = System.Drawing.Color.White
        Me.LabelMaxStudents.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelMaxStudents.ForeColor = System.Drawing.Color.Black
        Me.LabelMaxStudents.Name = "Label11"
        Me.HelpProvider1.SetShowHelp(Me.LabelMaxStudents, CType(resources.GetObject("Label11.HelpKeyword"), Boolean))
        '
        'LabelStudents
        '
        Me.LabelStudents.BackColor = System.Drawing.Color.White
        Me.LabelStudents.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelStudents, "LabelStudents")
        Me.LabelStudents.Name = "LabelStudents"
        Me.HelpProvider1.SetShowHelp(Me.LabelStudents, CType(resources.GetObject("LabelStudents.HelpKeyword"), Boolean))
        '
        'ButtonStudentList
        '
        Me.ButtonStudentList.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButtonStudentList, "ButtonStudentList")
        Me.ButtonStudentList.Name = "ButtonStudentList"
        Me.HelpProvider1.SetShowHelp(Me.ButtonStudentList, CType(resources.GetObject("ButtonStudentList.HelpKeyword"), Boolean))
        Me.ButtonStudentList.UseVisualStyleBackColor = False
        '
        'ButtonViewTeacher
        '
        Me.ButtonViewTeacher.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButtonViewTeacher, "ButtonViewTeacher")
        Me.ButtonViewTeacher.Name = "ButtonViewTeacher"
        Me.HelpProvider1.SetShowHelp(Me.ButtonViewTeacher, CType(resources.GetObject("ButtonViewTeacher.HelpKeyword"), Boolean))
        Me.ButtonViewTeacher.UseVisualStyleBackColor = False
        '
        'C1NumericEditDefaultCost
        '
        Me.C1NumericEditDefaultCost.DisplayFormat.FormatType = CType(resources.GetObject("numericEditPaymentMonthly.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.C1NumericEditDefaultCost.DisplayFormat.Inherit = CType(resources.GetObject("numericEditPaymentMonthly.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.C1NumericEditDefaultCost.EditFormat.FormatType = CType(resources.GetObject("numericEditPaymentMonthly.EditFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.C1NumericEditDefaultCost.EditFormat.Inherit = CType(resources.GetObject("numericEditPaymentMonthly.EditFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.C1NumericEditDefaultCost, "numericEditPaymentMonthly")
        Me.C1NumericEditDefaultCost.Name = "numericEditPaymentMonthly"
        Me.HelpProvider1.SetShowHelp(Me.C1NumericEditDefaultCost, CType(resources.GetObject("numericEditPaymentMonthly.HelpKeyword"), Boolean))
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label28")
        Me.Label11.Name = "Label28"
        Me.HelpProvider1.SetShowHelp(Me.Label11, CType(resources.GetObject("Label28.HelpKeyword"), Boolean))
        '
        'ButtonSave
        '
        resources.ApplyResources(Me.ButtonSave, "ButtonSave")
        Me.ButtonSave.Name = "ButtonSave"
        Me.HelpProvider1.SetShowHelp(Me.ButtonSave, CType(resources.GetObject("ButtonSave.HelpKeyword"), Boolean))
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'RadioButtonMonthlyCost
        '
        resources.ApplyResources(Me.RadioButtonMonthlyCost, "radioButtonNoMonthlyRate")
        Me.RadioButtonMonthlyCost.Name = "radioButtonNoMonthlyRate"
        Me.HelpProvider1.SetShowHelp(Me.RadioButtonMonthlyCost, CType(resources.GetObject("radioButtonNoMonthlyRate.HelpKeyword"), Boolean))
        Me.RadioButtonMonthlyCost.Tag = "1"
        Me.RadioButtonMonthlyCost.UseVisualStyleBackColor = True
        '
        'RadioButtonPerLessonCost
        '
        resources.ApplyResources(Me.RadioButtonPerLessonCost, "radioButtonPerLessonRate")
        Me.RadioButtonPerLessonCost.Checked = True
        Me.RadioButtonPerLessonCost.Name = "radioButtonPerLessonRate"
        Me.HelpProvider1.SetShowHelp(Me.RadioButtonPerLessonCost, CType(resources.GetObject("radioButtonPerLessonRate.HelpKeyword"), Boolean))
        Me.RadioButtonPerLessonCost.TabStop = True
        Me.RadioButtonPerLessonCost.Tag = "1"
        Me.RadioButtonPerLessonCost.UseVisualStyleBackColor = True
        '
        'RadioButtonFlatPrice
        '
        resources.ApplyResources(Me.RadioButtonFlatPrice, "radioButtonNoFlatPrice")
        Me.RadioButtonFlatPrice.Name = "radioButtonNoFlatPrice"
        Me.HelpProvider1.SetShowHelp(Me.RadioButtonFlatPrice, CType(resources.GetObject("radioButtonNoFlatPrice.HelpKeyword"), Boolean))
        Me.RadioButtonFlatPrice.Tag = "1"
        Me.RadioButtonFlatPrice.UseVisualStyleBackColor = True
        '
        'RadioButtonMonthlyPrice
        '
        resources.ApplyResources(Me.RadioButtonMonthlyPrice, "radioButtonFlatCost")
        Me.RadioButtonMonthlyPrice.Name = "radioButtonFlatCost"
        Me.HelpProvider1.SetShowHelp(Me.RadioButtonMonthlyPrice, CType(resources.GetObject("radioButtonFlatCost.HelpKeyword"), Boolean))
        Me.RadioButtonMonthlyPrice.Tag = "1"
        Me.RadioButtonMonthlyPrice.UseVisualStyleBackColor = True
        '
        'RadioButtonPerLessonPrice
        '
        resources.ApplyResources(Me.RadioButtonPerLessonPrice, "radioButtonPerLessonCost")
        Me.RadioButtonPerLessonPrice.Checked = True
        Me.RadioButtonPerLessonPrice.Name = "radioButtonPerLessonCost"
        Me.HelpProvider1.SetShowHelp(Me.RadioButtonPerLessonPrice, CType(resources.GetObject("radioButtonPerLessonCost.HelpKeyword"), Boolean))
        Me.RadioButtonPerLessonPrice.TabStop = True
        Me.RadioButtonPerLessonPrice.Tag = "1"
        Me.RadioButtonPerLessonPrice.UseVisualStyleBackColor = True
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        Me.HelpProvider1.SetShowHelp(Me.Label14, CType(resources.GetObject("Label14.HelpKeyword"), Boolean))
        '
        'C1NumericEditDefaultPrice
        '
        Me.C1NumericEditDefaultPrice.DisplayFormat.FormatType = CType(resources.GetObject("c1NumericEditDefaultPrice.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.C1NumericEditDefaultPrice.DisplayFormat.Inherit = CType(resources.GetObject("c1NumericEditDefaultPrice.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.C1NumericEditDefaultPrice.EditFormat.FormatType = CType(resources.GetObject("c1NumericEditDefaultPrice.EditFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.C1NumericEditDefaultPrice.EditFormat.Inherit = CType(resources.GetObject("c1NumericEditDefaultPrice.EditFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.C1NumericEditDefaultPrice, "c1NumericEditDefaultPrice")
        Me.C1NumericEditDefaultPrice.Name = "c1NumericEditDefaultPrice"
        Me.HelpProvider1.SetShowHelp(Me.C1NumericEditDefaultPrice, CType(resources.GetObject("c1NumericEditDefaultPrice.HelpKeyword"), Boolean))
        '
        'RadioButtonFlatCost
        '
        resources.ApplyResources(Me.RadioButtonFlatCost, "radioButtonFlatPrice")
        Me.RadioButtonFlatCost.Name = "radioButtonFlatPrice"
        Me.HelpProvider1.SetShowHelp(Me.RadioButtonFlatCost, CType(resources.GetObject("radioButtonFlatPrice.HelpKeyword"), Boolean))
        Me.RadioButtonFlatCost.Tag = "1"
        Me.RadioButtonFlatCost.UseVisualStyleBackColor = True
        '
        'CheckBoxPaidPerLesson
        '
        resources.ApplyResources(Me.CheckBoxPaidPerLesson, "CheckBoxConfirmed")
        Me.CheckBoxPaidPerLesson.Name = "CheckBoxConfirmed"
        Me.HelpProvider1.SetShowHelp(Me.CheckBoxPaidPerLesson, CType(resources.GetObject("CheckBoxConfirmed.HelpKeyword"), Boolean))
        Me.CheckBoxPaidPerLesson.Tag = "1"
        Me.CheckBoxPaidPerLesson.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolsToolStripMenuItem, Me.HelpToolStripMenuItem})
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.HelpProvider1.SetShowHelp(Me.MenuStrip1, CType(resources.GetObject("MenuStrip1.HelpKeyword"), Boolean))
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelectTeacherToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        resources.ApplyResources(Me.ToolsToolStripMenuItem, "ToolsToolStripMenuItem")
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
        'LabelTitle
        '
        Me.LabelTitle.BackColor = System.Drawing.Color.Maroon
        Me.LabelTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelTitle, "LabelTitle")
        Me.LabelTitle.ForeColor = System.Drawing.Color.White
        Me.LabelTitle.Name = "LabelTitle"
        Me.HelpProvider1.SetShowHelp(Me.LabelTitle, CType(resources.GetObject("LabelTitle.HelpKeyword"), Boolean))
        Me.LabelTitle.Tag = ""
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.RadioButtonFlatPrice)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.CheckBoxConfirmed)
        Me.Panel1.Controls.Add(Me.C1NumericEditDefaultPrice)
        Me.Panel1.Controls.Add(Me.RadioButtonMonthlyPrice)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.RadioButtonPerLessonPrice)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        Me.HelpProvider1.SetShowHelp(Me.Panel1, CType(resources.GetObject("Panel1.HelpKeyword"), Boolean))
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Maroon
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Name = "Label4"
        Me.HelpProvider1.SetShowHelp(Me.Label4, CType(resources.GetObject("Label4.HelpKeyword"), Boolean))
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.RadioButtonFlatCost)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.C1NumericEditDefaultCost)
        Me.Panel2.Controls.Add(Me.CheckBoxPaidPerLesson)
        Me.Panel2.Controls.Add(Me.RadioButtonMonthlyCost)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.RadioButtonPerLessonCost)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        Me.HelpProvider1.SetShowHelp(Me.Panel2, CType(resources.GetObject("Panel2.HelpKeyword"), Boolean))
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Maroon
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Name = "Label5"
        Me.HelpProvider1.SetShowHelp(Me.Label5, CType(resources.GetObject("Label5.HelpKeyword"), Boolean))
        '
        'UcLessonLength1
        '
        Me.UcLessonLength1.EndTime = New Date(CType(0, Long))
        Me.UcLessonLength1.LengthMinutes = 0
        resources.ApplyResources(Me.UcLessonLength1, "c1LessonLength1")
        Me.UcLessonLength1.SlotLengthMinutes = 120
        Me.UcLessonLength1.Name = "c1LessonLength1"
        Me.HelpProvider1.SetShowHelp(Me.UcLessonLength1, CType(resources.GetObject("c1LessonLength1.HelpKeyword"), Boolean))
        Me.UcLessonLength1.StartTime = New Date(CType(0, Long))
        '
        'UcLessonStartTime1
        '
        Me.UcLessonStartTime1.LessonPicker = Me.UcLessonLength1
        resources.ApplyResources(Me.UcLessonStartTime1, "c1LessonStartTime1")
        Me.UcLessonStartTime1.IsReady = False
        Me.UcLessonStartTime1.Name = "c1LessonStartTime1"
        Me.HelpProvider1.SetShowHelp(Me.UcLessonStartTime1, CType(resources.GetObject("c1LessonStartTime1.HelpKeyword"), Boolean))
        Me.UcLessonStartTime1.StartTime = New Date(1, 1, 1, 15, 30, 0, 0)
        '
        'UcHelpBox1
        '
        resources.ApplyResources(Me.UcHelpBox1, "UcHelpBox1")
        Me.UcHelpBox1.Name = "UcHelpBox1"
        Me.HelpProvider1.SetShowHelp(Me.UcHelpBox1, CType(resources.GetObject("UcHelpBox1.HelpKeyword"), Boolean))
        '
        'GroupClassEditForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.PanelGroupClassInformation)
        Me.Controls.Add(Me.LabelTitle)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.UcHelpBox1)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonSave)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GroupClassEditForm"
        Me.HelpProvider1.SetShowHelp(Me, CType(resources.GetObject("$this.HelpKeyword"), Boolean))
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.PanelGroupClassInformation.ResumeLayout(False)
        Me.PanelGroupClassInformation.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        CType(Me.C1DateEndDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1DateStartDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.C1NumericEditDefaultCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1NumericEditDefaultPrice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelTeacher As System.Windows.Forms.Label
    Friend WithEvents PanelGroupClassInformation As System.Windows.Forms.Panel
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TextBoxClassTitle As System.Windows.Forms.TextBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabelStudio As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents LabelDayOfWeek As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents C1DateEndDate As C1.Win.C1Input.C1DateEdit
    Friend WithEvents C1DateStartDate As C1.Win.C1Input.C1DateEdit
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents C1NumericEditDefaultCost As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ButtonViewTeacher As System.Windows.Forms.Button
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents LabelStudents As System.Windows.Forms.Label
    Friend WithEvents ButtonStudentList As System.Windows.Forms.Button
    Friend WithEvents LabelMaxStudents As System.Windows.Forms.Label
    Friend WithEvents CheckBoxConfirmed As System.Windows.Forms.CheckBox
    Friend WithEvents UcLessonLength1 As LessonLengthPicker
    Friend WithEvents UcLessonStartTime1 As StartTimePicker
    Friend WithEvents RadioButtonMonthlyCost As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPerLessonCost As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonMonthlyPrice As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPerLessonPrice As System.Windows.Forms.RadioButton
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents C1NumericEditDefaultPrice As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents CheckBoxPaidPerLesson As System.Windows.Forms.CheckBox
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ButtonLaunchGroupPaymentManager As System.Windows.Forms.Button
    Friend WithEvents RadioButtonFlatPrice As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonFlatCost As System.Windows.Forms.RadioButton
    Friend WithEvents UcHelpBox1 As HelpMessagePanel
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectTeacherToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowHelpBoxToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelTitle As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
