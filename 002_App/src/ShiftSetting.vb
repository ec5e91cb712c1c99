' A list of schedule entries the forms fill with AddItem.
Public Class ShiftSetting
    Inherits List(Of Object)

    Public Sub AddItem(ByVal item As Object)
        Add(item)
    End Sub

    Public Function ActiveEnrollments() As List(Of Object)
        Return FindAll(Function(e) e.IsActive)
    End Function
End Class
