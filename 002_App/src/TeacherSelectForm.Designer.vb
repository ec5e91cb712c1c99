Partial Class TeacherSelectForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TeacherSelectForm))
        Me.TeacherSelect = New TeacherListControl()
        Me.ButtonSelectTeacher = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.TeacherNameBox = New System.Windows.Forms.TextBox()
        Me.TeacherLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'TeacherSelect
        '
        resources.ApplyResources(Me.TeacherSelect, StringTable.GetString(239322))
        Me.TeacherSelect.Name = StringTable.GetString(239322)
        Me.TeacherSelect.SelectedTeacher = Nothing
        Me.TeacherSelect.TeacherCountVisible = True
        Me.TeacherSelect.DisplayMode = 0
        Me.TeacherSelect.SelectedTeacherId = -1
        '
        'ButtonSelectTeacher
        '
        resources.ApplyResources(Me.ButtonSelectTeacher, StringTable.GetString(57017))
        Me.ButtonSelectTeacher.Name = StringTable.GetString(57017)
        '
        'ButtonCancel
        '
        resources.ApplyResources(Me.ButtonCancel, StringTable.GetString(182))
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Name = StringTable.GetString(182)
        '
        'TeacherNameBox
        '
        resources.ApplyResources(Me.TeacherNameBox, StringTable.GetString(239351))
        Me.TeacherNameBox.Name = StringTable.GetString(239351)
        '
        'TeacherLabel
        '
        resources.ApplyResources(Me.TeacherLabel, StringTable.GetString(446))
        Me.TeacherLabel.Name = StringTable.GetString(446)
        '
        'TeacherSelectForm
        '
        Me.AcceptButton = Me.ButtonSelectTeacher
        resources.ApplyResources(Me, StringTable.GetString(509))
        Me.CancelButton = Me.ButtonCancel
        Me.Controls.Add(Me.TeacherLabel)
        Me.Controls.Add(Me.TeacherNameBox)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonSelectTeacher)
        Me.Controls.Add(Me.TeacherSelect)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringTable.GetString(239388)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents TeacherSelect As TeacherListControl
    Friend WithEvents ButtonSelectTeacher As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents TeacherLabel As System.Windows.Forms.Label
    Friend WithEvents TeacherNameBox As System.Windows.Forms.TextBox
End Class
