' Creates a new database file from the embedded Schema.sql, through the OleDb stand-in.
Public NotInheritable Class DatabaseSchema
    Public Shared Sub CreateDatabase(ByVal path As String)
        Dim sql As String
        Using reader As New IO.StreamReader(GetType(DatabaseSchema).Assembly.GetManifestResourceStream("Attendance.Schema.sql"))
            sql = reader.ReadToEnd()
        End Using
        IO.File.Create(path).Dispose()
        Dim conn As New OleDb.OleDbConnection("Data Source=""" & path & """")
        Try
            conn.Open()
            For Each statement As String In sql.Split(";"c)
                Dim lines = statement.Split(New Char() {ControlChars.Cr, ControlChars.Lf}).Where(Function(l) Not l.TrimStart().StartsWith("--"))
                Dim text As String = String.Join(" ", lines).Trim()
                If text.Length > 0 Then Call New OleDb.OleDbCommand(text, conn).ExecuteNonQuery()
            Next
        Finally
            If conn.State = ConnectionState.Open Then conn.Close()
        End Try
    End Sub
End Class
