Imports System.IO
Imports System.Xml.Serialization
Imports JasperDataLayer

Public MustInherit Class Platform
    <Flags()>
    Public Enum ReportFlags As Long
        Absences = 1
        Archive = 2
        Classes = 4
        Clients = 8
        Courses = 16
        Dates = 32
        Details = 64
        Display = 128
        Email = 256
        Export = 512
        Filter = 1024
        Footer = 2048
        Header = 4096
        Items = 8192
        Notes = 16384
        PageNumbers = 32768
        People = 65536
        Period = 131072
        Persons = 262144
        Preview = 524288
        Print = 1048576
        Refresh = 2097152
        Search = 4194304
        Selection = 8388608
        Sort = 16777216
        StudentQuery = 33554432
        Students = 67108864
        Summary = 134217728
        Teacher = 268435456
        Teachers = 536870912
        Telephone = 1073741824
        Totals = 2147483648
        Units = 4294967296
    End Enum

    <Flags()>
    Public Enum ReportOptions As Long
        AllowEmail = 1
        AllowExport = 2
        AllowPrint = 4
        Export = 8
        Grouped = 16
        PageSetup = 32
        Paged = 64
        Preview = 128
        Print = 256
        ShowComments = 512
        ShowDetails = 1024
        ShowFooter = 2048
        ShowGrid = 4096
        ShowGroups = 8192
        ShowHeader = 16384
        ShowTotals = 32768
        Standard = 65536
        Summary = 131072
        Zoom = 262144
    End Enum

    Public Enum Attributes
        None = 0
        NotCalled = 1
        Attendance = 2
        Absentees = 3
        Accounts = 4
        EmailStatus = 5
        List = 6
        Normal = 7
        Student_OPS = 8
        Standard = 9
    End Enum

    Public Enum ReportSettings
        Standard = 0
        Primary = 1
        Secondary = 2
        AttendanceDate = 3
        AttendanceSheet = 4
        Period = 5
        ReportDate = 6
    End Enum

    Public Enum ReportField
        Primary = 0
        Subtitle = 1
        Heading = 2
        Period = 3
        ReportDate = 4
        AttendanceDate = 5
        WeekStart = 6
    End Enum

    Private ReadOnly _fields As New Dictionary(Of ReportField, Object)

    Default Public Property Item(ByVal field As ReportField) As Object
        Get
            Dim value As Object = Nothing
            _fields.TryGetValue(field, value)
            Return value
        End Get
        Set(ByVal value As Object)
            _fields(field) = value
        End Set
    End Property

    Public ReadOnly Property FieldValue(ByVal field As ReportField) As Object
        Get
            Return Me(field)
        End Get
    End Property

    Public ReadOnly Property SelectionValue(ByVal field As ReportField) As Object
        Get
            Return Me(field)
        End Get
    End Property

    Public ReadOnly Property QueryValue(ByVal field As ReportField) As Object
        Get
            Return Me(field)
        End Get
    End Property

    Public ReadOnly Property Parameter(ByVal field As ReportField) As Object
        Get
            Return Me(field)
        End Get
    End Property

    Public Property Settings As ReportSettings
    Public Property Category As ReportSettings
    Public Property ReportSetting As ReportSettings
    Public Property configuracion As ReportSettings
    Public Property ReportType As ReportSettings
    Public Property DateSelectField As ReportSettings
    Public Property Caption As String
    Public Property ReportTitle As String
    Public Property TitleCode As String
    Public Property Title As String
    Public Property reporteTitulo As String
    Public Property nombreReporte As String
    Public Property ReportName As String
    Public Property LayoutName As String
    Public Property ReportKey As String
    Public Property DisplayName As String
    Public Property ReportDescription As String
    Public Property ReportID As String
    Public Property ReportData As String
    Public Property Heading As String
    Public Property PrintTitle As String
    Public Property StudentQuery As MenuCollection
    Public Property IdReporte As String
    Public Property Flags As ReportFlags
    Public Property PrintFlags As ReportFlags
    Public Property BaseFlags As ReportFlags
    Public Property ExtraFlags As ReportFlags
    Public Property ReportFlag As ReportFlags
    Public Property DefaultFlag As ReportFlags
    Public Property InputFlags As ReportFlags
    Public Property RequiredFlags As ReportFlags
    Public Property AllowedMediasOfOutput As ReportFlags
    Public Property DefaultMediaOfOutput As ReportFlags
    Public Property columnasVisibles As ReportFlags
    Public Property columnasAgrupables As ReportFlags
    Public Property ShownFields As ReportFlags
    Public Property ExportedFields As ReportFlags
    Public Property Options As ReportOptions
    Public Property ViewFlags As ReportOptions
    Public Property OutputOptions As ReportOptions
    Public Property opciones As ReportOptions
    Public Property PrintOptions As ReportOptions
    Public Property ReportAttributes As Attributes
    Public Property ReportAttribute As Attributes
    Public Property DefaultStatus As Attributes
    Public Property Kind As Attributes
    Public Property atributos As Attributes
    Public Property EventType As Attributes
    Public Property Persons As ArchiveCollection
    Public Property PersonList As ArchiveCollection
    Public Property SerialReport As SerializedReport
    Public Property CurrentReport As SerializedReport
    Public Property Report As SerializedReport
    Public Property People As NodeCollection
    Public Property CallRecords As NodeCollection
    Public Property PageRecords As ItemSet
    Public Property Messages As ItemCollection
    Public Property Items As Object
    Public Property Notifications As Object
    Public Property Reminders As Object
    Public Property ReportItems As Object
    Public Property SourceItems As Object
    Public Property SelectedItems As Object
    Public Property Participants As Object
    Public Property PrintDocuments As Object
    Public Property Entries As Object
    Public Property AttendanceRecords As DocumentCollection
    Public Property Record As Object
    Public Property Period As Object
    Public Property Owner As Object
    Public Property Database As Object
    Public Property Document As Object
    Public Property PersonProvider As Object
    Public Property Institution As Object
    Public Property Contacts As ChargeLookup
    Public Property Clients As PageItemCollection
    Public Property Courses As PageCollection
    Public Property Rates As DocumentCollection
    Public Property ofertas As PayPeriodCollection
    Public Property planModificado As PayPeriod
    Public Property propiedades As Object
    Public Property _Cached_Data As Object
    Public Property _Parent_Source As PayPeriod

    Public Overridable Sub ApplyFilter(celda As String)
    End Sub

    Public Overridable Sub Begin()
    End Sub

    Public Overridable Sub BuildAttendanceRecords()
    End Sub

    Public Overridable Sub BuildEntryList()
    End Sub

    Public Overridable Sub BuildGroups()
    End Sub

    Protected Overridable Sub BuildReport()
    End Sub

    Public Overridable Sub Cleanup(path As String)
    End Sub

    Public Overridable Sub ClearState()
    End Sub

    Public Overridable Sub CollectAppointments()
    End Sub

    Public Overridable Sub CollectItems()
    End Sub

    Public Overridable Sub CollectLessons()
    End Sub

    Public Overridable Sub CollectPrintDocuments()
    End Sub

    Public Overridable Sub CollectReminders()
    End Sub

    Friend Overridable Function CreateFallbackValue() As Object
        Return Nothing
    End Function

    Friend Overridable Function CreateState() As Object
        Return Nothing
    End Function

    Public Overridable Sub ExportPdf()
    End Sub

    Public Overridable Function ExportPdf(contact As IContact) As String
        Return Nothing
    End Function

    Public Overridable Function ExportToPdf(oContact As IContact) As String
        Return Nothing
    End Function

    Public Overridable Sub FilterContacts()
    End Sub

    Public Overridable Sub Finish()
    End Sub

    Public Overridable Sub Flush()
    End Sub

    Public Overridable Function FormatOption(contacto As IContact) As String
        Return Nothing
    End Function

    Public Overridable Function FormatOptions(Contact As IContact) As String
        Return Nothing
    End Function

    Public Overridable Function GetCaption(contact As IContact) As String
        Return Nothing
    End Function

    Friend Overridable Function GetCustomData() As Object
        Return Nothing
    End Function

    Friend Overridable Function GetData() As Object
        Return Nothing
    End Function

    Friend Overridable Function GetDataObject() As Object
        Return Nothing
    End Function

    Public Overridable Function GetDescription() As String
        Return Nothing
    End Function

    Public Overridable Function GetDisplayText(item As IContact) As String
        Return Nothing
    End Function

    Public Overridable Function GetEntryPath(contact As IContact) As String
        Return Nothing
    End Function

    Public Overridable Function GetName() As String
        Return Nothing
    End Function

    Friend Overridable Function GetNullResult() As Object
        Return Nothing
    End Function

    Public Overridable Function GetReportTitle() As String
        Return Nothing
    End Function

    Friend Overridable Function GetState() As Object
        Return Nothing
    End Function

    Public Overridable Function GetTitle() As String
        Return Nothing
    End Function

    Public Overridable Function GetTitle(contact As IContact) As String
        Return Nothing
    End Function

    Public Overridable Sub Initialize()
    End Sub

    Public Overridable Function IsSupported(celda As String) As Boolean
        Return Nothing
    End Function

    Protected Overridable Sub LoadFromReport()
    End Sub

    Public Overridable Sub LoadPersons()
    End Sub

    Public Overridable Sub LoadWeekSchedule()
    End Sub

    Public Overridable Function MatchFilter(Filter As String) As Boolean
        Return Nothing
    End Function

    Protected Overridable Sub OnEnd()
    End Sub

    Public Overridable Sub OnLoad()
    End Sub

    Protected Overridable Sub OnPrepare()
    End Sub

    Public Overridable Sub OnSave()
    End Sub

    Protected Overridable Sub OnStart()
    End Sub

    Public Overridable Sub Prepare()
    End Sub

    Public Overridable Sub QueueNotifications()
    End Sub

    Public Overridable Sub ReadReport(path As String)
    End Sub

    Public Overridable Sub RefreshDocuments()
    End Sub

    Public Overridable Sub Release()
    End Sub

    Public Overridable Sub Reset()
    End Sub

    Public Overridable Sub ResetState()
    End Sub

    Protected Overridable Sub RestorePersons()
    End Sub

    Public Overridable Sub SetFilter(Filter As String)
    End Sub

    Public Overridable Sub SetReportPath(path As String)
    End Sub

    Public Overridable Function TryExport(path As String) As Boolean
        Return Nothing
    End Function

    Public Overridable Function TrySave(path As String) As Boolean
        Return Nothing
    End Function

    Public Overridable Function TryWrite(path As String) As Boolean
        Return Nothing
    End Function

    Protected Overridable Sub Unload()
    End Sub

    <Serializable()>
    Public Class SerializedReport
        <XmlIgnore()> Public Property Owner As Platform
        <XmlIgnore()> Public Property mcMasterRPT As Platform
        Public Property S_PersonList As New Serialize_PersonList

        Public Class Serialize_PersonList
            Inherits BaseCollection(Of Serialize_PersonEntry)
        End Class

        Public Class Serialize_PersonEntry
            Public Property PersonID As Integer
            Public Property EmailSentStatus As ContactReport2.ResultStatusEnum
            Public Property TelephoneContactStatus As ContactReport2.TelephoneContactedStatusEnum
        End Class

        Public Sub Save(ByVal path As String)
            Using stream As New FileStream(path, FileMode.Create)
                Dim serializer As New XmlSerializer(GetType(SerializedReport))
                serializer.Serialize(stream, Me)
            End Using
        End Sub

        Public Sub Export(ByVal path As String)
            Save(path)
        End Sub

        Public Shared Function Load(ByVal path As String) As SerializedReport
            Using stream As New FileStream(path, FileMode.Open)
                Dim serializer As New XmlSerializer(GetType(SerializedReport))
                Return DirectCast(serializer.Deserialize(stream), SerializedReport)
            End Using
        End Function
    End Class
End Class
