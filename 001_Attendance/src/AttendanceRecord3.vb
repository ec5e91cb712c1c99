''' <summary>
''' Holds one attendance row keyed by _id and tracks whether it must be inserted, updated or
''' deleted. It stores its own student id, session id, mark, weight, homeroom status, markers and
''' confirmed flag, and their setters (except the SessionId auto-property) set _isModified so the
''' next Save writes them. Many other interface properties are read through the linked Enrollment
''' object, ignore assignments, and give a default when no enrollment is set. Records are built
''' empty, for an account (which also sets SessionId), or from a data reader. Save then runs one
''' OleDb command chosen by the flags and clears the dirty flags only when exactly one row is
''' affected.
''' </summary>
Public Class AttendanceRecord3
    Inherits KeyedItem(Of AttendanceRecord3)
    Implements IAttendanceRecord


    ''' <summary>
    ''' A record made this way starts new and dirty, so its first Save takes the insert branch.
    ''' </summary>
    Public Sub New()
        _isNew = True
        _isModified = True
    End Sub

    ''' <summary>
    ''' Assigning through Owner also copies the account's PrimaryKey into SessionId; the flags are
    ''' then set so the first Save inserts.
    ''' </summary>
    Public Sub New(ByVal pAccount As Account)
        Owner = pAccount
        _isNew = True
        _isModified = True
    End Sub

    ''' <summary>
    ''' Fills the record from a database row. A column is copied only when its value has exactly the
    ''' expected type, so DBNull or another type leaves the field's default. The first exception
    ''' ends reading, and the remaining fields keep their defaults. Unlike the other constructors,
    ''' this one does not touch _isNew or _isModified.
    ''' </summary>
    Public Sub New(ByVal reader As IDataReader, Optional ByVal bHasStatusFields As Boolean = False)
        Try
            If (TypeOf (reader.Item(EmbeddedStrings.ReadString(23563))) Is Integer) Then _id = CInt(reader.Item(EmbeddedStrings.ReadString(23563)))
            If (TypeOf (reader.Item(EmbeddedStrings.ReadString(22014))) Is Integer) Then _studentId = CInt(reader.Item(EmbeddedStrings.ReadString(22014)))
            ' _SessionId is the hidden backing field of the auto-implemented SessionId property,
            ' so writing it here goes around the property.
            If (TypeOf (reader.Item(EmbeddedStrings.ReadString(1559))) Is Integer) Then _SessionId = CInt(reader.Item(EmbeddedStrings.ReadString(1559)))
            If (TypeOf (reader.Item(EmbeddedStrings.ReadString(23572))) Is Short) Then _mark = CShort(reader.Item(EmbeddedStrings.ReadString(23572)))
            If (TypeOf (reader.Item(EmbeddedStrings.ReadString(23583))) Is Short) Then _weight = CShort(reader.Item(EmbeddedStrings.ReadString(23583)))

            ' The flag picks which of two column-name sets supplies the homeroom status, markers
            ' and confirmed values; the Byte columns are cast straight to the enum types.
            If (bHasStatusFields) Then
                If (TypeOf (reader.Item(EmbeddedStrings.ReadString(23592))) Is Byte) Then _homeroomStatus = CType(reader.Item(EmbeddedStrings.ReadString(23592)), AttendanceRecord4.AttendanceStatusEnum)
                If (TypeOf (reader.Item(EmbeddedStrings.ReadString(23663))) Is Byte) Then _markers = CType(reader.Item(EmbeddedStrings.ReadString(23663)), AttendanceRecord4.AttendanceFlags)
                If (TypeOf (reader.Item(EmbeddedStrings.ReadString(23728))) Is Boolean) Then _isConfirmed = CType(reader.Item(EmbeddedStrings.ReadString(23728)), Boolean)
            Else
                If (TypeOf (reader.Item(EmbeddedStrings.ReadString(17210))) Is Byte) Then _homeroomStatus = CType(reader.Item(EmbeddedStrings.ReadString(17210)), AttendanceRecord4.AttendanceStatusEnum)
                If (TypeOf (reader.Item(EmbeddedStrings.ReadString(14974))) Is Byte) Then _markers = CType(reader.Item(EmbeddedStrings.ReadString(14974)), AttendanceRecord4.AttendanceFlags)
                If (TypeOf (reader.Item(EmbeddedStrings.ReadString(17427))) Is Boolean) Then _isConfirmed = CType(reader.Item(EmbeddedStrings.ReadString(17427)), Boolean)
            End If
        Catch ex As Exception
        End Try
    End Sub

#Region "Fields and Properties"

    ''' <summary>
    ''' -1 marks a record with no database key yet; Save replaces any value of 0 or less with the
    ''' scalar it reads after its command.
    ''' </summary>
    Private _id As Integer = -1

    ''' <summary>
    ''' Kept in step with Enrollment by that property's setter, but StudentId can also be set alone,
    ''' and then the two need not agree.
    ''' </summary>
    Private _studentId As Integer = 0

    Private _enrollment As AttendanceRecord = Nothing

    ''' <summary>
    ''' Auto-implemented, so its backing field is _SessionId; the reader constructor and Owner write
    ''' that field directly, and setting this property does not mark the record modified.
    ''' </summary>
    Public Property SessionId As Integer = -1 Implements IAttendanceRecord.SessionId

    ''' <summary>
    ''' Mark and weight are stored as hundredths in a Short, so the public values range from -327.68
    ''' to 327.67 with two decimals.
    ''' </summary>
    Private _mark As Short = 0
    Private _weight As Short = 0

    Private _homeroomStatus As AttendanceRecord4.AttendanceStatusEnum

    Private _markers As AttendanceRecord4.AttendanceFlags
    Private _isConfirmed As Boolean

    Private _owner As Account

    ''' <summary>
    ''' Returns the owner's FullName, or an empty string when no owner is set; SessionName returns
    ''' the same value.
    ''' </summary>
    Public Overrides Function ToString() As String
        If (Not _owner Is Nothing) Then Return _owner.FullName
        Return ""
    End Function

    Public Overrides ReadOnly Property PrimaryKey() As Integer
        Get
            Return _id
        End Get
    End Property


#Region "Enrollment"
    Public Property StudentId() As Integer Implements IAttendanceRecord.StudentId
        Get
            Return _studentId
        End Get
        Set(ByVal Value As Integer)
            _studentId = Value
            _isModified = True
        End Set
    End Property

    Public Property Enrollment() As AttendanceRecord Implements IAttendanceRecord.Enrollment
        Get
            Return _enrollment
        End Get
        Set(ByVal value As AttendanceRecord)
            ' Keeps _studentId in step with the link: the enrollment's PrimaryKey, or 0 when
            ' cleared.
            _enrollment = value
            If (_enrollment Is Nothing) Then
                _studentId = 0
            Else
                _studentId = _enrollment.PrimaryKey
            End If
            _isModified = True
        End Set
    End Property

#End Region

#Region "Day"
    ''' <summary>
    ''' Derived from Enrollment.Session; assignments are ignored, so it changes only by setting
    ''' Enrollment.
    ''' </summary>
    Public Property Day() As AttendanceRecord4 Implements IAttendanceRecord.Day
        Get
            If (Enrollment IsNot Nothing) Then Return Enrollment.Session
            Return Nothing
        End Get
        Set(ByVal Value As AttendanceRecord4)
            'do nothing
        End Set
    End Property

    ''' <summary>
    ''' The PrimaryKey of Day, or 0 when there is no enrollment or session.
    ''' </summary>
    Public Property CodeId() As Integer Implements IAttendanceRecord.CodeId
        Get
            If (Day Is Nothing) Then Return 0
            Return Day.PrimaryKey
        End Get
        Set(ByVal Value As Integer)
            'do nothing
        End Set
    End Property

