''' <summary>
''' Exports the contacts of the attached report to an Excel workbook through C1Excel, with
''' checkboxes choosing which blocks of columns appear. ExportToExcel asks for a file name, builds
''' the book and its styles, and optionally writes a title row. ExportColumnHeaders then records
''' where each block starts in the position fields, and the per-contact exporters write into those
''' columns, so the header layout must run before any row is written. Lesson columns grow to the
''' right in groups of five, and their headers are added only when a contact has more lessons than
''' any earlier one, tracked in lastLessonHeader. On load the form shows the report caption and
''' subscribes to ChangeBroadcaster.
''' </summary>
Public Class ExportOptionsForm
    Implements ChangeBroadcaster.ISubscriber

    ''' <summary>
    ''' Source of the exported rows; when it is still Nothing at Shown, the export button is
    ''' disabled and ExportToExcel exits at once.
    ''' </summary>
    Friend Report As ContactReport = Nothing

    ''' <summary>
    ''' Sheet row holding the field names, or -1 when field names are not included; every header
    ''' write checks for a value of zero or more.
    ''' </summary>
    Private headerRow As Integer = -1
    ''' <summary>
    ''' Start column of the seven contact-info columns; -1 means the block was not laid out, and
    ''' ExportContactInfo then writes nothing.
    ''' </summary>
    Private contactColumn As Integer = -1
    Private emailColumn As Integer = -1
    Private studentColumn As Integer = -1
    ''' <summary>
    ''' First column after the fixed blocks, where the first lesson group begins for every contact.
    ''' </summary>
    Private lessonStartColumn As Integer = -1
    ''' <summary>
    ''' Moving column for the current contact's next lesson group; it is reset to lessonStartColumn
    ''' per contact and advanced by 5 per lesson.
    ''' </summary>
    Private lessonColumn As Integer = -1
    ''' <summary>
    ''' 1-based ordinal of the lesson being written for the current contact; it is compared with
    ''' lastLessonHeader to decide on headers.
    ''' </summary>
    Private lessonNumber As Integer = -1
    ''' <summary>
    ''' Highest lesson ordinal whose headers already exist in the sheet. For example, if the first
    ''' contact has 2 lessons and the second has 3, headers 1 and 2 come from the first contact and
    ''' header 3 from the second.
    ''' </summary>
    Private lastLessonHeader As Integer = 0

    Private Sub ExportButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExportButton.Click
        ExportToExcel()
    End Sub


#Region " SELECTED DATA SOURCE "


    Private Sub ShowSelectedSource()
        '----------------------------------------
        'SHOW DATA SOURCE
        '----------------------------------------

        DataSourceLabel.Text = ""

        ' The label was cleared just before, so it stays empty when no report is attached.
        If Not Me.Report Is Nothing Then
            DataSourceLabel.Text = StringTable.GetString(106691) & Report.Caption
        End If

    End Sub


    Public Function LoadSetting() As String
        ' The value is read under this form's name and a fixed key, the same pair SaveSetting
        ' writes.
        Return CStr(WindowPersistence.LoadSetting(Me.Name, StringTable.GetString(106708)))
    End Function

    Private Sub SaveSetting(ByVal value As String)
        WindowPersistence.SaveSetting(Me.Name, StringTable.GetString(106708), value)
    End Sub

#End Region

