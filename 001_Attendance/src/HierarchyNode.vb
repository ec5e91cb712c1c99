Imports System.Data.OleDb
#Region "HierarchyNode"
Partial Public Class HierarchyNode
    Inherits KeyedItem(Of HierarchyNode)
    Implements IRankedItem


#Region "Constructors"
    ''' <summary>
    ''' Builds an unsaved node. -1 is the unassigned value for the id, Sequence and Depth, and the
    ''' stored hundredths of percentage and rate. _isNew and _isModified start True, so the first
    ''' Save takes the insert branch.
    ''' </summary>
    Public Sub New()
        _id = -1
        _position = 0
        Sequence = -1
        _startSlot = 0
        _endSlot = 0
        Depth = -1
        _group = Nothing
        _storeIds = Nothing
        _store = Nothing
        _label = ""
        _weight = 0
        _percentage = -1
        _rate = -1
        _isMediumLevel = False
        _isHighLevel = False
        _isMediumUrgency = False
        _isHighUrgency = False
        _isLocked = False
        ' The child collection is created here, so Children is not Nothing after construction
        ' unless it is reassigned.
        _children = New CatalogEntryCollection
        _isActive = True
        _isValid = True
        _isDirty = False
        _owner = Nothing
        _isNew = True
        _isModified = True
    End Sub
    ''' <summary>
    ''' Builds a node from the current row of an open reader. Fields start at the same defaults as
    ''' the parameterless constructor. Each column overwrites its field only when its value has the
    ''' expected runtime type, so a DBNull or differently typed value keeps the default. Unlike the
    ''' parameterless constructor, this one does not assign _isNew or _isModified.
    ''' </summary>
    Public Sub New(ByVal reader As System.Data.IDataReader, Optional ByVal useAlternateColumns As Boolean = False)
        _id = -1
        _position = 0
        Sequence = -1
        _startSlot = 0
        _endSlot = 0
        Depth = -1
        _group = Nothing
        _storeIds = Nothing
        _store = Nothing
        _label = ""
        _weight = 0
        _percentage = -1
        _rate = -1
        _isMediumLevel = False
        _isHighLevel = False
        _isMediumUrgency = False
        _isHighUrgency = False
        _isLocked = False
        _children = New CatalogEntryCollection
        _isActive = True
        _isValid = True
        _isDirty = False
        _owner = Nothing
        ' Any exception while reading, such as a missing column, stops reading at that point.
        ' Fields already read keep their values, the rest keep their defaults, and _isValid
        ' becomes False. The exception does not reach the caller.
        Try
            If TypeOf reader(EmbeddedStrings.ReadString(35045)) Is Integer Then _
                _id = CType(reader(EmbeddedStrings.ReadString(35045)), Integer)
            If TypeOf reader(EmbeddedStrings.ReadString(19608)) Is String Then _
                _label = CType(reader(EmbeddedStrings.ReadString(35052)), String)
            If TypeOf reader(EmbeddedStrings.ReadString(6095)) Is Integer Then _
                _position = CType(reader(EmbeddedStrings.ReadString(6095)), Integer)
            If TypeOf reader(EmbeddedStrings.ReadString(17370)) Is Integer Then _
                _sequence = CType(reader(EmbeddedStrings.ReadString(17370)), Integer)
            ' Rank is taken only from a Byte value. A column delivered as Integer fails the TypeOf
            ' test and leaves the rank at its default.
            If TypeOf reader(EmbeddedStrings.ReadString(33290)) Is Byte Then _
                _rank = CType(reader(EmbeddedStrings.ReadString(33290)), Byte)
            ' useAlternateColumns changes only the column names used for the two validity dates
            ' and the active flag; every other column is read under the same name either way.
            If useAlternateColumns Then
                If TypeOf reader(EmbeddedStrings.ReadString(35073)) Is Date Then _
                    _validFrom = CType(reader(EmbeddedStrings.ReadString(35073)), Date)
                If TypeOf reader(EmbeddedStrings.ReadString(35126)) Is Date Then _
                    _validTo = CType(reader(EmbeddedStrings.ReadString(35126)), Date)
                If TypeOf reader(EmbeddedStrings.ReadString(35175)) Is Boolean Then _
                    _isActive = CType(reader(EmbeddedStrings.ReadString(35175)), Boolean)
            Else
                ' These default names match the ones Save writes, so a node loaded with alternate
                ' columns is saved back under the default set.
                If TypeOf reader(EmbeddedStrings.ReadString(10810)) Is Date Then _
                    _validFrom = CType(reader(EmbeddedStrings.ReadString(10810)), Date)
                If TypeOf reader(EmbeddedStrings.ReadString(10835)) Is Date Then _
                    _validTo = CType(reader(EmbeddedStrings.ReadString(10835)), Date)
                If TypeOf reader(EmbeddedStrings.ReadString(23859)) Is Boolean Then _
                    _isActive = CType(reader(EmbeddedStrings.ReadString(23859)), Boolean)
            End If
            If TypeOf reader(EmbeddedStrings.ReadString(17387)) Is Byte Then _
                _startSlot = CType(reader(EmbeddedStrings.ReadString(17387)), Byte)
            If TypeOf reader(EmbeddedStrings.ReadString(17406)) Is Byte Then _
                _endSlot = CType(reader(EmbeddedStrings.ReadString(17406)), Byte)
            If TypeOf reader(EmbeddedStrings.ReadString(17243)) Is Integer Then _
                _depth = CType(reader(EmbeddedStrings.ReadString(17243)), Integer)
            ' The store id list is kept as raw text here. ResolveStore must be called afterwards
            ' to turn it into the Store collection.
            If TypeOf reader(EmbeddedStrings.ReadString(33325)) Is String Then _
                _storeIds = CType(reader(EmbeddedStrings.ReadString(33325)), String)
            ' Percentage and rate arrive as Int16 hundredths; the public properties divide them by
            ' 100.
            If TypeOf reader(EmbeddedStrings.ReadString(33297)) Is Int16 Then _
                _percentage = CType(reader(EmbeddedStrings.ReadString(33297)), Int16)
            If TypeOf reader(EmbeddedStrings.ReadString(33312)) Is Int16 Then _
                _rate = CType(reader(EmbeddedStrings.ReadString(33312)), Int16)
            If TypeOf reader(EmbeddedStrings.ReadString(17286)) Is Boolean Then _
                _isMediumLevel = CType(reader(EmbeddedStrings.ReadString(17286)), Boolean)
            If TypeOf reader(EmbeddedStrings.ReadString(17311)) Is Boolean Then _
                _isHighLevel = CType(reader(EmbeddedStrings.ReadString(17311)), Boolean)
            If TypeOf reader(EmbeddedStrings.ReadString(17330)) Is Boolean Then _
                _isMediumUrgency = CType(reader(EmbeddedStrings.ReadString(17330)), Boolean)
            If TypeOf reader(EmbeddedStrings.ReadString(17353)) Is Boolean Then _
                _isHighUrgency = CType(reader(EmbeddedStrings.ReadString(17353)), Boolean)
            If TypeOf reader(EmbeddedStrings.ReadString(19629)) Is Boolean Then _
                _isLocked = CType(reader(EmbeddedStrings.ReadString(19629)), Boolean)
            If TypeOf reader(EmbeddedStrings.ReadString(33354)) Is Byte Then _
                _weight = CType(reader(EmbeddedStrings.ReadString(33354)), Byte)
        Catch ex As System.Exception
            _isValid = False
        End Try
    End Sub
#End Region


#Region "Keys"
    ''' <summary>
    ''' Exposed as the interface's Period. When LinkedPage is assigned, the setter overwrites this
    ''' value with the page's primary key.
    ''' </summary>
    Public Property Sequence() As Integer Implements IRecordBase.Period
        Get
            Return _sequence
        End Get
        Set(ByVal newValue As Integer)
            _sequence = newValue
        End Set
    End Property
    ''' <summary>
    ''' Exposed as the interface's Lane. When Group is assigned, the setter overwrites this value
    ''' with the group's primary key.
    ''' </summary>
    Public Property Depth() As Integer Implements IRecordBase.Lane
        Get
            Return _depth
        End Get
        Set(ByVal newValue As Integer)
            _depth = newValue
        End Set
    End Property
#End Region

#Region "Properties and methods"
    ''' <summary>
    ''' Copies the persisted and linked fields from source into target one by one. Reference fields
    ''' such as _children, _group, _store, _page, _formatter and _owner end up shared between the
    ''' two nodes, not duplicated. _isNew, _isModified and deletion state are not copied, so target
    ''' keeps its own save state. Nothing happens when either argument is Nothing.
    ''' </summary>
    Public Shared Sub CopyFrom(ByVal target As HierarchyNode, ByVal source As HierarchyNode)
        If target Is Nothing Or source Is Nothing Then Exit Sub
        With target
            ' Primary key
            ._id = source._id

            ._label = source._label




            ._position = source._position



            ._sequence = source._sequence
            ._page = _
                source._page
            ._rank = source._rank
            ._startSlot = source._startSlot
            ._endSlot = source._endSlot
            ._validFrom = source._validFrom
            ._validTo = source._validTo
            ._depth = source._depth
            ._group = source._group
            ._percentage = source._percentage
            ._rate = source._rate
            ._isMediumLevel = source._isMediumLevel
            ._isHighLevel = source._isHighLevel
            ._isMediumUrgency = source._isMediumUrgency
            ._isHighUrgency = source._isHighUrgency
            ._isLocked = source._isLocked
            ._storeIds = source._storeIds
            ._store = source._store
            ._weight = source._weight
            ' Only the collection reference is assigned, so adding or removing children through
            ' either node affects both.
            ._children = source._children
            ._isActive = source._isActive
            ._formatter = source._formatter
            ._isDirty = source._isDirty
            ._owner = source._owner
            ._isValid = source._isValid
        End With

    End Sub
    Public Sub SaveTree(ByVal connectionString As String)
        Save(connectionString)
        If IsMarkedDeleted Then Exit Sub
        If _isNew OrElse _isModified Then Exit Sub
        ' Saves this node, then its children. Children are saved only when the node is not marked
        ' deleted and its own Save cleared both _isNew and _isModified. Save reports errors in a
        ' message box rather than throwing, so those flags are the only sign that the node's own
        ' write succeeded.
        Dim deletedEntries As New CatalogEntryCollection
        If Children IsNot Nothing Then
            For Each entry As CachedPage In Children
                If Not entry Is Nothing Then
                    ' Each child has its Owner set to this node before it is saved. Entries whose
                    ' Save leaves them marked deleted are gathered and removed only after the
                    ' loop, because removing from Children inside the For Each would break the
                    ' enumeration.
                    entry.Owner = Me
                    entry.Save(connectionString)
                    If entry.IsMarkedDeleted Then
                        deletedEntries.AddUnique(entry)
                    End If
                End If
            Next
            If deletedEntries.Count > 0 Then
                For Each deletedEntry As CachedPage In deletedEntries
                    Children.Remove(deletedEntry)
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' The result is a fixed prefix followed by the label.
    ''' </summary>
    Public Overrides Function ToString() As String Implements IRecordBase.ToString
        Return EmbeddedStrings.ReadString(33253) & _label
    End Function
    ''' <summary>
    ''' Returns False without consulting the collection when there are no children. Otherwise the
    ''' collection's HasConflictingItem decides for the account.
    ''' </summary>
    Public Function HasChild( _
            ByVal forAccount As Account) As Boolean
        If _children Is Nothing OrElse Not _children.Count > 0 Then Return False

        Return Me._children.HasConflictingItem(forAccount)

    End Function
    ''' <summary>
    ''' Sets the key directly without marking the node modified, so a later Save writes nothing
    ''' unless another change set a flag.
    ''' </summary>
    Public Sub SetId(ByVal newId As Integer)
        _id = newId
    End Sub
    ''' <summary>
    ''' Turns the stored id text into a Store collection by matching the ids against items.
    ''' UpdateStoreIds does the reverse before each save, so Store is the working value and
    ''' _storeIds is its stored form.
    ''' </summary>
    Friend Sub ResolveStore(ByVal items As PageItemCollection)
        Me.Store = PageItemCollection.ParseIds(_storeIds, items)
    End Sub

    Private Sub UpdateStoreIds()
        _storeIds = PageItemCollection.JoinIds(Store)
    End Sub
    ''' <summary>
    ''' No node-specific copying is added; the base class's Clone decides what the copy contains.
    ''' </summary>
    Public Overrides Function Clone() As Object Implements IRecordBase.Clone
        Return MyBase.Clone
    End Function
    ''' <summary>
    ''' Counts the days from startDay to the last day of its month that meet three tests: their
    ''' weekday index equals Rank, they fall inside the node's own ValidFrom..ValidTo, and
    ''' excludedEntries does not contain them. Example: from the 25th of a 31-day month, seven days
    ''' are checked, and seven consecutive days hold each weekday once, so the result is 0 or 1.
    ''' </summary>
    Public Function CountWorkdays( _
            ByVal startDay As Date, _
            ByVal excludedEntries As EntryCollection) As Integer

        ' Years before 1900 return 0, which covers an unset Date.
        If startDay.Year < 1900 Then Return 0

        Dim count As Integer = 0

        Dim current As Date = startDay

        Dim lastDay As Date = DateSerial(startDay.Year, _
            startDay.Month, Date.DaysInMonth(startDay.Year, _
            startDay.Month))

        'loop through dates from the given day to the end of the month
        Dim counter As Integer = 0

        ' The 1000-step cap bounds the loop. A range that ends with the month spans at most 31
        ' days, so the cap is not reached.
        Do While current <= lastDay And counter < 1000
            ' With Monday as the first day, DatePart gives 1 for Monday through 7 for Sunday.
            ' Subtracting 1 maps Monday to 0 and Sunday to 6, the scale Rank is compared against.
            Dim weekday As Integer = DatePart(DateInterval.Weekday, current, _
                Microsoft.VisualBasic.FirstDayOfWeek.Monday) - 1
            ' And does not short-circuit, so ContainsDate runs for every day; excludedEntries must
            ' therefore not be Nothing.
            If Rank = weekday And _
                    current <= ValidTo And _
                    current >= ValidFrom And _
                    Not excludedEntries.ContainsDate(current) _
                Then count += 1
            counter += 1
            current = current.AddDays(1)
        Loop
        Return count
    End Function
    ''' <summary>
    ''' Counts the days in monthDay's month whose weekday index equals Rank and that lie inside
    ''' ValidFrom..ValidTo. Returns 0 at once when the validity range does not overlap the month at
    ''' all.
    ''' </summary>
    Public Function CountDaysOfWeekInMonth(ByVal monthDay As Date) As Integer

        Dim count As Integer = 0

        Dim firstDay As Date = DateSerial(monthDay.Year, _
            monthDay.Month, 1)
        Dim lastDay As Date = DateSerial(monthDay.Year, _
            monthDay.Month, Date.DaysInMonth(monthDay.Year, _
                monthDay.Month))

        If ValidFrom > lastDay OrElse ValidTo < firstDay Then Return 0

        'loop through dates from first day of month to last
        Dim current As Date = firstDay
        Dim weekday As Integer

        ' The loop stops at the month's end or at ValidTo, whichever comes first. After a match it
        ' jumps seven days, since the next match is exactly one week later. Example: with Rank 0
        ' and full validity, in a 31-day month whose 3rd is a Monday, it hits the 3rd, 10th, 17th,
        ' 24th and 31st, giving 5.
        Do While current <= lastDay And current <= ValidTo
            weekday = DatePart(DateInterval.Weekday, current, _
                Microsoft.VisualBasic.FirstDayOfWeek.Monday) - 1
            If weekday = Rank And _
                current >= ValidFrom Then
                count += 1
                current = current.AddDays(7)
            Else
                current = current.AddDays(1)
            End If

        Loop
        Return count
    End Function
    Public Overrides ReadOnly Property PrimaryKey() As Integer Implements IRecordBase.PrimaryKey
        Get
            Return _id
        End Get
    End Property
    Public Property Label() As String
        Get
            Return _label
        End Get
        Set(ByVal newValue As String)
            _label = newValue
        End Set
    End Property
    ''' <summary>
    ''' Returns the same text as Label but cannot be assigned.
    ''' </summary>
    Public ReadOnly Property DisplayText() As String
        Get
            Return _label
        End Get
    End Property
    Public Property Position() As Integer Implements IRankedItem.Position
        Get
            Return _position
        End Get
        Set(ByVal newValue As Integer)
            _position = newValue
        End Set
    End Property
    ''' <summary>
    ''' Assigning a page also rewrites _sequence to the page's primary key, or to 0 when the page is
    ''' cleared, so the stored sequence column follows the link.
    ''' </summary>
    Public Property LinkedPage() As Page3 Implements IRecordBase.Teacher
        Get
            Return _page
        End Get
        Set(ByVal newValue As Page3)
            _page = newValue
            If _page Is Nothing Then _
                _sequence = 0 Else _
                _sequence = _page.PrimaryKey
            _isModified = True
        End Set
    End Property

    ''' <summary>
    ''' Rank is compared as a Monday-based weekday index, 0 to 6, by the two day-counting methods.
    ''' It also feeds Code and the high part of GetRank.
    ''' </summary>
    Public Property Rank() As Byte Implements IRankedItem.Rank
        Get
            Return _rank
        End Get
        Set(ByVal newValue As Byte)
            _rank = newValue
            _isModified = True
        End Set
    End Property
    ''' <summary>
    ''' Nothing is stored for Code; it is recomputed from the rank by TextHelper on each read.
    ''' </summary>
    Public ReadOnly Property Code() As String Implements IRankedItem.Code
        Get
            Return TextHelper.GetCode(_rank)
        End Get
    End Property
    ''' <summary>
    ''' The stored start position. StartDate converts it to a time through TextHelper, and Duration
    ''' measures from it.
    ''' </summary>
    Public Property Slot() As Byte Implements IRecordBase.StartSlot
        Get
            Return _startSlot
        End Get
        Set(ByVal newValue As Byte)
            _startSlot = newValue
            _isModified = True
        End Set
    End Property
    ''' <summary>
    ''' Only the slot number is stored. The Date is recomputed from that slot on every read, and a
    ''' Date being assigned is first converted to a slot.
    ''' </summary>
    Public Property StartDate() As Date Implements IRecordBase.StartTime
        Get
            Return TextHelper.SlotToTime(_startSlot)
        End Get
        Set(ByVal newValue As Date)
            _startSlot = TextHelper.TimeToSlot(newValue)
            _isModified = True
        End Set
    End Property
    Public ReadOnly Property StartDateText() As String
        Get
            ' Both time texts use the same format string, so start and end display alike.
            Return Format(StartDate, _
                EmbeddedStrings.ReadString(33258))
        End Get
    End Property
    Public Property EndSlot() As Byte Implements IRecordBase.EndSlot
        Get
            Return _endSlot
        End Get
        Set(ByVal newValue As Byte)
            _endSlot = newValue
            _isModified = True
        End Set
    End Property
    Public Property EndDate() As Date Implements IRecordBase.EndTime
        Get
            Return TextHelper.SlotToTime(_endSlot)
        End Get
        Set(ByVal newValue As Date)
            _endSlot = TextHelper.TimeToSlot(newValue)
            _isModified = True
        End Set
    End Property
    Public ReadOnly Property EndDateText() As String
        Get
            Return Format(EndDate, _
                EmbeddedStrings.ReadString(33258))
        End Get
    End Property
    ''' <summary>
    ''' Without an account, returns the node's own start date. With an account, returns that
    ''' account's child entry start date, or a fixed fallback date when the account has no entry.
    ''' The setter ignores the account and always writes the node's own date.
    ''' </summary>
    Public Property ValidFrom( _
            Optional ByVal forAccount As Account = Nothing) _
            As Date
        Get
            If forAccount Is Nothing Then Return _validFrom

            Dim entry As CachedPage = _
                Me._children.FindByKey(forAccount)
            If entry Is Nothing Then Return DateSerial(2005, 1, 1)
            Return entry.StartDate(Nothing)
        End Get
        Set(ByVal newValue As Date)
            _validFrom = newValue
            _isModified = True
        End Set
    End Property
    ''' <summary>
    ''' Uses the same account lookup and fallback as ValidFrom, returning the child entry's end date
    ''' instead. CountWorkdays and CountDaysOfWeekInMonth read the node's own value, not a
    ''' per-account one.
    ''' </summary>
    Public Property ValidTo( _
            Optional ByVal forAccount As Account = Nothing) _
            As Date Implements IRankedItem.EndDate
        Get
            If forAccount Is Nothing Then Return _validTo

            Dim entry As CachedPage = _
                Me._children.FindByKey(forAccount)
            If entry Is Nothing Then Return DateSerial(2005, 1, 1)
            Return entry.EndDate(Nothing)
        End Get
        Set(ByVal newValue As Date)
            _validTo = newValue
            _isModified = True
        End Set
    End Property
    ''' <summary>
    ''' Assigning a group also sets _depth to the group's primary key, or to 0 when the group is
    ''' cleared, so the stored depth column follows the link.
    ''' </summary>
    Public Property Group() As PhoneCallRecord Implements IRecordBase.Group
        Get
            Return _group
        End Get
        Set(ByVal newValue As PhoneCallRecord)
            _group = newValue
            If _group Is Nothing Then _
                _depth = 0 Else _
                _depth = _group.PrimaryKey
            _isModified = True
        End Set
    End Property
    ''' <summary>
    ''' Returns an empty string, not Nothing, when no group is set.
    ''' </summary>
    Public ReadOnly Property GroupName() As String
        Get
            Return If(_group Is Nothing, "", _group.FullName)
        End Get
    End Property

    ''' <summary>
    ''' The node's own value is stored as Int16 hundredths: assigning 12.5 stores 1250, and reading
    ''' returns 1250 / 100 = 12.5, while the default -1 reads as -0.01. Convert.ToInt16 rounds half
    ''' to even and throws OverflowException once the hundredths pass 32767. With an account,
    ''' returns that account's child entry Amount, or 0 when there are no children or no entry.
    ''' </summary>
    Public Property Percentage( _
            Optional ByVal forAccount As Account = Nothing) _
            As Decimal Implements IRecordBase.Cost
        Get
            If forAccount Is Nothing Then Return _percentage / 100
            If Me._children Is Nothing Then _
                    Return 0
            Dim entry As CachedPage = _
                Me._children.FindByKey(forAccount)
            If entry Is Nothing Then Return 0
            Return entry.Amount(Nothing)
        End Get
        Set(ByVal newValue As Decimal)
            _percentage = Convert.ToInt16(newValue * 100)
            _isModified = True
        End Set
    End Property

    ''' <summary>
    ''' Uses the same hundredths storage, rounding and overflow as Percentage. With an account, it
    ''' returns the child entry's Adjustment, or 0 when there is no entry.
    ''' </summary>
    Public Property Rate( _
            Optional ByVal forAccount As Account = Nothing) _
            As Decimal Implements IRecordBase.Fee
        Get
            If forAccount Is Nothing Then Return _rate / 100
            If Me._children Is Nothing Then _
                    Return 0
            Dim entry As CachedPage = _
                Me._children.FindByKey(forAccount)
            If entry Is Nothing Then Return 0
            Return entry.Adjustment(Nothing)
        End Get
        Set(ByVal newValue As Decimal)
            _rate = Convert.ToInt16(newValue * 100)
            _isModified = True
        End Set
    End Property

    ''' <summary>
    ''' Level is packed into two flags. The getter tests the medium flag first, so if both flags are
    ''' set it reports Medium. Assigning High, Medium or Low leaves at most one flag set; any other
    ''' value leaves the flags alone but still marks the node modified.
    ''' </summary>
    Public Property Level() As Priority _
            Implements IRecordBase.Level
        Get
            If _isMediumLevel Then Return Priority.Medium Else _
                If _isHighLevel Then Return Priority.High
            Return Priority.Low
        End Get
        Set(ByVal value As Priority)
            Select Case value
                Case Priority.High
                    _isHighLevel = True
                    _isMediumLevel = False
                Case Priority.Medium
                    _isHighLevel = False
                    _isMediumLevel = True
                Case Priority.Low
                    _isMediumLevel = False
                    _isHighLevel = False
            End Select
            _isModified = True
        End Set
    End Property
    ''' <summary>
    ''' Uses the same two-flag encoding and the same medium-first precedence as Level, applied to
    ''' the urgency flags.
    ''' </summary>
    Public Property Urgency() As Priority _
            Implements IRecordBase.Urgency
        Get
            If _isMediumUrgency Then Return Priority.Medium Else _
                If _isHighUrgency Then Return Priority.High
            Return Priority.Low
        End Get
        Set(ByVal value As Priority)
            Select Case value
                Case Priority.High
                    _isHighUrgency = True
                    _isMediumUrgency = False
                Case Priority.Medium
                    _isHighUrgency = False
                    _isMediumUrgency = True
                Case Priority.Low
                    _isMediumUrgency = False
                    _isHighUrgency = False
            End Select
            _isModified = True
        End Set
    End Property
    ''' <summary>
    ''' Unlike most setters here, changing IsLocked does not mark the node modified, so Save writes
    ''' the new value only if another change set a flag.
    ''' </summary>
    Public Property IsLocked() As Boolean
        Get
            Return _isLocked
        End Get
        Set(ByVal newValue As Boolean)
            _isLocked = newValue
        End Set
    End Property
    ''' <summary>
    ''' Always reads 0 and ignores assignments.
    ''' </summary>
    Public Property Quantity() As Integer
        Get
            Return 0
        End Get
        Set(ByVal newValue As Integer)
        End Set
    End Property
    ''' <summary>
    ''' Without an account, returns the first item in Store, or Nothing when Store is missing or
    ''' empty. With an account, returns the account's child entry category. Assignments are
    ''' discarded.
    ''' </summary>
    Private Property ItemCategory( _
            Optional ByVal forAccount As Account = Nothing) _
            As Category
        Get
            If forAccount Is Nothing Then
                Return If(Me._store IsNot Nothing AndAlso Me._store.Count > 0, _
                    Me._store(0), Nothing)
            Else
                If Me._children Is Nothing Then _
                        Return Nothing
                Dim entry As CachedPage = _
                    Me._children.FindByKey(forAccount)
                If entry Is Nothing Then Return Nothing
                Return entry.ItemCategory(Nothing)
            End If

        End Get
        Set(ByVal newValue As Category)
        End Set
    End Property
    ''' <summary>
    ''' Assigning Store does not mark the node modified. New ids reach the database only through the
    ''' UpdateStoreIds call inside a Save that another change triggered.
    ''' </summary>
    Public Property Store() As PageItemCollection
        Get
            Return _store
        End Get
        Set(ByVal newValue As PageItemCollection)
            _store = newValue

        End Set
    End Property
    ''' <summary>
    ''' Returns the name of the first store category, or an empty string when there is none.
    ''' </summary>
    Public ReadOnly Property Description() As String
        Get
            Dim pageCategory As Category = Me.ItemCategory(Nothing)
            Return If(Not pageCategory Is Nothing, pageCategory.Name, "")
        End Get
    End Property
    Public ReadOnly Property KindName() As String
        Get
            Return EmbeddedStrings.ReadString(33267)
        End Get
    End Property
    Public Property Weight() As Byte
        Get
            Return _weight
        End Get
        Set(ByVal newValue As Byte)
            _weight = newValue
            _isModified = True
        End Set
    End Property
    ''' <summary>
    ''' With an account, the value comes from that account's child entry Included flag, and an
    ''' account without an entry reads as inactive.
    ''' </summary>
    Public Property IsActive( _
            Optional ByVal forAccount As Account = Nothing) _
            As Boolean Implements IRankedItem.Active
        Get
            If forAccount Is Nothing Then Return _isActive
            Dim entry As CachedPage = _
                Me._children.FindByKey(forAccount)
            If entry Is Nothing Then Return False
            Return entry.Included(Nothing)

        End Get
        Set(ByVal newValue As Boolean)
            _isActive = newValue
            _isModified = True
        End Set
    End Property
    ''' <summary>
    ''' Always reads False, whatever the account, and ignores assignments.
    ''' </summary>
    Public Property IsExcluded( _
            Optional ByVal forAccount As Account = Nothing) _
            As Boolean Implements IRankedItem.Locked
        Get
            Return False
        End Get
        Set(ByVal newValue As Boolean)
        End Set
    End Property
    ''' <summary>
    ''' The parent account is taken from the first child entry, or Nothing when there are no
    ''' children. Assignments are ignored.
    ''' </summary>
    Public Property Parent() As Account Implements IRecordBase.Student, IRecordBase.Parent
        Get
            Return If(Me._children IsNot Nothing AndAlso Me._children.Count > 0, Me._children(0).Parent, Nothing)
        End Get
        Set(ByVal newValue As Account)
        End Set
    End Property
    Public Property Children() As CatalogEntryCollection
        Get
            Return _children
        End Get
        Set(ByVal newValue As CatalogEntryCollection)
            _children = newValue
        End Set
    End Property
    ''' <summary>
    ''' Returns an empty string when there is no parent account.
    ''' </summary>
    Public ReadOnly Property ParentName() As String
        Get
            Dim parentAccount As Account = Me.Parent
            Return If(Not parentAccount Is Nothing, parentAccount.FullName, "")
        End Get
    End Property
    ''' <summary>
    ''' Reports the parent account's primary key, or -1 when there is none. Assignments are ignored.
    ''' </summary>
    Public Property Version() As Integer Implements IRecordBase.Version
        Get
            Dim parentAccount As Account = Me.Parent
            Return If(Not parentAccount Is Nothing, parentAccount.PrimaryKey, -1)
        End Get
        Set(ByVal newValue As Integer)
        End Set
    End Property
    ''' <summary>
    ''' False once the reader constructor hit an exception. CopyFrom carries this flag over to the
    ''' target.
    ''' </summary>
    Public ReadOnly Property IsValid() As Boolean
        Get
            Return _isValid
        End Get
    End Property
    ''' <summary>
    ''' Reads the minutes between the two slots through TextHelper.SpanMinutes. The setter treats
    ''' one slot as 15 minutes and moves only the end slot: with start slot 8, assigning 50 gives 8
    ''' + Truncate(50 / 15) = 8 + 3 = 11. The setter does not mark the node modified, and an end
    ''' above 255 throws OverflowException in the Byte conversion.
    ''' </summary>
    Public Property Duration() As Byte Implements IRecordBase.DurationMinutes
        Get
            Return TextHelper.SpanMinutes(_startSlot, _endSlot)
        End Get
        Set(ByVal newValue As Byte)
            _endSlot = CType(_startSlot + (Math.Truncate(newValue / 15)), Byte)
        End Set
    End Property
    Public Property Formatter() As AttendanceRecord2
        Get
            Return _formatter
        End Get
        Set(ByVal newValue As AttendanceRecord2)
            _formatter = newValue
        End Set
    End Property
    ''' <summary>
    ''' A flag separate from _isModified. Save decides what to write from _isModified, _isNew and
    ''' _isDeleted only.
    ''' </summary>
    Public Property IsDirty() As Boolean
        Get
            Return _isDirty
        End Get
        Set(ByVal newValue As Boolean)
            _isDirty = newValue
        End Set
    End Property
    ''' <summary>
    ''' Save does not read Owner; CopyFrom copies it along with the other references.
    ''' </summary>
    Public Property Owner() As PhoneCallRecord Implements IRecordBase.PhoneCall
        Get
            Return _owner
        End Get
        Set(ByVal newValue As PhoneCallRecord)
            _owner = newValue
        End Set
    End Property
    ''' <summary>
    ''' Builds a sort key from weekday and start: Rank 2 with Slot 34 gives 2 * 1000 + 34 = 2034.
    ''' Slot is a Byte no larger than 255, so every slot of a lower rank sorts before any slot of a
    ''' higher rank.
    ''' </summary>
    Public Function GetRank() As Integer Implements IRankedItem.GetRank

        Return Me.Rank * 1000 + Me.Slot

    End Function

#End Region


#Region "Persistence"
    ''' <summary>
    ''' Writes the node as a delete, an insert or an update, then clears the flags. Nothing happens
    ''' unless the node is new, modified or deleted. UpdateStoreIds runs first so the stored id text
    ''' matches Store. Errors inside the Try appear in a message box and are not rethrown, leaving
    ''' the flags set. A failure while opening the connection comes before the Try and reaches the
    ''' caller.
    ''' </summary>
    Private Sub Save(ByVal connectionString As String)
        If (Not _isModified And Not _isNew And Not _isDeleted) Then Exit Sub

        UpdateStoreIds()

        ' Each parameter is given a name, but OleDb binds parameters by position. The order in
        ' each AddRange must therefore match the placeholder order in the corresponding SQL text.
        Dim labelParam As New OleDbParameter( _
         EmbeddedStrings.ReadString(19608), System.Data.OleDb.OleDbType.VarChar, 25)

        Dim positionParam As New OleDbParameter( _
            EmbeddedStrings.ReadString(6095), System.Data.OleDb.OleDbType.Integer)
        Dim sequenceParam As New OleDbParameter( _
            EmbeddedStrings.ReadString(17370), System.Data.OleDb.OleDbType.Integer)
        Dim rankParam As New OleDbParameter( _
            EmbeddedStrings.ReadString(33290), System.Data.OleDb.OleDbType.UnsignedTinyInt)
        Dim startSlotParam As New OleDbParameter( _
            EmbeddedStrings.ReadString(17387), System.Data.OleDb.OleDbType.UnsignedTinyInt)
        Dim endSlotParam As New OleDbParameter( _
            EmbeddedStrings.ReadString(17406), System.Data.OleDb.OleDbType.UnsignedTinyInt)
        Dim validFromParam As New OleDbParameter( _
            EmbeddedStrings.ReadString(10810), System.Data.OleDb.OleDbType.Date)
        Dim validToParam As New OleDbParameter( _
            EmbeddedStrings.ReadString(10835), System.Data.OleDb.OleDbType.Date)
        Dim depthParam As New OleDbParameter( _
            EmbeddedStrings.ReadString(17243), System.Data.OleDb.OleDbType.Integer)
        Dim percentageParam As New OleDbParameter( _
            EmbeddedStrings.ReadString(33297), System.Data.OleDb.OleDbType.SmallInt)
        Dim rateParam As New OleDbParameter( _
            EmbeddedStrings.ReadString(33312), System.Data.OleDb.OleDbType.SmallInt)
        Dim storeIdsParam As New OleDbParameter( _
            EmbeddedStrings.ReadString(33325), System.Data.OleDb.OleDbType.VarChar)
        Dim weightParam As New OleDbParameter( _
            EmbeddedStrings.ReadString(33354), System.Data.OleDb.OleDbType.UnsignedTinyInt)

        Dim isActiveParam As New OleDbParameter( _
            EmbeddedStrings.ReadString(23859), System.Data.OleDb.OleDbType.Boolean)
        Dim isMediumLevelParam As New OleDbParameter( _
            EmbeddedStrings.ReadString(17286), System.Data.OleDb.OleDbType.Boolean)
        Dim isHighLevelParam As New OleDbParameter( _
            EmbeddedStrings.ReadString(17311), System.Data.OleDb.OleDbType.Boolean)
        Dim isMediumUrgencyParam As New OleDbParameter( _
            EmbeddedStrings.ReadString(17330), System.Data.OleDb.OleDbType.Boolean)
        Dim isHighUrgencyParam As New OleDbParameter( _
            EmbeddedStrings.ReadString(17353), System.Data.OleDb.OleDbType.Boolean)
        Dim isLockedParam As New OleDbParameter( _
            EmbeddedStrings.ReadString(19629), System.Data.OleDb.OleDbType.Boolean)
        ' idParam is added only to the update, after every other parameter, so the key binds to
        ' the last placeholder.
        Dim idParam As New OleDbParameter( _
            EmbeddedStrings.ReadString(1705), System.Data.OleDb.OleDbType.Integer)

        labelParam.Value = _label
        positionParam.Value = _position
        sequenceParam.Value = _sequence
        rankParam.Value = _rank
        startSlotParam.Value = _startSlot
        endSlotParam.Value = _endSlot
        validFromParam.Value = _validFrom
        validToParam.Value = _validTo
        depthParam.Value = _depth
        percentageParam.Value = _percentage
        rateParam.Value = _rate
        storeIdsParam.Value = _storeIds
        weightParam.Value = _weight

        isActiveParam.Value = _isActive
        isMediumLevelParam.Value = _isMediumLevel
        isHighLevelParam.Value = _isHighLevel
        isMediumUrgencyParam.Value = _isMediumUrgency
        isHighUrgencyParam.Value = _isHighUrgency
        isLockedParam.Value = _isLocked
        idParam.Value = _id

        Dim connection As New OleDbConnection(connectionString)
        connection.Open()
        Dim sql As String = ""
        Dim command As New OleDbCommand
        Try

            ' Deletion takes precedence over insert and update. Its SQL is built by appending the
            ' numeric id, so no parameters are attached.
            If _isDeleted Then
                sql = EmbeddedStrings.ReadString(33385) & Me._id
                command.CommandText = sql

            ElseIf Me._isNew Then
                ' The insert leaves out idParam; the key comes back from the scalar query that
                ' runs after the write.
                sql = EmbeddedStrings.ReadString(33462)
                command.CommandText = sql
                ' Case 1: Insertion

                command.Parameters.AddRange(New OleDbParameter() { _
                        labelParam,
                        positionParam,
                        sequenceParam,
                        rankParam,
                        startSlotParam,
                        endSlotParam,
                        validFromParam,
                        validToParam,
                        depthParam,
                        percentageParam,
                        rateParam,
                        storeIdsParam,
                        weightParam,
                        isActiveParam,
                        isMediumLevelParam,
                        isHighLevelParam,
                        isMediumUrgencyParam,
                        isHighUrgencyParam,
                        isLockedParam})

                ' CommandHelper checks the parameter values before the command is executed.
                CommandHelper.ValidateParameters(command.Parameters)

            ElseIf _isModified Then

                sql = EmbeddedStrings.ReadString(34026)
                ' Case 2: Update
                command.CommandText = sql
                command.Parameters.AddRange(New OleDbParameter() { _
                        labelParam,
                        positionParam,
                        sequenceParam,
                        rankParam,
                        startSlotParam,
                        endSlotParam,
                        validFromParam,
                        validToParam,
                        depthParam,
                        percentageParam,
                        rateParam,
                        storeIdsParam,
                        weightParam,
                        isActiveParam,
                        isMediumLevelParam,
                        isHighLevelParam,
                        isMediumUrgencyParam,
                        isHighUrgencyParam,
                        isLockedParam,
                        idParam
                        })
                CommandHelper.ValidateParameters(command.Parameters)
            End If

            command.Connection = connection

            ' After the write, the same command is given new text and run as a scalar query to
            ' fetch a new id. That id is applied only when the node has no key yet (_id <= 0), so
            ' an update or delete keeps the existing key.
            Dim affectedRows As Integer = command.ExecuteNonQuery
            command.CommandText = EmbeddedStrings.ReadString(2395)

            Dim newId As Integer = command.ExecuteScalar
            ' Exactly one affected row counts as success and clears _isNew and _isModified. Any
            ' other count throws, unless the node is marked deleted, and the Catch below turns
            ' that exception into a message box.
            If affectedRows = 1 Then
                If Me._id <= 0 Then Me._id = newId
                _isModified = False
                _isNew = False
            Else
                If Not IsMarkedDeleted Then _
                       Throw New System.Exception(EmbeddedStrings.ReadString(34592))
            End If

        Catch ex As Exception
            ' The error goes to the user and the flags stay as they were; this is how SaveTree
            ' tells that the save failed.
            Dim answer As MsgBoxResult = MsgBox(EmbeddedStrings.ReadString(34673) & ex.Message)

        Finally
            ' The connection is closed whether the save succeeded or failed.
            If (connection.State = ConnectionState.Open) Then connection.Close()
        End Try

    End Sub
