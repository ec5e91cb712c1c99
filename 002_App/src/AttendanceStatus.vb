Public Class AttendanceStatus
    Public Enum AttendanceStatusEnum
        None = 0
        Present = 1
        Absent = 2
        Late = 3
        LateIn = 4
        LateOut = 5
        Excused = 6
        Sick = 7
        Permission = 8
        Completed = 9
        Dropped = 10
        Removed = 11
        ReEntry = 12
        Promotion = 13
        Mission = 14
        Fingerprint = 15
        PrimeLeave = 16
        ShortLeave = 17
        PH = 18
        Other = 19
        Unknown = 20
        A = 21
        P = 22
        D = 23
        V = 24
        AttendanceDate = 25
        FullDayAbsent = 26
        Atostogos = 27
        Komandiruotes = 28
        Liga = 29
        Nedarbingumo = 30
        NeisPlaneris = 31
        X = 32
        Day = 33
        LeftEarly = 34
        Year = 35
    End Enum
    <Flags()> Public Enum AttendanceFlag
        None = 0
        Changed = 1
        Contained = 2
        [Default] = 4
        Editable = 8
        Editing = 16
        Grouped = 32
        Locked = 64
        Marked = 128
        [ReadOnly] = 256
        ReadOnlyBkColor = 512
        Selected = 1024
    End Enum
    Public Enum LoadState
        None = 0
        Normal = 1
        Found = 2
        NoData = 3
        Detailed = 4
        Approved = 5
        Drop = 6
        Hall = 7
        Room = 8
    End Enum

    Public Sub Cancel(ByVal user As Object)
        ModifiedBy = user
        State = LoadState.Approved
    End Sub
    ' The user who handled the day; Deny keeps the sheet open, Cancel (submit) approves it.
    Public Property ModifiedBy As Object
    Public Sub Deny(ByVal user As Object)
        ModifiedBy = user
        State = LoadState.Normal
    End Sub
    ' The text of a pending action: a status code gives its status name.
    Public Shared Function DescribeAction(ByVal action As Object, Optional ByVal isForEdit As Boolean = False) As String
        If action Is Nothing Then Return ""
        If IsNumeric(action) Then Return StatusText(CType(CInt(action), AttendanceStatusEnum), isForEdit)
        Return action.ToString()
    End Function
    Public Property IsCurrent As Boolean

    ' A lesson outside the current term can no longer be booked.
    Public Shared Function IsPeriodClosed(ByVal connection As Object, ByVal lesson As Object) As Boolean
        Dim item As BookCopy = TryCast(lesson, BookCopy)
        Return item IsNot Nothing AndAlso AppContext.Codes IsNot Nothing AndAlso Not AppContext.Codes.ContainsDate(item.StartDate)
    End Function
    Public Property Name As String

    Public Property ScheduleItems As Object
    Public ReadOnly Property SelectedDate As Date
        Get
            Return ScheduleDate
        End Get
    End Property
    Public ReadOnly Property [Date] As Date
        Get
            Return ScheduleDate
        End Get
    End Property
    Public Property State As Global.App.AttendanceStatus.LoadState

    Public Property Venue As Object

    Private _connection As String
    Public Property IsLocked As Boolean
    Public Property ScheduleDate As Date
    Public ReadOnly Property Items As New ItemList

    Public Class ItemList
        Inherits List(Of ScheduleItem)

        Public Sub AddNew(ByVal item As ScheduleItem)
            Add(item)
        End Sub
    End Class
    Public Property Records As Object = New SlotCollection
    Public ReadOnly Property Changes As New SlotCollection

    Public Sub New()
    End Sub

    ' A day's schedule: the lessons and attendance records of scheduleDate, loaded through the data layer's
    ' sheet of the day (AttendanceRecord4 and its entry collections), the lookups among sources resolving them.
    ' A group lesson's record gives a group item, any other entry a term item; each entry is a record of the day.
    Public Sub New(ByVal connection As String, ByVal scheduleDate As Date, ParamArray ByVal sources() As Object)
        _connection = connection
        Me.ScheduleDate = scheduleDate.Date
        State = LoadState.Normal
        If String.IsNullOrEmpty(connection) Then Return
        Dim lookups = If(sources, New Object() {})
        Sheet = New AttendanceRecord4(connection, Me.ScheduleDate, lookups.OfType(Of ChargeLookup).FirstOrDefault(), lookups.OfType(Of PageItemCollection).FirstOrDefault(), lookups.OfType(Of PageCollection).FirstOrDefault(), lookups.OfType(Of NodeCollection).FirstOrDefault())
        For Each entry As IRecordBase In Sheet.Entries
            Dim record As AttendanceRecord = TryCast(entry, AttendanceRecord)
            Items.Add(If(record IsNot Nothing, GroupItem.CreateGroupItem(record, Me), New ContainerItem(entry, Me) With {.Record = entry}))
            AddRecord(entry)
        Next
    End Sub

    ' The data layer's sheet of the day the lessons were loaded from (Nothing for a day of no file).
    Public ReadOnly Property Sheet As AttendanceRecord4

    Public Shared Function Load(ByVal connection As String, ByVal codes As Object, ByVal scheduleDate As Date, ParamArray ByVal sources() As Object) As AttendanceStatus
        Return New AttendanceStatus(connection, scheduleDate, sources)
    End Function

    Public ReadOnly Property IsEmpty As Boolean
        Get
            Return Items.Count = 0 AndAlso Records.Count = 0
        End Get
    End Property

    Public Sub Add(ByVal item As ScheduleItem)
        Items.Add(item)
        Changes.AddItem(item)
    End Sub

    Public Sub AddRecord(ByVal record As Object)
        If Not Records.Contains(record) Then Records.Add(record)
    End Sub

    Public Function CheckConflict(ByVal item As ScheduleItem) As ConflictCheck.ConflictResult
        If IsLocked Then Return ConflictCheck.ConflictResult.DateLocked
        Return ConflictCheck.Find(item, Items)
    End Function

    ' Whether two lessons clash (same slots and the same teacher, student or room).
    Public Shared Function CheckConflict(ByVal first As ScheduleItem, ByVal second As ScheduleItem) As ConflictCheck.ConflictResult
        Return ConflictCheck.Find(second, New ScheduleItem() {first})
    End Function

    Public Function CheckMove(ByVal item As ScheduleItem) As ConflictCheck.ConflictResult
        Return CheckConflict(item)
    End Function

    ' Writes the changed lessons and the day's attendance records through the data layer.
    Public Sub Save(ByVal connection As String, ParamArray ByVal sources() As Object)
        For Each item As Object In Changes
            item.Save(connection)
        Next
        Changes.Clear()
        For Each record As Object In Records
            If TypeOf record Is AttendanceRecord Then DirectCast(record, AttendanceRecord).SaveToDatabase(connection)
        Next
    End Sub

    Public Shared Function StatusText(ByVal status As AttendanceStatusEnum, Optional ByVal isForEdit As Boolean = False) As String
        Return [Enum].GetName(GetType(AttendanceStatusEnum), status)
    End Function

    Public Shared Function ParseStatus(ByVal text As Object) As AttendanceStatusEnum
        Dim result As AttendanceStatusEnum
        If [Enum].TryParse(CStr(text), True, result) Then Return result
        Return AttendanceStatusEnum.Unknown
    End Function
End Class
