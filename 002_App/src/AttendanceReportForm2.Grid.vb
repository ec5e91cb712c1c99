' Fills the detail grid with one account row for each account that has students, then optionally
' one call row per student, then timeline and note rows. PopulateGrid drives the pass. It resets
' the grid and maps the status enum to display text. It calls FormatContactRow for each account
' and FillCallRow for each student. It then passes a start row and the account's call rows to
' AddTimelineRows and AddNoteRows. Those two place each entry beside the call row of its student,
' matched through cell user data that FillCallRow and FillTimelineRow write. Column visibility is
' set last, from the form's check boxes and the context's section flags.
Imports C1.Win.C1FlexGrid
Partial Public Class AttendanceReportForm2
    Inherits System.Windows.Forms.Form

    Private Sub PopulateGrid()
        ' Exits when there is no context, or when Options has no bit set other than the lowest.
        ' For example 0 and 1 exit, while 3 passes because 3 Or 1 is 3.
        If Me._context Is Nothing OrElse (Me._context.Options Or 1) = 1 Then Exit Sub
        With Me.DetailGrid
            ' Redraw stays off while rows are rebuilt, and each later exit path turns it back on.
            .Redraw = False
            ' Setting the count to 1 drops every row after the first, so each run starts from an
            ' empty body.
            .Rows.Count = 1
            .Tree.Style = TreeStyleFlags.SimpleLeaf

            Dim statusColumn = .Cols(StringTable.GetString(218018))
            ' Keys are enum values, so the status cell that FormatContactRow fills with an enum
            ' shows the mapped text. NotCalledYet shows as an empty cell.
            Dim statusMap As New Hashtable
            statusMap.Add(MailItem.TelephoneContactedStatusEnum.Spoke, StringTable.GetString(218464))
            statusMap.Add(MailItem.TelephoneContactedStatusEnum.NoAnswer, StringTable.GetString(218473))
            statusMap.Add(MailItem.TelephoneContactedStatusEnum.NotCalledYet, "")
            statusMap.Add(MailItem.TelephoneContactedStatusEnum.Busy, StringTable.GetString(218500))
            statusMap.Add(MailItem.TelephoneContactedStatusEnum.LeftMessage, StringTable.GetString(218519))
            statusMap.Add(MailItem.TelephoneContactedStatusEnum.WrongNumber, StringTable.GetString(218538))
            statusColumn.DataType = GetType(MailItem.TelephoneContactedStatusEnum)
            statusColumn.DataMap = statusMap

            Dim report = TryCast(Me._context, ReportWindow)

            ' With no items the grid keeps only its first row, and the column hiding and showing
            ' below is skipped. Columns therefore keep whatever visibility they had before.
            If report Is Nothing OrElse report.Items Is Nothing OrElse report.Items.Count <= 0 Then
                .Redraw = True
                Exit Sub
            End If

            ' Running number shown on each account row. It rises only for accounts that actually
            ' get a row, so skipped groups leave no gaps.
            Dim index As Integer = 1
            For Each col As Column In .Cols
                ' Hides every column past index 1 except the display-name column. The block after
                ' the main loop shows the others as the options require.
                If col.Index > 1 AndAlso col.Index <> .Cols(StringTable.GetString(25665)).Index Then col.Visible = False
            Next

            Dim account As AppSettings
            For Each group As ContactGroup In report.Items

                account = TryCast(group, AppSettings)

                If account Is Nothing Then Continue For
                ' Only AppSettings items with at least one student get rows. The student check
                ' also guarantees that the row read at prow.Index + 1 below exists.
                If account.Students Is Nothing OrElse account.Students.Count <= 0 Then Continue For

                Dim row1 = .Rows.Add()
                ' prow is the start row handed to the timeline and note placement: the account row
                ' itself, or its first call row when calls are listed.
                Dim prow = row1

                Call FormatContactRow(row1, account, index)
                index += 1

                ' Holds this account's call rows only. It stays empty when calls are not listed,
                ' which sends timeline and note rows straight under prow.
                Dim seen As New Collection

                If Me.CompressCheckBox.Checked Then
                    For Each datequestion As Student In account.Students
                        row1 = .Rows.Add()
                        seen.Add(row1)
                        Call FillCallRow(row1, datequestion)

                    Next

                    ' Moves the start row to the first call row, the one just below the account
                    ' row.
                    prow = .Rows(prow.Index + 1)
                End If

                If Me.ShowHiddenCheckBox.Checked Then

                    ' Timeline rows are placed before note rows, and both calls receive the same
                    ' prow and call-row list.
                    If (Me._context.SectionFlags And ReportSettings._SectionDisplaySetting.ShowTimeline) = ReportSettings._SectionDisplaySetting.ShowTimeline Then
                        Call AddTimelineRows(account, prow, seen)
                    End If

                    If (Me._context.SectionFlags And ReportSettings._SectionDisplaySetting.ShowNotes) = ReportSettings._SectionDisplaySetting.ShowNotes Then
                        Call AddNoteRows(account, prow, seen)
                    End If

                End If

            Next

            If Me.CompressCheckBox.Checked Then .Cols(StringTable.GetString(23369)).Visible = True

            If Me.LoggingCheckBox.Checked Then
                .Cols(StringTable.GetString(92561)).Visible = True
                .Cols(StringTable.GetString(218563)).Visible = True
            End If

            .Cols(StringTable.GetString(218580)).Visible = True
            .Cols(StringTable.GetString(218018)).Visible = True
            If Me.ShowHiddenCheckBox.Checked Then
                .Cols(StringTable.GetString(218603)).Visible = True
                .Cols(StringTable.GetString(25650)).Visible = True
                ' The item status column stays hidden whenever the context is a LockedState.
                .Cols(StringTable.GetString(218624)).Visible = Not TypeOf Me._context Is LockedState
                .Cols(StringTable.GetString(1985)).Visible = True
            End If
            .Redraw = True
            .Visible = True
        End With

    End Sub

    Private Sub FormatContactRow(ByVal row As Row, _
                                ByVal account As AppSettings, ByVal rowNumber As Integer)

        If row Is Nothing OrElse account Is Nothing Then Exit Sub
        With account
            ' The account is stored as cell user data on the display-name cell, and again as row
            ' user data further down.
            Me.DetailGrid.SetUserData(row.Index, StringTable.GetString(25665), account)
            ' StyleNew is called first so the row owns a style, which Style then returns for the
            ' ForeColor change. The two cell ranges below use the same order.
            row.StyleNew.BackColor = Color.SteelBlue
            row.Style.ForeColor = Color.White

            row.item(StringTable.GetString(11216)) = rowNumber.ToString
            row.item(StringTable.GetString(25665)) = .GetDisplayName(True)
            row.item(StringTable.GetString(92561)) = CommonHelpers.FormatPhoneNumber(.HomePhone)
            row.item(StringTable.GetString(218563)) = CommonHelpers.FormatPhoneNumber(.WorkPhone)
            ' Copies the display name into the call column, so the account row shows it there when
            ' that column is made visible.
            row.item(StringTable.GetString(23369)) = row.item(StringTable.GetString(25665))

            row.item(StringTable.GetString(218580)) = MailItem.StatusLabel(account.LastContactInfo, "")
            ' Stores the enum value itself, and the DataMap set in PopulateGrid turns it into
            ' text.
            row.item(StringTable.GetString(218018)) = account.ContactedStatus

            row.item(StringTable.GetString(49729)) = True

            row.UserData = account
            Dim cr = Me.DetailGrid.GetCellRange(row.Index, Me.DetailGrid.Cols(StringTable.GetString(218580)).Index)
            cr.StyleNew.BackColor = Color.LightBlue
            cr.Style.ForeColor = Color.Black

            cr = Me.DetailGrid.GetCellRange(row.Index, Me.DetailGrid.Cols(StringTable.GetString(218018)).Index)
            cr.StyleNew.BackColor = Color.LightBlue
            cr.Style.ForeColor = Color.Black
            row.AllowMerging = True
        End With

    End Sub

    Private Sub FillCallRow(ByVal row As Row, _
                            ByVal callEntry As Student)
        If row Is Nothing OrElse callEntry Is Nothing Then Exit Sub
        With callEntry
            ' This Student user data is what AddTimelineRows and AddNoteRows compare, by
            ' reference, with each entry's RelatedStudent.
            Me.DetailGrid.SetUserData(row.Index, StringTable.GetString(23369), callEntry)
            row.item(StringTable.GetString(23369)) = .Name
        End With

    End Sub

    ''' <summary>
    ''' Places each timeline item. With no call rows, items follow one another below startRow.
    ''' Otherwise an item goes under the call rows of its RelatedStudent, or, when none is its
    ''' student's, below the row before it. Each item must be a ScheduleItem, because CType
    ''' throws for any other type.
    ''' </summary>
    Private Sub AddTimelineRows(ByVal account As AppSettings, _
                                ByVal startRow As Row, ByVal seenRows As Collection)

        If account Is Nothing OrElse startRow Is Nothing Then Exit Sub
        With account
            Dim timeline = .Lessons

            If timeline Is Nothing OrElse timeline.Count <= 0 Then Exit Sub

            Dim item As BookCopy

            Dim targetRow = startRow
            For Each item In timeline

                If seenRows Is Nothing OrElse seenRows.Count <= 0 Then
                    ' With no call rows and startRow at index 5, three items land at rows 6, 7 and
                    ' 8, each inserted under the one placed before it.
                    targetRow = Me.DetailGrid.Rows.Insert(targetRow.Index + 1)
                Else
                    Dim firstRow As Row = Nothing
                    Dim lastRow As Row = Nothing
                    For Each seenRow As Row In seenRows
                        ' Matching uses reference identity. Scanning every call row yields the
                        ' first and last match for the item's student.
                        If Me.DetailGrid.GetUserData(seenRow.Index, StringTable.GetString(23369)) Is CType(item, ScheduleItem).RelatedStudent Then
                            If firstRow Is Nothing Then firstRow = seenRow
                            lastRow = seenRow
                        End If
                    Next
                    ' A single matching call row with an empty timeline cell takes the item on the
                    ' same row. Otherwise a new row goes under the last match. Inserted rows are
                    ' not added to seenRows, so a later item for the same call lands directly
                    ' under the call row, above the items placed before it. An item matching no
                    ' call row goes under the row placed before it, as with no call rows.
                    If firstRow Is Nothing Then
                        targetRow = Me.DetailGrid.Rows.Insert(targetRow.Index + 1)
                    ElseIf lastRow Is firstRow Then
                        If Me.DetailGrid.GetUserData(firstRow.Index, StringTable.GetString(218603)) Is Nothing Then
                            targetRow = firstRow
                        Else
                            targetRow = Me.DetailGrid.Rows.Insert(lastRow.Index + 1)
                        End If

                    Else
                        targetRow = Me.DetailGrid.Rows.Insert(lastRow.Index + 1)
                    End If

                End If

                Call FillTimelineRow(targetRow, item)
            Next
        End With
    End Sub

    Private Sub FillTimelineRow(ByVal row As Row, ByVal item As BookCopy)

        If row Is Nothing OrElse item Is Nothing Then Exit Sub
        With item

            ' Storing the item on the time cell marks the row as holding a timeline entry. Both
            ' placement methods test this cell before reusing a call row.
            Me.DetailGrid.SetUserData(row.Index, StringTable.GetString(218603), item)
            ' The time is written as text in the current culture's short time format, not as a
            ' DateTime value.
            row(StringTable.GetString(218603)) = item.StartTime.ToShortTimeString

            ' An entry with no owner or no room leaves that cell empty.
            Dim ownerName = ""
            If item.Owner IsNot Nothing Then ownerName = item.Owner.Name
            row.item(StringTable.GetString(25650)) = ownerName

            Dim roomName = ""
            If item.Room(Nothing) IsNot Nothing Then roomName = item.Room(Nothing).Title
            row.item(StringTable.GetString(1985)) = roomName

            row.item(StringTable.GetString(218624)) = item.Status

        End With

    End Sub


    ''' <summary>
    ''' Places the account's notes by the same rules as AddTimelineRows, except that a single
    ''' matching call row is reused only when both its timeline cell and its "UserData" cell are
    ''' empty. When call rows exist, each note must be a ScheduleItem, because CType throws for any
    ''' other type.
    ''' </summary>
    Private Sub AddNoteRows(ByVal account As AppSettings, ByVal startRow As Row, ByVal seenRows As Collection)

        If account Is Nothing OrElse startRow Is Nothing Then Exit Sub
        With account
            Dim notes = .NoteEntries

            If notes Is Nothing OrElse notes.Count <= 0 Then Exit Sub

            Dim note As BookCopy

            Dim targetRow = startRow
            For Each note In notes

                ' When timeline rows were placed first with the same startRow, notes go in above
                ' them. For example, with the account row at 3 and timeline rows at 4 and 5, the
                ' first note goes in at 4 and pushes the timeline rows to 5 and 6.
                If seenRows Is Nothing OrElse seenRows.Count <= 0 Then
                    targetRow = Me.DetailGrid.Rows.Insert(targetRow.Index + 1)
                Else
                    Dim firstRow As Row = Nothing
                    Dim lastRow As Row = Nothing
                    For Each seenRow As Row In seenRows
                        If Me.DetailGrid.GetUserData(seenRow.Index, StringTable.GetString(23369)) Is CType(note, ScheduleItem).RelatedStudent Then
                            If firstRow Is Nothing Then firstRow = seenRow
                            lastRow = seenRow
                        End If
                    Next
                    ' A note matching no call row goes under the row placed before it.
                    If firstRow Is Nothing Then
                        targetRow = Me.DetailGrid.Rows.Insert(targetRow.Index + 1)
                    ElseIf lastRow Is firstRow Then
                        ' The check uses the timeline and note cells, so a call row that already
                        ' holds a timeline entry or a note gets its note on a new row.
                        If Me.DetailGrid.GetUserData(firstRow.Index, StringTable.GetString(218603)) Is Nothing AndAlso Me.DetailGrid.GetUserData(firstRow.Index, "UserData") Is Nothing Then
                            targetRow = firstRow
                        Else
                            targetRow = Me.DetailGrid.Rows.Insert(lastRow.Index + 1)
                        End If

                    Else
                        targetRow = Me.DetailGrid.Rows.Insert(lastRow.Index + 1)
                    End If

                End If

                Call FormatSummaryRow(targetRow, note)
            Next
        End With
    End Sub

End Class
