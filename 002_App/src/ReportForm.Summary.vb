' Produces a report from the current Filter in one of two forms: a C1Report print preview or a
' C1Excel workbook saved to a file the user picks. Both paths first check that Filter is set. They
' then call Filter.Reload and read a DataTable from a ReportDataLoader that is given the Filter as
' WorkingParam, stopping with a message if any of these steps fails. The preview path binds that
' table to Report and fills header fields from the company configuration and the filter's date
' range. The export path sorts and numbers the rows, writes each one through WriteRow below the
' header rows, and ends with a totals row taken from the Filter.
Imports C1.Win.C1Report
Imports C1.C1Excel


Partial Public Class ReportForm
    Inherits System.Windows.Forms.Form

#Region "Methods"
#Region "Rendering Methods"
    ''' <summary>
    ''' Returns early with a message when Filter is Nothing or GetData returns Nothing, and with a
    ''' logged error when Reload throws. Rendering errors show the exception's message, while setup
    ''' errors show a fixed critical message and reset the report.
    ''' </summary>
    Private Sub PrintReport()
        ' Make sure a recordset has been provided and that it is not empty.
        Dim dt As DataTable
        If Filter Is Nothing Then
            MsgBox(StringTable.GetString(13292), MsgBoxStyle.Information, StringTable.GetString(13464))
            Return
        End If
        ' Optionally perform any modifications necessary before the report is dispalyed.
        Dim odp As New ReportDataLoader
        ' The loader reads the Filter through WorkingParam, so this is assigned before Reload and
        ' GetData run.
        odp.WorkingParam = Filter
        Try
            Filter.Reload()
        Catch ex As Exception
            LogModule.ShowError(ex, True)
            Return
        End Try
        dt = odp.GetData
        If dt Is Nothing Then
            MsgBox(StringTable.GetString(13515), MsgBoxStyle.Information, StringTable.GetString(13464))
            Return
        End If
        Try
            ' Display the report with the print preview form.
            Dim MyRptView As New PrintPreviewForm
            ' The data source and fields below are set after LoadReport, so they apply to the
            ' report it loads.
            Me.LoadReport(StringTable.GetString(13667))

            Dim ss As String = ""
            Dim branc As String = ""
            ' Without a configuration, the company and branch names stay empty strings.
            If AppContext.Configuration IsNot Nothing Then
                ss = AppContext.Configuration.Company.CompanyName.Value
                branc = AppContext.Configuration.Company.BranchName.Value
            End If

            ' The connection string is cleared and the fetched DataTable is assigned as the
            ' recordset, so the report reads the rows loaded above.
            Report.DataSource.ConnectionString = ""
            Report.DataSource.Recordset = dt
            Report.DataSource.RecordSource = StringTable.GetString(13712) + dt.TableName
            ' Optionally perform any last minute modifications before the report is sent to the viewer and dispalyed.

            Report.Fields(StringTable.GetString(13741)).Text = String.Format(StringTable.GetString(13762), ss)
            ' The same date format string is used for both ends of the range, here and in the
            ' Excel export.
            Report.Fields(StringTable.GetString(13801)).Text = String.Format(StringTable.GetString(13828), Filter.DateFrom.ToString(StringTable.GetString(13879)), Filter.DateTo.ToString(StringTable.GetString(13879)))
            Report.Fields(StringTable.GetString(13904)).Text = branc
            Report.Fields(StringTable.GetString(13931)).Text = String.Format(StringTable.GetString(13960), Filter.DateFrom.ToString(StringTable.GetString(13879)), Filter.DateTo.ToString(StringTable.GetString(13879)))
            Report.Fields(StringTable.GetString(14019)).Text = branc
            ' These two fields are hidden when the filter covers all branches.
            Report.Fields(StringTable.GetString(14048)).Visible = Not Filter.IsAllBranch
            Report.Fields(StringTable.GetString(14095)).Visible = Not Filter.IsAllBranch


            Try


                Report.Render()
                Dim pageCount As Integer = -1
                ' The preview opens only when rendering has finished and was not cancelled;
                ' otherwise nothing is shown.
                If Not Report.IsBusy And Not Report.Cancel Then
                    Me.ResetReport()

                    MyRptView.PrintPreview.Document = Report.Document
                    Dim dlgRes As DialogResult = MyRptView.ShowDialog


                End If
            Catch ex As Exception

                Dim e As MsgBoxResult

                ' The inner exception's message is preferred when one exists.
                e = MsgBox(If(ex.InnerException, ex).Message)
            End Try
            ' Runs after the inner handler, which catches render errors, whether or not rendering
            ' succeeded.
            MyRptView.Dispose()

        Catch ex As Exception
            ' Handle the exception apropriately for your app.
            Dim e As MsgBoxResult
            e = MsgBox(StringTable.GetString(14132), MsgBoxStyle.Critical, StringTable.GetString(14262))
            Me.ResetReport()
        End Try
    End Sub
    Private Sub ExportToExcel()
        ' Make sure a recordset has been provided and that it is not empty.
        If Filter Is Nothing Then
            If Filter Is Nothing Then
                MsgBox(StringTable.GetString(13292), MsgBoxStyle.Information, StringTable.GetString(13464))
                Return
            End If
        End If
        ' This base name plus DateFrom is both the suggested save path and the worksheet name.
        Dim filPath As String = StringTable.GetString(14309) & Filter.DateFrom.ToString(StringTable.GetString(13879))

        Dim fName As String = PromptSavePath(filPath)
        ' Export stops when the chosen name fails IsValidFileName.
        If Not SelectionChecker.IsValidFileName(fName, 4) Then Return
        Dim odp As New ReportDataLoader
        odp.WorkingParam = Filter
        Try
            Filter.Reload()
        Catch ex As Exception
            LogModule.ShowError(ex, True)
            Return
        End Try
        Dim dt As DataTable = odp.GetData()
        If dt Is Nothing Then
            MsgBox(StringTable.GetString(13515), MsgBoxStyle.Information, StringTable.GetString(13464))
            Return
        End If
        ' Sorting through a DataView leaves dt's own order unchanged, and the rows are numbered in
        ' the sorted order.
        Dim dv As New DataView(dt)
        dv.Sort = StringTable.GetString(14342)

        Dim xlBook As New C1XLBook
        Dim xlSheet As XLSheet
        xlSheet = xlBook.Sheets.Add()
        xlSheet.Name = filPath


        xlSheet.DefaultColumnWidth = 1400
        CreateStyles(xlSheet.Book)
        Dim row As Integer = 0
        Dim branc As String = ""
        Dim com As String = ""
        ' branc receives the company name and com the branch name, which fill the same header
        ' slots as in PrintReport.
        If AppContext.Configuration IsNot Nothing Then
            branc = AppContext.Configuration.Company.CompanyName.Value
            com = AppContext.Configuration.Company.BranchName.Value
        End If

        ' WriteHeaderRows returns the row where the column headers go; data rows start one row
        ' below that.
        row = WriteHeaderRows(xlSheet, 6, String.Format(StringTable.GetString(13762), branc), String.Format(StringTable.GetString(13828), Filter.DateFrom.ToString(StringTable.GetString(13879)), Filter.DateTo.ToString(StringTable.GetString(13879))), com)
        ' The four arrays run in parallel, one entry per column: caption, span (the second column
        ' uses 2), width and number format.
        WriteColumnHeaders(xlSheet, row, _
                     {"", StringTable.GetString(14367), "", StringTable.GetString(14382), StringTable.GetString(14409), StringTable.GetString(14422), StringTable.GetString(14409), StringTable.GetString(14445), StringTable.GetString(14482), StringTable.GetString(14499), StringTable.GetString(14520)}, _
                     {1, 2, 1, 1, 1, 1, 1, 1, 1, 1, 1}, _
                     {800, 1500, 1500, 2000, 2000, 2000, 2000, 2200, 2000, 1600, 1500}, _
                     {"", "", "", "", StringTable.GetString(2256), "", StringTable.GetString(2256), "", StringTable.GetString(2256), StringTable.GetString(2256), StringTable.GetString(2256)})
        row += 1
        For i As Integer = 0 To dv.Count - 1
            ' Writes a running number into the underlying DataTable row before it is copied, so
            ' the first sorted row gets 1.
            dv(i).Row(StringTable.GetString(14531)) = i + 1
            WriteRow(xlSheet, row, dv(i).Row)
            row += 1
        Next

        With Filter
            Dim branchNote As String = ""
            If Not .IsAllBranch Then branchNote = StringTable.GetString(14556)
            ' The totals row goes directly after the last data row, with twelve values for columns
            ' 0 through 11; the last of these is the branch note.
            WriteDataRows(xlSheet, row, _
                          New Object() {"", StringTable.GetString(14559), "", .Column3Total, .Column4Total, .Column5Total, .Column6Total, .Column7Total, .Column8Total, .Column9Total, .Column10Total, branchNote}, _
                          {1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1}, _
                          {"", "", "", "", StringTable.GetString(2256), "", StringTable.GetString(2256), "", StringTable.GetString(2256), StringTable.GetString(2256), StringTable.GetString(2256), ""}, _
                          {"", "", "", "", "", "", "", "", "", "", "", "", "", ""})
            ' Only for a single-branch filter, one extra row is written below the totals.
            If Not .IsAllBranch Then
                WriteDataRows(xlSheet, row + 1, New Object() {StringTable.GetString(14572)}, {2}, {""}, {StringTable.GetString(14597)})
            End If
        End With


        Try

            ' Removes the sheet with this name, if present, before saving.
            If xlBook.Sheets.IndexOf(StringTable.GetString(14606)) >= 0 Then

                xlBook.Sheets.Remove(StringTable.GetString(14606))

            End If

            xlBook.Save(fName)
        Catch ex1 As Exception
            ' Save failures show the file name and exception message and are not rethrown.
            MsgBox(StringTable.GetString(14619) & fName & StringTable.GetString(11227) & ex1.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Copies twelve named columns into cells 0 to 11 of the given row; columns 1 and 2 are written
    ''' as strings and the others as raw values. Nothing is written when the sheet or the row is
    ''' Nothing, and a missing column name makes the DataRow indexer throw.
    ''' </summary>
    Private Sub WriteRow(ByVal xSheet12 As XLSheet, ByVal row As Integer, ByVal rowobject As System.Data.DataRow)
        If xSheet12 Is Nothing OrElse rowobject Is Nothing Then Return
        xSheet12(row, 0).Value = rowobject(StringTable.GetString(14531))
        xSheet12(row, 1).Value = rowobject(StringTable.GetString(14668)).ToString
        xSheet12(row, 2).Value = rowobject(StringTable.GetString(14679)).ToString
        xSheet12(row, 3).Value = rowobject(StringTable.GetString(14690))
        xSheet12(row, 4).Value = rowobject(StringTable.GetString(14727))
        xSheet12(row, 5).Value = rowobject(StringTable.GetString(14766))
        xSheet12(row, 6).Value = rowobject(StringTable.GetString(14799))
        xSheet12(row, 7).Value = rowobject(StringTable.GetString(11375))
        xSheet12(row, 8).Value = rowobject(StringTable.GetString(14834))
        xSheet12(row, 9).Value = rowobject(StringTable.GetString(14865))
        xSheet12(row, 10).Value = rowobject(StringTable.GetString(14912))
        xSheet12(row, 11).Value = rowobject(StringTable.GetString(14937))


    End Sub

#End Region
#End Region
End Class