#End Region

#Region "Attendance Status"
    Public Property AttendanceDate() As DateTime Implements IAttendanceRecord.AttendanceDate
        Get
            ' With no enrollment the getter ends without a Return, so VB yields the type's
            ' default, here the zero DateTime; the other enrollment-backed getters without a final
            ' Return behave the same way, giving 0 or False.
            If (Enrollment IsNot Nothing) Then Return Enrollment.AttendanceDate
        End Get
        Set(ByVal value As DateTime)
            'do nothing
        End Set
    End Property

    Public Property AttendanceStatus() As Byte Implements IAttendanceRecord.AttendanceStatus
        Get
            If (Enrollment IsNot Nothing) Then Return Enrollment.Status
        End Get
        Set(ByVal value As Byte)
            'do nothing
        End Set
    End Property

    Public Property ReportedStatus() As Byte Implements IAttendanceRecord.ReportedStatus
        Get
            If (Enrollment IsNot Nothing) Then Return Enrollment.ReportedStatus
        End Get
        Set(ByVal value As Byte)
            'do nothing
        End Set
    End Property

    Public Property UpdateDate() As DateTime Implements IAttendanceRecord.UpdateDate
        Get
            If (Enrollment IsNot Nothing) Then Return Enrollment.UpdateDate
        End Get
        Set(ByVal value As DateTime)
            'do nothing
        End Set
    End Property

    Public Property UpdateStatus() As Byte Implements IAttendanceRecord.UpdateStatus
        Get
            If (Enrollment IsNot Nothing) Then Return Enrollment.UpdateStatus
        End Get
        Set(ByVal value As Byte)
            'do nothing
        End Set
    End Property

