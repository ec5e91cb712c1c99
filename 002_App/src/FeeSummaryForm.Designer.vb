Imports C1.Win.C1FlexGrid

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FeeSummaryForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FeeSummaryForm))
        Me.LessonListGroupBox = New System.Windows.Forms.GroupBox()
        Me.LessonListGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.SummaryGroupBox = New System.Windows.Forms.GroupBox()
        Me.SidePanel = New System.Windows.Forms.Panel()
        Me.Phone2Label = New System.Windows.Forms.Label()
        Me.Phone1Label = New System.Windows.Forms.Label()
        Me.Parent2Label = New System.Windows.Forms.Label()
        Me.Parent1Label = New System.Windows.Forms.Label()
        Me.Misc6Label = New System.Windows.Forms.Label()
        Me.Misc8Label = New System.Windows.Forms.Label()
        Me.StudentGroupBox = New System.Windows.Forms.GroupBox()
        Me.StudentGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.SaveCloseButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.RentalListGroupBox = New System.Windows.Forms.GroupBox()
        Me.RentalGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.BookListGroupBox = New System.Windows.Forms.GroupBox()
        Me.BookGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.NotesGroupBox = New System.Windows.Forms.GroupBox()
        Me.NotesTextBox = New System.Windows.Forms.TextBox()
        Me.TotalGroupBox = New System.Windows.Forms.GroupBox()
        Me.RegFeeLabel = New System.Windows.Forms.Label()
        Me.SummaryCaptionFive = New System.Windows.Forms.Label()
        Me.GrandTotalLabel = New System.Windows.Forms.Label()
        Me.BookTotalLabel = New System.Windows.Forms.Label()
        Me.RentalTotalLabel = New System.Windows.Forms.Label()
        Me.LessonTotalLabel = New System.Windows.Forms.Label()
        Me.SummaryCaptionFour = New System.Windows.Forms.Label()
        Me.SummaryCaptionThree = New System.Windows.Forms.Label()
        Me.SummaryCaptionTwo = New System.Windows.Forms.Label()
        Me.SummaryCaptionOne = New System.Windows.Forms.Label()
        Me.InitialFeeRadio = New System.Windows.Forms.RadioButton()
        Me.DepositRadio = New System.Windows.Forms.RadioButton()
        Me.RegistrationGroupBox = New System.Windows.Forms.GroupBox()
        Me.RegistrationGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ClearLessonsButton = New System.Windows.Forms.Button()
        Me.ClearRentalsButton = New System.Windows.Forms.Button()
        Me.ClearRegistrationButton = New System.Windows.Forms.Button()
        Me.ClearBooksButton = New System.Windows.Forms.Button()
        Me.AllLessonsButton = New System.Windows.Forms.Button()
        Me.AllRentalsButton = New System.Windows.Forms.Button()
        Me.AllRegButton = New System.Windows.Forms.Button()
        Me.AllBooksButton = New System.Windows.Forms.Button()
        Me.HelpProvider = New System.Windows.Forms.HelpProvider()
        Me.LessonListGroupBox.SuspendLayout()
        CType(Me.LessonListGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SummaryGroupBox.SuspendLayout()
        Me.SidePanel.SuspendLayout()
        Me.StudentGroupBox.SuspendLayout()
        CType(Me.StudentGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RentalListGroupBox.SuspendLayout()
        CType(Me.RentalGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BookListGroupBox.SuspendLayout()
        CType(Me.BookGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NotesGroupBox.SuspendLayout()
        Me.TotalGroupBox.SuspendLayout()
        Me.RegistrationGroupBox.SuspendLayout()
        CType(Me.RegistrationGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LessonListGroupBox
        '
        Me.LessonListGroupBox.Controls.Add(Me.LessonListGrid)
        resources.ApplyResources(Me.LessonListGroupBox, "GroupBoxLessonList")
        Me.LessonListGroupBox.Name = "GroupBoxLessonList"
        Me.LessonListGroupBox.TabStop = False
        '
        'LessonListGrid
        '
        Me.LessonListGrid.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.LessonListGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        resources.ApplyResources(Me.LessonListGrid, "C1FlexGridLessonList")
        Me.LessonListGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Heavy
        Me.LessonListGrid.Name = "C1FlexGridLessonList"
        Me.LessonListGrid.Rows.Count = 5
        Me.LessonListGrid.Rows.DefaultSize = 17
        '
        'SummaryGroupBox
        '
        Me.SummaryGroupBox.Controls.Add(Me.SidePanel)
        resources.ApplyResources(Me.SummaryGroupBox, "GroupBox3")
        Me.SummaryGroupBox.Name = "GroupBox3"
        Me.SummaryGroupBox.TabStop = False
        '
        'SidePanel
        '
        Me.SidePanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.SidePanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SidePanel.Controls.Add(Me.Phone2Label)
        Me.SidePanel.Controls.Add(Me.Phone1Label)
        Me.SidePanel.Controls.Add(Me.Parent2Label)
        Me.SidePanel.Controls.Add(Me.Parent1Label)
        Me.SidePanel.Controls.Add(Me.Misc6Label)
        Me.SidePanel.Controls.Add(Me.Misc8Label)
        resources.ApplyResources(Me.SidePanel, "Panel2")
        Me.SidePanel.Name = "Panel2"
        '
        'Phone2Label
        '
        Me.Phone2Label.BackColor = System.Drawing.Color.White
        Me.Phone2Label.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Phone2Label.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Phone2Label, "LabelPhone2")
        Me.Phone2Label.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Phone2Label.Name = "LabelPhone2"
        '
        'Phone1Label
        '
        Me.Phone1Label.BackColor = System.Drawing.Color.White
        Me.Phone1Label.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Phone1Label.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Phone1Label, "LabelPhone1")
        Me.Phone1Label.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Phone1Label.Name = "LabelPhone1"
        '
        'Parent2Label
        '
        Me.Parent2Label.BackColor = System.Drawing.Color.White
        Me.Parent2Label.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Parent2Label.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Parent2Label, "LabelParent2")
        Me.Parent2Label.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Parent2Label.Name = "LabelParent2"
        '
        'Parent1Label
        '
        Me.Parent1Label.BackColor = System.Drawing.Color.White
        Me.Parent1Label.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Parent1Label.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Parent1Label, "LabelParent1")
        Me.Parent1Label.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Parent1Label.Name = "LabelParent1"
        '
        'Misc6Label
        '
        Me.Misc6Label.BackColor = System.Drawing.Color.Transparent
        Me.Misc6Label.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Misc6Label, "LabelMisc6")
        Me.Misc6Label.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Misc6Label.Name = "LabelMisc6"
        '
        'Misc8Label
        '
        Me.Misc8Label.BackColor = System.Drawing.Color.Transparent
        Me.Misc8Label.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Misc8Label, "LabelMisc8")
        Me.Misc8Label.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Misc8Label.Name = "LabelMisc8"
        '
        'StudentGroupBox
        '
        Me.StudentGroupBox.Controls.Add(Me.StudentGrid)
        resources.ApplyResources(Me.StudentGroupBox, "GroupBox1")
        Me.StudentGroupBox.Name = "GroupBox1"
        Me.StudentGroupBox.TabStop = False
        '
        'StudentGrid
        '
        Me.StudentGrid.AllowEditing = False
        Me.StudentGrid.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.StudentGrid, "C1FlexGridStudentList")
        Me.StudentGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.StudentGrid.ForeColor = System.Drawing.Color.Black
        Me.StudentGrid.Name = "C1FlexGridStudentList"
        Me.StudentGrid.Rows.Count = 4
        Me.StudentGrid.Rows.DefaultSize = 18
        Me.StudentGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.StudentGrid.StyleInfo = resources.GetString("C1FlexGridStudentList.StyleInfo")
        '
        'SaveCloseButton
        '
        resources.ApplyResources(Me.SaveCloseButton, "ButtonSaveClose")
        Me.SaveCloseButton.BackColor = System.Drawing.Color.LightGray
        Me.SaveCloseButton.Name = "ButtonSaveClose"
        Me.SaveCloseButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        resources.ApplyResources(Me.CloseButton, "ButtonClose")
        Me.CloseButton.BackColor = System.Drawing.Color.LightGray
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Name = "ButtonClose"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'RentalListGroupBox
        '
        Me.RentalListGroupBox.Controls.Add(Me.RentalGrid)
        resources.ApplyResources(Me.RentalListGroupBox, "GroupBoxRentalList")
        Me.RentalListGroupBox.Name = "GroupBoxRentalList"
        Me.RentalListGroupBox.TabStop = False
        '
        'RentalGrid
        '
        Me.RentalGrid.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.RentalGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        resources.ApplyResources(Me.RentalGrid, "C1FlexGridRentalList")
        Me.RentalGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Heavy
        Me.RentalGrid.Name = "C1FlexGridRentalList"
        Me.RentalGrid.Rows.Count = 4
        Me.RentalGrid.Rows.DefaultSize = 17
        Me.RentalGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        '
        'BookListGroupBox
        '
        Me.BookListGroupBox.Controls.Add(Me.BookGrid)
        resources.ApplyResources(Me.BookListGroupBox, "GroupBoxBookList")
        Me.BookListGroupBox.Name = "GroupBoxBookList"
        Me.BookListGroupBox.TabStop = False
        '
        'BookGrid
        '
        Me.BookGrid.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.BookGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        resources.ApplyResources(Me.BookGrid, "C1FlexGridBookList")
        Me.BookGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Heavy
        Me.BookGrid.Name = "C1FlexGridBookList"
        Me.BookGrid.Rows.Count = 4
        Me.BookGrid.Rows.DefaultSize = 17
        Me.BookGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        '
        'NotesGroupBox
        '
        Me.NotesGroupBox.Controls.Add(Me.NotesTextBox)
        resources.ApplyResources(Me.NotesGroupBox, "GroupBoxNotes")
        Me.NotesGroupBox.Name = "GroupBoxNotes"
        Me.NotesGroupBox.TabStop = False
        '
        'NotesTextBox
        '
        resources.ApplyResources(Me.NotesTextBox, "TextBoxNotes")
        Me.NotesTextBox.Name = "TextBoxNotes"
        '
        'TotalGroupBox
        '
        Me.TotalGroupBox.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TotalGroupBox.Controls.Add(Me.RegFeeLabel)
        Me.TotalGroupBox.Controls.Add(Me.SummaryCaptionFive)
        Me.TotalGroupBox.Controls.Add(Me.GrandTotalLabel)
        Me.TotalGroupBox.Controls.Add(Me.BookTotalLabel)
        Me.TotalGroupBox.Controls.Add(Me.RentalTotalLabel)
        Me.TotalGroupBox.Controls.Add(Me.LessonTotalLabel)
        Me.TotalGroupBox.Controls.Add(Me.SummaryCaptionFour)
        Me.TotalGroupBox.Controls.Add(Me.SummaryCaptionThree)
        Me.TotalGroupBox.Controls.Add(Me.SummaryCaptionTwo)
        Me.TotalGroupBox.Controls.Add(Me.SummaryCaptionOne)
        resources.ApplyResources(Me.TotalGroupBox, "GroupBoxTotal")
        Me.TotalGroupBox.Name = "GroupBoxTotal"
        Me.TotalGroupBox.TabStop = False
        '
        'RegFeeLabel
        '
        Me.RegFeeLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.RegFeeLabel, "LabelRegFee")
        Me.RegFeeLabel.Name = "LabelRegFee"
        '
        'SummaryCaptionFive
        '
        resources.ApplyResources(Me.SummaryCaptionFive, "Label5")
        Me.SummaryCaptionFive.Name = "Label5"
        '
        'GrandTotalLabel
        '
        Me.GrandTotalLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.GrandTotalLabel, "LabelGrandTotal")
        Me.GrandTotalLabel.Name = "LabelGrandTotal"
        '
        'BookTotalLabel
        '
        Me.BookTotalLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.BookTotalLabel, "LabelBookTotal")
        Me.BookTotalLabel.Name = "LabelBookTotal"
        '
        'RentalTotalLabel
        '
        Me.RentalTotalLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.RentalTotalLabel, "LabelRentalTotal")
        Me.RentalTotalLabel.Name = "LabelRentalTotal"
        '
        'LessonTotalLabel
        '
        Me.LessonTotalLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LessonTotalLabel, "LabelLessonTotal")
        Me.LessonTotalLabel.Name = "LabelLessonTotal"
        '
        'SummaryCaptionFour
        '
        resources.ApplyResources(Me.SummaryCaptionFour, "Label4")
        Me.SummaryCaptionFour.Name = "Label4"
        '
        'SummaryCaptionThree
        '
        resources.ApplyResources(Me.SummaryCaptionThree, "Label3")
        Me.SummaryCaptionThree.Name = "Label3"
        '
        'SummaryCaptionTwo
        '
        resources.ApplyResources(Me.SummaryCaptionTwo, "Label2")
        Me.SummaryCaptionTwo.Name = "Label2"
        '
        'SummaryCaptionOne
        '
        resources.ApplyResources(Me.SummaryCaptionOne, "Label1")
        Me.SummaryCaptionOne.Name = "Label1"
        '
        'InitialFeeRadio
        '
        resources.ApplyResources(Me.InitialFeeRadio, "RadioButtonInitialFee")
        Me.InitialFeeRadio.Checked = True
        Me.InitialFeeRadio.Name = "RadioButtonInitialFee"
        Me.InitialFeeRadio.TabStop = True
        Me.InitialFeeRadio.UseVisualStyleBackColor = True
        '
        'DepositRadio
        '
        resources.ApplyResources(Me.DepositRadio, "RadioButtonDeposit")
        Me.DepositRadio.Name = "RadioButtonDeposit"
        Me.DepositRadio.UseVisualStyleBackColor = True
        '
        'RegistrationGroupBox
        '
        Me.RegistrationGroupBox.Controls.Add(Me.RegistrationGrid)
        resources.ApplyResources(Me.RegistrationGroupBox, "GroupBox2")
        Me.RegistrationGroupBox.Name = "GroupBox2"
        Me.RegistrationGroupBox.TabStop = False
        '
        'RegistrationGrid
        '
        Me.RegistrationGrid.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.RegistrationGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        resources.ApplyResources(Me.RegistrationGrid, "C1FlexGridRegistrationFees")
        Me.RegistrationGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Heavy
        Me.RegistrationGrid.Name = "C1FlexGridRegistrationFees"
        Me.RegistrationGrid.Rows.Count = 4
        Me.RegistrationGrid.Rows.DefaultSize = 17
        Me.RegistrationGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        '
        'ClearLessonsButton
        '
        Me.ClearLessonsButton.BackColor = System.Drawing.Color.LightGray
        resources.ApplyResources(Me.ClearLessonsButton, "ButtonClearLessons")
        Me.ClearLessonsButton.Name = "ButtonClearLessons"
        Me.ClearLessonsButton.UseVisualStyleBackColor = True
        '
        'ClearRentalsButton
        '
        Me.ClearRentalsButton.BackColor = System.Drawing.Color.LightGray
        resources.ApplyResources(Me.ClearRentalsButton, "ButtonClearRentals")
        Me.ClearRentalsButton.Name = "ButtonClearRentals"
        Me.ClearRentalsButton.UseVisualStyleBackColor = True
        '
        'ClearRegistrationButton
        '
        Me.ClearRegistrationButton.BackColor = System.Drawing.Color.LightGray
        resources.ApplyResources(Me.ClearRegistrationButton, "ButtonClearRegistration")
        Me.ClearRegistrationButton.Name = "ButtonClearRegistration"
        Me.ClearRegistrationButton.UseVisualStyleBackColor = True
        '
        'ClearBooksButton
        '
        Me.ClearBooksButton.BackColor = System.Drawing.Color.LightGray
        resources.ApplyResources(Me.ClearBooksButton, "ButtonClearBooks")
        Me.ClearBooksButton.Name = "ButtonClearBooks"
        Me.ClearBooksButton.UseVisualStyleBackColor = True
        '
        'AllLessonsButton
        '
        Me.AllLessonsButton.BackColor = System.Drawing.Color.LightGray
        resources.ApplyResources(Me.AllLessonsButton, "ButtonAllLessons")
        Me.AllLessonsButton.Name = "ButtonAllLessons"
        Me.AllLessonsButton.UseVisualStyleBackColor = True
        '
        'AllRentalsButton
        '
        Me.AllRentalsButton.BackColor = System.Drawing.Color.LightGray
        resources.ApplyResources(Me.AllRentalsButton, "ButtonAllRentals")
        Me.AllRentalsButton.Name = "ButtonAllRentals"
        Me.AllRentalsButton.UseVisualStyleBackColor = True
        '
        'AllRegButton
        '
        Me.AllRegButton.BackColor = System.Drawing.Color.LightGray
        resources.ApplyResources(Me.AllRegButton, "ButtonAllReg")
        Me.AllRegButton.Name = "ButtonAllReg"
        Me.AllRegButton.UseVisualStyleBackColor = True
        '
        'AllBooksButton
        '
        Me.AllBooksButton.BackColor = System.Drawing.Color.LightGray
        resources.ApplyResources(Me.AllBooksButton, "ButtonAllBooks")
        Me.AllBooksButton.Name = "ButtonAllBooks"
        Me.AllBooksButton.UseVisualStyleBackColor = True
        '
        'FeeSummaryForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSkyBlue
        Me.CancelButton = Me.CloseButton
        Me.Controls.Add(Me.AllBooksButton)
        Me.Controls.Add(Me.AllRegButton)
        Me.Controls.Add(Me.AllRentalsButton)
        Me.Controls.Add(Me.AllLessonsButton)
        Me.Controls.Add(Me.ClearBooksButton)
        Me.Controls.Add(Me.ClearRegistrationButton)
        Me.Controls.Add(Me.ClearRentalsButton)
        Me.Controls.Add(Me.ClearLessonsButton)
        Me.Controls.Add(Me.RegistrationGroupBox)
        Me.Controls.Add(Me.DepositRadio)
        Me.Controls.Add(Me.InitialFeeRadio)
        Me.Controls.Add(Me.TotalGroupBox)
        Me.Controls.Add(Me.NotesGroupBox)
        Me.Controls.Add(Me.BookListGroupBox)
        Me.Controls.Add(Me.RentalListGroupBox)
        Me.Controls.Add(Me.SaveCloseButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.StudentGroupBox)
        Me.Controls.Add(Me.LessonListGroupBox)
        Me.Controls.Add(Me.SummaryGroupBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FeeSummaryForm"
        Me.ShowInTaskbar = False
        Me.LessonListGroupBox.ResumeLayout(False)
        CType(Me.LessonListGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SummaryGroupBox.ResumeLayout(False)
        Me.SidePanel.ResumeLayout(False)
        Me.StudentGroupBox.ResumeLayout(False)
        CType(Me.StudentGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RentalListGroupBox.ResumeLayout(False)
        CType(Me.RentalGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BookListGroupBox.ResumeLayout(False)
        CType(Me.BookGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NotesGroupBox.ResumeLayout(False)
        Me.NotesGroupBox.PerformLayout()
        Me.TotalGroupBox.ResumeLayout(False)
        Me.TotalGroupBox.PerformLayout()
        Me.RegistrationGroupBox.ResumeLayout(False)
        CType(Me.RegistrationGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LessonListGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents LessonListGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents SummaryGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents SidePanel As System.Windows.Forms.Panel
    Public WithEvents Phone2Label As System.Windows.Forms.Label
    Public WithEvents Phone1Label As System.Windows.Forms.Label
    Public WithEvents Parent2Label As System.Windows.Forms.Label
    Public WithEvents Parent1Label As System.Windows.Forms.Label
    Public WithEvents Misc6Label As System.Windows.Forms.Label
    Public WithEvents Misc8Label As System.Windows.Forms.Label
    Friend WithEvents StudentGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents StudentGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents SaveCloseButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents RentalListGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents RentalGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents BookListGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents BookGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents NotesGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents NotesTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TotalGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents SummaryCaptionTwo As System.Windows.Forms.Label
    Friend WithEvents SummaryCaptionOne As System.Windows.Forms.Label
    Friend WithEvents SummaryCaptionFour As System.Windows.Forms.Label
    Friend WithEvents SummaryCaptionThree As System.Windows.Forms.Label
    Friend WithEvents GrandTotalLabel As System.Windows.Forms.Label
    Friend WithEvents BookTotalLabel As System.Windows.Forms.Label
    Friend WithEvents RentalTotalLabel As System.Windows.Forms.Label
    Friend WithEvents LessonTotalLabel As System.Windows.Forms.Label
    Friend WithEvents InitialFeeRadio As System.Windows.Forms.RadioButton
    Friend WithEvents DepositRadio As System.Windows.Forms.RadioButton
    Friend WithEvents RegistrationGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents RegistrationGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents RegFeeLabel As System.Windows.Forms.Label
    Friend WithEvents SummaryCaptionFive As System.Windows.Forms.Label
    Friend WithEvents ClearLessonsButton As System.Windows.Forms.Button
    Friend WithEvents ClearRentalsButton As System.Windows.Forms.Button
    Friend WithEvents ClearRegistrationButton As System.Windows.Forms.Button
    Friend WithEvents ClearBooksButton As System.Windows.Forms.Button
    Friend WithEvents AllLessonsButton As System.Windows.Forms.Button
    Friend WithEvents AllRentalsButton As System.Windows.Forms.Button
    Friend WithEvents AllRegButton As System.Windows.Forms.Button
    Friend WithEvents AllBooksButton As System.Windows.Forms.Button
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
End Class
