Imports System.Data.OleDb

Public Class RecordCollection2
	Inherits JasperDataLayer.BaseCollection(Of CallSchedule)

#Region "Constructors"

	Public Sub New()
	End Sub

	''' <summary>
	''' loads the items from the database, optionally filtered by type and date
	''' </summary>
	Public Sub New(ByVal DBFilename As String, ByVal Reload As Boolean, Optional ByVal TypeID As Integer = -1, Optional ByVal Started As Date = #1/1/1900#)
		LoadItems(DBFilename, Reload, TypeID, Started)
	End Sub

	''' <summary>
	''' loads the items that belong to a given pay period
	''' </summary>
	Public Sub New(ByVal DBFilename As String, ByVal PayPeriodID As Integer)
		LoadItems(DBFilename, PayPeriodID)
	End Sub

#End Region

#Region "Methods"

	''' <summary>
	''' saves all items that are dirty, new or deleted
	''' </summary>
	Public Sub LoadNested(ByVal DBFilename As String)
		For Each obj In Me
			If obj.IsModified OrElse obj.IsNew OrElse obj.IsMarkedDeleted Then
				obj.Save(DBFilename)
			End If
		Next
	End Sub

	''' <summary>
	''' returns the item with a given type and month
	''' </summary>
	''' <param name="AccountType"></param>
	''' <param name="Started"></param>
	''' <returns></returns>
	Public Function FindForMonth(ByVal AccountType As PhoneCallRecord, ByVal Started As Date) As CallSchedule
		' Dates before 2000 always return Nothing, which is why the 1/1/1900 default never
		' matches.
		If Started.Year < 2000 Then
			Return Nothing
		End If
		' Stored months are compared by exact date, so the day is moved to the first, for example
		' 15 March 2023 becomes 1 March 2023.
		Started = DateSerial(Started.Year, Started.Month, 1)

		For Each obj In Me
			If obj.Started = Started AndAlso obj.TypeID = AccountType.PrimaryKey Then
				Return obj
			End If
		Next

		Return Nothing
	End Function

	''' <summary>
	''' returns the item with a given type ID
	''' </summary>
	''' <param name="TypeID"></param>
	''' <returns></returns>
	Public Function FindById(ByVal TypeID As Integer) As CallSchedule
		' Only the type is compared, so the first item of that type is returned, whatever its
		' month.
		For Each obj In Me
			If obj.TypeID = TypeID Then
				Return obj
			End If
		Next
		Return Nothing
	End Function

	''' <summary>
	''' returns the item with a given type and month, loading it from the database if it is not in the collection
	''' </summary>
	''' <param name="DBFilename">connection to the database</param>
	Public Function FindOrLoad(ByVal DBFilename As String, ByVal AccountType As PhoneCallRecord, ByVal LatestDate As Date) As CallSchedule
		If AccountType Is Nothing Then
			Return Nothing
		End If
		If DBFilename.Length <= 0 Then
			Return Nothing
		End If

		For Each obj In Me
			If obj.TypeID <> AccountType.PrimaryKey Then
				Continue For
			End If
			' Year and month are compared separately, so any day within LatestDate's month
			' matches.
			If obj.Started.Year <> LatestDate.Year Then
				Continue For
			End If
			If obj.Started.Month = LatestDate.Month Then
				Return obj
			End If
		Next

		' The loaded item is not added to this collection, so another call for the same month
		' queries the database again.
		Return LoadForMonth(DBFilename, AccountType, LatestDate)

	End Function

	''' <summary>
	''' links each item without a record to its record in the given collection
	''' </summary>
	''' <param name="Records">the records to link to</param>
	Public Sub LinkAccounts(ByVal Records As NodeCollection)
		For Each obj In Me
			' Items that already have a record are left unchanged, and items with a TypeID of zero
			' or less are never linked.
			If Not obj.CallRecord Is Nothing Then
				Continue For
			End If
			If obj.TypeID > 0 Then
				Dim tp = Records.GetById(obj.TypeID)
				If Not tp Is Nothing Then
					' The link is set in both directions so the record and its schedule point to
					' each other.
					obj.CallRecord = tp
					tp.Schedule = obj
				End If
			End If
		Next
	End Sub

	''' <summary>
	''' sets the pay period of the items that belong to it
	''' </summary>
	''' <param name="Period"></param>
	Public Sub AssignBranch(ByVal Period As PayPeriod)
		If Period Is Nothing Then
			Exit Sub
		End If
		For Each obj In Me
			If obj.PayPeriodID = Period.PrimaryKey Then obj.PayPeriod = Period
		Next
	End Sub

	''' <summary>
	''' tells every item that the pay period has changed
	''' </summary>
	''' <param name="Period"></param>
	Public Sub NotifyBranchChanged(ByVal Period As PayPeriod)
		If Period Is Nothing Then
			Exit Sub
		End If
		' Every item is refreshed, whatever pay period it belongs to.
		For Each obj In Me
			obj.RefreshPayPeriod()
		Next
	End Sub

	Private Sub LoadItems(ByVal DBFilename As String, ByVal Reload As Boolean, Optional ByVal TypeID As Integer = -1, Optional ByVal Started As Date = #1/1/1900#)
		If DBFilename.Length <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(2684))
		Dim dbcon As New OleDbConnection(DBFilename)
		Try
			dbcon.Open()
			Dim strWhere As String = ""
			Dim strSQL As String = EmbeddedStrings.ReadString(59243)
			' A TypeID of zero or less, including the default -1, loads every type.
			If TypeID > 0 Then strWhere = EmbeddedStrings.ReadString(50714) & TypeID
			' Only years after 2000 add a date filter, so the default of 1/1/1900 (and any date in
			' 2000 or earlier) loads every month.
			If Started.Year > 2000 Then
				' The date condition is joined differently depending on whether a type condition
				' already started the filter.
				If strWhere.Length > 0 Then
					strWhere = strWhere & EmbeddedStrings.ReadString(59310) & Started.ToString(EmbeddedStrings.ReadString(9123)) & EmbeddedStrings.ReadString(17027)
				Else
					strWhere = EmbeddedStrings.ReadString(59345) & Started.ToString(EmbeddedStrings.ReadString(9123)) & EmbeddedStrings.ReadString(17027)
				End If
			End If
			strSQL = strSQL & strWhere & EmbeddedStrings.ReadString(59384)
			Dim sqlCmd As New OleDbCommand(strSQL, dbcon)
			Dim dbRead As OleDbDataReader = Nothing
			dbRead = sqlCmd.ExecuteReader()
			While dbRead.Read
				Dim obj As New CallSchedule(dbRead, False)
				' Inactive rows are dropped here, while the pay period overload keeps every row.
				If obj.IsActive Then AddUnique(obj)
			End While

		Catch ex As Exception
			' Only the message of the original error is carried into the new exception.
			Throw New Exception(EmbeddedStrings.ReadString(58925) & ex.Message)
		Finally
			' The connection is closed whether the load succeeds or fails.
			If dbcon.State = ConnectionState.Open Then dbcon.Close()
		End Try
	End Sub

	Private Sub LoadItems(ByVal DBFilename As String, ByVal PayPeriodID As Integer)
		If DBFilename.Length <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(2684))
		Dim dbcon As New OleDbConnection(DBFilename)
		Try
			dbcon.Open()
			Dim strSQL As String = EmbeddedStrings.ReadString(59445) & PayPeriodID
			Dim sqlCmd As New OleDbCommand(strSQL, dbcon)
			Dim dbRead As OleDbDataReader = Nothing
			dbRead = sqlCmd.ExecuteReader()
			While dbRead.Read
				Dim obj As New CallSchedule(dbRead, False)
				AddUnique(obj)
			End While

		Catch ex As Exception
			Throw New Exception(EmbeddedStrings.ReadString(58925) & ex.Message)
		Finally
			If dbcon.State = ConnectionState.Open Then dbcon.Close()
		End Try
	End Sub

	''' <summary>
	''' checks whether an item with the given type and month exists in the database
	''' </summary>
	''' <param name="DBFilename">connection to the database</param>
	''' <returns></returns>
	Public Shared Function ExistsForMonth(ByVal DBFilename As String, ByVal AccountType As PhoneCallRecord, ByVal Started As Date) As Boolean
		If DBFilename.Length <= 0 Then
			Return False
		End If
		If AccountType Is Nothing Then
			Return False
		End If
		' The day is normalised to the first, so any date in the month checks the same row.
		Started = DateSerial(Started.Year, Started.Month, 1)

		If DBFilename Is Nothing OrElse DBFilename.Length <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(2684))
		Dim dbcon As New OleDbConnection(DBFilename)
		Try
			dbcon.Open()
			Dim strSQL As String = EmbeddedStrings.ReadString(59552) & Started.ToString(EmbeddedStrings.ReadString(9123)) & EmbeddedStrings.ReadString(59675) & AccountType.PrimaryKey
			Dim sqlCmd As New OleDbCommand(strSQL, dbcon)

			' The scalar is treated as a row count, and any value above zero means the month
			' exists.
			Return CInt(sqlCmd.ExecuteScalar) > 0

		Catch ex As Exception
			Throw New Exception(EmbeddedStrings.ReadString(58925) & ex.Message)
		Finally
			If dbcon.State = ConnectionState.Open Then dbcon.Close()
		End Try
	End Function

	''' <summary>
	''' loads the item with the given type and month from the database
	''' </summary>
	''' <param name="DBFilename">connection to the database</param>
	''' <returns></returns>
	Public Function LoadForMonth(ByVal DBFilename As String, ByVal AccountType As PhoneCallRecord, ByVal Started As Date) As CallSchedule
		If DBFilename.Length <= 0 Then
			Return Nothing
		End If
		If AccountType Is Nothing Then
			Return Nothing
		End If
		Started = DateSerial(Started.Year, Started.Month, 1)
		Dim dbcon As New OleDbConnection(DBFilename)
		Dim ret As CallSchedule = Nothing
		Try
			dbcon.Open()
			Dim strSQL As String = EmbeddedStrings.ReadString(59712) & AccountType.PrimaryKey & EmbeddedStrings.ReadString(59310) & Started.ToString(EmbeddedStrings.ReadString(9123)) & EmbeddedStrings.ReadString(17180)
			Dim sqlCmd As New OleDbCommand(strSQL, dbcon)
			Dim dbRead As OleDbDataReader = Nothing
			dbRead = sqlCmd.ExecuteReader()
			If dbRead.Read Then
				ret = New CallSchedule(dbRead, False)
				' The record is attached before the active check, so it is also set on a returned
				' inactive item.
				ret.CallRecord = AccountType
				If ret.IsActive Then
					Return ret
				End If
			End If
			Return ret

		Catch ex As Exception
			Throw New Exception(EmbeddedStrings.ReadString(58925) & ex.Message)
		Finally
			If dbcon.State = ConnectionState.Open Then dbcon.Close()
		End Try
	End Function

	''' <summary>
	''' loads the active item with the given type and date from the database
	''' </summary>
	''' <param name="DBFilename">connection to the database</param>
	''' <returns></returns>
	Private Function LoadItem(ByVal DBFilename As String, ByVal AccountType As PhoneCallRecord, ByVal Started As Date) As CallSchedule
		If DBFilename.Length <= 0 Then
			Return Nothing
		End If
		If AccountType Is Nothing Then
			Return Nothing
		End If
		Dim dbcon As New OleDbConnection(DBFilename)
		Try
			dbcon.Open()
			' Started is used exactly as passed, without being moved to the first of the month as
			' in LoadForMonth.
			Dim strSQL As String = EmbeddedStrings.ReadString(59712) & AccountType.PrimaryKey & EmbeddedStrings.ReadString(59310) & Started.ToString(EmbeddedStrings.ReadString(9123)) & EmbeddedStrings.ReadString(17180)
			Dim sqlCmd As New OleDbCommand(strSQL, dbcon)
			Dim dbRead As OleDbDataReader = Nothing
			dbRead = sqlCmd.ExecuteReader()
			If dbRead.Read Then
				Dim ret As New CallSchedule(dbRead, False)
				If ret.IsActive Then
					Return ret
				End If
			End If
			Return Nothing

		Catch ex As Exception
			Throw New Exception(EmbeddedStrings.ReadString(58925) & ex.Message)
		Finally
			If dbcon.State = ConnectionState.Open Then dbcon.Close()
		End Try
	End Function
#End Region
End Class
