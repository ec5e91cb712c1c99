' Declares the command components and controls of a Windows Forms form as fields of one partial
' class, which also implements the document, prompt and change-subscriber interfaces. Every field
' is Friend WithEvents, so methods elsewhere in the class can bind to their events with Handles
' clauses. Assigning a new object to a field moves those handlers to the new object. No code in
' this part creates or assigns any field, so each one stays Nothing until it is assigned.
Partial Public Class AttendanceForm3
    Inherits System.Windows.Forms.Form
    Implements Dialogs.IDocumentHandler, Dialogs.IPromptHandler, ChangeBroadcaster.ISubscriber

#Region "Components Declaration"
#Region "C1Command"

    Friend WithEvents MainToolBar As C1.Win.C1Command.C1ToolBar
    Friend WithEvents CommandHolder As C1.Win.C1Command.C1CommandHolder
    ''' <summary>
    ''' Each C1Command is an action that does not depend on where it appears; a toolbar shows a
    ''' command only through a C1CommandLink item.
    ''' </summary>
    Friend WithEvents OpenCommand As C1.Win.C1Command.C1Command
    Friend WithEvents CommandBar As C1.Win.C1Command.C1Command
    Friend WithEvents ExportCommand As C1.Win.C1Command.C1Command
    Friend WithEvents PrintCommand As C1.Win.C1Command.C1Command
    Friend WithEvents RefreshCommand As C1.Win.C1Command.C1Command
    Friend WithEvents CloseCommand As C1.Win.C1Command.C1Command
    Friend WithEvents CommandDock As C1.Win.C1Command.C1CommandDock
    Friend WithEvents CommandDock2 As C1.Win.C1Command.C1CommandDock
    Friend WithEvents CommandBar2 As C1.Win.C1Command.C1Command
    Friend WithEvents ClearCommand As C1.Win.C1Command.C1Command
    Friend WithEvents SideToolBar As C1.Win.C1Command.C1ToolBar
    ''' <summary>
    ''' The eight links are named by position only, and nothing in a link's name ties it to a
    ''' particular command.
    ''' </summary>
    Friend WithEvents FirstCommandLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents SecondCommandLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents ThirdCommandLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents FourthCommandLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents FifthCommandLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents SixthCommandLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents SeventhCommandLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents EighthCommandLink As C1.Win.C1Command.C1CommandLink

#End Region

    ''' <summary>
    ''' ContentTabPage and DetailTabPage are two pages of this one docking tab, so they share the
    ''' same area and only one is visible at a time.
    ''' </summary>
    Friend WithEvents DockingTab As C1.Win.C1Command.C1DockingTab
    Friend WithEvents ContentTabPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents DetailTabPage As C1.Win.C1Command.C1DockingTabPage

    Friend WithEvents PrimaryButton As System.Windows.Forms.Button
    Friend WithEvents HeaderPanel As System.Windows.Forms.Panel
    Friend WithEvents GridControl As C1.Win.C1FlexGrid.C1FlexGrid
    ''' <summary>
    ''' A Splitter resizes the control docked just before it, so changing the docking order of the
    ''' controls changes which control it resizes.
    ''' </summary>
    Friend WithEvents MainSplitter As System.Windows.Forms.Splitter
    Friend WithEvents Grid2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents DetailsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents RemarksLabel As System.Windows.Forms.Label
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
    Friend WithEvents HintLabel3 As System.Windows.Forms.Label
    Friend WithEvents CaptionLabel As System.Windows.Forms.Label
    Friend WithEvents DetailGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ActionButton As System.Windows.Forms.Button
    Friend WithEvents DateEdit As C1.Win.C1Input.C1DateEdit
    Friend WithEvents FooterPanel As System.Windows.Forms.Panel
    Friend WithEvents EmptyStateLabel As System.Windows.Forms.Label
    Friend WithEvents Details As TeacherInfoControl

#End Region

    End Class
