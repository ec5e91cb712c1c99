Partial Public Class ContactRecord2
    Inherits KeyedItem(Of ContactRecord2)
    Implements IContact

#Region "Constructors"
    ''' <summary>
    ''' creates a fresh 'new' (unsaved) object and flags it as so
    ''' </summary>
    Public Sub New()
        ' A new object counts as changed as well as new.
        _isNew = True
        _isModified = True
    End Sub

    ''' <summary>
    ''' populates object with properties from supplied IDataReader object
    ''' </summary>
    ''' <param name="dbReader"></param>
    Public Sub New(ByVal dbReader As IDataReader)
        ' populate properties
        PopulateFromReader(dbReader)
    End Sub

    ''' <summary>
    ''' as a helper for working with DO's in code - this constructor allows you to pass in key properties
    ''' and have this class auto-populate itself
    ''' </summary>
    ''' <param name="connectionString">REQUIRED</param>
    ''' <param name="contactID">REQUIRED</param>
    ''' <remarks>this constuctor will instantiate this object by populating it from database matching the unique identifier</remarks>
    Public Sub New(ByVal connectionString As String, ByVal contactID As Integer)
        MyBase.New()

        ' validate ID passed in
        If connectionString.Length <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(2684))
        ' Only positive IDs are looked up; -1 is the ID of a record that was never loaded.
        If contactID <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(11712))

        Dim dbConnection As New OleDb.OleDbConnection(connectionString)

        ' Any failure while opening, querying or reading is swallowed. The object then keeps its
        ' defaults and ID stays -1.
        Try
            dbConnection.Open()
            Dim sqlToRun As String = EmbeddedStrings.ReadString(11761) & contactID
            Dim cmdToExecute As New OleDb.OleDbCommand(sqlToRun, dbConnection)

            Dim dbReader As OleDb.OleDbDataReader = Nothing
            ' SingleRow asks the provider for at most one row, and only the first row is read.
            dbReader = cmdToExecute.ExecuteReader(CommandBehavior.SingleRow)
            ' populate properties
            If dbReader.Read Then
                PopulateFromReader(dbReader)
            End If

        Catch ex As Exception
            ' do nothing
        Finally
            ' This runs on both success and failure, so the connection is not left open.
            If dbConnection.State = ConnectionState.Open Then dbConnection.Close()
        End Try
    End Sub

#End Region

#Region "Properties"
    Private _id As Integer = -1

    Public Property AddressLine1 As String = ""

    Public Property AddressLine2 As String = ""

    Public Property Title As String = ""

    Public Property State As ContactState = ContactState.None

    Private _code As String = ""
    Private _reference As String = ""

    Public Property Street As String = ""

    Public Property City As String = ""

    Public Property Region As String = ""

    Public Property PostalCode As String = ""

    Public Property Country As String = ""

    Public Property Email As String = ""

    Public Property FirstName As String = "" Implements IContact.FirstName

    Public Property Fax As String = ""

    Public Property LastName As String Implements IContact.LastName

    Public Property Contact As ContactReport2.ResultStatusEnum Implements IContact.Contact

    Public Property ContactedStatus As ContactReport2.TelephoneContactedStatusEnum Implements IContact.ContactedStatus

    Public Property RawKey As Object

    Public Property RawValue As Object
