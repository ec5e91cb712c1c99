Partial Class EmailDistributionForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents PrimaryButton As System.Windows.Forms.Button
    Friend WithEvents SecondaryButton As System.Windows.Forms.Button
    Friend WithEvents ProgressIndicator As System.Windows.Forms.ProgressBar
    Friend WithEvents StatusLabel2 As System.Windows.Forms.Label
    Friend WithEvents MainTabs As System.Windows.Forms.TabControl
    Friend WithEvents FirstTab As System.Windows.Forms.TabPage
    Friend WithEvents DataGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents SecondTab As System.Windows.Forms.TabPage
    Friend WithEvents ThirdTab As System.Windows.Forms.TabPage
    Friend WithEvents ContentEditor As System.Windows.Forms.RichTextBox
    Friend WithEvents ContentPanel As System.Windows.Forms.Panel
    Friend WithEvents ToolBar As System.Windows.Forms.ToolStrip
    Friend WithEvents FontSizeBox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ThirdButton As System.Windows.Forms.Button
    Friend WithEvents EditTab As System.Windows.Forms.TabPage
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents FooterPanel As System.Windows.Forms.Panel
    Friend WithEvents OptionRadioOne As System.Windows.Forms.RadioButton
    Friend WithEvents OptionRadioTwo As System.Windows.Forms.RadioButton
    Friend WithEvents OptionRadioThree As System.Windows.Forms.RadioButton
    Friend WithEvents FourthButton As System.Windows.Forms.Button
    Friend WithEvents OptionsPanel As System.Windows.Forms.Panel
    Friend WithEvents OptionRadioFour As System.Windows.Forms.RadioButton
    Friend WithEvents OptionRadioFive As System.Windows.Forms.RadioButton
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents HintLabel As System.Windows.Forms.Label
    Friend WithEvents ItemList As System.Windows.Forms.CheckedListBox
    Friend WithEvents DatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents OptionRadioSix As System.Windows.Forms.RadioButton
    Friend WithEvents OptionRadioSeven As System.Windows.Forms.RadioButton
    Friend WithEvents EnableCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents CommandHolder As C1.Win.C1Command.C1CommandHolder
    Friend WithEvents ContextMenuHost As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents SaveCommand As C1.Win.C1Command.C1Command
    Friend WithEvents ExitCommand As C1.Win.C1Command.C1Command
    Friend WithEvents HelpCommandLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents PrintCommand As C1.Win.C1Command.C1Command
    Private WithEvents ContextHelp As System.Windows.Forms.HelpProvider
    Private WithEvents ColorPicker As System.Windows.Forms.ColorDialog
    Private WithEvents FontPicker As System.Windows.Forms.FontDialog
    Private WithEvents BoldButton As System.Windows.Forms.ToolStripButton
    Private WithEvents ItalicButton As System.Windows.Forms.ToolStripButton

End Class
