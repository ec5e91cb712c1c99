Imports C1.C1PrintDocument

' The day's lessons as a printed list: time, studio, teacher and student.
Partial Friend Module PrintDispatcher
    Public Sub ExportPages(ByVal doc As C1PrintDocument)
        ExportPages(Enumerable.Range(1, doc.PageCount).Select(Function(p) doc.PageAsMetafile(p, True)).ToList(), doc.PageSettings.Landscape)
    End Sub

    Public Function BuildDailySchedule(ByVal schedule As AttendanceStatus, ByVal size As PrintSize, ByVal settings As Global.Attendance.ConfigurationLoader) As C1PrintDocument
        If schedule Is Nothing Then Return Nothing
        Dim fontSize As Single = If(size = PrintSize.Large, 10.0F, If(size = PrintSize.Small, 7.0F, 8.5F))
        Dim lessons As List(Of ScheduleItem) = schedule.Items.OrderBy(Function(i) i.StartSlot).ToList()
        Dim doc As New C1PrintDocument
        Dim table As New RenderTable(doc)
        table.Columns.AddSome(4)
        table.Body.Rows.AddSome(lessons.Count)
        For r As Integer = 0 To lessons.Count - 1
            Dim item As ScheduleItem = lessons(r)
            table.Body.Cell(r, 0).RenderText.Text = CommonHelpers.SlotToDateTime(item.StartSlot).ToShortTimeString()
            table.Body.Cell(r, 1).RenderText.Text = Convert.ToString(item.Category)
            table.Body.Cell(r, 2).RenderText.Text = Convert.ToString(item.Teacher)
            table.Body.Cell(r, 3).RenderText.Text = Convert.ToString(item.Student)
            For c As Integer = 0 To 3
                table.Body.Cell(r, c).StyleTableCell.Font = New Font("Arial", fontSize)
            Next
        Next
        doc.DocumentName = schedule.ScheduleDate.ToLongDateString()
        doc.StartDoc()
        doc.RenderBlockText(doc.DocumentName)
        doc.RenderBlock(table)
        doc.EndDoc()
        Return doc
    End Function
End Module
