<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TeacherSelectForm2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TeacherSelectForm2))
        Me.ButtonDeleteTeacher = New System.Windows.Forms.Button()
        Me.ButtonAddTeacher = New System.Windows.Forms.Button()
        Me.ButtonPrintTeacherList = New System.Windows.Forms.Button()
        Me.PanelTeacherSelect = New System.Windows.Forms.Panel()
        Me.TeacherSelect = New TeacherListControl()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.ButtonSwitchToRapidEntryMode = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.LabelHint = New System.Windows.Forms.Label()
        Me.ContextHelp = New System.Windows.Forms.HelpProvider()
        Me.PanelTeacherSelect.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonDeleteTeacher
        '
        Me.ButtonDeleteTeacher.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButtonDeleteTeacher, "ButtonDeleteTeacher")
        Me.ButtonDeleteTeacher.Name = "ButtonDeleteTeacher"
        Me.ContextHelp.SetShowHelp(Me.ButtonDeleteTeacher, CType(resources.GetObject("ButtonDeleteTeacher.ShowHelp"), Boolean))
        Me.ButtonDeleteTeacher.UseVisualStyleBackColor = False
        '
        'ButtonAddTeacher
        '
        Me.ButtonAddTeacher.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButtonAddTeacher, "ButtonAddTeacher")
        Me.ButtonAddTeacher.Name = "ButtonAddTeacher"
        Me.ContextHelp.SetShowHelp(Me.ButtonAddTeacher, CType(resources.GetObject("ButtonAddTeacher.ShowHelp"), Boolean))
        Me.ButtonAddTeacher.UseVisualStyleBackColor = False
        '
        'ButtonPrintTeacherList
        '
        Me.ButtonPrintTeacherList.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButtonPrintTeacherList, "ButtonPrintTeacherList")
        Me.ButtonPrintTeacherList.Name = "ButtonPrintTeacherList"
        Me.ContextHelp.SetShowHelp(Me.ButtonPrintTeacherList, CType(resources.GetObject("ButtonPrintTeacherList.ShowHelp"), Boolean))
        Me.ButtonPrintTeacherList.UseVisualStyleBackColor = False
        '
        'PanelTeacherSelect
        '
        resources.ApplyResources(Me.PanelTeacherSelect, "PanelTeacherSelect")
        Me.PanelTeacherSelect.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelTeacherSelect.Controls.Add(Me.TeacherSelect)
        Me.PanelTeacherSelect.Name = "PanelTeacherSelect"
        Me.ContextHelp.SetShowHelp(Me.PanelTeacherSelect, CType(resources.GetObject("PanelTeacherSelect.ShowHelp"), Boolean))
        '
        'TeacherSelect
        '
        resources.ApplyResources(Me.TeacherSelect, "UcTeacherSelect1")
        Me.TeacherSelect.Name = "UcTeacherSelect1"
        Me.TeacherSelect.SelectedTeacher = Nothing
        Me.TeacherSelect.FilterPanelVisible = True
        Me.ContextHelp.SetShowHelp(Me.TeacherSelect, CType(resources.GetObject("UcTeacherSelect1.ShowHelp"), Boolean))
        Me.TeacherSelect.TeacherCountVisible = True
        Me.TeacherSelect.DisplayMode = 0
        Me.TeacherSelect.SelectedTeacherId = -1
        '
        'PanelMain
        '
        resources.ApplyResources(Me.PanelMain, "Panel3")
        Me.PanelMain.BackColor = System.Drawing.Color.Khaki
        Me.PanelMain.Controls.Add(Me.ButtonSwitchToRapidEntryMode)
        Me.PanelMain.Controls.Add(Me.ButtonDeleteTeacher)
        Me.PanelMain.Controls.Add(Me.ButtonClose)
        Me.PanelMain.Controls.Add(Me.TitleLabel)
        Me.PanelMain.Controls.Add(Me.ButtonAddTeacher)
        Me.PanelMain.Controls.Add(Me.ButtonPrintTeacherList)
        Me.PanelMain.Controls.Add(Me.PanelTeacherSelect)
        Me.PanelMain.Name = "Panel3"
        Me.ContextHelp.SetShowHelp(Me.PanelMain, CType(resources.GetObject("Panel3.ShowHelp"), Boolean))
        '
        'ButtonSwitchToRapidEntryMode
        '
        Me.ButtonSwitchToRapidEntryMode.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButtonSwitchToRapidEntryMode, "ButtonSwitchToRapidEntryMode")
        Me.ButtonSwitchToRapidEntryMode.Name = "ButtonSwitchToRapidEntryMode"
        Me.ContextHelp.SetShowHelp(Me.ButtonSwitchToRapidEntryMode, CType(resources.GetObject("ButtonSwitchToRapidEntryMode.ShowHelp"), Boolean))
        Me.ButtonSwitchToRapidEntryMode.UseVisualStyleBackColor = False
        '
        'ButtonClose
        '
        resources.ApplyResources(Me.ButtonClose, "ButtonClose")
        Me.ButtonClose.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonClose.Name = "ButtonClose"
        Me.ContextHelp.SetShowHelp(Me.ButtonClose, CType(resources.GetObject("ButtonClose.ShowHelp"), Boolean))
        Me.ButtonClose.UseVisualStyleBackColor = False
        '
        'TitleLabel
        '
        resources.ApplyResources(Me.TitleLabel, "LabelMisc0")
        Me.TitleLabel.Name = "LabelMisc0"
        Me.ContextHelp.SetShowHelp(Me.TitleLabel, CType(resources.GetObject("LabelMisc0.ShowHelp"), Boolean))
        '
        'LabelHint
        '
        Me.LabelHint.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LabelHint.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelHint.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.LabelHint, "Label1")
        Me.LabelHint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelHint.Name = "Label1"
        Me.ContextHelp.SetShowHelp(Me.LabelHint, CType(resources.GetObject("Label1.ShowHelp"), Boolean))
        '
        'TeacherSelectForm2
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(61, Byte), Integer))
        Me.CancelButton = Me.ButtonClose
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.LabelHint)
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "OptionTeacherListForm"
        Me.ContextHelp.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.PanelTeacherSelect.ResumeLayout(False)
        Me.PanelMain.ResumeLayout(False)
        Me.PanelMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonDeleteTeacher As System.Windows.Forms.Button
    Friend WithEvents ButtonAddTeacher As System.Windows.Forms.Button
    Friend WithEvents ButtonPrintTeacherList As System.Windows.Forms.Button
    Friend WithEvents PanelTeacherSelect As System.Windows.Forms.Panel
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents TeacherSelect As TeacherListControl
    Friend WithEvents ContextHelp As System.Windows.Forms.HelpProvider
    Friend WithEvents LabelHint As System.Windows.Forms.Label
    Friend WithEvents ButtonSwitchToRapidEntryMode As System.Windows.Forms.Button
End Class