#Region " EXPORT "


    '---------------------------------------------------------------------------------------------------------------
    'C1 EXPORT TO EXCEL
    '---------------------------------------------------------------------------------------------------------------
    Private Sub ExportToExcel()

        ' Only a ReportWindow report with a non-null item list can be exported; the other cases
        ' exit before any dialog is shown.
        If Me.Report Is Nothing Then Exit Sub
        If Not TypeOf Me.Report Is ReportWindow Then Exit Sub
        If Me.Report.Items Is Nothing Then
            MsgBox(StringTable.GetString(106741), MsgBoxStyle.Critical, StringTable.GetString(106881))
            Exit Sub
        End If

        'Get the filename
        Dim fileName As String = ""
        Dim dialog As New SaveFileDialog
        dialog.OverwritePrompt = True
        dialog.Title = StringTable.GetString(15938)
        dialog.AddExtension = True
        dialog.DefaultExt = StringTable.GetString(15977)
        ' Today's short date with one separator string replaced, so it can be used inside the
        ' suggested file name.
        Dim dateText As String = Today.ToShortDateString.Replace(StringTable.GetString(15984), StringTable.GetString(15987))
        ' The suggested name is the report caption, a joining string and the date text;
        ' AddExtension appends DefaultExt when the user types no extension.
        dialog.FileName = Me.Report.Caption & StringTable.GetString(46713) & dateText
        dialog.Filter = StringTable.GetString(15990)
        Dim result As DialogResult = dialog.ShowDialog()
        ' Cancelling the dialog leaves before any workbook is created or written.
        If result <> Windows.Forms.DialogResult.OK Then Exit Sub
        fileName = dialog.FileName

        'Create the Excel Book and Sheet
        Dim book As New C1.C1Excel.C1XLBook
        Dim sheet As C1.C1Excel.XLSheet
        ' The book gets one added sheet named after the report title; all output goes to it.
        sheet = book.Sheets.Add()
        sheet.Name = Me.Report.GetTitle()
        sheet.DefaultColumnWidth = 1400

        'Init the styles
        InitStyles(sheet.Book)

        'Row index
        Dim rowIndex As Integer = 0

        'Title and field names
        If Me.IncludeTitleCheckBox.Checked Then
            ' The title takes row 0, so headers and data shift down by one row.
            ExportTitle(sheet)
            rowIndex += 1
        End If

        ' Called even when field names are off, because it also records the column layout and
        ' widths that the row exporters depend on. The row index advances only if names are
        ' written: with title and names, data starts at row 2; with neither, it starts at row 0.
        ExportColumnHeaders(sheet, rowIndex)
        If Me.IncludeFieldNamesCheckBox.Checked Then
            rowIndex += 1
        End If

        'Clear variables
        lastLessonHeader = 0

        'Add contact data to sheet
        For Each record As ContactGroup In Me.Report.Items
            ' Items that are not AppSettings are skipped and take no row.
            If Not TypeOf record Is AppSettings Then Continue For
            Dim contact As AppSettings = CType(record, AppSettings)

            ' The display name always goes to column 0, whatever blocks are chosen.
            Me.ExportRowHeader(sheet, rowIndex, contact)
            If Me.IncludeContactInfoCheckBox.Checked Then Me.ExportContactInfo(sheet, rowIndex, contact)
            If Me.IncludeEmailsCheckBox.Checked Then Me.ExportEmail(sheet, rowIndex, contact)
            If Me.IncludeStudentsCheckBox.Checked Then Me.ExportStudents(sheet, rowIndex, contact)
            If Me.IncludeLessonInfoCheckBox.Checked Then Me.ExportLessons(sheet, rowIndex, contact)

            ' One sheet row per exported contact, however many lesson groups it spans.
            rowIndex += 1
        Next

        'delete unused sheets from workbook
        If book.Sheets.IndexOf(StringTable.GetString(14606)) >= 0 Then book.Sheets.Remove(StringTable.GetString(14606))

        ' Writes the workbook to the chosen path; any I/O error from Save is not caught here.
        book.Save(fileName)

    End Sub

    Private Sub ExportTitle(ByVal sheet As C1.C1Excel.XLSheet)
        '----------------------------------------
        'EXPORT COLUMN REPORT TITLE
        '----------------------------------------
        If sheet Is Nothing Then Exit Sub

        Dim idx As Integer = 0

        'Title
        sheet(0, 0).Value = Me.Report.GetTitle()
        sheet(0, 0).Style = titleStyle
        ' The range covers row 0, columns 0 through 6, so the title is merged across seven cells.
        Dim titleRange As New C1.C1Excel.XLCellRange(0, 0, 0, 6)
        Dim mergedRange As C1.C1Excel.XLCellRange = sheet.MergedCells.Add(titleRange)
        ' Only row 0 gets the taller height and the group style; the title cell keeps its own
        ' titleStyle.
        sheet.Rows(0).Height = 450
        sheet.Rows(0).Style = groupStyle

    End Sub

    ''' <summary>
    ''' Lays out the blocks left to right starting at column 1, after the fixed name column 0. For
    ''' example, with contact info and students checked but emails not, contact info uses columns 1
    ''' to 7, students use column 8, and lessons start at 9.
    ''' </summary>
    Private Sub ExportColumnHeaders(ByVal sheet As C1.C1Excel.XLSheet, ByVal row As Integer)
        '----------------------------------------
        'EXPORT COLUMN HEADERS
        '----------------------------------------
        If sheet Is Nothing Then Exit Sub

        'Current row
        Me.headerRow = row
        ' When field names are off, headerRow is -1, so the layout is still computed but no header
        ' cell is written.
        If Not Me.IncludeFieldNamesCheckBox.Checked Then Me.headerRow = -1

        'Init
        Dim column As Integer = 0

        'Fixed column left
        If Me.headerRow >= 0 Then sheet(row, 0).Value = StringTable.GetString(106916)
        ' The name column is widened whether or not headers are written.
        sheet.Columns(0).Width = 1500

        'Contact information
        column = 1
        ' The contact block always takes seven columns, matching offsets 0 to 6 in
        ' ExportContactInfo.
        If Me.IncludeContactInfoCheckBox.Checked Then

            'Current column
            Me.contactColumn = column

            'ColumnHeaders
            If Me.headerRow >= 0 Then
                ' The header order here must match the value order in ExportContactInfo; changing
                ' one without the other mislabels columns.
                sheet(row, column + 0).Value = StringTable.GetString(106931)
                sheet(row, column + 1).Value = StringTable.GetString(106954)
                sheet(row, column + 2).Value = StringTable.GetString(106977)
                sheet(row, column + 3).Value = StringTable.GetString(106996)
                sheet(row, column + 4).Value = StringTable.GetString(89462)
                sheet(row, column + 5).Value = StringTable.GetString(107015)
                sheet(row, column + 6).Value = StringTable.GetString(107032)
            End If

            'Increment current column
            column += 7
        End If

        'Emails
        If Me.IncludeEmailsCheckBox.Checked Then
            Me.emailColumn = column
            If Me.headerRow >= 0 Then sheet(row, column + 0).Value = StringTable.GetString(107055)
            column += 1
        End If

        'Students
        If Me.IncludeStudentsCheckBox.Checked Then
            Me.studentColumn = column
            If Me.headerRow >= 0 Then sheet(row, column + 0).Value = StringTable.GetString(107082)
            ' Only the student column gets a wider width; the others keep the sheet's default of
            ' 1400.
            sheet.Columns(column + 0).Width = 3000
            column += 1
        End If

        'Set global column counter
        Me.lessonStartColumn = column

        ' The style covers the whole header row, including lesson headers written later into the
        ' same row.
        If Me.headerRow >= 0 Then sheet.Rows(row).Style = headerStyle

    End Sub


    ''' <summary>
    ''' Written for every contact, so column 0 is never empty for an exported row.
    ''' </summary>
    Private Sub ExportRowHeader(ByVal sheet As C1.C1Excel.XLSheet, ByVal row As Integer, ByVal contact As AppSettings)
        '----------------------------------------
        'EXPORT ROW NAME
        '----------------------------------------
        sheet(row, 0).Value = contact.GetDisplayName(False)
    End Sub

    ''' <summary>
    ''' Writes the seven values at offsets 0 to 6 from contactColumn, in the same order as the
    ''' headers.
    ''' </summary>
    Private Sub ExportContactInfo(ByVal sheet As C1.C1Excel.XLSheet, ByVal row As Integer, ByVal contact As AppSettings)
        '----------------------------------------
        'EXPORT CONTACT INFORMATION
        '----------------------------------------
        If Me.contactColumn < 0 Then Exit Sub

        'Get the contact
        Dim item As AppSettings = contact

        'Add data
        sheet(row, Me.contactColumn + 0).Value = CommonHelpers.FormatPhoneNumber(item.Phone)

        ' Both phone values go through the same formatter.
        sheet(row, Me.contactColumn + 1).Value = CommonHelpers.FormatPhoneNumber(item.MobilePhone)
        sheet(row, Me.contactColumn + 2).Value = item.Street
        sheet(row, Me.contactColumn + 3).Value = item.PostalCode
        sheet(row, Me.contactColumn + 4).Value = item.City
        sheet(row, Me.contactColumn + 5).Value = item.Region
        sheet(row, Me.contactColumn + 6).Value = item.Country
    End Sub

    ''' <summary>
    ''' Single cell at emailColumn; it exits when the block was not laid out.
    ''' </summary>
    Private Sub ExportEmail(ByVal sheet As C1.C1Excel.XLSheet, ByVal row As Integer, ByVal contact As AppSettings)
        '----------------------------------------
        'EXPORT EMAIL
        '----------------------------------------
        If Me.emailColumn < 0 Then Exit Sub

        'Get the contact
        Dim item As AppSettings = contact

        'Add data
        sheet(row, Me.emailColumn).Value = item.Email

    End Sub

    ''' <summary>
    ''' The student names go into the single student column.
    ''' </summary>
    Private Sub ExportStudents(ByVal sheet As C1.C1Excel.XLSheet, ByVal row As Integer, ByVal contact As AppSettings)
        '----------------------------------------
        'EXPORT STUDENTS
        '----------------------------------------
        If Me.studentColumn < 0 Then Exit Sub

        'Get the contact
        Dim item As AppSettings = contact

        'Add data
        sheet(row, Me.studentColumn).Value = item.GetStudentNames()
    End Sub

    ''' <summary>
    ''' Each contact restarts at lessonStartColumn and ordinal 1, so lesson n of every contact lands
    ''' in the same group at lessonStartColumn + 5 × (n − 1). With a start of 9, the third lesson
    ''' uses columns 19 to 23.
    ''' </summary>
    Private Sub ExportLessons(ByVal sheet As C1.C1Excel.XLSheet, ByVal row As Integer, ByVal contact As AppSettings)
        '----------------------------------------
        'EXPORT LESSON COLUMNS
        '----------------------------------------
        If Me.lessonStartColumn < 0 Then Exit Sub
        ' A contact without a lesson list adds no lesson columns to its row.
        If contact Is Nothing OrElse contact.Lessons Is Nothing Then Exit Sub

        'Set global column counter
        Me.lessonColumn = Me.lessonStartColumn

        'Column counter for lessons
        Me.lessonNumber = 1

        'get lessons for this contact
        For Each lesson As BookCopy In contact.Lessons
            ' Each call writes one five-column group and advances lessonColumn and lessonNumber.
            Me.ExportLesson(sheet, row, lesson)
        Next

    End Sub

    ''' <summary>
    ''' Writes one lesson as five cells: course, room, status, start time and remark.
    ''' </summary>
    Private Sub ExportLesson(ByVal sheet As C1.C1Excel.XLSheet, ByVal row As Integer, ByVal lesson As BookCopy)
        '----------------------------------------
        'EXPORT LESSON
        '----------------------------------------
        If lesson Is Nothing Then Exit Sub
        With lesson

            'Add the header if needed
            If Me.lessonNumber > Me.lastLessonHeader AndAlso Me.headerRow >= 0 Then
                ' Reached only for an ordinal beyond every header written so far, so each group's
                ' five headers are written once, suffixed with the lesson number.
                sheet(headerRow, Me.lessonColumn + 0).Value = StringTable.GetString(107103) & Me.lessonNumber.ToString
                sheet(headerRow, Me.lessonColumn + 1).Value = StringTable.GetString(107120) & Me.lessonNumber.ToString
                sheet(headerRow, Me.lessonColumn + 2).Value = StringTable.GetString(107137) & Me.lessonNumber.ToString
                sheet(headerRow, Me.lessonColumn + 3).Value = StringTable.GetString(107158) & Me.lessonNumber.ToString
                sheet(headerRow, Me.lessonColumn + 4).Value = StringTable.GetString(107183) & Me.lessonNumber.ToString
                Me.lastLessonHeader = Me.lessonNumber
            End If
            ' Incremented before the data is written; the data cells use lessonColumn, not the
            ' ordinal.
            Me.lessonNumber += 1

            Dim courseName As String = ""
            ' The cell is empty when the lesson has no course; the room below is handled the same
            ' way.
            If Not CType(lesson, ScheduleItem).Course Is Nothing Then courseName = CType(lesson, ScheduleItem).Course.Name
            sheet(row, Me.lessonColumn + 0).Value = courseName

            Dim roomName As String = ""
            If Not CType(lesson, ScheduleItem).Room Is Nothing Then roomName = CType(lesson, ScheduleItem).Room.Name
            sheet(row, Me.lessonColumn + 1).Value = roomName
            ' The status is written as its ToString text.
            sheet(row, Me.lessonColumn + 2).Value = CType(lesson, AttendanceMark).Status.ToString
            ' Only the short time of the start is exported, not its date.
            sheet(row, Me.lessonColumn + 3).Value = CType(lesson, ScheduleItem).StartTime.ToShortTimeString
            sheet(row, Me.lessonColumn + 4).Value = CType(lesson, AttendanceMark).Remark

            'Add borders
            Dim leftBorderStyle As New C1.C1Excel.XLStyle(sheet.Book)
            ' New style objects are created on every call and assigned to the group's first and
            ' last columns, giving each group medium left and right borders.
            leftBorderStyle.BorderLeft = C1.C1Excel.XLLineStyleEnum.Medium
            Dim rightBorderStyle As New C1.C1Excel.XLStyle(sheet.Book)
            rightBorderStyle.BorderRight = C1.C1Excel.XLLineStyleEnum.Medium
            sheet.Columns(lessonColumn + 0).Style = leftBorderStyle
            sheet.Columns(lessonColumn + 4).Style = rightBorderStyle

            'Increment columns
            lessonColumn += 5

        End With
    End Sub

