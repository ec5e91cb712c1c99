<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SchoolYearSelectForm
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SchoolYearSelectForm))
        Me.SelectYearContextMenu = New C1.Win.C1Command.C1ContextMenu
        Me.SelectYearLink = New C1.Win.C1Command.C1CommandLink
        Me.SelectYearCommand = New C1.Win.C1Command.C1Command
        Me.CommandHolder = New C1.Win.C1Command.C1CommandHolder
        Me.YearMenuCommand = New C1.Win.C1Command.C1Command
        Me.YearContextMenu = New C1.Win.C1Command.C1ContextMenu
        Me.YearMenuLink = New C1.Win.C1Command.C1CommandLink
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.CancelButton = New System.Windows.Forms.Button
        Me.YearGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.HintLabel = New System.Windows.Forms.Label
        Me.HelpProvider = New System.Windows.Forms.HelpProvider
        CType(Me.CommandHolder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SelectYearContextMenu
        '
        Me.SelectYearContextMenu.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.SelectYearLink})
        Me.SelectYearContextMenu.Name = "C1ContextMenu1"
        '
        'SelectYearLink
        '
        Me.SelectYearLink.Command = Me.SelectYearCommand
        '
        'SelectYearCommand
        '
        Me.SelectYearCommand.Icon = CType(resources.GetObject("cae4076d4909902d976bc4a39bd380335.Icon"), System.Drawing.Icon)
        Me.SelectYearCommand.Name = "C1CommandSelectCurrentYear"
        resources.ApplyResources(Me.SelectYearCommand, "C1CommandSelectCurrentYear")
        '
        'CommandHolder
        '
        Me.CommandHolder.Commands.Add(Me.SelectYearContextMenu)
        Me.CommandHolder.Commands.Add(Me.SelectYearCommand)
        Me.CommandHolder.Commands.Add(Me.YearMenuCommand)
        Me.CommandHolder.Commands.Add(Me.YearContextMenu)
        Me.CommandHolder.Owner = Me
        '
        'YearMenuCommand
        '
        Me.YearMenuCommand.Icon = CType(resources.GetObject("cd9c8f5a074b5e99296ac0783a440cb48.Icon"), System.Drawing.Icon)
        Me.YearMenuCommand.Name = "C1Command1"
        resources.ApplyResources(Me.YearMenuCommand, "C1Command1")
        '
        'YearContextMenu
        '
        Me.YearContextMenu.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.YearMenuLink})
        Me.YearContextMenu.Name = "C1ContextMenu1"
        '
        'YearMenuLink
        '
        Me.YearMenuLink.Command = Me.YearMenuCommand
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("c6324b7da357635cabd294a564cff89e7.ImageStream"), System.Windows.Forms.ImageListStreamer)
        BlankImages.Fill(Me.ImageList1, 1)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        '
        'CancelButton
        '
        resources.ApplyResources(Me.CancelButton, "c2aaddacf420302a4c8bfcd509163ee66")
        Me.CancelButton.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.Name = "c2aaddacf420302a4c8bfcd509163ee66"
        Me.CancelButton.UseVisualStyleBackColor = False
        '
        'YearGrid
        '
        Me.YearGrid.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.YearGrid.AllowEditing = False
        Me.YearGrid.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        resources.ApplyResources(Me.YearGrid, "c9aa016fb983cb80e03dbde464bd8b89b")
        Me.YearGrid.BackColor = System.Drawing.Color.White
        Me.YearGrid.Cursor = System.Windows.Forms.Cursors.Default
        Me.YearGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.YearGrid.Name = "c9aa016fb983cb80e03dbde464bd8b89b"
        Me.YearGrid.Rows.Count = 11
        Me.YearGrid.Rows.DefaultSize = 17
        Me.YearGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.YearGrid.ShowErrors = True
        Me.YearGrid.StyleInfo = resources.GetString("c9aa016fb983cb80e03dbde464bd8b89b.StyleInfo")
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("c5d255e99d9a21c565d9f8c416aad8729.ImageStream"), System.Windows.Forms.ImageListStreamer)
        BlankImages.Fill(Me.ImageList2, 1)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "")
        '
        'HintLabel
        '
        resources.ApplyResources(Me.HintLabel, "ceeea1bed0c5e0ae61722945e8d6b0289")
        Me.HintLabel.BackColor = System.Drawing.SystemColors.Control
        Me.HintLabel.Name = "ceeea1bed0c5e0ae61722945e8d6b0289"
        '
        'SchoolYearSelectForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        MyBase.CancelButton = Me.CancelButton
        Me.Controls.Add(Me.HintLabel)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.YearGrid)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SchoolYearSelectionDialog"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        CType(Me.CommandHolder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SelectYearLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents CommandHolder As C1.Win.C1Command.C1CommandHolder
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents YearMenuCommand As C1.Win.C1Command.C1Command
    Friend WithEvents YearContextMenu As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents YearMenuLink As C1.Win.C1Command.C1CommandLink
    Friend Shadows WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents YearGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents HintLabel As System.Windows.Forms.Label
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Private WithEvents SelectYearContextMenu As C1.Win.C1Command.C1ContextMenu
    Private WithEvents SelectYearCommand As C1.Win.C1Command.C1Command
End Class
