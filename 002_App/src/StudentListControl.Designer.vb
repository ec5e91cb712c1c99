<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StudentListControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StudentListControl))
        Me.LabelStudentCount = New System.Windows.Forms.Label()
        Me.TextBoxSearchString = New System.Windows.Forms.TextBox()
        Me.FlexGridStudentList = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PanelFilter = New System.Windows.Forms.Panel()
        Me.OptFilterInactive = New System.Windows.Forms.RadioButton()
        Me.OptFilterUnscheduled = New System.Windows.Forms.RadioButton()
        Me.OptFilterInquiry = New System.Windows.Forms.RadioButton()
        Me.OptFilterConfirmed = New System.Windows.Forms.RadioButton()
        Me.OptFilterAll = New System.Windows.Forms.RadioButton()
        CType(Me.FlexGridStudentList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelFilter.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelStudentCount
        '
        Me.LabelStudentCount.BackColor = System.Drawing.Color.LightSkyBlue
        Me.LabelStudentCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelStudentCount, StringTable.GetString(108412))
        Me.LabelStudentCount.Name = StringTable.GetString(108412)
        '
        'TextBoxSearchString
        '
        Me.TextBoxSearchString.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.TextBoxSearchString, StringTable.GetString(242250))
        Me.TextBoxSearchString.Name = StringTable.GetString(242250)
        '
        'FlexGridStudentList
        '
        Me.FlexGridStudentList.AllowEditing = False
        Me.FlexGridStudentList.BackColor = System.Drawing.SystemColors.Info
        resources.ApplyResources(Me.FlexGridStudentList, StringTable.GetString(19025))
        Me.FlexGridStudentList.ExtendLastCol = True
        Me.FlexGridStudentList.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.FlexGridStudentList.Name = StringTable.GetString(19025)
        Me.FlexGridStudentList.Rows.Count = 4
        Me.FlexGridStudentList.Rows.DefaultSize = 17
        Me.FlexGridStudentList.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.FlexGridStudentList.StyleInfo = resources.GetString(StringTable.GetString(19068))
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.TextBoxSearchString)
        resources.ApplyResources(Me.Panel2, StringTable.GetString(5315))
        Me.Panel2.Name = StringTable.GetString(5315)
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.FlexGridStudentList)
        Me.Panel1.Controls.Add(Me.PanelFilter)
        Me.Panel1.Controls.Add(Me.LabelStudentCount)
        Me.Panel1.Controls.Add(Me.Panel2)
        resources.ApplyResources(Me.Panel1, StringTable.GetString(433))
        Me.Panel1.Name = StringTable.GetString(433)
        '
        'PanelFilter
        '
        Me.PanelFilter.BackColor = System.Drawing.Color.White
        Me.PanelFilter.Controls.Add(Me.OptFilterInactive)
        Me.PanelFilter.Controls.Add(Me.OptFilterUnscheduled)
        Me.PanelFilter.Controls.Add(Me.OptFilterInquiry)
        Me.PanelFilter.Controls.Add(Me.OptFilterConfirmed)
        Me.PanelFilter.Controls.Add(Me.OptFilterAll)
        resources.ApplyResources(Me.PanelFilter, StringTable.GetString(242289))
        Me.PanelFilter.Name = StringTable.GetString(242289)
        '
        'OptFilterInactive
        '
        resources.ApplyResources(Me.OptFilterInactive, StringTable.GetString(128427))
        Me.OptFilterInactive.Name = StringTable.GetString(128427)
        Me.OptFilterInactive.Tag = StringTable.GetString(128515)
        '
        'OptFilterUnscheduled
        '
        resources.ApplyResources(Me.OptFilterUnscheduled, StringTable.GetString(128532))
        Me.OptFilterUnscheduled.Name = StringTable.GetString(128532)
        Me.OptFilterUnscheduled.Tag = StringTable.GetString(128632)
        '
        'OptFilterInquiry
        '
        resources.ApplyResources(Me.OptFilterInquiry, StringTable.GetString(128655))
        Me.OptFilterInquiry.Name = StringTable.GetString(128655)
        Me.OptFilterInquiry.Tag = StringTable.GetString(128739)
        '
        'OptFilterConfirmed
        '
        resources.ApplyResources(Me.OptFilterConfirmed, StringTable.GetString(128754))
        Me.OptFilterConfirmed.Name = StringTable.GetString(128754)
        Me.OptFilterConfirmed.Tag = StringTable.GetString(128846)
        '
        'OptFilterAll
        '
        resources.ApplyResources(Me.OptFilterAll, StringTable.GetString(128865))
        Me.OptFilterAll.Checked = True
        Me.OptFilterAll.Name = StringTable.GetString(128865)
        Me.OptFilterAll.TabStop = True
        Me.OptFilterAll.Tag = StringTable.GetString(63193)
        '
        'StudentListControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.Panel1)
        Me.Name = StringTable.GetString(242312)
        resources.ApplyResources(Me, StringTable.GetString(509))
        CType(Me.FlexGridStudentList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.PanelFilter.ResumeLayout(False)
        Me.PanelFilter.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelStudentCount As System.Windows.Forms.Label
    Friend WithEvents TextBoxSearchString As System.Windows.Forms.TextBox
    Friend WithEvents FlexGridStudentList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PanelFilter As System.Windows.Forms.Panel
    Friend WithEvents OptFilterUnscheduled As System.Windows.Forms.RadioButton
    Friend WithEvents OptFilterInquiry As System.Windows.Forms.RadioButton
    Friend WithEvents OptFilterConfirmed As System.Windows.Forms.RadioButton
    Friend WithEvents OptFilterAll As System.Windows.Forms.RadioButton
    Friend WithEvents OptFilterInactive As System.Windows.Forms.RadioButton

End Class
