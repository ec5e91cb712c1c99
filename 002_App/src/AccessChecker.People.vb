Imports Mono.Data.Sqlite

Partial Friend Class AccessChecker
    Implements ContactGroup

    ' Every user of the file of a connection string.
    Public Shared Function LoadAll(ByVal connection As String) As List(Of AccessChecker)
        Dim list As New List(Of AccessChecker)
        Using cn = Open(BillingStore.FileOf(connection))
            Dim ids As New List(Of String)
            Using cmd As New SqliteCommand("SELECT UserID FROM AppUsers ORDER BY UserID", cn), r = cmd.ExecuteReader()
                While r.Read()
                    ids.Add(CStr(r(0)))
                End While
            End Using
            For Each id In ids
                list.Add(Find(cn, id))
            Next
        End Using
        Return list
    End Function
End Class
