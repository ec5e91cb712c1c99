' Declares the attendance form's controls as Friend WithEvents fields. Event handlers in the class
' can subscribe to them with Handles clauses, and code in the same assembly can reach each control
' directly. The form derives from Form and implements the document, prompt and change-subscriber
' interfaces, but this file adds only fields, with no methods or interface members.
Imports C1.Win.C1FlexGrid
Partial Public Class AttendanceForm2

    Inherits System.Windows.Forms.Form
    Implements Dialogs.IDocumentHandler
    Implements Dialogs.IPromptHandler
    Implements ChangeBroadcaster.ISubscriber


    Friend WithEvents StatusLabel2 As System.Windows.Forms.Label
    Friend WithEvents ActionButton As System.Windows.Forms.Button
    Friend WithEvents MainPanel As System.Windows.Forms.Panel
    Friend WithEvents FlexGridView As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents CommandDock As C1.Win.C1Command.C1CommandDock
    Friend WithEvents DockingTabs As C1.Win.C1Command.C1DockingTab
    Friend WithEvents FirstTabPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents ContentSplitter As System.Windows.Forms.Splitter
    Friend WithEvents Grid2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents DetailsBox As System.Windows.Forms.GroupBox
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents AmountLabel As System.Windows.Forms.Label
    Friend WithEvents DateLabel2 As System.Windows.Forms.Label
    Friend WithEvents TotalLabel As System.Windows.Forms.Label
    Friend WithEvents NoteLabel As System.Windows.Forms.Label
    Friend WithEvents SecondTabPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents DetailGrid As C1.Win.C1FlexGrid.C1FlexGrid
    ''' <summary>
    ''' Form already has a CancelButton property, so this field needs Shadows. Code using an
    ''' AttendanceForm2 reference gets this Button field, while code going through a Form reference
    ''' still gets the base property.
    ''' </summary>
    Friend Shadows WithEvents CancelButton As System.Windows.Forms.Button
    ''' <summary>
    ''' The C1Command objects declared after this are the kind a C1CommandHolder manages. Adding or
    ''' renaming a command usually means touching both the command and its holder setup.
    ''' </summary>
    Friend WithEvents CommandHolder As C1.Win.C1Command.C1CommandHolder
    Friend WithEvents AttendanceCommand As C1.Win.C1Command.C1Command
    Friend WithEvents CommandBar As C1.Win.C1Command.C1Command
    Friend WithEvents RefreshCommand As C1.Win.C1Command.C1Command
    Friend WithEvents CloseCommand As C1.Win.C1Command.C1Command
    Friend WithEvents SearchCommand As C1.Win.C1Command.C1Command
    Friend WithEvents ClearCommand As C1.Win.C1Command.C1Command
    Friend WithEvents StartDateEdit As C1.Win.C1Input.C1DateEdit
    Friend WithEvents PreviousButton As C1.Win.C1Command.C1Command
    Friend WithEvents DeleteCommand As C1.Win.C1Command.C1Command
    Friend WithEvents SecondaryCommandDock As C1.Win.C1Command.C1CommandDock
    Friend WithEvents MainToolBar As C1.Win.C1Command.C1ToolBar
    Friend WithEvents SideToolBar As C1.Win.C1Command.C1ToolBar
    ''' <summary>
    ''' A C1CommandLink places one C1Command on a toolbar, so these eight links are how the commands
    ''' above become visible on MainToolBar or SideToolBar.
    ''' </summary>
    Friend WithEvents NavLinkFirst As C1.Win.C1Command.C1CommandLink
    Friend WithEvents NavLinkSecond As C1.Win.C1Command.C1CommandLink
    Friend WithEvents NavLinkThird As C1.Win.C1Command.C1CommandLink
    Friend WithEvents NavLinkFourth As C1.Win.C1Command.C1CommandLink
    Friend WithEvents NavLinkFifth As C1.Win.C1Command.C1CommandLink
    Friend WithEvents NavLinkSixth As C1.Win.C1Command.C1CommandLink
    Friend WithEvents NavLinkSeventh As C1.Win.C1Command.C1CommandLink
    Friend WithEvents NavLinkEighth As C1.Win.C1Command.C1CommandLink
    Friend WithEvents FooterPanel As System.Windows.Forms.Panel
    Friend WithEvents FooterLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' Unlike every other field, this one is typed by an application control class rather than a
    ''' WinForms or C1 type.
    ''' </summary>
    Friend WithEvents DetailPanel As TeacherInfoControl
End Class
