<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HelpMessagePanel
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HelpMessagePanel))
        Me.RolloverPanel = New System.Windows.Forms.Panel()
        Me.BodyPanel = New System.Windows.Forms.Panel()
        Me.HelpMessageBox = New System.Windows.Forms.RichTextBox()
        Me.IconPanel = New System.Windows.Forms.Panel()
        Me.HelpIconBox = New System.Windows.Forms.PictureBox()
        Me.RolloverPanel.SuspendLayout()
        Me.BodyPanel.SuspendLayout()
        Me.IconPanel.SuspendLayout()
        CType(Me.HelpIconBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RolloverPanel
        '
        Me.RolloverPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RolloverPanel.Controls.Add(Me.BodyPanel)
        resources.ApplyResources(Me.RolloverPanel, "PanelHelpRollover")
        Me.RolloverPanel.Name = "PanelHelpRollover"
        '
        'BodyPanel
        '
        Me.BodyPanel.Controls.Add(Me.HelpMessageBox)
        Me.BodyPanel.Controls.Add(Me.IconPanel)
        resources.ApplyResources(Me.BodyPanel, "Panel1")
        Me.BodyPanel.Name = "Panel1"
        '
        'HelpMessageBox
        '
        Me.HelpMessageBox.BackColor = System.Drawing.Color.White
        Me.HelpMessageBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HelpMessageBox.DetectUrls = False
        resources.ApplyResources(Me.HelpMessageBox, "RichTextBoxHelpMessage")
        Me.HelpMessageBox.ForeColor = System.Drawing.Color.Black
        Me.HelpMessageBox.Name = "RichTextBoxHelpMessage"
        Me.HelpMessageBox.ReadOnly = True
        '
        'IconPanel
        '
        Me.IconPanel.BackColor = System.Drawing.Color.Gainsboro
        Me.IconPanel.Controls.Add(Me.HelpIconBox)
        resources.ApplyResources(Me.IconPanel, "Panel2")
        Me.IconPanel.Name = "Panel2"
        '
        'HelpIconBox
        '
        Me.HelpIconBox.BackColor = System.Drawing.Color.White
        Me.HelpIconBox.BackgroundImage = ImageResources.Help_16x16
        resources.ApplyResources(Me.HelpIconBox, "PictureBoxHelpIcon")
        Me.HelpIconBox.Name = "PictureBoxHelpIcon"
        Me.HelpIconBox.TabStop = False
        '
        'HelpMessagePanel
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.RolloverPanel)
        Me.Name = "HelpRollover"
        resources.ApplyResources(Me, "$this")
        Me.RolloverPanel.ResumeLayout(False)
        Me.BodyPanel.ResumeLayout(False)
        Me.IconPanel.ResumeLayout(False)
        CType(Me.HelpIconBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RolloverPanel As System.Windows.Forms.Panel
    Friend WithEvents HelpMessageBox As System.Windows.Forms.RichTextBox
    Friend WithEvents HelpIconBox As System.Windows.Forms.PictureBox
    Friend WithEvents BodyPanel As System.Windows.Forms.Panel
    Friend WithEvents IconPanel As System.Windows.Forms.Panel

End Class
