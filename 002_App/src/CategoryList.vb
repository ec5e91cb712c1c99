' The categories of the open file (the data layer's PageItemCollection).
Public Class CategoryList
    Inherits PageItemCollection

    Public Sub New(ByVal connection As String, ByVal parentId As Integer)
        MyBase.New(connection)
    End Sub
End Class
