Public Class Assignment
    Inherits EditableItem(Of Assignment)
    Public Sub New()
    End Sub

    Public Sub New(ByVal student As Object)
        Me.Student = student
    End Sub

    Public Property Completed As Boolean
    Public Property Container As Object
    Private _cost As Decimal
    Public Property Cost(Optional ByVal a0 As Object = Nothing) As Decimal
        Get
            Return _cost
        End Get
        Set(ByVal value As Decimal)
            _cost = value
        End Set
    End Property
    Public Property Flags As Global.App.AttendanceStatus.AttendanceFlag
    Public Property IsSubstitute As Boolean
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
    Private _status As Global.App.AttendanceStatus.AttendanceStatusEnum
    Public Property Status(Optional ByVal a0 As Object = Nothing) As Global.App.AttendanceStatus.AttendanceStatusEnum
        Get
            Return _status
        End Get
        Set(ByVal value As Global.App.AttendanceStatus.AttendanceStatusEnum)
            _status = value
        End Set
    End Property
    Public Property StatusText As String
    Public Property Student As Object
    Public Property Unscheduled As Boolean
    Public Property c6193248ce8c869a92e62f5c34b408094 As Object
End Class
