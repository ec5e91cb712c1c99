<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StartTimePicker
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StartTimePicker))
        Me.StartTimeInput = New System.Windows.Forms.DateTimePicker
        Me.SuspendLayout()
        '
        'StartTimeInput
        '
        resources.ApplyResources(Me.StartTimeInput, "DTPStartTime")
        Me.StartTimeInput.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.StartTimeInput.Name = "DTPStartTime"
        Me.StartTimeInput.ShowUpDown = True
        Me.StartTimeInput.Value = New Date(2004, 6, 25, 15, 30, 0, 0)
        '
        'StartTimePicker
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.StartTimeInput)
        Me.Name = "Start_Time"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StartTimeInput As System.Windows.Forms.DateTimePicker

End Class
