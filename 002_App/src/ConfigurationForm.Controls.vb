' Declares the form's controls as WithEvents fields, so event handlers with Handles clauses attach
' to whatever instance each field holds. The class derives from the Windows Forms Form class and
' implements ChangeBroadcaster.ISubscriber and Dialogs.IDocumentHandler.
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports JASPER

Partial Public Class ConfigurationForm
    Inherits System.Windows.Forms.Form
    Implements ChangeBroadcaster.ISubscriber
    Implements Dialogs.IDocumentHandler

    ''' <summary>
    ''' Public fields can be read and replaced from outside the form. Assigning a new control moves
    ''' the Handles-bound handlers to it.
    ''' </summary>
    Public WithEvents NotesLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' DateLabel is Private, unlike the other labels, so only code inside this class can reach it.
    ''' </summary>
    Private WithEvents DateLabel As System.Windows.Forms.Label
    Public WithEvents OwnerLabel As System.Windows.Forms.Label
    Public WithEvents DescriptionLabel As System.Windows.Forms.Label
    Public WithEvents DetailsPanel As System.Windows.Forms.Panel
    Public WithEvents CodeLabel As System.Windows.Forms.Label
    Public WithEvents RevisionLabel As System.Windows.Forms.Label
    Public WithEvents HintLabel2 As System.Windows.Forms.Label
    Public WithEvents CreatedLabel As System.Windows.Forms.Label
    Public WithEvents AuthorLabel As System.Windows.Forms.Label
    Public WithEvents EditorLabel As System.Windows.Forms.Label
    Public WithEvents PathLabel As System.Windows.Forms.Label
    Public WithEvents SizeLabel As System.Windows.Forms.Label
    Public WithEvents TimeLabel As System.Windows.Forms.Label
    Public WithEvents CountLabel As System.Windows.Forms.Label
    Public WithEvents LimitLabel As System.Windows.Forms.Label
    Public WithEvents OffsetLabel As System.Windows.Forms.Label
    Public WithEvents WidthLabel As System.Windows.Forms.Label
    Public WithEvents HeightLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' This field has the same name as the inherited Form.CancelButton property, so inside this
    ''' class the name refers to this field.
    ''' </summary>
    Friend WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents ContentPanel As System.Windows.Forms.Panel
    Friend WithEvents ButtonPanel As Panel
    ''' <summary>
    ''' Friend members like OptionsGroup and its radio buttons are visible only within this
    ''' assembly.
    ''' </summary>
    Friend WithEvents OptionsGroup As GroupBox
    Friend WithEvents FirstOptionRadio As RadioButton
    Friend WithEvents SecondOptionRadio As RadioButton
    Friend WithEvents ThirdOptionRadio As RadioButton
    Friend WithEvents FourthOptionRadio As RadioButton
    Friend WithEvents FifthOptionRadio As RadioButton
    Friend WithEvents FilterPanel As Panel
    Friend WithEvents GeneralTab As TabPage
    Friend WithEvents GeneralPanel As System.Windows.Forms.Panel
    Friend WithEvents DetailTabs As System.Windows.Forms.TabControl
    Friend WithEvents DetailTab As System.Windows.Forms.TabPage
    Friend WithEvents DetailPanel As System.Windows.Forms.Panel
    Friend WithEvents ListPanel As System.Windows.Forms.Panel
    Public WithEvents CloseButton As Button
    Friend WithEvents FooterPanel As Panel
    Public WithEvents FooterLabel As Label
    Public WithEvents BrowseButton2 As Button
    Public WithEvents RefreshButton As Button
    ''' <summary>
    ''' ResultGrid is a C1FlexGrid from the imported C1.Win.C1FlexGrid namespace, not a standard
    ''' Windows Forms grid.
    ''' </summary>
    Friend WithEvents ResultGrid As C1FlexGrid
    Friend WithEvents LogTab As TabPage
    Friend WithEvents LogPanel As Panel
    Public WithEvents SidePanel As Panel
    Public WithEvents BottomPanel As Panel
End Class
