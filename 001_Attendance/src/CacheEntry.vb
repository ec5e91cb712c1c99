' Maps one row of tblPayGroups onto a CacheEntry and tracks its state through the inherited new,
' modified and deleted flags. An entry is created empty, loaded from a reader already positioned
' on a row, or fetched by PayGroupID. Save picks DELETE, INSERT or UPDATE from those flags and
' then adopts the identity value as its key. CacheEntryCollection reads every row, optionally
' filtered, into entries, and SaveAll passes each flagged entry through Save.
Imports System.Data.OleDb
Imports JasperDataLayer
Public Class CacheEntry
    Inherits KeyedItem(Of CacheEntry)

    Private _id As Integer = -1
    Private _pageNumber As Integer
    Private _timestamp As Date
    Private _kind As EntryKind

    Private _enabled As Boolean = False
    ''' <summary>
    ''' Starts True and is cleared when no row is found or loading throws, so callers check IsValid
    ''' instead of catching an exception.
    ''' </summary>
    Private _isValid As Boolean = True

    Public Enum EntryKind As Byte
        Standard
        Alternate
    End Enum

    Public Sub New()
        MyBase.New()
        ' Setting both flags makes Save build an INSERT.
        _isNew = True
        _isModified = True
    End Sub

    Public Sub New(ByVal reader As System.Data.IDataReader, Optional ByVal flag As Boolean = False)
        MyBase.new()
        Load(reader, flag)
    End Sub

    Public Sub New(ByVal connectionString As String, ByVal id As Integer)
        ' Both arguments are checked before a connection is opened; an id of zero or less throws.
        If connectionString.Length <= 0 Then Throw New Exception("Invalid connection string")
        If id <= 0 Then Throw New Exception("Invalid ID")

        Dim connection As New OleDbConnection(connectionString)
        Try
            connection.Open()

            Dim sql As String = _
                "SELECT * FROM tblPayGroups WHERE PayGroupID=" & id
            Dim command As New OleDbCommand(sql, connection)
            Dim reader As OleDbDataReader = Nothing

            reader = command.ExecuteReader(CommandBehavior.SingleRow)

            ' A missing row marks the entry invalid instead of throwing; any exception does the
            ' same through the Catch below.
            If reader.Read() Then
                Load(reader, False)
            Else
                _isValid = False
            End If
        Catch ex As Exception
            _isValid = False
        Finally
            If connection.State = ConnectionState.Open Then connection.Close()
        End Try
    End Sub

    Private Sub Load(ByVal reader As System.Data.IDataReader, ByVal flag As Boolean)
        Try
            ' Each field is set only when the column holds the expected runtime type, so a DBNull
            ' keeps the current value; for example, a null PayGroupID leaves _id at -1.
            If TypeOf reader.Item("PayGroupID") Is Int32 Then Me._id = reader.Item("PayGroupID")
            If TypeOf reader.Item("Hours") Is Int32 Then Me._pageNumber = reader.Item("Hours")
            If TypeOf reader.Item("Anniversary") Is Date Then Me._timestamp = reader.Item("Anniversary")
            ' The stored byte becomes EntryKind, where 0 is Standard and 1 is Alternate.
            If TypeOf reader.Item("Day") Is Byte Then Me._kind = reader.Item("Day")
            If TypeOf reader.Item("Overtime") Is Boolean Then Me._enabled = reader.Item("Overtime")

            ' The flags are cleared only after every column read succeeds; if a read throws, they
            ' keep their earlier values and the entry is marked invalid.
            _isNew = False
            _isModified = False
        Catch ex As Exception
            _isValid = False
        End Try
    End Sub

    Public Overrides Function ToString() As String
        ' The "M" format gives only month and day in the current culture's pattern, with no year
        ' or time.
        Return Me._timestamp.ToString("M")
    End Function

#Region " Public Properties "
    Public Overrides ReadOnly Property PrimaryKey() As Integer
        Get
            Return Me._id
        End Get
    End Property

    Public Property PageNumber() As Integer
        Get
            Return Me._pageNumber
        End Get
        Set(ByVal value As Integer)
            Me._pageNumber = value
            ' Every setter raises the modified flag, even when the value is unchanged, so Save
            ' will issue an UPDATE.
            _isModified = True
        End Set
    End Property

    Public Property Timestamp() As Date
        Get
            Return Me._timestamp
        End Get
        Set(ByVal value As Date)
            Me._timestamp = value
            _isModified = True
        End Set
    End Property

    Public Property Kind() As EntryKind
        Get
            Return Me._kind
        End Get
        Set(ByVal value As EntryKind)
            Me._kind = value
            _isModified = True
        End Set
    End Property

    Public Property Enabled() As Boolean
        Get
            Return Me._enabled
        End Get
        Set(ByVal value As Boolean)
            Me._enabled = value
            _isModified = True
        End Set
    End Property

    Public ReadOnly Property IsValid() As Boolean
        Get
            Return _isValid
        End Get
    End Property
