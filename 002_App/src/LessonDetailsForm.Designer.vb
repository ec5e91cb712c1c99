<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LessonDetailsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LessonDetailsForm))
        Me.LabelTitle = New System.Windows.Forms.Label()
        Me.GroupMoveFrom = New System.Windows.Forms.GroupBox()
        Me.PanelDetails = New System.Windows.Forms.Panel()
        Me.LabelSFinishTime = New System.Windows.Forms.Label()
        Me.LabelSCost = New System.Windows.Forms.Label()
        Me.LabelSPrice = New System.Windows.Forms.Label()
        Me.LabelSInstrument = New System.Windows.Forms.Label()
        Me.LabelSStudio = New System.Windows.Forms.Label()
        Me.LabelSDay = New System.Windows.Forms.Label()
        Me.LabelSStartTime = New System.Windows.Forms.Label()
        Me.LabelSTeacher = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ButtonViewTeacher = New System.Windows.Forms.Button()
        Me.LabelSStudent = New System.Windows.Forms.Label()
        Me.GroupBoxMoveTo = New System.Windows.Forms.GroupBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.LabelConflict = New System.Windows.Forms.Label()
        Me.LabelNotFound = New System.Windows.Forms.Label()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.GroupMoveFrom.SuspendLayout()
        Me.PanelDetails.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBoxMoveTo.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelTitle
        '
        Me.LabelTitle.BackColor = System.Drawing.Color.LightSteelBlue
        Me.LabelTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelTitle, "LabelTitle")
        Me.LabelTitle.Name = "LabelTitle"
        '
        'GroupMoveFrom
        '
        Me.GroupMoveFrom.Controls.Add(Me.PanelDetails)
        Me.GroupMoveFrom.Controls.Add(Me.Panel3)
        resources.ApplyResources(Me.GroupMoveFrom, "GroupMoveFrom")
        Me.GroupMoveFrom.Name = "GroupMoveFrom"
        Me.GroupMoveFrom.TabStop = False
        '
        'PanelDetails
        '
        Me.PanelDetails.BackColor = System.Drawing.Color.Snow
        Me.PanelDetails.Controls.Add(Me.LabelSFinishTime)
        Me.PanelDetails.Controls.Add(Me.LabelSCost)
        Me.PanelDetails.Controls.Add(Me.LabelSPrice)
        Me.PanelDetails.Controls.Add(Me.LabelSInstrument)
        Me.PanelDetails.Controls.Add(Me.LabelSStudio)
        Me.PanelDetails.Controls.Add(Me.LabelSDay)
        Me.PanelDetails.Controls.Add(Me.LabelSStartTime)
        Me.PanelDetails.Controls.Add(Me.LabelSTeacher)
        resources.ApplyResources(Me.PanelDetails, "PanelDetails")
        Me.PanelDetails.Name = "PanelDetails"
        '
        'LabelSFinishTime
        '
        Me.LabelSFinishTime.BackColor = System.Drawing.Color.White
        Me.LabelSFinishTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelSFinishTime, "LabelSFinishTime")
        Me.LabelSFinishTime.Name = "LabelSFinishTime"
        '
        'LabelSCost
        '
        Me.LabelSCost.BackColor = System.Drawing.Color.White
        Me.LabelSCost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelSCost, "LabelSCost")
        Me.LabelSCost.Name = "LabelSCost"
        '
        'LabelSPrice
        '
        Me.LabelSPrice.BackColor = System.Drawing.Color.White
        Me.LabelSPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelSPrice, "LabelSPrice")
        Me.LabelSPrice.Name = "LabelSPrice"
        '
        'LabelSInstrument
        '
        Me.LabelSInstrument.BackColor = System.Drawing.Color.White
        Me.LabelSInstrument.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelSInstrument, "LabelSInstrument")
        Me.LabelSInstrument.Name = "LabelSInstrument"
        '
        'LabelSStudio
        '
        Me.LabelSStudio.BackColor = System.Drawing.Color.White
        Me.LabelSStudio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelSStudio, "LabelSStudio")
        Me.LabelSStudio.Name = "LabelSStudio"
        '
        'LabelSDay
        '
        Me.LabelSDay.BackColor = System.Drawing.Color.White
        Me.LabelSDay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelSDay, "LabelSDay")
        Me.LabelSDay.Name = "LabelSDay"
        '
        'LabelSStartTime
        '
        Me.LabelSStartTime.BackColor = System.Drawing.Color.White
        Me.LabelSStartTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelSStartTime, "LabelSStartTime")
        Me.LabelSStartTime.Name = "LabelSStartTime"
        '
        'LabelSTeacher
        '
        Me.LabelSTeacher.BackColor = System.Drawing.Color.White
        Me.LabelSTeacher.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelSTeacher, "LabelSTeacher")
        Me.LabelSTeacher.Name = "LabelSTeacher"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.DarkCyan
        Me.Panel3.Controls.Add(Me.Label15)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.Label27)
        Me.Panel3.Controls.Add(Me.Label26)
        Me.Panel3.Controls.Add(Me.Label16)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.ButtonViewTeacher)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Name = "Label15"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Name = "Label1"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.ForeColor = System.Drawing.Color.White
        Me.Label27.Name = "Label27"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.ForeColor = System.Drawing.Color.White
        Me.Label26.Name = "Label26"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.ForeColor = System.Drawing.Color.White
        Me.Label16.Name = "Label16"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.ForeColor = System.Drawing.Color.White
        Me.Label12.Name = "Label12"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Name = "Label13"
        '
        'ButtonViewTeacher
        '
        Me.ButtonViewTeacher.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButtonViewTeacher, "ButtonViewTeacher")
        Me.ButtonViewTeacher.Name = "ButtonViewTeacher"
        Me.ButtonViewTeacher.UseVisualStyleBackColor = False
        '
        'LabelSStudent
        '
        Me.LabelSStudent.BackColor = System.Drawing.Color.White
        Me.LabelSStudent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelSStudent, "LabelSStudent")
        Me.LabelSStudent.Name = "LabelSStudent"
        '
        'GroupBoxMoveTo
        '
        Me.GroupBoxMoveTo.Controls.Add(Me.Panel6)
        resources.ApplyResources(Me.GroupBoxMoveTo, "GroupBoxMoveTo")
        Me.GroupBoxMoveTo.Name = "GroupBoxMoveTo"
        Me.GroupBoxMoveTo.TabStop = False
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Snow
        Me.Panel6.Controls.Add(Me.LabelConflict)
        Me.Panel6.Controls.Add(Me.LabelNotFound)
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Name = "Panel6"
        '
        'LabelConflict
        '
        resources.ApplyResources(Me.LabelConflict, "LabelConflict")
        Me.LabelConflict.Name = "LabelConflict"
        '
        'LabelNotFound
        '
        resources.ApplyResources(Me.LabelNotFound, "LabelNotFound")
        Me.LabelNotFound.Name = "LabelNotFound"
        '
        'ButtonCancel
        '
        resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Name = "ButtonCancel"
        '
        'ButtonSave
        '
        resources.ApplyResources(Me.ButtonSave, "ButtonSave")
        Me.ButtonSave.Name = "ButtonSave"
        '
        'LessonDetailsForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.GroupBoxMoveTo)
        Me.Controls.Add(Me.LabelTitle)
        Me.Controls.Add(Me.GroupMoveFrom)
        Me.Controls.Add(Me.LabelSStudent)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PosTypeAttendanceAddStudent"
        Me.ShowInTaskbar = False
        Me.GroupMoveFrom.ResumeLayout(False)
        Me.PanelDetails.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.GroupBoxMoveTo.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelTitle As System.Windows.Forms.Label
    Friend WithEvents GroupMoveFrom As System.Windows.Forms.GroupBox
    Friend WithEvents PanelDetails As System.Windows.Forms.Panel
    Friend WithEvents LabelSFinishTime As System.Windows.Forms.Label
    Friend WithEvents LabelSCost As System.Windows.Forms.Label
    Friend WithEvents LabelSPrice As System.Windows.Forms.Label
    Friend WithEvents LabelSInstrument As System.Windows.Forms.Label
    Friend WithEvents LabelSStudio As System.Windows.Forms.Label
    Friend WithEvents LabelSStartTime As System.Windows.Forms.Label
    Friend WithEvents LabelSTeacher As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents ButtonViewTeacher As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents LabelSStudent As System.Windows.Forms.Label
    Friend WithEvents GroupBoxMoveTo As System.Windows.Forms.GroupBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents LabelSDay As System.Windows.Forms.Label
    Friend WithEvents LabelNotFound As System.Windows.Forms.Label
    Friend WithEvents LabelConflict As System.Windows.Forms.Label
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
End Class
