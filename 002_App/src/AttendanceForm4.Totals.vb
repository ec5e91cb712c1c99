' Computes per-row totals and billing labels for a lesson grid, deletes a lesson record after
' confirmation and clears it from the calendar grid, fills the details panel for a selected
' record, sets up shared data loaders, and assigns help text from control tags. Deletion runs in a
' fixed order: ConfirmDelete removes the record from the database, then RemoveFromGrid clears its
' cell, then RefreshSummary runs and the record leaves its schedule. BuildTotals is shared and
' works on whatever grid it is passed, while the other methods act on this form's grid, labels and
' selection fields.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command

Imports JasperDataLayer
Imports System.ComponentModel.Design
Imports System.Text
Imports System.ComponentModel

Partial Public Class AttendanceForm4
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Visits every row whose UserData is a RowGroup and writes a total, an amount count and a
    ''' billing summary into that row. Totals are keyed on each group's first record, so a record
    ''' already seen gets the duplicate text and adds nothing. For example, if two rows both start
    ''' with record A, the first row adds A's group total and item count to the sums, and the second
    ''' row only receives the duplicate marker.
    ''' </summary>
    Friend Shared Function BuildTotals(ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid) As GridTotals
        Dim containerCount As Integer = 0
        Dim groupCount As Integer = 0
        Dim containerTotal As Decimal = 0
        Dim groupTotal As Decimal = 0
        Dim rowCount As Integer
        ' Holds the first record of each group already totalled, so a group that shows up again is
        ' not counted twice.
        Dim shown As New RowGroup()

        With grid
            For Each row As C1.Win.C1FlexGrid.Row In .Rows
                If Not TypeOf row.UserData Is RowGroup Then
                    Continue For
                End If
                ' Counted before the empty check, so a row holding an empty RowGroup still adds to
                ' the row count that BuildTotals returns.
                rowCount += 1
                Dim lessons As RowGroup = TryCast(row.UserData, RowGroup)
                If lessons Is Nothing OrElse lessons.Count <= 0 Then
                    Continue For
                End If
                Dim first As LessonRecord = lessons(0)
                ' The per-kind counts add GetItems().Count, not lessons.Count.
                Dim itemCount As Integer = lessons.GetItems().Count
                Dim total As Decimal = 0.0R
                Dim isDuplicate As Boolean = False
                If shown.Contains(first) Then
                    isDuplicate = True
                    row.Item(StringTable.GetString(4296)) = StringTable.GetString(18712)
                Else
                    shown.AddItem(first)
                    total = lessons.GetTotal()
                    ' A first record that is neither kind still gets its total written to the row
                    ' but adds to neither sum.
                    If TypeOf first Is ContainerItem Then
                        containerCount += itemCount
                        containerTotal += total
                    ElseIf TypeOf first Is GroupItem Then
                        groupCount += itemCount
                        groupTotal += total
                    End If
                    row.Item(StringTable.GetString(4296)) = total.ToString(StringTable.GetString(18709))
                End If
                ' The amount column cell has its own RowGroup in its UserData; the row shows that
                ' group's item count, or 0 when the cell has none.
                Dim amountCell As CellRange = .GetCellRange(row.Index, .Cols(StringTable.GetString(4273)).Index)
                Dim amountLessons As RowGroup = TryCast(amountCell.UserData, RowGroup)
                If amountLessons Is Nothing Then
                    row.Item(StringTable.GetString(4273)) = 0
                Else
                    row.Item(StringTable.GetString(4273)) = amountLessons.GetItems().Count
                End If

                Dim summary As String = ""
                ' Always true at this point, because empty groups were skipped above.
                If lessons.Count > 0 Then
                    Dim firstItem As LessonRecord = lessons(0)
                    ' Contract fees get a base label plus one suffix, and a direct discount takes
                    ' precedence over the not-full-payment suffix. Start fees get their own label,
                    ' while UNKNOW and any other value leave the summary empty.
                    Select Case CType(firstItem, ScheduleItem).BillingGroup
                        Case BILLING_GROUP_NAME.CONTRACT_TUTION_FEE
                            summary = StringTable.GetString(18727)
                            If TypeOf firstItem Is ContainerItem Then
                                Dim record As ContainerItem = CType(firstItem, ContainerItem)
                                If record.IsDirectDiscount Then
                                    summary &= StringTable.GetString(18760)
                                ElseIf Not record.IsFullPayment Then
                                    summary &= StringTable.GetString(18837)
                                End If
                            End If
                        Case BILLING_GROUP_NAME.START_TUTION_FEE
                            summary = StringTable.GetString(18866)
                        Case BILLING_GROUP_NAME.UNKNOW
                            summary = ""
                    End Select

                    ' The promotion text is added for container records, with the separator placed
                    ' only when some text comes before it.
                    If TypeOf firstItem Is ContainerItem AndAlso CType(firstItem, ContainerItem).HasPromotion Then
                        If summary.Length > 0 Then
                            summary &= StringTable.GetString(16717)
                        End If
                        summary &= StringTable.GetString(18901)
                    End If
                End If

                ' The text is wrapped in the opening and closing strings only when it is
                ' non-empty, so rows with no label get an empty string.
                If summary.Length > 0 Then
                    summary = StringTable.GetString(18934) & summary & StringTable.GetString(16722)
                End If
                row.Item(StringTable.GetString(18937)) = summary
            Next
        End With
        ' The GridTotals fields are filled as follows: Id gets the counted rows, Low the group
        ' total, High the container total, Height the container item count and Width the group
        ' item count.
        BuildTotals = New GridTotals()
        BuildTotals.Id = rowCount
        BuildTotals.Low = groupTotal
        BuildTotals.High = containerTotal
        BuildTotals.Height = containerCount
        BuildTotals.Width = groupCount
        Return BuildTotals
    End Function
    ''' <summary>
    ''' Asks for confirmation in a message box worded for the record's kind. A non-editable record
    ''' first shows a critical message and is then still asked about. On Yes, the record is flagged
    ''' deleted through IEditable and then deleted over the app database connection. After that, the
    ''' shared tail removes it from the grid and from its schedule.
    ''' </summary>
    Private Sub ConfirmDelete(ByVal item As LessonRecord)
        Dim result As MsgBoxResult
        If item Is Nothing Then
            Return
        End If
        ' The default is No, so any record type other than the two handled here changes nothing.
        result = MsgBoxResult.No
        If TypeOf item Is ContainerItem Then
            Dim record As ContainerItem = CType(item, ContainerItem)
            If record.IsEditable Then
                result = MsgBox(StringTable.GetString(3328) & record.Title & StringTable.GetString(3427), MsgBoxStyle.YesNo)
            Else
                Dim warning As MsgBoxResult = MsgBox(StringTable.GetString(3430), MsgBoxStyle.Critical)
                result = MsgBox(StringTable.GetString(3328) & record.Title & StringTable.GetString(3427), MsgBoxStyle.YesNo)
            End If
            If result = MsgBoxResult.Yes Then
                CType(record, IEditable(Of ContainerItem)).MarkDeleted()
                record.Delete(AppContext.AppDatabase.Connection)
            End If
        ElseIf TypeOf item Is GroupItem Then
            Dim groupEntry As GroupItem = CType(item, GroupItem)
            ' A group entry without a ClassGroup returns without prompting and without touching
            ' the grid.
            If groupEntry.ClassGroup Is Nothing Then
                Return
            End If
            If groupEntry.IsEditable Then
                result = MsgBox(StringTable.GetString(3995) & groupEntry.Caption & StringTable.GetString(4058), MsgBoxStyle.YesNo)
            Else
                MsgBox(StringTable.GetString(3430), MsgBoxStyle.Critical)
                result = MsgBox(StringTable.GetString(3995) & groupEntry.Caption & StringTable.GetString(4058), MsgBoxStyle.YesNo)
            End If
            If result = MsgBoxResult.Yes Then
                CType(groupEntry, IEditable(Of GroupItem)).MarkDeleted()
                groupEntry.DeleteGroup(AppContext.AppDatabase.Connection)
            End If
        End If
        ' This tail runs for both kinds only after a Yes, so the grid and the schedule change only
        ' once the database delete has been issued.
        If result = MsgBoxResult.Yes Then
            RemoveFromGrid(item)
            RefreshSummary()
            OptionsGroup.Visible = False
            ' Removal from the schedule happens only when both the schedule and its item list
            ' exist.
            If item.Schedule IsNot Nothing AndAlso item.Schedule.Items IsNot Nothing Then
                item.Schedule.Items.Remove(CType(item, ScheduleItem))
            End If
            OptionsGroup.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Scans the cells for the one whose UserData is this exact object (a reference comparison),
    ''' then clears that cell's data, image and combo list. The item is also removed from the row's
    ''' RowGroup and from the amount column's RowGroup. If either group becomes empty, the whole row
    ''' is dropped. If no cell matches, the grid is left unchanged.
    ''' </summary>
    Private Sub RemoveFromGrid(ByVal item As LessonRecord)
        Dim found As Boolean = False
        Dim emptyRow As C1.Win.C1FlexGrid.Row = Nothing
        For Each row As C1.Win.C1FlexGrid.Row In _calendarGrid.Rows
            For col As Integer = 0 To _calendarGrid.Cols.Count - 1
                Dim cr As CellRange = _calendarGrid.GetCellRange(row.Index, col)
                If cr.UserData Is item Then
                    found = True
                    cr.Data = Nothing
                    cr.UserData = Nothing
                    cr.Image = Nothing
                    cr.Style.ComboList = ""
                    Dim lessons As RowGroup = TryCast(row.UserData, RowGroup)
                    If Not lessons Is Nothing Then
                        lessons.Remove(item)
                        If lessons.Count = 0 Then
                            emptyRow = row
                        End If
                    End If

                    Dim amountCell As CellRange = _calendarGrid.GetCellRange(row.Index, _calendarGrid.Cols(StringTable.GetString(4273)).Index)
                    Dim amountLessons As RowGroup = TryCast(amountCell.UserData, RowGroup)
                    If Not amountLessons Is Nothing Then
                        amountLessons.Remove(item)
                        If amountLessons.Count = 0 Then
                            emptyRow = row
                        End If
                    End If

                End If
                ' Only the first matching cell is handled; this check and the matching one in the
                ' outer loop end both loops.
                If found Then
                    Exit For
                End If
            Next
            If found Then
                Exit For
            End If
        Next
        ' The row is removed only after the For Each over the rows has finished, so the collection
        ' is not changed while it is being enumerated.
        If Not emptyRow Is Nothing Then
            _calendarGrid.Rows.Remove(emptyRow)
        End If
    End Sub
    ''' <summary>
    ''' Clears the three selection fields and then sets _paymentCalculator to the record. For a
    ''' group entry with a ClassGroup, _lessonSelection becomes that ClassGroup and
    ''' _studentSelection becomes its Family. Labels and button captions depend on the record kind,
    ''' and the panel is shown only for a non-null record.
    ''' </summary>
    Private Sub ShowDetails(ByVal item As LessonRecord)
        OptionsGroup.Visible = False
        _lessonSelection = Nothing
        _paymentCalculator = Nothing
        _studentSelection = Nothing

        If item Is Nothing Then
            OptionsGroup.Visible = False
            Return
        End If
        _lessonSelection = Nothing
        _studentSelection = Nothing
        _paymentCalculator = item
        If TypeOf item Is GroupItem Then
            Dim groupEntry As GroupItem = CType(item, GroupItem)
            If Not groupEntry.ClassGroup Is Nothing Then
                DateLabel.Text = groupEntry.ClassGroup.Name
                _lessonSelection = groupEntry.ClassGroup
                _studentSelection = _lessonSelection.Family
            End If

            TitleLabel.Text = groupEntry.DisplayName(Nothing)
            LabelG.Text = groupEntry.Room
            ButtonC.Visible = True
            ButtonB.Text = StringTable.GetString(2173)
            BrowseButton.Text = StringTable.GetString(2206)
        ElseIf TypeOf item Is ContainerItem Then
            Dim record As ContainerItem = CType(item, ContainerItem)
            DateLabel.Text = record.Title
            TitleLabel.Text = record.DisplayName(Nothing)
            LabelG.Text = StringTable.GetString(2233)
            ButtonC.Visible = False
            ButtonB.Text = StringTable.GetString(2031)
            BrowseButton.Text = StringTable.GetString(2062)
        End If

        ' Amount and balance use the same format string that BuildTotals uses for row totals.
        LabelF.Text = CType(item, ScheduleItem).Amount(Nothing).ToString(StringTable.GetString(18709))
        LabelI.Text = CType(item, ScheduleItem).Balance(Nothing).ToString(StringTable.GetString(18709))
        If Not item.Schedule Is Nothing Then
            Dim startDate As DateTime = item.Schedule.StartDate
            ' A start date in 1990 or earlier, such as a default DateTime with year 1, leaves
            ' LabelD with the text it already had.
            If startDate.Year > 1990 Then
                LabelD.Text = startDate.ToString(StringTable.GetString(2261))
            End If
        End If
        OptionsGroup.Visible = True
    End Sub
    ''' <summary>
    ''' Creates each DataCache entry only when it is Nothing, so every later form reuses the same
    ''' instances. It then copies them into this form's fields.
    ''' </summary>
    Private Sub EnsureForms()
        If AppContext.AppDatabase.DataCache.repository Is Nothing Then
            AppContext.AppDatabase.DataCache.repository = New AttendanceService(AppContext.AppDatabase.Connection)
        End If
        If AppContext.AppDatabase.DataCache.itemLoader Is Nothing Then
            AppContext.AppDatabase.DataCache.itemLoader = New CategoryList(AppContext.AppDatabase.Connection, -1)
        End If
        If AppContext.AppDatabase.DataCache.typeLoader Is Nothing Then
            AppContext.AppDatabase.DataCache.typeLoader = New ChangeEventArgs(AppContext.AppDatabase.Connection)
        End If
        If AppContext.AppDatabase.DataCache.groupLoader Is Nothing Then
            AppContext.AppDatabase.DataCache.groupLoader = New TeacherCollection(AppContext.AppDatabase.Connection, -1)
        End If
        If AppContext.AppDatabase.DataCache.calendarData Is Nothing Then
            AppContext.AppDatabase.DataCache.calendarData = New CalendarModel()
        End If
        If AppContext.AppDatabase.DataCache.invoices Is Nothing Then
            AppContext.AppDatabase.DataCache.invoices = New InvoiceBuilder()
        End If
        _monthNavigator = AppContext.AppDatabase.DataCache.itemLoader
        _costCalculator = AppContext.AppDatabase.DataCache.typeLoader
        _cancellationPolicy = AppContext.AppDatabase.DataCache.groupLoader
        _currencyFormat = AppContext.AppDatabase.DataCache.repository
        _gridSettings = AppContext.AppDatabase.DataCache.calendarData
        _invoiceBuilder = AppContext.AppDatabase.DataCache.invoices
        ' This call comes after the field assignments because it needs both _cancellationPolicy
        ' and _costCalculator to be set.
        _cancellationPolicy.SetPageSource(_costCalculator)
    End Sub
    ''' <summary>
    ''' Walks the control tree depth-first and gives each control whose Tag is a String that Tag as
    ''' its help text. Children are visited whether or not their parent had a tag.
    ''' </summary>
    Private Sub SetHelpStrings(ByVal control As System.Windows.Forms.Control)
        If control Is Nothing Then
            Return
        End If
        If Not control.Tag Is Nothing AndAlso TypeOf control.Tag Is String Then
            HelpProvider.SetHelpString(control, CStr(control.Tag))
        End If
        For Each child As Control In control.Controls
            SetHelpStrings(child)
        Next
    End Sub
End Class