#End Region


#Region " STYLES "
    ''' <summary>
    ''' Style fields are rebuilt by InitStyles for each export, because every XLStyle is created for
    ''' one specific book.
    ''' </summary>
    Private titleStyle As C1.C1Excel.XLStyle
    Private headerStyle As C1.C1Excel.XLStyle
    Private infoStyle As C1.C1Excel.XLStyle
    Private infoAltStyle As C1.C1Excel.XLStyle
    Private groupStyle As C1.C1Excel.XLStyle
    Private learnerStyle As C1.C1Excel.XLStyle
    Private activityDateStyle As C1.C1Excel.XLStyle
    Private assessmentDateAltStyle As C1.C1Excel.XLStyle
    Private assessmentLevelStyle As C1.C1Excel.XLStyle
    Private assessmentDateStyle As C1.C1Excel.XLStyle
    Private assessmentDataStyle As C1.C1Excel.XLStyle
    ''' <summary>
    ''' Background shared by the alternate styles built in InitStyles.
    ''' </summary>
    Private altBackColor As System.Drawing.Color = System.Drawing.Color.Cornsilk

    ''' <summary>
    ''' Must run before ExportTitle and ExportColumnHeaders, which apply titleStyle, groupStyle and
    ''' headerStyle.
    ''' </summary>
    Private Sub InitStyles(ByVal book As C1.C1Excel.C1XLBook)

        'TITLE
        Me.titleStyle = New C1.C1Excel.XLStyle(book)
        Me.titleStyle.AlignHorz = C1.C1Excel.XLAlignHorzEnum.Center
        Me.titleStyle.AlignVert = C1.C1Excel.XLAlignVertEnum.Top
        Me.titleStyle.Font = New Font(StringTable.GetString(1928), 12, FontStyle.Bold Or FontStyle.Underline)

        'COLUMN HEADERS (white background)
        Me.headerStyle = New C1.C1Excel.XLStyle(book)
        Me.headerStyle.AlignHorz = C1.C1Excel.XLAlignHorzEnum.Center
        Me.headerStyle.AlignVert = C1.C1Excel.XLAlignVertEnum.Top
        Me.headerStyle.Font = New Font(StringTable.GetString(1928), 10, FontStyle.Bold Or FontStyle.Underline)

        'INFO (white background)
        Me.infoStyle = New C1.C1Excel.XLStyle(book)
        Me.infoStyle.Font = New Font(StringTable.GetString(1928), 10, FontStyle.Bold)

        'INFO (colored background)
        Me.infoAltStyle = CType(Me.infoStyle.Clone, C1.C1Excel.XLStyle)
        Me.infoAltStyle.BackColor = Me.altBackColor

        'GROUP
        Me.groupStyle = New C1.C1Excel.XLStyle(book)
        Me.groupStyle.Font = New Font(StringTable.GetString(1928), 10, FontStyle.Bold Or FontStyle.Underline)
        Me.groupStyle.AlignHorz = C1.C1Excel.XLAlignHorzEnum.Center

        'LEARNER
        Me.groupStyle = New C1.C1Excel.XLStyle(book)
        Me.groupStyle.Font = New Font(StringTable.GetString(1928), 10, FontStyle.Bold Or FontStyle.Underline)
        Me.groupStyle.AlignHorz = C1.C1Excel.XLAlignHorzEnum.Center

        'ACTIVITY DATE
        Me.activityDateStyle = New C1.C1Excel.XLStyle(book)
        ' FormatDotNetToXL converts a .NET format string into an Excel number format.
        Me.activityDateStyle.Format = C1.C1Excel.XLStyle.FormatDotNetToXL(StringTable.GetString(16035))
        Me.activityDateStyle.BorderRight = C1.C1Excel.XLLineStyleEnum.Medium

        'ASSESSMENT LEVEL
        Me.assessmentLevelStyle = New C1.C1Excel.XLStyle(book)
        Me.assessmentLevelStyle.Format = C1.C1Excel.XLStyle.FormatDotNetToXL(StringTable.GetString(16035))
        Me.assessmentLevelStyle.Font = New Font(StringTable.GetString(1928), 10, FontStyle.Bold)

        'ASSESSMENT DATE
        Me.assessmentDateStyle = New C1.C1Excel.XLStyle(book)
        Me.assessmentDateStyle.Font = New Font(StringTable.GetString(1928), 10, FontStyle.Bold)

        'ASSESSMENT DATE ALT BG
        Me.assessmentDateAltStyle = CType(Me.activityDateStyle.Clone, C1.C1Excel.XLStyle)
        Me.assessmentDateAltStyle.BackColor = Me.altBackColor

        'ASSESSMENT DATA
        Me.assessmentDataStyle = New C1.C1Excel.XLStyle(book)
        Me.assessmentDataStyle.BackColor = Me.altBackColor


    End Sub

#End Region

#Region " SHOW REPORT "

    ''' <summary>
    ''' Runs once from Form_Load; the ChangeBroadcaster.ISubscriber interface requires it.
    ''' </summary>
    Public Sub RefreshPermissions() Implements ChangeBroadcaster.ISubscriber.RefreshPermissions

    End Sub

