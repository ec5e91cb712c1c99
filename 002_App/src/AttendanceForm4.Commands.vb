' Wires the attendance form's toolbar commands, context commands and buttons to actions that act
' on state the form keeps elsewhere, such as _selectedMonth, _paymentCalculator, _lessonSelection
' and _monthState. Report handlers open MonthlyReportForm as a modal dialog, seeded with the
' selected month plus either the teacher chosen in CaptionFormatter or the month state. The six
' status commands share one handler that maps the clicked command's Name to an
' AttendanceStatusEnum value and applies it through SetAttendanceStatus. As the IDocumentHandler,
' both Save and Load ignore the student they receive and only refresh _calendarGrid, so any
' callback through that interface ends in a grid redraw.
Partial Public Class AttendanceForm4
    Inherits System.Windows.Forms.Form
    Implements Dialogs.IDocumentHandler, ChangeBroadcaster.ISubscriber

#Region "Contorls objects"

    Friend WithEvents PrimaryActionButton As System.Windows.Forms.Button
    Friend WithEvents SecondaryActionButton As System.Windows.Forms.Button
    Friend WithEvents CommandDock As C1.Win.C1Command.C1CommandDock
    Friend WithEvents DockingTab As C1.Win.C1Command.C1DockingTab
    Friend WithEvents DockingTabPage As C1.Win.C1Command.C1DockingTabPage
    ''' <summary>
    ''' Its SelectedTeacher value becomes the options of the report opened from the print-month
    ''' command.
    ''' </summary>
    Friend WithEvents CaptionFormatter As TeacherListControl

    Friend WithEvents DatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents ItemGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ContextMenu As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents HeaderCommandLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents FooterCommandLink As C1.Win.C1Command.C1CommandLink

    Friend WithEvents SaveCommand As C1.Win.C1Command.C1Command
    Friend WithEvents ContentPanel As System.Windows.Forms.Panel
    Friend WithEvents MonthTitleLabel As System.Windows.Forms.Label
    Friend WithEvents DetailsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents DateLabel2 As System.Windows.Forms.Label
    Friend WithEvents SecondCountLabel As System.Windows.Forms.Label
    Friend WithEvents CodeLabel As System.Windows.Forms.Label

    Friend WithEvents CountLabel As System.Windows.Forms.Label
    Friend WithEvents TotalLabel As System.Windows.Forms.Label
    Friend WithEvents NoteLabel As System.Windows.Forms.Label
    Friend WithEvents TotalAmountLabel As System.Windows.Forms.Label
    Friend WithEvents DepartmentLabel As System.Windows.Forms.Label
    Friend WithEvents LocationLabel As System.Windows.Forms.Label
    Friend WithEvents SupervisorLabel As System.Windows.Forms.Label
    Friend WithEvents ReasonLabel As System.Windows.Forms.Label
    Friend WithEvents GrandTotalLabel As System.Windows.Forms.Label
    Friend WithEvents AdjustmentInput As C1.Win.C1Input.C1NumericEdit

    Friend WithEvents ValidationProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents ExportCommandLink As C1.Win.C1Command.C1CommandLink

#End Region

    Friend WithEvents ActionCommand As C1.Win.C1Command.C1Command

#Region "Attributes"

    ''' <summary>
    ''' One of the six status commands whose Click events all route to ApplyStatusFromCommand, where
    ''' the command's Name decides the status.
    ''' </summary>
    Private WithEvents StatusCommandPrimary As C1.Win.C1Command.C1Command
    Friend WithEvents StatusCommandSecondary As C1.Win.C1Command.C1Command

#End Region

#Region "Events"

