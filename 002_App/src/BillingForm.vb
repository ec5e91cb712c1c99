' Declares the designer half of a billing window that inherits the standard Windows Forms form and
' also implements StringTable2.IEventSink and ChangeBroadcaster.ISubscriber, so the form object
' can be handed to code expecting either interface. Its many Friend WithEvents fields hold the
' labels, buttons, ComponentOne grids, docking tabs, context menus and a menu strip, which
' InitializeComponent builds when the constructor runs. A smaller set of private and Friend fields
' keeps per-form state: the models and helpers, a Shared Instance reference, a view mode and an
' edit flag. Dispose releases the designer's component container before the base form tears down
' its window.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class BillingForm
    Inherits System.Windows.Forms.Form
    Implements StringTable2.IEventSink, ChangeBroadcaster.ISubscriber

    'Required by the Windows Form Designer

    Friend WithEvents _labelPhone2 As System.Windows.Forms.Label
    ''' <summary>
    ''' WithEvents lets methods attach to these controls' events through Handles clauses, and Friend
    ''' exposes each control to any code in the same assembly. Every such field stays Nothing until
    ''' InitializeComponent assigns it.
    ''' </summary>
    Friend WithEvents _labelPhone1 As System.Windows.Forms.Label
    Friend WithEvents _labelParent2 As System.Windows.Forms.Label
    Friend WithEvents _labelParent1 As System.Windows.Forms.Label
    Friend WithEvents _labelMisc6 As System.Windows.Forms.Label
    Friend WithEvents _labelMisc8 As System.Windows.Forms.Label
    Friend WithEvents _buttonClose As System.Windows.Forms.Button
    Friend WithEvents _buttonLaunchInitialPayment As System.Windows.Forms.Button
    Friend WithEvents _buttonViewFamilyProfile As System.Windows.Forms.Button
    ''' <summary>
    ''' ComponentOne command objects hold an action, while command links place a command inside a
    ''' menu. The same command can therefore appear in more than one menu through separate links.
    ''' </summary>
    Friend WithEvents _commandMenu As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents _commandLink3 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _commandLink4 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _commandLink5 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _commandLink6 As C1.Win.C1Command.C1CommandLink
    ''' <summary>
    ''' This context menu is for billing transactions. Its add, edit and delete links are declared
    ''' just below it.
    ''' </summary>
    Friend WithEvents _billingContextMenu As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents _addTransactionLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _editViewTransactionLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _deleteTransactionLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _splitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents _groupBox4 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' ComponentOne FlexGrid listing students. It sits in a group box inside the first split
    ''' container.
    ''' </summary>
    Friend WithEvents _studentListGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents _notesGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents _notesTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _splitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents _printInvoiceCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _helpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents _createPdcButton As System.Windows.Forms.Button
    ''' <summary>
    ''' Docking tab whose pages are the billing history, payment history, credit card, account
    ''' summary and cheques tabs declared in the fields that follow.
    ''' </summary>
    Friend WithEvents _dockingTab2 As C1.Win.C1Command.C1DockingTab
    Friend WithEvents _billingHistoryTabPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents _billingHistoryGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents _paymentHistoryTabPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents _creditCardTabPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents _label1 As System.Windows.Forms.Label
    Friend WithEvents _creditCardNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _label2 As System.Windows.Forms.Label
    Friend WithEvents _creditCardPicturePanel As System.Windows.Forms.Panel
    Friend WithEvents _creditCardTypeLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' The expiry and card number fields use the ComponentOne input text box rather than the
    ''' standard TextBox, unlike the name field above them.
    ''' </summary>
    Friend WithEvents _creditCardExpiryTextBox As C1.Win.C1Input.C1TextBox
    Friend WithEvents _expiryLabel As System.Windows.Forms.Label
    Friend WithEvents _creditCardLabel As System.Windows.Forms.Label
    Friend WithEvents _creditCardNumberTextBox As C1.Win.C1Input.C1TextBox
    Friend WithEvents _saveCreditCardButton As System.Windows.Forms.Button
    ''' <summary>
    ''' An ErrorProvider shows an error icon and tooltip next to any control it is given an error
    ''' string for. Setting an empty string for that control clears the icon again.
    ''' </summary>
    Friend WithEvents _errorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents _deleteCreditCardButton As System.Windows.Forms.Button
    Friend WithEvents _paymentHistoryGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents _showPanel As System.Windows.Forms.Panel
    Friend WithEvents _showAllRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents _showCollectedRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents _label7 As System.Windows.Forms.Label
    Friend WithEvents _showToBeCollectedRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents _panel2 As System.Windows.Forms.Panel
    Friend WithEvents _paymentsSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents _accountSummaryTabPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents _label4 As System.Windows.Forms.Label
    Friend WithEvents _currentYearAuthorizedCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _postDatedChequesGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents _panel1 As System.Windows.Forms.Panel
    Friend WithEvents _cancelPdcButton As System.Windows.Forms.Button
    Friend WithEvents _collectPdcsButton As System.Windows.Forms.Button
    Friend WithEvents _checkBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents _addBillingTransactionCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _editBillingTransactionCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _nsfCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _deleteBillingCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _menuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents _billingMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _paymentsMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' HelpMessagePanel is a project type, not a Windows Forms control, yet it is declared
    ''' WithEvents like the standard controls.
    ''' </summary>
    Friend WithEvents _helpBox As HelpMessagePanel
    Friend WithEvents _addBillingMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _editBillingMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _deleteBillingMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _billingSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _printBillingMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _collectPdcsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _label6 As System.Windows.Forms.Label
    Friend WithEvents _label5 As System.Windows.Forms.Label
    Friend WithEvents _label3 As System.Windows.Forms.Label
    Friend WithEvents _billingBalanceLabel As System.Windows.Forms.Label
    Friend WithEvents _totalPaidLabel As System.Windows.Forms.Label
    Friend WithEvents _totalBilledLabel As System.Windows.Forms.Label
    Friend WithEvents _totalDueTodayLabel As System.Windows.Forms.Label
    Friend WithEvents _label9 As System.Windows.Forms.Label
    Friend WithEvents _addPaymentMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _editPaymentMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _refundPaymentMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _deletePaymentMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _totalPaymentLabel As System.Windows.Forms.Label
    Friend WithEvents _printPaymentReceiptMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _chequesTabPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents _clearChequeButton As System.Windows.Forms.Button
    Friend WithEvents _saveChequeNameButton As System.Windows.Forms.Button
    Friend WithEvents _panel3 As System.Windows.Forms.Panel
    Friend WithEvents _label14 As System.Windows.Forms.Label
    Friend WithEvents _copyChequeNameParent1Button As System.Windows.Forms.Button
    Friend WithEvents _label10 As System.Windows.Forms.Label
    Friend WithEvents _expectedChequeNameFirstTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _label13 As System.Windows.Forms.Label
    Friend WithEvents _creditCardParentTypeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _label8 As System.Windows.Forms.Label
    Friend WithEvents _copyCreditCardNameButton As System.Windows.Forms.Button
    Friend WithEvents _comboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents _comboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents _creditCardNameErrorLabel As System.Windows.Forms.Label
    Friend WithEvents _chequeNameErrorLabel As System.Windows.Forms.Label
    Friend WithEvents _expectedChequeNameLastTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _label33 As System.Windows.Forms.Label
    Friend WithEvents _label11 As System.Windows.Forms.Label
    Friend WithEvents _copyChequeNameAlternateButton As System.Windows.Forms.Button
    Friend WithEvents _copyChequeNameParent2Button As System.Windows.Forms.Button
    Friend WithEvents _showHelpBoxMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Second ComponentOne context menu, holding the payment links and commands declared below it:
    ''' print invoice, NSF, add general payment, delete and edit.
    ''' </summary>
    Friend WithEvents _paymentsContextMenu As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents _printInvoiceLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _nsfLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _addGeneralPaymentLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _addGeneralPaymentCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _deletePaymentLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _deletePaymentCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _editPaymentLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _editPaymentCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _commandLink1 As C1.Win.C1Command.C1CommandLink

    ''' <summary>
    ''' Shared, so one field belongs to the BillingForm class as a whole rather than to each form
    ''' object. It is Nothing until some code assigns a form to it.
    ''' </summary>
    Friend Shared Instance As BillingForm
    ''' <summary>
    ''' Starts False when the form is created. Nothing in this class sets it to True.
    ''' </summary>
    Private _isLoaded As Boolean = False
    Friend Settings As Account
    ''' <summary>
    ''' Field initializers run before the constructor body, so this PageStore already exists when
    ''' InitializeComponent executes. Every other model field below starts as Nothing.
    ''' </summary>
    Private _paymentModel As New PageStore()
    ''' <summary>
    ''' The declared types here often differ from what the field names suggest, for example
    ''' _creditCardProcessor holds an AccountTotalsLoader. Go by the declared type when using these
    ''' fields.
    ''' </summary>
    Private _billingState As BillingState
    Private _bookingDraft As Booking
    Private _selectedLine As Student
    Private _batch As ColumnLayout
    Private _creditCardProcessor As AccountTotalsLoader
    Private _receiptPrinter As AccountKey
    Private _paymentCalculator As BranchKey
    Private _dataProvider As DataProvider
    ''' <summary>
    ''' Starts in ShowAll mode, taken from the BillingState.BillingMode enumeration. Being Friend,
    ''' any code in the assembly can read or change it.
    ''' </summary>
    Friend ViewKind As BillingState.BillingMode = BillingState.BillingMode.ShowAll
    ''' <summary>
    ''' Editing is allowed by default unless code in the assembly sets this to False.
    ''' </summary>
    Friend CanEdit As Boolean = True

    ''' <summary>
    ''' The control fields are Nothing until InitializeComponent returns. Any setup that touches
    ''' controls must therefore come after this call.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when disposing is True, meaning Dispose was called
        ' explicitly rather than from the finalizer. The Nothing check covers a form whose
        ' designer code never created the container.
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        ' The base call always runs, even when disposing is False. It releases the window handle
        ' and the child controls owned by the form.
        MyBase.Dispose(disposing)
    End Sub
End Class
