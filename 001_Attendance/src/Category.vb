''' <summary>
''' A category record that loads itself by id or from a reader row. Its new, dirty and deleted flags
''' tell Save whether to insert, update, delete or do nothing.
''' </summary>
Public Class Category
    Inherits KeyedItem(Of Category)

    Private _id As Integer = -1
    Private _name As String
    Private _parentId As Integer
    Private _parent As Page3
    Private _exists As Boolean = True

    Public Sub New()
        MyBase.New()
        _isNew = True
        _isModified = True
    End Sub

    Public Sub New(ByVal reader As IDataReader, _
            Optional ByVal flag As Boolean = False)

        MyBase.New()

        'Initialise the object from the supplied recordset
        LoadFromReader(reader, flag)

    End Sub

    Public Sub New(ByVal connectionString As String, _
            ByVal id As Integer)

        MyBase.New()


        'Raise an error if a connection string is not provided
        If connectionString.Length <= 0 Then
            Throw New Exception(EmbeddedStrings.ReadString(2684))
        End If

        'Raise an error if we are not passed a valid Id
        If id <= 0 Then
            Throw New Exception(EmbeddedStrings.ReadString(31093))
        End If

        'Open a connection to the database
        Dim connection As New OleDb.OleDbConnection(connectionString)

        Try

            connection.Open()


            'Fetch the details
            Dim sql As [String] = EmbeddedStrings.ReadString(31146) & id

            Dim command As New OleDb.OleDbCommand(sql, connection)
            Dim reader As OleDb.OleDbDataReader = Nothing

            ' Only the first matching row is read.
            reader = command.ExecuteReader(CommandBehavior.SingleRow)

            If reader.Read() Then

                'Populate this object from the data in the database
                LoadFromReader(reader, False)

            Else

                'Failed to find a row matching the Id passed by the calling code
                'so mark this object as uninitialised
                _exists = False

            End If

        Catch ex As Exception

            'Mark the object as unitialised
            _exists = False
            Throw

        Finally

            If connection.State = ConnectionState.Open Then
                connection.Close()
            End If

        End Try

    End Sub

    Private Sub LoadFromReader(ByVal reader As IDataReader, _
                ByVal flag As Boolean)

        Try
            'Attempt to extract the data from the current row of the data reader object we have been passed
            If TypeOf reader.Item(EmbeddedStrings.ReadString(30476)) Is Integer Then _id = CType(reader.Item(EmbeddedStrings.ReadString(30476)), Integer)
            If TypeOf reader.Item(EmbeddedStrings.ReadString(30483)) Is String Then _name = CType(reader.Item(EmbeddedStrings.ReadString(30483)), String)
            If TypeOf reader.Item(EmbeddedStrings.ReadString(30512)) Is Integer Then _parentId = CType(reader.Item(EmbeddedStrings.ReadString(30512)), Integer)

            'When we construct an object from values already present in the database, our state
            'can/should be treated as clean (as it matches already whats in the database)
            _isNew = False
            _isModified = False

        Catch ex As Exception
            _exists = False
        End Try

    End Sub

    Public Overrides Function ToString() As String
        Return _name
    End Function

    Public Overrides ReadOnly Property PrimaryKey() As Integer
        Get
            Return _id
        End Get
    End Property

    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal value As String)

            ' The 25 here matches the length of the VarChar name parameter used in Save.
            _name = TextHelper.Truncate(value, 25)
            _isModified = True

        End Set
    End Property

    Public Property ParentId() As Integer
        Get
            Return _parentId
        End Get
        Set(ByVal value As Integer)

            ' Setting the id directly leaves _parent unchanged, so Parent may still hold an object
            ' with a different PrimaryKey.
            _parentId = value
            _isModified = True


        End Set
    End Property

    Public Property Parent() As Page3
        Get
            Return _parent
        End Get
        Set(ByVal value As Page3)

            _parent = value
            If _parent IsNot Nothing Then
                _parentId = _parent.PrimaryKey
            Else
                ' Clearing the parent stores 0 as the parent id.
                _parentId = 0
            End If
            _isModified = True

        End Set
    End Property

    Public ReadOnly Property Exists() As Boolean
        Get
            Return _exists
        End Get
    End Property

    Friend Sub Save(ByVal connectionString As String)

        'Only carry out a db update to this record if it has been changed since it was last read
        If Not _isModified And Not _isNew And Not _isDeleted Then
            Exit Sub
        End If

        'A new object that has been deleted was never written, so there is nothing to remove
        If _isDeleted And _isNew Then
            Exit Sub
        End If

        Dim command As OleDb.OleDbCommand
        Dim connection As New OleDb.OleDbConnection(connectionString)


        'Build db parameters referencing the data values
        Dim nameParameter As New OleDb.OleDbParameter(EmbeddedStrings.ReadString(30483), OleDb.OleDbType.VarChar, 25)
        Dim parentIdParameter As New OleDb.OleDbParameter(EmbeddedStrings.ReadString(30512), OleDb.OleDbType.Integer)
        Dim idParameter As New OleDb.OleDbParameter(EmbeddedStrings.ReadString(30476), OleDb.OleDbType.Integer)

        nameParameter.Value = _name
        parentIdParameter.Value = _parentId
        idParameter.Value = _id

        Dim sql As [String] = ""

        command = New OleDb.OleDbCommand

        Try
            connection.Open()


            ' Deletion is tested first, so a deleted object is removed even if it is also
            ' changed.
            If _isDeleted Then

                'Delete this object from the database
                sql = EmbeddedStrings.ReadString(30533) & _id
                command.CommandText = sql

            ElseIf _isNew Then

                'Insert this object into the database
                sql = EmbeddedStrings.ReadString(30606)
                command.CommandText = sql
                ' OleDb binds parameters by position, so name and parent id must stay in the order
                ' the insert statement expects.
                command.Parameters.AddRange(New OleDb.OleDbParameter() {nameParameter, parentIdParameter})
                CommandHelper.PrepareParameters(command.Parameters)

            ElseIf _isModified Then

                'Update the object within the database
                sql = EmbeddedStrings.ReadString(30736)
                command.CommandText = sql
                ' This is the same positional rule, with the id last to match the update
                ' statement.
                command.Parameters.AddRange(New OleDb.OleDbParameter() {nameParameter, parentIdParameter, idParameter})
                CommandHelper.PrepareParameters(command.Parameters)

            End If

            'Execute the query
            command.Connection = connection
            Dim rowsAffected As Integer = command.ExecuteNonQuery

            'Update object state
            command.CommandText = EmbeddedStrings.ReadString(2395)
            Dim newId As Integer = command.ExecuteScalar

            ' Exactly one row must be affected. Otherwise an error is raised and the flags stay
            ' set, so a later Save runs the same statement again.
            If rowsAffected = 1 Then

                ' Only an object without a database id, -1 or 0, takes the value read back after
                ' the write.
                If _id <= 0 Then _id = newId

                _isModified = False
                _isNew = False
            Else
                Throw New Exception(EmbeddedStrings.ReadString(30866))
            End If
        Catch ex As Exception
            ' Every failure, including the row-count check, is raised as a new exception whose
            ' text ends with the original message.
            Throw New Exception(EmbeddedStrings.ReadString(30951) & ex.Message)
        Finally
            If connection.State = ConnectionState.Open Then connection.Close()
        End Try

    End Sub

End Class
