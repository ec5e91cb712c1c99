' A Windows Forms form class implementing ChangeBroadcaster.ISubscriber declares its controls and
' its working state. The controls are C1FlexGrid grids, labels, group boxes, buttons, and
' C1Command toolbars, menus, commands and links. The state fields hold Invoice, BalanceStatement
' and ChargeLineCollection references alongside several flags and counters. The constructor builds
' the controls through InitializeComponent, so the control fields are Nothing until it returns.
' Dispose releases the shared component container first and then lets the base Form release
' everything else.
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Imports C1.Win.C1Report

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class DateRangeForm
    Inherits System.Windows.Forms.Form
    Implements ChangeBroadcaster.ISubscriber

    ''' <summary>
    ''' This container holds components registered with it. Dispose checks it for Nothing because it
    ''' may never be assigned.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are declared WithEvents, VB attaches any Handles-clause handlers to
    ''' whichever instance the field currently holds. Assigning a new control moves the handlers off
    ''' the old instance. Friend makes each control reachable from anywhere in the assembly.
    ''' </summary>
    Friend WithEvents _paymentDueDateEdit As C1.Win.C1Input.C1DateEdit
    Friend WithEvents _paymentNotesBox As System.Windows.Forms.TextBox
    Friend WithEvents _label6Caption As System.Windows.Forms.Label
    Friend WithEvents _cancelButton As System.Windows.Forms.Button
    Friend WithEvents _studentListGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents _parent2Label As System.Windows.Forms.Label
    Friend WithEvents _parent1Label As System.Windows.Forms.Label
    Friend WithEvents _phone1Label As System.Windows.Forms.Label
    Friend WithEvents _panel2 As System.Windows.Forms.Panel
    Friend WithEvents _phone2Label As System.Windows.Forms.Label
    Friend WithEvents _misc6Label As System.Windows.Forms.Label
    Friend WithEvents _misc8Label As System.Windows.Forms.Label
    Friend WithEvents _sectionGroup4 As System.Windows.Forms.GroupBox
    Friend WithEvents _sectionGroup3 As System.Windows.Forms.GroupBox
    Friend WithEvents _sectionGroup1 As System.Windows.Forms.GroupBox
    Friend WithEvents _billingItemsGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents _saveCloseButton As System.Windows.Forms.Button
    Friend WithEvents _sectionGroup2 As System.Windows.Forms.GroupBox
    Friend WithEvents _label3Caption As System.Windows.Forms.Label
    Friend WithEvents _subTotalLabel As System.Windows.Forms.Label
    Friend WithEvents _label12Caption As System.Windows.Forms.Label
    Friend WithEvents _transactionTotalLabel As System.Windows.Forms.Label
    Friend WithEvents _tax2Label As System.Windows.Forms.Label
    Friend WithEvents _tax2TitleLabel As System.Windows.Forms.Label
    Friend WithEvents _tax1TitleLabel As System.Windows.Forms.Label
    Friend WithEvents _tax1Label As System.Windows.Forms.Label

    ''' <summary>
    ''' In C1Command, a C1CommandLink places a C1Command on a toolbar or menu. Here several links
    ''' may point at the same command, so a toolbar entry and a menu entry can run the same action.
    ''' </summary>
    Friend WithEvents _toolBar1 As C1.Win.C1Command.C1ToolBar
    Friend WithEvents _commandHolder1 As C1.Win.C1Command.C1CommandHolder
    Friend WithEvents _addItemCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _menu1 As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents _addManualLessonLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _addMonthlyLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _editItemCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _addItemMenu As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents _deleteItemCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _addRentalLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _addRetailLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _creditAdjustmentLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _eraseTransactionButton As System.Windows.Forms.Button
    Friend WithEvents _deleteItemButton As System.Windows.Forms.Button
    Friend WithEvents _addMonthlyCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _addSingleLessonCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _addRentalCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _link1 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _link2 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _addRentalShortLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _addRetailShortLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _addRetailCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _creditAdjustmentCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _link5 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _errorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents _enableEditButton As System.Windows.Forms.Button
    Friend WithEvents _regFeeCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _regFeeLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _helpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents _sectionGroup5 As System.Windows.Forms.GroupBox
    Friend WithEvents _taxRate2Label As System.Windows.Forms.Label
    Friend WithEvents _tax2TotalLabel As System.Windows.Forms.Label
    Friend WithEvents _tax1TotalLabel As System.Windows.Forms.Label
    Friend WithEvents _taxRate1Label As System.Windows.Forms.Label
    Friend WithEvents _sectionGroup6 As System.Windows.Forms.GroupBox
    Friend WithEvents _toolBar2 As C1.Win.C1Command.C1ToolBar
    Friend WithEvents _addPaymentLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _refundPaymentLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _deletePaymentLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _paymentsGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents _addPaymentCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _refundPaymentCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _deletePaymentCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _panel1 As System.Windows.Forms.Panel
    Friend WithEvents _sectionGroup7 As System.Windows.Forms.GroupBox
    Friend WithEvents _panel3 As System.Windows.Forms.Panel
    Friend WithEvents _credit1Label As System.Windows.Forms.Label
    Friend WithEvents _totalBilledLabel As System.Windows.Forms.Label
    Friend WithEvents _credit2Label As System.Windows.Forms.Label
    Friend WithEvents _label8Caption As System.Windows.Forms.Label
    Friend WithEvents _balanceLabel As System.Windows.Forms.Label
    Friend WithEvents _label11Caption As System.Windows.Forms.Label
    Friend WithEvents _label13Caption As System.Windows.Forms.Label
    Friend WithEvents _label2Caption As System.Windows.Forms.Label
    Friend WithEvents _editPaymentCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _editPaymentLink As C1.Win.C1Command.C1CommandLink

    ''' <summary>
    ''' These flags start at fixed values (False, False, True, 0) before the constructor body runs.
    ''' Code must not assume they reflect a loaded record until something assigns them.
    ''' </summary>
    Private _isInitialized As Boolean = False
    Friend Connection As AppSettings
    Friend IsReadOnly As Boolean = False

    ''' <summary>
    ''' Three Invoice fields sit side by side. CurrentTransaction is Friend, so any code in the
    ''' assembly can set it. _boundTransaction and _backupBook are private, so only this class,
    ''' across all its partial parts, can reach them.
    ''' </summary>
    Friend CurrentTransaction As Invoice

    Private _boundTransaction As Invoice
    Private _backupBook As Invoice

    Private _currentFilter As ChargeLineCollection
    Private _originalEntries As ChargeLineCollection
    Friend OwnerWindow As StringTable2.IEventSink
    Friend ChargeCalculator As BalanceStatement
    Friend _totals As ColumnLayout

    ''' <summary>
    ''' These three BalanceStatement fields start as Nothing, unlike _deletedSchedules, which is
    ''' created on construction. Code that reads them before assigning them must handle Nothing.
    ''' </summary>
    Private _calculatedCharges As BalanceStatement
    Private _originalCharges As BalanceStatement
    Private _deletedItems As BalanceStatement
    Private _deletedSchedules As New BalanceStatement

    ''' <summary>
    ''' A Microsoft.VisualBasic.Collection is 1-based and accepts optional string keys. Adding a key
    ''' that is already present raises an error rather than replacing the entry.
    ''' </summary>
    Friend _changeLog As Microsoft.VisualBasic.Collection
    Friend _isLoading As Boolean = False
    Friend IsAdmin As Boolean = False

    Private _selectedTag As Object
    Private _selectedAccount As Student
    Private _selectedEntry As LedgerEntry
    Private _editState As Contact
    Private _recordKind As Invoice.CollectionStatus

    Private _isEditable As Boolean = True
    Private _editCount As Integer = 0
    ''' <summary>
    ''' _defaultFilter is created up front, while _currentFilter and _originalEntries start as
    ''' Nothing. Only this one can be used without a prior assignment.
    ''' </summary>
    Private _defaultFilter As New ChargeLineCollection
    Private _hasDeletedLine As Boolean = False
    ''' <summary>
    ''' Decimal keeps base-10 fractions exact, so a value like 0.1 adds without binary rounding
    ''' drift. It starts at 0.
    ''' </summary>
    Private _balanceAmount As Decimal = 0

    ''' <summary>
    ''' InitializeComponent must run before any control field is touched. Moving code above this
    ''' call would hit Nothing references.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this method by default.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only for an explicit Dispose call. When it is False the call comes
        ' from finalization, and managed objects like the container must not be touched.
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        ' The base call comes last so the form's handle and child controls are released after the
        ' container's components.
        MyBase.Dispose(disposing)
    End Sub

End Class
