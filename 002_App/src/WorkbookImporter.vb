' Reads Excel workbooks through C1XLBook into DataTables that hold only text, then turns their
' rows into Teacher, AppSettings and Student records and saves them to the application database.
' LoadSheetTable builds the table in two passes: one string column per sheet column named from row
' 0 plus four status columns, then every sheet row as text, including row 0, which is why the
' import methods take skipFirstRow. The import methods read cells through column maps of one-based
' positions and validate each row. Each row gets success or an error message in its own status
' columns, records are gathered in batch collections, and each batch is saved once after the loop.
' AttachItemsToHeaders uses the module's own header and item maps instead, and rebuilds them on
' every call before the helpers that read them run.
Imports System.Xml.Serialization
Imports System.Text
Imports JasperDataLayer
Friend Module WorkbookImporter
    ''' <summary>
    ''' Loads the workbook and returns the name of each sheet in workbook order. A workbook with no
    ''' sheets and any exception while loading both give Nothing, so callers cannot tell an empty
    ''' book from an unreadable file.
    ''' </summary>
    Friend Function GetSheetNames(ByVal fileName As String) As ArrayList
        Dim book As New C1.C1Excel.C1XLBook
        Try
            book.Load(fileName)
            If book.Sheets Is Nothing OrElse book.Sheets.Count() = 0 Then
                Return Nothing
            End If
            Dim sheetNames As New ArrayList()
            ' Sheet names are added as they are, so the list order is the order in which the book
            ' enumerates its sheets.
            For Each sheet As C1.C1Excel.XLSheet In book.Sheets
                sheetNames.Add(sheet.Name)
            Next
            Return sheetNames
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' The columns must be added before the rows, because FillRows writes by column index into the
    ''' columns that AddHeaderColumns creates. Any exception from loading or filling, such as
    ''' DataTable rejecting a duplicate column name when two header cells hold the same text,
    ''' discards the partial table and returns Nothing.
    ''' </summary>
    Friend Function LoadSheetTable(ByVal fileName As String, ByVal sheetName As String) As DataTable
        Dim table As New DataTable
        Dim book As New C1.C1Excel.C1XLBook
        Try
            book.Load(fileName)
            AddHeaderColumns(table, book, sheetName)
            FillRows(table, book, sheetName)
        Catch ex As Exception
            Return Nothing
        End Try
        Return table
    End Function
    ''' <summary>
    ''' Names one DataTable column for each sheet column from the cell in sheet row 0, then appends
    ''' the status columns. An unknown sheet name, or a sheet with no rows or columns, leaves the
    ''' table with no columns at all; FillRows uses the same test, so it then adds nothing either.
    ''' </summary>
    Private Sub AddHeaderColumns(ByVal table As DataTable, ByVal book As C1.C1Excel.C1XLBook, ByVal sheetName As String)
        If book Is Nothing Then Exit Sub
        If table Is Nothing Then Exit Sub
        Dim sheet As C1.C1Excel.XLSheet = book.Sheets(sheetName)
        If sheet Is Nothing OrElse sheet.Rows.Count <= 0 OrElse sheet.Columns.Count <= 0 Then Exit Sub
        Dim columnPrefix As String = StringTable.GetString(88079)
        Dim icnt As Integer = 0
        ' The loop reads the column count from sheet.Columns, but each name comes from position
        ' icnt in row 0, so table column n always matches sheet column n.
        For Each column As C1.C1Excel.XLColumn In sheet.Columns
            Dim value As Object = sheet.Item(0, icnt).Value
            If TypeOf value Is String Then
                table.Columns.Add(CStr(value), GetType(String))
            Else
                table.Columns.Add(columnPrefix & icnt.ToString, GetType(String))
            End If
            icnt += 1
        Next
        ' The status columns go after all sheet columns, so sheet data keeps indexes 0 to n-1 and
        ' the status columns are reached by name only.
        AddStatusColumns(table)
    End Sub
    ''' <summary>
    ''' Adds four typed columns that the import methods use per row: a Boolean success flag and a
    ''' String message, both written by SetImportResult, and an AppSettings column that LinkRecords
    ''' fills and reads back in its second pass. A fourth column of type Integer is also added.
    ''' </summary>
    Private Sub AddStatusColumns(ByVal table As DataTable)
        If table Is Nothing Then Exit Sub
        table.Columns.Add(StringTable.GetString(88086), GetType(Boolean))
        table.Columns.Add(StringTable.GetString(88113), GetType(String))
        table.Columns.Add(StringTable.GetString(88126), GetType(AppSettings))
        table.Columns.Add(StringTable.GetString(88139), GetType(Integer))
    End Sub
    ''' <summary>
    ''' Copies every sheet row, row 0 included, into a new DataRow as text. Cells that are Nothing
    ''' or DBNull are skipped and stay DBNull, and the later TypeOf String tests read those as "no
    ''' value".
    ''' </summary>
    Private Sub FillRows(ByVal table As DataTable, ByVal book As C1.C1Excel.C1XLBook, ByVal sheetName As String)
        If book Is Nothing Then Exit Sub
        If table Is Nothing Then Exit Sub
        Dim sheet As C1.C1Excel.XLSheet = book.Sheets(sheetName)
        If sheet Is Nothing OrElse sheet.Rows.Count <= 0 OrElse sheet.Columns.Count <= 0 Then Exit Sub
        Dim ic As Integer = 0
        Dim ir As Integer = 0
        For Each sheetRow As C1.C1Excel.XLRow In sheet.Rows
            Dim newRow As DataRow = table.NewRow
            For Each column As C1.C1Excel.XLColumn In sheet.Columns
                ' ir and ic are zero-based sheet coordinates. ic restarts at 0 for each row, so
                ' the cell in column ic goes into table column ic.
                Dim value As Object = sheet.Item(ir, ic).Value
                If Not value Is Nothing AndAlso Not IsDBNull(value) Then
                    ' Every branch stores CStr of the value, so Date and Double cells become their
                    ' culture-formatted text. Consumers therefore re-parse dates and numbers from
                    ' strings.
                    If TypeOf value Is String Then
                        newRow(ic) = CStr(value)
                    ElseIf TypeOf value Is Date Then
                        newRow(ic) = CStr(value)
                    ElseIf TypeOf value Is Double Then
                        newRow(ic) = CStr(value)
                    Else
                        newRow(ic) = CStr(value)
                    End If


                End If
                ic += 1
            Next
            table.Rows.Add(newRow)
            ic = 0
            ir += 1
        Next
    End Sub
    ''' <summary>
    ''' columnMap holds one-based sheet positions keyed by a field name. The value at map position p
    ''' is read from row(p - 1), so a mapped position of 1 reads table column 0. A missing key, a
    ''' position of zero or less, or a null row all give Nothing.
    ''' </summary>
    Private Function GetCellValue(ByVal row As DataRow, ByVal key As String, _
                                                       ByVal columnMap As Dictionary(Of String, Integer)) As Object
        If row Is Nothing OrElse columnMap.ContainsKey(key) = False Then Return Nothing
        Dim ie As Integer = columnMap(key)
        If ie <= 0 Then Return Nothing
        Return row(ie - 1)

    End Function
    ''' <summary>
    ''' Same lookup as GetCellValue, but Nothing and DBNull both become "" and any other value
    ''' becomes its ToString text.
    ''' </summary>
    Private Function GetCellText(ByVal row As DataRow, ByVal key As String, _
                                                       ByVal columnMap As Dictionary(Of String, Integer)) As String
        If row Is Nothing Then Return ""
        Dim value As Object = GetCellValue(row, key, columnMap)
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return value.ToString
    End Function
    ''' <summary>
    ''' Writes the success flag and message into the two status columns that AddStatusColumns
    ''' created by the same string-table names. A row from a table without those columns makes the
    ''' indexer throw.
    ''' </summary>
    Private Sub SetImportResult(ByVal row As DataRow, ByVal isImported As Boolean, ByVal errorText As String)
        If row Is Nothing Then Exit Sub
        row(StringTable.GetString(88086)) = isImported
        row(StringTable.GetString(88113)) = errorText
    End Sub
    ''' <summary>
    ''' Starts a Teacher in New status, registered today, with zero total and paid amounts, then
    ''' copies each mapped cell that holds a String. An empty cell stays DBNull and leaves that
    ''' property at its default. The result is never Nothing for a non-null row.
    ''' </summary>
    Private Function CreateTeacher(ByVal row As DataRow, ByVal columnMap As Dictionary(Of String, Integer)) As Teacher
        If row Is Nothing Then Return Nothing
        Dim newTeacher As New Teacher With {.Status = Teacher.TeacherStatus.[New], _
                                             .RegisteredDate = Today(), _
                                             .TotalAmount = 0, _
                                             .PaidAmount = 0}
        With newTeacher
            Dim value As Object = GetCellValue(row, StringTable.GetString(88335), columnMap)
            If TypeOf value Is String Then .Code = CStr(value)
            value = GetCellValue(row, StringTable.GetString(88356), columnMap)
            If TypeOf value Is String Then .ItemName = CStr(value)
            value = GetCellValue(row, StringTable.GetString(88375), columnMap)
            If TypeOf value Is String Then .Name = CStr(value)
            value = GetCellValue(row, StringTable.GetString(89365), columnMap)
            If TypeOf value Is String Then .Category = CStr(value)
            value = GetCellValue(row, StringTable.GetString(89404), columnMap)
            If TypeOf value Is String Then .Address = CStr(value)
            value = GetCellValue(row, StringTable.GetString(89433), columnMap)
            If TypeOf value Is String Then .Contact = CStr(value)
            value = GetCellValue(row, StringTable.GetString(89462), columnMap)
            If TypeOf value Is String Then .Manager = CStr(value)
            value = GetCellValue(row, StringTable.GetString(89471), columnMap)
            If TypeOf value Is String Then .Phone = CStr(value)
            value = GetCellValue(row, StringTable.GetString(89500), columnMap)
            If TypeOf value Is String Then .Email = CStr(value)
            value = GetCellValue(row, StringTable.GetString(89531), columnMap)
            If TypeOf value Is String Then .ContractDateText = CStr(value)
            value = GetCellValue(row, StringTable.GetString(89546), columnMap)
            If TypeOf value Is String Then .Memo = CStr(value)
            value = GetCellValue(row, StringTable.GetString(89557), columnMap)
            ' The date cell is first parsed as date text and accepted only for years 1901 through
            ' 2099. Otherwise it is read as an OLE Automation serial, so a cell holding 45000 is
            ' taken as that many days from the OA epoch. Text that parses as a date outside that
            ' year range and is not a number leaves InspectionDate unset.
            If Not value Is Nothing AndAlso Not IsDBNull(value) Then
                Dim dtmp As Date
                If Date.TryParse(CStr(value), dtmp) = True AndAlso dtmp.Year > 1900 AndAlso dtmp.Year < 2100 Then
                    .InspectionDate = dtmp
                Else
                    Dim dec As Double
                    If Double.TryParse(CStr(value), dec) Then
                        .InspectionDate = DateTime.FromOADate(dec)
                    End If
                End If
            End If
        End With
        Return newTeacher
    End Function
    ''' <summary>
    ''' Builds an active AppSettings registered today from the mapped cells, including the first and
    ''' second slot fields. A field is set only when its cell holds a String.
    ''' </summary>
    Private Function CreateAppSettings(ByVal row As DataRow, ByVal columnMap As Dictionary(Of String, Integer)) As AppSettings
        If row Is Nothing Then Return Nothing
        Dim account As New AppSettings With {.IsActive = True, _
                                             .RegisteredDate = Today()}
        With account
            Dim value As Object = GetCellValue(row, StringTable.GetString(88375), columnMap)
            If TypeOf value Is String Then .Name = CStr(value)
            value = GetCellValue(row, StringTable.GetString(89365), columnMap)
            If TypeOf value Is String Then .Category = CStr(value)
            value = GetCellValue(row, StringTable.GetString(89404), columnMap)
            If TypeOf value Is String Then .Address = CStr(value)
            value = GetCellValue(row, StringTable.GetString(89433), columnMap)
            If TypeOf value Is String Then .Contact = CStr(value)
            value = GetCellValue(row, StringTable.GetString(89462), columnMap)
            If TypeOf value Is String Then .Manager = CStr(value)
            value = GetCellValue(row, StringTable.GetString(89471), columnMap)
            If TypeOf value Is String Then .Phone = CStr(value)
            value = GetCellValue(row, StringTable.GetString(89500), columnMap)
            If TypeOf value Is String Then .Email = CStr(value)
            value = GetCellValue(row, StringTable.GetString(89546), columnMap)
            If TypeOf value Is String Then .Memo = CStr(value)
            value = GetCellValue(row, StringTable.GetString(89630), columnMap)
            If TypeOf value Is String Then .FirstCode = CStr(value)
            value = GetCellValue(row, StringTable.GetString(89671), columnMap)
            If TypeOf value Is String Then .FirstItemName = CStr(value)
            value = GetCellValue(row, StringTable.GetString(89710), columnMap)
            If TypeOf value Is String Then .FirstPartner = CStr(value)
            value = GetCellValue(row, StringTable.GetString(89759), columnMap)
            If TypeOf value Is String Then .FirstStartText = CStr(value)
            value = GetCellValue(row, StringTable.GetString(89808), columnMap)
            If TypeOf value Is String Then .FirstEndText = CStr(value)
            value = GetCellValue(row, StringTable.GetString(89849), columnMap)
            If TypeOf value Is String Then .SecondCode = CStr(value)
            value = GetCellValue(row, StringTable.GetString(89890), columnMap)
            If TypeOf value Is String Then .SecondItemName = CStr(value)
            value = GetCellValue(row, StringTable.GetString(89929), columnMap)
            If TypeOf value Is String Then .SecondPartner = CStr(value)
            value = GetCellValue(row, StringTable.GetString(89978), columnMap)
            If TypeOf value Is String Then .SecondStartText = CStr(value)
            value = GetCellValue(row, StringTable.GetString(90027), columnMap)
            If TypeOf value Is String Then .SecondEndText = CStr(value)
        End With
        Return account
    End Function
    ''' <summary>
    ''' Builds a Student with New status, not deleted, active and registered today. Code and
    ''' ItemName come from text cells, and StartDate uses the same parse order as InspectionDate in
    ''' CreateTeacher: date text in years 1901 to 2099 first, then an OA serial.
    ''' </summary>
    Private Function CreateStudent(ByVal row As DataRow, ByVal columnMap As Dictionary(Of String, Integer)) As Student
        If row Is Nothing Then Return Nothing
        Dim newStudent As New Student With {.Status = Student.EnrollmentStatus.[New], _
                                             .IsDeleted = False, _
                                             .IsActive = True, _
                                             .RegisteredDate = Today()}
        With newStudent
            Dim value As Object = GetCellValue(row, StringTable.GetString(88335), columnMap)
            If TypeOf value Is String Then .Code = CStr(value)
            value = GetCellValue(row, StringTable.GetString(88356), columnMap)
            If TypeOf value Is String Then .ItemName = CStr(value)
            value = GetCellValue(row, StringTable.GetString(89582), columnMap)
            If Not value Is Nothing AndAlso Not IsDBNull(value) Then
                Dim dtmp As Date
                If Date.TryParse(CStr(value), dtmp) = True AndAlso dtmp.Year > 1900 AndAlso dtmp.Year < 2100 Then
                    .StartDate = dtmp
                Else
                    Dim dec As Double
                    If Double.TryParse(CStr(value), dec) Then
                        .StartDate = DateTime.FromOADate(dec)
                    End If
                End If
            End If
            value = GetCellValue(row, StringTable.GetString(89599), columnMap)
            ' IsNumeric accepts numeric text, and CInt then rounds to the nearest even integer on
            ' a tie, so "2.5" gives Period 2 and "3.5" gives 4.
            If Not value Is Nothing AndAlso Not IsDBNull(value) AndAlso IsNumeric(value) Then .Period = CInt(value)
            value = GetCellValue(row, StringTable.GetString(89606), columnMap)
            If Not value Is Nothing AndAlso Not IsDBNull(value) Then
                ' Text that passes the length check and parses as a Boolean ("true" or "false", in
                ' any case) sets IsSettled; any other text sets it to False. Tables built by
                ' LoadSheetTable hold only strings, so for them the Boolean branch never applies.
                If TypeOf value Is String AndAlso SelectionChecker.IsValidLength(CStr(value), 1) Then
                    Dim r As Boolean
                    If Boolean.TryParse(CStr(value), r) Then
                        .IsSettled = r
                    Else
                        .IsSettled = False
                    End If
                ElseIf TypeOf value Is Boolean Then
                    .IsSettled = CBool(value)
                End If
            End If
            value = GetCellValue(row, StringTable.GetString(89617), columnMap)
            If Not value Is Nothing AndAlso Not IsDBNull(value) Then
                If TypeOf value Is String AndAlso SelectionChecker.IsValidLength(CStr(value), 1) Then
                    ' The text is upper-cased before it is compared with the two groups of
                    ' string-table values. A value that matches neither group leaves Kind at its
                    ' default.
                    Dim ustr = CStr(value).ToUpper
                    If ustr = StringTable.GetString(91375) Or ustr = StringTable.GetString(91378) Or ustr = StringTable.GetString(91387) Or ustr = StringTable.GetString(91394) Or ustr = StringTable.GetString(91397) Then
                        .Kind = Student.ParticipantKind.Daily
                    ElseIf ustr = StringTable.GetString(91404) Or ustr = StringTable.GetString(91407) Or ustr = StringTable.GetString(91420) Or ustr = StringTable.GetString(91429) Or ustr = StringTable.GetString(91432) Then
                        .Kind = Student.ParticipantKind.Monthly
                    End If
                End If
            End If
        End With
        Return newStudent
    End Function
    ''' <summary>
    ''' Creates one Teacher per valid row, rejecting rows whose name is missing, whose normalized
    ''' name fails the length check, or whose name already exists in existingTeachers or earlier in
    ''' this batch. All accepted teachers are saved in one call after the loop. An empty or null
    ''' table returns Nothing before importedCount is reset, so the caller's value is left as it
    ''' was.
    ''' </summary>
    Friend Function ImportDetailRows(ByVal sheetTable As DataTable, ByVal columnMap As Dictionary(Of String, Integer), ByVal existingTeachers As TeacherCollection, ByVal skipFirstRow As Boolean, ByRef importedCount As Integer) As TeacherCollection
        If sheetTable Is Nothing OrElse sheetTable.Rows.Count <= 0 Then Return Nothing
        Dim newTeachers As New TeacherCollection
        importedCount = 0
        ' b1 starts False only when skipFirstRow is set. The first iteration then only flips it
        ' and skips the row, which drops the header row that FillRows copied into the table.
        Dim b1 As Boolean = True
        If skipFirstRow Then b1 = False
        For Each row As DataRow In sheetTable.Rows
            If b1 = False Then
                b1 = True
                Continue For
            End If
            Dim value As Object = GetCellValue(row, StringTable.GetString(88375), columnMap)
            If Not TypeOf value Is String OrElse SelectionChecker.IsValidLength(CStr(value), 1) = False Then
                SetImportResult(row, False, StringTable.GetString(91443))
                Continue For
            End If
            ' The normalized text is used only for the length check with 7; the Teacher still gets
            ' the raw cell text from CreateTeacher.
            Dim sCtrtNm As String = CommonHelpers.NormalizePhoneNumber(CStr(value))
            If SelectionChecker.IsValidLength(sCtrtNm, 7) = False Then
                SetImportResult(row, False, StringTable.GetString(91488))
                Continue For
            End If
            Dim parsedTeacher As Teacher = CreateTeacher(row, columnMap)
            If parsedTeacher Is Nothing Then
                SetImportResult(row, False, StringTable.GetString(91533))
                Continue For
            End If
            ' Checking newTeachers as well rejects duplicates inside the sheet: of two rows with
            ' the same name, the first is imported and the second is marked with the duplicate
            ' message.
            If existingTeachers.FindByName(parsedTeacher.Name) IsNot Nothing OrElse newTeachers.FindByName(parsedTeacher.Name) IsNot Nothing Then
                SetImportResult(row, False, StringTable.GetString(91586))
                Continue For
            End If
            ' importedCount and the success marks are set before the save, so they remain even
            ' when the save fails and the method returns Nothing.
            importedCount += 1
            SetImportResult(row, True, "")
            newTeachers.AddItem(parsedTeacher)
        Next
        Try
            newTeachers.Save(AppContext.AppDatabase.Connection)
        Catch ex As Exception
            LogModule.ShowError(ex, True)
            Return Nothing
        End Try
        Return newTeachers
    End Function
    ''' <summary>
    ''' Groups sheet rows into accounts keyed by name, attaching one new Student per row to a new or
    ''' existing AppSettings. Each row must carry an account name that passes the length checks with
    ''' 1 and 7, and a student code and item name. newCount counts rows that created an account not
    ''' seen before; linkedCount counts students attached.
    ''' </summary>
    Friend Function ImportHeaderRows(ByVal sheetTable As DataTable, ByVal columnMap As Dictionary(Of String, Integer), ByVal attendance As AttendanceService, ByVal existingAccounts As BatchFormFilter, ByVal skipFirstRow As Boolean, ByRef newCount As Integer, ByRef linkedCount As Integer) As BatchFormFilter
        If sheetTable Is Nothing OrElse sheetTable.Rows.Count <= 0 Then Return Nothing
        Dim newStudents As New AttendanceService
        Dim resultAccounts As New BatchFormFilter
        newCount = 0
        linkedCount = 0
        Dim b1 As Boolean = True
        If skipFirstRow Then b1 = False
        For Each row As DataRow In sheetTable.Rows
            If b1 = False Then
                b1 = True
                Continue For
            End If
            ' Both records are built before any validation. The messages set below distinguish an
            ' empty name from one that fails the length check with 7, and unlike the other import
            ' methods this check runs on the name without normalization.
            Dim parsedAccount As AppSettings = CreateAppSettings(row, columnMap)
            Dim parsedStudent As Student = CreateStudent(row, columnMap)
            If parsedAccount Is Nothing OrElse parsedStudent Is Nothing Then
                SetImportResult(row, False, StringTable.GetString(91641))
                Continue For
            End If
            If SelectionChecker.IsValidLength(parsedAccount.Name, 1) = False Then
                SetImportResult(row, False, StringTable.GetString(91708))
                Continue For
            End If
            If SelectionChecker.IsValidLength(parsedAccount.Name, 7) = False Then
                SetImportResult(row, False, StringTable.GetString(91767))
                Continue For
            End If
            If SelectionChecker.IsValidLength(parsedStudent.Code, 1) = False Then
                SetImportResult(row, False, StringTable.GetString(91826))
                Continue For
            End If
            If SelectionChecker.IsValidLength(parsedStudent.ItemName, 1) = False Then
                SetImportResult(row, False, StringTable.GetString(91863))
                Continue For
            End If
            Dim ckey As String = parsedAccount.Name

            ' Existing accounts are searched first, then those already collected in this batch.
            ' Later rows with the same name therefore attach to the same object, and only the
            ' first row that introduces a name increments newCount.
            Dim found As AppSettings = existingAccounts.FindByName(ckey)
            If found Is Nothing Then
                found = resultAccounts.FindByName(ckey)
            End If
            If Not found Is Nothing Then
                parsedAccount = found
            Else
                newCount += 1
            End If
            ' A code and item name pair already attached to the resolved account rejects the row;
            ' this covers both students loaded with an existing account and students added by
            ' earlier rows.
            If Not parsedAccount.Students.Find(parsedStudent.Code, parsedStudent.ItemName) Is Nothing Then
                SetImportResult(row, False, StringTable.GetString(91898))
                Continue For
            End If
            linkedCount += 1
            ' Found accounts are added to resultAccounts as well, so SaveChanges covers changes to
            ' existing accounts and not only new ones.
            resultAccounts.AddItem(parsedAccount)
            newStudents.AddItem(parsedStudent)
            parsedStudent.Owner = parsedAccount
            parsedAccount.AddStudent(parsedStudent)
            SetImportResult(row, True, "")
        Next
        ' Save errors here are logged and return Nothing, while rows keep the marks set in
        ' the loop.
        Try
            resultAccounts.SaveChanges(AppContext.AppDatabase.Connection, False)
        Catch ex As Exception
            LogModule.ShowError(ex, True)
            Return Nothing
        End Try
        Return resultAccounts
    End Function
    ''' <summary>
    ''' Processes each row according to its status cell: load rows create teachers, reload rows
    ''' attach a new student to an account, and unload rows write the row's student into the next
    ''' free slot of an account. A second pass then rejects account rows whose account ended with no
    ''' students, and the surviving accounts and the new teachers are saved. The out collections are
    ''' cleared first, so every early exit hands the caller Nothing; the counters are reset only
    ''' after the null checks pass.
    ''' </summary>
    Friend Sub LinkRecords(ByVal sheetTable As DataTable, ByVal columnMap As Dictionary(Of String, Integer), _
                                                ByVal attendance As AttendanceService, ByVal existingAccounts As BatchFormFilter, _
                                                ByVal existingTeachers As TeacherCollection, ByVal skipFirstRow As Boolean, _
                                                ByRef newCount As Integer, ByRef linkedCount As Integer, _
                                                ByRef loadCount As Integer, ByRef unloadCount As Integer, _
                                                ByRef resultAccountsOut As BatchFormFilter, ByRef resultTeachersOut As TeacherCollection)
        resultAccountsOut = Nothing
        resultTeachersOut = Nothing
        If sheetTable Is Nothing OrElse sheetTable.Rows.Count <= 0 Then Exit Sub
        If existingAccounts Is Nothing Then Exit Sub
        If existingTeachers Is Nothing Then Exit Sub
        If attendance Is Nothing Then Exit Sub
        Dim newStudents As New AttendanceService
        Dim resultAccounts As New BatchFormFilter
        Dim newTeachers As New TeacherCollection
        newCount = 0
        linkedCount = 0
        loadCount = 0
        unloadCount = 0
        Dim b1 As Boolean = True
        If skipFirstRow Then b1 = False
        For Each row As DataRow In sheetTable.Rows
            If b1 = False Then
                b1 = True
                Continue For
            End If
            Dim value As Object = GetCellValue(row, StringTable.GetString(88335), columnMap)
            If Not TypeOf value Is String OrElse SelectionChecker.IsValidLength(CStr(value), 1) = False Then
                SetImportResult(row, False, StringTable.GetString(91826))
                Continue For
            End If
            value = GetCellValue(row, StringTable.GetString(88356), columnMap)
            If Not TypeOf value Is String OrElse SelectionChecker.IsValidLength(CStr(value), 1) = False Then
                SetImportResult(row, False, StringTable.GetString(91863))
                Continue For
            End If
            value = GetCellValue(row, StringTable.GetString(88375), columnMap)
            If Not TypeOf value Is String OrElse SelectionChecker.IsValidLength(CStr(value), 1) = False Then
                SetImportResult(row, False, StringTable.GetString(91443))
                Continue For
            End If
            ' As in ImportDetailRows, the normalized name is only checked against 7 and is not
            ' stored.
            Dim sCtrtNm As String = CommonHelpers.NormalizePhoneNumber(CStr(value))
            If SelectionChecker.IsValidLength(sCtrtNm, 7) = False Then
                SetImportResult(row, False, StringTable.GetString(91488))
                Continue For
            End If
            Dim sStDt As String = ""
            value = GetCellValue(row, StringTable.GetString(88404), columnMap)
            If TypeOf value Is String Then
                sStDt = CStr(value)
            End If
            If SelectionChecker.IsValidLength(sStDt, 1) = False Then
                SetImportResult(row, False, StringTable.GetString(91953))
                Continue For
            Else
                ' The status text is upper-cased, trimmed and stripped of one string-table
                ' substring before matching. Spacing and case variants of a status keyword
                ' therefore fall into the same case, and an unrecognized status gets the same
                ' message as an empty one.
                sStDt = UCase(sStDt).Trim
                sStDt = sStDt.Replace(StringTable.GetString(55747), "")
            End If
            Dim canLoad As Boolean = False
            Dim canReload As Boolean = False
            Dim canUnload As Boolean = False
            Select Case sStDt
                Case StringTable.GetString(92068), StringTable.GetString(92071), StringTable.GetString(92086), StringTable.GetString(92097), StringTable.GetString(92118), StringTable.GetString(92127), StringTable.GetString(92138)
                    canLoad = True
                Case StringTable.GetString(92147), StringTable.GetString(92150), StringTable.GetString(92165), StringTable.GetString(92176), StringTable.GetString(92181), StringTable.GetString(92190), StringTable.GetString(92197)
                    canReload = True
                Case StringTable.GetString(92206), StringTable.GetString(92209), StringTable.GetString(92222), StringTable.GetString(92229), StringTable.GetString(92242), StringTable.GetString(92249)
                    canUnload = True
                Case Else
                    SetImportResult(row, False, StringTable.GetString(91953))
                    Continue For
            End Select
            ' Load rows take the teacher path only and never touch accounts or the AppSettings
            ' status column, so the second pass does not see them.
            If canLoad = True Then
                Dim parsedTeacher As Teacher = CreateTeacher(row, columnMap)
                If parsedTeacher Is Nothing Then
                    SetImportResult(row, False, StringTable.GetString(91533))
                    Continue For
                End If
                If existingTeachers.FindByName(parsedTeacher.Name) IsNot Nothing OrElse newTeachers.FindByName(parsedTeacher.Name) IsNot Nothing Then
                    SetImportResult(row, False, StringTable.GetString(92262))
                    Continue For
                End If
                loadCount += 1
                SetImportResult(row, True, "")
                newTeachers.AddItem(parsedTeacher)
            Else
                ' Reload and unload rows share account resolution: an existing account first, then
                ' one created by an earlier row, otherwise the parsed account, which counts as
                ' new.
                Dim parsedAccount As AppSettings = CreateAppSettings(row, columnMap)
                Dim parsedStudent As Student = CreateStudent(row, columnMap)
                Dim targetAccount As AppSettings = Nothing
                If parsedAccount Is Nothing OrElse parsedStudent Is Nothing Then
                    SetImportResult(row, False, StringTable.GetString(92305))
                    Continue For
                End If
                Dim cauk As String = parsedAccount.Name
                Dim found As AppSettings = existingAccounts.FindByName(cauk)
                If found Is Nothing Then
                    found = resultAccounts.FindByName(cauk)
                End If
                If Not found Is Nothing Then
                    targetAccount = found
                Else
                    targetAccount = parsedAccount
                    newCount += 1
                End If
                ' Every reload or unload row that gets this far stores its resolved account here,
                ' including rows rejected below. The second pass over the table relies on this
                ' column to find the accounts to save.
                row(StringTable.GetString(88126)) = targetAccount
                If canReload = True Then
                    If Not targetAccount.Students.Find(parsedStudent.Code, parsedStudent.ItemName) Is Nothing Then
                        SetImportResult(row, False, StringTable.GetString(91898))
                        Continue For
                    Else
                        linkedCount += 1
                        ' For an account that already existed or was built by an earlier row,
                        ' blank contact fields are filled from this row's data; an account first
                        ' created by this row already holds its own values.
                        If Not targetAccount Is parsedAccount Then FillMissingFields(parsedAccount, targetAccount)
                        resultAccounts.AddItem(targetAccount)
                        newStudents.AddItem(parsedStudent)
                        parsedStudent.Owner = targetAccount
                        targetAccount.AddStudent(parsedStudent)
                        SetImportResult(row, True, "")
                    End If
                Else
                    With targetAccount
                        ' Unload rows add no Student to the account; they only record code, item,
                        ' partner and times in a slot. HasConflict rejects the row first, and
                        ' stage 4 rejects it with its own message.
                        If .HasConflict(parsedStudent.Code, parsedStudent.ItemName) = True Then
                            SetImportResult(row, False, StringTable.GetString(92372))
                            Continue For
                        End If
                        Dim stage As Byte = .GetStage()
                        If stage = 4 Then
                            SetImportResult(row, False, StringTable.GetString(92431))
                            Continue For
                        End If

                        Dim csPrtncCo As String = ""
                        Dim csStm As String = ""
                        Dim csEtm As String = ""

                        value = GetCellValue(row, StringTable.GetString(90068), columnMap)
                        If TypeOf value Is String Then csPrtncCo = CStr(value)
                        value = GetCellValue(row, StringTable.GetString(90097), columnMap)
                        If TypeOf value Is String Then csStm = CStr(value)
                        value = GetCellValue(row, StringTable.GetString(90126), columnMap)
                        If TypeOf value Is String Then csEtm = CStr(value)
                        ' The stage picks the slot to write: 1 fills First, 2 fills Second, 3
                        ' fills Third, and each marks the account modified. Any other stage except
                        ' 4 writes no slot, yet the row still counts in unloadCount and is marked
                        ' as a success.
                        Select Case stage
                            Case 1
                                .FirstCode = parsedStudent.Code
                                .FirstItemName = parsedStudent.ItemName
                                .FirstPartner = csPrtncCo
                                .FirstStartText = csStm
                                .FirstEndText = csEtm
                                DirectCast(targetAccount, IEditable(Of AppSettings)).MarkModified()
                            Case 2
                                .SecondCode = parsedStudent.Code
                                .SecondItemName = parsedStudent.ItemName
                                .SecondPartner = csPrtncCo
                                .SecondStartText = csStm
                                .SecondEndText = csEtm
                                DirectCast(targetAccount, IEditable(Of AppSettings)).MarkModified()
                            Case 3
                                .ThirdCode = parsedStudent.Code
                                .ThirdItemName = parsedStudent.ItemName
                                .ThirdPartner = csPrtncCo
                                .ThirdStartText = csStm
                                .ThirdEndText = csEtm
                                DirectCast(targetAccount, IEditable(Of AppSettings)).MarkModified()
                        End Select
                        unloadCount += 1
                        If Not targetAccount Is parsedAccount Then FillMissingFields(parsedAccount, targetAccount)
                        resultAccounts.AddItem(targetAccount)
                        SetImportResult(row, True, "")
                    End With
                End If
            End If
        Next
        ' Second pass over all rows that stored an account. A row whose account has no students is
        ' marked failed and takes one off unloadCount even if it was counted as a reload. A new
        ' account is queued in emptyAccounts so it comes off newCount. Accounts that still have
        ' students are kept only when the batch entry under that name is the same object.
        Dim emptyAccounts As New BatchFormFilter
        Dim keptAccounts As New BatchFormFilter
        For Each crow As DataRow In sheetTable.Rows
            Dim cvalue As Object = crow.Item(StringTable.GetString(88126))
            If Not TypeOf cvalue Is AppSettings Then Continue For
            Dim co As AppSettings = DirectCast(cvalue, AppSettings)
            If co.Students Is Nothing OrElse co.Students.Count <= 0 Then
                SetImportResult(crow, False, StringTable.GetString(92492))
                unloadCount -= 1
                If existingAccounts.FindByName(co.Name) Is Nothing Then emptyAccounts.AddItem(co)
            ElseIf resultAccounts.FindByName(co.Name) Is co Then
                keptAccounts.AddItem(co)
            End If
        Next
        ' Replacing resultAccounts means only kept accounts are saved. An empty account, such as a
        ' new one that received only unload rows, is dropped from the save.
        resultAccounts = keptAccounts


        ' Subtracting one per queued empty-account row can take the counts below zero, so both are
        ' clamped to 0. Example: a new account with one unload row gives newCount 1 and
        ' unloadCount 1 in the loop, and 0 and 0 after this pass.
        newCount -= emptyAccounts.Count
        If newCount < 0 Then newCount = 0
        If unloadCount < 0 Then unloadCount = 0

        ' Both saves share one Try, so if the account save throws, the teacher save is skipped.
        ' The error is logged, and the out parameters are still assigned below, holding the
        ' in-memory collections.
        Try
            resultAccounts.SaveChanges(AppContext.AppDatabase.Connection, True)
            newTeachers.Save(AppContext.AppDatabase.Connection)
        Catch ex As Exception
            LogModule.ShowError(ex, True)
        End Try
        resultAccountsOut = resultAccounts
        resultTeachersOut = newTeachers
    End Sub
    ''' <summary>
    ''' Copies Address, Contact, Manager, Email, Phone and Memo from source only where the target's
    ''' value is null, empty or whitespace, and marks the target modified for each copied field,
    ''' even when the source value is blank too. Name and the slot fields are never touched.
    ''' </summary>
    Private Sub FillMissingFields(ByVal source As AppSettings, _
                                                 ByVal target As AppSettings)
        With target
            If String.IsNullOrWhiteSpace(.Address) = True Then
                .Address = source.Address
                DirectCast(target, IEditable(Of AppSettings)).MarkModified()
            End If
            If String.IsNullOrWhiteSpace(.Contact) = True Then
                .Contact = source.Contact
                DirectCast(target, IEditable(Of AppSettings)).MarkModified()
            End If
            If String.IsNullOrWhiteSpace(.Manager) = True Then
                .Manager = source.Manager
                DirectCast(target, IEditable(Of AppSettings)).MarkModified()
            End If
            If String.IsNullOrWhiteSpace(.Email) = True Then
                .Email = source.Email
                DirectCast(target, IEditable(Of AppSettings)).MarkModified()
            End If
            If String.IsNullOrWhiteSpace(.Phone) = True Then
                .Phone = source.Phone
                DirectCast(target, IEditable(Of AppSettings)).MarkModified()
            End If
            If String.IsNullOrWhiteSpace(.Memo) = True Then
                .Memo = source.Memo
                DirectCast(target, IEditable(Of AppSettings)).MarkModified()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Module-level maps from field name to one-based sheet position, read by GetCellValue as
    ''' column position minus one. AttachItemsToHeaders rebuilds both on every call, and
    ''' GetHeaderText and the one-argument CreateAppSettings and CreateStudent read them directly,
    ''' so those helpers only work after InitHeaderMap and InitItemMap have run.
    ''' </summary>
    Private headerColumnMap As Dictionary(Of String, Integer)
    Private Sub InitHeaderMap()
        headerColumnMap = New Dictionary(Of String, Integer)()
        headerColumnMap.Add(StringTable.GetString(48196), 1)
        headerColumnMap.Add(StringTable.GetString(92561), 2)
        headerColumnMap.Add(StringTable.GetString(92574), 4)
        headerColumnMap.Add(StringTable.GetString(92583), 5)
        headerColumnMap.Add(StringTable.GetString(92594), 6)
        headerColumnMap.Add(StringTable.GetString(92611), 9)
    End Sub

    Private itemColumnMap As Dictionary(Of String, Integer)
    Private Sub InitItemMap()
        itemColumnMap = New Dictionary(Of String, Integer)()
        ' Positions here are also read through GetCellValue, so the same one-based rule applies to
        ' the item sheet as to the header sheet.
        itemColumnMap.Add(StringTable.GetString(92628), 0)
        itemColumnMap.Add(StringTable.GetString(92635), 1)
        itemColumnMap.Add(StringTable.GetString(14668), 2)
        itemColumnMap.Add(StringTable.GetString(14679), 3)
        itemColumnMap.Add(StringTable.GetString(92652), 4)
    End Sub

    ''' <summary>
    ''' Pairs two tables: every header row with a positive number becomes an AppSettings, and each
    ''' item row whose number column equals that header number becomes a Student attached to it. All
    ''' accounts are saved in one call with no exception handling, so save errors reach the caller.
    ''' </summary>
    Friend Sub AttachItemsToHeaders(ByVal headerTable As DataTable, ByVal itemTable As DataTable)
        InitHeaderMap()
        InitItemMap()
        If headerTable Is Nothing OrElse itemTable Is Nothing Then Exit Sub
        Dim accounts As New BatchFormFilter
        For Each headerRow As DataRow In headerTable.Rows
            ' GetCellInteger gives -1 for empty or non-integer cells, so header rows without a
            ' whole number, such as a title row or "12.0", are skipped.
            Dim headerNo As Integer = GetCellInteger(headerRow, StringTable.GetString(48196), headerColumnMap)
            If headerNo <= 0 Then Continue For
            Dim headerName As String = GetHeaderText(headerRow, StringTable.GetString(92561))
            ' Names are deduplicated only within this call: a second header row with the same name
            ' is skipped along with its items. An empty name skips the check entirely, and
            ' accounts already in the database are not consulted.
            If SelectionChecker.IsValidLength(headerName, 1) Then
                If Not accounts.FindByName(headerName) Is Nothing Then Continue For
            End If
            Dim account As AppSettings = CreateAppSettings(headerRow)
            If account Is Nothing Then Continue For
            ' The whole item table is scanned once per header, so the work grows with headers
            ' times items. An item row whose number matches no header is never imported.
            For Each itemRow As DataRow In itemTable.Rows
                If GetCellInteger(itemRow, StringTable.GetString(92635), itemColumnMap) = headerNo Then
                    Dim item As Student = CreateStudent(itemRow)
                    If Not item Is Nothing Then
                        account.AddStudent(item)
                        item.Owner = account
                    End If
                End If
            Next
            accounts.AddItem(account)
        Next
        accounts.SaveChanges(AppContext.AppDatabase.Connection, False)
    End Sub
    ''' <summary>
    ''' Parses the mapped cell's text with Integer.TryParse and returns -1 for a null row, an
    ''' unmapped key, DBNull or text that is not an integer. Surrounding spaces are accepted, so " 5
    ''' " gives 5 and "007" gives 7.
    ''' </summary>
    Private Function GetCellInteger(ByVal row As DataRow, ByVal key As String, _
                                                       ByVal columnMap As Dictionary(Of String, Integer)) As Integer
        If row Is Nothing Then Return -1
        Dim value As Object = GetCellValue(row, key, columnMap)
        If value Is Nothing OrElse IsDBNull(value) Then Return -1
        Dim i As Integer = -1
        If Integer.TryParse(value.ToString, i) Then Return i
        Return -1
    End Function
    ''' <summary>
    ''' Reads through headerColumnMap only, returning "" for unmapped, null or DBNull cells.
    ''' </summary>
    Private Function GetHeaderText(ByVal row As DataRow, ByVal key As String) As String
        If row Is Nothing Then Return ""
        Dim value As Object = GetCellValue(row, key, headerColumnMap)
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return value.ToString
    End Function
    ''' <summary>
    ''' Header-sheet variant that reads headerColumnMap. When the phone cell holds text, Phone
    ''' receives a fixed string-table value rather than the cell's own content.
    ''' </summary>
    Private Function CreateAppSettings(ByVal row As DataRow) As AppSettings
        If row Is Nothing Then Return Nothing
        Dim account As New AppSettings With {.IsActive = True, _
                                             .RegisteredDate = Today()}
        With account
            Dim value As Object = GetCellValue(row, StringTable.GetString(92561), headerColumnMap)
            If TypeOf value Is String Then account.Name = CStr(value)
            value = GetCellValue(row, StringTable.GetString(92574), headerColumnMap)
            If TypeOf value Is String Then account.Manager = CStr(value)
            value = GetCellValue(row, StringTable.GetString(92583), headerColumnMap)
            If TypeOf value Is String Then account.Memo = CStr(value)
            value = GetCellValue(row, StringTable.GetString(92594), headerColumnMap)
            If TypeOf value Is String Then account.Address = CStr(value)
            value = GetCellValue(row, StringTable.GetString(92611), headerColumnMap)
            If TypeOf value Is String Then account.Phone = StringTable.GetString(92659)
        End With
        Return account
    End Function
    ''' <summary>
    ''' Item-sheet variant that reads itemColumnMap. Unlike the two-argument CreateStudent,
    ''' StartDate is read only as an OA serial number, so a cell holding date text leaves StartDate
    ''' unset.
    ''' </summary>
    Private Function CreateStudent(ByVal row As DataRow) As Student
        If row Is Nothing Then Return Nothing
        Dim newStudent As New Student With {.Status = Student.EnrollmentStatus.[New], _
                                             .IsDeleted = False, _
                                             .IsActive = True, _
                                             .RegisteredDate = Today()}
        With newStudent
            Dim value As Object = GetCellValue(row, StringTable.GetString(14668), itemColumnMap)
            If TypeOf value Is String Then .Code = CStr(value)
            value = GetCellValue(row, StringTable.GetString(14679), itemColumnMap)
            If TypeOf value Is String Then .ItemName = CStr(value)

            value = GetCellValue(row, StringTable.GetString(92652), itemColumnMap)
            If Not value Is Nothing AndAlso Not IsDBNull(value) Then
                Dim dec As Double
                If Double.TryParse(CStr(value), dec) Then
                    .StartDate = DateTime.FromOADate(dec)
                End If
            End If
        End With
        Return newStudent
    End Function


End Module
