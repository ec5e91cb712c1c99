<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InstrumentSelectionForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InstrumentSelectionForm))
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.ButtonRemoveAll = New System.Windows.Forms.Button()
        Me.MasterInstrumentList = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ButtonRemoveInstrument = New System.Windows.Forms.Button()
        Me.ButtonAddInstrument = New System.Windows.Forms.Button()
        Me.SelectedInstrumentList = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.SelectedGroupBox = New System.Windows.Forms.GroupBox()
        Me.MasterGroupBox = New System.Windows.Forms.GroupBox()
        Me.CaptionLabel = New System.Windows.Forms.Label()
        Me.HelpProvider = New System.Windows.Forms.HelpProvider()
        CType(Me.MasterInstrumentList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SelectedInstrumentList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SelectedGroupBox.SuspendLayout()
        Me.MasterGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonCancel
        '
        resources.ApplyResources(Me.ButtonCancel, StringTable.GetString(182))
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Name = StringTable.GetString(182)
        '
        'ButtonSave
        '
        resources.ApplyResources(Me.ButtonSave, StringTable.GetString(207))
        Me.ButtonSave.Name = StringTable.GetString(207)
        '
        'ButtonRemoveAll
        '
        resources.ApplyResources(Me.ButtonRemoveAll, StringTable.GetString(16317))
        Me.ButtonRemoveAll.Name = StringTable.GetString(16317)
        '
        'MasterInstrumentList
        '
        Me.MasterInstrumentList.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.Rows
        Me.MasterInstrumentList.AllowEditing = False
        Me.MasterInstrumentList.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        resources.ApplyResources(Me.MasterInstrumentList, StringTable.GetString(144304))
        Me.MasterInstrumentList.BackColor = System.Drawing.Color.Cornsilk
        Me.MasterInstrumentList.ExtendLastCol = true
        Me.MasterInstrumentList.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.MasterInstrumentList.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveDown
        Me.MasterInstrumentList.Name = StringTable.GetString(144304)
        Me.MasterInstrumentList.Rows.Count = 10
        Me.MasterInstrumentList.Rows.DefaultSize = 17
        Me.MasterInstrumentList.Rows.Fixed = 0
        Me.MasterInstrumentList.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.MasterInstrumentList.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.MasterInstrumentList.StyleInfo = resources.GetString(StringTable.GetString(144365))
        '
        'ButtonRemoveInstrument
        '
        resources.ApplyResources(Me.ButtonRemoveInstrument, StringTable.GetString(108002))
        Me.ButtonRemoveInstrument.Name = StringTable.GetString(108002)
        '
        'ButtonAddInstrument
        '
        resources.ApplyResources(Me.ButtonAddInstrument, StringTable.GetString(144446))
        Me.ButtonAddInstrument.Name = StringTable.GetString(144446)
        '
        'SelectedInstrumentList
        '
        Me.SelectedInstrumentList.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.Rows
        Me.SelectedInstrumentList.AllowEditing = False
        Me.SelectedInstrumentList.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.SelectedInstrumentList.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        resources.ApplyResources(Me.SelectedInstrumentList, StringTable.GetString(144485))
        Me.SelectedInstrumentList.AutoGenerateColumns = False
        Me.SelectedInstrumentList.DropMode = C1.Win.C1FlexGrid.DropModeEnum.Manual
        Me.SelectedInstrumentList.ExtendLastCol = true
        Me.SelectedInstrumentList.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.SelectedInstrumentList.Name = StringTable.GetString(144485)
        Me.SelectedInstrumentList.Rows.Count = 15
        Me.SelectedInstrumentList.Rows.DefaultSize = 17
        Me.SelectedInstrumentList.Rows.Fixed = 0
        Me.SelectedInstrumentList.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        '
        'SelectedGroupBox
        '
        resources.ApplyResources(Me.SelectedGroupBox, StringTable.GetString(13009))
        Me.SelectedGroupBox.Controls.Add(Me.SelectedInstrumentList)
        Me.SelectedGroupBox.Name = StringTable.GetString(13009)
        Me.SelectedGroupBox.TabStop = false
        '
        'MasterGroupBox
        '
        resources.ApplyResources(Me.MasterGroupBox, StringTable.GetString(5785))
        Me.MasterGroupBox.Controls.Add(Me.MasterInstrumentList)
        Me.MasterGroupBox.Name = StringTable.GetString(5785)
        Me.MasterGroupBox.TabStop = false
        '
        'CaptionLabel
        '
        resources.ApplyResources(Me.CaptionLabel, StringTable.GetString(446))
        Me.CaptionLabel.Name = StringTable.GetString(446)
        '
        'InstrumentSelectionForm
        '
        Me.AcceptButton = Me.ButtonSave
        resources.ApplyResources(Me, StringTable.GetString(509))
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.Controls.Add(Me.CaptionLabel)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.ButtonRemoveAll)
        Me.Controls.Add(Me.ButtonRemoveInstrument)
        Me.Controls.Add(Me.ButtonAddInstrument)
        Me.Controls.Add(Me.SelectedGroupBox)
        Me.Controls.Add(Me.MasterGroupBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = StringTable.GetString(144550)
        Me.ShowInTaskbar = false
        CType(Me.MasterInstrumentList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SelectedInstrumentList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SelectedGroupBox.ResumeLayout(false)
        Me.MasterGroupBox.ResumeLayout(false)
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents ButtonRemoveAll As System.Windows.Forms.Button
    Friend WithEvents MasterInstrumentList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ButtonRemoveInstrument As System.Windows.Forms.Button
    Friend WithEvents ButtonAddInstrument As System.Windows.Forms.Button
    Friend WithEvents SelectedInstrumentList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents SelectedGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents MasterGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents CaptionLabel As System.Windows.Forms.Label
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
End Class
