' Holds one phone-contact row from an OLE DB database and keeps it in step with that row. An
' instance is filled from a data reader, either one handed in or one opened by id lookup; it is
' edited through setters that crop text and raise _isModified, and it is written back by
' SaveRecord. SaveRecord chooses delete, insert or update from the _isDeleted, _isNew and
' _isModified flags. The entry list is stored as one joined id string, and FilterEntries rebuilds
' it against a collection the caller supplies. Matching, related-row checks and archiving all work
' on the same fields and on recordId.
Imports System.Data.OleDb
Imports System.Drawing

Partial Public Class PhoneCallRecord
    Inherits KeyedItem(Of PhoneCallRecord)
    Implements IContact


    ''' <summary>
    ''' Stays -1 until SaveRecord stores a new record and takes the generated id. PrimaryKey, RecordExists
    ''' and HasRelatedRecords all use this value.
    ''' </summary>
    Private recordId As Integer = -1
    ''' <summary>
    ''' Entry whose key SaveRecord writes as the single entry id. The Contacts setter resets it to
    ''' the first item of the new list.
    ''' </summary>
    Private _selectedEntry As Category = Nothing
    ''' <summary>
    ''' Backing field for Region. MatchesSearch also searches it, along with _prefix.
    ''' </summary>
    Private regionCode As String = ""
    Private _prefix As String = ""
    Private _name As String = ""
    Private _title As String = ""
    Private _company As String = ""
    Private _address As String = ""
    Private _postcode As String = ""
    Private _city As String = ""
    ''' <summary>
    ''' Backing field exposed through the FirstName property. It is read from and written to its own
    ''' column.
    ''' </summary>
    Private county As String = ""
    ''' <summary>
    ''' Raw id list read from the database, the same column SaveRecord fills from _contacts. It
    ''' stays unused until FilterEntries turns it back into Category items.
    ''' </summary>
    Private searchText As String = Nothing
    ''' <summary>
    ''' Starts as an empty collection, so GetFirstEntry and SaveRecord find a list even before any
    ''' entries are set.
    ''' </summary>
    Private _contacts As PageItemCollection = New PageItemCollection
    Private _extension As String = ""
    Private _reference As String = ""
    ''' <summary>
    ''' White and black are the defaults, and also the fallbacks when a stored color string cannot
    ''' be parsed.
    ''' </summary>
    Private _foreColor As Color = Color.White
    Private _backColor As Color = Color.Black
    Private _note As String = ""
    Private _flag As String = ""
    Public Property Details As New AppointmentCollection
    Public Property Log As New CallLog
    Private _isValid As Boolean = True

    Private _primaryPhone As String
    Private _secondaryPhone As String
    Private _lastName As String
    Private _startDate As Date
    Private _endDate As Date
    ''' <summary>
    ''' Stored in hundredths as a Short. Discount exposes it as a fraction, so 15 here reads as
    ''' 0.15.
    ''' </summary>
    Private discountPercent As Short
    ''' <summary>
    ''' Kept in hundredths like discountPercent and exposed through Surcharge.
    ''' </summary>
    Private _surcharge As Short
    Private _priority As DialPriority

    ''' <summary>
    ''' A record built this way counts as new and modified, so its first SaveRecord takes the insert
    ''' branch and then picks up the generated id. The start date defaults to 1 Jan 1990 and the end
    ''' date to today.
    ''' </summary>
    Public Sub New()
        _isNew = True
        _isModified = True
        _startDate = DateSerial(1990, 1, 1)
        _endDate = Today
        discountPercent = 0
        _surcharge = 0
        _priority = DialPriority.Normal
    End Sub
    ''' <summary>
    ''' Copies the reader's current row. If any column read fails, IsValid turns False instead of an
    ''' exception reaching the caller.
    ''' </summary>
    Public Sub New(ByVal reader As IDataReader, Optional ByVal readLongData As Boolean = False)
        MyBase.New()
        InternalInitializeFromReader(reader, readLongData)
    End Sub




    ''' <summary>
    ''' Loads one record by id, using databasePathName as the OLE DB connection string. An empty
    ''' string or an id of zero or less throws at once. A missing row, or any failure while
    ''' connecting or reading, only sets IsValid to False, so callers must check IsValid after
    ''' construction.
    ''' </summary>
    Public Sub New(ByVal databasePathName As String, ByVal id As Integer)
        MyBase.New()
        If databasePathName.Length <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(2684))
        If id <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(50549))

        Dim connection As New OleDbConnection(databasePathName)
        Try
            connection.Open()
            ' The id is numeric and is appended straight to the query text, so no parameter is
            ' needed.
            Dim sql As String = EmbeddedStrings.ReadString(50596) & id
            Dim command As New OleDbCommand(sql, connection)
            Dim reader As OleDbDataReader = Nothing
            ' SingleRow asks the provider for at most one row, since only the first Read is used.
            reader = command.ExecuteReader(CommandBehavior.SingleRow)
            If reader.Read Then
                InternalInitializeFromReader(reader, False)
            Else
                _isValid = False
            End If
        Catch ex As Exception
            _isValid = False
        Finally
            ' Closes the connection on every path, including after a swallowed exception.
            If connection.State = ConnectionState.Open Then
                connection.Close()
            End If
        End Try
    End Sub

    Public Property Contact As ContactReport2.ResultStatusEnum Implements IContact.Contact

    Public Property ContactedStatus As ContactReport2.TelephoneContactedStatusEnum Implements IContact.ContactedStatus

    Public Property Schedule As CallSchedule

    Public Property Tag As Object

    ''' <summary>
    ''' Each column is copied only when its runtime type matches the field. A DBNull value fails the
    ''' TypeOf test and leaves the field at its current value. Dates fall back to 1 Jan 1980, which
    ''' differs from the defaults in the parameterless constructor. _isNew and _isModified are
    ''' cleared only after every column has been read. A failure part-way, such as a missing column,
    ''' leaves those flags alone and sets _isValid to False.
    ''' </summary>
    Private Sub InternalInitializeFromReader(ByVal reader As IDataReader, ByVal readLongData As Boolean)
        Try

            If TypeOf reader(EmbeddedStrings.ReadString(47884)) Is Integer Then
                recordId = CInt(reader(EmbeddedStrings.ReadString(47884)))
            End If
            If TypeOf reader(EmbeddedStrings.ReadString(47891)) Is String Then
                _primaryPhone = CStr(reader(EmbeddedStrings.ReadString(47891)))
            End If
            If TypeOf reader(EmbeddedStrings.ReadString(47904)) Is String Then
                _secondaryPhone = CStr(reader(EmbeddedStrings.ReadString(47904)))
            End If
            If TypeOf reader(EmbeddedStrings.ReadString(47917)) Is String Then
                regionCode = CStr(reader(EmbeddedStrings.ReadString(47917)))
            End If
            If TypeOf reader(EmbeddedStrings.ReadString(47932)) Is String Then
                _prefix = CStr(reader(EmbeddedStrings.ReadString(47932)))
            End If
            If TypeOf reader(EmbeddedStrings.ReadString(11561)) Is String Then
                _name = CStr(reader(EmbeddedStrings.ReadString(11561)))
            End If
            If TypeOf reader(EmbeddedStrings.ReadString(11578)) Is String Then
                _title = CStr(reader(EmbeddedStrings.ReadString(11578)))
            End If
            If TypeOf reader(EmbeddedStrings.ReadString(11595)) Is String Then
                _company = CStr(reader(EmbeddedStrings.ReadString(11595)))
            End If
            If TypeOf reader(EmbeddedStrings.ReadString(11604)) Is String Then
                _address = CStr(reader(EmbeddedStrings.ReadString(11604)))
            End If
            If TypeOf reader(EmbeddedStrings.ReadString(11621)) Is String Then
                _postcode = CStr(reader(EmbeddedStrings.ReadString(11621)))
            End If
            If TypeOf reader(EmbeddedStrings.ReadString(11642)) Is String Then
                _city = CStr(reader(EmbeddedStrings.ReadString(11642)))
            End If
            If TypeOf reader(EmbeddedStrings.ReadString(11657)) Is String Then
                county = CStr(reader(EmbeddedStrings.ReadString(11657)))
            End If
            If TypeOf reader(EmbeddedStrings.ReadString(11668)) Is String Then
                _lastName = CStr(reader(EmbeddedStrings.ReadString(11668)))
            End If
            If TypeOf reader(EmbeddedStrings.ReadString(47947)) Is String Then
                _extension = CStr(reader(EmbeddedStrings.ReadString(47947)))
            End If
            If TypeOf reader(EmbeddedStrings.ReadString(47958)) Is String Then
                _reference = CStr(reader(EmbeddedStrings.ReadString(47958)))
            End If
            If TypeOf reader(EmbeddedStrings.ReadString(6120)) Is String Then
                _note = CStr(reader(EmbeddedStrings.ReadString(6120)))
            End If
            If TypeOf reader(EmbeddedStrings.ReadString(47975)) Is String Then
                _flag = CStr(reader(EmbeddedStrings.ReadString(47975)))
            End If
            If TypeOf reader(EmbeddedStrings.ReadString(47998)) Is Short Then
                discountPercent = CShort(reader(EmbeddedStrings.ReadString(47998)))
            End If
            If TypeOf reader(EmbeddedStrings.ReadString(48011)) Is Short Then
                _surcharge = CShort(reader(EmbeddedStrings.ReadString(48011)))
            End If
            ' Priority is accepted only when the provider returns a Byte, which matches the
            ' UnsignedTinyInt parameter SaveRecord writes.
            If TypeOf reader(EmbeddedStrings.ReadString(48022)) Is Byte Then
                _priority = CType(reader(EmbeddedStrings.ReadString(48022)), DialPriority)
            End If
            If TypeOf reader(EmbeddedStrings.ReadString(48049)) Is DateTime Then
                _startDate = CDate(reader(EmbeddedStrings.ReadString(48049)))
            Else
                _startDate = DateSerial(1980, 1, 1)
            End If
            If TypeOf reader(EmbeddedStrings.ReadString(27042)) Is DateTime Then
                _endDate = CDate(reader(EmbeddedStrings.ReadString(27042)))
            Else
                _endDate = DateSerial(1980, 1, 1)
            End If
            If TypeOf reader(EmbeddedStrings.ReadString(48072)) Is String Then
                ' Stored colors are strings made by TextHelper.ToExtendedArgbString in SaveRecord.
                ' Parsing goes through the matching TextHelper function, with the field's default
                ' color as the fallback.
                _foreColor = TextHelper.GetExtendedColorForString(CStr(reader(EmbeddedStrings.ReadString(48072))), Color.White)
            End If
            If TypeOf reader(EmbeddedStrings.ReadString(48105)) Is String Then
                _backColor = TextHelper.GetExtendedColorForString(CStr(reader(EmbeddedStrings.ReadString(48105))), Color.Black)
            End If

            Dim statusValue As Integer = -1
            If TypeOf reader(EmbeddedStrings.ReadString(48138)) Is Byte Then
                statusValue = CInt(reader(EmbeddedStrings.ReadString(48138)))
            End If
            If TypeOf reader(EmbeddedStrings.ReadString(48153)) Is String Then
                searchText = CStr(reader(EmbeddedStrings.ReadString(48153)))
            End If
            _isNew = False
            _isModified = False

        Catch ex As Exception
            _isValid = False
        End Try
    End Sub

    ''' <summary>
    ''' List controls that call ToString show the two phone numbers, through DisplayText.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return DisplayText
    End Function

    ''' <summary>
    ''' Rebuilds Contacts from the id string loaded from the database, drawing items from
    ''' availableEntries. Because this goes through the Contacts setter, it also resets
    ''' SelectedEntry to the first match and marks the record modified.
    ''' </summary>
    Friend Sub FilterEntries(ByVal availableEntries As PageItemCollection)
        Me.Contacts = PageItemCollection.ParseIds(searchText, availableEntries)
    End Sub

    ''' <summary>
    ''' Returns Nothing when the list is Nothing or empty, so callers must check the result.
    ''' </summary>
    Public Function GetFirstEntry() As Category
        Dim entry As Category = Nothing
        If _contacts IsNot Nothing AndAlso _contacts.Count > 0 Then
            entry = _contacts(0)
        End If
        Return entry
    End Function

    ''' <summary>
    ''' Falls back to an empty string when no first entry exists.
    ''' </summary>
    Public Function GetFirstEntryValue() As String
        Dim entry As Category = GetFirstEntry()
        If entry IsNot Nothing Then
            Return entry.Name
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Upper-cases the input and splits it on single spaces. Each piece must occur in at least one
    ''' of the two upper-cased phone numbers. Example: "12 34" against primary "0123" and secondary
    ''' "3344" gives "12" found in the primary and "34" in the secondary, so the result is True.
    ''' Empty pieces from repeated spaces count as matched, and an empty input returns True at once.
    ''' </summary>
    Public Function MatchesKeywords(ByVal newValue As String) As Boolean
        If newValue.Length <= 0 Then Return True
        newValue = UCase(newValue)
        Dim parts() As String = newValue.Split(" "c)
        ' Holds one flag per piece, with the same upper bound as parts, so the two loops below can
        ' index both arrays alike.
        Dim fullMatchFound(parts.GetUpperBound(0)) As Boolean
        'check if each part is contained in either phone number

        Dim loPattern As String = ""
        Dim hiPattern As String = ""
        loPattern = UCase(PrimaryPhone)
        hiPattern = UCase(SecondaryPhone)
        For partIndex As Integer = 0 To fullMatchFound.GetUpperBound(0)
            Dim currentPart As String = parts(partIndex)
            If currentPart.Length > 0 Then
                ' InStr returns the 1-based position, or 0 when not found. The length check skips
                ' numbers shorter than the piece, which could never contain it.
                If loPattern.Length >= currentPart.Length Then
                    If InStr(loPattern, currentPart) > 0 Then
                        fullMatchFound(partIndex) = True

                    End If
                End If
                If hiPattern.Length >= currentPart.Length Then
                    If InStr(hiPattern, currentPart) > 0 Then
                        fullMatchFound(partIndex) = True

                    End If
                End If
            Else
                'ignore blank part
                fullMatchFound(partIndex) = True
            End If

        Next
        ' Every piece must have matched. One unmatched piece rejects the record.
        For partIndex As Integer = 0 To fullMatchFound.GetUpperBound(0)
            If fullMatchFound(partIndex) = False Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' True as soon as any item of entries is in this record's Contacts. Membership is decided by
    ''' PageItemCollection.Contains. A Nothing on either side gives False.
    ''' </summary>
    Public Function ContainsAnyEntry(ByVal entries As PageItemCollection) As Boolean
        If entries Is Nothing Then Return False
        If Contacts Is Nothing Then Return False
        For Each entry As Category In entries
            If Contacts.Contains(entry) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Counts a record as empty unless TextSearch.HasMinimumLength accepts either phone number with
    ''' a minimum of 2. The first number that passes returns False straight away.
    ''' </summary>
    Public Shared Function IsEmptyRecord(ByVal record As PhoneCallRecord) As Boolean
        With record
            If TextSearch.HasMinimumLength(.PrimaryPhone, 2) Then Return False
            If TextSearch.HasMinimumLength(.SecondaryPhone, 2) Then Return False
        End With
        Return True
    End Function

    ''' <summary>
    ''' Normalizes the query with the same TextHelper.NormalizeText that the Region and Prefix
    ''' setters apply, then looks for it as a substring. The region is checked first, and the prefix
    ''' only when the region missed and the prefix is not blank. An empty query returns False, and
    ''' so does a query that becomes empty after normalizing.
    ''' </summary>
    Public Function MatchesSearch(ByVal query As String, Optional ByVal strict As Boolean = False) As Boolean
        If query.Length <= 0 Then Return False
        query = TextHelper.NormalizeText(query)
        Dim found As Boolean = False
        If query.Length > 0 Then
            If regionCode.Length >= query.Length Then
                If InStr(regionCode, query) > 0 Then found = True
            End If
            If Not found AndAlso Not String.IsNullOrWhiteSpace(_prefix) AndAlso _prefix.Length >= query.Length Then
                If InStr(_prefix, query) > 0 Then found = True
            End If
        End If
        If Not found Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Returns recordId as it stands, so an unsaved record reports -1.
    ''' </summary>
    Public Overrides ReadOnly Property PrimaryKey() As Integer Implements IContact.PrimaryKey
        Get
            Return recordId
        End Get
    End Property

    Public Property PrimaryPhone() As String
        Get
            Return _primaryPhone
        End Get
        Set(ByVal value As String)
            ' Cropped to 15 characters, the same size as the phone parameters in SaveRecord. Every
            ' setter below also sets _isModified, so any edit makes the next SaveRecord write the
            ' row.
            _primaryPhone = TextHelper.CropValue(value, 15)
            _isModified = True
        End Set
    End Property

    Public Property SecondaryPhone() As String
        Get
            Return _secondaryPhone
        End Get
        Set(ByVal value As String)
            _secondaryPhone = TextHelper.CropValue(value, 15)
            _isModified = True
        End Set
    End Property

    ''' <summary>
    ''' Joins the primary and secondary numbers with a fixed separator. VB string concatenation
    ''' treats a Nothing phone as empty text.
    ''' </summary>
    Public ReadOnly Property DisplayText() As String
        Get
            Return _primaryPhone & EmbeddedStrings.ReadString(289) & _secondaryPhone
        End Get
    End Property

    Public Property SelectedEntry() As Category
        Get
            Return _selectedEntry
        End Get
        Set(ByVal value As Category)
            _selectedEntry = value
            _isModified = True
        End Set
    End Property

    Public Property Region() As String
        Get
            Return regionCode
        End Get
        Set(ByVal value As String)
            ' Normalized before cropping to 10, so stored values compare directly against the
            ' normalized queries in MatchesSearch.
            regionCode = TextHelper.CropValue(TextHelper.NormalizeText(value), 10)
            _isModified = True
        End Set
    End Property

    Public Property Prefix() As String
        Get
            Return _prefix
        End Get
        Set(ByVal value As String)
            _prefix = TextHelper.CropValue(TextHelper.NormalizeText(value), 10)
            _isModified = True
        End Set
    End Property

    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal value As String)
            _name = TextHelper.CropValue(value, 50)
            _isModified = True
        End Set
    End Property

    Public Property Title() As String
        Get
            Return _title
        End Get
        Set(ByVal value As String)
            _title = TextHelper.CropValue(value, 50)
            _isModified = True
        End Set
    End Property

    Public Property Company() As String
        Get
            Return _company
        End Get
        Set(ByVal value As String)
            _company = TextHelper.CropValue(value, 50)
            _isModified = True
        End Set
    End Property

    Public Property Address() As String
        Get
            Return _address
        End Get
        Set(ByVal value As String)
            _address = TextHelper.CropValue(value, 50)
            _isModified = True
        End Set
    End Property

    Public Property Postcode() As String
        Get
            Return _postcode
        End Get
        Set(ByVal value As String)
            _postcode = TextHelper.CropValue(value, 10)
            _isModified = True
        End Set
    End Property

    Public Property City() As String
        Get
            Return _city
        End Get
        Set(ByVal value As String)
            _city = TextHelper.CropValue(value, 50)
            _isModified = True
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes the county field, cropped to 50 characters.
    ''' </summary>
    Public Property FirstName() As String Implements IContact.FirstName
        Get
            Return county
        End Get
        Set(ByVal value As String)
            county = TextHelper.CropValue(value, 50)
            _isModified = True
        End Set
    End Property

    ''' <summary>
    ''' When no last name of at least one character is stored, the getter returns DisplayText, so
    ''' callers always get some label. The setter stores the value as given, with no cropping.
    ''' </summary>
    Public Property LastName() As String Implements IContact.LastName
        Get
            If TextSearch.HasMinimumLength(_lastName, 1) Then
                Return _lastName
            Else
                Return DisplayText
            End If
        End Get
        Set(ByVal value As String)
            _lastName = value
            _isModified = True
        End Set
    End Property

    ''' <summary>
    ''' Assigning a list also picks SelectedEntry: the first item, or Nothing when the list is empty
    ''' or Nothing.
    ''' </summary>
    Public Property Contacts() As PageItemCollection
        Get
            Return _contacts
        End Get
        Set(ByVal value As PageItemCollection)
            _contacts = value
            _selectedEntry = Nothing
            If _contacts IsNot Nothing AndAlso _contacts.Count > 0 Then
                _selectedEntry = _contacts(0)
            End If
            _isModified = True
        End Set
    End Property

    Public Property Extension() As String
        Get
            Return _extension
        End Get
        Set(ByVal value As String)
            _extension = TextHelper.CropValue(value, 10)
            _isModified = True
        End Set
    End Property

    Public Property Reference() As String
        Get
            Return _reference
        End Get
        Set(ByVal value As String)
            _reference = TextHelper.CropValue(value, 10)
            _isModified = True
        End Set
    End Property

    Public Property ForeColor() As Color
        Get
            Return _foreColor
        End Get
        Set(ByVal value As Color)
            _foreColor = value
            _isModified = True
        End Set
    End Property

    Public Property BackColor() As Color
        Get
            Return _backColor
        End Get
        Set(ByVal value As Color)
            _backColor = value
            _isModified = True
        End Set
    End Property

    Public Property Note() As String
        Get
            Return _note
        End Get
        Set(ByVal value As String)
            _note = value
            _isModified = True
        End Set
    End Property

    Public Property Flag() As String
        Get
            Return _flag
        End Get
        Set(ByVal value As String)
            ' Cropped to one character, matching the one-character flag parameter.
            _flag = TextHelper.CropValue(value, 1)
            _isModified = True
        End Set
    End Property

    ''' <summary>
    ''' The getter divides the stored hundredths by 100. The setter multiplies by 100, and
    ''' Convert.ToInt16 rounds halves to even: 0.125 becomes 12.5, then 12. A value above 327.67
    ''' overflows Int16 and throws.
    ''' </summary>
    Public Property Discount As Decimal
        Get
            Return CDec(discountPercent / 100)
        End Get
        Set(ByVal value As Decimal)
            discountPercent = System.Convert.ToInt16(value * 100)
            _isModified = True
        End Set
    End Property

    ''' <summary>
    ''' Uses the same hundredths encoding, rounding and Int16 range as Discount.
    ''' </summary>
    Public Property Surcharge As Decimal
        Get
            Return CDec(_surcharge / 100)
        End Get
        Set(ByVal value As Decimal)
            _surcharge = System.Convert.ToInt16(value * 100)
            _isModified = True
        End Set
    End Property

    Public Property Priority As PhoneCallRecord.DialPriority
        Get
            Return _priority
        End Get
        Set(ByVal value As PhoneCallRecord.DialPriority)
            _priority = value
            _isModified = True
        End Set
    End Property

    Public Property StartDate As Date
        Get
            Return _startDate
        End Get
        Set(ByVal value As Date)
            _startDate = value
            _isModified = True
        End Set
    End Property

    Public Property EndDate As Date
        Get
            Return _endDate
        End Get
        Set(ByVal value As Date)
            _endDate = value
            _isModified = True
        End Set
    End Property

    ''' <summary>
    ''' False after a failed load in either reader-based constructor. SaveRecord does not check it.
    ''' </summary>
    Public ReadOnly Property IsValid() As Boolean
        Get
            Return _isValid
        End Get
    End Property

    ''' <summary>
    ''' Writes the record with one of three statements, in this order of precedence: delete when
    ''' _isDeleted is set, else insert when _isNew is set, else update when _isModified is set. With
    ''' none of the flags set it returns without opening a connection. Any failure, including an
    ''' affected-row count other than 1, reaches the caller as a new Exception whose message starts
    ''' with a fixed prefix followed by the original message.
    ''' </summary>
    Public Sub SaveRecord(ByVal databasePathName As String)
        If (Not _isModified) _
            And (Not _isNew) _
            And (Not _isDeleted) Then Return
        Dim connection As New OleDbConnection(databasePathName)

        ' OLE DB binds parameters by position, not by name. The order passed to AddRange below
        ' must therefore match the placeholders in the insert and update text.
        Dim primaryPhoneParam As New OleDbParameter(EmbeddedStrings.ReadString(47891), OleDbType.VarChar, 15)
        Dim secondaryPhoneParam As New OleDbParameter(EmbeddedStrings.ReadString(47904), OleDbType.VarChar, 15)
        Dim entryIdParam As New OleDbParameter(EmbeddedStrings.ReadString(48138), OleDbType.Integer)
        Dim regionParam As New OleDbParameter(EmbeddedStrings.ReadString(47917), OleDbType.VarChar, 15)
        Dim prefixParam As New OleDbParameter(EmbeddedStrings.ReadString(47932), OleDbType.VarChar, 15)
        Dim nameParam As New OleDbParameter(EmbeddedStrings.ReadString(11561), OleDbType.VarChar, 50)
        Dim titleParam As New OleDbParameter(EmbeddedStrings.ReadString(11578), OleDbType.VarChar, 50)
        Dim companyParam As New OleDbParameter(EmbeddedStrings.ReadString(11595), OleDbType.VarChar, 50)
        Dim addressParam As New OleDbParameter(EmbeddedStrings.ReadString(11604), OleDbType.VarChar, 50)
        Dim postcodeParam As New OleDbParameter(EmbeddedStrings.ReadString(11621), OleDbType.VarChar, 10)
        Dim cityParam As New OleDbParameter(EmbeddedStrings.ReadString(11642), OleDbType.VarChar, 50)
        Dim countyParam As New OleDbParameter(EmbeddedStrings.ReadString(11657), OleDbType.VarChar, 50)
        Dim lastNameParam As New OleDbParameter(EmbeddedStrings.ReadString(11668), OleDbType.VarChar, 50)
        Dim entryIdsParam As New OleDbParameter(EmbeddedStrings.ReadString(48153), OleDbType.VarChar)
        Dim foreColorParam As New OleDbParameter(EmbeddedStrings.ReadString(48072), OleDbType.VarChar, 9)
        Dim backColorParam As New OleDbParameter(EmbeddedStrings.ReadString(48105), OleDbType.VarChar, 9)
        Dim noteParam As New OleDbParameter(EmbeddedStrings.ReadString(6120), OleDbType.VarChar)
        Dim flagParam As New OleDbParameter(EmbeddedStrings.ReadString(47975), OleDbType.VarChar, 1)
        Dim discountParam As New OleDbParameter(EmbeddedStrings.ReadString(47998), OleDbType.SmallInt)
        Dim surchargeParam As New OleDbParameter(EmbeddedStrings.ReadString(48011), OleDbType.SmallInt)
        Dim priorityParam As New OleDbParameter(EmbeddedStrings.ReadString(48022), OleDbType.UnsignedTinyInt)
        Dim startDateParam As New OleDbParameter(EmbeddedStrings.ReadString(48049), OleDbType.Date)
        Dim endDateParam As New OleDbParameter(EmbeddedStrings.ReadString(27042), OleDbType.Date)
        Dim pkeyParam As New OleDbParameter(EmbeddedStrings.ReadString(47884), OleDbType.Integer)

        primaryPhoneParam.Value = _primaryPhone
        secondaryPhoneParam.Value = _secondaryPhone

        ' -1 is written when no entry is selected.
        Dim entryId As Integer = -1
        Dim entryIds As String = ""
        If Not IsNothing(_selectedEntry) Then
            entryId = _selectedEntry.PrimaryKey
        End If
        Dim foreText As String = TextHelper.ToExtendedArgbString(_foreColor)
        Dim backText As String = TextHelper.ToExtendedArgbString(_backColor)
        If Not IsNothing(_contacts) Then

            ' Builds the id list that FilterEntries later parses. The separator is appended after
            ' every id, so one character is trimmed from the end to cut back the final separator.
            For Each entry As Category In _contacts
                entryIds &= entry.PrimaryKey & EmbeddedStrings.ReadString(17027)
            Next
            If entryIds.Length > 0 Then
                entryIds = Left(entryIds, entryIds.Length - 1)
            End If
        End If
        entryIdParam.Value = entryId
        regionParam.Value = regionCode
        prefixParam.Value = _prefix
        nameParam.Value = _name
        titleParam.Value = _title
        companyParam.Value = _company
        addressParam.Value = _address
        postcodeParam.Value = _postcode
        cityParam.Value = _city
        countyParam.Value = county
        lastNameParam.Value = _lastName
        entryIdsParam.Value = entryIds
        foreColorParam.Value = foreText
        backColorParam.Value = backText
        noteParam.Value = _note
        flagParam.Value = _flag
        discountParam.Value = discountPercent
        surchargeParam.Value = _surcharge
        priorityParam.Value = _priority
        startDateParam.Value = _startDate
        endDateParam.Value = _endDate
        pkeyParam.Value = recordId

        Dim sql As String = ""
        Dim command As New OleDbCommand
        Try
            connection.Open()

            If _isDeleted Then

                ' The delete statement takes recordId appended to its text and uses no parameters.
                sql = EmbeddedStrings.ReadString(48176) & recordId
                command.CommandText = sql

            ElseIf _isNew Then
                sql = EmbeddedStrings.ReadString(48243)
                command.CommandText = sql
                ' The insert gets every field parameter but not the key, since the database
                ' generates the id.
                command.Parameters.AddRange(New OleDbParameter() {primaryPhoneParam, secondaryPhoneParam, entryIdParam, regionParam, prefixParam, _
                    nameParam, titleParam, companyParam, addressParam, postcodeParam, cityParam, countyParam, lastNameParam, _
                    entryIdsParam, foreColorParam, backColorParam, noteParam, flagParam, discountParam, surchargeParam, _
                    priorityParam, startDateParam, endDateParam})
                CommandHelper.PrepareParameters(command.Parameters)
            ElseIf _isModified Then

                sql = EmbeddedStrings.ReadString(48841)
                command.CommandText = sql
                ' The update uses the same parameters as the insert plus pkeyParam last, so the
                ' key fills the final placeholder, presumably the row filter.
                command.Parameters.AddRange(New OleDbParameter() {primaryPhoneParam, secondaryPhoneParam, entryIdParam, regionParam, prefixParam, _
                    nameParam, titleParam, companyParam, addressParam, postcodeParam, cityParam, countyParam, lastNameParam, _
                    entryIdsParam, foreColorParam, backColorParam, noteParam, flagParam, discountParam, surchargeParam, _
                    priorityParam, startDateParam, endDateParam, pkeyParam})
                CommandHelper.PrepareParameters(command.Parameters)
            End If
            command.Connection = connection
            Dim nRows As Integer = command.ExecuteNonQuery

            ' A second statement runs on the same connection after the write. Its scalar result
            ' becomes recordId only when the record has no id yet, which is the case after the
            ' first insert.
            command.CommandText = EmbeddedStrings.ReadString(2395)

            Dim newID As Integer = CInt(command.ExecuteScalar())
            ' Exactly one affected row counts as success and clears _isNew and _isModified. For
            ' example, an update that matches no row returns 0 and throws.
            If nRows = 1 Then
                If recordId <= 0 Then recordId = newID
                _isModified = False
                _isNew = False
            Else
                Throw New Exception(EmbeddedStrings.ReadString(49437))
            End If
        Catch ex As Exception
            Throw New Exception(EmbeddedStrings.ReadString(49516) & ex.Message)
        Finally
            If connection.State = ConnectionState.Open Then
                connection.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Runs four statements in order on one connection, each built by appending recordId. The first
    ''' is the same statement the delete branch of SaveRecord uses, and the last appends the id
    ''' twice. No transaction wraps them, so a failure part-way leaves the earlier statements
    ''' applied before the exception is rethrown.
    ''' </summary>
    Public Sub ArchiveRecord(ByVal databasePathName As String)
        Dim command As OleDbCommand
        Dim connection As New OleDbConnection(databasePathName)
        command = New OleDbCommand
        Try
            connection.Open()
            Dim sql As String = EmbeddedStrings.ReadString(48176) & recordId
            command.CommandText = sql
            command.Connection = connection
            Dim recordRows As Integer = command.ExecuteNonQuery()
            sql = EmbeddedStrings.ReadString(49652) & recordId
            command.CommandText = sql
            command.ExecuteNonQuery()
            sql = EmbeddedStrings.ReadString(49753) & recordId
            command.CommandText = sql
            Dim logRows As Integer = command.ExecuteNonQuery()
            sql = EmbeddedStrings.ReadString(49874) & recordId & EmbeddedStrings.ReadString(49963) & recordId
            command.CommandText = sql
            Dim linkRows As Integer = command.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            If connection.State = ConnectionState.Open Then connection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Runs count-style queries one after another, each with PrimaryKey appended, and returns True
    ''' at the first numeric result above zero. A non-numeric result, such as DBNull, counts as no
    ''' match. A Nothing or empty connection string returns False without connecting. An unsaved
    ''' record queries with -1.
    ''' </summary>
    Public Function HasRelatedRecords(ByVal databasePathName As String) As Boolean
        If Not (databasePathName IsNot Nothing AndAlso databasePathName.Length > 0) Then Return False
        Dim connection As New OleDbConnection(databasePathName)
        Try
            connection.Open()
            Dim sql As String = EmbeddedStrings.ReadString(50000) & PrimaryKey
            Dim command As New OleDbCommand(sql, connection)
            Dim result As Object = command.ExecuteScalar()
            If IsNumeric(result) AndAlso CInt(result) > 0 Then Return True
            sql = EmbeddedStrings.ReadString(50113) & PrimaryKey
            command.CommandText = sql
            result = command.ExecuteScalar()
            If IsNumeric(result) AndAlso CInt(result) > 0 Then Return True
            sql = EmbeddedStrings.ReadString(50220) & PrimaryKey
            command.CommandText = sql
            result = command.ExecuteScalar()
            If IsNumeric(result) AndAlso CInt(result) > 0 Then Return True
            sql = EmbeddedStrings.ReadString(50319) & PrimaryKey
            command.CommandText = sql
            result = command.ExecuteScalar()
            If IsNumeric(result) AndAlso CInt(result) > 0 Then Return True
            sql = EmbeddedStrings.ReadString(50319) & PrimaryKey
            command.CommandText = sql
            result = command.ExecuteScalar()
            If IsNumeric(result) AndAlso CInt(result) > 0 Then Return True
            Return False
        Catch ex As Exception
            Throw ex
        Finally
            If connection.State = ConnectionState.Open Then connection.Close()
        End Try
    End Function

    ''' <summary>
    ''' True when the count query for PrimaryKey returns a number above zero. A non-numeric result
    ''' gives False, and so does a Nothing or empty connection string. Database errors are rethrown
    ''' after the connection is closed.
    ''' </summary>
    Public Function RecordExists(ByVal databasePathName As String) As Boolean
        If Not (databasePathName IsNot Nothing AndAlso databasePathName.Length > 0) Then Return False
        Dim connection As New OleDbConnection(databasePathName)
        Try
            connection.Open()
            Dim sql As String = EmbeddedStrings.ReadString(50430) & PrimaryKey
            Dim command As New OleDbCommand(sql, connection)
            Dim result As Object = command.ExecuteScalar()
            If IsNumeric(result) AndAlso CInt(result) > 0 Then Return True
            Return False
        Catch ex As Exception
            Throw ex
        Finally
            If connection.State = ConnectionState.Open Then connection.Close()
        End Try
    End Function

End Class
