' Turns menu items and controls on and off, and reads their state.
Friend Module ControlToggler
    Public Sub SetEnabled(ByVal item As Object, ByVal enabled As Boolean)
        If item IsNot Nothing Then item.Enabled = enabled
    End Sub

    Public Function IsEnabled(ByVal item As Object) As Boolean
        Return item IsNot Nothing AndAlso CBool(item.Enabled)
    End Function
End Module
