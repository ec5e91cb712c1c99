' Declares the controls and working state of the main scheduling form. The controls include a
' docking tab per weekday, each hosting its own flex grid, and a docked options tab with an
' instrument filter page and an expired-lessons page. There are also C1 command menus, a context
' menu, a standard menu strip and summary count labels. Next to the controls sits shared state: a
' seven-slot grid array, the active grid and its index, cell styles, drag and preview flags with
' their grid, row and column positions, and three-dimensional per-cell arrays. The constructor
' runs InitializeComponent before anything else, and Dispose releases the component container
' before the base form cleans up.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1PrintDocument
Imports System.Drawing.Printing
Imports C1.Win.C1Command
Imports C1.C1Excel
Imports System.Math
Imports C1.Win.C1Input


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form
    Implements Dialogs.IDocumentHandler, Dialogs.IPromptHandler, ChangeBroadcaster.ISubscriber

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control field is declared WithEvents, so any Handles clause on the form binds to
    ''' whichever instance the field holds at the moment; assigning a different control to the field
    ''' moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents PanelDetails As System.Windows.Forms.Panel
    Friend WithEvents LabelTimeDisplay As System.Windows.Forms.Label
    Friend WithEvents UCTeacherDetails1 As TeacherInfoControl
    Friend WithEvents UCRSSingleLesson1 As StudentLessonControl
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents ButtonDeleteLesson As System.Windows.Forms.Button
    ''' <summary>
    ''' The command holder owns the C1 commands below. A C1Command carries the action and its
    ''' enabled state, while a C1CommandLink only places a command inside a menu or context menu, so
    ''' one command can appear in several menus through separate links.
    ''' </summary>
    Friend WithEvents C1CommandHolder1 As C1.Win.C1Command.C1CommandHolder
    Friend WithEvents C1CommandMoveLesson2 As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandEditLesson2 As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandCreateGroupClass As C1.Win.C1Command.C1Command
    Friend WithEvents C1ContextMenuRegularSchedule As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents C1CommandLinkTitle As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandAddStudent As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLinkEditStudent As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandEditStudent As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLinkStudentHistory As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandStudentHistory As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLinkAddLesson As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandAddLesson As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLinkEditLesson As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLinkMoveLesson As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLinkDeleteLesson As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLinkCreateGroupClass As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLinkPopulateGroupClass As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandPopulateGroupClass As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink1 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandSwap As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandMenu1 As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink11 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandEditLesson As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink10 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandInsertLesson As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink8 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandMoveLesson As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink2 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandDeleteLesson As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandMenu2 As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink4 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandPrintTodaysSchedule As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink7 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandPrintTeachersSchedule As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandMenu3 As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink6 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents CommandInstrumentFilter As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandMenu4 As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLink9 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandMenuEdit As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents C1CommandLinkDelete As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandDelete As C1.Win.C1Command.C1Command
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents SchedulingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditLessonToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertLessonToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveLessonToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemDeleteLesson As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InstrumentFilterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents ppp As System.Windows.Forms.Panel

    ''' <summary>
    ''' One docking tab page per weekday, each with a separate flex grid, so every day keeps its own
    ''' rows, selection and scroll position independently of the others.
    ''' </summary>
    Friend WithEvents C1DockingTab1 As C1.Win.C1Command.C1DockingTab
    Friend WithEvents DTBMonday As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1FlexGridMonday As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents DTBTuesday As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1FlexGridTuesday As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents DTBWednesday As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1FlexGridWednesday As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents DTBThursday As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1FlexGridThursday As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents DTBFriday As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1FlexGridFriday As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents DTBSaturday As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1FlexGridSaturday As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents DTBSunday As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1FlexGridSunday As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents C1CommandDock1 As C1.Win.C1Command.C1CommandDock
    ''' <summary>
    ''' The options dock holds the instrument filter page and the expired-lessons page; the Exp
    ''' labels and buttons in the expired panel belong to that second page.
    ''' </summary>
    Friend WithEvents C1DockingTabOptions As C1.Win.C1Command.C1DockingTab
    Friend WithEvents C1DockingTabPageInstruments As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents UserControlInstrumentFilter1 As InstrumentSelectorControl
    Friend WithEvents C1DockingTabPageExpired As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents PanelExpiredLessonDetails As System.Windows.Forms.Panel
    Friend WithEvents ButtonExpDeleteLesson As System.Windows.Forms.Button
    Friend WithEvents LabelExpStartTime As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents ButtonExpViewLesson As System.Windows.Forms.Button
    Friend WithEvents LabelExpStartDate As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents LabelExpEndingDate As System.Windows.Forms.Label
    ''' <summary>
    ''' Grid listing expired lessons; the LabelExp fields and the view and delete buttons around it
    ''' sit in the details panel on the same page.
    ''' </summary>
    Friend WithEvents C1FlexGridExpiredLessons As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents LabelTotalPrivateLessonCount As System.Windows.Forms.Label
    Friend WithEvents LabelTotalStudentCount As System.Windows.Forms.Label
    Friend WithEvents LabelTotalGroupLessonCount As System.Windows.Forms.Label
    Friend WithEvents C1CommandLinkPrintTeacher As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandPrintTeacher As C1.Win.C1Command.C1Command
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents C1CommandDeleteLesson2 As C1.Win.C1Command.C1Command
    Friend WithEvents PanelSingleTeacherPaySummary As System.Windows.Forms.Panel
    Friend WithEvents LabelTeacherTotalForPayPeriod As System.Windows.Forms.Label
    Friend WithEvents PanelTodaysCount As System.Windows.Forms.Panel
    Friend WithEvents LabelTodaysStudentCount As System.Windows.Forms.Label
    Friend WithEvents LabelTodaysGroupCount As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LabelTodaysPrivateLessonCount As System.Windows.Forms.Label

    ''' <summary>
    ''' Shared, so one reference is common to every MainForm instance; it stays Nothing until
    ''' something assigns it.
    ''' </summary>
    Friend Shared _defaultInstance As MainForm
    ''' <summary>
    ''' None of these nine fields is assigned in the constructor body, so each is Nothing until set
    ''' elsewhere.
    ''' </summary>
    Private _groupBookings As DateRangeFilter
    Private _secondaryPages As ConflictingLessons
    Private _entries As EntryList3
    Private _exclusions As EntryRepository
    Private _items As DataProvider
    Private _pageView As BranchKey
    Private _expiredLessons As CorrespondenceRecord
    Private _gridBinder As AccountKey
    Private _dayRows As PageStore

    Dim _columnWidth As Integer = 80     ' pixel width of grid column (auto expanded if teacher's schedule does not fit)
    Dim _columnWidth2 As Single = 7.0F    'for printing purposes, row height in mm

    ''' <summary>
    ''' In Visual Basic, (6) is an upper bound, not a length, so the array has seven slots, 0
    ''' through 6, one for each day grid.
    ''' </summary>
    Dim _grids(6) As C1.Win.C1FlexGrid.C1FlexGrid    'array is 0 based, let 0 represent sunday, 1 = monday ... 6 = saturday
    ''' <summary>
    ''' Reference to whichever day grid is current; it is Nothing until first assigned.
    ''' </summary>
    Private _activeGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Private _groupStyle As C1.Win.C1FlexGrid.CellStyle
    Private _lessonCellStyle As C1.Win.C1FlexGrid.CellStyle

    Dim _isLoaded As Boolean = False
    ''' <summary>
    ''' Keyboard modifier state, False until a key handler records Ctrl or Alt being held.
    ''' </summary>
    Dim _controlPressed As Boolean = False    'primarily used by C1 GRID AFTER ROW COL CHANGE
    Dim _altPressed As Boolean = False
    '4-21-15 for when expired grid should be filtering by what date in future-
    Dim _referenceDate As Date = DateAndTime.Today.AddDays(1)
    'Flags for moving and 
    'switching lessons:
    Dim _isPreviewing As Boolean = False       'true when moving lessons
    Dim _isPrinting As Boolean = False       'true when switching lessons
    ''' <summary>
    ''' Both are Nothing until a move or switch stores a lesson in them, so reading them outside
    ''' such an operation yields Nothing.
    ''' </summary>
    Dim _previewNode As AttendanceMark
    Dim _draggedLesson As AttendanceMark

    'flags for insert lesson formula dialog
    Private _previewGrid As Integer
    ''' <summary>
    ''' Integer fields default to 0, which is also a valid row and column, so a 0 here does not by
    ''' itself mean no position has been recorded.
    ''' </summary>
    Private _previewRow As Integer
    Private _previewCol As Integer
    Private _hoverRow As Integer
    ''' <summary>
    ''' Row and column where a drag began, kept so the drop can be compared against its origin.
    ''' </summary>
    Private _dragStartRow As Integer
    Private _dragStartColumn As Integer
    Private _instrumentFilter As LessonBookingForm2

    ''' <summary>
    ''' As with _grids, (6) gives seven slots, one per day index from 0 to 6.
    ''' </summary>
    Private _lessonsByDay(6) As AttendanceMark   'used for getting new lesson for clipboard

    ''' <summary>
    ''' Declared as Byte, so it holds 0 to 255 and can never be negative; the day grids use only 0
    ''' to 6.
    ''' </summary>
    Friend _activeGridIndex As Byte

    '3/09 variables for new overview schedule (used with uc_calndarGridCONTROL)
    Private _displaySettings As Category
    Private _isReady As Boolean = False        'True when we are changing tabs
    Private _isTeacherView As Boolean = False        'True when i first load this form. ie when firsttime.
    ''' <summary>
    ''' Friend, so any class in the same assembly can read or replace it directly.
    ''' </summary>
    Friend CurrentPayload As Teacher

    ''2-16-15 for control to know global filters 
    'caveat-- must put these dereferenced copies in each form or else hidden form fails to initialize
    Private _isGridReady As Boolean = False
    ''' <summary>
    ''' Declared with rank 3 but no bounds, these arrays are Nothing until ReDim or an assignment
    ''' gives them dimensions; indexing one before that throws a NullReferenceException.
    ''' </summary>
    Private _cellStates(,,) As AppContext.CellState
    Private _cellHighlights(,,) As AppContext.CellHighlight
    Private _assignmentFlags(,,) As Boolean
    Private _gradientBrush As Drawing2D.LinearGradientBrush
    Private _gridHatchBrush As Drawing2D.HatchBrush

    ''' <summary>
    ''' InitializeComponent has to come first because it creates the designer controls; any setup
    ''' added after it can rely on those controls existing.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure MyBase.Dispose still runs even if disposing the component
        ' container throws.
        Try
            ' disposing is False when this is reached from the finalizer, and the managed
            ' components are then left alone. The Nothing check covers the case where the designer
            ' created no container.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' Base disposal tears down the form's child controls and its window handle.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
