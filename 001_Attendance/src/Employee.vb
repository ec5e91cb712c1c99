' Loads, edits and writes rows of the employee table through OLE DB, with one row per Page2 and a
' list of them in PageCollection3. A Page2 is filled from an open data reader or by its own
' single-row query by id. Its setters raise _isModified, and Save uses the new, modified and
' deleted flags to choose DELETE, INSERT or UPDATE. PageCollection3 loads all rows, one row by id,
' or the rows whose indexid equals a parent PageCache's key, skipping rows that fail to load, and
' SaveAll passes each pending item to Save. Every database method opens its own connection and
' closes it in a Finally block.
Imports System.Data.OleDb

Public Class Page2
    Inherits KeyedItem(Of Page2)

#Region " Member Variables "
    ''' <summary>
    ''' Stays -1 until a row is read or an insert succeeds; Save takes the new identity only while
    ''' this is not greater than zero.
    ''' </summary>
    Private m_id As Integer = -1
    ''' <summary>
    ''' Holds the indexid column, exposed as SortOrder; HasChildren, HasNoChildren and the parent
    ''' constructor of PageCollection3 compare indexid against a parent's PrimaryKey.
    ''' </summary>
    Private m_index_id As Integer = -1
    Private m_userdate As Date
    Private m_enum_type As Status2
    Private m_chr_type As String = ""
    Private m_parentcompany As PageCache = Nothing

    ''' <summary>
    ''' Starts True and is cleared when loading fails or no row matches; PageCollection3 drops items
    ''' where this is False.
    ''' </summary>
    Private m_bvalid As Boolean = True
#End Region

#Region " Enumerations "
    ''' <summary>
    ''' Backed by Byte because the type column is read only when it is a Byte and is written as
    ''' UnsignedTinyInt.
    ''' </summary>
    Public Enum Status2 As Byte
        Draft = 1
        Review = 2
        Published = 3
    End Enum
#End Region

#Region " Constructors "
    ''' <summary>
    ''' Both flags are set so the first Save runs the INSERT branch.
    ''' </summary>
    Public Sub New()
        _isNew = True
        _isModified = True
    End Sub

    ''' <summary>
    ''' The caller must already have moved dr onto a row with Read; only that current row is copied.
    ''' </summary>
    Public Sub New(ByVal dr As System.Data.IDataReader, Optional ByVal arg As Boolean = False)
        PopulateFromDR(dr, arg)
    End Sub

    ''' <summary>
    ''' An empty connection string or a pageid of zero or less throws, but a missing row or a query
    ''' error only leaves IsValid False.
    ''' </summary>
    Public Sub New(ByVal connection_string As String, ByVal pageid As Integer)

        If connection_string.Length <= 0 Then _
            Throw New Exception("ConnectionString was not specified.")

        If pageid <= 0 Then _
            Throw New Exception("person id was not specified or is invalid.")

        Dim conn As OleDbConnection = New OleDbConnection(connection_string)
        Try
            conn.Open()

            Dim qry As String = "SELECT * FROM employee WHERE id=" & pageid.ToString
            Dim comm As OleDbCommand = New OleDbCommand(qry, conn)
            Dim dr As OleDbDataReader = Nothing

            dr = comm.ExecuteReader(CommandBehavior.SingleRow)
            If dr.Read Then
                PopulateFromDR(dr, False)
            Else
                m_bvalid = False 'If no row found, make it invalid now.
            End If

            ' Exit Sub inside Try still runs the Finally block, so the connection is closed on
            ' this path too.
            Exit Sub
        Catch ex As Exception
            m_bvalid = False
        Finally
            If conn.State = ConnectionState.Open Then conn.Close()
        End Try
    End Sub
#End Region

