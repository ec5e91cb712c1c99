' Keeps one dated attendance header row (period, date and a stored RecordState) together with the
' per-student entries, plan items and sessions that belong to it, and moves it to and from an
' OleDb database. A record either comes from the table (FindByDate or the id and date
' constructors, then PopulateStudents and the Resolve methods to attach lookups) or is built in
' memory from weekly plan items (GetOrCreate, BuildWeekRecord, LoadForWeek). In-memory records
' carry the IsLoaded flag. While it is set, SaveToDatabase, ApplyOutcome and ResetAttendance skip
' the record, until SyncWithDatabase clears the flag and writes the header and its converted
' children. The base-class flags _isNew, _isModified and _isDeleted decide which SQL
' SaveToDatabase runs. CompareItems, SharesStudent and FindMatch classify clashes between two
' schedule items by status, time overlap, day, and shared period, student or lane.
Imports System.Data.OleDb

Public Class AttendanceRecord4
    Inherits KeyedItem(Of AttendanceRecord4)

#Region "Member Variables"
    ''' <summary>
    ''' Database id. It stays -1 until a row is read or the first insert in SaveToDatabase stores
    ''' the generated id, and PopulateStudents does nothing while it is not positive.
    ''' </summary>
    Private m_Id As Integer = -1
    Private m_Period As Integer
    Private m_Date As DateTime
    ''' <summary>
    ''' Set through New(True), the Friend setter or SyncWithDatabase. While True, the record is
    ''' treated as an unsaved in-memory build: SaveToDatabase, ApplyOutcome and ResetAttendance
    ''' return at once, and SyncWithDatabase is the path that writes it.
    ''' </summary>
    Private m_IsLoaded As Boolean = False
    ''' <summary>
    ''' Cleared when a load by id finds no row or fails, or when ReadData hits an error; nothing in
    ''' the class sets it back to True.
    ''' </summary>
    Private m_IsValid As Boolean = True
    ''' <summary>
    ''' Holds mixed IRecordBase items such as AttendanceRecord5, AttendanceRecord, Attachment and
    ''' HierarchyNode for this date; most methods branch on the runtime type of each item.
    ''' </summary>
    Private m_Entries As New DependencyCollection()
    ''' <summary>
    ''' Session objects (AttendanceRecord2) added through TryAddEntry; ResetState and ResetAllItems
    ''' clear their flags and save them.
    ''' </summary>
    Private m_Lookups As New CallLog()
#End Region ' Member Variables

#Region "Constructor"
    ''' <summary>
    ''' Blank, unsaved record with IsLoaded False, so SaveToDatabase inserts it on the first call.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        _isNew = True
        _isModified = True
        m_IsLoaded = False
    End Sub

    ''' <summary>
    ''' Passing True builds an in-memory record that SaveToDatabase ignores until SyncWithDatabase
    ''' clears the flag; BuildWeekRecord and LoadForWeek use this form.
    ''' </summary>
    Public Sub New(ByVal bLoaded As Boolean)
        MyBase.New()
        _isNew = True
        _isModified = True
        m_IsLoaded = bLoaded
    End Sub

    ''' <summary>
    ''' Wraps the current row of an open reader; when the read succeeds, ReadData clears _isNew and
    ''' _isModified, so a later SaveToDatabase writes only after a property changes.
    ''' </summary>
    Public Sub New(ByVal dr As IDataReader, Optional ByVal bAltState As Boolean = False)
        ReadData(dr, bAltState)
    End Sub

    Public Sub New(ByVal szConn As String, ByVal nId As Integer)
        ' A non-empty connection string and a positive id are required; database failures below
        ' are not thrown but leave IsValid False.
        If szConn.Length <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(2684))
        If nId <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(16775))
        Dim sqlConn As New OleDbConnection(szConn)
        Try
            sqlConn.Open()
            ' The id is appended to the query text, and SingleRow means at most the first matching
            ' row is read.
            Dim szSQL As String = EmbeddedStrings.ReadString(16830) & CStr(nId)
            Dim sqlComm As New OleDbCommand(szSQL, sqlConn)
            Dim dr As OleDbDataReader = Nothing
            dr = sqlComm.ExecuteReader(CommandBehavior.SingleRow)
            If dr.Read() Then
                ReadData(dr, False)
            Else
                ' With no matching row the object keeps its defaults (Id -1) and reports itself
                ' invalid.
                m_IsValid = False
            End If
        Catch excp As Exception
            ' Any database error is swallowed here, so callers must check IsValid rather than
            ' expect an exception.
            m_IsValid = False
        Finally
            ' Closing in Finally releases the connection on both the success and the error path.
            If sqlConn.State = ConnectionState.Open Then sqlConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the header for one date and, only when a row exists, attaches its students and any
    ''' supplied lookups. When no row exists the object stays a blank record with Id -1 and no
    ''' entries, and IsValid is left True.
    ''' </summary>
    Public Sub New(ByVal szConn As String, ByVal attDate As DateTime, _
        Optional ByVal courseLookup As ChargeLookup = Nothing, Optional ByVal teacherItems As PageItemCollection = Nothing, _
        Optional ByVal subjectLookup As PageCollection = Nothing, Optional ByVal roomNodes As NodeCollection = Nothing)
        If szConn.Length <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(2684))
        Dim sqlConn As New OleDbConnection(szConn)
        Dim bExists As Boolean = False
        Try
            sqlConn.Open()
            ' The date is formatted with an embedded format string and spliced between two
            ' embedded SQL fragments, so the format has to match what the database accepts as a
            ' date literal.
            Dim szSQL As String = EmbeddedStrings.ReadString(16919) & attDate.ToString(EmbeddedStrings.ReadString(17002)) & EmbeddedStrings.ReadString(17027)
            Dim sqlComm As New OleDbCommand(szSQL, sqlConn)
            Dim dr As OleDbDataReader = Nothing
            dr = sqlComm.ExecuteReader(CommandBehavior.SingleRow)
            If dr.Read() Then
                ReadData(dr, False)
                bExists = True
            Else
                bExists = False
            End If
        Catch excp As Exception
            ' Errors are swallowed; the record is simply treated as not found.
            bExists = False
        Finally
            If sqlConn.State = ConnectionState.Open Then sqlConn.Close()
        End Try
        ' PopulateStudents runs after the connection is closed and outside the Try, so its
        ' exceptions reach the caller, unlike the load errors above.
        If bExists Then PopulateStudents(szConn, attDate, courseLookup, teacherItems, subjectLookup, roomNodes)
    End Sub
#End Region ' Constructor

    ''' <summary>
    ''' Stored as a byte in the state column: ReadData sets it from the row, and SaveToDatabase
    ''' writes its backing field _State.
    ''' </summary>
    Public Property State As RecordState