#Region "Navigation Events"

    ''' <summary>
    ''' The Using block disposes the modal report form once ShowDialog returns, and the fields are
    ''' assigned before ShowDialog so they are already set while the dialog runs.
    ''' </summary>
    Private Sub ShowStatusDialog(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles _printMonthCommand.Click
        Using reportForm As New MonthlyReportForm
            reportForm._defaultDate = _selectedMonth
            reportForm._options = Me.CaptionFormatter.SelectedTeacher

            reportForm.ShowDialog()
        End Using
    End Sub

    Private Sub ReleaseActiveView(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles _deleteLessonCommand.Click
        ' When _paymentCalculator is Nothing the click does nothing, so no delete confirmation
        ' appears.
        If Me._paymentCalculator IsNot Nothing Then ConfirmDelete(Me._paymentCalculator)
    End Sub

    Private Sub LoadActiveView(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles _modifyLessonCommand.Click
        Me.OpenItemEditor(Me._paymentCalculator)
    End Sub

    Private Sub InvokeCommandAction(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles ActionCommand.Click
        Me.ToggleGroupSelection()
    End Sub

    Private Sub ApplyStatusFromCommand(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles StatusCommandPrimary.Click, StatusCommandSecondary.Click, StatusCommand3.Click, StatusCommand4.Click, StatusCommand5.Click, StatusCommand6.Click
        ' DirectCast throws if the sender is not a C1Command, and every event listed in the
        ' Handles clause comes from a C1Command.
        Dim command As C1.Win.C1Command.C1Command = DirectCast(sender, C1.Win.C1Command.C1Command)
        Dim status As AttendanceStatus.AttendanceStatusEnum

        ' The name is compared with strings read from StringTable by index, so renaming a command
        ' without updating the table changes which status it sets. For example, a command whose
        ' Name equals StringTable.GetString(2788) yields Absent.
        Select Case command.Name
            Case StringTable.GetString(2722)
                status = AttendanceStatus.AttendanceStatusEnum.Fingerprint
            Case StringTable.GetString(2757)
                status = AttendanceStatus.AttendanceStatusEnum.Mission
            Case StringTable.GetString(2788)
                status = AttendanceStatus.AttendanceStatusEnum.Absent
            Case StringTable.GetString(2827)
                status = AttendanceStatus.AttendanceStatusEnum.Permission
            Case StringTable.GetString(2878)
                status = AttendanceStatus.AttendanceStatusEnum.PrimeLeave
            Case StringTable.GetString(2929)
                status = AttendanceStatus.AttendanceStatusEnum.ReEntry
            ' Any name missing from the table falls back to Fingerprint, so every click applies
            ' some status rather than none.
            Case Else
                status = AttendanceStatus.AttendanceStatusEnum.Fingerprint
        End Select

        ' All six status commands reach the status change through this single call.
        Me.SetAttendanceStatus(status)
    End Sub

    ''' <summary>
    ''' Opens the same report dialog as the print-month command, but it passes _monthState as the
    ''' options instead of the selected teacher.
    ''' </summary>
    Private Sub ShowItemDetailDialog(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _printMonthButton.Click
        Using reportForm As New MonthlyReportForm
            reportForm._defaultDate = _selectedMonth
            reportForm._options = Me._monthState

            reportForm.ShowDialog()
        End Using
    End Sub

    Private Sub ReloadActiveView(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _viewEditLessonButton.Click
        Me.OpenItemEditor(Me._paymentCalculator)
    End Sub

    Private Sub CloseForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _closeButton.Click
        Me.Close()
    End Sub

    Private Sub ReloadData(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAmountButton.Click
        Me.SaveAmount()
    End Sub

    Private Sub ApplyFirstPanelState(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PromptButton.Click
        ' With no current selection the prompt is skipped, and the False argument is passed as is
        ' to Dialogs.ShowPrompt.
        If Me._lessonSelection IsNot Nothing Then Dialogs.ShowPrompt(Me._lessonSelection, False)
    End Sub

    Private Sub ApplySecondPanelState(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MessageButton.Click
        ' The message is shown only when month state exists.
        If Me._monthState IsNot Nothing Then Dialogs.ShowMessage(Me._monthState)
    End Sub

    ''' <summary>
    ''' The student argument is unused, and saving through this interface only redraws the calendar
    ''' grid.
    ''' </summary>
    Public Sub Save(ByVal student As Student) Implements Dialogs.IDocumentHandler.Save
        Me._calendarGrid.Refresh()
    End Sub

    ''' <summary>
    ''' Shadows is required because Form already has a member named Load, its Load event. This
    ''' method hides that name for calls made through AttendanceForm4, while the event still exists
    ''' on the base class.
    ''' </summary>
    Public Shadows Sub Load(ByVal student As Student) Implements Dialogs.IDocumentHandler.Load
        Me._calendarGrid.Refresh()
    End Sub

#End Region

#End Region

End Class
