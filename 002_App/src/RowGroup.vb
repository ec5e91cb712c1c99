' The lessons of one grid row group.
Public Class RowGroup
    Inherits List(Of Object)

    Public Sub AddItem(ByVal item As Object)
        Add(item)
    End Sub

    Public Function GetItems() As List(Of Object)
        Return Me
    End Function

    Public Function GetTotal() As Decimal
        Dim total As Decimal
        For Each item As Object In Me
            If TypeOf item Is LessonRecord Then total += DirectCast(item, LessonRecord).Price(Nothing)
        Next
        Return total
    End Function

    Public Sub Fill(ByVal source As Object)
        Clear()
        If source Is Nothing Then Return
        For Each item As Object In source
            Add(item)
        Next
    End Sub
End Class
