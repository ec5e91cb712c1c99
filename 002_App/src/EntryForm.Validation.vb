' Fills an entry form's item grid from the selected lesson and checks the form's inputs before
' they are used. InitializeControls wires formatting, validation, key and text-change handlers
' onto the inputs. The Validated handlers store problems as ErrorIndicator text, and
' ValidateAllFields later reads that stored text to block the form. ValidateBasics and
' OnFieldValidated apply the same non-empty rule to the reference and name boxes.
' ValidateDateRange loads matching groups through the application's database connection and asks
' the user to confirm.
Imports C1.Win.C1FlexGrid

Partial Public Class EntryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the grid from SelectedLesson.Items, tying each row to its Student and showing the
    ''' first participant's record.
    ''' </summary>
    Private Sub RefreshGrid()
        DetailTabs.SelectedTab = DetailsPage
        Dim dch As Boolean
        Dim i As Integer = -1

        ' Για να μην χανόμαστε τί δείχνουμε
        dch = IsLoading
        ' IsLoading is forced off while rows are added and ShowRecord runs; the saved value is put
        ' back after the Try block, which also runs when the Catch has shown an error.
        IsLoading = False

        Try
            ' Clearing the row count removes every row, so repeated calls never duplicate entries.
            ItemGrid.Rows.Count = 0

            For Each er As Student In SelectedLesson.Items

                ' The loop stops at the first Nothing entry, so any items after it are not shown.
                If er Is Nothing Then Exit For

                Dim nm As String = StringTable.GetString(112571)
                Dim sch As String = StringTable.GetString(112571)
                Dim ndx As String = ""

                ' Credit and Debit get their own label text; any other kind leaves the column
                ' empty.
                If er.Kind = Student.ParticipantKind.Credit Then
                    ndx = StringTable.GetString(112578)
                ElseIf er.Kind = Student.ParticipantKind.Debit Then
                    ndx = StringTable.GetString(112587)
                End If

                ' The row is built from one string in which the same separator text comes before
                ' each field: line number, amount, account code, kind label and comment.
                Dim rw As Row = ItemGrid.AddItem(
                StringTable.GetString(44851) & CommonHelpers.AsString(er.LineNumber) & StringTable.GetString(44851) & CommonHelpers.AsString(er.Amount) & StringTable.GetString(44851) & er.AccountCode & StringTable.GetString(44851) & ndx & StringTable.GetString(44851) & er.Comment)
                ' UserData keeps the Student on the row, so handlers can get the record back from
                ' a selected row.
                rw.UserData = er
                ' When no first participant is set yet, the first listed item becomes it, and it
                ' is shown at once.
                If FirstParticipant Is Nothing Then FirstParticipant = er
                If er Is FirstParticipant Then
                    CurrentRecord = er
                    i = rw.Index
                    ShowRecord()
                End If

            Next

            ' If the first participant is not among the listed items, i stays -1 and that value is
            ' assigned to the grid's Row.
            ItemGrid.Row = i
        Catch ex As Exception
            Dim ret As MsgBoxResult = MsgBox(ex.Message)
        End Try

        ' Επαναφορά της προηγούμενης κατάστασης δεικνύσεων
        IsLoading = dch

    End Sub

    ''' <summary>
    ''' Returns at once for Nothing or a Student without a parent. A Student whose parent is the
    ''' lesson currently shown gets only a message.
    ''' </summary>
    Private Sub ConfirmRemove(ByVal er As Student)
        If er Is Nothing Then Exit Sub
        If er.Parent Is Nothing Then Exit Sub
        If er.Parent Is SelectedLesson Then
            Dim ret As MsgBoxResult = MsgBox(StringTable.GetString(120825))
            Exit Sub
        End If
        If MsgBox(StringTable.GetString(120961) & er.Name & StringTable.GetString(121020), MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub

        ' After the user answers Yes, a message is shown whenever AppContext.ShowWarnings is set.
        Dim cnt As Integer = er.Parent.Items.Count
        If AppContext.ShowWarnings Then
            Dim ret As MsgBoxResult = MsgBox(StringTable.GetString(121053))
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Checks the reference box first and the name box second, and stops at the first empty one. If
    ''' the reference is empty, the name box's error text is left as it was.
    ''' </summary>
    Private Function ValidateBasics() As Boolean

        If ReferenceTextBox.Text.Length <= 0 Then
            ErrorIndicator.SetError(ReferenceTextBox, StringTable.GetString(121090))
            Return False
        Else
            ' Clearing the error on success matters because ValidateAllFields treats any non-empty
            ' error text as a failure.
            ErrorIndicator.SetError(ReferenceTextBox, "")
        End If

        If NameTextBox2.Text.Length <= 0 Then
            ErrorIndicator.SetError(NameTextBox2, StringTable.GetString(121141))
            Return False
        Else
            ErrorIndicator.SetError(NameTextBox2, "")
        End If

        Return True

    End Function

    ''' <summary>
    ''' Returns False only when the user answers No to one of the two prompts.
    ''' </summary>
    Private Function ValidateDateRange() As Boolean

        ' Για να βρούμε αν χρεώναμε σε κάποιον πελάτη και πιστώναμε σε άλλον με την ίδια αξία

        Dim drctd, drctp As String
        Dim snm As String = ""
        Dim tsnm As String = ""

        ' A value that is not a String, or whose length is not 10, is replaced by a fixed fallback
        ' text before any lookup.
        drctd = TryCast(DiscountTextBox.Value, String)
        If drctd Is Nothing OrElse drctd.Length <> 10 Then drctd = StringTable.GetString(121190)
        drctp = TryCast(EndDateTextBox.Value, String)
        If drctp Is Nothing OrElse drctp.Length <> 10 Then drctp = StringTable.GetString(121190)

        ' No database lookup is made only when the first value equals the 121190 text and the
        ' second equals the 121195 text.
        If drctd = StringTable.GetString(121190) And drctp = StringTable.GetString(121195) Then Return True

        Dim idtvolos As Integer = -1
        ' Without a selected lesson, -1 is passed as the lesson id.
        If SelectedLesson IsNot Nothing Then idtvolos = SelectedLesson.Id
        Dim lst1, lst2 As BatchFormFilter

        lst1 = BatchFormFilter.LoadGroups(AppContext.AppDatabase.Connection, drctd, idtvolos)

        ' Names are joined with a separator before each one. For example, students A and B give
        ' separator+A+separator+B, so an empty result means no match was found.
        For Each om As AppSettings In lst1
            For Each er As Student In om.Items
                snm = snm & StringTable.GetString(105115) & er.Name
            Next
        Next
        If snm.Length > 0 Then
            If MsgBox(StringTable.GetString(121200) & snm & StringTable.GetString(121336), MsgBoxStyle.YesNo) = MsgBoxResult.No Then Return False
        End If

        ' snm is reset so the second prompt lists only the names found for the second value.
        snm = ""
        lst2 = BatchFormFilter.LoadGroups(AppContext.AppDatabase.Connection, drctp, idtvolos)

        For Each om As AppSettings In lst2
            For Each er As Student In om.Items
                snm = snm & StringTable.GetString(105115) & er.Name
            Next
        Next
        If snm.Length > 0 Then
            If MsgBox(StringTable.GetString(121425) & snm & StringTable.GetString(121336), MsgBoxStyle.YesNo) = MsgBoxResult.No Then Return False
        End If
        Return True

    End Function

    ''' <summary>
    ''' Checks controls in a fixed order and shows one message for the first control with error
    ''' text. The first five controls share a message. Only the stored error text is read; the
    ''' values themselves are not checked again.
    ''' </summary>
    Private Function ValidateAllFields() As Boolean

        If ErrorIndicator.GetError(DiscountTextBox).Length > 0 Then
            Dim ret As MsgBoxResult = MsgBox(StringTable.GetString(121561))
            Return False
        End If

        If ErrorIndicator.GetError(EndDateTextBox).Length > 0 Then
            Dim ret As MsgBoxResult = MsgBox(StringTable.GetString(121561))
            Return False
        End If

        If ErrorIndicator.GetError(AmountTextBox2).Length > 0 Then
            Dim ret As MsgBoxResult = MsgBox(StringTable.GetString(121561))
            Return False
        End If

        If ErrorIndicator.GetError(MinValueTextBox).Length > 0 Then
            Dim ret As MsgBoxResult = MsgBox(StringTable.GetString(121561))
            Return False
        End If

        If ErrorIndicator.GetError(MaxValueTextBox).Length > 0 Then
            Dim ret As MsgBoxResult = MsgBox(StringTable.GetString(121561))
            Return False
        End If

        If ErrorIndicator.GetError(ReferenceTextBox).Length > 0 Then
            Dim ret As MsgBoxResult = MsgBox(StringTable.GetString(121672))
            Return False
        End If

        If ErrorIndicator.GetError(NameTextBox2).Length > 0 Then
            Dim ret As MsgBoxResult = MsgBox(StringTable.GetString(121757))
            Return False
        End If

        If ErrorIndicator.GetError(CodeInput).Length > 0 Then
            Dim ret As MsgBoxResult = MsgBox(StringTable.GetString(121840))
            Return False
        End If

        If ErrorIndicator.GetError(EmailInput).Length > 0 Then
            Dim ret As MsgBoxResult = MsgBox(StringTable.GetString(121907))
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' TextBox, RadioButton and CheckBox controls, except NotesTextBox3, get the handlers, and
    ''' their own children are not visited. Any other control is treated as a container and walked
    ''' recursively. AddHandler does not skip handlers already attached, so a second call would make
    ''' each handler fire twice.
    ''' </summary>
    Private Sub HookControlEvents(ByVal ctl As Control)

        If ctl Is Nothing Then Exit Sub
        If TypeOf ctl Is TextBox _
        OrElse TypeOf ctl Is RadioButton _
        OrElse TypeOf ctl Is CheckBox Then
            If ctl Is NotesTextBox3 Then Exit Sub
            AddHandler ctl.KeyDown, AddressOf OnNameKeyDown
            AddHandler ctl.TextChanged, AddressOf OnFieldChanged
        Else

            For Each i As Control In ctl.Controls
                HookControlEvents(i)
            Next

        End If

    End Sub

    Private Sub InitializeControls()

        ' Fills slots 0 to 2 of _radioButtons, so the array must already hold at least three
        ' elements.
        _radioButtons(0) = FirstRadio
        _radioButtons(1) = DefaultGenderRadio
        _radioButtons(2) = RelativeRadio

        ' Each drop-down is set up only when its form is an InstrumentListDropDown. The mode and
        ' list are set before RefreshItems, so the refresh shows the Primary or Secondary items
        ' loaded from _contact.
        If TypeOf CategoryDropDown2.DropDownForm Is InstrumentListDropDown Then
            With CType(CategoryDropDown2.DropDownForm, InstrumentListDropDown)
                .Mode = DropDownTypes.DropDownMode.Primary
                ._instruments = _contact.GetItems(DropDownTypes.DropDownMode.Primary)
                .RefreshItems()
            End With
        End If
        If TypeOf CategoryDropDown.DropDownForm Is InstrumentListDropDown Then
            With CType(CategoryDropDown.DropDownForm, InstrumentListDropDown)
                .Mode = DropDownTypes.DropDownMode.Secondary
                ._instruments = _contact.GetItems(DropDownTypes.DropDownMode.Secondary)
                .RefreshItems()
            End With
        End If

        AddHandler DiscountTextBox.Formatting, AddressOf OnTextFormatting
        AddHandler EndDateTextBox.Formatting, AddressOf OnTextFormatting
        AddHandler MinValueTextBox.Formatting, AddressOf OnTextFormatting
        AddHandler MaxValueTextBox.Formatting, AddressOf OnTextFormatting
        AddHandler AmountTextBox2.Formatting, AddressOf OnTextFormatting
        AddHandler PriceBox.Formatting, AddressOf OnTextFormatting
        AddHandler DiscountBox.Formatting, AddressOf OnTextFormatting
        AddHandler QuantityBox.Formatting, AddressOf OnTextFormatting

        AddHandler DiscountTextBox.Validated, AddressOf ValidateEntry
        AddHandler EndDateTextBox.Validated, AddressOf ValidateEntry
        AddHandler MinValueTextBox.Validated, AddressOf ValidateEntry
        AddHandler MaxValueTextBox.Validated, AddressOf ValidateEntry
        AddHandler AmountTextBox2.Validated, AddressOf ValidateEntry
        AddHandler PriceBox.Validated, AddressOf ValidateEntry
        AddHandler DiscountBox.Validated, AddressOf ValidateEntry
        AddHandler QuantityBox.Validated, AddressOf ValidateEntry

        ' Runs last, after the explicit handlers, and walks the whole form from the top.
        HookControlEvents(Me)

    End Sub

    ''' <summary>
    ''' Uses the same empty-text rule as ValidateBasics, so ValidateAllFields sees the result when
    ''' the user leaves either box.
    ''' </summary>
    Private Sub OnFieldValidated(ByVal sender As Object, ByVal e As System.EventArgs) Handles NameTextBox2.Validated, ReferenceTextBox.Validated

        With CType(sender, Control)
            If .Text.Length <= 0 Then
                ErrorIndicator.SetError(sender, StringTable.GetString(120417))

            Else
                ErrorIndicator.SetError(sender, "")

            End If
        End With

    End Sub

End Class
