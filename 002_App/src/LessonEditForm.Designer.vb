<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LessonEditForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LessonEditForm))
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ButtonSave = New System.Windows.Forms.Button
        Me.GroupBoxTeacher = New System.Windows.Forms.GroupBox
        Me.TeacherPickerControl = New App.TeacherListControl
        Me.LabelHeader = New System.Windows.Forms.Label
        Me.GroupBoxDetails = New System.Windows.Forms.GroupBox
        Me.LabelLessonCount = New System.Windows.Forms.Label
        Me.LabelLessonCountTitle = New System.Windows.Forms.Label
        Me.LabelFinishTimeValue = New System.Windows.Forms.Label
        Me.LabelStartTimeValue = New System.Windows.Forms.Label
        Me.LabelStudioValue = New System.Windows.Forms.Label
        Me.LabelTeacherDow = New System.Windows.Forms.Label
        Me.LabelTeacher = New System.Windows.Forms.Label
        Me.LabelStudioTitle = New System.Windows.Forms.Label
        Me.LabelTeacherTitle = New System.Windows.Forms.Label
        Me.LabelStartTimeTitle = New System.Windows.Forms.Label
        Me.LabelFinishTimeTitle = New System.Windows.Forms.Label
        Me.LabelLessonTitle = New System.Windows.Forms.Label
        Me.HelpProvider = New System.Windows.Forms.HelpProvider
        Me.GroupBoxTeacher.SuspendLayout()
        Me.GroupBoxDetails.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonCancel
        '
        resources.ApplyResources(Me.ButtonCancel, StringTable.GetString(182))
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Name = StringTable.GetString(182)
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonSave
        '
        resources.ApplyResources(Me.ButtonSave, StringTable.GetString(207))
        Me.ButtonSave.Name = StringTable.GetString(207)
        Me.ButtonSave.UseVisualStyleBackColor = True
        '
        'GroupBoxTeacher
        '
        Me.GroupBoxTeacher.Controls.Add(Me.TeacherPickerControl)
        resources.ApplyResources(Me.GroupBoxTeacher, StringTable.GetString(13009))
        Me.GroupBoxTeacher.Name = StringTable.GetString(13009)
        Me.GroupBoxTeacher.TabStop = False
        '
        'TeacherPickerControl
        '
        resources.ApplyResources(Me.TeacherPickerControl, StringTable.GetString(232280))
        Me.TeacherPickerControl.Name = StringTable.GetString(232280)
        Me.TeacherPickerControl.SelectedTeacher = Nothing
        Me.TeacherPickerControl.TeacherCountVisible = True
        Me.TeacherPickerControl.DisplayMode = CType(0, Short)
        Me.TeacherPickerControl.SelectedTeacherId = -1
        '
        'LabelHeader
        '
        resources.ApplyResources(Me.LabelHeader, StringTable.GetString(446))
        Me.LabelHeader.Name = StringTable.GetString(446)
        '
        'GroupBoxDetails
        '
        Me.GroupBoxDetails.Controls.Add(Me.LabelLessonCount)
        Me.GroupBoxDetails.Controls.Add(Me.LabelLessonCountTitle)
        Me.GroupBoxDetails.Controls.Add(Me.LabelFinishTimeValue)
        Me.GroupBoxDetails.Controls.Add(Me.LabelStartTimeValue)
        Me.GroupBoxDetails.Controls.Add(Me.LabelStudioValue)
        Me.GroupBoxDetails.Controls.Add(Me.LabelTeacherDow)
        Me.GroupBoxDetails.Controls.Add(Me.LabelTeacher)
        Me.GroupBoxDetails.Controls.Add(Me.LabelStudioTitle)
        Me.GroupBoxDetails.Controls.Add(Me.LabelTeacherTitle)
        Me.GroupBoxDetails.Controls.Add(Me.LabelStartTimeTitle)
        Me.GroupBoxDetails.Controls.Add(Me.LabelFinishTimeTitle)
        Me.GroupBoxDetails.Controls.Add(Me.LabelLessonTitle)
        resources.ApplyResources(Me.GroupBoxDetails, StringTable.GetString(5785))
        Me.GroupBoxDetails.Name = StringTable.GetString(5785)
        Me.GroupBoxDetails.TabStop = False
        '
        'LabelLessonCount
        '
        Me.LabelLessonCount.BackColor = System.Drawing.SystemColors.Info
        Me.LabelLessonCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelLessonCount, StringTable.GetString(50264))
        Me.LabelLessonCount.Name = StringTable.GetString(50264)
        '
        'LabelLessonCountTitle
        '
        resources.ApplyResources(Me.LabelLessonCountTitle, StringTable.GetString(6577))
        Me.LabelLessonCountTitle.Name = StringTable.GetString(6577)
        '
        'LabelFinishTimeValue
        '
        Me.LabelFinishTimeValue.BackColor = System.Drawing.Color.White
        Me.LabelFinishTimeValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelFinishTimeValue, StringTable.GetString(232313))
        Me.LabelFinishTimeValue.Name = StringTable.GetString(232313)
        '
        'LabelStartTimeValue
        '
        Me.LabelStartTimeValue.BackColor = System.Drawing.Color.White
        Me.LabelStartTimeValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelStartTimeValue, StringTable.GetString(67699))
        Me.LabelStartTimeValue.Name = StringTable.GetString(67699)
        '
        'LabelStudioValue
        '
        Me.LabelStudioValue.BackColor = System.Drawing.Color.White
        Me.LabelStudioValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelStudioValue, StringTable.GetString(56406))
        Me.LabelStudioValue.Name = StringTable.GetString(56406)
        '
        'LabelTeacherDow
        '
        Me.LabelTeacherDow.BackColor = System.Drawing.Color.White
        Me.LabelTeacherDow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelTeacherDow, StringTable.GetString(232344))
        Me.LabelTeacherDow.Name = StringTable.GetString(232344)
        '
        'LabelTeacher
        '
        Me.LabelTeacher.BackColor = System.Drawing.Color.White
        Me.LabelTeacher.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelTeacher, StringTable.GetString(17873))
        Me.LabelTeacher.Name = StringTable.GetString(17873)
        '
        'LabelStudioTitle
        '
        resources.ApplyResources(Me.LabelStudioTitle, StringTable.GetString(357))
        Me.LabelStudioTitle.Name = StringTable.GetString(357)
        '
        'LabelTeacherTitle
        '
        resources.ApplyResources(Me.LabelTeacherTitle, StringTable.GetString(6957))
        Me.LabelTeacherTitle.Name = StringTable.GetString(6957)
        '
        'LabelStartTimeTitle
        '
        resources.ApplyResources(Me.LabelStartTimeTitle, StringTable.GetString(228))
        Me.LabelStartTimeTitle.Name = StringTable.GetString(228)
        '
        'LabelFinishTimeTitle
        '
        resources.ApplyResources(Me.LabelFinishTimeTitle, StringTable.GetString(5257))
        Me.LabelFinishTimeTitle.Name = StringTable.GetString(5257)
        '
        'LabelLessonTitle
        '
        resources.ApplyResources(Me.LabelLessonTitle, StringTable.GetString(5718))
        Me.LabelLessonTitle.Name = StringTable.GetString(5718)
        '
        'LessonEditForm
        '
        resources.ApplyResources(Me, StringTable.GetString(509))
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.GroupBoxTeacher)
        Me.Controls.Add(Me.LabelHeader)
        Me.Controls.Add(Me.GroupBoxDetails)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringTable.GetString(232375)
        Me.GroupBoxTeacher.ResumeLayout(False)
        Me.GroupBoxDetails.ResumeLayout(False)
        Me.GroupBoxDetails.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents GroupBoxTeacher As System.Windows.Forms.GroupBox
    Friend WithEvents LabelHeader As System.Windows.Forms.Label
    Friend WithEvents GroupBoxDetails As System.Windows.Forms.GroupBox
    Friend WithEvents LabelFinishTimeTitle As System.Windows.Forms.Label
    Friend WithEvents LabelLessonTitle As System.Windows.Forms.Label
    Friend WithEvents LabelStudioTitle As System.Windows.Forms.Label
    Friend WithEvents LabelTeacherTitle As System.Windows.Forms.Label
    Friend WithEvents LabelStartTimeTitle As System.Windows.Forms.Label
    Friend WithEvents LabelFinishTimeValue As System.Windows.Forms.Label
    Friend WithEvents LabelStartTimeValue As System.Windows.Forms.Label
    Friend WithEvents LabelStudioValue As System.Windows.Forms.Label
    Friend WithEvents LabelTeacherDow As System.Windows.Forms.Label
    Friend WithEvents LabelTeacher As System.Windows.Forms.Label
    Friend WithEvents LabelLessonCount As System.Windows.Forms.Label
    Friend WithEvents LabelLessonCountTitle As System.Windows.Forms.Label
    Friend WithEvents TeacherPickerControl As App.TeacherListControl
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
End Class
