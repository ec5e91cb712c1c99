' Builds a yearly per-account report and supports emailing and exporting report results from the
' same form. GenerateYearlyReport reads balance statement entries for the picked calendar year,
' adds up the amounts per account, and writes one table row per student linked to each account. It
' then binds the table to a report layout, renders it, and shows a preview. The email path runs in
' a fixed order: gather the checked teachers, rebuild the groups, collect reminders, then open the
' distribution dialog. That dialog calls back into HighlightSelectedRows to show each recipient's
' send status in the grid.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Report
Imports JasperDataLayer
Imports System.IO

Partial Public Class AttendanceReportForm2
    Inherits Form

#Region "Declarations"

#End Region

#Region "Private"

    ''' <summary>
    ''' Only the year of the picker value is used, so the report always spans a whole calendar year.
    ''' </summary>
    Private Sub GenerateYearlyReport()
        InitializeReportDataSource()
        Dim calendarDate As Date = _yearPicker.Value
        ' A picker value in any month of year Y gives the range from January 1 to December 31 of
        ' Y.
        Dim firstDay As Date = DateSerial(calendarDate.Year, 1, 1)
        Dim lastDay As Date = DateSerial(calendarDate.Year, 12, 31)
        Dim statement As BalanceStatement = New BalanceStatement(AppContext.AppDatabase.Connection, firstDay, lastDay)
        statement.Retrieve(_chart)

        Dim total As AccountTotal
        Dim totals As New AccountTotals
        Dim totalCount As Integer = 0
        ' Entries are grouped by their Account object. FindByKey returns Nothing the first time an
        ' account is seen, so a new total is created then. Later entries for that account add to
        ' the same total: amounts 10 and 15 give one total of 25. Entries without an account are
        ' skipped.
        For Each entry As Contact In statement
            If entry.Account IsNot Nothing Then
                total = totals.FindByKey(entry.Account)
                If total Is Nothing Then
                    total = New AccountTotal
                    total.Key = entry.Account
                    totals.Add(total)
                    ' totalCount therefore counts distinct accounts, not entries.
                    totalCount += 1
                End If
                total.Amount += entry.Amount
            End If
        Next
        Dim table As DataTable = CreateReportTable()

        CurrentPageIndex = totalCount

        ' Each account produces one row per student linked to it, and the account total is
        ' repeated on every one of those rows. An account totalling 25 with two students gives two
        ' rows, each showing 25. Accounts with no students produce no rows.
        For Each total In totals
            If total.Key IsNot Nothing AndAlso total.Key.Students IsNot Nothing Then
                For Each owner As Student In total.Key.Students
                    Dim row As DataRow = table.NewRow
                    FillReportRow(total, owner, row)
                    table.Rows.Add(row)
                Next
            End If
        Next
        ' When no rows were produced, an information message is shown instead of a preview.
        If table Is Nothing OrElse table.Rows Is Nothing OrElse table.Rows.Count <= 0 Then
            MsgBox(StringTable.GetString(218936), MsgBoxStyle.Information, StringTable.GetString(219057))
        Else
            Try
                Dim previewForm As New PrintPreviewForm
                ' The layout must be loaded before the recordset and field texts are assigned,
                ' because the fields looked up by name come from that layout.
                LoadReportLayout(StringTable.GetString(219102))
                AttendanceReport.DataSource.Recordset = table
                AttendanceReport.Fields(StringTable.GetString(13741)).Text = StringTable.GetString(219163) & calendarDate.ToString(StringTable.GetString(219220))
                AttendanceReport.Fields(StringTable.GetString(219229)).Text = AppHost.Application2.Info.Version.ToString
                AttendanceReport.Fields(StringTable.GetString(13904)).Text = AppContext.Configuration.Company.CompanyName.ToString()
                ' The address is built from street, city and state, joined with the same separator
                ' string.
                AttendanceReport.Fields(StringTable.GetString(47986)).Text = AppContext.Configuration.Profile.Street.ToString & StringTable.GetString(16717) & AppContext.Configuration.Profile.City.ToString & StringTable.GetString(16717) & AppContext.Configuration.Profile.State.ToString()
                AttendanceReport.Fields(StringTable.GetString(219260)).Text = AppContext.Configuration.Profile.Phone.ToString()
                AttendanceReport.Fields(StringTable.GetString(219307)).Text = StringTable.GetString(219332) & calendarDate.ToString(StringTable.GetString(219220))
                ' While rendering, the progress panel is shown and the generate button is
                ' disabled. The Finally block resets the panel whether rendering succeeds or
                ' throws.
                Try
                    ProgressPanel.Visible = True
                    UpdateProgress(0)
                    GenerateButton.Enabled = False
                    AttendanceReport.Render()
                    Dim value As Integer = -1

                    ' The preview is opened only when rendering has finished and was not
                    ' cancelled.
                    If (Not AttendanceReport.IsBusy) And (Not AttendanceReport.Cancel) Then
                        ResetProgressPanel()

                        previewForm.PrintPreview.Document = AttendanceReport.Document
                        Dim result As DialogResult = previewForm.ShowDialog
                    End If

                Catch ex As Exception
                    ' The inner exception's message is preferred, since it usually carries the
                    ' underlying cause.
                    If ex.InnerException IsNot Nothing Then
                        MsgBox(ex.InnerException.Message)
                    Else
                        MsgBox(ex.Message)
                    End If
                Finally
                    ResetProgressPanel()
                End Try
            Catch ex As Exception
                ' This outer handler catches failures that happen while loading the layout or
                ' setting the fields, before the render attempt starts.
                Dim result As MsgBoxResult = MsgBox(StringTable.GetString(219361) & ex.Message, MsgBoxStyle.Critical, StringTable.GetString(14262))
                ResetProgressPanel()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Sets up the table schema for the yearly report. The column names here must match the ones
    ''' FillReportRow writes to, or the assignments there will fail.
    ''' </summary>
    Private Function CreateReportTable() As DataTable
        Dim dataTable As New DataTable
        dataTable.TableName = StringTable.GetString(219501)

        Dim numberColumn As DataColumn = dataTable.Columns.Add(StringTable.GetString(92635), GetType(Integer))
        Dim nameColumn As DataColumn = dataTable.Columns.Add(StringTable.GetString(92594), GetType(String))
        Dim categoryColumn As DataColumn = dataTable.Columns.Add(StringTable.GetString(124149), GetType(String))
        Dim groupNameColumn As DataColumn = dataTable.Columns.Add(StringTable.GetString(92574), GetType(String))
        Dim groupCodeColumn As DataColumn = dataTable.Columns.Add(StringTable.GetString(92611), GetType(String))
        dataTable.Columns.Add(StringTable.GetString(124166), GetType(String))
        dataTable.Columns.Add(StringTable.GetString(48491), GetType(Integer))
        dataTable.Columns.Add(StringTable.GetString(14668), GetType(String))
        Dim classColumn As DataColumn = dataTable.Columns.Add(StringTable.GetString(14679), GetType(String))
        Dim amountColumn As DataColumn = dataTable.Columns.Add(StringTable.GetString(219532), GetType(Decimal))

        Return dataTable
    End Function

    ''' <summary>
    ''' Copies account details from the total's key and student details from owner into the row. The
    ''' caller adds the row to the table afterwards.
    ''' </summary>
    Private Sub FillReportRow(ByVal total As AccountTotal, ByVal owner As Student, ByVal row As DataRow)
        row(StringTable.GetString(92635)) = total.Key.Number
        row(StringTable.GetString(92594)) = total.Key.Name
        row(StringTable.GetString(124149)) = total.Key.Category
        row(StringTable.GetString(92574)) = total.Key.GroupName
        row(StringTable.GetString(92611)) = total.Key.GroupCode
        row(StringTable.GetString(124166)) = total.Key.FundName
        row(StringTable.GetString(219557)) = total.Amount
        row(StringTable.GetString(48491)) = owner.Number
        row(StringTable.GetString(14668)) = owner.FullName
        row(StringTable.GetString(14679)) = owner.ClassName
    End Sub

    Private Sub ChooseAccounts()
        ' The bitwise test requires the email option flag to be set. Without a context or that
        ' flag, nothing happens.
        If _context IsNot Nothing AndAlso (_context.Options And Platform.ReportOptions.AllowEmail) = Platform.ReportOptions.AllowEmail Then
            Me.Cursor = Cursors.WaitCursor
            ' The order matters: the selection is stored first, groups are rebuilt from it, and
            ' reminders are collected from those groups.
            CollectSelectedAccounts()
            RefreshGrid()
            _context.CollectReminders()
            If _context.Reminders IsNot Nothing AndAlso _context.Reminders.Count > 0 Then
                Me.Cursor = Cursors.Default
                Dim dialog As New EmailDistributionForm
                ' Passing HighlightSelectedRows lets the dialog update the grid's status cells as
                ' sending progresses.
                dialog._sendStage = New EmailDistributionForm.SendStage(AddressOf HighlightSelectedRows)
                dialog.OriginalPages = _context.Reminders
                dialog.ShowDialog(Me)
            Else
                MsgBox(StringTable.GetString(219582))
                Me.Cursor = Cursors.Default
            End If
        End If
    End Sub

    ''' <summary>
    ''' Chooses the grid according to the context type and returns early for any other type. Each
    ''' reminder's recipient is matched to the grid row whose UserData holds it.
    ''' </summary>
    Friend Sub HighlightSelectedRows()
        If _context IsNot Nothing AndAlso _context.Reminders IsNot Nothing Then
            Dim grid As C1FlexGrid = Nothing
            If TypeOf _context Is ReportWindow Then
                grid = DetailGrid
            ElseIf TypeOf _context Is DetailReport Then
                grid = DataGrid
            End If
            If grid Is Nothing Then
                Return
            End If
            Dim hasSelectColumn As Boolean = grid.Cols.Contains(StringTable.GetString(49729))
            With grid
                For Each item As MailItem In _context.Reminders
                    If item.Recipient IsNot Nothing Then
                        Dim row As Row = GridRowHelpers.FindRowByUserData(grid, item.Recipient)
                        If row IsNot Nothing Then
                            row(StringTable.GetString(218580)) = item.StatusText
                            Dim cell As CellRange = grid.GetCellRange(row.Index, grid.Cols(StringTable.GetString(218580)).Index)
                            ' StyleNew gives this cell its own style, so the colour applies only
                            ' to this status cell.
                            cell.StyleNew.ForeColor = item.StatusColor
                            ' Rows that were sent are unchecked, so a later
                            ' CollectSelectedAccounts run no longer includes them.
                            If hasSelectColumn AndAlso item.Stage = MailItem.SendStage.Sent Then
                                row(StringTable.GetString(49729)) = False
                            End If
                        End If
                    End If
                Next
            End With
        End If
    End Sub

    ''' <summary>
    ''' Stores the selection and rebuilds the groups before the preview reads the context's print
    ''' documents.
    ''' </summary>
    Private Sub RefreshAll()
        CollectSelectedAccounts()
        RefreshGrid()
        ShowInfoDialog()
    End Sub

    ''' <summary>
    ''' Applies only to a DetailReport context. A row counts when its select cell holds Boolean True
    ''' and its UserData is a Teacher. Non-Boolean cell values are ignored. ExportSelection is
    ''' replaced even when the new collection is empty.
    ''' </summary>
    Private Sub CollectSelectedAccounts()
        Dim value As Object
        Dim selectedTeacher As Teacher
        If TypeOf _context Is DetailReport Then
            Dim options As New TeacherCollection
            For Each row As Row In DataGrid.Rows
                value = row(StringTable.GetString(49729))
                If TypeOf value Is Boolean AndAlso CBool(value) Then
                    selectedTeacher = TryCast(row.UserData, Teacher)
                    If selectedTeacher IsNot Nothing Then
                        options.Add(selectedTeacher)
                    End If
                End If
            Next
            _context.ExportSelection = options
        End If
    End Sub

    Private Sub RefreshGrid()
        If _context IsNot Nothing Then
            Me.Cursor = Cursors.WaitCursor
            ' The wait cursor covers the group rebuild, which may take a while.
            _context.BuildGroups()
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub ShowInfoDialog()
        Dim previewForm As New PrintPreviewForm
        ' The preview shows whatever documents the context currently holds, so RefreshGrid should
        ' run first.
        previewForm._documents = _context.PrintDocuments
        Dim result As DialogResult = previewForm.ShowDialog(Me)
    End Sub

    Private Sub ShowSettingsDialog()
        Dim optionsForm As New ExportOptionsForm
        optionsForm.Report = _context
        optionsForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Works in the common application data folder. The target name is built from the report title
    ''' and today's date. Files in that folder matching the report name pattern are deleted before
    ''' the new save. If the save fails, a message shows the attempted path, and the recent-files
    ''' list is still refreshed afterwards.
    ''' </summary>
    Private Sub ClearOldExports()
        If _context IsNot Nothing Then
            Me.Cursor = Cursors.WaitCursor
            Dim folder As String = Application.CommonAppDataPath
            Dim reportName As String = _context.ReportTitle
            Dim fileName As String = folder & StringTable.GetString(82333) & reportName & StringTable.GetString(29771) & Today.ToString(StringTable.GetString(219643)) & StringTable.GetString(219664)
            Dim files() As String = Directory.GetFiles(folder, reportName & StringTable.GetString(14556), SearchOption.TopDirectoryOnly)
            For Each existingFile As String In files
                File.Delete(existingFile)
            Next
            Try
                _context.TrySave(fileName)
            Catch ex As Exception
                MsgBox(StringTable.GetString(219673) & fileName, MsgBoxStyle.Critical, StringTable.GetString(219732))
            End Try
            RefreshRecentFiles()
            Me.Cursor = Cursors.Default
        End If
    End Sub

#End Region

End Class
