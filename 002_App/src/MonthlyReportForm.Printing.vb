' Builds print documents for each checked teacher in ItemList and merges them into one print
' preview, which is then shown, printed directly or exported. PrintMonthlyReports decides which of
' three report kinds to build from checkboxes, sets the form's shared date fields (_monthStart,
' _monthEnd, _fromDate, _pivotEnd) from the date editors, and calls one builder per teacher for
' each kind. BuildItemReport sets up a portrait document with a three-cell page header and footer,
' opens it, and hands it to FillReportPages. FillReportPages lays out seven day tables in the
' shared _dayTables array, fills them from a ReportFilter for the month in _monthStart, and
' renders each non-empty table. _monthStart must therefore be set before BuildItemReport runs,
' which the first section of PrintMonthlyReports does.
Imports C1.C1Excel
Imports C1.C1PrintDocument
Imports System.Drawing.Printing
Imports JasperDataLayer
Imports C1.Win.C1Input
Partial Public Class MonthlyReportForm
    Inherits System.Windows.Forms.Form
    Implements ChangeBroadcaster.ISubscriber

    ''' <summary>
    ''' Runs up to three report sections in a fixed order and collects all their documents into one
    ''' preview. applyWatermark decides whether the merged pages are exported, and it also stops
    ''' direct printing.
    ''' </summary>
    Private Sub PrintMonthlyReports(ByVal applyWatermark As Boolean)

        ' Only checked entries that are Teacher instances are collected, in list order. Checked
        ' entries of any other type are ignored.
        Dim al_dc As New TeacherCollection

        For i = 0 To ItemList.Items.Count - 1
            If ItemList.GetItemChecked(i) = True Then
                If TypeOf ItemList.Items.Item(i) Is Teacher Then
                    Dim items As Teacher = ItemList.Items.Item(i)
                    If Not items Is Nothing Then
                        al_dc.AddItem(items)
                    End If
                End If

            End If
        Next

        ' Holds every built document across all sections, in section order and then teacher order.
        ' The first entry later becomes the preview's own document.
        Dim coll As New Microsoft.VisualBasic.Collection
        coll.Clear()
        Dim _colllopcha As Boolean = False
        Dim model As C1.C1PrintDocument.C1PrintDocument = Nothing
        ' Monthly section, driven by StartDateEdit. A value that is not a DateTime, or a year
        ' outside 1995 to 2100 inclusive, shows a message and ends the whole method.
        If ShowGridLinesCheckBox.Checked = True Then
            If TypeOf StartDateEdit.Value Is DateTime Then
            Else
                MsgBox(StringTable.GetString(187515), MsgBoxStyle.OkOnly)
                Exit Sub
            End If
            Dim myDate1 As Date = CDate(StartDateEdit.Value)
            If Not (myDate1.Year <= 2100) Or Not (myDate1.Year >= 1995) Then
                Dim _msgRes As MsgBoxResult = MsgBox(StringTable.GetString(187515), MsgBoxStyle.OkOnly)
                Exit Sub
            End If
            ' Widens the chosen date to its whole month. For example, any day in February of a
            ' leap year gives _monthStart on day 1 and _monthEnd on day 29.
            _monthStart = DateSerial(CDate(myDate1).Year, CDate(myDate1).Month, 1)
            _monthEnd = DateSerial(CDate(myDate1).Year, CDate(myDate1).Month, Date.DaysInMonth(CDate(myDate1).Year, CDate(myDate1).Month))
            ' With no checked teachers this shows a message, but the later sections and the
            ' preview still run.
            If al_dc.Count > 0 Then
                For Each item As Teacher In al_dc
                    Cursor = Windows.Forms.Cursors.WaitCursor
                    If Not item Is Nothing Then
                        model = BuildItemReport(item)
                    End If
                    If Not model Is Nothing Then
                        coll.Add(model)
                    End If

                    Cursor = Windows.Forms.Cursors.Arrow
                Next
                _colllopcha = True
            Else
                Dim _msgRes As MsgBoxResult = MsgBox(StringTable.GetString(187596), MsgBoxStyle.Critical)
            End If
        End If
        ' Second section, driven by EndDateEdit rather than StartDateEdit.
        If ConfirmExitCheckBox.Checked = True Then
            Dim from_date As Date = CDate(EndDateEdit.Value)
            ' Comparing a Date to Nothing tests for the default Date value, so an unset value ends
            ' the method.
            If (from_date = Nothing) Then
                Exit Sub
            End If
            ' An out-of-range year exits without a message. Any documents already built by the
            ' monthly section are then dropped, because the preview is never reached.
            If (from_date.Year < 1995) Or (from_date.Year > 2100) Then
                Exit Sub
            End If
            _fromDate = from_date
            _pivotEnd = from_date
            ' Both fields start from the same date and are moved by CommonHelpers.NextDayOfWeek,
            ' which differs only in its third argument (True for _fromDate, False for _pivotEnd).
            _fromDate = CommonHelpers.NextDayOfWeek(0, _fromDate, True, False)
            _pivotEnd = CommonHelpers.NextDayOfWeek(0, _pivotEnd, False, False)
            If al_dc.Count > 0 Then
                For Each item As Teacher In al_dc
                    Cursor = Windows.Forms.Cursors.WaitCursor
                    If Not item Is Nothing Then
                        model = BuildPrintDocument(item)
                    End If
                    If Not model Is Nothing Then
                        coll.Add(model)
                    End If

                    Cursor = Windows.Forms.Cursors.Arrow
                Next
                _colllopcha = True
            Else
                Dim _msgRes As MsgBoxResult = MsgBox(StringTable.GetString(187711), MsgBoxStyle.Critical)
            End If
        End If
        ' Third section. It uses the same date handling as the second section, but builds each
        ' teacher's document with BuildReport and does not switch to the wait cursor per teacher.
        If AlternateEndDateCheckBox.Checked = True Then
            Dim from_date As Date = CDate(EndDateEdit.Value)
            If (from_date = Nothing) Then
                Exit Sub
            End If
            If (from_date.Year < 1995) Or (from_date.Year > 2100) Then
                Exit Sub
            End If
            _fromDate = from_date
            _pivotEnd = from_date
            _fromDate = CommonHelpers.NextDayOfWeek(0, _fromDate, True, False)
            _pivotEnd = CommonHelpers.NextDayOfWeek(0, _pivotEnd, False, False)
            If al_dc.Count > 0 Then
                For Each item As Teacher In al_dc
                    If Not item Is Nothing Then
                        model = BuildReport(item)
                    End If
                    If Not model Is Nothing Then
                        coll.Add(model)
                    End If


                Next
                _colllopcha = True
            Else
                MsgBox(StringTable.GetString(187711), MsgBoxStyle.Critical)
            End If
        End If
        Dim count As Integer = 1
        ' If no document was built, the loop below adds nothing, and the preview is still shown or
        ' printed with no document assigned.
        Dim previewForm As New PrintPreviewForm
        Dim document As New C1.C1PrintDocument.C1PrintDocument
        Cursor = Windows.Forms.Cursors.WaitCursor
        For Each doc As C1.C1PrintDocument.C1PrintDocument In coll
            ' The first document becomes the preview's own document. Each later document
            ' contributes all of its pages, each added as a metafile.
            If count = 1 Then
                previewForm.PrintPreview.Document = doc
            Else
                ' Page numbers passed to PageAsMetafile run from 1 through PageCount inclusive.
                For p As Integer = 1 To doc.PageCount
                    previewForm.PrintPreview.Pages.AddPage(doc.PageAsMetafile(p, True))
                Next
            End If
            count = count + 1
        Next
        ' Export runs on the merged page set, after all documents have been added.
        If applyWatermark Then
            PrintDispatcher.ExportPages(previewForm.PrintPreview.Pages, False)
        End If


        ' When AutoSaveCheckBox is checked, the preview dialog is shown whether or not a watermark
        ' was applied. When it is unchecked, direct printing happens only without a watermark, so
        ' a watermarked run with it unchecked only exports the pages.
        If AutoSaveCheckBox.Checked = True Then

            Dim _res As DialogResult = previewForm.ShowDialog
        Else 'in truc tiep 
            If Not applyWatermark Then
                Dim _printed As Boolean = previewForm.PrintPreview.Print()
            End If
        End If
        ' Disposal happens only after the dialog closes or Print returns.
        previewForm.Dispose()
        Cursor = Windows.Forms.Cursors.Arrow

    End Sub


    ''' <summary>
    ''' Returns Nothing only for a Nothing teacher. Otherwise it returns a finished document whose
    ''' body FillReportPages has rendered, which depends on _monthStart already being set.
    ''' </summary>
    Private Function BuildItemReport(ByVal items As Teacher) As C1.C1PrintDocument.C1PrintDocument
        If (items) Is Nothing Then
            Return Nothing
        End If

        ' Portrait pages with top and left margins of 40 and a bottom margin of 20, measured in
        ' the unit chosen on the next line.
        Dim renderTable_I As New C1.C1PrintDocument.C1PrintDocument
        With renderTable_I
            .PageSettings.Landscape = False
            .DefaultUnit = CType(11, UnitTypeEnum)
            .PageSettings.Margins.Top = 40
            .PageSettings.Margins.Left = 40
            .PageSettings.Margins.Bottom = 20
            ' Header table with one row of three cells, each 250 wide.
            Dim ReportHeaderModel2 As New C1.C1PrintDocument.RenderTable(renderTable_I)
            ReportHeaderModel2.Columns.AddSome(3)
            ReportHeaderModel2.Body.Rows.AddSome(1)
            ReportHeaderModel2.Columns.AllWidths = 250
            ' Chương trình làm 2 bảng rồi nhét vào header và footer
            If Not AppContext.AppDatabase Is Nothing Then
                ' The branch name is filled in only when AppContext.AppDatabase exists. Otherwise
                ' cell 0 stays empty.
                ReportHeaderModel2.Body.Cell(0, 0).RenderText.Text = AppContext.Configuration.Branch.BranchName.ToString
            End If
            ReportHeaderModel2.Body.Cell(0, 1).RenderText.Text = items.TeacherName
            ' Shows the month from _monthStart, formatted with a pattern taken from StringTable.
            ReportHeaderModel2.Body.Cell(0, 2).RenderText.Text = Format(_monthStart, StringTable.GetString(187824))

            ' The font family comes from a StringTable entry. Only the teacher-name cell is bold.
            ReportHeaderModel2.Body.Cell(0, 0).RenderText.Style.Font = New Font(StringTable.GetString(30055), 9, FontStyle.Regular)
            ReportHeaderModel2.Body.Cell(0, 1).RenderText.Style.Font = New Font(StringTable.GetString(30055), 9, FontStyle.Bold)
            ReportHeaderModel2.Body.Cell(0, 2).RenderText.Style.Font = New Font(StringTable.GetString(30055), 9, FontStyle.Regular)
            ReportHeaderModel2.Body.Cell(0, 0).RenderText.Style.TextAlignHorz = CType(0, AlignHorzEnum)
            ReportHeaderModel2.Body.Cell(0, 1).RenderText.Style.TextAlignHorz = CType(2, AlignHorzEnum)
            ReportHeaderModel2.Body.Cell(0, 2).RenderText.Style.TextAlignHorz = CType(1, AlignHorzEnum)
            ' Clears the vertical cell borders and all outer borders, so the header prints as
            ' plain text.
            ReportHeaderModel2.Body.Rows(0).StyleTableCell.BorderTableVert.Empty = True
            ReportHeaderModel2.Style.Borders.Top.Empty = True
            ReportHeaderModel2.Style.Borders.Left.Empty = True
            ReportHeaderModel2.Style.Borders.Right.Empty = True
            ReportHeaderModel2.Style.Borders.Bottom.Empty = True

            Dim ReportFooterModel2 As New C1.C1PrintDocument.RenderTable(renderTable_I)
            ReportFooterModel2.Columns.AddSome(3)
            ReportFooterModel2.Body.Rows.AddSome(1)
            ' The footer's overall width is fixed at 722, while each of its three columns is set
            ' to 250.
            ReportFooterModel2.Width = 722
            ReportFooterModel2.Columns.AllWidths = 250
            ' Chinh width cho cac column

            ReportFooterModel2.Body.Cell(0, 0).RenderText.Text = StringTable.GetString(183715) + Format(Date.Today, StringTable.GetString(187843))
            ' The middle footer cell is left empty.
            ReportFooterModel2.Body.Cell(0, 2).RenderText.Text = StringTable.GetString(183738)
            ReportFooterModel2.Body.Cell(0, 0).RenderText.Style.Font = New Font(StringTable.GetString(30055), 9, FontStyle.Regular)
            ReportFooterModel2.Body.Cell(0, 2).RenderText.Style.Font = New Font(StringTable.GetString(30055), 9, FontStyle.Regular)

            ReportFooterModel2.Body.Cell(0, 0).RenderText.Style.TextAlignHorz = CType(0, AlignHorzEnum)
            ReportFooterModel2.Body.Cell(0, 2).RenderText.Style.TextAlignHorz = CType(1, AlignHorzEnum)

            ReportFooterModel2.Body.Rows(0).StyleTableCell.BorderTableVert.Empty = True
            ReportFooterModel2.Style.Borders.Top.Empty = True
            ReportFooterModel2.Style.Borders.Left.Empty = True
            ReportFooterModel2.Style.Borders.Right.Empty = True
            ReportFooterModel2.Style.Borders.Bottom.Empty = True

            ' chèn table vào header và footer
            With .PageHeader
                ' The two tables become the document's page header and page footer, with their
                ' children aligned by the same enum value.
                .RenderObject = ReportHeaderModel2
                .RenderObject.Style.AlignChildrenHorz = CType(2, AlignHorzEnum)
            End With
            With .PageFooter
                .RenderObject = ReportFooterModel2
                .RenderObject.Style.AlignChildrenHorz = CType(2, AlignHorzEnum)
            End With

            ' FillReportPages calls RenderBlock on this document, so it has to run between
            ' StartDoc and EndDoc.
            .StartDoc()
            FillReportPages(items, renderTable_I)
            .EndDoc()
        End With


        Return renderTable_I

    End Function

    ''' <summary>
    ''' Rebuilds all seven entries of _dayTables on every call, so tables from a previous teacher
    ''' are replaced rather than reused.
    ''' </summary>
    Private Sub FillReportPages(ByVal items As Teacher, ByVal rpDoc As C1.C1PrintDocument.C1PrintDocument)
        If (items) Is Nothing Then
            Exit Sub
        End If
        Const columns As Integer = 10
        Dim startCols As Byte = 3
        Dim numberRow As Integer
        ' One table per index from 0 to 6, each captioned from AppContext.DayHeaders at the same
        ' index.
        For numberRow = 0 To 6
            _dayTables(numberRow) = New C1.C1PrintDocument.RenderTable(rpDoc)

            ' Tao Header
            _dayTables(numberRow).Columns.AddSome(columns)
            _dayTables(numberRow).Header.Rows.AddSome(1)
            _dayTables(numberRow).Header.Cell(0, 0).RenderText.Text = Space(2) + AppContext.DayHeaders(numberRow)

            ' startCols + 6 places this text in column 9, the last of the ten columns.
            _dayTables(numberRow).Header.Cell(0, startCols + 6).RenderText.Text = StringTable.GetString(14520)

            _dayTables(numberRow).Header.Cell(0, 0).StyleTableCell.TextAlignHorz = CType(0, AlignHorzEnum)
            _dayTables(numberRow).Header.Cell(0, 0).StyleTableCell.TextAlignVert = CType(0, AlignVertEnum)
            _dayTables(numberRow).Header.Cell(0, 0).StyleTableCell.Font = New Font(StringTable.GetString(30055), 9, FontStyle.Bold)
            ' The day caption spans columns 0 to 2, which are the time, subject and class columns
            ' of the body rows.
            _dayTables(numberRow).Header.Cell(0, 0).SpanColumns = 3

            _dayTables(numberRow).Columns(0).Width = 70
            _dayTables(numberRow).Columns(1).Width = 120
            _dayTables(numberRow).Columns(2).Width = 90
            ' i from 0 to 5 sets columns 3 to 8 to width 40. Column 9 keeps its default width.
            For i As Byte = 0 To 5
                _dayTables(numberRow).Columns(i + startCols).Width = 40
            Next
        Next
        ' Called only after all seven tables exist and before any body rows are added.
        Call FillDayNumbers(startCols)

        ' Both periods are computed from the year and month of _monthStart.
        Dim coll As ReportFilter = ReportFilter.Create(items, _fieldBinder.GetPeriod(_monthStart.Year, _monthStart.Month), _endPeriodCalculator.GetPeriod(_monthStart.Year, _monthStart.Month))

        coll.Fill()
        Dim items2 As AttendanceMark
        Dim intRowIndex As Integer

        Try
            ' Each mark adds one row to the table chosen by its DayIndex, in the order the filter
            ' yields the marks.
            For Each items2 In coll
                intRowIndex = items2.DayIndex


                _dayTables(intRowIndex).Body.Rows.AddSome(1)
                Dim rowIndex As Integer = _dayTables(intRowIndex).Body.Rows.Count - 1


                ' DirectCast requires every mark to also be a ScheduleItem. Otherwise it throws,
                ' and the Catch below handles it.
                _dayTables(intRowIndex).Body.Cell(rowIndex, 0).RenderText.Text = CommonHelpers.SlotToTimeString(DirectCast(items2, ScheduleItem).Slot, True)
                _dayTables(intRowIndex).Body.Cell(rowIndex, 1).RenderText.Text = items2.Subject

                _dayTables(intRowIndex).Body.Cell(rowIndex, 2).RenderText.Text = items2.ClassName

                _dayTables(intRowIndex).Body.Cell(rowIndex, 0).StyleTableCell.TextAlignHorz = CType(1, AlignHorzEnum)
                _dayTables(intRowIndex).Body.Cell(rowIndex, 0).StyleTableCell.TextAlignVert = CType(0, AlignVertEnum)

                _dayTables(intRowIndex).Body.Cell(rowIndex, 1).StyleTableCell.TextAlignHorz = CType(0, AlignHorzEnum)
                _dayTables(intRowIndex).Body.Cell(rowIndex, 1).StyleTableCell.TextAlignVert = CType(2, AlignVertEnum)

                _dayTables(intRowIndex).Body.Cell(rowIndex, 0).StyleTableCell.Font = New Font(StringTable.GetString(30055), 8, FontStyle.Bold)
                _dayTables(intRowIndex).Body.Cell(rowIndex, 1).StyleTableCell.Font = New Font(StringTable.GetString(30055), 8, FontStyle.Regular)
                _dayTables(intRowIndex).Body.Cell(rowIndex, 2).StyleTableCell.Font = New Font(StringTable.GetString(30055), 7, FontStyle.Regular)
            Next
        Catch ex As Exception
            ' Any exception stops the remaining marks and shows the exception text. Rendering
            ' below still runs with the rows already added.
            Dim _msgRes As MsgBoxResult = MsgBox(ex.ToString, MsgBoxStyle.OkOnly)
        End Try

        Dim index As Integer = 0
        While (index <= 6)
            ' Tables with no body rows are skipped, so a day without marks prints neither its
            ' caption nor its column header.
            If _dayTables(index).Body.Rows.Count > 0 Then
                Dim kqMesure As C1.C1PrintDocument.MeasureInfo = rpDoc.RenderBlock(_dayTables(index))
            End If
            index = index + 1
        End While

    End Sub

End Class
