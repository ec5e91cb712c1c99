' A Windows Forms form that is also a document handler, a prompt handler and a change subscriber
' through the three interfaces it implements. Its controls are declared as WithEvents fields:
' three C1FlexGrid grids on docked tabs, C1Command toolbars and command links, a main menu and
' three context menus. Private fields hold the form's load state, caches, the current selection,
' flags and timestamps. The constructor calls InitializeComponent and only then stores the new
' form in the shared _activeInstance field, so code that reads that field gets the form that was
' constructed last.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class AttendanceForm3
    Inherits System.Windows.Forms.Form
    Implements Dialogs.IDocumentHandler, Dialogs.IPromptHandler, ChangeBroadcaster.ISubscriber

    ''' <summary>
    ''' Because these fields are WithEvents, any handler declared with a Handles clause is hooked up
    ''' whenever the field is assigned. Assigning a different control to a field unhooks the old
    ''' control and hooks up the new one, so the fields should not be swapped casually.
    ''' </summary>
    Friend WithEvents ButtonViewStudent As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' One of the three C1FlexGrid fields, along with C1FlexGridEventCB and
    ''' C1FlexGridAbsentCancelled. Its events reach this form through the WithEvents binding.
    ''' </summary>
    Friend WithEvents FGDaySchedule As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents C1CommandDockECB As C1.Win.C1Command.C1CommandDock
    Friend WithEvents C1DockingTab1 As C1.Win.C1Command.C1DockingTab
    Friend WithEvents C1DockingTabPage1 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents C1FlexGridEventCB As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents GroupBoxECBInfo As System.Windows.Forms.GroupBox
    Friend WithEvents LabelStudentNumber As System.Windows.Forms.Label
    Friend WithEvents LabelStudentName As System.Windows.Forms.Label
    Friend WithEvents LabelECB_Status As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabelStartTime As System.Windows.Forms.Label
    Friend WithEvents C1DockingTabPage2 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1FlexGridAbsentCancelled As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents C1CommandHolder1 As C1.Win.C1Command.C1CommandHolder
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
    ''' <summary>
    ''' Each C1CommandLink places a C1Command on a toolbar. Removing a link hides the button but
    ''' leaves the command and its handlers in place.
    ''' </summary>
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
    ''' <summary>
    ''' The user control types TeacherInfoControl and LessonInfoControl are placed on the form like
    ''' ordinary controls and can raise events through WithEvents.
    ''' </summary>
    Friend WithEvents UcTeacherDetails1 As TeacherInfoControl
    Friend WithEvents UCDYSingleLesson1 As LessonInfoControl
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents ButtonECB_DeleteEvent As System.Windows.Forms.Button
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
    Friend WithEvents ToolStripMenuItemTop_ReplaceTeacher As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemCloseSchool As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Three separate context menus are declared, so each grid can offer its own set of commands.
    ''' </summary>
    Friend WithEvents ContextMenuStripDailySchedule As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ContextMenuStripEventGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ContextMenuStripProposedSchedule As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' The PS-prefixed items belong together as one group of menu commands, separate from the
    ''' DS-prefixed group below. The separators split each group into sections.
    ''' </summary>
    Friend WithEvents ToolStripMenuItemPS_StudentIsCancelling As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPS_TeacherIsCancelling As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPS_SubsequentCancel1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPS_NoShowCalledLate1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemPS_ReplaceTeacherForTheDay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPS_MoveLesson As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPS_AddLesson As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemPS_ViewStudentProfile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPS_ViewStudentHistory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelScheduleType As System.Windows.Forms.Label
    Friend WithEvents C1CommandControl1 As C1.Win.C1Command.C1CommandControl
    Friend WithEvents C1CommandLink1 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandPrint As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLinkShowCancelledColumn As C1.Win.C1Command.C1CommandLink
    Friend WithEvents ToolStripMenuItemPS_LessonTitle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents ButtonNotifyStudents As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuDS_Title As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' These DS items come in pairs with similar PS items, such as StudentCancelled and
    ''' PS_StudentIsCancelling, yet each one is a separate field with its own events.
    ''' </summary>
    Friend WithEvents ToolStripMenuDS_Attended As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuDS_NoShow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuDS_CalledLate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuDS_StudentCancelled As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuDS_SubsequentCancel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuDS_TeacherCancelled As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuDS_EditLesson As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuDS_ReplaceTeacherForTheDay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuDS_MoveLesson As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuDS_AddPrivateLesson As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuDS_ReloadCell As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuDS_DeleteLesson As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuDS_ViewStudentProfile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuDS_ViewStudentHistory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemDeleteEvent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemClearAllEvents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuDS_AddMakeUpGroupLesson As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuDS_AddGroupLesson As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelHoliday As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ButtonCloseBadWeatherNotice As System.Windows.Forms.Button
    Friend WithEvents ButtonECB_NotifyTeacher As System.Windows.Forms.Button
    Friend WithEvents LabelECB_Teacher As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label

