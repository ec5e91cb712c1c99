' Loads report entries for one animal ID from an OLE DB database, optionally narrowed by action,
' collection and tissue IDs, and keeps only the auto-edited rows. LoadChildren merges a schedule's
' entries into this collection once per schedule. ResolveReferences attaches phone call records
' from a node collection, once per instance. PropagateToChildren writes back entries that are
' modified, new or marked deleted. FilterByKey returns the entries of one schedule.
Imports System.Data.OleDb

Public Class RecordCollection
	Inherits JasperDataLayer.BaseCollection(Of ReportEntry)

	Dim _recordsPurged As Boolean = False

	Public Sub New()

	End Sub

	''' <summary>
	''' The database is queried at once; the -1 defaults leave those filters out of the query.
	''' </summary>
	Public Sub New(ByVal connectionString As String,
	ByVal animalID As Integer,
	Optional ByVal actionID As Integer = -1,
	Optional ByVal collectionID As Integer = -1,
	Optional ByVal tissueID As Integer = -1)
		PopulateArray(connectionString, animalID, actionID, collectionID, tissueID)
	End Sub

	Public Sub PropagateToChildren(ByVal connectionString As String)
		For Each record As ReportEntry In Me
			' Unchanged entries are skipped, so no write happens for them.
			If record.IsModified OrElse record.IsNew OrElse record.IsMarkedDeleted Then record.Save(connectionString)
		Next
	End Sub

	Public Sub LoadChildren(ByVal connectionString As String,
	ByVal schedule As ScheduleEntry,
	Optional ByVal nodes As NodeCollection = Nothing)
		If schedule Is Nothing Then Throw New Exception(EmbeddedStrings.ReadString(9649))
		' A schedule counts as loaded once any record has its PrimaryKey as AnimalID, so repeated
		' calls add nothing.
		If ContainsKey(schedule) Then Exit Sub
		Dim cc As New RecordCollection(connectionString, schedule.PrimaryKey, -1, -1, -1)
		For Each c As ReportEntry In cc
			If c IsNot Nothing Then AddUnique(c)
		Next
		cc.ResolveReferences(nodes)
	End Sub

	Public Function ContainsKey(ByVal schedule As ScheduleEntry) As Boolean
		For Each record As ReportEntry In Me
			If record.AnimalID = schedule.PrimaryKey Then Return True
		Next
		Return False
	End Function

	Public Sub ResolveReferences(ByVal nodes As NodeCollection)
		' The flag is only set after a pass with a non-null node collection, so once linked, later
		' calls do nothing, even with different nodes.
		If _recordsPurged Then Exit Sub
		If nodes Is Nothing Then Exit Sub
		For Each record As ReportEntry In Me
			If record.PrimaryKey > 0 And record.IsAutoEdited Then
				' An entry's CollectionID is looked up as the node's ID.
				Dim callRecord As PhoneCallRecord = nodes.GetById(record.CollectionID)
				If callRecord IsNot Nothing Then record.LinkedRecord = callRecord
			End If
		Next
		_recordsPurged = True
	End Sub

	Public Function FilterByKey(ByVal schedule As ScheduleEntry) As RecordCollection
		Dim result As New RecordCollection()
		If schedule Is Nothing Then Return result
		For Each record As ReportEntry In Me
			If record.AnimalID = schedule.PrimaryKey Then result.AddUnique(record)
		Next
		Return result
	End Function

	Private Sub PopulateArray(ByVal connectionString As String,
	ByVal animalID As Integer,
	Optional ByVal actionID As Integer = -1,
	Optional ByVal collectionID As Integer = -1,
	Optional ByVal tissueID As Integer = -1)
		If connectionString.Length <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(2684))
		Dim conn As New OleDbConnection(connectionString)
		Try
			conn.Open()
			Dim sql As String = EmbeddedStrings.ReadString(54131) & animalID
			' Action filtering starts at 0 but the collection and tissue filters need values above
			' 0, so actionID 0 filters while collectionID 0 does not.
			If actionID >= 0 Then sql = sql & EmbeddedStrings.ReadString(3263) & actionID
			If collectionID > 0 Then sql = sql & EmbeddedStrings.ReadString(53392) & collectionID
			If tissueID > 0 Then sql = sql & EmbeddedStrings.ReadString(3230) & tissueID
			sql &= EmbeddedStrings.ReadString(54244)
			Dim cmd As New OleDbCommand(sql, conn)
			Dim reader As OleDbDataReader = Nothing
			reader = cmd.ExecuteReader()
			While reader.Read()
				Dim record As New ReportEntry(reader, False)
				If record.IsAutoEdited Then AddUnique(record)
			End While
		Catch ex As Exception
			' Any failure, including opening the connection, surfaces as a plain Exception whose
			' text ends with the original message.
			Throw New Exception(EmbeddedStrings.ReadString(54315) & ex.Message)
		Finally
			If conn.State = ConnectionState.Open Then conn.Close()
		End Try
	End Sub

End Class
