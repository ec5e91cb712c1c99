<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LessonInfoControl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LessonInfoControl))
        Me.LabelStatus = New System.Windows.Forms.Label
        Me.LabelPrimary = New System.Windows.Forms.Label
        Me.LabelSecondary = New System.Windows.Forms.Label
        Me.LabelStartTime = New System.Windows.Forms.Label
        Me.LabelSpecialStatus = New System.Windows.Forms.Label
        Me.ButtonViewStudent = New System.Windows.Forms.Button
        Me.LabelInstrument = New System.Windows.Forms.Label
        Me.LabelStudentNumber = New System.Windows.Forms.Label
        Me.LabelLessonTitle = New System.Windows.Forms.Label
        Me.ButtonFamilyPaymentManager = New System.Windows.Forms.Button
        Me.ButtonViewHistory = New System.Windows.Forms.Button
        Me.ButtonCopyNumberToClipboard = New System.Windows.Forms.Button
        Me.ButtonCopyNameToClipboard = New System.Windows.Forms.Button
        Me.ButtonViewEditLesson = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.LabelTitle = New System.Windows.Forms.Label
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelStatus
        '
        Me.LabelStatus.BackColor = System.Drawing.Color.LimeGreen
        Me.LabelStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelStatus, "LabelStatus")
        Me.LabelStatus.Name = "LabelStatus"
        '
        'LabelPrimary
        '
        resources.ApplyResources(Me.LabelPrimary, "Label1")
        Me.LabelPrimary.BackColor = System.Drawing.Color.White
        Me.LabelPrimary.Name = "Label1"
        '
        'LabelSecondary
        '
        resources.ApplyResources(Me.LabelSecondary, "Label2")
        Me.LabelSecondary.Name = "Label2"
        '
        'LabelStartTime
        '
        Me.LabelStartTime.BackColor = System.Drawing.Color.White
        Me.LabelStartTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelStartTime, "LabelStartTime")
        Me.LabelStartTime.Name = "LabelStartTime"
        '
        'LabelSpecialStatus
        '
        Me.LabelSpecialStatus.BackColor = System.Drawing.Color.White
        Me.LabelSpecialStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelSpecialStatus, "LabelSpecialStatus")
        Me.LabelSpecialStatus.Name = "LabelSpecialStatus"
        '
        'ButtonViewStudent
        '
        Me.ButtonViewStudent.BackColor = System.Drawing.Color.DarkGray
        resources.ApplyResources(Me.ButtonViewStudent, "ButtonViewStudent")
        Me.ButtonViewStudent.Name = "ButtonViewStudent"
        Me.ButtonViewStudent.UseVisualStyleBackColor = True
        '
        'LabelInstrument
        '
        Me.LabelInstrument.BackColor = System.Drawing.Color.White
        Me.LabelInstrument.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelInstrument, "LabelInstrument")
        Me.LabelInstrument.Name = "LabelInstrument"
        '
        'LabelStudentNumber
        '
        Me.LabelStudentNumber.BackColor = System.Drawing.Color.White
        Me.LabelStudentNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelStudentNumber, "LabelStudentNumber")
        Me.LabelStudentNumber.Name = "LabelStudentNumber"
        '
        'LabelLessonTitle
        '
        Me.LabelLessonTitle.BackColor = System.Drawing.Color.White
        Me.LabelLessonTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelLessonTitle, "LabelLessonTitle")
        Me.LabelLessonTitle.Name = "LabelLessonTitle"
        '
        'ButtonFamilyPaymentManager
        '
        Me.ButtonFamilyPaymentManager.BackColor = System.Drawing.Color.DarkGray
        resources.ApplyResources(Me.ButtonFamilyPaymentManager, "ButtonFamilyPaymentManager")
        Me.ButtonFamilyPaymentManager.Name = "ButtonFamilyPaymentManager"
        Me.ButtonFamilyPaymentManager.UseVisualStyleBackColor = True
        '
        'ButtonViewHistory
        '
        Me.ButtonViewHistory.BackColor = System.Drawing.Color.DarkGray
        resources.ApplyResources(Me.ButtonViewHistory, "ButtonViewHistory")
        Me.ButtonViewHistory.Name = "ButtonViewHistory"
        Me.ButtonViewHistory.UseVisualStyleBackColor = True
        '
        'ButtonCopyNumberToClipboard
        '
        resources.ApplyResources(Me.ButtonCopyNumberToClipboard, "ButtonCopyNumberToClipboard")
        Me.ButtonCopyNumberToClipboard.Name = "ButtonCopyNumberToClipboard"
        '
        'ButtonCopyNameToClipboard
        '
        resources.ApplyResources(Me.ButtonCopyNameToClipboard, "ButtonCopyNameToClipboard")
        Me.ButtonCopyNameToClipboard.Name = "ButtonCopyNameToClipboard"
        '
        'ButtonViewEditLesson
        '
        Me.ButtonViewEditLesson.BackColor = System.Drawing.Color.DarkGray
        resources.ApplyResources(Me.ButtonViewEditLesson, "ButtonViewEditLesson")
        Me.ButtonViewEditLesson.Name = "ButtonViewEditLesson"
        Me.ButtonViewEditLesson.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.LabelInstrument)
        Me.Panel2.Controls.Add(Me.LabelTitle)
        Me.Panel2.Controls.Add(Me.LabelLessonTitle)
        Me.Panel2.Controls.Add(Me.LabelStudentNumber)
        Me.Panel2.Controls.Add(Me.ButtonViewStudent)
        Me.Panel2.Controls.Add(Me.ButtonViewEditLesson)
        Me.Panel2.Controls.Add(Me.ButtonFamilyPaymentManager)
        Me.Panel2.Controls.Add(Me.LabelSpecialStatus)
        Me.Panel2.Controls.Add(Me.LabelStartTime)
        Me.Panel2.Controls.Add(Me.LabelStatus)
        Me.Panel2.Controls.Add(Me.ButtonViewHistory)
        Me.Panel2.Controls.Add(Me.ButtonCopyNameToClipboard)
        Me.Panel2.Controls.Add(Me.LabelSecondary)
        Me.Panel2.Controls.Add(Me.LabelPrimary)
        Me.Panel2.Controls.Add(Me.ButtonCopyNumberToClipboard)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'LabelTitle
        '
        Me.LabelTitle.BackColor = System.Drawing.Color.Cornsilk
        Me.LabelTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelTitle, "LabelTitle")
        Me.LabelTitle.ForeColor = System.Drawing.Color.Black
        Me.LabelTitle.Name = "LabelTitle"
        '
        'LessonInfoControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.Panel2)
        Me.Name = "ControlLesson"
        resources.ApplyResources(Me, "$this")
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelStatus As System.Windows.Forms.Label
    Friend WithEvents LabelPrimary As System.Windows.Forms.Label
    Friend WithEvents LabelSecondary As System.Windows.Forms.Label
    Friend WithEvents LabelStartTime As System.Windows.Forms.Label
    Friend WithEvents LabelSpecialStatus As System.Windows.Forms.Label
    Friend WithEvents ButtonViewStudent As System.Windows.Forms.Button
    Friend WithEvents ButtonViewEditLesson As System.Windows.Forms.Button
    Friend WithEvents ButtonCopyNameToClipboard As System.Windows.Forms.Button
    Friend WithEvents ButtonCopyNumberToClipboard As System.Windows.Forms.Button
    Friend WithEvents ButtonViewHistory As System.Windows.Forms.Button
    Friend WithEvents ButtonFamilyPaymentManager As System.Windows.Forms.Button
    Friend WithEvents LabelStudentNumber As System.Windows.Forms.Label
    Friend WithEvents LabelLessonTitle As System.Windows.Forms.Label
    Friend WithEvents LabelInstrument As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents LabelTitle As System.Windows.Forms.Label

End Class
