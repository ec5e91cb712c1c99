' Runs the SQL of the people records (students, families, teachers) through the OleDb stand-in.
Public NotInheritable Class PeopleStore
    Public Shared Function Query(ByVal connection As String, ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
        Dim cn As New OleDb.OleDbConnection(connection)
        cn.Open()
        Try
            Dim cmd As New OleDb.OleDbCommand(sql, cn)
            AddValues(cmd, values)
            Dim r = cmd.ExecuteReader()
            Dim t As New DataTable
            For i = 0 To r.FieldCount - 1
                t.Columns.Add(r.GetName(i), GetType(Object))
            Next
            While r.Read()
                Dim row = t.NewRow()
                For i = 0 To r.FieldCount - 1
                    row(i) = r.GetValue(i)
                Next
                t.Rows.Add(row)
            End While
            Return t
        Finally
            cn.Close()
        End Try
    End Function

    ' Runs one write; returns the identity it made.
    Public Shared Function Execute(ByVal connection As String, ByVal sql As String, ByVal ParamArray values() As Object) As Integer
        Dim cn As New OleDb.OleDbConnection(connection)
        cn.Open()
        Try
            Dim cmd As New OleDb.OleDbCommand(sql, cn)
            AddValues(cmd, values)
            cmd.ExecuteNonQuery()
            cmd = New OleDb.OleDbCommand("SELECT @@IDENTITY", cn)
            Return CInt(cmd.ExecuteScalar())
        Finally
            cn.Close()
        End Try
    End Function

    Private Shared Sub AddValues(ByVal cmd As OleDb.OleDbCommand, ByVal values() As Object)
        For Each v In values
            Dim kind As OleDb.OleDbType = OleDb.OleDbType.VarChar
            If TypeOf v Is Integer OrElse TypeOf v Is [Enum] OrElse TypeOf v Is Byte Then
                kind = OleDb.OleDbType.Integer
            ElseIf TypeOf v Is Boolean Then
                kind = OleDb.OleDbType.Boolean
            ElseIf TypeOf v Is Date Then
                kind = OleDb.OleDbType.Date
            End If
            cmd.Parameters.Add(New OleDb.OleDbParameter("@p", kind)).Value = v
        Next
    End Sub

    Public Shared Function Text(ByVal v As Object) As String
        Return If(v Is Nothing OrElse IsDBNull(v), "", CStr(v))
    End Function

    Public Shared Function Number(ByVal v As Object) As Integer
        Return If(v Is Nothing OrElse IsDBNull(v), 0, CInt(v))
    End Function

    Public Shared Function Day(ByVal v As Object) As Date
        Return If(v Is Nothing OrElse IsDBNull(v), Nothing, CDate(v))
    End Function
End Class
