<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LessonBookingForm3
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LessonBookingForm3))
        Me.RadioButtonReturningStudent = New System.Windows.Forms.RadioButton()
        Me.LabelTeacher = New System.Windows.Forms.Label()
        Me.RadioButtonNewStudent = New System.Windows.Forms.RadioButton()
        Me.C1DropDownInstrument = New C1.Win.C1Input.C1DropDownControl()
        Me.C1NumericEditCost = New C1.Win.C1Input.C1NumericEdit()
        Me.C1DateEndDate = New C1.Win.C1Input.C1DateEdit()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.CheckBoxConfirmed = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.LabelStudent = New System.Windows.Forms.Label()
        Me.C1DateStartDate = New C1.Win.C1Input.C1DateEdit()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.C1NumericEditPrice = New C1.Win.C1Input.C1NumericEdit()
        Me.ButtonRentalManager = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.UcLessonLength1 = New LessonLengthPicker()
        Me.UcLessonStartTime1 = New StartTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LabelStudio = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LabelDayOfWeek = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ButtonGotPaymentManager = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewTeacherToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewFamilyProfileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PaymentManagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RentalManagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowHelpBoxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LabelTitle = New System.Windows.Forms.Label()
        Me.UcHelpBox1 = New HelpMessagePanel()
        CType(Me.C1DropDownInstrument, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1NumericEditCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1DateEndDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        CType(Me.C1DateStartDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1NumericEditPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'RadioButtonReturningStudent
        '
        resources.ApplyResources(Me.RadioButtonReturningStudent, "RadioButtonReturningStudent")
        Me.RadioButtonReturningStudent.Name = "RadioButtonReturningStudent"
        Me.RadioButtonReturningStudent.Tag = "frm_make_new_lesson_program,cmb_lesson_type"
        Me.RadioButtonReturningStudent.UseVisualStyleBackColor = True
        '
        'LabelTeacher
        '
        Me.LabelTeacher.BackColor = System.Drawing.Color.White
        Me.LabelTeacher.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelTeacher, "LabelTeacher")
        Me.LabelTeacher.Name = "LabelTeacher"
        Me.LabelTeacher.Tag = resources.GetString("LabelTeacher.Tag")
        '
        'RadioButtonNewStudent
        '
        resources.ApplyResources(Me.RadioButtonNewStudent, "RadioButtonNewStudent")
        Me.RadioButtonNewStudent.Checked = True
        Me.RadioButtonNewStudent.Name = "RadioButtonNewStudent"
        Me.RadioButtonNewStudent.TabStop = True
        Me.RadioButtonNewStudent.Tag = "C064,Maintenance/Admin/AssignedStudent_Details.aspx/Update_Lesson_Program,upd_ho" &
    "urly_price"
        Me.RadioButtonNewStudent.UseVisualStyleBackColor = True
        '
        'C1DropDownInstrument
        '
        Me.C1DropDownInstrument.DropDownFormClassName = GetType(InstrumentSelectDropDown).FullName
        resources.ApplyResources(Me.C1DropDownInstrument, "C1DropDownInstrument")
        Me.C1DropDownInstrument.Name = "C1DropDownInstrument"
        Me.C1DropDownInstrument.TextDetached = True
        '
        'C1NumericEditCost
        '
        Me.C1NumericEditCost.DisplayFormat.FormatType = CType(resources.GetObject("C1NumericEditCost.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.C1NumericEditCost.DisplayFormat.Inherit = CType(resources.GetObject("C1NumericEditCost.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.C1NumericEditCost.EditFormat.FormatType = CType(resources.GetObject("C1NumericEditCost.EditFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.C1NumericEditCost.EditFormat.Inherit = CType(resources.GetObject("C1NumericEditCost.EditFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.C1NumericEditCost, "C1NumericEditCost")
        Me.C1NumericEditCost.Name = "C1NumericEditCost"
        '
        'C1DateEndDate
        '
        resources.ApplyResources(Me.C1DateEndDate, "C1DateEndDate")
        Me.C1DateEndDate.Name = "C1DateEndDate"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.LightBlue
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.RadioButtonReturningStudent)
        Me.Panel5.Controls.Add(Me.RadioButtonNewStudent)
        Me.Panel5.Controls.Add(Me.C1DropDownInstrument)
        Me.Panel5.Controls.Add(Me.C1NumericEditCost)
        Me.Panel5.Controls.Add(Me.C1DateEndDate)
        Me.Panel5.Controls.Add(Me.CheckBoxConfirmed)
        Me.Panel5.Controls.Add(Me.Label6)
        Me.Panel5.Controls.Add(Me.Label8)
        Me.Panel5.Controls.Add(Me.Label11)
        Me.Panel5.Controls.Add(Me.Label14)
        Me.Panel5.Controls.Add(Me.LabelStudent)
        Me.Panel5.Controls.Add(Me.C1DateStartDate)
        Me.Panel5.Controls.Add(Me.Label18)
        Me.Panel5.Controls.Add(Me.Label17)
        Me.Panel5.Controls.Add(Me.C1NumericEditPrice)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        '
        'CheckBoxConfirmed
        '
        Me.CheckBoxConfirmed.Checked = True
        Me.CheckBoxConfirmed.CheckState = System.Windows.Forms.CheckState.Checked
        resources.ApplyResources(Me.CheckBoxConfirmed, "CheckBoxConfirmed")
        Me.CheckBoxConfirmed.Name = "CheckBoxConfirmed"
        Me.CheckBoxConfirmed.Tag = resources.GetString("CheckBoxConfirmed.Tag")
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        Me.HelpProvider1.SetShowHelp(Me.Label11, CType(resources.GetObject("Label11.ShowHelp"), Boolean))
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'LabelStudent
        '
        Me.LabelStudent.BackColor = System.Drawing.Color.White
        Me.LabelStudent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelStudent, "LabelStudent")
        Me.LabelStudent.Name = "LabelStudent"
        '
        'C1DateStartDate
        '
        resources.ApplyResources(Me.C1DateStartDate, "C1DateStartDate")
        Me.C1DateStartDate.Name = "C1DateStartDate"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'C1NumericEditPrice
        '
        Me.C1NumericEditPrice.DisplayFormat.FormatType = CType(resources.GetObject("C1NumericEditPrice.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.C1NumericEditPrice.DisplayFormat.Inherit = CType(resources.GetObject("C1NumericEditPrice.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.C1NumericEditPrice.EditFormat.FormatType = CType(resources.GetObject("C1NumericEditPrice.EditFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.C1NumericEditPrice.EditFormat.Inherit = CType(resources.GetObject("C1NumericEditPrice.EditFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.C1NumericEditPrice, "C1NumericEditPrice")
        Me.C1NumericEditPrice.Name = "C1NumericEditPrice"
        '
        'ButtonRentalManager
        '
        Me.ButtonRentalManager.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButtonRentalManager, "ButtonRentalManager")
        Me.ButtonRentalManager.Name = "ButtonRentalManager"
        Me.ButtonRentalManager.UseVisualStyleBackColor = False
        '
        'ButtonCancel
        '
        resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Name = "ButtonCancel"
        '
        'ButtonSave
        '
        resources.ApplyResources(Me.ButtonSave, "ButtonSave")
        Me.ButtonSave.Name = "ButtonSave"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.SlateGray
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.UcLessonLength1)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.UcLessonStartTime1)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.LabelTeacher)
        Me.Panel2.Controls.Add(Me.LabelStudio)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.LabelDayOfWeek)
        Me.Panel2.Controls.Add(Me.Label3)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'UcLessonLength1
        '
        Me.UcLessonLength1.EndTime = New Date(CType(0, Long))
        Me.UcLessonLength1.LengthMinutes = 0
        resources.ApplyResources(Me.UcLessonLength1, "UcLessonLength1")
        Me.UcLessonLength1.SlotLengthMinutes = 120
        Me.UcLessonLength1.Name = "UcLessonLength1"
        Me.UcLessonLength1.StartTime = New Date(CType(0, Long))
        '
        'UcLessonStartTime1
        '
        Me.UcLessonStartTime1.LessonPicker = Me.UcLessonLength1
        resources.ApplyResources(Me.UcLessonStartTime1, "UcLessonStartTime1")
        Me.UcLessonStartTime1.IsReady = False
        Me.UcLessonStartTime1.Name = "UcLessonStartTime1"
        Me.UcLessonStartTime1.StartTime = New Date(1, 1, 1, 15, 30, 0, 0)
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'LabelStudio
        '
        Me.LabelStudio.BackColor = System.Drawing.Color.White
        Me.LabelStudio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelStudio, "LabelStudio")
        Me.LabelStudio.Name = "LabelStudio"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'LabelDayOfWeek
        '
        Me.LabelDayOfWeek.BackColor = System.Drawing.Color.White
        Me.LabelDayOfWeek.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelDayOfWeek, "LabelDayOfWeek")
        Me.LabelDayOfWeek.Name = "LabelDayOfWeek"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'ButtonGotPaymentManager
        '
        Me.ButtonGotPaymentManager.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButtonGotPaymentManager, "ButtonGotPaymentManager")
        Me.ButtonGotPaymentManager.Name = "ButtonGotPaymentManager"
        Me.ButtonGotPaymentManager.UseVisualStyleBackColor = False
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
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewTeacherToolStripMenuItem, Me.ViewFamilyProfileToolStripMenuItem, Me.ToolStripSeparator1, Me.PaymentManagerToolStripMenuItem, Me.RentalManagerToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        resources.ApplyResources(Me.ToolsToolStripMenuItem, "ToolsToolStripMenuItem")
        '
        'ViewTeacherToolStripMenuItem
        '
        Me.ViewTeacherToolStripMenuItem.Name = "ViewTeacherToolStripMenuItem"
        resources.ApplyResources(Me.ViewTeacherToolStripMenuItem, "ViewTeacherToolStripMenuItem")
        '
        'ViewFamilyProfileToolStripMenuItem
        '
        Me.ViewFamilyProfileToolStripMenuItem.Name = "ViewFamilyProfileToolStripMenuItem"
        resources.ApplyResources(Me.ViewFamilyProfileToolStripMenuItem, "ViewFamilyProfileToolStripMenuItem")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'PaymentManagerToolStripMenuItem
        '
        Me.PaymentManagerToolStripMenuItem.Name = "PaymentManagerToolStripMenuItem"
        resources.ApplyResources(Me.PaymentManagerToolStripMenuItem, "PaymentManagerToolStripMenuItem")
        '
        'RentalManagerToolStripMenuItem
        '
        Me.RentalManagerToolStripMenuItem.Name = "RentalManagerToolStripMenuItem"
        resources.ApplyResources(Me.RentalManagerToolStripMenuItem, "RentalManagerToolStripMenuItem")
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
        Me.HelpProvider1.SetShowHelp(Me.LabelTitle, CType(resources.GetObject("LabelTitle.ShowHelp"), Boolean))
        Me.LabelTitle.Tag = "AssignedStudentHistory.aspx"
        '
        'UcHelpBox1
        '
        resources.ApplyResources(Me.UcHelpBox1, "UcHelpBox1")
        Me.UcHelpBox1.Name = "UcHelpBox1"
        Me.HelpProvider1.SetShowHelp(Me.UcHelpBox1, CType(resources.GetObject("UcHelpBox1.ShowHelp"), Boolean))
        '
        'LessonBookingForm3
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.Controls.Add(Me.UcHelpBox1)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.LabelTitle)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.ButtonRentalManager)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.ButtonGotPaymentManager)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LessonBookingForm3"
        Me.ShowInTaskbar = False
        CType(Me.C1DropDownInstrument, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1NumericEditCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1DateEndDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.C1DateStartDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1NumericEditPrice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RadioButtonReturningStudent As System.Windows.Forms.RadioButton
    Friend WithEvents LabelTeacher As System.Windows.Forms.Label
    Friend WithEvents RadioButtonNewStudent As System.Windows.Forms.RadioButton
    Friend WithEvents C1DropDownInstrument As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents C1NumericEditCost As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents C1DateEndDate As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents LabelStudent As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents C1DateStartDate As C1.Win.C1Input.C1DateEdit
    Friend WithEvents C1NumericEditPrice As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents ButtonRentalManager As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents UcLessonLength1 As LessonLengthPicker
    Friend WithEvents UcLessonStartTime1 As StartTimePicker
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LabelStudio As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabelDayOfWeek As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxConfirmed As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonGotPaymentManager As System.Windows.Forms.Button
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewTeacherToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewFamilyProfileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowHelpBoxToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelTitle As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PaymentManagerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RentalManagerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UcHelpBox1 As HelpMessagePanel
End Class
