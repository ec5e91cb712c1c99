Imports Microsoft.VisualBasic.CompilerServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LessonForm
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LessonForm))
        Me.GroupBoxContacts = New System.Windows.Forms.GroupBox
        Me.PanelContacts = New System.Windows.Forms.Panel
        Me.LabelPhone2 = New System.Windows.Forms.Label
        Me.LabelPhone1 = New System.Windows.Forms.Label
        Me.LabelParent2 = New System.Windows.Forms.Label
        Me.LabelParent1 = New System.Windows.Forms.Label
        Me.LabelMisc6 = New System.Windows.Forms.Label
        Me.LabelMisc8 = New System.Windows.Forms.Label
        Me.GroupBoxLessonDetails = New System.Windows.Forms.GroupBox
        Me.LabelTotal = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.RadioButtonLessonMonth = New System.Windows.Forms.RadioButton
        Me.LessonCountLabel = New System.Windows.Forms.Label
        Me.GroupBoxMonths = New System.Windows.Forms.GroupBox
        Me.MonthListGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.RadioButtonLessonDate = New System.Windows.Forms.RadioButton
        Me.LessonCountEdit = New C1.Win.C1Input.C1NumericEdit
        Me.LessonDateEdit = New C1.Win.C1Input.C1DateEdit
        Me.PriceEdit = New C1.Win.C1Input.C1NumericEdit
        Me.PriceLabel = New System.Windows.Forms.Label
        Me.GroupBoxStudents = New System.Windows.Forms.GroupBox
        Me.StudentListGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.ButtonSaveClose = New System.Windows.Forms.Button
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.GroupBoxContacts.SuspendLayout()
        Me.PanelContacts.SuspendLayout()
        Me.GroupBoxLessonDetails.SuspendLayout()
        Me.GroupBoxMonths.SuspendLayout()
        CType(Me.MonthListGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LessonCountEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LessonDateEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PriceEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxStudents.SuspendLayout()
        CType(Me.StudentListGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBoxContacts
        '
        Me.GroupBoxContacts.Controls.Add(Me.PanelContacts)
        resources.ApplyResources(Me.GroupBoxContacts, "GroupBox3")
        Me.GroupBoxContacts.Name = "GroupBox3"
        Me.GroupBoxContacts.TabStop = False
        '
        'PanelContacts
        '
        Me.PanelContacts.BackColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.PanelContacts.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelContacts.Controls.Add(Me.LabelPhone2)
        Me.PanelContacts.Controls.Add(Me.LabelPhone1)
        Me.PanelContacts.Controls.Add(Me.LabelParent2)
        Me.PanelContacts.Controls.Add(Me.LabelParent1)
        Me.PanelContacts.Controls.Add(Me.LabelMisc6)
        Me.PanelContacts.Controls.Add(Me.LabelMisc8)
        resources.ApplyResources(Me.PanelContacts, "Panel2")
        Me.PanelContacts.Name = "Panel2"
        '
        'LabelPhone2
        '
        Me.LabelPhone2.BackColor = System.Drawing.Color.White
        Me.LabelPhone2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelPhone2.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.LabelPhone2, "LabelPhone2")
        Me.LabelPhone2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelPhone2.Name = "LabelPhone2"
        '
        'LabelPhone1
        '
        Me.LabelPhone1.BackColor = System.Drawing.Color.White
        Me.LabelPhone1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelPhone1.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.LabelPhone1, "LabelPhone1")
        Me.LabelPhone1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelPhone1.Name = "LabelPhone1"
        '
        'LabelParent2
        '
        Me.LabelParent2.BackColor = System.Drawing.Color.White
        Me.LabelParent2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelParent2.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.LabelParent2, "LabelParent2")
        Me.LabelParent2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelParent2.Name = "LabelParent2"
        '
        'LabelParent1
        '
        Me.LabelParent1.BackColor = System.Drawing.Color.White
        Me.LabelParent1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelParent1.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.LabelParent1, "LabelParent1")
        Me.LabelParent1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelParent1.Name = "LabelParent1"
        '
        'LabelMisc6
        '
        Me.LabelMisc6.BackColor = System.Drawing.Color.Transparent
        Me.LabelMisc6.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.LabelMisc6, "LabelMisc6")
        Me.LabelMisc6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelMisc6.Name = "LabelMisc6"
        '
        'LabelMisc8
        '
        Me.LabelMisc8.BackColor = System.Drawing.Color.Transparent
        Me.LabelMisc8.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.LabelMisc8, "LabelMisc8")
        Me.LabelMisc8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelMisc8.Name = "LabelMisc8"
        '
        'GroupBoxLessonDetails
        '
        Me.GroupBoxLessonDetails.Controls.Add(Me.LabelTotal)
        Me.GroupBoxLessonDetails.Controls.Add(Me.Label1)
        Me.GroupBoxLessonDetails.Controls.Add(Me.RadioButtonLessonMonth)
        Me.GroupBoxLessonDetails.Controls.Add(Me.LessonCountLabel)
        Me.GroupBoxLessonDetails.Controls.Add(Me.GroupBoxMonths)
        Me.GroupBoxLessonDetails.Controls.Add(Me.RadioButtonLessonDate)
        Me.GroupBoxLessonDetails.Controls.Add(Me.LessonCountEdit)
        Me.GroupBoxLessonDetails.Controls.Add(Me.LessonDateEdit)
        Me.GroupBoxLessonDetails.Controls.Add(Me.PriceEdit)
        Me.GroupBoxLessonDetails.Controls.Add(Me.PriceLabel)
        resources.ApplyResources(Me.GroupBoxLessonDetails, "GroupBoxLessonDetails")
        Me.GroupBoxLessonDetails.Name = "GroupBoxLessonDetails"
        Me.GroupBoxLessonDetails.TabStop = False
        '
        'LabelTotal
        '
        Me.LabelTotal.BackColor = System.Drawing.Color.White
        Me.LabelTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelTotal.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.LabelTotal, "LabelTotal")
        Me.LabelTotal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelTotal.Name = "LabelTotal"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        '
        'RadioButtonLessonMonth
        '
        resources.ApplyResources(Me.RadioButtonLessonMonth, "RadioButtonLessonMonth")
        Me.RadioButtonLessonMonth.Checked = True
        Me.RadioButtonLessonMonth.Name = "RadioButtonLessonMonth"
        Me.RadioButtonLessonMonth.TabStop = True
        Me.RadioButtonLessonMonth.UseVisualStyleBackColor = True
        '
        'LessonCountLabel
        '
        Me.LessonCountLabel.BackColor = System.Drawing.Color.Transparent
        Me.LessonCountLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.LessonCountLabel, "Label3")
        Me.LessonCountLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LessonCountLabel.Name = "Label3"
        '
        'GroupBoxMonths
        '
        Me.GroupBoxMonths.Controls.Add(Me.MonthListGrid)
        resources.ApplyResources(Me.GroupBoxMonths, "GroupBoxMonths")
        Me.GroupBoxMonths.Name = "GroupBoxMonths"
        Me.GroupBoxMonths.TabStop = False
        '
        'MonthListGrid
        '
        resources.ApplyResources(Me.MonthListGrid, "C1FlexGridMonthList")
        Me.MonthListGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.MonthListGrid.Name = "C1FlexGridMonthList"
        Me.MonthListGrid.Rows.DefaultSize = 18
        Me.MonthListGrid.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.MonthListGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.MonthListGrid.StyleInfo = resources.GetString("C1FlexGridMonthList.StyleInfo")
        '
        'RadioButtonLessonDate
        '
        resources.ApplyResources(Me.RadioButtonLessonDate, "RadioButtonLessonDate")
        Me.RadioButtonLessonDate.Name = "RadioButtonLessonDate"
        Me.RadioButtonLessonDate.UseVisualStyleBackColor = True
        '
        'LessonCountEdit
        '
        Me.LessonCountEdit.DisplayFormat.FormatType = CType(resources.GetObject("C1NumericEditLessonCount.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.LessonCountEdit.DisplayFormat.Inherit = CType(resources.GetObject("C1NumericEditLessonCount.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.LessonCountEdit.EditFormat.FormatType = CType(resources.GetObject("C1NumericEditLessonCount.EditFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.LessonCountEdit.EditFormat.Inherit = CType(resources.GetObject("C1NumericEditLessonCount.EditFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.LessonCountEdit, "C1NumericEditLessonCount")
        Me.LessonCountEdit.Name = "C1NumericEditLessonCount"
        '
        'LessonDateEdit
        '
        resources.ApplyResources(Me.LessonDateEdit, "C1DateEditLessonDate")
        Me.LessonDateEdit.DisplayFormat.FormatType = CType(resources.GetObject("C1DateEditLessonDate.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.LessonDateEdit.DisplayFormat.Inherit = CType(resources.GetObject("C1DateEditLessonDate.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.LessonDateEdit.EditFormat.FormatType = CType(resources.GetObject("C1DateEditLessonDate.EditFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.LessonDateEdit.EditFormat.Inherit = CType(resources.GetObject("C1DateEditLessonDate.EditFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.LessonDateEdit.Name = "C1DateEditLessonDate"
        '
        'PriceEdit
        '
        Me.PriceEdit.DisplayFormat.FormatType = CType(resources.GetObject("C1NumericEditPrice.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.PriceEdit.DisplayFormat.Inherit = CType(resources.GetObject("C1NumericEditPrice.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.PriceEdit.EditFormat.FormatType = CType(resources.GetObject("C1NumericEditPrice.EditFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.PriceEdit.EditFormat.Inherit = CType(resources.GetObject("C1NumericEditPrice.EditFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.PriceEdit, "C1NumericEditPrice")
        Me.PriceEdit.Name = "C1NumericEditPrice"
        '
        'PriceLabel
        '
        Me.PriceLabel.BackColor = System.Drawing.Color.Transparent
        Me.PriceLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.PriceLabel, "Label2")
        Me.PriceLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PriceLabel.Name = "Label2"
        '
        'GroupBoxStudents
        '
        Me.GroupBoxStudents.Controls.Add(Me.StudentListGrid)
        resources.ApplyResources(Me.GroupBoxStudents, "GroupBox4")
        Me.GroupBoxStudents.Name = "GroupBox4"
        Me.GroupBoxStudents.TabStop = False
        '
        'StudentListGrid
        '
        Me.StudentListGrid.AllowEditing = False
        resources.ApplyResources(Me.StudentListGrid, "C1FlexGridStudentList")
        Me.StudentListGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.StudentListGrid.Name = "C1FlexGridStudentList"
        Me.StudentListGrid.Rows.Count = 4
        Me.StudentListGrid.Rows.DefaultSize = 18
        Me.StudentListGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.StudentListGrid.StyleInfo = resources.GetString("C1FlexGridStudentList.StyleInfo")
        '
        'ButtonSaveClose
        '
        resources.ApplyResources(Me.ButtonSaveClose, "ButtonSaveClose")
        Me.ButtonSaveClose.BackColor = System.Drawing.Color.LightGray
        Me.ButtonSaveClose.Name = "ButtonSaveClose"
        Me.ButtonSaveClose.UseVisualStyleBackColor = False
        '
        'ButtonClose
        '
        resources.ApplyResources(Me.ButtonClose, "ButtonClose")
        Me.ButtonClose.BackColor = System.Drawing.Color.LightGray
        Me.ButtonClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.UseVisualStyleBackColor = False
        '
        'LessonForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSkyBlue
        Me.CancelButton = Me.ButtonClose
        Me.Controls.Add(Me.ButtonSaveClose)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.GroupBoxStudents)
        Me.Controls.Add(Me.GroupBoxLessonDetails)
        Me.Controls.Add(Me.GroupBoxContacts)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LessonForm"
        Me.ShowInTaskbar = False
        Me.GroupBoxContacts.ResumeLayout(False)
        Me.PanelContacts.ResumeLayout(False)
        Me.GroupBoxLessonDetails.ResumeLayout(False)
        Me.GroupBoxLessonDetails.PerformLayout()
        Me.GroupBoxMonths.ResumeLayout(False)
        CType(Me.MonthListGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LessonCountEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LessonDateEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PriceEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxStudents.ResumeLayout(False)
        CType(Me.StudentListGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBoxContacts As System.Windows.Forms.GroupBox
    Friend WithEvents PanelContacts As System.Windows.Forms.Panel
    Public WithEvents LabelPhone2 As System.Windows.Forms.Label
    Public WithEvents LabelPhone1 As System.Windows.Forms.Label
    Public WithEvents LabelParent2 As System.Windows.Forms.Label
    Public WithEvents LabelParent1 As System.Windows.Forms.Label
    Public WithEvents LabelMisc6 As System.Windows.Forms.Label
    Public WithEvents LabelMisc8 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxLessonDetails As System.Windows.Forms.GroupBox
    Friend WithEvents LessonDateEdit As C1.Win.C1Input.C1DateEdit
    Public WithEvents PriceLabel As System.Windows.Forms.Label
    Friend WithEvents PriceEdit As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents LessonCountEdit As C1.Win.C1Input.C1NumericEdit
    Public WithEvents LessonCountLabel As System.Windows.Forms.Label
    Friend WithEvents GroupBoxStudents As System.Windows.Forms.GroupBox
    Friend WithEvents StudentListGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents RadioButtonLessonMonth As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBoxMonths As System.Windows.Forms.GroupBox
    Friend WithEvents MonthListGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents RadioButtonLessonDate As System.Windows.Forms.RadioButton
    Public WithEvents LabelTotal As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonSaveClose As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
End Class
