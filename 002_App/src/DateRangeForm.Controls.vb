Partial Class DateRangeForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents DatePicker As C1.Win.C1Input.C1DateEdit
    Friend WithEvents NotesBox As System.Windows.Forms.TextBox
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents RunButton As System.Windows.Forms.Button
    Friend WithEvents AccountGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents CodeLabel As System.Windows.Forms.Label
    Public WithEvents FromLabel As System.Windows.Forms.Label
    Public WithEvents CreatedLabel As System.Windows.Forms.Label
    Friend WithEvents FilterPanel As System.Windows.Forms.Panel
    Public WithEvents CountLabel2 As System.Windows.Forms.Label
    Public WithEvents DescriptionLabel As System.Windows.Forms.Label
    Public WithEvents NoteLabel As System.Windows.Forms.Label
    Friend WithEvents PeriodGroup As System.Windows.Forms.GroupBox
    Friend WithEvents OptionsGroup2 As System.Windows.Forms.GroupBox
    Friend WithEvents ColumnsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents DetailGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ClearButton As System.Windows.Forms.Button
    Friend WithEvents ActionsGroup2 As System.Windows.Forms.GroupBox
    Friend WithEvents DateLabel2 As System.Windows.Forms.Label
    Friend WithEvents LineTotalLabel As System.Windows.Forms.Label
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Friend WithEvents FooterLabel As System.Windows.Forms.Label
    Friend WithEvents RefundLabel As System.Windows.Forms.Label
    Friend WithEvents HintLabel As System.Windows.Forms.Label
    Friend WithEvents ErrorLabel As System.Windows.Forms.Label
    Friend WithEvents PaidLabel As System.Windows.Forms.Label
    Friend WithEvents MainToolBar2 As C1.Win.C1Command.C1ToolBar
    Friend WithEvents CommandHolder As C1.Win.C1Command.C1CommandHolder
    Friend WithEvents PrintCommand As C1.Win.C1Command.C1Command
    Friend WithEvents ActionsMenu As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents ExportLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents PrintLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents RefreshCommand As C1.Win.C1Command.C1Command
    Friend WithEvents ViewMenu As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents CloseCommand3 As C1.Win.C1Command.C1Command
    Friend WithEvents CloseLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents SaveLink2 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents HelpLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents PreviewButton As System.Windows.Forms.Button
    Friend WithEvents ExportButton As System.Windows.Forms.Button
    Friend WithEvents SaveCommand As C1.Win.C1Command.C1Command
    Friend WithEvents DeleteCommand As C1.Win.C1Command.C1Command
    Friend WithEvents AddCommand As C1.Win.C1Command.C1Command
    Friend WithEvents AddAccountCommand As New C1.Win.C1Command.C1Command
    Friend WithEvents NewLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents OpenLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents EditLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents ReportLink As C1.Win.C1Command.C1CommandLink
End Class
