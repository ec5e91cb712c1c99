' Provides the add-and-edit window for one Teacher: Load either builds a new Teacher or uses one
' the caller has already assigned, fills the controls from it, and a save copies the controls
' back, stores the record and updates the shared teacher collection. The Validated handlers put
' messages on ErrorProvider, and _validate_input reads those messages later, so a bad rate blocks
' a save. The Formatting handlers only change how rates and phone numbers are shown. A shared list
' of registered IPromptHandler forms, filled through RegisterOpenForm, is sent each saved teacher
' together with flags saying whether either schedule colour was picked.
Imports MellerelDataLayer
Imports C1.Win.C1Command

Public Class TeacherEditForm : Implements ChangeBroadcaster.ISubscriber

#Region "properties"
    Private Shared ActiveInstance As TeacherEditForm
    ''' <summary>
    ''' The teacher being edited. Load requires it to be set by the caller unless
    ''' _teacherLoadedFromSource is True, in which case Load builds a new one.
    ''' </summary>
    Friend _currentTeacher As Teacher
    ''' <summary>
    ''' When True at Load, a new Teacher is created instead of editing _currentTeacher. A successful
    ''' save sets it back to False.
    ''' </summary>
    Friend _teacherLoadedFromSource As Boolean = False
    Dim typeLoader As ChangeEventArgs
    Dim groupLoader As TeacherCollection
    Dim catalog As Catalog2
    ''' <summary>
    ''' Area code put in front of seven-digit phone numbers. It stays empty when the catalog has no
    ''' area codes.
    ''' </summary>
    Dim phonePrefix As String = ""
    ''' <summary>
    ''' Held False while Load and _showteacher fill the controls. _showteacher restores whatever
    ''' value it found.
    ''' </summary>
    Dim isLoaded As Boolean = False
    Dim closeRequested As Boolean = False
    ''' <summary>
    ''' Set only when the user confirms a colour in the dialog. Both flags are passed to every
    ''' registered form after a save.
    ''' </summary>
    Dim _bgcolour As Boolean = False
    Dim _fgcolour As Boolean = False
    ''' <summary>
    ''' Slots 0, 1 and 2 hold the Active, Inactive and Deleted buttons. The status mapping in
    ''' _showteacher and _saveEdits depends on this order.
    ''' </summary>
    Dim radbtnCollection(2) As RadioButton
    ''' <summary>
    ''' Shared by every instance of this form. It holds each IPromptHandler once and is notified
    ''' after each successful save.
    ''' </summary>
    Private Shared ActiveTeacherForms As New ArrayList
