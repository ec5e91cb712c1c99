Imports System.Data.OleDb
Imports JasperDataLayer

Public Class ChargeLookup
    Inherits BaseCollection(Of Account)
End Class

Public Class ItemSet
    Inherits BaseCollection(Of PageCache)
End Class

Public Class EntryList
    Inherits BaseCollection(Of LedgerEntry2)

    Public Sub AddItem(ByVal entry As LedgerEntry2)
        AddUnique(entry)
    End Sub

    Public Function FindById(ByVal id As Integer) As LedgerEntry2
        Return GetById(id)
    End Function
End Class

Public Class AppointmentCollection
    Inherits BaseCollection(Of ISchedulable)

    Public Function OfSimpleItems() As AttendanceCollection2
        Dim result As New AttendanceCollection2
        For Each item As ISchedulable In Me
            If TypeOf item Is AttendanceRecord5 Then result.AddUnique(DirectCast(item, AttendanceRecord5))
        Next
        Return result
    End Function

    Public Function OfKeyedItems() As AttendanceCollection
        Dim result As New AttendanceCollection
        For Each item As ISchedulable In Me
            If TypeOf item Is AttendanceRecord Then result.AddUnique(DirectCast(item, AttendanceRecord))
        Next
        Return result
    End Function
End Class

Public Class AccountRecordCollection
    Inherits BaseCollection(Of AccountRecord)

    Public Sub New()
    End Sub

    Public Sub New(ByVal connectionString As String, ByVal owner As PageCache, ByVal sequence As Integer)
        If owner Is Nothing Then Return
        Dim conn As New OleDbConnection(connectionString)
        Try
            conn.Open()
            Dim cmd As New OleDbCommand("SELECT * FROM AccountRecord WHERE [" & EmbeddedStrings.ReadString(6095) & "]=? AND [" & EmbeddedStrings.ReadString(6131) & "]=?", conn)
            cmd.Parameters.Add("sequence", OleDbType.Integer).Value = sequence
            cmd.Parameters.Add("branch", OleDbType.Integer).Value = owner.PrimaryKey
            Dim reader As OleDbDataReader = cmd.ExecuteReader()
            While reader.Read()
                Dim record As New AccountRecord(reader, False, True)
                If Not record.IsValid Then Continue While
                record.Branch = owner
                AddUnique(record)
            End While
        Finally
            If conn.State = ConnectionState.Open Then conn.Close()
        End Try
    End Sub

    Public Function CountFor(ByVal account As Account) As Integer
        Dim count As Integer = 0
        For Each record As AccountRecord In Me
            If record.HasEntryWithKey(account) Then count += 1
        Next
        Return count
    End Function

    Public Function Filter(ByVal closed As Boolean) As AccountRecordCollection
        Dim result As New AccountRecordCollection
        For Each record As AccountRecord In Me
            If record.IsClosed = closed Then result.AddUnique(record)
        Next
        Return result
    End Function
End Class

Public Class CallLog
    Inherits BaseCollection(Of AttendanceRecord2)

    Public Shared Sub Register(ByVal connectionString As String, ByVal day As AttendanceRecord4, ByVal attDate As DateTime, _
        ByVal courseLookup As ChargeLookup, ByVal roomNodes As NodeCollection, ByVal subjectLookup As PageCollection, ByVal teacherItems As PageItemCollection)
        If day Is Nothing Then Return
        Dim conn As New OleDbConnection(connectionString)
        Dim sessions As New CallLog
        Try
            conn.Open()
            Dim cmd As New OleDbCommand("SELECT * FROM AttendanceRecord2 WHERE [" & EmbeddedStrings.ReadString(23806) & "]=?", conn)
            cmd.Parameters.Add("day", OleDbType.Date).Value = attDate.Date
            Dim reader As OleDbDataReader = cmd.ExecuteReader()
            While reader.Read()
                sessions.AddUnique(New AttendanceRecord2(reader, False))
            End While
        Finally
            If conn.State = ConnectionState.Open Then conn.Close()
        End Try
        For Each session As AttendanceRecord2 In sessions
            If courseLookup IsNot Nothing AndAlso session.Version > 0 Then session.Room = courseLookup.GetById(session.Version)
            If roomNodes IsNot Nothing AndAlso session.Lane > 0 Then session.Group = roomNodes.GetById(session.Lane)
            If subjectLookup IsNot Nothing AndAlso session.Period > 0 Then session.Teacher = subjectLookup.GetById(session.Period)
            If teacherItems IsNot Nothing AndAlso session.Span > 0 Then CType(session, IRecordBase)(Nothing) = teacherItems.GetById(session.Span)
            session.ResolveAttendance(day)
            day.TryAddEntry(session)
        Next
    End Sub
End Class
