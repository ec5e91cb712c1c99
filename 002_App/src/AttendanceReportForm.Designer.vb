<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AttendanceReportForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AttendanceReportForm))
        Me.PanelReportProgress = New System.Windows.Forms.Panel()
        Me.ProgressBarReports = New System.Windows.Forms.ProgressBar()
        Me.ButtonCancelReport = New System.Windows.Forms.Button()
        Me.LabelReportProgress = New System.Windows.Forms.Label()
        Me.ButtonGenerateList = New System.Windows.Forms.Button()
        Me.DateTimePickerMonth = New System.Windows.Forms.DateTimePicker()
        Me.C1Report1 = New C1.Win.C1Report.C1Report()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PanelReportProgress.SuspendLayout()
        CType(Me.C1Report1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelReportProgress
        '
        Me.PanelReportProgress.Controls.Add(Me.ProgressBarReports)
        Me.PanelReportProgress.Controls.Add(Me.ButtonCancelReport)
        Me.PanelReportProgress.Controls.Add(Me.LabelReportProgress)
        resources.ApplyResources(Me.PanelReportProgress, "PanelReportProgress")
        Me.PanelReportProgress.Name = "PanelReportProgress"
        '
        'ProgressBarReports
        '
        resources.ApplyResources(Me.ProgressBarReports, "ProgressBarReports")
        Me.ProgressBarReports.Name = "ProgressBarReports"
        '
        'ButtonCancelReport
        '
        resources.ApplyResources(Me.ButtonCancelReport, "ButtonCancelReport")
        Me.ButtonCancelReport.Name = "ButtonCancelReport"
        Me.ButtonCancelReport.UseVisualStyleBackColor = True
        '
        'LabelReportProgress
        '
        resources.ApplyResources(Me.LabelReportProgress, "LabelReportProgress")
        Me.LabelReportProgress.Name = "LabelReportProgress"
        '
        'ButtonGenerateList
        '
        resources.ApplyResources(Me.ButtonGenerateList, "ButtonGenerateList")
        Me.ButtonGenerateList.Name = "ButtonGenerateList"
        Me.ButtonGenerateList.UseVisualStyleBackColor = True
        '
        'DateTimePickerMonth
        '
        Me.DateTimePickerMonth.CalendarMonthBackground = System.Drawing.Color.White
        resources.ApplyResources(Me.DateTimePickerMonth, "DateTimePickerMonth")
        Me.DateTimePickerMonth.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePickerMonth.Name = "DateTimePickerMonth"
        '
        'C1Report1
        '
        Me.C1Report1.ReportDefinition = resources.GetString("C1Report1.ReportDefinition")
        Me.C1Report1.ReportName = "C1Report1"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'AttendanceReportForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DateTimePickerMonth)
        Me.Controls.Add(Me.ButtonGenerateList)
        Me.Controls.Add(Me.PanelReportProgress)
        Me.Name = "AttendanceReportForm"
        Me.PanelReportProgress.ResumeLayout(False)
        Me.PanelReportProgress.PerformLayout()
        CType(Me.C1Report1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelReportProgress As System.Windows.Forms.Panel
    Friend WithEvents ProgressBarReports As System.Windows.Forms.ProgressBar
    Friend WithEvents ButtonCancelReport As System.Windows.Forms.Button
    Friend WithEvents LabelReportProgress As System.Windows.Forms.Label
    Friend WithEvents ButtonGenerateList As System.Windows.Forms.Button
    Friend WithEvents DateTimePickerMonth As System.Windows.Forms.DateTimePicker
    Friend WithEvents C1Report1 As C1.Win.C1Report.C1Report
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
