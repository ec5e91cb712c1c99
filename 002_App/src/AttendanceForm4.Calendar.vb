' Lays out a one-month calendar in a C1FlexGrid for a teacher's attendance record, and finds,
' loads or creates that record. LoadEntry loads a PageDocument, sets labels, colours and buttons,
' then calls PopulateGrid. PopulateGrid cuts the grid to its first two rows and has
' BuildCalendarRows append seven hidden weekday node rows holding the month's day numbers, one
' column per week. It then hands each lesson item that has attendance to PlaceItemInGrid, which
' finds or inserts a child row under the item's weekday, groups the row's items in RowGroup
' objects and marks the item's day cell. LoadEntry runs only while _isInitialized is True and
' holds it False while it works.
Imports JasperDataLayer
Partial Public Class AttendanceForm4
    Inherits Form
    Implements Dialogs.IDocumentHandler, ChangeBroadcaster.ISubscriber

    Private Sub ClearInfoLabels()
        Me.DateLabel.Text = ""
        Me.LabelG.Text = ""
        Me.LabelD.Text = ""
        Me.LabelF.Text = ""
        Me.LabelI.Text = ""
    End Sub

    ''' <summary>
    ''' Appends seven weekday node rows after the grid's current last row, with UserData 0 to 6, and
    ''' writes each day number of monthDate's month into its weekday row, one column per calendar
    ''' week starting at the named day column. monthDate comes back set to the first of its month,
    ''' and index 0 of the returned array is the row holding Monday's days.
    ''' </summary>
    Private Shared Function BuildCalendarRows(ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid, ByRef monthDate As Date) As C1.Win.C1FlexGrid.Row()

        Dim crows(6) As C1.Win.C1FlexGrid.Row
        Dim row, toprow, bottomrow As Integer
        Dim c As C1.Win.C1FlexGrid.Column
        Dim num As Byte
        Dim cra As C1.Win.C1FlexGrid.CellRange
        Dim n As Integer
        Dim r As C1.Win.C1FlexGrid.Row

        With grid
            ' Read before any rows are added, so weekday k (1 = Monday) ends up at grid row
            ' bottomrow + k, which is crows(k - 1).
            bottomrow = .Rows.Count - 1
            .Tree.Column = 0
            .Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Complete
            .Tree.LineColor = System.Drawing.Color.DarkBlue
            For num = 0 To 6
                crows(num) = .Rows.Add
                crows(num).AllowMerging = True
                ' The day name goes into columns 1 to 3 of a row that allows merging, so it can
                ' show as one merged caption.
                crows(num).Item(1) = AppContext.DayNames(num)
                crows(num).Item(2) = AppContext.DayNames(num)
                crows(num).Item(3) = AppContext.DayNames(num)

                crows(num).StyleNew.Font = New System.Drawing.Font(StringTable.GetString(1928), 11, System.Drawing.FontStyle.Bold)
                crows(num).Style.BackColor = System.Drawing.Color.Aquamarine
                crows(num).UserData = num
                crows(num).Height = 20
                crows(num).Visible = False
                crows(num).IsNode = True
                crows(num).Visible = False
                crows(num).Node.Level = 0

            Next
            'Fill in every day in the month
            monthDate = DateSerial(monthDate.Year, monthDate.Month, 1)
            c = .Cols(StringTable.GetString(1921))
            row = 0
            ' Starts one before the first day's weekday (Monday = 1) because the loop increments
            ' before use. Example: a month starting on Wednesday gives toprow 2, so day 1 lands in
            ' row 3, Wednesday.
            toprow = DatePart(DateInterval.Weekday, monthDate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) - 1
            For n = 1 To Date.DaysInMonth(monthDate.Year, monthDate.Month)
                toprow = toprow + 1
                ' Past Sunday the count wraps to Monday and moves one column right; row counts
                ' calendar weeks and is a column offset, not a grid row. In the Wednesday example
                ' day 6 is a Monday and goes to column c + 1.
                If toprow > 7 Then
                    toprow = 1
                    row = row + 1
                End If

                r = .Rows(toprow + bottomrow)
                r.Item(c.Index + row) = CStr(n)
                cra = .GetCellRange(r.Index, c.Index + row)
                ' The day is kept as a Byte; PlaceItemInGrid later looks up a day's column by
                ' passing the day as a Byte.
                cra.UserData = CByte(n)
                cra.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Next
        End With
        Return crows
    End Function

    ''' <summary>
    ''' Returns the teacher's record for entryDate, trying in turn the copy held by _invoiceBuilder,
    ''' one loaded from the database when it exists there, and a new unlocked record that is
    ''' initialized and added to the builder. Returns Nothing when the load yields nothing, or when
    ''' no record exists and AppContext.RememberUser is True, in which case an error box is shown
    ''' first.
    ''' </summary>
    Private Function FindOrCreateEntry(ByVal selectedTeacher As Teacher, ByVal entryDate As Date) As PageDocument

        Dim res As PageDocument

        res = Me._invoiceBuilder.FindRecord(selectedTeacher, entryDate)

        If Not res Is Nothing Then
            Return res
        Else
            If InvoiceBuilder.RecordExists(AppContext.AppDatabase.Connection, selectedTeacher, entryDate) Then
                res = _invoiceBuilder.LoadRecord(AppContext.AppDatabase.Connection, selectedTeacher, entryDate)
                If Not res Is Nothing Then
                    res.Teacher = selectedTeacher
                    Return res
                End If
            Else
                If AppContext.RememberUser = False Then
                    res = New PageDocument
                    res.Teacher = selectedTeacher
                    res.RecordDate = entryDate
                    res.IsLocked = False
                    res.Initialize(AppContext.AppDatabase.Connection)
                    Me._invoiceBuilder.AddItem(res)
                    Return res
                Else


                    MsgBox(StringTable.GetString(18368), MsgBoxStyle.Critical, StringTable.GetString(3101))
                    Return Nothing
                End If

            End If
            Return Nothing

        End If


    End Function

    ''' <summary>
    ''' Loads record and shows it in the calendar grid. Does nothing for Nothing, for a year before
    ''' 1990 or after the current year, or while _isInitialized is False.
    ''' </summary>
    Private Sub LoadEntry(ByVal record As PageDocument)
        Dim mth As Date

        Dim cendDate As Date
        Dim grid As C1.Win.C1FlexGrid.C1FlexGrid

        ' _isInitialized acts as a guard: it is set False below while the record loads and the
        ' grid is rebuilt, so any call made during that work returns at once, and it becomes True
        ' again only at the end.
        If Me._isInitialized = False Then
            Exit Sub
        End If
        If record Is Nothing Then
            Exit Sub
        End If
        If record.RecordDate.Year < 1990 Or record.RecordDate.Year > Today.Year Then
            Exit Sub
        End If


        Call record.Load(AppContext.AppDatabase.Connection, Me._gridSettings, Me._currencyFormat, Me._cancellationPolicy, Me._monthNavigator, Me._costCalculator)

        Me._isInitialized = False

        mth = DateSerial(record.RecordDate.Year, record.RecordDate.Month, 1)
        cendDate = DateSerial(record.RecordDate.Year, record.RecordDate.Month, Date.DaysInMonth(record.RecordDate.Year, record.RecordDate.Month))



        grid = Me._calendarGrid


        grid.Redraw = False

        Me.LabelJ.Visible = record.IsLocked
        ' Locked records get a CadetBlue grid background and unlocked ones a pale yellow; LabelJ
        ' shows only for locked records.
        If record.IsLocked = True Then
            grid.BackColor = Color.CadetBlue
        Else
            grid.BackColor = Color.FromArgb(253, 253, 219)
        End If

        ' Keeps only the first two rows; PopulateGrid repeats this before appending the weekday
        ' rows.
        grid.Rows.Count = 2
        Me.MonthTitleLabel.Text = Me.CaptionFormatter.SelectedReference & StringTable.GetString(18592) & Format(mth, StringTable.GetString(18629))
        Me.MonthTitleLabel.Visible = True

        Me.ButtonH.Visible = True
        ' Places ButtonH 20 pixels right of the title label's right edge.
        Me.ButtonH.Left = Me.MonthTitleLabel.Left + Me.MonthTitleLabel.Width + 20


        grid.Redraw = True

        ' The calendar is laid out for _selectedMonth, not record.RecordDate; since it is passed
        ' by reference, PopulateGrid moves it to the first of its month.
        PopulateGrid(record, Me._calendarGrid, Me._selectedMonth)
        Me.LabelJ.Visible = record.IsLocked
        Me.ButtonE.Visible = record.IsLocked
        ' Values outside -5000 to 5000 are not copied, so AdjustmentInput keeps its previous
        ' value.
        If record.Adjustment >= -5000 And record.Adjustment <= 5000 Then
            Me.AdjustmentInput.Value = record.Adjustment
        End If
        Me.ButtonF.Visible = True
        Me.ButtonG.Visible = True
        Me._calendarGrid.Visible = True
        Me._calendarGrid.Row = 0
        Me._calendarGrid.Redraw = True
        Me._isInitialized = True
        Me._rateTable = record

    End Sub

    ''' <summary>
    ''' Cuts the grid to its first two rows, appends the weekday rows for monthDate's month and
    ''' places every item that has an Attendance. The marker flag is set when the attendance
    ''' LoadState is anything but None, which makes PlaceItemInGrid write a text marker instead of a
    ''' status image. Exceptions are shown in a message box.
    ''' </summary>
    Friend Shared Sub PopulateGrid(ByVal record As PageDocument, ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid, ByRef monthDate As Date)

        Dim r() As C1.Win.C1FlexGrid.Row
        Dim cc As LessonRecord
        grid.Redraw = False

        grid.Rows.Count = 2
        Dim r1 As AttendanceStatus
        Dim EPR As Boolean
        Try
            r = BuildCalendarRows(grid, monthDate)

            ' With no items the weekday rows stay in place but empty.
            If record.Items Is Nothing Then
                Exit Sub
            End If

            For Each cc In record.Items
                r1 = cc.Attendance
                If r1 Is Nothing Then
                    Continue For
                End If

                EPR = r1.State <> AttendanceStatus.LoadState.None

                PlaceItemInGrid(grid, r, cc, EPR)

            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


        grid.Redraw = True

    End Sub

    Private Sub HandleItemChanged(ByRef item As LessonRecord)

    End Sub


    ''' <summary>
    ''' Adds item to the child row for its weekday, creating the row when none matches, and marks
    ''' its day cell. Items with no Teacher or Attendance, dated before 1995, or neither GroupItem
    ''' nor ContainerItem are skipped.
    ''' </summary>
    Private Shared Sub PlaceItemInGrid(ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal dayRows() As C1.Win.C1FlexGrid.Row, ByRef item As LessonRecord, ByVal showMarker As Boolean)
        Dim cr As C1.Win.C1FlexGrid.CellRange
        Dim col As Integer

        Dim cc As RowGroup
        Dim num As Byte
        Dim row As C1.Win.C1FlexGrid.Row
        Dim t As Integer
        Dim pull As RowGroup
        Dim cc1 As GroupItem
        Dim crap As ContainerItem
        Dim reg As ContainerItem
        Dim pan As ContainerItem
        Dim cws As C1.Win.C1FlexGrid.C1FlexGrid


        If item Is Nothing Then
            Exit Sub
        End If
        If DirectCast(item, ScheduleItem).Teacher Is Nothing Then
            Exit Sub
        End If
        If item.Attendance Is Nothing Then
            Exit Sub
        End If
        cws = grid

        If item.Attendance.ScheduleDate.Year < 1995 Then
            Exit Sub
        End If

        ' Weekday index with Monday as 0, the same order as dayRows.
        num = DatePart(DateInterval.Weekday, item.Attendance.ScheduleDate, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) - 1

        If num > 6 Then
            Exit Sub
        End If

        row = Nothing
        cc = Nothing

        ' Group items match an existing row by student and group id, container items by name and
        ' group id; a positive index reuses that row, otherwise a new one is inserted.
        If TypeOf (item) Is GroupItem Then

            cc1 = item
            t = FindEntryRowIndexByCode(grid, dayRows, num, cc1.Student, cc1.GroupId)
            If t > 0 Then
                row = cws.Rows(t)
            Else
                row = InsertEntryRow(grid, dayRows, cc1, num)
            End If
        ElseIf TypeOf (item) Is ContainerItem Then
            crap = item

            t = FindEntryRowIndexByName(grid, dayRows, num, crap, crap.GroupId)
            If t > 0 Then
                row = cws.Rows(t)
            Else
                row = InsertHeaderRow(grid, dayRows, crap, num)
                ' For Block and Term containers the new row's UserData comes from FindGroupByName;
                ' if that is a RowGroup it is reused below as the row's group.
                If crap.Kind = ItemKind.Block Or crap.Kind = ItemKind.Term Then
                    row.UserData = FindGroupByName(grid, crap)
                End If

            End If
        End If

        If row Is Nothing Then
            Exit Sub
        End If
        cc = TryCast(row.UserData, RowGroup)

        ' First item on this row, so a fresh RowGroup is attached. A Term container counts as
        ' included when paid; otherwise IsIncluded comes from CheckPayments over the calendar
        ' month of its schedule date.
        If cc Is Nothing Then
            cc = New RowGroup
            row.UserData = cc

            If TypeOf (item) Is ContainerItem Then
                reg = item

                If reg.Kind = ItemKind.Term Then
                    If reg.IsPaid Then
                        reg.IsIncluded = True
                        reg.IsPending = False
                    Else
                        reg.IsIncluded = False
                        reg.IsIncluded = reg.CheckPayments(AppContext.AppDatabase.Connection, AppContext.Codes.AttendanceCode, DateRangeHelpers.FirstDayOfMonth(item.Attendance.ScheduleDate), DateRangeHelpers.LastDayOfMonth(item.Attendance.ScheduleDate))
                    End If
                End If
            End If
        Else
            ' Later Term items on the row follow the group's first item. A paid one marks both
            ' itself and that first item included and not pending, and an unpaid one copies the
            ' first item's pending flag.
            If TypeOf (item) Is ContainerItem Then
                pan = item
                If pan.Kind = ItemKind.Term Then

                    If pan.IsPaid Then
                        pan.IsIncluded = True
                        pan.IsPending = False

                        TryCast(cc(0), ContainerItem).IsIncluded = True
                        TryCast(cc(0), ContainerItem).IsPending = False
                    Else
                        pan.IsPending = TryCast(cc(0), ContainerItem).IsPending
                    End If
                End If
            End If

        End If

        cc.AddItem(item)

        ' Besides the row's own group, the cell in the column named by StringTable.GetString(4273)
        ' keeps a second RowGroup collecting every item placed on this row.
        cr = cws.GetCellRange(row.Index, cws.Cols(StringTable.GetString(4273)).Index)

        pull = TryCast(cr.UserData, RowGroup)
        If pull Is Nothing Then
            pull = New RowGroup
        End If
        pull.AddItem(item)
        cr.UserData = pull


        ' Finds the column holding this day number in its weekday row; a result of 0 or less
        ' leaves the day cell untouched.
        col = FindColumnWithValue(grid, dayRows, num, CByte(item.Attendance.ScheduleDate.Day))

        If col > 0 Then
            cr = cws.GetCellRange(row.Index, col)
            If showMarker = True Then
                cr.Data = StringTable.GetString(2006)
                cr.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                cr.Style.ForeColor = Color.Blue
                cr.Style.Font = New System.Drawing.Font(StringTable.GetString(18650), 8.25, System.Drawing.FontStyle.Bold)
            Else
                ' An ImageIndex of 255 or more means no status image, and the cell stays as it is.
                ' Otherwise the item becomes the cell's Data and UserData and is drawn only as its
                ' status image, with a combo list set on the cell.
                If item.ImageIndex(Nothing) < 255 Then
                    cr.UserData = item

                    cr.Data = item

                    cr.Image = AppContext.StatusImages.Images(item.ImageIndex(Nothing))
                    cr.StyleNew.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
                    cr.Style.Display = C1.Win.C1FlexGrid.DisplayEnum.ImageOnly
                    cr.Style.ComboList = StringTable.GetString(18691)

                End If
            End If
            row.Height = 20


        End If


    End Sub



End Class
