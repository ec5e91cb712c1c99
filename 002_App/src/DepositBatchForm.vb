' Holds the designer-managed part of a Windows Forms window: its grids, date editors, radio
' buttons, list boxes, group boxes, panels and buttons, plus the form-level state and display
' settings that go with them. The class also implements ChangeBroadcaster.ISubscriber. The
' constructor runs InitializeComponent before anything else, and Dispose releases the component
' container before handing off to the base form.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input
Imports C1.Win.C1Command

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DepositBatchForm
    Inherits System.Windows.Forms.Form
    Implements ChangeBroadcaster.ISubscriber

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and assigning a new control to one
    ''' of these fields moves those handlers onto it.
    ''' </summary>
    Friend WithEvents _buttonCreateDepositBatch As System.Windows.Forms.Button
    Friend WithEvents _buttonClose As System.Windows.Forms.Button
    Friend WithEvents _gridDepositTransactions As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents _saveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents _radioButtonCash As System.Windows.Forms.RadioButton
    Friend WithEvents _radioButtonCheques As System.Windows.Forms.RadioButton
    Friend WithEvents _groupBoxPaymentMethod As System.Windows.Forms.GroupBox
    Friend WithEvents _groupBoxPostDatedBefore As System.Windows.Forms.GroupBox
    Friend WithEvents _radioButtonToday As System.Windows.Forms.RadioButton
    Friend WithEvents _radioButtonWeek As System.Windows.Forms.RadioButton
    Friend WithEvents _dateEditTo As C1.Win.C1Input.C1DateEdit
    Friend WithEvents _buttonFinalizeBatch As System.Windows.Forms.Button
    Friend WithEvents _groupBoxDepositBatchSummary As System.Windows.Forms.GroupBox
    Friend WithEvents _dateEditDepositDate As C1.Win.C1Input.C1DateEdit
    Friend WithEvents _labelDepositDateCaption As System.Windows.Forms.Label
    Friend WithEvents _labelTransactionTotal As System.Windows.Forms.Label
    Friend WithEvents _labelTransactionCount As System.Windows.Forms.Label
    Friend WithEvents _labelTransactionCaption As System.Windows.Forms.Label
    Friend WithEvents _labelSecondCaption As System.Windows.Forms.Label
    Friend WithEvents _buttonClearBatch As System.Windows.Forms.Button
    Friend WithEvents _groupBoxCreateNewBatch As System.Windows.Forms.GroupBox
    Friend WithEvents _groupBoxViewDeposits As System.Windows.Forms.GroupBox
    Friend WithEvents _buttonViewDeposits As System.Windows.Forms.Button
    Friend WithEvents _radioButtonCreditCard As System.Windows.Forms.RadioButton
    Friend WithEvents _panelFinalize As System.Windows.Forms.Panel
    Friend WithEvents _radioButtonFrom As System.Windows.Forms.RadioButton
    Friend WithEvents _gridDepositBatches As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents _listBoxDepositMonths As System.Windows.Forms.ListBox
    Friend WithEvents _labelFirstCaption As System.Windows.Forms.Label
    Friend WithEvents _listBoxDepositYears As System.Windows.Forms.ListBox
    Friend WithEvents _groupBoxFilter As System.Windows.Forms.GroupBox
    Friend WithEvents _labelTotalTransactionValue As System.Windows.Forms.Label
    Friend WithEvents _labelTotalTransactions As System.Windows.Forms.Label
    Friend WithEvents _labelSeventhCaption As System.Windows.Forms.Label
    Friend WithEvents _labelEighthCaption As System.Windows.Forms.Label
    Friend WithEvents _buttonStartCreationProcess As System.Windows.Forms.Button
    Friend WithEvents _panelCreateBatch As System.Windows.Forms.Panel
    Friend WithEvents _buttonPrintBatch As System.Windows.Forms.Button
    Friend WithEvents _buttonToggleView As System.Windows.Forms.Button
    Friend WithEvents _helpProvider As System.Windows.Forms.HelpProvider

    ''' <summary>
    ''' Shared, so it is one slot for the whole type rather than one per window, and it starts as
    ''' Nothing.
    ''' </summary>
    Friend Shared Instance As DepositBatchForm

    Private _entries As BatchFormState
    Private _dataSource As AttendanceService
    Private _formFilter As BatchFormFilter

    ''' <summary>
    ''' Both flags start False for every new instance.
    ''' </summary>
    Dim _isClosing As Boolean = False
    Dim _exportAllowed As Boolean = False

    ''' <summary>
    ''' Byte limits this value to the range 0 to 255.
    ''' </summary>
    Dim _pageSize As Byte = 8
    Dim _lastKind As Contact.DepositMonthScope = Contact.DepositMonthScope.None
    ''' <summary>
    ''' Today is read when the instance is created, so the value has a midnight time part and does
    ''' not change if the window stays open past midnight.
    ''' </summary>
    Dim _batchDate As Date = Today
    Dim _defaultBackColor As Color = Color.RosyBrown
    Dim _alertBackColor As Color = Color.LightGray

    ''' <summary>
    ''' Both styles stay Nothing until code assigns them, so anything that reads them must run after
    ''' that assignment.
    ''' </summary>
    Dim _errorStyle As CellStyle
    Dim _headerStyle As CellStyle

    Dim _currentFilter As BatchFormSelection = Nothing

    ''' <summary>
    ''' InitializeComponent must run first so that the control fields are set before any other code
    ''' uses them.
    ''' </summary>
    Sub New()
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Shared like Instance, so every window of this type reads and writes the same value.
    ''' </summary>
    Friend Shared _controller As BalanceStatement = Nothing

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The disposing flag is True only on an explicit Dispose call, and the Nothing check
        ' covers a form that never created the container.
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        ' The base call runs in both the explicit and the finalizer path, so the form's own
        ' resources are always released.
        MyBase.Dispose(disposing)
    End Sub

End Class