#End Region

#Region " CONTROLS EVENTS "

    '---------------------------------------------------------------------------------------------
    'CONTROL HELP ON HOVER
    '---------------------------------------------------------------------------------------------
    Private Sub ShowControlHelp(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Every control wired in Form_Load raises this; its Tag selects the help text to
        ' highlight.
        Dim hoveredControl As Control = CType(sender, Control)
        Me.HelpBox.HighlightMarkedText(hoveredControl.Tag)
    End Sub

    Private Sub ClearControlHelp(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Runs when the pointer leaves a wired control, so only the current control's help stays
        ' highlighted.
        Me.HelpBox.ClearHelpText()
    End Sub

    '---------------------------------------------------------------------------------------------
    'FORM
    '---------------------------------------------------------------------------------------------

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown


        ' Without a report the export cannot run, so the user is told and the button is disabled.
        If Me.Report Is Nothing Then
            Dim result As MsgBoxResult = MsgBox(StringTable.GetString(107206), MsgBoxStyle.Critical, StringTable.GetString(107297))
            Me.ExportButton.Enabled = False
        End If

    End Sub

    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

    End Sub

    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' A form-level KeyDown only sees keys not taken by a focused child control unless
        ' KeyPreview is on; Escape then closes without exporting.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    '---------------------------------------------------------------------------------------------
    'LOAD FORM
    '-----------------------------------------------------------------------------------------------
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        'Show report
        RefreshPermissions()

        'Subscribe to changes
        Dim subscriber As ChangeBroadcaster.ISubscriber = Me
        ' Registers this form for change notifications, which reach RefreshPermissions.
        ChangeBroadcaster.Subscribe(subscriber)

        'Show data source
        ShowSelectedSource()

        'Show help when hovering controls
        HelpMessagePanel.WireHoverEvents(Me, AddressOf Me.ShowControlHelp, AddressOf Me.ClearControlHelp)

    End Sub

#End Region


End Class
