' A Windows Forms window for teacher attendance and monthly pay, declared here as a partial class.
' It holds the designer-created controls: command links grouped into context menus, month stepping
' buttons and a date picker, a teacher list, a flex grid, numeric input and summary labels. It
' also holds private state for the selected month, grid columns and summary rows. The constructor
' resets its flags, sizes the summary array and creates the control registry before
' InitializeComponent builds the controls. Dispose releases the designer container, then the base
' form. The class implements Dialogs.IDocumentHandler and ChangeBroadcaster.ISubscriber.
Imports System.ComponentModel

Imports C1.Win.C1Input
Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class AttendanceForm4
    Inherits System.Windows.Forms.Form
    Implements Dialogs.IDocumentHandler
    Implements ChangeBroadcaster.ISubscriber

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is touched only on an explicit dispose; a finalizer call passes False, and
        ' other managed objects must not be used then. The Nothing check covers a form whose
        ' designer code never created a container.
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        ' The base call runs in both cases, so the window handle and child controls are released
        ' even when there is no container.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these fields, and rebinds them if a field is
    ''' reassigned. They stay Nothing until InitializeComponent assigns them in the constructor.
    ''' </summary>
    Friend WithEvents _calledLateCommandLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _studentCancelledCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _subsequentCancelCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _attendedCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _titleCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _teacherAccountingMenu As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents _titleCommandLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _attendedCommandLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _noShowCommandLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _firstCommandLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _studentCancelledCommandLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _teacherCancelledCommandLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _teacherCancelledCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _modifyLessonCommandLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _modifyLessonCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _modifyStudentListCommandLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _modifyStudentListCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _deleteLessonCommandLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _deleteLessonCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _printingMenu As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents _printMonthCommandLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _printMonthCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _teacherIsCancellingCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _studentIsCancellingCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _splitter As System.Windows.Forms.Splitter
    Friend WithEvents _panel1 As System.Windows.Forms.Panel
    Friend WithEvents _lessonInfoGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents _eraseLessonButton As System.Windows.Forms.Button
    Friend WithEvents _viewEditLessonButton As System.Windows.Forms.Button
    Friend WithEvents _label6 As System.Windows.Forms.Label
    Friend WithEvents _label5 As System.Windows.Forms.Label
    Friend WithEvents _viewStudentButton As System.Windows.Forms.Button
    Friend WithEvents _lessonTitleLabel As System.Windows.Forms.Label
    Friend WithEvents _priceLabel As System.Windows.Forms.Label
    Friend WithEvents _instrumentLabel As System.Windows.Forms.Label
    Friend WithEvents _label1 As System.Windows.Forms.Label
    Friend WithEvents _costLabel As System.Windows.Forms.Label
    Friend WithEvents _panel4 As System.Windows.Forms.Panel
    Friend WithEvents _closeButton As System.Windows.Forms.Button
    Friend WithEvents _unlockMonthButton As System.Windows.Forms.Button
    Friend WithEvents _finalizeMonthButton As System.Windows.Forms.Button
    Friend WithEvents _printMonthButton As System.Windows.Forms.Button
    Friend WithEvents _viewEditTeacherButton As System.Windows.Forms.Button
    Friend WithEvents _pppPanel As System.Windows.Forms.Panel
    Friend WithEvents _panel2 As System.Windows.Forms.Panel
    Friend WithEvents _panel3 As System.Windows.Forms.Panel
    Friend WithEvents _monthCompletedLabel As System.Windows.Forms.Label
    Friend WithEvents _decrementMonthButton As System.Windows.Forms.Button
    Friend WithEvents _incrementMonthButton As System.Windows.Forms.Button
    Friend WithEvents _label4 As System.Windows.Forms.Label
    Friend WithEvents _teacherSelectControl As TeacherListControl
    Friend WithEvents _currentMonthPicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents _paySheetGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents _monthlyMenu As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents _lessonsListCommandLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _secondCommandLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _monthlyLessonsListCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _panel5 As System.Windows.Forms.Panel
    Friend WithEvents _teacherLabel As System.Windows.Forms.Label
    Friend WithEvents _summaryGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents _privateCountLabel As System.Windows.Forms.Label
    Friend WithEvents _groupCountLabel As System.Windows.Forms.Label
    Friend WithEvents _privateCostLabel As System.Windows.Forms.Label
    Friend WithEvents _groupCostLabel As System.Windows.Forms.Label
    Friend WithEvents _label8 As System.Windows.Forms.Label
    Friend WithEvents _label7 As System.Windows.Forms.Label
    Friend WithEvents _subTotalCostLabel As System.Windows.Forms.Label
    Friend WithEvents _label3 As System.Windows.Forms.Label
    Friend WithEvents _totalCountLabel As System.Windows.Forms.Label
    Friend WithEvents _payAdjustmentLabel As System.Windows.Forms.Label
    Friend WithEvents _label11 As System.Windows.Forms.Label
    Friend WithEvents _payAdjustmentEdit As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents _errorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents _payFlatRateCommandLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _payFlatRateCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _calledLateCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _noShowCommand As C1.Win.C1Command.C1Command

    ''' <summary>
    ''' One slot shared by every AttendanceForm4 object. The constructor does not assign it, so it
    ''' stays Nothing until a form is stored there.
    ''' </summary>
    Friend Shared Instance As AttendanceForm4

    ''' <summary>
    ''' Not declared WithEvents, so this grid's events can only be attached with AddHandler, not
    ''' with Handles clauses.
    ''' </summary>
    Private _calendarGrid As C1FlexGrid
    ''' <summary>
    ''' The constructor does not set this, so it holds DateTime.MinValue until a month is assigned.
    ''' </summary>
    Private _selectedMonth As DateTime
    Private _isLoaded As Boolean
    Private _monthState As Teacher
    Private _selectedColumn As Column
    ''' <summary>
    ''' An array of grid rows. The constructor gives it seven slots, indices 0 through 6, each
    ''' starting as Nothing.
    ''' </summary>
    Private _summaryRows() As Row

    ' CONTROLS WHETHER NUMERIC INPUT WILL TRIGGER AFTER-EDIT OR VALIDATE
    Private _isInitialized As Boolean

    ' 7/4/2014 THIS MUST BE RUN ON FORM LOAD!///////////////////////////////////////////////////////////////////////
    Private _lessonSelection As Student
    ''' <summary>
    ''' From here through _invoiceBuilder, none of these fields is assigned by the constructor, so
    ''' each stays Nothing until something assigns it.
    ''' </summary>
    Private _studentSelection As AppSettings
    Private _paymentCalculator As LessonRecord
    Private _attendanceTracker As AttendanceStatus
    Private _rateTable As PageDocument
    Private _gridSettings As CalendarModel
    Private _monthNavigator As CategoryList
    Private _costCalculator As ChangeEventArgs
    Private _cancellationPolicy As TeacherCollection
    Private _currencyFormat As AttendanceService
    Private _invoiceBuilder As InvoiceBuilder
    ''' <summary>
    ''' This is the only field in this group that the constructor creates.
    ''' </summary>
    Private _controls As ControlRegistry

    ''' <summary>
    ''' Order matters: the flags and arrays are set first, so handlers that fire while
    ''' InitializeComponent builds the controls see a form that is not yet loaded or initialized.
    ''' </summary>
    Public Sub New()

        ' set these as needed before performing processing
        _isLoaded = False

        ' ReDim takes the upper bound, not the count, so 6 gives seven elements. Any earlier
        ' contents are dropped because Preserve is not used.
        ReDim _summaryRows(6)
        ' This is set before the designer creates and fills the numeric input, so value changes
        ' raised during setup are ignored.
        _isInitialized = False

        ' The registry is created before InitializeComponent, so it already exists when the
        ' designer code runs.
        _controls = New ControlRegistry

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub
End Class
