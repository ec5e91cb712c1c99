Partial Class AttendanceForm3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each control is declared WithEvents so that handler methods in this class can attach to it
    ''' with a Handles clause. Assigning a new object to one of these fields moves those handlers to
    ''' the new object and detaches them from the old one.
    ''' </summary>
    Friend WithEvents ItemList As LessonInfoControl
    Friend WithEvents MainSplitter2 As Splitter
    Friend WithEvents ActionButton2 As Button
    Friend WithEvents ContentPanel2 As Panel
    Friend WithEvents StatusLabel2 As Label
    Friend WithEvents SaveButton As Button
    ''' <summary>
    ''' Declaring a menu item field does not put it on a menu. An item appears only after it is
    ''' added to the Items or DropDownItems collection of a strip or a parent item.
    ''' </summary>
    Friend WithEvents MainMenu As MenuStrip
    Friend WithEvents FileMenuItem As ToolStripMenuItem
    Friend WithEvents EditMenuItem As ToolStripMenuItem
    Friend WithEvents ViewMenuItem As ToolStripMenuItem
    Friend WithEvents OpenMenuItem As ToolStripMenuItem
    Friend WithEvents SaveMenuItem2 As ToolStripMenuItem
    Friend WithEvents ExportMenuItem As ToolStripMenuItem
    Friend WithEvents PrintMenuItem As ToolStripMenuItem
    Friend WithEvents CloseMenuItem As ToolStripMenuItem
    Friend WithEvents ExitMenuItem As ToolStripMenuItem
    Friend WithEvents HelpMenuItem As ToolStripMenuItem
    Friend WithEvents MenuSeparatorOne As ToolStripSeparator
    Friend WithEvents MenuSeparatorTwo As ToolStripSeparator
    Friend WithEvents AboutMenuItem As ToolStripMenuItem
    Friend WithEvents SettingsMenuItem As ToolStripMenuItem
    Friend WithEvents MenuSeparatorThree As ToolStripSeparator
    Friend WithEvents UndoMenuItem As ToolStripMenuItem
    Friend WithEvents RedoMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' A ContextMenuStrip appears only after it is assigned to a control's ContextMenuStrip
    ''' property or opened with Show.
    ''' </summary>
    Friend WithEvents ContextMenu As ContextMenuStrip
    Friend WithEvents ListContextMenu As ContextMenuStrip
    Friend WithEvents TreeContextMenu As ContextMenuStrip
    Friend WithEvents ContextCopyMenuItem As ToolStripMenuItem
    Friend WithEvents ContextPasteMenuItem As ToolStripMenuItem
    Friend WithEvents ContextDeleteMenuItem As ToolStripMenuItem
    Friend WithEvents ContextRenameMenuItem As ToolStripMenuItem
    Friend WithEvents ContextSeparator As ToolStripSeparator
    Friend WithEvents ContextPropertiesMenuItem As ToolStripMenuItem
    Friend WithEvents ContextRefreshMenuItem As ToolStripMenuItem
    Friend WithEvents ContextOpenMenuItem As ToolStripMenuItem
    Friend WithEvents ToolbarSeparator As ToolStripSeparator
    Friend WithEvents ToolbarZoomMenuItem As ToolStripMenuItem
    Friend WithEvents ToolbarFitMenuItem As ToolStripMenuItem
    Friend WithEvents HintLabel2 As Label
    ''' <summary>
    ''' These two fields use types from the C1.Win.C1Command library, so the project must reference
    ''' that library to compile.
    ''' </summary>
    Friend WithEvents CommandControl As C1.Win.C1Command.C1CommandControl
    Friend WithEvents CommandLink As C1.Win.C1Command.C1CommandLink
End Class