#Region "Status Of The Student"
    ''' <summary>
    ''' Maps a status to display text, and only Attended has a separate edit-mode text; Unspecified
    ''' and any unlisted value give an empty string.
    ''' </summary>
    Public Shared Function StatusText(ByVal status As AttendanceStatusEnum, Optional ByVal isForEdit As Boolean = False) As String
        Select Case status
            Case AttendanceStatusEnum.Attended
                Return CStr(IIf(isForEdit, EmbeddedStrings.ReadString(14605), EmbeddedStrings.ReadString(14624)))
            Case AttendanceStatusEnum.NoShow
                Return EmbeddedStrings.ReadString(14641)
            Case AttendanceStatusEnum.NoShowCalledLate
                Return EmbeddedStrings.ReadString(14656)
            Case AttendanceStatusEnum.StudentCancelled
                Return EmbeddedStrings.ReadString(14691)
            Case AttendanceStatusEnum.SubsequentCancel
                Return EmbeddedStrings.ReadString(14726)
            Case AttendanceStatusEnum.TeacherCancelled
                Return EmbeddedStrings.ReadString(14761)
            Case Else
                Return ""
        End Select
    End Function
    '------------------------------------------------------------------------
    Public Shared Function StatusCode(ByVal status As AttendanceStatusEnum) As String
        Select Case status
            Case AttendanceStatusEnum.Attended
                Return EmbeddedStrings.ReadString(14796)
            Case AttendanceStatusEnum.NoShow
                Return EmbeddedStrings.ReadString(14799)
            Case AttendanceStatusEnum.NoShowCalledLate
                Return EmbeddedStrings.ReadString(14804)
            Case AttendanceStatusEnum.StudentCancelled
                Return EmbeddedStrings.ReadString(14809)
            Case AttendanceStatusEnum.SubsequentCancel
                Return EmbeddedStrings.ReadString(14814)
            Case AttendanceStatusEnum.TeacherCancelled
                Return EmbeddedStrings.ReadString(14819)
            Case Else
                Return ""
        End Select
    End Function
    '------------------------------------------------------------------------
    Public Shared Function ParseStatus(ByVal oStatus As Object) As AttendanceStatusEnum
        If oStatus Is Nothing Or Not TypeOf oStatus Is String Then Return AttendanceStatusEnum.Attended
        Dim szStatus As String = CStr(oStatus)
        Select Case szStatus
            Case EmbeddedStrings.ReadString(14624)
                Return AttendanceStatusEnum.Attended
            Case EmbeddedStrings.ReadString(14641)
                Return AttendanceStatusEnum.NoShow
            Case EmbeddedStrings.ReadString(14656)
                Return AttendanceStatusEnum.NoShowCalledLate
            Case EmbeddedStrings.ReadString(14691)
                Return AttendanceStatusEnum.StudentCancelled
            Case EmbeddedStrings.ReadString(14726)
                Return AttendanceStatusEnum.SubsequentCancel
            Case EmbeddedStrings.ReadString(14761)
                Return AttendanceStatusEnum.TeacherCancelled
            Case Else
                Return AttendanceStatusEnum.Attended
        End Select
    End Function
#End Region ' Status Of The Student

    ''' <summary>
    ''' Fills Entries from the two per-record collections keyed by this record's id, then resolves
    ''' only the lookups that were supplied.
    ''' </summary>
    Private Sub PopulateStudents(ByVal szConn As String, ByVal attDate As DateTime, Optional ByVal courseLookup As ChargeLookup = Nothing, _
        Optional ByVal teacherItems As PageItemCollection = Nothing, Optional ByVal subjectLookup As PageCollection = Nothing, _
        Optional ByVal roomNodes As NodeCollection = Nothing)
        If szConn Is Nothing OrElse szConn.Length <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(2684))
        Try
            ' An unsaved record (Id -1) has no rows to load, so it returns with Entries unchanged.
            If PrimaryKey <= 0 Then Return
            Dim secondList As New AttendanceCollection2(szConn, PrimaryKey)
            ' Each entry's back-reference is set before it is offered to TryAddItem, which skips
            ' items that are not loaded or whose object or id is already in Entries.
            For Each entry As AttendanceRecord5 In secondList
                entry.CurrentStudent = Me
                TryAddItem(entry)
            Next
            Dim firstList As New AttendanceCollection(szConn, PrimaryKey)
            For Each record As AttendanceRecord In firstList
                record.Session = Me
                TryAddItem(record)
            Next
            ' Each resolver runs only for a non-null lookup, so callers can pass just the lookups
            ' they have.
            If courseLookup IsNot Nothing Then ResolveCourseLinks(courseLookup)
            If roomNodes IsNot Nothing Then ResolveRooms(roomNodes)
            If subjectLookup IsNot Nothing Then ResolveSubjects(subjectLookup)
            If teacherItems IsNot Nothing Then ResolveTeachers(teacherItems)
        Catch excp As Exception
            ' Any failure, including one inside a resolver, is replaced by a new exception with a
            ' fixed message.
            Throw New Exception(EmbeddedStrings.ReadString(14824))
        End Try
    End Sub

#Region "Data Table Implementation"
    ''' <summary>
    ''' Copies the id, period and date columns only when they hold the expected type, so a DBNull
    ''' leaves the field as it was (for a new object: -1, 0 and DateTime.MinValue).
    ''' </summary>
    Private Sub ReadData(ByVal dr As IDataReader, ByVal bAltState As Boolean)
        Try
            If TypeOf dr(EmbeddedStrings.ReadString(14905)) Is Integer Then m_Id = CInt(dr(EmbeddedStrings.ReadString(14905)))
            If TypeOf dr(EmbeddedStrings.ReadString(6095)) Is Integer Then m_Period = CInt(dr(EmbeddedStrings.ReadString(6095)))
            If TypeOf dr(EmbeddedStrings.ReadString(14912)) Is DateTime Then m_Date = CDate(dr(EmbeddedStrings.ReadString(14912)))
            ' bAltState chooses which of two byte columns supplies State; when the chosen column
            ' does not hold a Byte, State keeps its current value.
            If bAltState Then
                If TypeOf dr(EmbeddedStrings.ReadString(14925)) Is Byte Then
                    State = CType(CByte(dr(EmbeddedStrings.ReadString(14925))), RecordState)
                End If
            ElseIf TypeOf dr(EmbeddedStrings.ReadString(14974)) Is Byte Then
                State = CType(CByte(dr(EmbeddedStrings.ReadString(14974))), RecordState)
            End If
            ' Reached only when every column lookup succeeded; it marks the object as matching the
            ' database, so SaveToDatabase has nothing to do until a setter changes it.
            _isNew = False
            _isModified = False
        Catch excp As Exception
            m_IsValid = False
        End Try
    End Sub
#End Region ' Data Table Implementation

