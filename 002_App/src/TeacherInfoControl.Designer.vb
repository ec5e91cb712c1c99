<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TeacherInfoControl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TeacherInfoControl))
        Me.CopyNameButton = New System.Windows.Forms.Button()
        Me.ViewProfileButton = New System.Windows.Forms.Button()
        Me.InstrumentListBox = New System.Windows.Forms.ListBox()
        Me.TeacherNameBox = New System.Windows.Forms.TextBox()
        Me.CopyNumberButton = New System.Windows.Forms.Button()
        Me.PrintScheduleButton = New System.Windows.Forms.Button()
        Me.TeacherNumberBox = New System.Windows.Forms.TextBox()
        Me.DetailsPanel = New System.Windows.Forms.Panel()
        Me.InstrumentsLabel = New System.Windows.Forms.Label()
        Me.DetailsPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonCopyNameToClipboard
        '
        resources.ApplyResources(Me.CopyNameButton, "ButtonCopyNameToClipboard")
        Me.CopyNameButton.Name = "ButtonCopyNameToClipboard"
        '
        'ButtonViewTeacherProfile
        '
        Me.ViewProfileButton.BackColor = System.Drawing.Color.DarkGray
        resources.ApplyResources(Me.ViewProfileButton, "ButtonViewTeacherProfile")
        Me.ViewProfileButton.Name = "ButtonViewTeacherProfile"
        Me.ViewProfileButton.UseVisualStyleBackColor = True
        '
        'ListBoxTeacherInstrumentList
        '
        resources.ApplyResources(Me.InstrumentListBox, "ListBoxTeacherInstrumentList")
        Me.InstrumentListBox.Name = "ListBoxTeacherInstrumentList"
        '
        'TextBoxTeacherName
        '
        Me.TeacherNameBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.TeacherNameBox, "TextBoxTeacherName")
        Me.TeacherNameBox.Name = "TextBoxTeacherName"
        Me.TeacherNameBox.ReadOnly = True
        '
        'ButtonCopyNumberToClipboard
        '
        resources.ApplyResources(Me.CopyNumberButton, "ButtonCopyNumberToClipboard")
        Me.CopyNumberButton.Name = "ButtonCopyNumberToClipboard"
        '
        'ButtonPrintTeacherSchedule
        '
        Me.PrintScheduleButton.BackColor = System.Drawing.Color.DarkGray
        resources.ApplyResources(Me.PrintScheduleButton, "ButtonPrintTeacherSchedule")
        Me.PrintScheduleButton.Name = "ButtonPrintTeacherSchedule"
        Me.PrintScheduleButton.UseVisualStyleBackColor = True
        '
        'TextBoxTeacherNumber
        '
        Me.TeacherNumberBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.TeacherNumberBox, "TextBoxTeacherNumber")
        Me.TeacherNumberBox.Name = "TextBoxTeacherNumber"
        Me.TeacherNumberBox.ReadOnly = True
        '
        'Panel2
        '
        Me.DetailsPanel.BackColor = System.Drawing.Color.White
        Me.DetailsPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DetailsPanel.Controls.Add(Me.PrintScheduleButton)
        Me.DetailsPanel.Controls.Add(Me.InstrumentsLabel)
        Me.DetailsPanel.Controls.Add(Me.TeacherNameBox)
        Me.DetailsPanel.Controls.Add(Me.CopyNumberButton)
        Me.DetailsPanel.Controls.Add(Me.ViewProfileButton)
        Me.DetailsPanel.Controls.Add(Me.TeacherNumberBox)
        Me.DetailsPanel.Controls.Add(Me.CopyNameButton)
        Me.DetailsPanel.Controls.Add(Me.InstrumentListBox)
        resources.ApplyResources(Me.DetailsPanel, "Panel2")
        Me.DetailsPanel.Name = "Panel2"
        '
        'Label3
        '
        Me.InstrumentsLabel.BackColor = System.Drawing.Color.SandyBrown
        Me.InstrumentsLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.InstrumentsLabel, "Label3")
        Me.InstrumentsLabel.ForeColor = System.Drawing.Color.Black
        Me.InstrumentsLabel.Name = "Label3"
        '
        'TeacherSummaryWithSchedule
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.DetailsPanel)
        Me.Name = "TeacherSummaryWithSchedule"
        resources.ApplyResources(Me, "$this")
        Me.DetailsPanel.ResumeLayout(False)
        Me.DetailsPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CopyNameButton As System.Windows.Forms.Button
    Friend WithEvents ViewProfileButton As System.Windows.Forms.Button
    Friend WithEvents InstrumentListBox As System.Windows.Forms.ListBox
    Friend WithEvents TeacherNameBox As System.Windows.Forms.TextBox
    Friend WithEvents CopyNumberButton As System.Windows.Forms.Button
    Friend WithEvents TeacherNumberBox As System.Windows.Forms.TextBox
    Friend WithEvents PrintScheduleButton As System.Windows.Forms.Button
    Friend WithEvents DetailsPanel As System.Windows.Forms.Panel
    Friend WithEvents InstrumentsLabel As System.Windows.Forms.Label

End Class
