' Routes button, toolbar-command, combo-box and grid events of the billing form to the form's
' entry operations, and keeps the current invoice and option panel in step with the grid row. The
' _isLoaded flag gates the handlers that would reload or change the view, so events raised while
' the form is still being filled only update appearance or button state. _billingState holds the
' Invoice bound to the selected row and is rebuilt on every row change before LoadEntries(True)
' runs.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command

Partial Public Class BillingForm
    Inherits System.Windows.Forms.Form
    Implements StringTable2.IEventSink, ChangeBroadcaster.ISubscriber

    Public WithEvents ResultPanel As System.Windows.Forms.Panel
    Public WithEvents DetailsRadio As System.Windows.Forms.Label
    Public WithEvents SummaryRadio As System.Windows.Forms.Label

#Region "Declaration"


    Private Sub OnNoOpClick(sender As Object, e As EventArgs)
    End Sub

    Private Sub OnSearchClick(sender As Object, e As EventArgs) Handles AddButton2.Click
        SaveItems()
    End Sub

    Private Sub OnReloadClick(sender As Object, e As EventArgs) Handles ClearButton.Click
        HideGridColumns()
    End Sub

    Private Sub OnSaveCommandClick(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles SaveCommand.Click
        SaveEntry()
    End Sub

    Private Sub OnPrintCommandClick(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles PrintCommand.Click
        PrintEntry()
    End Sub

    Private Sub OnExportCommandClick(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles ExportCommand.Click
        ExportEntry()
    End Sub

    Private Sub OnRefreshCommandClick(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles RefreshCommand.Click
        DeleteSelectedEntry()
    End Sub

    Private Sub OnCloseClick(sender As Object, e As EventArgs) Handles OkButton.Click
        Me.Close()
    End Sub

    Private Sub OnDeleteCommandClick(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles SaveCommand2.Click
        RemoveEntry()
    End Sub

    Private Sub OnAddClick(sender As Object, e As EventArgs) Handles CancelButton.Click
        AddEntry()
    End Sub

    Private Sub OnClearClick(sender As Object, e As EventArgs) Handles FilterComboBox.SelectedIndexChanged
        LoadEntries(True)
    End Sub

#End Region

    ''' <summary>
    ''' Attached without a Handles clause, so its sender must be a RadioButton or the DirectCast
    ''' throws. Switching from KindTwoRadio to KindThreeRadio raises two events: the one being
    ''' unchecked only returns to regular font, and only the newly checked one sets ViewKind and
    ''' refreshes.
    ''' </summary>
    Private Sub OnDetailsRadioChanged(sender As Object, e As EventArgs)
        Dim radio As System.Windows.Forms.RadioButton = DirectCast(sender, System.Windows.Forms.RadioButton)
        If radio.Checked Then
            radio.Font = New System.Drawing.Font(StringTable.GetString(18650), 8.25!, System.Drawing.FontStyle.Bold)
        Else
            radio.Font = New System.Drawing.Font(StringTable.GetString(18650), 8.25!, System.Drawing.FontStyle.Regular)
        End If
        ' Before loading finishes, only the font style is applied.
        If Not _isLoaded Then Return
        If Not radio.Checked Then Return
        ' Select Case True matches on the sender's identity; any other sender leaves ViewKind as
        ' it was but still refreshes.
        Select Case True
            Case sender Is Me.KindTwoRadio
                Me.ViewKind = Invoice.CollectionStatus.KHQuy
            Case sender Is Me.KindThreeRadio
                Me.ViewKind = Invoice.CollectionStatus.KHThang
            Case sender Is Me.KindZeroRadio
                Me.ViewKind = Invoice.CollectionStatus.KHNam
        End Select
        Me.RefreshBatchItems()
    End Sub

    ''' <summary>
    ''' Shadows is needed because Control already exposes a Handle property.
    ''' </summary>
    Public Shadows Sub Handle(item As Invoice) Implements StringTable2.IEventSink.Handle


    End Sub

    Public Sub Dispatch(item As Invoice) Implements StringTable2.IEventSink.Dispatch


    End Sub

    Public Sub Process(item As Invoice) Implements StringTable2.IEventSink.Process

    End Sub

    Private Sub OnSettingsClick(sender As Object, e As EventArgs) Handles ApplyButton.Click
        ' current is 1 only when this form is owned by the shared EntryForm instance; in that case
        ' closing returns to it instead of opening another editor.
        Dim current As Integer = If(Me.Owner Is Nothing, 0, If(Me.Owner Is EntryForm.Instance, 1, 0))
        If current <> 0 Then
            Me.Close()
        Else
            ' The Using block disposes the modal EntryForm after it closes.
            Using dialog As New EntryForm()
                dialog.SelectedLesson = Me.Settings
                dialog.IsModified = False
                Dim result As DialogResult = dialog.ShowDialog(Me)
            End Using
        End If
    End Sub


    ''' <summary>
    ''' Edits are cancelled for rows with no Invoice in UserData and for invoices whose Balance is
    ''' zero or negative, e.g. a Balance of 0 cancels.
    ''' </summary>
    Private Sub OnBeforeRowEdit(sender As Object, e As RowColEventArgs) Handles EntryGrid.BeforeEdit
        Dim item As Invoice = TryCast(Me.EntryGrid.Rows(e.Row).UserData, Invoice)

        If item Is Nothing Then
            e.Cancel = True
        Else
            If item.Balance <= 0 Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub OnGridRefreshClick(sender As Object, e As EventArgs) Handles EntryGrid.DoubleClick
        ExportEntry()
    End Sub

    Private Sub OnGridMouseDown(sender As Object, e As MouseEventArgs) Handles EntryGrid.MouseDown
        Dim mouseRow As Integer = Me.EntryGrid.MouseRow
        ' MouseRow is 0 or -1 over the first row or where no row is under the pointer, so those
        ' clicks set Row to -1, clearing the selection.
        If mouseRow > 0 Then
            Me.EntryGrid.Row = Me.EntryGrid.MouseRow
        Else
            Me.EntryGrid.Row = -1
        End If
    End Sub

    Private Sub OnRowChanged(sender As Object, e As EventArgs) Handles EntryGrid.RowColChange
        ' UpdateButtons runs even during loading; everything below waits for _isLoaded.
        UpdateButtons()

        If Not _isLoaded Then Return


        Me._billingState = Nothing
        If Me.EntryGrid.Row > 0 Then
            Me._billingState = TryCast(Me.EntryGrid.Rows(Me.EntryGrid.Row).UserData, Invoice)
            If Me._billingState IsNot Nothing Then
                Me.NameTextBox.Text = ""
                If Me._billingState IsNot Nothing Then Me.NameTextBox.Text = Me._billingState.Note
                ' The options group shows only when the invoice has a note and the details group
                ' is hidden.
                If Me.NameTextBox.Text.Length > 0 And Me.DetailsGroup.Visible = False Then
                    Me.OptionsGroup.Visible = True
                Else
                    Me.OptionsGroup.Visible = False
                End If
            Else
                Me.OptionsGroup.Visible = False
                Me._billingState = Nothing
            End If
        End If
        ' Runs whether or not a row is selected, after _billingState has been reset.
        LoadEntries(True)
    End Sub

    Private Sub OnFormResize(sender As Object, e As EventArgs) Handles DetailGrid.DoubleClick
        EditItem()
    End Sub

End Class
