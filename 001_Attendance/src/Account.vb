' Account is a database-backed record. It fills its fields from a data reader or from a single-row
' OleDb query, and it tracks pending work in the _isNew, _isModified and _isDeleted flags, which
' Save turns into one delete, insert or update. Entries holds the attachments and hierarchy nodes
' that LoadAccounts gathers, and Payments and Charges are views derived from it. Every constructor
' creates the nested Queries and Statistics objects with a reference back to this account, and
' they read its Entries, its PrimaryKey and its Owner's resolver list. Their date walks move one
' day at a time, match a Monday-based weekday index (Monday 0 to Sunday 6) against each item's
' Rank, and skip any date found in a supplied calendar.
Partial Public Class Account
    Inherits KeyedItem(Of Account)

    ''' <summary>
    ''' Stays -1 until a row supplies an Integer key. Save replaces any value of 0 or less with the
    ''' number its follow-up scalar query returns after a successful statement.
    ''' </summary>
    Private m_PK As Integer = -1
    ''' <summary>
    ''' Save writes this as an ordinary column. The Owner setter overwrites it with the owner's
    ''' PrimaryKey, or 0 for Nothing, while SetOwner leaves it unchanged.
    ''' </summary>
    Private m_Sequence As Integer = -1
    ''' <summary>
    ''' The fields below keep these initial values when the matching column is DBNull or of another
    ''' type, because Initialize_Data copies a column only after a runtime type check.
    ''' </summary>
    Private m_FirstName As String = ""
    Private m_LastName As String = ""
    Private m_Tier As AccountTier = AccountTier.Standard
    Private m_IsActive As Boolean = False
    Private m_OpenedOn As Date
    Private m_Notes As String = ""
    Private m_IsLocked As Boolean = False
    Private m_Status As AccountStatus
    Private m_IsFlagged As Boolean = False
    Private m_StartDate As Date
    Private m_PeriodStart As Date
    Private m_PeriodEnd As Date
    Private m_IsPaid As Boolean = False
    Private m_Reference As String = ""
    ''' <summary>
    ''' Starts True and is only ever cleared, by a load that throws or finds no row. Callers of the
    ''' key-based constructor should read IsValid, because that constructor swallows query errors.
    ''' </summary>
    Private m_Valid As Boolean = True
    ''' <summary>
    ''' A default Calculator exists from construction, so Calculator is not Nothing unless the
    ''' property is set to Nothing. SetCalculator swaps in a database-backed one.
    ''' </summary>
    Private m_Calculator As Calculator = New Calculator()

    ''' <summary>
    ''' Holds IActivatable items. LoadAccounts replaces the whole list, so anything added earlier
    ''' through AddEntry is dropped on reload.
    ''' </summary>
    Public Property Entries As RecordList = New RecordList()

    ''' <summary>
    ''' These are public fields rather than properties. Each constructor creates both with Me, so
    ''' they read this account's state instead of holding their own copy.
    ''' </summary>
    Public Queries As AccountQueries
    Public Statistics As AccountStatistics

    ''' <summary>
    ''' Both flags are set so that the first Save inserts the record. PrimaryKey stays -1 until
    ''' then.
    ''' </summary>
    Sub New()
        _isNew = True
        _isModified = True
        Queries = New AccountQueries(Me)
        Statistics = New AccountStatistics(Me)
    End Sub

    ''' <summary>
    ''' The reader must already be positioned on a row, because Initialize_Data reads columns
    ''' without calling Read. On any column error IsValid turns False, and no exception leaves the
    ''' constructor.
    ''' </summary>
    Public Sub New(ByVal cDataRecord As System.Data.IDataReader, Optional ByVal LoadDescription As Boolean = False)
        MyBase.new()
        Queries = New AccountQueries(Me)
        Statistics = New AccountStatistics(Me)
        Initialize_Data(cDataRecord, LoadDescription)
    End Sub

    ''' <summary>
    ''' An empty path or a key of 0 or less throws before any connection opens. After that point,
    ''' failing to connect or query, or finding no row for the key, all end with IsValid False
    ''' instead of an exception.
    ''' </summary>
    Sub New(ByVal DatabasePath As String, ByVal AccountPK As Integer)
        MyBase.new()
        Dim dtDatabase As System.Data.OleDb.OleDbConnection
        Dim sqlCmds As System.Data.OleDb.OleDbCommand
        Dim sqlRdr As System.Data.OleDb.OleDbDataReader
        Dim sQuery As String
        Queries = New AccountQueries(Me)
        Statistics = New AccountStatistics(Me)
        If DatabasePath.Length <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(2684))
        If AccountPK <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(44095))

        dtDatabase = New System.Data.OleDb.OleDbConnection(DatabasePath)
        Try
            dtDatabase.Open()

            ' The key is appended as digits directly after the stored query text.
            sQuery = EmbeddedStrings.ReadString(44142) & AccountPK
            sqlCmds = New System.Data.OleDb.OleDbCommand(sQuery, dtDatabase)
            sqlRdr = Nothing

            ' With SingleRow only the first row is read, and any further matching row is ignored.
            sqlRdr = sqlCmds.ExecuteReader(CommandBehavior.SingleRow)

            If sqlRdr.Read Then
                Initialize_Data(sqlRdr, False)
            Else
                m_Valid = False
            End If
        Catch ex As Exception
            m_Valid = False
        Finally
            ' This runs on success, on a missing row and after a caught error, so an opened
            ' connection is closed in each of those cases.
            If dtDatabase.State = ConnectionState.Open Then dtDatabase.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Each column is copied only when its value has the expected runtime type, so DBNull leaves
    ''' the field at its default. A column name absent from the reader makes Item throw. The catch
    ''' then sets IsValid False, keeps the fields copied before that column, and leaves the new and
    ''' modified flags as they were.
    ''' </summary>
    Private Sub Initialize_Data(ByVal cDataRecord As System.Data.IDataReader, ByVal LoadDescription As Boolean)
        Dim sPrefix As String
        Try
            If TypeOf DirectCast(cDataRecord, System.Data.IDataRecord).Item(EmbeddedStrings.ReadString(41215)) Is Integer Then m_PK = DirectCast(cDataRecord, System.Data.IDataRecord).Item(EmbeddedStrings.ReadString(41215))

            sPrefix = ""
            ' With LoadDescription True, the start date, period start, period end, paid flag and
            ' reference columns are looked up under the prefix followed by their usual name. The
            ' ten columns read before them never take the prefix.
            If LoadDescription Then sPrefix = EmbeddedStrings.ReadString(41222)

            If TypeOf DirectCast(cDataRecord, System.Data.IDataRecord).Item(EmbeddedStrings.ReadString(6131)) Is Integer Then m_Sequence = DirectCast(cDataRecord, System.Data.IDataRecord).Item(EmbeddedStrings.ReadString(6131))
            If TypeOf DirectCast(cDataRecord, System.Data.IDataRecord).Item(EmbeddedStrings.ReadString(11488)) Is String Then m_FirstName = DirectCast(cDataRecord, System.Data.IDataRecord).Item(EmbeddedStrings.ReadString(11488))
            If TypeOf DirectCast(cDataRecord, System.Data.IDataRecord).Item(EmbeddedStrings.ReadString(11499)) Is String Then m_LastName = DirectCast(cDataRecord, System.Data.IDataRecord).Item(EmbeddedStrings.ReadString(11499))
            ' The tier and status columns must arrive as Byte to be read, so an Int16 or Integer
            ' column holding the same value is skipped. The cast to the enum does not check range,
            ' so an unknown byte is kept as a bare number.
            If TypeOf DirectCast(cDataRecord, System.Data.IDataRecord).Item(EmbeddedStrings.ReadString(41241)) Is Byte Then m_Tier = CType(CByte(DirectCast(cDataRecord, System.Data.IDataRecord).Item(EmbeddedStrings.ReadString(41241))), AccountTier)
            If TypeOf DirectCast(cDataRecord, System.Data.IDataRecord).Item(EmbeddedStrings.ReadString(41248)) Is Boolean Then m_IsActive = DirectCast(cDataRecord, System.Data.IDataRecord).Item(EmbeddedStrings.ReadString(41248))
            If TypeOf DirectCast(cDataRecord, System.Data.IDataRecord).Item(EmbeddedStrings.ReadString(41259)) Is Date Then m_OpenedOn = DirectCast(cDataRecord, System.Data.IDataRecord).Item(EmbeddedStrings.ReadString(41259))
            If TypeOf DirectCast(cDataRecord, System.Data.IDataRecord).Item(EmbeddedStrings.ReadString(41266)) Is String Then m_Notes = DirectCast(cDataRecord, System.Data.IDataRecord).Item(EmbeddedStrings.ReadString(41266))
            If TypeOf DirectCast(cDataRecord, System.Data.IDataRecord).Item(EmbeddedStrings.ReadString(41281)) Is Boolean Then m_IsLocked = DirectCast(cDataRecord, System.Data.IDataRecord).Item(EmbeddedStrings.ReadString(41281))
            If TypeOf DirectCast(cDataRecord, System.Data.IDataRecord).Item(EmbeddedStrings.ReadString(41288)) Is Byte Then m_Status = CType(CByte(DirectCast(cDataRecord, System.Data.IDataRecord).Item(EmbeddedStrings.ReadString(41288))), AccountStatus)
            If TypeOf DirectCast(cDataRecord, System.Data.IDataRecord).Item(EmbeddedStrings.ReadString(41301)) Is Boolean Then m_IsFlagged = DirectCast(cDataRecord, System.Data.IDataRecord).Item(EmbeddedStrings.ReadString(41301))
            If TypeOf DirectCast(cDataRecord, System.Data.IDataRecord).Item(sPrefix & EmbeddedStrings.ReadString(27042)) Is Date Then m_StartDate = DirectCast(cDataRecord, System.Data.IDataRecord).Item(sPrefix & EmbeddedStrings.ReadString(27042))
            If TypeOf DirectCast(cDataRecord, System.Data.IDataRecord).Item(sPrefix & EmbeddedStrings.ReadString(27190)) Is Date Then m_PeriodStart = DirectCast(cDataRecord, System.Data.IDataRecord).Item(sPrefix & EmbeddedStrings.ReadString(27190))
            If TypeOf DirectCast(cDataRecord, System.Data.IDataRecord).Item(sPrefix & EmbeddedStrings.ReadString(27209)) Is Date Then m_PeriodEnd = DirectCast(cDataRecord, System.Data.IDataRecord).Item(sPrefix & EmbeddedStrings.ReadString(27209))
            If TypeOf DirectCast(cDataRecord, System.Data.IDataRecord).Item(sPrefix & EmbeddedStrings.ReadString(26700)) Is Boolean Then m_IsPaid = DirectCast(cDataRecord, System.Data.IDataRecord).Item(sPrefix & EmbeddedStrings.ReadString(26700))
            If TypeOf DirectCast(cDataRecord, System.Data.IDataRecord).Item(sPrefix & EmbeddedStrings.ReadString(6120)) Is String Then m_Reference = DirectCast(cDataRecord, System.Data.IDataRecord).Item(sPrefix & EmbeddedStrings.ReadString(6120))

            ' Reached only when every column lookup succeeded, so a partly read record keeps
            ' whatever flags it had.
            _isNew = False
            _isModified = False

        Catch ex As Exception
            m_Valid = False
        End Try
    End Sub

    Public Overrides Function ToString() As String
        Return FullName
    End Function

    ''' <summary>
    ''' Writes m_Owner directly rather than through Owner, so Sequence is not recomputed. The
    ''' account then registers itself with the new owner through the owner's AddEntry.
    ''' </summary>
    Public Sub SetOwner(ByVal aOwner As PageCache)
        m_Owner = aOwner
        If aOwner IsNot Nothing Then aOwner.AddEntry(Me)
    End Sub

    ''' <summary>
    ''' Nothing is ignored, and so is an entry already present by reference or by PrimaryKey. The owner is
    ''' told only about entries actually added.
    ''' </summary>
    Public Sub AddEntry(ByVal aEntry As IActivatable)
        If aEntry Is Nothing Then Exit Sub
        If Entries.Contains(aEntry) OrElse Entries.GetById(aEntry.PrimaryKey) IsNot Nothing Then Exit Sub
        Entries.AddUnique(aEntry)
        ' Only entries that passed both duplicate checks reach the owner, so the owner is not told
        ' twice about one entry.
        If Owner IsNot Nothing Then Owner.AddItem(aEntry)
    End Sub

    ''' <summary>
    ''' An item can be handled both ways. For a hierarchy node, its child pages whose Version equals
    ''' this account's PrimaryKey are also removed.
    ''' </summary>
    Public Sub RemoveEntry(ByVal aItem As IRankedItem)
        Dim node As HierarchyNode
        ' An item can be both IActivatable and a HierarchyNode. The cast picks the other overload,
        ' so the item itself is removed before its matching children are.
        If TypeOf aItem Is IActivatable Then RemoveEntry(CType(aItem, IActivatable))
        If TypeOf aItem Is HierarchyNode Then
            node = DirectCast(aItem, HierarchyNode)
            If node.Children Is Nothing Then Exit Sub
            For Each page As CachedPage In node.Children
                ' Each child page is cast to IActivatable so the call goes to the overload that
                ' removes it from Entries, instead of back into this one.
                If page.Version = PrimaryKey Then RemoveEntry(CType(page, IActivatable))
            Next
        End If
    End Sub

    Public Sub RemoveEntry(ByVal aItem As IActivatable)
        Entries.Remove(aItem)
    End Sub

    ''' <summary>
    ''' Returns Nothing for a Nothing or empty path, for a Position of 0 or less, or after any
    ''' exception, in which case a message box is shown first. Reservations and periods are read for
    ''' Position and then linked to each optional collection given, reservations first in each pair.
    ''' Visible attachments and active nodes are collected without duplicates into the returned
    ''' MenuCollection, each is parented to this account, and Entries is rebuilt from that
    ''' collection.
    ''' </summary>
    Public Function LoadAccounts(ByVal DatabasePath As String, ByVal Position As Integer, Optional ByVal aNodes As NodeCollection = Nothing, Optional ByVal aRegions As PageCollection = Nothing, Optional ByVal aStore As PageItemCollection = Nothing) As MenuCollection
        Dim periods As PeriodCollection
        Dim reservations As ReservationList
        Dim menus As MenuCollection
        Dim page As CachedPage
        If DatabasePath Is Nothing OrElse DatabasePath.Length <= 0 OrElse Position <= 0 Then Return Nothing
        Try
            reservations = New ReservationList(DatabasePath, Position, Me)
            periods = New PeriodCollection(DatabasePath, Position, Me)
            If aRegions IsNot Nothing Then
                reservations.LinkServices(aRegions)
                periods.ApplyRegionLinks(aRegions)
            End If
            If aNodes IsNot Nothing Then
                reservations.LinkTags(aNodes)
                periods.ApplyZoneLinks(aNodes)
            End If
            If aStore IsNot Nothing Then
                reservations.LinkRooms(aStore)
                periods.ApplyLookupToChildren(aStore)
            End If
            menus = New MenuCollection()
            If reservations IsNot Nothing Then
                For Each attach As Attachment In reservations
                    ' Hidden attachments are left out of both the result and Entries, and they
                    ' keep their old Parent.
                    If attach IsNot Nothing AndAlso attach.IsVisible Then
                        menus.AddUnique(attach)
                        attach.Parent = Me
                    End If
                Next
            End If
            If periods IsNot Nothing Then
                For Each node As HierarchyNode In periods
                    If node IsNot Nothing AndAlso node.IsActive Then
                        menus.AddUnique(node)
                        ' For an active node, the child page that FindByKey returns for this
                        ' account is parented here, in addition to the node being added.
                        page = node.Children.FindByKey(Me)
                        page.Parent = Me
                    End If
                Next
            End If
            ' The second argument is a typed Nothing, which selects the RecordList constructor
            ' that takes an Account.
            Entries = New RecordList(menus, CType(Nothing, Account))
            Return menus
        Catch ex As Exception
            ' Errors are reported to the user and swallowed, so callers see only a Nothing result.
            MsgBox(EmbeddedStrings.ReadString(41316), MsgBoxStyle.OkOnly)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' A Nothing or empty path leaves the current calculator in place instead of clearing it.
    ''' </summary>
    Public Sub SetCalculator(ByVal DatabasePath As String, ByVal Position As Integer)
        If DatabasePath IsNot Nothing AndAlso DatabasePath.Length > 0 Then
            m_Calculator = New Calculator(DatabasePath, Me, Position)
        End If
    End Sub

    ''' <summary>
    ''' Every space-separated word of the search must appear, ignoring case, inside the first name
    ''' or the last name, and the words may be spread across both. Empty words, as produced by
    ''' doubled spaces, count as found. Example: with first name Rose and last name Stone, "ro st"
    ''' matches, but "ro x" fails because X is in neither name.
    ''' </summary>
    Public Function MatchesSearch(ByVal SearchText As String) As Boolean
        Dim sFirst As String
        Dim sLast As String
        Dim sWord As String
        ' An empty search matches every account. A Nothing search text raises an exception here.
        If SearchText.Length <= 0 Then Return True

        SearchText = UCase(SearchText)
        Dim words() As String = SearchText.Split(" "c)
        Dim found(words.GetUpperBound(0)) As Boolean
        With Me
            sFirst = UCase(.FirstName)
            sLast = UCase(.LastName)
        End With

        For i As Integer = 0 To found.GetUpperBound(0)
            sWord = words(i)
            If sWord.Length > 0 Then
                ' The length test only skips a search that could not succeed, since InStr returns
                ' 0 for a word longer than the name anyway.
                If sFirst.Length >= sWord.Length Then
                    If InStr(sFirst, sWord) > 0 Then found(i) = True
                End If
                If sLast.Length >= sWord.Length Then
                    If InStr(sLast, sWord) > 0 Then found(i) = True
                End If
            Else
                found(i) = True
            End If
        Next

        For j As Integer = 0 To found.GetUpperBound(0)
            If Not found(j) Then Return False
        Next
        Return True
    End Function

    Public Function GetFirstEntry() As Category
        ' Returns Nothing when there are no entries. Otherwise the first entry is read through
        ' IRecordBase's default indexer with a Nothing argument, so list order decides the result.
        If Entries Is Nothing OrElse Entries.Count = 0 Then Return Nothing
        Return CType(Entries(0), IRecordBase)(Nothing)
    End Function

    Public Shared Function IsValidAccount(ByVal aAccount As Account) As Boolean
        With aAccount
            ' Both names must pass HasMinimumLength with 2, and failing either one gives False.
            If Not TextSearch.HasMinimumLength(.FirstName, 2) Then Return False
            If Not TextSearch.HasMinimumLength(.LastName, 2) Then Return False
        End With
        Return True
    End Function

    Public Overrides ReadOnly Property PrimaryKey() As Integer
        Get
            ' Returns -1 for an account that has not been loaded or saved.
            Return m_PK
        End Get
    End Property

    ''' <summary>
    ''' Unlike the data setters below, assigning Sequence does not mark the record modified, so a
    ''' change made only here is not written by Save.
    ''' </summary>
    Public Property Sequence() As Integer
        Get
            Return m_Sequence
        End Get
        Set(ByVal value As Integer)
            m_Sequence = value
        End Set
    End Property

    Public Property FirstName() As String
        Get
            Return m_FirstName
        End Get
        Set(ByVal value As String)
            ' Each data setter marks the record modified even when the value is unchanged, which
            ' makes the next Save issue an update.
            m_FirstName = value
            _isModified = True
        End Set
    End Property

    Public Property LastName() As String
        Get
            Return m_LastName
        End Get
        Set(ByVal value As String)
            m_LastName = value
            _isModified = True
        End Set
    End Property

    Public ReadOnly Property FullName() As String
        Get
            ' The separator between the names comes from the string table, and ToString returns
            ' this same text.
            Return FirstName & EmbeddedStrings.ReadString(289) & LastName
        End Get
    End Property

    Public Property Tier() As AccountTier
        Get
            Return m_Tier
        End Get
        Set(ByVal value As AccountTier)
            m_Tier = value
            _isModified = True
        End Set
    End Property

    Public Property IsActive() As Boolean
        Get
            Return m_IsActive
        End Get
        Set(ByVal value As Boolean)
            m_IsActive = value
            _isModified = True
        End Set
    End Property

    Public Property OpenedOn() As Date
        Get
            Return m_OpenedOn
        End Get
        Set(ByVal value As Date)
            m_OpenedOn = value
            _isModified = True
        End Set
    End Property

    ''' <summary>
    ''' Completed years since OpenedOn: DateDiff with Year counts calendar-year boundaries, so one
    ''' is taken off while this year's anniversary is still to come. The setter moves OpenedOn
    ''' without marking the record dirty.
    ''' </summary>
    Public Property AgeInYears() As Integer
        Get
            Dim years As Integer = CInt(DateDiff(DateInterval.Year, m_OpenedOn, Date.Today))
            ' Example: for an account opened in August ten years before a March today, DateDiff
            ' counts ten year boundaries, but the tenth anniversary is still ahead, so nine is
            ' returned.
            If m_OpenedOn.AddYears(years) > Date.Today Then years -= 1
            Return years
        End Get
        Set(ByVal value As Integer)
            ' Setting 5 puts OpenedOn on today's month and day five years back. AddYears turns a
            ' 29 February result into 28 February in a non-leap year.
            m_OpenedOn = Today.AddYears(value * -1)
        End Set
    End Property

    ''' <summary>
    ''' Under 1 year shows months, 1 year has its own text, 2 to 20 years show the number, and 21 to
    ''' 119 share one text. 120 or more, including an unset OpenedOn in year 1, gives "". A future
    ''' date gives a negative month count. Years and months are completed ones, as in AgeInYears.
    ''' </summary>
    Public ReadOnly Property AgeDescription() As String
        Get
            Dim lMonths As Long
            Dim lYears As Long = DateDiff(DateInterval.Year, m_OpenedOn, Date.Today)
            If m_OpenedOn.AddYears(CInt(lYears)) > Date.Today Then lYears -= 1
            lMonths = DateDiff(DateInterval.Month, m_OpenedOn, Date.Today)
            ' Months are corrected the same way as years. Eleven month boundaries, with the day of
            ' the month not yet reached, give ten completed months.
            If m_OpenedOn.AddMonths(CInt(lMonths)) > Date.Today Then lMonths -= 1
            If lYears < 1 Then
                ' Example: eight completed months give "8" followed by its string-table suffix,
                ' and three completed years give "3" followed by the years suffix.
                Return lMonths.ToString() & EmbeddedStrings.ReadString(41409)
            ElseIf lYears = 1 Then
                Return EmbeddedStrings.ReadString(41424)
            ElseIf lYears > 1 And lYears < 21 Then
                Return lYears.ToString() & EmbeddedStrings.ReadString(41433)
            ElseIf lYears >= 21 And lYears < 120 Then
                Return EmbeddedStrings.ReadString(41442)
            Else
                Return ""
            End If
        End Get
    End Property

    Public Property Notes() As String
        Get
            Return m_Notes
        End Get
        Set(ByVal value As String)
            m_Notes = value
            _isModified = True
        End Set
    End Property

    Public Property IsLocked() As Boolean
        Get
            Return m_IsLocked
        End Get
        Set(ByVal value As Boolean)
            m_IsLocked = value
            _isModified = True
        End Set
    End Property

    Public Property Status() As AccountStatus
        Get
            Return m_Status
        End Get
        Set(ByVal value As AccountStatus)
            m_Status = value
            _isModified = True
        End Set
    End Property

    Public ReadOnly Property StatusText() As String
        Get
            ' Only the four declared statuses have text, and any other stored byte yields "".
            Select Case m_Status
                Case AccountStatus.Active
                    Return EmbeddedStrings.ReadString(41453)
                Case AccountStatus.Inactive
                    Return EmbeddedStrings.ReadString(41472)
                Case AccountStatus.Pending
                    Return EmbeddedStrings.ReadString(41487)
                Case AccountStatus.Closed
                    Return EmbeddedStrings.ReadString(3580)
                Case Else
                    Return ""
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Setting Owner copies the owner's PrimaryKey into Sequence, or 0 for Nothing, and does not mark the
    ''' record dirty.
    ''' </summary>
    Public Property Owner() As PageCache
        Get
            Return m_Owner
        End Get
        Set(ByVal value As PageCache)
            ' Nothing here tells the owner about the account, unlike SetOwner, which also calls
            ' the owner's AddEntry.
            m_Owner = value
            If m_Owner Is Nothing Then
                m_Sequence = 0
            Else
                m_Sequence = m_Owner.PrimaryKey
            End If
        End Set
    End Property

    Public Property IsFlagged() As Boolean
        Get
            Return m_IsFlagged
        End Get
        Set(ByVal value As Boolean)
            m_IsFlagged = value
            _isModified = True
        End Set
    End Property

    Public Property StartDate() As Date
        Get
            Return m_StartDate
        End Get
        Set(ByVal value As Date)
            m_StartDate = value
            _isModified = True
        End Set
    End Property

    Public Property PeriodStart() As Date
        Get
            Return m_PeriodStart
        End Get
        Set(ByVal value As Date)
            m_PeriodStart = value
            _isModified = True
        End Set
    End Property

    Public Property PeriodEnd() As Date
        Get
            Return m_PeriodEnd
        End Get
        Set(ByVal value As Date)
            m_PeriodEnd = value
            _isModified = True
        End Set
    End Property

    Public Property IsPaid() As Boolean
        Get
            Return m_IsPaid
        End Get
        Set(ByVal value As Boolean)
            m_IsPaid = value
            _isModified = True
        End Set
    End Property

    Public Property Reference() As String
        Get
            Return m_Reference
        End Get
        Set(ByVal value As String)
            m_Reference = value
            _isModified = True
        End Set
    End Property

    ''' <summary>
    ''' False after a failed or empty load. A new account and a successful load both report True.
    ''' </summary>
    Public ReadOnly Property IsValid() As Boolean
        Get
            Return m_Valid
        End Get
    End Property

    Public ReadOnly Property Payments() As ReservationList
        Get
            ' Converted from Entries through ToSimpleList on each read. The result is Nothing only
            ' when Entries has been set to Nothing.
            If Entries IsNot Nothing Then
                Return Entries.ToSimpleList()
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property Charges() As PeriodCollection
        Get
            ' Follows the same pattern as Payments, through ToKeyedItemList.
            If Entries IsNot Nothing Then
                Return Entries.ToKeyedItemList()
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public Property Calculator() As Calculator
        Get
            Return m_Calculator
        End Get
        Set(ByVal value As Calculator)
            ' Does not set the modified flag, because the calculator is not one of the saved
            ' columns.
            m_Calculator = value
        End Set
    End Property

    ''' <summary>
    ''' Does nothing unless the record is new, modified or marked deleted, and deletion wins over
    ''' insertion, which wins over update. The statement must affect exactly one row, or an
    ''' exception is thrown. Every failure is rethrown as a new exception carrying a stored prefix
    ''' and the original message. After success the new and modified flags are cleared, but the
    ''' deleted flag is not.
    ''' </summary>
    Public Sub Save(ByVal DatabasePath As String)
        Dim intSQLAutoNum As Integer
        Dim iRetVal As Integer
        If Not _isModified And Not _isNew And Not _isDeleted Then Exit Sub

        Dim dtDatabase As New System.Data.OleDb.OleDbConnection(DatabasePath)
        ' OleDb binds parameters by position, not by name, so the order in each AddRange below
        ' must follow the placeholders in the stored statement text. The names only label the
        ' columns.
        Dim pSequence As New System.Data.OleDb.OleDbParameter(EmbeddedStrings.ReadString(6131), System.Data.OleDb.OleDbType.Integer)
        ' Names are declared at 25 characters and notes at 30, while the reference parameter has
        ' no declared size.
        Dim pFirstName As New System.Data.OleDb.OleDbParameter(EmbeddedStrings.ReadString(11488), System.Data.OleDb.OleDbType.VarChar, 25)
        Dim pLastName As New System.Data.OleDb.OleDbParameter(EmbeddedStrings.ReadString(11499), System.Data.OleDb.OleDbType.VarChar, 25)
        Dim pIsActive As New System.Data.OleDb.OleDbParameter(EmbeddedStrings.ReadString(41248), System.Data.OleDb.OleDbType.Boolean)
        Dim pTier As New System.Data.OleDb.OleDbParameter(EmbeddedStrings.ReadString(41241), System.Data.OleDb.OleDbType.UnsignedTinyInt)
        Dim pOpenedOn As New System.Data.OleDb.OleDbParameter(EmbeddedStrings.ReadString(41259), System.Data.OleDb.OleDbType.Date)
        Dim pNotes As New System.Data.OleDb.OleDbParameter(EmbeddedStrings.ReadString(41266), System.Data.OleDb.OleDbType.VarChar, 30)
        Dim pIsLocked As New System.Data.OleDb.OleDbParameter(EmbeddedStrings.ReadString(41281), System.Data.OleDb.OleDbType.Boolean)
        Dim pStatus As New System.Data.OleDb.OleDbParameter(EmbeddedStrings.ReadString(41288), System.Data.OleDb.OleDbType.UnsignedTinyInt)
        Dim pIsFlagged As New System.Data.OleDb.OleDbParameter(EmbeddedStrings.ReadString(41301), System.Data.OleDb.OleDbType.Boolean)
        Dim pStartDate As New System.Data.OleDb.OleDbParameter(EmbeddedStrings.ReadString(27042), System.Data.OleDb.OleDbType.Date)
        Dim pPeriodStart As New System.Data.OleDb.OleDbParameter(EmbeddedStrings.ReadString(27190), System.Data.OleDb.OleDbType.Date)
        Dim pPeriodEnd As New System.Data.OleDb.OleDbParameter(EmbeddedStrings.ReadString(27209), System.Data.OleDb.OleDbType.Date)
        Dim pIsPaid As New System.Data.OleDb.OleDbParameter(EmbeddedStrings.ReadString(26700), System.Data.OleDb.OleDbType.Boolean)
        Dim pReference As New System.Data.OleDb.OleDbParameter(EmbeddedStrings.ReadString(6120), System.Data.OleDb.OleDbType.VarChar)
        ' Carries the key for the update only, where it is added last, after the fifteen column
        ' values.
        Dim sRedID As New System.Data.OleDb.OleDbParameter(EmbeddedStrings.ReadString(41215), System.Data.OleDb.OleDbType.Integer)

        pSequence.Value = m_Sequence
        pFirstName.Value = m_FirstName
        pLastName.Value = m_LastName
        pIsActive.Value = m_IsActive
        pTier.Value = m_Tier
        pOpenedOn.Value = m_OpenedOn
        pNotes.Value = m_Notes
        pIsLocked.Value = m_IsLocked
        pStatus.Value = m_Status
        pIsFlagged.Value = m_IsFlagged
        pStartDate.Value = m_StartDate
        pPeriodStart.Value = m_PeriodStart
        pPeriodEnd.Value = m_PeriodEnd
        pIsPaid.Value = m_IsPaid
        pReference.Value = m_Reference
        sRedID.Value = m_PK

        Dim sQuery As String = ""
        Dim cmd As New System.Data.OleDb.OleDbCommand
        Try
            dtDatabase.Open()
            If _isDeleted Then
                ' The delete binds no parameters, and the key is appended as digits.
                sQuery = EmbeddedStrings.ReadString(41504) & m_PK
                cmd.CommandText = sQuery
            ElseIf _isNew Then
                sQuery = EmbeddedStrings.ReadString(41571)
                cmd.CommandText = sQuery
                ' Fifteen column values and no key. For a new record the key comes from the
                ' follow-up query below.
                cmd.Parameters.AddRange(New OleDb.OleDbParameter() {pSequence, pFirstName, pLastName, pIsActive, pTier, pOpenedOn, pNotes, pIsLocked, pStatus, pIsFlagged, pStartDate, pPeriodStart, pPeriodEnd, pIsPaid, pReference})
                CommandHelper.PrepareParameters(cmd.Parameters)
            ElseIf _isModified Then
                sQuery = EmbeddedStrings.ReadString(41905)
                cmd.CommandText = sQuery
                cmd.Parameters.AddRange(New OleDb.OleDbParameter() {pSequence, pFirstName, pLastName, pIsActive, pTier, pOpenedOn, pNotes, pIsLocked, pStatus, pIsFlagged, pStartDate, pPeriodStart, pPeriodEnd, pIsPaid, pReference, sRedID})
                CommandHelper.PrepareParameters(cmd.Parameters)
            End If

            cmd.Connection = dtDatabase
            ' The affected-row count decides success below.
            iRetVal = cmd.ExecuteNonQuery

            ' A second scalar query runs on the same open connection. Its result becomes the key
            ' only when the account had none, so an update or delete keeps its existing key.
            cmd.CommandText = EmbeddedStrings.ReadString(2395)
            intSQLAutoNum = CInt(cmd.ExecuteScalar)
            If iRetVal = 1 Then
                ' Example: a new account with key -1 takes the returned number, say 57, while an
                ' account loaded with key 12 keeps 12.
                If m_PK <= 0 Then m_PK = intSQLAutoNum
                _isModified = False
                _isNew = False
            Else
                Throw New Exception(EmbeddedStrings.ReadString(42249))
            End If
        Catch ex As Exception
            ' Only the message of the caught exception is carried into the new one.
            Throw New Exception(EmbeddedStrings.ReadString(42318) & ex.Message)
        Finally
            If dtDatabase.State = ConnectionState.Open Then dtDatabase.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Runs up to seven count queries, each formed by appending this account's key to a stored
    ''' text. It returns the reason string of the first query whose count is above zero, so earlier
    ''' checks take precedence, and an empty string means no check found rows. Any failure is
    ''' rethrown with a stored prefix and the original message. The Finally block closes the
    ''' connection even after an early Return.
    ''' </summary>
    Public Function GetBlockReason(ByVal DatabasePath As String) As String
        Dim dtDatabase As New System.Data.OleDb.OleDbConnection(DatabasePath)
        Dim cmd As System.Data.OleDb.OleDbCommand
        Dim iCount As Integer
        Try
            dtDatabase.Open()
            cmd = New System.Data.OleDb.OleDbCommand(EmbeddedStrings.ReadString(42480) & m_PK, dtDatabase)
            iCount = CInt(cmd.ExecuteScalar)
            If iCount > 0 Then Return EmbeddedStrings.ReadString(42583)

            cmd.CommandText = EmbeddedStrings.ReadString(42616) & m_PK
            iCount = CInt(cmd.ExecuteScalar)
            If iCount > 0 Then Return EmbeddedStrings.ReadString(42705)

            cmd.CommandText = EmbeddedStrings.ReadString(42734) & m_PK
            iCount = CInt(cmd.ExecuteScalar)
            If iCount > 0 Then Return EmbeddedStrings.ReadString(42843)

            cmd.CommandText = EmbeddedStrings.ReadString(42886) & m_PK
            iCount = CInt(cmd.ExecuteScalar)
            If iCount > 0 Then Return EmbeddedStrings.ReadString(42985)

            cmd.CommandText = EmbeddedStrings.ReadString(43016) & m_PK
            iCount = CInt(cmd.ExecuteScalar)
            If iCount > 0 Then Return EmbeddedStrings.ReadString(43111)

            cmd.CommandText = EmbeddedStrings.ReadString(43138) & m_PK
            iCount = CInt(cmd.ExecuteScalar)
            If iCount > 0 Then Return EmbeddedStrings.ReadString(43239)

            cmd.CommandText = EmbeddedStrings.ReadString(43272) & m_PK
            iCount = CInt(cmd.ExecuteScalar)
            If iCount > 0 Then Return EmbeddedStrings.ReadString(43373)

            Return ""
        Catch ex As Exception
            Throw New Exception(EmbeddedStrings.ReadString(43404) & ex.Message)
        Finally
            If dtDatabase.State = ConnectionState.Open Then dtDatabase.Close()
        End Try
    End Function

    ''' <summary>
    ''' Runs one scalar query built from the key, both dates formatted with a stored format string,
    ''' the day count and the literal 3, and converts its result with CDate. A query error, or a
    ''' result CDate cannot convert such as DBNull, is rethrown with a stored prefix.
    ''' </summary>
    Public Function GetNextDueDate(ByVal DatabasePath As String, ByVal dtStart As Date, ByVal dtEnd As Date, ByVal iDays As Integer) As Date
        Dim dtDatabase As New System.Data.OleDb.OleDbConnection(DatabasePath)
        Dim dtNext As Date = DateSerial(1980, 1, 1)
        Dim cmd As System.Data.OleDb.OleDbCommand
        Dim sQuery As String
        Try
            dtDatabase.Open()
            sQuery = EmbeddedStrings.ReadString(43574) & m_PK & EmbeddedStrings.ReadString(16178) & dtStart.ToString(EmbeddedStrings.ReadString(9123)) & EmbeddedStrings.ReadString(16211) & dtEnd.ToString(EmbeddedStrings.ReadString(9123)) & EmbeddedStrings.ReadString(43800) & iDays & EmbeddedStrings.ReadString(43827) & CByte(3) & EmbeddedStrings.ReadString(43876)
            cmd = New System.Data.OleDb.OleDbCommand(sQuery, dtDatabase)
            dtNext = CDate(cmd.ExecuteScalar)
            Return dtNext
        Catch ex As Exception
            Throw New Exception(EmbeddedStrings.ReadString(43921) & ex.Message)
        Finally
            If dtDatabase.State = ConnectionState.Open Then dtDatabase.Close()
        End Try
    End Function

    ''' <summary>
    ''' Read-only checks over this account's ledger entries and its Entries list. Each method works
    ''' through the account reference passed in by the account's constructors.
    ''' </summary>
    Public Class AccountQueries
        Private m_Account As Account

        Friend Sub New(ByVal aAccount As Account)
            m_Account = aAccount
        End Sub

        ''' <summary>
        ''' True as soon as one linked entry has kind Single or Nonuple. Any other kind, or no
        ''' entries at all, gives False.
        ''' </summary>
        Public Function HasOverdueEntry() As Boolean
            Dim activeEntries As EntryList = GetActiveEntries(True)
            If activeEntries Is Nothing Then Return False
            For Each entry As LedgerEntry2 In activeEntries
                If entry IsNot Nothing AndAlso entry.LinkId = m_Account.PrimaryKey Then
                    Select Case entry.Kind
                        Case LedgerEntry2.Multiplicity.Single, LedgerEntry2.Multiplicity.Nonuple
                            Return True
                    End Select
                End If
            Next
            Return False
        End Function

        Public Function HasPendingEntry() As Boolean
            ' No LinkId test is needed because the list is already limited to this account, so a
            ' single Quadruple entry is enough for True.
            Dim activeEntries As EntryList = m_Account.Queries.GetActiveEntries(True)
            If activeEntries Is Nothing OrElse activeEntries.Count <= 0 Then Return False
            For Each entry As LedgerEntry2 In activeEntries
                If entry IsNot Nothing Then
                    If entry.Kind = LedgerEntry2.Multiplicity.Quadruple Then Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' An account with no active entries counts as current. A Quadruple, Quintuple, Sextuple or
        ''' Decuple entry makes it not current at once. Each Single or Nonuple entry needs a payment
        ''' whose due date is on or after the entry's timestamp and whose price equals the entry's
        ''' amount. Example: an entry of 40 is covered by a payment of 40 due later, but not by one
        ''' of 45. Other kinds are ignored.
        ''' </summary>
        Public Function IsCurrent() As Boolean
            Dim activeEntries As EntryList = GetActiveEntries(True)
            If activeEntries Is Nothing OrElse activeEntries.Count = 0 Then Return True
            For Each entry As LedgerEntry2 In activeEntries
                If entry IsNot Nothing AndAlso entry.LinkId = m_Account.PrimaryKey Then
                    Select Case entry.Kind
                        Case LedgerEntry2.Multiplicity.Quadruple, LedgerEntry2.Multiplicity.Quintuple, LedgerEntry2.Multiplicity.Sextuple, LedgerEntry2.Multiplicity.Decuple
                            Return False
                        Case LedgerEntry2.Multiplicity.Single, LedgerEntry2.Multiplicity.Nonuple
                            Dim bFound As Boolean = False
                            For Each payment As Attachment In m_Account.Payments
                                If entry.Timestamp <= payment.DueDate(Nothing) And entry.Amount = payment.Price(Nothing) Then
                                    bFound = True
                                    Exit For
                                End If
                            Next
                            If Not bFound Then Return False
                    End Select
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' An empty entry list gives True. Only linked entries whose Reversed flag equals bReversed
        ''' are checked. Quintuple returns False for any priority, Vigintuple only for High,
        ''' Quadruple only for Low, and Novemdecuple only for Medium. Example: with priority Low, a
        ''' Quadruple entry gives False, while a Vigintuple entry is passed over. Otherwise the
        ''' result is True.
        ''' </summary>
        Public Function HasBlockingEntry(ByVal aPriority As Priority, ByVal bReversed As Boolean) As Boolean
            Dim activeEntries As EntryList = GetActiveEntries(True)
            If activeEntries Is Nothing OrElse activeEntries.Count = 0 Then Return True
            For Each entry As LedgerEntry2 In activeEntries
                If entry IsNot Nothing AndAlso entry.LinkId = m_Account.PrimaryKey Then
                    If entry.Reversed = bReversed Then
                        Select Case entry.Kind
                            Case LedgerEntry2.Multiplicity.Quintuple
                                Return False
                            Case LedgerEntry2.Multiplicity.Vigintuple
                                If aPriority = Priority.High Then Return False
                            Case LedgerEntry2.Multiplicity.Quadruple
                                If aPriority = Priority.Low Then Return False
                            Case LedgerEntry2.Multiplicity.Novemdecuple
                                If aPriority = Priority.Medium Then Return False
                        End Select
                    End If
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' True when any linked entry is Quadruple, Sextuple or Decuple. These three kinds also
        ''' make IsCurrent return False.
        ''' </summary>
        Public Function HasPaymentEntry() As Boolean
            Dim activeEntries As EntryList = GetActiveEntries(True)
            If activeEntries Is Nothing Then Return False
            For Each entry As LedgerEntry2 In activeEntries
                If entry IsNot Nothing AndAlso entry.LinkId = m_Account.PrimaryKey Then
                    Select Case entry.Kind
                        Case LedgerEntry2.Multiplicity.Quadruple, LedgerEntry2.Multiplicity.Sextuple, LedgerEntry2.Multiplicity.Decuple
                            Return True
                    End Select
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Owner must be set, because a Nothing Owner throws on the next line. A Nothing
        ''' ResolverList gives an empty list, never Nothing. Only entries whose LinkId equals this
        ''' account's PrimaryKey are returned.
        ''' </summary>
        Public Function GetActiveEntries(Optional ByVal ExcludeDeleted As Boolean = True) As EntryList
            Dim result As New EntryList()
            If m_Account.Owner.ResolverList Is Nothing Then Return result
            For Each record As AccountRecord In m_Account.Owner.ResolverList
                ' With ExcludeDeleted False, deleted records and deleted entries are both
                ' included. With True, a deleted record skips all its entries, whatever their own
                ' flags.
                If Not (record.IsMarkedDeleted AndAlso ExcludeDeleted) Then
                    For Each entry As LedgerEntry2 In record.Entries
                        If Not (entry.IsMarkedDeleted AndAlso ExcludeDeleted) Then
                            If entry.LinkId = m_Account.PrimaryKey Then result.AddUnique(entry)
                        End If
                    Next
                End If
            Next
            Return result
        End Function

        ''' <summary>
        ''' Reads the cost of the first entry with a Nothing argument, so the balance depends on
        ''' list order. Returns 0 when there are no entries.
        ''' </summary>
        Public Function GetBalance() As Decimal
            If m_Account.Entries IsNot Nothing AndAlso m_Account.Entries.Count > 0 Then
                Return CType(m_Account.Entries(0), IRecordBase).Cost(Nothing)
            Else
                Return 0
            End If
        End Function

        ''' <summary>
        ''' Sums the BaseAmount of Single and Nonuple entries, then spends that total against the
        ''' account's active Low-level items, day by day, from their earliest date to their latest.
        ''' On each day, every item whose Rank equals the weekday index and whose indexer date is on
        ''' or before the day subtracts its cost, unless the calendar contains the day. DueDate is
        ''' the day the total reached zero or below. Remaining is what was left, which is negative
        ''' when the last cost overshoots.
        ''' </summary>
        Public Function CalculateDueAmount(ByVal aCalendar As EntryCollection, ByVal bReversed As Boolean) As DueResult
            Dim result As DueResult
            Dim dtLast As Date
            Dim ordered As IOrderedEnumerable(Of IActivatable) = From rec In m_Account.Entries Where CType(rec, IRankedItem).Active(Nothing) And rec.Level = Priority.Low Order By rec.Rank, rec.SubRank
            Dim remaining As Decimal
            Dim dtCurrent As Date
            Dim items As New RecordList()
            items.AddItems(ordered)
            Dim total As Decimal
            Dim dtFirst As Date
            Dim activeEntries As EntryList
            Dim iCount As Integer
            Dim entry As LedgerEntry2
            Dim iWeekday As Integer
            Dim rankedItem As IRankedItem
            If bReversed Then
                ' bReversed keeps only keyed items and otherwise only simple items are kept, so
                ' the two modes walk different schedules.
                items = items.OfKeyedItems()
            Else
                items = items.OfSimpleItems()
            End If
            result.Remaining = 0
            result.DueDate = DateSerial(2200, 1, 1)
            activeEntries = GetActiveEntries(True)
            If activeEntries Is Nothing Then Return result

            total = 0
            For Each entry In activeEntries
                ' With bReversed only reversed entries count; without it every entry counts.
                ' Example: a reversed Single of 20 and a plain Nonuple of 30 total 20 when
                ' bReversed, and 50 otherwise.
                If Not (bReversed And Not entry.Reversed) Then
                    If entry.Kind = LedgerEntry2.Multiplicity.Nonuple Or entry.Kind = LedgerEntry2.Multiplicity.Single Then
                        total = total + entry.BaseAmount
                    End If
                End If
            Next
            dtFirst = items.EarliestDate()
            dtLast = items.LatestDate()
            ' An earliest date in year 2200 or later is returned as DueDate with Remaining 0, and
            ' the walk is skipped.
            If dtFirst.Year >= 2200 Then
                result.DueDate = dtFirst
                Return result
            End If

            remaining = total
            iCount = 0
            dtCurrent = dtFirst
            ' With nothing owed the loop never runs, so DueDate lands on the day before the
            ' earliest date.
            If remaining = 0 Then dtCurrent = dtCurrent.AddDays(-1)
            ' The 1000-step cap bounds the walk even when no item matches a weekday. DueDate then
            ' shows where the walk stopped, with Remaining still positive.
            Do While remaining > 0 And dtCurrent <= dtLast And iCount < 1000
                ' DatePart with Monday as the first day gives 1 for Monday through 7 for Sunday.
                ' Subtracting 1 gives 0 to 6, which is compared with Rank.
                iWeekday = DatePart(DateInterval.Weekday, dtCurrent, FirstDayOfWeek.Monday) - 1
                For Each rankedItem In items
                    ' And evaluates every operand, so aCalendar must not be Nothing, even on days
                    ' when no item matches. The remaining test stops later items on the same day
                    ' once the total is covered. Example: with a total of 30, a Monday item
                    ' costing 10, a Wednesday item costing 10 and a Monday start, Monday leaves
                    ' 20, Wednesday leaves 10, and the next Monday leaves 0 and becomes DueDate.
                    If rankedItem.Rank = iWeekday And dtCurrent >= rankedItem(m_Account) And remaining > 0 And Not aCalendar.ContainsDate(dtCurrent) Then
                        remaining = remaining - CType(rankedItem, IRecordBase).Cost(m_Account)
                    End If
                Next
                ' The date advances only while something is owed, so the day that cleared the
                ' total stays in dtCurrent.
                If remaining > 0 Then dtCurrent = dtCurrent.AddDays(1)
                iCount += 1
            Loop
            result.Remaining = remaining
            result.DueDate = dtCurrent
            Return result
        End Function

        ''' <summary>
        ''' Uses the same walk as CalculateDueAmount, with three differences. The total sums the
        ''' BaseAmount of Duovigintuple and Septendecuple entries regardless of Reversed. All active
        ''' Low-level items are used, without the keyed or simple split. The early return triggers
        ''' from year 2100. With a zero total, DueDate is the earliest date itself, since there is
        ''' no step back.
        ''' </summary>
        Public Function CalculateOverdueAmount(ByVal aCalendar As EntryCollection) As DueResult
            Dim result As DueResult
            Dim dtLast As Date
            Dim ordered As IOrderedEnumerable(Of IActivatable) = From rec In m_Account.Entries Where CType(rec, IRankedItem).Active(Nothing) And rec.Level = Priority.Low Order By rec.Rank, rec.SubRank
            Dim remaining As Decimal
            Dim dtCurrent As Date
            Dim items As New RecordList()
            items.AddItems(ordered)
            result.Remaining = 0
            result.DueDate = DateSerial(2200, 1, 1)
            Dim total As Decimal
            Dim dtFirst As Date
            Dim activeEntries As EntryList = GetActiveEntries(True)
            Dim iCount As Integer
            Dim entry As LedgerEntry2
            Dim iWeekday As Integer
            Dim rankedItem As IRankedItem
            If activeEntries Is Nothing Then Return result

            total = 0
            For Each entry In activeEntries
                If entry.Kind = LedgerEntry2.Multiplicity.Duovigintuple Or entry.Kind = LedgerEntry2.Multiplicity.Septendecuple Then
                    total = total + entry.BaseAmount
                End If
            Next
            dtFirst = items.EarliestDate()
            dtLast = items.LatestDate()
            ' The threshold here is 2100 while the initial DueDate is 2200, so an earliest date
            ' from 2100 on is returned in place of the initial value.
            If dtFirst.Year >= 2100 Then
                result.DueDate = dtFirst
                Return result
            End If

            remaining = total
            iCount = 0
            dtCurrent = dtFirst
            Do While remaining > 0 And dtCurrent <= dtLast And iCount < 1000
                iWeekday = DatePart(DateInterval.Weekday, dtCurrent, FirstDayOfWeek.Monday) - 1
                For Each rankedItem In items
                    If rankedItem.Rank = iWeekday And dtCurrent >= rankedItem(m_Account) And remaining > 0 And Not aCalendar.ContainsDate(dtCurrent) Then
                        remaining = remaining - CType(rankedItem, IRecordBase).Cost(m_Account)
                    End If
                Next
                If remaining > 0 Then dtCurrent = dtCurrent.AddDays(1)
                iCount += 1
            Loop
            result.Remaining = remaining
            result.DueDate = dtCurrent
            Return result
        End Function

        ''' <summary>
        ''' Uses the same walk as CalculateOverdueAmount. It totals Single and Nonuple entries like
        ''' CalculateDueAmount, but without that method's Reversed filter or item split. A zero
        ''' total leaves DueDate on the earliest date.
        ''' </summary>
        Public Function CalculateLateFee(ByVal aCalendar As EntryCollection) As DueResult
            Dim result As DueResult
            Dim dtLast As Date
            Dim ordered As IOrderedEnumerable(Of IActivatable) = From rec In m_Account.Entries Where CType(rec, IRankedItem).Active(Nothing) And rec.Level = Priority.Low Order By rec.Rank, rec.SubRank
            Dim remaining As Decimal
            Dim dtCurrent As Date
            Dim items As New RecordList()
            items.AddItems(ordered)
            result.Remaining = 0
            result.DueDate = DateSerial(2200, 1, 1)
            Dim total As Decimal
            Dim dtFirst As Date
            Dim activeEntries As EntryList = GetActiveEntries(True)
            Dim iCount As Integer
            Dim entry As LedgerEntry2
            Dim iWeekday As Integer
            Dim rankedItem As IRankedItem
            If activeEntries Is Nothing Then Return result

            total = 0
            For Each entry In activeEntries
                If entry.Kind = LedgerEntry2.Multiplicity.Nonuple Or entry.Kind = LedgerEntry2.Multiplicity.Single Then
                    total = total + entry.BaseAmount
                End If
            Next
            dtFirst = items.EarliestDate()
            dtLast = items.LatestDate()
            If dtFirst.Year >= 2100 Then
                result.DueDate = dtFirst
                Return result
            End If

            remaining = total
            iCount = 0
            dtCurrent = dtFirst
            Do While remaining > 0 And dtCurrent <= dtLast And iCount < 1000
                iWeekday = DatePart(DateInterval.Weekday, dtCurrent, FirstDayOfWeek.Monday) - 1
                For Each rankedItem In items
                    If rankedItem.Rank = iWeekday And dtCurrent >= rankedItem(m_Account) And remaining > 0 And Not aCalendar.ContainsDate(dtCurrent) Then
                        remaining = remaining - CType(rankedItem, IRecordBase).Cost(m_Account)
                    End If
                Next
                If remaining > 0 Then dtCurrent = dtCurrent.AddDays(1)
                iCount += 1
            Loop
            result.Remaining = remaining
            result.DueDate = dtCurrent
            Return result
        End Function

        ''' <summary>
        ''' Returns False when a Quadruple entry exists, or when no entry is an active, settled
        ''' attachment. Otherwise it returns True for the first active, settled attachment whose
        ''' indexer date is more than 21 days before today. Example: a date 22 days back gives True,
        ''' and one 21 days back does not.
        ''' </summary>
        Public Function HasRecentCharge() As Boolean
            Dim recent As IEnumerable(Of IActivatable)
            Dim iCount As Integer
            Dim lDays As Long
            Dim item As IActivatable
            Dim dtDue As Date
            If m_Account.Queries.HasPendingEntry() Then Return False

            ' Counting requires both Active(Nothing) and IsActive, while the loop below tests only
            ' Active(Nothing).
            recent = From rec In m_Account.Entries Where CType(rec, IRankedItem).Active(Nothing) AndAlso rec.IsActive AndAlso TypeOf rec Is Attachment AndAlso DirectCast(rec, Attachment).IsSettled(Nothing) Select rec
            iCount = recent.Count()
            If iCount <= 0 Then Return False

            For Each item In m_Account.Entries
                If item IsNot Nothing Then
                    If Not TypeOf item Is Attachment Then Continue For
                    If Not DirectCast(item, Attachment).IsSettled(Nothing) Then Continue For
                    If Not CType(item, IRankedItem).Active(Nothing) Then Continue For
                    dtDue = CType(item, IRankedItem)(m_Account)
                    ' DateDiff with Day counts whole days from the item's date to today. A future
                    ' date gives a negative count, which never exceeds 21.
                    lDays = DateDiff(DateInterval.Day, dtDue, Today)
                    If iCount = 1 Then
                        If lDays > 21 Then Return True
                    Else
                        If lDays > 21 Then Return True
                    End If
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' An empty path or a Position of 0 or less throws before connecting. The key, the numeric
        ''' value of aKind and Position are appended to stored query texts, and the scalar result is
        ''' returned as the count. Any failure while connecting or querying returns -1 instead of
        ''' throwing.
        ''' </summary>
        Public Function GetEntryCount(ByVal DatabasePath As String, ByVal Position As Integer, ByVal aKind As LedgerEntry2.Multiplicity) As Integer
            Dim dtDatabase As System.Data.OleDb.OleDbConnection
            Dim iResult As Integer
            Dim cmd As System.Data.OleDb.OleDbCommand
            Dim iCount As Integer
            Dim sQuery As String
            If DatabasePath.Length <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(2684))
            If Position <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(44484))

            dtDatabase = New System.Data.OleDb.OleDbConnection(DatabasePath)
            Try
                dtDatabase.Open()
                sQuery = EmbeddedStrings.ReadString(44535) & m_Account.PrimaryKey & EmbeddedStrings.ReadString(44829) & aKind & EmbeddedStrings.ReadString(44858) & Position
                cmd = New System.Data.OleDb.OleDbCommand(sQuery, dtDatabase)
                ' CInt of a DBNull result throws, and the catch turns that into -1 as well.
                iCount = CInt(cmd.ExecuteScalar)
                iResult = iCount
            Catch ex As Exception
                iResult = -1
            Finally
                If dtDatabase.State = ConnectionState.Open Then dtDatabase.Close()
            End Try
            Return iResult
        End Function

        ''' <summary>
        ''' Each calculation starts this at Remaining 0 and a DueDate in year 2200, before any early
        ''' return.
        ''' </summary>
        Public Structure DueResult
            Public DueDate As Date
            Public Remaining As Decimal
        End Structure
    End Class

    ''' <summary>
    ''' Counts and date searches over this account's entries, reached through the account reference
    ''' set when the account is constructed.
    ''' </summary>
    Public Class AccountStatistics
        Private m_Account As Account

        Friend Sub New(ByVal aAccount As Account)
            m_Account = aAccount
        End Sub

        ''' <summary>
        ''' Counts entries whose Active(Nothing) equals bActive, so passing False counts the
        ''' inactive ones. Returns 0 when Entries is Nothing.
        ''' </summary>
        Public Function CountMatching(Optional ByVal bActive As Boolean = True) As Integer
            If m_Account.Entries Is Nothing Then Return 0
            Return (From rec In m_Account.Entries Where CType(rec, IRankedItem).Active(Nothing) = bActive).Count()
        End Function

        ''' <summary>
        ''' Searches forward from the day after StartDate for up to 300 days, among entries with
        ''' level aLevel and IsActive equal to bActive. A day matches when its Monday-based weekday
        ''' index equals an item's Rank, the item's indexer date is on or before it, and the
        ''' calendar lacks it. No match, a StartDate from 2100 on, or no entries gives a date in
        ''' year 2500. Example: a Friday StartDate and an already started Monday item (Rank 0) give
        ''' the following Monday.
        ''' </summary>
        Public Function FindNextDueDate(ByVal StartDate As Date, ByVal aCalendar As EntryCollection, ByVal aLevel As Priority, ByVal bActive As Boolean) As Date
            Dim iDays As Integer
            Dim bFound As Boolean
            Dim ordered As IOrderedEnumerable(Of IActivatable)
            Dim dtCurrent As Date
            Dim iWeekday As Integer
            Dim item As IActivatable
            If StartDate.Year >= 2100 Then Return DateSerial(2500, 1, 1)
            If m_Account.Entries Is Nothing Then Return DateSerial(2500, 1, 1)

            dtCurrent = StartDate
            ' The order only changes which item is found first; the returned day is the same.
            ordered = From rec In m_Account.Entries Where rec.Level = aLevel And rec.IsActive = bActive Order By CType(rec, IRankedItem)(Nothing), rec.Rank, rec.SubRank
            bFound = False
            iDays = 0
            Do While Not bFound And iDays < 300
                dtCurrent = dtCurrent.AddDays(1)
                iWeekday = DatePart(DateInterval.Weekday, dtCurrent, FirstDayOfWeek.Monday) - 1
                For Each item In ordered
                    If item.Rank = iWeekday And dtCurrent >= CType(item, IRankedItem)(Nothing) And Not aCalendar.ContainsDate(dtCurrent) Then
                        bFound = True
                        ' Exit Do leaves both loops at once, so dtCurrent keeps the matching day.
                        Exit Do
                    End If
                Next
                iDays += 1
            Loop
            If bFound Then
                Return dtCurrent
            Else
                Return DateSerial(2500, 1, 1)
            End If
        End Function

        ''' <summary>
        ''' Scans the whole month of StartDate backwards, from its last day to its first, among
        ''' Low-level entries with IsActive equal to bActive. It returns the latest day whose
        ''' weekday index equals an item's Rank, that falls on or before that item's EndDate, and
        ''' that is not in the calendar. The day of StartDate is ignored, so a match later in the
        ''' same month can be returned. No match gives year 1774, and a StartDate from 2100 on or no
        ''' entries gives year 2500.
        ''' </summary>
        Public Function FindPreviousDueDate(ByVal StartDate As Date, ByVal aCalendar As EntryCollection, ByVal bActive As Boolean) As Date
            Dim dtMonthStart As Date
            Dim bFound As Boolean
            Dim dtCurrent As Date
            Dim filtered As IEnumerable(Of IActivatable)
            Dim iWeekday As Integer
            Dim item As IActivatable
            If StartDate.Year >= 2100 Then Return DateSerial(2500, 1, 1)
            If m_Account.Entries Is Nothing Then Return DateSerial(2500, 1, 1)

            dtCurrent = DateSerial(StartDate.Year, StartDate.Month, Date.DaysInMonth(StartDate.Year, StartDate.Month))
            filtered = From rec In m_Account.Entries Where rec.Level = Priority.Low And rec.IsActive = bActive
            bFound = False
            dtMonthStart = DateSerial(StartDate.Year, StartDate.Month, 1)
            Do While dtCurrent >= dtMonthStart
                iWeekday = DatePart(DateInterval.Weekday, dtCurrent, FirstDayOfWeek.Monday) - 1
                For Each item In filtered
                    If item.Rank = iWeekday And dtCurrent <= CType(item, IRankedItem).EndDate(m_Account) And Not aCalendar.ContainsDate(dtCurrent) Then
                        bFound = True
                        Exit Do
                    End If
                Next
                ' On the first of the month the date is not moved, so Exit Do is what ends the
                ' loop there, since the While condition would stay true.
                If dtCurrent > dtMonthStart Then dtCurrent = dtCurrent.AddDays(-1) Else Exit Do
            Loop
            If bFound Then
                Return dtCurrent
            Else
                Return DateSerial(1774, 1, 1)
            End If
        End Function

        ''' <summary>
        ''' Every active payment must be settled, and inactive payments are ignored. An empty list
        ''' gives True, and Entries being Nothing gives False.
        ''' </summary>
        Public Function AllEntriesPaid() As Boolean
            If m_Account.Entries Is Nothing Then Return False
            For Each payment As Attachment In m_Account.Payments
                If payment.Active(Nothing) Then
                    If Not payment.IsSettled(Nothing) Then Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' Applies the same test as AllEntriesPaid: every active payment must be settled, and
        ''' inactive ones are ignored.
        ''' </summary>
        Public Function AllEntriesSettled() As Boolean
            If m_Account.Entries Is Nothing Then Return False
            For Each payment As Attachment In m_Account.Payments
                If payment.Active(Nothing) Then
                    If Not payment.IsSettled(Nothing) Then Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' Adds the results of two count queries, each built from the key, the literal 0 and both
        ''' dates formatted with a stored format string. An empty path fails before connecting. Any
        ''' later failure is rethrown with a fixed stored message that does not include the original
        ''' one.
        ''' </summary>
        Public Function SumOverdueCount(ByVal dtFrom As Date, ByVal dtTo As Date, ByVal DatabasePath As String) As Integer
            Dim dtDatabase As System.Data.OleDb.OleDbConnection
            Dim cmd As System.Data.OleDb.OleDbCommand
            Dim iCount As Integer
            Dim sQuery As String
            If DatabasePath.Length <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(2684))

            dtDatabase = New System.Data.OleDb.OleDbConnection(DatabasePath)
            Try
                dtDatabase.Open()
                sQuery = EmbeddedStrings.ReadString(44899) & m_Account.PrimaryKey & EmbeddedStrings.ReadString(45135) & CByte(0) & EmbeddedStrings.ReadString(16178) & dtFrom.ToString(EmbeddedStrings.ReadString(17002)) & EmbeddedStrings.ReadString(45186) & dtTo.ToString(EmbeddedStrings.ReadString(17002)) & EmbeddedStrings.ReadString(17027)
                cmd = New System.Data.OleDb.OleDbCommand(sQuery, dtDatabase)
                iCount = CInt(cmd.ExecuteScalar)

                sQuery = EmbeddedStrings.ReadString(45221) & m_Account.PrimaryKey & EmbeddedStrings.ReadString(45657) & CByte(0) & EmbeddedStrings.ReadString(16178) & dtFrom.ToString(EmbeddedStrings.ReadString(17002)) & EmbeddedStrings.ReadString(45186) & dtTo.ToString(EmbeddedStrings.ReadString(17002)) & EmbeddedStrings.ReadString(17027)
                ' The second query reuses the same command and connection, and its count is added
                ' to the first.
                cmd.CommandText = sQuery
                iCount = iCount + CInt(cmd.ExecuteScalar)
                Return iCount
            Catch ex As Exception
                Throw New Exception(EmbeddedStrings.ReadString(45746))
            Finally
                If dtDatabase.State = ConnectionState.Open Then dtDatabase.Close()
            End Try
        End Function
    End Class

    ''' <summary>
    ''' Stored as Byte so it matches the UnsignedTinyInt parameter in Save and the Byte type check
    ''' in Initialize_Data.
    ''' </summary>
    Public Enum AccountStatus As Byte
        Active = 0
        Inactive = 1
        Pending = 2
        Closed = 3
    End Enum

    ''' <summary>
    ''' Byte-based for the same reason as AccountStatus. Standard, with value 0, is the default for
    ''' a new account.
    ''' </summary>
    Public Enum AccountTier As Byte
        Standard = 0
        Premium = 1
        Trial = 2
    End Enum

End Class
