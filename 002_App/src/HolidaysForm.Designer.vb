<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HolidaysForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HolidaysForm))
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.GridHolidays = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.LabelTitle = New System.Windows.Forms.Label
        Me.LabelInstructions = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.HelpProviderControl = New System.Windows.Forms.HelpProvider
        CType(Me.GridHolidays, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButtonOK
        '
        resources.ApplyResources(Me.ButtonOK, "ButtonOK")
        Me.ButtonOK.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.HelpProviderControl.SetHelpKeyword(Me.ButtonOK, resources.GetString("ButtonOK.HelpKeyword"))
        Me.HelpProviderControl.SetHelpNavigator(Me.ButtonOK, CType(resources.GetObject("ButtonOK.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProviderControl.SetHelpString(Me.ButtonOK, resources.GetString("ButtonOK.HelpString"))
        Me.ButtonOK.Name = "ButtonOK"
        Me.HelpProviderControl.SetShowHelp(Me.ButtonOK, CType(resources.GetObject("ButtonOK.ShowHelp"), Boolean))
        Me.ButtonOK.UseVisualStyleBackColor = False
        '
        'C1FlexGridHolidays
        '
        resources.ApplyResources(Me.GridHolidays, "C1FlexGridHolidays")
        Me.GridHolidays.AllowDelete = True
        Me.GridHolidays.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.GridHolidays.AutoGenerateColumns = False
        Me.GridHolidays.DropMode = C1.Win.C1FlexGrid.DropModeEnum.Manual
        Me.GridHolidays.ExtendLastCol = True
        Me.GridHolidays.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.HelpProviderControl.SetHelpKeyword(Me.GridHolidays, resources.GetString("C1FlexGridHolidays.HelpKeyword"))
        Me.HelpProviderControl.SetHelpNavigator(Me.GridHolidays, CType(resources.GetObject("C1FlexGridHolidays.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProviderControl.SetHelpString(Me.GridHolidays, resources.GetString("C1FlexGridHolidays.HelpString"))
        Me.GridHolidays.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveDown
        Me.GridHolidays.Name = "C1FlexGridHolidays"
        Me.GridHolidays.Rows.Count = 15
        Me.GridHolidays.Rows.DefaultSize = 17
        Me.GridHolidays.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.HelpProviderControl.SetShowHelp(Me.GridHolidays, CType(resources.GetObject("C1FlexGridHolidays.ShowHelp"), Boolean))
        '
        'LabelTitle
        '
        resources.ApplyResources(Me.LabelTitle, "LabelTitle")
        Me.LabelTitle.BackColor = System.Drawing.Color.White
        Me.LabelTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.HelpProviderControl.SetHelpKeyword(Me.LabelTitle, resources.GetString("LabelTitle.HelpKeyword"))
        Me.HelpProviderControl.SetHelpNavigator(Me.LabelTitle, CType(resources.GetObject("LabelTitle.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProviderControl.SetHelpString(Me.LabelTitle, resources.GetString("LabelTitle.HelpString"))
        Me.LabelTitle.Name = "LabelTitle"
        Me.HelpProviderControl.SetShowHelp(Me.LabelTitle, CType(resources.GetObject("LabelTitle.ShowHelp"), Boolean))
        '
        'LabelInstructions
        '
        resources.ApplyResources(Me.LabelInstructions, "LabelInstructions")
        Me.LabelInstructions.BackColor = System.Drawing.Color.Firebrick
        Me.HelpProviderControl.SetHelpKeyword(Me.LabelInstructions, resources.GetString("LabelInstructions.HelpKeyword"))
        Me.HelpProviderControl.SetHelpNavigator(Me.LabelInstructions, CType(resources.GetObject("LabelInstructions.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProviderControl.SetHelpString(Me.LabelInstructions, resources.GetString("LabelInstructions.HelpString"))
        Me.LabelInstructions.Name = "LabelInstructions"
        Me.HelpProviderControl.SetShowHelp(Me.LabelInstructions, CType(resources.GetObject("LabelInstructions.ShowHelp"), Boolean))
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Firebrick
        Me.HelpProviderControl.SetHelpKeyword(Me.Label1, resources.GetString("Label1.HelpKeyword"))
        Me.HelpProviderControl.SetHelpNavigator(Me.Label1, CType(resources.GetObject("Label1.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProviderControl.SetHelpString(Me.Label1, resources.GetString("Label1.HelpString"))
        Me.Label1.Name = "Label1"
        Me.HelpProviderControl.SetShowHelp(Me.Label1, CType(resources.GetObject("Label1.ShowHelp"), Boolean))
        '
        'HelpProvider1
        '
        resources.ApplyResources(Me.HelpProviderControl, "HelpProvider1")
        '
        'FormEditDLEmployeeTerminationReason
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Firebrick
        Me.CancelButton = Me.ButtonOK
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LabelInstructions)
        Me.Controls.Add(Me.LabelTitle)
        Me.Controls.Add(Me.GridHolidays)
        Me.Controls.Add(Me.ButtonOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.HelpProviderControl.SetHelpKeyword(Me, resources.GetString("$this.HelpKeyword"))
        Me.HelpProviderControl.SetHelpNavigator(Me, CType(resources.GetObject("$this.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProviderControl.SetHelpString(Me, resources.GetString("$this.HelpString"))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormEditDLEmployeeTerminationReason"
        Me.HelpProviderControl.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        CType(Me.GridHolidays, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents GridHolidays As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents LabelTitle As System.Windows.Forms.Label
    Friend WithEvents LabelInstructions As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents HelpProviderControl As System.Windows.Forms.HelpProvider
End Class
