<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LessonStudentsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LessonStudentsForm))
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.ButtonRemoveAll = New System.Windows.Forms.Button()
        Me.ButtonRemoveInstrument = New System.Windows.Forms.Button()
        Me.ButtonAddStudent = New System.Windows.Forms.Button()
        Me.SelectedStudentsGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.StudentsGroupBox = New System.Windows.Forms.GroupBox()
        Me.InstrumentGroupBox = New System.Windows.Forms.GroupBox()
        Me.StudentSelect = New StudentListControl()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.StudentLimitLabel = New System.Windows.Forms.Label()
        Me.MaxStudentsTextBox = New System.Windows.Forms.TextBox()
        Me.ConfirmedLabel = New System.Windows.Forms.Label()
        Me.LessonNameLabel = New System.Windows.Forms.Label()
        Me.StartDateLabel = New System.Windows.Forms.Label()
        Me.EndDateLabel = New System.Windows.Forms.Label()
        Me.ConfirmedCheckBox = New System.Windows.Forms.CheckBox()
        Me.LessonDetailsGroupBox = New System.Windows.Forms.GroupBox()
        Me.CostRateLabel = New System.Windows.Forms.Label()
        Me.PriceRateLabel = New System.Windows.Forms.Label()
        Me.CostEdit = New C1.Win.C1Input.C1NumericEdit()
        Me.CostLabel = New System.Windows.Forms.Label()
        Me.PriceEdit = New C1.Win.C1Input.C1NumericEdit()
        Me.EndDateEdit = New C1.Win.C1Input.C1DateEdit()
        Me.StartDateEdit = New C1.Win.C1Input.C1DateEdit()
        Me.InstrumentDropDown = New C1.Win.C1Input.C1DropDownControl()
        Me.DetailsLabel = New System.Windows.Forms.Label()
        Me.StudentCountLabel = New System.Windows.Forms.Label()
        Me.GroupLessonDetailsGroupBox = New System.Windows.Forms.GroupBox()
        Me.UnscheduledStudentLabel = New System.Windows.Forms.Label()
        Me.GroupCostRateLabel = New System.Windows.Forms.Label()
        Me.GroupPriceRateLabel = New System.Windows.Forms.Label()
        Me.GroupCostEdit = New C1.Win.C1Input.C1NumericEdit()
        Me.GroupCostLabel = New System.Windows.Forms.Label()
        Me.AttendanceStatusComboBox = New System.Windows.Forms.ComboBox()
        Me.AttendanceStatusLabel = New System.Windows.Forms.Label()
        Me.GroupPriceEdit = New C1.Win.C1Input.C1NumericEdit()
        Me.GroupDetailsLabel = New System.Windows.Forms.Label()
        Me.HelpProvider = New System.Windows.Forms.HelpProvider()
        CType(Me.SelectedStudentsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StudentsGroupBox.SuspendLayout()
        Me.InstrumentGroupBox.SuspendLayout()
        Me.LessonDetailsGroupBox.SuspendLayout()
        CType(Me.CostEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PriceEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EndDateEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartDateEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InstrumentDropDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupLessonDetailsGroupBox.SuspendLayout()
        CType(Me.GroupCostEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupPriceEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        'ButtonRemoveAll
        '
        resources.ApplyResources(Me.ButtonRemoveAll, "ButtonRemoveAll")
        Me.ButtonRemoveAll.Name = "ButtonRemoveAll"
        '
        'ButtonRemoveInstrument
        '
        resources.ApplyResources(Me.ButtonRemoveInstrument, "ButtonRemoveInstrument")
        Me.ButtonRemoveInstrument.Name = "ButtonRemoveInstrument"
        '
        'ButtonAddStudent
        '
        resources.ApplyResources(Me.ButtonAddStudent, "ButtonAddStudent")
        Me.ButtonAddStudent.Name = "ButtonAddStudent"
        '
        'SelectedStudentsGrid
        '
        Me.SelectedStudentsGrid.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.Rows
        Me.SelectedStudentsGrid.AllowEditing = False
        Me.SelectedStudentsGrid.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.SelectedStudentsGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.SelectedStudentsGrid.AutoGenerateColumns = False
        resources.ApplyResources(Me.SelectedStudentsGrid, "C1FlexGridSelectedStudentsList")
        Me.SelectedStudentsGrid.DropMode = C1.Win.C1FlexGrid.DropModeEnum.Manual
        Me.SelectedStudentsGrid.ExtendLastCol = True
        Me.SelectedStudentsGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.SelectedStudentsGrid.Name = "C1FlexGridSelectedStudentsList"
        Me.SelectedStudentsGrid.Rows.Count = 15
        Me.SelectedStudentsGrid.Rows.DefaultSize = 17
        Me.SelectedStudentsGrid.Rows.Fixed = 0
        Me.SelectedStudentsGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        '
        'StudentsGroupBox
        '
        resources.ApplyResources(Me.StudentsGroupBox, "GroupBox2")
        Me.StudentsGroupBox.Controls.Add(Me.SelectedStudentsGrid)
        Me.StudentsGroupBox.Name = "GroupBox2"
        Me.StudentsGroupBox.TabStop = False
        '
        'InstrumentGroupBox
        '
        resources.ApplyResources(Me.InstrumentGroupBox, "GroupBox1")
        Me.InstrumentGroupBox.Controls.Add(Me.StudentSelect)
        Me.InstrumentGroupBox.Name = "GroupBox1"
        Me.InstrumentGroupBox.TabStop = False
        '
        'StudentSelect
        '
        Me.StudentSelect.StudentFilter = ""
        resources.ApplyResources(Me.StudentSelect, "UcStudentSelect1")
        Me.StudentSelect.Name = "UcStudentSelect1"
        Me.StudentSelect.MatchAnyTerm = False
        Me.StudentSelect.PanelFilterVisible = True
        Me.HelpProvider.SetShowHelp(Me.StudentSelect, CType(resources.GetObject("UcStudentSelect1.ShowHelp"), Boolean))
        Me.StudentSelect.LabelStudentCountVisible = True
        Me.StudentSelect.SelectedStudentId = -1
        Me.StudentSelect.AdvancedSearch = Nothing
        '
        'TitleLabel
        '
        resources.ApplyResources(Me.TitleLabel, "Label1")
        Me.TitleLabel.Name = "Label1"
        '
        'StudentLimitLabel
        '
        resources.ApplyResources(Me.StudentLimitLabel, "LabelMS")
        Me.StudentLimitLabel.BackColor = System.Drawing.Color.White
        Me.StudentLimitLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.StudentLimitLabel.ForeColor = System.Drawing.Color.Black
        Me.StudentLimitLabel.Name = "LabelMS"
        '
        'MaxStudentsTextBox
        '
        resources.ApplyResources(Me.MaxStudentsTextBox, "TextBoxMaxStudents")
        Me.MaxStudentsTextBox.Name = "TextBoxMaxStudents"
        '
        'ConfirmedLabel
        '
        resources.ApplyResources(Me.ConfirmedLabel, "Label9")
        Me.ConfirmedLabel.ForeColor = System.Drawing.Color.Black
        Me.ConfirmedLabel.Name = "Label9"
        '
        'LessonNameLabel
        '
        resources.ApplyResources(Me.LessonNameLabel, "Label7")
        Me.LessonNameLabel.ForeColor = System.Drawing.Color.Black
        Me.LessonNameLabel.Name = "Label7"
        '
        'StartDateLabel
        '
        resources.ApplyResources(Me.StartDateLabel, "Label6")
        Me.StartDateLabel.ForeColor = System.Drawing.Color.Black
        Me.StartDateLabel.Name = "Label6"
        '
        'EndDateLabel
        '
        resources.ApplyResources(Me.EndDateLabel, "Label5")
        Me.EndDateLabel.ForeColor = System.Drawing.Color.Black
        Me.EndDateLabel.Name = "Label5"
        '
        'ConfirmedCheckBox
        '
        Me.ConfirmedCheckBox.Checked = True
        Me.ConfirmedCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        resources.ApplyResources(Me.ConfirmedCheckBox, "CheckBoxConfirmed")
        Me.ConfirmedCheckBox.Name = "CheckBoxConfirmed"
        '
        'LessonDetailsGroupBox
        '
        Me.LessonDetailsGroupBox.Controls.Add(Me.CostRateLabel)
        Me.LessonDetailsGroupBox.Controls.Add(Me.PriceRateLabel)
        Me.LessonDetailsGroupBox.Controls.Add(Me.CostEdit)
        Me.LessonDetailsGroupBox.Controls.Add(Me.CostLabel)
        Me.LessonDetailsGroupBox.Controls.Add(Me.PriceEdit)
        Me.LessonDetailsGroupBox.Controls.Add(Me.EndDateEdit)
        Me.LessonDetailsGroupBox.Controls.Add(Me.StartDateEdit)
        Me.LessonDetailsGroupBox.Controls.Add(Me.InstrumentDropDown)
        Me.LessonDetailsGroupBox.Controls.Add(Me.ConfirmedCheckBox)
        Me.LessonDetailsGroupBox.Controls.Add(Me.EndDateLabel)
        Me.LessonDetailsGroupBox.Controls.Add(Me.StartDateLabel)
        Me.LessonDetailsGroupBox.Controls.Add(Me.LessonNameLabel)
        Me.LessonDetailsGroupBox.Controls.Add(Me.ConfirmedLabel)
        resources.ApplyResources(Me.LessonDetailsGroupBox, "GroupBoxRGLessonDetails")
        Me.LessonDetailsGroupBox.Name = "GroupBoxRGLessonDetails"
        Me.LessonDetailsGroupBox.TabStop = False
        '
        'CostRateLabel
        '
        resources.ApplyResources(Me.CostRateLabel, "LabelCostRate")
        Me.CostRateLabel.Name = "LabelCostRate"
        '
        'PriceRateLabel
        '
        resources.ApplyResources(Me.PriceRateLabel, "LabelPriceRate")
        Me.PriceRateLabel.Name = "LabelPriceRate"
        '
        'CostEdit
        '
        Me.CostEdit.DisplayFormat.FormatType = CType(resources.GetObject("C1NumericEditCost.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.CostEdit.DisplayFormat.Inherit = CType(resources.GetObject("C1NumericEditCost.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.CostEdit.EditFormat.FormatType = CType(resources.GetObject("C1NumericEditCost.EditFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.CostEdit.EditFormat.Inherit = CType(resources.GetObject("C1NumericEditCost.EditFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.CostEdit, "C1NumericEditCost")
        Me.CostEdit.Name = "C1NumericEditCost"
        '
        'CostLabel
        '
        resources.ApplyResources(Me.CostLabel, "LabelCost")
        Me.CostLabel.ForeColor = System.Drawing.Color.Black
        Me.CostLabel.Name = "LabelCost"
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
        'EndDateEdit
        '
        resources.ApplyResources(Me.EndDateEdit, "C1DateEndDate")
        Me.EndDateEdit.DropDownFormClassName = resources.GetString("C1DateEndDate.DropDownFormClassName")
        Me.EndDateEdit.Name = "C1DateEndDate"
        '
        'StartDateEdit
        '
        resources.ApplyResources(Me.StartDateEdit, "C1DateStartDate")
        Me.StartDateEdit.DropDownFormClassName = resources.GetString("C1DateStartDate.DropDownFormClassName")
        Me.StartDateEdit.Name = "C1DateStartDate"
        '
        'InstrumentDropDown
        '
        Me.InstrumentDropDown.AcceptsTab = True
        Me.InstrumentDropDown.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.InstrumentDropDown.Cursor = System.Windows.Forms.Cursors.Default
        Me.InstrumentDropDown.DropDownFormClassName = "App.InstrumentSelectDropDown"
        resources.ApplyResources(Me.InstrumentDropDown, "C1DropDownInstrument")
        Me.InstrumentDropDown.Name = "C1DropDownInstrument"
        Me.InstrumentDropDown.TextDetached = True
        '
        'DetailsLabel
        '
        resources.ApplyResources(Me.DetailsLabel, "Label10")
        Me.DetailsLabel.BackColor = System.Drawing.Color.White
        Me.DetailsLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DetailsLabel.ForeColor = System.Drawing.Color.Black
        Me.DetailsLabel.Name = "Label10"
        '
        'StudentCountLabel
        '
        resources.ApplyResources(Me.StudentCountLabel, "LabelStudentCount")
        Me.StudentCountLabel.BackColor = System.Drawing.Color.White
        Me.StudentCountLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.StudentCountLabel.ForeColor = System.Drawing.Color.Black
        Me.StudentCountLabel.Name = "LabelStudentCount"
        '
        'GroupLessonDetailsGroupBox
        '
        Me.GroupLessonDetailsGroupBox.Controls.Add(Me.UnscheduledStudentLabel)
        Me.GroupLessonDetailsGroupBox.Controls.Add(Me.GroupCostRateLabel)
        Me.GroupLessonDetailsGroupBox.Controls.Add(Me.GroupPriceRateLabel)
        Me.GroupLessonDetailsGroupBox.Controls.Add(Me.GroupCostEdit)
        Me.GroupLessonDetailsGroupBox.Controls.Add(Me.GroupCostLabel)
        Me.GroupLessonDetailsGroupBox.Controls.Add(Me.AttendanceStatusComboBox)
        Me.GroupLessonDetailsGroupBox.Controls.Add(Me.AttendanceStatusLabel)
        Me.GroupLessonDetailsGroupBox.Controls.Add(Me.GroupPriceEdit)
        Me.GroupLessonDetailsGroupBox.Controls.Add(Me.GroupDetailsLabel)
        resources.ApplyResources(Me.GroupLessonDetailsGroupBox, "GroupBoxDGLessonDetails")
        Me.GroupLessonDetailsGroupBox.Name = "GroupBoxDGLessonDetails"
        Me.GroupLessonDetailsGroupBox.TabStop = False
        '
        'UnscheduledStudentLabel
        '
        resources.ApplyResources(Me.UnscheduledStudentLabel, "LabelUnscheduledStudent")
        Me.UnscheduledStudentLabel.BackColor = System.Drawing.Color.White
        Me.UnscheduledStudentLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UnscheduledStudentLabel.ForeColor = System.Drawing.Color.Red
        Me.UnscheduledStudentLabel.Name = "LabelUnscheduledStudent"
        '
        'GroupCostRateLabel
        '
        resources.ApplyResources(Me.GroupCostRateLabel, "LabelCostRate2")
        Me.GroupCostRateLabel.Name = "LabelCostRate2"
        '
        'GroupPriceRateLabel
        '
        resources.ApplyResources(Me.GroupPriceRateLabel, "LabelPriceRate2")
        Me.GroupPriceRateLabel.Name = "LabelPriceRate2"
        '
        'GroupCostEdit
        '
        Me.GroupCostEdit.DisplayFormat.FormatType = CType(resources.GetObject("C1NumericEditCost2.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.GroupCostEdit.DisplayFormat.Inherit = CType(resources.GetObject("C1NumericEditCost2.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.GroupCostEdit.EditFormat.FormatType = CType(resources.GetObject("C1NumericEditCost2.EditFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.GroupCostEdit.EditFormat.Inherit = CType(resources.GetObject("C1NumericEditCost2.EditFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.GroupCostEdit, "C1NumericEditCost2")
        Me.GroupCostEdit.Name = "C1NumericEditCost2"
        '
        'GroupCostLabel
        '
        resources.ApplyResources(Me.GroupCostLabel, "LabelCost2")
        Me.GroupCostLabel.ForeColor = System.Drawing.Color.Black
        Me.GroupCostLabel.Name = "LabelCost2"
        '
        'AttendanceStatusComboBox
        '
        resources.ApplyResources(Me.AttendanceStatusComboBox, "ComboBoxAttendanceStatus")
        Me.AttendanceStatusComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AttendanceStatusComboBox.Items.AddRange(New Object() {resources.GetString("ComboBoxAttendanceStatus.Items"), resources.GetString("ComboBoxAttendanceStatus.Items1"), resources.GetString("ComboBoxAttendanceStatus.Items2"), resources.GetString("ComboBoxAttendanceStatus.Items3")})
        Me.AttendanceStatusComboBox.Name = "ComboBoxAttendanceStatus"
        '
        'AttendanceStatusLabel
        '
        resources.ApplyResources(Me.AttendanceStatusLabel, "Label12")
        Me.AttendanceStatusLabel.Name = "Label12"
        '
        'GroupPriceEdit
        '
        Me.GroupPriceEdit.DisplayFormat.FormatType = CType(resources.GetObject("C1NumericEditPrice2.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.GroupPriceEdit.DisplayFormat.Inherit = CType(resources.GetObject("C1NumericEditPrice2.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.GroupPriceEdit.EditFormat.FormatType = CType(resources.GetObject("C1NumericEditPrice2.EditFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.GroupPriceEdit.EditFormat.Inherit = CType(resources.GetObject("C1NumericEditPrice2.EditFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.GroupPriceEdit, "C1NumericEditPrice2")
        Me.GroupPriceEdit.Name = "C1NumericEditPrice2"
        '
        'GroupDetailsLabel
        '
        resources.ApplyResources(Me.GroupDetailsLabel, "Label2")
        Me.GroupDetailsLabel.ForeColor = System.Drawing.Color.Black
        Me.GroupDetailsLabel.Name = "Label2"
        '
        'LessonStudentsForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.Controls.Add(Me.GroupLessonDetailsGroupBox)
        Me.Controls.Add(Me.StudentCountLabel)
        Me.Controls.Add(Me.DetailsLabel)
        Me.Controls.Add(Me.MaxStudentsTextBox)
        Me.Controls.Add(Me.LessonDetailsGroupBox)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.StudentLimitLabel)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.ButtonRemoveAll)
        Me.Controls.Add(Me.ButtonRemoveInstrument)
        Me.Controls.Add(Me.ButtonAddStudent)
        Me.Controls.Add(Me.StudentsGroupBox)
        Me.Controls.Add(Me.InstrumentGroupBox)
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "WUCStudentSelect"
        Me.ShowInTaskbar = False
        CType(Me.SelectedStudentsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StudentsGroupBox.ResumeLayout(False)
        Me.InstrumentGroupBox.ResumeLayout(False)
        Me.LessonDetailsGroupBox.ResumeLayout(False)
        Me.LessonDetailsGroupBox.PerformLayout()
        CType(Me.CostEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PriceEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EndDateEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartDateEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InstrumentDropDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupLessonDetailsGroupBox.ResumeLayout(False)
        Me.GroupLessonDetailsGroupBox.PerformLayout()
        CType(Me.GroupCostEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupPriceEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents ButtonRemoveAll As System.Windows.Forms.Button
    Friend WithEvents ButtonRemoveInstrument As System.Windows.Forms.Button
    Friend WithEvents ButtonAddStudent As System.Windows.Forms.Button
    Friend WithEvents SelectedStudentsGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents StudentsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents InstrumentGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents StudentLimitLabel As System.Windows.Forms.Label
    Friend WithEvents MaxStudentsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ConfirmedLabel As System.Windows.Forms.Label
    Friend WithEvents LessonNameLabel As System.Windows.Forms.Label
    Friend WithEvents StartDateLabel As System.Windows.Forms.Label
    Friend WithEvents EndDateLabel As System.Windows.Forms.Label
    Friend WithEvents ConfirmedCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents LessonDetailsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents PriceEdit As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents EndDateEdit As C1.Win.C1Input.C1DateEdit
    Friend WithEvents StartDateEdit As C1.Win.C1Input.C1DateEdit
    Friend WithEvents InstrumentDropDown As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents DetailsLabel As System.Windows.Forms.Label
    Friend WithEvents StudentCountLabel As System.Windows.Forms.Label
    Friend WithEvents GroupLessonDetailsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents GroupPriceEdit As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents GroupDetailsLabel As System.Windows.Forms.Label
    Friend WithEvents AttendanceStatusComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents AttendanceStatusLabel As System.Windows.Forms.Label
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents CostEdit As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents CostLabel As System.Windows.Forms.Label
    Friend WithEvents StudentSelect As StudentListControl
    Friend WithEvents CostRateLabel As System.Windows.Forms.Label
    Friend WithEvents PriceRateLabel As System.Windows.Forms.Label
    Friend WithEvents GroupCostEdit As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents GroupCostLabel As System.Windows.Forms.Label
    Friend WithEvents GroupCostRateLabel As System.Windows.Forms.Label
    Friend WithEvents GroupPriceRateLabel As System.Windows.Forms.Label
    Friend WithEvents UnscheduledStudentLabel As System.Windows.Forms.Label
End Class
