Partial Class ExportForm
    Inherits System.Windows.Forms.Form


    Friend WithEvents PrimaryButton As System.Windows.Forms.Button
    Friend WithEvents Grid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents SaveDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents SecondaryButton As System.Windows.Forms.Button
    Friend WithEvents ContentPanel As System.Windows.Forms.Panel
    Friend WithEvents RadioFirst As System.Windows.Forms.RadioButton
    Friend WithEvents RadioSecond As System.Windows.Forms.RadioButton
    Friend WithEvents RadioThird As System.Windows.Forms.RadioButton
    Friend WithEvents RadioFourth As System.Windows.Forms.RadioButton
    Friend WithEvents RadioFifth As System.Windows.Forms.RadioButton
    Friend WithEvents RadioSixth As System.Windows.Forms.RadioButton
    Friend WithEvents RadioSeventh As System.Windows.Forms.RadioButton
    Friend WithEvents RadioEighth As System.Windows.Forms.RadioButton
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents ActionButton As System.Windows.Forms.Button
    Friend WithEvents OptionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents PeriodCombo As System.Windows.Forms.ComboBox
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents InputTextBox As System.Windows.Forms.TextBox
    Friend WithEvents HintLabel As System.Windows.Forms.Label
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents PeriodRadio As System.Windows.Forms.RadioButton
    Friend WithEvents RadioModeB As System.Windows.Forms.RadioButton
    Friend WithEvents StatusLabel2 As System.Windows.Forms.Label
    Friend WithEvents HeaderPanel As System.Windows.Forms.Panel
    Friend WithEvents FooterPanel As System.Windows.Forms.Panel
    Friend WithEvents RadioNinth As System.Windows.Forms.RadioButton
    Friend WithEvents NoteLabel As System.Windows.Forms.Label
    Friend WithEvents RadioTenth As System.Windows.Forms.RadioButton
    Friend WithEvents RadioEleventh As System.Windows.Forms.RadioButton
    Friend WithEvents SearchBox As System.Windows.Forms.TextBox
    Friend WithEvents CaptionLabel As System.Windows.Forms.Label
    Friend WithEvents FilterTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ButtonPanel As System.Windows.Forms.Panel
    Friend WithEvents RadioTwelfth As System.Windows.Forms.RadioButton
    Friend WithEvents UnitLabel As System.Windows.Forms.Label
    Friend WithEvents RadioHoliday As System.Windows.Forms.RadioButton
    Friend WithEvents RadioFourteenth As System.Windows.Forms.RadioButton
    Friend WithEvents RadioFifteenth As System.Windows.Forms.RadioButton
    Friend WithEvents ValueLabel As System.Windows.Forms.Label
    Friend WithEvents MainMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents FileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitMenuItem2 As System.Windows.Forms.ToolStripMenuItem
End Class