#Region " Functions "
    ''' <summary>
    ''' Each column is copied only when its runtime type matches exactly, so DBNull or another
    ''' numeric type keeps the field's default, for example -1 for id or "" for chr_type. A missing
    ''' column throws and marks the object invalid, and then the flags are not cleared.
    ''' </summary>
    Private Sub PopulateFromDR(ByVal dr As IDataReader, Optional ByVal bnewonly As Boolean = False)
        Try
            If TypeOf dr("id") Is Integer Then m_id = CInt(dr("id"))
            If TypeOf dr("indexid") Is Integer Then m_index_id = CInt(dr("indexid"))
            If TypeOf dr("userdate") Is Date Then m_userdate = CDate(dr("userdate"))
            If TypeOf dr("type") Is Byte Then m_enum_type = CType(dr("type"), Status2)
            If TypeOf dr("chr_type") Is String Then m_chr_type = CStr(dr("chr_type"))

            _isNew = False
            _isModified = False
        Catch ex As Exception
            m_bvalid = False
        End Try
    End Sub

    ''' <summary>
    ''' An object whose type is outside 1 to 3 therefore displays as an empty string.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.StatusLabel
    End Function

    ''' <summary>
    ''' Only the in-memory reference changes: no dirty flag is set and Save never writes the parent.
    ''' </summary>
    Public Sub SetParent(ByVal Parent As PageCache)
        m_parentcompany = Parent
    End Sub
#End Region

#Region " Properties "
    Public Overrides ReadOnly Property PrimaryKey() As Integer
        Get
            Return m_id
        End Get
    End Property

    Public Property SortOrder() As Integer
        Get
            Return m_index_id
        End Get
        Set(ByVal value As Integer)
            m_index_id = value
            _isModified = True
        End Set
    End Property

    Public ReadOnly Property Parent() As PageCache
        Get
            Return m_parentcompany
        End Get
    End Property

    Public Property ModifiedDate() As Date
        Get
            Return m_userdate
        End Get
        Set(ByVal value As Date)
            m_userdate = value
            _isModified = True
        End Set
    End Property

    Public Property Status() As Status2
        Get
            Return m_enum_type
        End Get
        Set(ByVal value As Status2)
            ' This sets the dirty flag, so a Status change on its own is written by Save.
            ' The same holds for SortOrder.
            m_enum_type = value
            _isModified = True
        End Set
    End Property

    Public ReadOnly Property StatusLabel() As String
        Get
            ' For example, a type byte of 2 reads as Review and returns the second label, while 0
            ' from an unread column falls to Case Else.
            Select Case m_enum_type
                Case Status2.Draft
                    Return "SHARPSCHOOL"
                Case Status2.Review
                    Return "PPI"
                Case Status2.Published
                    Return "STUDENT TEACHER"
                Case Else
                    Return ""
            End Select
        End Get
    End Property

    Public Property Name() As String
        Get
            Return m_chr_type
        End Get
        Set(ByVal value As String)
            m_chr_type = value
            _isModified = True
        End Set
    End Property

    Public ReadOnly Property IsValid() As Boolean
        Get
            Return m_bvalid
        End Get
    End Property
#End Region

