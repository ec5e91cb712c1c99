<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DatabaseSourceForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DatabaseSourceForm))
        Me.FileNameTextBox = New System.Windows.Forms.TextBox
        Me.FileNameLabel = New System.Windows.Forms.Label
        Me.SourceGroupBox = New System.Windows.Forms.GroupBox
        Me.CreateDatabaseButton = New System.Windows.Forms.Button
        Me.ChangeSourceButton = New System.Windows.Forms.Button
        Me.LocationNameTextBox = New System.Windows.Forms.TextBox
        Me.LocationNameLabel = New System.Windows.Forms.Label
        Me.SourceFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.CancelDialogButton = New System.Windows.Forms.Button
        Me.OkButton = New System.Windows.Forms.Button
        Me.LoadWorker = New System.ComponentModel.BackgroundWorker
        Me.HelpTextProvider = New System.Windows.Forms.HelpProvider
        Me.SourceGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'FileNameTextBox
        '
        resources.ApplyResources(Me.FileNameTextBox, "TextBoxFileName")
        Me.FileNameTextBox.Name = "TextBoxFileName"
        '
        'FileNameLabel
        '
        resources.ApplyResources(Me.FileNameLabel, "Label3")
        Me.FileNameLabel.Name = "Label3"
        '
        'SourceGroupBox
        '
        resources.ApplyResources(Me.SourceGroupBox, "GroupBox2")
        Me.SourceGroupBox.Controls.Add(Me.CreateDatabaseButton)
        Me.SourceGroupBox.Controls.Add(Me.ChangeSourceButton)
        Me.SourceGroupBox.Controls.Add(Me.LocationNameTextBox)
        Me.SourceGroupBox.Controls.Add(Me.LocationNameLabel)
        Me.SourceGroupBox.Controls.Add(Me.FileNameTextBox)
        Me.SourceGroupBox.Controls.Add(Me.FileNameLabel)
        Me.SourceGroupBox.Name = "GroupBox2"
        Me.SourceGroupBox.TabStop = False
        '
        'CreateDatabaseButton
        '
        resources.ApplyResources(Me.CreateDatabaseButton, "ButtonCreateNewDatabase")
        Me.CreateDatabaseButton.Name = "ButtonCreateNewDatabase"
        '
        'ChangeSourceButton
        '
        resources.ApplyResources(Me.ChangeSourceButton, "ButtonChangeSource")
        Me.ChangeSourceButton.Name = "ButtonChangeSource"
        '
        'LocationNameTextBox
        '
        resources.ApplyResources(Me.LocationNameTextBox, "TextBoxLocationName")
        Me.LocationNameTextBox.Name = "TextBoxLocationName"
        '
        'LocationNameLabel
        '
        resources.ApplyResources(Me.LocationNameLabel, "Label4")
        Me.LocationNameLabel.Name = "Label4"
        '
        'CancelDialogButton
        '
        resources.ApplyResources(Me.CancelDialogButton, "ButtonCancel")
        Me.CancelDialogButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelDialogButton.Name = "ButtonCancel"
        '
        'OkButton
        '
        resources.ApplyResources(Me.OkButton, "ButtonOK")
        Me.OkButton.Name = "ButtonOK"
        '
        'DatabaseSourceForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelDialogButton
        Me.Controls.Add(Me.SourceGroupBox)
        Me.Controls.Add(Me.CancelDialogButton)
        Me.Controls.Add(Me.OkButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "jLogin"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SourceGroupBox.ResumeLayout(False)
        Me.SourceGroupBox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FileNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FileNameLabel As System.Windows.Forms.Label
    Friend WithEvents SourceGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ChangeSourceButton As System.Windows.Forms.Button
    Friend WithEvents LocationNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents LocationNameLabel As System.Windows.Forms.Label
    Friend WithEvents SourceFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents CancelDialogButton As System.Windows.Forms.Button
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents LoadWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents HelpTextProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents CreateDatabaseButton As System.Windows.Forms.Button
End Class
