Partial Class StudentLessonControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents LabelInstrument As System.Windows.Forms.Label
    Friend WithEvents ButtonViewHistory As System.Windows.Forms.Button
    Friend WithEvents PanelDetails As System.Windows.Forms.Panel
    Friend WithEvents LabelTitle As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StudentLessonControl))
        Me.ButtonViewHistory = New System.Windows.Forms.Button()
        Me.LabelInstrument = New System.Windows.Forms.Label()
        Me.ButtonEditLesson = New System.Windows.Forms.Button()
        Me.ButtonCopyNumberToClipboard = New System.Windows.Forms.Button()
        Me.TextBoxStudentNumber = New System.Windows.Forms.TextBox()
        Me.TextBoxStudentName = New System.Windows.Forms.TextBox()
        Me.ButtonCopyNameToClipboard = New System.Windows.Forms.Button()
        Me.LabelStartTime = New System.Windows.Forms.Label()
        Me.LabelEndTimeCaption = New System.Windows.Forms.Label()
        Me.ButtonViewStudentPayments = New System.Windows.Forms.Button()
        Me.ButtonViewEditLesson = New System.Windows.Forms.Button()
        Me.LabelStartDate = New System.Windows.Forms.Label()
        Me.LabelTimeCaption = New System.Windows.Forms.Label()
        Me.LabelStartDateCaption = New System.Windows.Forms.Label()
        Me.LabelEndDateCaption = New System.Windows.Forms.Label()
        Me.LabelEndingDate = New System.Windows.Forms.Label()
        Me.PanelDetails = New System.Windows.Forms.Panel()
        Me.LabelTitle = New System.Windows.Forms.Label()
        Me.PanelDetails.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonViewHistory
        '
        Me.ButtonViewHistory.BackColor = System.Drawing.Color.DarkGray
        resources.ApplyResources(Me.ButtonViewHistory, "ButtonViewHistory")
        Me.ButtonViewHistory.Name = "ButtonViewHistory"
        Me.ButtonViewHistory.UseVisualStyleBackColor = True
        '
        'LabelInstrument
        '
        Me.LabelInstrument.BackColor = System.Drawing.Color.White
        Me.LabelInstrument.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelInstrument, "LabelInstrument")
        Me.LabelInstrument.Name = "LabelInstrument"
        '
        'ButtonEditLesson
        '
        Me.ButtonEditLesson.BackColor = System.Drawing.Color.DarkGray
        resources.ApplyResources(Me.ButtonEditLesson, "ButtonFamilyPaymentManager")
        Me.ButtonEditLesson.Name = "ButtonFamilyPaymentManager"
        Me.ButtonEditLesson.UseVisualStyleBackColor = True
        '
        'ButtonCopyNumberToClipboard
        '
        resources.ApplyResources(Me.ButtonCopyNumberToClipboard, "ButtonCopyNumberToClipboard")
        Me.ButtonCopyNumberToClipboard.Name = "ButtonCopyNumberToClipboard"
        '
        'TextBoxStudentNumber
        '
        Me.TextBoxStudentNumber.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.TextBoxStudentNumber, "TextBoxStudentNumber")
        Me.TextBoxStudentNumber.Name = "TextBoxStudentNumber"
        Me.TextBoxStudentNumber.ReadOnly = True
        '
        'TextBoxStudentName
        '
        Me.TextBoxStudentName.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.TextBoxStudentName, "TextBoxStudentName")
        Me.TextBoxStudentName.Name = "TextBoxStudentName"
        Me.TextBoxStudentName.ReadOnly = True
        '
        'ButtonCopyNameToClipboard
        '
        resources.ApplyResources(Me.ButtonCopyNameToClipboard, "ButtonCopyNameToClipboard")
        Me.ButtonCopyNameToClipboard.Name = "ButtonCopyNameToClipboard"
        '
        'LabelStartTime
        '
        Me.LabelStartTime.BackColor = System.Drawing.Color.White
        Me.LabelStartTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelStartTime, "LabelStartTime")
        Me.LabelStartTime.Name = "LabelStartTime"
        '
        'LabelEndTimeCaption
        '
        resources.ApplyResources(Me.LabelEndTimeCaption, "Label4")
        Me.LabelEndTimeCaption.Name = "Label4"
        '
        'ButtonViewStudentPayments
        '
        Me.ButtonViewStudentPayments.BackColor = System.Drawing.Color.DarkGray
        resources.ApplyResources(Me.ButtonViewStudentPayments, "ButtonViewStudent")
        Me.ButtonViewStudentPayments.Name = "ButtonViewStudent"
        Me.ButtonViewStudentPayments.UseVisualStyleBackColor = True
        '
        'ButtonViewEditLesson
        '
        Me.ButtonViewEditLesson.BackColor = System.Drawing.Color.DarkGray
        resources.ApplyResources(Me.ButtonViewEditLesson, "ButtonViewEditLesson")
        Me.ButtonViewEditLesson.Name = "ButtonViewEditLesson"
        Me.ButtonViewEditLesson.UseVisualStyleBackColor = True
        '
        'LabelStartDate
        '
        Me.LabelStartDate.BackColor = System.Drawing.Color.White
        Me.LabelStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelStartDate, "LabelStartDate")
        Me.LabelStartDate.Name = "LabelStartDate"
        '
        'LabelTimeCaption
        '
        resources.ApplyResources(Me.LabelTimeCaption, "Label3")
        Me.LabelTimeCaption.Name = "Label3"
        '
        'LabelStartDateCaption
        '
        resources.ApplyResources(Me.LabelStartDateCaption, "LabelSD")
        Me.LabelStartDateCaption.Name = "LabelSD"
        '
        'LabelEndDateCaption
        '
        resources.ApplyResources(Me.LabelEndDateCaption, "LabelED")
        Me.LabelEndDateCaption.Name = "LabelED"
        '
        'LabelEndingDate
        '
        Me.LabelEndingDate.BackColor = System.Drawing.Color.White
        Me.LabelEndingDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelEndingDate, "LabelEndingDate")
        Me.LabelEndingDate.Name = "LabelEndingDate"
        '
        'PanelDetails
        '
        Me.PanelDetails.BackColor = System.Drawing.Color.White
        Me.PanelDetails.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelDetails.Controls.Add(Me.ButtonViewHistory)
        Me.PanelDetails.Controls.Add(Me.LabelTitle)
        Me.PanelDetails.Controls.Add(Me.TextBoxStudentNumber)
        Me.PanelDetails.Controls.Add(Me.LabelInstrument)
        Me.PanelDetails.Controls.Add(Me.ButtonViewStudentPayments)
        Me.PanelDetails.Controls.Add(Me.ButtonEditLesson)
        Me.PanelDetails.Controls.Add(Me.ButtonViewEditLesson)
        Me.PanelDetails.Controls.Add(Me.TextBoxStudentName)
        Me.PanelDetails.Controls.Add(Me.LabelEndTimeCaption)
        Me.PanelDetails.Controls.Add(Me.ButtonCopyNumberToClipboard)
        Me.PanelDetails.Controls.Add(Me.LabelStartDate)
        Me.PanelDetails.Controls.Add(Me.LabelEndingDate)
        Me.PanelDetails.Controls.Add(Me.LabelStartTime)
        Me.PanelDetails.Controls.Add(Me.LabelTimeCaption)
        Me.PanelDetails.Controls.Add(Me.LabelEndDateCaption)
        Me.PanelDetails.Controls.Add(Me.ButtonCopyNameToClipboard)
        Me.PanelDetails.Controls.Add(Me.LabelStartDateCaption)
        resources.ApplyResources(Me.PanelDetails, "Panel2")
        Me.PanelDetails.Name = "Panel2"
        '
        'LabelTitle
        '
        Me.LabelTitle.BackColor = System.Drawing.Color.Maroon
        Me.LabelTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelTitle, "LabelTitle")
        Me.LabelTitle.ForeColor = System.Drawing.Color.White
        Me.LabelTitle.Name = "LabelTitle"
        '
        'StudentLessonControl
        '
        Me.Controls.Add(Me.PanelDetails)
        Me.Name = "LessonEditorOnCalendar_Details"
        resources.ApplyResources(Me, "$this")
        Me.PanelDetails.ResumeLayout(False)
        Me.PanelDetails.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonViewStudentPayments As System.Windows.Forms.Button
    Friend WithEvents ButtonViewEditLesson As System.Windows.Forms.Button
    Friend WithEvents LabelStartDate As System.Windows.Forms.Label
    Friend WithEvents LabelTimeCaption As System.Windows.Forms.Label
    Friend WithEvents LabelStartDateCaption As System.Windows.Forms.Label
    Friend WithEvents LabelEndDateCaption As System.Windows.Forms.Label
    Friend WithEvents LabelEndingDate As System.Windows.Forms.Label
    Friend WithEvents LabelEndTimeCaption As System.Windows.Forms.Label
    Friend WithEvents LabelStartTime As System.Windows.Forms.Label
    Friend WithEvents TextBoxStudentName As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxStudentNumber As System.Windows.Forms.TextBox
    Friend WithEvents ButtonCopyNumberToClipboard As System.Windows.Forms.Button
    Friend WithEvents ButtonEditLesson As System.Windows.Forms.Button
    Friend WithEvents ButtonCopyNameToClipboard As System.Windows.Forms.Button
End Class
