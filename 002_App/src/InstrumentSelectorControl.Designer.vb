<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InstrumentSelectorControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InstrumentSelectorControl))
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.SelectButton = New System.Windows.Forms.Button()
        Me.ClearButton = New System.Windows.Forms.Button()
        Me.InstrumentGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ButtonPanel = New System.Windows.Forms.Panel()
        Me.ApplyButton = New System.Windows.Forms.Button()
        CType(Me.InstrumentGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'CancelButton
        '
        resources.ApplyResources(Me.CancelButton, "ButtonCancel")
        Me.CancelButton.Name = "ButtonCancel"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'SelectButton
        '
        resources.ApplyResources(Me.SelectButton, "ButtonSelect")
        Me.SelectButton.Name = "ButtonSelect"
        Me.SelectButton.UseVisualStyleBackColor = True
        '
        'ClearButton
        '
        resources.ApplyResources(Me.ClearButton, "ButtonClear")
        Me.ClearButton.Name = "ButtonClear"
        Me.ClearButton.UseVisualStyleBackColor = True
        '
        'InstrumentGrid
        '
        resources.ApplyResources(Me.InstrumentGrid, "C1FlexGridInstruments")
        Me.InstrumentGrid.EditOptions = C1.Win.C1FlexGrid.EditFlags.None
        Me.InstrumentGrid.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.InstrumentGrid.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.InstrumentGrid.Name = "C1FlexGridInstruments"
        Me.InstrumentGrid.Rows.Count = 8
        Me.InstrumentGrid.Rows.DefaultSize = 17
        Me.InstrumentGrid.Rows.Fixed = 0
        Me.InstrumentGrid.Tree.Column = 0
        Me.InstrumentGrid.Tree.Indent = 35
        Me.InstrumentGrid.Tree.LineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.InstrumentGrid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.ButtonBar
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.CancelButton)
        Me.ButtonPanel.Controls.Add(Me.ClearButton)
        Me.ButtonPanel.Controls.Add(Me.SelectButton)
        Me.ButtonPanel.Controls.Add(Me.ApplyButton)
        resources.ApplyResources(Me.ButtonPanel, "Panel1")
        Me.ButtonPanel.Name = "Panel1"
        '
        'ApplyButton
        '
        resources.ApplyResources(Me.ApplyButton, "ButtonApply")
        Me.ApplyButton.Name = "ButtonApply"
        Me.ApplyButton.UseVisualStyleBackColor = True
        '
        'InstrumentSelectorControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.InstrumentGrid)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Name = "ucInstrumentSelection"
        resources.ApplyResources(Me, "$this")
        CType(Me.InstrumentGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents SelectButton As System.Windows.Forms.Button
    Friend WithEvents ClearButton As System.Windows.Forms.Button
    Friend WithEvents InstrumentGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ButtonPanel As System.Windows.Forms.Panel
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
End Class
