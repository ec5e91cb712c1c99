' Holds one attendance row in memory, loads it from an OLE DB data source, and writes it back with
' a delete, insert or update. A row enters through the reader constructor or the id constructor,
' and both go through Fill. Callers then change the row through properties whose setters raise the
' modified flag, and SaveToDatabase chooses its statement from the deleted, new and modified
' flags. Linked objects (student, course, owner, period category, page) sit next to integer key
' fields, and each object setter rewrites its key, so the keys that get saved follow the links.
' Two money values and two priority levels are kept in compact stored forms and converted in the
' property accessors.
Partial Public Class AttendanceRecord5
    Inherits KeyedItem(Of AttendanceRecord5)
    Implements ISchedulable
    Implements BatchRecord

#Region "Fields"

    ''' <summary>
    ''' Primary key. It stays -1 for a row that was never loaded; SaveToDatabase replaces it with
    ''' the generated id when it is zero or below.
    ''' </summary>
    Private _id As Integer = -1
    ''' <summary>
    ''' Key of the linked student. CurrentStudent and AssignStudent keep it in step, and Fill can
    ''' set it straight from the row.
    ''' </summary>
    Public Property Sequence() As Integer = -1 Implements ISchedulable.Sequence
    Public Property Lane() As Integer = -1 Implements IRecordBase.Lane
    ''' <summary>
    ''' Linked course object; the Course setter copies its primary key into Lane.
    ''' </summary>
    Private _course As PhoneCallRecord = Nothing
    ''' <summary>
    ''' This flag and the next together encode Level as three states: neither set means Low, and
    ''' only one is set for Medium or High.
    ''' </summary>
    Private _levelMedium As Boolean = False
    Private _levelHigh As Boolean = False
    ''' <summary>
    ''' Same two-flag encoding as the level pair, read and written through Urgency.
    ''' </summary>
    Private _urgencyMedium As Boolean = False
    Private _urgencyHigh As Boolean = False
    Public Property Version() As Integer = -1 Implements IRecordBase.Version
    Public Property Span() As Integer = -1 Implements IRecordBase.Span
    Public Property Period() As Integer = -1 Implements IRecordBase.Period
    ''' <summary>
    ''' Cleared when a load fails, either because no row was found or because an exception was
    ''' caught; callers have to check IsValid, since the loading constructors do not throw for these
    ''' cases.
    ''' </summary>
    Private _isValid As Boolean = True
    Public Property CurrentEnrollment() As AttendanceRecord2 = Nothing

    Private _status As AttendanceRecord4.AttendanceStatusEnum
    ''' <summary>
    ''' The adjustment in hundredths, so 1250 stands for 12.50; it is exposed through the Cost
    ''' property.
    ''' </summary>
    Private _adjustment As Short
    Private _costAdjustment As Short
    ''' <summary>
    ''' Start and end are stored as small slot numbers, and TextHelper converts them to clock times.
    ''' </summary>
    Private _startSlot As Byte
    Private _endSlot As Byte
    Private _isEnabled As Boolean
    ''' <summary>
    ''' Bit flags; Fill reads them from a different column depending on the source database.
    ''' </summary>
    Private _flags As AttendanceRecord4.AttendanceFlags
    Private _owner As Account
    Private _periodCategory As Category
    Private _page As Page3
    Private _student As AttendanceRecord4

#End Region ' Fields

#Region "Constructors"
    ''' <summary>
    ''' Initializes a new instance of the AttendanceRecord5 class.
    ''' </summary>
    ''' <remarks>All fields are given a default value. Primary Keys are -1.</remarks>
    Public Sub New()
        ' A new record is both new and modified, so the first SaveToDatabase call takes the insert
        ' branch.
        Me._isNew = True
        Me._isModified = True
    End Sub

    Public Sub New(ByVal dr As IDataReader, Optional ByVal isAccessDatabase As Boolean = False)
        ' Does not open or close the reader; the caller must already have it positioned on a row.
        Me.Fill(dr, isAccessDatabase)
    End Sub

    ''' <summary>
    ''' Initializes a new instance of the AttendanceRecord5 class.
    ''' </summary>
    ''' <param name="connectionString">The connection string to the database.</param>
    ''' <param name="id">The primary key value.</param>
    ''' <remarks>Values are obtained from the database based on a where clause with the primary key value.</remarks>
    Public Sub New(ByVal connectionString As String, ByVal id As Integer)
        ' An empty string or a non-positive id throws at once, and a Nothing connection string
        ' fails on .Length. Every other failure is caught below and only clears the valid flag.
        If connectionString.Length <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(2684))
        If id <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(18685))
        Dim con As OleDb.OleDbConnection = New OleDb.OleDbConnection(connectionString)
        Try
            con.Open()
            ' The id is an Integer, so appending it as text to the fixed query cannot carry
            ' anything but digits.
            Dim sql As String = EmbeddedStrings.ReadString(18742) & CStr(id)
            Dim cmd As OleDb.OleDbCommand = _
             New OleDb.OleDbCommand(sql, con)
            Dim reader As OleDb.OleDbDataReader = Nothing
            ' SingleRow asks for at most one row; no row leaves the defaults in place and marks
            ' the record invalid.
            reader = cmd.ExecuteReader(CommandBehavior.SingleRow)
            If reader.Read() Then
                Me.Fill(reader, False)
            Else
                Me._isValid = False
            End If
        Catch ex As Exception
            Me._isValid = False
        Finally
            ' The connection is closed whether the load worked or not, so the record holds no open
            ' connection afterwards.
            If con.State = ConnectionState.Open Then con.Close()
        End Try
    End Sub

#End Region ' Constructors

#Region "Methods"

    ''' <summary>
    ''' Copies each column only when its runtime type matches exactly. A DBNull or a differently
    ''' typed value leaves the field at its default, for example -1 for the key fields. A lookup
    ''' that throws stops the fill part way and marks the record invalid.
    ''' </summary>
    Private Sub Fill(ByVal dr As IDataReader, ByVal isAccessDatabase As Boolean)
        Dim statusValue As Byte
        Try
            If TypeOf dr(EmbeddedStrings.ReadString(11481)) Is Integer Then Me._id = CInt(dr(EmbeddedStrings.ReadString(11481)))
            ' This and the other Me._ names that match a property (Sequence, Lane, Version, Span,
            ' Period) write the auto-property backing fields directly, so no setter side effects
            ' run.
            If TypeOf dr(EmbeddedStrings.ReadString(17185)) Is Integer Then Me._Sequence = CInt(dr(EmbeddedStrings.ReadString(17185)))
            If TypeOf dr(EmbeddedStrings.ReadString(17210)) Is Byte Then
                statusValue = CByte(dr(EmbeddedStrings.ReadString(17210)))
                ' The byte is cast to the enum without a range check, so a stored value with no
                ' matching member is kept as it is.
                Me._status = CType(statusValue, AttendanceRecord4.AttendanceStatusEnum)
            End If
            If TypeOf dr(EmbeddedStrings.ReadString(17243)) Is Integer Then Me._Lane = CInt(dr(EmbeddedStrings.ReadString(17243)))
            If TypeOf dr(EmbeddedStrings.ReadString(17262)) Is Short Then Me._adjustment = CShort(dr(EmbeddedStrings.ReadString(17262)))
            If TypeOf dr(EmbeddedStrings.ReadString(17275)) Is Short Then Me._costAdjustment = CShort(dr(EmbeddedStrings.ReadString(17275)))
            If TypeOf dr(EmbeddedStrings.ReadString(17286)) Is Boolean Then Me._levelMedium = CBool(dr(EmbeddedStrings.ReadString(17286)))
            If TypeOf dr(EmbeddedStrings.ReadString(17311)) Is Boolean Then Me._levelHigh = CBool(dr(EmbeddedStrings.ReadString(17311)))
            If TypeOf dr(EmbeddedStrings.ReadString(17330)) Is Boolean Then Me._urgencyMedium = CBool(dr(EmbeddedStrings.ReadString(17330)))
            If TypeOf dr(EmbeddedStrings.ReadString(17353)) Is Boolean Then Me._urgencyHigh = CBool(dr(EmbeddedStrings.ReadString(17353)))
            If TypeOf dr(EmbeddedStrings.ReadString(1559)) Is Integer Then Me._Version = CInt(dr(EmbeddedStrings.ReadString(1559)))
            If TypeOf dr(EmbeddedStrings.ReadString(10856)) Is Integer Then Me._Span = CInt(dr(EmbeddedStrings.ReadString(10856)))
            If TypeOf dr(EmbeddedStrings.ReadString(17370)) Is Integer Then Me._Period = CInt(dr(EmbeddedStrings.ReadString(17370)))
            If TypeOf dr(EmbeddedStrings.ReadString(17387)) Is Byte Then Me._startSlot = CByte(dr(EmbeddedStrings.ReadString(17387)))
            If TypeOf dr(EmbeddedStrings.ReadString(17406)) Is Byte Then Me._endSlot = CByte(dr(EmbeddedStrings.ReadString(17406)))
            If TypeOf dr(EmbeddedStrings.ReadString(17427)) Is Boolean Then Me._isEnabled = CBool(dr(EmbeddedStrings.ReadString(17427)))

            ' The flags column name depends on the source: one name for Access data, and the same
            ' column name that SaveToDatabase writes for the other case.
            If isAccessDatabase Then
                If TypeOf dr(EmbeddedStrings.ReadString(17460)) Is Byte Then Me._flags = CType(CByte(dr(EmbeddedStrings.ReadString(17460))), AttendanceRecord4.AttendanceFlags)
            Else
                If TypeOf dr(EmbeddedStrings.ReadString(14974)) Is Byte Then Me._flags = CType(CByte(dr(EmbeddedStrings.ReadString(14974))), AttendanceRecord4.AttendanceFlags)
            End If

            ' Both flags are cleared only when every read succeeded, so a clean load will not be
            ' saved again unless something changes.
            Me._isNew = False
            Me._isModified = False
        Catch ex As Exception
            Me._isValid = False
        End Try
    End Sub

    ''' <summary>
    ''' Returns the full name of the linked account.
    ''' </summary>
    ''' <returns>The account's full name, or an empty string when no account is linked.</returns>
    Public Overrides Function ToString() As String Implements IRecordBase.ToString
        If Me._owner IsNot Nothing Then
            Return Me._owner.FullName
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Sets the key without raising the modified flag, so this change alone does not trigger a
    ''' save.
    ''' </summary>
    Public Sub SetRecordId(ByVal value As Integer)
        Me._id = value
    End Sub

    ''' <summary>
    ''' Unlike the CurrentStudent setter, this ignores Nothing or invalid students and leaves the
    ''' modified flag untouched.
    ''' </summary>
    Friend Sub AssignStudent(ByVal student As AttendanceRecord4)
        If student IsNot Nothing AndAlso student.IsValid Then
            Me._student = student
            Me._Sequence = student.PrimaryKey
        End If
    End Sub

    ''' <summary>
    ''' Updates a record based on the values in another record.
    ''' </summary>
    ''' <param name="record">The record to update.</param>
    ''' <param name="updatedRecord">The record holding the updated values.</param>
    Public Shared Sub CopyFrom(ByVal record As AttendanceRecord5, ByVal updatedRecord As AttendanceRecord5)
        ' Does nothing when either argument is Nothing.
        If Not record Is Nothing And Not updatedRecord Is Nothing Then
            ' Copies every data field, including the primary key and validity, but not the new,
            ' modified or deleted flags, so the target keeps its own save state. Linked objects
            ' are shared by reference between the two records, not duplicated.
            With record
                ._status = updatedRecord._status
                ._owner = updatedRecord._owner
                ._Sequence = updatedRecord._Sequence
                ._adjustment = updatedRecord._adjustment
                ._costAdjustment = updatedRecord._costAdjustment
                ._levelMedium = updatedRecord._levelMedium
                ._levelHigh = updatedRecord._levelHigh
                ._urgencyMedium = updatedRecord._urgencyMedium
                ._urgencyHigh = updatedRecord._urgencyHigh
                ._endSlot = updatedRecord._endSlot
                ._id = updatedRecord._id
                ._periodCategory = updatedRecord._periodCategory
                ._Span = updatedRecord._Span
                ._student = updatedRecord._student
                ._flags = updatedRecord._flags
                ._startSlot = updatedRecord._startSlot
                ._Version = updatedRecord._Version
                ._page = updatedRecord._page
                ._Period = updatedRecord._Period
                ._course = updatedRecord._course
                ._Lane = updatedRecord._Lane
                ._isEnabled = updatedRecord._isEnabled
                ._isValid = updatedRecord._isValid
                .CurrentEnrollment = updatedRecord.CurrentEnrollment
            End With
        End If
    End Sub

    ''' <summary>
    ''' Creates a copy of the current record.
    ''' </summary>
    ''' <returns>A copy of the current record.</returns>
    Public Overrides Function Clone() As Object Implements IRecordBase.Clone
        Return MyBase.Clone()
    End Function

    ''' <summary>
    ''' Builds a number that orders records by date and then by start slot. The date part is (year -
    ''' 2000) * 10000 + month * 100 + day; for example, year offset 5, month 3, day 7 gives 50307,
    ''' and times 1000 plus start slot 36 gives 50307036. Records without a student get 0 and so
    ''' sort first, and years before 2000 produce negative keys.
    ''' </summary>
    Friend Function BuildSortKey() As Integer
        If Me.CurrentStudent Is Nothing Then
            Return 0
        Else
            Dim key As Integer
            Dim day As DateTime = Me.CurrentStudent.Date
            key = (day.Year - 2000) * 10000 + day.Month * 100 + day.Day
            key = key * 1000 + Me.StartSlot
            Return key
        End If
    End Function

#End Region ' Methods

#Region "Properties"

    Public Overrides ReadOnly Property PrimaryKey() As Integer Implements IRecordBase.PrimaryKey
        Get
            Return Me._id
        End Get
    End Property

    ''' <summary>
    ''' Setting Nothing writes 0 to Sequence rather than -1; any other value copies the student's
    ''' key.
    ''' </summary>
    Public Property CurrentStudent() As AttendanceRecord4 Implements ISchedulable.CurrentStudent
        Get
            Return Me._student
        End Get
        Set(ByVal value As AttendanceRecord4)
            Me._student = value
            If Me._student Is Nothing Then
                Me._Sequence = 0
            Else
                Me._Sequence = Me._student.PrimaryKey
            End If
            Me._isModified = True
        End Set
    End Property

    ''' <summary>
    ''' The user argument is not read; the getter and setter work only on the stored status.
    ''' </summary>
    Public Property Status(Optional ByVal user As Account = Nothing) As AttendanceRecord4.AttendanceStatusEnum
        Get
            Return Me._status
        End Get
        Set(ByVal value As AttendanceRecord4.AttendanceStatusEnum)
            Me._status = value
            Me._isModified = True
        End Set
    End Property

    Public ReadOnly Property StatusText(Optional ByVal user As Account = Nothing) As String Implements ISchedulable.StatusText
        Get
            ' The status text depends on whether the linked student is loaded; with no student it
            ' is treated as not loaded.
            Dim isLoaded As Boolean = Me.CurrentStudent IsNot Nothing AndAlso Me.CurrentStudent.IsLoaded
            Return AttendanceRecord4.StatusText(Me._status, isLoaded)
        End Get
    End Property

    Public ReadOnly Property Caption() As String Implements ISchedulable.Caption
        Get
            Return AttendanceRecord4.StatusCode(Me.Status(Nothing))
        End Get
    End Property

    ''' <summary>
    ''' One course object serves three interface members; setting Nothing resets Lane to -1.
    ''' </summary>
    Public Property Course() As PhoneCallRecord Implements IRecordBase.Group, IRecordBase.PhoneCall, BatchRecord.Group
        Get
            Return Me._course
        End Get
        Set(ByVal value As PhoneCallRecord)
            Me._course = value
            If Me._course IsNot Nothing Then
                Me._Lane = Me._course.PrimaryKey
            Else
                Me._Lane = -1
            End If
            Me._isModified = True
        End Set
    End Property

    Public ReadOnly Property CourseName() As String
        Get
            If Me._course IsNot Nothing Then
                Return Me._course.FullName
            Else
                Return ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the adjustment, stored as a short integer multiplied by a factor of 100.
    ''' </summary>
    ''' <remarks>When setting the value, it automatically multiplies the value by 100. When reading, it automatically multiplies the value by 1/100.</remarks>
    Public Property Cost(Optional ByVal user As Account = Nothing) As Decimal Implements IRecordBase.Cost
        Get
            ' The short is divided as a floating value and converted to Decimal; for example, 1250
            ' gives 12.5 and -5 gives -0.05.
            Return CDec(Me._adjustment / 100)
        End Get
        Set(ByVal value As Decimal)
            ' Convert.ToInt16 rounds to the nearest whole number with ties to even, so 12.345
            ' becomes 1234. Values beyond about ±327.67 throw an OverflowException and leave the
            ' field unchanged.
            Me._adjustment = Convert.ToInt16(value * 100)
            Me._isModified = True
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the cost adjustment, stored as a short integer multiplied by a factor of 100.
    ''' </summary>
    ''' <remarks>When setting the value, it automatically multiplies the value by 100. When reading, it automatically multiplies the value by 1/100.</remarks>
    Public Property Fee(Optional ByVal user As Account = Nothing) As Decimal Implements IRecordBase.Fee
        Get
            ' Same hundredths scaling as Cost, applied to the cost-adjustment field.
            Return CDec(Me._costAdjustment / 100)
        End Get
        Set(ByVal value As Decimal)
            Me._costAdjustment = Convert.ToInt16(value * 100)
            Me._isModified = True
        End Set
    End Property

    Public Property Level() As Priority Implements IRecordBase.Level
        Get
            ' The medium flag is checked first, so a row with both flags set from the database
            ' reads as Medium.
            If Me._levelMedium Then
                Return Priority.Medium
            ElseIf Me._levelHigh Then
                Return Priority.High
            Else
                Return Priority.Low
            End If
        End Get
        Set(ByVal value As Priority)
            ' Each case leaves at most one flag set. A value outside the three cases changes
            ' neither flag but still marks the record modified.
            Select Case value
                Case Priority.High
                    Me._levelHigh = True
                    Me._levelMedium = False
                Case Priority.Medium
                    Me._levelHigh = False
                    Me._levelMedium = True
                Case Priority.Low
                    Me._levelMedium = False
                    Me._levelHigh = False
            End Select
            Me._isModified = True
        End Set
    End Property

    Public Property Urgency() As Priority Implements IRecordBase.Urgency
        Get
            ' The same precedence as Level applies: the medium flag wins when both flags are set.
            If Me._urgencyMedium Then
                Return Priority.Medium
            ElseIf Me._urgencyHigh Then
                Return Priority.High
            Else
                Return Priority.Low
            End If
        End Get
        Set(ByVal value As Priority)
            Select Case value
                Case Priority.High
                    Me._urgencyHigh = True
                    Me._urgencyMedium = False
                Case Priority.Medium
                    Me._urgencyHigh = False
                    Me._urgencyMedium = True
                Case Priority.Low
                    Me._urgencyMedium = False
                    Me._urgencyHigh = False
            End Select
            Me._isModified = True
        End Set
    End Property

    ''' <summary>
    ''' One account serves three interface members; its key goes into Version, and Nothing resets
    ''' Version to -1.
    ''' </summary>
    Public Property Owner() As Account Implements IRecordBase.Student, IRecordBase.Parent, BatchRecord.Student
        Get
            Return Me._owner
        End Get
        Set(ByVal value As Account)
            Me._owner = value
            If Me._owner IsNot Nothing Then
                Me._Version = Me._owner.PrimaryKey
            Else
                Me._Version = -1
            End If
            Me._isModified = True
        End Set
    End Property

    Public ReadOnly Property ItemName() As String Implements ISchedulable.ItemName
        Get
            If Me._owner IsNot Nothing Then
                Return Me._owner.FullName
            Else
                Return ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' The user argument is not read. Setting Nothing resets Span to -1.
    ''' </summary>
    Public Property PeriodCategory(Optional ByVal user As Account = Nothing) As Category
        Get
            Return Me._periodCategory
        End Get
        Set(ByVal value As Category)
            Me._periodCategory = value
            If Me._periodCategory IsNot Nothing Then
                Me._Span = Me._periodCategory.PrimaryKey
            Else
                Me._Span = -1
            End If
            Me._isModified = True
        End Set
    End Property

    Public ReadOnly Property PeriodName() As String Implements ISchedulable.PeriodName
        Get
            If Me._periodCategory IsNot Nothing Then
                Return Me._periodCategory.Name
            Else
                Return ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' Unlike the other object setters, setting Nothing writes 0 to Period instead of -1.
    ''' </summary>
    Public Property PeriodPage() As Page3 Implements IRecordBase.Teacher
        Get
            Return Me._page
        End Get
        Set(ByVal value As Page3)
            Me._page = value
            If Me._page Is Nothing Then
                Me._Period = 0
            Else
                Me._Period = Me._page.PrimaryKey
            End If
            Me._isModified = True
        End Set
    End Property

    Public Property StartSlot() As Byte Implements IRecordBase.StartSlot
        Get
            Return Me._startSlot
        End Get
        Set(ByVal value As Byte)
            Me._startSlot = value
            Me._isModified = True
        End Set
    End Property

    Public Property StartTime() As DateTime Implements IRecordBase.StartTime, BatchRecord.StartTime
        Get
            Return TextHelper.SlotToTime(Me._startSlot)
        End Get
        Set(ByVal value As DateTime)
            ' The time is reduced to a slot number by TextHelper, so reading StartTime back may
            ' not give the exact value that was set.
            Me._startSlot = TextHelper.TimeToSlot(value)
            Me._isModified = True
        End Set
    End Property

    Public Property EndSlot() As Byte Implements IRecordBase.EndSlot
        Get
            Return Me._endSlot
        End Get
        Set(ByVal value As Byte)
            Me._endSlot = value
            Me._isModified = True
        End Set
    End Property

    Public Property EndTime() As DateTime Implements IRecordBase.EndTime
        Get
            Return TextHelper.SlotToTime(Me._endSlot)
        End Get
        Set(ByVal value As DateTime)
            Me._endSlot = TextHelper.TimeToSlot(value)
            Me._isModified = True
        End Set
    End Property

    Public Property Duration() As Byte Implements IRecordBase.DurationMinutes
        Get
            ' The stored span is in whole 15-minute slots. For example, slots 36 to 40 give 60
            ' minutes. A span of more than 17 slots reads as 255, an end before the start as 0.
            Return TextHelper.SpanMinutes(Me._startSlot, Me._endSlot)
        End Get
        Set(ByVal value As Byte)
            ' Minutes are divided into whole 15-minute slots with the remainder dropped; for
            ' example, 50 minutes gives 3 slots, so the end slot becomes the start slot plus 3.
            ' The end is moved, never the start.
            Me._endSlot = Me._startSlot + CByte(Math.Truncate(value / 15))
            Me._isModified = True
        End Set
    End Property

    Public Property IsEnabled() As Boolean Implements ISchedulable.IsEnabled
        Get
            Return Me._isEnabled
        End Get
        Set(ByVal value As Boolean)
            Me._isEnabled = value
            Me._isModified = True
        End Set
    End Property

    Public Property Slot() As AttendanceRecord4.AttendanceFlags Implements ISchedulable.Slot
        Get
            Return Me._flags
        End Get
        Set(ByVal value As AttendanceRecord4.AttendanceFlags)
            Me._flags = value
            Me._isModified = True
        End Set
    End Property

    ''' <summary>
    ''' Appends one text for each flag bit that is set, in a fixed order, with no separator added
    ''' here; no set bits give an empty string.
    ''' </summary>
    Public ReadOnly Property StatusFlagNames() As String
        Get
            Dim names As String = ""
            If (Me._flags And AttendanceRecord4.AttendanceFlags.Dirty) <> 0 Then names &= EmbeddedStrings.ReadString(17507)
            If (Me._flags And AttendanceRecord4.AttendanceFlags.Locked) <> 0 Then names &= EmbeddedStrings.ReadString(17534)
            If (Me._flags And AttendanceRecord4.AttendanceFlags.None) <> 0 Then names &= EmbeddedStrings.ReadString(289)
            Return names
        End Get
    End Property

    Public ReadOnly Property IsValid() As Boolean
        Get
            Return Me._isValid
        End Get
    End Property

#End Region ' Properties

#Region "Persistance"

    ''' <summary>
    ''' Writes the record using exactly one statement: delete if the deleted flag is set, otherwise
    ''' insert if new, otherwise update if modified. It returns at once when none of these flags is
    ''' set. Unlike the constructors, database errors go to the caller.
    ''' </summary>
    Public Sub SaveToDatabase(ByVal connectionString As String)
        Dim cmd As OleDb.OleDbCommand
        Dim con As OleDb.OleDbConnection
        Dim pSequence, pVersion, pSpan, pPeriod, pStartSlot, pEndSlot, pEnabled, pFlags, pStatus, pLane, pAdjustment, pCostAdjustment, pLevelMedium, pLevelHigh, pUrgencyMedium, pUrgencyHigh, pId As OleDb.OleDbParameter
        Dim sql As String
        Dim newId, rowsAffected As Integer

        If Not Me._isModified And Not Me._isNew And Not Me._isDeleted Then Exit Sub

        ' OLE DB binds parameters by position, not by name, so the order in the arrays passed to
        ' AddRange below must match the placeholders in each SQL text.
        pSequence = New OleDb.OleDbParameter(EmbeddedStrings.ReadString(17185), OleDb.OleDbType.Integer)
        pStatus = New OleDb.OleDbParameter(EmbeddedStrings.ReadString(17210), OleDb.OleDbType.UnsignedTinyInt)
        pLane = New OleDb.OleDbParameter(EmbeddedStrings.ReadString(17243), OleDb.OleDbType.Integer)
        pAdjustment = New OleDb.OleDbParameter(EmbeddedStrings.ReadString(17262), OleDb.OleDbType.SmallInt)
        pCostAdjustment = New OleDb.OleDbParameter(EmbeddedStrings.ReadString(17275), OleDb.OleDbType.SmallInt)
        pLevelMedium = New OleDb.OleDbParameter(EmbeddedStrings.ReadString(17286), OleDb.OleDbType.Boolean)
        pLevelHigh = New OleDb.OleDbParameter(EmbeddedStrings.ReadString(17311), OleDb.OleDbType.Boolean)
        pUrgencyMedium = New OleDb.OleDbParameter(EmbeddedStrings.ReadString(17330), OleDb.OleDbType.Boolean)
        pUrgencyHigh = New OleDb.OleDbParameter(EmbeddedStrings.ReadString(17353), OleDb.OleDbType.Boolean)
        pVersion = New OleDb.OleDbParameter(EmbeddedStrings.ReadString(1559), OleDb.OleDbType.Integer)
        pSpan = New OleDb.OleDbParameter(EmbeddedStrings.ReadString(10856), OleDb.OleDbType.Integer)
        pPeriod = New OleDb.OleDbParameter(EmbeddedStrings.ReadString(17370), OleDb.OleDbType.Integer)
        pStartSlot = New OleDb.OleDbParameter(EmbeddedStrings.ReadString(17387), OleDb.OleDbType.UnsignedTinyInt)
        pEndSlot = New OleDb.OleDbParameter(EmbeddedStrings.ReadString(17406), OleDb.OleDbType.UnsignedTinyInt)
        pEnabled = New OleDb.OleDbParameter(EmbeddedStrings.ReadString(17427), OleDb.OleDbType.Boolean)
        pFlags = New OleDb.OleDbParameter(EmbeddedStrings.ReadString(14974), OleDb.OleDbType.UnsignedTinyInt)
        pId = New OleDb.OleDbParameter(EmbeddedStrings.ReadString(11481), OleDb.OleDbType.Integer)

        pSequence.Value = Me._Sequence
        pStatus.Value = Me._status
        pLane.Value = Me._Lane
        pAdjustment.Value = Me._adjustment
        pCostAdjustment.Value = Me._costAdjustment
        pLevelMedium.Value = Me._levelMedium
        pLevelHigh.Value = Me._levelHigh
        pUrgencyMedium.Value = Me._urgencyMedium
        pUrgencyHigh.Value = Me._urgencyHigh
        pVersion.Value = Me._Version
        pSpan.Value = Me._Span
        pPeriod.Value = Me._Period
        pStartSlot.Value = Me._startSlot
        pEndSlot.Value = Me._endSlot
        pEnabled.Value = Me._isEnabled
        pFlags.Value = Me._flags
        pId.Value = Me._id

        ' The connection is opened before the Try, so if Open fails the exception leaves the
        ' method with nothing to close.
        con = New OleDb.OleDbConnection(connectionString)
        con.Open()
        sql = ""
        cmd = New OleDb.OleDbCommand()
        Try
            If Me._isDeleted Then
                ' The delete takes the key from appended text and binds no parameters.
                sql = EmbeddedStrings.ReadString(17559) & CStr(Me._id)
                cmd.CommandText = sql
            ElseIf Me._isNew Then
                sql = EmbeddedStrings.ReadString(17628)
                cmd.CommandText = sql
                ' The insert list stops before pId, because the key is generated by the database.
                cmd.Parameters.AddRange(New OleDb.OleDbParameter() {pSequence, pStatus, pLane, pAdjustment, pCostAdjustment, pLevelMedium, pLevelHigh, pUrgencyMedium, pUrgencyHigh, pVersion, pSpan, pPeriod, pStartSlot, pEndSlot, pEnabled, pFlags})
                CommandHelper.PrepareParameters(cmd.Parameters)
            ElseIf Me._isModified Then
                sql = EmbeddedStrings.ReadString(18120)
                cmd.CommandText = sql
                ' The update list ends with pId, the last positional parameter, which matches the
                ' key condition of the update.
                cmd.Parameters.AddRange(New OleDb.OleDbParameter() {pSequence, pStatus, pLane, pAdjustment, pCostAdjustment, pLevelMedium, pLevelHigh, pUrgencyMedium, pUrgencyHigh, pVersion, pSpan, pPeriod, pStartSlot, pEndSlot, pEnabled, pFlags, pId})
                CommandHelper.PrepareParameters(cmd.Parameters)
            End If
            cmd.Connection = con
            rowsAffected = cmd.ExecuteNonQuery()
            ' The same command and connection run a second query for a scalar id after every
            ' statement, including deletes and updates.
            cmd.CommandText = EmbeddedStrings.ReadString(2395)
            newId = CInt(cmd.ExecuteScalar())
            ' Exactly one affected row counts as success; zero or more than one throws, and the
            ' save flags stay as they were.
            If rowsAffected = 1 Then
                ' The fetched id is used only when the record had no key yet, so an update or
                ' delete keeps its existing id.
                If Me._id <= 0 Then Me._id = newId
                ' After a successful delete, the modified and new flags are cleared but the
                ' deleted flag stays set, so a later call deletes again.
                Me._isModified = False
                Me._isNew = False
            Else
                Throw New Exception(EmbeddedStrings.ReadString(18612))
            End If
        Catch ex As Exception
            Throw ex
        Finally
            If con.State = ConnectionState.Open Then con.Close()
        End Try
    End Sub

#End Region ' Persistance

End Class
