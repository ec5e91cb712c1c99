<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PaymentListForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PaymentListForm))
        Me.TableLayoutPanelPaymentStatus = New System.Windows.Forms.TableLayoutPanel
        Me.RadioButtonRegFee = New System.Windows.Forms.RadioButton
        Me.RadioButtonSetup = New System.Windows.Forms.RadioButton
        Me.RadioButtonCollected = New System.Windows.Forms.RadioButton
        Me.CheckBoxCreatePDCs = New System.Windows.Forms.CheckBox
        Me.GroupBoxStatus = New System.Windows.Forms.GroupBox
        Me.GroupBoxDays = New System.Windows.Forms.GroupBox
        Me.PanelDays = New System.Windows.Forms.Panel
        Me.RadioButtonAllDays = New System.Windows.Forms.RadioButton
        Me.RadioButtonSunday = New System.Windows.Forms.RadioButton
        Me.RadioButtonSaturday = New System.Windows.Forms.RadioButton
        Me.RadioButtonFriday = New System.Windows.Forms.RadioButton
        Me.RadioButtonThursday = New System.Windows.Forms.RadioButton
        Me.RadioButtonWednesday = New System.Windows.Forms.RadioButton
        Me.RadioButtonTuesday = New System.Windows.Forms.RadioButton
        Me.RadioButtonMonday = New System.Windows.Forms.RadioButton
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.ButtonGenerateList = New System.Windows.Forms.Button
        Me.PanelTitle = New System.Windows.Forms.Panel
        Me.LabelStatus = New System.Windows.Forms.Label
        Me.LabelTitle = New System.Windows.Forms.Label
        Me.C1FlexGridToBeCollected = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ButtonPrintReport = New System.Windows.Forms.Button
        Me.C1Report1 = New C1.Win.C1Report.C1Report
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.TableLayoutPanelPaymentStatus.SuspendLayout()
        Me.GroupBoxStatus.SuspendLayout()
        Me.GroupBoxDays.SuspendLayout()
        Me.PanelDays.SuspendLayout()
        Me.PanelTitle.SuspendLayout()
        CType(Me.C1FlexGridToBeCollected, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Report1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanelPaymentStatus
        '
        resources.ApplyResources(Me.TableLayoutPanelPaymentStatus, "TableLayoutPanelPaymentStatus")
        Me.TableLayoutPanelPaymentStatus.Controls.Add(Me.RadioButtonRegFee, 0, 0)
        Me.TableLayoutPanelPaymentStatus.Controls.Add(Me.RadioButtonSetup, 0, 1)
        Me.TableLayoutPanelPaymentStatus.Controls.Add(Me.RadioButtonCollected, 0, 3)
        Me.TableLayoutPanelPaymentStatus.Controls.Add(Me.CheckBoxCreatePDCs, 0, 4)
        Me.TableLayoutPanelPaymentStatus.Name = "TableLayoutPanelPaymentStatus"
        '
        'RadioButtonRegFee
        '
        resources.ApplyResources(Me.RadioButtonRegFee, "RadioButtonRegFee")
        Me.RadioButtonRegFee.Name = "RadioButtonRegFee"
        Me.RadioButtonRegFee.UseVisualStyleBackColor = True
        '
        'RadioButtonSetup
        '
        resources.ApplyResources(Me.RadioButtonSetup, "RadioButton2BSetup")
        Me.RadioButtonSetup.Name = "RadioButton2BSetup"
        Me.RadioButtonSetup.UseVisualStyleBackColor = True
        '
        'RadioButtonCollected
        '
        resources.ApplyResources(Me.RadioButtonCollected, "RadioButton2BCollected")
        Me.RadioButtonCollected.Checked = True
        Me.RadioButtonCollected.Name = "RadioButton2BCollected"
        Me.RadioButtonCollected.TabStop = True
        Me.RadioButtonCollected.UseVisualStyleBackColor = True
        '
        'CheckBoxCreatePDCs
        '
        resources.ApplyResources(Me.CheckBoxCreatePDCs, "CheckBoxCreatePDCs")
        Me.CheckBoxCreatePDCs.Checked = True
        Me.CheckBoxCreatePDCs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxCreatePDCs.Name = "CheckBoxCreatePDCs"
        Me.CheckBoxCreatePDCs.UseVisualStyleBackColor = True
        '
        'GroupBoxStatus
        '
        resources.ApplyResources(Me.GroupBoxStatus, "GroupBox2")
        Me.GroupBoxStatus.Controls.Add(Me.TableLayoutPanelPaymentStatus)
        Me.GroupBoxStatus.Name = "GroupBox2"
        Me.GroupBoxStatus.TabStop = False
        '
        'GroupBoxDays
        '
        resources.ApplyResources(Me.GroupBoxDays, "GroupBox4")
        Me.GroupBoxDays.Controls.Add(Me.PanelDays)
        Me.GroupBoxDays.Name = "GroupBox4"
        Me.GroupBoxDays.TabStop = False
        '
        'PanelDays
        '
        Me.PanelDays.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelDays.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelDays.Controls.Add(Me.RadioButtonAllDays)
        Me.PanelDays.Controls.Add(Me.RadioButtonSunday)
        Me.PanelDays.Controls.Add(Me.RadioButtonSaturday)
        Me.PanelDays.Controls.Add(Me.RadioButtonFriday)
        Me.PanelDays.Controls.Add(Me.RadioButtonThursday)
        Me.PanelDays.Controls.Add(Me.RadioButtonWednesday)
        Me.PanelDays.Controls.Add(Me.RadioButtonTuesday)
        Me.PanelDays.Controls.Add(Me.RadioButtonMonday)
        resources.ApplyResources(Me.PanelDays, "Panel2")
        Me.PanelDays.Name = "Panel2"
        '
        'RadioButtonAllDays
        '
        resources.ApplyResources(Me.RadioButtonAllDays, "RadioButtonAllDays")
        Me.RadioButtonAllDays.Name = "RadioButtonAllDays"
        Me.RadioButtonAllDays.UseVisualStyleBackColor = True
        '
        'RadioButtonSunday
        '
        resources.ApplyResources(Me.RadioButtonSunday, "RadioButtonSunday")
        Me.RadioButtonSunday.Name = "RadioButtonSunday"
        Me.RadioButtonSunday.UseVisualStyleBackColor = True
        '
        'RadioButtonSaturday
        '
        resources.ApplyResources(Me.RadioButtonSaturday, "RadioButtonSaturday")
        Me.RadioButtonSaturday.Name = "RadioButtonSaturday"
        Me.RadioButtonSaturday.UseVisualStyleBackColor = True
        '
        'RadioButtonFriday
        '
        resources.ApplyResources(Me.RadioButtonFriday, "RadioButtonFriday")
        Me.RadioButtonFriday.Name = "RadioButtonFriday"
        Me.RadioButtonFriday.UseVisualStyleBackColor = True
        '
        'RadioButtonThursday
        '
        resources.ApplyResources(Me.RadioButtonThursday, "RadioButtonThursday")
        Me.RadioButtonThursday.Name = "RadioButtonThursday"
        Me.RadioButtonThursday.UseVisualStyleBackColor = True
        '
        'RadioButtonWednesday
        '
        resources.ApplyResources(Me.RadioButtonWednesday, "RadioButtonWednesday")
        Me.RadioButtonWednesday.Name = "RadioButtonWednesday"
        Me.RadioButtonWednesday.UseVisualStyleBackColor = True
        '
        'RadioButtonTuesday
        '
        resources.ApplyResources(Me.RadioButtonTuesday, "RadioButtonTuesday")
        Me.RadioButtonTuesday.Name = "RadioButtonTuesday"
        Me.RadioButtonTuesday.UseVisualStyleBackColor = True
        '
        'RadioButtonMonday
        '
        resources.ApplyResources(Me.RadioButtonMonday, "RadioButtonMonday")
        Me.RadioButtonMonday.Name = "RadioButtonMonday"
        Me.RadioButtonMonday.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        resources.ApplyResources(Me.ButtonClose, "ButtonClose")
        Me.ButtonClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'ButtonGenerateList
        '
        resources.ApplyResources(Me.ButtonGenerateList, "ButtonGenerateList")
        Me.ButtonGenerateList.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonGenerateList.Name = "ButtonGenerateList"
        Me.ButtonGenerateList.UseVisualStyleBackColor = True
        '
        'PanelTitle
        '
        Me.PanelTitle.Controls.Add(Me.LabelStatus)
        Me.PanelTitle.Controls.Add(Me.LabelTitle)
        resources.ApplyResources(Me.PanelTitle, "Panel3")
        Me.PanelTitle.Name = "Panel3"
        '
        'LabelStatus
        '
        resources.ApplyResources(Me.LabelStatus, "LabelTitle")
        Me.LabelStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelStatus.Name = "LabelTitle"
        '
        'LabelTitle
        '
        resources.ApplyResources(Me.LabelTitle, "Label1")
        Me.LabelTitle.Name = "Label1"
        '
        'C1FlexGridToBeCollected
        '
        Me.C1FlexGridToBeCollected.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Free
        resources.ApplyResources(Me.C1FlexGridToBeCollected, "C1FlexGridToBeCollected")
        Me.C1FlexGridToBeCollected.Name = "C1FlexGridToBeCollected"
        Me.C1FlexGridToBeCollected.Rows.Count = 5
        Me.C1FlexGridToBeCollected.Rows.DefaultSize = 18
        Me.C1FlexGridToBeCollected.StyleInfo = resources.GetString("C1FlexGridToBeCollected.StyleInfo")
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "xls"
        resources.ApplyResources(Me.SaveFileDialog1, "SaveFileDialog1")
        '
        'ButtonPrintReport
        '
        resources.ApplyResources(Me.ButtonPrintReport, "ButtonPrintReport")
        Me.ButtonPrintReport.Name = "ButtonPrintReport"
        Me.ButtonPrintReport.UseVisualStyleBackColor = True
        '
        'C1Report1
        '
        Me.C1Report1.ReportDefinition = resources.GetString("C1Report1.ReportDefinition")
        Me.C1Report1.ReportName = "rpt_ClassAllStudentPayments"
        '
        'HelpProvider1
        '
        '
        'PaymentListForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBoxDays)
        Me.Controls.Add(Me.GroupBoxStatus)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.ButtonGenerateList)
        Me.Controls.Add(Me.ButtonPrintReport)
        Me.Controls.Add(Me.C1FlexGridToBeCollected)
        Me.Controls.Add(Me.PanelTitle)
        Me.Name = "ref_report_form"
        Me.ShowInTaskbar = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TableLayoutPanelPaymentStatus.ResumeLayout(False)
        Me.TableLayoutPanelPaymentStatus.PerformLayout()
        Me.GroupBoxStatus.ResumeLayout(False)
        Me.GroupBoxStatus.PerformLayout()
        Me.GroupBoxDays.ResumeLayout(False)
        Me.PanelDays.ResumeLayout(False)
        Me.PanelDays.PerformLayout()
        Me.PanelTitle.ResumeLayout(False)
        Me.PanelTitle.PerformLayout()
        CType(Me.C1FlexGridToBeCollected, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Report1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanelPaymentStatus As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents RadioButtonSetup As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonCollected As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBoxStatus As System.Windows.Forms.GroupBox
    Friend WithEvents PanelTitle As System.Windows.Forms.Panel
    Friend WithEvents LabelStatus As System.Windows.Forms.Label
    Friend WithEvents LabelTitle As System.Windows.Forms.Label
    Friend WithEvents GroupBoxDays As System.Windows.Forms.GroupBox
    Friend WithEvents PanelDays As System.Windows.Forms.Panel
    Friend WithEvents RadioButtonSunday As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSaturday As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonFriday As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonThursday As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonWednesday As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonTuesday As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonMonday As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonAllDays As System.Windows.Forms.RadioButton
    Friend WithEvents ButtonGenerateList As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents C1FlexGridToBeCollected As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ButtonPrintReport As System.Windows.Forms.Button
    Friend WithEvents CheckBoxCreatePDCs As System.Windows.Forms.CheckBox
    Friend WithEvents C1Report1 As C1.Win.C1Report.C1Report
    Friend WithEvents RadioButtonRegFee As System.Windows.Forms.RadioButton
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
End Class
