' Handles the entry form's toolbar commands, grid navigation and detail-field events for the
' students of the selected lesson. Before the grid moves to another row, the form is validated and
' its values are written back through ApplyFormToRecord. After the move, the row's Student becomes
' CurrentRecord and is shown. Edits set IsDirty, which Cancel checks before discarding and Save
' clears after a successful ValidateAndSave. Most control handlers act only while IsLoading is
' True, and two check boxes work as a mutually exclusive pair.
Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input

Partial Public Class EntryForm
    Inherits System.Windows.Forms.Form
    Implements ChangeBroadcaster.ISubscriber

    Public WithEvents TitleLabel As System.Windows.Forms.Label
    Public WithEvents NameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DetailsTab As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents ConfirmButton As System.Windows.Forms.Button
    Friend WithEvents OptionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ItemGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents HelpHints As System.Windows.Forms.HelpProvider
    Public WithEvents AmountTextBox As System.Windows.Forms.TextBox
    Public WithEvents AmountLabel2 As System.Windows.Forms.Label
    Private WithEvents ErrorIndicator As System.Windows.Forms.ErrorProvider
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents PeriodCombo As System.Windows.Forms.ComboBox
    Public WithEvents PeriodLabel As System.Windows.Forms.Label
    Friend WithEvents QuantityBox As C1.Win.C1Input.C1TextBox
    Friend WithEvents DiscountBox As C1.Win.C1Input.C1TextBox
    Friend WithEvents PriceBox As C1.Win.C1Input.C1TextBox
    Public WithEvents NoteLabel As System.Windows.Forms.Label
    Friend WithEvents ActiveCheck As System.Windows.Forms.CheckBox
    Friend WithEvents StatusCombo As System.Windows.Forms.ComboBox
    Friend WithEvents CategoryCombo As System.Windows.Forms.ComboBox

    Private Sub OnShowDetailsClick(ByVal sender As Object, ByVal e As ClickEventArgs) Handles ShowDetailsCommand.Click
        Dim f As New StudentRentalsForm
        f.Settings = Me.SelectedLesson
        f.ShowDialog()
    End Sub

    Private Sub OnEditClick(ByVal sender As Object, ByVal e As ClickEventArgs) Handles EditCommand.Click
        ' Users without the Some access right get no response from this command.
        If Not AccessChecker.HasAccess(AppContext.CurrentUser3, AccessChecker.AccessRight.Some) Then
            Return
        End If

        ' When this form's owner is the shared BillingForm instance, closing returns to it instead
        ' of opening another billing dialog on top.
        If Owner IsNot Nothing AndAlso Owner Is BillingForm.Instance Then
            Close()
            Return
        Else
            Dim f As New BillingForm
            f.Settings = Me.SelectedLesson
            f.ShowDialog(Me)
        End If
    End Sub

    Private Sub OnRefreshClick(ByVal sender As Object, ByVal e As ClickEventArgs) Handles ApplyCommand.Click
        ' AddRecord runs only after basic validation passes, and the command is then disabled, so
        ' a second click does nothing while it stays disabled.
        If Not ValidateBasics() Then
            Exit Sub
        End If
        AddRecord()
        ApplyCommand.Enabled = False
    End Sub

    Private Sub OnHelpClick(ByVal sender As Object, ByVal e As ClickEventArgs) Handles HelpCommand.Click
        Dim result As MsgBoxResult = MsgBox(StringTable.GetString(120034))
    End Sub

    Private Sub OnCountItemsClick(ByVal sender As Object, ByVal e As ClickEventArgs) Handles CountItemsCommand.Click
        Dim count As Integer = SelectedLesson.Students.Count
        If count = 0 Then
            Return
        End If
    End Sub

    Private Sub OnAddItemClick(ByVal sender As Object, ByVal e As ClickEventArgs) Handles AddItemCommand.Click
        Dim f As New LessonInfoForm
        f.StudentSource = Me.SelectedLesson
        f.InitialStudent = Me.CurrentRecord
        Dim dr As DialogResult = f.ShowDialog(Me)
    End Sub

    Private Sub OnSaveClick(ByVal sender As Object, ByVal e As ClickEventArgs) Handles SaveCommand.Click
        ' With RememberUser set, the form closes with OK without validating or saving. Otherwise
        ' it closes only when ValidateAndSave returns True, after ShowMessage is called once per
        ' student of the lesson.
        If AppContext.RememberUser Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        ElseIf ValidateAndSave() Then
            For Each participant As Student In SelectedLesson.Students
                PageRegistry.ShowMessage(participant)
            Next
            Me.IsDirty = False
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub OnCancelClick(ByVal sender As Object, ByVal e As ClickEventArgs) Handles CancelCommand.Click
        ' Only unsaved changes prompt the user. Answering No keeps the form open and still dirty,
        ' while Yes clears the flag and closes with Cancel.
        If Me.IsDirty Then
            If MsgBox(StringTable.GetString(120067), MsgBoxStyle.YesNo, StringTable.GetString(21884)) = MsgBoxResult.Yes Then
                Me.IsDirty = False
            Else
                Return
            End If
        End If
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub OnConfirmClick(ByVal sender As Object, ByVal e As EventArgs) Handles ConfirmButton.Click
        SaveRecord()
    End Sub

    Private Sub OnBeforeRowColChange(ByVal sender As Object, ByVal e As RangeEventArgs) Handles ItemsGrid.BeforeRowColChange
        ' Row moves are checked only while IsLoading is True, and any other move is allowed
        ' unchecked.
        If Not Me.IsLoading Then
            Exit Sub
        End If

        ' A move from or to no row (index below zero) is never vetoed here.
        If e.OldRange.r1 < 0 Then
            Exit Sub
        End If
        If e.NewRange.r1 < 0 Then
            Exit Sub
        End If
        ' A move within one row is cancelled, so a column change such as row 3 col 1 to row 3 col
        ' 2 leaves the selection where it was.
        If e.OldRange.r1 = e.NewRange.r1 Then
            e.Cancel = True
            Exit Sub
        End If

        Dim oldStudent As Student = Nothing
        Dim newStudent As Student = Nothing
        If e.OldRange.r1 >= 0 _
                And e.OldRange.r1 < Me.ItemsGrid.Rows.Count Then
            oldStudent = TryCast(Me.ItemsGrid.Rows(e.OldRange.r1).UserData,  _
                 Student)
        End If
        If e.NewRange.r1 >= 0 _
                And e.NewRange.r1 < Me.ItemsGrid.Rows.Count Then
            newStudent = TryCast(Me.ItemsGrid.Rows(e.NewRange.r1).UserData,  _
                 Student)
        End If
        ' Two rows carrying the same Student skip validation. Rows with no Student are both
        ' Nothing and fail this test, so they are still validated.
        If oldStudent IsNot Nothing AndAlso oldStudent Is newStudent Then
            Exit Sub
        End If

        ' The index is read before the move completes, so it still points at the row being left.
        Dim rowIndex As Integer = Me.ItemsGrid.Row
        ' Invalid input shows a critical message and cancels the move, which keeps the user on the
        ' old row until it is fixed.
        If Not ValidateBasics() Then
            MsgBox(StringTable.GetString(120265),  _
                   MsgBoxStyle.Critical, StringTable.GetString(120386))
            e.Cancel = True
            Exit Sub
        End If
        ' Form values are written back only when the old row index lies within Rows.Count, and any
        ' other index cancels the move.
        If rowIndex >= 0 And rowIndex < Me.ItemsGrid.Rows.Count Then
            Me.ApplyFormToRecord()
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub OnGridMouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ItemsGrid.MouseDown
        ' Runs on MouseDown. A press where the grid reports no row (MouseRow below zero) clears
        ' the selection by setting Row to -1.
        If Me.ItemsGrid.MouseRow < 0 Then Me.ItemsGrid.Row = -1
    End Sub

    Private Sub OnGridEnter(ByVal sender As Object, ByVal e As EventArgs) Handles ItemsGrid.RowColChange
        If Not Me.IsLoading Then
            Exit Sub
        End If

        Dim ci As Integer = Me.ItemsGrid.Row
        ' The first check lets ci equal Rows.Count through. For example, with 5 rows ci = 5 passes
        ' here but fails the next range test, so CurrentRecord stays Nothing and the method exits.
        If ci < 0 OrElse ci > Me.ItemsGrid.Rows.Count Then
            Exit Sub
        End If

        ' CurrentRecord is cleared first, so a row without Student UserData leaves no stale record
        ' and ShowRecord is not called.
        Me.CurrentRecord = Nothing
        If ci >= 0 And ci < Me.ItemsGrid.Rows.Count Then
            Me.CurrentRecord =  _
                TryCast(Me.ItemsGrid.Rows(ci).UserData, Student)
        End If
        If Me.CurrentRecord Is Nothing Then
            Exit Sub
        End If

        Me.ShowRecord()
    End Sub

    Private Sub OnToggleDetailsVisible(ByVal sender As Object, ByVal e As EventArgs) Handles ActiveCheck2.CheckedChanged
        If Not Me.IsLoading Then
            Exit Sub
        End If

        ' AgeTextBox is hidden while ActiveCheck2 is checked and shown again when it is cleared.
        Me.AgeTextBox.Visible = Not Me.ActiveCheck2.Checked
        Me.IsDirty = True
    End Sub

    Private Sub OnDetailsChanged(ByVal sender As Object, ByVal e As EventArgs) Handles AgeTextBox.TextChanged
        If Not Me.IsLoading Then
            Exit Sub
        End If

        Me.IsDirty = True
    End Sub

    Private Sub OnApplyAgeClick(ByVal sender As Object, ByVal e As EventArgs) Handles CloseButton.Click
        Me.ApplyAgeDate()
    End Sub

    Private Sub ApplyAgeDate()
        Dim ageText As String = Me.AgeTextBox.Text
        ' Blank or non-numeric text leaves the birth date, the record and the grid unchanged.
        If ageText.Length <= 0 Then
            Return
        End If
        If Not IsNumeric(ageText) Then
            Return
        End If
        ' Only ages 1 to 129 change the birth date. Any other
        ' numeric age still writes the form back to the record and the grid.
        Dim age As Integer = CInt(ageText)
        If age > 0 And age < 130 Then
            ' Subtracts whole years from today's date, so age 30 gives the same day and month 30
            ' years earlier.
            Dim birthDate As Date = DateAdd(DateInterval.Year, CDbl(-1 * age), Today)
            Me.BirthDateInput.Value = birthDate
        End If
        ' The record is updated from the form before the grid row is refreshed, so the grid shows
        ' the new values.
        Me.ApplyFormToRecord()
        Me.UpdateGridRow()
    End Sub

    Private Sub OnDropDownClosed(ByVal sender As Object, ByVal e As DropDownClosedEventArgs) Handles BirthDateInput.DropDownClosed
        ' Selecting all text after a pick lets typing replace the chosen date at once.
        Me.BirthDateInput.SelectAll()
    End Sub

    Private Sub OnPrimaryFontSelected(ByVal sender As Object, ByVal e As EventArgs) Handles EnableCheckBox.Click
        If Not Me.IsLoading Then
            Exit Sub
        End If

        ' Clicking this box always unchecks ActiveCheckBox and resets it to regular 8-point. The
        ' clicked box is bold 9-point only while it is checked, with the font family read from the
        ' string table.
        Me.ActiveCheckBox.Checked = False
        Me.ActiveCheckBox.Font = New Font(StringTable.GetString(1928), 8, FontStyle.Regular)

        If Me.EnableCheckBox.Checked Then
            Me.EnableCheckBox.Font = New Font(StringTable.GetString(1928), 9, FontStyle.Bold)
        Else
            Me.EnableCheckBox.Font = New Font(StringTable.GetString(1928), 8, FontStyle.Regular)
        End If

        Me.IsDirty = True
        Me.UpdateGridRow()
    End Sub

    Private Sub OnSecondaryFontSelected(ByVal sender As Object, ByVal e As EventArgs) Handles ActiveCheckBox.Click
        If Not Me.IsLoading Then
            Exit Sub
        End If

        ' Mirrors the EnableCheckBox handler with the roles swapped, so at most one of the two
        ' boxes stays checked through clicks.
        Me.EnableCheckBox.Checked = False
        Me.EnableCheckBox.Font = New Font(StringTable.GetString(1928), 8, FontStyle.Regular)

        If Me.ActiveCheckBox.Checked Then
            Me.ActiveCheckBox.Font = New Font(StringTable.GetString(1928), 9, FontStyle.Bold)
        Else
            Me.ActiveCheckBox.Font = New Font(StringTable.GetString(1928), 8, FontStyle.Regular)
        End If

        ' The record is marked dirty and its grid row redrawn after each click, including one that
        ' unchecks the box.
        Me.IsDirty = True
        Me.UpdateGridRow()
    End Sub

End Class
