Public Class RowGroup
    Public Sub AddItem(ByVal a0 As Object)
    End Sub
    Public Function Contains(ByVal a0 As Object) As Boolean
    End Function
    Public Property Count As Integer
    Public Sub Fill(ByVal a0 As Object)
    End Sub
    Public Function GetItems() As Object
    End Function
    Public Function GetTotal() As Decimal
    End Function
    Public Sub Remove(ByVal a0 As Object)
    End Sub
End Class
