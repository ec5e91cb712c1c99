' The categories of the open file (the data layer's PageItemCollection).
Public Class CategoryList
    Inherits PageItemCollection

    Public Sub New(ByVal connection As String, ByVal parentId As Integer)
        MyBase.New(connection)
    End Sub

    Public Sub AddItem(ByVal item As Category)
        AddUnique(item)
    End Sub

    Public Function FindById(ByVal id As Integer) As Category
        Return GetById(id)
    End Function

    Public Function GetItem(ByVal id As Integer) As Category
        Return GetById(id)
    End Function
End Class