#End Region

#Region "Queries"

    ''' <summary>
    ''' Reports whether labelText is free for positionId by checking that a count query returns 0;
    ''' excludedId is also placed in the query text. An empty connection string or a positionId of 0
    ''' or less throws before any connection opens. Any failure while querying returns False, so an
    ''' error reads as not available.
    ''' </summary>
    Public Shared Function IsCodeAvailable( _
                ByVal connectionString As String, _
                ByVal positionId As Integer, _
                ByVal labelText As String, _
                Optional ByVal excludedId As Integer = -1) As Boolean

        If connectionString.Length <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(2684))
        If positionId <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(34819))

        Dim connection As New System.Data.OleDb.OleDbConnection(connectionString)
        Try
            connection.Open()
            ' The query is built by concatenation. Single quotes in labelText are doubled so the
            ' label stays inside its quoted literal.
            Dim query As String = _
                EmbeddedStrings.ReadString(34866) & positionId & _
                EmbeddedStrings.ReadString(34983) & Replace(labelText, "'", "''") & _
                EmbeddedStrings.ReadString(35018) & excludedId

            Dim command As New OleDbCommand( _
                query, connection)
            ' The scalar result is converted to Integer implicitly, so a non-numeric result throws
            ' and ends in the False return.
            Dim matches As Integer = _
                command.ExecuteScalar
            Return (matches = 0)
        Catch ex As Exception
            Return False
        Finally
            If connection.State = ConnectionState.Open Then _
                    connection.Close()
        End Try
    End Function
#End Region
End Class
#End Region
