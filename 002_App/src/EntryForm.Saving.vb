' Formats and validates number-style text entries, copies values between the form's controls and
' SelectedLesson, saves that record with its Students, and stores the window position.
' ValidateAndSave commits pending input with ValidateText, runs the validation checks, and pushes
' the form into the record through ApplyFormToRecord and then ReadFieldsIntoRecord. It then saves
' the lesson and each student over the session connection, adds the students to _rules and
' notifies other forms. ShowRecord2 does the reverse of ReadFieldsIntoRecord. The IsLoading flag
' is shared across these methods, and SaveRecord clears it only while the grid is repopulated.
Imports C1.Win.C1Input
Imports C1.Win.C1FlexGrid
Imports JasperDataLayer

Partial Public Class EntryForm
    Inherits System.Windows.Forms.Form

#Region "Event Handlers"

    ''' <summary>
    ''' Builds the display text for a C1TextBox holding a number. It strips parentheses, dots and
    ''' dashes, and formats only numeric results of 7 or 10 characters; any other value is shown as
    ''' typed. For example, "555.1234" becomes "5551234". With an empty _countryCode, Value is
    ''' rewritten to that and shown as "555-1234". A three-character _countryCode makes it ten
    ''' characters, so the else branch shows it as "(ccc) 555-1234".
    ''' </summary>
    Private Sub OnTextFormatting(ByVal sender As Object, ByVal e As C1.Win.C1Input.FormatEventArgs)
        ' The static flag is set before m_tb.Value is written, so a nested call during that write
        ' exits at once. It is reset at the end of the method.
        Static _staticLocalsReadyTwo As Boolean = False

        If _staticLocalsReadyTwo = True Then
            Exit Sub
        End If

        ' Any formatting that happens while the form is loading marks the form as being edited.
        If IsLoading Then _isEditing = True

        Dim m_tb As C1.Win.C1Input.C1TextBox = DirectCast(sender, C1.Win.C1Input.C1TextBox)
        Dim strPartNumber As String = CStr(e.Value)

        ' Null or whitespace shows as blank, and Value is left untouched.
        If String.IsNullOrWhiteSpace(strPartNumber) Then
            e.Text = ""
            Exit Sub
        End If

        strPartNumber = Replace(strPartNumber, "(", "")
        strPartNumber = Replace(strPartNumber, ".", "")
        strPartNumber = Replace(strPartNumber, "-", "")
        strPartNumber = Replace(strPartNumber, ")", "")

        ' Non-numeric input is shown exactly as entered, with no error; ValidateEntry reports the
        ' error instead.
        If Not IsNumeric(strPartNumber) Then
            e.Text = CStr(e.Value)
            Exit Sub
        End If

        If Strings.Left(strPartNumber, 1) = "L" Then
            strPartNumber = Mid(strPartNumber, 2)
        End If


        ' Only lengths 7 and 10 fall through to the formatting below; any other length is shown
        ' unformatted.
        Select Case strPartNumber.Length
            Case 7, 10
            Case Else
                e.Text = CStr(e.Value)
                Exit Sub
        End Select


        ' Only seven-character values get the country code prefix and are written back to Value;
        ' ten-character values change only the display text.
        If strPartNumber.Length = 7 Then
            _staticLocalsReadyTwo = True
            If _countryCode.Length > 0 Then
                strPartNumber = _countryCode & strPartNumber
            End If
            m_tb.Value = strPartNumber
        End If

        If strPartNumber.Length = 7 Then
            e.Text = Mid(strPartNumber, 1, 3) & "-" & Strings.Right(strPartNumber, 4)
        Else
            e.Text = "(" & Strings.Left(strPartNumber, 3) & ") " & Mid(strPartNumber, 4, 3) & "-" & Strings.Right(strPartNumber, 4)
        End If

        _staticLocalsReadyTwo = False
    End Sub

    ''' <summary>
    ''' Validation counterpart of OnTextFormatting that sets or clears the ErrorIndicator message on
    ''' the sender. It applies the same stripping and the same 7-or-10 length rule. A Value that is
    ''' not a String is treated as empty, and the error is cleared.
    ''' </summary>
    Private Sub ValidateEntry(ByVal sender As Object, ByVal e As EventArgs)
        Dim strPartNumber As String = ""

        Dim m_tb As C1.Win.C1Input.C1TextBox = DirectCast(sender, C1.Win.C1Input.C1TextBox)

        If IsLoading Then _isEditing = True

        If TypeOf m_tb.Value Is String Then
            strPartNumber = CStr(m_tb.Value)
        End If

        If String.IsNullOrWhiteSpace(strPartNumber) Then
            ErrorIndicator.SetError(CType(sender, Control), "")
            Exit Sub
        End If

        strPartNumber = Replace(strPartNumber, "(", "")
        strPartNumber = Replace(strPartNumber, ".", "")
        strPartNumber = Replace(strPartNumber, "-", "")
        strPartNumber = Replace(strPartNumber, ")", "")

        ' Both non-numeric input and a wrong length report ErrNonInteger.
        If Not IsNumeric(strPartNumber) Then
            ErrorIndicator.SetError(CType(sender, Control), ResourcesUI.ErrNonInteger)
            Exit Sub
        End If

        If Strings.Left(strPartNumber, 1) = "L" Then
            strPartNumber = Mid(strPartNumber, 2)
        End If

        Select Case strPartNumber.Length
            Case 7, 10
            Case Else
                ErrorIndicator.SetError(CType(sender, Control), ResourcesUI.ErrNonInteger)
                Exit Sub
        End Select

        ' Stores the stripped form, so "555-123-4567" is saved as "5551234567". The display
        ' punctuation is added back only by OnTextFormatting.
        m_tb.Value = strPartNumber

        ErrorIndicator.SetError(CType(sender, Control), "") 'Clear the error.
    End Sub

    ''' <summary>
    ''' Pushes the form into the record and rebuilds ItemsGrid. If ValidateBasics fails, it exits
    ''' before ApplyCommand is re-enabled.
    ''' </summary>
    Private Sub SaveRecord()
        If Not ValidateBasics() Then
            MsgBox(ResourcesUI.WarnChangedDataIsInvalid, MsgBoxStyle.Critical, ResourcesUI.CheckForm)
            Exit Sub
        End If

        ' IsLoading is cleared only while the grid is repopulated. The Finally block restores the
        ' prior value even when an exception occurs.
        Dim oldIsLoading As Boolean = IsLoading
        Try
            ApplyFormToRecord()
            IsLoading = False
            GridPopulator.PopulateGrid(ItemsGrid, SelectedLesson, Nothing)
            ' Setting Row to -1 leaves no grid row selected after the refresh.
            DirectCast(ItemsGrid, C1FlexGridBase).Row = -1
        Catch ex As Exception
            MsgBox(ResourcesUI.ErrGeneric, MsgBoxStyle.Critical, CStr(ResourcesUI.CheckForm))
        Finally
            IsLoading = oldIsLoading
        End Try

        ' Reached after both success and the generic error message.
        ApplyCommand.Enabled = True
    End Sub

