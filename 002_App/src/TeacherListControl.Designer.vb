<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TeacherListControl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TeacherListControl))
        Me.SearchTextBox = New System.Windows.Forms.TextBox()
        Me.TeacherGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.SearchPanel = New System.Windows.Forms.Panel()
        Me.TeacherCountLabel = New System.Windows.Forms.Label()
        Me.FilterPanel = New System.Windows.Forms.Panel()
        Me.AllRadioButton = New System.Windows.Forms.RadioButton()
        Me.InactiveRadioButton = New System.Windows.Forms.RadioButton()
        Me.ActiveRadioButton = New System.Windows.Forms.RadioButton()
        CType(Me.TeacherGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SearchPanel.SuspendLayout()
        Me.FilterPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'SearchTextBox
        '
        Me.SearchTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.SearchTextBox, "TextBoxSearchString")
        Me.SearchTextBox.Name = "TextBoxSearchString"
        '
        'TeacherGrid
        '
        Me.TeacherGrid.AllowEditing = False
        resources.ApplyResources(Me.TeacherGrid, "C1FlexGridTeacherList")
        Me.TeacherGrid.Cursor = System.Windows.Forms.Cursors.Default
        Me.TeacherGrid.ExtendLastCol = True
        Me.TeacherGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.TeacherGrid.Name = "C1FlexGridTeacherList"
        Me.TeacherGrid.Rows.Count = 4
        Me.TeacherGrid.Rows.DefaultSize = 17
        Me.TeacherGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.TeacherGrid.StyleInfo = resources.GetString("C1FlexGridTeacherList.StyleInfo")
        '
        'SearchPanel
        '
        Me.SearchPanel.Controls.Add(Me.SearchTextBox)
        resources.ApplyResources(Me.SearchPanel, "Panel2")
        Me.SearchPanel.Name = "Panel2"
        '
        'TeacherCountLabel
        '
        Me.TeacherCountLabel.BackColor = System.Drawing.Color.LemonChiffon
        Me.TeacherCountLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.TeacherCountLabel, "LabelTeacherCount")
        Me.TeacherCountLabel.Name = "LabelTeacherCount"
        '
        'FilterPanel
        '
        Me.FilterPanel.BackColor = System.Drawing.Color.White
        Me.FilterPanel.Controls.Add(Me.AllRadioButton)
        Me.FilterPanel.Controls.Add(Me.InactiveRadioButton)
        Me.FilterPanel.Controls.Add(Me.ActiveRadioButton)
        resources.ApplyResources(Me.FilterPanel, "PanelFilter")
        Me.FilterPanel.Name = "PanelFilter"
        '
        'AllRadioButton
        '
        resources.ApplyResources(Me.AllRadioButton, "RadioButtonAll")
        Me.AllRadioButton.Name = "RadioButtonAll"
        Me.AllRadioButton.Tag = "0"
        '
        'InactiveRadioButton
        '
        resources.ApplyResources(Me.InactiveRadioButton, "RadioButtonInactive")
        Me.InactiveRadioButton.Name = "RadioButtonInactive"
        Me.InactiveRadioButton.Tag = "2"
        '
        'ActiveRadioButton
        '
        resources.ApplyResources(Me.ActiveRadioButton, "RadioButtonActiveTeachers")
        Me.ActiveRadioButton.Checked = True
        Me.ActiveRadioButton.Name = "RadioButtonActiveTeachers"
        Me.ActiveRadioButton.TabStop = True
        Me.ActiveRadioButton.Tag = "1"
        '
        'TeacherListControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.TeacherGrid)
        Me.Controls.Add(Me.FilterPanel)
        Me.Controls.Add(Me.SearchPanel)
        Me.Controls.Add(Me.TeacherCountLabel)
        Me.Name = "TeacherListControl"
        resources.ApplyResources(Me, "$this")
        CType(Me.TeacherGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SearchPanel.ResumeLayout(False)
        Me.SearchPanel.PerformLayout()
        Me.FilterPanel.ResumeLayout(False)
        Me.FilterPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SearchTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TeacherGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents SearchPanel As System.Windows.Forms.Panel
    Friend WithEvents TeacherCountLabel As System.Windows.Forms.Label
    Friend WithEvents FilterPanel As System.Windows.Forms.Panel
    Friend WithEvents AllRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents InactiveRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ActiveRadioButton As System.Windows.Forms.RadioButton

End Class
