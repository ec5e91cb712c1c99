Imports System.IO
Imports Mono.Data.Sqlite

' Creates a new, empty database file from the schema shipped with the data layer.
Friend Module FileExporter
    Private Const SchemaResource As String = "Attendance.Schema.sql"

    ' Asks where to put the file; the new path, or "" when cancelled.
    Public Function ExportToFile() As String
        Using dlg As New SaveFileDialog
            dlg.Filter = "Jasper Files (*.jsp)|*.jsp"
            dlg.DefaultExt = "jsp"
            If dlg.ShowDialog() <> DialogResult.OK Then Return ""
            CreateDatabase(dlg.FileName)
            Return dlg.FileName
        End Using
    End Function

    Public Sub CreateDatabase(ByVal fileName As String)
        Dim schema As String
        Using s As Stream = Reflection.Assembly.Load("Attendance").GetManifestResourceStream(SchemaResource)
            Using r As New StreamReader(s)
                schema = r.ReadToEnd()
            End Using
        End Using
        If File.Exists(fileName) Then File.Delete(fileName)
        SqliteConnection.CreateFile(fileName)
        Dim b As New SqliteConnectionStringBuilder()
        b.DataSource = fileName
        Using cn As New SqliteConnection(b.ConnectionString)
            cn.Open()
            Using cmd As New SqliteCommand(schema, cn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub
End Module
