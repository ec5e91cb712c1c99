' Stands in for System.Data.OleDb (Jet) on SQLite: the connection; Data Source names the database file, the rest is ignored.
Namespace Global.System.Data.OleDb
    Public Class OleDbConnection
        Private ReadOnly _connectionString As String
        Friend Db As Mono.Data.Sqlite.SqliteConnection

        Public Sub New(ByVal connectionString As String)
            _connectionString = connectionString
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(Db Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        Public Sub Open()
            If Db IsNot Nothing Then Throw New InvalidOperationException("The connection is already open.")
            Dim jet As New Common.DbConnectionStringBuilder()
            jet.ConnectionString = _connectionString
            Dim path As String = CStr(jet("Data Source"))
            If Not IO.File.Exists(path) Then Throw New IO.FileNotFoundException("Could not find file '" & path & "'.", path)
            Dim lite As New Mono.Data.Sqlite.SqliteConnectionStringBuilder()
            lite.DataSource = path
            lite.FailIfMissing = True
            Db = New Mono.Data.Sqlite.SqliteConnection(lite.ConnectionString)
            Db.Open()
        End Sub

        Public Sub Close()
            If Db IsNot Nothing Then Db.Dispose()
            Db = Nothing
        End Sub
    End Class
End Namespace
