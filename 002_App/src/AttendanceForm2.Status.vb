' Handles status changes and whole-attendance actions for the attendance grid on this form. A
' status change goes through ApplyStatus, which may ask ConfirmStatusChange to swap Promotion and
' Removed depending on whether a scheduled date falls in the current term window. It then moves
' the section counts, clears and reprocesses the entry's cells, saves the entry and repaints Grid.
' The column helpers scan Grid's header row or a data row for a matching object. The other
' routines check the lock and load state, ask the user, and either save the attendance or group
' items by student settings for EmailDistributionForm.
Imports JasperDataLayer
Imports C1.Win.C1FlexGrid

Partial Public Class AttendanceForm2
    Inherits Form

    ''' <summary>
    ''' Returns the status to apply, which may differ from the requested one after a Yes/No prompt.
    ''' Every path that cannot look up a scheduled date returns the requested status unchanged: a
    ''' Nothing item, a type other than GroupItem or ResultRecord, or an entry with no student.
    ''' </summary>
    Private Function ConfirmStatusChange(ByVal item As ScheduleItem, ByVal status As AttendanceStatus.AttendanceStatusEnum) As AttendanceStatus.AttendanceStatusEnum
        If item Is Nothing Then
            Return status
        Else
            Dim owner As Student
            Dim itemId As Integer
            If TypeOf item Is GroupItem Or TypeOf item Is ResultRecord Then
                owner = item.Student
                itemId = item.Id
            Else
                Return status
            End If
            If owner Is Nothing Then
                Return status
            Else
                Dim studentId As Integer = owner.Id
                Dim termStart As Date
                Dim termEnd As Date
                ' Picks the term window that holds the current month. For example, month 10 falls
                ' in the 9–12 case, so the window runs from day 1 of month 9 to day 31 of month 12
                ' of the same year. Every month from 1 to 12 is covered, so both bounds are always
                ' set.
                Select Case CurrentDate.Month
                    Case 1, 2, 3, 4, 5, 6
                        termStart = DateSerial(CurrentDate.Year, 1, 1)
                        termEnd = DateSerial(CurrentDate.Year, 6, 30)
                    Case 7, 8
                        termStart = DateSerial(CurrentDate.Year, 7, 1)
                        termEnd = DateSerial(CurrentDate.Year, 8, 31)
                    Case 9, 10, 11, 12
                        termStart = DateSerial(CurrentDate.Year, 9, 1)
                        termEnd = DateSerial(CurrentDate.Year, 12, 31)
                End Select
                Dim scheduledDate As Date = owner.GetScheduledDate(AppContext.AppDatabase.Connection, termStart, termEnd, itemId)

                ' Any returned date with a year of 2000 or earlier counts as no scheduled date in
                ' the window.
                Dim hasScheduledDate As Boolean = scheduledDate.Year > 2000
                ' Promotion with an existing scheduled date can become Removed, and Removed with
                ' no scheduled date can become Promotion. A No answer keeps the requested status.
                If status = AttendanceStatus.AttendanceStatusEnum.Promotion And hasScheduledDate Then
                    Dim message As String = StringTable.GetString(71854) & owner.FullName &
                        StringTable.GetString(71875) &
                        scheduledDate.ToString(StringTable.GetString(72075)) &
                        StringTable.GetString(72102)

                    If MsgBox(message, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        Return AttendanceStatus.AttendanceStatusEnum.Removed
                    Else
                        Return status
                    End If
                ElseIf status = AttendanceStatus.AttendanceStatusEnum.Removed And Not hasScheduledDate Then
                    Dim message As String = StringTable.GetString(71854) & owner.FullName &
                        StringTable.GetString(72209) &
                        termStart.ToString(StringTable.GetString(72075)) &
                        StringTable.GetString(72423) &
                        termEnd.ToString(StringTable.GetString(72075)) &
                        StringTable.GetString(72450)

                    If MsgBox(message, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        Return AttendanceStatus.AttendanceStatusEnum.Promotion
                    Else
                        Return status
                    End If
                Else
                    Return status
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns True when the item type is handled (GroupItem, ContainerItem or ResultRecord) and
    ''' False for Nothing or any other type. Only the GroupItem branch goes through confirmation,
    ''' and only when Option1 is set and the status is Removed or Promotion.
    ''' </summary>
    Private Function ApplyStatus(ByVal item As ScheduleItem, ByVal status As AttendanceStatus.AttendanceStatusEnum) As Boolean
        If item Is Nothing Then
            Return False
        ElseIf TypeOf item Is GroupItem Then
            Dim groupEntry As GroupItem = item
            If AppContext.Configuration.Options.Option1.Value And (status = AttendanceStatus.AttendanceStatusEnum.Removed Or status = AttendanceStatus.AttendanceStatusEnum.Promotion) Then
                status = ConfirmStatusChange(item, status)
            End If
            ' The section count is updated with the old status and True, then with the new status
            ' and False. This must happen before the assignment below, while the entry still holds
            ' its old status.
            UpdateCategoryCount(groupEntry.Section, groupEntry.Status(Nothing), True)
            UpdateCategoryCount(groupEntry.Section, status, False)
            groupEntry.Status(Nothing) = status
            ' Cells are cleared before ProcessEntry redraws them, and the entry is saved before
            ' Grid repaints.
            ClearEntryCells(groupEntry)
            Dim processed As Boolean = ProcessEntry(groupEntry, Nothing)
            groupEntry.Save(AppContext.AppDatabase.Connection)
            Me.Grid.Refresh()
            Return True
        ElseIf TypeOf item Is ContainerItem Then
            Dim container As ContainerItem = item
            Me.UpdateCategoryCount(container.Section, container.Status(Nothing), True)
            Me.UpdateCategoryCount(container.Section, status, False)
            container.SetStatus(status)
            ClearEntryCells(container)
            ProcessEntry(container, Nothing)
            container.Save(AppContext.AppDatabase.Connection)
            ' Assignments are saved only when the collection exists, after the container itself
            ' has been saved.
            If Not container.Assignments Is Nothing Then
                container.Assignments.SaveAll(AppContext.AppDatabase.Connection)
            End If
            Me.Grid.Refresh()
            Return True
        ElseIf TypeOf item Is ResultRecord Then
            Dim result As ResultRecord = item
            ClearEntryCells(item)
            ' The enum is compared as a number: values of 1 and above get mark style 1, anything
            ' lower gets style 0. ResultRecord entries are restyled here but not saved.
            If status >= 1 Then
                ApplyMarkStyle(result, 1)
            Else
                Dim applied As Boolean = ApplyMarkStyle(result, 0)
            End If
            Me.Grid.Refresh()
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Does nothing for a Nothing record and returns early when Detail is Nothing. Otherwise it
    ''' clears the cells, applies mark style 1 only for the four listed states, recounts groups and
    ''' repaints.
    ''' </summary>
    Private Sub UpdateItemState(ByVal record As ResultRecord)
        If record Is Nothing Then
        ElseIf record.Detail Is Nothing Then
            Return
        Else
            ClearEntryCells(record)
            Select Case record.Detail.State
                Case AttendanceRecord.CellStateValue.Approved, AttendanceRecord.CellStateValue.PartlyApproved, AttendanceRecord.CellStateValue.Pending, AttendanceRecord.CellStateValue.Modified
                    ApplyMarkStyle(record, 1)
            End Select
            RecountGroups()
            Me.Grid.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Reads the Category stored as UserData in row 0 of the given column, then returns the first
    ''' column from 1 upward whose header holds that same object (a reference match). The result can
    ''' be the given column or an earlier one. Returns -1 when the header holds no Category.
    ''' </summary>
    Private Function FindColumnForData(ByVal column As Integer, ByVal searchForward As Boolean) As Integer
        Dim range As C1.Win.C1FlexGrid.CellRange = Me.Grid.GetCellRange(0, column)
        Dim header As Category = TryCast(range.UserData, Category)
        If header Is Nothing Then
            Return -1
        Else
            For index As Integer = 1 To Me.Grid.Cols.Count - 1
                range = Me.Grid.GetCellRange(0, index)
                Dim candidate As Category = TryCast(range.UserData, Category)
                If candidate Is header Then
                    Return index
                End If
            Next
            Return -1
        End If
    End Function

    ''' <summary>
    ''' Scans the given row from column 1 and returns the first column whose cell Data is a
    ''' ScheduleItem with the same Id. Returns -1 when the item is Nothing or no cell matches.
    ''' </summary>
    Private Function FindColumnForStudent(ByVal item As ScheduleItem, ByVal row As Integer) As Integer
        If item Is Nothing Then
            Return -1
        Else
            Dim itemId As Integer = item.Id
            For column As Integer = 1 To Me.Grid.Cols.Count - 1
                Dim range As C1.Win.C1FlexGrid.CellRange = Me.Grid.GetCellRange(row, column)
                Dim cellItem As ScheduleItem = TryCast(range.Data, ScheduleItem)
                If cellItem Is Nothing OrElse cellItem.Id <> itemId Then
                Else
                    Return column
                End If
            Next
            Return -1
        End If
    End Function

    ''' <summary>
    ''' With no current selection, the edit menu item and command bar are disabled. Otherwise
    ''' enabling is left to ConfirmDelete with that selection.
    ''' </summary>
    Private Sub UpdateMenuState()
        If _currentSelection Is Nothing Then
            Me.EditMenuItem2.Enabled = False
            Me.CommandBar.Enabled = False
        Else
            Me.ConfirmDelete(Me._currentSelection)
        End If
    End Sub

    ''' <summary>
    ''' A locked attendance only shows a message. Answering No stops before anything changes.
    ''' </summary>
    Private Sub SaveChanges()
        If Attendance.IsLocked Then
            MsgBox(StringTable.GetString(72561), MsgBoxStyle.Critical)
        Else
            Dim msgBoxResult_1 As MsgBoxResult = MsgBox(StringTable.GetString(72775), MsgBoxStyle.YesNo, StringTable.GetString(72884))
            If msgBoxResult_1 = MsgBoxResult.No Then Exit Sub
            ' Deny changes the attendance in memory before the save. If the save throws, an error
            ' is shown and RefreshView is skipped, but the in-memory change stays.
            Me.Attendance.Deny(AppContext.Configuration.Attendance)
            Try
                Me.Attendance.Save(AppContext.AppDatabase.Connection)
                Me.RefreshView()
            Catch ex As System.Exception
                MsgBox(StringTable.GetString(1583), MsgBoxStyle.Critical, StringTable.GetString(1743))
            End Try
        End If
    End Sub

    Private Sub ConfirmAndSubmit()
        ' Returns silently when the attendance is locked, missing, or not in the Approved load
        ' state.
        If Attendance.IsLocked Then Return
        If Me.Attendance Is Nothing Then
            Return
        ElseIf Me.Attendance.State <> AttendanceStatus.LoadState.Approved Then
            Return
        End If
        Dim msgBoxResult_1 As MsgBoxResult = MsgBox(StringTable.GetString(72929), MsgBoxStyle.YesNo, StringTable.GetString(73063))
        If msgBoxResult_1 = MsgBoxResult.No Then Return
        ' When a status is configured, an information message describing that action is shown
        ' before the cancel goes ahead.
        If AppContext.Configuration.Attendance.Status IsNot Nothing Then
            Dim action As String = AttendanceStatus.DescribeAction(AppContext.Configuration.Attendance.Status.Value, False)
            Dim msgBoxResult_2 As MsgBoxResult = MsgBox(StringTable.GetString(73108) & action & StringTable.GetString(73248), MsgBoxStyle.Information, StringTable.GetString(73482))
        End If
        Me.Attendance.Cancel(AppContext.Configuration.Attendance)
        Try
            Me.Attendance.Save(AppContext.AppDatabase.Connection)
        Catch ex As System.Exception
            ' A failed save returns before the column visibility and view refresh below.
            Dim msgBoxResult_3 As MsgBoxResult = MsgBox(StringTable.GetString(41210), MsgBoxStyle.Critical, StringTable.GetString(1743))
            Return
        End Try
        Me.SetColumnVisibility(1)
        Dim refreshedStatus As AttendanceStatus = Me.RefreshView()
    End Sub

    ''' <summary>
    ''' Groups the attendance items by their student's Settings object and opens the distribution
    ''' dialog modally over this form. A container is added under the group of each assigned
    ''' student. This means it can appear in several groups, or more than once in one group when
    ''' assignments share settings.
    ''' </summary>
    Private Sub ShowDetailsDialog()
        Dim report_builder As New ItemCollection()
        For Each list_item_base As LessonRecord In Me.Attendance.Items
            If list_item_base Is Nothing Then Continue For
            If (TypeOf (list_item_base) Is ContainerItem) Then
                Dim lib_current_person As ContainerItem = TryCast(list_item_base, ContainerItem)
                If lib_current_person.Assignments Is Nothing OrElse lib_current_person.Assignments.Count <= 0 Then Continue For
                For Each current_lodge As Assignment In lib_current_person.Assignments
                    If current_lodge.Student Is Nothing Then Continue For
                    Dim current_lodge_settings As AppSettings = current_lodge.Student.Settings
                    ' An existing group for these settings is reused, so later items with the same
                    ' settings become its children instead of starting a new group.
                    Dim pool_foreign_key As MailItem = report_builder.FindItem(current_lodge_settings)
                    If pool_foreign_key Is Nothing Then
                        pool_foreign_key = New MailItem With {.Group = current_lodge_settings,
                                                              .Children = New RowGroup(), .Title = current_lodge_settings.DisplayName}
                    End If
                    pool_foreign_key.Children.Add(lib_current_person)
                    report_builder.AddUnique(pool_foreign_key)
                Next
            ElseIf TypeOf list_item_base Is GroupItem Then
                Dim current_request As GroupItem = TryCast(list_item_base, GroupItem)
                If current_request.Student Is Nothing Then Continue For
                Dim current_lodge_settings As AppSettings = current_request.Student.Settings
                Dim pool_foreign_key As MailItem = report_builder.FindItem(current_lodge_settings)
                If pool_foreign_key Is Nothing Then
                    pool_foreign_key = New MailItem With {.Group = current_lodge_settings, .Children = New RowGroup(), .Title = current_lodge_settings.DisplayName}
                End If
                pool_foreign_key.Children.Add(current_request)
                report_builder.AddUnique(pool_foreign_key)
            End If
        Next
        Dim distribution_form As New EmailDistributionForm()
        ' The report mode is set before the collection is handed to the dialog as OriginalPages.
        report_builder.ReportMode = ContactReport.ItemDetails.Lilacs
        distribution_form.OriginalPages = report_builder
        distribution_form.ShowDialog(Me)
    End Sub

End Class
