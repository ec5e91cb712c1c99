Partial Class EntryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These C1 input fields are declared WithEvents. Any EntryForm method whose Handles clause
    ''' names one of them is attached when the field is assigned and detached from the old control
    ''' when it is reassigned, so setting a field to Nothing stops its handlers.
    ''' </summary>
    Friend WithEvents AmountTextBox2 As C1.Win.C1Input.C1TextBox
    Friend WithEvents MaxValueTextBox As C1.Win.C1Input.C1TextBox
    Friend WithEvents MinValueTextBox As C1.Win.C1Input.C1TextBox
    Friend WithEvents CategoryDropDown2 As C1.Win.C1Input.C1DropDownControl
    ''' <summary>
    ''' Commands and their C1CommandLink fields are separate objects. A link places its command in a
    ''' menu or toolbar, so one command can be reached through more than one link.
    ''' </summary>
    Friend WithEvents PrintCommand2 As C1.Win.C1Command.C1Command
    Friend WithEvents CloseCommand As C1.Win.C1Command.C1Command
    Friend WithEvents CodeInput As C1.Win.C1Input.C1TextBox
    Friend WithEvents EmailInput As C1.Win.C1Input.C1TextBox
    Friend WithEvents ReferenceTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DetailTabs As C1.Win.C1Command.C1DockingTab
    Friend WithEvents DetailsPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents DetailsTabPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents OptionsGroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ItemsGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents SaveCommand As C1.Win.C1Command.C1Command
    Friend WithEvents SaveCommandLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents PrintCommandLink As C1.Win.C1Command.C1CommandLink
    ''' <summary>
    ''' From here on most fields are Public instead of Friend, so code outside this assembly can
    ''' read or replace these labels and text boxes. Renaming them or narrowing their access can
    ''' break such callers.
    ''' </summary>
    Public WithEvents TitleLabel2 As System.Windows.Forms.Label
    Public WithEvents SubtitleLabel2 As System.Windows.Forms.Label
    Public WithEvents DescriptionLabel As System.Windows.Forms.Label
    Public WithEvents NotesTextBox3 As System.Windows.Forms.TextBox
    Public WithEvents MainPanel As System.Windows.Forms.Panel
    Public WithEvents CodeTextBox As System.Windows.Forms.TextBox
    Public WithEvents RemarkTextBox As System.Windows.Forms.TextBox
    Public WithEvents AddressTextBox As System.Windows.Forms.TextBox
    Public WithEvents PhoneTextBox As System.Windows.Forms.TextBox
    Public WithEvents EmailTextBox As System.Windows.Forms.TextBox
    Public WithEvents FaxTextBox As System.Windows.Forms.TextBox
    Public WithEvents ZipCodeTextBox As System.Windows.Forms.TextBox
    Public WithEvents CityTextBox As System.Windows.Forms.TextBox
    Public WithEvents StateTextBox As System.Windows.Forms.TextBox
    Public WithEvents TotalLabel As System.Windows.Forms.Label
    Public WithEvents CodeLabel As System.Windows.Forms.Label
    Public WithEvents NameLabel As System.Windows.Forms.Label
    Public WithEvents AddressLabel As System.Windows.Forms.Label
    Public WithEvents PhoneLabel As System.Windows.Forms.Label
    Public WithEvents EmailLabel As System.Windows.Forms.Label
    Public WithEvents FaxLabel As System.Windows.Forms.Label
    Public WithEvents ZipCodeLabel As System.Windows.Forms.Label
    Public WithEvents CityLabel As System.Windows.Forms.Label
    Public WithEvents StateLabel As System.Windows.Forms.Label
    Public WithEvents RemarkLabel As System.Windows.Forms.Label
    Public WithEvents AmountLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' These two C1 inputs are Friend again, so only code in the same assembly can reach them,
    ''' while the Public fields around them stay visible outside it.
    ''' </summary>
    Friend WithEvents EndDateTextBox As C1.Win.C1Input.C1TextBox
    Friend WithEvents DiscountTextBox As C1.Win.C1Input.C1TextBox
    Public WithEvents DateLabel As System.Windows.Forms.Label
    Public WithEvents DateTextBox As System.Windows.Forms.TextBox
    Public WithEvents StatusLabel2 As System.Windows.Forms.Label
    Public WithEvents HeaderLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' NotesTextBox and NotesTextBox3 are distinct fields holding separate control references, so a
    ''' handler bound by Handles to one does not fire for the other.
    ''' </summary>
    Public WithEvents NotesTextBox As System.Windows.Forms.TextBox
    Public WithEvents ItemLabel As System.Windows.Forms.Label
    Public WithEvents ItemTextBox As System.Windows.Forms.TextBox

End Class
