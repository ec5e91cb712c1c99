' Holds the designer half of a partial form class: it declares the form's controls, the data
' tables and helper objects the form keeps, and the constructor that sets its starting state.
' Dispose frees the designer component container and then runs the base form's cleanup. The
' constructor marks no import as running and sets the step counter to zero. It fills a title
' string and three field-name arrays from StringTable lookups and clears the worksheet list. Only
' then does it call InitializeLayout, so every control field declared here is still Nothing until
' that call.
Imports C1.Win.C1Input
Imports System.Data
Imports C1.Win.C1Command


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ColumnSelectionForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form's Dispose runs even if disposing the component
        ' container throws.
        Try
            ' The container is freed only when disposing is True, meaning Dispose was called
            ' directly. When disposing is False, the container is left alone and only the base
            ' cleanup runs.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control is declared WithEvents so that Handles clauses can bind to it. If one of these
    ''' fields is assigned a new control, those handlers move to the new control.
    ''' </summary>
    Friend WithEvents RadioButtonImportTeachers As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonImportStudents1 As System.Windows.Forms.RadioButton
    Friend WithEvents PanelIdentifyData As System.Windows.Forms.Panel
    Friend WithEvents PanelDataSource As System.Windows.Forms.Panel
    Friend WithEvents ButtonSelectDataSource As System.Windows.Forms.Button
    Friend WithEvents LabelDataSource As System.Windows.Forms.Label
    Friend WithEvents ListBoxXLSheets As System.Windows.Forms.ListBox
    Friend WithEvents CheckBoxHasColumnHeadings As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LabelIdentifyData As System.Windows.Forms.Label
    Friend WithEvents C1FlexGridDataSample As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ButtonDoImport As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ButtonBack As System.Windows.Forms.Button
    Friend WithEvents ButtonNext2 As System.Windows.Forms.Button
    Friend WithEvents LabelTitle As System.Windows.Forms.Label
    Friend WithEvents PanelDataType As System.Windows.Forms.Panel
    Friend WithEvents LabelDS As Label
    Friend WithEvents LabelExcelFile As Label
    Friend WithEvents ButtonNext As Button
    Friend WithEvents ButtonBack2 As Button
    Friend WithEvents PanelMapColumns As Panel
    Friend WithEvents ButtonBack3 As Button
    Friend WithEvents ButtonNext3 As Button
    Friend WithEvents LabelExportField As Label
    Friend WithEvents LabelSampleData As Label
    Friend WithEvents LabelImportFieldName As Label
    Friend WithEvents LabelMF1 As Label
    Friend WithEvents LabelSD1 As Label
    Friend WithEvents LabelFN1 As Label
    Friend WithEvents LabelMatchingFieldsTitle As Label
    Friend WithEvents PanelSingleColumnMap As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents ButtonClearMatch As Button
    Friend WithEvents LabelJLHeader As Label
    Friend WithEvents ListBoxFields As ListBox
    Friend WithEvents LabelMatched As Label
    Friend WithEvents ListBoxFinalList As ListBox
    Friend WithEvents LabelFinalMap As Label
    Friend WithEvents PanelFinalMapping As Panel
    Friend WithEvents Label3 As Label
    Friend WithEvents LabelExcelFileName As Label
    Friend WithEvents PanelSpreadSheetData As Panel
    Friend WithEvents LabelExcelWorksheet As Label
    Friend WithEvents RadioButtonImportEveryone As System.Windows.Forms.RadioButton
    Friend WithEvents PanelImportResult As Panel
    Friend WithEvents LabelImportResults As Label
    Friend WithEvents LabelStudentImportLabel As Label
    Friend WithEvents ButtonClose As Button
    Friend WithEvents ButtonStartOver As Button
    Friend WithEvents LabelFamilyCreated As Label
    Friend WithEvents LabelFamilyCreatedLabel As Label
    Friend WithEvents LabelStudentImport As Label
    Friend WithEvents LabelRowsNotImported As Label
    Friend WithEvents LabelRowsUnableToImportLabel As Label
    Friend WithEvents LabelFinalInstructions As Label
    Friend WithEvents ButtonClose3 As Button
    Friend WithEvents ButtonClose2 As Button
    Friend WithEvents ButtonClose4 As Button
    Friend WithEvents ButtonClose5 As Button
    Friend WithEvents PanelInstruction1 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents ButtonClearAll As Button
    Friend WithEvents LabelTeachersImportedCount As Label
    Friend WithEvents LabelTeachersImportedLabel As Label
    Friend WithEvents LabelInstructionsForType3Import As Label
    Friend WithEvents PanelImportInstructionsForType3Import As Panel
    Friend WithEvents Label13 As Label
    Friend WithEvents LabelImportDurationWarning As Label
    Friend WithEvents LabelParentsImportedLabel As Label
    Friend WithEvents LabelParentsImported As Label

    ''' <summary>
    ''' None of the three tables is assigned in the constructor, so each starts as Nothing and any
    ''' code reading it must allow for that.
    ''' </summary>
    Private _dataTable As System.Data.DataTable
    Private _resultDataTable As System.Data.DataTable
    Private _rejectedDataTable As System.Data.DataTable
    ''' <summary>
    ''' These three helper objects are also left Nothing by the constructor.
    ''' </summary>
    Private _gridRules As TeacherCollection
    Private _excelReader As AttendanceService
    Private _records As BatchFormFilter
    ''' <summary>
    ''' Starts False in the constructor.
    ''' </summary>
    Private _isImportRunning As Boolean
    ''' <summary>
    ''' Starts at 0 in the constructor.
    ''' </summary>
    Private _currentStep As Integer
    ''' <summary>
    ''' The constructor does not create this array, so it stays Nothing until something builds it.
    ''' </summary>
    Private _wizardPanels As System.Windows.Forms.Panel()
    Private _excelFileTitle As String
    Private _teacherFieldNames As String()
    Private _studentFieldNames As String()
    Private _familyFieldNames As String()
    ''' <summary>
    ''' Not created in the constructor, so it is Nothing until assigned. A lookup on it before then
    ''' would throw.
    ''' </summary>
    Private _columnIndexByName As System.Collections.Generic.Dictionary(Of String, Integer)
    Private _worksheetNames As String()

    Public Sub New()

        ' These fields are set before InitializeLayout runs, so anything that call triggers reads
        ' these values instead of the type defaults.
        _isImportRunning = False
        _currentStep = 0
        ' The title comes from StringTable.GetString rather than a literal.
        _excelFileTitle = StringTable.GetString(89294)
        ' Builds 12 entries, with keys 88335 and 88356 first. The order here is the order of the
        ' array.
        _teacherFieldNames = New String() {StringTable.GetString(88335), StringTable.GetString(88356), StringTable.GetString(88375), StringTable.GetString(89365), StringTable.GetString(89404), StringTable.GetString(89433), StringTable.GetString(89462), StringTable.GetString(89471), StringTable.GetString(89500), StringTable.GetString(89531), StringTable.GetString(89546), StringTable.GetString(89557)}
        ' Builds 24 entries. It starts with the same two keys as the 12-entry array and also
        ' contains all of that array's keys except 89531 and 89557, placed after four keys of its
        ' own and followed by 10 more.
        _studentFieldNames = New String() {StringTable.GetString(88335), StringTable.GetString(88356), StringTable.GetString(89582), StringTable.GetString(89599), StringTable.GetString(89606), StringTable.GetString(89617), StringTable.GetString(88375), StringTable.GetString(89365), StringTable.GetString(89404), StringTable.GetString(89433), StringTable.GetString(89462), StringTable.GetString(89471), StringTable.GetString(89500), StringTable.GetString(89546), StringTable.GetString(89630), StringTable.GetString(89671), StringTable.GetString(89710), StringTable.GetString(89759), StringTable.GetString(89808), StringTable.GetString(89849), StringTable.GetString(89890), StringTable.GetString(89929), StringTable.GetString(89978), StringTable.GetString(90027)}
        ' Builds 18 entries. It follows the 24-entry array for its first 15, except that 88404 is
        ' added third, and ends with 90068, 90097 and 90126. Keys such as 88375 appear in all
        ' three arrays, so those entries are the same in each.
        _familyFieldNames = New String() {StringTable.GetString(88335), StringTable.GetString(88356), StringTable.GetString(88404), StringTable.GetString(89582), StringTable.GetString(89599), StringTable.GetString(89606), StringTable.GetString(89617), StringTable.GetString(88375), StringTable.GetString(89365), StringTable.GetString(89404), StringTable.GetString(89433), StringTable.GetString(89462), StringTable.GetString(89471), StringTable.GetString(89500), StringTable.GetString(89546), StringTable.GetString(90068), StringTable.GetString(90097), StringTable.GetString(90126)}
        ' Nothing here is distinct from an empty array, so code using this field must check for
        ' Nothing before reading its length.
        _worksheetNames = Nothing

        ' This call is required by Windows Form Designer.
        InitializeLayout()
    End Sub
End Class
