' Prints, previews, exports to PDF and emails the teaching schedules of a school term. For the
' regular schedule, PrintWeekSchedule collects the chosen day indexes and calls RefreshLists for
' the current term. It then asks RenderRegularDay for one document per day and merges their pages
' into a single preview. For the daily schedule, BuildDailyDocument picks the schedule for the
' chosen date, reusing _currentSchedule or calling LoadSchedule, and stores it in _dailySchedule.
' SendScheduleEmails relies on that stored schedule, so the document must be built before the
' email is prepared. Control states are restored when the form loads and saved when it closes.
Option Strict On
Option Explicit On

Imports C1.C1PrintDocument

''' <summary>
''' The Friend fields _scheduleDayIndex, _currentSchedule and _isFirstLoad are read by the Load
''' handler, so they take effect only when set before the form is shown.
''' </summary>
Public Class SchedulePrintForm

    ' Purpose   : Printing the daily and the regular teaching schedules

#Region "Class Variables"

    ''' index of the day (0 - 6) the form was opened for
    Friend _scheduleDayIndex As Byte

    Private _weekStartDate As Date               'receives the start of week date
    Private _weekEndDate As Date                 'receives the end of week date

    Private _layoutWidth As Integer
    Private _layoutHeight As Integer
    ''' the number of studio columns on one printed table
    Private _columnsPerPage As Byte

    ''' <summary>
    ''' When set before the form opens, gives the initial daily date and is the schedule printed
    ''' while that date is picked.
    ''' </summary>
    Friend _currentSchedule As AttendanceStatus
    ''' <summary>
    ''' The schedule the last daily document was built from; the staff email is sent for it.
    ''' </summary>
    Private _dailySchedule As AttendanceStatus
    ''' <summary>
    ''' True opens the form on the daily tab; False opens it on the regular tab.
    ''' </summary>
    Friend _isFirstLoad As Boolean = True
    Private suspendToggle As Boolean = False

    ''' <summary>
    ''' These references point at objects held in the shared DataCache and are reassigned by
    ''' RefreshLists. RenderRegularDay and LoadSchedule read them, so RefreshLists must run first
    ''' for the term being printed.
    ''' </summary>
    Private _detailBinder As DetailBinder
    Private _detailRecords As DetailRecordSet
    Private _reportFilter As ReportFilter
    Private itemLoader As CategoryList
    Private typeLoader As ChangeEventArgs
    Private groupLoader As TeacherCollection
    Private repository As AttendanceService

#End Region

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "Day Of Week View-Top of Form"

    'This sub deals with the reselecting of the report view by user
    Private Sub RadioButtonAnyDayView_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SelectedDaysRadioButton.CheckedChanged, ThisDayRadioButton.CheckedChanged, EntireWeekRadioButton.CheckedChanged
        Dim rb As RadioButton = DirectCast(sender, RadioButton)

        ' The sender's Name decides the outcome, not its Checked state. The day list is enabled
        ' only when that name matches; every other sender disables it, so the state follows
        ' whichever button raised the event last.
        If rb.Name = "RadioButtonSelectedDays" Then
            DaysOfWeekList.Enabled = True
        ElseIf rb.Name = "RadioButtonEntireWeek" Then
            DaysOfWeekList.Enabled = False
        Else
            DaysOfWeekList.Enabled = False
        End If

    End Sub

#End Region

    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseButton.Click

        Me.Close()

    End Sub

#Region "Routines for: Regular Schedule"

    ''' <summary>
    ''' Prints the regular schedule for the selected days
    ''' </summary>
    Private Sub PrintRegularButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PrintRegularButton.Click

        PrintWeekSchedule(False)

    End Sub

    ''' <summary>
    ''' Exports the regular schedule for the selected days to PDF
    ''' </summary>
    Private Sub PrintRegularToPdfButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PrintRegularToPdfButton.Click
        PrintWeekSchedule(True)
    End Sub

    ''' <summary>
    ''' Reads the options, builds the list of days and refreshes the term lists. It renders one
    ''' document per day and combines them into one preview. It then exports, previews or prints
    ''' depending on toPdf and the preview check box.
    ''' </summary>
    Private Sub PrintWeekSchedule(ByVal toPdf As Boolean)

        Dim pageIndex As Integer
        Dim dayIndex As Byte
        Dim previewForm As PrintPreviewForm
        Dim includeEmptyStudios As Boolean
        Dim includeUnconfirmedLessons As Boolean
        Dim days As ArrayList
        Dim documents As Collection
        Dim printSize As PrintDispatcher.PrintSize = PrintDispatcher.PrintSize.Normal
        Dim termName As String
        Dim combinedDocument As C1PrintDocument
        Dim day As Byte
        Dim i As Integer
        Dim dayDocument As C1PrintDocument
        Dim lastFailure As Integer
        Dim pageDocument As C1PrintDocument
        Dim selectedSize As String

        ' With no selection, or text that matches none of the three size strings, the size stays
        ' Normal.
        If RegularPrintSizeCombo.SelectedIndex >= 0 Then
            selectedSize = CStr(RegularPrintSizeCombo.SelectedItem)
            If selectedSize = StringTable.GetString(183226) Then
                printSize = PrintDispatcher.PrintSize.Normal
            ElseIf selectedSize = StringTable.GetString(183237) Then
                printSize = PrintDispatcher.PrintSize.Large
            ElseIf selectedSize = StringTable.GetString(183250) Then
                printSize = PrintDispatcher.PrintSize.Small
            End If
        End If

        includeUnconfirmedLessons = IncludeUnconfirmedLessonsCheckBox.Checked
        includeEmptyStudios = IncludeEmptyStudiosCheckBox.Checked
        termName = AppContext.Codes.Name

        ' Each branch fills the list with day numbers from 0 to 6. In the selected-days branch the
        ' position in the list is used as the day number, so checking the third item adds day 2;
        ' the list items must stay in day order.
        days = New ArrayList
        If ThisDayRadioButton.Checked Then
            days.Add(_scheduleDayIndex)
        ElseIf EntireWeekRadioButton.Checked Then
            For day = 0 To 6
                days.Add(day)
            Next
        Else
            For i = 0 To DaysOfWeekList.Items.Count - 1
                If DaysOfWeekList.GetItemChecked(i) Then
                    days.Add(i)
                End If
            Next
        End If

        ' Reached when the selected-days option is active but no day is checked.
        If days Is Nothing OrElse days.Count = 0 Then
            MsgBox(StringTable.GetString(183261), MsgBoxStyle.Information, StringTable.GetString(183356))
        Else
            ' The wait cursor covers only the data refresh and rendering; it is put back before
            ' any message or preview appears.
            Me.Cursor = Cursors.WaitCursor

            documents = New Collection
            documents.Clear()

            ' Fills _detailBinder and itemLoader for the current term; RenderRegularDay reads
            ' both, so this call must come before the loop.
            RefreshLists(AppContext.Codes)

            ' A day with no records returns Nothing and is left out, so the combined preview holds
            ' only days that have lessons.
            For Each dayIndex In days
                dayDocument = RenderRegularDay(dayIndex)
                If Not dayDocument Is Nothing Then
                    documents.Add(dayDocument)
                Else
                    lastFailure = -1
                End If
            Next

            Me.Cursor = Cursors.Arrow

            ' Shown when every selected day came back empty.
            If documents Is Nothing OrElse documents.Count <= 0 Then
                MsgBox(StringTable.GetString(183389), MsgBoxStyle.Information, StringTable.GetString(183527))
            Else
                previewForm = New PrintPreviewForm
                pageIndex = 1
                combinedDocument = New C1PrintDocument

                ' The first day's document becomes the preview document; each later day adds
                ' every page of its own document, each as a metafile.
                For Each pageDocument In documents
                    If pageIndex = 1 Then
                        previewForm.PrintPreview.Document = pageDocument
                    Else
                        For i = 1 To pageDocument.PageCount
                            previewForm.PrintPreview.Pages.AddPage(pageDocument.PageAsMetafile(i, True))
                        Next
                    End If
                    pageIndex += 1
                Next

                ' Export happens before any preview. With toPdf True and preview unchecked, the
                ' pages are only exported; with preview checked, the dialog is shown in both
                ' modes.
                If toPdf Then PrintDispatcher.ExportPages(previewForm.PrintPreview.Pages, True)

                If RegularPrintPreviewCheckBox.Checked Then
                    previewForm.ShowDialog()
                ElseIf Not toPdf Then
                    previewForm.PrintPreview.Print()
                End If

                ' Called after the modal dialog closes or after printing, so the form is released
                ' in both cases.
                previewForm.Dispose()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds the regular schedule of one day, one column per studio
    ''' </summary>
    Private Function RenderRegularDay(ByVal dayIndex As Byte) As C1PrintDocument

        Dim firstSlot As Byte
        Dim doc As New C1PrintDocument
        Dim lastSlot As Byte
        Dim footerTable As RenderTable
        Dim titleTable As RenderTable
        Dim records As DetailBinder
        Dim pageTable As RenderTable = Nothing

        ' Records of this day, sorted by slot; the first and last are taken as the earliest and
        ' latest lessons.
        records = _detailBinder.ForDay(dayIndex)
        ' Sorting ascending lets the first record give the earliest slot and the last record the
        ' latest.
        records.Sort(Function(a, b) a.Slot.CompareTo(b.Slot))
        ' A day without lessons gives no document, and the caller skips it.
        If records.Count = 0 Then Return Nothing

        Dim tablesPerPage As Byte
        Dim lastRecord As ResultRecord
        Dim record As ResultRecord
        Dim column As Integer
        Dim schoolName As String
        Dim categoryCount As Integer
        Dim firstOnPage As Boolean
        Dim totalCategories As Integer
        Dim category As Category
        Dim headerFilled() As Boolean
        Dim slot As Byte
        Dim row As Integer
        Dim slotTime As Date
        Dim lesson As ResultRecord
        Dim lessonRow As Integer
        Dim timeText As String

        ' Only the first record is read. Slots above 3 are moved back two slots to leave a blank
        ' row before the first lesson; slots up to 3 are left unchanged, so the Byte subtraction
        ' cannot go below zero.
        For Each record In records
            firstSlot = record.Slot
            If firstSlot > 3 Then firstSlot = CByte(firstSlot - 2)
            Exit For
        Next

        ' Forces an even start so the two-row time labels line up. Example: earliest slot 9
        ' becomes 7, then 6; earliest slot 3 stays 3, then becomes 2.
        If Not (firstSlot Mod 2 = 0) Then firstSlot = CByte(firstSlot - 1)

        ' The last record after sorting is taken as the latest slot.
        lastRecord = records(records.Count - 1)
        lastSlot = lastRecord.Slot
        ' Adds two slots after the latest lesson. Example: last slot 20 gives lastSlot 22.
        lastSlot = CByte(lastSlot + 2)

        tablesPerPage = 1
        ' A short day fits two tables on one landscape page. Example: firstSlot 6 and lastSlot 22
        ' give a span of 16, so tablesPerPage is 2.
        If lastSlot - firstSlot < 30 Then tablesPerPage = 2

        ' Six category columns per table, besides the time column; this is set again on every
        ' call.
        _columnsPerPage = 6

        With doc
            .DefaultUnit = UnitTypeEnum.Inch

            schoolName = AppContext.Configuration.Company.CompanyName.Value
            .DocumentName = AppContext.DayNames(dayIndex) & StringTable.GetString(183598) & schoolName
            .PageSettings.Landscape = True
            .PageSettings.Margins.Top = 40
            .PageSettings.Margins.Left = 40
            .PageSettings.Margins.Bottom = 20

            titleTable = New RenderTable(doc)
            titleTable.Columns.AddSome(3)
            titleTable.Body.Rows.AddSome(1)
            titleTable.WidthStr = StringTable.GetString(30112)
            titleTable.Columns.AllWidths = StringTable.GetString(30119)
            titleTable.Columns(0).WidthStr = StringTable.GetString(30119)
            titleTable.Columns(1).WidthStr = StringTable.GetString(30119)
            titleTable.Columns(2).WidthStr = StringTable.GetString(30119)
            titleTable.Body.Cell(0, 0).RenderText.Text = schoolName
            titleTable.Body.Cell(0, 1).RenderText.Text = AppContext.DayNames(dayIndex) & StringTable.GetString(183643)
            titleTable.Body.Cell(0, 2).RenderText.Text = StringTable.GetString(183682)
            titleTable.Body.Cell(0, 0).RenderText.Style.Font = New Font(StringTable.GetString(30055), 9.0F, FontStyle.Regular)
            titleTable.Body.Cell(0, 1).RenderText.Style.Font = New Font(StringTable.GetString(30055), 9.0F, FontStyle.Bold)
            titleTable.Body.Cell(0, 2).RenderText.Style.Font = New Font(StringTable.GetString(30055), 9.0F, FontStyle.Regular)
            titleTable.Body.Cell(0, 0).RenderText.Style.TextAlignHorz = AlignHorzEnum.Center
            titleTable.Body.Cell(0, 1).RenderText.Style.TextAlignHorz = AlignHorzEnum.Right
            titleTable.Body.Cell(0, 2).RenderText.Style.TextAlignHorz = AlignHorzEnum.Center
            CommonHelpers.HideTableBorders(titleTable)

            footerTable = New RenderTable(doc)
            footerTable.Columns.AddSome(3)
            footerTable.Body.Rows.AddSome(1)
            footerTable.Width = .PageSettings.Bounds.Width - CInt(0.15 * .PageSettings.Bounds.Width)
            footerTable.Columns.AllWidths = 2.5
            footerTable.Body.Cell(0, 0).RenderText.Text = StringTable.GetString(183715) & Format(Date.Today, StringTable.GetString(30203))
            footerTable.Body.Cell(0, 2).RenderText.Text = StringTable.GetString(183738)
            footerTable.Body.Cell(0, 0).RenderText.Style.Font = New Font(StringTable.GetString(30055), 9.0F, FontStyle.Regular)
            footerTable.Body.Cell(0, 2).RenderText.Style.Font = New Font(StringTable.GetString(30055), 9.0F, FontStyle.Regular)
            footerTable.Body.Cell(0, 0).RenderText.Style.TextAlignHorz = AlignHorzEnum.Left
            footerTable.Body.Cell(0, 2).RenderText.Style.TextAlignHorz = AlignHorzEnum.Center
            CommonHelpers.HideTableBorders(footerTable)

            ' The header and footer objects repeat on every page of the day's document.
            With .PageHeader
                .RenderObject = titleTable
                .RenderObject.Style.AlignChildrenHorz = AlignHorzEnum.Right
            End With

            With .PageFooter
                .RenderObject = footerTable
                .RenderObject.Style.AlignChildrenHorz = AlignHorzEnum.Right
            End With

            ' All RenderBlock, RenderBlockText and NewPage calls below must sit between StartDoc
            ' and EndDoc.
            .StartDoc()

            column = 1
            categoryCount = 0
            firstOnPage = True
            totalCategories = itemLoader.Count

            ' Each category becomes one column, and every six categories start a new table.
            For Each category In itemLoader
                ' At each multiple of six, the previous table is rendered first. With two tables
                ' per page, the first table on a page is followed by a text block and the next
                ' table goes under it; otherwise a new page starts. Example with 14 categories and
                ' two per page: tables for categories 1–6 and 7–12 share page one, and 13–14 go on
                ' page two.
                If categoryCount Mod _columnsPerPage = 0 Then
                    If categoryCount > 0 Then
                        If Not pageTable Is Nothing Then
                            .RenderBlock(pageTable)
                        End If
                        If firstOnPage And tablesPerPage = 2 Then
                            .RenderBlockText(StringTable.GetString(105115))
                        Else
                            .NewPage()
                        End If
                        firstOnPage = Not firstOnPage
                        pageTable.Dispose()
                    End If

                    column = 0
                    pageTable = New RenderTable(doc)
                    ' Remaining categories plus one time column. Example: 14 categories at
                    ' categoryCount 12 gives 14 − 12 + 1 = 3 columns; otherwise 7.
                    If categoryCount + _columnsPerPage > totalCategories Then
                        pageTable.Columns.AddSome(totalCategories - categoryCount + 1)
                    Else
                        pageTable.Columns.AddSome(_columnsPerPage + 1)
                    End If
                    ' Header row 0 holds the category name and row 1 the teacher name.
                    pageTable.Header.Rows.AddSome(2)
                    ' Equals lastSlot − firstSlot + 2, so the last time label still has a second
                    ' row to span. Example: 6 to 22 gives 18 rows; the label for slot 22 sits in
                    ' rows 16 and 17.
                    pageTable.Body.Rows.AddSome(lastSlot - (firstSlot - 2))
                    pageTable.Columns(0).Width = 0.5

                    For slot = firstSlot To lastSlot Step 2
                        slotTime = CommonHelpers.SlotToDateTime(slot)
                        ' Row index equals the slot offset. Stepping by 2 with a two-row span
                        ' makes each time label cover its slot and the next one.
                        row = slot - firstSlot
                        pageTable.Body.Cell(row, 0).RenderText.Text = Format(slotTime, StringTable.GetString(183811))
                        pageTable.Body.Cell(row, 0).StyleTableCell.TextAlignHorz = AlignHorzEnum.Center
                        pageTable.Body.Cell(row, 0).StyleTableCell.TextAlignVert = AlignVertEnum.Top
                        pageTable.Body.Cell(row, 0).StyleTableCell.Font = New Font(StringTable.GetString(30055), 6.0F, FontStyle.Bold)
                        pageTable.Body.Cell(row + 1, 0).StyleTableCell.Font = New Font(StringTable.GetString(30055), 6.0F, FontStyle.Bold)
                        pageTable.Body.Rows(row).Height = 0.09
                        pageTable.Body.Rows(row + 1).Height = 0.09
                        pageTable.Body.Cell(row, 0).SpanRows = 2
                    Next
                End If

                ' column was reset to 0 for a new table, so the first category of each table lands
                ' in column 1, after the time column.
                categoryCount += 1
                column += 1

                pageTable.Columns(column).Width = 1.5
                pageTable.Header.Cell(0, column).RenderText.Text = category.Name
                pageTable.Header.Cell(0, column).StyleTableCell.TextAlignHorz = AlignHorzEnum.Right
                pageTable.Header.Cell(0, column).StyleTableCell.TextAlignVert = AlignVertEnum.Bottom
                pageTable.Header.Cell(1, column).StyleTableCell.TextAlignHorz = AlignHorzEnum.Right
                pageTable.Header.Cell(1, column).StyleTableCell.TextAlignVert = AlignVertEnum.Bottom
                pageTable.Header.Cell(0, column).StyleTableCell.Font = New Font(StringTable.GetString(30055), 8.5F, FontStyle.Bold)
                pageTable.Header.Cell(1, column).StyleTableCell.Font = New Font(StringTable.GetString(30055), 7.0F)

                ' Indexes 0 to 6 cover every column of one table. The array is recreated for each
                ' category, so only this column's entry is ever tested.
                headerFilled = New Boolean(_columnsPerPage) {}

                For Each lesson In records
                    ' Only lessons that pass IsConfirmed(Nothing) are printed, and only in the
                    ' column of their own category.
                    If lesson.IsConfirmed(Nothing) Then
                        If lesson.CategoryId <> category.Id Then Continue For

                        With lesson
                            ' Example: firstSlot 6 and a lesson at slot 9 give row 3. Row 0 and
                            ' rows past the table are skipped, and the lesson cell spans its row
                            ' and the next.
                            lessonRow = .Slot - firstSlot
                            If lessonRow > 0 And lessonRow < pageTable.Body.Rows.Count Then
                                timeText = Format(CommonHelpers.SlotToDateTime(.Slot), StringTable.GetString(183822))
                                pageTable.Body.Cell(lessonRow, column).RenderText.Text = timeText & StringTable.GetString(29771) & .StudentName
                                pageTable.Body.Cell(lessonRow, column).StyleTableCell.TextAlignHorz = AlignHorzEnum.Left
                                pageTable.Body.Cell(lessonRow, column).StyleTableCell.TextAlignVert = AlignVertEnum.Top
                                pageTable.Body.Cell(lessonRow, column).StyleTableCell.Font = New Font(StringTable.GetString(30055), 6.0F, FontStyle.Bold)
                                pageTable.Body.Cell(lessonRow + 1, column).StyleTableCell.Font = New Font(StringTable.GetString(30055), 6.0F, FontStyle.Bold)
                                pageTable.Body.Cell(lessonRow, column).SpanRows = 2

                                ' The first matching lesson in the column sets the teacher name in
                                ' header row 1. If reading it throws, the error is ignored and the
                                ' flag stays unset, so the next lesson tries again.
                                If Not headerFilled(column) Then
                                    Try
                                        pageTable.Header.Cell(1, column).RenderText.Text = .TeacherName
                                        headerFilled(column) = True
                                    Catch ex As Exception
                                    End Try
                                End If
                            End If
                        End With
                    End If
                Next
            Next

            ' Renders the last, possibly partial, table, which the loop itself never renders.
            .RenderBlock(pageTable)
            pageTable.Dispose()
            .EndDoc()
        End With

        Return doc

    End Function

#End Region

#Region "Routines for: Daily Schedule"

    Private Sub PrintDailyButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PrintDailyButton.Click

        PrintDailyView(False)

    End Sub

    Private Sub PrintDailyToPdfButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PrintDailyToPdfButton.Click

        PrintDailyView(True)

    End Sub

    ''' <summary>
    ''' Prints, previews or exports to PDF the daily schedule of the selected date
    ''' </summary>
    Private Sub PrintDailyView(ByVal toPdf As Boolean)

        Dim pageIndex As Integer
        Dim previewForm As PrintPreviewForm
        Dim blankDocument As C1PrintDocument
        Dim prtDocument As C1PrintDocument

        ' Dates with a year outside 2000–2100 are rejected before any data is loaded.
        If DailyDatePicker.Value.Year < 2000 OrElse DailyDatePicker.Value.Year > 2100 Then
            MsgBox(StringTable.GetString(183831), MsgBoxStyle.Information, StringTable.GetString(183886))
        Else
            ' Also sets _dailySchedule as a side effect.
            prtDocument = BuildDailyDocument()

            If prtDocument Is Nothing Then
                MsgBox(StringTable.GetString(183965), MsgBoxStyle.Information, StringTable.GetString(184095))
            Else
                pageIndex = 1
                blankDocument = New C1PrintDocument

                ' Export comes before the preview or print step, which follows the same rules as
                ' the regular schedule.
                If toPdf Then PrintDispatcher.ExportPages(prtDocument)

                previewForm = New PrintPreviewForm
                previewForm.PrintPreview.Document = prtDocument

                If DailyPrintPreviewCheckBox.Checked Then
                    previewForm.ShowDialog()
                ElseIf Not toPdf Then
                    previewForm.PrintPreview.Print()
                End If

                previewForm.Dispose()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds the daily schedule document for the date selected on the form
    ''' </summary>
    Private Function BuildDailyDocument() As C1PrintDocument

        Me.Cursor = Cursors.WaitCursor

        Dim printSize As PrintDispatcher.PrintSize = PrintDispatcher.PrintSize.Normal
        Dim schedule As AttendanceStatus
        Dim prtDocument As C1PrintDocument
        Dim selectedSize As String

        ' Same size mapping as the regular schedule; here the result is passed on to
        ' BuildDailySchedule.
        If DailyPrintSizeCombo.SelectedIndex >= 0 Then
            selectedSize = CStr(DailyPrintSizeCombo.SelectedItem)
            If selectedSize = StringTable.GetString(183226) Then
                printSize = PrintDispatcher.PrintSize.Normal
            ElseIf selectedSize = StringTable.GetString(183237) Then
                printSize = PrintDispatcher.PrintSize.Large
            ElseIf selectedSize = StringTable.GetString(183250) Then
                printSize = PrintDispatcher.PrintSize.Small
            End If
        End If

        ' The preloaded schedule is reused only when the picker's full Date value equals its
        ' ScheduleDate; any other date is loaded from the database.
        If Not _currentSchedule Is Nothing AndAlso DailyDatePicker.Value = _currentSchedule.ScheduleDate Then
            schedule = _currentSchedule
        Else
            schedule = LoadSchedule(DailyDatePicker.Value)
        End If
        ' Kept so that SendScheduleEmails addresses the email for the schedule this document was
        ' built from.
        _dailySchedule = schedule

        prtDocument = PrintDispatcher.BuildDailySchedule(schedule, printSize, AppContext.Configuration)

        Me.Cursor = Cursors.Arrow

        Return prtDocument

    End Function

#End Region

#Region "Email"

    Private Sub EmailStaffButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EmailStaffButton.Click
        SendScheduleEmails(True)
    End Sub

    ''' <summary>
    ''' Send the daily schedule to the staff
    ''' </summary>
    Private Sub SendScheduleEmails(ByVal prepareReport As Boolean)

        Dim distributionForm As EmailDistributionForm
        Dim report As ScheduleEmailReport = Nothing
        Dim prtDocument As C1PrintDocument
        Dim staff As StaffCollection
        Dim emailReport As ScheduleEmailReport

        ' Only the True path builds a report. When prepareReport is False, report stays Nothing
        ' and the method does nothing.
        If prepareReport Then
            prtDocument = BuildDailyDocument()

            If prtDocument Is Nothing Then
                MsgBox(StringTable.GetString(183965), MsgBoxStyle.Information, StringTable.GetString(184095))
                Exit Sub
            End If

            Try
                ' A load failure is logged and stops the send; an empty staff list shows a message
                ' instead.
                staff = New StaffCollection(AppContext.AppDatabase.Connection)

                If staff Is Nothing OrElse staff.Count <= 0 Then
                    MsgBox(StringTable.GetString(184146), MsgBoxStyle.Information, StringTable.GetString(184312))
                    Exit Sub
                End If

            Catch ex As Exception

                LogModule.ShowError(ex, True)
                Exit Sub

            End Try

            emailReport = New ScheduleEmailReport
            ' Schedule and date come from the schedule the attached document was built from.
            emailReport.Schedule = _dailySchedule
            ' Uses the _dailySchedule set by the BuildDailyDocument call above.
            emailReport.FieldValue(ContactReport.RequestField.ScheduleDate) = _dailySchedule.ScheduleDate
            emailReport.Staff = staff
            emailReport.Attachment = prtDocument
            ' Recipients are loaded before messages are built, and both happen before the report
            ' is shown.
            emailReport.LoadRecipients()
            emailReport.BuildMessages()
            emailReport.ShowReport()
            report = emailReport
        End If

        ' Continues only when bit value 2 of Status is set. Example: Status 3 gives 3 And 2 = 2
        ' and continues; Status 1 gives 0 and stops. It also stops when no messages were built.
        If Not report Is Nothing AndAlso (CInt(report.Status) And 2) = 2 Then
            If report.Messages Is Nothing OrElse report.Messages.Count <= 0 Then
                Exit Sub
            End If

            distributionForm = New EmailDistributionForm
            distributionForm._sendStage = Nothing
            distributionForm.OriginalPages = report.Messages
            distributionForm.ShowDialog(Me)

            ' The log is saved after the modal distribution dialog closes.
            report.SaveLog()
        End If

    End Sub

