Public Class ShiftSetting
    Public Sub AddItem(ByVal a0 As Object)
    End Sub
End Class
