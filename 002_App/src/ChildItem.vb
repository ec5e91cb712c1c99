Public Class ChildItem
    Inherits EditableItem(Of ChildItem)
    Public Sub New()
    End Sub

    Public Sub New(ByVal student As Object)
        Me.Student = student
    End Sub

    Public Function Clone() As Object
        Return MemberwiseClone()
    End Function
    Public Property Confirmed As Boolean
    Private _cost As Decimal
    Public Property Cost(Optional ByVal a0 As Object = Nothing) As Decimal
        Get
            Return _cost
        End Get
        Set(ByVal value As Decimal)
            _cost = value
        End Set
    End Property
    Private _endDate As Date
    Public Property EndDate(Optional ByVal a0 As Object = Nothing) As Date
        Get
            Return _endDate
        End Get
        Set(ByVal value As Date)
            _endDate = value
        End Set
    End Property
    Public Property Instrument As Object
    Public Property Owner As Object
    Private _price As Decimal
    Public Property Price(Optional ByVal a0 As Object = Nothing) As Decimal
        Get
            Return _price
        End Get
        Set(ByVal value As Decimal)
            _price = value
        End Set
    End Property
    Private _setupExists As Object
    Public Property SetupExists(Optional ByVal a0 As Object = Nothing) As Object
        Get
            Return _setupExists
        End Get
        Set(ByVal value As Object)
            _setupExists = value
        End Set
    End Property
    Private _startDate As Date
    Public Property StartDate(Optional ByVal a0 As Object = Nothing) As Date
        Get
            Return _startDate
        End Get
        Set(ByVal value As Date)
            _startDate = value
        End Set
    End Property
    Public Property Student As Object
    Public Property StudentID As Integer
End Class
