' Defines a Windows Forms screen for pay periods and lesson attendance: designer-declared tabs,
' grids, menus and command objects, plus form-level state for the selected pay period, pay entry
' and teacher. The constructor fills in defaults and then builds the controls. A command link
' click leads back to the pay-period manager view by hiding the detail area.
' PopulatePayPeriodDetails goes the other way: it fills the date and teacher labels from
' _dataBinder and _teacherInfo, refreshes _currentOrder, loads its schedule and totals, and then
' sets _canEdit. All three of _dataBinder, _currentOrder and _teacherInfo must be assigned before
' that call, or it only hides the detail area.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class AttendanceForm
    Inherits System.Windows.Forms.Form
    Implements ChangeBroadcaster.ISubscriber

#Region " Designer Visual Objects - Global Declarations "

#Region "Column Declarations"

    Private ActionColumn As C1.Win.C1FlexGrid.Column
#End Region

    Private _lookupSource As Student
    Private _selectedEmployeeId As AppSettings
    Private _lessonEntryData As LessonRecord

    Private _components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Because these fields are declared WithEvents, Handles clauses elsewhere in the class bind
    ''' directly to them, and assigning a new control to a field moves those handlers to the new
    ''' instance.
    ''' </summary>
    Friend WithEvents _tabControlPayPeriods As System.Windows.Forms.TabControl
    Friend WithEvents _tabPagePayPeriodManager As System.Windows.Forms.TabPage
    Friend WithEvents _tabPageLessonStatusEntry As System.Windows.Forms.TabPage
    Friend WithEvents _listBoxPaymentMonths As System.Windows.Forms.ListBox
    Friend WithEvents _listBoxPaymentYears As System.Windows.Forms.ListBox
    Friend WithEvents _gridPayPeriods As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents _groupBoxPayPeriod As System.Windows.Forms.GroupBox
    Friend WithEvents _buttonClose As System.Windows.Forms.Button
    Friend WithEvents _panelTeacherList As System.Windows.Forms.Panel
    Friend WithEvents _labelTeacherCaption As System.Windows.Forms.Label
    Friend WithEvents _labelFrequency As System.Windows.Forms.Label
    Friend WithEvents _panelHeader As System.Windows.Forms.Panel
    Friend WithEvents _labelPayPeriodTitle As System.Windows.Forms.Label
    Friend WithEvents _panelPayPeriodDetails As System.Windows.Forms.Panel
    Friend WithEvents _labelPayPeriodTwo As System.Windows.Forms.Label
    Friend WithEvents _labelPayPeriodSeven As System.Windows.Forms.Label
    Friend WithEvents _labelPeriodEndDate As System.Windows.Forms.Label
    Friend WithEvents _labelStartDate As System.Windows.Forms.Label
    Friend WithEvents _gridTeacherList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents _gridPaySheet As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents _panelTeacherPaySummary As System.Windows.Forms.Panel
    Friend WithEvents _buttonCreatePayPeriod As System.Windows.Forms.Button
    Friend WithEvents _toolStripTeacherList As System.Windows.Forms.ToolStrip
    Friend WithEvents _labelTeacherPayFinalized As System.Windows.Forms.Label
    Friend WithEvents _panelTeacherHeader As System.Windows.Forms.Panel
    Friend WithEvents _labelTeacherPayTitle As System.Windows.Forms.Label
    Friend WithEvents _labelTen As System.Windows.Forms.Label
    Friend WithEvents _labelEndDateB As System.Windows.Forms.Label
    Friend WithEvents _labelStartDateB As System.Windows.Forms.Label
    Friend WithEvents _panelTotals As System.Windows.Forms.Panel
    Friend WithEvents _labelThree As System.Windows.Forms.Label
    Friend WithEvents _labelTotalForPayPeriod As System.Windows.Forms.Label
    Friend WithEvents _splitter As System.Windows.Forms.Splitter
    Friend WithEvents _numericPayAdjustment As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents _labelPayAdjustment As System.Windows.Forms.Label
    Friend WithEvents _labelEleven As System.Windows.Forms.Label
    Friend WithEvents _labelTotal As System.Windows.Forms.Label
    Friend WithEvents _labelSubTotalCost As System.Windows.Forms.Label
    Friend WithEvents _labelFour As System.Windows.Forms.Label
    Friend WithEvents _buttonEraseLesson As System.Windows.Forms.Button
    Friend WithEvents _buttonViewEditLesson As System.Windows.Forms.Button
    Friend WithEvents _labelNine As System.Windows.Forms.Label
    Friend WithEvents _labelStatus As System.Windows.Forms.Label
    Friend WithEvents _labelTwelve As System.Windows.Forms.Label
    Friend WithEvents _buttonViewStudent As System.Windows.Forms.Button
    Friend WithEvents _labelDate As System.Windows.Forms.Label
    Friend WithEvents _labelLessonTitle As System.Windows.Forms.Label
    Friend WithEvents _labelPrice As System.Windows.Forms.Label
    Friend WithEvents _labelInstrument As System.Windows.Forms.Label
    Friend WithEvents _labelThirteen As System.Windows.Forms.Label
    Friend WithEvents _labelCost As System.Windows.Forms.Label
    Friend WithEvents _toolStripButtonCreatePayEntry As System.Windows.Forms.ToolStripButton
    Friend WithEvents _toolStripSeparatorOne As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _toolStripButtonEnterLessons As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Each C1Command holds the action for one menu choice. The C1CommandLink fields below place
    ''' those commands into the context menus, so one command can appear in more than one menu.
    ''' </summary>
    Friend WithEvents _commandCalledLate As C1.Win.C1Command.C1Command
    Friend WithEvents _commandNoShow As C1.Win.C1Command.C1Command
    Friend WithEvents _commandStudentCancelled As C1.Win.C1Command.C1Command
    Friend WithEvents _commandSubsequentCancel As C1.Win.C1Command.C1Command
    Friend WithEvents _commandAttended As C1.Win.C1Command.C1Command
    Friend WithEvents _commandTitle As C1.Win.C1Command.C1Command
    Friend WithEvents _contextMenuTeacherAccounting As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents _linkTitle As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _linkAttended As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _linkNoShow As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _linkCalledLate As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _linkOne As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _linkStudentCancelled As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _linkTeacherCancelled As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _commandTeacherCancelled As C1.Win.C1Command.C1Command
    Friend WithEvents _linkPayFlatRate As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _commandPayFlatRate As C1.Win.C1Command.C1Command
    Friend WithEvents _linkModifyLesson As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _commandModifyLesson As C1.Win.C1Command.C1Command
    Friend WithEvents _linkModifyStudentList As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _commandModifyStudentList As C1.Win.C1Command.C1Command
    Friend WithEvents _linkDeleteLesson As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _commandDeleteLesson As C1.Win.C1Command.C1Command
    Friend WithEvents _contextMenuPrinting As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents _linkPrintMonth As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _commandPrintMonth As C1.Win.C1Command.C1Command
    Friend WithEvents _commandTeacherIsCancelling As C1.Win.C1Command.C1Command
    Friend WithEvents _commandStudentIsCancelling As C1.Win.C1Command.C1Command
    Friend WithEvents _contextMenuMonthly As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents _linkLessonsList As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _linkTwo As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _commandMonthlyLessonsList As C1.Win.C1Command.C1Command
    Friend WithEvents _panelPayEntry As System.Windows.Forms.Panel
    Friend WithEvents _panelSingleTeacherPaySummary As System.Windows.Forms.Panel
    Friend WithEvents _labelTeacherTotalForPayPeriod As System.Windows.Forms.Label
    Friend WithEvents _panelLessonDetails As System.Windows.Forms.Panel
    Friend WithEvents _labelLessonDetails As System.Windows.Forms.Label
    ''' <summary>
    ''' The menu strip items repeat several actions that the toolbar buttons also offer, such as
    ''' creating a pay entry, entering lessons and finalizing pay.
    ''' </summary>
    Friend WithEvents _menuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents _payPeriodOptionsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _createPayPeriodMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _deletePayPeriodMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _toolStripSeparatorTwo As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _createPayEntryMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _enterTeachersLessonsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _finalizeTeachersPayMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _toolStripSeparatorThree As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _toolStripButtonFinalizePay As System.Windows.Forms.ToolStripButton
    Friend WithEvents _helpBox As HelpMessagePanel
    Friend WithEvents _labelPayPeriodStatus As System.Windows.Forms.Label
    Friend WithEvents _labelNotes As System.Windows.Forms.Label
    Friend WithEvents _textBoxNotesField As System.Windows.Forms.TextBox
    Friend WithEvents _buttonFinalizePayEntry As System.Windows.Forms.Button
    Friend WithEvents _buttonCloseLessonEntry As System.Windows.Forms.Button
    Friend WithEvents _labelFourteen As System.Windows.Forms.Label
    Friend WithEvents _labelGroupLessonTally As System.Windows.Forms.Label
    Friend WithEvents _labelFive As System.Windows.Forms.Label
    Friend WithEvents _labelPrivateLessonTally As System.Windows.Forms.Label
    Friend WithEvents _buttonPrintPayPeriodReport As System.Windows.Forms.Button
    Friend WithEvents _toolStripSeparatorFour As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _printPayPeriodReportMenuItem As System.Windows.Forms.ToolStripMenuItem

#Region " Form Specific - Global Form Declarations"

    ''' <summary>
    ''' Starts as False in the constructor and is set to True only at the end of a successful
    ''' PopulatePayPeriodDetails, after the detail view has been filled.
    ''' </summary>
    Private _canEdit As Boolean
    ''' <summary>
    ''' Holds the pay period frequency for the form. The constructor assigns it before any controls
    ''' exist.
    ''' </summary>
    Private _payPeriodFrequency As DataExporter.PayPeriodFrequencyEnum
    Private _payPeriodCollection As ReportRange
    Private _payPeriodRepository As CalendarModel
    Private _lessonCalculator As ChangeEventArgs
    Private _studentRoster As CategoryList
    Private _payEntryRecord As ReportFilter
    Private _teacherRecord As TeacherCollection
    Private _payPeriodQuery As AttendanceService
    Private _dataBinder As DataExporter
    ''' <summary>
    ''' Holds the pay entry whose status, notes and schedule PopulatePayPeriodDetails displays. It
    ''' is reloaded each time that method runs.
    ''' </summary>
    Private _currentOrder As PageDocument
    Private _teacherInfo As Teacher
    Private _pageSize As Integer
    Private _payPeriodHistory As ControlRegistry

#End Region '"Global Form Declarations"

#End Region '"Designer Visual Form Objects - Global Declarations"

    ''' <summary>
    ''' PopulatePayPeriodDetails copies the current entry's notes into this text box.
    ''' </summary>
    Friend WithEvents NameTextBox As System.Windows.Forms.TextBox

    ''' <summary>
    ''' The form fields are assigned before InitializeComponent. This way they already hold their
    ''' defaults when designer setup runs and when any handler that setup triggers reads them.
    ''' </summary>
    Public Sub New()
        MyBase.New()

