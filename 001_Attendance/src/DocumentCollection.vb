Public Class DocumentCollection
    Inherits JasperDataLayer.BaseCollection(Of AttendanceRecord4)

    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal connectionString As String, _
                ByVal period As Integer)


        MyBase.New()

        'Populate the collection from the database
        LoadFromDatabase(connectionString, period)
    End Sub
    Public Function FindByDate(ByVal day As DateTime) As AttendanceRecord4

        'Find an object with a matching date
        For Each record As AttendanceRecord4 In Me
            ' DateTime equality compares the full value, so the time of day must match as well.
            ' The first match is returned, or Nothing if there is none.
            If record.Date = day Then Return record
        Next

        Return Nothing

    End Function

    Public Sub RemoveDocument(ByVal record As AttendanceRecord4, ByVal connectionString As String)

        'Mark this object for deletion
        record.ResetState(connectionString)
        ' Once removed, the record is no longer visited by SaveAll.
        Remove(record)

    End Sub

    Public Sub SaveAll(ByVal connectionString As String)

        'Ensure that all objects within this collection are flushed to the database
        For Each record As AttendanceRecord4 In Me
            'Delete or update any objects that are within this collection
            If Not record.IsLoaded Then
                If record.IsModified _
                    OrElse record.IsNew _
                    OrElse record.IsMarkedDeleted Then
                    record.SaveToDatabase(connectionString)
                End If
            End If
        Next

    End Sub

    'Function to return a list of the call records referenced by the entries
    Public Function BuildTree() As NodeCollection

        Dim nodes As New NodeCollection

        ' Records are visited by date and their entries by SortGroup then SortIndex, so each
        ' call's details are added in that order.
        Dim sortedRecords = From rec In Me Order By rec.Date

        For Each attendance As AttendanceRecord4 In sortedRecords
            Dim sortedEntries = From entry In attendance.Entries Order By entry.Period, _
                        entry.StartSlot
            For Each item As IRecordBase In sortedEntries
                ' Ranked items and entries without a call record add nothing to the tree.
                If TypeOf item Is IRankedItem Then
                    'Nothing to do in this case
                Else
                    Dim callRecord As PhoneCallRecord = item.PhoneCall
                    If callRecord Is Nothing Then
                        Continue For
                    Else
                        ' The first time a call record is met in this tree, its Details is
                        ' replaced with a fresh collection, discarding earlier contents. Later
                        ' entries for the same call are appended.
                        If Not nodes.Contains(callRecord) Then
                            nodes.AddUnique(callRecord)
                            callRecord.Details = New AppointmentCollection
                        End If
                        callRecord.Details.AddUnique(item)
                    End If
                End If
            Next
        Next

        Return nodes

    End Function

    Public Sub LoadFromDatabase(ByVal connectionString As String, ByVal period As Integer)

        If connectionString Is Nothing OrElse connectionString.Length <= 0 Then
            Throw New Exception(EmbeddedStrings.ReadString(2684))
        End If

        'Now fetch the data for the records
        Dim connection As New OleDb.OleDbConnection(connectionString)
        Try
            connection.Open()

            Dim sql As System.String = EmbeddedStrings.ReadString(17030)
            Dim filter As String = ""

            If period > 0 Then filter = EmbeddedStrings.ReadString(8603) & period

            Dim command As New OleDb.OleDbCommand(sql & filter, connection)
            Dim reader As OleDb.OleDbDataReader = Nothing

            reader = command.ExecuteReader()

            Dim record As AttendanceRecord4 = Nothing
            While reader.Read()

                record = New AttendanceRecord4(reader, False)
                AddUnique(record)

                'When we construct an object from values already present in the database, our state
                'can/should be treated as clean (as it matches already whats in the database)
                record.IsLoaded = False
            End While
        Catch ex As Exception
            ' Any failure while loading is raised with a fixed message.
            Throw New Exception(EmbeddedStrings.ReadString(14824))
        Finally

            If connection.State = ConnectionState.Open Then connection.Close()
        End Try

    End Sub

    ''' <summary>
    ''' This queries the database directly and does not depend on which records are loaded.
    ''' </summary>
    Public Shared Function HasDocumentsOn(ByVal connectionString As String, ByVal day As DateTime) As Boolean

        If connectionString Is Nothing OrElse connectionString.Length <= 0 Then
            Throw New Exception(EmbeddedStrings.ReadString(2684))
        End If

        Dim connection As New OleDb.OleDbConnection(connectionString)
        Try
            connection.Open()

            ' The day is formatted into the query text with a stored format string, so only the
            ' parts of the date that format keeps affect the match.
            Dim sql As String = EmbeddedStrings.ReadString(17079) & day.ToString(EmbeddedStrings.ReadString(9123)) & EmbeddedStrings.ReadString(17180)
            Dim command As New OleDb.OleDbCommand(sql, connection)
            Return CInt(command.ExecuteScalar()) > 0
        Catch ex As Exception
            Throw New Exception(EmbeddedStrings.ReadString(15711) & ex.Message)
        Finally
            If connection.State = ConnectionState.Open Then connection.Close()
        End Try

    End Function

End Class
