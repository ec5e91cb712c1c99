Partial Class MonthlyReportForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MonthlyReportForm))
        Me.ShowGridLinesCheckBox = New System.Windows.Forms.CheckBox
        Me.StartDateEdit = New C1.Win.C1Input.C1DateEdit
        Me.DatePanel = New System.Windows.Forms.Panel
        Me.DatePanelCheckBox = New System.Windows.Forms.CheckBox
        Me.FirstRadioButton = New System.Windows.Forms.RadioButton
        Me.DefaultRadioButton = New System.Windows.Forms.RadioButton
        Me.ExtraCheckBox = New System.Windows.Forms.CheckBox
        Me.EndDateEdit = New C1.Win.C1Input.C1DateEdit
        Me.OptionsPanel = New System.Windows.Forms.Panel
        Me.TeacherListLabel = New System.Windows.Forms.Label
        Me.SelectAllButton = New System.Windows.Forms.Button
        Me.ClearButton = New System.Windows.Forms.Button
        Me.AlternateEndDateCheckBox = New System.Windows.Forms.CheckBox
        Me.TeacherGroupBox = New System.Windows.Forms.GroupBox
        Me.GenerateButton = New System.Windows.Forms.Button
        Me.MonthlyPayLabel = New System.Windows.Forms.Label
        Me.ItemList = New System.Windows.Forms.CheckedListBox
        Me.AutoSaveCheckBox = New System.Windows.Forms.CheckBox
        Me.PrintButton = New System.Windows.Forms.Button
        Me.CloseButton = New System.Windows.Forms.Button
        Me.OptionsGroupBox = New System.Windows.Forms.GroupBox
        Me.NotesLabel = New System.Windows.Forms.Label
        Me.DateLimitEdit = New C1.Win.C1Input.C1DateEdit
        Me.SummaryLabel = New System.Windows.Forms.Label
        Me.PayDateLabel = New System.Windows.Forms.Label
        Me.ConfirmExitCheckBox = New System.Windows.Forms.CheckBox
        Me.RestoreButton = New System.Windows.Forms.Button
        Me.WeeklyDateLabel = New System.Windows.Forms.Label
        Me.MonthlyPayDateLabel = New System.Windows.Forms.Label
        Me.TablesPerPageLabel = New System.Windows.Forms.Label
        Me.StudiosPerTableLabel = New System.Windows.Forms.Label
        Me.TablesPerPageTextBox = New System.Windows.Forms.TextBox
        Me.HeaderTextBox = New System.Windows.Forms.TextBox
        Me.StudiosPerTableTextBox = New System.Windows.Forms.TextBox
        Me.ContextHelpProvider = New System.Windows.Forms.HelpProvider
        CType(Me.StartDateEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DatePanel.SuspendLayout()
        CType(Me.EndDateEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OptionsPanel.SuspendLayout()
        Me.TeacherGroupBox.SuspendLayout()
        Me.OptionsGroupBox.SuspendLayout()
        CType(Me.DateLimitEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ShowGridLinesCheckBox
        '
        resources.ApplyResources(Me.ShowGridLinesCheckBox, StringTable.GetString(186692))
        Me.ShowGridLinesCheckBox.Name = StringTable.GetString(186692)
        '
        'StartDateEdit
        '
        resources.ApplyResources(Me.StartDateEdit, StringTable.GetString(186739))
        Me.StartDateEdit.Name = StringTable.GetString(186739)
        '
        'DatePanel
        '
        Me.DatePanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DatePanel.Controls.Add(Me.DatePanelCheckBox)
        resources.ApplyResources(Me.DatePanel, StringTable.GetString(186784))
        Me.DatePanel.Name = StringTable.GetString(186784)
        '
        'DatePanelCheckBox
        '
        resources.ApplyResources(Me.DatePanelCheckBox, StringTable.GetString(186835))
        Me.DatePanelCheckBox.Name = StringTable.GetString(186835)
        '
        'FirstRadioButton
        '
        resources.ApplyResources(Me.FirstRadioButton, StringTable.GetString(186886))
        Me.FirstRadioButton.Name = StringTable.GetString(186886)
        '
        'DefaultRadioButton
        '
        Me.DefaultRadioButton.Checked = True
        resources.ApplyResources(Me.DefaultRadioButton, StringTable.GetString(55627))
        Me.DefaultRadioButton.Name = StringTable.GetString(55627)
        Me.DefaultRadioButton.TabStop = True
        '
        'ExtraCheckBox
        '
        resources.ApplyResources(Me.ExtraCheckBox, StringTable.GetString(186943))
        Me.ExtraCheckBox.Name = StringTable.GetString(186943)
        '
        'EndDateEdit
        '
        resources.ApplyResources(Me.EndDateEdit, StringTable.GetString(186988))
        Me.EndDateEdit.Name = StringTable.GetString(186988)
        '
        'OptionsPanel
        '
        Me.OptionsPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.OptionsPanel.Controls.Add(Me.FirstRadioButton)
        Me.OptionsPanel.Controls.Add(Me.DefaultRadioButton)
        resources.ApplyResources(Me.OptionsPanel, StringTable.GetString(433))
        Me.OptionsPanel.Name = StringTable.GetString(433)
        '
        'TeacherListLabel
        '
        Me.TeacherListLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.TeacherListLabel, StringTable.GetString(6957))
        Me.TeacherListLabel.Name = StringTable.GetString(6957)
        '
        'SelectAllButton
        '
        resources.ApplyResources(Me.SelectAllButton, StringTable.GetString(50709))
        Me.SelectAllButton.Name = StringTable.GetString(50709)
        Me.SelectAllButton.UseVisualStyleBackColor = True
        '
        'ClearButton
        '
        resources.ApplyResources(Me.ClearButton, StringTable.GetString(12468))
        Me.ClearButton.Name = StringTable.GetString(12468)
        Me.ClearButton.UseVisualStyleBackColor = True
        '
        'AlternateEndDateCheckBox
        '
        resources.ApplyResources(Me.AlternateEndDateCheckBox, StringTable.GetString(187021))
        Me.AlternateEndDateCheckBox.Name = StringTable.GetString(187021)
        '
        'TeacherGroupBox
        '
        Me.TeacherGroupBox.BackColor = System.Drawing.Color.DarkGray
        Me.TeacherGroupBox.Controls.Add(Me.GenerateButton)
        Me.TeacherGroupBox.Controls.Add(Me.MonthlyPayLabel)
        Me.TeacherGroupBox.Controls.Add(Me.ClearButton)
        Me.TeacherGroupBox.Controls.Add(Me.TeacherListLabel)
        Me.TeacherGroupBox.Controls.Add(Me.SelectAllButton)
        Me.TeacherGroupBox.Controls.Add(Me.ItemList)
        Me.TeacherGroupBox.Controls.Add(Me.AutoSaveCheckBox)
        Me.TeacherGroupBox.Controls.Add(Me.PrintButton)
        Me.TeacherGroupBox.Controls.Add(Me.CloseButton)
        resources.ApplyResources(Me.TeacherGroupBox, StringTable.GetString(13009))
        Me.TeacherGroupBox.Name = StringTable.GetString(13009)
        Me.TeacherGroupBox.TabStop = False
        '
        'GenerateButton
        '
        resources.ApplyResources(Me.GenerateButton, StringTable.GetString(19131))
        Me.GenerateButton.Name = StringTable.GetString(19131)
        '
        'MonthlyPayLabel
        '
        resources.ApplyResources(Me.MonthlyPayLabel, StringTable.GetString(357))
        Me.MonthlyPayLabel.Name = StringTable.GetString(357)
        '
        'ItemList
        '
        resources.ApplyResources(Me.ItemList, StringTable.GetString(187058))
        Me.ItemList.Items.AddRange(New Object() {resources.GetString(StringTable.GetString(187109)), resources.GetString(StringTable.GetString(187172)), resources.GetString(StringTable.GetString(187237)), resources.GetString(StringTable.GetString(187302))})
        Me.ItemList.Name = StringTable.GetString(187058)
        '
        'AutoSaveCheckBox
        '
        resources.ApplyResources(Me.AutoSaveCheckBox, StringTable.GetString(47421))
        Me.AutoSaveCheckBox.BackColor = System.Drawing.Color.DarkGray
        Me.AutoSaveCheckBox.Checked = True
        Me.AutoSaveCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AutoSaveCheckBox.Name = StringTable.GetString(47421)
        Me.AutoSaveCheckBox.UseVisualStyleBackColor = False
        '
        'PrintButton
        '
        resources.ApplyResources(Me.PrintButton, StringTable.GetString(47462))
        Me.PrintButton.Name = StringTable.GetString(47462)
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.CloseButton, StringTable.GetString(8196))
        Me.CloseButton.Name = StringTable.GetString(8196)
        '
        'OptionsGroupBox
        '
        Me.OptionsGroupBox.BackColor = System.Drawing.Color.DarkGray
        Me.OptionsGroupBox.Controls.Add(Me.NotesLabel)
        Me.OptionsGroupBox.Controls.Add(Me.DateLimitEdit)
        Me.OptionsGroupBox.Controls.Add(Me.SummaryLabel)
        Me.OptionsGroupBox.Controls.Add(Me.PayDateLabel)
        Me.OptionsGroupBox.Controls.Add(Me.AlternateEndDateCheckBox)
        Me.OptionsGroupBox.Controls.Add(Me.ConfirmExitCheckBox)
        Me.OptionsGroupBox.Controls.Add(Me.OptionsPanel)
        Me.OptionsGroupBox.Controls.Add(Me.ShowGridLinesCheckBox)
        Me.OptionsGroupBox.Controls.Add(Me.StartDateEdit)
        Me.OptionsGroupBox.Controls.Add(Me.DatePanel)
        Me.OptionsGroupBox.Controls.Add(Me.ExtraCheckBox)
        Me.OptionsGroupBox.Controls.Add(Me.EndDateEdit)
        resources.ApplyResources(Me.OptionsGroupBox, StringTable.GetString(5785))
        Me.OptionsGroupBox.Name = StringTable.GetString(5785)
        Me.OptionsGroupBox.TabStop = False
        '
        'NotesLabel
        '
        resources.ApplyResources(Me.NotesLabel, StringTable.GetString(6654))
        Me.NotesLabel.Name = StringTable.GetString(6654)
        '
        'DateLimitEdit
        '
        resources.ApplyResources(Me.DateLimitEdit, StringTable.GetString(187367))
        Me.DateLimitEdit.Name = StringTable.GetString(187367)
        '
        'SummaryLabel
        '
        resources.ApplyResources(Me.SummaryLabel, StringTable.GetString(12033))
        Me.SummaryLabel.Name = StringTable.GetString(12033)
        '
        'PayDateLabel
        '
        resources.ApplyResources(Me.PayDateLabel, StringTable.GetString(407))
        Me.PayDateLabel.Name = StringTable.GetString(407)
        '
        'ConfirmExitCheckBox
        '
        Me.ConfirmExitCheckBox.Checked = True
        Me.ConfirmExitCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        resources.ApplyResources(Me.ConfirmExitCheckBox, StringTable.GetString(187408))
        Me.ConfirmExitCheckBox.Name = StringTable.GetString(187408)
        '
        'RestoreButton
        '
        resources.ApplyResources(Me.RestoreButton, StringTable.GetString(47485))
        Me.RestoreButton.Name = StringTable.GetString(47485)
        '
        'WeeklyDateLabel
        '
        resources.ApplyResources(Me.WeeklyDateLabel, StringTable.GetString(446))
        Me.WeeklyDateLabel.Name = StringTable.GetString(446)
        '
        'MonthlyPayDateLabel
        '
        resources.ApplyResources(Me.MonthlyPayDateLabel, StringTable.GetString(5718))
        Me.MonthlyPayDateLabel.Name = StringTable.GetString(5718)
        '
        'TablesPerPageLabel
        '
        resources.ApplyResources(Me.TablesPerPageLabel, StringTable.GetString(5257))
        Me.TablesPerPageLabel.Name = StringTable.GetString(5257)
        '
        'StudiosPerTableLabel
        '
        resources.ApplyResources(Me.StudiosPerTableLabel, StringTable.GetString(228))
        Me.StudiosPerTableLabel.Name = StringTable.GetString(228)
        '
        'TablesPerPageTextBox
        '
        resources.ApplyResources(Me.TablesPerPageTextBox, StringTable.GetString(47512))
        Me.TablesPerPageTextBox.Name = StringTable.GetString(47512)
        '
        'HeaderTextBox
        '
        resources.ApplyResources(Me.HeaderTextBox, StringTable.GetString(47553))
        Me.HeaderTextBox.Name = StringTable.GetString(47553)
        '
        'StudiosPerTableTextBox
        '
        resources.ApplyResources(Me.StudiosPerTableTextBox, StringTable.GetString(47570))
        Me.StudiosPerTableTextBox.Name = StringTable.GetString(47570)
        '
        'MonthlyReportForm
        '
        resources.ApplyResources(Me, StringTable.GetString(509))
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.IndianRed
        Me.CancelButton = Me.CloseButton
        Me.Controls.Add(Me.TeacherGroupBox)
        Me.Controls.Add(Me.OptionsGroupBox)
        Me.KeyPreview = True
        Me.Name = StringTable.GetString(187453)
        CType(Me.StartDateEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DatePanel.ResumeLayout(False)
        CType(Me.EndDateEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OptionsPanel.ResumeLayout(False)
        Me.TeacherGroupBox.ResumeLayout(False)
        Me.TeacherGroupBox.PerformLayout()
        Me.OptionsGroupBox.ResumeLayout(False)
        Me.OptionsGroupBox.PerformLayout()
        CType(Me.DateLimitEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ShowGridLinesCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents StartDateEdit As C1.Win.C1Input.C1DateEdit
    Friend WithEvents DatePanel As System.Windows.Forms.Panel
    Friend WithEvents DatePanelCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents FirstRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents DefaultRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ExtraCheckBox As System.Windows.Forms.CheckBox
End Class
