''' <summary>
''' Converts the inherited Persons collection to a SerializedReport of person entries and back.
''' TryWrite builds the report, then saves it to the path; RestorePersons rebuilds Persons from the
''' report's entries, looking each ID up through PersonProvider. Both directions share the inherited
''' Report and Persons state.
''' </summary>
Public MustInherit Class PersonReportSerializer
    Inherits Platform

    Public Overrides Function GetReportTitle() As String
        Return ReportTitle
    End Function

    Public Overrides Function TryWrite(path As String) As Boolean
        BuildReport()
        ' BuildReport leaves Report unchanged when Persons is Nothing, so this returns False only
        ' if no report has been built before.
        If Report IsNot Nothing Then
            Report.Save(path)
            Return True
        End If
        Return False
    End Function

    Protected Overrides Sub BuildReport()
        If Persons Is Nothing Then
            Exit Sub
        End If

        ' Each build starts a fresh report, so entries from earlier calls never accumulate.
        Report = New Platform.SerializedReport With {.Owner = Me}

        For Each objItem As IContact In Persons
            Dim postjob As PhoneCallRecord = TryCast(objItem, PhoneCallRecord)

            ' Only a PhoneCallRecord carries PrimaryKey, so other contacts are left out of the report.
            If postjob Is Nothing Then
                Continue For
            End If

            ' Contact maps to EmailSentStatus and ContactedStatus to TelephoneContactStatus;
            ' RestorePersons reverses this exact pairing, so change both together.
            Report.S_PersonList.AddUnique(New Platform.SerializedReport.Serialize_PersonEntry With {.PersonID = postjob.PrimaryKey, .EmailSentStatus = objItem.Contact, .TelephoneContactStatus = objItem.ContactedStatus})
        Next
    End Sub



    Public Overrides Sub ReadReport(path As String)
    End Sub
    Protected Overrides Sub RestorePersons()

        If Report Is Nothing OrElse Report.S_PersonList Is Nothing Then
            Exit Sub
        End If

        If PersonProvider Is Nothing Then
            Exit Sub
        End If

        ' Persons is replaced only after both checks pass; otherwise the existing collection is
        ' kept.
        Persons = New ArchiveCollection
        For Each objItem As Platform.SerializedReport.Serialize_PersonEntry In Report.S_PersonList

            Dim postjobs As PhoneCallRecord = PersonProvider.GetById(objItem.PersonID)

            postjobs.ContactedStatus = objItem.TelephoneContactStatus
            postjobs.Contact = objItem.EmailSentStatus

            MyBase.Persons.AddUnique(postjobs)

        Next
    End Sub


End Class
