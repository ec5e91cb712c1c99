' Event handlers for a monthly report form, tied to its controls through WithEvents and Handles. A
' checked list of items can have one entry toggled, be checked entirely or be cleared entirely.
' The Print and Generate buttons both call PrintMonthlyReports and differ only in the Boolean
' passed. Changes to the options check boxes or the three date editors call UpdateDateRanges and
' then LoadItems. These handlers, and the Enter-key handler for the date editors, do nothing
' unless the shared flag _isPrinting is True.
Partial Public Class MonthlyReportForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents EndDateEdit As C1.Win.C1Input.C1DateEdit
    Friend WithEvents OptionsPanel As System.Windows.Forms.Panel
    Friend WithEvents TeacherListLabel As System.Windows.Forms.Label
    Friend WithEvents SelectAllButton As System.Windows.Forms.Button
    Friend WithEvents ClearButton As System.Windows.Forms.Button
    Friend WithEvents AlternateEndDateCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TeacherGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ItemList As System.Windows.Forms.CheckedListBox
    Friend WithEvents AutoSaveCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents PrintButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents OptionsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ConfirmExitCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents RestoreButton As System.Windows.Forms.Button
    Friend WithEvents WeeklyDateLabel As System.Windows.Forms.Label
    Friend WithEvents MonthlyPayDateLabel As System.Windows.Forms.Label
    Friend WithEvents TablesPerPageLabel As System.Windows.Forms.Label
    Friend WithEvents StudiosPerTableLabel As System.Windows.Forms.Label
    Friend WithEvents TablesPerPageTextBox As System.Windows.Forms.TextBox
    Friend WithEvents HeaderTextBox As System.Windows.Forms.TextBox
    Friend WithEvents StudiosPerTableTextBox As System.Windows.Forms.TextBox
    Friend WithEvents MonthlyPayLabel As System.Windows.Forms.Label
    Friend WithEvents PayDateLabel As System.Windows.Forms.Label
    Friend WithEvents SummaryLabel As System.Windows.Forms.Label
    Friend WithEvents NotesLabel As System.Windows.Forms.Label
    Friend WithEvents DateLimitEdit As C1.Win.C1Input.C1DateEdit
    Friend WithEvents GenerateButton As System.Windows.Forms.Button
    Friend WithEvents ContextHelpProvider As System.Windows.Forms.HelpProvider

    Private Sub OnCloseClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Toggles the selected entry, except when every entry is already checked. In that case all
    ''' entries are cleared first, so only the selected one ends up checked. Example: with three
    ''' entries all checked and index 1 selected, the first loop finds no unchecked entry and the
    ''' second loop clears all three. The read then sees False for index 1 and checks it, leaving
    ''' only index 1 checked.
    ''' </summary>
    Private Sub OnTeacherSelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemList.SelectedIndexChanged
        Dim CheckedBool As Boolean = True
        Dim I As Integer

        For I = 0 To Me.ItemList.Items.Count - 1
            If Me.ItemList.GetItemChecked(I) = False Then
                CheckedBool = False
                Exit For
            End If
        Next

        If CheckedBool = True Then
            For I = 0 To Me.ItemList.Items.Count - 1
                Me.ItemList.SetItemChecked(I, False)
            Next
        End If

        ' This read comes after any clearing, so after a full clear it always returns False.
        Dim CheckValue As Boolean = Me.ItemList.GetItemChecked(Me.ItemList.SelectedIndex)

        Me.ItemList.SetItemChecked(Me.ItemList.SelectedIndex, Not (CheckValue))
    End Sub

    ''' <summary>
    ''' One handler serves both buttons. The ClearButton sender unchecks every entry, and any other
    ''' sender checks every entry.
    ''' </summary>
    Private Sub OnSelectAllOrClearClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllButton.Click, ClearButton.Click
        Dim Boolvalue As Boolean = True
        If sender Is ClearButton Then
            Boolvalue = False
        End If
        Dim I As Integer

        For I = 0 To Me.ItemList.Items.Count - 1
            Me.ItemList.SetItemChecked(I, Boolvalue)
        Next
    End Sub

    Private Sub OnPrintClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintButton.Click
        ' Print and Generate share one routine and pass False and True respectively.
        PrintMonthlyReports(False)
    End Sub

    Private Sub OnGenerateClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GenerateButton.Click
        PrintMonthlyReports(True)
    End Sub

    Private Sub OnOptionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlternateEndDateCheckBox.CheckedChanged, ConfirmExitCheckBox.CheckedChanged, DetailsCheckBox.CheckedChanged
        ' Changes made while _isPrinting is False are ignored, so the date ranges and item list
        ' are not refreshed.
        If _isPrinting = False Then
            Exit Sub
        End If

        ' The ranges are updated before the items are reloaded, in the same order the date value
        ' handler uses.
        UpdateDateRanges()
        LoadItems()
    End Sub

    Private Sub OnDateKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles EndDateEdit.KeyDown, DateLimitEdit.KeyDown, StartDateEdit.KeyDown
        If _isPrinting = False Then
            Exit Sub
        End If

        ' Only Enter is handled, and it is replaced by the key sequence that StringTable returns
        ' for that ID. Every other key passes through unchanged.
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(StringTable.GetString(187504))
        End If
    End Sub

    Private Sub OnDateValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EndDateEdit.ValueChanged, DateLimitEdit.ValueChanged, StartDateEdit.ValueChanged
        If _isPrinting = False Then
            Exit Sub
        End If

        UpdateDateRanges()
        LoadItems()
    End Sub

    ''' <summary>
    ''' The handler is empty, so EndDateEdit validation never cancels focus changes.
    ''' </summary>
    Private Sub OnDateValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles EndDateEdit.Validating
    End Sub
End Class
