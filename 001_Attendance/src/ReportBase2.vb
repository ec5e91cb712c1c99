''' <summary>
''' Saves and restores the report's person list. BuildReport turns each PhoneCallRecord in Items
''' into an entry holding its primary key and two contact statuses. TrySave builds that list and
''' writes it to a path. LoadFromReport rebuilds Items by looking each entry up in People by its ID.
''' </summary>
Public MustInherit Class ReportBase2
    Inherits Platform

    Public Overrides Function GetTitle() As String
        Return ReportTitle
    End Function

    Public Overrides Function TrySave(ByVal path As String) As Boolean
        BuildReport()
        ' CurrentReport is only replaced when Items is set, so if Items is Nothing, any report
        ' from an earlier build is what gets saved.
        If CurrentReport IsNot Nothing Then
            CurrentReport.Save(path)
            Return True
        Else
            Return False
        End If
    End Function

    Protected Overrides Sub BuildReport()

        If Items Is Nothing Then
        Else

            CurrentReport = New SerializedReport With {.mcMasterRPT = Me}

            For Each md As IContact In Items

                Dim mcPerson As PhoneCallRecord
                mcPerson = TryCast(md, PhoneCallRecord)

                If mcPerson Is Nothing Then
                Else
                    '---- OK, so copy over all the Person Items

                    Dim mo As SerializedReport.Serialize_PersonList = CurrentReport.S_PersonList
                    Dim mn As New SerializedReport.Serialize_PersonEntry
                    mn.PersonID = mcPerson.PrimaryKey
                    ' Contact is stored as EmailSentStatus and ContactedStatus as
                    ' TelephoneContactStatus, and LoadFromReport maps them back the same way, so
                    ' both places must change together.
                    mn.EmailSentStatus = md.Contact
                    mn.TelephoneContactStatus = md.ContactedStatus
                    mo.AddUnique(mn)

                End If
            Next
        End If

    End Sub

    Public Overrides Sub Cleanup(ByVal path As String)
    End Sub

    Protected Overrides Sub LoadFromReport()
        If CurrentReport Is Nothing OrElse CurrentReport.S_PersonList Is Nothing Then
        Else

            If People Is Nothing Then
                Exit Sub
            End If

            ' Items is replaced even when the saved list is empty, which leaves an empty
            ' collection rather than the old items.
            Items = New ArchiveCollection

            For Each mn As SerializedReport.Serialize_PersonEntry In CurrentReport.S_PersonList
                Dim mcPerson As PhoneCallRecord = People.GetById(mn.PersonID)

                mcPerson.ContactedStatus = mn.TelephoneContactStatus
                mcPerson.Contact = mn.EmailSentStatus
                Items.AddUnique(mcPerson)
            Next
        End If
    End Sub
End Class
