' Wires the form's buttons to reload, delete, save and close actions, and checks cell edits in the
' detail grid before they are committed. The reset button asks for confirmation, then marks the
' form editable and refreshes the button states. The export button deletes the current line, and
' the clear button calls Save with False. The run button uses the _hasDeletedLine flag to choose
' between offering to save and closing at once. Grid edit validation records the edited row's
' LedgerEntry in _selectedEntry and limits the AmountPaid and PercentPaid columns.
Imports C1.Win.C1FlexGrid
Partial Public Class DateRangeForm
    Inherits System.Windows.Forms.Form
    Implements ChangeBroadcaster.ISubscriber

    ''' <summary>
    ''' Declaring these controls and commands WithEvents is what lets the Handles clauses in this
    ''' class attach handlers to their events.
    ''' </summary>
    Friend WithEvents NewCommand As C1.Win.C1Command.C1Command
    Friend WithEvents CloseCommand2 As C1.Win.C1Command.C1Command
    Friend WithEvents ResetLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents ValidationProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents ResetButton As System.Windows.Forms.Button
    Friend WithEvents ExitCommand As C1.Win.C1Command.C1Command
    Friend WithEvents ExitLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents ActionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionLabel2 As System.Windows.Forms.Label
    Friend WithEvents ValueLabel As System.Windows.Forms.Label
    Friend WithEvents UnitLabel As System.Windows.Forms.Label
    Friend WithEvents DetailsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents MainToolBar As C1.Win.C1Command.C1ToolBar
    Friend WithEvents SaveLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents RefreshLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents CancelLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents ChargeGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents RefreshCommand2 As C1.Win.C1Command.C1Command
    Friend WithEvents CancelCommand As C1.Win.C1Command.C1Command
    Friend WithEvents CloseCommand As C1.Win.C1Command.C1Command
    Friend WithEvents ContentPanel As System.Windows.Forms.Panel
    Friend WithEvents OptionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents FooterPanel As System.Windows.Forms.Panel
    Friend WithEvents HeaderLabel2 As System.Windows.Forms.Label
    Friend WithEvents GrandTotalLabel As System.Windows.Forms.Label
    Friend WithEvents CountLabel As System.Windows.Forms.Label
    Friend WithEvents OwnerLabel As System.Windows.Forms.Label
    Friend WithEvents DateLabel As System.Windows.Forms.Label
    Friend WithEvents ChargeTotalLabel As System.Windows.Forms.Label
    Friend WithEvents AuthorLabel As System.Windows.Forms.Label
    Friend WithEvents TagLabel As System.Windows.Forms.Label
    Friend WithEvents NoteLabel2 As System.Windows.Forms.Label
    Friend WithEvents ContactSelectCommand As C1.Win.C1Command.C1Command
    Friend WithEvents PrintLink2 As C1.Win.C1Command.C1CommandLink

    ''' <summary>
    ''' Answering No leaves everything unchanged. On Yes the edit flag is set before
    ''' UpdateButtonStates runs, so the buttons reflect the new state.
    ''' </summary>
    Private Sub ConfirmReset(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetButton.Click
        If MsgBox("Reload Data?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            _isEditable = True
            UpdateButtonStates()
        End If

    End Sub

    ''' <summary>
    ''' Despite the handler's name, this click deletes the current grid line through
    ''' DeleteCurrentLine.
    ''' </summary>
    Private Sub OnRefreshClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportButton.Click
        DeleteCurrentLine()
    End Sub

    ''' <summary>
    ''' Passes False to Save, whereas the exit path passes True; that flag is the only difference
    ''' between the two save calls here.
    ''' </summary>
    Private Sub OnCancelClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearButton.Click
        Save(False)
    End Sub

    Private Sub ConfirmExit(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RunButton.Click
        ' The window closes when no line was deleted, or when the user answers Yes and the changes are saved.
        If _hasDeletedLine Then
            If MsgBox("Data has changed. Do you want to save changes?", MsgBoxStyle.YesNo, "NOT SAVED") = MsgBoxResult.Yes Then
                ' Save clears the flag and closes the window only when the changes are written.
                Save(True)
            End If
        Else
            Close()
        End If
    End Sub
    Private Sub OnRowColChanged(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles DetailGrid.BeforeEdit
    End Sub
    ''' <summary>
    ''' Runs before an edited value is committed, so the checks read the editor's raw text rather
    ''' than the cell's stored data, and setting e.Cancel rejects the edit.
    ''' </summary>
    Private Sub ValidateCellEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles DetailGrid.ValidateEdit
        ' Row 0 and anything above it are skipped, so header edits are never checked and
        ' _selectedEntry is left unchanged for them.
        If e.Row <= 0 Then Return
        Dim col As Integer = e.Col
        Dim gridRow As Row = DetailGrid.Rows(e.Row)
        ' TryCast leaves _selectedEntry as Nothing when the row's UserData is not a LedgerEntry.
        ' It is set for every column, even when the edit is later rejected.
        Me._selectedEntry = TryCast(gridRow.UserData, LedgerEntry)
        ' Edits in columns other than AmountPaid and PercentPaid match no case and are accepted
        ' without any check.
        Select Case col
            Case DetailGrid.Cols("AmountPaid").Index
                ' Only edited text that parses as a Decimal passes; anything else is rejected before
                ' the range check.
                Dim amountPaid As Decimal
                If Decimal.TryParse(DetailGrid.Editor.Text, amountPaid) = False Then
                    MsgBox("Invalid Input", MsgBoxStyle.Critical, "INPUT")
                    e.Cancel = True
                    Return
                End If

                ' Both bounds are inclusive: 1000 and -1000 pass, while 1000.01 and -1000.5 are
                ' rejected. Or evaluates both sides, which does no harm here.
                If amountPaid > 1000.0 Or amountPaid < -1000 Then
                    Dim inputInput As MsgBoxResult = MsgBox("Invalid Input", MsgBoxStyle.Critical, "INPUT")
                    e.Cancel = True
                    Return
                End If
            Case DetailGrid.Cols("PercentPaid").Index
                ' Only edited text that parses as a Byte passes, which already limits the value to
                ' 0 through 255 and rules out negatives.
                Dim percent As Byte
                If Byte.TryParse(DetailGrid.Editor.Text, percent) = False Then
                    Dim inputInput As MsgBoxResult = MsgBox("Invalid Input", MsgBoxStyle.Critical, "INPUT")
                    e.Cancel = True
                    Return
                End If

                ' For example, "150" parses as a Byte but is rejected here, and "100" passes. "-5"
                ' and "300" have already failed the parse above.
                If percent > 100 Then
                    Dim inputInput As MsgBoxResult = MsgBox("Invalid Input", MsgBoxStyle.Critical, "INPUT")
                    e.Cancel = True
                    Return
                End If
        End Select


    End Sub

End Class