#Region "Form Variable Initializations"
        'Initial Instantiations
        _canEdit = False

        _payPeriodFrequency = DataExporter.PayPeriodFrequencyEnum.MonthTo1510to25
        _payPeriodRepository = New CalendarModel()
        ' The page size starts at 100, and nothing in this class changes it afterward.
        _pageSize = 100
        ' Creates a fresh history registry for each form instance, so this state is never shared
        ' between two open forms.
        _payPeriodHistory = New ControlRegistry()

#End Region '"Form Variable Initial Instantiations"

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs when C1CommandLink17 is clicked, despite its name, and returns the user to the
    ''' pay-period manager view.
    ''' </summary>
    Private Sub HandleShown(sender As Object, e As System.EventArgs) Handles C1CommandLink17.Click
        ShowPayPeriodManagerTab()
    End Sub

    ''' <summary>
    ''' Hides the detail area first and then selects DetailsTab, so the detail controls are already
    ''' hidden when the tab change shows.
    ''' </summary>
    Private Sub ShowPayPeriodManagerTab()
        SetDetailVisible(False)
        MainTabs.SelectedTab = DetailsTab
    End Sub

    ''' <summary>
    ''' Fills the detail view only when a binder, a current entry and a teacher are all set. If any
    ''' one of them is Nothing, the method just hides the detail area, and the labels and _canEdit
    ''' keep their earlier values. For example, a set binder and entry with a Nothing teacher goes
    ''' straight to SetDetailVisible(False).
    ''' </summary>
    Private Sub PopulatePayPeriodDetails()
        ' Or evaluates all three Is Nothing tests, and since each is only a null check, the result
        ' matches a short-circuit test.
        If _dataBinder Is Nothing Or _currentOrder Is Nothing Or _teacherInfo Is Nothing Then
            SetDetailVisible(False)
        Else
            With _dataBinder
                ' Both dates use the same format string from table entry 1010, so the start and
                ' end labels always display in the same way.
                CountLabel.Text = .StartDate.ToString(StringTable.GetString(1010))
                LabelEndDate.Text = .EndDate.ToString(StringTable.GetString(1010))
            End With
            With _teacherInfo
                ' Appends table entry 1845 to the teacher's full name to build the caption.
                AmountLabel.Text = _teacherInfo.FullName & StringTable.GetString(1845)
            End With
            ' Status is applied from _currentOrder before the Reload call below. The displayed
            ' status therefore comes from the entry as it was held before refreshing.
            Me.ApplyEntryStatus(_currentOrder.Status)
            ' The grid is reset before the schedule is loaded, so rows from an earlier entry are
            ' not mixed with the new ones.
            ResetGrid()
            ' The summary tab is selected before the detail area is made visible and before the
            ' data loads.
            MainTabs.SelectedTab = SummaryTab
            SetDetailVisible(True)
            ' Reloads the entry so that LoadSchedule, the summary labels and the notes below all
            ' read refreshed data rather than stale data.
            _currentOrder.Reload()
            LoadSchedule(_currentOrder)
            ' Totals are computed only after the schedule has been loaded into the grid.
            UpdateSummaryLabels()
            NameTextBox.Text = _currentOrder.Notes
            ' Editing becomes allowed only after every label, the grid and the notes have been
            ' filled for this entry.
            _canEdit = True
        End If
    End Sub

End Class
