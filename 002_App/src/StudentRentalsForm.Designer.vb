<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class StudentRentalsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StudentRentalsForm))
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LabelPhone2 = New System.Windows.Forms.Label()
        Me.LabelPhone1 = New System.Windows.Forms.Label()
        Me.LabelParent2 = New System.Windows.Forms.Label()
        Me.LabelParent1 = New System.Windows.Forms.Label()
        Me.LabelMisc6 = New System.Windows.Forms.Label()
        Me.LabelMisc8 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.C1FlexGridStudentList = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.ButtonEditRental = New System.Windows.Forms.Button()
        Me.ButtonAddRental = New System.Windows.Forms.Button()
        Me.ButtonDeleteRental = New System.Windows.Forms.Button()
        Me.GroupBoxNotes = New System.Windows.Forms.GroupBox()
        Me.TextBoxNotes = New System.Windows.Forms.TextBox()
        Me.LabelRentalCount = New System.Windows.Forms.Label()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.GroupBox3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.C1FlexGridStudentList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxNotes.SuspendLayout()
        Me.SuspendLayout()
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
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.C1FlexGridStudentList)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'C1FlexGridStudentList
        '
        Me.C1FlexGridStudentList.AllowEditing = False
        resources.ApplyResources(Me.C1FlexGridStudentList, "FlexGridStudentList")
        Me.C1FlexGridStudentList.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.C1FlexGridStudentList.Name = "FlexGridStudentList"
        Me.C1FlexGridStudentList.Rows.Count = 4
        Me.C1FlexGridStudentList.Rows.DefaultSize = 17
        Me.C1FlexGridStudentList.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        '
        'ButtonClose
        '
        Me.ButtonClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.ButtonClose, "ButtonClose")
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'ButtonEditRental
        '
        resources.ApplyResources(Me.ButtonEditRental, "ButtonEditRental")
        Me.ButtonEditRental.Name = "ButtonEditRental"
        Me.ButtonEditRental.UseVisualStyleBackColor = True
        '
        'ButtonAddRental
        '
        resources.ApplyResources(Me.ButtonAddRental, "ButtonAddRental")
        Me.ButtonAddRental.Name = "ButtonAddRental"
        Me.ButtonAddRental.UseVisualStyleBackColor = True
        '
        'ButtonDeleteRental
        '
        resources.ApplyResources(Me.ButtonDeleteRental, "ButtonDeleteRental")
        Me.ButtonDeleteRental.Name = "ButtonDeleteRental"
        Me.ButtonDeleteRental.UseVisualStyleBackColor = True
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
        'LabelRentalCount
        '
        Me.LabelRentalCount.BackColor = System.Drawing.Color.White
        Me.LabelRentalCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelRentalCount.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.LabelRentalCount, "LabelRentalCount")
        Me.LabelRentalCount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelRentalCount.Name = "LabelRentalCount"
        '
        'ParentsForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonClose
        Me.Controls.Add(Me.LabelRentalCount)
        Me.Controls.Add(Me.GroupBoxNotes)
        Me.Controls.Add(Me.ButtonDeleteRental)
        Me.Controls.Add(Me.ButtonEditRental)
        Me.Controls.Add(Me.ButtonAddRental)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ParentsForm"
        Me.ShowInTaskbar = False
        Me.GroupBox3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.C1FlexGridStudentList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxNotes.ResumeLayout(False)
        Me.GroupBoxNotes.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Public WithEvents LabelPhone2 As System.Windows.Forms.Label
    Public WithEvents LabelPhone1 As System.Windows.Forms.Label
    Public WithEvents LabelParent2 As System.Windows.Forms.Label
    Public WithEvents LabelParent1 As System.Windows.Forms.Label
    Public WithEvents LabelMisc6 As System.Windows.Forms.Label
    Public WithEvents LabelMisc8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents C1FlexGridStudentList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents ButtonEditRental As System.Windows.Forms.Button
    Friend WithEvents ButtonAddRental As System.Windows.Forms.Button
    Friend WithEvents ButtonDeleteRental As System.Windows.Forms.Button
    Friend WithEvents GroupBoxNotes As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxNotes As System.Windows.Forms.TextBox
    Public WithEvents LabelRentalCount As System.Windows.Forms.Label
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
End Class
