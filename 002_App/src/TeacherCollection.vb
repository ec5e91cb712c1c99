Imports JasperDataLayer

' The teachers of the open file.
Public Class TeacherCollection
    Inherits BaseCollection(Of Teacher)

    Public Sub New()
    End Sub

    Public Sub New(ByVal connection As String, ByVal limit As Integer)
        _connection = connection
        For Each t In Teacher.LoadAll(connection)
            If limit >= 0 AndAlso Count >= limit Then Exit For
            Add(t)
        Next
    End Sub

    Public Sub AddItem(ByVal item As Teacher)
        AddUnique(item)
    End Sub

    Public Function GetItem(ByVal index As Integer) As Teacher
        Return Me(index)
    End Function

    Public Function FindById(ByVal id As Integer) As Teacher
        Return GetById(id)
    End Function

    Public Function FindByName(ByVal name As String) As Teacher
        For Each t As Teacher In Me
            If String.Compare(t.Name, name, True) = 0 Then Return t
        Next
        Return Nothing
    End Function

    ' Another teacher with one of this teacher's phone numbers.
    Public Function FindDuplicate(ByVal teacher As Teacher) As Teacher
        If teacher Is Nothing Then Return Nothing
        For Each t As Teacher In Me
            If t Is teacher Then Continue For
            For Each n In {teacher.HomePhone, teacher.MobilePhone}
                If n.Length > 0 AndAlso (n = t.HomePhone OrElse n = t.MobilePhone) Then Return t
            Next
        Next
        Return Nothing
    End Function

    Public Sub SortByName()
        Dim sorted = Me.OrderBy(Function(t) t.LastName).ThenBy(Function(t) t.FirstName).ToList()
        Clear()
        For Each t In sorted
            Add(t)
        Next
    End Sub

    Public Sub Sort()
        SortByName()
    End Sub

    Public Function FilterByStatus(ByVal status As Teacher.TeacherStatus) As TeacherCollection
        Dim list As New TeacherCollection
        For Each t As Teacher In Me
            If t.Status = status Then list.Add(t)
        Next
        Return list
    End Function

    Public Sub Save(ByVal connection As String)
        For Each t As Teacher In Me
            t.Save(connection)
        Next
    End Sub

    Public Sub SetPageSource(ByVal instruments As Object)
        For Each t As Teacher In Me
            t.Instruments = instruments
        Next
    End Sub
End Class
