' A designer-generated partial Windows Forms class that declares the controls of a student entry
' window, along with the form's own state. The controls include C1 toolbar commands and command
' links, docking tab pages, flex grids, date, drop-down and masked inputs, and standard text
' boxes, check boxes and radio buttons. Because the fields are declared WithEvents, Handles
' clauses elsewhere in the class can bind their events. Besides its controls, the class keeps a
' shared current instance, a shared list of open forms, and several Boolean flags for loading,
' editing and modification. It also implements ChangeBroadcaster.ISubscriber. The constructor runs
' InitializeComponent, and Dispose releases the components container before deferring to the base
' Form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class EntryForm
    Inherits System.Windows.Forms.Form
    Implements ChangeBroadcaster.ISubscriber

    ''' <summary>
    ''' Holds the non-visual components that are created with the form; it can be Nothing, which is
    ''' why Dispose checks it before disposing.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Owns the C1Command objects declared below, so the toolbar links can refer to them by command
    ''' rather than each holding its own copy.
    ''' </summary>
    Friend WithEvents C1CommandHolder1 As C1.Win.C1Command.C1CommandHolder
    Friend WithEvents C1CommandSave As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandAddFamilyStudent As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandPrintStudent As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandDeleteStudent As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandViewHistory As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandClose As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandCancel As C1.Win.C1Command.C1Command
    ''' <summary>
    ''' The toolbar shows commands through C1CommandLink entries; the named links and the numbered
    ''' C1Command fields are declared side by side, and the field names alone do not show which
    ''' command each link uses.
    ''' </summary>
    Friend WithEvents C1ToolBar1 As C1.Win.C1Command.C1ToolBar
    Friend WithEvents C1CommandLinkAddFamilyMember As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1Command1 As C1.Win.C1Command.C1Command
    Friend WithEvents C1Command2 As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLinkPrint As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1Command3 As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLinkDelete As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1Command4 As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLinkViewHistory As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1Command5 As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLinkClose As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1Command6 As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLinkCancel As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1Command7 As C1.Win.C1Command.C1Command
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TextBoxlname As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' Declared as a Panel, not a picture control, despite its name; it groups the three status
    ''' radio buttons that follow.
    ''' </summary>
    Friend WithEvents Picture5 As System.Windows.Forms.Panel
    ''' <summary>
    ''' These three buttons are also meant to be reachable through _radioButtons, so code can loop
    ''' over them instead of naming each one.
    ''' </summary>
    Friend WithEvents RadioButtonInquiry As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonConfirmed As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonInactive As System.Windows.Forms.RadioButton
    Friend WithEvents LabelMisc3 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBoxAge As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxBoy As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxGirl As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxRCM As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxAdult As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxDetails As System.Windows.Forms.TextBox
    Friend WithEvents C1DateEditDateOfBirth As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PictureCreditCard As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents C1DropDownFoundUsVia As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents TextBoxCreditCardName As System.Windows.Forms.TextBox
    Friend WithEvents lblCreditCard As System.Windows.Forms.Label
    Friend WithEvents lblCreditCardName As System.Windows.Forms.Label
    Friend WithEvents LabelMisc4 As System.Windows.Forms.Label
    Friend WithEvents TextBoxNotes As System.Windows.Forms.TextBox
    Friend WithEvents PictureContactInfo As System.Windows.Forms.Panel
    Friend WithEvents C1TextBoxACPhone As C1.Win.C1Input.C1TextBox
    Friend WithEvents C1TextBoxBusTel2 As C1.Win.C1Input.C1TextBox
    Friend WithEvents C1TextBoxBusTel1 As C1.Win.C1Input.C1TextBox
    Friend WithEvents C1DropDownCities As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents TextBoxAlternativeLname As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxAlternativeFname As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxExtension3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxExtension2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxExtension1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxGuardLname2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxGuardFname2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxGuardLname1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxGuardFname1 As System.Windows.Forms.TextBox
    Friend WithEvents LabelMisc10 As System.Windows.Forms.Label
    Friend WithEvents LabelMisc11 As System.Windows.Forms.Label
    Friend WithEvents LabelMisc12 As System.Windows.Forms.Label
    Friend WithEvents LabelMisc13 As System.Windows.Forms.Label
    Friend WithEvents LabelMisc1 As System.Windows.Forms.Label
    Friend WithEvents LabelMisc0 As System.Windows.Forms.Label
    Friend WithEvents LabelMisc9 As System.Windows.Forms.Label
    Friend WithEvents LabelMisc5 As System.Windows.Forms.Label
    Friend WithEvents LabelMisc6 As System.Windows.Forms.Label
    Friend WithEvents LabelMisc8 As System.Windows.Forms.Label
    Friend WithEvents LabelMisc7 As System.Windows.Forms.Label
    Friend WithEvents C1TextBoxphone2 As C1.Win.C1Input.C1TextBox
    Friend WithEvents C1TextBoxphone1 As C1.Win.C1Input.C1TextBox
    Friend WithEvents C1Command8 As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLinkPayment As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandPaymentManagement As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLinkRentals As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandRental As C1.Win.C1Command.C1Command
    Friend WithEvents LabelCreditCardType As System.Windows.Forms.Label
    Friend WithEvents C1TextCreditCardNumber As C1.Win.C1Input.C1TextBox
    Friend WithEvents C1TextBoxCCExpiry As C1.Win.C1Input.C1TextBox
    Friend WithEvents TextBoxfname As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBoxAddress1 As System.Windows.Forms.TextBox
    Friend WithEvents C1DockingTab1 As C1.Win.C1Command.C1DockingTab
    Friend WithEvents C1DockingTabPageStudents As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1DockingTabPageContactInfo As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents C1FlexGridStudentLessonList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBoxAddress2 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBoxPostalCode As System.Windows.Forms.TextBox
    Friend WithEvents LabelProvince As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TextBoxEmail As System.Windows.Forms.TextBox
    Friend WithEvents C1DockingTabPage1 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents ButtonSaveStudent As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents C1FlexGridStudentList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ComboBoxProvince As System.Windows.Forms.ComboBox
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents TextBoxEmailGreeting As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents ButtonEstimateDOB As System.Windows.Forms.Button
    Friend WithEvents ComboBoxParentType1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents C1TextBoxCell3 As C1.Win.C1Input.C1TextBox
    Friend WithEvents C1TextBoxCell2 As C1.Win.C1Input.C1TextBox
    Friend WithEvents C1TextBoxCell1 As C1.Win.C1Input.C1TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxParentsSeparated As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBoxParentType3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxParentType2 As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Shared across every EntryForm, so only one form can be referenced here at a time; each
    ''' assignment replaces the previous reference for all callers.
    ''' </summary>
    Friend Shared Instance As EntryForm 'Current form
    Friend FirstParticipant As Student
    Friend SelectedLesson As AppSettings
    ''' <summary>
    ''' Field initializers run when the instance is constructed, before the constructor body calls
    ''' InitializeComponent; the country code is therefore read once per form and is not refreshed
    ''' if the profile changes later.
    ''' </summary>
    Private _countryCode As String = AppContext.Configuration.User.ProfileInfo.CountryCode
    Private _rules As AttendanceService
    Private _contact As Catalog2
    Private _payment As TeacherCollection
    Private _guardian As ChangeEventArgs
    Private _lessonInfo As CategoryList
    ''' <summary>
    ''' IsLoaded and IsModified start as False by default and are Friend, so other code in the
    ''' assembly can read or set them directly.
    ''' </summary>
    Friend IsLoaded As Boolean
    Friend IsModified As Boolean


    ''' <summary>
    ''' Setting False explicitly matches the default value for a Boolean field; the flag marks
    ''' whether the form is working on a record that has not been stored yet.
    ''' </summary>
    Friend IsNewStudent As Boolean = False

    ''' <summary>
    ''' The student record the form currently shows; it stays Nothing until code elsewhere in the
    ''' class assigns it.
    ''' </summary>
    Private CurrentRecord As Student
    ''' <summary>
    ''' IsLoading, _isEditing and _isLoadingData are separate flags that all start False, so each
    ''' one must be set and cleared on its own.
    ''' </summary>
    Private IsLoading As Boolean = False
    Private _isEditing As Boolean = False
    Private _isLoadingData As Boolean = False
    ''' <summary>
    ''' A Visual Basic array bound of 2 gives indexes 0 through 2, which makes three slots; every
    ''' slot is Nothing until it is filled.
    ''' </summary>
    Private _radioButtons(2) As RadioButton 'Used to access all 3 inquiry radio buttons
    ''' <summary>
    ''' Separate from IsModified; both start False, and nothing in this declaration ties one to the
    ''' other.
    ''' </summary>
    Private IsDirty As Boolean = False

    ''' <summary>
    ''' A shared, untyped ArrayList that every EntryForm sees; its items are stored as Object, so
    ''' readers must cast them, and adding or removing items affects all forms.
    ''' </summary>
    Friend Shared _openForms As New System.Collections.ArrayList

    ''' <summary>
    ''' InitializeComponent creates the controls and assigns them to the WithEvents fields above, so
    ''' no control field should be used in a field initializer, because those run before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The debugger steps over this method by default, as it does for other generated plumbing.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso short-circuits, so when disposing is False, or no components were created, the
        ' container is never touched; when disposing is False, only unmanaged cleanup by the base
        ' class should run.
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        ' Runs in both cases so the base Form still releases its window handle and child controls,
        ' even when there is no components container.
        MyBase.Dispose(disposing)
    End Sub

End Class
