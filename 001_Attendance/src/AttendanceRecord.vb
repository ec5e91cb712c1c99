Imports System.Data.OleDb

Partial Public Class AttendanceRecord
    Inherits KeyedItem(Of AttendanceRecord)
    Implements ISchedulable

#Region "Instance Variables"

    ''' <summary>
    ''' Stays -1 until a database row supplies an id or SaveToDatabase stores the value returned by
    ''' its follow-up scalar query; PrimaryKey exposes it.
    ''' </summary>
    Private _recordId As Integer = -1
    Public Property Sequence As Integer = -1 Implements ISchedulable.Sequence
    Public Property CourseId As Integer = -1 Implements IRecordBase.Lane
    Private _course As PhoneCallRecord = Nothing
    ''' <summary>
    ''' Level is stored as two flags. The Level setter keeps at most one of them set, and a record
    ''' with neither flag set reads as Priority.Low. Urgency uses the same scheme with the two flags
    ''' below.
    ''' </summary>
    Private _levelMedium As Boolean = False
    Private _levelHigh As Boolean = False
    Private _urgencyMedium As Boolean = False
    Private _urgencyHigh As Boolean = False
    Private _isLocked As Boolean = False
    Private _isExcused As Boolean = False
    ''' <summary>
    ''' _isStored and _hasChanges are changed by HasAttendanceInRange and their own setters.
    ''' SaveToDatabase never writes them, and setting them does not mark the record modified.
    ''' </summary>
    Private _isStored As Boolean = False
    Private _hasChanges As Boolean = False
    Public Property PageId As Integer = -1 Implements IRecordBase.Period
    Private _isValid As Boolean = True
    ''' <summary>
    ''' Holds the per-account AttendanceRecord3 entries. Student, Version, Status, Hours and Rate
    ''' look up their per-account values here, and RefreshEntries saves these entries after the
    ''' record itself.
    ''' </summary>
    Private _entries As PageCollection2 = New PageCollection2()

    Private _studentName As String
    Private _status As AttendanceRecord4.AttendanceStatusEnum
    ''' <summary>
    ''' _hours and _rate hold hundredths in a Short, so Hours = 1.25 is stored as 125. Values above
    ''' 327.67 cannot be stored.
    ''' </summary>
    Private _hours As Short
    Private _rate As Short
    Private _page As Page3
    ''' <summary>
    ''' Start and end periods are Byte period numbers. TextHelper converts them to and from times
    ''' for StartTime, EndTime and DurationMinutes.
    ''' </summary>
    Private _startPeriod As Byte
    Private _endPeriod As Byte
    Private _isEnabled As Boolean
    Private _slot As AttendanceRecord4.AttendanceFlags
    Private _session As AttendanceRecord4

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Builds a blank record that is flagged both new and modified, so the first SaveToDatabase
    ''' call inserts it.
    ''' </summary>
    Public Sub New()
        _isNew = True
        _isModified = True
    End Sub

    ''' <summary>
    ''' Builds the record from the current row of an open reader. The new and modified flags are
    ''' cleared only if LoadData reads the row without an exception.
    ''' </summary>
    Public Sub New(ByVal dr As IDataReader, Optional ByVal isClone As Boolean = False)
        LoadData(dr, isClone)
    End Sub

    ''' <summary>
    ''' Builds an unsaved record from a hierarchy node and links it to an optional session. Every
    ''' field goes through its property setter where one exists, so ids such as CourseId and PageId
    ''' follow the linked objects. A null node leaves the record blank but still flagged new and
    ''' modified.
    ''' </summary>
    Public Sub New(ByVal node As HierarchyNode, Optional ByVal attendanceSession As AttendanceRecord4 = Nothing)
        Dim entry As AttendanceRecord3
        Dim newEntry As AttendanceRecord3

        _isNew = True
        _isModified = True

        If node Is Nothing Then Exit Sub

        With node
            Session = attendanceSession
            ' The Session setter has already set Sequence, but it sets 0 for an invalid session.
            ' This line forces the session's key in either case.
            If attendanceSession IsNot Nothing Then Sequence = attendanceSession.PrimaryKey
            _studentName = .Label
            _status = AttendanceRecord4.AttendanceStatusEnum.Attended
            Course = .Group
            Hours = .Percentage
            Rate = .Rate
            Level = .Level
            Urgency = .Urgency
            _isLocked = .IsLocked
            _isExcused = False
            _isStored = False
            _hasChanges = False
            OwnerPage = .LinkedPage
            _startPeriod = .Slot
            _endPeriod = .EndSlot
            _isEnabled = False
            _slot = AttendanceRecord4.AttendanceFlags.Flagged

            ' Each child page becomes one AttendanceRecord3 entry owned by the child's parent
            ' account. Because the record is unsaved, StudentId receives the current PrimaryKey,
            ' which is normally -1.
            If .Children IsNot Nothing AndAlso .Children.Count > 0 Then
                For Each child As CachedPage In .Children
                    newEntry = New AttendanceRecord3()
                    newEntry.Enrollment = Me
                    newEntry.StudentId = PrimaryKey
                    newEntry.Owner = child.Parent
                    newEntry.SessionId = child.Version
                    newEntry.Mark = child.Amount
                    newEntry.Weight = child.Adjustment
                    newEntry.IsConfirmed = False
                    newEntry.HomeroomStatus = AttendanceRecord4.AttendanceStatusEnum.Attended
                    entry = newEntry

                    ' Date.Compare matches the full date and time value. A child is flagged Dirty
                    ' only when its start equals the session date to the tick, so a child at 09:00
                    ' on the session day does not match a session stamped at midnight.
                    If attendanceSession IsNot Nothing AndAlso Date.Compare(child.StartDate, attendanceSession.Date) = 0 Then
                        entry.Markers = entry.Markers Or AttendanceRecord4.AttendanceFlags.Dirty
                    End If

                    _entries.AddUnique(entry)
                Next
            End If
        End With
    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Reads each column only when its value has the exact .NET type expected. A DBNull or a
    ''' differently typed value leaves the field's default, so an Int16 in an Integer column is
    ''' silently ignored.
    ''' </summary>
    Private Sub LoadData(ByVal dr As IDataReader, ByVal isClone As Boolean)
        Dim cloneStatus As Byte, storedStatus As Byte

        Try
            If TypeOf dr(EmbeddedStrings.ReadString(19599)) Is Integer Then _recordId = CInt(dr(EmbeddedStrings.ReadString(19599)))
            If TypeOf dr(EmbeddedStrings.ReadString(17185)) Is Integer Then _Sequence = CInt(dr(EmbeddedStrings.ReadString(17185)))
            If TypeOf dr(EmbeddedStrings.ReadString(19608)) Is String Then _studentName = CStr(dr(EmbeddedStrings.ReadString(19608)))
            If TypeOf dr(EmbeddedStrings.ReadString(17243)) Is Integer Then _CourseId = CInt(dr(EmbeddedStrings.ReadString(17243)))
            If TypeOf dr(EmbeddedStrings.ReadString(17262)) Is Short Then _hours = CShort(dr(EmbeddedStrings.ReadString(17262)))
            If TypeOf dr(EmbeddedStrings.ReadString(17275)) Is Short Then _rate = CShort(dr(EmbeddedStrings.ReadString(17275)))
            If TypeOf dr(EmbeddedStrings.ReadString(17286)) Is Boolean Then _levelMedium = CBool(dr(EmbeddedStrings.ReadString(17286)))
            If TypeOf dr(EmbeddedStrings.ReadString(17311)) Is Boolean Then _levelHigh = CBool(dr(EmbeddedStrings.ReadString(17311)))
            If TypeOf dr(EmbeddedStrings.ReadString(17330)) Is Boolean Then _urgencyMedium = CBool(dr(EmbeddedStrings.ReadString(17330)))
            If TypeOf dr(EmbeddedStrings.ReadString(17353)) Is Boolean Then _urgencyHigh = CBool(dr(EmbeddedStrings.ReadString(17353)))
            If TypeOf dr(EmbeddedStrings.ReadString(19629)) Is Boolean Then _isLocked = CBool(dr(EmbeddedStrings.ReadString(19629)))
            If TypeOf dr(EmbeddedStrings.ReadString(19658)) Is Boolean Then _isExcused = CBool(dr(EmbeddedStrings.ReadString(19658)))
            If TypeOf dr(EmbeddedStrings.ReadString(17370)) Is Integer Then _PageId = CInt(dr(EmbeddedStrings.ReadString(17370)))
            If TypeOf dr(EmbeddedStrings.ReadString(17387)) Is Byte Then _startPeriod = CByte(dr(EmbeddedStrings.ReadString(17387)))
            If TypeOf dr(EmbeddedStrings.ReadString(17406)) Is Byte Then _endPeriod = CByte(dr(EmbeddedStrings.ReadString(17406)))

            ' Clone rows carry enabled, slot and status under different column names than stored
            ' rows. isClone picks which set of names is read. All other columns are shared.
            If isClone Then
                If TypeOf dr(EmbeddedStrings.ReadString(19685)) Is Boolean Then _isEnabled = CBool(dr(EmbeddedStrings.ReadString(19685)))
                If TypeOf dr(EmbeddedStrings.ReadString(19748)) Is Byte Then _slot = CType(CByte(dr(EmbeddedStrings.ReadString(19748))), AttendanceRecord4.AttendanceFlags)
                If TypeOf dr(EmbeddedStrings.ReadString(19805)) Is Byte Then
                    cloneStatus = CByte(dr(EmbeddedStrings.ReadString(19805)))
                    _status = CType(cloneStatus, AttendanceRecord4.AttendanceStatusEnum)
                End If
            Else
                If TypeOf dr(EmbeddedStrings.ReadString(17427)) Is Boolean Then _isEnabled = CBool(dr(EmbeddedStrings.ReadString(17427)))
                If TypeOf dr(EmbeddedStrings.ReadString(14974)) Is Byte Then _slot = CType(CByte(dr(EmbeddedStrings.ReadString(14974))), AttendanceRecord4.AttendanceFlags)
                If TypeOf dr(EmbeddedStrings.ReadString(17210)) Is Byte Then
                    storedStatus = CByte(dr(EmbeddedStrings.ReadString(17210)))
                    _status = CType(storedStatus, AttendanceRecord4.AttendanceStatusEnum)
                End If
            End If

            ' Reached only when every read succeeded, so the record counts as already saved and
            ' unchanged.
            _isNew = False
            _isModified = False
        Catch ex As Exception
            ' A failed read does not propagate. It only marks the record invalid, so the caller
            ' must check IsValid. Fields read before the failure keep their values.
            _isValid = False
        End Try
    End Sub

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Saves the record, then each of its entries, over the same connection string, and drops any
    ''' entry whose save marked it deleted. Errors from SaveToDatabase propagate before any entry is
    ''' touched.
    ''' </summary>
    Public Sub RefreshEntries(ByVal connectionString As String)
        Dim deletedEntries As PageCollection2

        ' Saving first gives a newly inserted record its id before the entries are saved with
        ' Enrollment pointing back at it.
        SaveToDatabase(connectionString)

        ' For a deleted record, none of its entries are saved.
        If IsMarkedDeleted Then Exit Sub

        deletedEntries = New PageCollection2()
        ' Deleted entries are gathered first and removed after the loop, because removing them
        ' inside the For Each would change the collection while it is being enumerated.
        If Entries IsNot Nothing Then
            For Each entry As AttendanceRecord3 In Entries
                If entry IsNot Nothing Then
                    entry.Enrollment = Me
                    entry.Save(connectionString)
                    If entry.IsMarkedDeleted Then deletedEntries.AddUnique(entry)
                End If
            Next

            If deletedEntries.Count > 0 Then
                For Each removedEntry As AttendanceRecord3 In deletedEntries
                    Entries.Remove(removedEntry)
                Next
            End If
        End If
    End Sub

    Public Overrides Function ToString() As String Implements IRecordBase.ToString
        Return _studentName
    End Function

    Public Function ContainsEntry(ByVal forAccount As Account) As Boolean
        ' An empty or missing entry collection answers False without searching. FindEntry below
        ' does the same and returns Nothing.
        If _entries Is Nothing OrElse _entries.Count <= 0 Then Return False
        Return _entries.ContainsOwner(forAccount)
    End Function

    Public Function FindEntry(ByVal forAccount As Account) As AttendanceRecord3
        If _entries Is Nothing OrElse _entries.Count <= 0 Then Return Nothing
        Return _entries.FindByOwner(forAccount)
    End Function

    Public Sub SetRecordId(ByVal recordId As Integer)
        _recordId = recordId
    End Sub

    ''' <summary>
    ''' Unlike the Session setter, this ignores a null or invalid session, leaves the current link
    ''' in place, and does not mark the record modified.
    ''' </summary>
    Public Sub AssignSession(ByVal attendanceSession As AttendanceRecord4)
        If attendanceSession Is Nothing OrElse Not attendanceSession.IsValid Then Exit Sub

        _session = attendanceSession
        _Sequence = attendanceSession.PrimaryKey
    End Sub

    Public Function GetDefaultRate() As Decimal
        Dim defaultRate As Decimal
        Return defaultRate
    End Function

    ''' <summary>
    ''' For a locked record, the total is the sum of the entries' Weight values. Otherwise it is the
    ''' record's own Rate, already converted from hundredths. For example, _rate = 450 returns 4.5.
    ''' </summary>
    Public Function SumRates() As Decimal
        Dim total As Decimal = 0D

        If IsLocked Then
            For Each entry As AttendanceRecord3 In Entries
                total += entry.Weight
            Next
        Else
            total = Rate
        End If

        Return total
    End Function

    Public Overrides Function Clone() As Object Implements IRecordBase.Clone
        Return MyBase.Clone()
    End Function

    ''' <summary>
    ''' Copies every field declared in this class from source to target; either argument being
    ''' Nothing does nothing. The course, page, session and entry collection are shared references,
    ''' so both records then point to the same entries. Flags kept by the base class, such as new or
    ''' modified, are not copied.
    ''' </summary>
    Public Shared Sub CopyFrom(ByVal target As AttendanceRecord, ByVal source As AttendanceRecord)
        If target Is Nothing Or source Is Nothing Then Exit Sub

        With target
            ._recordId = source._recordId
            ._Sequence = source._Sequence
            ._studentName = source._studentName
            ._status = source._status
            ._CourseId = source._CourseId
            ._course = source._course
            ._hours = source._hours
            ._rate = source._rate
            ._levelMedium = source._levelMedium
            ._levelHigh = source._levelHigh
            ._urgencyMedium = source._urgencyMedium
            ._urgencyHigh = source._urgencyHigh
            ._isLocked = source._isLocked
            ._isExcused = source._isExcused
            ._isStored = source._isStored
            ._hasChanges = source._hasChanges
            ._PageId = source._PageId
            ._page = source._page
            ._startPeriod = source._startPeriod
            ._endPeriod = source._endPeriod
            ._isEnabled = source._isEnabled
            ._slot = source._slot
            ._isValid = source._isValid
            ._session = source._session
            ._entries = source._entries
        End With
    End Sub

    ''' <summary>
    ''' Sets the record's status through the Status setter, which marks it modified, and then stamps
    ''' the same HomeroomStatus on every entry. Entries are changed in memory only, until
    ''' RefreshEntries saves them.
    ''' </summary>
    Public Sub SetStatusForAll(ByVal newStatus As AttendanceRecord4.AttendanceStatusEnum)
        Status = newStatus

        If Entries Is Nothing Then Exit Sub

        For Each entry As AttendanceRecord3 In Entries
            entry.HomeroomStatus = newStatus
        Next
    End Sub

    ''' <summary>
    ''' Packs the session date and start period into one sortable Integer. A record with no session
    ''' gets 0.
    ''' </summary>
    Public Function BuildSortKey() As Integer
        If Session Is Nothing Then Return 0

        Dim sortKey As Integer
        Dim sessionDate As Date = Session.Date
        ' Worked example: 5 March 2024 gives 24*10000 + 3*100 + 5 = 240305. Dates before 2000 give
        ' negative keys.
        sortKey = (sessionDate.Year - 2000) * 10000 + sessionDate.Month * 100 + sessionDate.Day
        ' Three digits are left for the period, so with StartPeriod 12 the key becomes 240305012.
        ' The product stays within Integer range for years up to 2214.
        sortKey = sortKey * 1000 + StartPeriod
        Return sortKey
    End Function

#End Region

#Region "Properties"

    Public Overrides ReadOnly Property PrimaryKey As Integer Implements IRecordBase.PrimaryKey
        Get
            Return _recordId
        End Get
    End Property

    ''' <summary>
    ''' Setting the session also sets Sequence: the session's key when it is valid, or 0 when it is
    ''' null or invalid. The record is marked modified either way.
    ''' </summary>
    Public Property Session As AttendanceRecord4 Implements ISchedulable.CurrentStudent
        Get
            Return _session
        End Get
        Set(ByVal value As AttendanceRecord4)
            _session = value
            If value Is Nothing OrElse Not value.IsValid Then
                _Sequence = 0
            Else
                _Sequence = value.PrimaryKey
            End If
            _isModified = True
        End Set
    End Property

    Public Property StudentName As String
        Get
            Return _studentName
        End Get
        Set(ByVal value As String)
            _studentName = value
            _isModified = True
        End Set
    End Property

    Public ReadOnly Property DisplayName As String Implements ISchedulable.ItemName
        Get
            Return _studentName
        End Get
    End Property

    ''' <summary>
    ''' Without an account, this returns the record's own status. With an account, it returns that
    ''' account's entry HomeroomStatus, falling back to the record's status when no entry matches.
    ''' Setting always writes the record-level value.
    ''' </summary>
    Public Property Status(Optional ByVal forAccount As Account = Nothing) As AttendanceRecord4.AttendanceStatusEnum
        Get
            Dim entry As AttendanceRecord3
            If forAccount Is Nothing Then Return _status
            If _entries Is Nothing Then Return _status
            entry = _entries.FindByOwner(forAccount)
            If entry Is Nothing Then Return _status
            Return entry.HomeroomStatus
        End Get
        Set(ByVal value As AttendanceRecord4.AttendanceStatusEnum)
            _status = value
            _isModified = True
        End Set
    End Property

    ''' <summary>
    ''' Text for the status resolved for the given account. The wording also depends on whether the
    ''' linked session reports itself loaded.
    ''' </summary>
    Public ReadOnly Property StatusText(Optional ByVal forAccount As Account = Nothing) As String Implements ISchedulable.StatusText
        Get
            Dim sessionLoaded As Boolean
            Dim currentStatus As AttendanceRecord4.AttendanceStatusEnum = Status(forAccount)
            sessionLoaded = Session IsNot Nothing AndAlso Session.IsLoaded
            Return AttendanceRecord4.StatusText(currentStatus, sessionLoaded)
        End Get
    End Property

    Public ReadOnly Property Caption As String Implements ISchedulable.Caption
        Get
            Return AttendanceRecord4.StatusCode(Status())
        End Get
    End Property

    ''' <summary>
    ''' Assigning a course also sets CourseId to the course's key, or to -1 when cleared, so the id
    ''' saved by SaveToDatabase follows the object.
    ''' </summary>
    Public Property Course As PhoneCallRecord Implements IRecordBase.Group, IRecordBase.PhoneCall
        Get
            Return _course
        End Get
        Set(ByVal value As PhoneCallRecord)
            _course = value
            If _course IsNot Nothing Then
                _CourseId = _course.PrimaryKey
            Else
                _CourseId = -1
            End If
            _isModified = True
        End Set
    End Property

    Public ReadOnly Property CourseName As String Implements ISchedulable.PeriodName
        Get
            If _course IsNot Nothing Then
                Return _course.FullName
            Else
                Return ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' The student is the Owner of the first entry, or Nothing when there are no entries.
    ''' Assignments are ignored.
    ''' </summary>
    Public Property Student As Account Implements IRecordBase.Student, IRecordBase.Parent
        Get
            If _entries IsNot Nothing AndAlso _entries.Count > 0 Then
                Return _entries(0).Owner
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Account)
        End Set
    End Property

    Public Property Entries As PageCollection2
        Get
            Return _entries
        End Get
        Set(ByVal value As PageCollection2)
            _entries = value
        End Set
    End Property

    ''' <summary>
    ''' Reports the student's key, or -1 when there is no student. Assignments are ignored.
    ''' </summary>
    Public Property Version As Integer Implements IRecordBase.Version
        Get
            Dim currentStudent As Account = Student
            If currentStudent IsNot Nothing Then
                Return currentStudent.PrimaryKey
            Else
                Return -1
            End If
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    ''' <summary>
    ''' Without an account, this returns the stored hundredths as a Decimal. With an account, it
    ''' returns that entry's Mark unscaled, and zero, not the record's value, when no entry matches.
    ''' </summary>
    Public Property Hours(Optional ByVal forAccount As Account = Nothing) As Decimal Implements IRecordBase.Cost
        Get
            Dim entry As AttendanceRecord3
            If forAccount Is Nothing Then Return CDec(_hours / 100)
            If _entries Is Nothing Then Return Decimal.Zero
            entry = _entries.FindByOwner(forAccount)
            If entry Is Nothing Then Return Decimal.Zero
            Return entry.Mark
        End Get
        Set(ByVal value As Decimal)
            ' The value is scaled to hundredths and rounded by CShort, which uses banker's
            ' rounding: 1.255 becomes 125.5 and then 126. Values over 327.67 raise
            ' OverflowException.
            _hours = CShort(value * 100)
            _isModified = True
        End Set
    End Property

    ''' <summary>
    ''' Same lookup and scaling as Hours, but it reads each entry's Weight. SumRates relies on the
    ''' no-account form.
    ''' </summary>
    Public Property Rate(Optional ByVal forAccount As Account = Nothing) As Decimal Implements IRecordBase.Fee
        Get
            Dim entry As AttendanceRecord3
            If forAccount Is Nothing Then Return CDec(_rate / 100)
            If _entries Is Nothing Then Return Decimal.Zero
            entry = _entries.FindByOwner(forAccount)
            If entry Is Nothing Then Return Decimal.Zero
            Return entry.Weight
        End Get
        Set(ByVal value As Decimal)
            _rate = CShort(value * 100)
            _isModified = True
        End Set
    End Property

    Public Property Level As Priority Implements IRecordBase.Level
        Get
            ' Medium is tested before High, so a loaded row with both flags set reads as Medium.
            If _levelMedium Then
                Return Priority.Medium
            ElseIf _levelHigh Then
                Return Priority.High
            Else
                Return Priority.Low
            End If
        End Get
        Set(ByVal value As Priority)
            ' Each case sets the flags to one combination. A Priority value not listed leaves both
            ' flags unchanged but still marks the record modified.
            Select Case value
                Case Priority.High
                    _levelHigh = True
                    _levelMedium = False
                Case Priority.Medium
                    _levelHigh = False
                    _levelMedium = True
                Case Priority.Low
                    _levelMedium = False
                    _levelHigh = False
            End Select
            _isModified = True
        End Set
    End Property

    Public Property Urgency As Priority Implements IRecordBase.Urgency
        Get
            If _urgencyMedium Then
                Return Priority.Medium
            ElseIf _urgencyHigh Then
                Return Priority.High
            Else
                Return Priority.Low
            End If
        End Get
        Set(ByVal value As Priority)
            Select Case value
                Case Priority.High
                    _urgencyHigh = True
                    _urgencyMedium = False
                Case Priority.Medium
                    _urgencyHigh = False
                    _urgencyMedium = True
                Case Priority.Low
                    _urgencyMedium = False
                    _urgencyHigh = False
            End Select
            _isModified = True
        End Set
    End Property

    ''' <summary>
    ''' The record is marked modified only when the value actually changes. The other setters mark
    ''' it on every assignment.
    ''' </summary>
    Public Property IsLocked As Boolean
        Get
            Return _isLocked
        End Get
        Set(ByVal value As Boolean)
            If _isLocked <> value Then _isModified = True
            _isLocked = value
        End Set
    End Property

    Public Property IsExcused As Boolean
        Get
            Return _isExcused
        End Get
        Set(ByVal value As Boolean)
            _isExcused = value
            _isModified = True
        End Set
    End Property

    Public Property IsStored As Boolean
        Get
            Return _isStored
        End Get
        Set(ByVal value As Boolean)
            _isStored = value
        End Set
    End Property

    Public Property HasChanges As Boolean
        Get
            Return _hasChanges
        End Get
        Set(ByVal value As Boolean)
            _hasChanges = value
        End Set
    End Property

    ''' <summary>
    ''' Assigning a page sets PageId to the page's key. Clearing it sets PageId to 0, whereas a
    ''' cleared Course uses -1.
    ''' </summary>
    Public Property OwnerPage As Page3 Implements IRecordBase.Teacher
        Get
            Return _page
        End Get
        Set(ByVal value As Page3)
            _page = value
            If _page Is Nothing Then
                _PageId = 0
            Else
                _PageId = _page.PrimaryKey
            End If
            _isModified = True
        End Set
    End Property

    Public Property StartPeriod As Byte Implements IRecordBase.StartSlot
        Get
            Return _startPeriod
        End Get
        Set(ByVal value As Byte)
            _startPeriod = value
            _isModified = True
        End Set
    End Property

    ''' <summary>
    ''' Reading converts the stored period to a time through TextHelper. Writing converts the time
    ''' back to a period, so the precision depends on TextHelper.TimeToPeriod.
    ''' </summary>
    Public Property StartTime As Date Implements IRecordBase.StartTime
        Get
            Return TextHelper.PeriodToTime(_startPeriod)
        End Get
        Set(ByVal value As Date)
            _startPeriod = TextHelper.TimeToPeriod(value)
            _isModified = True
        End Set
    End Property

    Public Property EndPeriod As Byte Implements IRecordBase.EndSlot
        Get
            Return _endPeriod
        End Get
        Set(ByVal value As Byte)
            _endPeriod = value
            _isModified = True
        End Set
    End Property

    Public Property EndTime As Date Implements IRecordBase.EndTime
        Get
            Return TextHelper.PeriodToTime(_endPeriod)
        End Get
        Set(ByVal value As Date)
            _endPeriod = TextHelper.TimeToPeriod(value)
            _isModified = True
        End Set
    End Property

    ''' <summary>
    ''' Reading asks TextHelper for the minutes between the two periods. Writing moves only the end
    ''' period, keeping the start.
    ''' </summary>
    Public Property DurationMinutes As Byte Implements IRecordBase.DurationMinutes
        Get
            Return TextHelper.SpanMinutes(_startPeriod, _endPeriod)
        End Get
        Set(ByVal value As Byte)
            ' The minutes are divided by 15 and truncated. With StartPeriod 8 and value 50, 50/15
            ' = 3.33 gives 3, so EndPeriod becomes 11. A sum over 255 raises OverflowException in
            ' the Byte addition.
            _endPeriod = _startPeriod + CByte(Math.Truncate(value / 15))
            _isModified = True
        End Set
    End Property

    Private Property ItemCategory(Optional ByVal forAccount As Account = Nothing) As Category
        Get
            Return Nothing
        End Get
        Set(ByVal value As Category)
        End Set
    End Property

    Public ReadOnly Property RecordType As String
        Get
            Return EmbeddedStrings.ReadString(396)
        End Get
    End Property

    Public Property SortOrder As Integer
        Get
            Return 0
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    Public Property IsEnabled As Boolean Implements ISchedulable.IsEnabled
        Get
            Return _isEnabled
        End Get
        Set(ByVal value As Boolean)
            _isEnabled = value
            _isModified = True
        End Set
    End Property

    Public Property Slot As AttendanceRecord4.AttendanceFlags Implements ISchedulable.Slot
        Get
            Return _slot
        End Get
        Set(ByVal value As AttendanceRecord4.AttendanceFlags)
            _slot = value
            _isModified = True
        End Set
    End Property

    ''' <summary>
    ''' Builds text by appending one fixed string for each tested flag bit present in Slot, in the
    ''' order tested. With no matching bits the result is empty.
    ''' </summary>
    Public ReadOnly Property FlagNames As String
        Get
            Dim names As String = ""
            If (_slot And AttendanceRecord4.AttendanceFlags.Dirty) <> 0 Then names &= EmbeddedStrings.ReadString(17507)
            If (_slot And AttendanceRecord4.AttendanceFlags.Locked) <> 0 Then names &= EmbeddedStrings.ReadString(17534)
            If (_slot And AttendanceRecord4.AttendanceFlags.None) <> 0 Then names &= EmbeddedStrings.ReadString(289)
            Return names
        End Get
    End Property

    Public ReadOnly Property IsValid As Boolean
        Get
            Return _isValid
        End Get
    End Property

#End Region

#Region "Database"

    ''' <summary>
    ''' Writes the record with one delete, insert or update statement, chosen from the base flags in
    ''' that order of precedence. It then runs a scalar query on the same command and keeps its
    ''' result as the id for records that have none yet. Any failure, including an affected-row
    ''' count other than 1, is raised to the caller, and the connection is closed in every case.
    ''' </summary>
    Public Sub SaveToDatabase(ByVal connectionString As String)
        Dim connection As OleDbConnection
        Dim sql As String
        Dim command As OleDbCommand
        Dim newId As Integer, recordsAffected As Integer

        ' A record that is not modified, not new and not deleted causes no database work, so
        ' repeated calls are cheap.
        If Not _isModified And Not _isNew And Not _isDeleted Then Exit Sub

        connection = New OleDbConnection(connectionString)
        sql = ""

        Try
            connection.Open()

            If _isDeleted Then
                sql = EmbeddedStrings.ReadString(19868) & CStr(_recordId)
            ElseIf _isNew Then
                ' Values are concatenated directly into the SQL. Only the name is quoted, with its
                ' apostrophes doubled. Hours and rate are written as their stored hundredths, and
                ' the Boolean fields as VB's string form of the value.
                sql = EmbeddedStrings.ReadString(19949) & _Sequence &
                    EmbeddedStrings.ReadString(5135) & Replace(_studentName, "'", "''") &
                    EmbeddedStrings.ReadString(5154) & CByte(_status) &
                    EmbeddedStrings.ReadString(5127) & _CourseId &
                    EmbeddedStrings.ReadString(5127) & CInt(_hours) &
                    EmbeddedStrings.ReadString(5130) & CInt(_rate) &
                    EmbeddedStrings.ReadString(5127) & _PageId &
                    EmbeddedStrings.ReadString(5127) & _startPeriod &
                    EmbeddedStrings.ReadString(5127) & _endPeriod &
                    EmbeddedStrings.ReadString(5127) & _isEnabled &
                    EmbeddedStrings.ReadString(5127) & CByte(_slot) &
                    EmbeddedStrings.ReadString(5127) & _levelMedium &
                    EmbeddedStrings.ReadString(5127) & _levelHigh &
                    EmbeddedStrings.ReadString(5127) & _urgencyMedium &
                    EmbeddedStrings.ReadString(5127) & _urgencyHigh &
                    EmbeddedStrings.ReadString(5127) & _isExcused &
                    EmbeddedStrings.ReadString(5127) & _isLocked &
                    EmbeddedStrings.ReadString(8028)
            ElseIf _isModified Then
                sql = EmbeddedStrings.ReadString(20421) & _Sequence &
                    EmbeddedStrings.ReadString(20506) & Replace(_studentName, "'", "''") &
                    EmbeddedStrings.ReadString(20533) & CByte(_status) &
                    EmbeddedStrings.ReadString(20578) & _CourseId &
                    EmbeddedStrings.ReadString(20605) & CInt(_hours) &
                    EmbeddedStrings.ReadString(20628) & CInt(_rate) &
                    EmbeddedStrings.ReadString(20647) & _PageId &
                    EmbeddedStrings.ReadString(20672) & _startPeriod &
                    EmbeddedStrings.ReadString(20701) & _endPeriod &
                    EmbeddedStrings.ReadString(20732) & _isEnabled &
                    EmbeddedStrings.ReadString(20775) & _levelMedium &
                    EmbeddedStrings.ReadString(20804) & _levelHigh &
                    EmbeddedStrings.ReadString(20827) & _urgencyMedium &
                    EmbeddedStrings.ReadString(20854) & _urgencyHigh &
                    EmbeddedStrings.ReadString(20875) & _isExcused &
                    EmbeddedStrings.ReadString(20906) & _isLocked &
                    EmbeddedStrings.ReadString(20939) & CByte(_slot) &
                    EmbeddedStrings.ReadString(20976) & _recordId
            End If

            command = New OleDbCommand(sql, connection)
            recordsAffected = command.ExecuteNonQuery()

            ' The command object is reused for a second query. Its scalar result is read on every
            ' path, including deletes, but is stored only when _recordId is not yet positive.
            command.CommandText = EmbeddedStrings.ReadString(2395)
            newId = CInt(command.ExecuteScalar())

            ' Exactly one affected row counts as success and clears the new and modified flags.
            ' The deleted flag is never cleared here.
            If recordsAffected = 1 Then
                If _recordId <= 0 Then _recordId = newId
                _isModified = False
                _isNew = False
            Else
                Throw New Exception(EmbeddedStrings.ReadString(21005))
            End If
        Catch ex As Exception
            Throw ex
        Finally
            If connection.State = ConnectionState.Open Then connection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Counts matching rows for this student's name in the given period between two dates. It
    ''' updates _isStored from the result, and on a match also clears _hasChanges. Any database
    ''' error is rethrown as a new exception whose message ends with the original message.
    ''' </summary>
    Public Function HasAttendanceInRange(ByVal connectionString As String, ByVal period As Integer, ByVal fromDate As Date, ByVal toDate As Date) As Boolean
        Dim connection As OleDbConnection
        Dim command As OleDbCommand
        Dim result As Object
        Dim fromParameter As OleDbParameter, toParameter As OleDbParameter
        Dim sql As String

        ' An empty connection string is rejected before any connection is created.
        If connectionString.Length <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(2684))

        connection = New OleDbConnection(connectionString)

        Try
            connection.Open()

            ' The OleDb provider binds parameters by position, not by name, so the order in
            ' AddRange below must match the order of placeholders in the SQL text.
            fromParameter = New OleDbParameter(EmbeddedStrings.ReadString(21088), OleDbType.Date)
            fromParameter.Value = fromDate
            toParameter = New OleDbParameter(EmbeddedStrings.ReadString(21109), OleDbType.Date)
            toParameter.Value = toDate

            sql = EmbeddedStrings.ReadString(21126) & period &
                EmbeddedStrings.ReadString(21398) & Replace(_studentName, "'", "''") &
                EmbeddedStrings.ReadString(21509)

            command = New OleDbCommand(sql, connection)
            command.Parameters.AddRange(New OleDbParameter() {fromParameter, toParameter})

            result = command.ExecuteScalar()

            ' A match requires a numeric result greater than zero. Only then is the record treated
            ' as already stored with no pending changes.
            If IsNumeric(result) And CInt(result) > 0 Then
                _isStored = True
                _hasChanges = False
                Return True
            End If

            ' Any other result marks the record as not stored and leaves _hasChanges as it was.
            _isStored = False
            Return False
        Catch ex As Exception
            Throw New Exception(EmbeddedStrings.ReadString(21594) & ex.Message)
        Finally
            If connection.State = ConnectionState.Open Then connection.Close()
        End Try
    End Function

#End Region

End Class
