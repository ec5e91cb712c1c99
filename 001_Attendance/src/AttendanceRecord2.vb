' Models one attendance entry that loads itself from a data reader or from an OLE DB query by id,
' tracks changes through _isModified and _isNew, and writes itself back with Save as a delete,
' insert or update built as command text. It keeps two parallel sets of slot, teacher, group, lane
' and period fields. The public properties use the first set, and the IRecordBase members,
' implemented as private properties, use the second. Shared builders turn an AttendanceRecord4
' session and AttendanceRecord5 meetings into new records. ResolveAttendance applies a record back
' onto a session, attaching it or leaving it for review depending on session.FindMatch.
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Data.SqlServerCe
Imports System.Data.SqlClient

''' <summary>
''' One attendance entry. Most setters set _isModified, which Save uses to decide whether to write.
''' Lane, Period, Version, Span, IsAttached, Attachment and DurationMinutes do not set it.
''' </summary>
Partial Public Class AttendanceRecord2
    Inherits KeyedItem(Of AttendanceRecord2)

    Implements IRecordBase

    ''' <summary>
    ''' A record built with no arguments starts as new and modified, so the first Save inserts it.
    ''' Version, Period and Span start at -1, and PrimaryKey stays -1 until Save reads back an id.
    ''' </summary>
    Sub New()
        MyBase.New()
        Me.Version = -1
        Me.Period = -1
        Me.Span = -1

        Me._group2 = Nothing
        Me._subject = Nothing
        Me._room = Nothing

        Me._isAttached = False
        Me._isLoaded = True
        Me._isNew = True
        Me._isModified = True
    End Sub
    ''' <summary>
    ''' Fills the record from the reader's current row, so the caller must already have called Read.
    ''' _isNew is never set here, so Save writes this record only after a setter marks it modified.
    ''' A failed load clears IsLoaded instead of throwing.
    ''' </summary>
    Sub New(ByVal reader As System.Data.IDataReader, _
        Optional ByVal flag As Boolean = False)
        MyBase.New()
        Me.Version = -1
        Me.Period = -1
        Me.Span = -1

        Me._group2 = Nothing
        Me._subject = Nothing
        Me._room = Nothing

        Me._isAttached = False
        Me._isLoaded = True
        Me.LoadFromReader(reader, flag)
    End Sub

    ''' <summary>
    ''' Loads one record by id over its own OLE DB connection. An empty connection string, or an id
    ''' of 0 or less, throws before any connection is made. Every later failure, including a missing
    ''' row, is swallowed and shows only as IsLoaded False.
    ''' </summary>
    Public Sub New(ByVal connectionString As String, ByVal recordId As Integer)

        Me.Version = -1
        Me.Period = -1
        Me.Span = -1

        Me._group2 = Nothing
        Me._subject = Nothing
        Me._room = Nothing

        Me._isAttached = False
        Me._isLoaded = True

        If connectionString.Length <= 0 Then
            Throw New Exception(EmbeddedStrings.ReadString(2684))
        End If

        If recordId <= 0 Then
            Throw New Exception(EmbeddedStrings.ReadString(25434))
        End If

        Dim oledbConnection As New System.Data.OleDb.OleDbConnection(connectionString)

        Try

            oledbConnection.Open()

            Dim cmdText As String
            cmdText = EmbeddedStrings.ReadString(25495) & recordId

            Dim oledbCommand As New System.Data.OleDb.OleDbCommand(cmdText, oledbConnection)
            Dim oledbDataReader As System.Data.OleDb.OleDbDataReader = Nothing

            ' SingleRow lets the provider return at most one row, and only that row is read.
            oledbDataReader = oledbCommand.ExecuteReader(CommandBehavior.SingleRow)
            If oledbDataReader.Read() Then
                Me.LoadFromReader(oledbDataReader, False)
            Else
                Me._isLoaded = False
            End If
        Catch ex As Exception
            Me._isLoaded = False
        Finally
            If oledbConnection.State = ConnectionState.Open Then
                oledbConnection.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' -1 marks a record with no database id yet. After a successful Save, any id of 0 or less is
    ''' replaced by the value read back.
    ''' </summary>
    Private _id As Integer = -1

    Private _version As Integer

    ''' <summary>
    ''' Version is also overwritten by the Room setter with the room's key, and FindExisting needs
    ''' it to match an entry.
    ''' </summary>
    Public Property Version() As Integer Implements IRecordBase.Version
        Get
            Return Me._version
        End Get
        Set(ByVal Value As Integer)
            Me._version = Value
        End Set
    End Property

    ''' <summary>
    ''' _period2 and _lane2 back the IRecordBase view of Period and Lane. The public Period and Lane
    ''' properties use _period and _lane, so the two views can hold different values.
    ''' </summary>
    Private _period2 As Integer

    Private Property IRecordBase_Period() As Integer Implements IRecordBase.Period
        Get
            Return Me._period2
        End Get
        Set(ByVal Value As Integer)
            Me._period2 = Value
        End Set
    End Property

    Private _lane2 As Integer

    Private Property IRecordBase_Lane() As Integer Implements IRecordBase.Lane
        Get
            Return Me._lane2
        End Get
        Set(ByVal Value As Integer)
            Me._lane2 = Value
        End Set
    End Property

    Private _spanId As Integer

    Public Property Span() As Integer Implements IRecordBase.Span
        Get
            Return Me._spanId
        End Get
        Set(ByVal Value As Integer)
            Me._spanId = Value
        End Set
    End Property

    ''' <summary>
    ''' Holds the last session.FindMatch result set by ResolveAttendance or ApplySpecialReplace.
    ''' None there is the case in which the record gets attached.
    ''' </summary>
    Private _outcome As TextHelper.ComparisonResult

    Public Property Outcome() As TextHelper.ComparisonResult
        Get
            Return Me._outcome
        End Get
        Set(ByVal Value As TextHelper.ComparisonResult)
            Me._outcome = Value
        End Set
    End Property

    ''' <summary>
    ''' A column is copied only when its value has exactly the expected runtime type. A DBNull or a
    ''' differently typed column leaves that field as it was; for example, Version stays -1 from the
    ''' constructor. Any exception part way through goes to the Catch, so fields read before it keep
    ''' their new values while IsLoaded becomes False.
    ''' </summary>
    Private Sub LoadFromReader(ByVal reader As System.Data.IDataReader, ByVal flag As Boolean)
        Try
            If TypeOf reader(EmbeddedStrings.ReadString(23799)) Is Integer Then Me._id = CInt(reader(EmbeddedStrings.ReadString(23799)))
            If TypeOf reader(EmbeddedStrings.ReadString(23806)) Is DateTime Then Me._date = CDate(reader(EmbeddedStrings.ReadString(23806)))
            ' The byte is cast straight to SessionType, so a stored number outside 1 to 20 is kept
            ' as an unnamed enum value.
            If TypeOf reader(EmbeddedStrings.ReadString(23825)) Is Byte Then Me._kind = CType(CByte(reader(EmbeddedStrings.ReadString(23825))), SessionType)
            If TypeOf reader(EmbeddedStrings.ReadString(1559)) Is Integer Then Me._version = CInt(reader(EmbeddedStrings.ReadString(1559)))
            If TypeOf reader(EmbeddedStrings.ReadString(17243)) Is Integer Then Me._lane = CInt(reader(EmbeddedStrings.ReadString(17243)))
            If TypeOf reader(EmbeddedStrings.ReadString(17370)) Is Integer Then Me._period = CInt(reader(EmbeddedStrings.ReadString(17370)))
            If TypeOf reader(EmbeddedStrings.ReadString(17387)) Is Byte Then Me._startSlot = CByte(reader(EmbeddedStrings.ReadString(17387)))
            If TypeOf reader(EmbeddedStrings.ReadString(17406)) Is Byte Then Me._endSlot = CByte(reader(EmbeddedStrings.ReadString(17406)))
            If TypeOf reader(EmbeddedStrings.ReadString(23844)) Is Boolean Then Me._needsReview = CBool(reader(EmbeddedStrings.ReadString(23844)))
            If TypeOf reader(EmbeddedStrings.ReadString(23859)) Is Boolean Then Me._isFixed = CBool(reader(EmbeddedStrings.ReadString(23859)))
            If TypeOf reader(EmbeddedStrings.ReadString(23878)) Is Byte Then Me._startSlot2 = CByte(reader(EmbeddedStrings.ReadString(23878)))
            If TypeOf reader(EmbeddedStrings.ReadString(23903)) Is Byte Then Me._endSlot2 = CByte(reader(EmbeddedStrings.ReadString(23903)))
            If TypeOf reader(EmbeddedStrings.ReadString(23930)) Is Integer Then Me._period2 = CInt(reader(EmbeddedStrings.ReadString(23930)))
            If TypeOf reader(EmbeddedStrings.ReadString(23953)) Is Integer Then Me._lane2 = CInt(reader(EmbeddedStrings.ReadString(23953)))
            ' Cost and fee are held as whole cents in a Short, and the Cost and Fee properties
            ' divide by 100 when read.
            If TypeOf reader(EmbeddedStrings.ReadString(23978)) Is Short Then Me._costCents = CShort(reader(EmbeddedStrings.ReadString(23978)))
            If TypeOf reader(EmbeddedStrings.ReadString(23995)) Is Short Then Me._feeCents = CShort(reader(EmbeddedStrings.ReadString(23995)))
            If TypeOf reader(EmbeddedStrings.ReadString(24010)) Is Integer Then Me._spanId = CInt(reader(EmbeddedStrings.ReadString(24010)))
            ' These are cleared only after every column has been read, so a failed load keeps the
            ' previous _isNew and _isModified.
            Me._isNew = False
            Me._isModified = False
        Catch ex As Exception
            Me._isLoaded = False
        End Try
    End Sub

    Public Overrides ReadOnly Property PrimaryKey() As Integer Implements IRecordBase.PrimaryKey
        Get
            Return Me._id
        End Get
    End Property

    ''' <summary>
    ''' Sets the key directly without touching _isModified, so it does not by itself make Save
    ''' write.
    ''' </summary>
    Public Sub SetId(ByVal newId As Integer)
        Me._id = newId
    End Sub

    Public Property [Date]() As DateTime
        Get
            Return Me._date
        End Get
        Set(ByVal Value As DateTime)
            Me._date = Value
            Me._isModified = True
        End Set
    End Property
    Private _date As DateTime

    ''' <summary>
    ''' Values are read as a Byte and written back through CStr, so renumbering a member changes
    ''' what existing stored rows mean.
    ''' </summary>
    Public Enum SessionType As Byte
        StudentCancelled = 1
        TeacherCancelled = 2
        NoShowCalledLate = 3
        TeacherAbsent = 4
        Attended = 5
        SpecialReplace = 6
        SubsequentCancel = 7
        Other = 8
        Substitute = 9
        Makeup = 10
        Trial = 11
        Regular = 12
        Recurring = 13
        Weekly = 14
        Monthly = 15
        Lesson = 16
        Practice = 17
        Exam = 18
        Transfer = 19
        Excused = 20
    End Enum

    Public Property Kind() As SessionType
        Get
            Return Me._kind
        End Get
        Set(ByVal Value As SessionType)
            Me._kind = Value
            Me._isModified = True
        End Set
    End Property
    Private _kind As SessionType

    ''' <summary>
    ''' Implements both IRecordBase.Student and IRecordBase.Parent, so through the interface the two
    ''' read and write the same account.
    ''' </summary>
    Public Property Room() As Account Implements IRecordBase.Student, IRecordBase.Parent
        Get
            Return Me._room
        End Get
        Set(ByVal Value As Account)
            ' A non-null Room with a positive PrimaryKey also overwrites Version. A null Room, or an id
            ' of 0 or less, leaves Version as it was.
            Me._room = Value
            If Not Value Is Nothing Then
                If Value.PrimaryKey > 0 Then
                    Me._version = Value.PrimaryKey
                End If
            End If
            Me._isModified = True
        End Set
    End Property
    Private _room As Account

    ''' <summary>
    ''' Lane is also assigned by the Group setter. ResolveAttendance requires it to be positive for
    ''' an Attended record.
    ''' </summary>
    Public Property Lane() As Integer
        Get
            Return Me._lane
        End Get
        Set(ByVal Value As Integer)
            Me._lane = Value
        End Set
    End Property
    Private _lane As Integer

    ''' <summary>
    ''' Implements IRecordBase.PhoneCall, while IRecordBase.Group maps to the separate second group
    ''' further down.
    ''' </summary>
    Public Property Group() As PhoneCallRecord Implements IRecordBase.PhoneCall
        Get
            Return Me._group
        End Get
        Set(ByVal Value As PhoneCallRecord)
            ' Lane follows the group's PrimaryKey, or 0 when the group is cleared. Setting Lane
            ' afterwards overrides this, and Lane's own setter does not mark the record dirty.
            Me._group = Value
            If Value Is Nothing Then
                Me._lane = 0
            Else
                Me._lane = Value.PrimaryKey
            End If

            Me._isModified = True
        End Set
    End Property
    Private _group As PhoneCallRecord

    Public Property Period() As Integer
        Get
            Return Me._period
        End Get
        Set(ByVal Value As Integer)
            Me._period = Value
        End Set
    End Property
    Private _period As Integer

    Public Property Teacher() As Page3
        Get
            Return Me._teacher
        End Get
        Set(ByVal Value As Page3)
            ' Period follows the teacher's PrimaryKey, or 0 when the teacher is cleared. Setting Period
            ' afterwards overrides this without marking the record dirty.
            Me._teacher = Value
            If Value Is Nothing Then
                Me._period = 0
            Else
                Me._period = Value.PrimaryKey
            End If

            Me._isModified = True
        End Set
    End Property
    Private _teacher As Page3

    Public Property StartSlot() As Byte
        Get
            Return Me._startSlot
        End Get

        Set(ByVal Value As Byte)
            Me._startSlot = Value
            Me._isModified = True
        End Set
    End Property
    Private _startSlot As Byte

    ''' <summary>
    ''' StartTime and StartSlot share _startSlot, and TextHelper converts between a slot and a
    ''' DateTime in both directions.
    ''' </summary>
    Public Property StartTime() As DateTime
        Get
            Return TextHelper.SlotToTime(Me._startSlot)
        End Get
        Set(ByVal Value As DateTime)
            Me._startSlot = TextHelper.TimeToSlot(Value)
            Me._isModified = True
        End Set
    End Property

    Public Property EndSlot() As Byte
        Get
            Return Me._endSlot
        End Get

        Set(ByVal Value As Byte)
            Me._endSlot = Value
            Me._isModified = True
        End Set
    End Property
    Private _endSlot As Byte

    Public Property DurationMinutes() As Byte
        Get
            ' Each slot is 15 minutes, so start 36 and end 40 give 4 × 15 = 60. An end before the
            ' start reads as 0, a span of more than 17 slots (over 255 minutes) as 255.
            Return TextHelper.SpanMinutes(Me._startSlot, Me._endSlot)
        End Get

        Set(ByVal Value As Byte)
            ' Minutes are cut to whole slots: 50 gives 3 slots, which reads back as 45. This
            ' setter leaves _isModified unchanged.
            Me._endSlot = Me._startSlot + CByte(System.Math.Truncate(Value / 15))
        End Set
    End Property

    Public Property EndTime() As DateTime
        Get
            Return TextHelper.SlotToTime(Me._endSlot)
        End Get
        Set(ByVal Value As DateTime)
            Me._endSlot = TextHelper.TimeToSlot(Value)
            Me._isModified = True
        End Set
    End Property

    Public Property NeedsReview() As Boolean
        Get
            Return Me._needsReview
        End Get
        Set(ByVal Value As Boolean)
            Me._needsReview = Value
            Me._isModified = True
        End Set
    End Property

    Private _needsReview As Boolean

    Public Property IsFixed() As Boolean
        Get
            Return Me._isFixed
        End Get
        Set(ByVal Value As Boolean)
            Me._isFixed = Value
            Me._isModified = True
        End Set
    End Property

    Private _isFixed As Boolean

    ''' <summary>
    ''' This member and the next four work on _startSlot2 and _endSlot2. Code holding the record as
    ''' IRecordBase therefore sees different slots from the public StartSlot and EndSlot.
    ''' </summary>
    Private Property IRecordBase_StartSlot() As Byte _
        Implements IRecordBase.StartSlot
        Get
            Return Me._startSlot2
        End Get
        Set(ByVal Value As Byte)
            Me._startSlot2 = Value
            Me._isModified = True
        End Set
    End Property
    Private _startSlot2 As Byte

    Private Property IRecordBase_StartTime() As DateTime _
            Implements IRecordBase.StartTime
        Get
            Return TextHelper.SlotToTime(Me._startSlot2)
        End Get
        Set(ByVal Value As DateTime)
            Me._startSlot2 = TextHelper.TimeToSlot(Value)
            Me._isModified = True
        End Set
    End Property

    Private Property IRecordBase_EndSlot() As Byte _
           Implements IRecordBase.EndSlot
        Get
            Return Me._endSlot2
        End Get

        Set(ByVal Value As Byte)
            Me._endSlot2 = Value
            Me._isModified = True
        End Set
    End Property
    Private _endSlot2 As Byte

    Private Property IRecordBase_EndTime() As DateTime _
                 Implements IRecordBase.EndTime
        Get
            Return TextHelper.SlotToTime(Me._endSlot2)
        End Get
        Set(ByVal Value As DateTime)
            Me._endSlot2 = TextHelper.TimeToSlot(Value)
            Me._isModified = True
        End Set
    End Property

    Private Property IRecordBase_DurationMinutes() As Byte _
         Implements IRecordBase.DurationMinutes
        Get
            Return TextHelper.SpanMinutes(Me._startSlot2, Me._endSlot2)
        End Get

        Set(ByVal Value As Byte)
            ' Uses the same cut to whole 15-minute slots as the public DurationMinutes, on the
            ' second slot pair. The Byte sum throws OverflowException if the start slot plus the
            ' slot count passes 255.
            Me._endSlot2 = Me._startSlot2 + CByte(System.Math.Truncate(Value / 15))
        End Set
    End Property

    ''' <summary>
    ''' Mirrors the public Teacher setter, but stores the period id in _period2 for the interface
    ''' view.
    ''' </summary>
    Private Property IRecordBase_Teacher() As Page3 _
           Implements IRecordBase.Teacher
        Get
            Return Me._teacher2
        End Get
        Set(ByVal Value As Page3)
            Me._teacher2 = Value
            If Value Is Nothing Then
                Me._period2 = 0
            Else
                Me._period2 = Value.PrimaryKey
            End If
            Me._isModified = True
        End Set
    End Property
    Private _teacher2 As Page3

    Private Property IRecordBase_Group() As PhoneCallRecord _
           Implements IRecordBase.Group
        Get
            Return Me._group2
        End Get
        Set(ByVal Value As PhoneCallRecord)
            Me._group2 = Value
            If Value Is Nothing Then
                Me._lane2 = 0
            Else
                Me._lane2 = Value.PrimaryKey
            End If
            Me._isModified = True
        End Set
    End Property
    Private _group2 As PhoneCallRecord

    ''' <summary>
    ''' Reading divides cents by 100, so 1250 gives 12.5. Writing multiplies by 100 and converts
    ''' with Convert.ToInt16, which rounds half to even, so 12.345 becomes 1234 cents. Amounts above
    ''' 327.67 or below -327.68 throw OverflowException.
    ''' </summary>
    Private Property Cost(Optional ByVal account As Account = Nothing) As Decimal _
          Implements IRecordBase.Cost
        Get
            Return Me._costCents / 100
        End Get
        Set(ByVal Value As Decimal)
            Me._costCents = Convert.ToInt16(Value * 100)
            Me._isModified = True
        End Set
    End Property

    Private _costCents As Short

    ''' <summary>
    ''' Uses the same cents conversion and range as Cost, on _feeCents.
    ''' </summary>
    Private Property Fee(Optional ByVal account As Account = Nothing) As Decimal _
            Implements IRecordBase.Fee
        Get
            Return Me._feeCents / 100
        End Get
        Set(ByVal Value As Decimal)
            Me._feeCents = Convert.ToInt16(Value * 100)
            Me._isModified = True
        End Set
    End Property
    Private _feeCents As Short

    Public Property Level() As Priority Implements IRecordBase.Level
        Get
            Return Priority.Low
        End Get
        Set(ByVal Value As Priority)


        End Set
    End Property

    Public Property Urgency() As Priority Implements IRecordBase.Urgency
        Get
            Return Priority.Low
        End Get
        Set(ByVal Value As Priority)


        End Set
    End Property

    ''' <summary>
    ''' Assigning Subject overwrites Span. For that reason, Build sets Span after Subject to keep
    ''' the value copied from the meeting.
    ''' </summary>
    Private Property Subject(Optional ByVal account As Account = Nothing) As Category

        Get
            Return Me._subject
        End Get
        Set(ByVal Value As Category)


            ' Span follows the subject's PrimaryKey, or 0 when the subject is cleared.
            Me._subject = Value
            If Value Is Nothing Then
                Me._spanId = 0
            Else
                Me._spanId = Value.PrimaryKey
            End If

            Me._isModified = True
        End Set
    End Property
    Private _subject As Category

    ''' <summary>
    ''' ResolveAttendance and ApplySpecialReplace set this to record whether the entry was matched
    ''' into a session without conflict.
    ''' </summary>
    Public Property IsAttached() As Boolean

        Get
            Return Me._isAttached
        End Get
        Set(ByVal Value As Boolean)
            Me._isAttached = Value
        End Set
    End Property
    Private _isAttached As Boolean

    Public Property Attachment() As Attachment

        Get
            Return Me._attachment
        End Get
        Set(ByVal Value As Attachment)
            Me._attachment = Value
        End Set
    End Property
    Private _attachment As Attachment

    ''' <summary>
    ''' Only seven kinds have a label. Other, and every kind from Substitute to Excused, fall
    ''' through to Case Else.
    ''' </summary>
    Public ReadOnly Property KindLabel() As String
        Get
            Select Case Me._kind
                Case SessionType.StudentCancelled
                    Return EmbeddedStrings.ReadString(24041)
                Case SessionType.TeacherCancelled
                    Return EmbeddedStrings.ReadString(24084)
                Case SessionType.NoShowCalledLate
                    Return EmbeddedStrings.ReadString(24127)
                Case SessionType.TeacherAbsent
                    Return EmbeddedStrings.ReadString(24188)
                Case SessionType.Attended
                    Return EmbeddedStrings.ReadString(24215)
                Case SessionType.SubsequentCancel
                    Return EmbeddedStrings.ReadString(14726)
                Case SessionType.SpecialReplace
                    Return EmbeddedStrings.ReadString(24240)
                Case Else
                    Return ""
            End Select
        End Get
    End Property

    Public ReadOnly Property IsLoaded() As Boolean Implements IRecordBase.IsLoaded
        Get
            Return Me._isLoaded
        End Get
    End Property
    Private _isLoaded As Boolean

