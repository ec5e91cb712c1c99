' The sending side of a mailing: the server and sender the program's mail settings name.
Partial Public Class ScheduleRecord
    Public SmtpHost As String = ""
    Public SmtpPort As Integer
    Public UserName As String = ""
    Public Password As String = ""
    Public EnableSsl As Boolean
    Public SenderName As String = ""
    Public SenderAddress As String = ""

    Public Sub New(ByVal mailSettings As Object)
        If mailSettings Is Nothing Then Exit Sub
        SmtpHost = mailSettings.SmtpServer.Value
        SmtpPort = mailSettings.Port.Value
        UserName = mailSettings.UserName.Value
        Password = mailSettings.Password.Value
        EnableSsl = mailSettings.IsApproved.Value
        SenderName = mailSettings.SenderName.Value
        SenderAddress = mailSettings.EmailAddress.Value
    End Sub
End Class
