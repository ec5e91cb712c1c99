' Holds the declared controls and working fields of a report form that uses ComponentOne grid,
' report and Excel types. Every control field is WithEvents, so handler methods can attach to it
' with Handles clauses. The constructor only calls InitializeComponent, and Dispose releases the
' component container before the base form tears down. The selection indexes, Excel styles and
' report objects are fields kept on the form, so they persist between calls on the same instance.
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Report

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ReportForm
    Inherits System.Windows.Forms.Form

    Private _components As System.ComponentModel.IContainer

    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents ButtonPrintPayrollReport As System.Windows.Forms.Button
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents C1FlexGridPayPeriods As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ListBoxPaymentMonths As System.Windows.Forms.ListBox
    Friend WithEvents ListBoxPaymentYears As System.Windows.Forms.ListBox
    Friend WithEvents RadioButtonRangePayPeriods As System.Windows.Forms.RadioButton
    Friend WithEvents ButtonOutputToExcel As System.Windows.Forms.Button
    Friend WithEvents RadioButtonSinglePayPeriod As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LabelSinglePayPeriod As System.Windows.Forms.Label
    Friend WithEvents C1Report1 As C1.Win.C1Report.C1Report
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents LabelEndPayPeriod As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents LabelStartPayPeriod As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PanelRangePayPeriod As System.Windows.Forms.Panel
    Friend WithEvents PanelSinglePayPeriod As System.Windows.Forms.Panel
    Friend WithEvents ButtonClear As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonTeacherReport As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSchoolReport As System.Windows.Forms.RadioButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label

    Private _isInitializing As Boolean = False
    Friend _reportType As Byte
    ''' <summary>
    ''' The frequency stays Monthly until code assigns another enum value.
    ''' </summary>
    Friend _payPeriodFrequency As DataExporter.PayPeriodFrequencyEnum = DataExporter.PayPeriodFrequencyEnum.Monthly
    Friend Records As ReportRange
    ''' <summary>
    ''' Grouping is the only one of these report fields created by an initializer. Field
    ''' initializers run before the constructor body, so Grouping already exists when
    ''' InitializeComponent runs, while the other fields here stay Nothing until assigned.
    ''' </summary>
    Friend Grouping As CalendarModel = New CalendarModel()
    Friend Company As ChangeEventArgs
    Friend Department As CategoryList
    Friend _reportFilter As ReportFilter
    Friend Columns As TeacherCollection
    Friend Category As AttendanceService
    Friend Filter As DataExporter
    Friend _payrollRecord As PageDocument
    Friend _reportLayout As Teacher
    ''' <summary>
    ''' The explicit Nothing matches the default for reference fields, so both values start unset.
    ''' </summary>
    Private StartDate As DataExporter = Nothing
    Private EndDate As DataExporter = Nothing

    ''' <summary>
    ''' Each index starts at -1, below any zero-based list or grid position.
    ''' </summary>
    Private _singlePayPeriodIndex As Integer = -1
    Private _startPayPeriodIndex As Integer = -1
    Private _endPayPeriodIndex As Integer = -1
    Private _rangeIndex As Integer = -1
    Private _selectedIndex As Integer = -1

    ''' <summary>
    ''' No style is built here, so each XLStyle field is Nothing until it is assigned.
    ''' </summary>
    Private _headerStyle As XLStyle
    Private _titleStyle As XLStyle
    Private _subtitleStyle As XLStyle
    Private _boldStyle As XLStyle
    Private _dataStyle As XLStyle
    Private _sectionStyle As XLStyle
    Private _borderStyle As XLStyle
    Private _alternateRowStyle As XLStyle
    Private _footerStyle As XLStyle
    Private _amountStyle As XLStyle
    Private _dateStyle As XLStyle
    Private _noteStyle As XLStyle

    ''' <summary>
    ''' Cornsilk is the starting value and can be reassigned like any other field.
    ''' </summary>
    Private _highlightColor As Color = Color.Cornsilk

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the components
        ' throws.
        Try
            ' When disposing is False, as on a finalizer call, the component container is left
            ' alone. It is also skipped when it was never created.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
