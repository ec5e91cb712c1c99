' Copies the filter controls into the report context, loads each report part the context requests
' from the application database, and then refreshes the view and toolbar. RefreshReport drives the
' sequence. It clears the error state, calls CollectFilterValues and then LoadReportData, and only
' when no error was raised does it build groups, update the view and update the toolbar.
' LoadReportData creates most part objects on first request and keeps them in form fields, so
' later refreshes reuse them, while day statuses, the record and the calendar are rebuilt on every
' pass. The context's Fields, Parts and Actions bitmasks decide which values are collected, which
' parts load and which commands are enabled.
Partial Public Class AttendanceReportForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The Enabled state of these toolbar and menu commands is set by UpdateToolbarState from the
    ''' context's Actions bits.
    ''' </summary>
    Friend WithEvents AddContactButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents AddContactMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolButton As System.Windows.Forms.ToolStripButton

#Region " Init data "

    ''' <summary>
    ''' Writes a FieldValue slot only when that field's bit is set in Fields: 1 for day, 2 for
    ''' items, 4 for week and 8 for month. A field that isn't requested keeps whatever value it
    ''' already had. Without a context nothing is written.
    ''' </summary>
    Private Sub CollectFilterValues()
        If _context Is Nothing Then
            Return
        End If
        With _context
            If (CInt(.Fields) And 2) = 2 Then
                Dim selectedItems As List(Of Integer) = New List(Of Integer)
                ' A single -1 stands for all items. Otherwise the list holds the checked row
                ' indexes, so rows 0 and 3 checked gives {0, 3}, and no checked rows gives an
                ' empty list.
                If SelectAllCheckBox.Checked Then
                    selectedItems.Add(-1)
                Else
                    For i As Integer = 0 To ItemsList.Items.Count - 1
                        If ItemsList.GetItemChecked(i) Then
                            selectedItems.Add(i)
                        End If
                    Next
                End If
                .FieldValue(ContactReport.RequestField.Items) = selectedItems
            End If
            If (CInt(.Fields) And 1) = 1 Then
                Dim dayValue = StartDatePicker.Value
                .FieldValue(ContactReport.RequestField.Day) = dayValue
            End If
            If (CInt(.Fields) And 4) = 4 Then
                ' The week is read from the same picker as the day. The calendar later spans this
                ' date plus six days.
                Dim weekValue = StartDatePicker.Value
                .FieldValue(ContactReport.RequestField.Week) = weekValue
            End If
            If (CInt(.Fields) And 8) = 8 Then
                Dim monthValue = MonthPicker.Value
                ' Moves the date back to the first of its month, so day 17 becomes day 1 and the
                ' calendar range starts at the month's first day.
                monthValue = DateSerial(monthValue.Year, monthValue.Month, 1)
                .FieldValue(ContactReport.RequestField.Month) = monthValue
            End If
        End With
    End Sub

#End Region

#Region " Data Updating "

    ''' <summary>
    ''' With no context, every toolbar command is disabled and nothing loads. The error state is
    ''' reset before loading so a failure from an earlier refresh doesn't carry over. On error only
    ''' the label changes, and groups, view and toolbar are left as they were.
    ''' </summary>
    Private Sub RefreshReport()
        If _context Is Nothing Then
            Call UpdateToolbarState(True)
            Return
        End If

        With _context
            .ErrorText = ""
            .HasError = False
            Me.Cursor = Cursors.WaitCursor
            Me.CollectFilterValues()
            Me.LoadReportData(_context)
            If .HasError Then
                ErrorLabel.Visible = True
                ErrorLabel.Text = .ErrorText
                Me.Cursor = Cursors.Default
            Else
                ErrorLabel.Visible = False
                .BuildGroups()
                Me.UpdateView()
                Me.UpdateToolbarState()
                Me.Cursor = Cursors.Default
            End If
        End With

    End Sub

    ''' <summary>
    ''' Order matters here. Batches, Teachers, Filter, Categories and Changes are set up before the
    ''' day statuses, which receive them as arguments. Record loads before Calendar, which takes its
    ''' date range from the record, and the record is filled afterwards with the calendar's
    ''' statuses. A part not requested in this pass is passed along as whatever its field already
    ''' holds, possibly Nothing.
    ''' </summary>
    Private Sub LoadReportData(ByVal report As ContactReport)
        If report Is Nothing Then
            Return
        End If
        Dim connectionString = AppContext.AppDatabase.ConnectionString
        Dim currentId = AppContext.Codes.Current
        With report
            If Me.HasOption(report, ContactReport.RequestPart.Title) Then
                ' Created on first request and kept on the form, so later refreshes hand the same
                ' instance to the report.
                If _titleSettings Is Nothing Then
                    _titleSettings = New ConfigurationLoader(connectionString)
                End If
                .Title = _titleSettings
            End If
            If Me.HasOption(report, ContactReport.RequestPart.Teachers) Then
                If _selectionState Is Nothing Then
                    _selectionState = New TeacherCollection(connectionString, -1)
                End If
                .Teachers = _selectionState
            End If

            If Me.HasOption(report, ContactReport.RequestPart.Columns) Then
                If _columnLayout Is Nothing Then
                    _columnLayout = New ColumnLayout(connectionString, currentId)
                End If
                .Columns = _columnLayout
            End If

            If Me.HasOption(report, ContactReport.RequestPart.Batches) Then
                ' The first request creates the builder and its filter. Later requests clear and
                ' reload the same builder instead of replacing it, so _chart and anything linked
                ' to _chartBuilder keep the same instances.
                If _chart Is Nothing Then
                    _chartBuilder = New AttendanceService(connectionString)
                    _chart = _chartBuilder.CreateFilter()
                Else
                    _chartBuilder.Clear()
                    _chartBuilder.Reload()
                End If
                .Batches = _chart
            End If

            If Me.HasOption(report, ContactReport.RequestPart.DateCheck) Then
                If _gridLayout Is Nothing Then
                    _gridLayout = New DateValidator(connectionString, currentId)
                End If
                .DateCheck = _gridLayout
            End If

            If Me.HasOption(report, ContactReport.RequestPart.Balance) Then
                If _printLayout Is Nothing Then
                    _printLayout = New BalanceStatement(connectionString, currentId)
                End If
                .Balance = _printLayout
            End If

            If Me.HasOption(report, ContactReport.RequestPart.Filter) Then
                ' Batches and teachers are linked only when the filter is first created and only
                ' if they already exist. A later refresh that adds them doesn't link them to the
                ' existing filter.
                If _reportFilter Is Nothing Then
                    _reportFilter = New ReportFilter(connectionString, currentId)
                    If Not _chartBuilder Is Nothing Then
                        _reportFilter.SetBatches(_chartBuilder)
                    End If
                    If Not _selectionState Is Nothing Then
                        _reportFilter.SetTeachers(_selectionState)
                    End If
                End If
                .Filter = _reportFilter
            End If

            If Me.HasOption(report, ContactReport.RequestPart.Categories) Then
                If _sortState Is Nothing Then
                    _sortState = New CategoryList(connectionString, -1)
                End If
                .Categories = _sortState
            End If

            If Me.HasOption(report, ContactReport.RequestPart.Changes) Then
                ' Linked to the filter only if the filter existed when the changes object was
                ' first created, whether from this pass or an earlier one.
                If _columnFilter Is Nothing Then
                    _columnFilter = New ChangeEventArgs(connectionString)
                    If Not _reportFilter Is Nothing Then
                        _reportFilter.SetChanges(_columnFilter)
                    End If
                End If
                .Changes = _columnFilter
            End If

            If Me.HasOption(report, ContactReport.RequestPart.DayStatus) Then
                ' Falls back to today when the Day slot holds no Date, for example when the Day
                ' bit was never set in Fields.
                Dim statusDate As Date = DateTime.Today
                Dim statusValue = .FieldValue(ContactReport.RequestField.Day)
                If TypeOf (statusValue) Is Date Then
                    statusDate = CDate(statusValue)
                End If
                _builtRows = AttendanceStatus.Load(connectionString, currentId, statusDate, _chartBuilder, _columnFilter, _sortState, _selectionState, _reportFilter)
                .DayStatus = _builtRows
            End If

            If Me.HasOption(report, ContactReport.RequestPart.Record) Then
                Dim recordDate As Date = DateTime.Today
                Dim recordValue = .FieldValue(ContactReport.RequestField.Day)
                If TypeOf (recordValue) Is Date Then
                    recordDate = CDate(recordValue)
                End If
                ' A thrown load and a Nothing result both record an error and return at once, so
                ' Calendar and the record fill below are skipped.
                Dim record As DataExporter = Nothing
                Try
                    record = DataExporter.Load(connectionString, recordDate)
                    .Record = record
                Catch ex As Exception
                    .HasError = True
                    .ErrorText = StringTable.GetString(218055)
                    Return
                End Try
                If record Is Nothing Then
                    .HasError = True
                    .ErrorText = StringTable.GetString(218110)
                    Return
                End If
            End If

            If Me.HasOption(report, ContactReport.RequestPart.Calendar) Then
                Dim startDate As Date = DateTime.Today
                Dim endDate As Date = DateTime.Today
                ' The range comes from the loaded record first, then the month field, then the
                ' week field, and otherwise covers only today. For example, a week value on day 10
                ' gives days 10 to 16.
                If Not _context.Record Is Nothing Then
                    startDate = .Record.StartDate
                    endDate = _context.Record.EndDate
                ElseIf (CInt(.Fields) And 8) = 8 Then
                    Dim monthValue = .FieldValue(ContactReport.RequestField.Month)
                    If TypeOf (monthValue) Is Date Then
                        startDate = CDate(monthValue)
                    End If
                    ' This normalisation runs even when the month slot held no Date, so the range
                    ' then covers the current month.
                    startDate = DateSerial(startDate.Year, startDate.Month, 1)
                    endDate = DateSerial(startDate.Year, startDate.Month, DateTime.DaysInMonth(startDate.Year, startDate.Month))
                ElseIf (CInt(.Fields) And 4) = 4 Then
                    Dim weekValue = .FieldValue(ContactReport.RequestField.Week)
                    If TypeOf (weekValue) Is Date Then
                        startDate = CDate(weekValue)
                    End If
                    endDate = startDate.AddDays(6)
                End If

                ' Steps one day at a time, including endDate, so a week range loads seven
                ' statuses. A day that returns Nothing is skipped. An exception stops the loop
                ' with an error, leaving .Calendar unassigned even though _entryList has already
                ' been replaced.
                Dim currentDate As Date = startDate
                _entryList = New CalendarModel
                Do While currentDate <= endDate
                    Dim status As AttendanceStatus = Nothing
                    Try
                        status = AttendanceStatus.Load(connectionString, currentId, currentDate, _chartBuilder, _columnFilter, _sortState, _selectionState, _reportFilter)
                    Catch ex As Exception
                        .HasError = True
                        .ErrorText = StringTable.GetString(218191)
                        Return
                    End Try
                    If Not status Is Nothing Then
                        _entryList.Add(status)
                    End If
                    currentDate = currentDate.AddDays(1)
                Loop
                .Calendar = _entryList
                .AttendanceRecords = _entryList.Sheets()
            End If

            ' Runs after Calendar so Fill receives the day statuses just collected in _entryList.
            If Me.HasOption(report, ContactReport.RequestPart.Record) Then
                If _context.Record Is Nothing Then
                    _context.HasError = True
                    _context.ErrorText = StringTable.GetString(218110)
                Else
                    Try
                        _context.Record.Fill(connectionString, AppContext.Codes, _entryList, _chartBuilder, _selectionState, _columnFilter, _sortState, Nothing)
                    Catch ex As Exception
                        _context.HasError = True
                        _context.ErrorText = StringTable.GetString(218055)
                    End Try
                    ' The caption is built even when Fill failed, from the record's start and end
                    ' dates formatted with a pattern from the string table.
                    .Caption = String.Concat(StringTable.GetString(218383), .Record.StartDate.ToString(StringTable.GetString(1010)), StringTable.GetString(1045), .Record.EndDate.ToString(StringTable.GetString(1010)))
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' True only when every bit of part is set in Parts, and False for a Nothing report. For
    ''' example, Parts = 5 with part = 4 gives 5 And 4 = 4, so the result is True.
    ''' </summary>
    Private Function HasOption(ByVal report As ContactReport, ByVal part As ContactReport.RequestPart) As Boolean
        If report Is Nothing Then
            Return False
        End If
        Return (report.Parts And part) = part
    End Function

#End Region

#Region " UI Updating "

    ''' <summary>
    ''' Chooses the layout by the context's runtime type. A ReportWindow shows the detail grid and
    ''' footer and hides Cancel and Apply. A DetailReport shows the data grid with Cancel and Apply.
    ''' _context is read without a check, so a context must be present when this is called.
    ''' </summary>
    Private Sub UpdateView()

        StatusLabel.Text = _context.Caption

        If TypeOf _context Is ReportWindow Then
            Call PopulateGrid()
            DetailGrid.Visible = True
            DetailGrid.Dock = DockStyle.Fill
            FooterPanel.Visible = True
            DataGrid.Visible = False
            SectionTabs.SelectedTab = FilterTab
            CancelButton.Visible = False
            ApplyButton.Visible = False
        End If

        If TypeOf _context Is DetailReport Then
            Call LoadDetailGrid()
            FooterPanel.Visible = False
            DataGrid.Visible = True
            DetailGrid.Visible = False
            DataGrid.Dock = DockStyle.Fill
            SectionTabs.SelectedTab = FilterTab
            CancelButton.Visible = True
            ApplyButton.Visible = True
        End If

        ContentPanel.Visible = True

    End Sub

    ''' <summary>
    ''' Bit 2 of Actions drives PrintButton and ExitMenuItem, bit 8 drives PrintToolButton and
    ''' PrintMenuItem, and bit 32 drives the add-contact pair. For example, Actions = 10 enables the
    ''' first two pairs and disables add contact.
    ''' </summary>
    Private Sub UpdateToolbarState(Optional ByVal disableAll As Boolean = False)

        Dim canPrint As Boolean = False
        If Not _context Is Nothing AndAlso (CInt(_context.Actions) And 2) = 2 Then
            canPrint = True
        End If
        ' disableAll overrides the bits, which is how RefreshReport disables every command when
        ' there is no context.
        canPrint = canPrint And Not disableAll
        PrintButton.Enabled = canPrint
        ExitMenuItem.Enabled = canPrint

        Dim canPrintAll As Boolean = False
        If Not _context Is Nothing AndAlso (CInt(_context.Actions) And 8) = 8 Then
            canPrintAll = True
        End If
        canPrintAll = canPrintAll And Not disableAll
        PrintToolButton.Enabled = canPrintAll
        PrintMenuItem.Enabled = canPrintAll

        Dim canAddContact As Boolean = False
        If Not _context Is Nothing AndAlso (CInt(_context.Actions) And 32) = 32 Then
            canAddContact = True
        End If
        canAddContact = canAddContact And Not disableAll
        AddContactButton.Enabled = canAddContact
        AddContactMenuItem.Enabled = canAddContact

    End Sub

#End Region

End Class
