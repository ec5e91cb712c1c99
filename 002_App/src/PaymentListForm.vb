' A Windows form that lists payment-related rows in a FlexGrid, opens a billing window for a
' right-clicked row, exports the grid to a spreadsheet file and prints the collection list through
' a C1 report. On load it attaches one CheckedChanged handler to every radio button, builds or
' reuses cached data services on AppContext.AppDatabase.DataCache, and preloads accounts, batches,
' balances and payments. The day radio buttons set ReportCounter, and the report-type radio
' buttons decide which list builder ReportDispatch calls. Every builder clears the grid to its
' header row and stores each account as the row's UserData, which the right-click handler and the
' printer then read.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Public Class PaymentListForm

    Friend Shared DefaultInstance As PaymentListForm
    ''' <summary>
    ''' Gates ReportStatusChange: it is False during Form_Load so CheckedChanged events raised while
    ''' setting up are ignored, and the handler itself clears it while running and sets it again at
    ''' the end.
    ''' </summary>
    Dim isLoaded As Boolean = False
    ''' <summary>
    ''' Set only by the SaveFileDialog FileOk handler; SaveCSV resets it before showing the dialog
    ''' and writes a file only when it is True afterwards.
    ''' </summary>
    Dim FileIsForSaving As Boolean = False

    'Variables for the reports
    Dim ReportCounter As Byte = 9

    Private _detailBinder As DetailBinder
    Private _detailRecordSet As DetailRecordSet
    Private _reportFilter As ReportFilter
    Private _columnLayout As ColumnLayout
    Private _balanceStatement As BalanceStatement
    Private _paymentTransaction As PaymentTransaction
    Private repository As AttendanceService
    Private _batchFilter As BatchFormFilter
    Private BindingHelper As DateValidator
    Private groupLoader As TeacherCollection

    Friend Shared _pendingRows As Collection = Nothing

    ''' <summary>
    ''' Shared by every radio button through AttachRadioHandlers, so it runs for both the day
    ''' buttons and the report-type buttons. It bolds the button that became checked and un-bolds
    ''' the one that was cleared, then re-derives ReportCounter from whichever day button is
    ''' checked.
    ''' </summary>
    Private Sub ReportStatusChange(ByVal sender As Object, ByVal e As System.EventArgs)
        'THIS CODE IS FOR ALL RADIO CONTROLS THAT AFFECT HOW THE LIST WILL BE CREATED
        If Not TypeOf sender Is RadioButton Then
            Exit Sub
        End If
        If isLoaded = False Then Exit Sub
        ' Cleared for the rest of the handler so that any CheckedChanged raised while it runs is
        ' ignored; it is set back to True at the end.
        isLoaded = False

        Dim rb As RadioButton
        rb = DirectCast(sender, RadioButton)
        If rb.Checked Then

            rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)

        Else

            rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular)


        End If
        Dim Unrecognized As Boolean = False
        ' Select Case True takes the first checked day button. Monday gives 0 and Sunday gives 6,
        ' and All Days gives 8, which the builders read as "no day filter". If no day button is
        ' checked, ReportCounter keeps its previous value; that is the initial 9 until a day is
        ' chosen.
        Select Case True
            Case RadioButtonMonday.Checked
                ReportCounter = 0
            Case RadioButtonTuesday.Checked
                ReportCounter = 1
            Case RadioButtonWednesday.Checked
                ReportCounter = 2
            Case RadioButtonThursday.Checked
                ReportCounter = 3
            Case RadioButtonFriday.Checked
                ReportCounter = 4
            Case RadioButtonSaturday.Checked
                ReportCounter = 5
            Case RadioButtonSunday.Checked
                ReportCounter = 6
            Case RadioButtonAllDays.Checked
                ReportCounter = 8
            Case Else
                Unrecognized = True
        End Select


        ' The post-dated-cheques checkbox is shown only while the collected-payments list type is
        ' selected.
        If rb.Checked = True Then
            If rb Is RadioButtonSetup Then
                CheckBoxCreatePDCs.Visible = False
            ElseIf rb Is RadioButtonCollected Then
                CheckBoxCreatePDCs.Visible = True
            End If
        End If

        isLoaded = True
    End Sub

    ''' <summary>
    ''' Chooses the list builder from the report-type radio buttons. Only one builder runs because
    ''' Select Case True stops at the first checked button. The print button is hidden here and
    ''' shown again only by CreateCollectionsList, so printing is offered just for that list.
    ''' </summary>
    Private Sub ReportDispatch()
        ' A ReportCounter above 8 means no day was chosen. Each builder also returns early on such
        ' a value, so after this message the grid is left as it was.
        If ReportCounter > 8 Then
            MsgBox("This option has not been selected", MsgBoxStyle.Critical, "Payment Lists")
        End If
        ButtonPrintReport.Visible = False

        Select Case True
            Case RadioButtonRegFee.Checked
                Create_2BeCollected_ReportLists_by_Day(ReportCounter)
            Case RadioButtonSetup.Checked
                Create_PaymentHistory_ReportLists_by_Day(ReportCounter)
            Case RadioButtonCollected.Checked
                CreateCollectionsList()
        End Select

    End Sub

    Private Sub GenerateCSVReportButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SaveCSV()
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    Private Sub ButtonGenerateList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonGenerateList.Click
        ReportDispatch()
    End Sub

    Private Sub C1FlexGridToBeCollected_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles C1FlexGridToBeCollected.AfterEdit

    End Sub

    ''' <summary>
    ''' Only a right-click on a data row acts. Row 0 is the grid's header row, which every builder
    ''' keeps by setting Rows.Count to 1, and MouseRow gives -1 off the rows. The row's UserData is
    ''' the AppSettings account set by the builders; rows without one are ignored.
    ''' </summary>
    Private Sub C1FlexGridToBeCollected_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles C1FlexGridToBeCollected.MouseClick
        'Open the billing window for the row clicked upon

        If e.Button <> Windows.Forms.MouseButtons.Right Then Exit Sub
        '
        Dim flexgrid As C1FlexGrid = DirectCast(sender, C1FlexGrid)
        Dim clickedrow As Integer = flexgrid.MouseRow
        If clickedrow <= 0 Then Exit Sub
        '
        Dim lastcat As AppSettings = TryCast(flexgrid.Rows(clickedrow).UserData, AppSettings)
        If lastcat Is Nothing Then Exit Sub

        Dim LastCategoryRegistrationFeeList As New BillingForm
        LastCategoryRegistrationFeeList.Settings = lastcat
        ' The billing window opens modally, so the list is not rebuilt here and may show outdated
        ' values after billing changes.
        LastCategoryRegistrationFeeList.ShowDialog()

    End Sub


    ''' <summary>
    ''' Writes the grid to the chosen file in Excel format, exactly as displayed, including
    ''' hidden-column state. Cancelling the dialog leaves FileIsForSaving False, so nothing is
    ''' written.
    ''' </summary>
    Private Sub SaveCSV()

        FileIsForSaving = False
        Dim dr As DialogResult = Me.SaveFileDialog1.ShowDialog()

        If FileIsForSaving AndAlso dr = DialogResult.OK Then

            Dim filename As String = SaveFileDialog1.FileName

            C1FlexGridToBeCollected.SaveExcel(filename, "Sheet1", FileFlags.AsDisplayed)

        End If

    End Sub


    Private Sub SaveFileDialog1_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SaveFileDialog1.FileOk

        FileIsForSaving = True

    End Sub
    'THE FOLLOWING FUNCTIONS CREATE THE SPECIFIC REPORTS
    Private Sub Create_2BeCollected_ReportLists_by_Day(ByVal dayno As Byte)

        Dim rowcount As Integer
        Dim accounts As BatchFormFilter
        Dim firstRow As Boolean
        Dim lastRow, newRow As Row
        Dim rowsByKey As Collection
        Dim mark As AttendanceMark
        Dim count As Integer

        If dayno > 8 Then Exit Sub

        accounts = _batchFilter
        ' With dayno 8 the whole batch filter is used unfiltered; otherwise only that day's
        ' accounts are kept. LoadDay is called in both cases before reading schedules.
        If dayno <> 8 Then accounts = _batchFilter.FilterByDay(dayno)
        accounts = accounts.FilterByBranch(AppContext.CurrentUser)
        accounts.LoadDay(dayno)
        rowcount = 1

        With C1FlexGridToBeCollected
            .Redraw = False
            .Rows.Count = 1
            .Cols("ActualObligatedFee").Visible = False
            .Cols("ObligatedFeeCollection").Visible = False
            For Each account As AppSettings In accounts
                mark = account.Schedule.GetLastPayment(dayno)
                ' Accounts with no last payment for this day are left out, and rowcount is not
                ' advanced for them.
                If mark Is Nothing Then Continue For
                newRow = .Rows.Add
                newRow("Actual Paid Till") = mark.PaidTill.ToShortDateString
                newRow.UserData = account
                newRow("No.") = rowcount
                If mark.Tutor IsNot Nothing Then newRow("Fee Obligated") = mark.Tutor.Name
                newRow("Is Registration Fee?") = account.IsEnrollmentFee(False)
                firstRow = True
                rowsByKey = New Collection
                lastRow = Nothing
                For Each enrolledStudent As Student In account.Students
                    count = 0
                    If enrolledStudent.Assignments IsNot Nothing Then count = enrolledStudent.Assignments.GetOutstanding().Count
                    ' Students without outstanding assignments get no row. If none qualify, the
                    ' account keeps only its first row with an empty Student cell, but rowcount
                    ' still advances.
                    If count <= 0 Then Continue For
                    If Not firstRow Then newRow = .Rows.Add
                    lastRow = newRow
                    newRow.UserData = account
                    ' The Collection is keyed by student ID as text, so the same student appearing
                    ' twice in one account would raise an error on Add.
                    rowsByKey.Add(newRow, CStr(enrolledStudent.ID))
                    ' For example, a student with 3 outstanding assignments shows as "Name (3)",
                    ' while a count of 1 shows the name alone.
                    If count > 1 Then
                        newRow("Student") = enrolledStudent.Name & " (" & count & ")"
                    Else
                        newRow("Student") = enrolledStudent.Name
                    End If
                    newRow("No.") = rowcount
                    firstRow = False
                Next
                rowcount = rowcount + 1
            Next
            .Redraw = True
            .Visible = True
        End With

    End Sub
    ''' <summary>
    ''' Builds the same row layout as the to-be-collected list. The difference is that accounts pass
    ''' through FilterPending instead of the branch filter, so the rows follow pending accounts for
    ''' the chosen day.
    ''' </summary>
    Private Sub Create_PaymentHistory_ReportLists_by_Day(ByVal dayno As Byte)

        Dim rowcount As Integer
        Dim accounts As BatchFormFilter
        Dim firstRow As Boolean
        Dim lastRow, newRow As Row
        Dim rowsByKey As Collection
        Dim mark As AttendanceMark
        Dim count As Integer

        If dayno > 8 Then Exit Sub

        accounts = _batchFilter
        If dayno <> 8 Then accounts = _batchFilter.FilterByDay(dayno)
        accounts = accounts.FilterPending()
        accounts.LoadDay(dayno)
        rowcount = 1

        With C1FlexGridToBeCollected
            .Redraw = False
            .Rows.Count = 1
            .Cols("ActualObligatedFee").Visible = False
            .Cols("ObligatedFeeCollection").Visible = False
            For Each account As AppSettings In accounts
                mark = account.Schedule.GetLastPayment(dayno)
                If mark Is Nothing Then Continue For
                newRow = .Rows.Add
                newRow("Actual Paid Till") = mark.PaidTill.ToShortDateString
                newRow.UserData = account
                newRow("No.") = rowcount
                If mark.Tutor IsNot Nothing Then newRow("Fee Obligated") = mark.Tutor.Name
                newRow("Is Registration Fee?") = account.IsEnrollmentFee(False)
                firstRow = True
                rowsByKey = New Collection
                lastRow = Nothing
                For Each enrolledStudent As Student In account.Students
                    count = 0
                    If enrolledStudent.Assignments IsNot Nothing Then count = enrolledStudent.Assignments.GetOutstanding().Count
                    If count <= 0 Then Continue For
                    If Not firstRow Then newRow = .Rows.Add
                    lastRow = newRow
                    newRow.UserData = account
                    rowsByKey.Add(newRow, CStr(enrolledStudent.ID))
                    If count > 1 Then
                        newRow("Student") = enrolledStudent.Name & " (" & count & ")"
                    Else
                        newRow("Student") = enrolledStudent.Name
                    End If
                    newRow("No.") = rowcount
                    firstRow = False
                Next
                rowcount = rowcount + 1
            Next
            .Redraw = True
            .Visible = True
        End With

    End Sub
    ''' <summary>
    ''' Builds the collection list for the chosen day or for all days (8), showing the two fee
    ''' columns the other lists hide. Each active account with lessons gets exactly one row, with
    ''' student names joined into one cell, a registration status in "Amount Due", and invoice
    ''' amounts whose overdue entries are painted red.
    ''' </summary>
    Private Sub CreateCollectionsList()
        'Creates the collection list
        Dim rowcount As Integer = 0
        Dim pdcrows As New Collection

        Dim rowNumber As Integer
        Dim accounts As BatchFormFilter
        Dim accountStatement As BalanceStatement
        Dim accountLayout As ColumnLayout
        Dim isActive, isComplete As Boolean
        Dim status As String
        Dim registrationDue, returning, reRegistration As Boolean
        Dim paidCount, lessonCount As Integer
        Dim lastRow, newRow As Row
        Dim names As String
        Dim mark As AttendanceMark
        Dim cell As CellRange

        If ReportCounter > 8 Then Exit Sub

        With C1FlexGridToBeCollected
            If ReportCounter >= 0 And ReportCounter < 8 Then
                LabelStatus.Text = "Payments to be collected on " & AppContext.DayNames(ReportCounter)
            Else
                LabelStatus.Text = "Payments to be collected"
            End If
            .Redraw = False
            .Rows.Count = 1
            .Cols("ObligatedFeeCollection").Visible = True
            .Cols("ActualObligatedFee").Visible = True
            rowNumber = 1
            Dim createPdcs As Boolean = CheckBoxCreatePDCs.Checked And Not AppContext.RememberUser
            Dim ListOfCustomerRecord As New ArrayList

            'Create the list to work with by selecting the proper list
            Dim source As BatchFormFilter = _batchFilter
            If ReportCounter < 8 Then source = _batchFilter.FilterByDay(ReportCounter)
            ' GetCollectionList receives ReportCounter too, so it gets 8 when the source is
            ' unfiltered.
            accounts = source.GetCollectionList(ReportCounter)

            For Each account As AppSettings In accounts
                accountStatement = account.Statement
                accountLayout = account.Layout
                ' The layout is applied to the account's statement before anything is read, so
                ' invoices later taken from account.Layout reflect that statement.
                If accountLayout IsNot Nothing Then accountLayout.Apply(accountStatement)
                isActive = account.Enrollment.IsActive()
                If Not isActive Then Continue For

                status = ""
                registrationDue = account.Schedule.IsRegistrationDue()
                returning = account.Schedule.IsReturning()
                ' Re-registration means a registration is due for a returning student. A plain
                ' registration is due without returning, and the branches below tell the two apart
                ' by paidCount.
                reRegistration = registrationDue And returning
                If registrationDue Or reRegistration Then
                    paidCount = 0
                    Try
                        ' If counting fails, status holds a warning and the account is listed with
                        ' it, skipping the paidCount rules below.
                        paidCount = account.Schedule.CountRegistrationsPaid(AppContext.AppDatabase.Connection, AppContext.Codes.ID)
                    Catch ex As Exception
                        'inform the user that the registration payments could not be counted
                        status = "PLEASE DO A POPULATION ON THE ALL_STUDENT_CREDITS REPORT"
                    End Try
                    If status.Length > 0 Then
                        'keep the warning and list the account
                    ElseIf registrationDue And Not reRegistration Then
                        status = "REGISTRATION FEE DUE"
                        ' For a new registration, fewer than 4 counted payments drop the account
                        ' from the list. Exactly 4 keeps "REGISTRATION FEE DUE", and 5 or more
                        ' shows "DO NOT REFUND".
                        If paidCount < 4 Then Continue For
                        If paidCount > 4 Then status = "DO NOT REFUND"
                    ElseIf reRegistration Then
                        status = "RE-REGISTRATION DUE"
                        ' For re-registration, below 4 keeps "RE-REGISTRATION DUE", exactly 4
                        ' gives the discounted message, and for example 5 skips the first If and
                        ' gets the double-payment message.
                        If paidCount = 4 Then status = "DISCOUNTED RE-REGISTRATION PAID (BUT NO CLASS FEES)"
                        If paidCount > 4 Then status = "DOUBLE PAYMENT....PLEASE REFUND ONE OF THEM"
                    End If
                End If

                isComplete = account.Enrollment.IsComplete()
                ' isActive is always True here because inactive accounts were skipped above, so
                ' every listed account must have at least one lesson.
                If isActive Then
                    lessonCount = account.Enrollment.LessonCount()
                    If lessonCount <= 0 Then Continue For
                End If

                'Create the row
                newRow = .Rows.Add
                ' GetLastPayment is called without a day here, unlike the per-day lists; an
                ' account with no payment still gets a row reading "No payment".
                mark = account.Schedule.GetLastPayment()
                If mark IsNot Nothing Then
                    newRow("Actual Paid Till") = mark.PaidTill.ToShortDateString
                    If mark.Tutor IsNot Nothing Then newRow("Fee Obligated") = mark.Tutor.Name
                Else
                    newRow("Actual Paid Till") = "No payment"
                End If
                newRow.UserData = account
                newRow("No.") = rowNumber
                newRow("Is Registration Fee?") = account.IsEnrollmentFee(False)
                newRow("Amount Due") = status
                names = account.Students.GetNames()
                ' With more than one student, the last two characters of the joined names are
                ' dropped; a single name is used unchanged.
                If account.Students.Count > 1 Then names = Strings.Left(names, names.Length - 2)
                newRow("Student") = names

                lastRow = Nothing
                ' Without a layout the row stays with its fee cells empty, and Continue For also
                ' skips the rowNumber increment, so the next account's row gets the same "No.".
                If account.Layout Is Nothing Then Continue For
                ' Each invoice writes into the same two cells, so the last invoice before the end
                ' or before a Nothing entry decides the values. A red colour set by an earlier
                ' overdue invoice stays even if the last one is not overdue.
                For Each bill As Invoice In account.Layout.GetInvoices(True)
                    If bill Is Nothing Then Exit For
                    newRow("ObligatedFeeCollection") = bill.Amount
                    If bill.IsOverdue() Then
                        cell = .GetCellRange(newRow.Index, .Cols("ObligatedFeeCollection").Index)
                        cell.StyleNew.ForeColor = System.Drawing.Color.Red
                    End If
                    newRow("ActualObligatedFee") = bill.ActualFee
                Next

                rowNumber = rowNumber + 1
            Next

            .Visible = True
            .Redraw = True
        End With
        ButtonPrintReport.Visible = True

    End Sub
    ''' <summary>
    ''' Returns a cell's text by column index, or an empty string when the row is missing, the index
    ''' is negative or the cell is empty; a non-empty format string applies VB Format to the value.
    ''' </summary>
    Private Function ReportListCell(ByVal rw As Row, ByVal colname As Integer, Optional ByVal formatstring As String = "") As String
        If rw Is Nothing Then Return ""
        If colname < 0 Then Return ""
        If rw(colname) Is Nothing Then Return ""
        If formatstring.Length > 0 Then
            Return Format(rw(colname), formatstring)
        End If
        Return CStr(rw(colname))
    End Function
    ''' <summary>
    ''' Same as the index overload but by column name; a Nothing or empty name returns an empty
    ''' string instead of looking up a column.
    ''' </summary>
    Private Function ReportListCell(ByVal rw As Row, ByVal colname As String, Optional ByVal formatstring As String = "") As String
        If rw Is Nothing Then Return ""
        If colname Is Nothing Then Return ""
        If colname.Length <= 0 Then Return ""
        If rw(colname) Is Nothing Then Return ""
        If formatstring.Length > 0 Then
            Return Format(rw(colname), formatstring)
        End If
        Return CStr(rw(colname))
    End Function

    ''' <summary>
    ''' Returns the text in row 0 of the column, the header cell, only when it is a String;
    ''' otherwise returns an empty string.
    ''' </summary>
    Private Function ReportListSortCell(ByVal col As Column) As String
        If col Is Nothing Then Return ""
        If col(0) Is Nothing Then Return ""
        If Not TypeOf col(0) Is String Then Return ""
        Return CStr(col(0))
    End Function

    ''' <summary>
    ''' Copies every visible data row of the grid into a DataTable and renders it with the report
    ''' definition loaded by LoadReportFile, then shows it in a modal preview. The report's column
    ''' names differ from the grid's: ReferenceNumber takes "Actual Paid Till", LastName takes "Fee
    ''' Obligated", FirstName takes "Is Registration Fee?" and Balance takes "Student".
    ''' </summary>
    Private Sub PrintClassList()

        'Variables for the reports
        Dim rowx As System.Data.DataRow
        Dim reportTable As New System.Data.DataTable
        Dim preview As PrintPreviewForm
        Dim dayText As String


        'The recordset columns used below
        Dim trch As DataColumn = reportTable.Columns.Add("ReferenceNumber", GetType(String))
        reportTable.Columns.Add("LastName", GetType(String))
        Dim trde As DataColumn = reportTable.Columns.Add("FirstName", GetType(String))
        Dim trtc As DataColumn = reportTable.Columns.Add("Balance", GetType(String))
        Dim tric As DataColumn = reportTable.Columns.Add("AmountDue", GetType(String))
        Dim trap As DataColumn = reportTable.Columns.Add("DateObligated", GetType(DateTime))
        reportTable.Columns.Add("PrefixStudentName", GetType(String))

        Dim aadf As DataColumn = reportTable.Columns.Add("ActualObligatedFee", GetType(Single))

        'Sets up student information for printing
        For Each rw As Row In C1FlexGridToBeCollected.Rows
            ' Index 0 is the grid's header row; rows hidden in the grid are not printed.
            If rw.Index <= 0 Then Continue For
            If Not rw.Visible Then Continue For
            rowx = reportTable.NewRow()
            rowx("ReferenceNumber") = rw("Actual Paid Till")
            rowx("LastName") = rw("Fee Obligated")
            rowx("FirstName") = rw("Is Registration Fee?")
            rowx("Balance") = rw("Student")
            rowx("AmountDue") = rw("Amount Due")
            ' An empty DateObligated cell is not copied, because the report's date column refuses
            ' Nothing; the printed date is then blank.
            If rw("DateObligated") IsNot Nothing Then rowx("DateObligated") = rw("DateObligated")
            rowx("PrefixStudentName") = rw("PrefixStudentName")
            ' An empty fee cell becomes 0.0, because the column is typed Single.
            If rw("ActualObligatedFee") Is Nothing Then
                rowx("ActualObligatedFee") = 0.0
            Else
                rowx("ActualObligatedFee") = rw("ActualObligatedFee")
            End If
            reportTable.Rows.Add(rowx)
        Next

        ' The outer handler covers creating the preview, loading the definition and setting
        ' fields, and shows one fixed message. The inner one covers rendering and preview and
        ' shows the inner exception's message when there is one.
        Try
            preview = New PrintPreviewForm
            LoadReportFile()
            C1Report1.DataSource.Recordset = reportTable
            C1Report1.Fields("CompanyName").Text = AppContext.Configuration.Company.Name.ToString()
            dayText = ""
            ' Values 0 to 7 print the day name from AppContext.DayNames; 8 or anything else prints
            ' "All Days".
            If ReportCounter >= 0 And ReportCounter < 8 Then
                dayText = AppContext.DayNames(ReportCounter)
            Else
                dayText = "All Days"
            End If
            C1Report1.Sections(C1.Win.C1Report.SectionTypeEnum.PageHeader).Fields("fldDay").Text = dayText
            C1Report1.Sections(C1.Win.C1Report.SectionTypeEnum.PageHeader).Fields("fldDatabase").Text = AppContext.AppDatabase.Name
            Try
                C1Report1.Render()
                preview.PrintPreview.Document = C1Report1.Document
                Dim result As DialogResult = preview.ShowDialog()
            Catch ex As Exception
                MsgBox(If(ex.InnerException IsNot Nothing, ex.InnerException.Message, ex.Message))
            End Try
        Catch ex As Exception
            MsgBox("The report could not be created.", MsgBoxStyle.Critical, "Report")
        End Try

    End Sub

    Private Sub LoadReportFile()

        Dim rn As String
        ' The normal definition file is looked up in a "reports" folder under the application's
        ' directory.
        rn = My.Application.Info.DirectoryPath & "\reports\rpt_classAllstudentpayments.xml"
        ' ShowWarnings switches to a developer's demo definition file where the machine has it. Both
        ' files must contain a report named rpt_ClassAllStudentPayments.
        Dim demoPath As String = "C:\Documents and Settings\All Users\Documents\jasper data\reports\rpt_ClassAllStudentPaymentDemo.xml"
        If AppContext.ShowWarnings AndAlso IO.File.Exists(demoPath) Then
            rn = demoPath
        End If
        C1Report1.Load(rn, "rpt_ClassAllStudentPayments")
    End Sub

    ''' <summary>
    ''' onlyone is always True, so the report prints only while the collected-payments list type is
    ''' selected.
    ''' </summary>
    Private Sub ButtonPrintReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrintReport.Click
        Dim onlyone As Boolean = True
        If onlyone = RadioButtonCollected.Checked Then

            PrintClassList()

        End If

    End Sub

#Region "Reports List Management"

    ''' <summary>
    ''' Creates the repository, teacher collection and date validator only when the shared DataCache
    ''' lacks them, so later openings of the form reuse the same instances. The batch filter is
    ''' created fresh from the repository for each form. This must run before LoadReportData, which
    ''' uses all four fields.
    ''' </summary>
    Private Sub InitializeLists()
        If AppContext.AppDatabase.DataCache.repository Is Nothing Then AppContext.AppDatabase.DataCache.repository = New AttendanceService(AppContext.AppDatabase.Connection)
        If AppContext.AppDatabase.DataCache.groupLoader Is Nothing Then AppContext.AppDatabase.DataCache.groupLoader = New TeacherCollection(AppContext.AppDatabase.Connection, -1)
        If AppContext.AppDatabase.DataCache.BindingHelper Is Nothing Then AppContext.AppDatabase.DataCache.BindingHelper = New DateValidator()
        repository = AppContext.AppDatabase.DataCache.repository
        _batchFilter = repository.CreateBatchFilter()
        BindingHelper = AppContext.AppDatabase.DataCache.BindingHelper
        groupLoader = AppContext.AppDatabase.DataCache.groupLoader
    End Sub

    ''' <summary>
    ''' The order matters: each Load call on the repository or batch filter comes before the object
    ''' that is filled from it. Lessons load before the binders receive the service, batches before
    ''' the column layout is filled, balances before the balance statement, and payments before the
    ''' payment transaction.
    ''' </summary>
    Private Sub LoadReportData()
        'Creates the class instances that build the reports in memory
        _detailBinder = New DetailBinder(AppContext.AppDatabase.Connection, AppContext.Codes.ID)
        _detailRecordSet = New DetailRecordSet(AppContext.AppDatabase.Connection, AppContext.Codes.ID)
        repository.LoadLessons()
        _detailBinder.SetService(repository)
        _detailRecordSet.SetService(repository)
        _detailBinder.SetTeachers(groupLoader)
        _detailRecordSet.SetTeachers(groupLoader)
        _batchFilter.LoadAccounts()
        BindingHelper.Load(AppContext.AppDatabase.Connection, AppContext.Codes)
        _columnLayout = New ColumnLayout(AppContext.AppDatabase.Connection, AppContext.Codes.ID)
        _batchFilter.LoadBatches()
        ' The balance statement below is filled with this same column layout, so the layout must
        ' be filled from the batches first.
        _columnLayout.Fill(_batchFilter)
        _balanceStatement = New BalanceStatement(AppContext.AppDatabase.Connection, AppContext.Codes.ID)
        _batchFilter.LoadBalances()
        _balanceStatement.FillAccounts(_batchFilter)
        _balanceStatement.FillLayout(_columnLayout)
        _paymentTransaction = New PaymentTransaction(AppContext.AppDatabase.Connection, AppContext.Codes.ID)
        repository.LoadPayments()
        _paymentTransaction.Fill(repository)
    End Sub

#End Region

    ''' <summary>
    ''' Walks the whole control tree recursively and uses any String Tag as that control's help
    ''' text; controls whose Tag is not a String are left without one.
    ''' </summary>
    Private Sub SetHelpStrings(ByVal ctl As Control)
        If ctl Is Nothing Then Exit Sub
        If ctl.Tag IsNot Nothing AndAlso TypeOf ctl.Tag Is String Then HelpProvider1.SetHelpString(ctl, CStr(ctl.Tag))
        For Each child As Control In ctl.Controls
            SetHelpStrings(child)
        Next
    End Sub

    Private Sub HookRadioButtons()
        AttachRadioHandlers(Me)
    End Sub

    ''' <summary>
    ''' Recursion stops at a radio button, since radio buttons hold no child controls; every radio
    ''' button anywhere on the form gets ReportStatusChange.
    ''' </summary>
    Private Sub AttachRadioHandlers(ByVal ctl As Control)
        If ctl Is Nothing Then Exit Sub
        If TypeOf ctl Is RadioButton Then
            Dim rb As RadioButton = DirectCast(ctl, RadioButton)
            AddHandler rb.CheckedChanged, AddressOf ReportStatusChange
        Else
            For Each child As Control In ctl.Controls
                AttachRadioHandlers(child)
            Next
        End If
    End Sub

    Private Sub PaymentListForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Closing the form shows the main window's side panel again.
        MainForm2.Instance.ShowSidePanel()
    End Sub

    Private Sub PaymentListForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Kept False until all data is loaded, so CheckedChanged events raised while handlers are
        ' being attached or controls set up do not reach ReportStatusChange.
        isLoaded = False
        HookRadioButtons()
        SetHelpStrings(Me)
        InitializeLists()
        LoadReportData()
        isLoaded = True
    End Sub
End Class
