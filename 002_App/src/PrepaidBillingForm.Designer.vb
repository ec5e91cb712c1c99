<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrepaidBillingForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrepaidBillingForm))
        Me.HeaderGroupBox = New System.Windows.Forms.GroupBox
        Me.HeaderPanel = New System.Windows.Forms.Panel
        Me.Parent2Value = New System.Windows.Forms.Label
        Me.Parent1Value = New System.Windows.Forms.Label
        Me.Phone2Value = New System.Windows.Forms.Label
        Me.Phone1Value = New System.Windows.Forms.Label
        Me.MiscLabel6 = New System.Windows.Forms.Label
        Me.MiscLabel8 = New System.Windows.Forms.Label
        Me.MonthsGroupBox = New System.Windows.Forms.GroupBox
        Me.MonthListGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.SaveCloseButton = New System.Windows.Forms.Button
        Me.CancelButton = New System.Windows.Forms.Button
        Me.TotalsGroupBox = New System.Windows.Forms.GroupBox
        Me.BillCountLabel = New System.Windows.Forms.Label
        Me.ReferenceLabel1 = New System.Windows.Forms.Label
        Me.DetailLabel4 = New System.Windows.Forms.Label
        Me.DetailLabel3 = New System.Windows.Forms.Label
        Me.TotalLabel = New System.Windows.Forms.Label
        Me.LessonCountLabel = New System.Windows.Forms.Label
        Me.LessonListGroupBox = New System.Windows.Forms.GroupBox
        Me.MonthlyLessonGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.ViewPrepaidReportButton = New System.Windows.Forms.Button
        Me.PartialMonthLabel = New System.Windows.Forms.Label
        Me.HolidayGroupBox = New System.Windows.Forms.GroupBox
        Me.HolidayGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.MainSplitContainer = New System.Windows.Forms.SplitContainer
        Me.StudentGroupBox = New System.Windows.Forms.GroupBox
        Me.StudentLessonGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.HelpProvider = New System.Windows.Forms.HelpProvider
        Me.SelectAllButton = New System.Windows.Forms.Button
        Me.ClearButton = New System.Windows.Forms.Button
        Me.CloseButton = New System.Windows.Forms.Button
        Me.HeaderGroupBox.SuspendLayout()
        Me.HeaderPanel.SuspendLayout()
        Me.MonthsGroupBox.SuspendLayout()
        CType(Me.MonthListGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TotalsGroupBox.SuspendLayout()
        Me.LessonListGroupBox.SuspendLayout()
        CType(Me.MonthlyLessonGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.HolidayGroupBox.SuspendLayout()
        CType(Me.HolidayGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainSplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainSplitContainer.Panel1.SuspendLayout()
        Me.MainSplitContainer.Panel2.SuspendLayout()
        Me.MainSplitContainer.SuspendLayout()
        Me.StudentGroupBox.SuspendLayout()
        CType(Me.StudentLessonGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'HeaderGroupBox
        '
        Me.HeaderGroupBox.Controls.Add(Me.HeaderPanel)
        resources.ApplyResources(Me.HeaderGroupBox, "GroupBox3")
        Me.HeaderGroupBox.Name = "GroupBox3"
        Me.HeaderGroupBox.TabStop = False
        '
        'HeaderPanel
        '
        Me.HeaderPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.HeaderPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.HeaderPanel.Controls.Add(Me.Parent2Value)
        Me.HeaderPanel.Controls.Add(Me.Parent1Value)
        Me.HeaderPanel.Controls.Add(Me.Phone2Value)
        Me.HeaderPanel.Controls.Add(Me.Phone1Value)
        Me.HeaderPanel.Controls.Add(Me.MiscLabel6)
        Me.HeaderPanel.Controls.Add(Me.MiscLabel8)
        resources.ApplyResources(Me.HeaderPanel, "Panel2")
        Me.HeaderPanel.Name = "Panel2"
        '
        'Parent2Value
        '
        Me.Parent2Value.BackColor = System.Drawing.Color.White
        Me.Parent2Value.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Parent2Value.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Parent2Value, "LabelPhone2")
        Me.Parent2Value.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Parent2Value.Name = "LabelPhone2"
        '
        'Parent1Value
        '
        Me.Parent1Value.BackColor = System.Drawing.Color.White
        Me.Parent1Value.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Parent1Value.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Parent1Value, "LabelPhone1")
        Me.Parent1Value.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Parent1Value.Name = "LabelPhone1"
        '
        'Phone2Value
        '
        Me.Phone2Value.BackColor = System.Drawing.Color.White
        Me.Phone2Value.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Phone2Value.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Phone2Value, "LabelParent2")
        Me.Phone2Value.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Phone2Value.Name = "LabelParent2"
        '
        'Phone1Value
        '
        Me.Phone1Value.BackColor = System.Drawing.Color.White
        Me.Phone1Value.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Phone1Value.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Phone1Value, "LabelParent1")
        Me.Phone1Value.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Phone1Value.Name = "LabelParent1"
        '
        'MiscLabel6
        '
        Me.MiscLabel6.BackColor = System.Drawing.Color.Transparent
        Me.MiscLabel6.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.MiscLabel6, "LabelMisc6")
        Me.MiscLabel6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MiscLabel6.Name = "LabelMisc6"
        '
        'MiscLabel8
        '
        Me.MiscLabel8.BackColor = System.Drawing.Color.Transparent
        Me.MiscLabel8.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.MiscLabel8, "LabelMisc8")
        Me.MiscLabel8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MiscLabel8.Name = "LabelMisc8"
        '
        'MonthsGroupBox
        '
        Me.MonthsGroupBox.Controls.Add(Me.MonthListGrid)
        resources.ApplyResources(Me.MonthsGroupBox, "GroupBoxMonths")
        Me.MonthsGroupBox.Name = "GroupBoxMonths"
        Me.MonthsGroupBox.TabStop = False
        '
        'MonthListGrid
        '
        Me.MonthListGrid.AllowEditing = False
        resources.ApplyResources(Me.MonthListGrid, "C1FlexGridMonthList")
        Me.MonthListGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.MonthListGrid.Name = "C1FlexGridMonthList"
        Me.MonthListGrid.Rows.DefaultSize = 18
        Me.MonthListGrid.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.MonthListGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.MonthListGrid.StyleInfo = resources.GetString("C1FlexGridMonthList.StyleInfo")
        '
        'SaveCloseButton
        '
        resources.ApplyResources(Me.SaveCloseButton, "ButtonSaveClose")
        Me.SaveCloseButton.BackColor = System.Drawing.Color.LightGray
        Me.SaveCloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.SaveCloseButton.Name = "ButtonSaveClose"
        Me.SaveCloseButton.UseVisualStyleBackColor = False
        '
        'CancelButton
        '
        resources.ApplyResources(Me.CancelButton, "ButtonCancel")
        Me.CancelButton.BackColor = System.Drawing.Color.LightGray
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.Name = "ButtonCancel"
        Me.CancelButton.UseVisualStyleBackColor = False
        '
        'TotalsGroupBox
        '
        resources.ApplyResources(Me.TotalsGroupBox, "GroupBox1")
        Me.TotalsGroupBox.Controls.Add(Me.BillCountLabel)
        Me.TotalsGroupBox.Controls.Add(Me.ReferenceLabel1)
        Me.TotalsGroupBox.Controls.Add(Me.DetailLabel4)
        Me.TotalsGroupBox.Controls.Add(Me.DetailLabel3)
        Me.TotalsGroupBox.Controls.Add(Me.TotalLabel)
        Me.TotalsGroupBox.Controls.Add(Me.LessonCountLabel)
        Me.TotalsGroupBox.Name = "GroupBox1"
        Me.TotalsGroupBox.TabStop = False
        '
        'BillCountLabel
        '
        Me.BillCountLabel.BackColor = System.Drawing.Color.White
        Me.BillCountLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.BillCountLabel, "LabelBillCount")
        Me.BillCountLabel.Name = "LabelBillCount"
        '
        'ReferenceLabel1
        '
        resources.ApplyResources(Me.ReferenceLabel1, "Label1")
        Me.ReferenceLabel1.Name = "Label1"
        '
        'DetailLabel4
        '
        resources.ApplyResources(Me.DetailLabel4, "Label4")
        Me.DetailLabel4.Name = "Label4"
        '
        'DetailLabel3
        '
        resources.ApplyResources(Me.DetailLabel3, "Label3")
        Me.DetailLabel3.Name = "Label3"
        '
        'TotalLabel
        '
        Me.TotalLabel.BackColor = System.Drawing.Color.White
        Me.TotalLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.TotalLabel, "LabelTotal")
        Me.TotalLabel.Name = "LabelTotal"
        '
        'LessonCountLabel
        '
        Me.LessonCountLabel.BackColor = System.Drawing.Color.White
        Me.LessonCountLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LessonCountLabel, "LabelLessonCount")
        Me.LessonCountLabel.Name = "LabelLessonCount"
        '
        'LessonListGroupBox
        '
        Me.LessonListGroupBox.Controls.Add(Me.MonthlyLessonGrid)
        resources.ApplyResources(Me.LessonListGroupBox, "GroupBoxLessonList")
        Me.LessonListGroupBox.Name = "GroupBoxLessonList"
        Me.LessonListGroupBox.TabStop = False
        '
        'MonthlyLessonGrid
        '
        resources.ApplyResources(Me.MonthlyLessonGrid, "C1FlexGridMonthlyLessonList")
        Me.MonthlyLessonGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Heavy
        Me.MonthlyLessonGrid.Name = "C1FlexGridMonthlyLessonList"
        Me.MonthlyLessonGrid.Rows.DefaultSize = 18
        Me.MonthlyLessonGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.MonthlyLessonGrid.StyleInfo = resources.GetString("C1FlexGridMonthlyLessonList.StyleInfo")
        '
        'ViewPrepaidReportButton
        '
        resources.ApplyResources(Me.ViewPrepaidReportButton, "ButtonViewPrePaidReport")
        Me.ViewPrepaidReportButton.Name = "ButtonViewPrePaidReport"
        Me.ViewPrepaidReportButton.UseVisualStyleBackColor = True
        '
        'PartialMonthLabel
        '
        resources.ApplyResources(Me.PartialMonthLabel, "LabelPartialMonth")
        Me.PartialMonthLabel.Name = "LabelPartialMonth"
        '
        'HolidayGroupBox
        '
        resources.ApplyResources(Me.HolidayGroupBox, "GroupBoxHolidayList")
        Me.HolidayGroupBox.Controls.Add(Me.HolidayGrid)
        Me.HolidayGroupBox.Name = "GroupBoxHolidayList"
        Me.HolidayGroupBox.TabStop = False
        '
        'HolidayGrid
        '
        Me.HolidayGrid.AllowEditing = False
        Me.HolidayGrid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Free
        resources.ApplyResources(Me.HolidayGrid, "C1FlexGridHolidayList")
        Me.HolidayGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.HolidayGrid.Name = "C1FlexGridHolidayList"
        Me.HolidayGrid.Rows.DefaultSize = 18
        Me.HolidayGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.HolidayGrid.StyleInfo = resources.GetString("C1FlexGridHolidayList.StyleInfo")
        '
        'MainSplitContainer
        '
        resources.ApplyResources(Me.MainSplitContainer, "SplitContainer1")
        Me.MainSplitContainer.Name = "SplitContainer1"
        '
        'MainSplitContainer.Panel1
        '
        Me.MainSplitContainer.Panel1.Controls.Add(Me.StudentGroupBox)
        '
        'MainSplitContainer.Panel2
        '
        Me.MainSplitContainer.Panel2.Controls.Add(Me.LessonListGroupBox)
        Me.MainSplitContainer.Panel2.Controls.Add(Me.MonthsGroupBox)
        '
        'StudentGroupBox
        '
        Me.StudentGroupBox.Controls.Add(Me.StudentLessonGrid)
        resources.ApplyResources(Me.StudentGroupBox, "GroupBox5")
        Me.StudentGroupBox.Name = "GroupBox5"
        Me.StudentGroupBox.TabStop = False
        '
        'StudentLessonGrid
        '
        Me.StudentLessonGrid.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.StudentLessonGrid.AllowEditing = False
        Me.StudentLessonGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        resources.ApplyResources(Me.StudentLessonGrid, "C1FlexGridStudentLessonList")
        Me.StudentLessonGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.StudentLessonGrid.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.StudentLessonGrid.Name = "C1FlexGridStudentLessonList"
        Me.StudentLessonGrid.Rows.Count = 4
        Me.StudentLessonGrid.Rows.DefaultSize = 17
        '
        'SelectAllButton
        '
        resources.ApplyResources(Me.SelectAllButton, "ButtonSelectAll")
        Me.SelectAllButton.BackColor = System.Drawing.Color.LightGray
        Me.SelectAllButton.Name = "ButtonSelectAll"
        Me.SelectAllButton.UseVisualStyleBackColor = False
        '
        'ClearButton
        '
        resources.ApplyResources(Me.ClearButton, "ButtonClear")
        Me.ClearButton.BackColor = System.Drawing.Color.LightGray
        Me.ClearButton.Name = "ButtonClear"
        Me.ClearButton.UseVisualStyleBackColor = False
        '
        'CloseButton
        '
        resources.ApplyResources(Me.CloseButton, "Button1")
        Me.CloseButton.BackColor = System.Drawing.Color.LightGray
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Name = "Button1"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'PrepaidBillingForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSkyBlue
        MyBase.CancelButton = Me.CancelButton
        Me.Controls.Add(Me.ClearButton)
        Me.Controls.Add(Me.SelectAllButton)
        Me.Controls.Add(Me.MainSplitContainer)
        Me.Controls.Add(Me.HolidayGroupBox)
        Me.Controls.Add(Me.PartialMonthLabel)
        Me.Controls.Add(Me.ViewPrepaidReportButton)
        Me.Controls.Add(Me.TotalsGroupBox)
        Me.Controls.Add(Me.SaveCloseButton)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.HeaderGroupBox)
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PrepaidBillingForm"
        Me.ShowInTaskbar = False
        Me.HeaderGroupBox.ResumeLayout(False)
        Me.HeaderPanel.ResumeLayout(False)
        Me.MonthsGroupBox.ResumeLayout(False)
        CType(Me.MonthListGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TotalsGroupBox.ResumeLayout(False)
        Me.LessonListGroupBox.ResumeLayout(False)
        CType(Me.MonthlyLessonGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.HolidayGroupBox.ResumeLayout(False)
        CType(Me.HolidayGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainSplitContainer.Panel1.ResumeLayout(False)
        Me.MainSplitContainer.Panel2.ResumeLayout(False)
        CType(Me.MainSplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainSplitContainer.ResumeLayout(False)
        Me.StudentGroupBox.ResumeLayout(False)
        CType(Me.StudentLessonGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents HeaderGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents HeaderPanel As System.Windows.Forms.Panel
    Public WithEvents Parent2Value As System.Windows.Forms.Label
    Public WithEvents Parent1Value As System.Windows.Forms.Label
    Public WithEvents Phone2Value As System.Windows.Forms.Label
    Public WithEvents Phone1Value As System.Windows.Forms.Label
    Public WithEvents MiscLabel6 As System.Windows.Forms.Label
    Public WithEvents MiscLabel8 As System.Windows.Forms.Label
    Friend WithEvents MonthsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents MonthListGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents SaveCloseButton As System.Windows.Forms.Button
    Friend Shadows WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents TotalsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents LessonListGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents MonthlyLessonGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ViewPrepaidReportButton As System.Windows.Forms.Button
    Friend WithEvents PartialMonthLabel As System.Windows.Forms.Label
    Friend WithEvents DetailLabel4 As System.Windows.Forms.Label
    Friend WithEvents DetailLabel3 As System.Windows.Forms.Label
    Friend WithEvents LessonCountLabel As System.Windows.Forms.Label
    Friend WithEvents TotalLabel As System.Windows.Forms.Label
    Friend WithEvents HolidayGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents HolidayGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents MainSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents StudentGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents StudentLessonGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents SelectAllButton As System.Windows.Forms.Button
    Friend WithEvents ClearButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents BillCountLabel As System.Windows.Forms.Label
    Friend WithEvents ReferenceLabel1 As System.Windows.Forms.Label
End Class
