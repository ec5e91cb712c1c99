' The drop-down option lists of the open file (Options table).
Partial Friend Class Catalog2
    Inherits List(Of DropDownTypes)

    Private Const Table As String = "CREATE TABLE IF NOT EXISTS Options (Id INTEGER PRIMARY KEY AUTOINCREMENT, Mode INTEGER, Value TEXT)"

    Public Sub New()
    End Sub

    Public Sub New(ByVal connection As String)
        PeopleStore.Execute(connection, Table)
        For Each row As DataRow In PeopleStore.Query(connection, "SELECT Mode, Value FROM Options ORDER BY Id").Rows
            Add(New DropDownTypes With {.Mode = CType(PeopleStore.Number(row("Mode")), DropDownTypes.DropDownMode), .Value = PeopleStore.Text(row("Value"))})
        Next
    End Sub

    Public Function GetOptionList(ByVal mode As DropDownTypes.DropDownMode) As Catalog2
        Dim list As New Catalog2
        list.AddRange(FindAll(Function(d) d.Mode = mode))
        Return list
    End Function

    Public Function GetItems(ByVal mode As DropDownTypes.DropDownMode) As Catalog2
        Return GetOptionList(mode)
    End Function
End Class