#End Region

#Region " Public Methods "
    Friend Sub Save(ByVal connectionString As String)
        ' An entry with no flag set returns without opening a connection.
        If _isModified = False And _isNew = False And _isDeleted = False Then Exit Sub

        Dim connection As New OleDbConnection(connectionString)
        Dim command As OleDbCommand
        Dim sql As String = ""

        Dim rowsAffected, newId As Integer
        Try
            connection.Open()

            ' Deletion wins over insertion, and insertion wins over update.
            If _isDeleted Then
                sql = "DELETE FROM tblPayGroups WHERE PayGroupID=" & _id

            ElseIf _isNew Then
                sql = _
                    "INSERT INTO tblPayGroups (" & _
                        "[Hours], " & _
                        "Anniversary, " & _
                        "[Day], " & _
                        "Overtime" & _
                    ") VALUES (" & _
                        _pageNumber & ", " & _
                        "'" & _timestamp.ToString("M") & "', " & _
                        CType(_kind, Byte) & ", " & _
                        _enabled & _
                    ")"

            ElseIf _isModified Then
                sql = _
                    "UPDATE tblPayGroups SET " & _
                        "[Hours] = " & _pageNumber & ", " & _
                        "Anniversary = '" & _timestamp.ToString("M") & "', " & _
                        "[Day] = " & CType(_kind, Byte) & ", " & _
                        "Overtime = " & _enabled & " " & _
                    "WHERE PayGroupID = " & _id

            End If

            command = New OleDbCommand(sql, connection)
            rowsAffected = command.ExecuteNonQuery()

            ' The identity is read on the same open connection after any statement, but it is used
            ' only when the key is still zero or less.
            command.CommandText = "SELECT @@Identity"
            newId = command.ExecuteScalar

            ' Exactly one row must be affected; otherwise the flags stay set, so a later SaveAll
            ' tries the entry again.
            If rowsAffected = 1 Then
                If Me._id <= 0 Then Me._id = newId
                _isModified = False
                _isNew = False
            Else
                Throw New Exception("Data was unable to be saved")
            End If
        Catch ex As Exception
            ' Every failure reaches the caller as a new exception that carries the original
            ' message.
            Throw New Exception("Unable to Save: " & ex.Message)
        Finally
            If connection.State = ConnectionState.Open Then connection.Close()
        End Try
    End Sub
#End Region

End Class

Public Class CacheEntryCollection
    Inherits BaseCollection(Of CacheEntry)

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' With the default date the year is not above 2000, so Load applies no filter.
    ''' </summary>
    Public Sub New(ByVal connectionString As String, Optional ByVal timestamp As Date = #1/1/1900#)
        Load(connectionString, timestamp)
    End Sub

    Public Sub SaveAll(ByVal connectionString As String)
        For Each entry As CacheEntry In Me
            ' Entries are saved in collection order, and one exception stops the loop, which
            ' leaves later entries unsaved.
            If entry.IsModified = True OrElse entry.IsNew = True OrElse entry.IsMarkedDeleted = True Then
                entry.Save(connectionString)
            End If
        Next
    End Sub

    Private Sub Load(ByVal connectionString As String, Optional ByVal timestamp As Date = #1/1/1900#)
        If connectionString.Length <= 0 Then Throw New Exception("Invalid connection string")

        Dim connection As New OleDbConnection(connectionString)
        Try
            connection.Open()

            Dim sql As String = _
                "SELECT * FROM tblPayGroups"
            ' Only a timestamp in a year after 2000 adds the WHERE clause, which also keeps rows
            ' where hire_termdate is null.
            If timestamp.Year > 2000 Then
                sql &= " WHERE hire_termdate = '" & timestamp.ToString("M") & "' OR hire_termdate IS NULL"
            End If
            sql &= " ORDER BY lastname"

            Dim command As New OleDbCommand(sql, connection)
            Dim reader As OleDbDataReader = Nothing

            reader = command.ExecuteReader

            While reader.Read()
                Dim entry As New CacheEntry(reader)
                ' Rows that fail to load are skipped without error.
                If entry.IsValid Then AddUnique(entry)
            End While
        Catch ex As Exception
            Throw New Exception("Unable to Save: " & ex.Message)
        Finally
            If connection.State = ConnectionState.Open Then connection.Close()
        End Try
    End Sub
End Class

''' <summary>
''' Declares no members of its own, so all behaviour comes from BaseCollection over IContact.
''' </summary>
Public Class ArchiveCollection
    Inherits BaseCollection(Of IContact)

End Class
