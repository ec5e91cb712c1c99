' Defines a contact report over phone-call records. The constructor sets its caption, subtitle,
' flags and print, export and email options. ExportPdf writes the print document held in a
' record's Tag to a PDF file in the temp folder. CollectReminders builds a reminder collection
' from records that are not confirmed. Both methods read the report date field through CDate, so
' that field must hold a date before either runs. Items comes from the base classes' BuildGroups
' or LoadFromReport.
Imports System.IO
Imports C1.C1PrintDocument

Public Class ContactReport
    Inherits GroupedReportBase

    Public Sub New()
        Settings = Platform.ReportSettings.ReportDate
        Caption = EmbeddedStrings.ReadString(77229)
        Me(Platform.ReportField.Subtitle) = EmbeddedStrings.ReadString(77306)
        DefaultStatus = Platform.Attributes.None
        Flags = Platform.ReportFlags.Dates Or Platform.ReportFlags.People Or Platform.ReportFlags.Email Or Platform.ReportFlags.Telephone Or Platform.ReportFlags.Print Or Platform.ReportFlags.Preview
        ReportTitle = EmbeddedStrings.ReadString(77229)
        ' PrintFlags is the same set as Flags except that Email is left out.
        PrintFlags = Platform.ReportFlags.Dates Or Platform.ReportFlags.People Or Platform.ReportFlags.Telephone Or Platform.ReportFlags.Print Or Platform.ReportFlags.Preview
        Options = Platform.ReportOptions.AllowPrint Or Platform.ReportOptions.AllowExport Or Platform.ReportOptions.AllowEmail
    End Sub

    Friend Overrides Function GetCustomData() As Object
        Return Nothing
    End Function

    Public Overrides Sub Prepare()
    End Sub

    Public Overrides Sub Release()
    End Sub

    Public Overrides Function ExportPdf(ByVal contact As IContact) As String
        ' A contact that is not a PhoneCallRecord, or has no C1PrintDocument in its Tag, yields an
        ' empty string rather than an error, so callers must test for an empty result.
        If Not TypeOf contact Is PhoneCallRecord Then
            Return ""
        Else
            Dim record As PhoneCallRecord = CType(contact, PhoneCallRecord)
            If record.Tag Is Nothing Then
                Return ""
            Else
                If Not TypeOf record.Tag Is C1PrintDocument Then
                    Return ""
                Else
                    ' CDate runs outside the Try, so a missing or non-date report date surfaces as
                    ' its own error and is not wrapped below.
                    Dim reportDate As Date = CDate(FieldValue(Platform.ReportField.ReportDate))
                    Dim doc As C1PrintDocument = CType(record.Tag, C1PrintDocument)
                    Dim fileName As String = ""
                    Try
                        ' The file goes to the temp folder and is named from the display name
                        ' and report date, so exporting the same person for the same date
                        ' reuses one path; ToFileName keeps the file in the temp folder.
                        fileName = Path.GetTempPath() & TextHelper.ToFileName(record.DisplayText) & EmbeddedStrings.ReadString(77161) & reportDate.ToString(EmbeddedStrings.ReadString(26148)) & EmbeddedStrings.ReadString(76544)
                        ' File.Delete raises no error when the file is absent, so this clears an
                        ' earlier export at the same path, while a locked file falls into the
                        ' Catch.
                        File.Delete(fileName)
                        doc.ExportToPDF(fileName, False)
                        Return fileName
                    Catch ex As Exception
                        ' The rethrown exception carries only the message text and the path, and
                        ' the path is still empty if building it was the step that failed.
                        Throw New Exception(EmbeddedStrings.ReadString(76553) & fileName)
                    End Try
                End If
            End If
        End If
    End Function

    Public Overrides Sub CollectReminders()
        ' When Items is Nothing, Reminders is not touched and keeps whatever it held before.
        If Items Is Nothing Then
        Else
            Reminders = New ItemCollection
            Reminders.Details = Platform.Attributes.None
            Reminders.Description = EmbeddedStrings.ReadString(77198)
            Dim startDate As Date = CDate(FieldValue(Platform.ReportField.ReportDate))
            ' The follow-up date is six days after the report date, so a report dated the 10th of
            ' a month gives a follow-up on the 16th.
            Dim followUpDate As Date = startDate.AddDays(6)
            For Each item As IContact In Items
                ' Confirmed contacts are skipped, and so are items that are not PhoneCallRecord.
                If item.Contact = ContactReport2.ResultStatusEnum.Confirmed Then
                Else
                    Dim record As PhoneCallRecord = TryCast(item, PhoneCallRecord)
                    If record Is Nothing Then
                        Continue For
                    End If
                    ' Looking the record up first means a record listed twice in Items still
                    ' yields one reminder.
                    Dim reminder As ContactReport2 = Reminders.FindByKey(record)
                    If reminder IsNot Nothing Then
                        Continue For
                    End If
                    ' CallStatus copies Reminders.Details, which was set to None above.
                    reminder = New ContactReport2 With {
                        .Subject = record,
                        .Appointments = record.Details,
                        .Title = record.FirstName,
                        .CallStatus = Reminders.Details,
                        .StartDate = startDate,
                        .FollowUpDate = followUpDate}
                    Reminders.AddUnique(reminder)
                End If
            Next
        End If
    End Sub
End Class
