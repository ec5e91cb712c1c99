' Builds an attendance report over person call records. The constructor fixes the heading, date
' field and shown and exported fields, and BuildEntryList collects the records. ExportPdf writes
' the report document to a temp PDF and stamps each record with that document and path.
' QueueNotifications wraps each record in a ContactReport2 whose path is read back through
' GetEntryPath. The private methods lay out a print document for one schedule: a page header, then
' seven weekday tables held in dayTables, each with one column per week of the pay period and one
' body row per report row; CreateDayTables must run before FillUnitTable adds rows, and
' FillDocumentWithData renders only the tables that received rows.
Imports System.Drawing
Imports C1.C1PrintDocument

Public Class AttendanceReport2
    Inherits PersonReportSerializer

#Region "vars"

    ''' <summary>
    ''' Seven tables indexed 0 to 6, Monday through Sunday by the weekday mapping in
    ''' CreateDayTables; they are shared by CreateDayTables, FillUnitTable and FillDocumentWithData,
    ''' and every call to CreateDayTables replaces all seven, so only one document's tables exist at
    ''' a time.
    ''' </summary>
    Private dayTables() As RenderTable = New RenderTable(6) {}

#End Region

#Region "ctor, init"

    Public Sub New()
        MyBase.New()
        Me.DateSelectField = Platform.ReportSettings.AttendanceDate
        Me.Heading = EmbeddedStrings.ReadString(76923)
        ' Labels the attendance date field; its value is read back with QueryValue and converted
        ' with CDate in both QueueNotifications and ExportPdf.
        Me(Platform.ReportField.AttendanceDate) = EmbeddedStrings.ReadString(76966)
        Me.EventType = Platform.Attributes.Attendance
        Me.ShownFields = Platform.ReportFlags.Students Or Platform.ReportFlags.Items Or Platform.ReportFlags.Teachers Or Platform.ReportFlags.Units Or Platform.ReportFlags.Dates Or Platform.ReportFlags.Notes
        Me.PrintTitle = EmbeddedStrings.ReadString(76923)
        ' Unlike ShownFields above, the exported set leaves out Teachers.
        Me.ExportedFields = Platform.ReportFlags.Students Or Platform.ReportFlags.Items Or Platform.ReportFlags.Units Or Platform.ReportFlags.Dates Or Platform.ReportFlags.Notes
        Me.PrintOptions = Platform.ReportOptions.ShowHeader Or Platform.ReportOptions.ShowFooter Or Platform.ReportOptions.ShowTotals
    End Sub

#End Region

