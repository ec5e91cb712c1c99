' The accounts found by the main window's search box.
Partial Public Class BatchFormFilter
    Private ReadOnly _accounts As New List(Of AppSettings)

    Public ReadOnly Property Count As Integer
        Get
            Return _accounts.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal index As Integer) As AppSettings
        Get
            Return _accounts(index)
        End Get
    End Property

    Public Function Contains(ByVal account As AppSettings) As Boolean
        Return _accounts.Contains(account)
    End Function

    Public Sub AddItem(ByVal account As AppSettings)
        _accounts.Add(account)
    End Sub
End Class
