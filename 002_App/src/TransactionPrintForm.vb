' Builds a course list report for one account and either previews it, prints it or exports its
' pages. The print buttons run PrintCourseList. It picks a collection status from the radio
' buttons and turns the account, its invoices, their ledger lines and its selected students into
' DataTables. It then loads the report layout from XML, binds the tables to the report and its
' nested subreports, and renders. CurrentAccount must be set before the form is shown, since Load
' throws without it. SavedTransaction or _useAllTransactions turn off status filtering and lock
' the selection group. The preview checkbox is saved on closing and restored on load.
Imports System.ComponentModel

Public Class TransactionPrintForm

    Friend CurrentAccount As AppSettings
    Friend CurrentInvoice As Invoice
    ''' <summary>
    ''' When set, these invoices are printed instead of CurrentAccount.Transactions, and every
    ''' invoice is included whatever its collection status.
    ''' </summary>
    Friend SavedTransaction As ColumnLayout
    Friend CurrentBalance As BalanceStatement
    ''' <summary>
    ''' When True, the status filter is skipped and the radio-button group is disabled on load.
    ''' </summary>
    Friend _useAllTransactions As Boolean = False
    Friend _today As DateTime = Today
    Friend CurrentTeacher As Teacher
    Private _dateFrom As DateTime
    Private _dateTo As DateTime
    Private _weekStart As DateTime
    Private _weekEnd As DateTime
    Private _monthStart As DateTime
    Private _monthEnd As DateTime
    Private _yearStart As DateTime
    Private _yearEnd As DateTime
    Private _grid As New C1.Win.C1FlexGrid.C1FlexGrid()
    Private dateColumn As C1.Win.C1FlexGrid.Column
    ''' <summary>
    ''' Set False at the start of the Load handler and True once it has finished.
    ''' </summary>
    Private suspendToggle As Boolean
    Private _headerTables(7) As C1.C1PrintDocument.RenderTable
    Private _bodyTables(7) As C1.C1PrintDocument.RenderTable
    Private _currentTable As C1.C1PrintDocument.RenderTable
    Private _detailBinder As DetailBinder
    Private _detailRecords As DetailRecordSet
    Private itemLoader As CategoryList
    Private typeLoader As ChangeEventArgs
    Private groupLoader As TeacherCollection
    Private repository As AttendanceService
    Private _calendar As CalendarModel
    Private _invoiceBuilder As InvoiceBuilder

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click

        Me.Close()

    End Sub

    Private Sub ButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click

        ' False renders the report, then shows the preview if the checkbox is ticked, or otherwise
        ' sends it straight to the printer.
        PrintCourseList(False)

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' True exports the rendered pages through PrintDispatcher; the preview still opens if the
        ' checkbox is ticked, but nothing is sent to the printer directly.
        PrintCourseList(True)

    End Sub

    ''' <summary>
    ''' Order matters here: the data tables are built first, LoadReport replaces the report
    ''' definition, and only then are recordsets and field texts bound, followed by Render and
    ''' output.
    ''' </summary>
    Private Sub PrintCourseList(ByVal Print As Boolean)

        Dim UseCurrentTransaction As Boolean = False
        ' ToBeCollected is the fallback when no radio button is checked.
        Dim enReportType As Invoice.CollectionStatus = Invoice.CollectionStatus.ToBeCollected
        Dim SetTransaction As Boolean = False

        If RadioButtonToBeCollected.Checked = True Then
            enReportType = Invoice.CollectionStatus.ToBeCollected
        ElseIf RadioButtonCollected.Checked = True Then
            enReportType = Invoice.CollectionStatus.Collected
        ElseIf RadioButtonAll.Checked = True Then
            ' "All" keeps enReportType at ToBeCollected, but SetTransaction makes both table
            ' builders ignore the status.
            SetTransaction = True
        End If

        ' A saved invoice set or the all-transactions flag overrides whatever radio button is
        ' checked.
        If _useAllTransactions OrElse (Not SavedTransaction Is Nothing) Then SetTransaction = True

        Try

            Cursor = Cursors.WaitCursor

            Dim tmpTransaction As ColumnLayout

            If SavedTransaction Is Nothing Then tmpTransaction = CurrentAccount.Transactions _
            Else tmpTransaction = SavedTransaction

            'Fetch Course Option
            Dim dataSource As DataTable = AccountTable(CurrentAccount)

            ' Both tables come from the same invoices with the same filter, so every detail row
            ' belongs to an invoice that also has a course row.
            Dim courseOptions As DataTable = CourseTable(tmpTransaction, enReportType, SetTransaction)
            Dim courseDetail As DataTable = CourseDetailTable(tmpTransaction, enReportType, SetTransaction)

            ' True keeps only students whose status is Selected.
            Dim recCourse As DataTable = StudentTable(CurrentAccount.Students, True)

            ' Must run before the bindings below, because loading a definition replaces the
            ' report's fields and data sources.
            LoadReport()

            ' setting recordsource
            C1Report1.DataSource.Recordset = dataSource

            ' With no selected students, the student subreport and the detail section are hidden
            ' instead of printing empty.
            If recCourse.Rows.Count > 0 Then
                C1Report1.Fields("Subreport").Subreport.DataSource.Recordset = recCourse
                C1Report1.Fields("Subreport").Text = ("List of Course Available for " & CStr(CurrentAccount.AccountId) & "'s registration")
            Else
                C1Report1.Fields("Subreport").Subreport.DataSource.Recordset = Nothing
                C1Report1.Fields("Subreport").Visible = False
                C1Report1.Fields("DetailSection").Visible = False
            End If

            'adjust fields
            courseOptions.DefaultView.Sort = "Name ASC"
            ' The report reads the sorted DataView, not the table, so rows come out in name order.
            Dim dtView As DataView = courseOptions.DefaultView
            C1Report1.Fields("Subreport2").Subreport.DataSource.Recordset = dtView

            C1Report1.Fields("Subreport2").Text = ("List of Course Available for " & CStr(CurrentAccount.AccountId) & "'s registration")

            'Sorting the course description alphabetically in the track subreport
            courseDetail.DefaultView.Sort = "TrackName ASC, Schedule DESC"
            dtView = courseDetail.DefaultView
            ' TrackReport is nested inside Subreport2. It receives every ledger line, sorted by
            ' track name and then newest schedule first.
            C1Report1.Fields("Subreport2").Subreport.Fields("TrackReport").Subreport.DataSource.Recordset = dtView

            C1Report1.Fields("AdditionalCost").Text = AppContext.Configuration.Fees.AdditionalCost.ToString()
            C1Report1.Fields("Members").Text = AppContext.Configuration.Profile.Members.ToString()
            C1Report1.Fields("Guests").Text = AppContext.Configuration.Profile.Guests.ToString()

            ' Render errors are reported (inner message preferred) but not rethrown, so the
            ' preview and print steps still run on whatever document exists.
            Try
                C1Report1.Render()
            Catch ex As Exception
                Dim result1 As MsgBoxResult = MsgBox(If(ex.InnerException IsNot Nothing, ex.InnerException.Message, ex.Message))
            End Try

            My.Forms.PrintPreviewForm.PrintPreview.Document = C1Report1.Document

            Cursor = Cursors.Arrow
            If Print Then PrintDispatcher.ExportPages(My.Forms.PrintPreviewForm.PrintPreview.Pages, False)

            ' Ticked shows the dialog in both modes. Unticked with Print False prints directly.
            ' Unticked with Print True only exports.
            If CheckBoxPrintPreview.Checked Then
                Dim result As DialogResult = My.Forms.PrintPreviewForm.ShowDialog()
            ElseIf Not Print Then
                Dim printed As Boolean = My.Forms.PrintPreviewForm.PrintPreview.Print()
            End If

            ' Disposing the default instance makes the next My.Forms access create a fresh preview
            ' form.
            My.Forms.PrintPreviewForm.Dispose()

        Catch ex As Exception
            ' Any other failure ends with this generic message; the Finally block restores the
            ' cursor either way.
            MsgBox("There was an error while attempting to print the Course List. Please contact Mellerel Software Support.",
                               MsgBoxStyle.Critical, "Printing Of Course List Error")
        Finally
            Cursor = Cursors.Arrow
        End Try

    End Sub

    ''' <summary>
    ''' Returns a one-row table for the account, or a table with columns but no rows when the
    ''' account is Nothing.
    ''' </summary>
    Private Function AccountTable(ByVal prtTrn As AppSettings) As DataTable
        Dim returnTable As New DataTable()

        Dim col1 As DataColumn = returnTable.Columns.Add("TranId", GetType(Int32))
        returnTable.Columns.Add("TotalCost", GetType(String))
        Dim col3 As DataColumn = returnTable.Columns.Add("Fees", GetType(String))
        Dim col4 As DataColumn = returnTable.Columns.Add("Discounts", GetType(String))
        Dim col5 As DataColumn = returnTable.Columns.Add("NotCollected", GetType(String))

        If Not prtTrn Is Nothing Then

            With prtTrn
                Dim dRow As DataRow = returnTable.NewRow

                dRow("TranId") = .AccountId
                ' Fees, Discounts and Misc land in string columns, so the report receives them as
                ' text.
                dRow("TotalCost") = .GetTotalCost(True)
                dRow("Fees") = .Fees
                dRow("Discounts") = .Discounts
                dRow("NotCollected") = .Misc
                returnTable.Rows.Add(dRow)
            End With

        End If

        Return returnTable

    End Function

    ''' <summary>
    ''' IsDebit True disables the status filter. Invoices that are Nothing or have no detail lines
    ''' are always skipped.
    ''' </summary>
    Private Function CourseTable(ByVal Trn As ColumnLayout, ByVal status As Invoice.CollectionStatus, ByVal IsDebit As Boolean) As DataTable

        Dim returnTable As New DataTable()

        returnTable.Columns.Add("TranCourseId", GetType(Int32))
        Dim col2 As DataColumn = returnTable.Columns.Add("AccountId", GetType(Int32))
        Dim col3 As DataColumn = returnTable.Columns.Add("CourseDate", GetType(DateTime))
        Dim col4 As DataColumn = returnTable.Columns.Add("Name", GetType(String))
        returnTable.Columns.Add("CourseFees", GetType(Decimal))
        Dim col6 As DataColumn = returnTable.Columns.Add("Total", GetType(String))
        Dim col7 As DataColumn = returnTable.Columns.Add("Balance", GetType(String))
        Dim col8 As DataColumn = returnTable.Columns.Add("Quantity", GetType(Decimal))

        If Not Trn Is Nothing AndAlso Trn.Count <> 0 Then

            For Each CoptCo As Invoice In Trn

                If CoptCo Is Nothing OrElse CoptCo.Details Is Nothing OrElse CoptCo.Details.Count = 0 Then Continue For

                If Not IsDebit Then
                    If CoptCo.Status <> status Then Continue For
                End If

                Dim dRow As DataRow = returnTable.NewRow

                dRow("TranCourseId") = CoptCo.Id
                dRow("AccountId") = CoptCo.AccountId
                dRow("CourseDate") = CoptCo.Schedule
                dRow("Name") = CoptCo.GetCourseName()
                dRow("CourseFees") = CoptCo.GetFees()

                Dim decTotal As Decimal = CoptCo.Total
                Dim strTotal As String = ""

                ' Zero or negative totals print blank. For example, 125.5 becomes "$125.50" under
                ' an en-US culture, while 0 gives "".
                If decTotal > 0 Then strTotal = decTotal.ToString("c")

                dRow("Total") = strTotal

                Dim decBalance As Decimal = CoptCo.Balance
                Dim strBalance As String = ""

                If decBalance > 0 Then strBalance = decBalance.ToString("c")

                dRow("Balance") = strBalance
                dRow("Quantity") = CoptCo.GetQuantity()

                returnTable.Rows.Add(dRow)

            Next

            ' Only affects the default view; PrintCourseList sets the same sort again before
            ' binding.
            returnTable.DefaultView.Sort = "Name ASC"

        End If

        Return returnTable

    End Function

    ''' <summary>
    ''' Yields one row per ledger line of each qualifying invoice, using the same skip and status
    ''' rules as CourseTable.
    ''' </summary>
    Private Function CourseDetailTable(ByVal Trn As ColumnLayout, ByVal status As Invoice.CollectionStatus, ByVal bConsiderDebit As Boolean) As DataTable

        Dim returnTable As New DataTable()

        Dim col1 As DataColumn = returnTable.Columns.Add("CourseDetailId", GetType(Int32))
        Dim col2 As DataColumn = returnTable.Columns.Add("TrackName", GetType(String))
        Dim col3 As DataColumn = returnTable.Columns.Add("DetailTranId", GetType(Int32))
        Dim col4 As DataColumn = returnTable.Columns.Add("Schedule", GetType(DateTime))
        returnTable.Columns.Add("DetailFees", GetType(Decimal))
        Dim col6 As DataColumn = returnTable.Columns.Add("IsFixed", GetType(Byte))
        returnTable.Columns.Add("Count", GetType(Decimal))
        Dim col8 As DataColumn = returnTable.Columns.Add("DetailTotal", GetType(String))
        Dim col9 As DataColumn = returnTable.Columns.Add("DetailBalance", GetType(String))
        Dim col10 As DataColumn = returnTable.Columns.Add("StudentId", GetType(Decimal))

        If Not Trn Is Nothing AndAlso Trn.Count <> 0 Then

            For Each CoptCo As Invoice In Trn

                If CoptCo Is Nothing OrElse CoptCo.Details Is Nothing OrElse CoptCo.Details.Count = 0 Then Continue For

                If Not bConsiderDebit Then
                    If CoptCo.Status <> status Then Continue For
                End If

                For Each courseDetail As LedgerEntry In CoptCo.Details

                    Dim dRow As DataRow = returnTable.NewRow

                    dRow("CourseDetailId") = courseDetail.DetailId
                    Dim strMeeting As String = ""
                    ' The meeting name and two spaces are prefixed when present. For example,
                    ' meeting "Piano" and entry text "Level 1" give "Piano  Level 1".
                    If Not courseDetail.Meeting Is Nothing Then strMeeting = courseDetail.Meeting.Name & "  "
                    strMeeting = strMeeting & (courseDetail.ToString())
                    dRow("TrackName") = strMeeting
                    dRow("DetailTranId") = courseDetail.TransactionId
                    dRow("Schedule") = courseDetail.StartDate
                    dRow("DetailFees") = courseDetail.Fee
                    dRow("IsFixed") = courseDetail.IsFixed

                    Dim decTotal As Decimal = courseDetail.LineTotal
                    Dim strTotal As String = ""

                    If decTotal > 0 Then strTotal = decTotal.ToString("c")

                    dRow("DetailTotal") = strTotal

                    Dim decBalance As Decimal = courseDetail.LineBalance
                    Dim strBalance As String = ""

                    ' As with the totals, only positive balances are shown; zero or negative
                    ' values leave the cell blank.
                    If decBalance > 0 Then strBalance = decBalance.ToString("c")

                    dRow("DetailBalance") = strBalance
                    dRow("Count") = courseDetail.Quantity
                    dRow("StudentId") = courseDetail.StudentId

                    returnTable.Rows.Add(dRow)
                Next

            Next

        End If

        Return returnTable

    End Function

    ''' <summary>
    ''' Builds the name/id rows for the student subreport. With SelectedOnly True, students in any
    ''' other enrollment status are dropped.
    ''' </summary>
    Private Function StudentTable(ByVal students As IEnumerable(Of Student), ByVal SelectedOnly As Boolean) As DataTable

        Dim returnTable As New DataTable()

        Dim col1 As DataColumn = returnTable.Columns.Add("StudentName", GetType(String))
        returnTable.Columns.Add("TranCourseId", GetType(Int32))

        ' Count on an IEnumerable is the LINQ extension, which may walk the sequence once before
        ' the loop walks it again.
        If Not students Is Nothing AndAlso students.Count <> 0 Then

            For Each stu As Student In students

                If stu Is Nothing Then Continue For

                If SelectedOnly = True And stu.Status <> Student.EnrollmentStatus.Selected Then Continue For

                Dim dRow As DataRow = returnTable.NewRow

                dRow("StudentName") = stu.FullName
                dRow("TranCourseId") = stu.Id

                returnTable.Rows.Add(dRow)

            Next

        End If

        Return returnTable

    End Function

    Private Sub LoadReport()
        ' The default path is beside the executable. With ShowWarnings on, the relative path is
        ' resolved against the current working directory instead.
        Dim strFile As String = My.Application.Info.DirectoryPath & "\Forms\BSSCourseList.XML"

        If AppContext.ShowWarnings Then strFile = "Forms\BSSCourseList.XML"

        ' The second argument names the report definition to pick from inside the XML file.
        C1Report1.Load(strFile, "BSSCourseList")
    End Sub

    ''' <summary>
    ''' Fills the parent and phone labels from the account. It does nothing when no account is set.
    ''' </summary>
    Private Sub ShowCourseInfo()
        If CurrentAccount Is Nothing Then Exit Sub
        'Update Label information

        With CurrentAccount

            LabelParent1.Text = ""
            LabelParent2.Text = ""
            LabelPhone1.Text = ""
            LabelPhone2.Text = ""

            LabelParent1.Text = (.ParentName(1))
            LabelParent2.Text = (.ParentName(2))
            ' Phone numbers go through the shared formatter so both labels use the same display
            ' format.
            LabelPhone1.Text = CommonHelpers.FormatPhoneNumber(.Phone1)
            LabelPhone2.Text = CommonHelpers.FormatPhoneNumber(.Phone2)

        End With

    End Sub

    ''' <summary>
    ''' Walks the control tree depth-first, turning every string Tag into a HelpProvider help
    ''' string.
    ''' </summary>
    Private Sub SetHelpStrings(ByVal ctrl As Control)

        If ctrl Is Nothing Then Exit Sub

        If Not ctrl.Tag Is Nothing AndAlso TypeOf ctrl.Tag Is String Then
            HelpProvider1.SetHelpString(ctrl, CStr(ctrl.Tag))
        End If

        For Each subCtrl As Control In ctrl.Controls
            SetHelpStrings(subCtrl)
        Next

    End Sub

    ''' <summary>
    ''' set CheckBoxPrintPreview
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadRegistry()

        ' Load Registry Settings

        Dim by As Boolean = CBool(WindowPersistence.LoadSetting(Me.Name, "CheckBoxPrintPreview"))
        ' CBool converts whatever WindowPersistence returns; the checkbox starts from the last
        ' value saved at closing.
        CheckBoxPrintPreview.Checked = by

    End Sub

    ''' <summary>
    ''' Saves the preview choice so LoadRegistry can restore it the next time the form opens.
    ''' </summary>
    Private Sub BSSCourseList_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
        ' Save settings
        WindowPersistence.SaveSetting(Me.Name, "CheckBoxPrintPreview", CheckBoxPrintPreview.Checked)
    End Sub

    Private Sub BSSCourseList_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        If (e.KeyCode = Keys.Escape) Then
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Help strings are set before the account check, so they are in place even though a missing
    ''' account aborts the load with an exception.
    ''' </summary>
    Private Sub BSSCourseList_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        suspendToggle = False

        SetHelpStrings(Me)

        If CurrentAccount Is Nothing Then Throw New Exception("Invalid Transaction Object used in Reporting.")

        ' Mirrors the override in PrintCourseList: the radio buttons would have no effect, so the
        ' group is disabled.
        If _useAllTransactions OrElse Not SavedTransaction Is Nothing Then
            GroupBoxTransactionSelection.Enabled = False
        End If

        LoadRegistry()
        ShowCourseInfo()

        suspendToggle = True

    End Sub
End Class
