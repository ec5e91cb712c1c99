Public Class DetailRecordSet
    Inherits List(Of Object)

    Public Sub AddItem(ByVal item As Object)
        Add(item)
    End Sub
    Private _cellValueCollection As Object
    Public Property CellValueCollection(Optional ByVal a0 As Object = Nothing) As Object
        Get
            Return _cellValueCollection
        End Get
        Set(ByVal value As Object)
            _cellValueCollection = value
        End Set
    End Property
    Public Sub Fill(ByVal a0 As Object, ByVal a1 As Object, ByVal a2 As Object, ByVal a3 As Object, ByVal a4 As Object, ByVal a5 As Object)
    End Sub
    Public Sub GetEntries(ByVal a0 As Object)
    End Sub
    Public Sub Populate(ByVal a0 As Object, ByVal a1 As Object, ByVal a2 As Object, ByVal a3 As Object, ByVal a4 As Object, ByVal a5 As Object)
    End Sub
    Public Function Prepare() As Object
    End Function
    Public Function SelectFor(ByVal a0 As Object) As Object
    End Function
    Public Sub SortByTimeLessonStarts()
        Sort(Function(a, b) Date.Compare(a.StartTime, b.StartTime))
    End Sub
End Class
