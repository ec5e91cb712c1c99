' Holds one contact-style record that is read from and written to an OleDb table, together with
' the accounts, resolver records and ranked items linked to it. A record is filled from a reader
' already positioned on a row, or by querying one row by id. Most property setters mark
' _isModified, and Save then deletes, inserts or updates according to _isDeleted, _isNew and
' _isModified, taking the new id after an insert. Linked accounts go into EntryList through
' AddEntry, resolver records into ResolverList through AddResolver or SetResolver, and Search
' rebuilds Entries from each account's loaded items. The nested Queries and Statistics objects are
' created in every constructor before any loading and read these lists through their owner, so
' their answers follow whatever the lists hold at call time.
Imports System.Data.OleDb

Partial Public Class PageCache
    Inherits KeyedItem(Of PageCache)
    Implements IContact

#Region " Fields "
    ''' <summary>
    ''' -1 until a row is loaded or an insert succeeds; PrimaryKey returns it, and Save adopts the
    ''' database id only while it is zero or less.
    ''' </summary>
    Private _id As Integer = -1
    Private _enabled As Boolean = True
    ''' <summary>
    ''' String fields start as empty text rather than Nothing, so the Length and InStr checks in
    ''' IsValid, ContainsAll and CompanyAddress work on a fresh instance.
    ''' </summary>
    Private _firstName2 As String = ""
    Private _lastName2 As String = ""
    Private _secondName As String = ""
    Private _secondLastName As String = ""
    Private _address1 As String = ""
    Private _address2 As String = ""
    Private _fax1 As String = ""
    Private _fax2 As String = ""
    Private _fax3 As String = ""
    Private _city As String = ""
    Private _state As String = ""
    Private _zip As String = ""
    Private _phone1 As String = ""
    Private _phone2 As String = ""
    ''' <summary>
    ''' Auto-properties such as IsActive, Title, Author and Editor do not touch _isModified, so
    ''' changing only these does not by itself make Save write anything.
    ''' </summary>
    Public Property IsActive As Boolean = False
    Private _email1 As String = ""
    Private _email2 As String = ""
    Private _web1 As String = ""
    Private _note1 As String = ""
    Private _note2 As String = ""
    Private _company As String = ""
    Private _address As String = ""
    Private _postcode As String = ""
    Private _firstName As String = ""
    Public Property Title As String = ""
    Private _remarks As String = ""
    Private _label As String = ""
    Private _note As String = ""
    ''' <summary>
    ''' -1 marks a count that was never loaded; IsValidFor compares it with an expected count, so a
    ''' record left at -1 fails against any count of zero or more.
    ''' </summary>
    Private _count As Integer = -1
    Public Property Author As String = ""
    Public Property Editor As String = ""
    Private _category As String = ""
    Private _reference As String = ""
    ''' <summary>
    ''' Starts True and is cleared only when a load fails or the query finds no row; nothing else
    ''' sets it back.
    ''' </summary>
    Private _initialized As Boolean = True
    ''' <summary>
    ''' The three collections are created eagerly, so a new instance can take entries and resolvers
    ''' at once; AddEntry and AddResolver also recreate them if they were set to Nothing.
    ''' </summary>
    Private _entryList As ChargeLookup = New ChargeLookup()
    Private _resolverList As AccountRecordCollection = New AccountRecordCollection()
    Private _calculation As Calculator = New Calculator()
    ''' <summary>
    ''' Replaced wholesale by Search. GetBestResolver, Statistics.GetTopEntry and
    ''' Queries.IsReconciled read whatever list is here at call time.
    ''' </summary>
    Public Property Entries As RecordList = New RecordList()
    Public Property Metadata As RecordBatch = New RecordBatch()
    Public Property IsDirty3 As Boolean = False

    ''' <summary>
    ''' Read-only helpers that keep a back-reference to this instance; every constructor assigns
    ''' them before any loading starts.
    ''' </summary>
    Public ReadOnly Queries As PageCacheValidator
    Public ReadOnly Statistics As PageCacheResolver

    ''' <summary>
    ''' Has no default, so it stays Nothing until a caller assigns it.
    ''' </summary>
    Private _previousResolverList As AccountRecordCollection
    ''' <summary>
    ''' Has no default and is filled only when the reader column holds a string; while it is Nothing
    ''' or empty, the LastName getter returns PrimaryName instead.
    ''' </summary>
    Private _lastName As String
    ''' <summary>
    ''' These dates stay at DateTime.MinValue unless a reader supplies them or a caller sets them,
    ''' and Save writes whatever value they hold.
    ''' </summary>
    Private _created As DateTime
    Private _modified As DateTime
    Private _expires As DateTime

    ''' <summary>
    ''' Each flag is read from a Byte column and written back as an unsigned tiny integer;
    ''' GetFlagText turns a flag into display text.
    ''' </summary>
    Public Property Flag1 As CacheFlag
    Public Property Flag2 As CacheFlag
    Public Property Flag3 As CacheFlag
    ''' <summary>
    ''' These two auto-properties satisfy IContact; they are not read from the reader and not
    ''' written by Save.
    ''' </summary>
    Public Property Contact As ContactReport2.ResultStatusEnum Implements IContact.Contact
    Public Property ContactedStatus As ContactReport2.TelephoneContactedStatusEnum Implements IContact.ContactedStatus
#End Region

#Region " Constructors "
    ''' <summary>
    ''' A fresh instance is both new and modified, so the first Save takes the insert branch.
    ''' </summary>
    Public Sub New()
        _isNew = True
        _isModified = True
        Queries = New PageCacheValidator(Me)
        Statistics = New PageCacheResolver(Me)
    End Sub

    ''' <summary>
    ''' DontOverWriteCustID is passed to LoadFromDataReader, where True puts a prefix before the
    ''' names of the columns for _enabled, _created, _modified, _expires and _reference; the id
    ''' column is never prefixed.
    ''' </summary>
    Public Sub New(ByVal dr As IDataReader, Optional ByVal DontOverWriteCustID As Boolean = False)
        Queries = New PageCacheValidator(Me)
        Statistics = New PageCacheResolver(Me)
        LoadFromDataReader(dr, DontOverWriteCustID)
    End Sub

    ''' <summary>
    ''' Loads a single row by id. An empty connection string or an id of zero or less throws before
    ''' any connection is opened.
    ''' </summary>
    Public Sub New(ByVal strConnection As String, ByVal pId As Integer)
        Queries = New PageCacheValidator(Me)
        Statistics = New PageCacheResolver(Me)

        If strConnection.Length <= 0 Then
            Throw New Exception(EmbeddedStrings.ReadString(2684))
        End If

        If pId <= 0 Then
            Throw New Exception(EmbeddedStrings.ReadString(29586))
        End If

        ' Everything after the open is inside the Try, so a failed query, a missing row or a load
        ' error does not throw: it only leaves _initialized False, and the instance keeps its
        ' defaults or the fields read so far.
        Dim cn As OleDbConnection = New OleDbConnection(strConnection)

        Try
            cn.Open()
            ' The id is appended as an integer to the query text, so only pId varies between
            ' calls.
            Dim strSQL As String = EmbeddedStrings.ReadString(29631) & pId
            Dim cmd As OleDbCommand = New OleDbCommand(strSQL, cn)
            Dim dr As OleDbDataReader = Nothing

            ' SingleRow asks the provider for at most one row, and only that first row is read.
            dr = cmd.ExecuteReader(CommandBehavior.SingleRow)

            If dr.Read Then
                LoadFromDataReader(dr, False)
            Else
                _initialized = False
            End If
        Catch ex As Exception
            ' Any exception here, including a failed open, is swallowed, so a caller sees only the
            ' cleared _initialized.
            _initialized = False
        Finally
            ' The connection is closed in Finally so that it is released on both the success and
            ' the failure path.
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Sub
#End Region

#Region " Properties "
    ''' <summary>
    ''' Maps the flag's byte value to text. Values 0 to 9 each have their own text, and any other
    ''' value falls back to the same text as 0; for example, a flag stored as 12 shows the text for
    ''' 0.
    ''' </summary>
    Public Function GetFlagText(ByVal flag As CacheFlag) As String
        Select Case CByte(flag)
            Case 0
                Return EmbeddedStrings.ReadString(26506)
            Case 2
                Return EmbeddedStrings.ReadString(26529)
            Case 1
                Return EmbeddedStrings.ReadString(26542)
            Case 3
                Return EmbeddedStrings.ReadString(26555)
            Case 4
                Return EmbeddedStrings.ReadString(26578)
            Case 5
                Return EmbeddedStrings.ReadString(26601)
            Case 6
                Return EmbeddedStrings.ReadString(26622)
            Case 7
                Return EmbeddedStrings.ReadString(26643)
            Case 8
                Return EmbeddedStrings.ReadString(26652)
            Case 9
                Return EmbeddedStrings.ReadString(26663)
            ' Covers byte values above 9, so every flag value gets some text.
            Case Else
                Return EmbeddedStrings.ReadString(26506)
        End Select
    End Function
    ''' <summary>
    ''' Returns -1 for a record that has not been loaded or saved.
    ''' </summary>
    Public Overrides ReadOnly Property PrimaryKey() As Integer Implements IContact.PrimaryKey
        Get
            Return _id
        End Get
    End Property
    ''' <summary>
    ''' The setters mark the record modified even when the new value equals the old one, so
    ''' assigning the same value still makes the next Save run an update.
    ''' </summary>
    Public Property Enabled() As Boolean
        Get
            Return _enabled
        End Get
        Set(ByVal Value As Boolean)
            _enabled = Value
            _isModified = True
        End Set
    End Property
    Public Property FirstName2() As String
        Get
            Return _firstName2
        End Get
        Set(ByVal Value As String)
            _firstName2 = Value
            _isModified = True
        End Set
    End Property
    Public Property LastName2() As String
        Get
            Return _lastName2
        End Get
        Set(ByVal Value As String)
            _lastName2 = Value
            _isModified = True
        End Set
    End Property
    Public Property SecondName() As String
        Get
            Return _secondName
        End Get
        Set(ByVal Value As String)
            _secondName = Value
            _isModified = True
        End Set
    End Property
    Public Property SecondLastName() As String
        Get
            Return _secondLastName
        End Get
        Set(ByVal Value As String)
            _secondLastName = Value
            _isModified = True
        End Set
    End Property
    ''' <summary>
    ''' Joins even when one or both parts are blank, so the separator stays in the result;
    ''' GetFullName checks the parts first and uses this only when both are present.
    ''' </summary>
    Public ReadOnly Property PrimaryName() As String
        Get
            Return FirstName2 & EmbeddedStrings.ReadString(289) & LastName2
        End Get
    End Property
    Public ReadOnly Property SecondaryName() As String
        Get
            Return SecondName & EmbeddedStrings.ReadString(289) & SecondLastName
        End Get
    End Property
    ''' <summary>
    ''' Always asks GetFullName for the long form, which joins both name pairs when a second name
    ''' and a first name are present.
    ''' </summary>
    Public ReadOnly Property FullName() As String
        Get
            Return GetFullName(True)
        End Get
    End Property
    ''' <summary>
    ''' The setter cleans the value through TextHelper.CleanText, but LoadFromDataReader writes
    ''' _address1 directly, so loaded values reach the field uncleaned.
    ''' </summary>
    Public Property Address1() As String
        Get
            Return _address1
        End Get
        Set(ByVal Value As String)
            _address1 = TextHelper.CleanText(Value)
            _isModified = True
        End Set
    End Property
    ''' <summary>
    ''' Gives text only when both the address and the city are non-blank; otherwise it gives empty
    ''' text, even if one part alone is filled.
    ''' </summary>
    Public ReadOnly Property Address1Line() As String
        Get
            If Not String.IsNullOrWhiteSpace(_address1) AndAlso Not String.IsNullOrWhiteSpace(_city) Then
                Return _address1 & EmbeddedStrings.ReadString(26674) & _city
            Else
                Return ""
            End If
        End Get
    End Property
    Public ReadOnly Property Address2Line() As String
        Get
            If Not String.IsNullOrWhiteSpace(_address2) AndAlso Not String.IsNullOrWhiteSpace(_state) Then
                Return _address2 & EmbeddedStrings.ReadString(26674) & _state
            Else
                Return ""
            End If
        End Get
    End Property
    ''' <summary>
    ''' Prefers the first address line and falls back to the second; it returns empty text when
    ''' neither has both of its parts.
    ''' </summary>
    Public ReadOnly Property AddressLine() As String
        Get
            Dim strTemp As String = Address1Line
            If String.IsNullOrWhiteSpace(strTemp) Then strTemp = Address2Line
            Return strTemp
        End Get
    End Property
    Public Property Address2() As String
        Get
            Return _address2
        End Get
        Set(ByVal Value As String)
            _address2 = TextHelper.CleanText(Value)
            _isModified = True
        End Set
    End Property
    Public Property City() As String
        Get
            Return _city
        End Get
        Set(ByVal Value As String)
            _city = Value
            _isModified = True
        End Set
    End Property
    Public Property State() As String
        Get
            Return _state
        End Get
        Set(ByVal Value As String)
            _state = Value
            _isModified = True
        End Set
    End Property
    Public Property Zip() As String
        Get
            Return _zip
        End Get
        Set(ByVal Value As String)
            _zip = Value
            _isModified = True
        End Set
    End Property
    Public Property Phone1() As String
        Get
            Return _phone1
        End Get
        Set(ByVal Value As String)
            _phone1 = Value
            _isModified = True
        End Set
    End Property
    Public Property Phone2() As String
        Get
            Return _phone2
        End Get
        Set(ByVal Value As String)
            _phone2 = Value
            _isModified = True
        End Set
    End Property
    ''' <summary>
    ''' Like PrimaryName, this keeps the separator even when a phone is blank.
    ''' </summary>
    Public ReadOnly Property Phones() As String
        Get
            Return Phone1 & EmbeddedStrings.ReadString(289) & Phone2
        End Get
    End Property
    ''' <summary>
    ''' The email, web and fax setters clean their value through TextHelper.CleanText. The loader
    ''' writes the email and web fields directly but sets the faxes through these properties, so
    ''' only loaded faxes are cleaned.
    ''' </summary>
    Public Property Email1() As String
        Get
            Return _email1
        End Get
        Set(ByVal Value As String)
            _email1 = TextHelper.CleanText(Value)
            _isModified = True
        End Set
    End Property
    Public Property Email2() As String
        Get
            Return _email2
        End Get
        Set(ByVal Value As String)
            _email2 = TextHelper.CleanText(Value)
            _isModified = True
        End Set
    End Property
    Public Property Web1() As String
        Get
            Return _web1
        End Get
        Set(ByVal Value As String)
            _web1 = TextHelper.CleanText(Value)
            _isModified = True
        End Set
    End Property
    Public Property Fax1() As String
        Get
            Return _fax1
        End Get
        Set(ByVal Value As String)
            _fax1 = TextHelper.CleanText(Value)
            _isModified = True
        End Set
    End Property
    Public Property Fax2() As String
        Get
            Return _fax2
        End Get
        Set(ByVal Value As String)
            _fax2 = TextHelper.CleanText(Value)
            _isModified = True
        End Set
    End Property
    Public Property Fax3() As String
        Get
            Return _fax3
        End Get
        Set(ByVal Value As String)
            _fax3 = TextHelper.CleanText(Value)
            _isModified = True
        End Set
    End Property
    Public Property Note1() As String
        Get
            Return _note1
        End Get
        Set(ByVal Value As String)
            _note1 = Value
            _isModified = True
        End Set
    End Property
    Public Property Note2() As String
        Get
            Return _note2
        End Get
        Set(ByVal Value As String)
            _note2 = Value
            _isModified = True
        End Set
    End Property
    ''' <summary>
    ''' The IContact first name is a field separate from FirstName2; the matching, search and
    ''' display methods here read FirstName2, not this one.
    ''' </summary>
    Public Property FirstName() As String Implements IContact.FirstName
        Get
            Return _firstName
        End Get
        Set(ByVal value As String)
            ' IIf maps Nothing to empty text; it returns Object, hence the CStr. Address, Postcode
            ' and Remarks use the same guard.
            value = CStr(IIf(value Is Nothing, "", value))
            _firstName = value
            _isModified = True
        End Set
    End Property
    ''' <summary>
    ''' A stored value of Nothing or empty text reads back as PrimaryName, so the getter can return
    ''' something other than what was last assigned.
    ''' </summary>
    Public Property LastName() As String Implements IContact.LastName
        Get
            If TextSearch.HasMinimumLength(_lastName, 1) Then
                Return _lastName
            Else
                ' This fallback depends on FirstName2 and LastName2, so changing those also
                ' changes LastName while _lastName is blank.
                Return PrimaryName
            End If
        End Get
        Set(ByVal Value As String)
            ' Unlike FirstName, Nothing is stored as is, and Save then writes the parameter with a
            ' value of Nothing.
            _lastName = Value
            _isModified = True
        End Set
    End Property
    Public Property Address() As String
        Get
            Return _address
        End Get
        Set(ByVal value As String)
            value = CStr(IIf(value Is Nothing, "", value))
            _address = value
            _isModified = True
        End Set
    End Property
    Public Property Postcode() As String
        Get
            Return _postcode
        End Get
        Set(ByVal value As String)
            value = CStr(IIf(value Is Nothing, "", value))
            _postcode = value
            _isModified = True
        End Set
    End Property
    Public Property Company() As String
        Get
            Return _company
        End Get
        Set(ByVal Value As String)
            _company = Value
            _isModified = True
        End Set
    End Property
    ''' <summary>
    ''' Joins Company, Address and Postcode, skipping empty parts and putting a separator only
    ''' between non-empty ones. For example, with Company empty, Address "X" and Postcode "Y" the
    ''' result is "X", the separator, then "Y"; with all three empty it is empty text.
    ''' </summary>
    Public ReadOnly Property CompanyAddress() As String
        Get
            Dim strTemp As String = ""
            strTemp = Company
            If Address IsNot Nothing AndAlso Address.Length > 0 Then
                ' Checking strTemp's length first keeps the separator from leading the result when
                ' Company is empty.
                If strTemp.Length > 0 Then strTemp &= EmbeddedStrings.ReadString(5130)
                strTemp &= Address
            End If
            If Postcode IsNot Nothing AndAlso Postcode.Length > 0 Then
                If strTemp.Length > 0 Then strTemp &= EmbeddedStrings.ReadString(5130)
                strTemp &= Postcode
            End If
            Return strTemp
        End Get
    End Property
    Public Property Created() As DateTime
        Get
            Return _created
        End Get
        Set(ByVal Value As DateTime)
            _created = Value
            _isModified = True
        End Set
    End Property
    Public Property Remarks() As String
        Get
            Return _remarks
        End Get
        Set(ByVal value As String)
            value = CStr(IIf(value Is Nothing, "", value))
            _remarks = value
            _isModified = True
        End Set
    End Property
    Public Property Modified() As DateTime
        Get
            Return _modified
        End Get
        Set(ByVal Value As DateTime)
            _modified = Value
            _isModified = True
        End Set
    End Property
    Public Property Expires() As DateTime
        Get
            Return _expires
        End Get
        Set(ByVal Value As DateTime)
            _expires = Value
            _isModified = True
        End Set
    End Property
    Public Property Category() As String
        Get
            Return _category
        End Get
        Set(ByVal Value As String)
            _category = Value
            _isModified = True
        End Set
    End Property
    Public Property Reference() As String
        Get
            Return _reference
        End Get
        Set(ByVal Value As String)
            _reference = Value
            _isModified = True
        End Set
    End Property
    ''' <summary>
    ''' Label and Note are normalised through TextHelper.FormatCode on set; the loader writes the
    ''' raw column values. Queries.HasValidRegistration checks both fields.
    ''' </summary>
    Public Property Label() As String
        Get
            Return _label
        End Get
        Set(ByVal Value As String)
            _label = TextHelper.FormatCode(Value)
            _isModified = True
        End Set
    End Property
    Public Property Note() As String
        Get
            Return _note
        End Get
        Set(ByVal Value As String)
            _note = TextHelper.FormatCode(Value)
            _isModified = True
        End Set
    End Property
    Public Property Count() As Integer
        Get
            Return _count
        End Get
        Set(ByVal Value As Integer)
            _count = Value
            _isModified = True
        End Set
    End Property
    ''' <summary>
    ''' Puts Editor first and Author after it, with a separator only when both are non-empty. For
    ''' example, Editor "E" with Author "" gives "E", and Editor "" with Author "A" gives "A".
    ''' </summary>
    Public ReadOnly Property AuthorLine() As String
        Get
            Dim strTemp As String = ""
            If TextSearch.HasMinimumLength(Editor, 1) Then
                strTemp = Editor
                ' The separator is added only when Author also has text, so an editor alone leaves
                ' no trailing separator.
                If TextSearch.HasMinimumLength(Author, 1) Then strTemp &= EmbeddedStrings.ReadString(5130)
            End If
            strTemp &= Author
            Return strTemp
        End Get
    End Property
    ''' <summary>
    ''' Read-only for callers, but AddEntry may put a new ChargeLookup into the field, so a
    ''' reference taken earlier can stop being the live list.
    ''' </summary>
    Public ReadOnly Property EntryList() As ChargeLookup
        Get
            Return _entryList
        End Get
    End Property
    ''' <summary>
    ''' These list and calculator setters do not mark the record modified; Save never writes these
    ''' collections.
    ''' </summary>
    Public Property ResolverList() As AccountRecordCollection
        Get
            Return _resolverList
        End Get
        Set(ByVal Value As AccountRecordCollection)
            _resolverList = Value
        End Set
    End Property
    Public Property Calculation() As Calculator
        Get
            Return _calculation
        End Get
        Set(ByVal Value As Calculator)
            _calculation = Value
        End Set
    End Property
    ''' <summary>
    ''' Only stored and returned here; nothing else in this class reads it.
    ''' </summary>
    Public Property PreviousResolverList() As AccountRecordCollection
        Get
            Return _previousResolverList
        End Get
        Set(ByVal Value As AccountRecordCollection)
            _previousResolverList = Value
        End Set
    End Property

    ''' <summary>
    ''' Fills fields from the current row of dr. Each value is taken only when the column holds the
    ''' expected type, so DBNull leaves the field at its default. A missing column makes the indexer
    ''' throw. The catch then sets _initialized to False, keeps the fields read so far and leaves
    ''' the new flag unchanged, and the dirty flag too unless a fax was read through its property.
    ''' </summary>
    Private Sub LoadFromDataReader(ByVal dr As IDataReader, ByVal bln As Boolean)
        ' Empty text unless bln is True; it is put before only five column names, so the other
        ' columns are always read by their plain names.
        Dim strFieldPrePend As String

        Try
            strFieldPrePend = ""
            ' The prefix text comes from EmbeddedStrings; whatever it is, it must match the column
            ' names of the reader's query, or the indexer throws and loading stops.
            If bln Then strFieldPrePend = EmbeddedStrings.ReadString(26681)

            ' Each TypeOf test needs the exact CLR type: a Long or Short id is skipped and leaves
            ' _id at -1.
            If TypeOf dr(EmbeddedStrings.ReadString(1705)) Is Integer Then _id = CType(dr(EmbeddedStrings.ReadString(1705)), Integer)
            If TypeOf dr(strFieldPrePend & EmbeddedStrings.ReadString(26700)) Is Boolean Then _enabled = CType(dr(strFieldPrePend & EmbeddedStrings.ReadString(26700)), Boolean)
            If TypeOf dr(EmbeddedStrings.ReadString(26713)) Is String Then _firstName2 = CType(dr(EmbeddedStrings.ReadString(26713)), String)
            If TypeOf dr(EmbeddedStrings.ReadString(26736)) Is String Then _lastName2 = CType(dr(EmbeddedStrings.ReadString(26736)), String)
            If TypeOf dr(EmbeddedStrings.ReadString(26759)) Is String Then _secondName = CType(dr(EmbeddedStrings.ReadString(26759)), String)
            If TypeOf dr(EmbeddedStrings.ReadString(26782)) Is String Then _secondLastName = CType(dr(EmbeddedStrings.ReadString(26782)), String)
            If TypeOf dr(EmbeddedStrings.ReadString(26805)) Is String Then _address1 = CType(dr(EmbeddedStrings.ReadString(26805)), String)
            If TypeOf dr(EmbeddedStrings.ReadString(26820)) Is String Then _address2 = CType(dr(EmbeddedStrings.ReadString(26820)), String)
            If TypeOf dr(EmbeddedStrings.ReadString(26835)) Is String Then _city = CType(dr(EmbeddedStrings.ReadString(26835)), String)
            If TypeOf dr(EmbeddedStrings.ReadString(26844)) Is String Then _state = CType(dr(EmbeddedStrings.ReadString(26844)), String)
            If TypeOf dr(EmbeddedStrings.ReadString(26853)) Is String Then _zip = CType(dr(EmbeddedStrings.ReadString(26853)), String)
            If TypeOf dr(EmbeddedStrings.ReadString(26862)) Is String Then _phone1 = CType(dr(EmbeddedStrings.ReadString(26862)), String)
            If TypeOf dr(EmbeddedStrings.ReadString(26877)) Is String Then _phone2 = CType(dr(EmbeddedStrings.ReadString(26877)), String)
            If TypeOf dr(EmbeddedStrings.ReadString(26892)) Is String Then _email1 = CType(dr(EmbeddedStrings.ReadString(26892)), String)
            If TypeOf dr(EmbeddedStrings.ReadString(11535)) Is String Then _email2 = CType(dr(EmbeddedStrings.ReadString(11535)), String)
            If TypeOf dr(EmbeddedStrings.ReadString(11548)) Is String Then _web1 = CType(dr(EmbeddedStrings.ReadString(11548)), String)
            ' The faxes go through their properties, so they are cleaned and _isModified is set;
            ' the reset after the last column clears it again when loading completes.
            If TypeOf dr(EmbeddedStrings.ReadString(26907)) Is String Then Me.Fax1 = CType(dr(EmbeddedStrings.ReadString(26907)), String)
            If TypeOf dr(EmbeddedStrings.ReadString(26918)) Is String Then Me.Fax2 = CType(dr(EmbeddedStrings.ReadString(26918)), String)
            If TypeOf dr(EmbeddedStrings.ReadString(26929)) Is String Then Me.Fax3 = CType(dr(EmbeddedStrings.ReadString(26929)), String)
            If TypeOf dr(EmbeddedStrings.ReadString(26940)) Is Boolean Then Me.IsActive = CType(dr(EmbeddedStrings.ReadString(26940)), Boolean)
            ' The flags must arrive as Byte; a flag column returned as Short or Integer is skipped
            ' and the flag keeps its earlier value.
            If TypeOf dr(EmbeddedStrings.ReadString(26973)) Is Byte Then Me.Flag1 = CType(CByte(dr(EmbeddedStrings.ReadString(26973))), CacheFlag)
            If TypeOf dr(EmbeddedStrings.ReadString(26996)) Is Byte Then Me.Flag2 = CType(CByte(dr(EmbeddedStrings.ReadString(26996))), CacheFlag)
            If TypeOf dr(EmbeddedStrings.ReadString(27019)) Is Byte Then Me.Flag3 = CType(CByte(dr(EmbeddedStrings.ReadString(27019))), CacheFlag)
            If TypeOf dr(EmbeddedStrings.ReadString(11561)) Is String Then _note1 = CType(dr(EmbeddedStrings.ReadString(11561)), String)
            If TypeOf dr(EmbeddedStrings.ReadString(11578)) Is String Then _note2 = CType(dr(EmbeddedStrings.ReadString(11578)), String)
            If TypeOf dr(EmbeddedStrings.ReadString(11595)) Is String Then _company = CType(dr(EmbeddedStrings.ReadString(11595)), String)
            If TypeOf dr(EmbeddedStrings.ReadString(11604)) Is String Then _address = CType(dr(EmbeddedStrings.ReadString(11604)), String)
            If TypeOf dr(EmbeddedStrings.ReadString(11621)) Is String Then _postcode = CType(dr(EmbeddedStrings.ReadString(11621)), String)
            If TypeOf dr(EmbeddedStrings.ReadString(11657)) Is String Then _firstName = CType(dr(EmbeddedStrings.ReadString(11657)), String)
            ' If the column is not a string, for example DBNull, _lastName stays Nothing and the
            ' LastName getter returns PrimaryName.
            If TypeOf dr(EmbeddedStrings.ReadString(11668)) Is String Then _lastName = CType(dr(EmbeddedStrings.ReadString(11668)), String)
            If TypeOf dr(strFieldPrePend & EmbeddedStrings.ReadString(27042)) Is DateTime Then _created = CType(dr(strFieldPrePend & EmbeddedStrings.ReadString(27042)), DateTime)
            If TypeOf dr(EmbeddedStrings.ReadString(27065)) Is String Then _remarks = CType(dr(EmbeddedStrings.ReadString(27065)), String)
            If TypeOf dr(EmbeddedStrings.ReadString(6230)) Is String Then _label = CType(dr(EmbeddedStrings.ReadString(6230)), String)
            If TypeOf dr(EmbeddedStrings.ReadString(27086)) Is Integer Then _count = CType(dr(EmbeddedStrings.ReadString(27086)), Integer)
            If TypeOf dr(EmbeddedStrings.ReadString(27131)) Is String Then Me.Author = CType(dr(EmbeddedStrings.ReadString(27131)), String)
            If TypeOf dr(EmbeddedStrings.ReadString(27154)) Is String Then Me.Editor = CType(dr(EmbeddedStrings.ReadString(27154)), String)
            If TypeOf dr(EmbeddedStrings.ReadString(27177)) Is String Then _note = CType(dr(EmbeddedStrings.ReadString(27177)), String)
            If TypeOf dr(strFieldPrePend & EmbeddedStrings.ReadString(27190)) Is DateTime Then _modified = CType(dr(strFieldPrePend & EmbeddedStrings.ReadString(27190)), DateTime)
            If TypeOf dr(strFieldPrePend & EmbeddedStrings.ReadString(27209)) Is DateTime Then _expires = CType(dr(strFieldPrePend & EmbeddedStrings.ReadString(27209)), DateTime)
            If TypeOf dr(EmbeddedStrings.ReadString(27224)) Is String Then _category = CType(dr(EmbeddedStrings.ReadString(27224)), String)
            ' All five prefixed columns must exist under their prefixed names when bln is True.
            If TypeOf dr(strFieldPrePend & EmbeddedStrings.ReadString(6120)) Is String Then _reference = CType(dr(strFieldPrePend & EmbeddedStrings.ReadString(6120)), String)

            ' These flags are cleared only when every column lookup succeeds, so a loaded record
            ' starts clean and Save does nothing until a setter runs.
            _isNew = False
            _isModified = False
        Catch ex As Exception
            _initialized = False
        End Try
    End Sub
#End Region

#Region " Methods "
    ''' <summary>
    ''' Shows the first linked account's full name, or empty text when no account is linked; the
    ''' record's own name fields are not used.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim firstAccount As Account = FirstEntry()
        If firstAccount IsNot Nothing Then
            Return firstAccount.FullName
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Nothing is ignored. The id check also catches a different Account object that carries the
    ''' same primary key.
    ''' </summary>
    Public Sub AddEntry(ByVal linkedItem As Account)
        If linkedItem Is Nothing Then Exit Sub
        ' The list is recreated if a caller's code left it as Nothing, so AddEntry works after any
        ' earlier state.
        If _entryList Is Nothing Then _entryList = New ChargeLookup
        'The collection only holds distinct copies, so skip an account that is already linked
        If _entryList.Contains(linkedItem) OrElse _entryList.GetById(linkedItem.PrimaryKey) IsNot Nothing Then Exit Sub
        ' Because of the checks above, the list gains at most one account per primary key through
        ' this method.
        _entryList.AddUnique(linkedItem)
    End Sub
    ''' <summary>
    ''' Unlike AddEntry there is no Nothing check, and duplicates are judged only by
    ''' Entries.Contains; a later Search replaces this list with a new one.
    ''' </summary>
    Public Sub AddItem(ByVal item As IActivatable)
        If Entries Is Nothing Then Entries = New RecordList
        ' Adding an item that is already present does nothing, so repeated calls are harmless.
        If Entries.Contains(item) Then Exit Sub
        Entries.AddUnique(item)
    End Sub
    ''' <summary>
    ''' Nothing, or a missing list, is ignored; removal goes through the list's own Remove.
    ''' </summary>
    Public Sub RemoveEntry(ByVal linkedItem As Account)
        If linkedItem Is Nothing Then Exit Sub
        If _entryList Is Nothing Then Exit Sub
        _entryList.Remove(linkedItem)
    End Sub
    ''' <summary>
    ''' Invalid records, and records whose PrimaryKey is already present, are skipped, so the list holds
    ''' at most one record per id.
    ''' </summary>
    Public Sub AddResolver(ByVal record As AccountRecord)
        If record Is Nothing OrElse Not record.IsValid Then Exit Sub
        If _resolverList Is Nothing Then _resolverList = New AccountRecordCollection
        If _resolverList.GetById(record.PrimaryKey) IsNot Nothing Then Exit Sub
        _resolverList.AddUnique(record)
    End Sub
    ''' <summary>
    ''' Replaces the resolver list wholesale with one built from the connection, this record and
    ''' intSequence, so records added earlier through AddResolver are dropped. A Nothing or empty
    ''' connection string leaves the list unchanged.
    ''' </summary>
    Public Sub SetResolver(ByVal strConnection As String, ByVal intSequence As Integer)
        If strConnection Is Nothing OrElse strConnection.Length <= 0 Then Exit Sub
        ' The new collection is given this record, so it is built for this instance.
        _resolverList = New AccountRecordCollection(strConnection, Me, intSequence)
    End Sub
    ''' <summary>
    ''' Despite the name, this replaces only Calculation; Entries and EntryList are left as they
    ''' are.
    ''' </summary>
    Public Sub SetEntries(ByVal strConnection As String, ByVal intSequence As Integer)
        If strConnection Is Nothing OrElse strConnection.Length <= 0 Then Exit Sub
        ' A Nothing or empty connection string leaves the current calculator in place.
        _calculation = New Calculator(strConnection, intSequence, Me)
    End Sub
    ''' <summary>
    ''' Rebuilds Entries from the linked accounts. For each account it loads that account's items
    ''' with the same connection, sequence and optional filters, then adds them to one new list.
    ''' </summary>
    Public Function Search(ByVal strConnection As String, ByVal intSequence As Integer, Optional ByVal nodes As NodeCollection = Nothing, Optional ByVal regions As PageCollection = Nothing, Optional ByVal items As PageItemCollection = Nothing) As RecordList
        Dim menus As MenuCollection

        ' With no linked accounts it returns Nothing and leaves the previous Entries untouched, so
        ' callers must not treat Nothing as an empty result.
        If EntryList Is Nothing OrElse EntryList.Count = 0 Then Return Nothing

        ' Entries is replaced before the loop, so an exception inside the loop leaves a partly
        ' filled list in Entries.
        Entries = New RecordList
        For Each acct As Account In EntryList
            menus = acct.LoadAccounts(strConnection, intSequence, nodes, regions, items)
            ' Each account's items are added with an Account argument of Nothing, typed through
            ' CType so the right overload is chosen.
            Entries.AddItems(menus, CType(Nothing, Account))
        Next
        Return Entries
    End Function

    ''' <summary>
    ''' Tests whether the cleaned value occurs, case-sensitively, as a substring of the contact's
    ''' second email, web address or faxes and, unless excludeAddresses is True, its two address
    ''' lines and first email. For example, value "abc" with Fax2 "x abc" gives True.
    ''' </summary>
    Public Function IsValid(ByVal value As String, Optional ByVal excludeAddresses As Boolean = False) As Boolean
        ' A Nothing value throws on Length; empty text returns False before any cleaning.
        If value.Length <= 0 Then Return False

        'clean up string for better compares
        value = TextHelper.CleanText(value)

        ' Each field is checked only while no earlier field matched, so the first hit ends the
        ' search.
        Dim containsit As Boolean = False

        ' Cleaning can shorten the value to empty text, and then nothing is searched and the
        ' result is False.
        If value.Length > 0 Then
            ' The length test only skips fields shorter than the value, which could never contain
            ' it. The second email is checked without the blank test the other fields get.
            If _email2.Length >= value.Length Then
                If InStr(_email2, value, CompareMethod.Binary) > 0 Then
                    containsit = True
                End If
            End If
            If Not containsit AndAlso _
                Not String.IsNullOrWhiteSpace(_web1) AndAlso _
                _web1.Length >= value.Length Then
                If InStr(_web1, value, CompareMethod.Binary) > 0 Then
                    containsit = True
                End If
            End If
            If Not containsit AndAlso _
                Not String.IsNullOrWhiteSpace(Fax1) AndAlso _
                Fax1.Length >= value.Length Then
                If InStr(Fax1, value, CompareMethod.Binary) > 0 Then
                    containsit = True
                End If
            End If
            If Not containsit AndAlso _
                Not String.IsNullOrWhiteSpace(Fax2) AndAlso _
                Fax2.Length >= value.Length Then
                If InStr(Fax2, value, CompareMethod.Binary) > 0 Then
                    containsit = True
                End If
            End If
            If Not containsit AndAlso _
                Not String.IsNullOrWhiteSpace(Fax3) AndAlso _
                Fax3.Length >= value.Length Then
                If InStr(Fax3, value, CompareMethod.Binary) > 0 Then
                    containsit = True
                End If
            End If
            ' With excludeAddresses True, the first email is skipped together with the two address
            ' lines.
            If Not excludeAddresses Then
                If Not containsit AndAlso _
                    Not String.IsNullOrWhiteSpace(_address1) AndAlso _
                    _address1.Length >= value.Length Then
                    If InStr(_address1, value, CompareMethod.Binary) > 0 Then
                        containsit = True
                    End If
                End If
                If Not containsit AndAlso _
                    Not String.IsNullOrWhiteSpace(_address2) AndAlso _
                    _address2.Length >= value.Length Then
                    If InStr(_address2, value, CompareMethod.Binary) > 0 Then
                        containsit = True
                    End If
                End If
                If Not containsit AndAlso _
                    Not String.IsNullOrWhiteSpace(_email1) AndAlso _
                    _email1.Length >= value.Length Then
                    If InStr(_email1, value, CompareMethod.Binary) > 0 Then
                        containsit = True
                    End If
                End If
            End If
        End If

        ' Returns the flag gathered above: True only when one field contains the whole cleaned
        ' value.
        If Not containsit Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Checks the names and phones, then the linked accounts' names, for every word of a value.
    ''' </summary>
    ''' <param name="value">Value to check.</param>
    ''' <returns>True if every word of value is found; otherwise, returns False.</returns>
    Public Function ContainsAll(ByVal value As String, Optional ByVal blnCheckNames As Boolean = True) As Boolean
        ' blnChecks has one slot per word, and a slot is set once its word is found in any field,
        ' so different words may match different fields.
        Dim blnChecks() As Boolean
        Dim blnOK As Boolean
        Dim strPhone1 As String
        Dim strPhone2 As String
        Dim strArray() As String
        Dim strFirst As String
        Dim strLast As String
        Dim strSecond As String
        Dim strSecondLast As String
        Dim i As Integer
        Dim strPart As String
        Dim strAccountFirst As String
        Dim strAccountLast As String

        'If value is blank, everything matches
        If value.Length <= 0 Then Return True

        ' Stays False when blnCheckNames is False, which sends the search straight to the linked
        ' accounts.
        blnOK = False
        'Make value uppercase for comparison purposes
        value = UCase(value)

        'Split value by space (" ") to create strArray
        strArray = value.Split(" "c)
        'Redim blnChecks based on size of strArray
        ReDim blnChecks(strArray.GetUpperBound(0))

        ' These start empty, so with blnCheckNames False no name or phone can match, since a
        ' non-empty word is never shorter than or equal to length zero.
        strFirst = ""
        strLast = ""
        strSecond = ""
        strSecondLast = ""
        strPhone1 = ""
        strPhone2 = ""

        ' The record's fields and the words are both upper-cased, so the substring matches ignore
        ' case.
        If blnCheckNames Then
            strFirst = UCase(_firstName2)
            strLast = UCase(_lastName2)
            strSecond = UCase(_secondName)
            strSecondLast = UCase(_secondLastName)
            strPhone1 = UCase(_phone1)
            strPhone2 = UCase(_phone2)

            'mark off the words that are found.
            For i = 0 To strArray.GetUpperBound(0)
                strPart = strArray(i)
                ' Splitting on single spaces yields empty words where spaces repeat; those are
                ' counted as found, so "A  B" needs only A and B.
                If strPart.Length > 0 Then
                    If strFirst.Length >= strPart.Length Then
                        If InStr(strFirst, strPart, CompareMethod.Binary) > 0 Then
                            blnChecks(i) = True
                        End If
                    End If
                    If strLast.Length >= strPart.Length Then
                        If InStr(strLast, strPart, CompareMethod.Binary) > 0 Then
                            blnChecks(i) = True
                        End If
                    End If
                    If strSecond.Length >= strPart.Length Then
                        If InStr(strSecond, strPart, CompareMethod.Binary) > 0 Then
                            blnChecks(i) = True
                        End If
                    End If
                    If strSecondLast.Length >= strPart.Length Then
                        If InStr(strSecondLast, strPart, CompareMethod.Binary) > 0 Then
                            blnChecks(i) = True
                        End If
                    End If
                    If strPhone1.Length >= strPart.Length Then
                        If InStr(strPhone1, strPart, CompareMethod.Binary) > 0 Then
                            blnChecks(i) = True
                        End If
                    End If
                    If strPhone2.Length >= strPart.Length Then
                        If InStr(strPhone2, strPart, CompareMethod.Binary) > 0 Then
                            blnChecks(i) = True
                        End If
                    End If
                Else
                    ' An empty word counts as found, so extra spaces never cause a failure.
                    blnChecks(i) = True
                End If
            Next

            'default to true
            blnOK = True
            'look for a word that wasn't found.
            For i = 0 To blnChecks.GetUpperBound(0)
                If blnChecks(i) = False Then
                    blnOK = False
                    Exit For
                End If
            Next
        End If

        ' Linked accounts are searched only when some word is still missing; words already found
        ' in the record's own fields stay marked.
        If Not blnOK Then
            strAccountFirst = ""
            strAccountLast = ""
            ' The account pass adds to the marks from the name pass, so a word found in the
            ' record's names and another found in an account's name together make a match. For
            ' example, "ANN 555" matches with FirstName2 "Anna" and an account whose last name
            ' contains 555.
            For Each acct As Account In _entryList
                If acct Is Nothing Then
                    Continue For
                End If

                With acct
                    strAccountFirst = UCase(.FirstName)
                    strAccountLast = UCase(.LastName)
                End With

                ' Each account's first and last names are compared, again as upper-cased
                ' substrings, with every word.
                For i = 0 To blnChecks.GetUpperBound(0)
                    strPart = strArray(i)
                    If strPart.Length > 0 Then
                        If strAccountFirst.Length >= strPart.Length Then
                            If InStr(strAccountFirst, strPart, CompareMethod.Binary) > 0 Then
                                blnChecks(i) = True
                            End If
                        End If
                        If strAccountLast.Length >= strPart.Length Then
                            If InStr(strAccountLast, strPart, CompareMethod.Binary) > 0 Then
                                blnChecks(i) = True
                            End If
                        End If
                    Else
                        blnChecks(i) = True
                    End If
                Next
            Next
        End If

        ' The final check covers both passes: one word found nowhere makes the result False.
        For i = 0 To blnChecks.GetUpperBound(0)
            If blnChecks(i) = False Then Return False
        Next

        Return True
    End Function
    ''' <summary>
    ''' Returns the account at position zero, or Nothing when the list is missing or empty; ToString
    ''' relies on this.
    ''' </summary>
    Public Function FirstEntry() As Account
        If _entryList Is Nothing OrElse _entryList.Count <= 0 Then
            Return Nothing
        Else
            Return _entryList(0)
        End If
    End Function
    ''' <summary>
    ''' Kind 1 joins the primary pair and kind 2 the secondary pair, each with the separator kept
    ''' even when a part is blank; any other kind, for example 3, gives empty text.
    ''' </summary>
    Public Function GetNameByKind(ByVal kind As Byte) As String
        Dim strName As String = ""
        If kind = 1 Then
            strName = FirstName2
            strName = strName & EmbeddedStrings.ReadString(289) & LastName2
        ElseIf kind = 2 Then
            strName = SecondName
            strName = strName & EmbeddedStrings.ReadString(289) & SecondLastName
        End If
        Return strName
    End Function
    ''' <summary>
    ''' Builds a display name from the four name parts by which ones are non-blank. For example,
    ''' FirstName2 "A", LastName2 "B" and SecondName "C" give "A" and "C" joined by a separator when
    ''' blnFull is False, or the full primary and secondary names joined when it is True.
    ''' </summary>
    Public Function GetFullName(Optional ByVal blnFull As Boolean = False) As String
        Dim first As Boolean = True
        Dim last As Boolean = True
        Dim second As Boolean = True
        Dim secondLast As Boolean = True

        With Me
            If String.IsNullOrWhiteSpace(.FirstName2) Then first = False
            If String.IsNullOrWhiteSpace(.SecondName) Then second = False
            If String.IsNullOrWhiteSpace(.LastName2) Then last = False
            If String.IsNullOrWhiteSpace(.SecondLastName) Then secondLast = False

            ' Without a second name the result is the primary name, the first name alone, or the
            ' last name alone; the last name is returned even when it is blank, so all blank parts
            ' give empty text.
            If Not second Then
                If first Then
                    If last Then
                        Return .PrimaryName
                    Else
                        Return .FirstName2
                    End If
                Else
                    Return .LastName2
                End If
            Else
                ' With a second name present, the secondary last name matters only when the first
                ' name is blank; the primary last name matters only in the long form.
                If first Then
                    If blnFull Then
                        Return .PrimaryName & EmbeddedStrings.ReadString(5130) & .SecondaryName
                    Else
                        Return .FirstName2 & EmbeddedStrings.ReadString(5130) & .SecondName
                    End If
                Else
                    If secondLast Then
                        Return .SecondaryName
                    Else
                        Return .SecondName
                    End If
                End If
            End If
        End With
    End Function
    ''' <summary>
    ''' Lists at most two linked accounts: the first as its last name, a separator and its first
    ''' name, then the second's first name; a third account adds a closing text and stops the loop,
    ''' so any count above two gives the same result.
    ''' </summary>
    Public Function JoinNames() As String
        If EntryList Is Nothing OrElse EntryList.Count = 0 Then
            Return ""
        End If
        Dim count As Integer = 0
        Dim allNames As String = ""
        For Each acct As Account In EntryList
            count += 1
            ' The count is raised before this test, so the closing text is added on reaching the
            ' third account and never for exactly two.
            If count > 2 Then
                allNames &= EmbeddedStrings.ReadString(27231)
                Exit For
            End If
            If allNames.Length = 0 Then
                ' Only the first account contributes its last name; every later name uses the
                ' first name.
                allNames = acct.LastName & EmbeddedStrings.ReadString(27240) & acct.FirstName
            Else
                allNames = allNames & EmbeddedStrings.ReadString(5130) & acct.FirstName
            End If
        Next
        Return allNames
    End Function
    ''' <summary>
    ''' Joins the first names of all linked accounts in list order with the separator, or gives
    ''' empty text when there are none.
    ''' </summary>
    Public Function JoinFirstNames() As String
        If EntryList Is Nothing OrElse EntryList.Count = 0 Then
            Return ""
        End If
        Dim index As Integer = 1
        Dim allNames As String = ""
        For Each acct As Account In EntryList
            If index = 1 Then
                allNames = acct.FirstName
            ElseIf index > 1 Then
                allNames = allNames & EmbeddedStrings.ReadString(5130) & acct.FirstName
            End If
            index += 1
        Next
        Return allNames
    End Function
    ''' <summary>
    ''' Picks the entry with the lowest Rank, and among equal ranks the lowest Priority, then
    ''' returns its call record; this is the same choice as Statistics.GetTopEntry without a rank.
    ''' </summary>
    Public Function GetBestResolver() As PhoneCallRecord
        Dim best As IActivatable
        Dim ordered As IOrderedEnumerable(Of IActivatable)

        If Entries Is Nothing OrElse Entries.Count <= 0 Then Return Nothing

        ' OrderBy keeps equal keys in list order, so ties on both Rank and Priority go to the
        ' entry added first.
        ordered = From item In Entries Select item Order By item.Rank, item.Priority
        best = ordered.FirstOrDefault()
        If best Is Nothing Then
            Return Nothing
        Else
            Return best.CallRecord
        End If
    End Function
    ''' <summary>
    ''' Tests the given pair, ignoring case, as a whole match against the primary name pair, the
    ''' secondary name pair and the phone pair; a blank pair on this record is never compared.
    ''' </summary>
    Public Function MatchesName(ByVal strFirstName As String, ByVal strLastName As String) As Boolean
        Dim strUpperFirst As String
        Dim strUpperLast As String

        ' Both inputs must be non-blank, so a first name alone never matches.
        If String.IsNullOrWhiteSpace(strFirstName) OrElse String.IsNullOrWhiteSpace(strLastName) Then Return False

        strUpperFirst = strFirstName.ToUpper()
        strUpperLast = strLastName.ToUpper()

        ' Each field in a pair must equal its input exactly after upper-casing; a substring is not
        ' enough here, unlike ContainsAll.
        If Not String.IsNullOrWhiteSpace(FirstName2) AndAlso Not String.IsNullOrWhiteSpace(LastName2) Then
            If FirstName2.ToUpper() = strUpperFirst And LastName2.ToUpper() = strUpperLast Then Return True
        End If
        If Not String.IsNullOrWhiteSpace(SecondName) AndAlso Not String.IsNullOrWhiteSpace(SecondLastName) Then
            If SecondName.ToUpper() = strUpperFirst And SecondLastName.ToUpper() = strUpperLast Then Return True
        End If
        If Not String.IsNullOrWhiteSpace(SecondName) AndAlso Not String.IsNullOrWhiteSpace(SecondLastName) Then
            If SecondName.ToUpper() = strUpperFirst And SecondLastName.ToUpper() = strUpperLast Then Return True
        End If
        ' The phones are matched in the same way, with Phone1 against the first name and Phone2
        ' against the last name.
        If Not String.IsNullOrWhiteSpace(Phone1) AndAlso Not String.IsNullOrWhiteSpace(Phone2) Then
            If Phone1.ToUpper() = strUpperFirst And Phone2.ToUpper() = strUpperLast Then Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Returns the number of the first pair whose two parts are both blank, testing the primary
    ''' names, then the secondary names, then the phones; a record with every pair at least half
    ''' filled gets 4. For example, FirstName2 "A" with both secondary parts blank gives 2.
    ''' </summary>
    Public Function GetNameKind() As Byte
        If String.IsNullOrWhiteSpace(FirstName2) AndAlso String.IsNullOrWhiteSpace(LastName2) Then Return 1
        If String.IsNullOrWhiteSpace(SecondName) AndAlso String.IsNullOrWhiteSpace(SecondLastName) Then Return 2
        If String.IsNullOrWhiteSpace(Phone1) AndAlso String.IsNullOrWhiteSpace(Phone2) Then Return 3
        Return 4
    End Function
    ''' <summary>
    ''' Writes the record by its state flags: delete when _isDeleted, otherwise insert when _isNew,
    ''' otherwise update when _isModified, and nothing when none is set.
    ''' </summary>
    Public Sub Save(ByVal strConnection As String)
        Dim cmd As OleDbCommand
        Dim cn As OleDbConnection
        Dim strSQL As String
        Dim intNewID As Integer
        Dim intRecAffected As Integer

        ' A record that is loaded and unchanged returns here without opening a connection.
        If Not _isModified And Not _isNew And Not _isDeleted Then Exit Sub

        ' All parameters are built up front and only the ones the chosen statement needs are
        ' attached; OleDb binds parameters by position, so the order in the arrays below must
        ' match the placeholders in the statement texts.
        Dim pFirstName2 As New OleDbParameter(EmbeddedStrings.ReadString(26713), OleDbType.VarChar, 25)
        Dim pLastName2 As New OleDbParameter(EmbeddedStrings.ReadString(26736), OleDbType.VarChar, 25)
        Dim pSecondName As New OleDbParameter(EmbeddedStrings.ReadString(26759), OleDbType.VarChar, 25)
        Dim pSecondLastName As New OleDbParameter(EmbeddedStrings.ReadString(26782), OleDbType.VarChar, 25)
        Dim pAddress1 As New OleDbParameter(EmbeddedStrings.ReadString(26805), OleDbType.VarChar, 10)
        Dim pAddress2 As New OleDbParameter(EmbeddedStrings.ReadString(26820), OleDbType.VarChar, 10)
        Dim pCity As New OleDbParameter(EmbeddedStrings.ReadString(26835), OleDbType.VarChar, 5)
        Dim pState As New OleDbParameter(EmbeddedStrings.ReadString(26844), OleDbType.VarChar, 5)
        Dim pZip As New OleDbParameter(EmbeddedStrings.ReadString(26853), OleDbType.VarChar, 5)
        Dim pPhone1 As New OleDbParameter(EmbeddedStrings.ReadString(26862), OleDbType.VarChar, 25)
        Dim pPhone2 As New OleDbParameter(EmbeddedStrings.ReadString(26877), OleDbType.VarChar, 25)
        Dim pEmail1 As New OleDbParameter(EmbeddedStrings.ReadString(26892), OleDbType.VarChar, 10)
        Dim pEmail2 As New OleDbParameter(EmbeddedStrings.ReadString(11535), OleDbType.VarChar, 10)
        Dim pWeb1 As New OleDbParameter(EmbeddedStrings.ReadString(11548), OleDbType.VarChar, 10)
        Dim pCompany As New OleDbParameter(EmbeddedStrings.ReadString(11595), OleDbType.VarChar, 25)
        Dim pNote1 As New OleDbParameter(EmbeddedStrings.ReadString(11561), OleDbType.VarChar, 50)
        Dim pNote2 As New OleDbParameter(EmbeddedStrings.ReadString(11578), OleDbType.VarChar, 50)
        Dim pFirstName As New OleDbParameter(EmbeddedStrings.ReadString(11657), OleDbType.VarChar, 50)
        Dim pLastName As New OleDbParameter(EmbeddedStrings.ReadString(11668), OleDbType.VarChar, 50)
        Dim pPostcode As New OleDbParameter(EmbeddedStrings.ReadString(11621), OleDbType.VarChar, 10)
        Dim pAddress As New OleDbParameter(EmbeddedStrings.ReadString(11604), OleDbType.VarChar, 20)
        Dim pCreated As New OleDbParameter(EmbeddedStrings.ReadString(27042), OleDbType.Date)
        Dim pRemarks As New OleDbParameter(EmbeddedStrings.ReadString(27065), OleDbType.VarChar, 50)
        Dim pModified As New OleDbParameter(EmbeddedStrings.ReadString(27190), OleDbType.Date)
        Dim pExpires As New OleDbParameter(EmbeddedStrings.ReadString(27209), OleDbType.Date)
        Dim pCategory As New OleDbParameter(EmbeddedStrings.ReadString(27224), OleDbType.VarChar, 50)
        Dim pEnabled As New OleDbParameter(EmbeddedStrings.ReadString(26700), OleDbType.Boolean)
        ' This parameter is given no size, unlike the other text parameters.
        Dim pReference As New OleDbParameter(EmbeddedStrings.ReadString(6120), OleDbType.VarChar)
        Dim pLabel As New OleDbParameter(EmbeddedStrings.ReadString(6230), OleDbType.VarChar, 16)
        Dim pNote As New OleDbParameter(EmbeddedStrings.ReadString(27177), OleDbType.VarChar, 4)
        Dim pCount As New OleDbParameter(EmbeddedStrings.ReadString(27086), OleDbType.Integer)
        Dim pAuthor As New OleDbParameter(EmbeddedStrings.ReadString(27131), OleDbType.VarChar, 50)
        Dim pEditor As New OleDbParameter(EmbeddedStrings.ReadString(27154), OleDbType.VarChar, 50)
        ' The fax, flag and active parameters get their values as they are built; the rest get
        ' theirs in the block below.
        Dim pFax1 As New OleDbParameter(EmbeddedStrings.ReadString(27249), OleDbType.VarChar, 10)
        pFax1.Value = Fax1
        Dim pFax2 As New OleDbParameter(EmbeddedStrings.ReadString(27260), OleDbType.VarChar, 10)
        pFax2.Value = Fax2
        Dim pFax3 As New OleDbParameter(EmbeddedStrings.ReadString(27271), OleDbType.VarChar, 10)
        pFax3.Value = Fax3
        Dim pFlag1 As New OleDbParameter(EmbeddedStrings.ReadString(26973), OleDbType.UnsignedTinyInt)
        pFlag1.Value = Flag1
        Dim pFlag2 As New OleDbParameter(EmbeddedStrings.ReadString(26996), OleDbType.UnsignedTinyInt)
        pFlag2.Value = Flag2
        Dim pFlag3 As New OleDbParameter(EmbeddedStrings.ReadString(27019), OleDbType.UnsignedTinyInt)
        pFlag3.Value = Flag3
        Dim pIsActive As New OleDbParameter(EmbeddedStrings.ReadString(26940), OleDbType.Boolean)
        pIsActive.Value = IsActive
        ' Needed only by the update, which adds it after all the column values.
        Dim pID As New OleDbParameter(EmbeddedStrings.ReadString(1705), OleDbType.Integer)

        pFirstName2.Value = _firstName2
        pLastName2.Value = _lastName2
        pSecondName.Value = _secondName
        pSecondLastName.Value = _secondLastName
        pAddress1.Value = _address1
        pAddress2.Value = _address2
        pCity.Value = _city
        pState.Value = _state
        pZip.Value = _zip
        pPhone1.Value = _phone1
        pPhone2.Value = _phone2
        pEmail1.Value = _email1
        pEmail2.Value = _email2
        pWeb1.Value = _web1
        pCompany.Value = _company
        pNote1.Value = _note1
        pNote2.Value = _note2
        pFirstName.Value = _firstName
        pLastName.Value = _lastName
        pPostcode.Value = _postcode
        pAddress.Value = _address
        pCreated.Value = _created
        pRemarks.Value = _remarks
        pModified.Value = _modified
        pExpires.Value = _expires
        pCategory.Value = _category
        pEnabled.Value = _enabled
        pReference.Value = _reference
        pLabel.Value = _label
        pNote.Value = _note
        pCount.Value = _count
        pAuthor.Value = Author
        pEditor.Value = Editor
        pID.Value = _id

        ' The open happens before the Try, so a connection failure reaches the caller as raw, not
        ' wrapped in the message used below.
        cn = New OleDbConnection(strConnection)
        cn.Open()
        strSQL = ""
        cmd = New OleDbCommand

        Try
            ' The delete text is built by appending _id and carries no parameters.
            If _isDeleted Then
                strSQL = EmbeddedStrings.ReadString(27282) & _id
                cmd.CommandText = strSQL
            ElseIf _isNew Then
                ' The insert attaches every column parameter but not pID, since the database
                ' assigns the id.
                strSQL = EmbeddedStrings.ReadString(27349)
                cmd.CommandText = strSQL
                ' The insert and update arrays share the same order up to pIsActive; changing a
                ' column means changing both arrays and both statement texts together.
                cmd.Parameters.AddRange(New OleDbParameter() {pFirstName2, pLastName2, pSecondName, pSecondLastName, pAddress1, pAddress2, pCity, pState, pZip, pPhone1, pPhone2, pEmail1, pEmail2, pWeb1, pCompany, pNote1, pNote2, pFirstName, pLastName, pPostcode, pAddress, pCreated, pRemarks, pModified, pExpires, pCategory, pEnabled, pReference, pLabel, pNote, pCount, pAuthor, pEditor, pFax1, pFax2, pFax3, pFlag1, pFlag2, pFlag3, pIsActive})
                CommandHelper.NormalizeParameters(cmd.Parameters)
            ElseIf _isModified Then
                ' The update takes the same values as the insert plus pID at the end.
                strSQL = EmbeddedStrings.ReadString(28325)
                cmd.CommandText = strSQL
                cmd.Parameters.AddRange(New OleDbParameter() {pFirstName2, pLastName2, pSecondName, pSecondLastName, pAddress1, pAddress2, pCity, pState, pZip, pPhone1, pPhone2, pEmail1, pEmail2, pWeb1, pCompany, pNote1, pNote2, pFirstName, pLastName, pPostcode, pAddress, pCreated, pRemarks, pModified, pExpires, pCategory, pEnabled, pReference, pLabel, pNote, pCount, pAuthor, pEditor, pFax1, pFax2, pFax3, pFlag1, pFlag2, pFlag3, pIsActive, pID})
                CommandHelper.NormalizeParameters(cmd.Parameters)
            End If

            ' The command gets the connection only now, after its text and parameters are chosen.
            cmd.Connection = cn
            intRecAffected = cmd.ExecuteNonQuery()
            ' A second text is run on the same command and open connection to read back an integer
            ' id; it runs for every branch, before the row count is checked.
            cmd.CommandText = EmbeddedStrings.ReadString(2395)
            intNewID = CInt(cmd.ExecuteScalar())

            ' Exactly one affected row counts as success; zero or several rows raise an exception,
            ' which the catch below wraps.
            If intRecAffected = 1 Then
                ' Only a record without an id takes the returned value. For example, a new record
                ' at -1 that gets 42 back becomes 42, while an update keeps its id.
                If _id <= 0 Then _id = intNewID
                _isModified = False
                _isNew = False
            Else
                Throw New Exception(EmbeddedStrings.ReadString(29309))
            End If
        Catch ex As Exception
            ' Every failure inside the Try is rethrown as a new exception whose message is a fixed
            ' prefix followed by the cause's message; only that message is carried over.
            Throw New Exception(EmbeddedStrings.ReadString(29416) & ex.Message)
        Finally
            ' Closing in Finally releases the connection on success and on failure.
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Sub
#End Region

#Region " Nested Types "
    ''' <summary>
    ''' Read-only checks over the owner's linked accounts, resolver records and entries; it holds no
    ''' state of its own besides the owner.
    ''' </summary>
    Public Class PageCacheValidator
        Private _owner As PageCache

        ''' <summary>
        ''' Friend, so only code in this assembly, such as the PageCache constructors, creates it.
        ''' </summary>
        Friend Sub New(ByVal owner As PageCache)
            _owner = owner
        End Sub

        ''' <summary>
        ''' True when some linked account has more first-flagged entries than the owner's resolver
        ''' records counted for that account; accounts with payment or pending entries are left out.
        ''' For example, 3 flagged entries and 2 resolvers give True.
        ''' </summary>
        Public Function HasUnresolvedEntries() As Boolean
            Dim resolved As Integer
            Dim flagged As Integer

            For Each acct As Account In _owner.EntryList
                If acct Is Nothing Then Continue For
                ' Because of these two skips, this is not the plain opposite of
                ' AllEntriesResolved, which checks every account.
                If acct.Queries.HasPaymentEntry() Then Continue For
                If acct.Queries.HasPendingEntry() Then Continue For
                flagged = acct.Entries.WhereFirstFlagged().Count
                If flagged <= 0 Then Continue For
                ' The comparison needs at least as many resolver records as flagged entries; more
                ' resolvers than flagged entries still count as resolved.
                resolved = _owner.ResolverList.CountFor(acct)
                If resolved < flagged Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' True as soon as one resolver record has an entry of the Sexdecuple kind; skips Nothing
        ''' records.
        ''' </summary>
        Public Function HasSexdecupleEntry() As Boolean
            For Each rec As AccountRecord In _owner.ResolverList
                If rec Is Nothing Then Continue For
                If rec.HasEntryOfKind(LedgerEntry2.Multiplicity.Sexdecuple) Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' True when every linked account has at least as many resolver records as first-flagged
        ''' entries; accounts with none flagged, and an empty list, count as resolved.
        ''' </summary>
        Public Function AllEntriesResolved() As Boolean
            Dim flagged As Integer
            Dim resolved As Integer

            For Each acct As Account In _owner.EntryList
                If acct Is Nothing Then Continue For
                flagged = acct.Entries.WhereFirstFlagged().Count
                If flagged <= 0 Then Continue For
                resolved = _owner.ResolverList.CountFor(acct)
                If resolved < flagged Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' Counts the resolver records that ResolverList.Filter(False) returns, and 0 when the list
        ''' is Nothing.
        ''' </summary>
        Public Function ActiveResolverCount() As Integer
            If _owner.ResolverList Is Nothing Then
                Return 0
            Else
                Return _owner.ResolverList.Filter(False).Count
            End If
        End Function

        ''' <summary>
        ''' Checks each resolver entry against the owner's Entries: some kinds fail at once, kinds 1
        ''' and 9 need a matching item, and other kinds are ignored.
        ''' </summary>
        Public Function IsReconciled() As Boolean
            Dim found As Boolean

            ' Without entries the owner can never be reconciled, even when there are no resolvers.
            If _owner.Entries Is Nothing OrElse _owner.Entries.Count = 0 Then Return False
            ' With entries but no resolver records there is nothing to contradict, so the result
            ' is True.
            If _owner.ResolverList Is Nothing OrElse _owner.ResolverList.Count = 0 Then Return True

            For Each rec As AccountRecord In _owner.ResolverList
                If rec.Entries Is Nothing OrElse rec.Entries.Count = 0 Then Continue For
                For Each entry As LedgerEntry2 In rec.Entries
                    ' The kind is compared by its byte value, so these cases follow the numeric
                    ' values of the Multiplicity enum.
                    Select Case CByte(entry.Kind)
                        ' Any entry of these kinds makes the whole result False.
                        Case 4, 5, 6, 10
                            Return False
                        ' For these kinds, some item must match the entry's timestamp, amount and
                        ' link id.
                        Case 1, 9
                            found = False
                            For Each item As IActivatable In _owner.Entries
                                ' A match needs the entry's timestamp no later than the item's
                                ' date for the linked item, an equal amount and cost, and the link
                                ' id equal to the item's version. Every item must implement
                                ' IRankedItem and IRecordBase, or the cast throws.
                                If entry.Timestamp <= CType(item, IRankedItem)(entry.LinkedItem) And entry.Amount = CType(item, IRecordBase).Cost(entry.LinkedItem) And entry.LinkId = item.Version Then
                                    found = True
                                    Exit For
                                End If
                            Next
                            If Not found Then Return False
                    End Select
                Next
            Next
            Return True
        End Function

        ''' <summary>
        ''' Uses the same early results as IsReconciled, then fails only on kinds 4, 6 and 10; kind
        ''' 5 and the matching test for kinds 1 and 9 are not applied here.
        ''' </summary>
        Public Function HasNoRestrictedEntries() As Boolean
            If _owner.Entries Is Nothing OrElse _owner.Entries.Count = 0 Then Return False
            If _owner.ResolverList Is Nothing OrElse _owner.ResolverList.Count = 0 Then Return True

            For Each rec As AccountRecord In _owner.ResolverList
                If rec.Entries Is Nothing OrElse rec.Entries.Count = 0 Then Continue For
                For Each entry As LedgerEntry2 In rec.Entries
                    Select Case CByte(entry.Kind)
                        ' Any resolver entry of these kinds makes the result False.
                        Case 4, 6, 10
                            Return False
                    End Select
                Next
            Next
            Return True
        End Function

        ''' <summary>
        ''' True as soon as any resolver record has a Quadruple or Sextuple entry; Nothing records
        ''' and Nothing entries are skipped.
        ''' </summary>
        Public Function HasQuadrupleOrSextupleEntry() As Boolean
            For Each rec As AccountRecord In _owner.ResolverList
                If rec Is Nothing Then Continue For
                For Each entry As LedgerEntry2 In rec.Entries
                    If entry Is Nothing Then Continue For
                    If entry.Kind = LedgerEntry2.Multiplicity.Quadruple OrElse entry.Kind = LedgerEntry2.Multiplicity.Sextuple Then Return True
                Next
            Next
            Return False
        End Function

        ''' <summary>
        ''' Only records returned by ResolverList.Filter(False) are considered, unlike
        ''' AllCreditEntriesClosed, which looks at the whole list.
        ''' </summary>
        Public Function HasCreditOrDebit() As Boolean
            If _owner Is Nothing Then Return False
            ' Stops at the first record that reports a credit or debit entry.
            For Each rec As AccountRecord In _owner.ResolverList.Filter(False)
                If rec Is Nothing Then Continue For
                If rec.HasCreditOrDebitEntry() Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' True only when at least one resolver record has a credit or debit entry and each such
        ''' record is closed; records without such entries are ignored.
        ''' </summary>
        Public Function AllCreditEntriesClosed() As Boolean
            Dim found As Boolean = False

            For Each rec As AccountRecord In _owner.ResolverList
                If rec Is Nothing Then Continue For
                If rec.HasCreditOrDebitEntry() Then
                    found = True
                Else
                    Continue For
                End If
                If Not rec.IsClosed Then Return False
            Next

            ' With no credit or debit record at all, the result is False, not True.
            If found Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' True only when at least one linked account has entries counted by CountMatching(True)
        ''' and each such account is current; with no such account the result is False.
        ''' </summary>
        Public Function IsReconciled(ByVal strConnection As String, ByVal intSequence As Integer) As Boolean
            Dim reconciled As Boolean = False
            Dim openCount As Integer

            For Each acct As Account In _owner.EntryList
                ' Accounts with a count of zero or less are skipped and do not affect the result.
                openCount = acct.Statistics.CountMatching(True)
                If openCount <= 0 Then Continue For
                If Not acct.Queries.IsCurrent() Then Return False
                reconciled = True
            Next
            Return reconciled
        End Function

        ''' <summary>
        ''' True when any resolver record expects a total above zero, and False for an empty list.
        ''' </summary>
        Public Function HasExpectedTotals() As Boolean
            For Each rec As AccountRecord In _owner.ResolverList
                If rec.ExpectedTotal > Decimal.Zero Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' True when any linked account reports an overdue entry.
        ''' </summary>
        Public Function HasOverdueAccount() As Boolean
            For Each acct As Account In _owner.EntryList
                If acct.Queries.HasOverdueEntry() Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Checks Label as a registration and Note as an expiry through LedgerEntry's validators;
        ''' both must pass.
        ''' </summary>
        Public Function HasValidRegistration() As Boolean
            If Not LedgerEntry.IsValidRegistration(_owner.Label) Then Return False
            If Not LedgerEntry.IsValidExpiry(_owner.Note) Then Return False
            Return True
        End Function

        ''' <summary>
        ''' Adds to the registration check an exact match of Count with intExpectedCount; a record
        ''' whose count was never loaded stays at -1 and fails for any count of zero or more.
        ''' </summary>
        Public Function IsValidFor(ByVal intExpectedCount As Integer) As Boolean
            If Not HasValidRegistration() Then Return False
            ' Equality is required; a larger count fails as well as a smaller one.
            If _owner.Count = intExpectedCount Then
                Return True
            Else
                Return False
            End If
        End Function
    End Class

    ''' <summary>
    ''' Picks top entries and sums up over the owner's linked accounts; like the validator it keeps
    ''' only the owner reference.
    ''' </summary>
    Public Class PageCacheResolver
        Private _owner As PageCache

        Friend Sub New(ByVal owner As PageCache)
            _owner = owner
        End Sub

        ''' <summary>
        ''' Returns the entry with the lowest Rank and then the lowest Priority, or Nothing when
        ''' there are no entries.
        ''' </summary>
        Public Function GetTopEntry() As IActivatable
            If _owner.Entries Is Nothing OrElse _owner.Entries.Count = 0 Then Return Nothing
            ' Ties on both keys keep the order the items have in Entries.
            Dim ordered As IOrderedEnumerable(Of IActivatable) = From item In _owner.Entries Order By item.Rank, item.Priority
            Return ordered.FirstOrDefault()
        End Function

        ''' <summary>
        ''' Same ordering, limited to entries whose Rank equals the given rank; it returns Nothing
        ''' when none has that rank.
        ''' </summary>
        Public Function GetTopEntry(ByVal rank As Byte) As IActivatable
            Dim matches As IEnumerable(Of IActivatable)

            If _owner.Entries Is Nothing OrElse _owner.Entries.Count = 0 Then Return Nothing
            ' The filter runs after the ordering, so the first match is still the lowest Priority
            ' within that rank.
            matches = From item In _owner.Entries Order By item.Rank, item.Priority Where item.Rank = rank
            Return matches.FirstOrDefault()
        End Function

        ''' <summary>
        ''' True when any linked account has first-flagged entries; accounts with no entry list or
        ''' an empty one are skipped.
        ''' </summary>
        Public Function HasFlaggedEntries() As Boolean
            For Each acct As Account In _owner.EntryList
                If acct.Entries Is Nothing OrElse acct.Entries.Count <= 0 Then Continue For
                If acct.Entries.WhereFirstFlagged().Count > 0 Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Unlike the overload without a rank, this tests each item's Active state and rank, not
        ''' WhereFirstFlagged. Each item must implement IRankedItem, or the cast throws.
        ''' </summary>
        Public Function HasFlaggedEntries(ByVal rank As Byte) As Boolean
            Dim matches As IEnumerable(Of IActivatable)

            For Each acct As Account In _owner.EntryList
                If acct.Entries Is Nothing OrElse acct.Entries.Count <= 0 Then Continue For
                ' And, not AndAlso, so Active is evaluated even for items whose rank does not
                ' match.
                matches = From item In acct.Entries Where CType(item, IRankedItem).Active(Nothing) And item.Rank = rank
                If matches.Count() > 0 Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' True when every linked account reports all its entries settled, and also True when no
        ''' account is linked.
        ''' </summary>
        Public Function AllSettled() As Boolean
            For Each acct As Account In _owner.EntryList
                If Not acct.Statistics.AllEntriesSettled() Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' Despite the name, this checks each account's AllEntriesPaid; an empty account list gives
        ''' True.
        ''' </summary>
        Public Function NoneOverLimit() As Boolean
            For Each acct As Account In _owner.EntryList
                If Not acct.Statistics.AllEntriesPaid() Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' Returns the largest count of unpaid weeks over the linked accounts, never less than
        ''' zero. For each account, dtmStart and dtmEnd start at sentinels far in the future and far
        ''' in the past, and narrow to the dates of its active, current entries.
        ''' </summary>
        Public Function GetMaxWeeksBehind(ByVal strConnection As String, ByVal intSequence As Integer) As Integer
            ' For each account, weeks counts the calendar weeks from the earliest start date to
            ' today inclusive, minus SumOverdueCount over the found date span.
            Dim dtmStart As Date
            Dim intMax As Integer = 0
            Dim dtmEnd As Date
            Dim intPaid As Integer
            Dim activeItems As IEnumerable(Of IActivatable)
            Dim intWeeks As Integer

            For Each acct As Account In _owner.EntryList
                ' These sentinels stay in place when an account has no item that is both active
                ' and locked; dtmStart then lies in the future, weeks comes out negative, and that
                ' account never raises the maximum.
                dtmStart = DateSerial(2100, 1, 1)
                dtmEnd = DateSerial(1900, 1, 1)
                ' Only items for which both Active and Locked are True, each asked with Nothing,
                ' take part.
                activeItems = From item In acct.Entries Where CType(item, IRankedItem).Active(Nothing) And CType(item, IRankedItem).Locked(Nothing)
                For Each item As IActivatable In activeItems
                    ' The comparison reads the item's date for Nothing but stores its date for
                    ' acct, so the two arguments must give the same date for the minimum to hold.
                    If CType(item, IRankedItem)(Nothing) < dtmStart Then dtmStart = CType(item, IRankedItem)(acct)
                    If CType(item, IRankedItem).EndDate(Nothing) > dtmEnd Then dtmEnd = CType(item, IRankedItem).EndDate(acct)
                Next
                ' DateDiff with WeekOfYear counts the Sunday-start week boundaries crossed. For
                ' example, a dtmStart on a Sunday three weeks before a Sunday today gives 3, and 4
                ' after adding one.
                intWeeks = CInt(DateDiff(DateInterval.WeekOfYear, dtmStart, Today, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) + 1
                ' The paid count covers the span of the account's own items; subtracting it from 4
                ' in the example above with 1 paid leaves 3 weeks behind.
                intPaid = acct.Statistics.SumOverdueCount(dtmStart, dtmEnd, strConnection)
                intWeeks = intWeeks - intPaid
                ' The maximum starts at 0, so an account that is fully paid or ahead never makes
                ' the result negative.
                If intWeeks > intMax Then intMax = intWeeks
            Next
            Return intMax
        End Function
    End Class
#End Region

End Class
