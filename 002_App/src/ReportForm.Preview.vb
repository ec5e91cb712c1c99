' Builds and previews a report for the chosen period. BuildReport checks the date range, then
' filters the records and orders them by date. It passes them, with the form's department,
' category, column, company and grouping settings, to a ReportBuilder, which produces a DataTable.
' A sorted view of that table is bound to the C1Report, and the title fields get department,
' order-section and period text. The report is then rendered and shown in a modal print preview
' form.
Partial Public Class ReportForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Report As C1.Win.C1Report.C1Report

    Private Sub BuildReport()
        ' Both ends of the period are required because the title fields later read
        ' StartDate.PeriodStart and EndDate.PeriodEnd; if either is missing, an error is shown and
        ' nothing is built.
        If Me.StartDate Is Nothing OrElse Me.EndDate Is Nothing Then
            MsgBox(ResourceStrings.GetString(14968), MsgBoxStyle.Critical, ResourceStrings.GetString(13464))
            Return
        End If

        ' Only records passing IsSelectedRecord are kept, ordered ascending by GetRecordDate, so
        ' the ReportRange receives them oldest first.
        Dim lstItemAll = Records.Where(New Func(Of DataExporter, Boolean)(AddressOf IsSelectedRecord)).OrderBy(New Func(Of DataExporter, Date)(AddressOf GetRecordDate))

        Dim lstItem As New ReportRange
        For Each i In lstItemAll
            lstItem.Add(i)
        Next

        Dim tmp As New ReportBuilder
        tmp.Items = lstItem
        tmp.UserId = AppContext.Session.UserId
        tmp.Department = Me.Department
        tmp.Category = Me.Category
        tmp.Columns = Me.Columns
        tmp.Company = Me.Company
        tmp.Grouping = Me.Grouping

        ' A Nothing table means there is nothing to show, so an information message appears and no
        ' preview opens.
        Dim report As DataTable = tmp.BuildTable()
        If report Is Nothing Then
            MsgBox(ResourceStrings.GetString(13515), MsgBoxStyle.Information, ResourceStrings.GetString(13464))
            Return
        End If

        ' The report reads rows through this view, so the view's sort order applies rather than
        ' the table's stored row order.
        Dim dv As New DataView(report)
        dv.Sort = ResourceStrings.GetString(14342)
        ' This outer Try shows a fixed critical message for failures while creating the preview
        ' form, loading the layout or setting fields; errors raised while rendering are caught by
        ' the inner Try instead.
        Try
            Using frmReportViewer As New PrintPreviewForm

            Me.LoadReport(ResourceStrings.GetString(13667))

            Dim strBusyoNm As String = ""
            Dim strJyutyu As String = ""
            ' With no second current user, the department and order-section texts stay empty
            ' strings.
            If AppContext.CurrentUser2 IsNot Nothing Then
                strBusyoNm = AppContext.CurrentUser2.Organization.Department.Name
                strJyutyu = AppContext.CurrentUser2.Profile.OrderSection.Name
            End If
            ' The connection string is cleared so the report takes its rows from the in-memory
            ' view set as Recordset.
            Me.Report.DataSource.ConnectionString = ""
            Me.Report.DataSource.Recordset = dv
            Me.Report.DataSource.RecordSource = ResourceStrings.GetString(13712) & report.TableName
            Me.Report.Fields(ResourceStrings.GetString(13741)).Text = String.Format(ResourceStrings.GetString(15184), strBusyoNm)
            Me.Report.Fields(ResourceStrings.GetString(13801)).Text = String.Format(
                ResourceStrings.GetString(15241),
                Me.StartDate.PeriodStart.ToString(ResourceStrings.GetString(13879)),
                Me.EndDate.PeriodEnd.ToString(ResourceStrings.GetString(13879)))
            Me.Report.Fields(ResourceStrings.GetString(13904)).Text = strJyutyu
            Me.Report.Fields(ResourceStrings.GetString(13931)).Text = String.Format(
                ResourceStrings.GetString(15312),
                Me.StartDate.PeriodStart.ToString(ResourceStrings.GetString(13879)),
                Me.EndDate.PeriodEnd.ToString(ResourceStrings.GetString(13879)))
            Me.Report.Fields(ResourceStrings.GetString(14019)).Text = strJyutyu
            ' These two fields are hidden when the range is a summary.
            Me.Report.Fields(ResourceStrings.GetString(14048)).Visible = Not lstItem.IsSummary
            Me.Report.Fields(ResourceStrings.GetString(14095)).Visible = Not lstItem.IsSummary

            Try
                Me.Report.Render()
                Dim currentPage As Integer = -1
                ' The preview opens only when rendering has finished and was not cancelled.
                If Me.Report.IsBusy = False And Me.Report.Cancel = False Then
                    Me.ResetReport()
                    frmReportViewer.PrintPreview.Document = Me.Report.Document
                    Dim dr As DialogResult = frmReportViewer.ShowDialog()
                End If
            Catch ex As Exception
                ' The inner exception's message is preferred when there is one.
                MsgBox(If(ex.InnerException IsNot Nothing, ex.InnerException.Message, ex.Message))
            End Try
            End Using
        Catch ex As Exception
            MsgBox(ResourceStrings.GetString(14132), MsgBoxStyle.Critical, ResourceStrings.GetString(14262))
            Me.ResetReport()
        End Try

    End Sub

    Private Sub ResetReport()

    End Sub
End Class
