<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class StudentFamilySearchForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Disposes of all resources that this class uses.
    ''' </summary>
    ''' <param name="disposing"></param>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' This sub initializes the control the way it was designed.
    ''' </summary>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StudentFamilySearchForm))
        Me.MainPanel = New System.Windows.Forms.Panel
        Me.ContentSplitter = New System.Windows.Forms.SplitContainer
        Me.StudentFamilyGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.WarningLabel = New System.Windows.Forms.Label
        Me.DeleteStudentButton = New System.Windows.Forms.Button
        Me.IntroductionsLabel = New System.Windows.Forms.Label
        Me.AddFamilyMemberButton = New System.Windows.Forms.Button
        Me.AddStudentButton = New System.Windows.Forms.Button
        Me.HelpBox = New HelpMessagePanel
        Me.CloseButton = New System.Windows.Forms.Button
        Me.SearchOptionsPanel = New System.Windows.Forms.Panel
        Me.ViewAllFamiliesCheckBox = New System.Windows.Forms.CheckBox
        Me.ClearSearchButton = New System.Windows.Forms.Button
        Me.CancelSearchButton = New System.Windows.Forms.Button
        Me.SearchNameTextBox = New System.Windows.Forms.TextBox
        Me.SearchNameLabel = New System.Windows.Forms.Label
        Me.MiscLabel = New System.Windows.Forms.Label
        Me.MainPanel.SuspendLayout()
        CType(Me.ContentSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContentSplitter.Panel1.SuspendLayout()
        Me.ContentSplitter.Panel2.SuspendLayout()
        Me.ContentSplitter.SuspendLayout()
        CType(Me.StudentFamilyGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SearchOptionsPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel3
        '
        resources.ApplyResources(Me.MainPanel, "Panel3")
        Me.MainPanel.BackColor = System.Drawing.SystemColors.Control
        Me.MainPanel.Controls.Add(Me.ContentSplitter)
        Me.MainPanel.Controls.Add(Me.SearchOptionsPanel)
        Me.MainPanel.Name = "Panel3"
        '
        'SplitContainer1
        '
        Me.ContentSplitter.BackColor = System.Drawing.Color.DarkGray
        Me.ContentSplitter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.ContentSplitter, "SplitContainer1")
        Me.ContentSplitter.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.ContentSplitter.Panel1.Controls.Add(Me.StudentFamilyGrid)
        '
        'SplitContainer1.Panel2
        '
        Me.ContentSplitter.Panel2.BackColor = System.Drawing.Color.PaleTurquoise
        Me.ContentSplitter.Panel2.Controls.Add(Me.WarningLabel)
        Me.ContentSplitter.Panel2.Controls.Add(Me.DeleteStudentButton)
        Me.ContentSplitter.Panel2.Controls.Add(Me.IntroductionsLabel)
        Me.ContentSplitter.Panel2.Controls.Add(Me.AddFamilyMemberButton)
        Me.ContentSplitter.Panel2.Controls.Add(Me.AddStudentButton)
        Me.ContentSplitter.Panel2.Controls.Add(Me.HelpBox)
        Me.ContentSplitter.Panel2.Controls.Add(Me.CloseButton)
        '
        'C1FlexGridStudentFamilyList
        '
        Me.StudentFamilyGrid.AllowAddNew = True
        Me.StudentFamilyGrid.AllowDelete = True
        Me.StudentFamilyGrid.AllowFreezing = C1.Win.C1FlexGrid.AllowFreezingEnum.Columns
        Me.StudentFamilyGrid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Free
        Me.StudentFamilyGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.StudentFamilyGrid.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.StudentFamilyGrid, "C1FlexGridStudentFamilyList")
        Me.StudentFamilyGrid.Cursor = System.Windows.Forms.Cursors.Default
        Me.StudentFamilyGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Heavy
        Me.StudentFamilyGrid.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.StudentFamilyGrid.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.StudentFamilyGrid.Name = "C1FlexGridStudentFamilyList"
        Me.StudentFamilyGrid.Rows.DefaultSize = 17
        Me.StudentFamilyGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.StudentFamilyGrid.StyleInfo = resources.GetString("C1FlexGridStudentFamilyList.StyleInfo")
        '
        'LabelWarning
        '
        resources.ApplyResources(Me.WarningLabel, "LabelWarning")
        Me.WarningLabel.Name = "LabelWarning"
        '
        'ButtonDeleteStudent
        '
        Me.DeleteStudentButton.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.DeleteStudentButton, "ButtonDeleteStudent")
        Me.DeleteStudentButton.Name = "ButtonDeleteStudent"
        Me.DeleteStudentButton.UseVisualStyleBackColor = False
        '
        'LabelIntroductions
        '
        resources.ApplyResources(Me.IntroductionsLabel, "LabelIntroductions")
        Me.IntroductionsLabel.Name = "LabelIntroductions"
        '
        'ButtonAddNewFamilyMember
        '
        Me.AddFamilyMemberButton.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.AddFamilyMemberButton, "ButtonAddNewFamilyMember")
        Me.AddFamilyMemberButton.Name = "ButtonAddNewFamilyMember"
        Me.AddFamilyMemberButton.UseVisualStyleBackColor = False
        '
        'ButtonAddNewStudent
        '
        Me.AddStudentButton.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.AddStudentButton, "ButtonAddNewStudent")
        Me.AddStudentButton.Name = "ButtonAddNewStudent"
        Me.AddStudentButton.UseVisualStyleBackColor = False
        '
        'UcHelpBox1
        '
        resources.ApplyResources(Me.HelpBox, "UcHelpBox1")
        Me.HelpBox.Name = "UcHelpBox1"
        '
        'ButtonClose
        '
        resources.ApplyResources(Me.CloseButton, "ButtonClose")
        Me.CloseButton.BackColor = System.Drawing.SystemColors.Control
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Name = "ButtonClose"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'PanelSearchOptions
        '
        Me.SearchOptionsPanel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SearchOptionsPanel.Controls.Add(Me.ViewAllFamiliesCheckBox)
        Me.SearchOptionsPanel.Controls.Add(Me.ClearSearchButton)
        Me.SearchOptionsPanel.Controls.Add(Me.CancelSearchButton)
        Me.SearchOptionsPanel.Controls.Add(Me.SearchNameTextBox)
        Me.SearchOptionsPanel.Controls.Add(Me.SearchNameLabel)
        resources.ApplyResources(Me.SearchOptionsPanel, "PanelSearchOptions")
        Me.SearchOptionsPanel.Name = "PanelSearchOptions"
        '
        'CheckBoxViewAllFamilies
        '
        resources.ApplyResources(Me.ViewAllFamiliesCheckBox, "CheckBoxViewAllFamilies")
        Me.ViewAllFamiliesCheckBox.Name = "CheckBoxViewAllFamilies"
        Me.ViewAllFamiliesCheckBox.UseVisualStyleBackColor = True
        '
        'ButtonClearSearchCriteria
        '
        resources.ApplyResources(Me.ClearSearchButton, "ButtonClearSearchCriteria")
        Me.ClearSearchButton.Name = "ButtonClearSearchCriteria"
        Me.ClearSearchButton.UseVisualStyleBackColor = True
        '
        'ButtonCancelSearch
        '
        resources.ApplyResources(Me.CancelSearchButton, "ButtonCancelSearch")
        Me.CancelSearchButton.Name = "ButtonCancelSearch"
        Me.CancelSearchButton.UseVisualStyleBackColor = True
        '
        'TextBoxSearchByName
        '
        resources.ApplyResources(Me.SearchNameTextBox, "TextBoxSearchByName")
        Me.SearchNameTextBox.Name = "TextBoxSearchByName"
        '
        'LabelSearchName
        '
        resources.ApplyResources(Me.SearchNameLabel, "LabelSearchName")
        Me.SearchNameLabel.Name = "LabelSearchName"
        '
        'LabelMisc0
        '
        Me.MiscLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MiscLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MiscLabel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.MiscLabel, "LabelMisc0")
        Me.MiscLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MiscLabel.Name = "LabelMisc0"
        '
        'StudentFamilySearchForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(61, Byte), Integer))
        Me.Controls.Add(Me.MainPanel)
        Me.Controls.Add(Me.MiscLabel)
        Me.KeyPreview = True
        Me.Name = "StudentFamilySearchForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MainPanel.ResumeLayout(False)
        Me.ContentSplitter.Panel1.ResumeLayout(False)
        Me.ContentSplitter.Panel2.ResumeLayout(False)
        Me.ContentSplitter.Panel2.PerformLayout()
        CType(Me.ContentSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContentSplitter.ResumeLayout(False)
        CType(Me.StudentFamilyGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SearchOptionsPanel.ResumeLayout(False)
        Me.SearchOptionsPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents MainPanel As System.Windows.Forms.Panel
    Public WithEvents MiscLabel As System.Windows.Forms.Label
    Friend WithEvents ContentSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents StudentFamilyGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SearchOptionsPanel As System.Windows.Forms.Panel
    Friend WithEvents ClearSearchButton As System.Windows.Forms.Button
    Friend WithEvents CancelSearchButton As System.Windows.Forms.Button
    Friend WithEvents SearchNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SearchNameLabel As System.Windows.Forms.Label
    Friend WithEvents ViewAllFamiliesCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents HelpBox As HelpMessagePanel
    Friend WithEvents AddFamilyMemberButton As System.Windows.Forms.Button
    Friend WithEvents AddStudentButton As System.Windows.Forms.Button
    Friend WithEvents IntroductionsLabel As System.Windows.Forms.Label
    Friend WithEvents DeleteStudentButton As System.Windows.Forms.Button
    Friend WithEvents WarningLabel As System.Windows.Forms.Label
End Class