#End Region

#Region "Loading the data"

    Private Sub LoadCategories()
        ' Creates the shared category list on first use and reuses the cached one after that.
        If AppContext.AppDatabase.DataCache.itemLoader Is Nothing Then AppContext.AppDatabase.DataCache.itemLoader = New CategoryList(AppContext.AppDatabase.Connection, -1)
        itemLoader = CType(AppContext.AppDatabase.DataCache.itemLoader, CategoryList)
    End Sub

    ''' <summary>
    ''' Loads the schedule of the given date within its school term
    ''' </summary>
    Private Function LoadSchedule(ByVal scheduleDate As Date) As AttendanceStatus

        Dim term As Dispatcher = Nothing
        Dim schedule As AttendanceStatus

        ' The current term is reused when it covers the date; otherwise the term is loaded for
        ' that date. Nothing shows a message naming the date. An exception is logged and leaves
        ' term as Nothing, which makes the method return Nothing.
        If AppContext.Codes Is Nothing OrElse Not AppContext.Codes.ContainsDate(scheduleDate) Then
            Try
                term = Dispatcher.LoadForDate(AppContext.AppDatabase.Connection, scheduleDate)

                If term Is Nothing Then
                    MsgBox(StringTable.GetString(184353) & scheduleDate.ToLongDateString() & StringTable.GetString(55747), MsgBoxStyle.Critical, StringTable.GetString(184489))
                    Return Nothing
                End If

            Catch ex As Exception
                LogModule.ShowError(ex, True)
            End Try
        Else
            term = AppContext.Codes
        End If

        If term Is Nothing Then
            Return Nothing
        Else
            ' Run before Load so that the lists and _reportFilter passed below belong to this
            ' term.
            RefreshLists(term)

            Try
                ' A failed load is logged and the method returns Nothing, which the callers treat
                ' as "no document".
                schedule = AttendanceStatus.Load(AppContext.AppDatabase.Connection, term.Id, scheduleDate, repository, typeLoader, itemLoader, groupLoader, _reportFilter)
                Return schedule
            Catch ex As Exception
                LogModule.ShowError(ex, True)
            End Try

            Return Nothing
        End If

    End Function

    Private Sub RefreshLists(ByVal term As Dispatcher)

        ' Each shared cache object is created once, on first need; later calls and other users of
        ' the cache reuse it.
        If AppContext.AppDatabase.DataCache.repository Is Nothing Then AppContext.AppDatabase.DataCache.repository = New AttendanceService(AppContext.AppDatabase.Connection)
        If AppContext.AppDatabase.DataCache.detailBinder Is Nothing Then AppContext.AppDatabase.DataCache.detailBinder = New DetailBinder
        If AppContext.AppDatabase.DataCache.detailRecords Is Nothing Then AppContext.AppDatabase.DataCache.detailRecords = New DetailRecordSet
        If AppContext.AppDatabase.DataCache.itemLoader Is Nothing Then AppContext.AppDatabase.DataCache.itemLoader = New CategoryList(AppContext.AppDatabase.Connection, -1)
        If AppContext.AppDatabase.DataCache.typeLoader Is Nothing Then AppContext.AppDatabase.DataCache.typeLoader = New ChangeEventArgs(AppContext.AppDatabase.Connection)
        If AppContext.AppDatabase.DataCache.groupLoader Is Nothing Then AppContext.AppDatabase.DataCache.groupLoader = New TeacherCollection(AppContext.AppDatabase.Connection, -1)

        itemLoader = CType(AppContext.AppDatabase.DataCache.itemLoader, CategoryList)
        typeLoader = CType(AppContext.AppDatabase.DataCache.typeLoader, ChangeEventArgs)
        groupLoader = CType(AppContext.AppDatabase.DataCache.groupLoader, TeacherCollection)
        repository = AppContext.AppDatabase.DataCache.repository
        _detailBinder = AppContext.AppDatabase.DataCache.detailBinder
        _detailRecords = AppContext.AppDatabase.DataCache.detailRecords

        ' Both sources are filled again for the given term on every call.
        _detailBinder.Fill(AppContext.AppDatabase.Connection, term, repository, groupLoader, itemLoader, typeLoader)
        _detailRecords.Fill(AppContext.AppDatabase.Connection, term, repository, groupLoader, itemLoader, typeLoader)

        ' A new filter is built each time from the entries of both sources for the term, replacing
        ' the previous one.
        _reportFilter = New ReportFilter
        _reportFilter.AddRange(_detailBinder.GetEntries(term))
        _reportFilter.AddRange(_detailRecords.GetEntries(term))

    End Sub

#End Region

#Region "Form settings"

    ''' sets the help strings kept in the Tag of the controls
    Private Sub ApplyHelpStrings(ByVal ctl As Control)
        Dim child As Control

        ' Walks the control tree depth first, setting help text only where Tag holds a String.
        If Not ctl Is Nothing Then
            If Not ctl.Tag Is Nothing AndAlso TypeOf ctl.Tag Is String Then
                HelpProvider1.SetHelpString(ctl, CStr(ctl.Tag))
            End If

            For Each child In ctl.Controls
                ApplyHelpStrings(child)
            Next
        End If
    End Sub

    Private Sub SaveFormSettings()
        ' Settings are keyed by the form's Name, and each control is stored under its own name or
        ' a fixed key.
        WindowPersistence.SaveSetting(Me.Name, StringTable.GetString(184536), RegularPrintPreviewCheckBox.Checked)
        WindowPersistence.SaveSetting(Me.Name, StringTable.GetString(184565), DailyPrintPreviewCheckBox.Checked)
        WindowPersistence.SaveSetting(Me.Name, "RadioButtonThisDay", ThisDayRadioButton.Checked)
        WindowPersistence.SaveSetting(Me.Name, "RadioButtonEntireWeek", EntireWeekRadioButton.Checked)
        WindowPersistence.SaveSetting(Me.Name, "RadioButtonSelectedDays", SelectedDaysRadioButton.Checked)
        WindowPersistence.SaveSetting(Me.Name, DailyPrintSizeCombo.Name, DailyPrintSizeCombo.SelectedIndex)
        WindowPersistence.SaveSetting(Me.Name, RegularPrintSizeCombo.Name, RegularPrintSizeCombo.SelectedIndex)
        WindowPersistence.SaveSetting(Me.Name, IncludeUnconfirmedLessonsCheckBox.Name, IncludeUnconfirmedLessonsCheckBox.Checked)
        WindowPersistence.SaveSetting(Me.Name, IncludeEmptyStudiosCheckBox.Name, IncludeEmptyStudiosCheckBox.Checked)
    End Sub

    Private Sub LoadFormSettings()
        Dim setting As Object

        ' Setting Checked on a radio button raises CheckedChanged, so the day-list enabled state
        ' follows these loads.
        RegularPrintPreviewCheckBox.Checked = CBool(WindowPersistence.LoadSetting(Me.Name, StringTable.GetString(184536)))
        DailyPrintPreviewCheckBox.Checked = CBool(WindowPersistence.LoadSetting(Me.Name, StringTable.GetString(184565)))
        ThisDayRadioButton.Checked = CBool(WindowPersistence.LoadSetting(Me.Name, "RadioButtonThisDay"))
        EntireWeekRadioButton.Checked = CBool(WindowPersistence.LoadSetting(Me.Name, "RadioButtonEntireWeek"))
        SelectedDaysRadioButton.Checked = CBool(WindowPersistence.LoadSetting(Me.Name, "RadioButtonSelectedDays"))
        IncludeEmptyStudiosCheckBox.Checked = CBool(WindowPersistence.LoadSetting(Me.Name, IncludeEmptyStudiosCheckBox.Name))
        IncludeUnconfirmedLessonsCheckBox.Checked = CBool(WindowPersistence.LoadSetting(Me.Name, IncludeUnconfirmedLessonsCheckBox.Name))

        ' Index 0 is the default; a stored value replaces it only when it is numeric and not
        ' negative.
        DailyPrintSizeCombo.SelectedIndex = 0
        setting = WindowPersistence.LoadSetting(Me.Name, DailyPrintSizeCombo.Name)
        If IsNumeric(setting) AndAlso CInt(setting) >= 0 Then
            DailyPrintSizeCombo.SelectedIndex = CInt(setting)
        End If

        RegularPrintSizeCombo.SelectedIndex = 0
        setting = WindowPersistence.LoadSetting(Me.Name, RegularPrintSizeCombo.Name)
        If IsNumeric(setting) AndAlso CInt(setting) >= 0 Then
            RegularPrintSizeCombo.SelectedIndex = CInt(setting)
        End If
    End Sub

    Private Sub SchedulePrintForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Runs on every close, whether from the Close button or the Escape key.
        SaveFormSettings()
    End Sub

    Private Sub SchedulePrintForm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
    End Sub

    Private Sub SchedulePrintForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        suspendToggle = False

        ' Without a current term, the tabs are disabled and nothing else is set up.
        If AppContext.Codes Is Nothing Then
            TabControl1.Enabled = False
            MsgBox(StringTable.GetString(184594), MsgBoxStyle.Information, StringTable.GetString(184726))
        Else
            ApplyHelpStrings(Me)

            _layoutWidth = 2200
            _layoutHeight = 800
            _columnsPerPage = 6

            LoadFormSettings()

            ' The daily picker starts on the preloaded schedule's date, or on today's date when
            ' there is none.
            If Not _currentSchedule Is Nothing Then
                DailyDatePicker.Value = _currentSchedule.ScheduleDate
            Else
                DailyDatePicker.Value = Today
            End If

            If _isFirstLoad Then
                TabControl1.SelectedTab = TabPageDailySchedule
            Else
                TabControl1.SelectedTab = TabPageRegularSchedule
            End If

            SingleDayLabel.Text = StringTable.GetString(184773)
            SchoolTermLabel.Text = AppContext.Codes.Name

            ' A Byte is never negative, so only the upper bound matters. An index of 7 or more
            ' disables the this-day option and forces the whole week, overriding the loaded
            ' setting.
            If _scheduleDayIndex >= 0 And _scheduleDayIndex < 7 Then
                SingleDayLabel.Text = AppContext.DayNames(_scheduleDayIndex)
            Else
                ThisDayRadioButton.Enabled = False
                EntireWeekRadioButton.Checked = True
            End If

            suspendToggle = True
        End If

    End Sub

#End Region

End Class
