''' <summary>
''' Runs a login dialog against the data file held in _account. On load it sets help strings from
''' control tags, clears the fields and restores the last user ID and checkbox state, which are
''' saved again on closing. The login button calls Permissions.Login: after more than three failures
''' the dialog closes with Abort. On success it either closes with OK or, when a password was typed
''' and Permissions.CanNotChangePassword returns a message, swaps in the password-change group. The
''' set-password button validates and saves a new password, putting the old one back on any failure.
''' </summary>
Public Class LoginForm
    Friend _account As DataFile = Nothing
    ''' <summary>
    ''' Counts failed attempts across clicks and is never reset, so failures one to three show a
    ''' retry message and the fourth aborts the dialog.
    ''' </summary>
    Dim SignInCntr As Integer = 0
    Friend _loadedUser As Permissions
    Dim AllReadyTriere As Boolean

    Private Sub GrpLogin()

        Dim USERID As String = TextBoxUserId.Text
        Dim Password As String = TextBoxPassword.Text

        ' Only a zero-length user ID is rejected here; a whitespace-only ID still goes to Login.
        If USERID.Length <= 0 Then
            MsgBox("No User Name have been entered.")
            Exit Sub
        End If

        Try
            ' An exception from Login leaves _loadedUser as Nothing, so it counts toward the
            ' attempt limit just like a wrong password.
            _loadedUser = Permissions.Login(TextBoxUserId.Text, TextBoxPassword.Text, _account.DBName, False)
        Catch ex As Exception
            MsgBox("An error has occurred.", MsgBoxStyle.Critical, "Failure")
            _loadedUser = Nothing
        End Try


        If _loadedUser Is Nothing Then
            SignInCntr += 1
            If SignInCntr > 3 Then
                Me.DialogResult = System.Windows.Forms.DialogResult.Abort
                Me.Close()
            Else
                MsgBox("Incorrect User Name or Password, please Re-Try.")
                TextBoxPassword.Focus()
            End If
        Else

            AppContext.RememberUser = CheckBoxReadOnly.Checked
            Dim CanNot As String = Permissions.CanNotChangePassword(_loadedUser)
            ' Both conditions are needed to switch to the password-change group; an empty password
            ' or an empty or missing message closes the dialog with OK.
            If Password <> "" And (CanNot IsNot Nothing AndAlso CanNot.Length > 0) Then

                MsgBox("Warning!, cannot change Password" + CanNot, MsgBoxStyle.Information, "Warning")
                GrpPasswordChange()
            Else
                CloseDialogOK()
            End If
        End If
    End Sub

    Private Sub CloseDialogOK()
        ' Returning OK only when a user is loaded lets callers rely on _loadedUser after an OK
        ' result.
        If _loadedUser Is Nothing Then Exit Sub
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub GrpPasswordChange()

        If _loadedUser Is Nothing Then Exit Sub

        GroupBoxPasswordChange.Visible = True
        GroupBoxPasswordChange.Text = "Password change: " & _loadedUser.UserID
        GroupBoxLogIn.Visible = False

        ' Places the change group exactly where the hidden login group was.
        GroupBoxPasswordChange.Location = GroupBoxLogIn.Location

        TextBoxNewPassword1.Text = ""
        TextBoxNewPassword2.Text = ""
        TextBoxNewPassword1.Focus()
    End Sub


    Private Sub ChngPasswordStep1()
        If _loadedUser Is Nothing Then Exit Sub

        Dim NewPassw1 As String = TextBoxNewPassword1.Text
        Dim NewPassw2 As String = TextBoxNewPassword2.Text

        If NewPassw1 <> NewPassw2 Then
            MsgBox("Incorrect Passwords entered. Please Re-Try.", MsgBoxStyle.Critical, "Failure")

        Else
            ' The new password is assigned before validation because CanNotChangePassword checks
            ' the user object. OldPassword lets the rejection and save-error paths restore it.
            Dim OldPassword As String = _loadedUser.Password
            _loadedUser.Password = NewPassw1
            Dim ErrMsg As String = Permissions.CanNotChangePassword(_loadedUser)
            If ErrMsg Is Nothing OrElse ErrMsg.Length <= 0 Then
                Try
                    _loadedUser.ChangePassword(_account.DBName)
                    MsgBox("Password changed.", MsgBoxStyle.Information, "Password")
                Catch ex As Exception
                    MsgBox("An error has occurred.", MsgBoxStyle.Critical, "Failure")
                    _loadedUser.Password = OldPassword
                    Exit Sub
                End Try
                ' Reached only after ChangePassword succeeds, because the Catch block exits first.
                CloseDialogOK()
            Else
                MsgBox(ErrMsg, MsgBoxStyle.Information, "Password change")
                _loadedUser.Password = OldPassword
            End If
        End If
    End Sub


    ''' <summary>
    ''' Walks the whole control tree depth-first and registers each String Tag as that control's
    ''' help text.
    ''' </summary>
    Private Sub SetHelpStringRec(ByVal c As Control)
        If c Is Nothing Then Exit Sub
        If c.Tag IsNot Nothing AndAlso TypeOf c.Tag Is String Then
            HelpProvider1.SetHelpString(c, CStr(c.Tag))
        End If
        For Each cc As Control In c.Controls
            SetHelpStringRec(cc)
        Next
    End Sub

    Private Sub SetToolTips()
        Dim Str As String
        ' Restores values written by the Closing handler; an empty stored ID leaves the field
        ' cleared.
        Str = TryCast(WindowPersistence.LoadSetting(Me.Name, "TxbUserID"), String)
        If Not Str Is Nothing AndAlso Str.Length > 0 Then
            TextBoxUserId.Text = Str
        End If
        Dim Bool As Boolean
        Bool = CBool(WindowPersistence.LoadSetting(Me.Name, "ChkBxReadOnly"))
        CheckBoxReadOnly.Checked = Bool
    End Sub

    Private Sub ClearData()
        TextBoxUserId.Text = ""
        TextBoxPassword.Text = ""
        CheckBoxReadOnly.Checked = False
    End Sub

    Private Sub DialogNew_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        TextBoxPassword.Focus()
    End Sub


    Private Sub DialogNew_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        ' A whitespace-only ID counts as empty here, so focus goes to the user ID box instead of
        ' the password.
        If String.IsNullOrWhiteSpace(TextBoxUserId.Text) OrElse TextBoxUserId.Text.Length <= 0 Then
            TextBoxUserId.Focus()
        Else
            TextBoxPassword.Focus()
        End If
    End Sub

    Private Sub LoginForm_FormLoading(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Everything below reads from _account, so the form cannot load until a data file has been
        ' assigned.
        If _account Is Nothing Then
            Throw New Exception("No data file has been assigned.")
        End If

        SetHelpStringRec(Me)
        ClearData()
        Me.Text = _account.HeaderText
        LabelDbPath.Text = _account.FileSpec
        SetToolTips()
        TextBoxPassword.Focus()
    End Sub


    Private Sub ButtonLogIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLogIn.Click
        GrpLogin()
    End Sub

    Private Sub ButtonSetPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSetPassword.Click
        ChngPasswordStep1()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub LoginForm_FormClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Runs for every close, whether the result is OK, Cancel or Abort, so the next load
        ' pre-fills the last ID and checkbox state.
        WindowPersistence.SaveSetting(Me.Name, "TxbUserID", TextBoxUserId.Text)
        WindowPersistence.SaveSetting(Me.Name, "ChkBxReadOnly", CheckBoxReadOnly.Checked)
    End Sub

End Class
