' An instrument of the list by its id.
Partial Friend Class ChangeEventArgs
    Public Function GetItem(ByVal id As Integer) As Department
        Return Items.FirstOrDefault(Function(d) d.Id = id)
    End Function
End Class
