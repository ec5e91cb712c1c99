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

    Public Sub Save(ByVal connection As String)
        PeopleStore.Execute(connection, Table)
        If Id <= 0 Then
            Id = PeopleStore.Execute(connection, "INSERT INTO Correspondence (OwnerId, CorrespondenceDate, MessageType, Notes) VALUES (?, ?, ?, ?)", OwnerId, CorrespondenceDate, CInt(MessageType), Notes)
        Else
            PeopleStore.Execute(connection, "UPDATE Correspondence SET OwnerId = ?, CorrespondenceDate = ?, MessageType = ?, Notes = ? WHERE Id = ?", OwnerId, CorrespondenceDate, CInt(MessageType), Notes, Id)
        End If
    End Sub
End Class
