' A correspondence entry (call, e-mail or letter) of a family account, kept in the Correspondence table.
Public Class ChapterItem
    Public Enum MessageKind
        None
        PhoneCall
        Email
        Letter
    End Enum

    Private Const Table As String = "CREATE TABLE IF NOT EXISTS Correspondence (Id INTEGER PRIMARY KEY AUTOINCREMENT, OwnerId INTEGER, CorrespondenceDate DATETIME, MessageType INTEGER, Notes TEXT)"

    Public Id As Integer = -1
    Public OwnerId As Integer
    Public CorrespondenceDate As Date
    Public MessageType As MessageKind
    Public Notes As String = ""
    Public IsDeleted As Boolean

    Public Sub MarkDeleted()
        IsDeleted = True
    End Sub

    ' The entries of one family, oldest first.
    Public Shared Function LoadFor(ByVal connection As String, ByVal ownerId As Integer) As List(Of ChapterItem)
        PeopleStore.Execute(connection, Table)
        Dim list As New List(Of ChapterItem)
        For Each row As DataRow In PeopleStore.Query(connection, "SELECT Id, OwnerId, CorrespondenceDate, MessageType, Notes FROM Correspondence WHERE OwnerId = ? OR ? = 0 ORDER BY CorrespondenceDate", ownerId, ownerId).Rows
            list.Add(New ChapterItem With {.Id = PeopleStore.Number(row("Id")), .OwnerId = PeopleStore.Number(row("OwnerId")), .CorrespondenceDate = PeopleStore.Day(row("CorrespondenceDate")), .MessageType = CType(PeopleStore.Number(row("MessageType")), MessageKind), .Notes = PeopleStore.Text(row("Notes"))})
        Next
        Return list
    End Function

    Public Sub Save(ByVal connection As String)
        PeopleStore.Execute(connection, Table)
        If IsDeleted Then
            If Id > 0 Then PeopleStore.Execute(connection, "DELETE FROM Correspondence WHERE Id = ?", Id)
        ElseIf Id <= 0 Then
            Id = PeopleStore.Execute(connection, "INSERT INTO Correspondence (OwnerId, CorrespondenceDate, MessageType, Notes) VALUES (?, ?, ?, ?)", OwnerId, CorrespondenceDate, CInt(MessageType), Notes)
        Else
            PeopleStore.Execute(connection, "UPDATE Correspondence SET OwnerId = ?, CorrespondenceDate = ?, MessageType = ?, Notes = ? WHERE Id = ?", OwnerId, CorrespondenceDate, CInt(MessageType), Notes, Id)
        End If
    End Sub
End Class
