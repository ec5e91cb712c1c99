<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StaffListControl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StaffListControl))
        Me.TextBoxLastName = New System.Windows.Forms.TextBox()
        Me.TextBoxFirstName = New System.Windows.Forms.TextBox()
        Me.StaffListGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.DetailsPanel = New System.Windows.Forms.Panel()
        Me.LabelStaffCount = New System.Windows.Forms.Label()
        CType(Me.StaffListGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DetailsPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBoxLastName
        '
        Me.TextBoxLastName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.TextBoxLastName, "TextBoxLastName")
        Me.TextBoxLastName.Name = "TextBoxLastName"
        '
        'TextBoxFirstName
        '
        Me.TextBoxFirstName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.TextBoxFirstName, "TextBoxFirstName")
        Me.TextBoxFirstName.Name = "TextBoxFirstName"
        '
        'C1FlexGridStaffList
        '
        Me.StaffListGrid.AllowEditing = False
        resources.ApplyResources(Me.StaffListGrid, "C1FlexGridStaffList")
        Me.StaffListGrid.ExtendLastCol = True
        Me.StaffListGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.StaffListGrid.Name = "C1FlexGridStaffList"
        Me.StaffListGrid.Rows.Count = 4
        Me.StaffListGrid.Rows.DefaultSize = 17
        Me.StaffListGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.StaffListGrid.StyleInfo = resources.GetString("C1FlexGridStaffList.StyleInfo")
        '
        'Panel2
        '
        Me.DetailsPanel.Controls.Add(Me.TextBoxLastName)
        Me.DetailsPanel.Controls.Add(Me.TextBoxFirstName)
        resources.ApplyResources(Me.DetailsPanel, "Panel2")
        Me.DetailsPanel.Name = "Panel2"
        '
        'LabelStaffCount
        '
        Me.LabelStaffCount.BackColor = System.Drawing.Color.SeaShell
        Me.LabelStaffCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelStaffCount, "LabelStaffCount")
        Me.LabelStaffCount.Name = "LabelStaffCount"
        '
        'StaffMaster
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.StaffListGrid)
        Me.Controls.Add(Me.DetailsPanel)
        Me.Controls.Add(Me.LabelStaffCount)
        Me.Name = "StaffMaster"
        resources.ApplyResources(Me, "$this")
        CType(Me.StaffListGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DetailsPanel.ResumeLayout(False)
        Me.DetailsPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TextBoxLastName As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxFirstName As System.Windows.Forms.TextBox
    Friend WithEvents StaffListGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents DetailsPanel As System.Windows.Forms.Panel
    Friend WithEvents LabelStaffCount As System.Windows.Forms.Label
End Class
