Partial Class MainForm2
    Inherits System.Windows.Forms.Form
    Implements Dialogs.IRefreshable, ChangeBroadcaster.ISubscriber

#Region "Auto-generated properties."
    ''' <summary>
    ''' Each field is declared WithEvents, so a method of this class can subscribe to its events
    ''' with a Handles clause, and assigning a different instance to the field moves those handlers
    ''' to the new control; being Private, the fields are reachable only from MainForm2.
    ''' </summary>
    Private WithEvents FileMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents EditMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A ToolStripSeparator only draws a divider between neighboring items in a strip or drop-down
    ''' and raises no click of its own.
    ''' </summary>
    Private WithEvents FirstSeparator As System.Windows.Forms.ToolStripSeparator
    Private WithEvents ViewMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents WindowMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ReportMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents OptionsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents RefreshMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents CloseMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents NewMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents OpenMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents SecondSeparator As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' A ToolTip is a component rather than a ToolStrip item, so it sits in no menu; it shows text
    ''' only for controls registered with it through SetToolTip.
    ''' </summary>
    Private WithEvents HelpToolTip As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' A ToolStripButton sits directly on a tool strip and raises Click without opening any
    ''' drop-down.
    ''' </summary>
    Private WithEvents SaveButton As System.Windows.Forms.ToolStripButton
    Private WithEvents PrintButton As System.Windows.Forms.ToolStripButton
    Private WithEvents ExportMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ImportMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ThirdSeparator As System.Windows.Forms.ToolStripSeparator
    Private WithEvents UndoMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents FourthSeparator As System.Windows.Forms.ToolStripSeparator
    Private WithEvents RedoMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents CopyMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents PasteMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents CutMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents FifthSeparator As System.Windows.Forms.ToolStripSeparator
    Private WithEvents SearchMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents FilterMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents SortMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents SixthSeparator As System.Windows.Forms.ToolStripSeparator
    Private WithEvents ZoomMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A ToolStripSplitButton raises ButtonClick when its main face is pressed and opens its
    ''' DropDownItems when the arrow part is pressed, so the two halves are handled separately.
    ''' </summary>
    Private WithEvents SplitActionButton As System.Windows.Forms.ToolStripSplitButton
    Private WithEvents SettingsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ZoomInMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A ToolStripLabel shows text on the strip but cannot be selected.
    ''' </summary>
    Private WithEvents TitleLabel As System.Windows.Forms.ToolStripLabel
    Private WithEvents ZoomOutMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents SeventhSeparator As System.Windows.Forms.ToolStripSeparator
    Private WithEvents ContentsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents IndexMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents AboutMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents LogMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents DetailsMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' This is also a ToolStripLabel, so it only displays text, and its Text property can be set at
    ''' run time.
    ''' </summary>
    Private WithEvents StatusLabel As System.Windows.Forms.ToolStripLabel
#End Region
End Class
