' Declares a Windows Forms dialog's controls (buttons, tabs, a grid, a rich text editor, a web
' browser, a progress bar, radio buttons and checkboxes) together with an SMTP client and the
' per-instance state fields behind them. The constructor runs the layout routine after every field
' initializer has run. Dispose then tears down the component container before handing off to the
' base form. All state here is instance-level, so each form instance starts from the defaults
' shown.
Imports System.Net.Mail
Imports System.Windows.Forms.ListView

Imports System.Text
Imports System.EventArgs
Imports System.Drawing.Printing
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class EmailDistributionForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container whose components are released by Dispose. It is disposed only when it has been
    ''' assigned, so leaving it Nothing is harmless.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets methods bind to these controls' events through Handles clauses. Friend
    ''' access lets other code in the same assembly reach each control directly.
    ''' </summary>
    Friend WithEvents ButtonSendEmail As System.Windows.Forms.Button
    Friend WithEvents ButtonCancelSend As System.Windows.Forms.Button
    Friend WithEvents ProgressBarEmails As System.Windows.Forms.ProgressBar
    Friend WithEvents LabelSendStatus As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPageDistributionList As System.Windows.Forms.TabPage
    Friend WithEvents C1FlexGridDistributionList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TabPageMessage As System.Windows.Forms.TabPage
    Friend WithEvents TabPagePreview As System.Windows.Forms.TabPage
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripDropDownButtonFontSize As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ButtonInsertGreeting As System.Windows.Forms.Button
    Friend WithEvents TabPageGenerateList As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PanelFamilies As System.Windows.Forms.Panel
    Friend WithEvents RadioButtonRegularSchedule As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonTeacherList As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonFamilyList As System.Windows.Forms.RadioButton
    Friend WithEvents ButtonGenerateList As System.Windows.Forms.Button
    Friend WithEvents PanelTeachers As System.Windows.Forms.Panel
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonDailySchedule As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CheckedListBoxDaysOfWeek As System.Windows.Forms.CheckedListBox
    Friend WithEvents DateTimePickerDailySchedule As System.Windows.Forms.DateTimePicker
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBoxAnyDay As System.Windows.Forms.CheckBox
    Friend WithEvents C1CommandHolder1 As C1.Win.C1Command.C1CommandHolder
    Friend WithEvents C1ContextMenu1 As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents C1CommandUpdateTeacherEmail As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandUpdateStaffEmail As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLinkUpdateEmail As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandUpdateEmail As C1.Win.C1Command.C1Command
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents ToolStripButtonBold As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonItalics As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonUnderline As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripTextBoxColor As System.Windows.Forms.ToolStripButton
    Friend WithEvents PanelSendEmailStatus As System.Windows.Forms.Panel
    Friend WithEvents TextBoxMessageSubject As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ComboBoxEmailTemplates As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonPreviewNoMerge As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxUseEmailTemplate As System.Windows.Forms.CheckBox
    Friend WithEvents TabPageError As System.Windows.Forms.TabPage
    Friend WithEvents ListViewErrors As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents CheckBoxPreviewWithMailMerge As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonInsertDailySchedule As System.Windows.Forms.Button
    Friend WithEvents ButtonInsertRegularSchedule As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents LabelTotalCount As System.Windows.Forms.Label
    Friend WithEvents ButtonUnselectAll As System.Windows.Forms.Button
    Friend WithEvents ButtonSelectAll As System.Windows.Forms.Button
    Friend WithEvents LabelSelectedCount As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonSingleEmailRecipient As System.Windows.Forms.RadioButton
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents TextBoxRecipientEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonUseDistributionList As System.Windows.Forms.RadioButton
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label

    ''' <summary>
    ''' Starts as Nothing, so any code reading it must handle the case where no job has been
    ''' assigned yet.
    ''' </summary>
    Friend _currentJob As DataFile = Nothing
    ''' <summary>
    ''' Friend flag that defaults to False. Code outside this class can set it before the form
    ''' closes.
    ''' </summary>
    Friend ShouldSaveOnClose As Boolean = False
    ''' <summary>
    ''' Cancellation flag that starts False for every new instance of the form.
    ''' </summary>
    Private _isCancelRequested As Boolean = False
    Private _progressIndex As Integer = 0
    ''' <summary>
    ''' Declared WithEvents so the client's events, such as SendCompleted, can be handled with
    ''' Handles clauses. It stays Nothing until something assigns it.
    ''' </summary>
    Friend WithEvents SmtpMail As System.Net.Mail.SmtpClient
    Friend _recipients As Permissions
    Friend OriginalPages As ItemCollection
    Friend Pages As ItemCollection
    ''' <summary>
    ''' Begins at the enum's None member, so no schedule detail is selected until this is changed.
    ''' </summary>
    Private _scheduleMode As ContactReport.ItemDetails = ContactReport.ItemDetails.None
    Private _schedule As ScheduleRecord
    Private _currentPageIndex As Integer = 0
    Private _totalRecipients As Integer = 0
    ''' <summary>
    ''' The greeting is read from the resource table once per instance, as a field initializer. VB
    ''' runs field initializers after the base constructor and before the rest of Sub New, so this
    ''' value is already loaded when InitializeComponentLayout runs.
    ''' </summary>
    Private _defaultGreeting As String = ResourceStrings.GetString(104027)
    Private _contact As PageStore
    Private _pageBinding As ChangedFamilies
    Private _family As DocumentInfo
    Private _gridSource As TeacherCollection
    Private _daySelection As ChangeEventArgs
    Private _mergeEngine As ReportFilter
    Friend _sendStage As SendStage
    ''' <summary>
    ''' Defaults to False, meaning the form opens outside preview mode.
    ''' </summary>
    Private _isPreviewing As Boolean = False
    ''' <summary>
    ''' Retry counter that starts at zero for each instance.
    ''' </summary>
    Private _retryCount As Integer = 0
    ''' <summary>
    ''' Initialised to an empty string rather than Nothing, so string operations on it need no null
    ''' check.
    ''' </summary>
    Private _lastStatus As String = ""
    Private _isDirty As Boolean = False

    ''' <summary>
    ''' By the time this body executes, every field initializer above has run, so the layout routine
    ''' can rely on those defaults.
    ''' </summary>
    Public Sub New()
        InitializeComponentLayout()
    End Sub

    ''' <summary>
    ''' The attribute makes the debugger step over this method instead of stopping inside it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' A disposing value of False means the call came from finalization, where managed objects
        ' must not be touched. AndAlso short-circuits, so _components.Dispose is never reached on
        ' a Nothing reference.
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        ' The base call runs in both the disposing and finalizing paths, so the form's own
        ' resources are always released after the container.
        MyBase.Dispose(disposing)
    End Sub
    End Class