#Region "Week Records"
    ''' <summary>
    ''' Returns the stored header for attDate with its students and lookups attached. When none is
    ''' stored, it returns a new in-memory record built from the weekly menus, resolved against all
    ''' four lookups and handed to CallLog.Register. The period argument is used only for the
    ''' in-memory build, because the stored lookup matches on date alone.
    ''' </summary>
    Public Shared Function GetOrCreate(ByVal szConn As String, ByVal period As Integer, ByVal attDate As DateTime, ByVal courseLookup As ChargeLookup, _
        ByVal teacherItems As PageItemCollection, ByVal subjectLookup As PageCollection, ByVal roomNodes As NodeCollection, ByVal menus As MenuCollection) As AttendanceRecord4
        Dim att As AttendanceRecord4 = FindByDate(szConn, attDate)
        If att Is Nothing Then
            att = BuildWeekRecord(szConn, period, attDate, menus)
            att.ResolveTeachers(teacherItems)
            att.ResolveCourseLinks(courseLookup)
            att.ResolveSubjects(subjectLookup)
            att.ResolveRooms(roomNodes)
            CallLog.Register(szConn, att, attDate, courseLookup, roomNodes, subjectLookup, teacherItems)
        Else
            ' FindByDate reads only the header row, so PopulateStudents has to run here to fill
            ' Entries.
            att.PopulateStudents(szConn, attDate, courseLookup, teacherItems, subjectLookup, roomNodes)
        End If
        Return att
    End Function

    ''' <summary>
    ''' Builds an unsaved in-memory record (IsLoaded True) for one day and period from the weekly
    ''' plan items in menus, and turns each matching item into a concrete attendance object through
    ''' CreateSchedulable.
    ''' </summary>
    Public Shared Function BuildWeekRecord(ByVal szConn As String, ByVal periodNumber As Integer, ByVal day As DateTime, ByVal menus As MenuCollection) As AttendanceRecord4
        Dim att As New AttendanceRecord4(True)
        att.[Date] = day
        att.State = RecordState.Unchanged
        ' Day index with Monday as 0. DatePart with FirstDayOfWeek.Monday gives 1 for Monday
        ' through 7 for Sunday, so a Wednesday gives 3 - 1 = 2, and each item's Rank is compared
        ' on this scale.
        Dim dayIndex As Byte = CByte(DatePart(DateInterval.Weekday, day, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) - 1)
        ' Without menus the record is returned with no entries and State Unchanged, before the
        ' stored-entry check below.
        If menus Is Nothing Then Return att
        ' An item matches when it is active, its Rank equals the day index, its start date (the
        ' default indexer) is on or before day, its EndDate is on or after day, and its Position
        ' equals periodNumber. The comparisons include the time part, so a start later in the same
        ' day than day excludes the item.
        Dim matches As IEnumerable(Of IRankedItem) = menus.Where(Function(entry As IRankedItem) entry.Active(Nothing) And entry.Rank = dayIndex And _
            DateTime.Compare(entry(Nothing), day) <= 0 And DateTime.Compare(entry.EndDate(Nothing), day) >= 0 And entry.Position = periodNumber)
        For Each item As IRankedItem In matches
            Dim sch As ISchedulable = CreateSchedulable(att, item)
            att.Entries.AddUnique(sch)
        Next
        ' State becomes Changed when EntryCollection reports an entry on that day; otherwise it
        ' stays Unchanged.
        If EntryCollection.HasEntryOn(szConn, day) Then att.State = RecordState.Changed
        Return att
    End Function

    ''' <summary>
    ''' Turns one plan item into the matching attendance object. An Attachment becomes an
    ''' AttendanceRecord5 with status Attended and its schedule fields copied, and a HierarchyNode
    ''' becomes an AttendanceRecord built from the node. Any other type, or Nothing, yields Nothing.
    ''' </summary>
    Private Shared Function CreateSchedulable(ByVal owner As AttendanceRecord4, ByVal item As IRankedItem) As ISchedulable
        If item Is Nothing Then Return Nothing
        If TypeOf item Is Attachment Then
            Dim newEntry As New AttendanceRecord5()
            newEntry.CurrentStudent = owner
            ' The owner from BuildWeekRecord is created with New(True) and never read from the
            ' database, so its PrimaryKey here is still -1.
            newEntry.Sequence = owner.PrimaryKey
            ' New entries start as Attended, the status that ApplyOutcome later replaces with the
            ' configured default.
            newEntry.Status(Nothing) = AttendanceStatusEnum.Attended
            newEntry.Course = item.Group
            newEntry.Lane = item.Lane
            newEntry.PlannedStart(Nothing) = CType(item, IRecordBase).PlannedStart(Nothing)
            newEntry.PlannedEnd(Nothing) = CType(item, IRecordBase).PlannedEnd(Nothing)
            newEntry.Owner = item.Student
            newEntry.Version = item.Version
            newEntry.PeriodCategory(Nothing) = CType(item, IRecordBase)(Nothing)
            newEntry.Span = item.Span
            newEntry.PeriodPage = item.Teacher
            newEntry.Period = item.Period
            newEntry.StartSlot = item.StartSlot
            newEntry.EndSlot = item.EndSlot
            newEntry.IsEnabled = False
            Dim entry As AttendanceRecord5 = newEntry
            Dim attached As Attachment = DirectCast(item, Attachment)
            ' The Dirty bit is OR-ed into Slot only when the attachment's entry date equals the
            ' record's date exactly, time included; other bits already in Slot are kept.
            If DateTime.Compare(attached.EntryDate(Nothing), owner.[Date]) = 0 Then entry.Slot = entry.Slot Or AttendanceFlags.Dirty
            Return entry
        ElseIf TypeOf item Is HierarchyNode Then
            Dim node As HierarchyNode = DirectCast(item, HierarchyNode)
            Dim record As New AttendanceRecord(node, owner)
            ' Same rule for nodes using ValidFrom: a node that starts on this exact date gets the
            ' Dirty bit.
            If DateTime.Compare(node.ValidFrom(Nothing), owner.[Date]) = 0 Then record.Slot = record.Slot Or AttendanceFlags.Dirty
            Return record
        Else
            Return Nothing
        End If
    End Function
#End Region ' Week Records

