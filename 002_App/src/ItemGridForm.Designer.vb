<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ItemGridForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ItemGridForm))
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.LabelMisc0 = New System.Windows.Forms.Label()
        Me.C1FlexGridStudios = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LabelInstructions = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        CType(Me.C1FlexGridStudios, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButtonClose
        '
        resources.ApplyResources(Me.ButtonClose, "ButtonClose")
        Me.ButtonClose.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.UseVisualStyleBackColor = False
        '
        'LabelMisc0
        '
        Me.LabelMisc0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LabelMisc0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelMisc0.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.LabelMisc0, "LabelMisc0")
        Me.LabelMisc0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelMisc0.Name = "LabelMisc0"
        '
        'C1FlexGridStudios
        '
        Me.C1FlexGridStudios.AllowDelete = True
        Me.C1FlexGridStudios.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        resources.ApplyResources(Me.C1FlexGridStudios, "C1FlexGridStudios")
        Me.C1FlexGridStudios.AutoGenerateColumns = False
        Me.C1FlexGridStudios.Cursor = System.Windows.Forms.Cursors.Default
        Me.C1FlexGridStudios.DropMode = C1.Win.C1FlexGrid.DropModeEnum.[Manual]
        Me.C1FlexGridStudios.ExtendLastCol = True
        Me.C1FlexGridStudios.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.C1FlexGridStudios.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveDown
        Me.C1FlexGridStudios.Name = "C1FlexGridStudios"
        Me.C1FlexGridStudios.Rows.Count = 15
        Me.C1FlexGridStudios.Rows.DefaultSize = 17
        Me.C1FlexGridStudios.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.RoyalBlue
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Name = "Label1"
        '
        'LabelInstructions
        '
        Me.LabelInstructions.BackColor = System.Drawing.Color.RoyalBlue
        resources.ApplyResources(Me.LabelInstructions, "LabelInstructions")
        Me.LabelInstructions.ForeColor = System.Drawing.Color.White
        Me.LabelInstructions.Name = "LabelInstructions"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.RoyalBlue
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Name = "Label2"
        '
        'ItemGridForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.RoyalBlue
        Me.CancelButton = Me.ButtonClose
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LabelInstructions)
        Me.Controls.Add(Me.C1FlexGridStudios)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.LabelMisc0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormCampaignSchedule"
        CType(Me.C1FlexGridStudios, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents LabelMisc0 As System.Windows.Forms.Label
    Friend WithEvents C1FlexGridStudios As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LabelInstructions As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
End Class
