<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StudentListForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StudentListForm))
        Me.GroupBoxStudents = New System.Windows.Forms.GroupBox()
        Me.StudentGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.CancelActionButton = New System.Windows.Forms.Button()
        Me.InstructionLabel = New System.Windows.Forms.Label()
        Me.ConfirmButton = New System.Windows.Forms.Button()
        Me.GroupBoxStudents.SuspendLayout()
        CType(Me.StudentGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBoxStudents
        '
        resources.ApplyResources(Me.GroupBoxStudents, "GroupBox4")
        Me.GroupBoxStudents.Controls.Add(Me.StudentGrid)
        Me.GroupBoxStudents.Name = "GroupBox4"
        Me.GroupBoxStudents.TabStop = False
        '
        'StudentGrid
        '
        resources.ApplyResources(Me.StudentGrid, "C1FlexGridStudentList")
        Me.StudentGrid.ExtendLastCol = True
        Me.StudentGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.StudentGrid.Name = "C1FlexGridStudentList"
        Me.StudentGrid.Rows.Count = 4
        Me.StudentGrid.Rows.DefaultSize = 18
        Me.StudentGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.StudentGrid.StyleInfo = resources.GetString("C1FlexGridStudentList.StyleInfo")
        '
        'CancelActionButton
        '
        resources.ApplyResources(Me.CancelActionButton, "ButtonCancel")
        Me.CancelActionButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelActionButton.Name = "ButtonCancel"
        Me.CancelActionButton.UseVisualStyleBackColor = True
        '
        'InstructionLabel
        '
        resources.ApplyResources(Me.InstructionLabel, "Label1")
        Me.InstructionLabel.Name = "Label1"
        '
        'ConfirmButton
        '
        resources.ApplyResources(Me.ConfirmButton, "Button1")
        Me.ConfirmButton.Name = "Button1"
        Me.ConfirmButton.UseVisualStyleBackColor = True
        '
        'StudentListForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelActionButton
        Me.Controls.Add(Me.ConfirmButton)
        Me.Controls.Add(Me.InstructionLabel)
        Me.Controls.Add(Me.CancelActionButton)
        Me.Controls.Add(Me.GroupBoxStudents)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "StudentListForm"
        Me.ShowInTaskbar = False
        Me.GroupBoxStudents.ResumeLayout(False)
        CType(Me.StudentGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBoxStudents As System.Windows.Forms.GroupBox
    Friend WithEvents StudentGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents CancelActionButton As System.Windows.Forms.Button
    Friend WithEvents InstructionLabel As System.Windows.Forms.Label
    Friend WithEvents ConfirmButton As System.Windows.Forms.Button
End Class