#End Region

#Region "Student"
    ''' <summary>
    ''' Assigning the owner also overwrites SessionId with the account's PrimaryKey, or with 0 when
    ''' cleared, and marks the record dirty.
    ''' </summary>
    Public Property Owner() As Account Implements IAttendanceRecord.Owner
        Get
            Return _owner
        End Get
        Set(ByVal value As Account)
            _owner = value
            If (_owner Is Nothing) Then
                _SessionId = 0
            Else
                _SessionId = _owner.PrimaryKey
            End If
            _isModified = True
        End Set
    End Property

    Public ReadOnly Property SessionName() As String Implements IAttendanceRecord.SessionName
        Get
            If (_owner IsNot Nothing) Then Return _owner.FullName
            Return ""
        End Get
    End Property
#End Region

    ''' <summary>
    ''' The account argument is not used. Example: setting 12.34 stores 1234 and reading divides
    ''' back to 12.34; CShort rounds a half to the even neighbour, so 12.345 stores 1234, and a
    ''' value outside the Short range throws OverflowException.
    ''' </summary>
    Public Property Mark(Optional ByVal pAccount As Account = Nothing) As Decimal Implements IAttendanceRecord.Mark
        Get
            Return CDec(_mark / 100)
        End Get
        Set(ByVal Value As Decimal)
            _mark = CShort(Value * 100)
            _isModified = True
        End Set
    End Property

    ''' <summary>
    ''' Maps to the enrollment's Level, with Priority.Low as the fallback; the empty setter discards
    ''' assignments. EndSlot does the same with Urgency.
    ''' </summary>
    Public Property StartSlot() As Priority Implements IAttendanceRecord.StartSlot
        Get
            If (Enrollment IsNot Nothing) Then Return Enrollment.Level
            Return Priority.Low
        End Get
        Set(ByVal Value As Priority)
        End Set
    End Property

    ''' <summary>
    ''' Same hundredths encoding and range as Mark; the account argument is ignored.
    ''' </summary>
    Public Property Weight(Optional ByVal pAccount As Account = Nothing) As Decimal Implements IAttendanceRecord.Weight
        Get
            Return CDec(_weight / 100)
        End Get
        Set(ByVal Value As Decimal)
            _weight = CShort(Value * 100)
            _isModified = True
        End Set
    End Property

    Public Property EndSlot() As Priority Implements IAttendanceRecord.EndSlot
        Get
            If (Enrollment IsNot Nothing) Then Return Enrollment.Urgency
            Return Priority.Low
        End Get
        Set(ByVal Value As Priority)
        End Set
    End Property

