' Declares the controls and state of a tabbed options dialog. A C1DockingTab holds ten
' C1DockingTabPage fields covering school name and location, scheduling, billing policies, taxes,
' administrator, email account, email templates, teacher pay, scheduling policies and custom data.
' Every control is a Friend WithEvents field, so handlers bind to it through Handles clauses, and
' assigning a new control to a field moves those handlers to the new instance. Most pages declare
' their own save button, and ButtonClose is declared apart from them. Four private fields at the
' end hold non-control state: a flag, two sorted lookup tables and an AccessChecker. Implementing
' ChangeBroadcaster.ISubscriber obliges the class to provide every member of that interface.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class OptionsForm
    Inherits System.Windows.Forms.Form
    Implements ChangeBroadcaster.ISubscriber

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Like every field here, this stays Nothing until a control is assigned, so code that reaches
    ''' a control before then throws NullReferenceException.
    ''' </summary>
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    ''' <summary>
    ''' The full and short school names are separate text boxes (TextBoxSchoolNameShort is declared
    ''' further down), and nothing in the declarations links them.
    ''' </summary>
    Friend WithEvents TextBoxSchoolNameFull As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Renaming any WithEvents field, including the numbered labels and buttons, breaks every
    ''' Handles clause that names it.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    ''' <summary>
    ''' C1DockingTab from the ComponentOne C1Command library is the tab host, and C1DockingTabPage
    ''' is the page type it holds, so page switching goes through this control rather than a
    ''' WinForms TabControl.
    ''' </summary>
    Friend WithEvents C1DockingTab1 As C1.Win.C1Command.C1DockingTab
    Friend WithEvents C1DockingTabPageSchoolName As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1DockingTabPageScheduling As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1DockingTabPageBillingPolicies As C1.Win.C1Command.C1DockingTabPage
    ''' <summary>
    ''' Postal code, city and both address lines are free-text boxes. Only country and province
    ''' (ComboBoxCountry, ComboBoxProvince) are ComboBoxes, so they are the only location inputs
    ''' that can offer a fixed list of items.
    ''' </summary>
    Friend WithEvents TextBoxLocationPostalCode As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxLocationCity As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxLocationAddress2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxLocationAddress1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxLocationName As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSchoolNameShort As System.Windows.Forms.TextBox
    Friend WithEvents ButtonTeacherAvailabilty As System.Windows.Forms.Button
    Friend WithEvents ButtonSchoolYear As System.Windows.Forms.Button
    Friend WithEvents ButtonTeachers As System.Windows.Forms.Button
    Friend WithEvents ButtonStudios As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ButtonSelectCurrentSchoolYear As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Registration fees use an on/off check box, a per-student or per-family choice and a default
    ''' amount. WinForms radio buttons uncheck each other only among siblings of one parent
    ''' container, so the pair gives a single answer only when both sit in the same group box or
    ''' panel.
    ''' </summary>
    Friend WithEvents CheckBoxChargeRegistrationFees As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButtonRegPerStudent As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonRegPerFamily As System.Windows.Forms.RadioButton
    Friend WithEvents Label19 As System.Windows.Forms.Label
    ''' <summary>
    ''' C1NumericEdit from the ComponentOne C1Input library is used for the fee, tax rate and lesson
    ''' amount inputs, so these values come from a numeric editor rather than from TextBox strings.
    ''' </summary>
    Friend WithEvents C1NumericEditDefaultRegFee As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents CheckBoxFourWeek As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxChargeMusicBook As System.Windows.Forms.CheckBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents C1NumericEditDefaultBookFee As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents C1DockingTabPageTaxes As C1.Win.C1Command.C1DockingTabPage
    ''' <summary>
    ''' Tax 1 and tax 2 are parallel blocks. Each has an enable check box, a name, a rate and one
    ''' check box per taxable item: private lessons, group lessons, books, rental, retail and
    ''' registration fee. The item boxes are independent, so nothing in the controls stops an item
    ''' from being ticked under both taxes.
    ''' </summary>
    Friend WithEvents GroupBoxTax1 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxTaxGroupLessons1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxTaxPrivateLessons1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents C1NumericEditTaxRate1 As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents CheckBoxChargeTax1 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxTaxName1 As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxTaxBooks1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxTaxRental1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxTaxRetail1 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' This block mirrors the tax 1 block control for control. The two sets share no type, so each
    ''' field is read and written on its own, and a change to one block usually needs the matching
    ''' change in the other.
    ''' </summary>
    Friend WithEvents GroupBoxTax2 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxTaxRental2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxTaxRetail2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxTaxBooks2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxTaxGroupLessons2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxTaxPrivateLessons2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents C1NumericEditTaxRate2 As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents CheckBoxChargeTax2 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxTaxName2 As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    ''' <summary>
    ''' A WinForms HelpProvider attaches help text or help-file topics to controls through its
    ''' extender calls, such as SetHelpString and SetHelpKeyword. It has no effect on a control
    ''' until one of those is set for it.
    ''' </summary>
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    ''' <summary>
    ''' These two check boxes finish the per-item lists of the two tax blocks begun above.
    ''' </summary>
    Friend WithEvents CheckBoxTaxRegFee2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxTaxRegFee1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxCountry As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxProvince As System.Windows.Forms.ComboBox
    Friend WithEvents C1DockingTabPageAdministrator As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents ButtonSetUpStaff As System.Windows.Forms.Button
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    ''' <summary>
    ''' Administrator credentials are a user ID and two password text boxes, so the password is
    ''' typed twice next to ButtonSaveAdmin.
    ''' </summary>
    Friend WithEvents GroupBoxAdminInfo As System.Windows.Forms.GroupBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents TextBoxAdminPassword2 As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents TextBoxAdminPassword1 As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents TextBoxAdminUserID As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents ButtonSaveAdmin As System.Windows.Forms.Button
    ''' <summary>
    ''' The SMTP server, port, authentication flag, user ID, password, reply address and display
    ''' name (TextBoxEmailDisplayName, declared later) make up the outgoing email account.
    ''' ButtonTestEmailConnection and ButtonSaveEmailAccount sit with this set.
    ''' </summary>
    Friend WithEvents C1DockingTabPageEmail As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents TextBoxEmailReplyAddress As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxEmailPassword As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxEmailUserID As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents TextBoxSMTP As System.Windows.Forms.TextBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents ButtonTestEmailConnection As System.Windows.Forms.Button
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents ButtonSaveEmailAccount As System.Windows.Forms.Button
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    ''' <summary>
    ''' The port is a TextBox, so its Text is a String. Any use of it as a port number needs a
    ''' conversion, which fails on empty or non-numeric text.
    ''' </summary>
    Friend WithEvents TextBoxSmtpPort As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxRequiresAuthentication As System.Windows.Forms.CheckBox
    Friend WithEvents C1DockingTabPageEmailTemplates As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents LabelEmailTemplateTabTitle As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents RichTextBoxHelpMessage As System.Windows.Forms.RichTextBox
    Friend WithEvents C1DockingTabPageTeacherPay As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents Label65 As System.Windows.Forms.Label
    ''' <summary>
    ''' There are four pay-period choices: weekly, two weeks, month and custom
    ''' (RadioButtonTeacherPayPeriodCustom, declared later). As radio buttons, they yield a single
    ''' period only when all four share a parent container.
    ''' </summary>
    Friend WithEvents RadioButtonTeacherPayPeriodWeekly As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonTeacherPayPeriodMonth As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonTeacherPayPeriodTwoWeeks As System.Windows.Forms.RadioButton
    Friend WithEvents ButtonSavePaySettings As System.Windows.Forms.Button
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' There are five independent check boxes, one per lesson outcome (attended, cancel, subsequent
    ''' cancel, no-show, teacher cancelled). Any combination can be ticked, unlike the single-choice
    ''' pay period.
    ''' </summary>
    Friend WithEvents CheckBoxTeacherPay_TeacherCancelled As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxTeacherPay_SubsequentCancel As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxTeacherPay_Cancel As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxTeacherPay_Attended As System.Windows.Forms.CheckBox
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxTeacherPay_NoShow As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonSaveSchoolDetails As System.Windows.Forms.Button
    Friend WithEvents ButtonSaveSchoolPolicies As System.Windows.Forms.Button
    Friend WithEvents ButtonSaveTaxes As System.Windows.Forms.Button
    Friend WithEvents C1DockingTabPageSchedulingPolicies As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents C1NumericEdit3 As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents C1NumericEdit4 As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    ''' <summary>
    ''' Bad-weather handling is a four-way radio choice over outcome names that parallel the
    ''' teacher-pay check boxes, so here one outcome is picked rather than a set.
    ''' </summary>
    Friend WithEvents RadioButtonBadWeatherTeacherCancelled As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonBadWeatherStudentCancelled As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonBadWeatherNoShow As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonBadWeatherAttended As System.Windows.Forms.RadioButton
    Friend WithEvents ButtonSaveSchedulingPolicies As System.Windows.Forms.Button
    ''' <summary>
    ''' Template selection combines a ListBox of templates with a choice between pre-generated and
    ''' custom templates. Custom templates add a path box, their own panel and
    ''' ButtonOpenFileLocation, and a separate label is named for the file-not-found state.
    ''' </summary>
    Friend WithEvents ListBoxEmailTemplates As System.Windows.Forms.ListBox
    Friend WithEvents PanelEmailDetails As System.Windows.Forms.Panel
    Friend WithEvents LabelEmailTemplateFileNotFound As System.Windows.Forms.Label
    Friend WithEvents RadioButtonCustomTemplates As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPreGeneratedTemplates As System.Windows.Forms.RadioButton
    Friend WithEvents LabelEmailTemplateTitle As System.Windows.Forms.Label
    Friend WithEvents TextBoxCustomTemplatePath As System.Windows.Forms.TextBox
    Friend WithEvents LabelEmailTemplateList As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents PanelCustomTemplate As System.Windows.Forms.Panel
    Friend WithEvents ButtonOpenFileLocation As System.Windows.Forms.Button
    Friend WithEvents LabelCustomEmailTemplateNote As System.Windows.Forms.Label
    Friend WithEvents TextBoxEmailDisplayName As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents C1DockingTabPageCustomData As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents ButtonEditFoundUs As System.Windows.Forms.Button
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents ButtonEditCustomCities As System.Windows.Forms.Button
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    ''' <summary>
    ''' The default area code is stored as text, so leading zeros and any separators stay exactly as
    ''' typed. ButtonSaveAreaCode sits beside it, while ButtonEditFoundUs and ButtonEditCustomCities
    ''' are the other custom-data buttons.
    ''' </summary>
    Friend WithEvents TextBoxDefaultAreaCode As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ButtonSaveAreaCode As System.Windows.Forms.Button
    Friend WithEvents RadioButtonTeacherPayPeriodCustom As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    ''' <summary>
    ''' The default lesson price and default lesson cost are separate numeric editors in their own
    ''' group boxes (GroupBox5, GroupBox17), so each value is set independently of the other.
    ''' </summary>
    Friend WithEvents C1NumericEditDefaultLessonPrice As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents C1NumericEditDefaultLessonCost As C1.Win.C1Input.C1NumericEdit

    ''' <summary>
    ''' Starts False, as every VB Boolean field does, and none of the declarations sets it.
    ''' </summary>
    Private _isInitialized As Boolean
    ''' <summary>
    ''' A non-generic SortedList keeps its entries ordered by key and finds them by binary search.
    ''' Add throws ArgumentException on a duplicate key and ArgumentNullException on a Nothing key,
    ''' and all keys must be comparable with each other. The field starts as Nothing, so the list
    ''' must be created before use.
    ''' </summary>
    Private _lookupByKey As System.Collections.SortedList
    ''' <summary>
    ''' A second, independent SortedList that is not linked to the first. If the two index the same
    ''' entries, one by key and one by name, every insert or removal has to be made in both.
    ''' </summary>
    Private _lookupByName As System.Collections.SortedList
    ''' <summary>
    ''' Holds an AccessChecker reference and is Nothing until something is assigned to it.
    ''' </summary>
    Private _currentPage As AccessChecker
End Class
