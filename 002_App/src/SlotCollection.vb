Public Class SlotCollection
    Public Function Add(ByVal a0 As Object) As Object
    End Function
    Public Function AddItem(ByVal a0 As Object) As Object
    End Function
End Class
