<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LessonLengthPicker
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LessonLengthPicker))
        Me.LessonLengthComboBox = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'LessonLengthComboBox
        '
        resources.ApplyResources(Me.LessonLengthComboBox, "ComboBoxLessonLength")
        Me.LessonLengthComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LessonLengthComboBox.FormattingEnabled = True
        Me.LessonLengthComboBox.Name = "ComboBoxLessonLength"
        '
        'LessonLengthPicker
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.LessonLengthComboBox)
        Me.Name = "LessonLength"
        resources.ApplyResources(Me, "$this")
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LessonLengthComboBox As System.Windows.Forms.ComboBox

End Class
