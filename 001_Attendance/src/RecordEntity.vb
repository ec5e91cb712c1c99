Imports System.Data.OleDb

''' <summary>
''' Keeps one row's column values in fields and fills them from a data reader. SaveToDatabase then
''' writes pending changes through OLE DB, choosing delete, insert or update from the _isDeleted,
''' _isNew and _isModified flags.
''' </summary>
Public Class RecordEntity
    Inherits KeyedItem(Of RecordEntity)

#Region "Dane tabeli - trzymane w bazie danych"
    ''' <summary>
    ''' -1 marks a record with no database key yet. After a successful save, any value of zero or
    ''' below is replaced by the identity read from the connection.
    ''' </summary>
    Private _id As Integer = -1
    Private _pageNumber As Integer = 0
    Private _pageCount As Integer
    Private _parent As Account
    Private _createdAt As Date
    Private _updatedAt As Date
    Private _version As Integer
    Private _owner As Category
    ''' <summary>
    ''' Held in hundredths, so the Int16 range limits the Weight property to -327.68 through 327.67.
    ''' </summary>
    Private _weight As Int16
    Private _title As String
    ''' <summary>
    ''' Starts True and is cleared only when the reader constructor throws partway.
    ''' </summary>
    Private _isLoaded As Boolean = True
#End Region ' Dane bazy

    ''' <summary>
    ''' A record built this way counts as new, so its first SaveToDatabase call inserts it.
    ''' </summary>
    Sub New()
        _isNew = True
        _isModified = False
    End Sub
    ''' <summary>
    ''' Dataload
    ''' </summary>
    ''' <param name="oReader"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal oReader As IDataReader, Optional ByVal bLoadMemo As Boolean = False)
        ' Each column is copied only when its value has the expected .NET type, so a DBNull leaves
        ' that field at its default. An exception, such as a missing column, stops the remaining
        ' reads, keeps the fields already set and sets _isLoaded to False.
        Try
            ' Inicjacja
            If TypeOf (oReader.Item(EmbeddedStrings.ReadString(10760))) Is Integer Then _id = oReader.Item(EmbeddedStrings.ReadString(10760))
            If TypeOf (oReader.Item(EmbeddedStrings.ReadString(6095))) Is Integer Then _pageNumber = oReader.Item(EmbeddedStrings.ReadString(6095))
            ' bLoadMemo picks which of two columns supplies the title; Parent and Owner are never
            ' filled from the reader.
            If bLoadMemo Then
                If TypeOf (oReader.Item(EmbeddedStrings.ReadString(10769))) Is String Then _title = oReader.Item(EmbeddedStrings.ReadString(10769))
            Else
                If TypeOf (oReader.Item(EmbeddedStrings.ReadString(6120))) Is String Then _title = oReader.Item(EmbeddedStrings.ReadString(6120))
            End If
            If TypeOf (oReader.Item(EmbeddedStrings.ReadString(1559))) Is Integer Then _pageCount = oReader.Item(EmbeddedStrings.ReadString(1559))
            If TypeOf (oReader.Item(EmbeddedStrings.ReadString(10810))) Is Date Then _createdAt = oReader.Item(EmbeddedStrings.ReadString(10810))
            If TypeOf (oReader.Item(EmbeddedStrings.ReadString(10835))) Is Date Then _updatedAt = oReader.Item(EmbeddedStrings.ReadString(10835))
            If TypeOf (oReader.Item(EmbeddedStrings.ReadString(10856))) Is Integer Then _version = oReader.Item(EmbeddedStrings.ReadString(10856))
            If TypeOf (oReader.Item(EmbeddedStrings.ReadString(10881))) Is Short Then _weight = oReader.Item(EmbeddedStrings.ReadString(10881))
        Catch ex As Exception
            _isLoaded = False
        End Try
    End Sub ' New

    ''' <summary>
    ''' Shows the parent account's text, or an empty string when no parent is set.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return If(_parent Is Nothing, "", _parent.ToString)
    End Function

    ''' <summary>
    ''' Overwrites the key without touching any change flag, so the next save still follows the
    ''' current flags.
    ''' </summary>
    Public Sub SetId(ByVal value As Integer)
        _id = value
    End Sub

#Region "Logical compare"
    Overloads Shared Sub ClearPair(ByVal first As AccountRecord,
                                   ByVal second As AccountRecord)

        If first Is Nothing Or second Is Nothing Then
        Else
            Dim item As AccountRecord

            item = first
            item = Nothing
        End If
    End Sub