#Region "overridden functions"

    ''' <summary>
    ''' The typed For Each converts every provider item to PhoneCallRecord, so an item of another
    ''' type throws InvalidCastException; Entries is replaced on each call, not appended to.
    ''' </summary>
    Public Overrides Sub BuildEntryList()
        Dim cl As New ArchiveCollection
        For Each eday As PhoneCallRecord In PersonProvider
            cl.AddUnique(eday)
        Next
        Me.Entries = cl
    End Sub

    ''' <summary>
    ''' Requires Entries from BuildEntryList; with no entries it returns before Notifications is
    ''' replaced, so any earlier collection stays in place.
    ''' </summary>
    Public Overrides Sub QueueNotifications()

        If Me.Entries Is Nothing Then
            Return
        End If

        ' CDate throws InvalidCastException when the stored field value is not convertible to a
        ' date; this one date is used for the description and for every notification.
        Dim cd As Date = CDate(Me.QueryValue(Platform.ReportField.AttendanceDate))

        Me.Notifications = New ItemCollection
        Me.Notifications.Details = Platform.Attributes.Attendance
        Me.Notifications.Description = EmbeddedStrings.ReadString(76438) & cd.ToLongDateString

        For Each entry As IContact In Me.Entries
            ' Entries that are not a PhoneCallRecord get no notification.
            If TypeOf entry Is PhoneCallRecord Then
                Dim crt As PhoneCallRecord = TryCast(entry, PhoneCallRecord)
                If crt Is Nothing Then
                    Continue For
                End If
                ' Each notification carries the record, its first name as title, the attendance
                ' details, the report date and GetEntryPath as formatter, so the path it shows is
                ' whatever ExportPdf last wrote into that record's Comment.
                Dim rt As New ContactReport2
                rt.Subject = crt
                rt.Title = crt.FirstName
                rt.CallStatus = Me.Notifications.Details
                rt.ReportDate = cd
                rt.IsArchived = True
                rt.FormatPerson = AddressOf GetEntryPath
                Me.Notifications.AddUnique(rt)
            End If
        Next

    End Sub

    Friend Overrides Function GetNullResult() As Object
        Return Nothing
    End Function

    Public Overrides Sub ExportPdf()

        If Me.Entries Is Nothing Then
            Return
        End If

        Dim doc As C1.C1PrintDocument.C1PrintDocument = Me.Document
        If doc Is Nothing Then
            Return
        End If

        ' The same attendance date names the exported file, so QueueNotifications and ExportPdf
        ' agree on the date only if the field is unchanged between the two calls.
        Dim cd As Date = CDate(Me.QueryValue(Platform.ReportField.AttendanceDate))

        Dim spathnamepdf As String = ""
        Try
            ' Path is the temp folder plus a fixed prefix, the long date and a fixed suffix, so a
            ' second export for the same date reuses the same file; deleting first clears an
            ' earlier export of that date.
            spathnamepdf = System.IO.Path.GetTempPath() & EmbeddedStrings.ReadString(76493) & cd.ToLongDateString & EmbeddedStrings.ReadString(76544)
            IO.File.Delete(spathnamepdf)
            doc.ExportToPDF(spathnamepdf, False)
        Catch ex As Exception
            ' Any failure while building the path, deleting or exporting surfaces as a new
            ' Exception whose message ends with the attempted path.
            Throw New Exception(EmbeddedStrings.ReadString(76553) & spathnamepdf)
        End Try

        ' Every PhoneCallRecord shares the same document and file path.
        For Each entry As IContact In Me.Entries
            If TypeOf entry Is PhoneCallRecord Then
                Dim crt As PhoneCallRecord = CType(entry, PhoneCallRecord)
                ' Tag holds the live document and Comment the PDF path; GetEntryPath returns that
                ' Comment to the notifications built in QueueNotifications.
                crt.Tag = doc
                crt.Comment = spathnamepdf
            End If
        Next

    End Sub

    Public Overrides Sub ClearState()
    End Sub

    ''' <summary>
    ''' Non-PhoneCallRecord contacts have no exported file and get an empty string.
    ''' </summary>
    Public Overrides Function GetEntryPath(contact As IContact) As String
        ' For a PhoneCallRecord the result is its Comment, which holds the PDF path only after
        ' ExportPdf has run over that record.
        If Not TypeOf contact Is PhoneCallRecord Then
            Return ""
        Else
            Return CType(contact, PhoneCallRecord).Comment
        End If
    End Function

#End Region

#Region "misc"

    ''' <summary>
    ''' Returns a new, unstarted document when the schedule, its call record or its pay period is
    ''' missing; otherwise it starts the document, sets pixel units and margins, adds the page
    ''' header, fills the body through FillDocumentWithData and ends the document, so all body
    ''' content is rendered between StartDoc and EndDoc.
    ''' </summary>
    Private Function CreateDocument(ca As CallSchedule) As C1.C1PrintDocument.C1PrintDocument
        Dim crt As New C1.C1PrintDocument.C1PrintDocument
        If ca Is Nothing Then
            Return crt
        End If
        If ca.CallRecord Is Nothing Then
            Return crt
        End If
        If ca.PayPeriod Is Nothing Then
            Return crt
        End If

        Dim chead As PhoneCallRecord = ca.CallRecord
        Dim cbody As PayPeriod = ca.PayPeriod
        Dim rd = crt
        rd.StartDoc()
        rd.DefaultUnit = UnitTypeEnum.Pixel
        rd.PageSettings.Landscape = False
        rd.PageSettings.Color = False
        rd.PageSettings.Margins.Top = 50
        rd.PageSettings.Margins.Bottom = 25
        rd.PageSettings.Margins.Left = 20
        rd.PageSettings.Margins.Right = 50

        'header
        Dim rtheaderlol As New RenderTable(crt)
        rtheaderlol.Columns.AddSome(3)

        ' 722 pixels split three ways: 722 / 3 is about 240.67, which CInt rounds to 241, so the
        ' three header columns total 723.
        Dim cheadertotalfromrb As Integer = 722
        rtheaderlol.Columns(0).Width = CInt(cheadertotalfromrb / 3)
        rtheaderlol.Columns(1).Width = CInt(cheadertotalfromrb / 3)
        rtheaderlol.Columns(2).Width = CInt(cheadertotalfromrb / 3)

        rtheaderlol.Body.Rows.AddSome(2)
        rtheaderlol.Body.Rows(0).Height = 24
        rtheaderlol.Body.Rows(1).Height = 24
        ' These settings clear the inner horizontal and vertical lines and all four outer borders,
        ' so the header prints as borderless text.
        rtheaderlol.Body.Rows(0).StyleTableCell.BorderTableVert.Empty = True
        rtheaderlol.Body.StyleTableCell.BorderTableHorz.Empty = True
        rtheaderlol.Body.Style.BorderTableHorz.Empty = True
        rtheaderlol.Body.Rows(1).StyleTableCell.BorderTableVert.Empty = True
        rtheaderlol.Style.Borders.Top.Empty = True
        rtheaderlol.Style.Borders.Left.Empty = True
        rtheaderlol.Style.Borders.Right.Empty = True
        rtheaderlol.Style.Borders.Bottom.Empty = True
        ' The top centre cell shows the database site name, or a fixed string when no Database is
        ' set.
        Dim supnamelolz As String = EmbeddedStrings.ReadString(76612)
        If Me.Database IsNot Nothing Then
            supnamelolz = Me.Database.Connection.SiteName.ToString()
        End If
        rtheaderlol.Style.AlignInParentHorz = AlignInParentHorzEnum.Stretch
        rtheaderlol.Body.Cell(0, 1).RenderText.Text = supnamelolz
        rtheaderlol.Body.Cell(0, 1).RenderText.Style.TextAlignHorz = AlignHorzEnum.Center
        rtheaderlol.Body.Cell(0, 1).StyleTableCell.Font = New System.Drawing.Font(EmbeddedStrings.ReadString(76637), 14, FontStyle.Bold)
        rtheaderlol.Body.Cell(1, 0).RenderText.Text = EmbeddedStrings.ReadString(76648)
        ' Row 1 reads left to right: a fixed label, the call record's full name and the pay period
        ' start date.
        rtheaderlol.Body.Cell(1, 1).RenderText.Text = chead.FullName
        rtheaderlol.Body.Cell(1, 2).RenderText.Text = Format(cbody.StartDate, EmbeddedStrings.ReadString(26148))
        rtheaderlol.Body.StyleTableCell.Font = New System.Drawing.Font(EmbeddedStrings.ReadString(76683), 11, FontStyle.Bold Or FontStyle.Underline)
        rtheaderlol.Body.Cell(1, 0).RenderText.Style.TextAlignHorz = AlignHorzEnum.Left
        rtheaderlol.Body.Cell(1, 1).RenderText.Style.TextAlignHorz = AlignHorzEnum.Center
        rtheaderlol.Body.Cell(1, 2).RenderText.Style.TextAlignHorz = AlignHorzEnum.Right

        rd.PageHeader.RenderObject = rtheaderlol
        rd.PageHeader.RenderObject.Style.AlignChildrenHorz = AlignHorzEnum.Near

        'go
        Me.FillDocumentWithData(ca, rd)
        rd.EndDoc()
        Return rd
    End Function

    Private Sub FillDocumentWithData(ca As CallSchedule, rd As C1.C1PrintDocument.C1PrintDocument)

        If ca Is Nothing Then
            Return
        End If
        Dim cbody As PayPeriod = ca.PayPeriod
        ' CreateDocument calls this only after confirming PayPeriod is set; the day tables are
        ' rebuilt for that period before any row is added.
        Me.CreateDayTables(rd, cbody.StartDate, cbody.EndDate)

        Dim lists As ArrayList() = ca.MainTableLists
        If lists Is Nothing Then
            Return
        End If
        ' The list at position a fills day table a (0 Monday to 6 Sunday); positions above 6 have
        ' no day table.
        For a As Integer = 0 To lists.GetUpperBound(0)
            Dim s As ArrayList = lists(a)
            If s Is Nothing Then
                Continue For
            End If
            ' The first element of each list must be a ReportRow; its Dates are the reference
            ' FindDateIndex uses to place every row of that list into week columns, while later
            ' elements of other types are skipped.
            Dim h As CallSchedule.ReportRow = CType(s.Item(0), CallSchedule.ReportRow)
            For Each hh As Object In s
                If Not (TypeOf (hh) Is CallSchedule.ReportRow) Then
                    Continue For
                End If
                Dim h3 As CallSchedule.ReportRow = CType(hh, CallSchedule.ReportRow)
                Me.FillUnitTable(h3, CByte(a), h)
            Next
        Next

        ' Tables render in order from Monday to Sunday, and a weekday that received no body rows
        ' is left out entirely.
        For i As Integer = 0 To 6
            rd.Style.AlignChildrenHorz = AlignHorzEnum.Center
            Dim table As RenderTable = Me.dayTables(i)
            If Me.dayTables(i).Body.Rows.Count > 0 Then
                rd.RenderBlock(table)
            End If
        Next
    End Sub

    Private Sub CreateDayTables(rd As C1.C1PrintDocument.C1PrintDocument, cdatestart As Date, cdateend As Date)
        ' First week column: columns 0 to 2 hold the unit's time, name and period, and week
        ' columns start at 3.
        Const a As Byte = 3
        For ia As Byte = 0 To 6
            Me.dayTables(ia) = New RenderTable(rd)
            ' Twelve columns: 0 to 2 unit details, 3 to 8 up to six weeks, 9 and 10 with header
            ' captions, 10 holding the row total and 11 the notes in FillUnitTable.
            Me.dayTables(ia).Columns.AddSome(12)

            'fill out the header
            Me.dayTables(ia).Header.Rows.AddSome(2)
            ' The weekday name, indented by two spaces, spans the three unit-detail columns of
            ' header row 1.
            Me.dayTables(ia).Header.Cell(1, 0).RenderText.Text = Space(2) & TextHelper.DayName(ia)
            Me.dayTables(ia).Header.Cell(1, 9).RenderText.Text = EmbeddedStrings.ReadString(17027)
            Me.dayTables(ia).Header.Cell(1, 10).RenderText.Text = EmbeddedStrings.ReadString(76696)
            Me.dayTables(ia).Header.Rows(1).StyleTableCell.TextAlignHorz = AlignHorzEnum.Left
            Me.dayTables(ia).Header.StyleTableCell.TextAlignVert = AlignVertEnum.Top
            Me.dayTables(ia).Header.StyleTableCell.Font = New System.Drawing.Font(EmbeddedStrings.ReadString(76683), 9, FontStyle.Bold)
            Me.dayTables(ia).Header.Cell(1, 0).SpanColumns = 3
            Me.dayTables(ia).Columns(0).Width = 70.0
            Me.dayTables(ia).Columns(1).Width = 120.0

            Me.dayTables(ia).Columns(3).Width = 90.0
            For ja As Byte = 0 To 5
                Me.dayTables(ia).Columns(ja + a).Width = 125.0
            Next
            ' These assignments override the ones above, so the final widths are 70, 110 and 70,
            ' then 40 for columns 3 to 9 and 70 for column 10; column 11 keeps its default width.
            Me.dayTables(ia).Columns(0).Width = 70
            Me.dayTables(ia).Columns(1).Width = 110
            Me.dayTables(ia).Columns(2).Width = 70
            Me.dayTables(ia).Columns(8).Width = 40
            Me.dayTables(ia).Columns(9).Width = 40
            Me.dayTables(ia).Columns(10).Width = 70
            For jaa As Integer = 0 To 5
                Me.dayTables(ia).Columns(jaa + a).Width = 40
            Next

            Me.dayTables(ia).StyleTableCell.ImageAlign.StretchHorz = True
            Me.dayTables(ia).StyleTableCell.ImageAlign.StretchVert = True
            Me.dayTables(ia).StyleTableCell.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
            Me.dayTables(ia).StyleTableCell.ImageAlign.AlignVert = ImageAlignVertEnum.Center

        Next

        Dim c As Integer = 0
        ' With Monday as first day, DatePart gives 1 for Monday to 7 for Sunday, so subtracting 2
        ' leaves one below the weekday index and the increment at the loop top corrects it; a
        ' Wednesday start gives 3 - 2 = 1, the first pass makes it 2, the Wednesday table, in week
        ' column 3.
        Dim daytokeep As Integer = DatePart(DateInterval.Weekday, cdatestart, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) - 2
        Dim dtnow As Date = cdatestart
        While dtnow <= cdateend

            ' Wrapping from Sunday (6) to Monday (0) advances the week counter c, so each weekday
            ' table gets one column per calendar week; with a Wednesday start the following Monday
            ' lands in column 4.
            daytokeep += 1
            If daytokeep > 6 Then
                daytokeep = 0
                c += 1
            End If

            ' Header row 0 gets the date in a fixed pattern, with one specific formatted result
            ' swapped for another fixed string.
            Dim strday As String = dtnow.ToString(EmbeddedStrings.ReadString(76703))
            If strday = EmbeddedStrings.ReadString(76712) Then
                strday = EmbeddedStrings.ReadString(75403)
            End If
            Me.dayTables(daytokeep).Header.Cell(0, a + c).RenderText.Text = strday
            Me.dayTables(daytokeep).Header.Cell(0, a + c).StyleTableCell.TextAlignHorz = AlignHorzEnum.Center

            'now test for the same day
            Dim lastnonempty As Integer = -1
            Dim ctest As String = ""
            For cb As Integer = a To a + c
                Dim cp As String = Me.dayTables(daytokeep).Header.Cell(0, cb).RenderText.Text
                If cp <> ctest Then
                    ctest = cp
                End If
                If ctest = strday Then
                    If lastnonempty < 0 Then
                        lastnonempty = cb
                    End If

                    Dim ccolspanhatme As Integer = cb + 1 - lastnonempty

                    If ccolspanhatme > 1 Then
                        Me.dayTables(daytokeep).Header.Cell(0, lastnonempty).SpanColumns = ccolspanhatme
                    End If

                End If
            Next

            ' Header row 1 in the same week column shows the day of the month.
            Me.dayTables(daytokeep).Header.Cell(1, a + c).RenderText.Text = dtnow.Day.ToString
            Me.dayTables(daytokeep).Header.Cell(1, a + c).StyleTableCell.TextAlignHorz = AlignHorzEnum.Center
            Me.dayTables(daytokeep).Header.Cell(1, a + c).StyleTableCell.TextAlignVert = AlignVertEnum.Center
            Me.dayTables(daytokeep).Header.Cell(1, a + c).StyleTableCell.Font = New System.Drawing.Font(EmbeddedStrings.ReadString(76683), 10, FontStyle.Bold)
            dtnow = dtnow.AddDays(1)
        End While
    End Sub

    Private Sub FillUnitTable(row As CallSchedule.ReportRow, tableIndex As Byte, firstRow As CallSchedule.ReportRow)

        ' Adds one body row to the chosen day table per call; nothing is added when
        ' CreateDayTables has not yet built the table or the row has no items.
        Dim rd = Me.dayTables(tableIndex)
        If rd Is Nothing Then
            Return
        End If

        If row.Items Is Nothing OrElse row.Items.Count <= 0 Then
            Return
        End If
        ' The first item alone supplies the time, item name and period shown in columns 0 to 2;
        ' every item is then placed by its date.
        Dim cbc As ISchedulable = row.Items(0)
        rd.Body.Rows.AddSome(1)
        Dim cindexnow As Integer = rd.Body.Rows.Count - 1
        Dim rowtofill As TableRow = rd.Body.Rows(cindexnow)
        rowtofill.StyleTableCell.TextAlignVert = AlignVertEnum.Top
        rowtofill.HeightStr = EmbeddedStrings.ReadString(76721)
        rowtofill.StyleTableCell.Font = New Font(EmbeddedStrings.ReadString(76683), 10, FontStyle.Regular)
        rowtofill.StyleTableCell.TextAlignHorz = AlignHorzEnum.Center
        rowtofill.Cell(0).RenderText.Text = cbc.StartTime.ToShortTimeString
        rowtofill.Cell(1).RenderText.Text = cbc.ItemName
        rowtofill.Cell(2).RenderText.Text = cbc.PeriodName
        rowtofill.Cell(0).StyleTableCell.TextAlignHorz = AlignHorzEnum.Far
        rowtofill.Cell(1).StyleTableCell.TextAlignHorz = AlignHorzEnum.Near
        rowtofill.Cell(0).StyleTableCell.Font = New System.Drawing.Font(EmbeddedStrings.ReadString(76683), 8, FontStyle.Bold)
        rowtofill.Cell(1).StyleTableCell.Font = New System.Drawing.Font(EmbeddedStrings.ReadString(76683), 8, FontStyle.Regular)
        rowtofill.Cell(2).StyleTableCell.Font = New System.Drawing.Font(EmbeddedStrings.ReadString(76683), 7, FontStyle.Regular)

        Dim cstaffcolumnstart As Integer = 3
        For Each entry As ISchedulable In row.Items
            'for each staffmember
            If entry.CurrentStudent Is Nothing Then
                Continue For
            End If
            Dim dtstaff As Date = entry.CurrentStudent.Date
            ' FindDateIndex gives the position 0 to 5 in firstRow.Dates, and adding 3 maps it to
            ' week columns 3 to 8; an item whose date matches none of them is not shown.
            Dim icolumn As Integer = Me.FindDateIndex(dtstaff, firstRow)
            ' A record in the Changed state shows a fixed marker instead of its caption.
            Dim btnotpresent As Boolean = entry.CurrentStudent.State = AttendanceRecord4.RecordState.Changed
            If icolumn >= 0 Then
                icolumn = icolumn + cstaffcolumnstart

                If btnotpresent = True Then
                    rowtofill.Cell(icolumn).RenderText.Text = EmbeddedStrings.ReadString(76732)
                Else
                    ' CByte throws OverflowException for a value outside 0 to 255; the value 255
                    ' leaves the cell blank.
                    Dim ccreason As Byte = CByte(entry(Nothing))
                    If ccreason < 255 Then
                        Dim ctext As String = entry.Caption
                        rowtofill.Cell(icolumn).RenderText.Text = ctext
                        ' A caption equal to one fixed code is enlarged to 10 point bold in a
                        ' different font.
                        If ctext = EmbeddedStrings.ReadString(14796) Then
                            'size up
                            rowtofill.Cell(icolumn).StyleTableCell.Font = New System.Drawing.Font(EmbeddedStrings.ReadString(76735), 10, FontStyle.Bold)
                        End If
                    End If

                End If

            End If

        Next
        ' Column 10 shows TotalText when it is set, otherwise Total formatted with a fixed
        ' pattern, right aligned with 5 units of padding.
        If String.IsNullOrWhiteSpace(row.TotalText) Then
            rowtofill.Cell(10).RenderText.Text = (row.Total).ToString(EmbeddedStrings.ReadString(3544))
            rowtofill.Cell(10).StyleTableCell.TextAlignHorz = AlignHorzEnum.Far
            rowtofill.Cell(10).StyleTableCell.Padding.Right = 5
        Else
            rowtofill.Cell(10).RenderText.Text = row.TotalText
        End If

        If Not (String.IsNullOrWhiteSpace(row.Notes)) Then
            rowtofill.Cell(11).StyleTableCell.Font = New System.Drawing.Font(EmbeddedStrings.ReadString(76683), 7, FontStyle.Regular)
            rowtofill.Cell(11).RenderText.Text = row.Notes
            ' Notes that do not fit raise the row height by half, so a height of 20 becomes 30.
            If Not (rowtofill.Cell(11).RenderText.FittedAllCharacters) Then
                rowtofill.Height *= 1.5
            End If
            rowtofill.Cell(11).StyleTableCell.TextAlignHorz = AlignHorzEnum.Center
        End If

        rowtofill.StyleTableCell.TextAlignVert = AlignVertEnum.Top

    End Sub

    ''' <summary>
    ''' Compares only the first six entries of row.Dates using =, so their time parts must match as
    ''' well; returns the first matching position or -1, and Dates needs at least six elements.
    ''' </summary>
    Public Function FindDateIndex(value As Date, row As CallSchedule.ReportRow) As Integer
        For i As Integer = 0 To 5
            If row.Dates(i) = value Then
                Return i
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Builds a four-column legend: row 0 a title spanning every column, rows 1 to 4 status code
    ''' and text pairs in columns 0 and 1 and in columns 2 and 3, and row 5 one more pair; the
    ''' right-hand row 3 code is the same marker FillUnitTable writes for Changed records.
    ''' </summary>
    Private Sub RenderLegend(rd As C1.C1PrintDocument.C1PrintDocument)

        Dim crtlols As New RenderTable(rd)
        With crtlols
            .Columns.AddSome(4)
            .Body.Rows.AddSome(6)
            .Columns(0).Width = 80.0
            .Columns(1).Width = 254.0
            .Columns(2).Width = 80.0
            .Columns(3).Width = 254.0

            .Body.Cell(0, 0).RenderText.Text = EmbeddedStrings.ReadString(76754)
            .Body.Cell(0, 0).SpanColumns = 4


            .Body.Cell(1, 0).RenderText.Text = AttendanceRecord4.StatusCode(AttendanceRecord4.AttendanceStatusEnum.Attended)
            .Body.Cell(1, 0).StyleTableCell.Font = New System.Drawing.Font(EmbeddedStrings.ReadString(76735), 10, FontStyle.Bold)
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
            .Body.Cell(3, 3).RenderText.Text = EmbeddedStrings.ReadString(76767)
            .Body.Cell(4, 2).RenderText.Text = EmbeddedStrings.ReadString(4333)
            .Body.Cell(4, 3).RenderText.Text = EmbeddedStrings.ReadString(76814)

            .Body.Cell(5, 0).RenderText.Text = EmbeddedStrings.ReadString(76863)
            .Body.Cell(5, 1).RenderText.Text = EmbeddedStrings.ReadString(76868)
            ' Bold 9 point is applied to the whole table, then columns 1 and 3 are set to regular,
            ' so only the codes and the title stay bold.
            .StyleTableCell.Font = New System.Drawing.Font(EmbeddedStrings.ReadString(76683), 9, FontStyle.Bold)
            .Columns(1).StyleTableCell.Font = New System.Drawing.Font(EmbeddedStrings.ReadString(76683), 9, FontStyle.Regular)
            .Columns(3).StyleTableCell.Font = New System.Drawing.Font(EmbeddedStrings.ReadString(76683), 9, FontStyle.Regular)
            .Columns(0).StyleTableCell.TextAlignHorz = AlignHorzEnum.Far
            .Columns(2).StyleTableCell.TextAlignHorz = AlignHorzEnum.Far
            .Columns(0).StyleTableCell.Padding.Right = 5
            .Columns(2).StyleTableCell.Padding.Right = 5
            .Body.Rows(0).StyleTableCell.TextAlignHorz = AlignHorzEnum.Center
        End With
        ' The heading text is rendered as its own block first, so it prints above the legend
        ' table.
        Dim ri As MeasureInfo = rd.RenderBlockText(EmbeddedStrings.ReadString(51908))
        rd.RenderBlock(crtlols)
    End Sub


#End Region

End Class
