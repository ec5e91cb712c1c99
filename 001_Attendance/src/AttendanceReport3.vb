''' <summary>
''' Builds an attendance sheet report from the current period's call records that have a schedule.
''' It turns them into archived ContactReport2 report items and renders one C1PrintDocument per
''' record. CollectLessons fills Participants, which BuildAttendanceRecords and
''' CollectPrintDocuments both read, so it has to run first. Each document comes from
''' CreateDocument, which adds a page header and then calls RenderLessons. RenderLessons rebuilds
''' the shared dayTables array through InitializeDayTables before AddLessonRow fills it, so these
''' steps must run in that order for every document. Dates are laid out as seven weekday tables, and
''' columns 3 to 8 of each table are successive weeks of the schedule's period.
''' </summary>
Public Class AttendanceReport3
    Inherits Platform

    ''' <summary>
    ''' Holds seven tables (indices 0 to 6), one per weekday, with 0 being Monday under the weekday
    ''' mapping in InitializeDayTables. They are replaced for each document, so they only ever hold
    ''' the most recently built schedule.
    ''' </summary>
    Dim dayTables(6) As C1.C1PrintDocument.RenderTable

    Public Sub New()
        ReportSetting = Platform.ReportSettings.AttendanceSheet
        ReportName = EmbeddedStrings.ReadString(77042)
        Me(Platform.ReportField.Heading) = EmbeddedStrings.ReadString(77087)
        ReportAttribute = Platform.Attributes.Student_OPS
        ' Teacher is the one flag in InputFlags that is missing from RequiredFlags below, so it is
        ' the only optional input; every other input flag must be supplied.
        InputFlags = Platform.ReportFlags.Period Or Platform.ReportFlags.Items Or Platform.ReportFlags.Teacher Or _
            Platform.ReportFlags.Classes Or Platform.ReportFlags.Students Or Platform.ReportFlags.Dates Or Platform.ReportFlags.Selection
        ReportDescription = EmbeddedStrings.ReadString(77132)
        RequiredFlags = Platform.ReportFlags.Period Or Platform.ReportFlags.Items Or Platform.ReportFlags.Classes Or _
            Platform.ReportFlags.Students Or Platform.ReportFlags.Dates Or Platform.ReportFlags.Selection
        OutputOptions = Platform.ReportOptions.Preview Or Platform.ReportOptions.Print Or Platform.ReportOptions.Export Or _
            Platform.ReportOptions.PageSetup Or Platform.ReportOptions.Zoom
    End Sub

    ''' <summary>
    ''' Adds each item of the current period that has a schedule to a new ArchiveCollection through
    ''' AddUnique and publishes that collection as Participants. If the period or its item list is
    ''' missing, it returns early and leaves the earlier Participants in place.
    ''' </summary>
    Public Overrides Sub CollectLessons()
        Dim lessons As New ArchiveCollection
        Dim nodes As New NodeCollection
        Dim currentPeriod As PayPeriod = Period
        If currentPeriod Is Nothing OrElse currentPeriod.Items Is Nothing Then Return

        Dim record As PhoneCallRecord
        For Each record In Me.Period.Items
            If Not record.Schedule Is Nothing Then
                lessons.AddUnique(record)
            End If
        Next

        Me.Participants = lessons
    End Sub

    ''' <summary>
    ''' Turns Participants into ContactReport2 items keyed by their call record. When a selection
    ''' exists, only selected records are kept; without a selection, records whose Contact equals
    ''' Confirmed are skipped instead, so the two filters never apply together. A record already
    ''' returned by FindByKey is not added a second time.
    ''' </summary>
    Public Overrides Sub BuildAttendanceRecords()
        Dim participantList As ArchiveCollection = Me.Participants
        If participantList Is Nothing Then Return

        Dim currentPeriod As PayPeriod = Period
        If currentPeriod Is Nothing Then Return
        ' Assigning a new ItemCollection discards any earlier items, so each call starts from an
        ' empty set.
        Me.ReportItems = New ItemCollection
        With Me.ReportItems
            .Details = Platform.Attributes.Student_OPS
            .Description = EmbeddedStrings.ReadString(77015)
        End With
        Dim startDate As DateTime = Period.StartDate
        Dim endDate As DateTime = Period.EndDate

        For Each item As IContact In Me.Participants
            Dim person As IContact = item
            ' Participants is loosely typed, so entries that are not PhoneCallRecord are skipped
            ' before the cast below.
            If TypeOf person IsNot PhoneCallRecord Then Continue For
            If Me.SelectedItems IsNot Nothing Then
                If Not Me.SelectedItems.Contains(person) Then Continue For
            ElseIf person.Contact = ContactReport2.ResultStatusEnum.Confirmed Then
                Continue For
            End If
            Dim callRecord As PhoneCallRecord = TryCast(person, PhoneCallRecord)
            If callRecord Is Nothing Then Continue For
            Dim report As ContactReport2 = Me.ReportItems.FindByKey(callRecord)
            If report IsNot Nothing Then Continue For
            Dim newReport As New ContactReport2
            newReport.Subject = callRecord
            newReport.Title = callRecord.FirstName
            ' CallStatus copies the Details value set on the collection above, and the start and
            ' follow-up dates cover the whole period.
            newReport.CallStatus = Me.ReportItems.Details
            newReport.StartDate = startDate
            newReport.FollowUpDate = endDate

            newReport.IsArchived = True
            ' The formatter is bound to GetDisplayText, which in this class returns Nothing for
            ' every item, so each report's formatter yields Nothing.
            newReport.FormatPerson = New ContactReport2.PersonFormatter(AddressOf Me.GetDisplayText)
            report = newReport

            Me.ReportItems.AddUnique(report)
        Next
    End Sub

    Friend Overrides Function GetDataObject() As Object
        Return Nothing
    End Function

    ''' <summary>
    ''' Builds one print document per PhoneCallRecord participant, in Participants order. Each
    ''' document is stored in the PrintDocuments list and also on its record's Tag. Only the
    ''' selection filter applies here: unlike BuildAttendanceRecords, Confirmed records are not
    ''' skipped when there is no selection. If Participants or Period is missing, it returns without
    ''' replacing PrintDocuments.
    ''' </summary>
    Public Overrides Sub CollectPrintDocuments()
        If Me.Participants Is Nothing Then Return
        If Me.Period Is Nothing Then Return

        Dim startDate As DateTime = Me.Period.StartDate
        Dim endDate As DateTime = Me.Period.EndDate

        Dim documents As New ArrayList
        For Each item As IContact In Me.Participants
            If Not TypeOf item Is PhoneCallRecord Then Continue For
            If (Me.SelectedItems IsNot Nothing AndAlso _
                Not Me.SelectedItems.Contains(item)) Then Continue For
            Dim callRecord As PhoneCallRecord = item
            Dim schedule As CallSchedule = callRecord.Schedule
            ' Refresh runs before CreateDocument reads the schedule's Record, PayPeriod and
            ' MainTableLists.
            schedule.Refresh()
            Dim document As C1.C1PrintDocument.C1PrintDocument = Me.CreateDocument(schedule)
            callRecord.Tag = document

            documents.Add(document)
        Next

        Me.PrintDocuments = documents
    End Sub

    Public Overrides Sub Initialize()
    End Sub

    Public Overrides Function GetDisplayText(ByVal item As IContact) As String
        Return Nothing
    End Function

    ''' <summary>
    ''' Builds a document for one record: a page header with the title, a label, the record's
    ''' display text and the period start date, followed by the weekday tables from RenderLessons.
    ''' If the schedule, its record or its pay period is missing, the new document is returned
    ''' before StartDoc and so has no content. StartDoc must come before RenderLessons adds blocks,
    ''' and EndDoc after, which is the order kept here.
    ''' </summary>
    Private Function CreateDocument(ByVal schedule As CallSchedule) As C1.C1PrintDocument.C1PrintDocument
        Dim document As New C1.C1PrintDocument.C1PrintDocument
        If schedule Is Nothing Then Return document
        If schedule.Record Is Nothing Then Return document
        If schedule.PayPeriod Is Nothing Then Return document
        Dim record As PhoneCallRecord = schedule.Record
        Dim schedulePeriod As PayPeriod = schedule.PayPeriod

        With document
            .StartDoc()
            ' The unit is set before any margin, width or height below, because those plain
            ' numbers are read in this unit.
            .DefaultUnit = C1.C1PrintDocument.UnitTypeEnum.InHs
            .PageSettings.Landscape = False
            .PageSettings.Color = False

            .PageSettings.Margins.Top = 50
            .PageSettings.Margins.Bottom = 25
            .PageSettings.Margins.Left = 20
            .PageSettings.Margins.Right = 50
        End With

        Dim headerTable As New C1.C1PrintDocument.RenderTable(document)
        headerTable.Columns.AddSome(3)

        'header
        Dim pageWidth As Integer = 722
        ' Splits pageWidth into three equal columns: CInt(722 / 3) rounds 240.67 up to 241, so the
        ' three columns total 723.
        headerTable.Columns(0).Width = CInt(pageWidth / 3)
        headerTable.Columns(1).Width = CInt(pageWidth / 3)
        headerTable.Columns(2).Width = CInt(pageWidth / 3)

        headerTable.Body.Rows.AddSome(2)
        headerTable.Body.Rows(0).Height = 24
        headerTable.Body.Rows(1).Height = 24
        ' Clears the inner and outer borders so that the header prints as borderless text.
        headerTable.Body.Rows(0).StyleTableCell.BorderTableVert.Empty = True
        headerTable.Body.StyleTableCell.BorderTableHorz.Empty = True
        headerTable.Body.Style.BorderTableHorz.Empty = True
        headerTable.Body.Rows(1).StyleTableCell.BorderTableVert.Empty = True
        headerTable.Style.Borders.Top.Empty = True
        headerTable.Style.Borders.Left.Empty = True
        headerTable.Style.Borders.Right.Empty = True
        headerTable.Style.Borders.Bottom.Empty = True

        ' Uses a fixed string when no Owner is set; otherwise the owner's organisation name
        ' becomes the centred title.
        Dim title As String = EmbeddedStrings.ReadString(76612)
        If Me.Owner IsNot Nothing Then
            title = Me.Owner.Organization.Name.ToString
        End If

        headerTable.Style.AlignInParentHorz = CType(3, C1.C1PrintDocument.AlignInParentHorzEnum)

        Dim cell As C1.C1PrintDocument.DocumentElementWithRO
        ' Row 0 holds only the title, in the middle column at 14 point bold; row 1 holds three
        ' cells aligned left, centre and right.
        cell = headerTable.Body.Cell(0, 1)
        cell.RenderText.Text = title
        cell.RenderText.Style.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Center
        headerTable.Body.Cell(0, 1).StyleTableCell.Font = New System.Drawing.Font(EmbeddedStrings.ReadString(76637), 14, Drawing.FontStyle.Bold)
        cell = headerTable.Body.Cell(1, 0)
        cell.RenderText.Text = EmbeddedStrings.ReadString(76648)
        cell = headerTable.Body.Cell(1, 1)
        cell.RenderText.Text = record.DisplayText
        cell = headerTable.Body.Cell(1, 2)
        ' The date in the header comes from the schedule's own PayPeriod, not from the report's
        ' Period.
        cell.RenderText.Text = Format(schedulePeriod.StartDate, EmbeddedStrings.ReadString(26148))
        headerTable.Body.StyleTableCell.Font = New System.Drawing.Font(EmbeddedStrings.ReadString(76683), 11, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline)
        headerTable.Body.Cell(1, 0).RenderText.Style.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Near
        headerTable.Body.Cell(1, 1).RenderText.Style.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Center
        headerTable.Body.Cell(1, 2).RenderText.Style.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Far

        ' As the PageHeader, the table repeats on every page of the document rather than printing
        ' once in the body.
        With document.PageHeader
            .RenderObject = headerTable
            .RenderObject.Style.AlignChildrenHorz = C1.C1PrintDocument.AlignHorzEnum.Near
        End With

        Me.RenderLessons(schedule, document)

        document.EndDoc()
        Return document
    End Function

    ''' <summary>
    ''' Rebuilds the seven day tables for this schedule's period and feeds every ReportRow of each
    ''' day list into that day's table. It then renders, Monday to Sunday, only the tables that
    ''' received at least one body row. List index i goes to dayTables(i), so the lists are taken in
    ''' the same weekday order as the tables.
    ''' </summary>
    Private Sub RenderLessons(ByVal schedule As CallSchedule, ByVal document As C1.C1PrintDocument.C1PrintDocument)
        If schedule Is Nothing Then Return
        Dim schedulePeriod As PayPeriod = schedule.PayPeriod
        Dim record As PhoneCallRecord = schedule.Record
        ' Initialization happens before the null check on MainTableLists, so a schedule without
        ' lists still leaves freshly built, empty tables in dayTables.
        Me.InitializeDayTables(document, schedulePeriod.StartDate, schedulePeriod.EndDate)
        Dim dayRows As ArrayList() = schedule.MainTableLists
        If dayRows Is Nothing Then Return
        For dayIndex As Integer = 0 To dayRows.GetUpperBound(0)
            Dim rows As ArrayList = dayRows(dayIndex)
            If rows Is Nothing Then Continue For
            ' The first row of each day list is the date reference: its Dates decide which week
            ' column each lesson lands in. The loop below also passes this row to AddLessonRow,
            ' like every other row.
            Dim headerRow As CallSchedule.ReportRow = rows(0)

            For Each item As Object In rows
                If Not TypeOf item Is CallSchedule.ReportRow Then Continue For
                Dim row As CallSchedule.ReportRow = item
                Me.AddLessonRow(row, CByte(dayIndex), headerRow)
            Next
        Next

        ' Tables with no body rows are skipped, so a weekday without lessons prints nothing, not
        ' even its date header.
        For tableIndex As Integer = 0 To 6
            document.Style.AlignChildrenHorz = C1.C1PrintDocument.AlignHorzEnum.Center
            Dim table As C1.C1PrintDocument.RenderTable = Me.dayTables(tableIndex)
            If Me.dayTables(tableIndex).Body.Rows.Count > 0 Then
                document.RenderBlock(table)
            End If
        Next
    End Sub


    ''' <summary>
    ''' Creates seven 12-column tables, each with a two-row header, then writes every date from
    ''' startDate to endDate into the table for its weekday. In the week columns, header row 0 holds
    ''' month text, merged across adjacent weeks of the same month, and row 1 holds the day number.
    ''' Cells 0 to 2 of row 1 carry the weekday name, and columns 9 and 10 carry fixed captions.
    ''' </summary>
    Private Sub InitializeDayTables(ByVal document As C1.C1PrintDocument.C1PrintDocument, ByVal startDate As DateTime, ByVal endDate As DateTime)
        Dim firstDayColumn As Byte = 3

        'initialize each of the tables
        Dim firstWeekColumn As Integer = 3
        For dayIndex As Byte = 0 To 6
            Me.dayTables(dayIndex) = New C1.C1PrintDocument.RenderTable(document)
            Me.dayTables(dayIndex).Columns.AddSome(12)
            Me.dayTables(dayIndex).Header.Rows.AddSome(2)

            Me.dayTables(dayIndex).Header.Cell(1, 0).RenderText.Text = Space(2) + TextHelper.DayName(dayIndex)
            Me.dayTables(dayIndex).Header.Cell(1, 9).RenderText.Text = EmbeddedStrings.ReadString(17027)
            Me.dayTables(dayIndex).Header.Cell(1, 10).RenderText.Text = EmbeddedStrings.ReadString(76696)

            Me.dayTables(dayIndex).Header.Rows(1).StyleTableCell.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Near
            Me.dayTables(dayIndex).Header.StyleTableCell.TextAlignVert = C1.C1PrintDocument.AlignVertEnum.Near
            Me.dayTables(dayIndex).Header.StyleTableCell.Font = New Font(EmbeddedStrings.ReadString(76683), 9, System.Drawing.FontStyle.Bold)

            Me.dayTables(dayIndex).Header.Cell(1, 0).SpanColumns = 3
            ' After all the assignments below, the final widths are 70, 110 and 70 for columns 0
            ' to 2, 40 for each week column 3 to 8 and for column 9, and 70 for column 10; column
            ' 11 gets no explicit width.
            Me.dayTables(dayIndex).Columns(0).Width = 70
            Me.dayTables(dayIndex).Columns(1).Width = 120

            Me.dayTables(dayIndex).Columns(3).Width = 90
            For weekIndex As Byte = 0 To 5
                Me.dayTables(dayIndex).Columns(weekIndex + firstWeekColumn).Width = 125
            Next

            Me.dayTables(dayIndex).Columns(0).Width = 70
            Me.dayTables(dayIndex).Columns(1).Width = 110
            Me.dayTables(dayIndex).Columns(2).Width = 70
            Me.dayTables(dayIndex).Columns(8).Width = 40
            Me.dayTables(dayIndex).Columns(9).Width = 40
            Me.dayTables(dayIndex).Columns(10).Width = 70

            For columnIndex As Integer = 0 To 5
                Me.dayTables(dayIndex).Columns(columnIndex + firstDayColumn).Width = 40
            Next

            ' Images in cells are stretched and centred in both directions.
            Me.dayTables(dayIndex).StyleTableCell.ImageAlign.StretchHorz = True
            Me.dayTables(dayIndex).StyleTableCell.ImageAlign.StretchVert = True
            Me.dayTables(dayIndex).StyleTableCell.ImageAlign.AlignHorz = C1.C1PrintDocument.ImageAlignHorzEnum.Center
            Me.dayTables(dayIndex).StyleTableCell.ImageAlign.AlignVert = C1.C1PrintDocument.ImageAlignVertEnum.Center
        Next dayIndex

        'now enter the dates in the right spot
        Dim weekOffset As Integer = 0
        ' DatePart with Monday as the first day gives 1 for Monday through 7 for Sunday.
        ' Subtracting 2 leaves the index one step behind, because the loop increments it before
        ' use. Example: a Wednesday start gives 3 - 2 = 1, which becomes 2, the Wednesday table; a
        ' Monday start gives -1, which becomes 0.
        Dim tableIndex As Integer = DatePart(DateInterval.Weekday, startDate, FirstDayOfWeek.Monday) - 2
        Dim currentDate As DateTime = startDate
        While currentDate <= endDate
            tableIndex += 1
            ' Wrapping from Sunday (6) back to Monday (0) starts a new week and moves dates one
            ' column right: the first week uses column 3, the second column 4, and so on.
            If tableIndex > 6 Then
                tableIndex = 0
                'increment a week
                weekOffset += 1
            End If

            ' One particular month text is replaced by another fixed string before it is written
            ' and compared.
            Dim monthText As String = currentDate.ToString(EmbeddedStrings.ReadString(76703))
            If monthText = EmbeddedStrings.ReadString(76712) Then monthText = EmbeddedStrings.ReadString(75403)

            Me.dayTables(tableIndex).Header.Cell(0, firstWeekColumn + weekOffset).RenderText.Text = monthText
            Me.dayTables(tableIndex).Header.Cell(0, firstWeekColumn + weekOffset).StyleTableCell.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Center

            ' Rescans row 0 from the first week column up to the current one and spans the first
            ' matching cell across the run of cells that show this date's month. Example: if weeks
            ' 0 to 2 of this table fall in one month, then at weekOffset 2 columns 3, 4 and 5
            ' match, spanStart is 3, and that cell spans 3 columns. If week 2 starts a new month,
            ' only column 5 matches and no span is set.
            Dim spanStart As Integer = -1
            Dim previousText As String = ""
            For column As Integer = firstWeekColumn To firstWeekColumn + weekOffset
                Dim cellText As String = Me.dayTables(tableIndex).Header.Cell(0, column).RenderText.Text
                If cellText <> previousText Then previousText = cellText

                If previousText = monthText Then
                    If spanStart < 0 Then spanStart = column
                    Dim spanLength As Integer = column - spanStart + 1
                    If spanLength > 1 Then Me.dayTables(tableIndex).Header.Cell(0, spanStart).SpanColumns = spanLength
                End If
            Next

            ' Row 1 of the same column gets the day of the month, e.g. 14 for the 14th, centred in
            ' 10 point bold.
            Me.dayTables(tableIndex).Header.Cell(1, firstWeekColumn + weekOffset).RenderText.Text = currentDate.Day.ToString
            Me.dayTables(tableIndex).Header.Cell(1, firstWeekColumn + weekOffset).StyleTableCell.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Center
            Me.dayTables(tableIndex).Header.Cell(1, firstWeekColumn + weekOffset).StyleTableCell.TextAlignVert = C1.C1PrintDocument.AlignVertEnum.Center
            Me.dayTables(tableIndex).Header.Cell(1, firstWeekColumn + weekOffset).StyleTableCell.Font = New Font(EmbeddedStrings.ReadString(76683), 10, System.Drawing.FontStyle.Bold)

            currentDate = currentDate.AddDays(1)
        End While
    End Sub

    ''' <summary>
    ''' Appends one body row to the day's table for a ReportRow. Columns 0 to 2 take the start time,
    ''' item name and period name of its first lesson, the week columns get a mark per lesson,
    ''' column 10 gets the total and column 11 any notes. If the table was not built or the row has
    ''' no items, nothing is added.
    ''' </summary>
    Private Sub AddLessonRow(ByVal row As CallSchedule.ReportRow, ByVal dayIndex As Byte, ByVal headerRow As CallSchedule.ReportRow)
        Dim table As C1.C1PrintDocument.RenderTable = Me.dayTables(dayIndex)
        If table Is Nothing Then Return
        If row.Items Is Nothing OrElse row.Items.Count <= 0 Then Return
        Dim firstLesson As ISchedulable = row.Items(0)

        table.Body.Rows.AddSome(1)

        Dim rowIndex As Integer = table.Body.Rows.Count - 1
        Dim tableRow As C1.C1PrintDocument.TableRow = table.Body.Rows(rowIndex)
        tableRow.StyleTableCell.TextAlignVert = C1.C1PrintDocument.AlignVertEnum.Near
        tableRow.HeightStr = EmbeddedStrings.ReadString(76721)
        tableRow.StyleTableCell.Font = New Drawing.Font(EmbeddedStrings.ReadString(76683), 10, Drawing.FontStyle.Regular)
        tableRow.StyleTableCell.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Center
        tableRow.Cell(0).RenderText.Text = firstLesson.StartTime.ToShortTimeString

        tableRow.Cell(1).RenderText.Text = firstLesson.ItemName
        tableRow.Cell(2).RenderText.Text = firstLesson.PeriodName

        tableRow.Cell(0).StyleTableCell.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Far
        tableRow.Cell(1).StyleTableCell.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Near

        tableRow.Cell(0).StyleTableCell.Font = New Font(EmbeddedStrings.ReadString(76683), 8, System.Drawing.FontStyle.Bold)
        tableRow.Cell(1).StyleTableCell.Font = New Font(EmbeddedStrings.ReadString(76683), 8, System.Drawing.FontStyle.Regular)

        tableRow.Cell(2).StyleTableCell.Font = New Font(EmbeddedStrings.ReadString(76683), 7, System.Drawing.FontStyle.Regular)

        Dim firstWeekColumn As Integer = 3

        ' Each lesson is placed by its student's date: FindDateColumn returns a 0-to-5 index into
        ' headerRow.Dates, which is shifted by 3 into the week columns. A lesson with no current
        ' student, or whose date is not among those six dates, leaves no mark.
        For Each lesson As ISchedulable In row.Items
            If lesson.CurrentStudent Is Nothing Then Continue For

            Dim lessonDate As DateTime = lesson.CurrentStudent.Date
            Dim column As Integer = Me.FindDateColumn(lessonDate, headerRow)
            Dim isChanged As Boolean = lesson.CurrentStudent.State = AttendanceRecord4.RecordState.Changed

            If column >= 0 Then
                column += firstWeekColumn
                ' A Changed record always shows the fixed marker. Otherwise the caption is written
                ' only when the value returned by lesson(Nothing), narrowed to a Byte, is below
                ' 255, so a value of 255 leaves the cell blank.
                If isChanged Then
                    tableRow.Cell(column).RenderText.Text = EmbeddedStrings.ReadString(76732)
                ElseIf CByte(lesson(Nothing)) < 255 Then
                    Dim caption As String = lesson.Caption
                    tableRow.Cell(column).RenderText.Text = caption

                    ' One specific caption is drawn at 10 point bold in the same font the legend
                    ' uses for its first status code.
                    If caption = EmbeddedStrings.ReadString(14796) Then
                        tableRow.Cell(column).StyleTableCell.Font = New Font(EmbeddedStrings.ReadString(76735), 10, System.Drawing.FontStyle.Bold)
                    End If
                End If
            End If
        Next

        ' When TotalText is blank, the numeric Total is formatted and right-aligned with 5 units
        ' of right padding; any non-blank TotalText is shown unchanged instead.
        If String.IsNullOrWhiteSpace(row.TotalText) Then
            tableRow.Cell(10).RenderText.Text = row.Total.ToString(EmbeddedStrings.ReadString(3544))
            tableRow.Cell(10).StyleTableCell.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Far
            tableRow.Cell(10).StyleTableCell.Padding.Right = 5
        Else
            tableRow.Cell(10).RenderText.Text = row.TotalText
        End If

        If Not String.IsNullOrWhiteSpace(row.Notes) Then
            tableRow.Cell(11).StyleTableCell.Font = New Font(EmbeddedStrings.ReadString(76683), 7, System.Drawing.FontStyle.Regular)
            tableRow.Cell(11).RenderText.Text = row.Notes
            ' If the notes do not fit the cell, the row height is multiplied by 1.5 once, e.g. 0.4
            ' becomes 0.6; it is not repeated until the notes fit.
            If Not tableRow.Cell(11).RenderText.FittedAllCharacters Then
                tableRow.Height *= 1.5
            End If
            tableRow.Cell(11).StyleTableCell.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Center
        End If

        tableRow.StyleTableCell.TextAlignVert = C1.C1PrintDocument.AlignVertEnum.Near
    End Sub

    ''' <summary>
    ''' Searches the first six entries of row.Dates in order and returns the first index equal to
    ''' lessonDate, or -1 if none matches. The comparison is exact DateTime equality, so a
    ''' difference in time of day counts as no match. For example, a lesson matching Dates(2)
    ''' returns 2, which AddLessonRow turns into column 5.
    ''' </summary>
    Public Function FindDateColumn(ByVal lessonDate As DateTime, ByVal row As CallSchedule.ReportRow) As Integer
        For index As Integer = 0 To 5
            If row.Dates(index) = lessonDate Then
                Return index
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Renders a legend: a text block followed by a four-column table of status codes and their
    ''' descriptions, 668 units wide in total. Row 0 spans all four columns as a heading. Rows 1 to
    ''' 4 hold code and text pairs in columns 0/1 and 2/3: six of the pairs come from
    ''' AttendanceRecord4 and the rest are fixed strings, with row 5 holding one more pair. Code
    ''' columns are right-aligned and bold, and description columns are regular.
    ''' </summary>
    Private Sub RenderLegend(ByVal document As C1.C1PrintDocument.C1PrintDocument)
        Dim legendTable As New C1.C1PrintDocument.RenderTable(document)
        With legendTable
            .Columns.AddSome(4)
            .Body.Rows.AddSome(6)
            .Columns(0).Width = 80
            .Columns(1).Width = 254
            .Columns(2).Width = 80
            .Columns(3).Width = 254

            .Body.Cell(0, 0).RenderText.Text = EmbeddedStrings.ReadString(76754)
            .Body.Cell(0, 0).SpanColumns = 4

            .Body.Cell(1, 0).RenderText.Text = AttendanceRecord4.StatusCode(AttendanceRecord4.AttendanceStatusEnum.Attended)
            .Body.Cell(1, 0).StyleTableCell.Font = New Font(EmbeddedStrings.ReadString(76735), 10, System.Drawing.FontStyle.Bold)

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
            ' This code cell uses the same string that AddLessonRow writes for Changed records.
            .Body.Cell(3, 2).RenderText.Text = EmbeddedStrings.ReadString(76732)
            .Body.Cell(3, 3).RenderText.Text = EmbeddedStrings.ReadString(76767)
            .Body.Cell(4, 2).RenderText.Text = EmbeddedStrings.ReadString(4333)
            .Body.Cell(4, 3).RenderText.Text = EmbeddedStrings.ReadString(76814)
            .Body.Cell(5, 0).RenderText.Text = EmbeddedStrings.ReadString(76863)
            .Body.Cell(5, 1).RenderText.Text = EmbeddedStrings.ReadString(76868)

            .StyleTableCell.Font = New Font(EmbeddedStrings.ReadString(76683), 9, System.Drawing.FontStyle.Bold)
            .Columns(1).StyleTableCell.Font = New Font(EmbeddedStrings.ReadString(76683), 9, System.Drawing.FontStyle.Regular)
            .Columns(3).StyleTableCell.Font = New Font(EmbeddedStrings.ReadString(76683), 9, System.Drawing.FontStyle.Regular)

            .Columns(0).StyleTableCell.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Far
            .Columns(2).StyleTableCell.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Far

            .Columns(0).StyleTableCell.Padding.Right = 5
            .Columns(2).StyleTableCell.Padding.Right = 5

            .Body.Rows(0).StyleTableCell.TextAlignHorz = C1.C1PrintDocument.AlignHorzEnum.Center
        End With

        ' The text block is rendered first, so it prints above the table.
        Dim textInfo As C1.C1PrintDocument.MeasureInfo = document.RenderBlockText(EmbeddedStrings.ReadString(51908))
        Dim tableInfo As C1.C1PrintDocument.MeasureInfo = document.RenderBlock(legendTable)
    End Sub

#Region "Overrides"

    ''' <summary>
    ''' BuildReport, LoadFromReport and Cleanup do nothing here, and GetTitle returns an empty
    ''' string.
    ''' </summary>
    Protected Overrides Sub BuildReport()
        'nothing more
    End Sub

    Public Overrides Function GetTitle() As String
        Return ""
    End Function

    Protected Overrides Sub LoadFromReport()
        'nothing
    End Sub

    Public Overrides Sub Cleanup(ByVal value As String)
        'nothing
    End Sub

    ''' <summary>
    ''' No return value is assigned, so the function returns the Boolean default, False.
    ''' </summary>
    Public Overrides Function TrySave(ByVal value As String) As Boolean
        'nothing
    End Function

#End Region
End Class
