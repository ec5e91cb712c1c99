<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StudentBillingForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StudentBillingForm))
        Me.GroupBoxLessonList = New System.Windows.Forms.GroupBox()
        Me.C1FlexGridLessonList = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LabelPhone2 = New System.Windows.Forms.Label()
        Me.LabelPhone1 = New System.Windows.Forms.Label()
        Me.LabelParent2 = New System.Windows.Forms.Label()
        Me.LabelParent1 = New System.Windows.Forms.Label()
        Me.LabelMisc6 = New System.Windows.Forms.Label()
        Me.LabelMisc8 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.C1FlexGridStudentList = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ButtonSaveClose = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.GroupBoxRentalList = New System.Windows.Forms.GroupBox()
        Me.C1FlexGridRentalList = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBoxBookList = New System.Windows.Forms.GroupBox()
        Me.C1FlexGridBookList = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBoxNotes = New System.Windows.Forms.GroupBox()
        Me.TextBoxNotes = New System.Windows.Forms.TextBox()
        Me.GroupBoxTotal = New System.Windows.Forms.GroupBox()
        Me.LabelGrandTotal = New System.Windows.Forms.Label()
        Me.LabelBookTotal = New System.Windows.Forms.Label()
        Me.LabelRentalTotal = New System.Windows.Forms.Label()
        Me.LabelLessonTotal = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RadioButtonInitialPayment = New System.Windows.Forms.RadioButton()
        Me.RadioButtonDeposit = New System.Windows.Forms.RadioButton()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.GroupBoxLessonList.SuspendLayout()
        CType(Me.C1FlexGridLessonList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.C1FlexGridStudentList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxRentalList.SuspendLayout()
        CType(Me.C1FlexGridRentalList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxBookList.SuspendLayout()
        CType(Me.C1FlexGridBookList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxNotes.SuspendLayout()
        Me.GroupBoxTotal.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxLessonList
        '
        Me.GroupBoxLessonList.Controls.Add(Me.C1FlexGridLessonList)
        resources.ApplyResources(Me.GroupBoxLessonList, "GroupBoxLessonList")
        Me.GroupBoxLessonList.Name = "GroupBoxLessonList"
        Me.GroupBoxLessonList.TabStop = False
        '
        'C1FlexGridLessonList
        '
        resources.ApplyResources(Me.C1FlexGridLessonList, "C1FlexGridLessonList")
        Me.C1FlexGridLessonList.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Heavy
        Me.C1FlexGridLessonList.Name = "C1FlexGridLessonList"
        Me.C1FlexGridLessonList.Rows.Count = 4
        Me.C1FlexGridLessonList.Rows.DefaultSize = 17
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Panel2)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.LabelPhone2)
        Me.Panel2.Controls.Add(Me.LabelPhone1)
        Me.Panel2.Controls.Add(Me.LabelParent2)
        Me.Panel2.Controls.Add(Me.LabelParent1)
        Me.Panel2.Controls.Add(Me.LabelMisc6)
        Me.Panel2.Controls.Add(Me.LabelMisc8)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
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
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.C1FlexGridStudentList)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'C1FlexGridStudentList
        '
        Me.C1FlexGridStudentList.AllowEditing = False
        resources.ApplyResources(Me.C1FlexGridStudentList, "C1FlexGridStudentList")
        Me.C1FlexGridStudentList.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.C1FlexGridStudentList.Name = "C1FlexGridStudentList"
        Me.C1FlexGridStudentList.Rows.Count = 4
        Me.C1FlexGridStudentList.Rows.DefaultSize = 18
        Me.C1FlexGridStudentList.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.C1FlexGridStudentList.StyleInfo = resources.GetString("C1FlexGridStudentList.StyleInfo")
        '
        'ButtonSaveClose
        '
        resources.ApplyResources(Me.ButtonSaveClose, "ButtonSaveClose")
        Me.ButtonSaveClose.BackColor = System.Drawing.Color.LightGray
        Me.ButtonSaveClose.Name = "ButtonSaveClose"
        Me.ButtonSaveClose.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        resources.ApplyResources(Me.ButtonClose, "ButtonClose")
        Me.ButtonClose.BackColor = System.Drawing.Color.LightGray
        Me.ButtonClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'GroupBoxRentalList
        '
        Me.GroupBoxRentalList.Controls.Add(Me.C1FlexGridRentalList)
        resources.ApplyResources(Me.GroupBoxRentalList, "GroupBoxRentalList")
        Me.GroupBoxRentalList.Name = "GroupBoxRentalList"
        Me.GroupBoxRentalList.TabStop = False
        '
        'C1FlexGridRentalList
        '
        resources.ApplyResources(Me.C1FlexGridRentalList, "C1FlexGridRentalList")
        Me.C1FlexGridRentalList.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Heavy
        Me.C1FlexGridRentalList.Name = "C1FlexGridRentalList"
        Me.C1FlexGridRentalList.Rows.Count = 4
        Me.C1FlexGridRentalList.Rows.DefaultSize = 17
        Me.C1FlexGridRentalList.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        '
        'GroupBoxBookList
        '
        Me.GroupBoxBookList.Controls.Add(Me.C1FlexGridBookList)
        resources.ApplyResources(Me.GroupBoxBookList, "GroupBoxBookList")
        Me.GroupBoxBookList.Name = "GroupBoxBookList"
        Me.GroupBoxBookList.TabStop = False
        '
        'C1FlexGridBookList
        '
        resources.ApplyResources(Me.C1FlexGridBookList, "C1FlexGridBookList")
        Me.C1FlexGridBookList.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Heavy
        Me.C1FlexGridBookList.Name = "C1FlexGridBookList"
        Me.C1FlexGridBookList.Rows.Count = 4
        Me.C1FlexGridBookList.Rows.DefaultSize = 17
        Me.C1FlexGridBookList.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        '
        'GroupBoxNotes
        '
        Me.GroupBoxNotes.Controls.Add(Me.TextBoxNotes)
        resources.ApplyResources(Me.GroupBoxNotes, "GroupBoxNotes")
        Me.GroupBoxNotes.Name = "GroupBoxNotes"
        Me.GroupBoxNotes.TabStop = False
        '
        'TextBoxNotes
        '
        resources.ApplyResources(Me.TextBoxNotes, "TextBoxNotes")
        Me.TextBoxNotes.Name = "TextBoxNotes"
        '
        'GroupBoxTotal
        '
        Me.GroupBoxTotal.BackColor = System.Drawing.Color.White
        Me.GroupBoxTotal.Controls.Add(Me.LabelGrandTotal)
        Me.GroupBoxTotal.Controls.Add(Me.LabelBookTotal)
        Me.GroupBoxTotal.Controls.Add(Me.LabelRentalTotal)
        Me.GroupBoxTotal.Controls.Add(Me.LabelLessonTotal)
        Me.GroupBoxTotal.Controls.Add(Me.Label4)
        Me.GroupBoxTotal.Controls.Add(Me.Label3)
        Me.GroupBoxTotal.Controls.Add(Me.Label2)
        Me.GroupBoxTotal.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.GroupBoxTotal, "GroupBoxTotal")
        Me.GroupBoxTotal.Name = "GroupBoxTotal"
        Me.GroupBoxTotal.TabStop = False
        '
        'LabelGrandTotal
        '
        Me.LabelGrandTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelGrandTotal, "LabelGrandTotal")
        Me.LabelGrandTotal.Name = "LabelGrandTotal"
        '
        'LabelBookTotal
        '
        Me.LabelBookTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelBookTotal, "LabelBookTotal")
        Me.LabelBookTotal.Name = "LabelBookTotal"
        '
        'LabelRentalTotal
        '
        Me.LabelRentalTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelRentalTotal, "LabelRentalTotal")
        Me.LabelRentalTotal.Name = "LabelRentalTotal"
        '
        'LabelLessonTotal
        '
        Me.LabelLessonTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelLessonTotal, "LabelLessonTotal")
        Me.LabelLessonTotal.Name = "LabelLessonTotal"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'RadioButtonInitialPayment
        '
        resources.ApplyResources(Me.RadioButtonInitialPayment, "RadioButtonInitialPayment")
        Me.RadioButtonInitialPayment.Checked = True
        Me.RadioButtonInitialPayment.Name = "RadioButtonInitialPayment"
        Me.RadioButtonInitialPayment.TabStop = True
        Me.RadioButtonInitialPayment.UseVisualStyleBackColor = True
        '
        'RadioButtonDeposit
        '
        resources.ApplyResources(Me.RadioButtonDeposit, "RadioButtonDeposit")
        Me.RadioButtonDeposit.Name = "RadioButtonDeposit"
        Me.RadioButtonDeposit.UseVisualStyleBackColor = True
        '
        'StudentBillingForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSkyBlue
        Me.CancelButton = Me.ButtonClose
        Me.Controls.Add(Me.RadioButtonDeposit)
        Me.Controls.Add(Me.RadioButtonInitialPayment)
        Me.Controls.Add(Me.GroupBoxTotal)
        Me.Controls.Add(Me.GroupBoxNotes)
        Me.Controls.Add(Me.GroupBoxBookList)
        Me.Controls.Add(Me.GroupBoxRentalList)
        Me.Controls.Add(Me.ButtonSaveClose)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBoxLessonList)
        Me.Controls.Add(Me.GroupBox3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "StudentBillingForm"
        Me.ShowInTaskbar = False
        Me.GroupBoxLessonList.ResumeLayout(False)
        CType(Me.C1FlexGridLessonList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.C1FlexGridStudentList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxRentalList.ResumeLayout(False)
        CType(Me.C1FlexGridRentalList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxBookList.ResumeLayout(False)
        CType(Me.C1FlexGridBookList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxNotes.ResumeLayout(False)
        Me.GroupBoxNotes.PerformLayout()
        Me.GroupBoxTotal.ResumeLayout(False)
        Me.GroupBoxTotal.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBoxLessonList As System.Windows.Forms.GroupBox
    Friend WithEvents C1FlexGridLessonList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Public WithEvents LabelPhone2 As System.Windows.Forms.Label
    Public WithEvents LabelPhone1 As System.Windows.Forms.Label
    Public WithEvents LabelParent2 As System.Windows.Forms.Label
    Public WithEvents LabelParent1 As System.Windows.Forms.Label
    Public WithEvents LabelMisc6 As System.Windows.Forms.Label
    Public WithEvents LabelMisc8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents C1FlexGridStudentList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ButtonSaveClose As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents GroupBoxRentalList As System.Windows.Forms.GroupBox
    Friend WithEvents C1FlexGridRentalList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents GroupBoxBookList As System.Windows.Forms.GroupBox
    Friend WithEvents C1FlexGridBookList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents GroupBoxNotes As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxNotes As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxTotal As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LabelGrandTotal As System.Windows.Forms.Label
    Friend WithEvents LabelBookTotal As System.Windows.Forms.Label
    Friend WithEvents LabelRentalTotal As System.Windows.Forms.Label
    Friend WithEvents LabelLessonTotal As System.Windows.Forms.Label
    Friend WithEvents RadioButtonInitialPayment As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonDeposit As System.Windows.Forms.RadioButton
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
End Class
