' Handles the form's start-date editor and decides what each new date does. Pressing Enter
' validates typed text, and any date change closes the drop-down. Once _isLoaded is set, each date
' value goes through SetDate. SetDate asks CanAcceptDate about the date: an accepted date goes to
' ApplyDate, and any other date becomes CurrentDate and triggers RefreshView. AddDays only
' rewrites the editor's value and leaves any follow-up to the change handlers.
Partial Public Class AttendanceForm2
    Inherits System.Windows.Forms.Form
    Implements Dialogs.IDocumentHandler
    Implements Dialogs.IPromptHandler
    Implements ChangeBroadcaster.ISubscriber

    ''' <summary>
    ''' WithEvents on these designer fields lets Handles clauses bind to the controls' events.
    ''' </summary>
    Friend WithEvents ToolbarLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents ApplyCommand As C1.Win.C1Command.C1Command
    Friend WithEvents ClearLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents FileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextHelp As System.Windows.Forms.HelpProvider
    Friend WithEvents OkButton As System.Windows.Forms.Button

    Private WithEvents EditMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents EditSeparator2 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents CopyMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents PasteMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents DeleteMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents SelectAllMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ViewMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolsSeparator As System.Windows.Forms.ToolStripSeparator
    Private WithEvents HelpMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents HelpSeparator As System.Windows.Forms.ToolStripSeparator
    Private WithEvents AboutMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ExitMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents PrintMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents PreviewMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents PreviewSeparator As System.Windows.Forms.ToolStripSeparator
    Private WithEvents EditMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents OptionsSeparator As System.Windows.Forms.ToolStripSeparator
    Private WithEvents RecentMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents UndoMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents RedoMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents CutMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents FindMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ReplaceMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContentPanel As System.Windows.Forms.Panel
    Friend WithEvents DateLabel As System.Windows.Forms.Label

    Private Sub OnDateKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles StartDateEdit.KeyDown

        If e.KeyCode = Keys.Enter Then
            ' Enter makes the control validate its typed text immediately, instead of waiting for
            ' focus to leave it.
            CType(StartDateEdit, C1.Win.C1Input.C1TextBox).ValidateText()
        End If
    End Sub

    Private Sub OnDropDownClosed(ByVal sender As Object, ByVal e As C1.Win.C1Input.NullableDateTimeEventArgs) _
    Handles StartDateEdit.DateValueChanged

        ' This runs on every date value change, so the drop-down is closed whether the date was
        ' picked or typed.
        CType(StartDateEdit, C1.Win.C1Input.C1DropDownControl).CloseDropDown(True)

    End Sub
    Private Sub OnDateTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
Handles StartDateEdit.ValueChanged

        If Not TypeOf CType(StartDateEdit, C1.Win.C1Input.C1TextBox).Value Is Date Then Exit Sub

        ' Nothing happens while _isLoaded is False; SetDate sets it to True only after a reload,
        ' never on the ApplyDate path.
        If _isLoaded = False Then Exit Sub

        Me.SetDate(CType(CType(StartDateEdit, C1.Win.C1Input.C1TextBox).Value, Date))

    End Sub

    ''' <summary>
    ''' A negative day count moves the date back; for example, days = -1 gives the previous day, and
    ''' DateAdd handles month and year boundaries.
    ''' </summary>
    Private Sub AddDays(ByVal days As Integer)

        Dim ctl As Windows.Forms.Control = StartDateEdit
        Dim newDate As DateTime

        ' The editor must already hold a date, because the value is cast to Date with no type
        ' check.
        newDate = CType(CType(ctl, C1.Win.C1Input.C1TextBox).Value, Date)
        newDate = DateAdd(DateInterval.Day, days, newDate)
        ' Writing the new date back to the control is the only effect; SetDate is not called
        ' directly here.
        CType(ctl, C1.Win.C1Input.C1TextBox).Value = newDate

    End Sub
    ''' <summary>
    ''' A date that CanAcceptDate passes goes to ApplyDate and skips the reload, leaving CurrentDate
    ''' and _isLoaded as they were.
    ''' </summary>
    Private Sub SetDate(ByVal value As DateTime)

        Dim accepted As Boolean = CanAcceptDate(value)
        If accepted = True Then
            ApplyDate(value)
            Exit Sub

        End If
        ' CurrentDate is assigned first, so it already holds the new date when RefreshView runs.
        CurrentDate = value
        Dim status As AttendanceStatus = RefreshView()
        _isLoaded = True

    End Sub

    Private Function CanAcceptDate(ByVal value As DateTime) As Boolean
        ' With no Codes available, every date is rejected, so SetDate always takes the reload
        ' path.
        If AppContext.Codes Is Nothing Then
            Return False
        End If
        ' A True result from this check rejects the date; only a False result lets it reach
        ' ApplyDate.
        If AppContext.Codes.cbf152754fad383c6c6cb0ef523a79d1f(value) = True Then
            Return False
        End If
        Return True

    End Function

End Class
