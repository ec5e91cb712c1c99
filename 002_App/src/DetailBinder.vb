Public Class DetailBinder
    Private _cellValueCollection As Object
    Public Property CellValueCollection(Optional ByVal a0 As Object = Nothing) As Object
        Get
            Return _cellValueCollection
        End Get
        Set(ByVal value As Object)
            _cellValueCollection = value
        End Set
    End Property
    Public Shared Function ChangeTeacher() As Object
    End Function
    Public Property Count As Integer
    Public Sub Fill(ByVal a0 As Object, ByVal a1 As Object, ByVal a2 As Object, ByVal a3 As Object, ByVal a4 As Object, ByVal a5 As Object)
    End Sub
    Private _forDay As Integer
    Public Property ForDay(Optional ByVal a0 As Object = Nothing) As Integer
        Get
            Return _forDay
        End Get
        Set(ByVal value As Integer)
            _forDay = value
        End Set
    End Property
    Public Sub GetEntries(ByVal a0 As Object)
    End Sub
    Public Function Setup() As Object
    End Function
    Public Sub Sort()
    End Sub
End Class
