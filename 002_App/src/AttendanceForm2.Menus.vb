' Declares the form's user-interface parts as Friend WithEvents fields: a menu strip with file,
' edit, view, tools and help items and their separators, three context menus, two buttons, two
' labels, a splitter, a panel, a lesson info control, a student lesson control and a C1 command
' control. The part holds no logic; the fields only keep references that methods with Handles
' clauses in this class can bind to.
Imports C1.Win.C1Command

Partial Public Class AttendanceForm2
    Inherits System.Windows.Forms.Form

#Region "Properties/Events of Back End objects"

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new object moves every Handles-bound
    ''' handler from the old object to the new one, and assigning Nothing detaches them. Each field
    ''' is Nothing until assigned.
    ''' </summary>
    Friend WithEvents Notifier As LessonInfoControl
    Friend WithEvents DetailView As StudentLessonControl
    Friend WithEvents MainSplitter As System.Windows.Forms.Splitter
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents ContentPanel2 As System.Windows.Forms.Panel
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents CancelButton2 As System.Windows.Forms.Button
    ''' <summary>
    ''' Friend lets any code in the same assembly reach these controls.
    ''' </summary>
    Friend WithEvents MainMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents FileMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A declared menu item does not appear in the menu until it is added to a parent's
    ''' DropDownItems collection.
    ''' </summary>
    Friend WithEvents OpenMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AttendanceMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Separators only divide groups of items once they are added to a drop-down.
    ''' </summary>
    Friend WithEvents FileSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EditSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CopyMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SettingsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmptyContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents GridContextMenu2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents GridContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RefreshMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UndoMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RedoMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectAllMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContentsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IndexMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SearchMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UpdateMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LicenseMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' This command control comes from the ComponentOne command library imported above. Like the
    ''' Windows Forms controls, its events can be bound through Handles because it is WithEvents.
    ''' </summary>
    Friend WithEvents CommandBar2 As C1.Win.C1Command.C1CommandControl

#End Region

End Class
