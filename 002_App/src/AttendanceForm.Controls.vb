Partial Class AttendanceForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every field here is declared WithEvents, so a method in this class with a Handles clause
    ''' naming a field is rebound automatically whenever that field is assigned. Friend access lets
    ''' other code in the same assembly reach these controls directly.
    ''' </summary>
    Friend WithEvents MainTabs As System.Windows.Forms.TabControl
    Friend WithEvents DetailsTab As System.Windows.Forms.TabPage
    Friend WithEvents SummaryTab As System.Windows.Forms.TabPage
    Friend WithEvents ItemsListBox As System.Windows.Forms.ListBox
    Friend WithEvents SelectionListBox As System.Windows.Forms.ListBox
    ''' <summary>
    ''' DataGrid, SummaryGrid and DetailGrid share one grid type, so a handler's Handles clause must
    ''' name the exact field. Otherwise events from the other two grids will not reach it.
    ''' </summary>
    Friend WithEvents DataGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents OptionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents SaveButton2 As System.Windows.Forms.Button
    Friend WithEvents HeaderPanel As System.Windows.Forms.Panel
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents SubtitleLabel As System.Windows.Forms.Label
    Friend WithEvents FooterPanel As System.Windows.Forms.Panel
    Friend WithEvents FooterLabel2 As System.Windows.Forms.Label
    Friend WithEvents ContentPanel2 As System.Windows.Forms.Panel
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents CaptionLabel2 As System.Windows.Forms.Label
    Friend WithEvents NoteLabel As System.Windows.Forms.Label
    Friend WithEvents HintLabel As System.Windows.Forms.Label
    Friend WithEvents SummaryGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents DetailGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ToolbarPanel As System.Windows.Forms.Panel
    ''' <summary>
    ''' Shadows hides the inherited Form.CancelButton property, which names the button triggered by
    ''' the Escape key. Inside this class, and through an AttendanceForm reference, the name now
    ''' means this Button field instead. Setting the form's Escape button therefore needs
    ''' MyBase.CancelButton or a Form-typed reference.
    ''' </summary>
    Friend Shadows WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents MainToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents ValueLabel As System.Windows.Forms.Label
    Friend WithEvents ListPanel As System.Windows.Forms.Panel
    Friend WithEvents AmountLabel As System.Windows.Forms.Label
    Friend WithEvents DateLabel2 As System.Windows.Forms.Label
    Friend WithEvents LabelEndDate As System.Windows.Forms.Label
    Friend WithEvents CountLabel As System.Windows.Forms.Label
    Friend WithEvents FilterPanel As System.Windows.Forms.Panel
    Friend WithEvents FilterLabel As System.Windows.Forms.Label
    Friend WithEvents SearchLabel As System.Windows.Forms.Label
    Friend WithEvents LayoutSplitter As System.Windows.Forms.Splitter
    Friend WithEvents QuantityEdit As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents QuantityLabel As System.Windows.Forms.Label
    Friend WithEvents PriceLabel As System.Windows.Forms.Label
    Friend WithEvents DiscountLabel As System.Windows.Forms.Label
    Friend WithEvents TaxLabel As System.Windows.Forms.Label
    Friend WithEvents NetLabel As System.Windows.Forms.Label
    Friend WithEvents AddButton As System.Windows.Forms.Button
    Friend WithEvents PrimaryButton2 As System.Windows.Forms.Button
    Friend WithEvents ReferenceLabel As System.Windows.Forms.Label
    Friend WithEvents EmployeeLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents DetailButton As System.Windows.Forms.Button
    Friend WithEvents DateLabel As System.Windows.Forms.Label
End Class
