' Declares a Windows Forms dialog: its labels, buttons, radio buttons, panels, tab pages and two
' C1FlexGrid grids, each held WithEvents, plus private state for the current student, lesson
' selection, search text, a dirty flag and several record objects. The two Implements clauses
' commit the form to the ChangeBroadcaster subscriber and Dialogs document-handler contracts. The
' constructor runs InitializeComponent before anything else, and Dispose releases the component
' container only on an explicit dispose.
Imports JasperData
Imports JasperData.BusinessLogic

Imports C1.Win.C1FlexGrid
Imports Jasper.Utilities.Uwm
Imports Jasper.Utilities.Uwm.ExtensionMethods.Control
Imports C1.Win.C1PrintPreview

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ConfigurationForm
    Inherits System.Windows.Forms.Form
    Implements ChangeBroadcaster.ISubscriber
    Implements Dialogs.IDocumentHandler

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only when disposing is True, meaning Dispose was called in
        ' code; on the finalizer path other managed objects may already be gone. The Nothing check
        ' covers a form whose container was never created.
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        ' The base call runs on both paths, so the form's own handle and child controls are still
        ' released even when there is no container to dispose.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring the controls WithEvents lets any handler with a Handles clause bind to them, and
    ''' assigning a new control to a field moves those handlers to the new instance. Friend scope
    ''' lets other code in the same assembly reach them.
    ''' </summary>
    Friend WithEvents LabelStudentStatus As System.Windows.Forms.Label
    Friend WithEvents LabelStudentDateEntered As System.Windows.Forms.Label
    Friend WithEvents LabelStudentStyle As System.Windows.Forms.Label
    Friend WithEvents TextBoxNotes As System.Windows.Forms.TextBox
    Friend WithEvents LabelStudentCity As System.Windows.Forms.Label
    Friend WithEvents PictureQuickViewDetails As System.Windows.Forms.Panel
    Friend WithEvents LabelStudentAlternative As System.Windows.Forms.Label
    Friend WithEvents LabelStudentParent2 As System.Windows.Forms.Label
    Friend WithEvents LabelStudentParent1 As System.Windows.Forms.Label
    Friend WithEvents LabelStudentPhone2 As System.Windows.Forms.Label
    Friend WithEvents LabelStudentAge As System.Windows.Forms.Label
    Friend WithEvents LabelStudentPhone1 As System.Windows.Forms.Label
    Friend WithEvents LabelHeadings12 As System.Windows.Forms.Label
    Friend WithEvents LabelHeadings11 As System.Windows.Forms.Label
    Friend WithEvents LabelHeadings9 As System.Windows.Forms.Label
    Friend WithEvents LabelHeadings6 As System.Windows.Forms.Label
    Friend WithEvents LabelHeadings5 As System.Windows.Forms.Label
    Friend WithEvents LabelHeadings4 As System.Windows.Forms.Label
    Friend WithEvents LabelHeadings7 As System.Windows.Forms.Label
    Friend WithEvents LabelHeadings1 As System.Windows.Forms.Label
    Friend WithEvents ButtonAddFamilyMember As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents ButtonDeleteStudent As System.Windows.Forms.Button
    Friend WithEvents PanelStudentSelect As System.Windows.Forms.Panel
    ''' <summary>
    ''' These two fields hold the project's own user controls rather than standard Windows Forms
    ''' types, so their events come from those classes.
    ''' </summary>
    Friend WithEvents UcStudentSelect1 As StudentListControl
    Friend WithEvents UcAdvancedSearch1 As AdvancedSearchControl
    Friend WithEvents ButtonAddStudent As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents GBoxFilter As System.Windows.Forms.GroupBox
    Friend WithEvents OptFilterInactive As System.Windows.Forms.RadioButton
    Friend WithEvents OptFilterUnscheduled As System.Windows.Forms.RadioButton
    Friend WithEvents OptFilterInquiry As System.Windows.Forms.RadioButton
    Friend WithEvents OptFilterConfirmed As System.Windows.Forms.RadioButton
    Friend WithEvents OptFilterAll As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents PanelQuickView As System.Windows.Forms.Panel
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents PanelLessonView As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButtonShowStudentSchedule As System.Windows.Forms.Button
    Friend WithEvents PanelMultipleLesson As System.Windows.Forms.Panel
    Friend WithEvents LabelScheduleCount As System.Windows.Forms.Label
    Friend WithEvents ButtonScrollScheduleBack As System.Windows.Forms.Button
    Friend WithEvents ButtonScrollSchedule As System.Windows.Forms.Button
    ''' <summary>
    ''' The lessons grid and the correspondence grid below are C1FlexGrid controls.
    ''' </summary>
    Friend WithEvents C1FlexGridLessons As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents PanelCorrespondence As System.Windows.Forms.Panel
    Friend WithEvents PicBoxes0 As System.Windows.Forms.Panel
    Friend WithEvents Picture1 As System.Windows.Forms.Panel
    Friend WithEvents LabelHeadings15 As System.Windows.Forms.Label
    Friend WithEvents LabelHeadings14 As System.Windows.Forms.Label
    Friend WithEvents LabelStudentName As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents LabelMisc0 As System.Windows.Forms.Label
    Friend WithEvents LabelAdvancedSearch As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonViewHistory As System.Windows.Forms.Button
    Friend WithEvents ButtonFamilyPaymentManager As System.Windows.Forms.Button
    Friend WithEvents RadioButtonAdvancedSearch As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSimpleSearch As System.Windows.Forms.RadioButton
    Friend WithEvents ButtonRentalManager As System.Windows.Forms.Button
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents ButtonSwitchToRapidEntryMode As System.Windows.Forms.Button
    Friend WithEvents C1FlexGridCorrespondence As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ButtonDelCorrespondence As System.Windows.Forms.Button
    Friend WithEvents ButtonDelAll As System.Windows.Forms.Button
    Friend WithEvents TextBoxCorrespondenceNotes As System.Windows.Forms.TextBox
    Friend WithEvents ButtonAddCorrespondence As System.Windows.Forms.Button
    Friend WithEvents ButtonCancelAdvancedSearch As System.Windows.Forms.Button

    Private _studentFilter As String
    ''' <summary>
    ''' Starts False, so a freshly opened form reports no unsaved changes until code sets it.
    ''' </summary>
    Private _isDirty As Boolean = False
    Private _lastSearchTerm As String
    ''' <summary>
    ''' An Integer field defaults to 0 until a student id is assigned.
    ''' </summary>
    Private _currentStudentId As Integer
    ''' <summary>
    ''' The array stays Nothing until assigned, so code reading it must handle Nothing as well as an
    ''' empty array.
    ''' </summary>
    Private _selectedLessonIds() As Integer

    ''' <summary>
    ''' Starts at 0, the index of the first tab page.
    ''' </summary>
    Private _activeTabIndex As Integer = 0
    Private _selectedPage As Student

    Private _familyMemberRecord As DetailBinder
    Private _paymentRecord As DetailRecordSet


    Private _rentalRecord As TeacherCollection

    ''' <summary>
    ''' Starts as an empty string rather than Nothing, and being Friend it can be set from elsewhere
    ''' in the assembly.
    ''' </summary>
    Friend StatusText As String = ""

    Private _correspondenceRecord As CorrespondenceRecord   'Correspondence


    Private _activeControl As Control

    ''' <summary>
    ''' Both chapter fields start as Nothing and stay so until code assigns them.
    ''' </summary>
    Private _chapterItems As ChapterItems = Nothing
    Private _selectedItem As ChapterItem = Nothing
    ''' <summary>
    ''' Created when the form is constructed, so it already exists before the constructor body runs.
    ''' </summary>
    Private _controlGroup As ControlRegistry = New ControlRegistry()

    ''' <summary>
    ''' InitializeComponent has to run first so that the WithEvents fields hold their controls
    ''' before any handler or member touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
