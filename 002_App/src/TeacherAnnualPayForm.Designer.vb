<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TeacherAnnualPayForm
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TeacherAnnualPayForm))
        Me.ProduceReportButton = New System.Windows.Forms.Button()
        Me.TeacherListGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.TeacherSelectGroup = New System.Windows.Forms.GroupBox()
        Me.TeacherSelect = New TeacherListControl()
        Me.RemoveAllButton = New System.Windows.Forms.Button()
        Me.RemoveTeacherButton = New System.Windows.Forms.Button()
        Me.AddTeacherButton = New System.Windows.Forms.Button()
        Me.TeacherListGroup = New System.Windows.Forms.GroupBox()
        Me.AddAllButton = New System.Windows.Forms.Button()
        Me.HeaderLabel = New System.Windows.Forms.Label()
        Me.ActionGroup = New System.Windows.Forms.GroupBox()
        Me.YearGroup = New System.Windows.Forms.GroupBox()
        Me.YearEdit = New C1.Win.C1Input.C1NumericEdit()
        Me.AnnualPayReport = New C1.Win.C1Report.C1Report()
        Me.HelpProvider = New System.Windows.Forms.HelpProvider()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.TeacherListGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TeacherSelectGroup.SuspendLayout()
        Me.TeacherListGroup.SuspendLayout()
        Me.ActionGroup.SuspendLayout()
        Me.YearGroup.SuspendLayout()
        CType(Me.YearEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AnnualPayReport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButtonProduceReport
        '
        resources.ApplyResources(Me.ProduceReportButton, "ButtonProduceReport")
        Me.ProduceReportButton.BackColor = System.Drawing.SystemColors.Control
        Me.ProduceReportButton.Name = "ButtonProduceReport"
        Me.ProduceReportButton.UseVisualStyleBackColor = False
        '
        'C1FlexGridTeacherList
        '
        resources.ApplyResources(Me.TeacherListGrid, "C1FlexGridTeacherList")
        Me.TeacherListGrid.ExtendLastCol = True
        Me.TeacherListGrid.Name = "C1FlexGridTeacherList"
        Me.TeacherListGrid.Rows.Count = 0
        Me.TeacherListGrid.Rows.DefaultSize = 17
        Me.TeacherListGrid.Rows.Fixed = 0
        '
        'ButtonClose
        '
        resources.ApplyResources(Me.CloseButton, "ButtonClose")
        Me.CloseButton.BackColor = System.Drawing.SystemColors.Control
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Name = "ButtonClose"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.TeacherSelectGroup, "GroupBox1")
        Me.TeacherSelectGroup.BackColor = System.Drawing.SystemColors.Control
        Me.TeacherSelectGroup.Controls.Add(Me.TeacherSelect)
        Me.TeacherSelectGroup.Name = "GroupBox1"
        Me.TeacherSelectGroup.TabStop = False
        '
        'UcTeacherSelect1
        '
        resources.ApplyResources(Me.TeacherSelect, "UcTeacherSelect1")
        Me.TeacherSelect.Name = "UcTeacherSelect1"
        Me.TeacherSelect.SelectedTeacher = Nothing
        Me.TeacherSelect.TeacherCountVisible = False
        Me.TeacherSelect.DisplayMode = 0
        Me.TeacherSelect.SelectedTeacherId = -1
        '
        'ButtonRemoveAll
        '
        Me.RemoveAllButton.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.RemoveAllButton, "ButtonRemoveAll")
        Me.RemoveAllButton.Name = "ButtonRemoveAll"
        Me.RemoveAllButton.UseVisualStyleBackColor = False
        '
        'ButtonRemoveTeacher
        '
        Me.RemoveTeacherButton.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.RemoveTeacherButton, "ButtonRemoveTeacher")
        Me.RemoveTeacherButton.Name = "ButtonRemoveTeacher"
        Me.RemoveTeacherButton.UseVisualStyleBackColor = False
        '
        'ButtonAddTeacher
        '
        Me.AddTeacherButton.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.AddTeacherButton, "ButtonAddTeacher")
        Me.AddTeacherButton.Name = "ButtonAddTeacher"
        Me.AddTeacherButton.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.TeacherListGroup, "GroupBox2")
        Me.TeacherListGroup.BackColor = System.Drawing.SystemColors.Control
        Me.TeacherListGroup.Controls.Add(Me.TeacherListGrid)
        Me.TeacherListGroup.Name = "GroupBox2"
        Me.TeacherListGroup.TabStop = False
        '
        'ButtonAddAll
        '
        Me.AddAllButton.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.AddAllButton, "ButtonAddAll")
        Me.AddAllButton.Name = "ButtonAddAll"
        Me.AddAllButton.UseVisualStyleBackColor = False
        '
        'Label2
        '
        resources.ApplyResources(Me.HeaderLabel, "Label2")
        Me.HeaderLabel.BackColor = System.Drawing.Color.AliceBlue
        Me.HeaderLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.HeaderLabel.Name = "Label2"
        '
        'GroupBox3
        '
        resources.ApplyResources(Me.ActionGroup, "GroupBox3")
        Me.ActionGroup.BackColor = System.Drawing.Color.Khaki
        Me.ActionGroup.Controls.Add(Me.AddTeacherButton)
        Me.ActionGroup.Controls.Add(Me.TeacherSelectGroup)
        Me.ActionGroup.Controls.Add(Me.RemoveTeacherButton)
        Me.ActionGroup.Controls.Add(Me.AddAllButton)
        Me.ActionGroup.Controls.Add(Me.RemoveAllButton)
        Me.ActionGroup.Controls.Add(Me.TeacherListGroup)
        Me.ActionGroup.Name = "GroupBox3"
        Me.ActionGroup.TabStop = False
        '
        'GroupBox4
        '
        Me.YearGroup.BackColor = System.Drawing.Color.Khaki
        Me.YearGroup.Controls.Add(Me.YearEdit)
        resources.ApplyResources(Me.YearGroup, "GroupBox4")
        Me.YearGroup.Name = "GroupBox4"
        Me.YearGroup.TabStop = False
        '
        'C1NumericEditYear
        '
        resources.ApplyResources(Me.YearEdit, "C1NumericEditYear")
        Me.YearEdit.Name = "C1NumericEditYear"
        '
        'C1ReportTeachersAnnualPayReport
        '
        Me.AnnualPayReport.ReportDefinition = resources.GetString("C1ReportTeachersAnnualPayReport.ReportDefinition")
        Me.AnnualPayReport.ReportName = "Teachers with Class List ED-20"
        '
        'Ed21AnnualPayRecordReport
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.RoyalBlue
        Me.CancelButton = Me.CloseButton
        Me.Controls.Add(Me.YearGroup)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.ActionGroup)
        Me.Controls.Add(Me.ProduceReportButton)
        Me.Controls.Add(Me.HeaderLabel)
        Me.Name = "Ed21AnnualPayRecordReport"
        CType(Me.TeacherListGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TeacherSelectGroup.ResumeLayout(False)
        Me.TeacherListGroup.ResumeLayout(False)
        Me.ActionGroup.ResumeLayout(False)
        Me.YearGroup.ResumeLayout(False)
        CType(Me.YearEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AnnualPayReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ProduceReportButton As System.Windows.Forms.Button
    Friend WithEvents TeacherListGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents TeacherSelect As TeacherListControl
    Friend WithEvents TeacherSelectGroup As System.Windows.Forms.GroupBox
    Friend WithEvents RemoveAllButton As System.Windows.Forms.Button
    Friend WithEvents RemoveTeacherButton As System.Windows.Forms.Button
    Friend WithEvents AddTeacherButton As System.Windows.Forms.Button
    Friend WithEvents TeacherListGroup As System.Windows.Forms.GroupBox
    Friend WithEvents AddAllButton As System.Windows.Forms.Button
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Friend WithEvents ActionGroup As System.Windows.Forms.GroupBox
    Friend WithEvents YearGroup As System.Windows.Forms.GroupBox
    Friend WithEvents YearEdit As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents AnnualPayReport As C1.Win.C1Report.C1Report
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
End Class
