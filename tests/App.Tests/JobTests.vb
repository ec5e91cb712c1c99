Imports App
Imports Attendance

' Jobs of the windows that show a grid or a print preview, and the workbook import, run under Xvfb.
Public Class JobTests
    ' The instrument picker on a new file with three instruments, Cello already chosen.
    Private Shared Function OpenInstrumentPicker() As InstrumentSelectionForm
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".mdb")
        DatabaseSchema.CreateDatabase(path)
        Assert.Equal("", AppUtilities.ImportFile(path))
        DataLayerTests.Insert(AppContext.AppDatabase.Connection, "CREATE TABLE Instruments (Id INTEGER PRIMARY KEY AUTOINCREMENT, Name TEXT, Title TEXT, Description TEXT); INSERT INTO Instruments (Name) VALUES ('Violin'), ('Cello'), ('Piano')")
        Dim cache As New ChangeEventArgs(AppContext.AppDatabase.Connection)
        AppContext.AppDatabase.DataCache.Instruments = cache
        Dim chosen As New ChangeEventArgs()
        chosen.AddItem(cache.Single(Function(d) d.Name = "Cello"))
        Dim f As New InstrumentSelectionForm With {.SelectedInstruments = chosen}
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ' Choose instruments: the window lists the file's instruments by name, the ones already chosen in their own grid.
    <Fact>
    Public Sub InstrumentPickerListsTheFilesInstrumentsAndTheChosenOnes()
        Try
            Using f = OpenInstrumentPicker()
                Dim master = f.MasterInstrumentList
                Assert.Equal({"Cello", "Piano", "Violin"}, master.Rows.Cast(Of C1.Win.C1FlexGrid.Row).Select(Function(r) DirectCast(r.UserData, Department).Name))
                Assert.EndsWith("Piano", CStr(master(1, 0)))
                Assert.False(master.Rows(0).Visible)
                Dim picked As C1.Win.C1FlexGrid.Row = Assert.Single(f.SelectedInstrumentList.Rows.Cast(Of C1.Win.C1FlexGrid.Row))
                Assert.Same(f.SelectedInstruments(0), picked.UserData)
                f.Close()
            End Using
        Finally
            AppUtilities.ResetCurrentFile()
        End Try
    End Sub

    ' Add moves the current instrument into the chosen grid; Save hands the chosen ones back in the grid's order.
    <Fact>
    Public Sub AnInstrumentIsAddedAndTheChoiceSaved()
        Try
            Using f = OpenInstrumentPicker()
                f.MasterInstrumentList.Row = 2
                f.ButtonAddInstrument.PerformClick()
                Assert.False(f.MasterInstrumentList.Rows(2).Visible)
                f.ButtonSave.PerformClick()
                Assert.Equal(DialogResult.OK, f.DialogResult)
                Assert.Equal({"Cello", "Violin"}, f.SelectedInstruments.Select(Function(d) d.Name))
            End Using
        Finally
            AppUtilities.ResetCurrentFile()
        End Try
    End Sub

    ' A teacher's pay-period attendance sheets (AttendanceReport3) shown in the print preview, one after another.
    <Fact>
    Public Sub AttendanceSheetsOfThePeriodAreShownInThePreview()
        Dim period As New PayPeriod With {.StartDate = #3/1/2027#, .EndDate = #3/14/2027#, .Items = New NodeCollection()}
        Dim students As New List(Of Account)
        For Each student In {"Ann", "Tom"}
            students.Add(New Account With {.FirstName = student, .LastName = "Lee"})
            Dim teacher As New PhoneCallRecord()
            teacher.Details.AddUnique(New AttendanceRecord5 With {.CurrentStudent = New AttendanceRecord4 With {.Date = #3/8/2027#}, .StartSlot = 36, .Owner = students.Last()})
            teacher.Schedule = New CallSchedule With {.CallRecord = teacher, .PayPeriod = period}
            period.Items.AddUnique(teacher)
        Next
        Dim report As New AttendanceReport3 With {.Period = period}
        report.CollectLessons()
        report.CollectPrintDocuments()
        Dim sheets As ArrayList = report.PrintDocuments
        Using f As New PrintPreviewForm With {._documents = sheets}
            f.Show()
            Application.DoEvents()
            Dim first As C1.C1PrintDocument.C1PrintDocument = sheets(0)
            Assert.Same(first, f.PrintPreview.Document)
            Assert.Equal(first.PageCount + CType(sheets(1), C1.C1PrintDocument.C1PrintDocument).PageCount, f.PrintPreview.PageCount)
            Dim pdf = IO.Path.GetTempFileName()
            first.ExportToPDF(pdf, False)
            Dim text = IO.File.ReadAllText(pdf)
            Assert.Contains("(" & students(0).FullName & ") Tj", text)
            Assert.DoesNotContain("(" & students(1).FullName & ") Tj", text)
            f.Close()
        End Using
    End Sub

    ' File > Import teachers: a workbook's rows become teachers of the open file; a name on file or too short is refused.
    ' The workbook is one a grid's SaveExcel wrote, as the program's exports do.
    <Fact>
    Public Sub TeachersAreImportedFromAWorkbook()
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".mdb")
        DatabaseSchema.CreateDatabase(path)
        Assert.Equal("", AppUtilities.ImportFile(path))
        Try
            Dim cs = AppContext.AppDatabase.Connection
            Call New Teacher With {.FirstName = "Ann", .LastName = "Smith"}.Save(cs)
            Dim file = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xls")
            Dim rows = {({"Name", "Phone"}), ({"Carla Diaz", "5550101"}), ({"Ann Smith", "5550102"}), ({"Bo", "5550103"})}
            Using grid As New C1.Win.C1FlexGrid.C1FlexGrid
                grid.Rows.Count = 4 : grid.Cols.Count = 2 : grid.Cols.Fixed = 0
                For r = 0 To rows.Length - 1
                    For c = 0 To 1
                        grid(r, c) = rows(r)(c)
                    Next
                Next
                grid.SaveExcel(file, "Staff", C1.Win.C1FlexGrid.FileFlags.AsDisplayed)
            End Using

            Assert.Contains("Staff", WorkbookImporter.GetSheetNames(file).Cast(Of String))
            Dim table = WorkbookImporter.LoadSheetTable(file, "Staff")
            Dim map As New Dictionary(Of String, Integer) From {{StringTable.GetString(88375), 1}, {StringTable.GetString(89471), 2}}
            Dim count As Integer
            WorkbookImporter.ImportDetailRows(table, map, New TeacherCollection(cs, -1), True, count)
            Assert.Equal(1, count)
            Assert.Equal({True, False, False}, table.Rows.Cast(Of Data.DataRow).Skip(1).Select(Function(r) CBool(r(StringTable.GetString(88086)))))
            Dim onFile As New TeacherCollection(cs, -1)
            Assert.Equal(2, onFile.Count)
            Assert.Equal("5550101", onFile.FindByName("Carla Diaz").Phone)
        Finally
            AppUtilities.ResetCurrentFile()
        End Try
    End Sub

    ' A family sheet row numbered in its first column is taken and saved with its students; the families' save is
    ' hidden SQL E41571 (README), so reaching it stops the import.
    <Fact>
    Public Sub FamiliesFromAWorkbookReachTheirSave()
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".mdb")
        DatabaseSchema.CreateDatabase(path)
        Assert.Equal("", AppUtilities.ImportFile(path))
        Try
            Dim families As New Data.DataTable, students As New Data.DataTable
            For c = 1 To 9 : families.Columns.Add() : Next
            For c = 1 To 4 : students.Columns.Add() : Next
            families.Rows.Add("3", "Lee")
            students.Rows.Add("3", "S1", "Ann Lee")
            Dim ex = Assert.Throws(Of Exception)(Sub() WorkbookImporter.AttachItemsToHeaders(families, students))
            Assert.Contains("E41571", ex.Message)
        Finally
            AppUtilities.ResetCurrentFile()
        End Try
    End Sub
End Class
