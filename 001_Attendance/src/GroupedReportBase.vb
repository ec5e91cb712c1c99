''' <summary>
''' Groups attendance entries by person. Records are walked in date order, and each record's entries
''' are walked by level and then by start slot. Each entry that is not ranked and has a phone call
''' is added to that person's Details. The resulting person collection then replaces Items.
''' </summary>
Public MustInherit Class GroupedReportBase
    Inherits ReportBase2

    Public Overrides Sub BuildGroups()

        Dim mc As New ArchiveCollection
        Dim mcAdded As New NodeCollection

        For Each me0 In (From md In AttendanceRecords Order By md.Date)

            For Each md In From mf In me0.Entries Order By mf.Level, mf.StartSlot

                If TypeOf md Is IRankedItem Then
                Else

                    Dim mcPerson As PhoneCallRecord

                    mcPerson = md.PhoneCall

                    If mcPerson Is Nothing Then
                        Continue For
                    End If

                    ' Details is replaced only the first time a person appears in this run, which
                    ' drops appointments from any earlier run while letting later entries build
                    ' up.
                    If mcAdded.Contains(mcPerson) Then
                    Else
                        mcAdded.AddUnique(mcPerson)

                        With mcPerson

                            .Details = New AppointmentCollection

                        End With

                    End If

                    With mcPerson
                        .Details.AddUnique(md)
                    End With

                    mc.AddUnique(mcPerson)

                End If
            Next

        Next

        Items = mc

    End Sub
End Class