#End Region

    ''' <summary>
    ''' Populates this DO from supplied data reader
    ''' </summary>
    ''' <param name="dbReader"></param>
    Private Sub PopulateFromReader(ByVal dbReader As IDataReader)

        Try
            ' The TypeOf checks skip DBNull and any other type, so a null or differently typed
            ' column leaves the property's default. LastName has no initialiser, so it stays
            ' Nothing.
            If TypeOf dbReader(EmbeddedStrings.ReadString(11481)) Is Integer Then
                _id = dbReader(EmbeddedStrings.ReadString(11481))
            End If

            If TypeOf dbReader(EmbeddedStrings.ReadString(11488)) Is String Then
                AddressLine1 = dbReader(EmbeddedStrings.ReadString(11488))
            End If

            If TypeOf dbReader(EmbeddedStrings.ReadString(11499)) Is String Then
                AddressLine2 = dbReader(EmbeddedStrings.ReadString(11499))
            End If

            If TypeOf dbReader(EmbeddedStrings.ReadString(11510)) Is String Then
                Title = dbReader(EmbeddedStrings.ReadString(11510))
            End If

            If TypeOf dbReader(EmbeddedStrings.ReadString(11535)) Is String Then
                ' Code and Reference go through their setters, so loaded values are cleaned and
                ' truncated like values set in code.
                Code = dbReader(EmbeddedStrings.ReadString(11535))
            End If

            If TypeOf dbReader(EmbeddedStrings.ReadString(11548)) Is String Then
                Reference = dbReader(EmbeddedStrings.ReadString(11548))
            End If

            If TypeOf dbReader(EmbeddedStrings.ReadString(11561)) Is String Then
                _Street = dbReader(EmbeddedStrings.ReadString(11561))
            End If

            If TypeOf dbReader(EmbeddedStrings.ReadString(11578)) Is String Then
                _City = dbReader(EmbeddedStrings.ReadString(11578))
            End If

            If TypeOf dbReader(EmbeddedStrings.ReadString(11595)) Is String Then
                _Region = dbReader(EmbeddedStrings.ReadString(11595))
            End If

            If TypeOf dbReader(EmbeddedStrings.ReadString(11604)) Is String Then
                _PostalCode = dbReader(EmbeddedStrings.ReadString(11604))
            End If

            If TypeOf dbReader(EmbeddedStrings.ReadString(11621)) Is String Then
                _Country = dbReader(EmbeddedStrings.ReadString(11621))
            End If

            If TypeOf dbReader(EmbeddedStrings.ReadString(11642)) Is String Then
                _Email = dbReader(EmbeddedStrings.ReadString(11642))
            End If

            If TypeOf dbReader(EmbeddedStrings.ReadString(11657)) Is String Then
                _FirstName = dbReader(EmbeddedStrings.ReadString(11657))
            End If

            If TypeOf dbReader(EmbeddedStrings.ReadString(11668)) Is String Then
                _LastName = dbReader(EmbeddedStrings.ReadString(11668))
            End If

            ' The State column must come back as a Byte. Any other numeric type is ignored and
            ' State stays ContactState.None.
            If TypeOf dbReader(EmbeddedStrings.ReadString(11687)) Is Byte Then
                Dim x As Byte
                x = dbReader(EmbeddedStrings.ReadString(11687))
                State = CType(x, ContactState)
            End If

            ' These flags are cleared only after every column has been read; clearing them after
            ' the Code and Reference setters stops a freshly loaded record from looking changed.
            ' If any read throws, the exception is passed on to the caller before this point, so
            ' the flags stay as they were.
            _isNew = False
            _isModified = False
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Overrides Function ToString() As String
        Return FullAddress
    End Function

    Public Overrides ReadOnly Property PrimaryKey() As Integer Implements IContact.PrimaryKey
        Get
            Return _id
        End Get
    End Property

    ''' <summary>
    ''' Only the two address lines are joined; Street, City and the other parts are not included.
    ''' </summary>
    Public ReadOnly Property FullAddress() As String
        Get
            Return AddressLine1 & EmbeddedStrings.ReadString(289) & AddressLine2
        End Get
    End Property

    Public Property Code() As String
        Get
            Return _code
        End Get
        Set(ByVal value As String)
            ' The value is cleaned before truncating to 10, so the limit applies to the cleaned
            ' text.
            _code = TextHelper.Truncate(TextHelper.CleanText(value), 10)
            _isModified = True
        End Set
    End Property

    Public Property Reference() As String
        Get
            Return _reference
        End Get
        Set(ByVal value As String)
            _reference = TextHelper.Truncate(TextHelper.CleanText(value), 10)
            _isModified = True
        End Set
    End Property

    Public Sub CheckFlags(ByVal connectionString As String)
        If Not _isModified And Not _isNew And Not _isDeleted Then Exit Sub
    End Sub

End Class
