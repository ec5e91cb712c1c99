<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LicenseSplashForm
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
    Friend WithEvents LabelVersion As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LicenseSplashForm))
        Me.LabelVersion = New System.Windows.Forms.Label()
        Me.CloseTimer = New System.Windows.Forms.Timer(Me.components)
        Me.EmailLabel = New System.Windows.Forms.Label()
        Me.ExpiryLabel = New System.Windows.Forms.Label()
        Me.SchoolNameLabel = New System.Windows.Forms.Label()
        Me.LicenseeNameLabel = New System.Windows.Forms.Label()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.LogoBox = New System.Windows.Forms.PictureBox()
        Me.CompanyNameLabel = New System.Windows.Forms.Label()
        Me.LicenseStatusLabel = New System.Windows.Forms.Label()
        Me.LicenseeInfoPanel = New System.Windows.Forms.Panel()
        Me.MainPanel = New System.Windows.Forms.Panel()
        CType(Me.LogoBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LicenseeInfoPanel.SuspendLayout()
        Me.MainPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelVersion
        '
        resources.ApplyResources(Me.LabelVersion, "LabelVersion")
        Me.LabelVersion.BackColor = System.Drawing.Color.Transparent
        Me.LabelVersion.Name = "LabelVersion"
        '
        'CloseTimer
        '
        '
        'EmailLabel
        '
        resources.ApplyResources(Me.EmailLabel, "LabelEmail")
        Me.EmailLabel.Name = "LabelEmail"
        '
        'ExpiryLabel
        '
        resources.ApplyResources(Me.ExpiryLabel, "LabelExpiry")
        Me.ExpiryLabel.Name = "LabelExpiry"
        '
        'SchoolNameLabel
        '
        resources.ApplyResources(Me.SchoolNameLabel, "LabelSchoolName")
        Me.SchoolNameLabel.Name = "LabelSchoolName"
        '
        'LicenseeNameLabel
        '
        resources.ApplyResources(Me.LicenseeNameLabel, "LabelLicenseeName")
        Me.LicenseeNameLabel.Name = "LabelLicenseeName"
        '
        'TitleLabel
        '
        resources.ApplyResources(Me.TitleLabel, "Label3")
        Me.TitleLabel.Name = "Label3"
        '
        'LogoBox
        '
        resources.ApplyResources(Me.LogoBox, "PictureBox1")
        Me.LogoBox.Name = "PictureBox1"
        Me.LogoBox.TabStop = False
        '
        'CompanyNameLabel
        '
        resources.ApplyResources(Me.CompanyNameLabel, "LabelCompanyName")
        Me.CompanyNameLabel.Name = "LabelCompanyName"
        '
        'LicenseStatusLabel
        '
        resources.ApplyResources(Me.LicenseStatusLabel, "LabelLicenseStatus")
        Me.LicenseStatusLabel.Name = "LabelLicenseStatus"
        '
        'LicenseeInfoPanel
        '
        Me.LicenseeInfoPanel.Controls.Add(Me.TitleLabel)
        Me.LicenseeInfoPanel.Controls.Add(Me.LicenseeNameLabel)
        Me.LicenseeInfoPanel.Controls.Add(Me.CompanyNameLabel)
        Me.LicenseeInfoPanel.Controls.Add(Me.SchoolNameLabel)
        Me.LicenseeInfoPanel.Controls.Add(Me.EmailLabel)
        resources.ApplyResources(Me.LicenseeInfoPanel, "PanelLicenseeInfo")
        Me.LicenseeInfoPanel.Name = "PanelLicenseeInfo"
        '
        'MainPanel
        '
        Me.MainPanel.BackColor = System.Drawing.Color.LightSteelBlue
        Me.MainPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MainPanel.Controls.Add(Me.LabelVersion)
        Me.MainPanel.Controls.Add(Me.LicenseStatusLabel)
        Me.MainPanel.Controls.Add(Me.LicenseeInfoPanel)
        Me.MainPanel.Controls.Add(Me.ExpiryLabel)
        resources.ApplyResources(Me.MainPanel, "Panel1")
        Me.MainPanel.Name = "Panel1"
        '
        'LicenseSplashForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ControlBox = False
        Me.Controls.Add(Me.MainPanel)
        Me.Controls.Add(Me.LogoBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SplashScreen"
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.TransparencyKey = System.Drawing.Color.White
        CType(Me.LogoBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LicenseeInfoPanel.ResumeLayout(False)
        Me.LicenseeInfoPanel.PerformLayout()
        Me.MainPanel.ResumeLayout(False)
        Me.MainPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LogoBox As System.Windows.Forms.PictureBox
    Friend WithEvents CloseTimer As System.Windows.Forms.Timer
    Friend WithEvents EmailLabel As System.Windows.Forms.Label
    Friend WithEvents ExpiryLabel As System.Windows.Forms.Label
    Friend WithEvents SchoolNameLabel As System.Windows.Forms.Label
    Friend WithEvents LicenseeNameLabel As System.Windows.Forms.Label
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents CompanyNameLabel As System.Windows.Forms.Label
    Friend WithEvents LicenseStatusLabel As System.Windows.Forms.Label
    Friend WithEvents LicenseeInfoPanel As System.Windows.Forms.Panel
    Friend WithEvents MainPanel As System.Windows.Forms.Panel
End Class