#Region " Database Functions "
    ''' <summary>
    ''' Nothing pending means an immediate return without connecting. Deletion takes priority over
    ''' the new and modified flags.
    ''' </summary>
    Public Sub Save(ByVal connection_string As String)

        If Not _isModified And Not _isNew And Not _isDeleted Then Exit Sub

        Dim conn As OleDbConnection = New OleDbConnection(connection_string)
        Dim index_id_param As OleDbParameter = New OleDbParameter("indexid", OleDbType.Integer)
        Dim userdate_param As OleDbParameter = New OleDbParameter("userdate", OleDbType.Date)
        Dim enum_type_param As OleDbParameter = New OleDbParameter("type", OleDbType.UnsignedTinyInt)
        Dim chr_type_param As OleDbParameter = New OleDbParameter("chr_type", OleDbType.VarChar)
        Dim id_param As OleDbParameter = New OleDbParameter("id", OleDbType.Integer)

        index_id_param.Value = m_index_id
        userdate_param.Value = m_userdate
        enum_type_param.Value = m_enum_type
        chr_type_param.Value = m_chr_type
        id_param.Value = m_id

        Dim qry As String = ""

        Dim command As OleDbCommand = New OleDbCommand
        Try
            conn.Open()

            If _isDeleted Then
                'Delete
                qry = "DELETE FROM employee WHERE id=" & m_id
                command.CommandText = qry
            Else
                'Insert
                If _isNew Then
                    qry = "INSERT INTO employee ([indexid], [userdate], [type], [chr_type]) " & _
                        "VALUES (@indexid, @userdate, @type, @chr_type)"
                    command.CommandText = qry
                    ' The AddRange order matches the placeholder order in the text, which matters
                    ' because OLE DB binds parameters by position and not by name.
                    command.Parameters.AddRange(New OleDbParameter() {index_id_param, userdate_param, enum_type_param, chr_type_param})
                    CommandHelper.PrepareParameters(command.Parameters)
                ElseIf _isModified Then
                    qry = "UPDATE employee SET " & _
                        "[indexid]=@indexid, " & _
                        "[userdate]=@userdate, " & _
                        "[type]=@type, " & _
                        "[chr_type]=@chr_type " & _
                        "WHERE id=@id"
                    command.CommandText = qry
                    ' id_param comes last because WHERE id=@id is the last placeholder.
                    command.Parameters.AddRange(New OleDbParameter() {index_id_param, userdate_param, enum_type_param, chr_type_param, id_param})
                    CommandHelper.PrepareParameters(command.Parameters)
                End If
            End If

            command.Connection = conn
            ' Exactly one affected row counts as success, so a delete or update that matches no
            ' row ends in the exception below.
            Dim affected_rows As Integer = command.ExecuteNonQuery
            ' The same command and open connection run SELECT @@Identity after the statement, so
            ' the value comes from this session's last insert.
            command.CommandText = "SELECT @@Identity"
            Dim newID As Integer = CInt(command.ExecuteScalar)
            ' For example, a new object with m_id -1 whose insert reports identity 57 gets
            ' PrimaryKey 57, while an existing id is never replaced.
            If affected_rows = 1 Then
                'Once saved, there's no turning back.
                If Not m_id > 0 Then m_id = newID
                _isModified = False
                _isNew = False
            Else
                Throw New Exception("No row affected in the database after saving.")
            End If

        Catch ex As Exception
            ' The exception is rethrown, and Finally still closes the connection.
            Throw ex
        Finally
            If conn.State = ConnectionState.Open Then conn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' An empty connection string or a Nothing parent throws before connecting. A failed query
    ''' returns False instead of throwing.
    ''' </summary>
    Public Shared Function HasChildren(ByVal connection_string As String, ByVal obj As PageCache) As Boolean

        If connection_string.Length <= 0 Then _
            Throw New Exception("ConnectionString was not specified.")

        If obj Is Nothing Then Throw New Exception("Object was not initialized or set to Nothing.")

        Dim conn As OleDbConnection = New OleDbConnection(connection_string)
        Try
            conn.Open()
            Dim qry As String = "SELECT COUNT(*) FROM employee WHERE indexid=" & CStr(obj.PrimaryKey)
            Dim comm As OleDbCommand = New OleDbCommand(qry, conn)
            Dim count As Integer = CInt(comm.ExecuteScalar)
            ' This is the same as count <> 0. Children are rows whose indexid equals the parent's
            ' PrimaryKey.
            Return (count = 0) = False
        Catch ex As Exception
            Return False
        Finally
            If conn.State = ConnectionState.Open Then conn.Close()
        End Try

    End Function

    ''' <summary>
    ''' This is not simply the negation of HasChildren, because both methods return False when the
    ''' query fails.
    ''' </summary>
    Public Shared Function HasNoChildren(ByVal connection_string As String, ByVal obj As PageCache) As Boolean

        If connection_string.Length <= 0 Then _
            Throw New Exception("ConnectionString was not specified.")

        If obj Is Nothing Then Throw New Exception("Object was not initialized or set to Nothing.")

        Dim conn As OleDbConnection = New OleDbConnection(connection_string)
        Try
            conn.Open()
            Dim qry As String = "SELECT COUNT(*) FROM employee WHERE indexid=" & CStr(obj.PrimaryKey)
            Dim comm As OleDbCommand = New OleDbCommand(qry, conn)
            Dim count As Integer = CInt(comm.ExecuteScalar)
            ' This is True only when no row has an indexid equal to obj.PrimaryKey, which includes an
            ' empty table. Errors return False.
            Return (count = 0)
        Catch ex As Exception
            Return False
        Finally
            If conn.State = ConnectionState.Open Then conn.Close()
        End Try

    End Function
