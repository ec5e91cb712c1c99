Public Class ConflictingLessons
    Public Sub AddItem(ByVal a0 As Object)
    End Sub
    Public Function GetPeriod(ByVal a0 As Object, ByVal a1 As Object) As Object
    End Function
    Public Sub Initialize(ByVal a0 As Object, ByVal a1 As Object, ByVal a2 As Object, ByVal a3 As Object, ByVal a4 As Object, ByVal a5 As Object)
    End Sub
    Public Function Load(ByVal a0 As Object, ByVal a1 As Object) As Object
    End Function
    Public Sub Populate(ByVal a0 As Object, ByVal a1 As Object, ByVal a2 As Object, ByVal a3 As Object, ByVal a4 As Object, ByVal a5 As Object)
    End Sub
    Public Sub Remove(ByVal a0 As Object)
    End Sub
    Private _toEntries As Object
    Public Property ToEntries(Optional ByVal a0 As Object = Nothing) As Object
        Get
            Return _toEntries
        End Get
        Set(ByVal value As Object)
            _toEntries = value
        End Set
    End Property
End Class
