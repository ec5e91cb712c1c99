' Builds one printable monthly attendance calendar for each phone-call record and exports it to
' PDF on request. CollectAppointments fills ReportItems with one ContactReport2 per chosen record,
' and wires each entry to ExportToPdf. LoadWeekSchedule calls CreateDocument for each chosen
' record, stores the finished C1PrintDocument on the record's Tag and lists it in PrintDocuments.
' ExportToPdf reads that Tag, so it only works after LoadWeekSchedule has run. CreateDocument sets
' a page header and footer, then renders the calendar, a legend and a blank status table between
' StartDoc and EndDoc. The calendar goes through two per-weekday instance arrays that are rebuilt
' for every document, so an instance builds one document at a time.
Option Strict Off
Option Explicit On

Imports C1.C1PrintDocument
Imports System.IO


Public Class WeeklyAttendanceReport
    Inherits GroupedReportBase

    ''' <summary>
    ''' One calendar table per weekday, with Monday at index 0 and Sunday at 6. Indices 0 to 6 are
    ''' filled by InitiateRenderTableArraysForWeek for each document and rendered by
    ''' BuildCalendarTable.
    ''' </summary>
    Dim SectionForTeacher() As RenderTable = New RenderTable(7) {}

    ''' <summary>
    ''' Per weekday, a list of RowTracker lines that runs parallel to that weekday's table. Element
    ''' 0 is a template that holds the day of month for each week column. Element n (n ≥ 1) tracks
    ''' body row n - 1, which is why FindMatchingLine subtracts one.
    ''' </summary>
    Dim SectionLineArray() As ArrayList = New ArrayList(7) {}

    ''' <summary>
    ''' Sets the report's identity and subtitle from embedded strings, the media it allows and those
    ''' chosen by default (email is allowed but is not a default), and marks the report as grouped,
    ''' paged and summarised.
    ''' </summary>
    Public Sub New()
        ReportType = ReportSettings.Period
        ReportID = EmbeddedStrings.ReadString(77979)
        Me(ReportField.Subtitle) = EmbeddedStrings.ReadString(78050)
        DefaultStatus = Attributes.Standard
        AllowedMediasOfOutput = ReportFlags.Display Or ReportFlags.Export Or ReportFlags.Email Or ReportFlags.Print Or ReportFlags.Preview Or ReportFlags.Archive
        ReportData = EmbeddedStrings.ReadString(77979)
        DefaultMediaOfOutput = ReportFlags.Display Or ReportFlags.Export Or ReportFlags.Print Or ReportFlags.Preview Or ReportFlags.Archive
        Options = ReportOptions.Grouped Or ReportOptions.Paged Or ReportOptions.Summary
    End Sub

    ''' <summary>
    ''' No fallback value is offered; Nothing is returned.
    ''' </summary>
    Friend Overrides Function CreateFallbackValue() As Object
        Return Nothing
    End Function

    ''' <summary>
    ''' Rebuilds ReportItems from SourceItems, with one ContactReport2 per phone-call record. When
    ''' SelectedItems is set, it is the only filter. Otherwise every record whose Contact equals
    ''' Confirmed is left out.
    ''' </summary>
    Public Overrides Sub CollectAppointments()
        Dim archive As ArchiveCollection = SourceItems
        Dim periodEnd, periodStart As Date
        Dim report As ContactReport2
        Dim contactItem As IContact
        Dim callRecord As PhoneCallRecord
        Dim newReport As ContactReport2

        If archive IsNot Nothing Then
            ReportItems = New ItemCollection()
            ReportItems.Details = Attributes.Standard
            ReportItems.Description = EmbeddedStrings.ReadString(77570)
            ' CDate throws if the Period selection cannot be converted to a date. The value
            ' becomes each entry's ReminderDate.
            periodStart = CDate(SelectionValue(ReportField.Period))
            periodEnd = DateSerial(periodStart.Year, periodStart.Month, Date.DaysInMonth(periodStart.Year, periodStart.Month))

            For Each contactItem In SourceItems
                If TypeOf contactItem Is PhoneCallRecord Then
                    If SelectedItems IsNot Nothing Then
                        If Not SelectedItems.Contains(contactItem) Then Continue For
                    Else
                        If contactItem.Contact = ContactReport2.ResultStatusEnum.Confirmed Then Continue For
                    End If

                    callRecord = TryCast(contactItem, PhoneCallRecord)
                    If callRecord Is Nothing Then Continue For

                    ' A record that FindByKey already finds in ReportItems is skipped, so each
                    ' record yields at most one entry.
                    report = ReportItems.FindByKey(callRecord)
                    If report IsNot Nothing Then Continue For

                    newReport = New ContactReport2()
                    newReport.Subject = callRecord
                    newReport.Appointments = callRecord.Details
                    newReport.Title = callRecord.FirstName
                    newReport.CallStatus = ReportItems.Details
                    newReport.ReminderDate = periodStart
                    newReport.IsArchived = True
                    ' The entry's formatter points at ExportToPdf. That method returns an empty
                    ' path unless LoadWeekSchedule has already stored this record's document on
                    ' its Tag.
                    newReport.FormatPerson = New ContactReport2.PersonFormatter(AddressOf ExportToPdf)
                    report = newReport
                    ReportItems.AddUnique(report)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Builds one print document per phone-call record and stores it on the record's Tag. Only
    ''' selected records are used when SelectedItems is set; there is no Confirmed filter here.
    ''' PrintDocuments is replaced only when SourceItems is set.
    ''' </summary>
    Public Overrides Sub LoadWeekSchedule()
        Dim docList As ArrayList
        Dim weekEnd, weekStart As Date
        Dim printDoc As C1PrintDocument
        Dim contactItem As IContact
        Dim callRecord As PhoneCallRecord

        If SourceItems IsNot Nothing Then
            ' weekStart comes from the WeekStart selection, but CreateDocument reads the Period
            ' selection for each document's content.
            weekStart = CDate(SelectionValue(ReportField.WeekStart))
            weekEnd = weekStart.AddDays(6)
            docList = New ArrayList

            For Each contactItem In SourceItems
                If TypeOf contactItem Is PhoneCallRecord Then
                    If SelectedItems IsNot Nothing AndAlso Not SelectedItems.Contains(contactItem) Then Continue For
                    callRecord = CType(contactItem, PhoneCallRecord)
                    printDoc = CreateDocument(callRecord)
                    callRecord.Tag = printDoc
                    docList.Add(printDoc)
                End If
            Next

            PrintDocuments = docList
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing for a null record. Otherwise it returns a finished document whose header,
    ''' calendar and footer reflect the Period selection and this record.
    ''' </summary>
    Private Function CreateDocument(ByVal callRecord As PhoneCallRecord) As C1PrintDocument
        Dim pDoc As C1PrintDocument
        Dim periodEnd As Date
        Dim footerTable, headerTable As RenderTable
        Dim ReportForDate As Date
        Dim tableWidth As Integer
        Dim subTitle As String

        If callRecord Is Nothing Then Return Nothing

        ' The period date is used both in the header caption and to lay out the calendar.
        ' InitiateRenderTableArraysForWeek treats it as the weekday of day 1 of its month.
        ReportForDate = CDate(SelectionValue(ReportField.Period))
        periodEnd = DateSerial(ReportForDate.Year, ReportForDate.Month, Date.DaysInMonth(ReportForDate.Year, ReportForDate.Month))
        pDoc = New C1PrintDocument()
        With pDoc
            .PageSettings.Landscape = False
            .PageSettings.Color = False
            ' Numeric sizes set below, such as margins and column widths, are read in this default
            ' unit.
            .DefaultUnit = CType(11, UnitTypeEnum)
            .PageSettings.Margins.Top = 50
            .PageSettings.Margins.Bottom = 25
            .PageSettings.Margins.Left = 50
            .PageSettings.Margins.Right = 50

            headerTable = New RenderTable(pDoc)
            headerTable.Columns.AddSome(1)
            ' 722 is the header width, and the footer uses the same total. The legend and status
            ' tables are slightly narrower: 80+254+80+254 = 668 and 133+134+133+133+133 = 666.
            tableWidth = 722
            headerTable.Columns(0).Width = tableWidth
            headerTable.Body.Rows.AddSome(2)
            subTitle = EmbeddedStrings.ReadString(76612)
            ' When an institution is set, its name replaces the embedded default subtitle.
            If Institution IsNot Nothing Then subTitle = Institution.Details.Name.ToString()
            headerTable.Body.Rows(0).Height = 24
            headerTable.Body.Rows(1).Height = 24
            ' Row 0 joins the record's full name, an embedded separator and the period formatted
            ' with an embedded pattern. ExportToPdf uses the same pattern in the file name.
            headerTable.Body.Cell(0, 0).RenderText.Text = callRecord.FullName & EmbeddedStrings.ReadString(77623) & Format(ReportForDate, EmbeddedStrings.ReadString(72081))
            headerTable.Body.Cell(1, 0).RenderText.Text = subTitle
            headerTable.Body.Cell(0, 0).RenderText.Style.Font = New Font(EmbeddedStrings.ReadString(76637), 10, FontStyle.Bold)
            headerTable.Body.Cell(1, 0).RenderText.Style.Font = New Font(EmbeddedStrings.ReadString(76637), 10, FontStyle.Regular)
            headerTable.Body.Cell(0, 0).RenderText.Style.TextAlignHorz = AlignHorzEnum.Center
            headerTable.Body.Cell(1, 0).RenderText.Style.TextAlignHorz = AlignHorzEnum.Center
            headerTable.Body.Rows(0).StyleTableCell.BorderTableVert.Empty = True
            headerTable.Body.Rows(1).StyleTableCell.BorderTableVert.Empty = True
            headerTable.Style.Borders.Top.Empty = True
            headerTable.Style.Borders.Left.Empty = True
            headerTable.Style.Borders.Right.Empty = True
            headerTable.Style.Borders.Bottom.Empty = True

            footerTable = New RenderTable(pDoc)
            footerTable.Columns.AddSome(3)
            footerTable.Body.Rows.AddSome(1)
            footerTable.Width = 722
            ' Three 250-wide columns: the print date sits on the left, a fixed embedded text on
            ' the right, and the middle column stays empty.
            footerTable.Columns.AllWidths = 250
            footerTable.Body.Cell(0, 0).RenderText.Text = EmbeddedStrings.ReadString(77688) & Format(Date.Today, EmbeddedStrings.ReadString(77711))
            footerTable.Body.Cell(0, 2).RenderText.Text = EmbeddedStrings.ReadString(77734)
            footerTable.Body.Cell(0, 0).RenderText.Style.Font = New Font("Arial", 9, FontStyle.Regular)
            footerTable.Body.Cell(0, 2).RenderText.Style.Font = New Font("Arial", 9, FontStyle.Regular)
            footerTable.Body.Cell(0, 0).RenderText.Style.TextAlignHorz = AlignHorzEnum.Left
            footerTable.Body.Cell(0, 2).RenderText.Style.TextAlignHorz = AlignHorzEnum.Right
            footerTable.Body.Rows(0).StyleTableCell.BorderTableVert.Empty = True
            footerTable.Style.Borders.Top.Empty = True
            footerTable.Style.Borders.Left.Empty = True
            footerTable.Style.Borders.Right.Empty = True
            footerTable.Style.Borders.Bottom.Empty = True

            ' Header and footer are assigned before StartDoc, so they are in place when rendering
            ' begins.
            With .PageHeader
                .RenderObject = headerTable
                .RenderObject.Style.AlignChildrenHorz = AlignHorzEnum.Center
            End With

            With .PageFooter
                .RenderObject = footerTable
                .RenderObject.Style.AlignChildrenHorz = AlignHorzEnum.Center
            End With

            ' StartDoc must precede the render calls and EndDoc must follow them. The call order
            ' sets the order on the page: calendar, then legend, then blank status table.
            .StartDoc()
            BuildCalendarTable(callRecord, pDoc, ReportForDate)
            FrontNote(pDoc)
            BackNote(pDoc)
            .EndDoc()
        End With
        Return pDoc
    End Function

    ''' <summary>
    ''' Creates seven fresh weekday tables and line lists for one document, then writes each day of
    ''' ReportForDate's month into the header of its weekday's table. Columns 0-2 hold time, item
    ''' name and period name. Columns 3-8 are week columns 0-5, and column 9 is headed for cancel
    ''' fees.
    ''' </summary>
    Private Sub InitiateRenderTableArraysForWeek(ByVal pDoc As C1PrintDocument, ByVal ReportForDate As Date)

        Dim iCol, iTableCol As Integer
        Dim x As Integer
        iTableCol = 3
        For x = 0 To 6
            SectionForTeacher(x) = New RenderTable(pDoc)
            With SectionForTeacher(x)
                '   Call this to add 10 columns - default
                .Columns.AddSome(10)


                .Header.Rows.AddSome(1)


                ' x maps to a day name through TextHelper.DayName. The header cell spans the three
                ' descriptive columns.
                .Header.Cell(0, 0).RenderText.Text = Space(2) + TextHelper.DayName(CByte(x))
                .Header.Cell(0, iTableCol + 6).RenderText.Text = "Cancel Fees    "


                .Header.Cell(0, 0).StyleTableCell.TextAlignHorz = AlignHorzEnum.Left
                .Header.Cell(0, 0).StyleTableCell.TextAlignVert = AlignVertEnum.Top
                .Header.Cell(0, 0).StyleTableCell.Font = New Font("Arial", 9, FontStyle.Bold)
                .Header.Cell(0, 0).SpanColumns = 3

                ' Column 3 is set to 90 here, but the loop below sets columns 3 to 8 to 40, so
                ' column 3 ends at 40.
                .Columns(0).Width = 70
                .Columns(1).Width = 120
                .Columns(3).Width = 90

                For iCol = 0 To 5
                    .Columns(iCol + iTableCol).Width = 40
                Next

                ' Element 0 of each list is the template line; its CellCounts receives the day
                ' numbers further down.
                SectionLineArray(x) = New ArrayList
                Dim sLine As New RowTracker(Nothing)
                SectionLineArray(x).Add(sLine)


                .StyleTableCell.ImageAlign.StretchHorz = True
                .StyleTableCell.ImageAlign.StretchVert = True
                .StyleTableCell.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
                .StyleTableCell.ImageAlign.AlignVert = ImageAlignVertEnum.Center

            End With

        Next

        Dim iDay, iMonthDay As Integer
        Dim oParseSlot As RowTracker
        Dim oSectionLine As Object

        iCol = 0
        ' DatePart with vbMonday gives 1 for Monday through 7 for Sunday. Subtracting 2 makes the
        ' first increment land on ReportForDate's own weekday, 0-based from Monday. Example: a
        ' Wednesday gives 3, so iDay starts at 1 and day 1 goes to index 2. Day 5 then lands on
        ' Sunday (6), and day 6 wraps to Monday with iCol 1, which is table column 4.
        iDay = DatePart(DateInterval.Weekday, ReportForDate, vbMonday) - 2
        For iMonthDay = 1 To Date.DaysInMonth(ReportForDate.Year, ReportForDate.Month)
            iDay = iDay + 1
            ' Each wrap past Sunday moves on to the next week column. A 31-day month that starts
            ' on a Sunday reaches iCol 5 on days 30 and 31, the last of the six week columns.
            If iDay > 6 Then
                iDay = 0
                iCol = iCol + 1
            End If
            SectionForTeacher(iDay).Header.Cell(0, iTableCol + iCol).RenderText.Text = CStr(iMonthDay)
            SectionForTeacher(iDay).Header.Cell(0, iTableCol + iCol).StyleTableCell.TextAlignHorz = AlignHorzEnum.Center
            SectionForTeacher(iDay).Header.Cell(0, iTableCol + iCol).StyleTableCell.TextAlignVert = AlignVertEnum.Center
            SectionForTeacher(iDay).Header.Cell(0, iTableCol + iCol).StyleTableCell.Font = New Font("Arial", 10, FontStyle.Bold)

            '   Add this day to the section line
            oSectionLine = SectionLineArray(iDay)(0)
            ' Writing through the unboxed copy reaches the list because CellCounts is an array,
            ' shared by the copy and the boxed template. A change to a plain field such as Source
            ' would not reach the list.
            If TypeOf oSectionLine Is RowTracker Then
                oParseSlot = CType(oSectionLine, RowTracker)
                oParseSlot.CellCounts(iCol) = CByte(iMonthDay)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Fills the seven weekday tables with one row per distinct session of the record, then renders
    ''' each table that has rows, Monday first. Each item in Details goes to the table for its
    ''' student date's weekday. Within that table it goes to the week column whose template day
    ''' number equals the date's day of month.
    ''' </summary>
    Private Sub BuildCalendarTable(ByVal oSectionForTeacher As PhoneCallRecord, ByVal pDoc As C1PrintDocument, ByVal ReportForDate As Date)

        Dim iTableCol As Integer
        Dim bAddNewLine As Boolean
        Dim oSectionDate As ISchedulable
        Dim iTable, iRow, iCell, iDay, iSecLine, iMatch, iCol, i As Integer
        Dim oLines As ArrayList
        Dim oSectionLine As RowTracker
        Dim oNewLine As RowTracker
        Dim sText As String

        If oSectionForTeacher Is Nothing Then Exit Sub

        ' Reinitialising here means no rows or lines from a previously built document carry over.
        InitiateRenderTableArraysForWeek(pDoc, ReportForDate)

        Try
            iTableCol = 3
            bAddNewLine = True

            For Each oSectionDate In oSectionForTeacher.Details

                ' Items without a current student have no date to place, so they are skipped.
                If oSectionDate.CurrentStudent Is Nothing Then Continue For

                ' Monday gives 0 and Sunday gives 6, the same index
                ' InitiateRenderTableArraysForWeek uses.
                iDay = DatePart(DateInterval.Weekday, oSectionDate.CurrentStudent.Date, vbMonday) - 1

                iCell = oSectionDate.CurrentStudent.Date.Day

                oLines = SectionLineArray(iDay)
                oSectionLine = CType(oLines(0), RowTracker)
                ' FindMatchingLine returns the body row of an earlier item with the same owner,
                ' period, lane, span and fee, so repeated sessions on one weekday share a row
                ' across weeks. A result of -1 means a new row is needed.
                iMatch = FindMatchingLine(oSectionDate, oLines)

                '   Add more lines if we can't find one
                If iMatch >= 0 Then
                    '   We Reuse a Line
                    iRow = iMatch
                    bAddNewLine = False
                Else

                    ' A new row gets the item's start time, name and period name in columns 0-2.
                    SectionForTeacher(iDay).Body.Rows.AddSome(1)
                    iRow = SectionForTeacher(iDay).Body.Rows.Count - 1
                    SectionForTeacher(iDay).Body.Rows(iRow).HeightStr = "6mm"
                    SectionForTeacher(iDay).Body.Rows(iRow).StyleTableCell.Font = New Font("Arial", 10, FontStyle.Regular)
                    SectionForTeacher(iDay).Body.Rows(iRow).StyleTableCell.TextAlignHorz = AlignHorzEnum.Center
                    SectionForTeacher(iDay).Body.Rows(iRow).StyleTableCell.TextAlignVert = AlignVertEnum.Center

                    SectionForTeacher(iDay).Body.Cell(iRow, 0).RenderText.Text = oSectionDate.StartTime.ToShortTimeString
                    SectionForTeacher(iDay).Body.Cell(iRow, 1).RenderText.Text = oSectionDate.ItemName
                    SectionForTeacher(iDay).Body.Cell(iRow, 2).RenderText.Text = oSectionDate.PeriodName


                    SectionForTeacher(iDay).Body.Cell(iRow, 0).StyleTableCell.TextAlignHorz = AlignHorzEnum.Right
                    SectionForTeacher(iDay).Body.Cell(iRow, 0).StyleTableCell.TextAlignVert = AlignVertEnum.Top

                    SectionForTeacher(iDay).Body.Cell(iRow, 1).StyleTableCell.TextAlignHorz = AlignHorzEnum.Left
                    SectionForTeacher(iDay).Body.Cell(iRow, 1).StyleTableCell.TextAlignVert = AlignVertEnum.Center

                    SectionForTeacher(iDay).Body.Cell(iRow, 0).StyleTableCell.Font = New Font("Arial", 8, FontStyle.Bold)
                    SectionForTeacher(iDay).Body.Cell(iRow, 1).StyleTableCell.Font = New Font("Arial", 8, FontStyle.Regular)
                    SectionForTeacher(iDay).Body.Cell(iRow, 2).StyleTableCell.Font = New Font("Arial", 7, FontStyle.Regular)

                    ' Every week column that has a date this month starts with the embedded marker
                    ' that the front-note legend pairs with "Not Provided". The status written
                    ' below overwrites the marker only in this item's own date column.
                    For iCol = 0 To 6
                        If oSectionLine.CellCounts(iCol) > 0 Then
                            SectionForTeacher(iDay).Body.Cell(iRow, iTableCol + iCol).RenderText.Text = EmbeddedStrings.ReadString(4333)
                        End If
                    Next

                    bAddNewLine = True
                End If

                '   Work through the rest of the columns
                iSecLine = FindSlotIndex(iCell, oSectionLine)

                ' Only a new row gets a tracking line. Source and CellFilled must be set before
                ' Add, because the structure is boxed into the list as a copy.
                If bAddNewLine Then
                    oNewLine = New RowTracker(Nothing)
                    If iSecLine >= 0 Then oNewLine.CellFilled(iSecLine) = True
                    oNewLine.Source = oSectionDate
                    oLines.Add(oNewLine)
                End If

                ' iSecLine is -1 when this weekday's template holds no such day number; the row
                ' then keeps only what was already written.
                If iSecLine < 0 Then Continue For

                ' Changed records show the embedded code that the legend lists with an empty
                ' description. Loaded records with an Attended status have the cell cleared to
                ' blank. Everything else shows the item's caption.
                If oSectionDate.CurrentStudent.State = AttendanceRecord4.RecordState.Changed Then

                    SectionForTeacher(iDay).Body.Cell(iRow, iSecLine + iTableCol).RenderText.Text = EmbeddedStrings.ReadString(76732)

                ElseIf oSectionDate.CurrentStudent.IsLoaded AndAlso oSectionDate(Nothing) = AttendanceRecord4.AttendanceStatusEnum.Attended Then

                    SectionForTeacher(iDay).Body.Cell(iRow, iSecLine + iTableCol).RenderText.Text = ""

                Else

                    sText = oSectionDate.Caption
                    SectionForTeacher(iDay).Body.Cell(iRow, iSecLine + iTableCol).RenderText.Text = sText

                    ' A caption equal to this embedded code gets Arial Unicode MS; other captions
                    ' use Arial.
                    If sText = EmbeddedStrings.ReadString(14796) Then
                        SectionForTeacher(iDay).Body.Cell(iRow, iSecLine + iTableCol).StyleTableCell.Font = New Font("Arial Unicode MS", 8, FontStyle.Bold)
                    Else
                        SectionForTeacher(iDay).Body.Cell(iRow, iSecLine + iTableCol).StyleTableCell.Font = New Font("Arial", 8, FontStyle.Bold)
                    End If

                End If

            Next

        Catch ex As Exception
            ' A failure while filling rows is shown in a message box, and the tables built so far
            ' are still rendered below.
            MsgBox(ex.ToString)

        End Try
        ' Weekdays with no body rows are not rendered at all.
        For iTable = 0 To 6
            Dim iMaxWidth As Integer = 0
            For i = 0 To SectionForTeacher(iTable).Columns.Count - 1
                iMaxWidth = CInt(iMaxWidth + SectionForTeacher(iTable).Columns(i).Width)
            Next
            If SectionForTeacher(iTable).Body.Rows.Count > 0 Then
                Dim oMeasure As MeasureInfo = pDoc.RenderBlock(SectionForTeacher(iTable))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Searches week columns 0-5 of a template line for the given day number, returning that column
    ''' or -1. Example: if Monday's template holds 6, 13, 20 and 27 in columns 1-4, day 20 returns
    ''' 3.
    ''' </summary>
    Public Function FindSlotIndex(ByVal iDayOfMonth As Integer, ByVal oLine As RowTracker) As Integer
        Dim i As Integer
        For i = 0 To 5
            If oLine.CellCounts(i) = iDayOfMonth Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Only AttendanceRecord5 items can share a row; any other item gets -1 and so a new row. Lines
    ''' whose Source is Nothing, such as the template at index 0, are skipped. Owner is compared by
    ''' reference and the other fields by value.
    ''' </summary>
    Private Function FindMatchingLine(ByVal oItem As ISchedulable, ByVal oLines As ArrayList) As Integer
        Dim oRecord As AttendanceRecord5
        Dim i As Integer
        Dim oLine As RowTracker
        Dim oOther As AttendanceRecord5

        If TypeOf oItem Is AttendanceRecord5 Then
            oRecord = CType(oItem, AttendanceRecord5)
            For i = 0 To oLines.Count - 1
                oLine = CType(oLines(i), RowTracker)
                If oLine.Source IsNot Nothing Then
                    If Not TypeOf oLine.Source Is AttendanceRecord5 Then Continue For
                    oOther = CType(oLine.Source, AttendanceRecord5)
                    If oOther.Owner IsNot oRecord.Owner Then Continue For
                    If oOther.Period <> oRecord.Period Then Continue For
                    If oOther.Lane <> oRecord.Lane Then Continue For
                    If oOther.Span <> oRecord.Span Then Continue For
                    If oOther.Fee(Nothing) <> oRecord.Fee(Nothing) Then Continue For
                    ' Line i tracks body row i - 1 because element 0 is the template. For example,
                    ' with lines [template, A, B], a match on B at i = 2 returns row 1.
                    Return i - 1
                End If
            Next
        End If
        Return -1
    End Function

    ''' <summary>
    ''' Renders an embedded text block, then a legend. The legend shows six attendance statuses as
    ''' code and description in two column pairs, and the two calendar markers in rows 3-4 of the
    ''' right pair. Row 5 is a prompt for dates that cannot be attended.
    ''' </summary>
    Private Sub FrontNote(ByVal pDoc As C1PrintDocument)
        Dim InstFrontNote As New RenderTable(pDoc)

        With InstFrontNote
            .Columns.AddSome(4)
            .Body.Rows.AddSome(6)
            .Columns(0).Width = 80
            .Columns(1).Width = 254
            .Columns(2).Width = 80
            .Columns(3).Width = 254


            .Body.Cell(0, 0).RenderText.Text = "P L E A S E   N O T E"
            .Body.Cell(0, 0).SpanColumns = 4
            ' Codes come from AttendanceRecord4.StatusCode and descriptions from StatusText, so
            ' the legend follows whatever those return.
            .Body.Cell(1, 0).RenderText.Text = AttendanceRecord4.StatusCode(AttendanceRecord4.AttendanceStatusEnum.Attended)
            .Body.Cell(1, 0).StyleTableCell.Font = New Font("Arial Unicode MS", 10, FontStyle.Bold)
            .Body.Cell(1, 1).RenderText.Text = AttendanceRecord4.StatusText(AttendanceRecord4.AttendanceStatusEnum.Attended, False)
            .Body.Cell(2, 0).RenderText.Text = AttendanceRecord4.StatusCode(AttendanceRecord4.AttendanceStatusEnum.StudentCancelled)
            .Body.Cell(2, 1).RenderText.Text = AttendanceRecord4.StatusText(AttendanceRecord4.AttendanceStatusEnum.StudentCancelled, False)
            .Body.Cell(3, 0).RenderText.Text = AttendanceRecord4.StatusCode(AttendanceRecord4.AttendanceStatusEnum.NoShow)
            .Body.Cell(3, 1).RenderText.Text = AttendanceRecord4.StatusText(AttendanceRecord4.AttendanceStatusEnum.NoShow, False)
            .Body.Cell(4, 0).RenderText.Text = AttendanceRecord4.StatusCode(AttendanceRecord4.AttendanceStatusEnum.NoShowCalledLate)
            .Body.Cell(4, 1).RenderText.Text = AttendanceRecord4.StatusText(AttendanceRecord4.AttendanceStatusEnum.NoShowCalledLate, False)

            .Body.Cell(1, 2).RenderText.Text = AttendanceRecord4.StatusCode(AttendanceRecord4.AttendanceStatusEnum.SubsequentCancel)
            .Body.Cell(1, 3).RenderText.Text = AttendanceRecord4.StatusText(AttendanceRecord4.AttendanceStatusEnum.SubsequentCancel, False)
            .Body.Cell(2, 2).RenderText.Text = AttendanceRecord4.StatusCode(AttendanceRecord4.AttendanceStatusEnum.TeacherCancelled)
            .Body.Cell(2, 3).RenderText.Text = AttendanceRecord4.StatusText(AttendanceRecord4.AttendanceStatusEnum.TeacherCancelled, False)
            .Body.Cell(3, 2).RenderText.Text = EmbeddedStrings.ReadString(76732)
            .Body.Cell(3, 3).RenderText.Text = ":      "
            .Body.Cell(4, 2).RenderText.Text = EmbeddedStrings.ReadString(4333)
            .Body.Cell(4, 3).RenderText.Text = "    Not Provided "
            .Body.Cell(5, 0).RenderText.Text = "List of dates when you can not attend,           "
            .Body.Cell(5, 1).RenderText.Text = ":         "

            ' Bold is the table-wide default. Description columns 1 and 3 override it with
            ' regular, and the code columns are right-aligned with padding.
            .StyleTableCell.Font = New Font("Arial", 9, FontStyle.Bold)

            .Columns(1).StyleTableCell.Font = New Font("Arial", 9, FontStyle.Regular)
            .Columns(3).StyleTableCell.Font = New Font("Arial", 9, FontStyle.Regular)

            .Columns(0).StyleTableCell.TextAlignHorz = AlignHorzEnum.Right
            .Columns(2).StyleTableCell.TextAlignHorz = AlignHorzEnum.Right

            .Columns(0).StyleTableCell.Padding.Right = 5
            .Columns(2).StyleTableCell.Padding.Right = 5
            .Body.Rows(0).StyleTableCell.TextAlignHorz = AlignHorzEnum.Center

        End With

        Dim oMeasure1 As MeasureInfo = pDoc.RenderBlockText(EmbeddedStrings.ReadString(51908))
        Dim oMeasure2 As MeasureInfo = pDoc.RenderBlock(InstFrontNote)

    End Sub

    ''' <summary>
    ''' Renders the same embedded text block as FrontNote, then a five-column table. The table has a
    ''' title row, a heading row and five blank rows for entries.
    ''' </summary>
    Private Sub BackNote(ByVal pDoc As C1PrintDocument)
        Dim InstFrontNote As New RenderTable(pDoc)
        Dim i As Integer

        With InstFrontNote
            .Columns.AddSome(5)
            .Body.Rows.AddSome(7)
            .Columns(0).Width = 133
            .Columns(1).Width = 134
            .Columns(2).Width = 133
            .Columns(3).Width = 133
            .Columns(4).Width = 133

            .Body.Cell(0, 0).RenderText.Text = "C A L E N D A R    S T A T U S"
            .Body.Cell(0, 0).SpanColumns = 5
            .Body.Cell(1, 0).RenderText.Text = "Reference at Contoso"
            .Body.Cell(1, 1).RenderText.Text = "Programme"
            .Body.Cell(1, 2).RenderText.Text = "Section No"
            .Body.Cell(1, 3).RenderText.Text = "Section Title"
            .Body.Cell(1, 4).RenderText.Text = "Name of Teacher"

            .Body.Rows(0).StyleTableCell.Font = New Font("Arial", 9, FontStyle.Bold)
            .Body.Rows(1).StyleTableCell.Font = New Font("Arial", 9, FontStyle.Regular)


            .Body.Rows(0).StyleTableCell.TextAlignHorz = AlignHorzEnum.Center
            .Body.Rows(1).StyleTableCell.TextAlignHorz = AlignHorzEnum.Center

            ' The outer top, left and right borders and the title row's borders are removed, so
            ' the title reads as a caption above the grid.
            .Style.Borders.Top.Empty = True
            .Style.Borders.Left.Empty = True
            .Style.Borders.Right.Empty = True

            .Body.Rows(0).StyleTableCell.Borders.Top.Empty = True
            .Body.Rows(0).StyleTableCell.Borders.Left.Empty = True
            .Body.Rows(0).StyleTableCell.Borders.Right.Empty = True

            .Body.Rows(1).StyleTableCell.Borders.Left.Empty = False

            ' AutoHeight is turned off so the blank rows keep a fixed height of 20 rather than
            ' sizing to their empty content.
            For i = 2 To .Body.Rows.Count - 1
                .Body.Rows(i).AutoHeight = False
                .Body.Rows(i).Height = 20
            Next

        End With

        Dim oMeasure1 As MeasureInfo = pDoc.RenderBlockText(EmbeddedStrings.ReadString(51908))
        pDoc.RenderBlock(InstFrontNote)

    End Sub

    ''' <summary>
    ''' Writes the document that LoadWeekSchedule stored on the record's Tag to a PDF in the temp
    ''' folder and returns its path. Returns an empty string when the contact is not a phone-call
    ''' record or its Tag holds no C1PrintDocument.
    ''' </summary>
    Public Overrides Function ExportToPdf(ByVal oContact As IContact) As String
        Dim oPrintDoc As C1PrintDocument
        Dim sFileName As String
        Dim dPeriod As Date
        Dim oCallRecord As PhoneCallRecord

        '   Check we have a valid record
        If Not TypeOf oContact Is PhoneCallRecord Then
            Return ""
        End If

        oCallRecord = CType(oContact, PhoneCallRecord)
        '   Check we have one and only print document
        If oCallRecord.Tag Is Nothing Then
            Return ""
        End If
        If Not TypeOf oCallRecord.Tag Is C1PrintDocument Then
            Return ""
        End If

        ' The period is formatted with the same embedded pattern as the page header.
        dPeriod = CDate(SelectionValue(ReportField.Period))
        oPrintDoc = CType(oCallRecord.Tag, C1PrintDocument)
        sFileName = ""
        Try
            ' The file goes to the temp folder, named from the contact's full name and the
            ' period. Deleting first lets the export replace a file left by an earlier run;
            ' File.Delete does not fail when no file exists. ToFileName keeps the file in the
            ' temp folder.
            sFileName = Path.GetTempPath() & TextHelper.ToFileName(oCallRecord.FullName) & EmbeddedStrings.ReadString(77918) & dPeriod.ToString(EmbeddedStrings.ReadString(72081)) & EmbeddedStrings.ReadString(76544)
            File.Delete(sFileName)
            oPrintDoc.ExportToPDF(sFileName, False)
            Return sFileName
        Catch ex As Exception
            ' Any failure is reported as a new exception whose message ends with the file name
            ' being written.
            Throw New Exception(EmbeddedStrings.ReadString(76553) & sFileName)
        End Try
    End Function

    ''' <summary>
    ''' Steps through the phone-call records in SourceItems and reads each one's Tag. No document is
    ''' rebuilt or replaced here.
    ''' </summary>
    Public Overrides Sub RefreshDocuments()
        Dim weekEnd, weekStart As Date
        Dim oTag As Object
        Dim contactItem As IContact
        Dim callRecord As PhoneCallRecord

        If SourceItems IsNot Nothing Then
            weekStart = CDate(SelectionValue(ReportField.Period))
            weekEnd = weekStart.AddDays(6)
            For Each contactItem In SourceItems
                If TypeOf contactItem Is PhoneCallRecord Then
                    callRecord = CType(contactItem, PhoneCallRecord)
                    oTag = callRecord.Tag
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' A value type. A copy taken out of an ArrayList is separate from the boxed element, except
    ''' for the two arrays, which are shared by reference.
    ''' </summary>
    Public Structure RowTracker
        Public Source As Object
        ''' <summary>
        ''' Indexed by week column. On a template line it holds the day of month shown in that
        ''' column, or 0 where there is none.
        ''' </summary>
        Public CellCounts() As Byte
        ''' <summary>
        ''' On a row line, set at the week column of the item's date when the line is created.
        ''' </summary>
        Public CellFilled() As Boolean

        ''' <summary>
        ''' Allocates seven slots in each array. Source stays Nothing, which is how FindMatchingLine
        ''' tells the template apart from row lines.
        ''' </summary>
        Public Sub New(ByVal item As Object)
            CellCounts = New Byte(6) {}
            CellFilled = New Boolean(6) {}
        End Sub
    End Structure

End Class
