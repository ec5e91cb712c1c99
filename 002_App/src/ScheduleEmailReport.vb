Imports C1.C1PrintDocument

' The day's schedule mailed to the staff: one mail per staff member with an address, the schedule as a PDF.
Friend Class ScheduleEmailReport
    Inherits ContactReport

    Public Schedule As AttendanceStatus
    Public Staff As StaffCollection
    Public Attachment As C1PrintDocument
    Public Status As Integer

    Public Sub LoadRecipients()
        Messages = New ItemCollection
        For Each member As AccessChecker In Staff
            If member.EmailAddress.Trim().Length > 0 Then Messages.Add(New MailItem With {.EmailAddress = member.EmailAddress.Trim()})
        Next
    End Sub

    Public Sub BuildMessages()
        Dim day As Date = CDate(FieldValue(RequestField.ScheduleDate))
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "Schedule " & day.ToString("yyyy-MM-dd") & ".pdf")
        If Attachment IsNot Nothing Then PrintDispatcher.WritePdf(file, Enumerable.Range(1, Attachment.PageCount).Select(Function(p) Attachment.PageAsMetafile(p, True)).ToList(), Attachment.PageSettings.Landscape)
        For Each item As MailItem In Messages
            item.Subject = "Schedule for " & day.ToLongDateString()
            item.Body = "The schedule for " & day.ToLongDateString() & " is attached."
            item.HasAttachment = Attachment IsNot Nothing
            item.AttachmentBuilder = Function(g) file
        Next
    End Sub

    ' Asks whether to send; a yes sets the send bit (2).
    Public Sub ShowReport()
        If MsgBox("Send the schedule to " & Messages.Count & " staff member(s)?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then Status = Status Or 2
    End Sub

    Public Sub SaveLog()
        For Each item As MailItem In Messages
            LogModule.LogMessage("Schedule mail to " & item.EmailAddress & ": " & item.Stage.ToString(), TraceEventType.Information)
        Next
    End Sub
End Class
