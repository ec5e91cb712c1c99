''' <summary>
''' Collects a date, notes and a message type and turns them into a new ChapterItem in NewMessage.
''' The caller must set _sender before the form loads, because Load disables OK when it is Nothing
''' and the save copies its Id. OK runs validation, fills NewMessage, sets DialogResult to OK and
''' closes. Cancel clears NewMessage and closes without setting DialogResult.
''' </summary>
Public Class CorrespondenceForm

    Friend _sender As AppSettings
    Friend NewMessage As ChapterItem
    Private _closeOnActivate As Boolean = False

    Private Sub btnCancel_Click_(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' Clearing NewMessage means a caller that reads it after Cancel gets Nothing rather than
        ' an item from an earlier OK.
        NewMessage = Nothing
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonOk.Click

        SaveMessageCall()
    End Sub

    ''' <summary>
    ''' KeyPreview lets the form see keys first. Digits typed into the notes box are left to the
    ''' notes box and do not change the caller type.
    ''' </summary>
    Private Sub AddMessageCall_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If TextBoxNotes.Focused Then Exit Sub
        Select Case e.KeyChar
            Case "1"c
                ListBoxMessageType.SelectedIndex = 0
            Case "2"c
                ListBoxMessageType.SelectedIndex = 1
            Case "3"c
                ListBoxMessageType.SelectedIndex = 2
        End Select
    End Sub

    Private Sub SaveMessageCall()

        ' Nothing is built and the form stays open when validation fails.
        If Not IsInputValid() Then Exit Sub

        NewMessage = New ChapterItem
        NewMessage.OwnerId = _sender.Id
        NewMessage.Notes = TextBoxNotes.Text
        NewMessage.CorrespondenceDate = CDate(DateEditCorrespondenceDate.Value)
        ' The date is moved forward by the current hour and minute, so a date at midnight becomes
        ' that date at 14:25 if saved at 14:25.
        NewMessage.CorrespondenceDate = DateAdd(DateInterval.Hour, Now.Hour, NewMessage.CorrespondenceDate)
        NewMessage.CorrespondenceDate = DateAdd(DateInterval.Minute, Now.Minute, NewMessage.CorrespondenceDate)
        NewMessage.CorrespondenceDate.AddMinutes(Now.Minute)
        ' Selected index 0, 1 or 2 maps to MessageKind value 1, 2 or 3.
        NewMessage.MessageType = CType(ListBoxMessageType.SelectedIndex + 1, ChapterItem.MessageKind)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Function IsInputValid() As Boolean

        ' A value that is not a DateTime, such as Nothing, is rejected before CDate could fail on
        ' it.
        If Not TypeOf DateEditCorrespondenceDate.Value Is DateTime Then
            MsgBox("Correspondence Date must be in date format", MsgBoxStyle.Critical, "Error")
            Return False
        Else
            With CDate(DateEditCorrespondenceDate.Value)
                ' Years 2001 to 2050 inclusive are accepted.
                If .Year < 2001 Or .Year > 2050 Then
                    MsgBox("Correspondence Date must be in date format", MsgBoxStyle.Critical, "Error")
                    Return False
                End If
            End With
        End If

        If ListBoxMessageType.SelectedIndex < 0 Or _
        ListBoxMessageType.SelectedIndex > 2 Then
            MsgBox("Please select a Caller Type", MsgBoxStyle.Critical, "Error")
            Return False
        End If

        Return True
    End Function

    Private Sub AddMessage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Only closes if _closeOnActivate is True, and it starts as False.
        If _closeOnActivate Then Me.Close()
    End Sub

    Private Sub AddMessage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        DateEditCorrespondenceDate.Value = Today
        If _sender Is Nothing Then
            MsgBox("Cannot create new message call because program is not fully synchronised with window", _
            MsgBoxStyle.Critical, "Error")
            ButtonOk.Enabled = False
        End If

    End Sub
End Class
