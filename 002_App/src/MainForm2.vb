' Declares part of the main application window: a partial Form class that commits to the
' Dialogs.IRefreshable and ChangeBroadcaster.ISubscriber contracts, so the combined partial parts
' must supply every member those interfaces require. The long run of control fields sits inside a
' conditional block whose condition is the constant False, so the compiler drops it and none of
' those names exist as fields at run time. What this part does compile is a components container,
' a shared slot for one form object, a session-state reference and a retry counter. The imported
' namespace brings the C1Command menu, toolbar and out-bar types into scope, though the fields
' spell out full type names anyway.
Imports C1.Win.C1Command

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class MainForm2
    Inherits System.Windows.Forms.Form
    Implements Dialogs.IRefreshable, ChangeBroadcaster.ISubscriber

    ''' <summary>
    ''' Private and compiled, unlike the fields in the block below; it starts as Nothing, so any
    ''' code that adds to or disposes it has to allow for a form on which it was never set.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer
#If False Then ' the designer partials' controls under other names; InitializeComponent builds those
    ''' <summary>
    ''' Because the block condition is the constant False, these WithEvents lines create no fields
    ''' and no event hookups, so editing or renaming them changes nothing in the built program.
    ''' </summary>
    Friend WithEvents _mainToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents _mainMenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents _menuBarPictureBox As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' In the C1Command model a command holder owns C1Command objects, and each menu or toolbar
    ''' shows a command through a C1CommandLink, so one command can appear in several places while
    ''' its click handling stays on the command.
    ''' </summary>
    Friend WithEvents _commandHolder As C1.Win.C1Command.C1CommandHolder
    ''' <summary>
    ''' Names are the only grouping here: several subjects appear as a command, a Menu-suffixed
    ''' command and a link, such as _studentDatabaseCommand, _studentDatabaseMenuCommand and
    ''' _studentDatabaseLink; which command a link displays is set when the link is initialized, not
    ''' by these declarations.
    ''' </summary>
    Friend WithEvents _studentDatabaseCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _regularScheduleCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _teacherAvailabilityCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _dailyScheduleCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _teacherMonthlyPayCommand As C1.Win.C1Command.C1Command
    ''' <summary>
    ''' The numbered _commandSlot fields run 1, then 3 through 12, with no 2, and their names give
    ''' no subject, so their roles can only be read from how they are set up.
    ''' </summary>
    Friend WithEvents _commandSlot1 As C1.Win.C1Command.C1Command
    ''' <summary>
    ''' A C1CommandMenu is itself a command that opens a list of links, so menus nest by linking one
    ''' menu into another.
    ''' </summary>
    Friend WithEvents _menuSlot1 As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents _openLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _openCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _printDayScheduleLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _printTeacherScheduleLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _exitLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _exitCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _editMenu As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents _link10 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _menu4 As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents _menu5 As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents _link16 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _commandSlot3 As C1.Win.C1Command.C1Command
    Friend WithEvents _schoolTermCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _commandSlot4 As C1.Win.C1Command.C1Command
    Friend WithEvents _commandSlot5 As C1.Win.C1Command.C1Command
    Friend WithEvents _commandSlot6 As C1.Win.C1Command.C1Command
    Friend WithEvents _commandSlot7 As C1.Win.C1Command.C1Command
    Friend WithEvents _commandSlot8 As C1.Win.C1Command.C1Command
    Friend WithEvents _commandSlot9 As C1.Win.C1Command.C1Command
    Friend WithEvents _commandSlot10 As C1.Win.C1Command.C1Command
    Friend WithEvents _changeSchoolYearCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _menu2 As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents _link7 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _mainMenuCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _commandSlot11 As C1.Win.C1Command.C1Command
    Friend WithEvents _menu6 As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents _studentDatabaseLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _studentDatabaseMenuCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _regularScheduleLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _regularScheduleMenuCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _dailyScheduleLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _dailyScheduleMenuCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _teacherAvailabilityLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _teacherAvailabilityMenuCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _changeSchoolYearLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _teacherMaintenanceCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _viewLogCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _logInOutCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _staffMaintenanceCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _holidaysCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _studioMaintenanceCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _paymentManagerCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _depositsCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _postDatedManagerCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _commandSlot12 As C1.Win.C1Command.C1Command
    ''' <summary>
    ''' The out bar is a stacked-page navigation panel: each C1OutPage here (main, accounting,
    ''' maintenance) hosts its own C1ToolBar, and that toolbar shows commands through links.
    ''' </summary>
    Friend WithEvents _navigationOutBar As C1.Win.C1Command.C1OutBar
    Friend WithEvents _mainOutPage As C1.Win.C1Command.C1OutPage
    Friend WithEvents _mainToolBar As C1.Win.C1Command.C1ToolBar
    Friend WithEvents _link1 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _link2 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _link6 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _accountingOutPage As C1.Win.C1Command.C1OutPage
    Friend WithEvents _accountingToolBar As C1.Win.C1Command.C1ToolBar
    Friend WithEvents _paymentManagerLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _postDatedManagerLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _depositsLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _teachersMonthlyPayLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _maintenanceOutPage As C1.Win.C1Command.C1OutPage
    Friend WithEvents _maintenanceToolBar As C1.Win.C1Command.C1ToolBar
    Friend WithEvents _schoolTermLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _teacherMaintenanceLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _logInOutLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _viewLogLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _staffMaintenanceLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _holidaysLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _studioMaintenanceLink As C1.Win.C1Command.C1CommandLink
    ''' <summary>
    ''' A ToolStripTextBox is a text box hosted as an item inside a ToolStrip rather than a
    ''' standalone control, so it is placed and sized by its owning strip.
    ''' </summary>
    Friend WithEvents _searchTextBox As System.Windows.Forms.ToolStripTextBox
    ''' <summary>
    ''' Uses the older StatusBar control, whose StatusBarPanel children are the panels that follow;
    ''' their order in the Panels collection, not the order of these declarations, sets
    ''' left-to-right placement.
    ''' </summary>
    Friend WithEvents _statusBar As System.Windows.Forms.StatusBar
    Friend WithEvents _securityStatusPanel As System.Windows.Forms.StatusBarPanel
    Friend WithEvents _readOnlyStatusPanel As System.Windows.Forms.StatusBarPanel
    Friend WithEvents _locationStatusPanel As System.Windows.Forms.StatusBarPanel
    Friend WithEvents _separator1StatusPanel As System.Windows.Forms.StatusBarPanel
    Friend WithEvents _schoolYearStatusPanel As System.Windows.Forms.StatusBarPanel
    Friend WithEvents _staffStatusPanel As System.Windows.Forms.StatusBarPanel
    Friend WithEvents _gettingStartedPanel As System.Windows.Forms.Panel
    ''' <summary>
    ''' An ImageList holds images by index or key; the five lists here are separate, so an index
    ''' taken from one has no meaning in another.
    ''' </summary>
    Friend WithEvents _imageList As System.Windows.Forms.ImageList
    Friend WithEvents _attendanceStatusImageList As System.Windows.Forms.ImageList
    Friend WithEvents _regularScheduleImageList As System.Windows.Forms.ImageList
    Friend WithEvents _paymentImageList As System.Windows.Forms.ImageList
    Friend WithEvents _dailyScheduleImageList As System.Windows.Forms.ImageList
    Friend WithEvents _teachersAnnualSummaryCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _teachersAnnualSummaryLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _link5 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _spaceStatusPanel As System.Windows.Forms.StatusBarPanel
    Friend WithEvents _separator2StatusPanel As System.Windows.Forms.StatusBarPanel
    ''' <summary>
    ''' A HelpProvider attaches help strings or help-file topics to controls, shown when the user
    ''' presses F1 while that control has focus.
    ''' </summary>
    Friend WithEvents _helpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents _statusPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents _helpMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _helpMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _searchMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _aboutMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _arrangeIconsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _closeAllMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _newWindowMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The Cascade, Tile Vertical, Tile Horizontal and Arrange Icons items match the layouts
    ''' offered by Form.LayoutMdi, which only act on child windows when the form is an MDI
    ''' container.
    ''' </summary>
    Friend WithEvents _windowsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _cascadeMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tileVerticalMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _tileHorizontalMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _optionsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _toolTip As System.Windows.Forms.ToolTip
    Friend WithEvents _newFamilyButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _openButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _printTeacherScheduleMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _printMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _exitMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _printSetupMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _newStudentMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _fileMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _openMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _editMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _undoMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _redoMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _cutMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _copyMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _pasteMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _selectAllMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _viewMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _toolBarMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _statusBarMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _toolsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _toolStripLabel1 As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' A ToolStripSplitButton has a main button face plus a drop-down arrow, so a click on the face
    ''' and a choice from its item list arrive as separate events.
    ''' </summary>
    Friend WithEvents _printSplitButton As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents _printDailyScheduleMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _searchResultsLabel As System.Windows.Forms.ToolStripLabel
    Friend WithEvents _printTeachersScheduleMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _mainAdminMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _accountingMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _maintenanceMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _changeSchoolYearMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _logInOutMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _newDatabaseMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _licensingMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _purchaseMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A ToolStripDropDownButton only opens its item list; the six numbered database items after it
    ''' form a fixed set of named entries.
    ''' </summary>
    Friend WithEvents _recentDatabasesButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents _database1MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _database2MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _database3MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _database4MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _database5MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _database6MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _helpButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _reportsCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _reportsLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents _emailButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents _teacherPayCommand As C1.Win.C1Command.C1Command
    Friend WithEvents _teacherPayLink As C1.Win.C1Command.C1CommandLink
    ''' <summary>
    ''' The language submenu offers exactly two choices, English and French, as the two items
    ''' declared after it.
    ''' </summary>
    Friend WithEvents _setLanguageMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _englishMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _frenchMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _backupDatabaseMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The numbered _panel and _label fields carry no subject in their names, so their roles come
    ''' only from how they are laid out.
    ''' </summary>
    Friend WithEvents _panel1 As System.Windows.Forms.Panel
    Friend WithEvents _panel2 As System.Windows.Forms.Panel
    Friend WithEvents _gettingStartedTitleLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' A CheckBox raises CheckedChanged on every toggle, including changes made from code by
    ''' setting Checked, not only user clicks.
    ''' </summary>
    Friend WithEvents _dontShowGettingStartedCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _label4 As System.Windows.Forms.Label
    Friend WithEvents _setUpStudiosButton As System.Windows.Forms.Button
    Friend WithEvents _label3 As System.Windows.Forms.Label
    Friend WithEvents _setUpSchoolPoliciesButton As System.Windows.Forms.Button
    Friend WithEvents _label2 As System.Windows.Forms.Label
    Friend WithEvents _createNewDatabaseButton As System.Windows.Forms.Button
    Friend WithEvents _label7 As System.Windows.Forms.Label
    Friend WithEvents _setUpTeacherAvailabilityButton As System.Windows.Forms.Button
    Friend WithEvents _label6 As System.Windows.Forms.Label
    Friend WithEvents _setUpTeachersButton As System.Windows.Forms.Button
    Friend WithEvents _label5 As System.Windows.Forms.Label
    Friend WithEvents _setUpSchoolTermButton As System.Windows.Forms.Button
    Friend WithEvents _label8 As System.Windows.Forms.Label
    Friend WithEvents _label9 As System.Windows.Forms.Label
    Friend WithEvents _regularScheduleButton As System.Windows.Forms.Button
    Friend WithEvents _rapidEnterStudentsButton As System.Windows.Forms.Button
    Friend WithEvents _label1 As System.Windows.Forms.Label
    Friend WithEvents _separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _showGettingStartedMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _closeGettingStartedButton As System.Windows.Forms.Button
    Friend WithEvents _pictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents _label10 As System.Windows.Forms.Label
    Friend WithEvents _enterHolidaysButton As System.Windows.Forms.Button
    Friend WithEvents _importDataMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A LinkLabel raises LinkClicked when its link text is pressed, separate from the ordinary
    ''' Click event.
    ''' </summary>
    Friend WithEvents _gettingStartedVideoLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents _printRegularScheduleMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' This item and the one before differ only by the trailing 1, so telling them apart needs
    ''' their parent menu rather than their names.
    ''' </summary>
    Friend WithEvents _printRegularScheduleMenuItem1 As System.Windows.Forms.ToolStripMenuItem
#End If

#Region "Declarations"
    ''' <summary>
    ''' Shared, so every MainForm2 object reads and writes the same single slot; it holds Nothing
    ''' until some code assigns a form to it, so callers must check before use.
    ''' </summary>
    Friend Shared Instance As MainForm2
    ''' <summary>
    ''' Dim at class level declares a Private field, reachable only inside MainForm2 and its partial
    ''' parts; it starts as Nothing, so readers must make sure it has been set first.
    ''' </summary>
    Dim _sessionState As AttendanceService

    ''' <summary>
    ''' Private Integer that starts at 0 when the form object is created and keeps its value for the
    ''' life of that object, since it is a field rather than a local.
    ''' </summary>
    Dim _retryCount As Integer


#End Region

End Class
