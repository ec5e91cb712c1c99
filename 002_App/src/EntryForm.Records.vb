Imports C1.Win.C1FlexGrid

Partial Public Class EntryForm
    Inherits System.Windows.Forms.Form
    Implements ChangeBroadcaster.ISubscriber

    Private Sub OnBirthDateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BirthDateInput.ValueChanged
        ' Handlers in this form act only while IsLoading is True; code that fills controls sets it
        ' False so that its own changes are not treated as user edits.
        If Not IsLoading Then Exit Sub

        If TypeOf (BirthDateInput.Value) Is Date Then

            Dim birthDate As Date = CDate(BirthDateInput.Value)
            ' DateDiff by year counts calendar-year boundaries, so one is taken off while this
            ' year's birthday is still to come, giving completed years. A future date gives a
            ' negative value, which is still shown.
            Dim age As Integer = DateDiff(DateInterval.Year, CommonHelpers.AsDate(BirthDateInput.Value), Today)
            If birthDate.AddYears(age) > Today Then age -= 1

            ' An age of 130 or more is treated as implausible and shown blank.
            If age < 130 Then
                AgeTextBox.Text = age.ToString
            Else
                AgeTextBox.Text = ""
            End If

        Else
            AgeTextBox.Text = ""
        End If


        ' The record is updated before the grid row, so the row is built from the new values.
        IsDirty = True
        Me.ApplyFormToRecord()
        Me.UpdateGridRow()
    End Sub

    Private Sub OnNameKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            ' Suppressing the key stops Enter from reaching the text box before the replacement
            ' keystroke is sent.
            e.SuppressKeyPress = True
            System.Windows.Forms.SendKeys.Send(StringTable.GetString(4079))
        End If
    End Sub


    Private Sub OnFieldChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not IsLoading Then Exit Sub

        IsDirty = True
    End Sub

    Private Sub OnRequiredTextLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles NameTextBox2.TextChanged, RequiredCheckBox.CheckedChanged, ReferenceTextBox.TextChanged
        If Not IsLoading Then Exit Sub

        IsDirty = True
        Me.UpdateGridRow()

        Dim field = CType(sender, Control)
        ' Any required field left empty gets the error icon. Setting an empty message removes it.
        If field.Text.Length <= 0 Then
            ErrorIndicator.SetError(field, StringTable.GetString(120417))
        Else
            ErrorIndicator.SetError(field, "")
        End If
    End Sub

    Private Sub OnCodeMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CodeInput.MouseClick
        ' A Nothing string compares equal to an empty one, so the caret is moved to the start only
        ' when the field holds no value.
        If TryCast(CodeInput.Value, String) <> Nothing Then Exit Sub
        CodeInput.Select(0, 0)
    End Sub

    Private Sub OnEmailMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles EmailInput.MouseClick
        If TryCast(EmailInput.Value, String) <> Nothing Then Exit Sub
        EmailInput.Select(0, 0)
    End Sub

    Private Sub OnDropDownEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles CategoryDropDown2.TextChanged, CategoryDropDown.TextChanged
        If Not IsLoading Then Exit Sub

        Dim dropDown = CType(sender, C1.Win.C1Input.C1DropDownControl)
        If Not dropDown.DroppedDown Then dropDown.OpenDropDown()
    End Sub

    Private Sub OnValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptionCheckBox.CheckedChanged
        If Not IsLoading Then Exit Sub

        IsDirty = True
    End Sub


    Private Sub OnCodeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeInput.Validated

        If Not IsLoading Then Exit Sub

        Dim data As String = CommonHelpers.StripFormatting(TryCast(CodeInput.Value, String))

        ' An empty code is not an error; it only hides the header.
        If data IsNot Nothing AndAlso data.Length > 0 Then

            If Contact.IsValidCode(data) Then
                ErrorIndicator.SetError(CodeInput, "")
                HeaderLabel.Text = Contact.FormatCode(data)

                If HeaderLabel.Text.Length > 0 Then
                    HeaderLabel.Visible = True
                Else
                    HeaderLabel.Visible = False
                End If

            Else
                HeaderLabel.Visible = False
                ErrorIndicator.SetError(CodeInput, StringTable.GetString(42703))
            End If
        Else
            HeaderLabel.Visible = False
            ErrorIndicator.SetError(CodeInput, "")
        End If

    End Sub

    Private Sub OnEmailChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EmailInput.Validated
        If Not IsLoading Then Exit Sub

        Dim data As String = CommonHelpers.StripFormatting(TryCast(EmailInput.Value, String))

        ' An empty e-mail is allowed and clears any earlier error.
        If data IsNot Nothing AndAlso data.Length > 0 Then

            If Contact.IsValidEmail(data) Then
                ErrorIndicator.SetError(EmailInput, "")
            Else
                ErrorIndicator.SetError(EmailInput, StringTable.GetString(42768))
            End If
        Else
            ErrorIndicator.SetError(EmailInput, "")
        End If
    End Sub

    Private Sub ClearForm()

        Dim grid = Me.ItemGrid
        grid.Rows.Count = 0
        ' The grid must have at least five columns, because columns 1 to 4 are styled here.
        grid.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grid.Cols(2).TextAlign = TextAlignEnum.LeftCenter
        grid.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        grid.Cols(4).TextAlign = TextAlignEnum.CenterCenter
        grid.Cols(1).StyleNew.Font = New Font(StringTable.GetString(1928), 9, FontStyle.Bold)
        grid.Cols(2).StyleNew.Font = New Font(StringTable.GetString(1928), 9, FontStyle.Bold)
        grid.Cols(3).StyleNew.Font = New Font(StringTable.GetString(1928), 9)
        grid.Cols(4).StyleNew.Font = New Font(StringTable.GetString(1928), 9)
        grid.Cols(1).Style.BackColor = Color.WhiteSmoke
        grid.Cols(2).Style.BackColor = Color.WhiteSmoke
        grid.Cols(3).Style.BackColor = Color.Cornsilk

        Me.DetailTabs.SelectedTab = Me.DetailsPage


        AgeTextBox.Text = ""

        DefaultGenderRadio.Checked = True
        ActiveCheck2.Checked = False
        ArchivedCheckBox.Checked = False

    End Sub

    Private Sub ShowRecord()

        Dim savedState As Boolean = IsLoading

        Me.DetailTabs.SelectedTab = Me.DetailsPage


        ' With no record the form keeps its previous contents, and IsLoading is not changed.
        If CurrentRecord Is Nothing Then Exit Sub

        ' This mutes the change handlers while the controls are filled, so that loading does not
        ' mark the record dirty or write back to it.
        IsLoading = False

        With CurrentRecord
            ReferenceTextBox.Text = .Reference
            NameTextBox2.Text = .Surname
            DescriptionTextBox.Text = CommonHelpers.AsString(.Description)

            ' A year of 1900 or earlier, including the default year 1, is treated as no birth
            ' date.
            If .BirthDate.Year > 1900 Then
                BirthDateInput.Value = .BirthDate
            Else
                BirthDateInput.Clear()
            End If

            If .Age < 130 Then
                AgeTextBox.Text = .Age.ToString
            Else
                AgeTextBox.Text = ""
            End If

            EnableCheckBox.Checked = False
            ActiveCheckBox.Checked = False

            If .Kind = Student.ParticipantKind.DrPacifyGuaranteeAndEmb Then
                ActiveCheckBox.Checked = True
                ActiveCheckBox.Font = New Font(StringTable.GetString(1928), 9, FontStyle.Bold)
            ElseIf .Kind = Student.ParticipantKind.CenterDisplay Then
                EnableCheckBox.Checked = True
                EnableCheckBox.Font = New Font(StringTable.GetString(1928), 9, FontStyle.Bold)
            End If

            UpdateRelativeState()

            ' Status is used directly as an index into _radioButtons, so it must be within that
            ' array.
            _radioButtons(.Status).Checked = True
            NotesTextBox3.Text = .Notes
            ActiveCheck2.Checked = .IsActive
            ArchivedCheckBox.Checked = .IsArchived

        End With

        ' The caller's flag is restored rather than set to True, so nested calls keep their outer
        ' state.
        IsLoading = savedState


    End Sub

    Private Sub UpdateRelativeState()

        RelativeRadio.Enabled = True

        Dim entry As BookCopy

        ' Only the first entry with the Relative code counts. Finding it disables the Relative
        ' option and, if the status is Other, changes it to Rewrite or Start depending on
        ' confirmation.
        For Each entry In CurrentRecord.Entries

            If entry.Code = AppContext.Codes.Relative Then
                RelativeRadio.Enabled = False

                If CurrentRecord.Status = Student.EnrollmentStatus.Other Then
                    If entry.IsConfirmed() Then
                        CurrentRecord.Status = Student.EnrollmentStatus.Rewrite
                    Else
                        CurrentRecord.Status = Student.EnrollmentStatus.Start
                    End If
                End If

                Exit For
            End If

        Next

    End Sub


    Private Sub ApplyFormToRecord()

        If Not IsLoading Then Exit Sub

        Try
            If CurrentRecord Is Nothing Then Return

            With CurrentRecord
                .Reference = ReferenceTextBox.Text
                .Surname = NameTextBox2.Text
                .BirthDate = CommonHelpers.AsDate(BirthDateInput.Value)

                ' 4 marks "no option checked". In that case Status is left as it was.
                Dim selectedIndex As Byte = 4
                For i As Byte = 0 To 2
                    If _radioButtons(i).Checked Then
                        selectedIndex = i
                        Exit For
                    End If
                Next

                If selectedIndex < 4 Then .Status = CType(selectedIndex, Student.EnrollmentStatus)

                ' If both boxes are checked, ActiveCheckBox wins.
                .Kind = Student.ParticipantKind.Unknown

                If ActiveCheckBox.Checked Then
                    .Kind = Student.ParticipantKind.DrPacifyGuaranteeAndEmb
                ElseIf EnableCheckBox.Checked Then
                    .Kind = Student.ParticipantKind.CenterDisplay
                End If

                .IsActive = ActiveCheck2.Checked
                .IsArchived = ArchivedCheckBox.Checked
                .Description = DescriptionTextBox.Text
                .Notes = NotesTextBox3.Text
            End With

        Catch ex As Exception
            Dim result As MsgBoxResult = MsgBox(StringTable.GetString(120470), MsgBoxStyle.Critical, StringTable.GetString(120686))
        End Try

    End Sub


    Private Sub UpdateGridRow()

        If Not IsLoading Then Exit Sub


        Dim savedState As Boolean = IsLoading

        ' The row is edited with handlers muted, so that grid events do not feed back into the
        ' record.
        IsLoading = False

        Try


            Dim row As C1.Win.C1FlexGrid.Row = Nothing
            For Each gridRow As C1.Win.C1FlexGrid.Row In ItemGrid.Rows
                If gridRow.UserData Is CurrentRecord Then
                    row = gridRow
                    Exit For
                End If
            Next

            ' The row is left unchanged when the record has no row or sits in a fixed row; this
            ' grid has none, so its first record is row 0.
            If row Is Nothing OrElse row.Index < ItemGrid.Rows.Fixed Then Return

            row(StringTable.GetString(19195)) = ReferenceTextBox.Text & StringTable.GetString(29771) & NameTextBox2.Text
            row(StringTable.GetString(23362)) = CurrentRecord.StatusText
            Dim selectedIndex As Byte = 4
            For i As Byte = 0 To 2
                If _radioButtons(i).Checked Then
                    selectedIndex = i
                    Exit For
                End If
            Next

        Catch ex As Exception
            Dim result As MsgBoxResult = MsgBox(StringTable.GetString(120711) & ex.Message)
        Finally
            IsLoading = savedState
        End Try

    End Sub

    Private Sub AddRecord()

        Dim savedState As Boolean = IsLoading

        ' Handlers stay muted while the new record is shown and given its defaults.
        IsLoading = False

        Dim row As C1.Win.C1FlexGrid.Row = ItemGrid.AddItem("")
        Dim newRecord = New Student
        With newRecord
            .IsActive = False
            .CreatedOn = Today
            .Surname = NameTextBox2.Text

            ' The record is attached to the lesson before it is added to it, and its status is set
            ' only after that.
            .AttachTo(SelectedLesson)
            SelectedLesson.Add(newRecord)
            .Status = Student.EnrollmentStatus.Start

        End With
        row.UserData = newRecord
        ItemGrid.Row = row.Index
        CurrentRecord = newRecord

        ' Only the first record added in this form becomes FirstParticipant.
        If FirstParticipant Is Nothing Then FirstParticipant = newRecord

        Me.ShowRecord()
        ' The default birth date is set after ShowRecord, five years before today.
        BirthDateInput.Value = DateAdd(DateInterval.Year, -5, Today)
        Dim focused As Boolean = ReferenceTextBox.Focus

        IsLoading = savedState

    End Sub

    Private Sub OnAboutClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim result As MsgBoxResult = MsgBox(StringTable.GetString(120718), MsgBoxStyle.OkOnly)
    End Sub


End Class
