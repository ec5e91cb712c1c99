' The list side: the instruments (departments) of the open file, read from its Instruments table on first use.
Partial Friend Class ChangeEventArgs
    Implements IEnumerable(Of Department)

    Private Const Table As String = "CREATE TABLE IF NOT EXISTS Instruments (Id INTEGER PRIMARY KEY AUTOINCREMENT, Name TEXT, Title TEXT, Description TEXT)"
    Private _items As List(Of Department)

    Public Sub New()
        _items = New List(Of Department)
    End Sub

    Private ReadOnly Property Items As List(Of Department)
        Get
            If _items Is Nothing Then
                _items = New List(Of Department)
                PeopleStore.Execute(Connection, Table)
                For Each row As DataRow In PeopleStore.Query(Connection, "SELECT Id, Name, Title, Description FROM Instruments ORDER BY Name").Rows
                    _items.Add(New Department With {.Id = CInt(row("Id")), .Name = PeopleStore.Text(row("Name")), .Title = PeopleStore.Text(row("Title")), .Description = PeopleStore.Text(row("Description"))})
                Next
            End If
            Return _items
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return Items.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal index As Integer) As Department
        Get
            Return Items(index)
        End Get
    End Property

    Public Sub AddItem(ByVal item As Department)
        If Not Items.Contains(item) Then Items.Add(item)
    End Sub

    Public Sub Sort()
        Items.Sort(Function(a, b) String.Compare(a.Name, b.Name, StringComparison.CurrentCultureIgnoreCase))
    End Sub

    Public Function GetEnumerator() As IEnumerator(Of Department) Implements IEnumerable(Of Department).GetEnumerator
        Return Items.GetEnumerator()
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return Items.GetEnumerator()
    End Function
End Class
