<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PageEditorForm
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PageEditorForm))
        Me.PageGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        CType(Me.PageGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PageGrid
        '
        Me.PageGrid.AllowEditing = False
        resources.ApplyResources(Me.PageGrid, "C1FlexGridStudios")
        Me.PageGrid.ExtendLastCol = True
        Me.PageGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.PageGrid.Name = "C1FlexGridStudios"
        Me.PageGrid.Rows.DefaultSize = 17
        Me.PageGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        '
        'PageEditorForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.PageGrid)
        Me.Name = "FilterList"
        resources.ApplyResources(Me, "$this")
        CType(Me.PageGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PageGrid As C1.Win.C1FlexGrid.C1FlexGrid

End Class
