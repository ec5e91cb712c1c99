Imports JasperDataLayer

' The students of the open file, with their families.
Public Class AttendanceService
    Inherits BaseCollection(Of Student)

    Private ReadOnly _connection As String

    Public Sub New()
    End Sub

    Public Sub New(ByVal connection As String)
        _connection = connection
        Reload()
    End Sub

    Public Sub Reload()
        Clear()
        If _connection Is Nothing Then Exit Sub
        Dim families As New Dictionary(Of Integer, Account)
        For Each s In Student.LoadAll(_connection)
            If s.FamilyId > 0 Then
                If Not families.ContainsKey(s.FamilyId) Then families(s.FamilyId) = New Account(_connection, s.FamilyId)
                families(s.FamilyId).AddStudent(s)
            End If
            Add(s)
        Next
    End Sub

    Public Sub AddItem(ByVal item As Student)
        AddUnique(item)
    End Sub

    Public Function GetItem(ByVal index As Integer) As Student
        Return Me(index)
    End Function

    Public Function FindById(ByVal id As Integer) As Student
        Return GetById(id)
    End Function

    ' The families of these students, as the list the import matches accounts in.
    Public Function CreateFilter() As BatchFormFilter
        Dim list As New BatchFormFilter
        For Each f As Account In GetFamilies()
            list.AddItem(f)
        Next
        Return list
    End Function

    ' The families of these students, each once.
    Public Function GetFamilies() As ChangedFamilies
        Dim list As New ChangedFamilies
        For Each s As Student In Me
            If s.Family IsNot Nothing Then list.AddItem(s.Family)
        Next
        Return list
    End Function
End Class
