<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StaffListForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StaffListForm))
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.MiscLabel = New System.Windows.Forms.Label()
        Me.HelpSource = New System.Windows.Forms.HelpProvider()
        Me.FilterGroup = New System.Windows.Forms.GroupBox()
        Me.InactiveOption = New System.Windows.Forms.RadioButton()
        Me.ActiveOption = New System.Windows.Forms.RadioButton()
        Me.GridPanel = New System.Windows.Forms.Panel()
        Me.StaffCountLabel = New System.Windows.Forms.Label()
        Me.StaffGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.SecurityGroup = New System.Windows.Forms.GroupBox()
        Me.ModifySchoolStructureCheck = New System.Windows.Forms.CheckBox()
        Me.ModifyScheduleCheck = New System.Windows.Forms.CheckBox()
        Me.ViewModifyBigFinancialCheck = New System.Windows.Forms.CheckBox()
        Me.ViewModifyDailyFinancialCheck = New System.Windows.Forms.CheckBox()
        Me.ConfirmPasswordLabel = New System.Windows.Forms.Label()
        Me.SetPasswordButton = New System.Windows.Forms.Button()
        Me.ConfirmPasswordBox = New System.Windows.Forms.TextBox()
        Me.PasswordLabel = New System.Windows.Forms.Label()
        Me.PasswordBox = New System.Windows.Forms.TextBox()
        Me.StaffNameLabel = New System.Windows.Forms.Label()
        Me.HelpMessageBox = New System.Windows.Forms.RichTextBox()
        Me.FilterGroup.SuspendLayout()
        Me.GridPanel.SuspendLayout()
        CType(Me.StaffGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SecurityGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        resources.ApplyResources(Me.CloseButton, StringTable.GetString(8196))
        Me.CloseButton.BackColor = System.Drawing.SystemColors.Control
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Name = StringTable.GetString(8196)
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'MiscLabel
        '
        Me.MiscLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MiscLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MiscLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.MiscLabel, StringTable.GetString(119743))
        Me.MiscLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MiscLabel.Name = StringTable.GetString(119743)
        '
        'FilterGroup
        '
        Me.FilterGroup.BackColor = System.Drawing.Color.WhiteSmoke
        Me.FilterGroup.Controls.Add(Me.InactiveOption)
        Me.FilterGroup.Controls.Add(Me.ActiveOption)
        Me.FilterGroup.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.FilterGroup, StringTable.GetString(128367))
        Me.FilterGroup.Name = StringTable.GetString(128367)
        Me.FilterGroup.TabStop = False
        '
        'InactiveOption
        '
        resources.ApplyResources(Me.InactiveOption, StringTable.GetString(128427))
        Me.InactiveOption.Name = StringTable.GetString(128427)
        Me.InactiveOption.Tag = StringTable.GetString(128515)
        '
        'ActiveOption
        '
        resources.ApplyResources(Me.ActiveOption, StringTable.GetString(225889))
        Me.ActiveOption.Checked = True
        Me.ActiveOption.Name = StringTable.GetString(225889)
        Me.ActiveOption.TabStop = True
        Me.ActiveOption.Tag = StringTable.GetString(225920)
        '
        'GridPanel
        '
        resources.ApplyResources(Me.GridPanel, StringTable.GetString(433))
        Me.GridPanel.Controls.Add(Me.StaffCountLabel)
        Me.GridPanel.Controls.Add(Me.StaffGrid)
        Me.GridPanel.Name = StringTable.GetString(433)
        '
        'StaffCountLabel
        '
        Me.StaffCountLabel.BackColor = System.Drawing.Color.SeaShell
        Me.StaffCountLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.StaffCountLabel, StringTable.GetString(225933))
        Me.StaffCountLabel.Name = StringTable.GetString(225933)
        '
        'StaffGrid
        '
        resources.ApplyResources(Me.StaffGrid, StringTable.GetString(225964))
        Me.StaffGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.StaffGrid.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.StaffGrid.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.StaffGrid.Name = StringTable.GetString(225964)
        Me.StaffGrid.Rows.Count = 6
        Me.StaffGrid.Rows.DefaultSize = 17
        Me.StaffGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.StaffGrid.StyleInfo = resources.GetString(StringTable.GetString(226003))
        '
        'SecurityGroup
        '
        Me.SecurityGroup.BackColor = System.Drawing.SystemColors.Control
        Me.SecurityGroup.Controls.Add(Me.ModifySchoolStructureCheck)
        Me.SecurityGroup.Controls.Add(Me.ModifyScheduleCheck)
        Me.SecurityGroup.Controls.Add(Me.ViewModifyBigFinancialCheck)
        Me.SecurityGroup.Controls.Add(Me.ViewModifyDailyFinancialCheck)
        Me.SecurityGroup.Controls.Add(Me.ConfirmPasswordLabel)
        Me.SecurityGroup.Controls.Add(Me.SetPasswordButton)
        Me.SecurityGroup.Controls.Add(Me.ConfirmPasswordBox)
        Me.SecurityGroup.Controls.Add(Me.PasswordLabel)
        Me.SecurityGroup.Controls.Add(Me.PasswordBox)
        Me.SecurityGroup.Controls.Add(Me.StaffNameLabel)
        resources.ApplyResources(Me.SecurityGroup, StringTable.GetString(226062))
        Me.SecurityGroup.Name = StringTable.GetString(226062)
        Me.SecurityGroup.TabStop = False
        '
        'ModifySchoolStructureCheck
        '
        resources.ApplyResources(Me.ModifySchoolStructureCheck, StringTable.GetString(226109))
        Me.ModifySchoolStructureCheck.Name = StringTable.GetString(226109)
        Me.ModifySchoolStructureCheck.Tag = resources.GetString(StringTable.GetString(226168))
        Me.ModifySchoolStructureCheck.UseVisualStyleBackColor = True
        '
        'ModifyScheduleCheck
        '
        resources.ApplyResources(Me.ModifyScheduleCheck, StringTable.GetString(226235))
        Me.ModifyScheduleCheck.Name = StringTable.GetString(226235)
        Me.ModifyScheduleCheck.Tag = StringTable.GetString(226280)
        Me.ModifyScheduleCheck.UseVisualStyleBackColor = True
        '
        'ViewModifyBigFinancialCheck
        '
        resources.ApplyResources(Me.ViewModifyBigFinancialCheck, StringTable.GetString(226464))
        Me.ViewModifyBigFinancialCheck.Name = StringTable.GetString(226464)
        Me.ViewModifyBigFinancialCheck.Tag = StringTable.GetString(226533)
        Me.ViewModifyBigFinancialCheck.UseVisualStyleBackColor = True
        '
        'ViewModifyDailyFinancialCheck
        '
        resources.ApplyResources(Me.ViewModifyDailyFinancialCheck, StringTable.GetString(226833))
        Me.ViewModifyDailyFinancialCheck.Name = StringTable.GetString(226833)
        Me.ViewModifyDailyFinancialCheck.Tag = StringTable.GetString(226906)
        Me.ViewModifyDailyFinancialCheck.UseVisualStyleBackColor = True
        '
        'ConfirmPasswordLabel
        '
        resources.ApplyResources(Me.ConfirmPasswordLabel, StringTable.GetString(79436))
        Me.ConfirmPasswordLabel.Name = StringTable.GetString(79436)
        Me.ConfirmPasswordLabel.Tag = StringTable.GetString(227190)
        '
        'SetPasswordButton
        '
        Me.SetPasswordButton.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.SetPasswordButton, StringTable.GetString(224694))
        Me.SetPasswordButton.Name = StringTable.GetString(224694)
        Me.SetPasswordButton.UseVisualStyleBackColor = False
        '
        'ConfirmPasswordBox
        '
        resources.ApplyResources(Me.ConfirmPasswordBox, StringTable.GetString(227370))
        Me.ConfirmPasswordBox.Name = StringTable.GetString(227370)
        Me.ConfirmPasswordBox.Tag = StringTable.GetString(227190)
        Me.ConfirmPasswordBox.UseSystemPasswordChar = True
        '
        'PasswordLabel
        '
        resources.ApplyResources(Me.PasswordLabel, StringTable.GetString(79421))
        Me.PasswordLabel.Name = StringTable.GetString(79421)
        Me.PasswordLabel.Tag = StringTable.GetString(227190)
        '
        'PasswordBox
        '
        resources.ApplyResources(Me.PasswordBox, StringTable.GetString(225282))
        Me.PasswordBox.Name = StringTable.GetString(225282)
        Me.PasswordBox.Tag = StringTable.GetString(227190)
        Me.PasswordBox.UseSystemPasswordChar = True
        '
        'StaffNameLabel
        '
        resources.ApplyResources(Me.StaffNameLabel, StringTable.GetString(227403))
        Me.StaffNameLabel.Name = StringTable.GetString(227403)
        '
        'HelpMessageBox
        '
        resources.ApplyResources(Me.HelpMessageBox, StringTable.GetString(165084))
        Me.HelpMessageBox.BackColor = System.Drawing.Color.White
        Me.HelpMessageBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.HelpMessageBox.DetectUrls = False
        Me.HelpMessageBox.ForeColor = System.Drawing.Color.Black
        Me.HelpMessageBox.Name = StringTable.GetString(165084)
        Me.HelpMessageBox.ReadOnly = True
        '
        'StaffListForm
        '
        resources.ApplyResources(Me, StringTable.GetString(509))
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.RoyalBlue
        Me.Controls.Add(Me.HelpMessageBox)
        Me.Controls.Add(Me.SecurityGroup)
        Me.Controls.Add(Me.GridPanel)
        Me.Controls.Add(Me.FilterGroup)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.MiscLabel)
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringTable.GetString(227432)
        Me.ShowInTaskbar = False
        Me.FilterGroup.ResumeLayout(False)
        Me.FilterGroup.PerformLayout()
        Me.GridPanel.ResumeLayout(False)
        CType(Me.StaffGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SecurityGroup.ResumeLayout(False)
        Me.SecurityGroup.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents MiscLabel As System.Windows.Forms.Label
    Friend WithEvents HelpSource As System.Windows.Forms.HelpProvider
    Friend WithEvents FilterGroup As System.Windows.Forms.GroupBox
    Friend WithEvents InactiveOption As System.Windows.Forms.RadioButton
    Friend WithEvents ActiveOption As System.Windows.Forms.RadioButton
    Friend WithEvents GridPanel As System.Windows.Forms.Panel
    Friend WithEvents StaffGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents StaffCountLabel As System.Windows.Forms.Label
    Friend WithEvents SecurityGroup As System.Windows.Forms.GroupBox
    Friend WithEvents StaffNameLabel As System.Windows.Forms.Label
    Friend WithEvents SetPasswordButton As System.Windows.Forms.Button
    Friend WithEvents ConfirmPasswordLabel As System.Windows.Forms.Label
    Friend WithEvents ConfirmPasswordBox As System.Windows.Forms.TextBox
    Friend WithEvents PasswordLabel As System.Windows.Forms.Label
    Friend WithEvents PasswordBox As System.Windows.Forms.TextBox
    Friend WithEvents ModifySchoolStructureCheck As System.Windows.Forms.CheckBox
    Friend WithEvents ModifyScheduleCheck As System.Windows.Forms.CheckBox
    Friend WithEvents ViewModifyBigFinancialCheck As System.Windows.Forms.CheckBox
    Friend WithEvents ViewModifyDailyFinancialCheck As System.Windows.Forms.CheckBox
    Friend WithEvents HelpMessageBox As System.Windows.Forms.RichTextBox
End Class
