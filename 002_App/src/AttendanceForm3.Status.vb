' Changes attendance status on grid rows and saves each change to the database at once, while
' keeping the section counts in step. It also locates grid columns, saves or cancels the whole
' shared Context, and opens the email distribution dialog. ApplyStatus is the central path: for a
' GroupItem it may first call ResolveStatus, which asks the user whether to switch between
' Completed and Dropped depending on whether the pupil has a scheduled date in the current term
' window. It then adjusts the counts, sets the row status, styles and saves the row, and refreshes
' the grid. SaveAttendance and ConfirmAndSubmit both save Context and then replace it through
' LoadContext, but only after the save succeeds.
Partial Public Class AttendanceForm3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the status unchanged unless the item is a GroupItem with a pupil. In that case,
    ''' Dropped with a scheduled date, or Completed with no date, prompts the user, and a Yes answer
    ''' returns the opposite status. For example, Dropped with a date found and a Yes answer returns
    ''' Completed.
    ''' </summary>
    Private Function ResolveStatus(item As ScheduleItem, status As AttendanceStatus.AttendanceStatusEnum) As AttendanceStatus.AttendanceStatusEnum

        Dim endDate, startDate As DateTime
        Dim itemId As Integer

        If item Is Nothing Then Return status
        Dim pupil As Student

        ' Only GroupItem rows are checked for a pupil here; ContainerItem and any other type
        ' return the status as given.
        If TypeOf item Is GroupItem Then
            pupil = item.c6193248ce8c869a92e62f5c34b408094
            itemId = item.c8c2adee3d4b09f60b828e0628a26fe94
        Else 'nothing to do if not pupil enrollment
            Return status
        End If

        If pupil Is Nothing Then Return status

        Dim pupilId As Integer = pupil.Id
        'determine the first and last dates of the term

        Select Case CurrentDate.Month

            ' The term window depends on CurrentDate's month. Months 1–6 give January 1 to June
            ' 30, months 7–8 give July 1 to August 31, and months 9–12 give September 1 to
            ' December 31 of the same year. For example, an October date searches September 1
            ' through December 31.
            Case 1 To 6 : startDate = DateSerial(CurrentDate.Year, 1, 1)
                endDate = DateSerial(CurrentDate.Year, 6, 30)
            Case 7, 8 : startDate = DateSerial(CurrentDate.Year, 7, 1)
                endDate = DateSerial(CurrentDate.Year, 8, 31)
            Case 9 To 12 : startDate = DateSerial(CurrentDate.Year, 9, 1)
                endDate = DateSerial(CurrentDate.Year, 12, 31)
        End Select

        Dim foundDate As DateTime = pupil.GetScheduledDate(AppContext.AppDatabase.c08ec65860abcfe5b378ccf9b042552b1, startDate, endDate, itemId)
        ' A found date counts only if its year is after 2000, so a default DateTime, whose year is
        ' 1, reads as no date.
        Dim hasDate As Boolean = foundDate.Year > 2000

        ' Dropped with a scheduled date in the window: Yes returns Completed, and No keeps
        ' Dropped.
        If status = AttendanceStatus.AttendanceStatusEnum.Dropped And hasDate = True Then
            'if dropped then resume classes
            If MsgBox(StringTable.GetString(71854) & pupil.FullName &
                   StringTable.GetString(71875) & foundDate.ToString(StringTable.GetString(72075)) &
                   StringTable.GetString(72102), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Return AttendanceStatus.AttendanceStatusEnum.Completed
            End If
            Return status
        ElseIf status = AttendanceStatus.AttendanceStatusEnum.Completed And hasDate = False Then
            ' Completed with no scheduled date in the window: the prompt shows the window bounds,
            ' and Yes returns Dropped.
            If MsgBox(StringTable.GetString(71854) & pupil.FullName & StringTable.GetString(72209) &
                  startDate.ToString(StringTable.GetString(72075)) & StringTable.GetString(72423) & endDate.ToString(StringTable.GetString(72075)) &
                  StringTable.GetString(72450), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Return AttendanceStatus.AttendanceStatusEnum.Dropped
            Else
                Return status
            End If
        End If

        Return status

    End Function

    ''' <summary>
    ''' Returns True only for a GroupItem or ContainerItem whose new status was applied and saved.
    ''' Nothing, or any other type, returns False with no side effects.
    ''' </summary>
    Private Function ApplyStatus(item As ScheduleItem, status As AttendanceStatus.AttendanceStatusEnum) As Boolean

        ' Select Case True tests the cases in order, so the Nothing check must come before the
        ' TypeOf tests.
        Select Case True
            Case item Is Nothing : Return False
            Case TypeOf item Is GroupItem  'click on one of the columns of the pupil enrollment row

                Dim groupRow As GroupItem = DirectCast(item, GroupItem)

                'if clicking on completed then display dropped
                If AppContext.Configuration.Options.Option1.Value = True _
                                And status = AttendanceStatus.AttendanceStatusEnum.Completed _
                                Or status = AttendanceStatus.AttendanceStatusEnum.Dropped Then
                    ' VB's And binds tighter than Or, so this reads as (option set And Completed)
                    ' Or Dropped. A Dropped status is therefore resolved whatever the option is,
                    ' while Completed is resolved only when the option is set.
                    status = ResolveStatus(item, status)
                End If
                ' Both UpdateCount calls must come before the assignment, because the first one
                ' reads the row's current status, and that read returns the new value once the
                ' status has been set.
                UpdateCount(groupRow.Section, groupRow.Status(Nothing), True)
                UpdateCount(groupRow.Section, status, False)
                groupRow.Status(Nothing) = status
                ClearItemCells(groupRow)

                Dim styled As Boolean = ApplyStyle(groupRow, Nothing)
                ' Each click writes the row to the database on its own, with no separate save
                ' step.
                groupRow.Save(AppContext.AppDatabase.c08ec65860abcfe5b378ccf9b042552b1)

                Grid.Refresh()

                UpdateSelection(groupRow)
                Return True
            ' Mirrors the group path, but sets the status through SetStatus and never calls
            ' ResolveStatus. After saving the row, it also passes the database to a call on the
            ' row's member collection when that collection exists.
            Case TypeOf item Is ContainerItem 'click on one of the scholar term sub items
                Dim containerRow As ContainerItem = DirectCast(item, ContainerItem)
                UpdateCount(containerRow.Section, containerRow.Status(Nothing), True)
                UpdateCount(containerRow.Section, status, False)
                containerRow.SetStatus(status)
                ClearItemCells(containerRow)

                Dim styled As Boolean = ApplyStyle(containerRow, Nothing)
                containerRow.Save(AppContext.AppDatabase.c08ec65860abcfe5b378ccf9b042552b1)

                If containerRow.c7fded243f4e0ad759c97c1b62cd65ec4 IsNot Nothing Then
                    containerRow.c7fded243f4e0ad759c97c1b62cd65ec4.c688763f95a4038648b80170b764fe32b(AppContext.AppDatabase.c08ec65860abcfe5b378ccf9b042552b1)
                End If

                Grid.Refresh()

                UpdateSelection(containerRow)
                Return True
            Case Else : Return False
        End Select

    End Function

    Private Sub HandleNodeChanged(cell As ResultRecord)

    End Sub

    ''' <summary>
    ''' Reads the Category in header row 0 of the given column. It returns the first column,
    ''' starting at 1, whose header holds that same Category object, compared by reference, or -1 if
    ''' the given column has none. For example, if columns 3 and 5 share a Category, passing 5
    ''' returns 3.
    ''' </summary>
    Private Function FindColumnOfRow(column As Integer, flag As Boolean) As Integer

        Dim range As C1.Win.C1FlexGrid.CellRange = Grid.GetCellRange(0, column)
        Dim headerCategory As Category

        headerCategory = TryCast(range.UserData, Category)

        If headerCategory Is Nothing Then Return -1

        For col As Integer = 1 To Grid.Cols.Count - 1
            range = Grid.GetCellRange(0, col)
            Dim other As Category = TryCast(range.UserData, Category)
            If other Is headerCategory Then Return col
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Returns a column index within the given row, or -1. A column matches when its cell Data is
    ''' the same object as the item, or has the same id value and is the same kind of item.
    ''' </summary>
    Private Function FindRowOfNode(item As ScheduleItem, row As Integer) As Integer
        If item Is Nothing Then Return -1
        Dim itemId As Integer = item.c8c2adee3d4b09f60b828e0628a26fe94

        For col As Integer = 1 To Grid.Cols.Count - 1
            Dim range As C1.Win.C1FlexGrid.CellRange = Grid.GetCellRange(row, col)
            Dim other As ScheduleItem = TryCast(range.Data, ScheduleItem)

            If other IsNot Nothing Then
                If other Is item Then Return col
                ' A matching id alone is not enough; a GroupItem and a ContainerItem that share
                ' the value are never matched.
                If other.c8c2adee3d4b09f60b828e0628a26fe94 = item.c8c2adee3d4b09f60b828e0628a26fe94 Then
                    'found
                    If TypeOf other Is GroupItem AndAlso TypeOf item Is GroupItem Then Return col
                    If TypeOf other Is ContainerItem AndAlso TypeOf item Is ContainerItem Then Return col
                End If
            End If
        Next

        Return -1
    End Function

    Private Sub RefreshCommandState()
        ' With nothing selected, both commands are disabled. Otherwise ConfirmDeleteItem decides
        ' based on the selected cell.
        If _selectedCell Is Nothing Then
            SaveMenuItem.Enabled = False
            CommandBar.Enabled = False
            Return
        End If

        ConfirmDeleteItem(_selectedCell)
    End Sub

    Private Sub OnSaveRequested2(sender As System.Object, e As System.EventArgs) Handles c75851ab3fc095d581c4fd5fb84ac6775.Click
        ' The click does nothing unless the current user passes the access check for the Edit
        ' right.
        If Not AccessChecker.cfdc1d1596d25f6db0d45de182bdeb3a1(AppContext.CurrentUser3, AccessChecker.AccessRight.Edit) Then Return
        SaveAttendance()
    End Sub

    Private Sub OnHideLoadingPanel(sender As System.Object, e As System.EventArgs) Handles ceab7c7d288d0e8d4198e685b7b020c64.Click
        ContentPanel2.Visible = False
    End Sub

    ''' <summary>
    ''' A locked Context only shows an error. Otherwise, after a Yes answer, Deny is applied with
    ''' the attendance configuration, then Context is saved and reloaded.
    ''' </summary>
    Private Sub SaveAttendance()
        If Context.IsLocked = True Then
            Dim lockedResult As MsgBoxResult = MsgBox(StringTable.GetString(72561), MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim answer As MsgBoxResult = MsgBox(StringTable.GetString(72775), MsgBoxStyle.YesNo, StringTable.GetString(72884))

        If answer = MsgBoxResult.No Then Exit Sub

        ' Deny runs outside the Try, so an exception it raises is not caught here.
        Context.Deny(AppContext.Configuration.Attendance)

        Try
            ' If Save throws, LoadContext is skipped and an error message is shown instead.
            Context.Save(AppContext.AppDatabase.c08ec65860abcfe5b378ccf9b042552b1)
            Dim reloaded As AttendanceStatus = LoadContext() 're-instantiate
        Catch ex As Exception
            Dim errorResult As MsgBoxResult = MsgBox(StringTable.GetString(1583), MsgBoxStyle.Critical, StringTable.GetString(1743))
        End Try

    End Sub

    ''' <summary>
    ''' Acts only on a non-null, unlocked Context in the Drop load state, and only after the user
    ''' answers Yes.
    ''' </summary>
    Private Sub ConfirmAndSubmit()

        If Context Is Nothing Then Return
        If Context.IsLocked = True Then Return

        If Context.State <> AttendanceStatus.LoadState.Drop Then Return

        Dim answer As MsgBoxResult = MsgBox(StringTable.GetString(72929), MsgBoxStyle.YesNo, StringTable.GetString(73063))

        If answer = MsgBoxResult.No Then Return

        ' When a configured status exists, its description is shown to the user before the cancel
        ' is applied.
        If AppContext.Configuration.Attendance.Status IsNot Nothing Then
            Dim text As String = AttendanceStatus.DescribeAction(AppContext.Configuration.Attendance.Status.Value, False)
            Dim infoResult As MsgBoxResult = MsgBox(StringTable.GetString(73108) & text & StringTable.GetString(73248), MsgBoxStyle.Information, StringTable.GetString(73482))
        End If

        Context.Cancel(AppContext.Configuration.Attendance)

        Try
            Context.Save(AppContext.AppDatabase.c08ec65860abcfe5b378ccf9b042552b1)
        Catch ex As Exception
            MsgBox(StringTable.GetString(41210), MsgBoxStyle.Critical, StringTable.GetString(1743))
            ' A failed save returns here, before the columns change or Context is reloaded.
            Exit Sub
        End Try

        ' Column visibility and the reload happen only after a successful save.
        SetColumnVisibility(1)
        Dim reloaded As AttendanceStatus = LoadContext()

    End Sub

    ''' <summary>
    ''' Groups Context items by the settings object reached through each item's associated record,
    ''' with one MailItem per settings object. A GroupItem is added once. A ContainerItem is added
    ''' once for each member in its collection that has a record. Items of other types, and items
    ''' with no record, are skipped.
    ''' </summary>
    Private Sub ShowAttendanceReport()
        Dim builder As New ItemCollection

        'loop thru scholar terms of the enrollment and create containers
        For Each entry As ScheduleItem In Context.Items
            Dim lesson As LessonRecord = entry
            Dim container As ContainerItem

            If lesson Is Nothing Then Continue For

            If TypeOf lesson Is ContainerItem Then
                container = CType(lesson, ContainerItem)
                If container.c7fded243f4e0ad759c97c1b62cd65ec4 Is Nothing OrElse container.c7fded243f4e0ad759c97c1b62cd65ec4.Count <= 0 Then Continue For
                For Each member As Assignment In container.c7fded243f4e0ad759c97c1b62cd65ec4
                    If member.c6193248ce8c869a92e62f5c34b408094 Is Nothing Then Continue For
                    Dim settings As AppSettings = member.c6193248ce8c869a92e62f5c34b408094.c73c8cf1d085d263d379a8f6ecb6401c8
                    Dim mail As MailItem = builder.FindItem(settings)
                    If mail Is Nothing Then
                        mail = New MailItem() With {
                        .Group = settings, .Children = New RowGroup, .Title = settings.DisplayName}
                    End If
                    mail.Children.Add(container)
                    ' FindItem returns the existing MailItem, so children build up on it across
                    ' items. For example, two GroupItems that share settings S produce one
                    ' MailItem titled with S's display name and holding two children.
                    builder.AddUnique(mail)
                Next
            Else
                If TypeOf lesson Is GroupItem Then
                    Dim groupRow As GroupItem
                    groupRow = CType(lesson, GroupItem)
                    If groupRow.c6193248ce8c869a92e62f5c34b408094 Is Nothing Then Continue For
                    Dim settings As AppSettings = groupRow.c6193248ce8c869a92e62f5c34b408094.c73c8cf1d085d263d379a8f6ecb6401c8
                    Dim mail As MailItem = builder.FindItem(settings)
                    If mail Is Nothing Then
                        mail = New MailItem() With {
                        .Group = settings, .Children = New RowGroup, .Title = settings.DisplayName}
                    End If
                    mail.Children.Add(groupRow)
                    builder.AddUnique(mail)
                End If
            End If
        Next

        Dim dialog As New EmailDistributionForm
        ' The collection is set to Contacts mode before it is handed to the dialog, which is shown
        ' modally.
        builder.ReportMode = ContactReport.ItemDetails.Contacts
        dialog.OriginalPages = builder
        Dim result As DialogResult = dialog.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' Continues only when the report is non-null, bit 2 is set in Options, and Reminders is not
    ''' empty. For example, Options 3 gives 3 And 2 = 2 and continues, while Options 4 gives 0 and
    ''' exits.
    ''' </summary>
    Private Sub ShowDetailDialog(report As ContactReport)
        'display sy list
        If report IsNot Nothing AndAlso (CInt(report.Options) And 2) = 2 Then
        Else
            Exit Sub
        End If
        If report.Reminders IsNot Nothing AndAlso report.Reminders.Count > 0 Then
        Else
            Exit Sub
        End If

        Dim dialog As New EmailDistributionForm
        ' The dialog's send stage is cleared and the reminders become its pages before it is shown
        ' modally.
        dialog._sendStage = Nothing
        dialog.OriginalPages = report.Reminders
        Dim result As DialogResult = dialog.ShowDialog(Me)

    End Sub

End Class
