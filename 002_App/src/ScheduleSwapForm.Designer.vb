<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScheduleSwapForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ScheduleSwapForm))
        Me.SourceGroupBox = New System.Windows.Forms.GroupBox()
        Me.SourceSelector = New TeacherListControl()
        Me.ScheduleLabel = New System.Windows.Forms.Label()
        Me.DestGroupBox = New System.Windows.Forms.GroupBox()
        Me.DestSelector = New TeacherListControl()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.DateLabel = New System.Windows.Forms.Label()
        Me.ContextHelp = New System.Windows.Forms.HelpProvider()
        Me.SourceGroupBox.SuspendLayout()
        Me.DestGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'SourceGroupBox
        '
        Me.SourceGroupBox.Controls.Add(Me.SourceSelector)
        resources.ApplyResources(Me.SourceGroupBox, "GroupBox1")
        Me.SourceGroupBox.Name = "GroupBox1"
        Me.SourceGroupBox.TabStop = False
        '
        'SourceSelector
        '
        resources.ApplyResources(Me.SourceSelector, "UserControlTeacherSelectSourceTeacher")
        Me.SourceSelector.Name = "UserControlTeacherSelectSourceTeacher"
        Me.SourceSelector.SelectedTeacher = Nothing
        Me.SourceSelector.FilterPanelVisible = True
        Me.SourceSelector.TeacherCountVisible = True
        Me.SourceSelector.DisplayMode = 0
        Me.SourceSelector.SelectedTeacherId = -1
        '
        'ScheduleLabel
        '
        resources.ApplyResources(Me.ScheduleLabel, "LabelSchedule")
        Me.ScheduleLabel.Name = "LabelSchedule"
        '
        'DestGroupBox
        '
        Me.DestGroupBox.Controls.Add(Me.DestSelector)
        resources.ApplyResources(Me.DestGroupBox, "GroupBox2")
        Me.DestGroupBox.Name = "GroupBox2"
        Me.DestGroupBox.TabStop = False
        '
        'DestSelector
        '
        resources.ApplyResources(Me.DestSelector, "UserControlTeacherSelectDestTeacher")
        Me.DestSelector.Name = "UserControlTeacherSelectDestTeacher"
        Me.DestSelector.SelectedTeacher = Nothing
        Me.DestSelector.FilterPanelVisible = True
        Me.DestSelector.TeacherCountVisible = True
        Me.DestSelector.DisplayMode = 0
        Me.DestSelector.SelectedTeacherId = -1
        '
        'ButtonSave
        '
        resources.ApplyResources(Me.ButtonSave, "ButtonSave")
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'DateLabel
        '
        Me.DateLabel.BackColor = System.Drawing.Color.White
        Me.DateLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DateLabel.ForeColor = System.Drawing.Color.DarkBlue
        resources.ApplyResources(Me.DateLabel, "LabelDate")
        Me.DateLabel.Name = "LabelDate"
        '
        'ScheduleSwapForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.Controls.Add(Me.DateLabel)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.DestGroupBox)
        Me.Controls.Add(Me.ScheduleLabel)
        Me.Controls.Add(Me.SourceGroupBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ScheduleSwapForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SourceGroupBox.ResumeLayout(False)
        Me.DestGroupBox.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SourceGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ScheduleLabel As System.Windows.Forms.Label
    Friend WithEvents SourceSelector As TeacherListControl
    Friend WithEvents DestGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents DestSelector As TeacherListControl
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents DateLabel As System.Windows.Forms.Label
    Friend WithEvents ContextHelp As System.Windows.Forms.HelpProvider


End Class
