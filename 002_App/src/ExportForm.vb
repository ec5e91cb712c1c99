' Declares a Windows Forms window built around a flex grid, with day-of-week, status and
' search-type radio buttons, name and phone search boxes, payment type and notes inputs, and main
' and context menus that share the same set of actions. Private per-instance fields hold the
' filter mode, date range, current selections, key-press flags and a fixed colour scheme, while
' shared fields let code reach one instance or a collection of instances. The constructor creates
' every control through InitializeComponent, so no control field is usable before it runs. Dispose
' frees the component container only on an explicit dispose and then always defers to the base
' form.
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports C1.Win.C1Input
Imports System.ComponentModel
Imports C1.C1Pdf
Imports JLDBConnections.clsDBConnection

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ExportForm
    Inherits System.Windows.Forms.Form
    Implements StringTable2.IEventSink, ChangeBroadcaster.ISubscriber

    'This form contains the codes to display the Family Payment Data

#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' Dispose tests this container for Nothing before disposing it, so it can safely stay
    ''' unassigned.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Because these fields are WithEvents, any handler written with Handles on a field stays
    ''' attached to whichever control the field currently holds, and assigning a new control moves
    ''' the handlers with it.
    ''' </summary>
    Friend WithEvents ButtonClose As Button
    Friend WithEvents C1FlexGridPDC As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents ButtonPrintReport As Button
    Friend WithEvents PanelDays As Panel
    Friend WithEvents RadioButtonAllDays As RadioButton
    Friend WithEvents RadioButtonSunday As RadioButton
    Friend WithEvents RadioButtonSaturday As RadioButton
    Friend WithEvents RadioButtonFriday As RadioButton
    Friend WithEvents RadioButtonThursday As RadioButton
    Friend WithEvents RadioButtonWednesday As RadioButton
    Friend WithEvents RadioButtonTuesday As RadioButton
    Friend WithEvents RadioButtonMonday As RadioButton
    Friend WithEvents LabelTitle As System.Windows.Forms.Label
    Friend WithEvents ButtonCreateBatch As System.Windows.Forms.Button
    Friend WithEvents GroupBoxPaymentMethod As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBoxPaymentType As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBoxPaymentNotes As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ButtonSimpleView As System.Windows.Forms.Button
    Friend WithEvents RadioButton2BCollected As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonCollected As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PanelCreateUpdateBatch As System.Windows.Forms.Panel
    Friend WithEvents PanelSearchFamilies As System.Windows.Forms.Panel
    Friend WithEvents RadioButtonSearchBoth As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonSearchStudents As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSearchParents As System.Windows.Forms.RadioButton
    Friend WithEvents TextBoxNameSearch As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBoxPhoneSearch As System.Windows.Forms.TextBox
    Friend WithEvents PanelShow As System.Windows.Forms.Panel
    Friend WithEvents RadioButtonShow2BCollected As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonShow2BCreated As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonShowCollected As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonShowAll As System.Windows.Forms.RadioButton
    Friend WithEvents LabelMultipleClick As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemViewFamilyPaymentManager As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewFamilyProfileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewLessonHistoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MonthToolStripMenuItemCreateManualAdjustment As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemEditPaymentTransaction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemViewFamilyPaymentManagerCM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemViewFamilyProfileCM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemViewLessonHistoryCM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemCreateManualAdjustmentMonthCM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemEditPaymentTransactionsCM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
#End Region

#Region "Global Declarations"
    'Declarations for misc variables
    Friend Shared DefaultInstance As ExportForm
    ''' <summary>
    ''' These flags start False for every new instance.
    ''' </summary>
    Dim _isLoaded As Boolean = False
    Dim _isRefreshing As Boolean = False
    ''' <summary>
    ''' As a Byte this can only hold 0 to 255; 200 is 200/255, about 78% of the maximum.
    ''' </summary>
    Dim _panelOpacity As Byte = 200
    ''' <summary>
    ''' The filter mode starts at All, before any other mode is chosen.
    ''' </summary>
    Dim _filterMode As Invoice.FilterMode = Invoice.FilterMode.All
    ''' <summary>
    ''' Until assigned, both dates hold the Date default, which is 1 January of year 1, so code
    ''' comparing them must not assume a real range has been set.
    ''' </summary>
    Dim _startDate As Date
    Dim _endDate As Date
    Dim _itemProvider As BatchFormFilter
    Dim _currentBatch As AttendanceService
    Dim _selectedLesson As ColumnLayout
    Dim _selectedTransaction As PaymentTransaction
    Dim _document As DateValidator
    Dim _searchCriteria As DetailBinder
    Dim _monthSummary As DetailRecordSet
    ''' <summary>
    ''' Setting these to Nothing matches the default for reference fields; each stays Nothing until
    ''' a value is assigned.
    ''' </summary>
    Dim _selectedPage As Student = Nothing
    Dim _kindFilter As Invoice = Nothing
    Dim _batchSelection As AppSettings = Nothing
    ''' <summary>
    ''' These key flags start False.
    ''' </summary>
    Dim _deleteKeyDown As Boolean = False
    Dim _copyKeyDown As Boolean = False

    ''' <summary>
    ''' Each instance gets its own copy of these colours, so changing one at run time affects only
    ''' that window.
    ''' </summary>
    Dim _colorPrimary As Color = Color.Aqua
    Dim _colorWarning As Color = Color.Tomato
    Dim _approvedColor As Color = Color.BurlyWood
    Dim _colorError As Color = Color.Red
    Dim _colorBackground As Color = Color.AliceBlue
    Dim _colorInfo As Color = Color.LightBlue
    Dim _colorText As Color = Color.White

#End Region 'Global Declarations

    ''' <summary>
    ''' One shared Collection serves every instance and stays Nothing until it is created; Visual
    ''' Basic Collection indexes start at 1, not 0.
    ''' </summary>
    Friend Shared FormInstances As Collection = Nothing

    ''' <summary>
    ''' InitializeComponent must run first, because it creates the controls that the WithEvents
    ''' fields refer to.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#Region " Dispose "
    ''' <summary>
    ''' The debugger steps over this method rather than stopping inside it.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call, so managed components are released
        ' only then and never from the finalizer path.
        If disposing Then
            If Not (_components Is Nothing) Then
                _components.Dispose()
            End If
        End If
        ' The base call runs whether or not disposing is True, so the form's own handle and
        ' resources are always released.
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
