<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExportOptionsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ExportOptionsForm))
        Me.IncludeTitleCheckBox = New System.Windows.Forms.CheckBox
        Me.ContextHelp = New System.Windows.Forms.HelpProvider
        Me.TitlePanel = New System.Windows.Forms.Panel
        Me.TitleLabel = New System.Windows.Forms.Label
        Me.IncludeFieldNamesCheckBox = New System.Windows.Forms.CheckBox
        Me.IncludeLessonInfoCheckBox = New System.Windows.Forms.CheckBox
        Me.IncludeStudentsCheckBox = New System.Windows.Forms.CheckBox
        Me.IncludeContactInfoCheckBox = New System.Windows.Forms.CheckBox
        Me.OptionsPanel = New System.Windows.Forms.Panel
        Me.IncludeEmailsCheckBox = New System.Windows.Forms.CheckBox
        Me.OptionsLabel = New System.Windows.Forms.Label
        Me.ExportButton = New System.Windows.Forms.Button
        Me.HelpBox = New HelpMessagePanel
        Me.SourcePanel = New System.Windows.Forms.Panel
        Me.SourceTitleLabel = New System.Windows.Forms.Label
        Me.DataSourceLabel = New System.Windows.Forms.Label
        Me.ReportLabel = New System.Windows.Forms.Label
        Me.ExcelBook = New C1.C1Excel.C1XLBook
        Me.TitlePanel.SuspendLayout()
        Me.OptionsPanel.SuspendLayout()
        Me.SourcePanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'IncludeTitleCheckBox
        '
        resources.ApplyResources(Me.IncludeTitleCheckBox, StringTable.GetString(105301))
        Me.IncludeTitleCheckBox.Checked = True
        Me.IncludeTitleCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.IncludeTitleCheckBox.Name = StringTable.GetString(105301)
        Me.ContextHelp.SetShowHelp(Me.IncludeTitleCheckBox, CType(resources.GetObject(StringTable.GetString(105354)), Boolean))
        '
        'TitlePanel
        '
        Me.TitlePanel.BackColor = System.Drawing.Color.White
        Me.TitlePanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TitlePanel.Controls.Add(Me.TitleLabel)
        Me.TitlePanel.Controls.Add(Me.IncludeFieldNamesCheckBox)
        Me.TitlePanel.Controls.Add(Me.IncludeTitleCheckBox)
        resources.ApplyResources(Me.TitlePanel, StringTable.GetString(4531))
        Me.TitlePanel.Name = StringTable.GetString(4531)
        Me.ContextHelp.SetShowHelp(Me.TitlePanel, CType(resources.GetObject(StringTable.GetString(37218)), Boolean))
        '
        'TitleLabel
        '
        Me.TitleLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(99, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.TitleLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.TitleLabel, StringTable.GetString(5718))
        Me.TitleLabel.ForeColor = System.Drawing.Color.White
        Me.TitleLabel.Name = StringTable.GetString(5718)
        Me.ContextHelp.SetShowHelp(Me.TitleLabel, CType(resources.GetObject(StringTable.GetString(12791)), Boolean))
        '
        'IncludeFieldNamesCheckBox
        '
        resources.ApplyResources(Me.IncludeFieldNamesCheckBox, StringTable.GetString(105425))
        Me.IncludeFieldNamesCheckBox.Checked = True
        Me.IncludeFieldNamesCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.IncludeFieldNamesCheckBox.Name = StringTable.GetString(105425)
        Me.ContextHelp.SetShowHelp(Me.IncludeFieldNamesCheckBox, CType(resources.GetObject(StringTable.GetString(105476)), Boolean))
        '
        'IncludeLessonInfoCheckBox
        '
        resources.ApplyResources(Me.IncludeLessonInfoCheckBox, StringTable.GetString(105545))
        Me.IncludeLessonInfoCheckBox.Checked = True
        Me.IncludeLessonInfoCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.IncludeLessonInfoCheckBox.Name = StringTable.GetString(105545)
        Me.ContextHelp.SetShowHelp(Me.IncludeLessonInfoCheckBox, CType(resources.GetObject(StringTable.GetString(105610)), Boolean))
        Me.IncludeLessonInfoCheckBox.Tag = StringTable.GetString(105693)
        '
        'IncludeStudentsCheckBox
        '
        resources.ApplyResources(Me.IncludeStudentsCheckBox, StringTable.GetString(105746))
        Me.IncludeStudentsCheckBox.Checked = True
        Me.IncludeStudentsCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.IncludeStudentsCheckBox.Name = StringTable.GetString(105746)
        Me.ContextHelp.SetShowHelp(Me.IncludeStudentsCheckBox, CType(resources.GetObject(StringTable.GetString(105793)), Boolean))
        Me.IncludeStudentsCheckBox.Tag = StringTable.GetString(105858)
        '
        'IncludeContactInfoCheckBox
        '
        resources.ApplyResources(Me.IncludeContactInfoCheckBox, StringTable.GetString(106238))
        Me.IncludeContactInfoCheckBox.Checked = True
        Me.IncludeContactInfoCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.IncludeContactInfoCheckBox.Name = StringTable.GetString(106238)
        Me.ContextHelp.SetShowHelp(Me.IncludeContactInfoCheckBox, CType(resources.GetObject(StringTable.GetString(106305)), Boolean))
        Me.IncludeContactInfoCheckBox.Tag = StringTable.GetString(106390)
        '
        'OptionsPanel
        '
        Me.OptionsPanel.BackColor = System.Drawing.Color.White
        Me.OptionsPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.OptionsPanel.Controls.Add(Me.IncludeEmailsCheckBox)
        Me.OptionsPanel.Controls.Add(Me.OptionsLabel)
        Me.OptionsPanel.Controls.Add(Me.IncludeContactInfoCheckBox)
        Me.OptionsPanel.Controls.Add(Me.IncludeStudentsCheckBox)
        Me.OptionsPanel.Controls.Add(Me.IncludeLessonInfoCheckBox)
        resources.ApplyResources(Me.OptionsPanel, StringTable.GetString(5315))
        Me.OptionsPanel.Name = StringTable.GetString(5315)
        Me.ContextHelp.SetShowHelp(Me.OptionsPanel, CType(resources.GetObject(StringTable.GetString(38276)), Boolean))
        '
        'IncludeEmailsCheckBox
        '
        resources.ApplyResources(Me.IncludeEmailsCheckBox, StringTable.GetString(106461))
        Me.IncludeEmailsCheckBox.Checked = True
        Me.IncludeEmailsCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.IncludeEmailsCheckBox.Name = StringTable.GetString(106461)
        Me.ContextHelp.SetShowHelp(Me.IncludeEmailsCheckBox, CType(resources.GetObject(StringTable.GetString(106504)), Boolean))
        Me.IncludeEmailsCheckBox.Tag = StringTable.GetString(105858)
        '
        'OptionsLabel
        '
        Me.OptionsLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(99, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.OptionsLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.OptionsLabel, StringTable.GetString(446))
        Me.OptionsLabel.ForeColor = System.Drawing.Color.White
        Me.OptionsLabel.Name = StringTable.GetString(446)
        Me.ContextHelp.SetShowHelp(Me.OptionsLabel, CType(resources.GetObject(StringTable.GetString(12760)), Boolean))
        '
        'ExportButton
        '
        resources.ApplyResources(Me.ExportButton, StringTable.GetString(106565))
        Me.ExportButton.Name = StringTable.GetString(106565)
        Me.ContextHelp.SetShowHelp(Me.ExportButton, CType(resources.GetObject(StringTable.GetString(106590)), Boolean))
        Me.ExportButton.UseVisualStyleBackColor = True
        '
        'HelpBox
        '
        resources.ApplyResources(Me.HelpBox, StringTable.GetString(488))
        Me.HelpBox.Name = StringTable.GetString(488)
        Me.ContextHelp.SetShowHelp(Me.HelpBox, CType(resources.GetObject(StringTable.GetString(40525)), Boolean))
        '
        'SourcePanel
        '
        Me.SourcePanel.BackColor = System.Drawing.Color.White
        Me.SourcePanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SourcePanel.Controls.Add(Me.SourceTitleLabel)
        Me.SourcePanel.Controls.Add(Me.DataSourceLabel)
        resources.ApplyResources(Me.SourcePanel, StringTable.GetString(433))
        Me.SourcePanel.Name = StringTable.GetString(433)
        Me.ContextHelp.SetShowHelp(Me.SourcePanel, CType(resources.GetObject(StringTable.GetString(32194)), Boolean))
        '
        'SourceTitleLabel
        '
        Me.SourceTitleLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(99, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.SourceTitleLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.SourceTitleLabel, StringTable.GetString(228))
        Me.SourceTitleLabel.ForeColor = System.Drawing.Color.White
        Me.SourceTitleLabel.Name = StringTable.GetString(228)
        Me.ContextHelp.SetShowHelp(Me.SourceTitleLabel, CType(resources.GetObject(StringTable.GetString(33848)), Boolean))
        '
        'DataSourceLabel
        '
        resources.ApplyResources(Me.DataSourceLabel, StringTable.GetString(85560))
        Me.DataSourceLabel.Name = StringTable.GetString(85560)
        '
        'ReportLabel
        '
        Me.ReportLabel.BackColor = System.Drawing.Color.SteelBlue
        resources.ApplyResources(Me.ReportLabel, StringTable.GetString(106633))
        Me.ReportLabel.ForeColor = System.Drawing.Color.PapayaWhip
        Me.ReportLabel.Name = StringTable.GetString(106633)
        '
        'ExcelBook
        '
        Me.ExcelBook.KeepFormulas = False
        '
        'ExportOptionsForm
        '
        resources.ApplyResources(Me, StringTable.GetString(509))
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.SourcePanel)
        Me.Controls.Add(Me.ReportLabel)
        Me.Controls.Add(Me.HelpBox)
        Me.Controls.Add(Me.TitlePanel)
        Me.Controls.Add(Me.OptionsPanel)
        Me.Controls.Add(Me.ExportButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringTable.GetString(106656)
        Me.ContextHelp.SetShowHelp(Me, CType(resources.GetObject(StringTable.GetString(40613)), Boolean))
        Me.ShowInTaskbar = False
        Me.TitlePanel.ResumeLayout(False)
        Me.TitlePanel.PerformLayout()
        Me.OptionsPanel.ResumeLayout(False)
        Me.OptionsPanel.PerformLayout()
        Me.SourcePanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents IncludeTitleCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ExportButton As System.Windows.Forms.Button
    Friend WithEvents ContextHelp As System.Windows.Forms.HelpProvider
    Friend WithEvents OptionsPanel As System.Windows.Forms.Panel
    Friend WithEvents TitlePanel As System.Windows.Forms.Panel
    Friend WithEvents IncludeFieldNamesCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents IncludeStudentsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents IncludeLessonInfoCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents IncludeContactInfoCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents OptionsLabel As System.Windows.Forms.Label
    Friend WithEvents HelpBox As HelpMessagePanel
    Friend WithEvents ReportLabel As System.Windows.Forms.Label
    Friend WithEvents DataSourceLabel As System.Windows.Forms.Label
    Friend WithEvents SourcePanel As System.Windows.Forms.Panel
    Friend WithEvents SourceTitleLabel As System.Windows.Forms.Label
    Friend WithEvents IncludeEmailsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ExcelBook As C1.C1Excel.C1XLBook
End Class