#Region " functions "
    ''' <summary>
    ''' Deletion takes precedence over insert and update. The early exit needs all three flags to be
    ''' False, so reaching the update branch means _isModified is True and a command text is always
    ''' built. Field values are concatenated into the text: Booleans go through VB string
    ''' conversion, and cents are widened to Integer.
    ''' </summary>
    Public Sub Save(ByVal connectionString As String)

        If Not (Me._isModified) And Not (Me._isNew) And Not (Me._isDeleted) Then Exit Sub

        Dim oledbConnection As New System.Data.OleDb.OleDbConnection(connectionString)
        Dim s As String = ""

        Try

            oledbConnection.Open()

            If Me._isDeleted Then
                s = EmbeddedStrings.ReadString(24271) & Me._id

            Else

                If Me._isNew Then
                    s = EmbeddedStrings.ReadString(24350) & _
                            Me._date.ToString(EmbeddedStrings.ReadString(9123)) & EmbeddedStrings.ReadString(5147) & _
                            CStr(Me._kind) & EmbeddedStrings.ReadString(5130) & _
                            Me._version & EmbeddedStrings.ReadString(5130) & _
                            Me._lane & EmbeddedStrings.ReadString(5130) & _
                            Me._period & EmbeddedStrings.ReadString(5130) & _
                            Me._startSlot & EmbeddedStrings.ReadString(5130) & _
                            Me._endSlot & EmbeddedStrings.ReadString(5130) & _
                            Me._needsReview & EmbeddedStrings.ReadString(5130) & _
                            Me._isFixed & EmbeddedStrings.ReadString(5130) & _
                            Me._startSlot2 & EmbeddedStrings.ReadString(5130) & _
                            Me._endSlot2 & EmbeddedStrings.ReadString(5130) & _
                            Me._period2 & EmbeddedStrings.ReadString(5130) & _
                            Me._lane2 & EmbeddedStrings.ReadString(5130) & _
                            CInt(Me._costCents) & EmbeddedStrings.ReadString(5130) & _
                            CInt(Me._feeCents) & EmbeddedStrings.ReadString(5130) & _
                            Me._spanId & EmbeddedStrings.ReadString(11476)

                Else
                    If Me._isModified Then


                        s = EmbeddedStrings.ReadString(24776) & Me._date.ToString(EmbeddedStrings.ReadString(9123)) & _
                          EmbeddedStrings.ReadString(24857) & CStr(Me._kind) & _
                          EmbeddedStrings.ReadString(23109) & Me._version & _
                          EmbeddedStrings.ReadString(24888) & Me._lane & _
                          EmbeddedStrings.ReadString(24915) & Me._period & _
                          EmbeddedStrings.ReadString(24940) & Me._startSlot & _
                          EmbeddedStrings.ReadString(24965) & Me._endSlot & _
                          EmbeddedStrings.ReadString(24992) & Me._needsReview & _
                          EmbeddedStrings.ReadString(25013) & Me._isFixed & _
                          EmbeddedStrings.ReadString(25038) & Me._startSlot2 & _
                          EmbeddedStrings.ReadString(25069) & Me._endSlot2 & _
                          EmbeddedStrings.ReadString(25102) & Me._period2 & _
                          EmbeddedStrings.ReadString(25133) & Me._lane2 & _
                          EmbeddedStrings.ReadString(25164) & CInt(Me._costCents) & _
                          EmbeddedStrings.ReadString(25187) & CInt(Me._feeCents) & _
                          EmbeddedStrings.ReadString(25208) & Me._spanId & _
                          EmbeddedStrings.ReadString(25245) & Me._id

                    End If
                End If

            End If

            Dim oledbCommand As New System.Data.OleDb.OleDbCommand(s, oledbConnection)

            Dim i As Integer
            Dim lastid As Integer

            ' i is the number of rows the command affected, and only exactly one counts as
            ' success.
            i = oledbCommand.ExecuteNonQuery()

            ' The same command object then runs a second statement on the still open connection,
            ' and its scalar result is taken as the id. It replaces _id only when the record had
            ' none, so updates and deletes keep their id.
            oledbCommand.CommandText = EmbeddedStrings.ReadString(2395)
            lastid = CInt(oledbCommand.ExecuteScalar())

            ' On any other row count the flags stay set, so the next Save issues the same
            ' statement again.
            If i = 1 Then
                If Me._id <= 0 Then
                    Me._id = lastid
                End If
                Me._isModified = False
                Me._isNew = False
            Else

            End If

        Catch ex As Exception
            ' Errors are shown to the user in a message box and are not rethrown. The flags stay
            ' as they were.
            Dim result As MsgBoxResult = MsgBox(EmbeddedStrings.ReadString(25272) & ex.Message, MsgBoxStyle.Critical)
        Finally
            If oledbConnection.State = ConnectionState.Open Then
                oledbConnection.Close()
            End If

        End Try
    End Sub

    ''' <summary>
    ''' Returns the room account's FullName, or an empty string when Room is unset.
    ''' </summary>
    Public Overrides Function ToString() As String Implements IRecordBase.ToString
        If Not Me._room Is Nothing Then
            Return Me._room.FullName
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Clears only _isModified. _isNew is left alone, so Save would still insert a new record.
    ''' </summary>
    Friend Sub ClearDirty()
        Me._isModified = False
    End Sub

    ''' <summary>
    ''' Copies backing fields directly, so no setter runs. Target's _isModified, _isNew and Outcome
    ''' are untouched. Version, Lane, Period and Span come from source rather than being derived
    ''' from Room, Group, Teacher or Subject. A Nothing argument on either side makes the call do
    ''' nothing.
    ''' </summary>
    Shared Sub CopyValues(ByVal target As AttendanceRecord2, ByVal source As AttendanceRecord2)
        If target Is Nothing Or source Is Nothing Then
            Exit Sub
        End If
        With target

            ._isFixed = source._isFixed
            ._kind = source._kind
            ._date = source._date

            ._endSlot = source._endSlot
            ._id = source._id
            ._isAttached = source._isAttached

            ._attachment = source._attachment

            ._feeCents = source._feeCents

            ._endSlot2 = source._endSlot2
            ._spanId = source._spanId
            ._costCents = source._costCents
            ._startSlot2 = source._startSlot2
            ._period2 = source._period2

            ._lane2 = source._lane2
            ._room = source._room

            ._needsReview = source._needsReview
            ._startSlot = source._startSlot
            ._version = source._version
            ._teacher2 = source._teacher2
            ._period = source._period
            ._lane = source._lane
            ._group2 = source._group2
            ._isLoaded = target._isLoaded

        End With

    End Sub

    ''' <summary>
    ''' Delegates entirely to KeyedItem.Clone. CopyValues is the shared member here that copies
    ''' fields between two existing records.
    ''' </summary>
    Public Overrides Function Clone() As Object Implements IRecordBase.Clone
        Return MyBase.Clone()
    End Function

    ''' <summary>
    ''' Builds a new enabled, Attended meeting from source's public slots, teacher, group, room,
    ''' cost, fee and subject, tied to session through CurrentStudent. A Nothing source throws when
    ''' its first property is read.
    ''' </summary>
    Shared Function CopyWithSession(ByVal source As AttendanceRecord2, _
                                                  ByVal session As AttendanceRecord4) As AttendanceRecord5
        Dim meeting As New AttendanceRecord5
        With meeting

            .CurrentStudent = session

            .Owner = source.Room
            .PeriodPage = source.Teacher
            .StartSlot = source.StartSlot
            .EndSlot = source.EndSlot

            .Cost(Nothing) = source.Cost(Nothing)
            .Fee(Nothing) = source.Fee(Nothing)
            .Course = source.Group

            .PeriodCategory(Nothing) = source.Subject(Nothing)

            .Status(Nothing) = AttendanceRecord4.AttendanceStatusEnum.Attended

            .IsEnabled = True

        End With
        Return meeting

    End Function

    ''' <summary>
    ''' Returns Nothing when session is Nothing, or when the argument the chosen kind needs is
    ''' missing. Cancel kinds need cancelled, SpecialReplace needs both groups and Attended needs
    ''' attended. TeacherAbsent, Other and unlisted kinds keep only Date and Kind. The result is new
    ''' and modified, so Save would insert it.
    ''' </summary>
    Shared Function Build(ByVal session As AttendanceRecord4, _
                                                  ByVal newKind As SessionType, _
                                                  Optional ByVal cancelled As AttendanceRecord5 = Nothing, _
                                                  Optional ByVal attended As AttendanceRecord5 = Nothing, _
                                                  Optional ByVal firstGroup As PhoneCallRecord = Nothing, _
                                                  Optional ByVal secondGroup As PhoneCallRecord = Nothing) As AttendanceRecord2
        If session Is Nothing Then
            Return Nothing
        End If
        Dim record As New AttendanceRecord2
        With record
            .[Date] = session.Date
            .Kind = newKind

            .NeedsReview = False
            .IsAttached = False
            Select Case CType(newKind, Byte)
                Case SessionType.StudentCancelled, SessionType.TeacherCancelled, SessionType.NoShowCalledLate, SessionType.SubsequentCancel
                    If cancelled Is Nothing Then
                        Return Nothing
                    End If
                    ' Teacher, Group and Room are assigned before Period, Lane and Version because
                    ' their setters derive those ids, and the later lines restore the ids stored
                    ' on the meeting. With a teacher key of 12 and cancelled.Period of 15, Period
                    ' ends as 15.
                    .Teacher = cancelled.PeriodPage
                    .Period = cancelled.Period
                    .Group = cancelled.Course
                    .Lane = cancelled.Lane

                    .StartSlot = cancelled.StartSlot
                    .EndSlot = cancelled.EndSlot

                    .Room = cancelled.Owner
                    .Version = cancelled.Version

                Case SessionType.SpecialReplace
                    If firstGroup Is Nothing OrElse secondGroup Is Nothing Then
                        Return Nothing
                    End If
                    ' The first group goes to the public Group and Lane, and the second to the
                    ' IRecordBase pair. ApplySpecialReplace later moves entries from the first
                    ' lane to the second.
                    .Group = firstGroup
                    .Lane = firstGroup.PrimaryKey

                    .IRecordBase_Group = secondGroup
                    .IRecordBase_Lane = secondGroup.PrimaryKey

                Case SessionType.Attended
                    If attended Is Nothing Then
                        Return Nothing
                    End If
                    .Room = attended.Owner
                    .Version = attended.Version
                    .Fee(Nothing) = attended.Fee(Nothing)
                    .Urgency = attended.Urgency
                    ' Span is set after Subject for the same reason; otherwise Span would be left
                    ' at the subject's key.
                    .Subject(Nothing) = attended.PeriodCategory(Nothing)
                    .Span = attended.Span
                    .Cost(Nothing) = attended.Cost(Nothing)
                    .Level = attended.Level

                    .StartSlot = attended.StartSlot
                    .EndSlot = attended.EndSlot


                    .Teacher = attended.PeriodPage
                    .Period = attended.Period

                    .Group = attended.Course
                    .Lane = attended.Lane

                Case SessionType.TeacherAbsent

                Case SessionType.Other

            End Select
        End With
        Return record
    End Function

    ''' <summary>
    ''' Returns the matched or created session entry. It returns Nothing when the record already
    ''' needs review, a check fails, there is no match, or the kind creates nothing. Setting
    ''' NeedsReview along the way also marks the record modified through that property's setter.
    ''' </summary>
    Function ResolveAttendance(ByVal session As AttendanceRecord4) As Object
        If session Is Nothing Then Return Nothing

        Dim newstatus As AttendanceRecord4.AttendanceStatusEnum
        ' Kinds not named here leave newstatus at the enum's default value, and only the cancel
        ' branch below reads it.
        Select Case Me.Kind
            Case SessionType.StudentCancelled
                newstatus = AttendanceRecord4.AttendanceStatusEnum.StudentCancelled
            Case SessionType.TeacherCancelled
                newstatus = AttendanceRecord4.AttendanceStatusEnum.TeacherCancelled
            Case SessionType.NoShowCalledLate
                newstatus = AttendanceRecord4.AttendanceStatusEnum.NoShowCalledLate
            Case SessionType.SubsequentCancel
                newstatus = AttendanceRecord4.AttendanceStatusEnum.SubsequentCancel
            Case SessionType.SpecialReplace

            Case SessionType.TeacherAbsent

            Case SessionType.Attended
                newstatus = AttendanceRecord4.AttendanceStatusEnum.Attended
        End Select
        Dim oResult As Object = Nothing
        ' A record already flagged for review is returned as it is, before IsAttached is reset.
        If Me.NeedsReview Then Return Nothing

        Me.IsAttached = False
        Dim found As ISchedulable = Nothing
        Select Case Me.Kind
            Case SessionType.StudentCancelled, _
                    SessionType.TeacherCancelled, _
                    SessionType.NoShowCalledLate, _
                    SessionType.SubsequentCancel
                ' Cancel kinds need an existing entry in the session, and that entry's status is
                ' changed in place.
                found = Me.FindExisting(session, False, 0)
                If found Is Nothing Then Return Nothing

                If Not Me.ApplyStatus(found, newstatus) Then
                    Return Nothing
                End If
                ' Unlike the Attended branch, found is returned here even when FindMatch reports a
                ' conflict, and only IsAttached tells the two cases apart. When the session itself
                ' was not loaded, the match is kept but flagged for review.
                If TypeOf found Is AttendanceRecord5 Then
                    Dim cdm As AttendanceRecord5 = CType(found, AttendanceRecord5)
                    cdm.CurrentEnrollment = Me
                    Me.Outcome = session.FindMatch(cdm)
                    If Me.Outcome <> TextHelper.ComparisonResult.None Then
                        Me.IsAttached = False
                        Me.NeedsReview = False
                    Else
                        Me.IsAttached = True
                        Me.NeedsReview = Not (session.IsLoaded)
                    End If

                End If
                oResult = found
            Case SessionType.Attended

                Dim tmpDate As DateTime = session.Date
                ' All four ids must be positive. For example, StartSlot 0 ends here with Nothing,
                ' and the record is neither attached nor flagged.
                If Not (Me.Version > 0 AndAlso Me.Period > 0 AndAlso Me.Lane > 0 AndAlso Me.StartSlot > 0) Then
                    Me.IsAttached = False
                    Me.NeedsReview = False
                    Return Nothing
                End If

                ' The new meeting copies the public field set, not the IRecordBase second set, and
                ' is marked Archived in Slot.
                Dim m As New AttendanceRecord5
                m.Fee(Nothing) = Me.Fee(Nothing)
                m.Urgency = Me.Urgency
                m.CurrentStudent = session
                m.Sequence = session.PrimaryKey
                m.IsEnabled = True
                m.CurrentEnrollment = Me

                m.EndSlot = Me.EndSlot

                m.PeriodCategory(Nothing) = Me.Subject(Nothing)
                m.Span = Me.Span
                m.Status(Nothing) = AttendanceRecord4.AttendanceStatusEnum.Attended
                m.Cost(Nothing) = Me.Cost(Nothing)
                m.Level = Me.Level
                m.StartSlot = Me.StartSlot
                m.Owner = Me.Room
                m.Version = Me.Version
                m.PeriodPage = Me.Teacher
                m.Period = Me.Period
                m.Course = Me.Group
                m.Lane = Me.Lane
                m.Slot = AttendanceRecord4.AttendanceFlags.Archived

                ' The meeting is passed to session.TryAddItem only when FindMatch reports None. On
                ' any other result it is dropped and Nothing is returned.
                Me.Outcome = session.FindMatch(m)
                If Me.Outcome <> TextHelper.ComparisonResult.None Then
                    Me.IsAttached = False
                    Me.NeedsReview = False
                    Return Nothing
                Else
                    Me.IsAttached = True
                    Me.NeedsReview = Not (session.IsLoaded)
                    session.TryAddItem(m)
                End If

                oResult = m

            ' TeacherAbsent and Other do nothing and return Nothing. SpecialReplace changes the
            ' session's entries and also returns Nothing.
            Case SessionType.TeacherAbsent
            Case SessionType.Other
            Case SessionType.SpecialReplace
                Me.ApplySpecialReplace(session)
        End Select
        ' NeedsReview is checked after the branch has run, so a record left for review because the
        ' session was not loaded also calls MarkDirty.
        If Me.NeedsReview Then
            Me.MarkDirty()
        End If
        Return oResult
    End Function

    ''' <summary>
    ''' Scans session.Entries in order and returns the first ISchedulable entry, other than an
    ''' AttendanceRecord, whose Period, StartSlot and Version all equal this record's public values.
    ''' It returns Nothing when there is no such entry or Entries is Nothing.
    ''' </summary>
    Private Function FindExisting(ByVal session As AttendanceRecord4, ByVal strict As Boolean, Optional ByVal index As Integer = 0) As ISchedulable
        If session Is Nothing OrElse session.Entries Is Nothing Then
            Return Nothing
        End If

        Dim msfound As ISchedulable
        Dim m As IRecordBase
        For Each m In session.Entries
            If Not TypeOf m Is ISchedulable Then Continue For
            If TypeOf m Is AttendanceRecord Then Continue For
            msfound = CType(m, ISchedulable)


            If strict Then
                If msfound.Period <> Me.Period Then Continue For
                If msfound.StartSlot <> Me.StartSlot Then Continue For

            Else
                If msfound.Period <> Me.Period Then Continue For
                If msfound.StartSlot <> Me.StartSlot Then Continue For

            End If
            If msfound.Version = Me.Version Then
                Return msfound
            End If
        Next
        Return Nothing
    End Function


    ''' <summary>
    ''' Only an AttendanceRecord5 target has its status set and gives True. Any other target gives
    ''' False, which makes ResolveAttendance return Nothing.
    ''' </summary>
    Private Function ApplyStatus(ByVal target As ISchedulable, _
                                                   ByVal newStatus As AttendanceRecord4.AttendanceStatusEnum) As Boolean
        If target Is Nothing Then Return False


        Select Case True
            Case TypeOf target Is AttendanceRecord5
                Dim m As AttendanceRecord5 = CType(target, AttendanceRecord5)
                m.Status(Nothing) = newStatus
                Return True
            Case TypeOf target Is AttendanceRecord
        End Select

        Return False
    End Function

    ''' <summary>
    ''' Points every session entry whose Lane equals this record's Lane at the group held through
    ''' IRecordBase.Group. It
    ''' requires Kind SpecialReplace, a Group and a positive Lane. IsAttached and NeedsReview are
    ''' reset before the Lane and entries checks.
    ''' </summary>
    Private Sub ApplySpecialReplace(ByVal session As AttendanceRecord4)
        If session Is Nothing Then Exit Sub
        If Me.Kind <> SessionType.SpecialReplace Then Exit Sub

        If Me.Group Is Nothing Then

            Exit Sub
        End If
        If Me.Group Is Nothing Then

            Exit Sub
        End If

        ' The old lane comes from the public pair and the new lane from the IRecordBase pair,
        ' matching how Build stores the two groups.
        Dim schID As Integer = Me.Lane
        Dim mtID As Integer = Me.IRecordBase_Lane
        Dim originalscheduleforthismeeting As PhoneCallRecord = Me.Group
        Dim theschedule As PhoneCallRecord = Me.IRecordBase_Group
        Me.IsAttached = False
        Me.NeedsReview = False
        If schID <= 0 OrElse mtID <= 0 Then Exit Sub
        If session.Entries Is Nothing Then Exit Sub
        Dim performreplace As Boolean = False
        Dim tmpmeetinglist As New DependencyCollection
        ' Each entry on the old lane is moved to the new group and lane and remembered before
        ' FindMatch runs on it. Take entries A, B and C on lane 7 moving to lane 9: if A matches
        ' None and B does not, both A and B go back to the original group and lane 7. C is never
        ' touched, and Outcome keeps B's result.
        For Each m As IRecordBase In session.Entries
            If m Is Nothing OrElse m.Lane <> schID Then Continue For

            m.Group = theschedule
            m.Lane = mtID
            tmpmeetinglist.AddUnique(m)
            Dim tmpstate As TextHelper.ComparisonResult = session.FindMatch(m)
            If tmpstate <> TextHelper.ComparisonResult.None Then
                performreplace = True
                Me.Outcome = tmpstate
                Exit For
            End If
        Next
        If performreplace Then
            For Each m As IRecordBase In tmpmeetinglist
                m.Group = originalscheduleforthismeeting
                m.Lane = schID
            Next
        Else
            ' With no conflict, every moved entry stays moved and the record counts as attached.
            Me.IsAttached = True
            Me.NeedsReview = Not (session.IsLoaded)
        End If

    End Sub


#End Region
End Class
