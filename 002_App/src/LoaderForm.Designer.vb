<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LoaderForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LoaderForm))
        Me.ProgressIndicator = New System.Windows.Forms.ProgressBar()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.Worker = New System.ComponentModel.BackgroundWorker()
        Me.LogoBox = New System.Windows.Forms.PictureBox()
        Me.LocationBox = New System.Windows.Forms.RichTextBox()
        Me.ContentPanel = New System.Windows.Forms.Panel()
        CType(Me.LogoBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContentPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ProgressIndicator
        '
        Me.ProgressIndicator.ForeColor = System.Drawing.Color.SeaGreen
        resources.ApplyResources(Me.ProgressIndicator, "ProgressBar1")
        Me.ProgressIndicator.Name = "ProgressBar1"
        '
        'CancelButton
        '
        resources.ApplyResources(Me.CancelButton, "ButtonCancel")
        Me.CancelButton.Name = "ButtonCancel"
        Me.CancelButton.TabStop = False
        '
        'Worker
        '
        Me.Worker.WorkerReportsProgress = True
        Me.Worker.WorkerSupportsCancellation = True
        '
        'LogoBox
        '
        Me.LogoBox.Image = ImageResources.amalogo1
        resources.ApplyResources(Me.LogoBox, "PictureBox1")
        Me.LogoBox.Name = "PictureBox1"
        Me.LogoBox.TabStop = False
        '
        'LocationBox
        '
        Me.LocationBox.BackColor = System.Drawing.Color.FloralWhite
        Me.LocationBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.LocationBox, "RichTextBoxLocation")
        Me.LocationBox.Name = "RichTextBoxLocation"
        Me.LocationBox.ReadOnly = True
        '
        'ContentPanel
        '
        Me.ContentPanel.BackColor = System.Drawing.Color.FloralWhite
        Me.ContentPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ContentPanel.Controls.Add(Me.LocationBox)
        Me.ContentPanel.Controls.Add(Me.CancelButton)
        Me.ContentPanel.Controls.Add(Me.LogoBox)
        Me.ContentPanel.Controls.Add(Me.ProgressIndicator)
        resources.ApplyResources(Me.ContentPanel, "Panel1")
        Me.ContentPanel.Name = "Panel1"
        '
        'LoaderForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.ContentPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LoaderForm"
        Me.ShowInTaskbar = False
        CType(Me.LogoBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContentPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ProgressIndicator As System.Windows.Forms.ProgressBar
    Friend Shadows WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents Worker As System.ComponentModel.BackgroundWorker
    Friend WithEvents LogoBox As System.Windows.Forms.PictureBox
    Friend WithEvents LocationBox As System.Windows.Forms.RichTextBox
    Friend WithEvents ContentPanel As System.Windows.Forms.Panel
End Class
