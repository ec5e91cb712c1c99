' Validates and saves the invoice edits held by this form, and handles the form's load, close and
' permission refresh. Save runs ValidateInput first, which counts the grid's ledger rows into
' _editCount. That count decides whether the transaction is deleted or written back with its
' entries, schedules and charges. Load fills the form and subscribes to ChangeBroadcaster, and
' closing unsubscribes only when the close goes ahead.
Partial Public Class DateRangeForm
  Inherits System.Windows.Forms.Form
  Implements ChangeBroadcaster.ISubscriber

  ''' <summary>
  ''' Checks if data is valid
  ''' </summary>
  ''' <remarks>Checks that a date after 2004 is specified, that every row has an account and an amount that is not negative, and that there is at least one row.</remarks>
  Private Function ValidateInput() As Boolean

    ' The date is rejected unless it is a DateTime whose year is after 2004, so 31 Dec 2004 fails
    ' and 1 Jan 2005 passes; both failures show the same message.
    If Not (TypeOf DatePicker.Value Is DateTime) Then
      MsgBox(StringTable.GetString(23639), MsgBoxStyle.Critical)
      Return False
    End If

    Dim dt As Date = CDate(DatePicker.Value)
    If dt.Year <= 2004 Then
      MsgBox(StringTable.GetString(23639), MsgBoxStyle.Critical)
      Return False
    End If

    ' _editCount is reset here and counts each LedgerEntry row that passes every check, so with
    ' three entry rows, one at amount 0 accepted with Yes, it ends at 3; Save reads it afterwards,
    ' so this must run first.
    _editCount = 0
    For Each row As C1.Win.C1FlexGrid.Row In DetailGrid.Rows
      If row Is Nothing Then Continue For
      Dim ddata As LedgerEntry = TryCast(row.UserData, LedgerEntry)
      If ddata Is Nothing Then Continue For

      ' A failing row becomes the grid's current row before the message so the user can see which
      ' one it is, and the first failure ends the check.
      If ddata.AccountId = 0 Then
        DetailGrid.Row = row.Index
        MsgBox(StringTable.GetString(23742), MsgBoxStyle.OkOnly)
        Return False
      End If

      ' A zero amount only asks for confirmation, while a negative amount is refused unless the
      ' entry is an Adjustment.
      If ddata.Amount = 0 Then
        DetailGrid.Row = row.Index
        If MsgBox(StringTable.GetString(23825), MsgBoxStyle.YesNo) = MsgBoxResult.No Then Return False
      End If

      If ddata.EntryType <> LedgerEntry.ChargeType.Adjustment AndAlso ddata.Amount < 0 Then
        DetailGrid.Row = row.Index
        MsgBox(StringTable.GetString(23934), MsgBoxStyle.OkOnly)
        Return False
      End If

      _editCount += 1
    Next

    ' With no entry rows an admin may confirm to go on, which leads Save to delete the
    ' transaction; anyone else is stopped here.
    If _editCount = 0 Then
      If IsAdmin Then
        If MsgBox(StringTable.GetString(24013), MsgBoxStyle.YesNo) = MsgBoxResult.No Then Return False
      Else
        MsgBox(StringTable.GetString(24253), MsgBoxStyle.OkOnly)
        Return False
      End If
    End If

    Return True
  End Function

  Private Function CheckDetailsLoaded() As Boolean

    For Each row As C1.Win.C1FlexGrid.Row In DetailGrid.Rows
      Dim data As Invoice = TryCast(row.UserData, Invoice)
      If data Is Nothing Then Continue For
      For Each ds As LedgerEntry In data.Entries
        If ds Is Nothing Then Continue For
      Next
    Next

    Return True
  End Function

  Private Sub OnDeleteClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviewButton.Click
    If _boundTransaction Is Nothing Then Exit Sub
    ' Only a Yes answer passes the current transaction to the owner window, and nothing is
    ' committed here.
    If MsgBox(StringTable.GetString(24334), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
      OwnerWindow.Process(CurrentTransaction)
    End If
  End Sub

  Private Sub Save(isdraft As Boolean)

    If _boundTransaction Is Nothing Then Exit Sub

    If Not ValidateInput() Then Exit Sub

    If IsAdmin AndAlso Not CheckDetailsLoaded() Then Exit Sub

    _changeLog = Nothing
    ' Admins pick records in a modal StudentListForm before anything is written, and cancelling it
    ' leaves the data untouched and the form open.
    If IsAdmin Then
      Dim form As New StudentListForm
      form._roster = Connection
      form.ShowDialog()
      If form._wasCancelled Then Exit Sub
      _changeLog = form._selectedRecords
    End If

    ' A count of zero means no entry rows remain, so the whole transaction is marked deleted and
    ' committed, and the form closes without setting DialogResult to OK.
    If _editCount = 0 Then
      DirectCast(CurrentTransaction, IEditable(Of Invoice)).MarkDeleted()
      CurrentTransaction.Commit(AppContext.AppDatabase.Current)

      CurrentTransaction = Nothing
      Close()
    Else
      ' Form fields go into _boundTransaction first, and CopyValues then moves them into
      ' CurrentTransaction before it is marked modified and given the entries in _currentFilter.
      With _boundTransaction
        If TypeOf DatePicker.Value Is DateTime Then .TransactionDate = CDate(DatePicker.Value)
        .Notes = NotesBox.Text
      End With

      Invoice.CopyValues(CurrentTransaction, _boundTransaction)
      DirectCast(CurrentTransaction, IEditable(Of Invoice)).MarkModified()
      CurrentTransaction.Entries = _currentFilter

      Try
        CurrentTransaction.CommitAll(AppContext.AppDatabase.Current)
      Catch ex As Exception
        ' On a failed commit CurrentTransaction is restored from _backupBook and the form stays
        ' open, so the user can try again.
        Invoice.CopyValues(CurrentTransaction, _backupBook)
        MsgBox(StringTable.GetString(24429) & ex.Message, MsgBoxStyle.Critical)
        Exit Sub
      End Try

      ' The owner is told through Handle in read-only mode and through Dispatch otherwise, before
      ' the schedule and charge commits below.
      If IsReadOnly Then
        If OwnerWindow IsNot Nothing Then OwnerWindow.Handle(CurrentTransaction)
      Else
        If OwnerWindow IsNot Nothing Then OwnerWindow.Dispatch(CurrentTransaction)
      End If

      ' If a commit fails here, the save stops after the transaction has already been committed
      ' and the owner has already been told.
      For Each schedule As Contact In _deletedSchedules
        DirectCast(schedule, IEditable(Of Contact)).MarkDeleted()
        Try
          schedule.Commit(AppContext.AppDatabase.Current)
        Catch ex As Exception
          MsgBox(StringTable.GetString(24429) & ex.Message, MsgBoxStyle.Critical)
          Exit Sub
        End Try
      Next

      For Each row As C1.Win.C1FlexGrid.Row In ChargeGrid.Rows
        Dim item As Contact = TryCast(row.UserData, Contact)
        If item IsNot Nothing Then item.Commit(AppContext.AppDatabase.Current)
      Next

      ' Clearing the flag keeps the Closing handler from asking about unsaved deletions for this
      ' close.
      _hasDeletedLine = False
      Me.DialogResult = Windows.Forms.DialogResult.OK
      Close()
    End If
  End Sub

  Private Sub SetHelpStrings(ByVal c As Control)
    ' Walks the control tree depth-first, and each control whose Tag is a string gets that text as
    ' its help string.
    If c Is Nothing Then Exit Sub

    If (Not c.Tag Is Nothing) AndAlso TypeOf c.Tag Is String Then
      HelpProvider.SetHelpString(c, CStr(c.Tag))
    End If

    For Each nc As Control In c.Controls
      SetHelpStrings(nc)
    Next
  End Sub

  Private Sub UpdateColumnVisibility()

    If _boundTransaction Is Nothing Then Exit Sub

    ' Each amount group shows when its AlwaysShow setting is on or its total is above zero, so a
    ' FirstTotal of 12.5 shows it and 0 hides it unless the setting is on.
    If AppContext.Settings.Columns.FirstAmount.AlwaysShow.Value Or _boundTransaction.FirstTotal > 0 Then
      DetailGrid.Cols(StringTable.GetString(22129)).Caption = AppContext.Settings.Columns.FirstAmount.Caption.Value
      DetailGrid.Cols(StringTable.GetString(23432)).Caption = AppContext.Settings.Columns.FirstAmount.Caption.Value
      ErrorLabel.Text = AppContext.Settings.Columns.FirstAmount.Caption.Value
      ErrorLabel.Visible = True
      ValueLabel.Visible = True
      ValueLabel.Text = _boundTransaction.FirstTotal.ToString(StringTable.GetString(24597))
    Else
      DetailGrid.Cols(StringTable.GetString(22129)).Visible = False
      DetailGrid.Cols(StringTable.GetString(23432)).Visible = False
      ErrorLabel.Visible = False
      ValueLabel.Visible = False
    End If

    ' After either branch the mirror label takes the text and visibility of the first label, so
    ' when hidden it keeps its earlier text.
    DescriptionLabel2.Text = ErrorLabel.Text
    DescriptionLabel2.Visible = ErrorLabel.Visible

    If AppContext.Settings.Columns.SecondAmount.AlwaysShow.Value Or _boundTransaction.SecondTotal > 0 Then
      DetailGrid.Cols(StringTable.GetString(22140)).Caption = AppContext.Settings.Columns.SecondAmount.Caption.Value
      DetailGrid.Cols(StringTable.GetString(23443)).Caption = AppContext.Settings.Columns.SecondAmount.Caption.Value
      HintLabel.Text = AppContext.Settings.Columns.SecondAmount.Caption.Value
      HintLabel.Visible = True
      TitleLabel.Visible = True
      TitleLabel.Text = _boundTransaction.SecondTotal.ToString(StringTable.GetString(24597))
    Else
      DetailGrid.Cols(StringTable.GetString(22140)).Visible = False
      DetailGrid.Cols(StringTable.GetString(23443)).Visible = False
      HintLabel.Visible = False
      TitleLabel.Visible = False
    End If

    NameLabel.Text = HintLabel.Text
    NameLabel.Visible = HintLabel.Visible

  End Sub

  Public Sub RefreshPermissions() Implements ChangeBroadcaster.ISubscriber.RefreshPermissions

    ' Each listed command is enabled exactly when the application is not in read-only mode; the
    ' broadcaster calls this, and load calls it once.
    ClearButton.Enabled = Not AppContext.ReadOnlyMode
    ExportButton.Enabled = Not AppContext.ReadOnlyMode
    PreviewButton.Enabled = Not AppContext.ReadOnlyMode
    RefreshCommand2.Enabled = Not AppContext.ReadOnlyMode
    PrintCommand.Enabled = Not AppContext.ReadOnlyMode
    SaveCommand.Enabled = Not AppContext.ReadOnlyMode
    AddCommand.Enabled = Not AppContext.ReadOnlyMode
    NewCommand.Enabled = Not AppContext.ReadOnlyMode
    DeleteCommand.Enabled = Not AppContext.ReadOnlyMode
    CloseCommand2.Enabled = Not AppContext.ReadOnlyMode
    CloseCommand3.Enabled = Not AppContext.ReadOnlyMode
    RefreshCommand.Enabled = Not AppContext.ReadOnlyMode
    CancelCommand.Enabled = Not AppContext.ReadOnlyMode
    ExitCommand.Enabled = Not AppContext.ReadOnlyMode

  End Sub

  Private Sub OnFormClosing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
    ' Unsaved deletions prompt only outside read-only mode, and any answer other than Yes cancels
    ' the close.
    If _hasDeletedLine And Not AppContext.ReadOnlyMode Then
      If Not MsgBox(StringTable.GetString(21686), MsgBoxStyle.YesNo, StringTable.GetString(21884)) = MsgBoxResult.Yes Then e.Cancel = True
    End If
    ' Unsubscribing only when the close proceeds keeps a form whose close was cancelled receiving
    ' broadcasts.
    If Not e.Cancel Then ChangeBroadcaster.Unsubscribe(Me)
  End Sub

  Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load
    ' _isInitialized stays False until the end of load, so handlers fired during setup can tell
    ' the form is still loading.
    _isInitialized = False
    SetHelpStrings(Me)

    ' Load fails when there is no connection, or when it is not in read-only mode and no
    ' transaction was supplied.
    If Connection Is Nothing Then Throw New Exception(StringTable.GetString(19288))
    If Not IsReadOnly AndAlso CurrentTransaction Is Nothing Then Throw New Exception(StringTable.GetString(24602))

    ShowLedgerInfo()
    LoadCategories()

    ' In read-only mode a fresh transaction is created with kind Open; otherwise the kind comes
    ' from the supplied transaction's status.
    If IsReadOnly Then
      CreateNewTransaction()
      _recordKind = Invoice.CollectionStatus.Open
    Else
      _recordKind = CurrentTransaction.Status
    End If

    CalculateCharges()
    CopyWorkingBook()
    SnapshotCharges()
    ShowTransaction()
    RebuildChargeGrid()

    RefreshPermissions()
    ' The form is filled and its permissions are set before subscribing, so no broadcast reaches a
    ' half-built form.
    ChangeBroadcaster.Subscribe(Me)

    ' Column visibility is set from the totals on _boundTransaction, and nothing happens while
    ' that is still Nothing.
    UpdateColumnVisibility()

    _isEditable = True
    UpdateButtonStates()
    _isInitialized = True

  End Sub

End Class