#End Region

End Class

''' <summary>
''' Each constructor chooses which rows to load. An empty constructor loads nothing.
''' </summary>
Public Class PageCollection3
    Inherits JasperDataLayer.BaseCollection(Of Page2)

    ''' <summary>
    ''' Decides which column PopulateFromDB filters on, and only the parent constructor changes it
    ''' before loading.
    ''' </summary>
    Private m_filter_column As String = "id"

#Region " Constructors "
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Passing -1 skips the WHERE clause, so every row is loaded.
    ''' </summary>
    Public Sub New(ByVal connection_string As String)
        PopulateFromDB(connection_string, -1)
    End Sub

    ''' <summary>
    ''' The value is matched against id, not indexid, because m_filter_column is still "id"; New(5,
    ''' cs) loads only the row with id 5.
    ''' </summary>
    Public Sub New(ByVal SortOrder As Integer, ByVal connection_string As String)
        PopulateFromDB(connection_string, SortOrder)
    End Sub

    Public Sub New(ByVal Parent As PageCache, ByVal connection_string As String)
        ' A Nothing parent leaves the collection empty and runs no query.
        If Parent Is Nothing Then Return

        m_filter_column = "indexid"
        PopulateFromDB(connection_string, Parent.PrimaryKey)

        ' Every loaded page gets the parent reference.
        For Each child As Page2 In Me
            child.SetParent(Parent)
        Next
    End Sub
#End Region

#Region " Database Functions "
    ''' <summary>
    ''' Items are saved in list order, and the first exception from Save stops the loop after
    ''' earlier items were already written.
    ''' </summary>
    Public Sub SaveAll(ByVal connection_string As String)

        For Each obj As Page2 In Me
            If obj.IsModified OrElse obj.IsNew OrElse obj.IsMarkedDeleted Then obj.Save(connection_string)
        Next

    End Sub

    Private Sub PopulateFromDB(ByVal connection_string As String, Optional ByVal SortOrder As Integer = -1)

        If connection_string.Length <= 0 Then _
            Throw New Exception("ConnectionString was not specified.")

        Dim conn As OleDbConnection = New OleDbConnection(connection_string)
        Try
            conn.Open()

            Dim qry As String = "SELECT * FROM employee"
            ' The value filters on the id column, or on indexid for a parent. Zero or a negative value loads every row.
            If SortOrder > 0 Then qry = qry & " WHERE " & m_filter_column & "=" & CStr(SortOrder)
            ' The text returned by EmbeddedStrings.ReadString is appended after any WHERE clause,
            ' so it becomes part of the same SQL statement.
            qry &= EmbeddedStrings.ReadString(13358)
            Dim comm As OleDbCommand = New OleDbCommand(qry, conn)
            Dim dr As OleDbDataReader = Nothing

            dr = comm.ExecuteReader()
            Dim obj As Page2
            While dr.Read
                ' Each Page2 copies the reader's current row before the next Read moves on. A row
                ' that fails to load is skipped and does not abort the whole load.
                obj = New Page2(dr, False)
                If Not obj.IsValid Then Continue While
                AddUnique(obj)
            End While

            Exit Sub
        Catch ex As Exception
            ' Any failure marks the list invalid and replaces the original exception with one that
            ' has a fixed message. The Finally block still closes the connection.
            m_ValidList = False
            Throw New Exception("Oops! An error occured while populating the data.")
        Finally
            If conn.State = ConnectionState.Open Then conn.Close()
        End Try

    End Sub
#End Region

End Class
