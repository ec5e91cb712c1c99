' Builds a monthly attendance summary per student and department and shows it as a print preview.
' GenerateProgress walks every day of the month picked in DateTimePickerMonth, asks
' AttendanceStatus for that day's items, and totals present and absent days and hours into
' ReportRow objects held in a ReportRowCollection. The totals are then copied into a DataTable
' through NewDataTable and InitializeDataRow, and the table becomes the recordset of C1Report1
' once LoadTemplate has loaded the template. InitializeData must run first, because it fills the
' shared repository and typeLoader that each AttendanceStatus call receives. Report page events
' drive the progress bar while rendering.
Imports JasperDataLayer

Public Class AttendanceReportForm

    ''' <summary>
    ''' Used as the divisor for the progress percentage; GenerateProgress sets it before rendering.
    ''' </summary>
    Private _recordCountAll As Integer = 1
    Private _reportProgressMessage As String = "%1 of %2"
    Private repository As AttendanceService = Nothing
    Private batchFilter As BatchFormFilter
    Private itemLoader As CategoryList
    Private BindingHelper As DateValidator
    Private groupLoader As TeacherCollection
    Private typeLoader As ChangeEventArgs

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Only the year and month of the picker value are used; the day part is ignored.
    ''' </summary>
    Private Sub GenerateProgress()
        Dim _rosterAttendanceV2Date As DateTime = DateTimePickerMonth.Value

        InitializeData()

        Dim _rosterAttendanceV2sTmpX As New ReportRowCollection()
        Dim _finished As Boolean = False

        ' One pass per calendar day, e.g. 29 passes for February of a leap year.
        For _index As Integer = 1 To Date.DaysInMonth(_rosterAttendanceV2Date.Year, _rosterAttendanceV2Date.Month)

            Dim _date As DateTime = DateSerial(_rosterAttendanceV2Date.Year, _rosterAttendanceV2Date.Month, _index)

            Dim _rosterAttendanceV2sX As New AttendanceStatus(AppContext.AppDatabase.Connection, _date, repository, typeLoader, Nothing, Nothing)

            ' Days with no items add nothing, and _finished stays False unless at least one day
            ' has items.
            If _rosterAttendanceV2sX.Items Is Nothing OrElse _rosterAttendanceV2sX.Items.Count <= 0 Then
                Continue For
            End If

            _finished = True

            For Each _rosterAttendanceV2Item As LessonRecord In _rosterAttendanceV2sX.Items

                ' Group items carry their own student, department, status and minutes, so each one
                ' counts as one day for one row.
                If TypeOf _rosterAttendanceV2Item Is GroupItem Then
                    Dim _rosterAttendanceV2 As GroupItem = DirectCast(_rosterAttendanceV2Item, GroupItem)

                    ' FindRow returns Nothing when the department is Nothing, so such items always
                    ' get a fresh row; those rows are dropped later when the table is built.
                    Dim _rosterAttendanceV2sTmpX_Item As ReportRow = _
                                        _rosterAttendanceV2sTmpX.FindRow( _
                                            _rosterAttendanceV2.Student, _
                                            _rosterAttendanceV2.Department(Nothing))

                    If _rosterAttendanceV2sTmpX_Item Is Nothing Then
                        _rosterAttendanceV2sTmpX_Item = New ReportRow() With { _
                            .Employee = _rosterAttendanceV2.Student, _
                            .Department = _rosterAttendanceV2.Department(Nothing)}
                    End If

                    If _rosterAttendanceV2.Status(Nothing) = AttendanceStatus.AttendanceStatusEnum.Present Then
                        _rosterAttendanceV2sTmpX_Item.DaysPresent = _rosterAttendanceV2sTmpX_Item.DaysPresent + 1
                        ' Minutes become decimal hours, e.g. 90 minutes adds 1.5.
                        _rosterAttendanceV2sTmpX_Item.HoursPresent = _rosterAttendanceV2sTmpX_Item.HoursPresent + CDec(_rosterAttendanceV2.Minutes / 60)
                    Else
                        _rosterAttendanceV2sTmpX_Item.DaysAbsent = _rosterAttendanceV2sTmpX_Item.DaysAbsent + 1
                        _rosterAttendanceV2sTmpX_Item.HoursAbsent = _rosterAttendanceV2sTmpX_Item.HoursAbsent + CDec(_rosterAttendanceV2.Minutes / 60)
                    End If

                    ' Each row is handed to AddUnique whether it was just created or already
                    ' found.
                    _rosterAttendanceV2sTmpX.AddUnique(_rosterAttendanceV2sTmpX_Item)

                ElseIf TypeOf _rosterAttendanceV2Item Is ContainerItem Then
                    ' A container item holds several assignments that share one department name
                    ' and one duration.
                    Dim _rosterAttendanceV2sDate As ContainerItem = DirectCast(_rosterAttendanceV2Item, ContainerItem)

                    If _rosterAttendanceV2sDate Is Nothing OrElse _rosterAttendanceV2sDate.Members Is Nothing OrElse _
                        _rosterAttendanceV2sDate.Members.Count <= 0 Then
                        Continue For
                    End If

                    For Each _rosterAttendanceV2 As Assignment In _rosterAttendanceV2sDate.Members

                        ' A new Department object is made for each member, so FindRow can only
                        ' match earlier rows from this container by department name, not by
                        ' reference.
                        Dim _department As New Department() With {.Name = _rosterAttendanceV2sDate.DepartmentName}

                        Dim _rosterAttendanceV2sTmpX_Item As ReportRow = _
                                            _rosterAttendanceV2sTmpX.FindRow(_rosterAttendanceV2.Student, _department)
                        If _rosterAttendanceV2sTmpX_Item Is Nothing Then
                            _rosterAttendanceV2sTmpX_Item = New ReportRow() With { _
                                .Employee = _rosterAttendanceV2.Student, _
                                .Department = _department}
                        End If

                        If _rosterAttendanceV2.Status(Nothing) = AttendanceStatus.AttendanceStatusEnum.Present Then
                            _rosterAttendanceV2sTmpX_Item.DaysPresent = _rosterAttendanceV2sTmpX_Item.DaysPresent + 1
                            ' Every member is credited with the container's Minutes, not a
                            ' per-member value.
                            _rosterAttendanceV2sTmpX_Item.HoursPresent = _rosterAttendanceV2sTmpX_Item.HoursPresent + CDec(_rosterAttendanceV2sDate.Minutes / 60)
                        Else
                            _rosterAttendanceV2sTmpX_Item.DaysAbsent = _rosterAttendanceV2sTmpX_Item.DaysAbsent + 1
                            _rosterAttendanceV2sTmpX_Item.HoursAbsent = _rosterAttendanceV2sTmpX_Item.HoursAbsent + CDec(_rosterAttendanceV2sDate.Minutes / 60)
                        End If

                        _rosterAttendanceV2sTmpX.AddUnique(_rosterAttendanceV2sTmpX_Item)
                    Next
                End If
            Next
        Next

        ' If no day in the month had items, no report is built and no message is shown.
        If _finished = False Then
            Exit Sub
        End If

        ' Half the row count becomes the progress denominator; the Double result is converted to
        ' Integer with round-half-to-even, e.g. 5 rows gives 2.5, stored as 2.
        _recordCountAll = _rosterAttendanceV2sTmpX.Count / 2

        Dim _dataTable As DataTable = NewDataTable()

        For Each _rosterAttendanceV2sTmpX_Item As ReportRow In _rosterAttendanceV2sTmpX
            ' Rows without a department would fail in InitializeDataRow, which reads Department.Id
            ' and Name, so they are left out of the table.
            If Not _rosterAttendanceV2sTmpX_Item.Department Is Nothing Then
                Dim _dataRow As DataRow = _dataTable.NewRow

                InitializeDataRow(_rosterAttendanceV2sTmpX_Item, _dataRow)

                _dataTable.Rows.Add(_dataRow)
            End If
        Next

        Try
            ' The preview form is disposed when the Using block ends, after the dialog closes.
            Using _reportProgress As New PrintPreviewForm()

            LoadTemplate("Attendance Roster List")

            C1Report1.DataSource.Recordset = _dataTable
            ' The title shows only the year, though the data covers a single month.
            C1Report1.Fields("Label1").Text = "Attendance Roster List - Year " + _rosterAttendanceV2Date.ToString("yyyy")

            Try

                PanelReportProgress.Visible = True
                ProgressReportChange(0)

                ButtonGenerateList.Enabled = False
                ' Rendering raises EndPage events, and OnReportPage moves the progress bar with
                ' each page number.
                C1Report1.Render()

                Dim errd As Integer = -1

                ' The preview opens only when rendering finished and was not cancelled; the panel
                ' is hidden and the button enabled again before the dialog shows.
                If Not C1Report1.IsBusy And Not C1Report1.Cancel Then

                    FinishReportGenerateProgress()

                    _reportProgress.PrintPreview.Document = C1Report1.Document

                    Dim _result As DialogResult = _reportProgress.ShowDialog()

                End If

            Catch ex As Exception
                ' The inner exception's message is preferred when there is one.
                MsgBox(If(ex.InnerException IsNot Nothing, ex.InnerException.Message, ex.Message))

                FinishReportGenerateProgress()
            End Try

            End Using

        Catch ex As Exception
            ' Any exception not caught by the inner handler, including one from LoadTemplate,
            ' leads to this template-missing message.
            MsgBox("No Strata Info Report Template found, please make sure the report template file is exists on Report Template Directory", MsgBoxStyle.Critical, "Template Report Missing")

            FinishReportGenerateProgress()
        End Try

    End Sub

    ''' <summary>
    ''' InitializeDataRow fills columns by these exact names, so renaming a column means changing
    ''' both methods.
    ''' </summary>
    Private Function NewDataTable() As DataTable
        Dim _table As New DataTable

        Dim _column1 As DataColumn = _table.Columns.Add("Label14", GetType(Integer))
        Dim _column2 As DataColumn = _table.Columns.Add("Label8", GetType(String))

        Dim _column3 As DataColumn = _table.Columns.Add("Label40", GetType(Integer))
        Dim _column4 As DataColumn = _table.Columns.Add("Label17", GetType(String))
        Dim _column5 As DataColumn = _table.Columns.Add("Label19", GetType(String))
        _table.Columns.Add("Label75", GetType(Integer))
        Dim _column7 As DataColumn = _table.Columns.Add("Label77", GetType(Decimal))

        Dim _column8 As DataColumn = _table.Columns.Add("Label96", GetType(Integer))
        Dim _column9 As DataColumn = _table.Columns.Add("Label98", GetType(Decimal))

        Return _table
    End Function

    ''' <summary>
    ''' The row must have a non-Nothing Department and Employee; GenerateProgress checks only
    ''' Department.
    ''' </summary>
    Private Sub InitializeDataRow(ByVal pRosterAttendanceX As ReportRow, ByVal pDataRow As DataRow)
        pDataRow.Item("Label14") = pRosterAttendanceX.Department.Id
        pDataRow.Item("Label8") = pRosterAttendanceX.Department.Name

        pDataRow.Item("Label40") = pRosterAttendanceX.Employee.Id
        pDataRow.Item("Label17") = pRosterAttendanceX.Employee.FirstName
        pDataRow.Item("Label19") = pRosterAttendanceX.Employee.LastName

        pDataRow.Item("Label75") = pRosterAttendanceX.DaysPresent
        pDataRow.Item("Label77") = pRosterAttendanceX.HoursPresent
        pDataRow.Item("Label96") = pRosterAttendanceX.DaysAbsent
        pDataRow.Item("Label98") = pRosterAttendanceX.HoursAbsent
    End Sub

    ''' <summary>
    ''' The percentage is pRecordChangeCount times 100 divided by _recordCountAll and capped at the
    ''' bar's Maximum, e.g. page 3 with a count of 4 gives 75; with a count of zero or less the bar
    ''' is left as it is.
    ''' </summary>
    Private Sub ProgressReportChange(ByVal pRecordChangeCount As Integer)
        If _recordCountAll > 0 Then
            ProgressBarReports.Value = Math.Min(ProgressBarReports.Maximum, CInt(((pRecordChangeCount) * 100) / _recordCountAll))
        End If

        LabelReportProgress.Text = String.Format(_reportProgressMessage, pRecordChangeCount, _recordCountAll)
    End Sub

    ''' <summary>
    ''' Undoes the UI state set before rendering, so it runs on success and in both error handlers.
    ''' </summary>
    Private Sub FinishReportGenerateProgress()
        PanelReportProgress.Visible = False

        ButtonGenerateList.Enabled = True
    End Sub

    ''' <summary>
    ''' e.Page is the number of the page just finished and feeds the progress bar.
    ''' </summary>
    Private Sub OnReportPage(ByVal sender As Object, ByVal e As C1.Win.C1Report.ReportEventArgs) Handles C1Report1.EndPage
        ProgressReportChange(e.Page)
    End Sub

    Private Sub OnReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1Report1.EndReport

    End Sub

    ''' <summary>
    ''' By default the template file is read from the Reports folder under the application
    ''' directory, and pReportName selects the report inside that file.
    ''' </summary>
    Private Sub LoadTemplate(ByVal pReportName As String)
        Dim _reportDirectoryDebug As String = My.Application.Info.DirectoryPath + "\Reports\rosterAttendanceList.xml"

        If AppContext.ShowWarnings AndAlso IO.File.Exists("\Reports\rosterAttendanceList.xml") Then ' a developer's copy, only where the machine has it
            _reportDirectoryDebug = "\Reports\rosterAttendanceList.xml"
        End If

        C1Report1.Load(_reportDirectoryDebug, pReportName)
    End Sub

    Private Sub ButtonGeneratedList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonGenerateList.Click
        GenerateProgress()
    End Sub

    ''' <summary>
    ''' The service objects are created once on the shared DataCache and reused on later calls; the
    ''' form keeps references to them, and a new filter is created from the repository on every
    ''' call.
    ''' </summary>
    Private Sub InitializeData()
        If AppContext.AppDatabase.DataCache.typeLoader Is Nothing Then
            AppContext.AppDatabase.DataCache.typeLoader = New ChangeEventArgs(AppContext.AppDatabase.Connection)
        End If

        If AppContext.AppDatabase.DataCache.repository Is Nothing Then
            AppContext.AppDatabase.DataCache.repository = New AttendanceService(AppContext.AppDatabase.Connection)
        End If

        repository = AppContext.AppDatabase.DataCache.repository

        batchFilter = repository.CreateFilter()

        typeLoader = AppContext.AppDatabase.DataCache.typeLoader
    End Sub

    Private Class ReportRowCollection : Inherits BaseCollection(Of ReportRow)

        ''' <summary>
        ''' Returns Nothing when either argument is Nothing, so callers then create a new row.
        ''' </summary>
        Friend Overloads Function FindRow(ByVal pEmployee As Student, _
                                          ByVal pDepartment As Department) As ReportRow

            If pEmployee Is Nothing OrElse pDepartment Is Nothing Then
                Return Nothing
            End If

            For Each _row As ReportRow In Me
                If _row Is Nothing OrElse _row.Employee Is Nothing OrElse _
                    _row.Department Is Nothing Then
                    Continue For
                End If

                ' The student must be the same object reference, while the department matches by
                ' reference or by equal name.
                If _row.Employee Is pEmployee AndAlso _
                    (_row.Department Is pDepartment OrElse _
                     _row.Department.Name = pDepartment.Name) Then
                    Return _row
                End If
            Next

            Return Nothing
        End Function

    End Class

    ''' <summary>
    ''' Holds the running totals for one student in one department over the selected month.
    ''' </summary>
    Private Class ReportRow

        Public Property Employee As Student
        Public Property Department As Department

        Public Property DaysPresent As Integer
        Public Property HoursPresent As Decimal

        Public Property DaysAbsent As Integer
        Public Property HoursAbsent As Decimal

    End Class

End Class
