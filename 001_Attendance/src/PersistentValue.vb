' Holds one typed setting value, with its id and descriptive text, which is loaded from a database
' row and written back through OLE DB. The row-based constructor fills the value from whichever of
' several columns holds a matching type, then clears the new and modified flags. The in-memory
' constructor sets both flags so that the first Save inserts a row. Assigning Value or ColumnName
' raises the modified flag, and Save turns the pending state into one delete, insert or update
' statement, then reads back an id. Save writes Integer, String, Boolean and the two imported enum
' types.
Imports System.Data.OleDb
Imports Attendance.PayPeriod
Imports Attendance.AttendanceRecord4

''' <summary>
''' PrimaryKey exposes _id, which stays 0 for an instance built in memory until Save adopts the id
''' read back from the database.
''' </summary>
Public Class PersistentValue(Of T)
	Inherits KeyedItem(Of PersistentValue(Of T))
#Region "Member Variables"
	Private _val As T
	Private _id As Integer
	''' <summary>
	''' Holds the descriptive text, exposed through ColumnName and stored alongside the value on
	''' both insert and update.
	''' </summary>
	Private _comment As String
#End Region

#Region "Construction"
	Friend Sub New()
	End Sub
	''' <summary>
	''' Both flags are set so that Save takes the insert branch instead of returning early.
	''' </summary>
	Friend Sub New(ByVal sdescr As String, ByVal value As T)
		MyBase.New()

		_comment = sdescr
		_val = value
		_isNew = True
		_isModified = True
	End Sub
	''' <summary>
	''' Each column is type-tested before conversion, so a column holding DBNull or another type
	''' leaves the field at its default instead of failing the cast.
	''' </summary>
	Public Sub New(ByVal record As IDataReader, Optional ByVal cached As Boolean = True)

		If TypeOf record(EmbeddedStrings.ReadString(55364)) Is Integer Then
			_id = CType(record(EmbeddedStrings.ReadString(55364)), Integer)
		End If

		' Three value columns are tried in order, and each match overwrites _val, so when more
		' than one column holds a T the last one wins.
		If TypeOf record(EmbeddedStrings.ReadString(55373)) Is T Then
			_val = CType(record(EmbeddedStrings.ReadString(55373)), T)
		End If
		If TypeOf record(EmbeddedStrings.ReadString(55396)) Is T Then
			_val = CType(record(EmbeddedStrings.ReadString(55396)), T)
		End If

		If TypeOf record(EmbeddedStrings.ReadString(55419)) Is T Then
			_val = CType(record(EmbeddedStrings.ReadString(55419)), T)
		End If
		If TypeOf record(EmbeddedStrings.ReadString(55444)) Is String Then
			_comment = CType(record(EmbeddedStrings.ReadString(55444)), String)
		End If

		' A stored integer never passes TypeOf ... Is T when T is an enum, so for these two enum
		' types the integer in the first value column is converted to the member here.
		If GetType(T) Is GetType(PayPeriodFrequencyEnum) Then
			If TypeOf record(EmbeddedStrings.ReadString(55373)) Is Integer Then
				_val = CType(record(EmbeddedStrings.ReadString(55373)), T)
			End If
		End If

		If GetType(T) Is GetType(AttendanceStatusEnum) Then
			If TypeOf record(EmbeddedStrings.ReadString(55373)) Is Integer Then
				_val = CType(record(EmbeddedStrings.ReadString(55373)), T)
			End If
		End If

		' The flags are cleared last so that a freshly loaded row is not written back by Save
		' until Value or ColumnName changes.
		_isNew = False
		_isModified = False
	End Sub
#End Region

#Region "Public Properties"

	Public Overrides ReadOnly Property PrimaryKey() As Integer
		Get
			Return _id
		End Get
	End Property

	''' <summary>
	''' Returns an empty string when no value is held, for example a String T read from a row whose
	''' value columns were all null.
	''' </summary>
	Public Overrides Function ToString() As String
		If _val IsNot Nothing Then
			Return _val.ToString()
		End If

		Return ""
	End Function
	Public Property Value() As T
		Get
			Return _val
		End Get
		Set(ByVal value As T)
			_val = value

			' The flag is set even when the new value equals the old one, so any assignment causes
			' an update on the next Save.
			_isModified = True
		End Set
	End Property
	Friend Property ColumnName() As String
		Get
			Return _comment
		End Get
		Set(ByVal value As String)
			_comment = value

			_isModified = True
		End Set
	End Property
#End Region

#Region "Public Methods"

	Public Sub Save(ByVal connectstring As String)

		' With nothing pending, Save returns without opening a connection.
		If Not _isModified And Not _isNew And Not _isDeleted Then
			Return
		End If

		Dim conn As OleDbConnection = New OleDbConnection(connectstring)
		Dim sSQL As String = ""

		Try
			conn.Open()

			If _isDeleted Then
				sSQL = EmbeddedStrings.ReadString(54473) & _id
			Else
				If _isNew Then
					sSQL = EmbeddedStrings.ReadString(54550)

					If TypeOf _val Is Integer Then
						sSQL &= EmbeddedStrings.ReadString(10901) & _val.ToString() & EmbeddedStrings.ReadString(54714) & SqlText(_comment) & EmbeddedStrings.ReadString(10283)
					ElseIf TypeOf _val Is String Then
						sSQL &= EmbeddedStrings.ReadString(54737) & SqlText(_val.ToString()) & EmbeddedStrings.ReadString(54748) & SqlText(_comment) & EmbeddedStrings.ReadString(10283)
					ElseIf TypeOf _val Is Boolean Then
						sSQL &= EmbeddedStrings.ReadString(54767) & _val.ToString() & EmbeddedStrings.ReadString(5135) & SqlText(_comment) & EmbeddedStrings.ReadString(10283)
					ElseIf TypeOf _val Is PayPeriodFrequencyEnum Then
						' The value's name is matched against one stored string per member, and
						' the member is kept in a Byte, so iEnum.ToString() writes the numeric
						' value into the statement; a name that matches none leaves 0.
						Dim iEnum As Byte = 0
						Dim sEnum As String = _val.ToString()
						If sEnum = EmbeddedStrings.ReadString(54780) Then
							iEnum = PayPeriodFrequencyEnum.CalendarMonth
						ElseIf sEnum = EmbeddedStrings.ReadString(54807) Then
							iEnum = PayPeriodFrequencyEnum.TwoWeeks
						ElseIf sEnum = EmbeddedStrings.ReadString(54824) Then
							iEnum = PayPeriodFrequencyEnum.OnceWeek
						ElseIf sEnum = EmbeddedStrings.ReadString(55123) Then
							iEnum = PayPeriodFrequencyEnum.Custom
						End If
						sSQL &= EmbeddedStrings.ReadString(10901) & iEnum.ToString() & EmbeddedStrings.ReadString(54714) & SqlText(_comment) & EmbeddedStrings.ReadString(10283)
					ElseIf TypeOf _val Is AttendanceStatusEnum Then
						Dim iEnum As Byte = 0
						Dim sEnum As String = _val.ToString()
						If sEnum = EmbeddedStrings.ReadString(14624) Then
							iEnum = AttendanceStatusEnum.Attended
						ElseIf sEnum = EmbeddedStrings.ReadString(54841) Then
							iEnum = AttendanceStatusEnum.NoShow
						ElseIf sEnum = EmbeddedStrings.ReadString(54854) Then
							iEnum = AttendanceStatusEnum.NoShowCalledLate
						ElseIf sEnum = EmbeddedStrings.ReadString(54887) Then
							iEnum = AttendanceStatusEnum.StudentCancelled
						ElseIf sEnum = EmbeddedStrings.ReadString(54920) Then
							iEnum = AttendanceStatusEnum.TeacherCancelled
						ElseIf sEnum = EmbeddedStrings.ReadString(54953) Then
							iEnum = AttendanceStatusEnum.SubsequentCancel
						End If
						sSQL &= EmbeddedStrings.ReadString(10901) & iEnum.ToString() & EmbeddedStrings.ReadString(54714) & SqlText(_comment) & EmbeddedStrings.ReadString(10283)
					End If
				ElseIf _isModified Then
					sSQL = EmbeddedStrings.ReadString(54986)
					' The fragment appended depends on the runtime type of the value; the comment
					' text and _id are appended after it for every type.
					If TypeOf _val Is Integer Then
						sSQL &= EmbeddedStrings.ReadString(55035) & _val.ToString()
					End If

					If TypeOf _val Is String Then
						sSQL &= EmbeddedStrings.ReadString(55062) & SqlText(_val.ToString()) & EmbeddedStrings.ReadString(55091)
					End If

					If TypeOf _val Is Boolean Then
						sSQL &= EmbeddedStrings.ReadString(55094) & _val.ToString()
					End If

					If TypeOf _val Is PayPeriodFrequencyEnum Then
						' Unlike the insert branch, an unmatched name falls back to CalendarMonth
						' here, and to TeacherCancelled for the status enum below.
						Dim iEnum As PayPeriodFrequencyEnum
						Dim sEnum As String = _val.ToString()
						If sEnum = EmbeddedStrings.ReadString(54780) Then
							iEnum = PayPeriodFrequencyEnum.CalendarMonth
						ElseIf sEnum = EmbeddedStrings.ReadString(54807) Then
							iEnum = PayPeriodFrequencyEnum.TwoWeeks
						ElseIf sEnum = EmbeddedStrings.ReadString(54824) Then
							iEnum = PayPeriodFrequencyEnum.OnceWeek
						ElseIf sEnum = EmbeddedStrings.ReadString(55123) Then
							iEnum = PayPeriodFrequencyEnum.Custom
						Else
							iEnum = PayPeriodFrequencyEnum.CalendarMonth
						End If
						sSQL &= EmbeddedStrings.ReadString(55035) & CInt(iEnum)
					ElseIf TypeOf _val Is AttendanceStatusEnum Then
						Dim iEnum As AttendanceStatusEnum = AttendanceStatusEnum.TeacherCancelled
						Dim sEnum As String = _val.ToString()
						If sEnum = EmbeddedStrings.ReadString(14624) Then
							iEnum = AttendanceStatusEnum.Attended
						ElseIf sEnum = EmbeddedStrings.ReadString(54841) Then
							iEnum = AttendanceStatusEnum.NoShow
						ElseIf sEnum = EmbeddedStrings.ReadString(54854) Then
							iEnum = AttendanceStatusEnum.NoShowCalledLate
						ElseIf sEnum = EmbeddedStrings.ReadString(54887) Then
							iEnum = AttendanceStatusEnum.StudentCancelled
						ElseIf sEnum = EmbeddedStrings.ReadString(54920) Then
							iEnum = AttendanceStatusEnum.TeacherCancelled
						ElseIf sEnum = EmbeddedStrings.ReadString(54953) Then
							iEnum = AttendanceStatusEnum.SubsequentCancel
						End If
						sSQL &= EmbeddedStrings.ReadString(55035) & CInt(iEnum)
					End If

					sSQL &= EmbeddedStrings.ReadString(55136) & SqlText(_comment) & EmbeddedStrings.ReadString(55165) & _id
				End If
			End If

			Dim cmd As OleDbCommand = New OleDbCommand(sSQL, conn)
			Dim i As Integer = cmd.ExecuteNonQuery()

			' The same command and open connection are reused to read back an id, which replaces
			' _id only when _id is not already positive, so updates and deletes keep their key.
			cmd.CommandText = EmbeddedStrings.ReadString(2395)
			Dim id As Integer = CInt(cmd.ExecuteScalar())

			' The flags are cleared only when exactly one row was affected; any other count leaves
			' them set, so a later Save issues the statement again.
			If i = 1 Then
				If _id <= 0 Then
					_id = id
				End If

				_isModified = False
				_isNew = False
			End If
		Catch err As Exception
			' Any failure, including a failed open, is rethrown as a plain Exception whose message
			' is a fixed prefix followed by the original message.
			Throw New Exception(EmbeddedStrings.ReadString(55196) & err.Message)
		Finally
			' The connection is closed whether the statement succeeded or threw.
			If conn.State = ConnectionState.Open Then
				conn.Close()
			End If
		End Try
	End Sub

	''' <summary>
	''' Doubles each single quote so the text can sit inside a quoted SQL literal, so it's becomes
	''' it''s; Nothing is returned unchanged.
	''' </summary>
	Private Shared Function SqlText(ByVal text As String) As String
		If text Is Nothing Then
			Return text
		End If

		Return text.Replace("'", "''")
	End Function
#End Region
End Class
