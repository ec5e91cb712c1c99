Partial Class MainForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each WithEvents field lets a method in any part of MainForm2 handle the control's events
    ''' with a Handles clause; assigning another control to the field moves those handlers off the
    ''' old instance and onto the new one.
    ''' </summary>
    Private WithEvents NewMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents OpenMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents SaveMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents SaveAsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents PrintMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ExitMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents HelpMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents AboutMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents SettingsMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolbarDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Private WithEvents ContextMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents UndoMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents RedoMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents CutMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents CopyMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents PasteMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents MenuSeparator As System.Windows.Forms.ToolStripSeparator
    Private WithEvents NewToolButton As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Unlike the Private menu and tool items, Friend fields can be read or replaced by any code in
    ''' the same assembly, and such a replacement also rewires the Handles clauses.
    ''' </summary>
    Friend WithEvents ActionCommand As C1.Win.C1Command.C1Command
    Friend WithEvents ActionCommandLink As C1.Win.C1Command.C1CommandLink
    ''' <summary>
    ''' The search tool button stays Private even though its command and link are Friend, so other
    ''' code in the assembly can reach the command but not this button.
    ''' </summary>
    Private WithEvents SearchToolButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SearchCommand As C1.Win.C1Command.C1Command
    Friend WithEvents SearchCommandLink As C1.Win.C1Command.C1CommandLink
    Private WithEvents ViewMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolsMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents WindowMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents HelpTopicsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MainPanel As System.Windows.Forms.Panel
    Friend WithEvents FooterPanel As System.Windows.Forms.Panel
    Friend WithEvents TitleLabel3 As System.Windows.Forms.Label
    Friend WithEvents EnableCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents StatusLabel3 As System.Windows.Forms.Label
    ''' <summary>
    ''' Shadows hides the inherited Form.CancelButton property behind this field, so CancelButton in
    ''' MainForm2 code means this button and not the property that names the Escape-key button;
    ''' reaching that property needs MyBase.CancelButton or a Form-typed reference.
    ''' </summary>
    Friend Shadows WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents HintLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' These buttons sit next to the labels they pair with, and each is Friend WithEvents, so their
    ''' click handlers follow the same rewiring rule as the fields above.
    ''' </summary>
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents NoteLabel As System.Windows.Forms.Label
    Friend WithEvents BrowseButton As System.Windows.Forms.Button
    Friend WithEvents PathLabel As System.Windows.Forms.Label
    Friend WithEvents RefreshButton As System.Windows.Forms.Button
    Friend WithEvents CountLabel As System.Windows.Forms.Label
End Class
