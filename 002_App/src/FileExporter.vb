' Creates a new, empty database file from the schema shipped with the data layer.
Friend Module FileExporter
    ' Asks where to put the file; the new path, or "" when cancelled.
    Public Function ExportToFile() As String
        Using dlg As New SaveFileDialog
            dlg.Filter = "Jasper Files (*.jsp)|*.jsp"
            dlg.DefaultExt = "jsp"
            If dlg.ShowDialog() <> DialogResult.OK Then Return ""
            Attendance.DatabaseSchema.CreateDatabase(dlg.FileName)
            Return dlg.FileName
        End Using
    End Function
End Module
