Partial Public Class HierarchyNode
    Private _id As Integer
    Private _label As String
    Private _position As Integer
    Private _sequence As Integer
    Private _page As Page3
    Private _rank As Byte
    Private _startSlot As Byte
    Private _endSlot As Byte
    Private _validFrom As Date
    Private _validTo As Date
    Private _depth As Integer
    Private _group As PhoneCallRecord
    Private _percentage As Short
    Private _rate As Short
    Private _isMediumLevel As Boolean
    Private _isHighLevel As Boolean
    Private _isMediumUrgency As Boolean
    Private _isHighUrgency As Boolean
    Private _isLocked As Boolean
    Private _storeIds As String
    Private _store As PageItemCollection
    Private _weight As Byte
    Private _children As CatalogEntryCollection
    Private _isActive As Boolean
    Private _formatter As AttendanceRecord2
    Private _isDirty As Boolean
    Private _owner As PhoneCallRecord
    Private _isValid As Boolean

    Public Property Status As Byte
    Public Property Kind As Byte

    Public Property Span As Integer Implements IRecordBase.Span
        Get
            Dim cat As Category = ItemCategory(Nothing)
            Return If(cat Is Nothing, 0, cat.PrimaryKey)
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    Public Property PlannedStart(Optional ByVal forAccount As Account = Nothing) As Date Implements IRecordBase.PlannedStart
        Get
            Return StartDate
        End Get
        Set(ByVal value As Date)
            StartDate = value
        End Set
    End Property

    Public Property PlannedEnd(Optional ByVal forAccount As Account = Nothing) As Date Implements IRecordBase.PlannedEnd
        Get
            Return EndDate
        End Get
        Set(ByVal value As Date)
            EndDate = value
        End Set
    End Property

    Public ReadOnly Property IsLoaded As Boolean Implements IRecordBase.IsLoaded
        Get
            Return _isValid AndAlso Not _isNew
        End Get
    End Property

    Public ReadOnly Property PageCount As Integer
        Get
            Return If(_store Is Nothing, 0, _store.Count)
        End Get
    End Property

    Public ReadOnly Property CallCount As Integer
        Get
            Return If(_children Is Nothing, 0, _children.Count)
        End Get
    End Property

    Public ReadOnly Property HasCalls As Boolean
        Get
            Return CallCount > 0
        End Get
    End Property

    Private Property IRankedItem_Item(ByVal oAI As Account) As Date Implements IRankedItem.Item
        Get
            Return ValidFrom(oAI)
        End Get
        Set(ByVal value As Date)
            ValidFrom(oAI) = value
        End Set
    End Property

    Private Property IRecordBase_Subject(ByVal oAI As Account) As Category Implements IRecordBase.Subject
        Get
            Return ItemCategory(oAI)
        End Get
        Set(ByVal value As Category)
            ItemCategory(oAI) = value
        End Set
    End Property
End Class