#Region "Homeroom Status"
    ''' <summary>
    ''' The account argument is ignored; StatusName and StatusText both read this same stored value.
    ''' </summary>
    Public Property HomeroomStatus(Optional ByVal pAccount As Account = Nothing) As AttendanceRecord4.AttendanceStatusEnum Implements IAttendanceRecord.HomeroomStatus
        Get
            Return _homeroomStatus
        End Get
        Set(ByVal Value As AttendanceRecord4.AttendanceStatusEnum)
            _homeroomStatus = Value
            _isModified = True
        End Set
    End Property

    Public ReadOnly Property StatusName() As String Implements IAttendanceRecord.StatusName
        Get
            Return AttendanceRecord4.StatusCode(HomeroomStatus())
        End Get
    End Property

    Public ReadOnly Property StatusText(Optional ByVal pAccount As Account = Nothing) As String Implements IAttendanceRecord.StatusText
        Get
            Return AttendanceRecord4.StatusText(_homeroomStatus, False)
        End Get
    End Property

    Public Property IsConfirmed() As Boolean Implements IAttendanceRecord.IsConfirmed
        Get
            Return _isConfirmed
        End Get
        Set(ByVal Value As Boolean)
            _isConfirmed = Value
            _isModified = True
        End Set
    End Property

    Public Property Markers() As AttendanceRecord4.AttendanceFlags Implements IAttendanceRecord.Markers
        Get
            Return _markers
        End Get
        Set(ByVal Value As AttendanceRecord4.AttendanceFlags)
            _markers = Value
            _isModified = True
        End Set
    End Property

    Public ReadOnly Property MarkerText() As String Implements IAttendanceRecord.MarkerText
        Get
            ' Appends one text piece for each flag bit that is set, in a fixed order, with no
            ' separator added here; an empty markers value gives an empty string.
            Dim ret_val As String = ""

            If ((_markers And AttendanceRecord4.AttendanceFlags.Dirty) <> 0) Then ret_val += EmbeddedStrings.ReadString(17507)
            If ((_markers And AttendanceRecord4.AttendanceFlags.Locked) <> 0) Then ret_val += EmbeddedStrings.ReadString(17534)
            If ((_markers And AttendanceRecord4.AttendanceFlags.None) <> 0) Then ret_val += EmbeddedStrings.ReadString(289)
            Return ret_val
        End Get
    End Property
#End Region

#Region "Contact related"
    ''' <summary>
    ''' This record holds no contact data: Contact is always Nothing, ContactId always -1, and
    ''' ContactName a fixed string.
    ''' </summary>
    Public Property Contact(Optional ByVal pAccount As Account = Nothing) As Category Implements IAttendanceRecord.Contact
        Get
            Return Nothing
        End Get
        Set(ByVal Value As Category)
            'do nothing
        End Set
    End Property

    Public ReadOnly Property ContactName() As String Implements IAttendanceRecord.ContactName
        Get
            Return EmbeddedStrings.ReadString(396)
        End Get
    End Property

    Public Property ContactId() As Integer Implements IAttendanceRecord.ContactId
        Get
            Return -1
        End Get
        Set(ByVal Value As Integer)
            'do nothing
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Update and PhoneCall come from the enrollment's Update and Course; their setters are empty.
    ''' </summary>
    Public Property Update() As GradeBook Implements IAttendanceRecord.Update
        Get
            If (Enrollment IsNot Nothing) Then Return Enrollment.Update
            Return Nothing
        End Get
        Set(ByVal value As GradeBook)

        End Set
    End Property

    ''' <summary>
    ''' Mirrors Enrollment.PageId; with no enrollment the default 0 is returned.
    ''' </summary>
    Public Property SectionId() As Integer Implements IAttendanceRecord.SectionId
        Get
            If (Enrollment IsNot Nothing) Then Return Enrollment.PageId
        End Get
        Set(ByVal Value As Integer)
            'do nothing
        End Set
    End Property

    Public Property PhoneCall() As PhoneCallRecord Implements IAttendanceRecord.PhoneCall
        Get
            If (Enrollment IsNot Nothing) Then Return Enrollment.Course
            Return Nothing
        End Get
        Set(ByVal value As PhoneCallRecord)

        End Set
    End Property

    Public Property AttendanceStatusId() As Integer Implements IAttendanceRecord.AttendanceStatusId
        Get
            If (Enrollment IsNot Nothing) Then Return Enrollment.AttendanceStatusId
        End Get
        Set(ByVal Value As Integer)
            'do nothing
        End Set
    End Property

    ''' <summary>
    ''' IsReported mirrors Enrollment.IsStored and IsArchived mirrors Enrollment.IsEnabled, both
    ''' False without an enrollment.
    ''' </summary>
    Public ReadOnly Property IsReported() As Boolean Implements IAttendanceRecord.IsReported
        Get
            If (Enrollment IsNot Nothing) Then Return Enrollment.IsStored
        End Get
    End Property

    Public Property IsArchived() As Boolean Implements IAttendanceRecord.IsArchived
        Get
            If (Enrollment IsNot Nothing) Then Return Enrollment.IsEnabled
        End Get
        Set(ByVal Value As Boolean)
            'do nothing
        End Set
    End Property

#End Region

#Region "Overrides"
    ''' <summary>
    ''' Hides rather than overrides the base Clone and forwards to it, so a call made through a
    ''' base-typed reference reaches the base member directly.
    ''' </summary>
    Public Shadows Function Clone() As Object
        Return MyBase.Clone()
    End Function

#Region "Save"
    Public Sub Save(ByVal connection_string As String) Implements IAttendanceRecord.Save
        ' Nothing to write when none of the three flags is set, and no connection is opened in
        ' that case.
        If Not _isModified And Not _isNew And Not _isDeleted Then Return
        Dim OleDbC As OleDb.OleDbConnection = New OleDb.OleDbConnection(connection_string)
        Dim cmd As String = ""
        Try
            OleDbC.Open()
            ' Deleted wins over new, and new wins over modified, so one statement is built per
            ' call; field values, the Boolean in its VB string form, are concatenated into the
            ' command text.
            If _isDeleted Then
                cmd = EmbeddedStrings.ReadString(22681) & _id
            ElseIf _isNew Then
                cmd = EmbeddedStrings.ReadString(22770) & _studentId & EmbeddedStrings.ReadString(5127) & _
                _SessionId & EmbeddedStrings.ReadString(5127) & _
                _mark & EmbeddedStrings.ReadString(5127) & _
                _weight & EmbeddedStrings.ReadString(5127) & _
                _isConfirmed & EmbeddedStrings.ReadString(5127) & _
                _homeroomStatus & EmbeddedStrings.ReadString(5127) & _
                _markers & EmbeddedStrings.ReadString(8028)
            ElseIf _isModified Then
                cmd = EmbeddedStrings.ReadString(23020) & _studentId & _
                EmbeddedStrings.ReadString(23109) & _SessionId & _
                EmbeddedStrings.ReadString(23138) & _mark & _
                EmbeddedStrings.ReadString(23157) & _weight & _
                EmbeddedStrings.ReadString(23170) & _isConfirmed & _
                EmbeddedStrings.ReadString(23211) & _homeroomStatus & _
                EmbeddedStrings.ReadString(23252) & _markers & _
                EmbeddedStrings.ReadString(23287) & _id
            End If

            Dim oleDbCommand As OleDb.OleDbCommand = New OleDb.OleDbCommand(cmd, OleDbC)
            ' ra is the affected row count, and the success test below needs it to be exactly 1.
            Dim ra As Integer = oleDbCommand.ExecuteNonQuery()

            ' A second command on the same open connection reads back a key; it runs after every
            ' branch, delete and update included, but its result is used only while _id is still 0
            ' or below.
            oleDbCommand.CommandText = EmbeddedStrings.ReadString(2395)
            Dim id As Integer = oleDbCommand.ExecuteScalar
            ' On success only the new and modified flags are cleared; any other row count raises
            ' an exception that the catch turns into a message box, leaving the flags set so a
            ' later Save tries again.
            If (ra = 1) Then
                If _id <= 0 Then _id = id
                _isModified = False
                _isNew = False
            Else
                Throw New Exception(EmbeddedStrings.ReadString(23316))
            End If
        Catch e As Exception
            ' Errors are shown to the user and not rethrown, so the caller cannot tell from the
            ' call itself whether the write happened.
            MsgBox(EmbeddedStrings.ReadString(23407) & e.Message)
        Finally
            ' Runs on success and failure alike; the state check covers the case where Open itself
            ' threw.
            If OleDbC.State = ConnectionState.Open Then OleDbC.Close()
        End Try
    End Sub
#End Region

#End Region

End Class