#End Region


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()


    End Sub



    Private Sub C1CommandCancel_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CommandCancel.Click
        Me.Close()


    End Sub
    Private Sub CancelButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' The toolbar Save and SaveButton do the same thing. The dialog closes with OK only when
    ''' _saveEdits returns True.
    ''' </summary>
    Private Sub C1CommandSave_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CommandSave.Click
        If _saveEdits() Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        End If


    End Sub
    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        If _saveEdits() Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
    Private Sub C1CommandPrintTeacher_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CommandPrintTeacher.Click

        Dim frmprint As New MonthlyReportForm
        ' The report form receives the live Teacher object, including any unsaved edits already
        ' written into it.
        frmprint._options = Me._currentTeacher
        frmprint.ShowDialog()

    End Sub
    Private Sub C1CommandDeleteTeacher_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles C1CommandDeleteTeacher.Click
        ' Delete only shows a message. Status changes go through the radio buttons.
        MsgBox(StringTable.GetString(231037))

    End Sub
    Private Sub SelectInstrumentsButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectInstrumentsButton.Click
        Dim instrumentPicker As New InstrumentSelectionForm
        ' The picker starts from the current selection. Its result is written back whatever way
        ' the dialog closed.
        instrumentPicker.SelectedInstruments = Me._currentTeacher.PrimaryInstrumentType
        instrumentPicker.ShowDialog()
        Me._currentTeacher.PrimaryInstrumentType = instrumentPicker.SelectedInstruments
        instrumentPicker.Dispose()
        ' The label is cleared first so it stays blank when InstrumentTaught is Nothing after the
        ' change.
        MainInstrumentLabel.Text = ""
        If Me._currentTeacher.InstrumentTaught IsNot Nothing Then
            MainInstrumentLabel.Text = Me._currentTeacher.InstrumentTaught.InstrumentType
        End If

    End Sub
    Private Sub StartDateEdit_DropDownClosed(sender As Object, e As C1.Win.C1Input.DropDownClosedEventArgs) Handles StartDateEdit.DropDownClosed
        StartDateEdit.SelectAll()
    End Sub
    Private Sub BackgroundColourButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BackgroundColourButton.Click
        ' The picker is seeded with the current colour, so cancelling leaves the label and
        ' _bgcolour unchanged.
        Me.ColourPicker.Color = Me.ScheduleColourLabel.BackColor
        If Me.ColourPicker.ShowDialog = Windows.Forms.DialogResult.OK Then

            Me.ScheduleColourLabel.BackColor = Me.ColourPicker.Color
            _bgcolour = True
        End If
    End Sub
    Private Sub ForegroundColourButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ForegroundColourButton.Click
        ' Same flow as the background button, but for ForeColor and _fgcolour.
        Me.ColourPicker.Color = Me.ScheduleColourLabel.ForeColor
        If Me.ColourPicker.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.ScheduleColourLabel.ForeColor = Me.ColourPicker.Color
            _fgcolour = True
        End If


    End Sub
    ''' <summary>
    ''' Copies _currentTeacher into the controls, with isLoaded held False during the copy. It must
    ''' run after initPanelCollection, because it indexes radbtnCollection.
    ''' </summary>
    Private Sub _showteacher()
        Dim holdLoaded As Boolean = isLoaded
        Dim rate As Decimal
        If Me._currentTeacher Is Nothing Then
            Throw New Exception("programming error 45183")
        End If
        isLoaded = False
        With _currentTeacher
            Me.FirstNameTextBox.Text = .FName
            Me.LastNameTextBox.Text = .LName
            ' Any status other than active or inactive selects the Deleted button and makes it
            ' visible. This lets a deleted teacher be shown and kept deleted.
            Select Case .ActiveDeleted
                Case Teacher.TeacherStatus.ecActiveTeacher
                    Me.radbtnCollection(0).Checked = True
                Case Teacher.TeacherStatus.ecInactiveTeacher
                    Me.radbtnCollection(1).Checked = True
                Case Else
                    Me.radbtnCollection(2).Checked = True
                    Me.radbtnCollection(2).Visible = True
            End Select

            ' The second phone box shows Phone1 and the first shows Phone2. _saveEdits uses the
            ' same crossing, so both places must change together.
            Me.PhoneTextBox2.Value = CommonHelpers.NormalizePhoneNumber(.Phone1)
            Me.PhoneTextBox1.Value = CommonHelpers.NormalizePhoneNumber(.Phone2)
            Me.TextBoxEmail.Text = .Email
            Me.EmailGreetingTextBox.Text = .EmailGreeting
            Me.TextBoxAddress1.Text = .Address1
            Me.TextBoxAddress2.Text = .Address2
            Me.TextBoxCity.Text = .City
            Me.ProvinceTextBox.Text = .Province
            Me.TextBoxPostalCode.Text = .PostalCode
            ' Rates of zero or less leave the box empty rather than showing 0.
            Me.PriceTextBox.Value = ""
            Me.CostTextBox.Value = ""
            rate = .DefaultBasicRate
            If rate > 0 Then Me.PriceTextBox.Value = Format(rate, StringTable.GetString(231117))
            rate = .IncreasedRate
            If rate > 0 Then Me.CostTextBox.Value = Format(rate, StringTable.GetString(231117))

            Me.ScheduleColourLabel.BackColor = .ScheduleBackColor
            Me.ScheduleColourLabel.ForeColor = .ScheduleForeColor
            Me.MainInstrumentLabel.Text = ""
            If .InstrumentTaught IsNot Nothing Then Me.MainInstrumentLabel.Text = .InstrumentTaught.InstrumentType
            Me.NotesTextBox.Text = .Notes
            ' Dates in year 2000 or earlier are treated as unset and left off the form. The Tag
            ' keeps the exact Date so _saveEdits can store it back unchanged.
            If .DateEntered.Year > 2000 Then
                Me.DateEnteredLabel.Text = Format(.DateEntered, "LONG DATE")
                Me.DateEnteredLabel.Tag = .DateEntered
            End If
            If .DateStarted.Year > 2000 Then Me.StartDateEdit.Value = CommonHelpers.AsDate(.DateStarted)

        End With
        isLoaded = holdLoaded
    End Sub

    ''' <summary>
    ''' Resets every control to a known state before _showteacher runs. Any field _showteacher
    ''' skips, such as an unset date, therefore shows these defaults.
    ''' </summary>
    Private Sub _clearAllFields()
        CommonHelpers.ClearTextBoxes(Me)
        '
        Me.PriceTextBox.Value = 0
        Me.CostTextBox.Value = 0
        Me.ActiveRadioButton.Checked = True
        Me.ScheduleColourLabel.BackColor = System.Drawing.Color.AliceBlue
        Me.ScheduleColourLabel.ForeColor = System.Drawing.Color.Black
        '
    End Sub
    ''' <summary>
    ''' Returns False, leaving the form open, when validation fails or the database save throws. On
    ''' success it updates the cached collection and notifies the registered forms.
    ''' </summary>
    Private Function _saveEdits() As Boolean
        If Not _validate_input() Then
            MsgBox(StringTable.GetString(231128), MsgBoxStyle.Critical, StringTable.GetString(231358))
            Return False
        Else
            With Me._currentTeacher
                '
                .FName = Me.FirstNameTextBox.Text
                .LName = Me.LastNameTextBox.Text
                ' Mirrors the mapping in _showteacher: slot 0 is active, slot 1 is inactive, and
                ' anything else is deleted.
                If Me.radbtnCollection(0).Checked Then
                    .ActiveDeleted = Teacher.TeacherStatus.ecActiveTeacher
                Else
                    If Me.radbtnCollection(1).Checked Then
                        .ActiveDeleted = Teacher.TeacherStatus.ecInactiveTeacher
                    Else
                        .ActiveDeleted = Teacher.TeacherStatus.ecDeletedTeacher
                    End If
                End If

                ' An empty or non-numeric rate box is stored as 0, which _showteacher later shows
                ' as blank.
                If IsNumeric(Me.PriceTextBox.Value) Then
                    .DefaultBasicRate = CDec(Me.PriceTextBox.Value)
                Else
                    .DefaultBasicRate = 0
                End If
                If IsNumeric(Me.CostTextBox.Value) Then
                    .IncreasedRate = CDec(Me.CostTextBox.Value)
                Else
                    .IncreasedRate = 0
                End If
                .Notes = Me.NotesTextBox.Text
                .Phone1 = Me.PhoneTextBox2.Text
                .Phone2 = Me.PhoneTextBox1.Text
                .Email = Me.TextBoxEmail.Text
                .EmailGreeting = Me.EmailGreetingTextBox.Text
                .Address1 = Me.TextBoxAddress1.Text
                .Address2 = Me.TextBoxAddress2.Text
                .City = Me.TextBoxCity.Text
                .Province = Me.ProvinceTextBox.Text
                .PostalCode = Me.TextBoxPostalCode.Text
                .ScheduleBackColor = Me.ScheduleColourLabel.BackColor
                .ScheduleForeColor = Me.ScheduleColourLabel.ForeColor
                ' The Tag is a Date only when the loaded teacher had an entry date after 2000.
                ' Otherwise the save stamps today's date.
                If TypeOf Me.DateEnteredLabel.Tag Is Date Then
                    .DateEntered = CDate(Me.DateEnteredLabel.Tag)
                Else
                    .DateEntered = Today
                End If
                ' An empty start date leaves the teacher's existing DateStarted as it was.
                If TypeOf Me.StartDateEdit.Value Is Date Then
                    .DateStarted = CDate(Me.StartDateEdit.Value)
                End If
            End With
            Try
                Me._currentTeacher.Save(AppContext.AppDatabase.Connection)

            Catch ex As Exception
                Dim s As MsgBoxResult
                s = MsgBox(StringTable.GetString(231397), MsgBoxStyle.Critical, StringTable.GetString(231565))
                Return False
            End Try
            'update the collection of teacher objects
            If Me.groupLoader IsNot Nothing Then
                ' A newly created teacher is added to the shared collection only once. An edited
                ' one is already there.
                If Not Me.groupLoader.Contains(Me._currentTeacher) Then
                    Me.groupLoader.Add(Me._currentTeacher)
                End If


            End If
            Me._teacherLoadedFromSource = False
            'notify all listeners about the change to the teacher
            For Each c1 As Dialogs.IPromptHandler In ActiveTeacherForms
                If Not c1 Is Nothing Then
                    c1.Prompt(Me._currentTeacher, Me._bgcolour, Me._fgcolour)
                End If
            Next


            Return True
        End If
    End Function
    ''' <summary>
    ''' Checks the names directly. For Price and Cost it only reads errors that
    ''' textbox_validating_checkForNumeric left on ErrorProvider.
    ''' </summary>
    Private Function _validate_input() As Boolean
        If Me.FirstNameTextBox.Text.Length <= 0 Then
            Me.ErrorProvider.SetError(Me.FirstNameTextBox, StringTable.GetString(231612))
            Return False
        Else
            Me.ErrorProvider.SetError(Me.FirstNameTextBox, "")
        End If

        If Me.LastNameTextBox.Text.Length <= 0 Then
            Me.ErrorProvider.SetError(Me.LastNameTextBox, StringTable.GetString(231663))
            Return False
        Else
            Me.ErrorProvider.SetError(Me.LastNameTextBox, "")
        End If

        ' A non-empty error text means the last Validated check on that box rejected its value.
        If Me.ErrorProvider.GetError(Me.PriceTextBox).Length > 0 Then
            Return False
        End If
        If Me.ErrorProvider.GetError(Me.CostTextBox).Length > 0 Then
            Return False
        End If

        Return True

    End Function
    Private Sub initPanelCollection()
        Me.radbtnCollection(0) = ActiveRadioButton
        Me.radbtnCollection(1) = InactiveRadioButton
        Me.radbtnCollection(2) = DeletedRadioButton
    End Sub
    ''' <summary>
    ''' Runs when either name box loses focus, so the user sees the error before trying to save.
    ''' </summary>
    Private Sub _checkEmpty(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FirstNameTextBox.Validated, LastNameTextBox.Validated

        Dim c As Control = CType(sender, Control)
        If Not c.Text.Length > 0 Then
            Me.ErrorProvider.SetError(c, StringTable.GetString(120417))
        Else
            Me.ErrorProvider.SetError(c, "")
        End If


    End Sub
    ''' <summary>
    ''' Checks a rate box when it loses focus. After removing brackets, minus signs and dollar
    ''' signs, the text must be numeric, at most six characters long, and from 0 to 99. For example,
    ''' "$12.50" becomes "12.50", length 5, value 12.5, and is accepted.
    ''' </summary>
    Private Sub textbox_validating_checkForNumeric(ByVal sender As Object, ByVal e As System.EventArgs) Handles CostTextBox.Validated, PriceTextBox.Validated
        Dim s As String = ""
        Dim sender1 As C1.Win.C1Input.C1TextBox
        sender1 = CType(sender, C1.Win.C1Input.C1TextBox)
        Dim d As Decimal
        If TypeOf sender1.Value Is String Then
            s = CStr(sender1.Value)
        End If
        ' A blank box clears any earlier error. _saveEdits then stores 0.
        If String.IsNullOrWhiteSpace(s) Then
            Me.ErrorProvider.SetError(CType(sender, System.Windows.Forms.Control), "")
            Exit Sub
        End If

        s = Replace(s, CStr("("), "")
        s = Replace(s, CStr(")"), "")
        s = Replace(s, CStr("-"), "")
        s = Replace(s, CStr("$"), "")


        If Not IsNumeric(s) Then
            Me.ErrorProvider.SetError(CType(sender, System.Windows.Forms.Control), StringTable.GetString(231715))
            Exit Sub
        End If
        If s.Length > 6 Then
            Me.ErrorProvider.SetError(CType(sender, System.Windows.Forms.Control), StringTable.GetString(231715))
            Exit Sub
        End If
        d = CDec(s)
        If d < 0 OrElse d > 99 Then
            Me.ErrorProvider.SetError(CType(sender, System.Windows.Forms.Control), StringTable.GetString(231715))
            Exit Sub
        Else
            Me.ErrorProvider.SetError(CType(sender, System.Windows.Forms.Control), "")
        End If


    End Sub
    ''' <summary>
    ''' Changes only the displayed text. It strips the same characters, and for values from 0 to 99
    ''' applies the "00.00" pattern to the stripped text. Values that fail the numeric or length
    ''' checks are shown as typed.
    ''' </summary>
    Private Sub validate_numeric_format(ByVal sender As System.Object, ByVal e As C1.Win.C1Input.FormatEventArgs) Handles CostTextBox.Formatting, PriceTextBox.Formatting
        Dim s As String
        s = CStr(e.Value)
        Dim d As Decimal
        If String.IsNullOrWhiteSpace(s) Then
            e.Text = ""
            Exit Sub
        End If

        s = Replace(s, CStr("("), "")
        s = Replace(s, CStr(")"), "")
        s = Replace(s, CStr("-"), "")
        s = Replace(s, CStr("$"), "")


        If Not IsNumeric(s) Then
            e.Text = CStr(e.Value)
            Exit Sub
        End If
        If s.Length > 6 Then
            e.Text = CStr(e.Value)
            Exit Sub
        End If
        d = CDec(s)
        ' An out-of-range value sets the error and leaves e.Text as the control already has it.
        If d < 0 OrElse d > 99 Then
            Me.ErrorProvider.SetError(CType(sender, System.Windows.Forms.Control), StringTable.GetString(231715))
            Exit Sub
        End If

        e.Text = Format(s, "00.00")


    End Sub
    ''' <summary>
    ''' Shows phone numbers as ###-#### or (###) ###-####. Seven-digit entries also get phonePrefix
    ''' written into the control's Value, so the area code is saved.
    ''' </summary>
    Private Sub validate_phonefreeutf(ByVal sender As System.Object, ByVal e As C1.Win.C1Input.FormatEventArgs) Handles PhoneTextBox1.Formatting, PhoneTextBox2.Formatting
        Dim s As String
        ' Static, so one flag covers both phone boxes. Assigning .Value below can raise Formatting
        ' again, and this flag stops that nested call.
        Static reentrant As Boolean
        If reentrant Then Exit Sub
        With CType(sender, C1.Win.C1Input.C1TextBox)

            s = CStr(e.Value)
            If String.IsNullOrWhiteSpace(s) Then
                e.Text = ""
                Exit Sub
            End If

            s = Replace(s, CStr("("), "")
            s = Replace(s, CStr(")"), "")
            s = Replace(s, CStr("-"), "")
            s = Replace(s, CStr("."), "")


            If Not IsNumeric(s) Then
                e.Text = CStr(e.Value)
                Exit Sub
            End If
            ' A leading 1 is dropped first. For example, "1-234-555-1234" becomes "2345551234".
            If Strings.Left(s, 1) = "1" Then
                s = Mid(s, 2)
            End If

            If s.Length <> 7 And s.Length <> 10 Then
                e.Text = CStr(e.Value)
                Exit Sub
            End If
            ' For example, with phonePrefix "234", "555.1234" becomes "5551234" and then
            ' "2345551234", which is shown as "(234) 555-1234". With an empty prefix it stays
            ' seven digits and is shown as "555-1234".
            If s.Length = 7 Then
                reentrant = True
                .Value = Me.phonePrefix + s
                s = Me.phonePrefix + s
            End If
            If s.Length = 7 Then
                e.Text = Strings.Left(s, 3) + "-" + Strings.Right(s, 4)
            Else
                e.Text = "(" + Strings.Left(s, 3) + ") " + Mid(s, 4, 3) + "-" + Strings.Right(s, 4)
            End If
            reentrant = False
        End With




    End Sub
    ''' <summary>
    ''' Uses the same stripping and leading-1 rule as the formatter. Only 7 or 10 digits are
    ''' accepted, and a blank box is allowed.
    ''' </summary>
    Private Sub _checkPhoneNumber(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PhoneTextBox1.Validated, PhoneTextBox2.Validated
        Dim s As String = ""
        Dim sender1 As C1.Win.C1Input.C1TextBox
        sender1 = CType(sender, C1.Win.C1Input.C1TextBox)
        If TypeOf sender1.Value Is String Then
            s = CStr(sender1.Value)
        End If
        If String.IsNullOrWhiteSpace(s) Then
            Me.ErrorProvider.SetError(CType(sender, System.Windows.Forms.Control), "")
            Exit Sub
        End If

        s = Replace(s, CStr("("), "")
        s = Replace(s, CStr(")"), "")
        s = Replace(s, CStr("-"), "")
        s = Replace(s, CStr("."), "")


        If Not IsNumeric(s) Then
            Me.ErrorProvider.SetError(CType(sender, System.Windows.Forms.Control), StringTable.GetString(122107))
            Exit Sub
        End If
        If Strings.Left(s, 1) = "1" Then
            s = Mid(s, 2)
        End If

        If s.Length <> 7 And s.Length <> 10 Then
            Me.ErrorProvider.SetError(CType(sender, System.Windows.Forms.Control), StringTable.GetString(122107))
            Exit Sub
        Else
            Me.ErrorProvider.SetError(CType(sender, System.Windows.Forms.Control), "")
        End If

    End Sub
    ''' <summary>
    ''' Adds a form to the shared list only if that same object is not already in it. This prevents
    ''' duplicate notifications.
    ''' </summary>
    Friend Shared Sub RegisterOpenForm(ByVal screen As Dialogs.IPromptHandler)
        Dim found As Boolean = False
        For Each sc As Dialogs.IPromptHandler In ActiveTeacherForms
            If sc Is screen Then
                found = True
                Exit For
            End If
        Next
        If Not found Then
            ActiveTeacherForms.Add(screen)
        End If

    End Sub
    ''' <summary>
    ''' Callers must unregister a closed form, or it will still be notified after later saves.
    ''' </summary>
    Friend Shared Sub UnregisterOpenForm(ByVal screen As Dialogs.IPromptHandler)
        ActiveTeacherForms.Remove(screen)
    End Sub


    ''' <summary>
    ''' Creates the shared cache objects on first use and then copies them into fields. groupLoader
    ''' is taken as it stands and may be Nothing, which _saveEdits allows for.
    ''' </summary>
    Private Sub _loadLookups()
        Dim areaCodes As Catalog2
        If AppContext.AppDatabase.DataCache.typeLoader Is Nothing Then
            AppContext.AppDatabase.DataCache.typeLoader = New ChangeEventArgs(AppContext.AppDatabase.Connection)
        End If
        If AppContext.AppDatabase.DataCache.catalog Is Nothing Then
            AppContext.AppDatabase.DataCache.catalog = New Catalog2(AppContext.AppDatabase.Connection)

        End If
        Me.typeLoader = AppContext.AppDatabase.DataCache.typeLoader
        Me.groupLoader = AppContext.AppDatabase.DataCache.groupLoader
        Me.catalog = AppContext.AppDatabase.DataCache.catalog
        areaCodes = Me.catalog.GetOptionList(DropDownTypes.DropDownMode.AreaCode)

        ' Only the first area code in the list is used as the prefix.
        If areaCodes IsNot Nothing AndAlso areaCodes.Count > 0 Then
            Me.phonePrefix = areaCodes(0).Value
        End If
    End Sub

    ''' <summary>
    ''' Walks the whole control tree recursively. Every control whose Tag is a string gets that text
    ''' as its help string.
    ''' </summary>
    Private Sub _delegateNewHelpString(ByVal c As Control)
        If c Is Nothing Then
            Exit Sub

        End If
        If c.Tag IsNot Nothing AndAlso TypeOf c.Tag Is String Then
            Me.HelpProvider.SetHelpString(c, CStr(c.Tag))
        End If
        For Each child As Control In c.Controls
            _delegateNewHelpString(child)
        Next
    End Sub

    ''' <summary>
    ''' Called during Load and also through ChangeBroadcaster. In read-only mode both save commands
    ''' are disabled, while the Cancel command and Cancel button stay available.
    ''' </summary>
    Public Sub RefreshPermissions() Implements ChangeBroadcaster.ISubscriber.RefreshPermissions
        Me.SaveButton.Enabled = Not AppContext.ReadOnlyMode
        Me.C1CommandSave.Enabled = Not AppContext.ReadOnlyMode

    End Sub

    ''' <summary>
    ''' Configuration rates are divided by 100, so a stored 2500 becomes a rate of 25.
    ''' </summary>
    Private Sub _newTeacher()
        Me._currentTeacher = New Teacher With {
            .ActiveDeleted = Teacher.TeacherStatus.ecActiveTeacher,
            .DateEntered = Today,
            .ScheduleBackColor = Drawing.Color.LightBlue,
            .ScheduleForeColor = Drawing.Color.Black
        }
        If AppContext.Configuration IsNot Nothing Then
            Me._currentTeacher.DefaultBasicRate = CDec(AppContext.Configuration.RateSettings.DefaultBasicRate.Value / 100)
            Me._currentTeacher.IncreasedRate = CDec(AppContext.Configuration.HigherRateSettings.HigherRate.Value / 100)
            If SelectionChecker.IsValid(
            AppContext.Configuration.ProvinceSettings.DefaultProvince.Value, 1) Then
                Me._currentTeacher.Province = AppContext.Configuration.ProvinceSettings.DefaultProvince.Value
            End If

        End If
        Me._teacherLoadedFromSource = True

    End Sub

    ''' <summary>
    ''' Runs on every activation, so returning from any child dialog puts focus back on the first
    ''' name.
    ''' </summary>
    Private Sub Teacher_DataAccessnew_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Me.FirstNameTextBox.Focus()

    End Sub
    ''' <summary>
    ''' The order matters. Lookups set phonePrefix before any phone formatting, the radio slots are
    ''' filled before _showteacher indexes them, and fields are cleared before the teacher's values
    ''' are shown.
    ''' </summary>
    Private Sub Teacher_DataAccess_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.isLoaded = False
        Me._delegateNewHelpString(Me)
        Me._loadLookups()
        If Me._teacherLoadedFromSource Then
            Me._newTeacher()
        Else
            ' When not creating a new teacher, the caller must assign _currentTeacher before the
            ' form loads.
            If Me._currentTeacher Is Nothing Then
                Throw New Exception("programming error 45844519")
            End If
        End If

        Me.initPanelCollection()
        Me._clearAllFields()
        Me._showteacher()
        Me.RefreshPermissions()
        ChangeBroadcaster.Subscribe(Me)
        Me.isLoaded = True
    End Sub

    ''' <summary>
    ''' Matches the Subscribe call in Load, so a closed form no longer receives broadcasts.
    ''' </summary>
    Private Sub TeacherEditForm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ChangeBroadcaster.Unsubscribe(Me)
    End Sub

End Class
