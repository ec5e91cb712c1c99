' A list of schedule entries the forms fill with AddItem.
Public Class SlotCollection
    Inherits List(Of Object)

    Public Sub AddItem(ByVal item As Object)
        Add(item)
    End Sub
End Class