#End Region

#Region " Methods "

#Region "Data Methods"

    ''' <summary>
    ''' Returns True once the record and its students are saved. It returns False on any failed
    ''' check, a missing SelectedLesson, or a failure while applying or saving.
    ''' </summary>
    Private Function ValidateAndSave() As Boolean
        Try
            ' Commits typed text in these inputs so their Value is current before validation and
            ' the copy into the record.
            DiscountTextBox.ValidateText()
            EndDateTextBox.ValidateText()
            MinValueTextBox.ValidateText()
            MaxValueTextBox.ValidateText()
            AmountTextBox2.ValidateText()
            CodeInput.ValidateText()

            'test the forms validity, exit if invalid.
            If Not ValidateAllFields() Then Return False

            If Not ValidateBasics() Then Return False

            If Not ValidateDateRange() Then Return False

            ' With no record to save, _isLoadingData is set and nothing is written.
            If SelectedLesson Is Nothing Then
                _isLoadingData = True
                Return False
            End If

            ' ApplyFormToRecord runs before ReadFieldsIntoRecord, so for any property both set,
            ' the values read here win. EndEdit is called only after both have run.
            ApplyFormToRecord()
            ReadFieldsIntoRecord()
            DirectCast(SelectedLesson, IEditable(Of Account)).EndEdit()
        Catch ex As Exception
            MsgBox(ResourcesUI.ErrSaveRecord, MsgBoxStyle.Critical)
            Return False
        End Try

        ' The lesson is saved before its students, and each student gets Parent set to the lesson
        ' before its own save. If a save fails partway, the earlier saves stay done and the method
        ' returns False.
        Try
            SelectedLesson.Save(AppContext.Session.Connection)
            For Each item As Student In SelectedLesson.Students
                item.Parent = SelectedLesson
                item.Save(AppContext.Session.Connection)
            Next
        Catch ex As Exception
            MsgBox(ResourcesUI.ErrSaveDetails & ex.Message, MsgBoxStyle.OkOnly)
            Return False
        End Try

        ' Runs only after every save has succeeded, so _rules receives only saved students.
        For Each entry As Student In SelectedLesson.Students
            DirectCast(_rules, BaseCollection(Of Student)).Add(entry)
        Next

        ' Notification runs only when FirstParticipant is set. A failure here is shown to the user
        ' but still returns True.
        Try
            If FirstParticipant IsNot Nothing Then
                For Each participant As Student In SelectedLesson.Students
                    PageRegistry.NotifyForms(participant)
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly)
        End Try

        Return True
    End Function

    'Sets the data layer to the user inputs.
    Private Sub ReadFieldsIntoRecord()
        ' TryCast yields Nothing when a control's Value is not a String, so such fields are stored
        ' as Nothing.
        With SelectedLesson
            .Discount = TryCast(DiscountTextBox.Value, String)
            .EndDate = TryCast(EndDateTextBox.Value, String)
            .Price = TryCast(PriceBox.Value, String)
            .DiscountAmount = TryCast(DiscountBox.Value, String)
            .Quantity = TryCast(QuantityBox.Value, String)
            .IsActive = ActiveCheck.Checked

            ' A combo with no selection (index -1) stores None. Otherwise the item index is cast
            ' through CByte to SelectionCode, so item order must match the enum values.
            .Period = Account.SelectionCode.None
            If PeriodCombo.SelectedIndex >= 0 Then .Period = CType(CByte(PeriodCombo.SelectedIndex), Account.SelectionCode)
            .CategoryCode = Account.SelectionCode.None
            If CategoryCombo.SelectedIndex >= 0 Then .CategoryCode = CType(CByte(CategoryCombo.SelectedIndex), Account.SelectionCode)
            .Status = Account.SelectionCode.None
            If StatusCombo.SelectedIndex >= 0 Then .Status = CType(CByte(StatusCombo.SelectedIndex), Account.SelectionCode)

            .State = StateTextBox.Text
            .ZipCode = ZipCodeTextBox.Text
            .City = CityTextBox.Text
            .Fax = FaxTextBox.Text
            .MinValue = TryCast(MinValueTextBox.Value, String)
            .MaxValue = TryCast(MaxValueTextBox.Value, String)
            .Email = EmailTextBox.Text
            .Phone = PhoneTextBox.Text
            .Address = AddressTextBox.Text
            .Remark = RemarkTextBox.Text
            .Code = CodeTextBox.Text
            .Amount2 = TryCast(AmountTextBox2.Value, String)
            .Notes2 = NotesTextBox2.Text
            .CodeValue = TryCast(CodeInput.Value, String)
            .EmailValue = TryCast(EmailInput.Value, String)
            .ItemName = ItemTextBox.Text
            .Notes = NotesTextBox.Text
            .Name = NameTextBox.Text
            .Amount = AmountTextBox.Text

            ' When nothing is selected in TypeCombo, the record keeps its existing TypeName.
            If TypeCombo IsNot Nothing AndAlso TypeCombo.SelectedItem IsNot Nothing Then
                .TypeName = TypeCombo.SelectedItem.ToString()
            End If

            .DateText = DateTextBox.Text
            .SubCategory = DirectCast(CategoryDropDown2, C1.Win.C1Input.C1TextBox).Text
            .CategoryText = DirectCast(CategoryDropDown, C1.Win.C1Input.C1TextBox).Text
        End With
    End Sub

    'Clear Form prior to new record. Sets to Default Values
    Private Sub CreateNewRecord()
        ' Starts a fresh Account dated today with the user's default TypeName before AddRecord
        ' runs.
        SelectedLesson = New Account

        SelectedLesson.CreatedDate = Today
        SelectedLesson.TypeName = AppContext.CurrentUser2.Preferences.Defaults.TypeName

        Call AddRecord()

        DetailTabs.SelectedTab = DetailsTabPage

        ' TypeCombo is set while DetailsTabPage is selected, and then DetailsPage is selected.
        TypeCombo.SelectedItem = SelectedLesson.TypeName

        DetailTabs.SelectedTab = DetailsPage
    End Sub

    'Reloads the form's data from the current record.
    Private Sub ShowRecord2()
        Dim strTypeName As String
        Try
            DetailTabs.SelectedTab = DetailsTabPage

            ' With no current record, it sets _isLoadingData and leaves the controls unchanged.
            If SelectedLesson Is Nothing Then
                _isLoadingData = True
                Exit Sub
            End If

            'Reload the forms data from the document layer.
            With SelectedLesson
                RemarkTextBox.Text = .Remark
                CodeTextBox.Text = .Code
                EmailTextBox.Text = .Email
                PhoneTextBox.Text = .Phone
                AddressTextBox.Text = .Address
                StateTextBox.Text = .State
                ZipCodeTextBox.Text = .ZipCode
                CityTextBox.Text = .City
                FaxTextBox.Text = .Fax
                ItemTextBox.Text = .ItemName
                NotesTextBox.Text = .Notes
                NameTextBox.Text = .Name
                AmountTextBox.Text = .Amount

                strTypeName = .TypeName
                ' An empty or missing TypeName displays the user's default, but the record itself
                ' is not changed here.
                If .TypeName Is Nothing OrElse .TypeName.Length = 0 Then
                    strTypeName = AppContext.CurrentUser2.Preferences.Defaults.TypeName
                End If
                TypeCombo.SelectedItem = strTypeName

                DateTextBox.Text = .DateText
                DirectCast(CategoryDropDown2, C1.Win.C1Input.C1TextBox).Value = .SubCategory
                ' CategoryText is loaded only while CategoryDropDown is enabled; otherwise the
                ' control keeps its current value.
                If DirectCast(CategoryDropDown, C1.Win.C1Input.C1TextBox).Enabled Then
                    DirectCast(CategoryDropDown, C1.Win.C1Input.C1TextBox).Value = .CategoryText
                End If
                CodeInput.Value = .CodeValue
                NotesTextBox2.Text = .Notes2
                DiscountTextBox.Value = .Discount
                EndDateTextBox.Value = .EndDate
                MinValueTextBox.Value = .MinValue
                MaxValueTextBox.Value = .MaxValue
                AmountTextBox2.Value = .Amount2
                PriceBox.Value = .Price
                DiscountBox.Value = .DiscountAmount
                QuantityBox.Value = .Quantity
                ActiveCheck.Checked = .IsActive
                ' Enum values are used directly as combo indexes, mirroring the index-to-enum cast
                ' in ReadFieldsIntoRecord.
                PeriodCombo.SelectedIndex = CInt(.Period)
                CategoryCombo.SelectedIndex = CInt(.CategoryCode)
                StatusCombo.SelectedIndex = CInt(.Status)
                EmailInput.Value = .EmailValue
            End With

        Catch ex As Exception
            MsgBox(ResourcesUI.ErrGeneric & ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Writes the form's Left and Top under HKEY_CURRENT_USER, in a company key, then a product
    ''' key, then MainWindowState. CreateSubKey opens each key or creates it if it is missing. Any
    ''' exception is caught and ignored, so the caller never sees a registry failure.
    ''' </summary>
    Private Sub SaveWindowPosition()
        Try
            Dim Reg As Microsoft.Win32.RegistryKey
            Using companyKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(My.Application.Info.CompanyName)
                Using productKey As Microsoft.Win32.RegistryKey = companyKey.CreateSubKey(My.Application.Info.ProductName)
                    Reg = productKey.CreateSubKey("MainWindowState")
                    Using Reg
                        Reg.SetValue("MainWindowStateLeft", Me.Left)
                        Reg.SetValue("MainWindowStateTop", Me.Top)
                    End Using
                End Using
            End Using

        Catch ex As Exception

        End Try
    End Sub


#End Region


End Class
