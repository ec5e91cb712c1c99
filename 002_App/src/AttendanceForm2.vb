' Defines the attendance window: a Windows Forms form whose fields hold its designer-built
' controls (three C1FlexGrid grids, docking tabs, C1 toolbars and commands, a menu bar, three
' context menus, detail user controls and panels) and its working state for the shown date, view
' mode, selection and pending edits. The constructor lets the base Form initialize, builds the
' components, points the Grid field at FlexGridView, and finally stores the new form in the shared
' Instance field. Because each construction overwrites Instance, it holds the most recently
' created form unless other code reassigns it. The class is typed as an IDocumentHandler, an
' IPromptHandler and a ChangeBroadcaster.ISubscriber, so the form can be passed wherever those
' interfaces are expected.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class AttendanceForm2
    Inherits System.Windows.Forms.Form
    Implements Dialogs.IDocumentHandler, Dialogs.IPromptHandler, ChangeBroadcaster.ISubscriber

#Region "Forms Designer"

    ''' <summary>
    ''' Every designer control is declared Friend WithEvents, so handlers in the form can attach
    ''' through Handles clauses and other code in the same assembly can reach the control directly;
    ''' each field is Nothing until it is assigned.
    ''' </summary>
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ButtonViewStudent As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' FGDaySchedule, C1FlexGridEventCB and C1FlexGridAbsentCancelled are the three grids declared
    ''' here; the Grid field further down is a separate reference that the constructor sets from
    ''' FlexGridView, not from any of these three.
    ''' </summary>
    Friend WithEvents FGDaySchedule As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents C1CommandDockECB As C1.Win.C1Command.C1CommandDock
    Friend WithEvents C1DockingTab1 As C1.Win.C1Command.C1DockingTab
    Friend WithEvents C1DockingTabPage1 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents C1FlexGridEventCB As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents GroupBoxClassInfo As System.Windows.Forms.GroupBox
    Friend WithEvents LabelStudentNumber As System.Windows.Forms.Label
    Friend WithEvents LabelStudentName As System.Windows.Forms.Label
    Friend WithEvents LabelStatus As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabelStartTime As System.Windows.Forms.Label
    Friend WithEvents C1DockingTabPage2 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1FlexGridAbsentCancelled As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents C1CommandHolder1 As C1.Win.C1Command.C1CommandHolder
    ''' <summary>
    ''' The C1Command fields are separate objects from the similarly named menu items declared
    ''' below, such as the show-cancelled-column, delete-lesson and day or week navigation entries.
    ''' </summary>
    Friend WithEvents C1CommandTBShowCancelledColumn As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandTBDeleteLesson As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandTBCreateDS As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandTBReloadDS As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandTBNavNextDay As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandTBNavLastDay As C1.Win.C1Command.C1Command
    Friend WithEvents C1DateSelect As C1.Win.C1Input.C1DateEdit
    Friend WithEvents C1CommandTBNavLastWeek As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandTBNavNextWeek As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandDock1 As C1.Win.C1Command.C1CommandDock
    Friend WithEvents C1ToolBar1 As C1.Win.C1Command.C1ToolBar
    Friend WithEvents C1ToolBar5 As C1.Win.C1Command.C1ToolBar
    Friend WithEvents C1CommandLinkNavWeekLeft As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink9 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink14 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink17 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink18 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink19 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink20 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink5 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents LabelTimeDisplay As System.Windows.Forms.Label
    Friend WithEvents UcTeacherDetails1 As TeacherInfoControl
    Friend WithEvents UCDYSingleLesson1 As LessonInfoControl
    Friend WithEvents UCRSSingleLesson1 As StudentLessonControl
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents ButtonDeleteEvent As System.Windows.Forms.Button
    Friend WithEvents PanelBadWeather As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ButtonReOpenSchoolFromBadWeather As System.Windows.Forms.Button
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemDeleteLesson As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewSnapshotOfRegularScheduleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LastWeekToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LastDayToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NextDayToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NextWeekToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemShowCancelledColumn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemCreateDailyScheduleEntry As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemReloadSchedule As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemReplaceTeacher As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemCloseSchool As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Several actions, such as delete lesson, move lesson, replace teacher for the day and view
    ''' student profile or history, exist under two field names, one with the ToolStripMenuItem
    ''' prefix and one with the ToolStripMenu prefix, and each is a distinct item object.
    ''' </summary>
    Friend WithEvents ContextMenuStripDailySchedule As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ContextMenuStripEventGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ContextMenuStripProposedSchedule As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemModifyLessonDetails As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemStudentIsCancelling As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemTeacherIsCancelling As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemSubsequentCancel1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemNoShowCalledLate1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemReplaceTeacherForTheDay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemMoveLesson As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemAddLesson As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemViewStudentProfile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemViewStudentHistory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelScheduleType As System.Windows.Forms.Label
    Friend WithEvents C1CommandControl1 As C1.Win.C1Command.C1CommandControl
    Friend WithEvents C1CommandLink1 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandPrint As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLinkShowCancelledColumn As C1.Win.C1Command.C1CommandLink
    Friend WithEvents ToolStripMenuItemLessonTitle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents ButtonNotifyStudents As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuTitle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuAttended As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuNoShow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuCalledLate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuStudentCancelled As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuSubsequentCancel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuTeacherCancelled As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuEditLesson As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuReplaceTeacherForTheDay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuMoveLesson As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuAddPrivateLesson As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuReloadCell As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuDeleteLesson As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuViewStudentProfile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuViewStudentHistory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemDeleteEvent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemClearAllEvents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuAddMakeUpGroupLesson As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuAddGroupLesson As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelHoliday As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
#End Region

    ''' <summary>
    ''' Shared across all instances, so there is only one slot: constructing a second form replaces
    ''' the first reference, and nothing in this class sets it back to Nothing when a form closes.
    ''' </summary>
    Friend Shared Instance As AttendanceForm2

    ''' <summary>
    ''' Friend, so other code in the assembly can read or change it; the constructor does not set
    ''' it, so it holds the Date default of midnight on 1 January of year 1 until assigned.
    ''' </summary>
    Friend CurrentDate As Date
    ''' <summary>
    ''' Starts at LoadState.None rather than any loaded state, so a fresh form reports that nothing
    ''' has been loaded yet.
    ''' </summary>
    Private _viewMode As AttendanceStatus.LoadState = AttendanceStatus.LoadState.None
    Friend Attendance As AttendanceStatus
    Private Calendar As CalendarModel
    Private Ledger As DetailBinder
    Private Totals As DetailRecordSet
    Private Report As ReportFilter
    Private Filter As CategoryList
    ''' <summary>
    ''' Shadows is needed because Control already has a member named Layout (its Layout event);
    ''' inside this class the name now refers to this ChangeEventArgs field, not the inherited
    ''' event.
    ''' </summary>
    Private Shadows Layout As ChangeEventArgs
    Private Renderer As TeacherCollection
    Private Context As AttendanceService
    ''' <summary>
    ''' Starts at 100; nothing in this class changes it.
    ''' </summary>
    Private _columnWidth As Integer = 100
    Private _isLoaded As Boolean = False
    Private _isReadOnly As Boolean = False
    Private _detailControl As System.Windows.Forms.Control
    Private _currentSelection As ScheduleItem
    ''' <summary>
    ''' A Byte, so any value assigned later must stay within 0 to 255; it starts at 1.
    ''' </summary>
    Private _displayMode As Byte = 1
    ''' <summary>
    ''' Created along with the form, so it starts empty rather than Nothing; as an ArrayList it
    ''' stores untyped Object entries and needs a cast when read.
    ''' </summary>
    Private ExcludedColumns As ArrayList = New ArrayList()
    Private CurrentSession As Category
    Friend CurrentDetail As Teacher
    ''' <summary>
    ''' Friend so code in the assembly can reach the main grid through this one name; it is Nothing
    ''' until the constructor assigns it from FlexGridView.
    ''' </summary>
    Friend Grid As C1.Win.C1FlexGrid.C1FlexGrid
    Private _hasPendingEdit As Boolean = False
    Private _cellEditor As LessonMoveForm
    Private SelectedItem As Object
    ''' <summary>
    ''' Integer fields default to 0, which is also a valid row and column index, so 0 by itself
    ''' cannot signal that no cell is pending.
    ''' </summary>
    Private _pendingRow As Integer
    Private _pendingColumn As Integer
    Private _viewStartDate As Date
    Private _viewEndDate As Date
    Private _titleText As String
    Private _statusText As String
    Private _activeControl As System.Windows.Forms.Control
    ''' <summary>
    ''' A nullable Date, so Nothing means no date is pending, which HasValue reports as False; this
    ''' keeps it distinct from the Date default used by CurrentDate.
    ''' </summary>
    Private _pendingDate As Date? = Nothing
    ''' <summary>
    ''' Created along with the form, so the list starts empty rather than Nothing.
    ''' </summary>
    Private _lessonList As LessonCollection = New LessonCollection()
    ''' <summary>
    ''' The only state flag here that starts True; the loaded, read-only and pending-edit flags all
    ''' start False.
    ''' </summary>
    Private _isDataBound As Boolean = True

#Region "Form Constructor "
    ''' <summary>
    ''' Builds the form in a fixed order: base initialization, component creation, the Grid alias,
    ''' and last the shared Instance registration.
    ''' </summary>
    Public Sub New()
        ' Runs the Form base constructor before any of this class's own setup.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponents()
        ' Runs after InitializeComponents, so Grid copies whatever FlexGridView holds once the
        ' components are built; Instance is assigned next, so the form is published only after its
        ' Grid reference is set.
        Grid = FlexGridView

        'Add any initialization after the InitializeComponent() call

        Instance = Me

    End Sub
#End Region

End Class
