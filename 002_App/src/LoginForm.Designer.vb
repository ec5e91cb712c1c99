<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LoginForm
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LoginForm))
        Me.GroupBoxLogIn = New System.Windows.Forms.GroupBox
        Me.CheckBoxReadOnly = New System.Windows.Forms.CheckBox
        Me.ButtonLogIn = New System.Windows.Forms.Button
        Me.TextBoxPassword = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextBoxUserId = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.LabelDbPath = New System.Windows.Forms.Label
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.GroupBoxPasswordChange = New System.Windows.Forms.GroupBox
        Me.ButtonSetPassword = New System.Windows.Forms.Button
        Me.TextBoxNewPassword2 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBoxNewPassword1 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBoxLogIn.SuspendLayout()
        Me.GroupBoxPasswordChange.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxLogIn
        '
        Me.GroupBoxLogIn.Controls.Add(Me.CheckBoxReadOnly)
        Me.GroupBoxLogIn.Controls.Add(Me.ButtonLogIn)
        Me.GroupBoxLogIn.Controls.Add(Me.TextBoxPassword)
        Me.GroupBoxLogIn.Controls.Add(Me.Label4)
        Me.GroupBoxLogIn.Controls.Add(Me.TextBoxUserId)
        Me.GroupBoxLogIn.Controls.Add(Me.Label3)
        resources.ApplyResources(Me.GroupBoxLogIn, "GroupBoxLogIn")
        Me.GroupBoxLogIn.Name = "GroupBoxLogIn"
        Me.GroupBoxLogIn.TabStop = False
        '
        'CheckBoxReadOnly
        '
        resources.ApplyResources(Me.CheckBoxReadOnly, "CheckBoxReadOnly")
        Me.CheckBoxReadOnly.Name = "CheckBoxReadOnly"
        Me.CheckBoxReadOnly.UseVisualStyleBackColor = True
        '
        'ButtonLogIn
        '
        resources.ApplyResources(Me.ButtonLogIn, "ButtonLogIn")
        Me.ButtonLogIn.Name = "ButtonLogIn"
        '
        'TextBoxPassword
        '
        resources.ApplyResources(Me.TextBoxPassword, "TextBoxPassword")
        Me.TextBoxPassword.Name = "TextBoxPassword"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'TextBoxUserId
        '
        resources.ApplyResources(Me.TextBoxUserId, "TextBoxUserID")
        Me.TextBoxUserId.Name = "TextBoxUserID"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'LabelDbPath
        '
        resources.ApplyResources(Me.LabelDbPath, "LabelDBPath")
        Me.LabelDbPath.Name = "LabelDBPath"
        '
        'GroupBoxPasswordChange
        '
        Me.GroupBoxPasswordChange.Controls.Add(Me.ButtonSetPassword)
        Me.GroupBoxPasswordChange.Controls.Add(Me.TextBoxNewPassword2)
        Me.GroupBoxPasswordChange.Controls.Add(Me.Label1)
        Me.GroupBoxPasswordChange.Controls.Add(Me.TextBoxNewPassword1)
        Me.GroupBoxPasswordChange.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.GroupBoxPasswordChange, "GroupBoxPasswordChange")
        Me.GroupBoxPasswordChange.Name = "GroupBoxPasswordChange"
        Me.GroupBoxPasswordChange.TabStop = False
        '
        'ButtonSetPassword
        '
        resources.ApplyResources(Me.ButtonSetPassword, "ButtonSetPassword")
        Me.ButtonSetPassword.Name = "ButtonSetPassword"
        '
        'TextBoxNewPassword2
        '
        resources.ApplyResources(Me.TextBoxNewPassword2, "TextBoxNewPassword2")
        Me.TextBoxNewPassword2.Name = "TextBoxNewPassword2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'TextBoxNewPassword1
        '
        resources.ApplyResources(Me.TextBoxNewPassword1, "TextBoxNewPassword1")
        Me.TextBoxNewPassword1.Name = "TextBoxNewPassword1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'LoginForm
        '
        Me.AcceptButton = Me.ButtonLogIn
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.Controls.Add(Me.GroupBoxPasswordChange)
        Me.Controls.Add(Me.LabelDbPath)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.GroupBoxLogIn)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dg_sc_pw"
        Me.HelpProvider1.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
        Me.ShowInTaskbar = False
        Me.GroupBoxLogIn.ResumeLayout(False)
        Me.GroupBoxLogIn.PerformLayout()
        Me.GroupBoxPasswordChange.ResumeLayout(False)
        Me.GroupBoxPasswordChange.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBoxLogIn As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonLogIn As System.Windows.Forms.Button
    Friend WithEvents TextBoxPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBoxUserId As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxReadOnly As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents LabelDbPath As System.Windows.Forms.Label
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents GroupBoxPasswordChange As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonSetPassword As System.Windows.Forms.Button
    Friend WithEvents TextBoxNewPassword2 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxNewPassword1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