#Region "Overrides"
    ''' <summary>
    ''' Shows the date alone, formatted with an embedded format string; period and state do not
    ''' appear.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return m_Date.ToString(EmbeddedStrings.ReadString(9123))
    End Function
#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Adds a loaded item unless it is already present, either as the same object or by primary
    ''' key; Nothing and items whose IsLoaded is False are dropped silently.
    ''' </summary>
    Public Sub TryAddItem(ByVal item As IRecordBase)
        If item Is Nothing OrElse Not item.IsLoaded Then Return
        If m_Entries.Contains(item) OrElse m_Entries.GetById(item.PrimaryKey) IsNot Nothing Then Return
        m_Entries.AddUnique(item)
    End Sub
    '------------------------------------------------------------------------
    Public Sub TryAddEntry(ByVal entry As AttendanceRecord2)
        If entry Is Nothing OrElse Not entry.IsLoaded Then Return
        If m_Lookups.Contains(entry) OrElse m_Lookups.GetById(entry.PrimaryKey) IsNot Nothing Then Return
        m_Lookups.AddUnique(entry)
    End Sub
    '------------------------------------------------------------------------
    Public Sub ApplyOutcome(ByVal settings As ConfigurationLoader.StatusSettings)
        If IsLoaded Then Return
        If settings.Default Is Nothing Then Return
        ' Deleted here is only the value written to the state column; SaveToDatabase deletes the
        ' row only through _isDeleted.
        State = RecordState.Deleted
        MarkDirty()
        If Entries Is Nothing Then Return
        For Each item As IRecordBase In Entries
            ' Only ISchedulable items are changed; raw plan items are skipped.
            If Not TypeOf item Is ISchedulable Then Continue For
            If TypeOf item Is AttendanceRecord5 Then
                Dim entry As AttendanceRecord5 = DirectCast(item, AttendanceRecord5)
                ' Entries that already carry a non-Attended status keep it. For example, with
                ' default NoShow, entries Attended and StudentCancelled become NoShow and
                ' StudentCancelled.
                If entry.Status(Nothing) <> AttendanceStatusEnum.Attended Then Continue For
                entry.Status(Nothing) = settings.Default.Value
                entry.MarkDirty()
            ElseIf TypeOf item Is AttendanceRecord Then
                Dim record As AttendanceRecord = DirectCast(item, AttendanceRecord)
                If record.Status(Nothing) <> AttendanceStatusEnum.Attended Then Continue For
                ' For an AttendanceRecord the test reads its own Status, while the change goes
                ' through SetStatusForAll.
                record.SetStatusForAll(settings.Default.Value)
                record.MarkDirty()
            End If
        Next
    End Sub
    '------------------------------------------------------------------------
    Public Sub ResetAttendance(ByVal settings As ConfigurationLoader.StatusSettings)
        If IsLoaded Then Return
        If settings.Default Is Nothing Then Return
        State = RecordState.Unchanged
        MarkDirty()
        If Entries Is Nothing Then Return
        For Each item As IRecordBase In Entries
            If Not TypeOf item Is ISchedulable Then Continue For
            If TypeOf item Is AttendanceRecord5 Then
                Dim entry As AttendanceRecord5 = DirectCast(item, AttendanceRecord5)
                ' Matching is by value only. After ApplyOutcome with default NoShow, both the
                ' entries it changed and any entry that was NoShow before become Attended, while
                ' StudentCancelled entries stay as they are.
                If entry.Status(Nothing) <> settings.Default.Value Then Continue For
                entry.Status(Nothing) = AttendanceStatusEnum.Attended
                entry.MarkDirty()
            ElseIf TypeOf item Is AttendanceRecord Then
                Dim record As AttendanceRecord = DirectCast(item, AttendanceRecord)
                If record.Status(Nothing) <> settings.Default.Value Then Continue For
                record.SetStatusForAll(AttendanceStatusEnum.Attended)
                record.MarkDirty()
            End If
        Next
    End Sub
#End Region ' Public Methods

#Region "Conflict Checks"
    ''' <summary>
    ''' Decides whether two schedule items clash and how. It returns None as soon as a rule excludes
    ''' a clash. Only items that pass the identity, status, session-kind, time-overlap and day
    ''' checks are classified as SamePeriod, SameStudent or SameLane, in that order of precedence.
    ''' Several checks look at only one side, so argument order matters.
    ''' </summary>
    Public Shared Function CompareItems(ByVal first As IRecordBase, ByVal second As IRecordBase) As TextHelper.ComparisonResult
        ' When the first item is stored (positive key), the two are the same item if key and
        ' runtime type match; when it is unsaved, they are the same only if they are the same
        ' object.
        If first.PrimaryKey > 0 Then
            If first.PrimaryKey = second.PrimaryKey AndAlso first.GetType() Is second.GetType() Then Return TextHelper.ComparisonResult.None
        Else
            If first Is second Then Return TextHelper.ComparisonResult.None
        End If
        Dim firstSession As AttendanceRecord2 = TryCast(first, AttendanceRecord2)
        Dim secondSession As AttendanceRecord2 = TryCast(second, AttendanceRecord2)
        Dim firstRanked As IRankedItem = TryCast(first, IRankedItem)
        Dim secondRanked As IRankedItem = TryCast(second, IRankedItem)
        ' Status rule: when exactly one of two schedulable items is Attended they never clash, and
        ' a non-Attended schedulable never clashes with a non-schedulable item. Two Attended, or
        ' two non-Attended, schedulable items go on to the later checks.
        If TypeOf first Is ISchedulable Then
            Dim firstSch As ISchedulable = DirectCast(first, ISchedulable)
            If TypeOf second Is ISchedulable Then
                Dim secondSch As ISchedulable = DirectCast(second, ISchedulable)
                If firstSch(Nothing) = AttendanceStatusEnum.Attended And secondSch(Nothing) <> AttendanceStatusEnum.Attended Then Return TextHelper.ComparisonResult.None
                If firstSch(Nothing) <> AttendanceStatusEnum.Attended And secondSch(Nothing) = AttendanceStatusEnum.Attended Then Return TextHelper.ComparisonResult.None
            Else
                If firstSch(Nothing) <> AttendanceStatusEnum.Attended Then Return TextHelper.ComparisonResult.None
            End If
        End If
        If TypeOf second Is ISchedulable Then
            Dim otherSch As ISchedulable = DirectCast(second, ISchedulable)
            If Not TypeOf first Is ISchedulable Then
                If otherSch(Nothing) <> AttendanceStatusEnum.Attended Then Return TextHelper.ComparisonResult.None
            End If
        End If
        ' Session-kind exceptions judged on the first item's kind. A Makeup, Substitute or Trial
        ' session never clashes with an Attachment that has a linked session. A StudentCancelled,
        ' TeacherCancelled, NoShowCalledLate or SubsequentCancel session never clashes with a
        ' Substitute or Makeup session. A TeacherAbsent or Attended session never clashes with a
        ' Regular, Recurring, Weekly or Monthly session.
        If TypeOf first Is AttendanceRecord2 Then
            If TypeOf secondRanked Is Attachment Then
                Dim linked As AttendanceRecord2 = DirectCast(secondRanked, Attachment).LinkedSession
                If linked IsNot Nothing Then
                    If firstSession.Kind = AttendanceRecord2.SessionType.Makeup Or firstSession.Kind = AttendanceRecord2.SessionType.Substitute Or _
                        firstSession.Kind = AttendanceRecord2.SessionType.Trial Then Return TextHelper.ComparisonResult.None
                End If
            End If
            If TypeOf second Is AttendanceRecord2 Then
                Select Case firstSession.Kind
                    Case AttendanceRecord2.SessionType.StudentCancelled, AttendanceRecord2.SessionType.TeacherCancelled, AttendanceRecord2.SessionType.NoShowCalledLate, AttendanceRecord2.SessionType.SubsequentCancel
                        If secondSession.Kind = AttendanceRecord2.SessionType.Substitute Or secondSession.Kind = AttendanceRecord2.SessionType.Makeup Then _
                            Return TextHelper.ComparisonResult.None
                    Case AttendanceRecord2.SessionType.TeacherAbsent, AttendanceRecord2.SessionType.Attended
                        If secondSession.Kind = AttendanceRecord2.SessionType.Regular Or secondSession.Kind = AttendanceRecord2.SessionType.Recurring Or _
                            secondSession.Kind = AttendanceRecord2.SessionType.Weekly Or secondSession.Kind = AttendanceRecord2.SessionType.Monthly Then _
                            Return TextHelper.ComparisonResult.None
                End Select
            End If
        End If
        ' Mirror of the Attachment rule with the session in second place; the kind-against-kind
        ' rules above have no mirror.
        If TypeOf second Is AttendanceRecord2 Then
            If TypeOf firstRanked Is Attachment Then
                Dim linked As AttendanceRecord2 = DirectCast(firstRanked, Attachment).LinkedSession
                If linked IsNot Nothing Then
                    If secondSession.Kind = AttendanceRecord2.SessionType.Makeup Or secondSession.Kind = AttendanceRecord2.SessionType.Substitute Or _
                        secondSession.Kind = AttendanceRecord2.SessionType.Trial Then Return TextHelper.ComparisonResult.None
                End If
            End If
        End If
        ' Two items overlap only when each starts before the other ends, so touching items do not
        ' clash. For example, 9:00-10:00 against 10:00-11:00 fails because 10:00 is not after
        ' 10:00.
        If Not (DateTime.Compare(first.StartTime, second.EndTime) < 0 And DateTime.Compare(first.EndTime, second.StartTime) > 0) Then
            Return TextHelper.ComparisonResult.None
        End If
        ' Day alignment uses a different date per item type. A schedulable item's date is the Date
        ' of its owning record (CurrentStudent), a plan item (IRankedItem) covers one weekday
        ' within its start and end dates, and a session has its own Date. Items on different days,
        ' or a missing owner, mean no clash.
        If TypeOf first Is ISchedulable Then
            Dim firstSch As ISchedulable = DirectCast(first, ISchedulable)
            If firstSch.CurrentStudent Is Nothing Then Return TextHelper.ComparisonResult.None
            If TypeOf second Is ISchedulable Then
                Dim secondSch As ISchedulable = DirectCast(second, ISchedulable)
                If secondSch.CurrentStudent Is Nothing Then Return TextHelper.ComparisonResult.None
                If DateTime.Compare(firstSch.CurrentStudent.[Date], secondSch.CurrentStudent.[Date]) <> 0 Then Return TextHelper.ComparisonResult.None
            ElseIf TypeOf second Is IRankedItem Then
                Dim ranked As IRankedItem = DirectCast(second, IRankedItem)
                ' Converts Rank (Monday 0 to Sunday 6) to DayOfWeek numbering, where Sunday is 0:
                ' Monday gives 1, Saturday gives 6, and Sunday's 7 wraps to 0.
                Dim dayNo As Integer = ranked.Rank + 1
                If dayNo = 7 Then dayNo = 0
                If dayNo <> CInt(firstSch.CurrentStudent.[Date].DayOfWeek) Then Return TextHelper.ComparisonResult.None
                ' The plan item must have started on or before the owner's date and must not have
                ' ended before it.
                If DateTime.Compare(ranked(Nothing), firstSch.CurrentStudent.[Date]) > 0 Then Return TextHelper.ComparisonResult.None
                If DateTime.Compare(ranked.EndDate(Nothing), firstSch.CurrentStudent.[Date]) < 0 Then Return TextHelper.ComparisonResult.None
            ElseIf TypeOf second Is AttendanceRecord2 Then
                Dim session As AttendanceRecord2 = DirectCast(second, AttendanceRecord2)
                If DateTime.Compare(session.Date, firstSch.CurrentStudent.[Date]) <> 0 Then Return TextHelper.ComparisonResult.None
            End If
        ElseIf TypeOf first Is IRankedItem Then
            Dim ranked As IRankedItem = DirectCast(first, IRankedItem)
            Dim dayNo As Integer = ranked.Rank + 1
            If dayNo = 7 Then dayNo = 0
            If TypeOf second Is ISchedulable Then
                Dim secondSch As ISchedulable = DirectCast(second, ISchedulable)
                If secondSch.CurrentStudent Is Nothing Then Return TextHelper.ComparisonResult.None
                If dayNo <> CInt(secondSch.CurrentStudent.[Date].DayOfWeek) Then Return TextHelper.ComparisonResult.None
                If DateTime.Compare(ranked(Nothing), secondSch.CurrentStudent.[Date]) > 0 Then Return TextHelper.ComparisonResult.None
                If DateTime.Compare(ranked.EndDate(Nothing), secondSch.CurrentStudent.[Date]) < 0 Then Return TextHelper.ComparisonResult.None
            ElseIf TypeOf second Is IRankedItem Then
                Dim otherRanked As IRankedItem = DirectCast(second, IRankedItem)
                ' Two plan items are compared on weekday only; their date ranges are not checked
                ' against each other.
                If ranked.Rank <> otherRanked.Rank Then Return TextHelper.ComparisonResult.None
            ElseIf TypeOf second Is AttendanceRecord2 Then
                Dim session As AttendanceRecord2 = DirectCast(second, AttendanceRecord2)
                If dayNo <> CInt(session.Date.DayOfWeek) Then Return TextHelper.ComparisonResult.None
                If DateTime.Compare(ranked(Nothing), session.Date) > 0 Then Return TextHelper.ComparisonResult.None
                If DateTime.Compare(ranked.EndDate(Nothing), session.Date) < 0 Then Return TextHelper.ComparisonResult.None
            End If
        ElseIf TypeOf first Is AttendanceRecord2 Then
            Dim session As AttendanceRecord2 = DirectCast(first, AttendanceRecord2)
            If TypeOf second Is ISchedulable Then
                Dim secondSch As ISchedulable = DirectCast(second, ISchedulable)
                If secondSch.CurrentStudent Is Nothing Then Return TextHelper.ComparisonResult.None
                If DateTime.Compare(session.Date, secondSch.CurrentStudent.[Date]) <> 0 Then Return TextHelper.ComparisonResult.None
            ElseIf TypeOf second Is IRankedItem Then
                Dim ranked As IRankedItem = DirectCast(second, IRankedItem)
                Dim dayNo As Integer = ranked.Rank + 1
                If dayNo = 7 Then dayNo = 0
                If dayNo <> CInt(session.Date.DayOfWeek) Then Return TextHelper.ComparisonResult.None
                If DateTime.Compare(ranked(Nothing), session.Date) > 0 Then Return TextHelper.ComparisonResult.None
                If DateTime.Compare(ranked.EndDate(Nothing), session.Date) < 0 Then Return TextHelper.ComparisonResult.None
            ElseIf TypeOf second Is AttendanceRecord2 Then
                Dim otherSession As AttendanceRecord2 = DirectCast(second, AttendanceRecord2)
                If DateTime.Compare(otherSession.Date, session.Date) <> 0 Then Return TextHelper.ComparisonResult.None
            End If
        End If
        ' A shared period wins over a shared student, which wins over a shared lane; items aligned
        ' in time and day with none of these in common do not clash.
        If first.Period = second.Period Then Return TextHelper.ComparisonResult.SamePeriod
        ' SharesStudent receives the two arguments in the opposite order to this method.
        If SharesStudent(second, first) Then Return TextHelper.ComparisonResult.SameStudent
        If second.Lane = first.Lane Then
            Return TextHelper.ComparisonResult.SameLane
        Else
            Return TextHelper.ComparisonResult.None
        End If
    End Function

    ''' <summary>
    ''' Tests whether two items involve a common student. Group items (AttendanceRecord,
    ''' HierarchyNode) go to the typed overloads. Single-student items (AttendanceRecord5,
    ''' Attachment, AttendanceRecord2) are compared by Version when both are single, and by
    ''' membership in the group otherwise. Any other type gives False.
    ''' </summary>
    Private Shared Function SharesStudent(ByVal first As IRecordBase, ByVal second As IRecordBase) As Boolean
        Dim bResult As Boolean
        If TypeOf first Is AttendanceRecord Then
            ' DirectCast gives the argument a static type, so the compiler picks the typed
            ' overload instead of calling this method again.
            bResult = SharesStudent(DirectCast(first, AttendanceRecord), second)
        ElseIf TypeOf first Is HierarchyNode Then
            bResult = SharesStudent(DirectCast(first, HierarchyNode), second)
        ElseIf TypeOf first Is AttendanceRecord5 Or TypeOf first Is Attachment Or TypeOf first Is AttendanceRecord2 Then
            If TypeOf second Is AttendanceRecord5 Or TypeOf second Is Attachment Or TypeOf second Is AttendanceRecord2 Then
                ' Two single items compare their Version ids, the same ids ResolveCourseLinks uses
                ' to look up Student, so this works before Student has been resolved.
                bResult = first.Version = second.Version
            ElseIf TypeOf second Is AttendanceRecord Then
                bResult = DirectCast(second, AttendanceRecord).ContainsEntry(first.Student)
            ElseIf TypeOf second Is HierarchyNode Then
                bResult = DirectCast(second, HierarchyNode).HasChild(first.Student)
            End If
        End If
        Return bResult
    End Function

    ''' <summary>
    ''' Group on the left. The result is True when the other item's Student, any Owner of the other
    ''' record's AttendanceRecord3 entries, or any Parent of the other node's children is contained
    ''' in this record.
    ''' </summary>
    Private Shared Function SharesStudent(ByVal first As AttendanceRecord, ByVal second As IRecordBase) As Boolean
        If TypeOf second Is AttendanceRecord5 Or TypeOf second Is Attachment Or TypeOf second Is AttendanceRecord2 Then
            Return first.ContainsEntry(second.Student)
        ElseIf TypeOf second Is AttendanceRecord Then
            Dim record As AttendanceRecord = DirectCast(second, AttendanceRecord)
            If record.Entries Is Nothing Then Return False
            For Each entry As AttendanceRecord3 In record.Entries
                If first.ContainsEntry(entry.Owner) Then Return True
            Next
            Return False
        ElseIf TypeOf second Is HierarchyNode Then
            Dim node As HierarchyNode = DirectCast(second, HierarchyNode)
            If node.Children Is Nothing Then Return False
            For Each child As CachedPage In node.Children
                If first.ContainsEntry(child.Parent) Then Return True
            Next
            Return False
        End If
        Return False
    End Function

    ''' <summary>
    ''' Same three cases for a node on the left, tested with HasChild.
    ''' </summary>
    Private Shared Function SharesStudent(ByVal first As HierarchyNode, ByVal second As IRecordBase) As Boolean
        If TypeOf second Is AttendanceRecord5 Or TypeOf second Is Attachment Or TypeOf second Is AttendanceRecord2 Then
            Return first.HasChild(second.Student)
        ElseIf TypeOf second Is AttendanceRecord Then
            Dim record As AttendanceRecord = DirectCast(second, AttendanceRecord)
            If record.Entries Is Nothing Then Return False
            For Each entry As AttendanceRecord3 In record.Entries
                If first.HasChild(entry.Owner) Then Return True
            Next
            Return False
        ElseIf TypeOf second Is HierarchyNode Then
            Dim node As HierarchyNode = DirectCast(second, HierarchyNode)
            If node.Children Is Nothing Then Return False
            For Each child As CachedPage In node.Children
                If first.HasChild(child.Parent) Then Return True
            Next
            Return False
        End If
        Return False
    End Function

    ''' <summary>
    ''' Compares item against each existing entry in order and returns the first classification that
    ''' is not None. The existing entry is passed as the first argument, which decides the one-sided
    ''' rules in CompareItems.
    ''' </summary>
    Public Function FindMatch(ByVal item As IRecordBase) As TextHelper.ComparisonResult
        If item Is Nothing Then Return TextHelper.ComparisonResult.None
        For Each existing As IRecordBase In Entries
            Dim result As TextHelper.ComparisonResult = CompareItems(existing, item)
            If result <> TextHelper.ComparisonResult.None Then Return result
        Next
        Return TextHelper.ComparisonResult.None
    End Function
#End Region ' Conflict Checks

#Region "Database Sync"
    ''' <summary>
    ''' Builds an in-memory record (IsLoaded True) for one schedule entry and day, and fills it with
    ''' the raw Attachment and HierarchyNode plan items that apply, without converting them as
    ''' BuildWeekRecord does.
    ''' </summary>
    Public Shared Function LoadForWeek(ByVal szConn As String, ByVal entry As ScheduleEntry, ByVal day As DateTime, _
        ByVal reservations As ReservationList, ByVal periods As PeriodCollection) As AttendanceRecord4
        Dim att As New AttendanceRecord4(True)
        att.[Date] = day
        ' Period holds the schedule entry's key, so the header saved later by SyncWithDatabase is
        ' tied to that entry.
        att.Period = entry.PrimaryKey
        att.State = RecordState.Unchanged
        ' Same Monday-as-0 day index as BuildWeekRecord, passed to the priority and kind filters.
        Dim dayIndex As Byte = CByte(DatePart(DateInterval.Weekday, day, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) - 1)
        ' Reservations are narrowed to this entry, the day index, a range of just this day, and
        ' active ones; the periods chain applies the same four filters to nodes.
        For Each attached As Attachment In reservations.FilterByOwner(entry).FilterByPriority(dayIndex).FilterByDateRange(day, day).FilterByActiveFlag(True)
            If attached IsNot Nothing AndAlso attached.IsLoaded Then att.TryAddItem(attached)
        Next
        For Each node As HierarchyNode In periods.FilterByOwner(entry).FilterByKind(dayIndex).FilterByRange(day, day).FilterByFlag(True)
            If node IsNot Nothing AndAlso node.IsLoaded Then att.TryAddItem(node)
        Next
        If EntryCollection.HasEntryOn(szConn, day) Then att.State = RecordState.Changed
        Return att
    End Function

    ''' <summary>
    ''' Turns an in-memory record into stored rows. It clears IsLoaded, saves the header, rebuilds
    ''' the day's plan items with LoadForWeek and writes an attendance row for each one. Stored
    ''' records return at once.
    ''' </summary>
    Public Sub SyncWithDatabase(ByVal szConn As String, ByVal entry As ScheduleEntry, ByVal reservations As ReservationList, ByVal periods As PeriodCollection)
        If Not IsLoaded Then Return
        If szConn Is Nothing OrElse szConn.Length <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(15001))
        ' This has to come before SaveToDatabase, which returns without writing while IsLoaded is
        ' True; from here on the record behaves as a normal stored one.
        m_IsLoaded = False
        ' The record was created as new, so this inserts the header and stores the generated id in
        ' m_Id before any child is written.
        SaveToDatabase(szConn)
        ' A fresh record is loaded instead of reusing Entries, so the rows written follow the
        ' current plan data for this date; the converted objects are saved but not added to this
        ' record's Entries.
        Dim fresh As AttendanceRecord4 = LoadForWeek(szConn, entry, [Date], reservations, periods)
        For Each item As IRecordBase In fresh.Entries
            If item Is Nothing OrElse Not TypeOf item Is IRankedItem Then Continue For
            If TypeOf item Is Attachment Then
                Dim newEntry As New AttendanceRecord5()
                With newEntry
                    .CurrentStudent = Me
                    .Status(Nothing) = AttendanceStatusEnum.Attended
                    .Course = item.Group
                    .PlannedStart(Nothing) = item.PlannedStart(Nothing)
                    .PlannedEnd(Nothing) = item.PlannedEnd(Nothing)
                    .Owner = item.Student
                    .PeriodCategory(Nothing) = item(Nothing)
                    .PeriodPage = item.Teacher
                    .StartSlot = item.StartSlot
                    .EndSlot = item.EndSlot
                    .IsEnabled = False
                    Dim attached As Attachment = DirectCast(item, Attachment)
                    ' Same Dirty-bit rule as in CreateSchedulable, comparing the entry date with
                    ' this record's date.
                    If DateTime.Compare(attached.EntryDate(Nothing), m_Date) = 0 Then .Slot = .Slot Or AttendanceFlags.Dirty
                    .SaveToDatabase(szConn)
                End With
            ElseIf TypeOf item Is HierarchyNode Then
                Dim node As HierarchyNode = DirectCast(item, HierarchyNode)
                Dim record As New AttendanceRecord(node, Me)
                If DateTime.Compare(node.ValidFrom(Nothing), m_Date) = 0 Then record.Slot = record.Slot Or AttendanceFlags.Dirty
                ' Nodes become AttendanceRecord objects that are given RefreshEntries with the
                ' connection instead of SaveToDatabase.
                record.RefreshEntries(szConn)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Saves the header first, then each AttendanceRecord5 and AttendanceRecord in Entries; raw
    ''' plan items such as Attachment or HierarchyNode are not written. For an in-memory record the
    ''' header save does nothing.
    ''' </summary>
    Public Sub SetCode(ByVal szConn As String)
        If Not TextSearch.HasMinimumLength(szConn, 5) Then Throw New Exception(EmbeddedStrings.ReadString(15066))
        SaveToDatabase(szConn)
        For Each item As IRecordBase In Entries
            If TypeOf item Is AttendanceRecord5 Then
                Dim entry As AttendanceRecord5 = DirectCast(item, AttendanceRecord5)
                entry.SaveToDatabase(szConn)
            ElseIf TypeOf item Is AttendanceRecord Then
                Dim record As AttendanceRecord = DirectCast(item, AttendanceRecord)
                record.SaveToDatabase(szConn)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Removes a stored record. It deletes each AttendanceRecord5 entry, detaches and saves each
    ''' session in Lookups, and deletes the header itself last, so the children go before the row
    ''' they belong to. In-memory records are left alone.
    ''' </summary>
    Friend Sub ResetState(ByVal szConn As String)
        If m_IsLoaded Then Return
        If szConn Is Nothing OrElse szConn.Length <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(15001))
        For Each item As IRecordBase In Entries
            If Not TypeOf item Is AttendanceRecord5 Then Exit For
            Dim entry As AttendanceRecord5 = DirectCast(item, AttendanceRecord5)
            entry.MarkDeleted()
            entry.SaveToDatabase(szConn)
        Next
        For Each item As IRecordBase In Lookups
            If Not TypeOf item Is AttendanceRecord2 Then Exit For
            Dim session As AttendanceRecord2 = DirectCast(item, AttendanceRecord2)
            session.IsAttached = False
            session.NeedsReview = False
            session.Save(szConn)
        Next
        MarkDeleted()
        SaveToDatabase(szConn)
    End Sub

    ''' <summary>
    ''' Clears NeedsReview and IsAttached on every session in Lookups and saves each one, without
    ''' deleting anything and regardless of IsLoaded; Nothing entries are skipped.
    ''' </summary>
    Public Sub ResetAllItems(ByVal szConn As String)
        For Each session As AttendanceRecord2 In m_Lookups
            If session Is Nothing Then Continue For
            session.NeedsReview = False
            session.IsAttached = False
            session.Save(szConn)
        Next
    End Sub
