Partial Class DepositBatchForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each control field is Friend WithEvents, so other code in the assembly can reach it and
    ''' methods in this partial class can bind to its events with Handles clauses; declaring the
    ''' field does not create the control, so it stays Nothing until something assigns it.
    ''' </summary>
    Friend WithEvents ConfirmGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonPanel As System.Windows.Forms.Panel
    Friend WithEvents ExistingDateOption As System.Windows.Forms.RadioButton
    Friend WithEvents NewButton2 As System.Windows.Forms.Button
    ''' <summary>
    ''' Shadows hides the inherited Form.CancelButton property for code that uses a DepositBatchForm
    ''' reference, which gets this Button instead. Code that uses a plain Form reference still
    ''' reaches the base property, which is the one WinForms consults for the Escape key.
    ''' </summary>
    Friend Shadows WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents ItemGrid As C1.Win.C1FlexGrid.C1FlexGrid
    ''' <summary>
    ''' The save dialog is a component rather than a child control, yet WithEvents still lets
    ''' handlers here respond to its FileOk event.
    ''' </summary>
    Friend WithEvents SaveDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents FirstOptionRadio As System.Windows.Forms.RadioButton
    Friend WithEvents RadioKindTwo As System.Windows.Forms.RadioButton
    Friend WithEvents ActionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents FilterGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ModeRadio As System.Windows.Forms.RadioButton
    Friend WithEvents NextWeekOption As System.Windows.Forms.RadioButton
    Friend WithEvents StartDateEdit As C1.Win.C1Input.C1DateEdit
    Friend WithEvents BrowseButton As System.Windows.Forms.Button
    Friend WithEvents DetailsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents EndDateEdit As C1.Win.C1Input.C1DateEdit
    Friend WithEvents StartLabel As System.Windows.Forms.Label
    Friend WithEvents EndLabel As System.Windows.Forms.Label
    Friend WithEvents CountLabel As System.Windows.Forms.Label
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents NoteLabel As System.Windows.Forms.Label
    Friend WithEvents CancelButton2 As System.Windows.Forms.Button
    Friend WithEvents DetailsBox As System.Windows.Forms.GroupBox
    Friend WithEvents NewButton As System.Windows.Forms.Button
    Friend WithEvents DetailRadio As System.Windows.Forms.RadioButton
    Friend WithEvents SelectionGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents AvailableList As System.Windows.Forms.ListBox
    Friend WithEvents ListLabel As System.Windows.Forms.Label
    Friend WithEvents SelectedList As System.Windows.Forms.ListBox
    Friend WithEvents ColumnsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ColumnLabel As System.Windows.Forms.Label
    Friend WithEvents CountLabel2 As System.Windows.Forms.Label
    Friend WithEvents FooterLabel As System.Windows.Forms.Label
    Friend WithEvents CaptionLabel As System.Windows.Forms.Label
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
End Class
