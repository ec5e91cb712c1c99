' Declares the controls and per-instance state of an attendance report window built on Windows
' Forms. It combines ComponentOne grids and a report engine with standard pickers, check boxes,
' buttons, menus and a toolbar. Construction runs InitializeComponent, which populates the
' WithEvents control fields, while the private state fields take their declared defaults before
' that call. Two Shared fields, a default instance and a Collection, are common to every instance
' and start as Nothing. Disposal releases the designer component container and then hands off to
' the base Form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class AttendanceReportForm2
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private Components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control field is declared WithEvents, so assigning a different instance to one of them
    ''' rebinds any Handles-based event handlers to the new control; each field is Nothing until
    ''' something assigns it.
    ''' </summary>
    Friend WithEvents ButtonGenerateList As System.Windows.Forms.Button
    ''' <summary>
    ''' The family grid and C1FlexGridTeacherList are separate ComponentOne grid instances, so rows,
    ''' selection and sorting in one do not affect the other.
    ''' </summary>
    Friend WithEvents C1FlexGridFamilyList As C1.Win.C1FlexGrid.C1FlexGrid
    ''' <summary>
    ''' The ComponentOne report engine is kept as a WithEvents field like the visible controls, so
    ''' its events can be handled on this form.
    ''' </summary>
    Friend WithEvents ReportEngine As C1.Win.C1Report.C1Report
    ''' <summary>
    ''' Month, year and a specific date each come from their own DateTimePicker, and each picker
    ''' still carries a full DateTime value, not just the part its name suggests.
    ''' </summary>
    Friend WithEvents DateTimePickerMonth As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePickerYear As System.Windows.Forms.DateTimePicker
    Friend WithEvents PanelReportProgress As System.Windows.Forms.Panel
    Friend WithEvents TabControlReportGenerator As System.Windows.Forms.TabControl
    Friend WithEvents TabPageReportOutput As System.Windows.Forms.TabPage
    Friend WithEvents DateTimePickerDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckedListBoxDaysOfWeek As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckBoxAnyDay As System.Windows.Forms.CheckBox
    Friend WithEvents TabPageFranchisorReports As System.Windows.Forms.TabPage
    Friend WithEvents ButtonBuildReport2 As System.Windows.Forms.Button
    Friend WithEvents PanelDayOfTheWeek As System.Windows.Forms.Panel
    Friend WithEvents LabelDayOfWeek As System.Windows.Forms.Label
    Friend WithEvents CheckBoxShowContactInfo As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxShowStudents As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxShowLessons As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxShowTeachers As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Shadows hides the base Form.MainMenuStrip property, so code that names MainMenuStrip on this
    ''' class reaches this field, while the base property keeps whatever value is set on it through
    ''' MyBase.
    ''' </summary>
    Friend Shadows WithEvents MainMenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SendToEmailToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStripFlexGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ViewFamilyProfileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewFamilyPaymentManagerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewTeacherProfileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmailThisFamilyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmailThisTeacherToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveDistributionListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadDistributionListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ThisOneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ThatOneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckBoxExcludeRecentRecipients As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBoxOne As System.Windows.Forms.ComboBox
    Friend WithEvents PanelFamilyShowOptions As System.Windows.Forms.Panel
    Friend WithEvents LabelReportTitle As System.Windows.Forms.Label
    Friend WithEvents ToolStripFamilyToolbar As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabelFive As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripTextBoxOne As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripSeparatorOne As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonSaveReport As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonOne As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' The field is typed as a ToolStripDropDownButton, not a split button, so a click anywhere on
    ''' it opens its drop-down items.
    ''' </summary>
    Friend WithEvents ToolStripSplitButtonRecentReports As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents DfasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FlowLayoutPanelSearchCriteria As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents PanelMonthSelector As System.Windows.Forms.Panel
    Friend WithEvents LabelMonth As System.Windows.Forms.Label
    Friend WithEvents PanelYearSelector As System.Windows.Forms.Panel
    Friend WithEvents LabelYear As System.Windows.Forms.Label
    Friend WithEvents PanelDateSelector As System.Windows.Forms.Panel
    Friend WithEvents LabelDate As System.Windows.Forms.Label
    Friend WithEvents LabelReportTypeName As System.Windows.Forms.Label
    Friend WithEvents PanelReportOutput As System.Windows.Forms.Panel
    Friend WithEvents RadioButtonOne As System.Windows.Forms.RadioButton
    Friend WithEvents C1FlexGridTeacherList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents GroupBoxOne As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonTeacherMonthlyLessonCheckList As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonFour As System.Windows.Forms.RadioButton
    Friend WithEvents PanelTwo As System.Windows.Forms.Panel
    Friend WithEvents ButtonUnselectAll As System.Windows.Forms.Button
    Friend WithEvents ButtonSelectAll As System.Windows.Forms.Button
    Friend WithEvents RadioButtonTwo As System.Windows.Forms.RadioButton
    Friend WithEvents LabelError As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparatorTwo As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonExcel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparatorThree As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonEmail As System.Windows.Forms.ToolStripButton
    Friend WithEvents ExportToExcelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparatorFour As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents HelpBox As HelpMessagePanel
    Friend WithEvents GroupBoxTwo As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonCustomerMail As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonCustomerEmail As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' Because this field is Shared, one value is seen by every instance of the form; it stays
    ''' Nothing until some code assigns it.
    ''' </summary>
    Friend Shared DefaultInstance As AttendanceReportForm2

