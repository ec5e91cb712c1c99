<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StudentSelectionForm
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

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StudentSelectionForm))
    Me.CloseButton = New System.Windows.Forms.Button
    Me.SelectedStudentsGrid = New C1.Win.C1FlexGrid.C1FlexGrid
    Me.StudentsGroupBox = New System.Windows.Forms.GroupBox
    Me.LaunchPaymentButton = New System.Windows.Forms.Button
    Me.PromptLabel = New System.Windows.Forms.Label
    Me.HelpProvider = New System.Windows.Forms.HelpProvider
    Me.LaunchProfileButton = New System.Windows.Forms.Button
    CType(Me.SelectedStudentsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.StudentsGroupBox.SuspendLayout()
    Me.SuspendLayout()
    '
    'ButtonClose
    '
    resources.ApplyResources(Me.CloseButton, "ButtonClose")
    Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.CloseButton.Name = "ButtonClose"
    '
    'C1FlexGridSelectedStudentsList
    '
    Me.SelectedStudentsGrid.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.Rows
    Me.SelectedStudentsGrid.AllowEditing = False
    Me.SelectedStudentsGrid.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
    Me.SelectedStudentsGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
    Me.SelectedStudentsGrid.AutoGenerateColumns = False
    resources.ApplyResources(Me.SelectedStudentsGrid, "C1FlexGridSelectedStudentsList")
    Me.SelectedStudentsGrid.DropMode = C1.Win.C1FlexGrid.DropModeEnum.Manual
    Me.SelectedStudentsGrid.ExtendLastCol = True
    Me.SelectedStudentsGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
    Me.SelectedStudentsGrid.Name = "C1FlexGridSelectedStudentsList"
    Me.SelectedStudentsGrid.Rows.Count = 15
    Me.SelectedStudentsGrid.Rows.DefaultSize = 17
    Me.SelectedStudentsGrid.Rows.Fixed = 0
    Me.SelectedStudentsGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
    Me.SelectedStudentsGrid.StyleInfo = resources.GetString("C1FlexGridSelectedStudentsList.StyleInfo")
    '
    'GroupBox2
    '
    resources.ApplyResources(Me.StudentsGroupBox, "GroupBox2")
    Me.StudentsGroupBox.Controls.Add(Me.SelectedStudentsGrid)
    Me.StudentsGroupBox.Name = "GroupBox2"
    Me.StudentsGroupBox.TabStop = False
    '
    'ButtonLaunchFamilyPaymentMgr
    '
    resources.ApplyResources(Me.LaunchPaymentButton, "ButtonLaunchFamilyPaymentMgr")
    Me.LaunchPaymentButton.Name = "ButtonLaunchFamilyPaymentMgr"
    '
    'Label1
    '
    resources.ApplyResources(Me.PromptLabel, "Label1")
    Me.PromptLabel.Name = "Label1"
    '
    'ButtonLaunchFamilyProfile
    '
    resources.ApplyResources(Me.LaunchProfileButton, "ButtonLaunchFamilyProfile")
    Me.LaunchProfileButton.Name = "ButtonLaunchFamilyProfile"
    '
    'Graduation_Profile
    '
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CancelButton = Me.CloseButton
    Me.Controls.Add(Me.LaunchProfileButton)
    Me.Controls.Add(Me.PromptLabel)
    Me.Controls.Add(Me.LaunchPaymentButton)
    Me.Controls.Add(Me.CloseButton)
    Me.Controls.Add(Me.StudentsGroupBox)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
    Me.Name = "Graduation_Profile"
    Me.ShowInTaskbar = False
    CType(Me.SelectedStudentsGrid, System.ComponentModel.ISupportInitialize).EndInit()
    Me.StudentsGroupBox.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents CloseButton As System.Windows.Forms.Button
  Friend WithEvents SelectedStudentsGrid As C1.Win.C1FlexGrid.C1FlexGrid
  Friend WithEvents StudentsGroupBox As System.Windows.Forms.GroupBox
  Friend WithEvents LaunchPaymentButton As System.Windows.Forms.Button
  Friend WithEvents PromptLabel As System.Windows.Forms.Label
  Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
  Friend WithEvents LaunchProfileButton As System.Windows.Forms.Button
End Class
