' What the reports window asks of a report: the filter values it takes, the data parts it needs and its state.
Partial Public Class ContactReport
    Public Enum RequestField
        Items
        Day
        Week
        Month
        Header
        List
        Preview
        Summary
        Detail
        SelectedDate
        ScheduleDate
    End Enum

    <Flags()>
    Public Enum RequestPart
        Title = 1
        Teachers = 2
        Columns = 4
        Batches = 8
        DateCheck = 16
        Balance = 32
        Filter = 64
        Categories = 128
        Changes = 256
        DayStatus = 512
        Record = 1024
        Calendar = 2048
    End Enum

    Private ReadOnly _requests As New Dictionary(Of RequestField, Object)

    Public Overloads Property FieldValue(ByVal field As RequestField) As Object
        Get
            Dim value As Object = Nothing
            _requests.TryGetValue(field, value)
            Return value
        End Get
        Set(ByVal value As Object)
            _requests(field) = value
        End Set
    End Property

    Private ReadOnly _captions As New Dictionary(Of RequestField, String)

    ' The caption the reports window shows over a filter value (empty when the report names none).
    Public Overloads Property Caption(ByVal field As RequestField) As String
        Get
            Dim text As String = ""
            _captions.TryGetValue(field, text)
            Return text
        End Get
        Set(ByVal value As String)
            _captions(field) = value
        End Set
    End Property

    Public Property Fields As Integer
    Public Property Parts As RequestPart
    Public Property Actions As Integer
    Public Property SectionFlags As Integer
    Public Property HasError As Boolean
    Public Property ErrorText As String
    Public Shadows Property Title As Object
    Public Property Teachers As Object
    Public Property Columns As Object
    Public Property Batches As Object
    Public Property DateCheck As Object
    Public Property Balance As Object
    Public Property Filter As Object
    Public Property Categories As Object
    Public Property Changes As Object
    Public Property DayStatus As Object
    Public Property Calendar As Object
    Public Property Environment As Object
    Public Property ExportSelection As Object

    ' A report saved with TrySave, its people and statuses restored.
    Public Shared Function FromFile(ByVal path As String) As ContactReport
        Dim report As New ContactReport With {.CurrentReport = SerializedReport.Load(path)}
        report.LoadFromReport()
        Return report
    End Function
End Class
