' Lets the user browse, filter, add and edit staff accounts in a C1FlexGrid, set each account's
' password and permission flags, and save changes through the database connection. On load the
' form attaches to the application-wide StaffCollection in the data cache, fills the grid and
' subscribes to ChangeBroadcaster; each data row keeps its AccessChecker in UserData. Selecting a
' row makes that member m_currentUser and shows its permission checkboxes. Leaving a cell writes
' the checkboxes back into Rights, then copies and saves the old cell through
' ValidateAndSaveCellData. m_bIsFormLoaded stays false while the grid is being refilled, so the
' fill itself triggers no saves.
Imports C1.Win.C1FlexGrid

Public Class StaffListForm
    Implements ChangeBroadcaster.ISubscriber

    ''' <summary>
    ''' Set in Load and cleared in Closed, so it refers to this form only while it is open.
    ''' </summary>
    Friend Shared ActiveInstance As StaffListForm
    ''' <summary>
    ''' The same object as DataCache.StaffList, so members added here with AddNew are visible to
    ''' every other user of that cache.
    ''' </summary>
    Private m_rsSecurity As StaffCollection
    ''' <summary>
    ''' While False, ValidateAndSaveCellData and the filter handler return at once;
    ''' LoadStaffListGridWithFilteredStaffInfoSelected clears it during a refill and sets it again
    ''' afterwards.
    ''' </summary>
    Private m_bIsFormLoaded As Boolean = False
    ''' <summary>
    ''' The member of the selected row, or Nothing when no data row is selected; password and
    ''' permission edits apply to it.
    ''' </summary>
    Private m_currentUser As AccessChecker = Nothing

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Close()
    End Sub

    Private Sub RadioSecurityFilterClick(sender As Object, e As EventArgs) Handles InactiveOption.Click, ActiveOption.Click
        'set both radio buttons by going thru controls collection

        If Not (m_bIsFormLoaded) Then _
            Exit Sub

        ' Every control in FilterGroup goes back to regular weight, so only the clicked option
        ' ends up bold.
        For Each ctl As Windows.Forms.Control In FilterGroup.Controls
            ctl.Font = New Font(ctl.Font, FontStyle.Regular)
        Next
        With CType(sender, Windows.Forms.RadioButton)
            .Font = New Font(.Font, FontStyle.Bold)
        End With

        LoadStaffListGridWithFilteredStaffInfoSelected()
    End Sub

    Private Sub ButtonSetPassword_Click(sender As Object, e As EventArgs) Handles SetPasswordButton.Click
        ChangePasswordIfValid()
    End Sub

    ''' <summary>
    ''' A new row gets a fresh AccessChecker that becomes the current member, is marked in the
    ''' column mapped to IsActive, and stays green until a successful save in
    ''' ValidateAndSaveCellData turns it white.
    ''' </summary>
    Private Sub StaffGrid_AfterAddRow(sender As Object, e As RowColEventArgs) Handles StaffGrid.AfterAddRow
        Dim rowWithNewStaffMember As C1.Win.C1FlexGrid.Row = StaffGrid.Rows(e.Row)
        Dim staffUserMember As New AccessChecker
        m_currentUser = staffUserMember
        rowWithNewStaffMember.UserData = staffUserMember
        rowWithNewStaffMember.Item(StringTable.GetString(227465)) = True
        rowWithNewStaffMember.StyleNew.BackColor = Color.LightGreen
    End Sub

    Private Sub StaffGrid_SetupEditor(sender As Object, e As RowColEventArgs) Handles StaffGrid.SetupEditor
        RestrictCellDataLength(e.Row, e.Col)
    End Sub

    Private Sub StaffGrid_AfterEdit(sender As Object, e As RowColEventArgs) Handles StaffGrid.AfterEdit
        ValidateAndSaveCellData(e.Row, e.Col)
    End Sub
    ''' <summary>
    ''' Runs before the selection moves, while m_currentUser still holds the member being left, so
    ''' the checkbox states land on that member before RowColChange replaces it.
    ''' </summary>
    Private Sub StaffGrid_BeforeRowColChange(sender As Object, e As RangeEventArgs) Handles StaffGrid.BeforeRowColChange
        If (m_currentUser Is Nothing) Then
            Exit Sub
        End If

        LoadStaffPrivilegeDBFromCheckBoxFields()

        ' OldRange is the cell being left, so its value is saved even though the selection has
        ' already been requested elsewhere.
        ValidateAndSaveCellData(e.OldRange.r1, e.OldRange.c1)
    End Sub
    Private Sub StaffGrid_MouseDown(sender As Object, e As MouseEventArgs) Handles StaffGrid.MouseDown
        Dim thisRow As Integer = StaffGrid.MouseRow
        Dim thisColumn As Integer = StaffGrid.MouseCol

        ' A click on row 0 or outside any row clears the selection, which empties the security
        ' panel through RowColChange.
        If (thisRow <= 0) Then
            StaffGrid.Row = -1
        End If

        If (Not (e.Button = Windows.Forms.MouseButtons.Right)) Then
            Exit Sub
        End If

        ' A right click with MouseRow 0 or more moves the selection to the cell under the pointer.
        If (thisRow < 0) Then Exit Sub

        StaffGrid.Row = thisRow
        StaffGrid.Col = thisColumn
    End Sub

    Private Sub StaffGrid_Validate(sender As Object, e As RowColEventArgs) Handles StaffGrid.BeforeEdit

    End Sub

    Private Sub ResetSelectedStaffMember_ProcessRWC(sender As Object, e As EventArgs) Handles StaffGrid.RowColChange
        m_currentUser = Nothing

        With StaffGrid
            ' Row 0 is the fixed header row that a refill keeps. TryCast yields Nothing for rows
            ' whose UserData is not an AccessChecker.
            If (.Row <= 0) Then
                m_currentUser = Nothing
            Else
                m_currentUser = TryCast(.Rows(.Row).UserData, AccessChecker)
            End If
        End With

        LoadOneStaffMemberInfoTextBoxes()
    End Sub

    ''' <summary>
    ''' Runs before the edited text is committed; setting e.Cancel keeps the editor open with the
    ''' rejected value.
    ''' </summary>
    Private Sub StaffGrid_ValidateEdit(sender As Object, e As ValidateEditEventArgs) Handles StaffGrid.ValidateEdit
        With StaffGrid
            If (.Row <= 0) Then
                Exit Sub
            End If

            m_currentUser = TryCast(.Rows(.Row).UserData, AccessChecker)
            If (m_currentUser Is Nothing) Then
                Exit Sub
            End If

            Dim thisColumn As Integer = e.Col
            If (thisColumn = .Cols(StringTable.GetString(227478)).Index) Then
                Dim editorText As String = .Editor.Text.Trim

                .Editor.Text = .Editor.Text.Trim
                ' Empty text skips the check. Passing the member's own StaffId lets it keep its
                ' current name without tripping IsNameAvailable.
                If (String.IsNullOrEmpty(editorText)) Then Exit Sub

                If (AccessChecker.IsNameAvailable(editorText, m_currentUser.StaffId, AppContext.AppDatabase.Connection) = False) Then
                    Dim boxresult As MsgBoxResult = MsgBox(StringTable.GetString(227491), MsgBoxStyle.Critical, StringTable.GetString(227558))
                    e.Cancel = True
                End If
            ElseIf (thisColumn = .Cols(StringTable.GetString(92583)).Index) Then
                Dim editorText As String = .Editor.Text

                .Editor.Text = .Editor.Text.Trim
                ' Empty text is accepted without the MatchesPattern check.
                If (String.IsNullOrEmpty(editorText)) Then Exit Sub

                If (CommonHelpers.MatchesPattern(editorText) = False) Then
                    Dim boxresult As MsgBoxResult = MsgBox(StringTable.GetString(227589), MsgBoxStyle.Critical, "")
                    e.Cancel = True
                End If
            End If
        End With

    End Sub


    ''' <summary>
    ''' Column 0 and the column mapped to IsActive return before the editor is cast to TextBox; the
    ''' three text columns listed below are limited to 15 characters.
    ''' </summary>
    Private Sub RestrictCellDataLength(iRow As Integer, iCol As Integer)
        If (iCol <= 0) Then Exit Sub
        If (iCol = StaffGrid.Cols(StringTable.GetString(227465)).Index) Then Exit Sub

        Dim oBox As TextBox = CType(StaffGrid.Editor, TextBox)

        If (oBox Is Nothing = False) Then
            Select Case iCol
                Case StaffGrid.Cols(StringTable.GetString(227478)).Index
                    oBox.MaxLength = 15
                Case StaffGrid.Cols(StringTable.GetString(14668)).Index
                    oBox.MaxLength = 15
                Case StaffGrid.Cols(StringTable.GetString(14679)).Index
                    oBox.MaxLength = 15
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Copies one cell into the matching AccessChecker property only when the cell holds the
    ''' expected type. For example, a cleared cell whose Data is Nothing leaves both the property
    ''' and bWasRecordChanged unchanged, so nothing is saved.
    ''' </summary>
    Private Sub ValidateAndSaveCellData(iRow As Integer, iCol As Integer)
        If (m_bIsFormLoaded = False) Then
            Exit Sub
        End If

        With StaffGrid
            Dim bWasRecordChanged As Boolean = False

            Dim thisStaffMember As AccessChecker = TryCast(.Rows(iRow).UserData, AccessChecker)

            If (thisStaffMember Is Nothing) Then
                Exit Sub
            End If

            Dim r As C1.Win.C1FlexGrid.CellRange = .GetCellRange(iRow, iCol)
            Select Case iCol
                Case .Cols(StringTable.GetString(14679)).Index
                    If (TypeOf (r.Data) Is String) = True Then thisStaffMember.LastName = r.Data.ToString : bWasRecordChanged = True
                Case .Cols(StringTable.GetString(14668)).Index
                    If (TypeOf (r.Data) Is String) = True Then thisStaffMember.FirstName = r.Data.ToString : bWasRecordChanged = True
                Case .Cols(StringTable.GetString(227478)).Index
                    If (TypeOf (r.Data) Is String) = True Then thisStaffMember.UserName = r.Data.ToString : bWasRecordChanged = True
                Case .Cols(StringTable.GetString(227465)).Index
                    If (TypeOf (r.Data) Is Boolean) = True Then thisStaffMember.IsActive = CBool(r.Data) : bWasRecordChanged = True
                Case .Cols(StringTable.GetString(92583)).Index
                    If (TypeOf (r.Data) Is String) = True Then thisStaffMember.EmailAddress = CStr(r.Data) : bWasRecordChanged = True
                Case .Cols(StringTable.GetString(227634)).Index
                    If (TypeOf (r.Data) Is String) = True Then thisStaffMember.Notation = CStr(r.Data) : bWasRecordChanged = True
            End Select

            Dim bWasRecordDeleted As Boolean = False
            Dim bWasRecordToBeAdded As Boolean = False

            ' A new member that IsComplete rejects is treated as deleted: it is neither saved nor
            ' added to the shared collection, and its row stays green.
            If (CType(thisStaffMember, IEditable(Of AccessChecker)).IsNew And Not AccessChecker.IsComplete(thisStaffMember)) Then
                bWasRecordDeleted = True
            End If

            If (CType(thisStaffMember, IEditable(Of AccessChecker)).IsNew And Not (bWasRecordDeleted)) Then
                bWasRecordToBeAdded = True
            End If

            Dim thisRow As C1.Win.C1FlexGrid.Row = .Rows(iRow)

            ' On an exception the message box is shown and the method returns, so the row keeps
            ' its colour and a new member is not added to m_rsSecurity.
            If (bWasRecordChanged And Not (bWasRecordDeleted)) Then

                Try
                    thisStaffMember.SaveToStaffRS(AppContext.AppDatabase.Connection)
                    thisRow.StyleNew.BackColor = Color.White
                Catch ex As Exception
                    Dim boxresult As MsgBoxResult = MsgBox(StringTable.GetString(41210), MsgBoxStyle.Critical, StringTable.GetString(1743))
                    Exit Sub
                End Try

                ' A new member joins the shared collection only after its first successful save;
                ' its row is then rewritten from the saved object.
                If (bWasRecordToBeAdded) Then
                    m_rsSecurity.AddNew(thisStaffMember)
                    SetThisStaffMemberRowValues(thisStaffMember, thisRow)
                End If

            End If

        End With

    End Sub

    ''' <summary>
    ''' Rows.Count = 1 drops every data row and keeps only the header. With neither option checked,
    ''' both active and inactive members are listed. Members whose Rights equal Deleted are always
    ''' skipped.
    ''' </summary>
    Private Sub LoadStaffListGridWithFilteredStaffInfoSelected()
        Dim ActiveOrInactiveStaffCount As Integer = 0

        m_bIsFormLoaded = False

        Dim oC1GridStaff As C1.Win.C1FlexGrid.C1FlexGrid = StaffGrid

        With oC1GridStaff
            .Redraw = False
            .Rows.Count = 1

            Dim newRow As C1.Win.C1FlexGrid.Row = Nothing
            For Each sm As AccessChecker In m_rsSecurity

                If (ActiveOption.Checked = True) Then
                    If (sm.IsActive = False) Then
                        Continue For
                    End If
                ElseIf (InactiveOption.Checked = True) Then
                    If (sm.IsActive = True) Then
                        Continue For
                    End If
                End If

                If (sm.Rights = AccessChecker.AccessRight.Deleted) Then Continue For

                newRow = .Rows.Add()

                SetThisStaffMemberRowValues(sm, newRow)

                ActiveOrInactiveStaffCount += 1
            Next
            ' New rows can be added only when AppContext.RememberUser is False.
            .AllowAddNew = True And Not AppContext.RememberUser

            .Redraw = True

            ' Clearing the selection makes RowColChange reset m_currentUser, so the security panel
            ' is hidden after every refill.
            .Row = -1
        End With

        ' The count covers only the rows that passed the filter, not the whole collection.
        StaffCountLabel.Text = StringTable.GetString(227653) & ActiveOrInactiveStaffCount

        m_bIsFormLoaded = True
    End Sub

    ''' <summary>
    ''' The column mapped to IsActive is written only when IsActive is True; otherwise the cell
    ''' keeps whatever it already held.
    ''' </summary>
    Private Sub SetThisStaffMemberRowValues(ByVal thisStaffMember As AccessChecker, selectedRow As C1.Win.C1FlexGrid.Row)
        If ((thisStaffMember Is Nothing) = True) Then Exit Sub

        With thisStaffMember
            selectedRow.Item(StringTable.GetString(227478)) = .UserName
            selectedRow.Item(StringTable.GetString(14668)) = .FirstName
            selectedRow.Item(StringTable.GetString(14679)) = .LastName
            selectedRow.Item(StringTable.GetString(92583)) = .EmailAddress
            selectedRow.Item(StringTable.GetString(227634)) = .Notation
            If (.IsActive) Then selectedRow.Item(StringTable.GetString(227465)) = True
            selectedRow.UserData = thisStaffMember
        End With
    End Sub

    ''' <summary>
    ''' Each checkbox is checked only when every bit of its flag is set in Rights. The name label
    ''' falls back to a fixed string when DisplayName is empty.
    ''' </summary>
    Private Sub LoadOneStaffMemberInfoTextBoxes()
        Me.SecurityGroup.Visible = False

        If ((m_currentUser Is Nothing) = True) Then Exit Sub

        Me.SecurityGroup.Visible = True

        Dim staffName As String = m_currentUser.DisplayName
        If (String.IsNullOrEmpty(staffName)) Then staffName = StringTable.GetString(227938)

        Me.StaffNameLabel.Text = staffName & StringTable.GetString(227965)
        Me.PasswordBox.Text = ""
        Me.ConfirmPasswordBox.Text = ""

        With m_currentUser
            Me.ViewModifyBigFinancialCheck.Checked = ((.Rights And AccessChecker.AccessRight.ViewModifyFinance) = AccessChecker.AccessRight.ViewModifyFinance)
            Me.ModifyScheduleCheck.Checked = ((.Rights And AccessChecker.AccessRight.ModifySchedule) = AccessChecker.AccessRight.ModifySchedule)
            Me.ModifySchoolStructureCheck.Checked = ((.Rights And AccessChecker.AccessRight.ModifySchoolStructure) = AccessChecker.AccessRight.ModifySchoolStructure)
            Me.ViewModifyDailyFinancialCheck.Checked = ((.Rights And AccessChecker.AccessRight.ViewModifyDailyFinancialData) = AccessChecker.AccessRight.ViewModifyDailyFinancialData)
        End With

    End Sub

    ''' <summary>
    ''' The password must be at least 4 characters, and String.Compare must find the confirmation
    ''' equal (case-sensitive). Only then is it stored on the member and passed to the normal cell
    ''' save path, using column 1 of the selected row.
    ''' </summary>
    Private Sub ChangePasswordIfValid()
        If (m_currentUser Is Nothing) Then Exit Sub

        Dim PasswordAsSet As String = PasswordBox.Text
        Dim PasswordAsConfirmed As String = ConfirmPasswordBox.Text

        If (PasswordAsSet Is Nothing OrElse PasswordAsSet.Length < 4) Then
            Dim boxresult0 As MsgBoxResult = MsgBox(StringTable.GetString(227694), MsgBoxStyle.Critical, StringTable.GetString(227801))
            Exit Sub
        End If

        If (String.Compare(PasswordAsSet, PasswordAsConfirmed) <> 0) Then
            Dim boxresult1 As MsgBoxResult = MsgBox(StringTable.GetString(227838), MsgBoxStyle.Critical, StringTable.GetString(227887))
            Exit Sub
        End If

        m_currentUser.Password = PasswordAsSet
        ValidateAndSaveCellData(StaffGrid.Row, 1)
    End Sub

    ''' <summary>
    ''' Rights is rebuilt from Basic, so any bit not represented by a checkbox is dropped. For
    ''' example, with only ModifySchedule checked, Rights becomes Basic Or ModifySchedule.
    ''' </summary>
    Private Sub LoadStaffPrivilegeDBFromCheckBoxFields()
        'this routine will save the security options checkbox fields into the Rights field bitString
        If ((m_currentUser Is Nothing) = True) Then Exit Sub

        With m_currentUser
            .Rights = AccessChecker.AccessRight.Basic
            If ((ViewModifyBigFinancialCheck.Checked) = True) Then
                .Rights = .Rights Or AccessChecker.AccessRight.ViewModifyFinance
            End If

            If ((ModifyScheduleCheck.Checked) = True) Then
                .Rights = .Rights Or AccessChecker.AccessRight.ModifySchedule
            End If

            If ((ModifySchoolStructureCheck.Checked) = True) Then
                .Rights = .Rights Or AccessChecker.AccessRight.ModifySchoolStructure
            End If

            If ((ViewModifyDailyFinancialCheck.Checked) = True) Then
                .Rights = .Rights Or AccessChecker.AccessRight.ViewModifyDailyFinancialData
            End If
        End With

    End Sub

    Private Sub InitGlobalStaffListOrCreateANewOne()
        'The staff list is shared for the entire duration of the application.
        'If it exists already, this routine links to it and if it doesn't
        'it creates a new instance of the staff list class for use during runtime

        If (AppContext.AppDatabase.DataCache.StaffList Is Nothing) = True Then
            ' The collection is built from the connection at most once while the cache holds it;
            ' later opens of the form reuse it.
            AppContext.AppDatabase.DataCache.StaffList = New StaffCollection(AppContext.AppDatabase.Connection)
        End If

        m_rsSecurity = AppContext.AppDatabase.DataCache.StaffList      'local identifier for clarity of code
    End Sub

