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
    End Enum

    Public Sub AddRecord(ByVal a0 As Object)
    End Sub
    Public Sub Cancel(ByVal a0 As Object)
    End Sub
    Public Property Changes As Object
    Public Shared Function CheckConflict(ByVal a0 As Object, Optional ByVal a1 As Object = Nothing) As Boolean
    End Function
    Public Function CheckMove(ByVal a0 As Object) As Boolean
    End Function
    Private _deny As Object
    Public Property Deny(Optional ByVal a0 As Object = Nothing) As Object
        Get
            Return _deny
        End Get
        Set(ByVal value As Object)
            _deny = value
        End Set
    End Property
    Private Shared _describeAction As Object
    Public Shared Property DescribeAction(Optional ByVal a0 As Object = Nothing, Optional ByVal a1 As Object = Nothing) As Object
        Get
            Return _describeAction
        End Get
        Set(ByVal value As Object)
            _describeAction = value
        End Set
    End Property
    Public Property IsCurrent As Boolean
    Public Property IsEmpty As Boolean
    Public Property IsLocked As Boolean
    Private Shared _isPeriodClosed As Boolean
    Public Shared Property IsPeriodClosed(Optional ByVal a0 As Object = Nothing, Optional ByVal a1 As Object = Nothing) As Boolean
        Get
            Return _isPeriodClosed
        End Get
        Set(ByVal value As Boolean)
            _isPeriodClosed = value
        End Set
    End Property
    Public Property Items As Object
    Public Shared Function Load(ByVal a0 As Object, ByVal a1 As Object, ByVal a2 As Object, ByVal a3 As Object, ByVal a4 As Object, Optional ByVal a5 As Object = Nothing, Optional ByVal a6 As Object = Nothing, Optional ByVal a7 As Object = Nothing) As Object
    End Function
    Public Property Name As String
    Public Shared Function ParseStatus(ByVal a0 As Object) As Object
    End Function
    Public Property Records As Object
    Public Sub Save(ByVal a0 As Object, Optional ByVal a1 As Object = Nothing, Optional ByVal a2 As Object = Nothing, Optional ByVal a3 As Object = Nothing)
    End Sub
    Public Property ScheduleDate As Date
    Public Property ScheduleItems As Object
    Public Property SelectedDate As Date
    Public Property State As Global.App.AttendanceStatus.LoadState
    Private Shared _statusText As String
    Public Shared Property StatusText(Optional ByVal a0 As Object = Nothing, Optional ByVal a1 As Object = Nothing) As String
        Get
            Return _statusText
        End Get
        Set(ByVal value As String)
            _statusText = value
        End Set
    End Property
    Public Property Venue As Object
    Private _c1388308f356895463a3911e61c39e4d8 As Object
    Public Property c1388308f356895463a3911e61c39e4d8(Optional ByVal a0 As Object = Nothing) As Object
        Get
            Return _c1388308f356895463a3911e61c39e4d8
        End Get
        Set(ByVal value As Object)
            _c1388308f356895463a3911e61c39e4d8 = value
        End Set
    End Property
    Private _c2baa716ac28fc784fada069747dcc678 As Object
    Public Property c2baa716ac28fc784fada069747dcc678(Optional ByVal a0 As Object = Nothing) As Object
        Get
            Return _c2baa716ac28fc784fada069747dcc678
        End Get
        Set(ByVal value As Object)
            _c2baa716ac28fc784fada069747dcc678 = value
        End Set
    End Property
    Public Property cbac8088029beecce6226dc14c376b322 As Object
    Private Shared _ccc520ba2e46c02f2b9da2fd1f971f7c9 As Object
    Public Shared Property ccc520ba2e46c02f2b9da2fd1f971f7c9(Optional ByVal a0 As Object = Nothing, Optional ByVal a1 As Object = Nothing) As Object
        Get
            Return _ccc520ba2e46c02f2b9da2fd1f971f7c9
        End Get
        Set(ByVal value As Object)
            _ccc520ba2e46c02f2b9da2fd1f971f7c9 = value
        End Set
    End Property
    Public Property cd1c2dfb16b2e7d83fed57002de707d81 As Global.App.AttendanceStatus.LoadState
    Private _cecf767685d9f1dec9f065b271be1b658 As Object
    Public Property cecf767685d9f1dec9f065b271be1b658(Optional ByVal a0 As Object = Nothing) As Object
        Get
            Return _cecf767685d9f1dec9f065b271be1b658
        End Get
        Set(ByVal value As Object)
            _cecf767685d9f1dec9f065b271be1b658 = value
        End Set
    End Property
End Class
