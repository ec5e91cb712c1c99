Public Class CalendarModel
    Public Sub Add(ByVal a0 As Object)
    End Sub
    Public Sub AddItem(ByVal a0 As Object)
    End Sub
    Public Function DeleteEntries() As Object
    End Function
    Public Function FindByDate(ByVal a0 As Object) As Date
    End Function
    Public Function GetStatus(ByVal a0 As Object) As Object
    End Function
    Private Shared _isNewDate As Boolean
    Public Shared Property IsNewDate(Optional ByVal a0 As Object = Nothing, Optional ByVal a1 As Object = Nothing) As Boolean
        Get
            Return _isNewDate
        End Get
        Set(ByVal value As Boolean)
            _isNewDate = value
        End Set
    End Property
    Public Sub Save(ByVal a0 As Object, ByVal a1 As Object)
    End Sub
End Class
