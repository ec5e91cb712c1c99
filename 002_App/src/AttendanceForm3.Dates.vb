' Handles the attendance form's date editor, so that typing a date, picking one from the drop-down
' or stepping by a number of days leads to showing that day. Day stepping writes a new value into
' the editor, and the value-change handler turns that into a call to NavigateToDate. The _isActive
' flag gates that handler, so a value written from code does not navigate a second time. A day for
' which HasSessionFor is true is handed to LoadSession; otherwise the editor, CurrentDate and the
' schedule are updated here.
Partial Public Class AttendanceForm3
    Inherits System.Windows.Forms.Form
    Implements Dialogs.IDocumentHandler, Dialogs.IPromptHandler, ChangeBroadcaster.ISubscriber

    Friend WithEvents MainCommand As C1.Win.C1Command.C1Command
    Friend WithEvents MainCommandLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents MainMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MainSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents ToolbarButtonOne As System.Windows.Forms.Button
    Private WithEvents MenuItemOne As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents SeparatorOne As System.Windows.Forms.ToolStripSeparator
    Private WithEvents MenuItemTwo As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents AbsentMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents LateMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ExcusedMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents HolidayMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents MenuItemSeven As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents SeparatorTwo As System.Windows.Forms.ToolStripSeparator
    Private WithEvents MenuItemEight As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents SeparatorThree As System.Windows.Forms.ToolStripSeparator
    Private WithEvents MenuItemNine As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents MenuItemTen As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents MenuItemEleven As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents MenuItemTwelve As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents SeparatorFour As System.Windows.Forms.ToolStripSeparator
    Private WithEvents SaveMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents SeparatorFive As System.Windows.Forms.ToolStripSeparator
    Private WithEvents MenuItemFourteen As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents MenuItemFifteen As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents MenuItemSixteen As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents MenuItemSeventeen As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents MenuItemEighteen As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents MenuItemNineteen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContentPanel As System.Windows.Forms.Panel
    Friend WithEvents DateLabel As System.Windows.Forms.Label
    Friend WithEvents OkButton As System.Windows.Forms.Button
    ''' <summary>
    ''' Shadows hides the form's inherited CancelButton property, so within this type the name
    ''' refers to this Button field.
    ''' </summary>
    Friend Shadows WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents HintLabel As System.Windows.Forms.Label

    Private Sub OnTextBoxKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateEdit.KeyDown
        If e.KeyCode = Keys.Return Then
            ' Pressing Return makes the editor validate its text at once rather than when focus
            ' leaves, so a valid date can reach the value-change handler.
            CType(DateEdit, C1.Win.C1Input.C1TextBox).ValidateText()
        End If
    End Sub

    Private Sub OnDateDropDownClosed(ByVal sender As Object, ByVal e As C1.Win.C1Input.NullableDateTimeEventArgs) Handles DateEdit.DateValueChanged
        ' Choosing a date in the calendar closes the drop-down straight away.
        CType(DateEdit, C1.Win.C1Input.C1DropDownControl).CloseDropDown(True)
    End Sub

    Private Sub OnDateTextLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateEdit.ValueChanged
        ' The empty branch ignores values that are not a Date. Navigation happens only when the
        ' value is a Date and _isActive is True.
        If Not (TypeOf CType(DateEdit, C1.Win.C1Input.C1TextBox).Value Is Date) Then
        ElseIf _isActive Then
            NavigateToDate(CType(CType(DateEdit, C1.Win.C1Input.C1TextBox).Value, Date))
        End If
    End Sub

    ''' <summary>
    ''' The editor must already hold a Date or the cast fails. An offset of -1 moves back one day
    ''' and 7 moves forward a week. Writing the shifted date back raises the value-change handler,
    ''' which then performs the navigation.
    ''' </summary>
    Private Sub NavigateToDate(ByVal dayOffset As Integer)
        Dim w As Date = CType(CType(DateEdit, C1.Win.C1Input.C1TextBox).Value, Date)
        w = DateAdd(DateInterval.Day, dayOffset, w)
        CType(DateEdit, C1.Win.C1Input.C1TextBox).Value = w
    End Sub

    Private Sub NavigateToDate(ByVal selectedDate As Date)

        If HasSessionFor(selectedDate) Then
            LoadSession(selectedDate)
        Else
            ' Clearing _isActive keeps the assignment below from re-entering NavigateToDate
            ' through the value-change handler.
            _isActive = False
            CType(DateEdit, C1.Win.C1Input.C1TextBox).Value = selectedDate
            _isActive = True

            CurrentDate = selectedDate

            ReloadSchedule()
            _isActive = True
        End If

    End Sub

End Class
