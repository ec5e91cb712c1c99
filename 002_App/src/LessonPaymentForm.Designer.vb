<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LessonPaymentForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LessonPaymentForm))
        Me.GroupBoxPaymentHistory = New System.Windows.Forms.GroupBox()
        Me.FlexGridLessonPaymentHistory = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBoxLessonList = New System.Windows.Forms.GroupBox()
        Me.FlexGridLessonList = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBoxPaymentChart = New System.Windows.Forms.GroupBox()
        Me.FlexGridPaymentChart = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.LabelStudentName = New System.Windows.Forms.Label()
        Me.LabelTitle = New System.Windows.Forms.Label()
        Me.LabelTotalPayment = New System.Windows.Forms.Label()
        Me.LabelCaption2 = New System.Windows.Forms.Label()
        Me.LabelLessonDate = New System.Windows.Forms.Label()
        Me.LabelLessonA = New System.Windows.Forms.Label()
        Me.LabelLessonNumberA = New System.Windows.Forms.Label()
        Me.PanelLessonInfo = New System.Windows.Forms.Panel()
        Me.LabelCaption5 = New System.Windows.Forms.Label()
        Me.LabelLessonNumberB = New System.Windows.Forms.Label()
        Me.LabelBillFromDate = New System.Windows.Forms.Label()
        Me.LabelLessonB = New System.Windows.Forms.Label()
        Me.LabelLessonNumberC = New System.Windows.Forms.Label()
        Me.LabelCaption10 = New System.Windows.Forms.Label()
        Me.LabelLessonC = New System.Windows.Forms.Label()
        Me.RadioButtonSecond = New System.Windows.Forms.RadioButton()
        Me.RadioButtonFirst = New System.Windows.Forms.RadioButton()
        Me.PanelPaymentSummary = New System.Windows.Forms.Panel()
        Me.LabelCaption3 = New System.Windows.Forms.Label()
        Me.ButtonConfirm = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.GroupBoxPaymentHistory.SuspendLayout()
        CType(Me.FlexGridLessonPaymentHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxLessonList.SuspendLayout()
        CType(Me.FlexGridLessonList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxPaymentChart.SuspendLayout()
        CType(Me.FlexGridPaymentChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLessonInfo.SuspendLayout()
        Me.PanelPaymentSummary.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxPaymentHistory
        '
        Me.GroupBoxPaymentHistory.Controls.Add(Me.FlexGridLessonPaymentHistory)
        resources.ApplyResources(Me.GroupBoxPaymentHistory, "GroupBoxPaymentHistory")
        Me.GroupBoxPaymentHistory.Name = "GroupBoxPaymentHistory"
        Me.GroupBoxPaymentHistory.TabStop = False
        '
        'FlexGridLessonPaymentHistory
        '
        resources.ApplyResources(Me.FlexGridLessonPaymentHistory, "C1FlexGridLessonPaymentHistory")
        Me.FlexGridLessonPaymentHistory.Name = "C1FlexGridLessonPaymentHistory"
        Me.FlexGridLessonPaymentHistory.Rows.Count = 9
        Me.FlexGridLessonPaymentHistory.Rows.DefaultSize = 18
        Me.FlexGridLessonPaymentHistory.StyleInfo = resources.GetString("C1FlexGridLessonPaymentHistory.StyleInfo")
        '
        'GroupBoxLessonList
        '
        Me.GroupBoxLessonList.Controls.Add(Me.FlexGridLessonList)
        resources.ApplyResources(Me.GroupBoxLessonList, "GroupBoxLessonList")
        Me.GroupBoxLessonList.Name = "GroupBoxLessonList"
        Me.GroupBoxLessonList.TabStop = False
        '
        'FlexGridLessonList
        '
        Me.FlexGridLessonList.AllowEditing = False
        resources.ApplyResources(Me.FlexGridLessonList, "C1FlexGridLessonList")
        Me.FlexGridLessonList.ExtendLastCol = True
        Me.FlexGridLessonList.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.FlexGridLessonList.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.FlexGridLessonList.Name = "C1FlexGridLessonList"
        Me.FlexGridLessonList.Rows.Count = 4
        Me.FlexGridLessonList.Rows.DefaultSize = 17
        '
        'GroupBoxPaymentChart
        '
        Me.GroupBoxPaymentChart.Controls.Add(Me.FlexGridPaymentChart)
        resources.ApplyResources(Me.GroupBoxPaymentChart, "GroupBox1")
        Me.GroupBoxPaymentChart.Name = "GroupBox1"
        Me.GroupBoxPaymentChart.TabStop = False
        '
        'FlexGridPaymentChart
        '
        Me.FlexGridPaymentChart.AllowEditing = False
        resources.ApplyResources(Me.FlexGridPaymentChart, "C1FlexGridPaymentChart")
        Me.FlexGridPaymentChart.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.FlexGridPaymentChart.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.FlexGridPaymentChart.Name = "C1FlexGridPaymentChart"
        Me.FlexGridPaymentChart.Rows.Count = 10
        Me.FlexGridPaymentChart.Rows.DefaultSize = 17
        '
        'LabelStudentName
        '
        resources.ApplyResources(Me.LabelStudentName, "LabelStudentName")
        Me.LabelStudentName.Name = "LabelStudentName"
        '
        'LabelTitle
        '
        resources.ApplyResources(Me.LabelTitle, "Label1")
        Me.LabelTitle.Name = "Label1"
        '
        'LabelTotalPayment
        '
        resources.ApplyResources(Me.LabelTotalPayment, "LabelTotalPayment")
        Me.LabelTotalPayment.Name = "LabelTotalPayment"
        '
        'LabelCaption2
        '
        resources.ApplyResources(Me.LabelCaption2, "Label2")
        Me.LabelCaption2.Name = "Label2"
        '
        'LabelLessonDate
        '
        resources.ApplyResources(Me.LabelLessonDate, "LabelLessonDate")
        Me.LabelLessonDate.BackColor = System.Drawing.Color.White
        Me.LabelLessonDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelLessonDate.Name = "LabelLessonDate"
        '
        'LabelLessonA
        '
        resources.ApplyResources(Me.LabelLessonA, "LabelLessonA")
        Me.LabelLessonA.Name = "LabelLessonA"
        '
        'LabelLessonNumberA
        '
        resources.ApplyResources(Me.LabelLessonNumberA, "LabelLessonNumberA")
        Me.LabelLessonNumberA.BackColor = System.Drawing.Color.White
        Me.LabelLessonNumberA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelLessonNumberA.Name = "LabelLessonNumberA"
        '
        'PanelLessonInfo
        '
        Me.PanelLessonInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelLessonInfo.Controls.Add(Me.LabelCaption5)
        Me.PanelLessonInfo.Controls.Add(Me.LabelLessonNumberB)
        Me.PanelLessonInfo.Controls.Add(Me.LabelBillFromDate)
        Me.PanelLessonInfo.Controls.Add(Me.LabelLessonB)
        Me.PanelLessonInfo.Controls.Add(Me.LabelCaption2)
        Me.PanelLessonInfo.Controls.Add(Me.LabelLessonNumberA)
        Me.PanelLessonInfo.Controls.Add(Me.LabelLessonDate)
        Me.PanelLessonInfo.Controls.Add(Me.LabelLessonA)
        resources.ApplyResources(Me.PanelLessonInfo, "Panel1")
        Me.PanelLessonInfo.Name = "Panel1"
        '
        'LabelCaption5
        '
        resources.ApplyResources(Me.LabelCaption5, "Label5")
        Me.LabelCaption5.Name = "Label5"
        '
        'LabelLessonNumberB
        '
        resources.ApplyResources(Me.LabelLessonNumberB, "LabelLessonNumberB")
        Me.LabelLessonNumberB.BackColor = System.Drawing.Color.White
        Me.LabelLessonNumberB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelLessonNumberB.Name = "LabelLessonNumberB"
        '
        'LabelBillFromDate
        '
        resources.ApplyResources(Me.LabelBillFromDate, "LabelBillFromDate")
        Me.LabelBillFromDate.BackColor = System.Drawing.Color.White
        Me.LabelBillFromDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelBillFromDate.Name = "LabelBillFromDate"
        '
        'LabelLessonB
        '
        resources.ApplyResources(Me.LabelLessonB, "LabelLessonB")
        Me.LabelLessonB.Name = "LabelLessonB"
        '
        'LabelLessonNumberC
        '
        resources.ApplyResources(Me.LabelLessonNumberC, "LabelLessonNumberC")
        Me.LabelLessonNumberC.BackColor = System.Drawing.Color.White
        Me.LabelLessonNumberC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelLessonNumberC.Name = "LabelLessonNumberC"
        '
        'LabelCaption10
        '
        resources.ApplyResources(Me.LabelCaption10, "Label10")
        Me.LabelCaption10.BackColor = System.Drawing.Color.White
        Me.LabelCaption10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelCaption10.Name = "Label10"
        '
        'LabelLessonC
        '
        resources.ApplyResources(Me.LabelLessonC, "LabelLessonC")
        Me.LabelLessonC.Name = "LabelLessonC"
        '
        'RadioButtonSecond
        '
        resources.ApplyResources(Me.RadioButtonSecond, "RadioButton2")
        Me.RadioButtonSecond.Name = "RadioButton2"
        Me.RadioButtonSecond.UseVisualStyleBackColor = True
        '
        'RadioButtonFirst
        '
        resources.ApplyResources(Me.RadioButtonFirst, "RadioButton1")
        Me.RadioButtonFirst.Checked = True
        Me.RadioButtonFirst.Name = "RadioButton1"
        Me.RadioButtonFirst.TabStop = True
        Me.RadioButtonFirst.UseVisualStyleBackColor = True
        '
        'PanelPaymentSummary
        '
        Me.PanelPaymentSummary.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelPaymentSummary.Controls.Add(Me.LabelCaption3)
        Me.PanelPaymentSummary.Controls.Add(Me.LabelLessonNumberC)
        Me.PanelPaymentSummary.Controls.Add(Me.LabelCaption10)
        Me.PanelPaymentSummary.Controls.Add(Me.LabelLessonC)
        resources.ApplyResources(Me.PanelPaymentSummary, "Panel2")
        Me.PanelPaymentSummary.Name = "Panel2"
        '
        'LabelCaption3
        '
        resources.ApplyResources(Me.LabelCaption3, "Label3")
        Me.LabelCaption3.Name = "Label3"
        '
        'ButtonConfirm
        '
        resources.ApplyResources(Me.ButtonConfirm, "Button1")
        Me.ButtonConfirm.Name = "Button1"
        Me.ButtonConfirm.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'LessonPaymentForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonConfirm)
        Me.Controls.Add(Me.PanelPaymentSummary)
        Me.Controls.Add(Me.PanelLessonInfo)
        Me.Controls.Add(Me.LabelTotalPayment)
        Me.Controls.Add(Me.LabelTitle)
        Me.Controls.Add(Me.RadioButtonSecond)
        Me.Controls.Add(Me.LabelStudentName)
        Me.Controls.Add(Me.RadioButtonFirst)
        Me.Controls.Add(Me.GroupBoxPaymentChart)
        Me.Controls.Add(Me.GroupBoxLessonList)
        Me.Controls.Add(Me.GroupBoxPaymentHistory)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ViewPaymentHistory"
        Me.GroupBoxPaymentHistory.ResumeLayout(False)
        CType(Me.FlexGridLessonPaymentHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxLessonList.ResumeLayout(False)
        CType(Me.FlexGridLessonList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxPaymentChart.ResumeLayout(False)
        CType(Me.FlexGridPaymentChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLessonInfo.ResumeLayout(False)
        Me.PanelLessonInfo.PerformLayout()
        Me.PanelPaymentSummary.ResumeLayout(False)
        Me.PanelPaymentSummary.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBoxPaymentHistory As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxLessonList As System.Windows.Forms.GroupBox
    Friend WithEvents FlexGridLessonList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents FlexGridLessonPaymentHistory As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents GroupBoxPaymentChart As System.Windows.Forms.GroupBox
    Friend WithEvents FlexGridPaymentChart As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents LabelStudentName As System.Windows.Forms.Label
    Friend WithEvents LabelTitle As System.Windows.Forms.Label
    Friend WithEvents LabelTotalPayment As System.Windows.Forms.Label
    Friend WithEvents LabelCaption2 As System.Windows.Forms.Label
    Friend WithEvents LabelLessonDate As System.Windows.Forms.Label
    Friend WithEvents LabelLessonA As System.Windows.Forms.Label
    Friend WithEvents LabelLessonNumberA As System.Windows.Forms.Label
    Friend WithEvents PanelLessonInfo As System.Windows.Forms.Panel
    Friend WithEvents LabelCaption5 As System.Windows.Forms.Label
    Friend WithEvents LabelLessonNumberB As System.Windows.Forms.Label
    Friend WithEvents LabelBillFromDate As System.Windows.Forms.Label
    Friend WithEvents LabelLessonB As System.Windows.Forms.Label
    Friend WithEvents RadioButtonSecond As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonFirst As System.Windows.Forms.RadioButton
    Friend WithEvents LabelLessonNumberC As System.Windows.Forms.Label
    Friend WithEvents LabelCaption10 As System.Windows.Forms.Label
    Friend WithEvents LabelLessonC As System.Windows.Forms.Label
    Friend WithEvents PanelPaymentSummary As System.Windows.Forms.Panel
    Friend WithEvents LabelCaption3 As System.Windows.Forms.Label
    Friend WithEvents ButtonConfirm As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
End Class