#Region "Declarations"

    ''' <summary>
    ''' Shared, so every AttendanceForm3 uses this one field. Each new instance overwrites it, so
    ''' when two forms are open it points to the later one.
    ''' </summary>
    Friend Shared _activeInstance As AttendanceForm3
    Friend CurrentDate As Date
    ''' <summary>
    ''' Set to the enum's zero value, which is also the default an uninitialized field of this type
    ''' would have.
    ''' </summary>
    Private _displayMode As AttendanceStatus.LoadState = 0
    ''' <summary>
    ''' Friend, so other code in the same assembly can read or replace this context directly.
    ''' </summary>
    Friend Context As AttendanceStatus
    Private _lessonCache As CalendarModel
    Private _studentCache As DetailBinder
    Private _eventCache As DetailRecordSet
    Private _scheduleLoader As ReportFilter
    Private _absenceRecords As CategoryList
    Private _lessonTemplates As ChangeEventArgs
    Private _holidayCalendar As TeacherCollection

    Private _disciplineCodes As AttendanceService
    ''' <summary>
    ''' A plain Integer with a starting value of 100. Code that changes it must keep every consumer
    ''' consistent with the new value.
    ''' </summary>
    Private _rowLimit As Integer = 100

    Private _isActive As Boolean = False

    Private _isDirty As Boolean = False

    Private _selectedCell As ScheduleItem

    ''' <summary>
    ''' A Byte, so any value assigned must stay between 0 and 255. Outside that range the assignment
    ''' throws an OverflowException, or wraps if integer overflow checks are turned off.
    ''' </summary>
    Private _currentLevel As Byte = 1
    ''' <summary>
    ''' Created together with the instance, so it starts empty rather than Nothing. As an untyped
    ''' ArrayList it stores Object, and anything read back has to be cast.
    ''' </summary>
    Private _excludedColumns As Collections.ArrayList = New System.Collections.ArrayList

    Private _currentGroup As Category
    ''' <summary>
    ''' Typed as Teacher despite its name, and Friend, so code elsewhere in the assembly can set it.
    ''' </summary>
    Friend _currentStudent As Teacher
    ''' <summary>
    ''' A Friend field of the same type as the three grids. It stays Nothing until something assigns
    ''' it, so any read must handle Nothing.
    ''' </summary>
    Friend Grid As C1.Win.C1FlexGrid.C1FlexGrid
    Private _hasPendingComment As Boolean = False
#End Region

    Private _commentForm As LessonMoveForm

#Region "Properties"

#Region "Time Control"
    ''' <summary>
    ''' A row and column pair that only makes sense when read together. Updating one without the
    ''' other leaves them pointing at an unrelated cell.
    ''' </summary>
    Private _commentRow As Integer
    Private _commentCol As Integer
#End Region

#Region "Date variables"
    ''' <summary>
    ''' Date fields that have not been assigned hold Date.MinValue rather than Nothing. Comparisons
    ''' against this value should allow for the unset case.
    ''' </summary>
    Private _lastLoadTime As Date
    Private _lastSaveTime As Date
#End Region

#End Region

#Region "Shared variables"

#Region "Booleans"
    Private _statusMessage As String
    Private _pageTitle As String
    ''' <summary>
    ''' Holds a GDI+ brush object and is Nothing until assigned. Each new assignment replaces the
    ''' reference to the earlier brush.
    ''' </summary>
    Private _gradientBrush As System.Drawing.Drawing2D.LinearGradientBrush
    ''' <summary>
    ''' A two-dimensional array that is Nothing until it is dimensioned. Indexing it before ReDim or
    ''' assignment throws NullReferenceException, and both bounds must cover any row and column
    ''' used.
    ''' </summary>
    Private _cellFlags(,) As AttendanceStatus.AttendanceFlag
    ''' <summary>
    ''' A nullable Date, so HasValue separates "no override" (Nothing) from an actual date. Reading
    ''' .Value while it is empty throws InvalidOperationException.
    ''' </summary>
    Private _overrideDate As Date? = Nothing
#End Region

#End Region

    '<<<<<<<<<<<<<<< CONTROLS >>>>>>>>>>>>
    Private _rtfEditor As LessonCollection = New LessonCollection
    ''' <summary>
    ''' Starts as True, so until code clears it the form behaves as read-only in whatever paths
    ''' check this flag.
    ''' </summary>
    Private _isReadOnly As Boolean = True

    ''' <summary>
    ''' Field initializers such as _excludedColumns and _rtfEditor run first, then
    ''' InitializeComponent, and only after that is the shared reference set. If InitializeComponent
    ''' throws, _activeInstance still points to the previous form.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        _activeInstance = Me
    End Sub

End Class