#End Region ' Database Sync

#Region "Link Resolution"
    ''' <summary>
    ''' Fills in missing course links from courseLookup by id and never replaces a link already set.
    ''' AttendanceRecord entries get Owner from SessionId, node children get Parent from Version,
    ''' and other loaded items get Student from Version.
    ''' </summary>
    Public Sub ResolveCourseLinks(ByVal courseLookup As ChargeLookup)
        If Entries Is Nothing Then Return
        For Each item As IRecordBase In Entries
            If TypeOf item Is AttendanceRecord Then
                Dim record As AttendanceRecord = DirectCast(item, AttendanceRecord)
                If record.Entries Is Nothing Then Continue For
                For Each entry As AttendanceRecord3 In record.Entries
                    If entry.Owner Is Nothing And entry.SessionId > 0 Then entry.Owner = courseLookup.GetById(entry.SessionId)
                Next
            ElseIf TypeOf item Is HierarchyNode Then
                Dim node As HierarchyNode = DirectCast(item, HierarchyNode)
                If node.Children Is Nothing Then Continue For
                For Each child As CachedPage In node.Children
                    If child.Parent Is Nothing And child.Version > 0 Then child.Parent = courseLookup.GetById(child.Version)
                Next
            Else
                If item.Student IsNot Nothing Then Continue For
                If item.Version > 0 And item.IsLoaded Then
                    Dim foundAccount As Account = courseLookup.GetById(item.Version)
                    ' Only a found account is assigned, so an unknown id leaves Student empty for
                    ' a later pass.
                    If foundAccount IsNot Nothing Then item.Student = foundAccount
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' For each loaded item with a positive Span, sets the item's default-indexer value to the
    ''' matching Category. Unlike ResolveCourseLinks it overwrites a value already there, and an
    ''' unknown id leaves it unchanged.
    ''' </summary>
    Public Sub ResolveTeachers(ByVal teacherItems As PageItemCollection)
        If Entries Is Nothing Then Return
        For Each item As IRecordBase In Entries
            If item.Span > 0 And item.IsLoaded Then
                Dim foundCategory As Category = teacherItems.GetById(item.Span)
                If foundCategory IsNot Nothing Then item(Nothing) = foundCategory
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same pattern keyed by Period: for loaded items only, the found Page3 is assigned to Teacher.
    ''' </summary>
    Public Sub ResolveSubjects(ByVal subjectLookup As PageCollection)
        If Entries Is Nothing Then Return
        For Each item As IRecordBase In Entries
            If item.Period > 0 And item.IsLoaded Then
                Dim foundPage As Page3 = subjectLookup.GetById(item.Period)
                If foundPage IsNot Nothing Then item.Teacher = foundPage
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fills Group from roomNodes by Lane only while Group is still empty; unlike the other
    ''' resolvers it does not test IsLoaded.
    ''' </summary>
    Public Sub ResolveRooms(ByVal roomNodes As NodeCollection)
        If Entries Is Nothing Then Return
        For Each item As IRecordBase In Entries
            If item.Group IsNot Nothing Then Continue For
            If item.Lane > 0 Then
                Dim foundCall As PhoneCallRecord = roomNodes.GetById(item.Lane)
                If foundCall IsNot Nothing Then item.Group = foundCall
            End If
        Next
    End Sub
#End Region ' Link Resolution

#Region "Properties"
    ''' <summary>
    ''' Returns -1 until the id is read from a row or assigned by the first insert.
    ''' </summary>
    Public Overrides ReadOnly Property PrimaryKey() As Integer
        Get
            Return m_Id
        End Get
    End Property
    '------------------------------------------------------------------------
    Public Property Period() As Integer
        Get
            Return m_Period
        End Get
        Set(ByVal Value As Integer)
            m_Period = Value
            _isModified = True
        End Set
    End Property
    '------------------------------------------------------------------------
    Public Property [Date]() As DateTime
        Get
            Return m_Date
        End Get
        Set(ByVal Value As DateTime)
            m_Date = Value
            _isModified = True
        End Set
    End Property
    '------------------------------------------------------------------------
    Public Property IsLoaded() As Boolean
        Get
            Return m_IsLoaded
        End Get
        Friend Set(ByVal Value As Boolean)
            m_IsLoaded = Value
        End Set
    End Property
    '------------------------------------------------------------------------
    Public ReadOnly Property IsValid() As Boolean
        Get
            Return m_IsValid
        End Get
    End Property
    '------------------------------------------------------------------------
    Public ReadOnly Property Entries() As DependencyCollection
        Get
            Return m_Entries
        End Get
    End Property
    '------------------------------------------------------------------------
    Public Property Lookups() As CallLog
        Get
            Return m_Lookups
        End Get
        Set(ByVal Value As CallLog)
            m_Lookups = Value
        End Set
    End Property
