<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TeacherListForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TeacherListForm))
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.C1FlexGridTeacherList = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.LabelNote = New System.Windows.Forms.Label()
        Me.ButtonDeleteTeacher = New System.Windows.Forms.Button()
        Me.ButtonAddNewTeacher = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.PanelSearchOptions = New System.Windows.Forms.Panel()
        Me.CheckBoxViewAllFamilies = New System.Windows.Forms.CheckBox()
        Me.ButtonClearSearchCriteria = New System.Windows.Forms.Button()
        Me.ButtonCancelSearch = New System.Windows.Forms.Button()
        Me.TextBoxSearchByName = New System.Windows.Forms.TextBox()
        Me.LabelSearchName = New System.Windows.Forms.Label()
        Me.LabelTitle = New System.Windows.Forms.Label()
        Me.Panel3.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.C1FlexGridTeacherList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelSearchOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, StringTable.GetString(4531))
        Me.Panel3.BackColor = System.Drawing.SystemColors.Control
        Me.Panel3.Controls.Add(Me.SplitContainer1)
        Me.Panel3.Controls.Add(Me.PanelSearchOptions)
        Me.Panel3.Name = StringTable.GetString(4531)
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.DarkGray
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.SplitContainer1, StringTable.GetString(30495))
        Me.SplitContainer1.MinimumSize = New System.Drawing.Size(0, 200)
        Me.SplitContainer1.Name = StringTable.GetString(30495)
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.C1FlexGridTeacherList)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.Color.Khaki
        Me.SplitContainer1.Panel2.Controls.Add(Me.LabelNote)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ButtonDeleteTeacher)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ButtonAddNewTeacher)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ButtonClose)
        '
        'C1FlexGridTeacherList
        '
        Me.C1FlexGridTeacherList.AllowAddNew = True
        Me.C1FlexGridTeacherList.AllowDelete = True
        Me.C1FlexGridTeacherList.AllowFreezing = C1.Win.C1FlexGrid.AllowFreezingEnum.Columns
        Me.C1FlexGridTeacherList.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Free
        Me.C1FlexGridTeacherList.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.C1FlexGridTeacherList.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.C1FlexGridTeacherList, StringTable.GetString(5328))
        Me.C1FlexGridTeacherList.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Heavy
        Me.C1FlexGridTeacherList.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.C1FlexGridTeacherList.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.C1FlexGridTeacherList.Name = StringTable.GetString(5328)
        Me.C1FlexGridTeacherList.Rows.DefaultSize = 17
        Me.C1FlexGridTeacherList.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.C1FlexGridTeacherList.StyleInfo = resources.GetString(StringTable.GetString(216284))
        '
        'LabelNote
        '
        resources.ApplyResources(Me.LabelNote, StringTable.GetString(231895))
        Me.LabelNote.Name = StringTable.GetString(231895)
        '
        'ButtonDeleteTeacher
        '
        Me.ButtonDeleteTeacher.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButtonDeleteTeacher, StringTable.GetString(228541))
        Me.ButtonDeleteTeacher.Name = StringTable.GetString(228541)
        Me.ButtonDeleteTeacher.UseVisualStyleBackColor = False
        '
        'ButtonAddNewTeacher
        '
        Me.ButtonAddNewTeacher.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ButtonAddNewTeacher, StringTable.GetString(231914))
        Me.ButtonAddNewTeacher.Name = StringTable.GetString(231914)
        Me.ButtonAddNewTeacher.UseVisualStyleBackColor = False
        '
        'ButtonClose
        '
        resources.ApplyResources(Me.ButtonClose, StringTable.GetString(8196))
        Me.ButtonClose.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonClose.Name = StringTable.GetString(8196)
        Me.ButtonClose.UseVisualStyleBackColor = False
        '
        'PanelSearchOptions
        '
        Me.PanelSearchOptions.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelSearchOptions.Controls.Add(Me.CheckBoxViewAllFamilies)
        Me.PanelSearchOptions.Controls.Add(Me.ButtonClearSearchCriteria)
        Me.PanelSearchOptions.Controls.Add(Me.ButtonCancelSearch)
        Me.PanelSearchOptions.Controls.Add(Me.TextBoxSearchByName)
        Me.PanelSearchOptions.Controls.Add(Me.LabelSearchName)
        resources.ApplyResources(Me.PanelSearchOptions, StringTable.GetString(123829))
        Me.PanelSearchOptions.Name = StringTable.GetString(123829)
        '
        'CheckBoxViewAllFamilies
        '
        resources.ApplyResources(Me.CheckBoxViewAllFamilies, StringTable.GetString(123866))
        Me.CheckBoxViewAllFamilies.Name = StringTable.GetString(123866)
        Me.CheckBoxViewAllFamilies.UseVisualStyleBackColor = True
        '
        'ButtonClearSearchCriteria
        '
        resources.ApplyResources(Me.ButtonClearSearchCriteria, StringTable.GetString(123913))
        Me.ButtonClearSearchCriteria.Name = StringTable.GetString(123913)
        Me.ButtonClearSearchCriteria.UseVisualStyleBackColor = True
        '
        'ButtonCancelSearch
        '
        resources.ApplyResources(Me.ButtonCancelSearch, StringTable.GetString(123964))
        Me.ButtonCancelSearch.Name = StringTable.GetString(123964)
        Me.ButtonCancelSearch.UseVisualStyleBackColor = True
        '
        'TextBoxSearchByName
        '
        resources.ApplyResources(Me.TextBoxSearchByName, StringTable.GetString(124001))
        Me.TextBoxSearchByName.Name = StringTable.GetString(124001)
        '
        'LabelSearchName
        '
        resources.ApplyResources(Me.LabelSearchName, StringTable.GetString(124040))
        Me.LabelSearchName.Name = StringTable.GetString(124040)
        '
        'LabelTitle
        '
        Me.LabelTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LabelTitle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelTitle.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.LabelTitle, StringTable.GetString(25239))
        Me.LabelTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelTitle.Name = StringTable.GetString(25239)
        '
        'TeacherListForm
        '
        resources.ApplyResources(Me, StringTable.GetString(509))
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(61, Byte), Integer))
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.LabelTitle)
        Me.Name = StringTable.GetString(231953)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel3.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.C1FlexGridTeacherList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelSearchOptions.ResumeLayout(False)
        Me.PanelSearchOptions.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Public WithEvents LabelTitle As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents C1FlexGridTeacherList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents PanelSearchOptions As System.Windows.Forms.Panel
    Friend WithEvents ButtonClearSearchCriteria As System.Windows.Forms.Button
    Friend WithEvents ButtonCancelSearch As System.Windows.Forms.Button
    Friend WithEvents TextBoxSearchByName As System.Windows.Forms.TextBox
    Friend WithEvents LabelSearchName As System.Windows.Forms.Label
    Friend WithEvents CheckBoxViewAllFamilies As System.Windows.Forms.CheckBox
    Friend WithEvents UcHelpBox1 As HelpMessagePanel
    Friend WithEvents ButtonAddNewTeacher As System.Windows.Forms.Button
    Friend WithEvents ButtonDeleteTeacher As System.Windows.Forms.Button
    Friend WithEvents LabelNote As System.Windows.Forms.Label

End Class
