<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RowPickerDialog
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
        Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(RowPickerDialog))
        Me.PageGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.InstructionLabel = New System.Windows.Forms.Label
        Me.GridGroupBox = New System.Windows.Forms.GroupBox
        Me.DetailLabel = New System.Windows.Forms.Label
        Me.ContextHelp = New System.Windows.Forms.HelpProvider
        Me.CloseButton = New System.Windows.Forms.Button
        CType(Me.PageGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GridGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'PageGrid
        '
        Me.PageGrid.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.PageGrid.AllowEditing = False
        Me.PageGrid.BackColor = System.Drawing.SystemColors.Info
        resources.ApplyResources(Me.PageGrid, "C1FlexGridLessons")
        Me.PageGrid.Name = "C1FlexGridLessons"
        Me.PageGrid.Rows.DefaultSize = 17
        Me.PageGrid.StyleInfo = resources.GetString("C1FlexGridLessons.StyleInfo")
        '
        'InstructionLabel
        '
        resources.ApplyResources(Me.InstructionLabel, "Label1")
        Me.InstructionLabel.Name = "Label1"
        '
        'GridGroupBox
        '
        resources.ApplyResources(Me.GridGroupBox, "GroupBox1")
        Me.GridGroupBox.Controls.Add(Me.PageGrid)
        Me.GridGroupBox.Name = "GroupBox1"
        Me.GridGroupBox.TabStop = False
        '
        'DetailLabel
        '
        resources.ApplyResources(Me.DetailLabel, "Label2")
        Me.DetailLabel.Name = "Label2"
        '
        'CloseButton
        '
        resources.ApplyResources(Me.CloseButton, "Button1")
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Name = "Button1"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'RowPickerDialog
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CloseButton
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.DetailLabel)
        Me.Controls.Add(Me.GridGroupBox)
        Me.Controls.Add(Me.InstructionLabel)
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AppointmentViewer"
        CType(Me.PageGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GridGroupBox.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PageGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents InstructionLabel As System.Windows.Forms.Label
    Friend WithEvents GridGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents DetailLabel As System.Windows.Forms.Label
    Friend WithEvents ContextHelp As System.Windows.Forms.HelpProvider
    Friend WithEvents CloseButton As System.Windows.Forms.Button
End Class