#End Region ' Properties

#Region "Database Access"
    ''' <summary>
    ''' Returns the header stored for rDate, read through ReadData without its entries, or Nothing
    ''' when no row matches. Unlike the constructors, it throws any database error, wrapped with a
    ''' fixed message.
    ''' </summary>
    Public Shared Function FindByDate(ByVal szConn As String, ByVal rDate As DateTime) As AttendanceRecord4
        If szConn.Length <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(2684))
        Dim sqlConn As New OleDbConnection(szConn)
        Dim thisObj As AttendanceRecord4 = Nothing
        Try
            sqlConn.Open()
            ' The date travels as an OleDb parameter rather than inside the text; OleDb binds
            ' parameters by position, not by name.
            Dim oParam As New OleDbParameter(EmbeddedStrings.ReadString(14912), OleDbType.Date)
            oParam.Value = rDate
            Dim szSQL As String = EmbeddedStrings.ReadString(15127)
            Dim sqlComm As New OleDbCommand(szSQL, sqlConn)
            sqlComm.Parameters.AddRange(New OleDbParameter() {oParam})
            Dim dr As OleDbDataReader = Nothing
            dr = sqlComm.ExecuteReader(CommandBehavior.SingleRow)
            If dr.Read() Then thisObj = New AttendanceRecord4(dr, False)
        Catch excp As Exception
            Throw New Exception(EmbeddedStrings.ReadString(15206))
        Finally
            If sqlConn.State = ConnectionState.Open Then sqlConn.Close()
        End Try
        Return thisObj
    End Function

    ''' <summary>
    ''' Writes pending changes, checked in this order: delete when _isDeleted, else insert when
    ''' _isNew, else update when _isModified. It returns without writing when nothing is pending or
    ''' while IsLoaded is True.
    ''' </summary>
    Public Sub SaveToDatabase(ByVal szConn As String)
        If Not _isModified And Not _isNew And Not _isDeleted Then Return
        If IsLoaded Then Return
        Dim sqlConn As New OleDbConnection(szConn)
        Dim paramPeriod As New OleDbParameter(EmbeddedStrings.ReadString(6095), OleDbType.Integer)
        Dim paramDate As New OleDbParameter(EmbeddedStrings.ReadString(14912), OleDbType.Date)
        Dim paramState As New OleDbParameter(EmbeddedStrings.ReadString(14974), OleDbType.UnsignedTinyInt)
        Dim paramID As New OleDbParameter(EmbeddedStrings.ReadString(14905), OleDbType.Integer)
        paramPeriod.Value = m_Period
        paramDate.Value = m_Date
        ' _State is the backing field of the State auto-property.
        paramState.Value = _State
        paramID.Value = m_Id
        Dim szSQL As String = ""
        Dim sqlComm As New OleDbCommand()
        Try
            sqlConn.Open()
            If _isDeleted Then
                szSQL = EmbeddedStrings.ReadString(15267) & CStr(m_Id)
                sqlComm.CommandText = szSQL
            ElseIf _isNew Then
                szSQL = EmbeddedStrings.ReadString(15338)
                sqlComm.CommandText = szSQL
                ' OleDb binds by position, so this order must match the placeholders in the insert
                ' text; the id is left out because the database assigns it.
                sqlComm.Parameters.AddRange(New OleDbParameter() {paramPeriod, paramDate, paramState})
                CommandHelper.DumpParameterInfo(sqlComm.Parameters)
            ElseIf _isModified Then
                szSQL = EmbeddedStrings.ReadString(15486)
                sqlComm.CommandText = szSQL
                ' The update passes the id last, after the three value columns.
                sqlComm.Parameters.AddRange(New OleDbParameter() {paramPeriod, paramDate, paramState, paramID})
                CommandHelper.DumpParameterInfo(sqlComm.Parameters)
            End If
            sqlComm.Connection = sqlConn
            Dim nAffected As Integer = sqlComm.ExecuteNonQuery()
            ' After the write, the same command fetches the last generated id. It is used only
            ' when the record had no id yet, so an update or delete leaves m_Id unchanged.
            sqlComm.CommandText = EmbeddedStrings.ReadString(2395)
            Dim nLastId As Integer = CInt(sqlComm.ExecuteScalar())
            ' Exactly one affected row counts as success; zero or several rows raise an error,
            ' which the Catch below rewraps with that message appended.
            If nAffected = 1 Then
                If m_Id <= 0 Then m_Id = nLastId
                _isModified = False
                _isNew = False
            Else
                Throw New Exception(EmbeddedStrings.ReadString(15636))
            End If
        Catch excp As Exception
            Throw New Exception(EmbeddedStrings.ReadString(15711) & excp.Message)
        Finally
            If sqlConn.State = ConnectionState.Open Then sqlConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reports whether a plan item collides with stored data by running two queries built from its
    ''' weekday, date range, period and slot range; the second query runs only when the first
    ''' returns no row.
    ''' </summary>
    Public Shared Function HasConflict(ByVal szConn As String, ByVal item As IRankedItem) As Boolean
        If szConn.Length <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(2684))
        If item Is Nothing Then Throw New Exception(EmbeddedStrings.ReadString(15851))
        Dim sqlConn As New OleDbConnection(szConn)
        Try
            sqlConn.Open()
            ' Rank (Monday 0 to Sunday 6) becomes a Sunday-first day number: Monday gives 2,
            ' Saturday gives 7, and Sunday's 8 wraps to 1.
            Dim nDay As Integer = item.Rank + 2
            If nDay = 8 Then nDay = 1
            ' Start and end dates use the same embedded format as ToString and are spliced into
            ' the text with the numeric values; EndSlot is placed before StartSlot.
            Dim szSQL As String = EmbeddedStrings.ReadString(15916) & CStr(nDay) & EmbeddedStrings.ReadString(16178) & _
                item(Nothing).ToString(EmbeddedStrings.ReadString(9123)) & EmbeddedStrings.ReadString(16211) & _
                item.EndDate(Nothing).ToString(EmbeddedStrings.ReadString(9123)) & EmbeddedStrings.ReadString(16246) & _
                CStr(item.Period) & EmbeddedStrings.ReadString(16281) & CStr(item.EndSlot) & _
                EmbeddedStrings.ReadString(16316) & CStr(item.StartSlot)
            Dim sqlComm As New OleDbCommand(szSQL, sqlConn)
            Dim dr As OleDbDataReader = sqlComm.ExecuteReader()
            If dr.Read() Then Return True
            ' The first reader has to be closed before the command runs again on the same
            ' connection, because an open reader keeps the connection busy.
            dr.Close()
            szSQL = EmbeddedStrings.ReadString(16353) & CStr(nDay) & EmbeddedStrings.ReadString(16178) & _
                item(Nothing).ToString(EmbeddedStrings.ReadString(9123)) & EmbeddedStrings.ReadString(16211) & _
                item.EndDate(Nothing).ToString(EmbeddedStrings.ReadString(9123)) & EmbeddedStrings.ReadString(16246) & _
                CStr(item.Period) & EmbeddedStrings.ReadString(16281) & CStr(item.EndSlot) & _
                EmbeddedStrings.ReadString(16316) & CStr(item.StartSlot)
            sqlComm.CommandText = szSQL
            dr = sqlComm.ExecuteReader()
            If dr.Read() Then Return True
            Return False
        Catch excp As Exception
            ' Errors are rethrown with a fixed message followed by the original message.
            Throw New Exception(EmbeddedStrings.ReadString(16637) & excp.Message)
        Finally
            If sqlConn.State = ConnectionState.Open Then sqlConn.Close()
        End Try
    End Function
#End Region ' Database Access

#Region "Sub Classes"
    ''' <summary>
    ''' Stored as a Byte; Unspecified (255) has no text or code in StatusText, StatusCode or
    ''' ParseStatus.
    ''' </summary>
    Public Enum AttendanceStatusEnum As Byte
        Attended = 0
        NoShow = 1
        NoShowCalledLate = 2
        StudentCancelled = 3
        TeacherCancelled = 4
        SubsequentCancel = 5
        Unspecified = 255
    End Enum

    ''' <summary>
    ''' Bit flags combined with Or in Slot, so each value is a distinct power of two; only Dirty is
    ''' set in this class.
    ''' </summary>
    <Flags()> _
    Public Enum AttendanceFlags As Byte
        None = 0
        Dirty = 1
        Locked = 2
        Hidden = 4
        Pinned = 8
        Archived = 16
        Flagged = 32
        Exported = 64
    End Enum

    ''' <summary>
    ''' Byte values written to and read from the state column; Deleted here is a state value,
    ''' separate from deleting the row.
    ''' </summary>
    Public Enum RecordState As Byte
        Unchanged = 0
        Changed = 1
        Deleted = 2
    End Enum
#End Region ' Sub Classes
End Class