#Region "Constructor"

    ''' <summary>
    ''' InitializeComponent must run first, because until it assigns the control fields they are
    ''' Nothing and any access to them would fail.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region
#Region "Custom Codes to return values from Form"
    ''' <summary>
    ''' Starts False for every new instance.
    ''' </summary>
    Private IsBusy As Boolean = False
    ''' <summary>
    ''' Stored as a Byte, so any value assigned here must stay within 0 to 255.
    ''' </summary>
    Private MaxConcurrentReports As Byte = 9
    ''' <summary>
    ''' Page numbering starts at 1, not 0.
    ''' </summary>
    Private CurrentPageIndex As Integer = 1
    ''' <summary>
    ''' Field initializers run before the constructor body, so this lookup happens before
    ''' InitializeComponent and cannot depend on any control.
    ''' </summary>
    Private ReportTitleText As String = StringTable.GetString(220054) 'Report title
    'Variables to hold main class-level data
    Private _builtRows As AttendanceStatus
    Private _entryList As CalendarModel
    Private _detailRecords As DetailRecordSet
    Private _detailBinder As DetailBinder
    Private _reportFilter As ReportFilter
    Private _titleSettings As ConfigurationLoader
    Private _columnLayout As ColumnLayout
    Private _printLayout As BalanceStatement
    Private _paymentTransaction As PaymentTransaction
    ''' <summary>
    ''' The explicit Nothing matches the default for a reference field, so every one of these model
    ''' fields starts as Nothing and must be checked or assigned before use.
    ''' </summary>
    Private _chartBuilder As AttendanceService = Nothing
    Private _chart As BatchFormFilter
    Private _sortState As CategoryList
    Private _gridLayout As DateValidator
    Private _selectionState As TeacherCollection
    Private _columnFilter As ChangeEventArgs
    Private _context As ContactReport
    ''' <summary>
    ''' Starts as Nothing, meaning no radio button has been recorded yet, so readers must allow for
    ''' Nothing.
    ''' </summary>
    Private _selectedRadioButton As System.Windows.Forms.RadioButton = Nothing

#End Region

#Region "List of open forms: Tracks which forms are currently loaded "
    ''' <summary>
    ''' Shared across all instances and Nothing until assigned, so code must create it before adding
    ''' to it.
    ''' </summary>
    Friend Shared DefaultFormCollection As Collection = Nothing
#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False on the finalizer path, where other managed objects must not be
        ' touched; AndAlso also skips the call when no component container was ever created.
        If disposing AndAlso Components IsNot Nothing Then
            Components.Dispose()
        End If
        ' The base Form disposal always runs, whether or not the container was disposed, so the
        ' form's own resources are still released.
        MyBase.Dispose(disposing)
    End Sub

End Class