#Region " Called By BoldMethod "
    ''' <summary>
    ''' Wired by WireHelpHandlers as the leave handler; it clears the help text.
    ''' </summary>
    Private Sub ListBoxStaffNameMouseEnterAndLeave(sender As Object, e As EventArgs)
        HelpMessageBox.Text = ""
    End Sub

    ''' <summary>
    ''' Wired as the enter handler; it shows the hovered control's Tag, normalized and with its
    ''' marked text highlighted.
    ''' </summary>
    Private Sub ListBoxStaffNameMouseEnterAndLeaveMakeBold(sender As Object, e As EventArgs)
        Dim thisLookAndFeelControl As Windows.Forms.Control = CType(sender, Windows.Forms.Control)

        HelpMessageBox.Text = ControlHelpers.NormalizeText(thisLookAndFeelControl.Tag)
        ControlHelpers.HighlightMarkedText(HelpMessageBox)
    End Sub
#End Region
    ''' <summary>
    ''' Called once from Load after the grid is filled, and by ChangeBroadcaster for subscribers.
    ''' </summary>
    Public Sub RefreshPermissions() Implements ChangeBroadcaster.ISubscriber.RefreshPermissions

    End Sub

    ''' <summary>
    ''' Sets the flag again on each activation, which also runs after the flag was set by a refill.
    ''' </summary>
    Private Sub frmSecurity_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        m_bIsFormLoaded = True
    End Sub

    ''' <summary>
    ''' Closing runs before Closed, so the window state is saved while the form still exists.
    ''' </summary>
    Private Sub frmSecurity_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Dim ThisForm As Form = Me

        WindowPersistence.SaveWindowState(ThisForm)
    End Sub


    Private Sub frmSecurity_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        ' Clearing the shared reference and unsubscribing keep the broadcaster and other code from
        ' reaching a closed form.
        ActiveInstance = Nothing
        ChangeBroadcaster.Unsubscribe(Me)
    End Sub

    Private Sub frmSecurity_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' When any row holds a new or modified member, the close goes ahead only if the user
        ' answers Yes.
        If (DidWeProcessingClickOutsideOfFormInvolvingPSL() = True) Then

            If (DidUserSayCancelToProcessingClickInsideTheApplication() = False) Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The first new or modified member found becomes the selected row, so the user sees which
    ''' record is pending before answering.
    ''' </summary>
    Private Function DidWeProcessingClickOutsideOfFormInvolvingPSL() As Boolean
        Dim sm As AccessChecker

        For Each thisRow As C1.Win.C1FlexGrid.Row In StaffGrid.Rows
            If Not (TypeOf thisRow.UserData Is AccessChecker) Then Continue For

            sm = CType(thisRow.UserData, AccessChecker)
            If (CType(sm, IEditable(Of AccessChecker)).IsNew = True) OrElse (CType(sm, IEditable(Of AccessChecker)).IsModified = True) Then
                StaffGrid.Row = thisRow.Index
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Yes returns True, and the close continues; No returns False, and FormClosing cancels the
    ''' close.
    ''' </summary>
    Private Function DidUserSayCancelToProcessingClickInsideTheApplication() As Boolean
        Select Case MsgBox(StringTable.GetString(227978), MsgBoxStyle.YesNo, StringTable.GetString(228360))
            Case MsgBoxResult.No
                Return False
            Case MsgBoxResult.Yes
                Return True
        End Select
    End Function

    Private Sub frmSecurity_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' While a cell editor is open, Escape is left to the grid and does not close the form.
        If Not (StaffGrid.Editor Is Nothing) Then Exit Sub

        If e.KeyCode = Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmSecurity_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress

    End Sub

    ''' <summary>
    ''' Order matters here: the staff list must be attached before the grid fill reads m_rsSecurity,
    ''' and the subscription follows the first fill.
    ''' </summary>
    Private Sub frmSecurity_Load(sender As Object, e As EventArgs) Handles Me.Load
        ActiveInstance = Me

        ControlHelpers.WireHelpHandlers(Me, HelpSource, AddressOf ListBoxStaffNameMouseEnterAndLeaveMakeBold, AddressOf ListBoxStaffNameMouseEnterAndLeave)
        WindowPersistence.RestoreWindowState(Me)

        InitGlobalStaffListOrCreateANewOne()

        LoadStaffListGridWithFilteredStaffInfoSelected()
        RefreshPermissions()
        ChangeBroadcaster.Subscribe(Me)
    End Sub
End Class
