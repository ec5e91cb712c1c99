Imports JasperDataLayer

' The users (staff) of the open file.
Friend Class StaffCollection
    Inherits BaseCollection(Of AccessChecker)

    Public Sub New(ByVal connection As String)
        For Each u In AccessChecker.LoadAll(connection)
            Add(u)
        Next
    End Sub

    Public Sub AddNew(ByVal member As AccessChecker)
        AddUnique(member)
    End Sub
End Class
