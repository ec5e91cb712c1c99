' Stands in for System.Data.OleDb (Jet) on SQLite: the command; Jet SQL is translated, parameters bind by position.
Namespace Global.System.Data.OleDb
    Public Class OleDbCommand
        Public Property CommandText As String = ""
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection()

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Using c = Prepare()
                Return c.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return ExecuteReader(CommandBehavior.Default)
        End Function

        Public Function ExecuteReader(ByVal behavior As CommandBehavior) As OleDbDataReader
            Using c = Prepare(), r = c.ExecuteReader()
                Return New OleDbDataReader(r, (behavior And CommandBehavior.SingleRow) <> 0)
            End Using
        End Function

        Public Function ExecuteScalar() As Object
            Dim r = ExecuteReader(CommandBehavior.SingleRow)
            Return If(r.Read(), r(0), Nothing)
        End Function

        Private Function Prepare() As Mono.Data.Sqlite.SqliteCommand
            If Connection Is Nothing OrElse Connection.Db Is Nothing Then Throw New InvalidOperationException("The command needs an open connection.")
            Dim count As Integer
            Dim c As New Mono.Data.Sqlite.SqliteCommand(JetSql.Translate(CommandText, count), Connection.Db)
            If count > Parameters.Count Then Throw New InvalidOperationException("No value given for one or more required parameters.")
            For i = 0 To count - 1
                c.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter("@p" & i, Parameters(i).Bound()))
            Next
            Return c
        End Function
    End Class
End Namespace