#End Region

    ''' <summary>
    ''' The key the base class works with, taken straight from _id.
    ''' </summary>
    Public Overrides ReadOnly Property PrimaryKey As Integer
        Get
            Return _id
        End Get
    End Property

#Region "Właściwości tabeli (trzymane w bazie danych)"

    Public Property PageNumber As Integer
        Get
            Return _pageNumber
        End Get
        Set(ByVal Value As Integer)
            _pageNumber = Value
        End Set
    End Property

    Public Property PageCount As Integer
        Get
            Return _pageCount
        End Get
        Set(ByVal Value As Integer)
            _pageCount = Value
            _isModified = True
        End Set
    End Property

    Public Property Parent As Account
        Get
            Return _parent
        End Get
        Set(ByVal value As Account)
            _parent = value
            _pageCount = If(value Is Nothing OrElse value.PrimaryKey <= 0, -1, value.PrimaryKey)
        End Set
    End Property

    Public Property CreatedAt As Date
        Get
            Return _createdAt
        End Get
        Set(ByVal Value As Date)
            _createdAt = Value
            _isModified = True
        End Set
    End Property

    Public Property UpdatedAt As Date
        Get
            Return _updatedAt
        End Get
        Set(ByVal Value As Date)
            _updatedAt = Value
            _isModified = True
        End Set
    End Property

    Public Property Version As Integer
        Get
            Return _version
        End Get
        Set(ByVal Value As Integer)
            _version = Value
            _isModified = True
        End Set
    End Property

    Public Property Owner As Category
        Get
            Return _owner
        End Get
        Set(ByVal Value As Category)
            _owner = Value
            _version = If(_owner Is Nothing, 0, Value.PrimaryKey)
            _isModified = True
        End Set
    End Property

    Public Property Weight As Decimal
        Get
            ' Divides the stored hundredths back out, e.g. a stored 1234 reads as 12.34.
            Return _weight / 100
        End Get
        Set(ByVal Value As Decimal)
            ' Narrowing Value * 100 to Int16 rounds to the nearest hundredth with ties to even,
            ' e.g. 12.345 becomes 1234.5 and stores 1234. A value outside the Int16 range throws
            ' an overflow.
            _weight = Value * 100
            _isModified = True
        End Set
    End Property

    Public Property Title As String
        Get
            Return _title
        End Get
        Set(ByVal Value As String)
            _title = Value
            _isModified = True
        End Set
    End Property
#End Region

    Public ReadOnly Property IsLoaded As Boolean
        Get
            Return _isLoaded
        End Get
    End Property


#Region "Metody bazy danych"

    Public Sub SaveToDatabase(ByVal connectionString As String)
        ' Returns at once when no flag is set, so an unchanged record never opens a connection.
        If Not _isModified And Not _isNew And Not _isDeleted Then Exit Sub ' do nothing

        Dim connection As New OleDbConnection(connectionString)
        Dim sql As String = ""

        Try
            connection.Open()

            ' Utworzenie zapytania
            If (_isDeleted) Then
            ' Deletion takes priority over the new and modified flags and targets the row by _id.
            ' In the insert and update texts below, single quotes in the title are doubled before
            ' being embedded, and both dates use the same format string.
            sql = EmbeddedStrings.ReadString(9973) & _id
            ElseIf _isNew Then
            ' Nowy rekord utwórz.
            sql = EmbeddedStrings.ReadString(10054) &
                _pageNumber & EmbeddedStrings.ReadString(5127) &
                _pageCount & EmbeddedStrings.ReadString(10276) &
                _createdAt.ToString(EmbeddedStrings.ReadString(9123)) & EmbeddedStrings.ReadString(5140) &
                _updatedAt.ToString(EmbeddedStrings.ReadString(9123)) & EmbeddedStrings.ReadString(5147) &
                _version & EmbeddedStrings.ReadString(5127) &
                CInt(_weight) & EmbeddedStrings.ReadString(5135) &
                If(_title, "").Replace("'", "''") & EmbeddedStrings.ReadString(10283)
        ElseIf _isModified Then
            ' Update
            sql = EmbeddedStrings.ReadString(10288) &
                _pageNumber & EmbeddedStrings.ReadString(10367) &
                _pageCount & EmbeddedStrings.ReadString(10390) &
                _createdAt.ToString(EmbeddedStrings.ReadString(9123)) & EmbeddedStrings.ReadString(10421) &
                _updatedAt.ToString(EmbeddedStrings.ReadString(9123)) & EmbeddedStrings.ReadString(10450) &
                _version & EmbeddedStrings.ReadString(10481) &
                CInt(_weight) & EmbeddedStrings.ReadString(5574) &
                If(_title, "").Replace("'", "''") & EmbeddedStrings.ReadString(10498) & _id
        End If

            ' Both statements run on the same open connection, so the scalar query after the write
            ' reads a value from that same session.
            Dim command As New OleDbCommand(sql,
                                            connection)
            Dim newId As Integer
            Dim rowsAffected As Integer = command.ExecuteNonQuery
            command.CommandText = EmbeddedStrings.ReadString(2395)
            ' The scalar is fetched after every statement, delete and update included, but only
            ' matters when _id is still zero or below.
            newId = command.ExecuteScalar
            ' Success means exactly one affected row. Any other count raises an exception that is
            ' handled by the Catch below.
            If rowsAffected = 1 Then
            ' Jako udane uznajemy jeżeli tylko jeden wiersz odpowiedział
            If _id <= 0 Then _id = newId

            ' Only a successful save clears these two flags; _isDeleted is left as it was.
            _isModified = False
            _isNew = False
        Else
            Throw New Exception(EmbeddedStrings.ReadString(10529))
        End If
        Catch ex As Exception
            ' Errors are shown in a message box and not rethrown. The flags stay set, so a later
            ' call builds the same statement again.
            MsgBox(EmbeddedStrings.ReadString(10612) & ex.Message)
        Finally
            ' Closes the connection on every path, including failures raised before or during the
            ' query.
            If connection.State = ConnectionState.Open Then connection.Close()
        End Try
    End Sub ' Zapisz

#End Region ' Metody bazy danych

End Class
