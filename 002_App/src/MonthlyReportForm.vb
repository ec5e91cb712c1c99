' Declares one part of a Windows Forms dialog and the controls it owns: date pickers, check boxes,
' radio buttons, text boxes, a checked list of teachers, and buttons for printing, closing and
' selecting or clearing items. The class also declares that it implements
' ChangeBroadcaster.ISubscriber. Private fields hold date ranges, a flex grid and column, and
' print-document render tables. Other fields hold helper objects. Construction must run
' InitializeComponent before any control is used. Dispose releases the component container before
' the base form.
Imports System.Data.SqlClient
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MonthlyReportForm
    Inherits System.Windows.Forms.Form
    Implements ChangeBroadcaster.ISubscriber

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The WithEvents fields stay Nothing until InitializeComponent assigns them, so any
    ''' Handles-bound handler can only fire after this call.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even when disposing the container throws.
        Try
            ' A False disposing means the call came from finalization, so managed components are
            ' left alone.
            If disposing Then
                ' The container can be Nothing when the designer created no components needing
                ' one, so it is checked first.
                If Not (_components Is Nothing) Then
                    _components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning a control to a WithEvents field attaches its Handles handlers, and Friend lets
    ''' other code in the assembly reach each control.
    ''' </summary>
    Friend WithEvents CheckBoxMonthlyTemplate As System.Windows.Forms.CheckBox
    Friend WithEvents C1DateEditCurrentMonth As C1.Win.C1Input.C1DateEdit
    Friend WithEvents PanelTemplatePrintOptions As System.Windows.Forms.Panel
    Friend WithEvents CheckBoxPrintLessonsSoFar As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButtonConfirmedSchedule As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBoxHideAccounting As System.Windows.Forms.CheckBox
    Friend WithEvents C1DateWeeklyDate As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ButtonSelectAll As System.Windows.Forms.Button
    Friend WithEvents ButtonClear As System.Windows.Forms.Button
    Friend WithEvents CheckBoxPaySummary As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckedListBoxTeacherList As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckBoxPrintPreview As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonPrint As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxWeeklySchedule As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonRestore As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBoxTablesPerPage As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxStudiosPerTable As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents C1DateEditMonthlyPay As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
#End Region

    ''' <summary>
    ''' Today has a midnight time part, so this default compares cleanly with other date-only
    ''' values.
    ''' </summary>
    Friend _defaultDate As DateTime = Today
    Friend _options As Teacher
    ''' <summary>
    ''' Each of these DateTime fields is DateTime.MinValue until code assigns it.
    ''' </summary>
    Private _monthStart As DateTime
    Private _monthEnd As DateTime
    Private _otherMonthStart As DateTime
    Private _otherMonthEnd As DateTime
    Private _fromDate As DateTime
    Private _pivotEnd As DateTime
    Private _periodStart As DateTime
    Private _periodEnd As DateTime
    Private _grid As C1.Win.C1FlexGrid.C1FlexGrid
    Private _dataColumn As C1.Win.C1FlexGrid.Column
    ''' <summary>
    ''' Starts as False, the Boolean default.
    ''' </summary>
    Private _isPrinting As Boolean
    ''' <summary>
    ''' A VB array bound is the highest index, so (7) gives eight elements, indexed 0 through 7.
    ''' </summary>
    Private _dayTables(7) As C1.C1PrintDocument.RenderTable
    ''' <summary>
    ''' Same eight-element size as _dayTables, so an index valid for one is valid for the other.
    ''' </summary>
    Private _alternatePageTables(7) As C1.C1PrintDocument.RenderTable
    Private _currentTable As C1.C1PrintDocument.RenderTable
    Private _fieldBinder As DateRangeFilter
    Private _endPeriodCalculator As ConflictingLessons
    Private _department As DataProvider
    Private _branch As BranchKey
    Private _account As AccountKey
    Private _category As PageStore
    Private _dateFormatter As CalendarModel
    Private _contextHelp As ContextHelpHolder

End Class
