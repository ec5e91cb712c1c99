<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LessonSlotControl
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents SpotPanel As System.Windows.Forms.Panel
    Public WithEvents TitleLabel As System.Windows.Forms.Label
    ' Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Public WithEvents FinishTimeLabel As System.Windows.Forms.Label
    Public WithEvents StartTimeLabel As System.Windows.Forms.Label
    Public WithEvents EditAvailabilityButton As System.Windows.Forms.Button
    Public WithEvents ScheduleCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents DeleteSpotButton As System.Windows.Forms.Button
    Public WithEvents TeacherLabel As System.Windows.Forms.Label
    Public WithEvents MainInstrumentLabel As System.Windows.Forms.Label
    Public WithEvents StatusCaptionLabel As System.Windows.Forms.Label
    Public WithEvents TimeCaptionLabel As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LessonSlotControl))
        Me.FinishTimeLabel = New System.Windows.Forms.Label()
        Me.StartTimeLabel = New System.Windows.Forms.Label()
        Me.EditAvailabilityButton = New System.Windows.Forms.Button()
        Me.ScheduleCaptionLabel = New System.Windows.Forms.Label()
        Me.TeacherLabel = New System.Windows.Forms.Label()
        Me.DeleteSpotButton = New System.Windows.Forms.Button()
        Me.LessonCountLabel = New System.Windows.Forms.Label()
        Me.TimeCaptionLabel = New System.Windows.Forms.Label()
        Me.MainInstrumentLabel = New System.Windows.Forms.Label()
        Me.StatusCaptionLabel = New System.Windows.Forms.Label()
        Me.SpotPanel = New System.Windows.Forms.Panel()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.SpotPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'FinishTimeLabel
        '
        Me.FinishTimeLabel.BackColor = System.Drawing.Color.White
        Me.FinishTimeLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FinishTimeLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.FinishTimeLabel, "LabelFinishTime")
        Me.FinishTimeLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FinishTimeLabel.Name = "LabelFinishTime"
        '
        'StartTimeLabel
        '
        Me.StartTimeLabel.BackColor = System.Drawing.Color.White
        Me.StartTimeLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.StartTimeLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.StartTimeLabel, "LabelStartTime")
        Me.StartTimeLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.StartTimeLabel.Name = "LabelStartTime"
        '
        'EditAvailabilityButton
        '
        Me.EditAvailabilityButton.BackColor = System.Drawing.SystemColors.Control
        Me.EditAvailabilityButton.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.EditAvailabilityButton, "ButtonEditAvailability")
        Me.EditAvailabilityButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EditAvailabilityButton.Name = "ButtonEditAvailability"
        Me.EditAvailabilityButton.UseVisualStyleBackColor = False
        '
        'ScheduleCaptionLabel
        '
        Me.ScheduleCaptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.ScheduleCaptionLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.ScheduleCaptionLabel, "Label5")
        Me.ScheduleCaptionLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ScheduleCaptionLabel.Name = "Label5"
        '
        'TeacherLabel
        '
        Me.TeacherLabel.BackColor = System.Drawing.Color.White
        Me.TeacherLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TeacherLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.TeacherLabel, "LabelTeacher")
        Me.TeacherLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TeacherLabel.Name = "LabelTeacher"
        '
        'DeleteSpotButton
        '
        Me.DeleteSpotButton.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.DeleteSpotButton, "ButtonDeleteSpot")
        Me.DeleteSpotButton.ForeColor = System.Drawing.Color.Black
        Me.DeleteSpotButton.Name = "ButtonDeleteSpot"
        Me.DeleteSpotButton.UseVisualStyleBackColor = False
        '
        'LessonCountLabel
        '
        Me.LessonCountLabel.BackColor = System.Drawing.Color.LimeGreen
        Me.LessonCountLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LessonCountLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.LessonCountLabel, "LabelLessonCount")
        Me.LessonCountLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LessonCountLabel.Name = "LabelLessonCount"
        '
        'TimeCaptionLabel
        '
        Me.TimeCaptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.TimeCaptionLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.TimeCaptionLabel, "Label4")
        Me.TimeCaptionLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TimeCaptionLabel.Name = "Label4"
        '
        'MainInstrumentLabel
        '
        Me.MainInstrumentLabel.BackColor = System.Drawing.Color.White
        Me.MainInstrumentLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MainInstrumentLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.MainInstrumentLabel, "LabelMainInstrument")
        Me.MainInstrumentLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MainInstrumentLabel.Name = "LabelMainInstrument"
        '
        'StatusCaptionLabel
        '
        Me.StatusCaptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.StatusCaptionLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.StatusCaptionLabel, "Label1")
        Me.StatusCaptionLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.StatusCaptionLabel.Name = "Label1"
        '
        'SpotPanel
        '
        Me.SpotPanel.BackColor = System.Drawing.Color.White
        Me.SpotPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SpotPanel.Controls.Add(Me.LessonCountLabel)
        Me.SpotPanel.Controls.Add(Me.TitleLabel)
        Me.SpotPanel.Controls.Add(Me.TimeCaptionLabel)
        Me.SpotPanel.Controls.Add(Me.MainInstrumentLabel)
        Me.SpotPanel.Controls.Add(Me.ScheduleCaptionLabel)
        Me.SpotPanel.Controls.Add(Me.StatusCaptionLabel)
        Me.SpotPanel.Controls.Add(Me.TeacherLabel)
        Me.SpotPanel.Controls.Add(Me.EditAvailabilityButton)
        Me.SpotPanel.Controls.Add(Me.FinishTimeLabel)
        Me.SpotPanel.Controls.Add(Me.StartTimeLabel)
        Me.SpotPanel.Controls.Add(Me.DeleteSpotButton)
        resources.ApplyResources(Me.SpotPanel, "Panel1")
        Me.SpotPanel.Name = "Panel1"
        '
        'TitleLabel
        '
        Me.TitleLabel.BackColor = System.Drawing.Color.SandyBrown
        Me.TitleLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TitleLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.TitleLabel, "Label2")
        Me.TitleLabel.ForeColor = System.Drawing.Color.Black
        Me.TitleLabel.Name = "Label2"
        '
        'LessonSlotControl
        '
        Me.Controls.Add(Me.SpotPanel)
        Me.Name = "LessonSlotControl"
        resources.ApplyResources(Me, "$this")
        Me.SpotPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents LessonCountLabel As System.Windows.Forms.Label
End Class
