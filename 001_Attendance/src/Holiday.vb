' Maps rows of an OleDb table, each holding a month column and a day column, onto Entry objects,
' and groups them in EntryCollection. An Entry is loaded by id, filled from an open data reader,
' or created new, and the inherited _isNew, _isModified and _isDeleted flags decide which SQL
' statement Save sends. EntryCollection reads every row, or only rows whose month column equals a
' given key, keeps each row that loaded cleanly, and then answers in-memory questions about dates,
' months and weekday counts. SaveAll sends only flagged items back through Entry.Save, one at a
' time.
Imports System.Data.OleDb

Partial Public Class Entry
    Inherits KeyedItem(Of Entry)

    ''' <summary>
    ''' Holds -1 until a row is read or an insert succeeds; Save treats any value of zero or less as
    ''' "no stored row".
    ''' </summary>
    Private mint_ID As Integer = -1
    Private mint_month As Integer
    Private mdt_day As DateTime
    Private mb_valid As Boolean = True

    Public Sub New(ByVal ConnectionString As String, ByVal ID As Integer)
        ' Bad arguments throw before any connection opens, but any database failure after that is
        ' swallowed and only shows up as IsLoaded being False.
        If ConnectionString.Length <= 0 Then Throw New Exception(ERR_NOCON)
        If ID <= 0 Then Throw New Exception("Missing Required LineID")
        Dim oConn As New OleDbConnection(ConnectionString)
        Try
            oConn.Open()
            Dim Q As String = "Select * from " & TABLE_NAME & " Where " & TABLE_PREFIX & "id=" & ID
            Dim cmd As New OleDbCommand(Q, oConn)
            Dim dr As OleDbDataReader = Nothing
            dr = cmd.ExecuteReader(CommandBehavior.SingleRow)
            If dr.Read = True Then
                ' The reader sits on the single requested row here, so PopulateObject reads that
                ' row's columns.
                PopulateObject(dr, False)
            Else
                mb_valid = False
            End If
        Catch ex As Exception
            mb_valid = False
        Finally
            If oConn.State = ConnectionState.Open Then oConn.Close()
        End Try
    End Sub

    Public Sub New()
        MyBase.New()
        _isNew = True
        _isModified = True
    End Sub

    Public Sub New(ByVal dr As IDataReader, Optional ByVal AllFields As Boolean = False)
        MyBase.New()
        PopulateObject(dr, AllFields)
    End Sub

    Public Sub Save(ByVal connectionstring As String)
        ' An object with no flag set needs no database work, so no connection is opened.
        If _isModified = False And _isNew = False And _isDeleted = False Then Exit Sub
        ' An entry deleted before it was ever stored has no row to remove, so it returns and its
        ' flags stay as they are.
        If _isDeleted = True And mint_ID <= 0 Then Exit Sub
        Dim oConn As New OleDbConnection(connectionstring)
        Dim sql As String = ""
        Try
            oConn.Open()
            If _isDeleted = True Then
                sql = "DELETE from " & TABLE_NAME & " Where " & TABLE_PREFIX & "ID=" & mint_ID
            ElseIf _isNew = True Then
                sql = "INSERT into " & TABLE_NAME & " (" & TABLE_PREFIX & "month," & TABLE_PREFIX & "day) VALUES " & "(" & mint_month & ",@Day)"
            ElseIf _isModified = True Then
                sql = "UPDATE " & TABLE_NAME & " SET " & TABLE_PREFIX & "month=" & mint_month & "," & TABLE_PREFIX & "day=@Day Where  (" & TABLE_PREFIX & "id=" & mint_ID & ")"
            End If
            ' The same command object runs the chosen statement and then the identity query, on
            ' one open connection.
            Dim cmd As New OleDbCommand(sql, oConn)
            'Parameters
            Dim ParamDay As OleDbParameter = cmd.Parameters.Add("@Day", OleDbType.Date)
            ' Only the date part is written, so any time of day held in memory is stored as
            ' midnight.
            ParamDay.Value = mdt_day.Date

            ' Any row count other than exactly 1 raises the concurrency exception below, which the
            ' Catch wraps again with the "Exception saving to DB:" prefix.
            Dim RowsAffected As Integer = cmd.ExecuteNonQuery()
            cmd.CommandText = "Select @@IDENTITY"
            Dim NewID As Integer = CType(cmd.ExecuteScalar, Integer)
            If RowsAffected = 1 Then
                ' Only a new entry (id still -1 or 0) takes the returned identity; a stored entry
                ' keeps its own id after update or delete.
                If mint_ID <= 0 Then mint_ID = NewID
                _isModified = False
                _isNew = False
                _isDeleted = False
            Else
                Throw New Exception("Concurrent Access Violation, please refresh and try again")
            End If
        Catch ex As Exception
            Throw New Exception("Exception saving to DB:" & ex.Message)
        Finally
            If oConn.State = ConnectionState.Open Then oConn.Close()
        End Try
    End Sub

    Private Sub PopulateObject(ByVal dr As IDataReader, ByVal AllFields As Boolean)
        Try
            ' Each column is copied only when its value has the expected type, so a DBNull leaves
            ' the field at its default (-1 id, 0 month, default DateTime).
            If TypeOf (dr(TABLE_PREFIX & "id")) Is Int32 Then mint_ID = CType(dr(TABLE_PREFIX & "id"), Int32)
            If TypeOf (dr(TABLE_PREFIX & "month")) Is Int32 Then mint_month = CType(dr(TABLE_PREFIX & "month"), Int32)
            If TypeOf (dr(TABLE_PREFIX & "day")) Is DateTime Then mdt_day = CType(dr(TABLE_PREFIX & "day"), DateTime)
            ' These flags are cleared only if every read above succeeds; an exception leaves them
            ' untouched and marks the entry as not loaded.
            _isNew = False
            _isModified = False
        Catch ex As Exception
            mb_valid = False
        End Try
    End Sub

    Public Overrides Function ToString() As String
        Return mdt_day.ToShortDateString
    End Function

    Public Overrides ReadOnly Property PrimaryKey As Integer
        Get
            Return mint_ID
        End Get
    End Property

    ''' <summary>
    ''' Reads and writes the month column; ContainsId and Populate compare this value with a
    ''' schedule's PrimaryKey.
    ''' </summary>
    Public Property PageNumber As Integer
        Get
            Return mint_month
        End Get
        Set(value As Integer)
            mint_month = value
            _isModified = True
        End Set
    End Property

    Public Property [Date] As DateTime
        Get
            Return mdt_day
        End Get
        Set(value As DateTime)
            mdt_day = value
            _isModified = True
        End Set
    End Property

    Public ReadOnly Property IsLoaded As Boolean
        Get
            Return mb_valid
        End Get
    End Property

End Class

Public Class EntryCollection
    Inherits JasperDataLayer.BaseCollection(Of Entry)

    Public Sub New()

    End Sub

    Public Sub New(ByVal ConnectionString As String)
        Populate(ConnectionString, -1)
    End Sub

    Public Sub New(ByVal ConnectionString As String, ByVal LineID As Integer)
        Populate(ConnectionString, LineID)
    End Sub

    Private Sub Populate(ByVal ConnectionString As String, Optional ByVal EntryID As Integer = -1)
        If ConnectionString.Length <= 0 Then Throw New Exception(ERR_NOCON)
        Dim oConn As New OleDbConnection(ConnectionString)
        Try
            oConn.Open()
            Dim Q As String = "Select * from " & Entry.TABLE_NAME
            If EntryID > 0 Then
                ' A key of zero or less loads every row; a positive key keeps only rows whose
                ' month column equals it.
                Q = Q & " Where " & Entry.TABLE_PREFIX & "month=" & EntryID
            End If
            Q = Q & EmbeddedStrings.ReadString(62080)
            Dim cmd As New OleDbCommand(Q, oConn)
            Dim dr As OleDbDataReader = Nothing
            dr = cmd.ExecuteReader
            Do While dr.Read
                Dim oEntryItem As New Entry(dr, False)
                ' Rows that failed to populate are dropped, and AddUnique is used so repeated
                ' items are not added twice.
                If oEntryItem.IsLoaded Then Me.AddUnique(oEntryItem)
            Loop
        Catch ex As Exception
            Throw New Exception(Err_Fill & ex.Message)
        Finally
            If oConn.State = ConnectionState.Open Then oConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Counts rows whose day column equals the date part of EntryDate, so the time of day passed in
    ''' does not matter.
    ''' </summary>
    Public Shared Function HasEntryOn(ByVal ConnectionString As String, ByVal EntryDate As Date) As Boolean
        If ConnectionString.Length <= 0 Then Throw New Exception(ERR_NOCON)
        Dim oConn As New OleDbConnection(ConnectionString)
        Try
            oConn.Open()
            Dim Q As String = "Select count(*) from " & Entry.TABLE_NAME & " Where " & Entry.TABLE_PREFIX & "day=@Day;"
            Dim cmd As New OleDbCommand(Q, oConn)
            cmd.Parameters.Add("@Day", OleDbType.Date).Value = EntryDate.Date
            Dim count As Integer = CType(cmd.ExecuteScalar, Integer)
            oConn.Close()
            Return (count > 0)
        Catch ex As Exception
            ' The original error text is not carried into this exception, unlike Save and
            ' Populate.
            Throw New Exception("Exception Checking Holiday Existence")
        Finally
            If oConn.State = ConnectionState.Open Then oConn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Because Save throws on failure, items after a failing one are not saved in that call.
    ''' </summary>
    Public Sub SaveAll(ByVal ConnectionString As String)
        For Each oitem As Entry In Me
            If oitem.IsModified OrElse oitem.IsNew OrElse oitem.IsMarkedDeleted Then
                oitem.Save(ConnectionString)
            End If
        Next
    End Sub

    Public Sub CopyFrom(ByVal ConnectionString As String, ByVal Schedule As ScheduleEntry)
        If Schedule Is Nothing Then Throw New Exception(EmbeddedStrings.ReadString(9649))
        ' Skips the load when any entry's PageNumber already equals Schedule.PrimaryKey, so copying the
        ' same schedule twice adds nothing.
        If Not ContainsId(Schedule) Then
            ' Loads only the rows whose month column equals the schedule's key and merges them
            ' through AddUnique.
            Dim oEntries As New EntryCollection(ConnectionString, Schedule.PrimaryKey)
            For Each oitem As Entry In oEntries
                If oitem IsNot Nothing Then Me.AddUnique(oitem)
            Next
        End If
    End Sub

    Public Function ContainsDate(ByVal EntryDate As DateTime) As Boolean
        For Each oitem As Entry In Me
            ' Compares whole DateTime values, so an entry holding a time of day will not match a
            ' midnight date.
            If oitem.Date = EntryDate Then Return True
        Next
        Return False
    End Function

    Public Function ContainsId(ByVal Schedule As ScheduleEntry) As Boolean
        For Each oitem As Entry In Me
            If oitem.PageNumber = Schedule.PrimaryKey Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Counts days in the month of MonthDate that fall on the weekday given by RankedItem.Rank, lie
    ''' within the range from RankedItem(Nothing) to RankedItem.EndDate(Nothing), and are present in
    ''' this collection.
    ''' </summary>
    Public Function CountMatchingDays(ByVal RankedItem As IRankedItem, ByVal MonthDate As DateTime) As Integer
        Dim Count As Integer
        Dim CurrentDay, LastDay, FirstDay As DateTime
        If RankedItem Is Nothing Then Return 0
        Count = 0
        FirstDay = DateHelpers.GetFirstDayOfMonth(MonthDate)
        LastDay = DateHelpers.GetLastDayOfMonth(MonthDate)
        ' Returns 0 early when the item's range and the month do not overlap at all.
        If Not (RankedItem(Nothing) <= LastDay AndAlso RankedItem.EndDate(Nothing) >= FirstDay) Then Return 0
        CurrentDay = FirstDay
        Do While CurrentDay <= LastDay And CurrentDay <= RankedItem.EndDate(Nothing)
            ' DatePart with a Monday week start gives 1 for Monday through 7 for Sunday, so after
            ' subtracting 1 Rank 0 is Monday and Rank 2 is Wednesday. If the month starts on a
            ' Monday and Rank is 2, the loop steps one day at a time to day 3, then jumps a week
            ' to days 10, 17, 24 and 31.
            If DatePart(DateInterval.Weekday, CurrentDay, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) - 1 = RankedItem.Rank And CurrentDay >= RankedItem(Nothing) Then
                If Me.ContainsDate(CurrentDay) Then Count += 1
                CurrentDay = CurrentDay.AddDays(7)
            Else
                CurrentDay = CurrentDay.AddDays(1)
            End If
        Loop
        Return Count
    End Function

    Public Function FilterByMonth(ByVal YearValue As Integer, ByVal MonthValue As Integer) As EntryCollection
        Dim LastDay As DateTime
        Dim oResult As New EntryCollection
        Dim FirstDay As DateTime
        ' An out-of-range month or year returns this same collection instead of a filtered copy,
        ' so callers may get every entry back.
        If MonthValue < 1 Or MonthValue > 12 Then Return Me
        If YearValue < 2000 Or YearValue > 2100 Then Return Me
        FirstDay = DateSerial(YearValue, MonthValue, 1)
        ' DaysInMonth gives the last day, such as 29 for February in a leap year; that date is at
        ' midnight, so an entry later on the last day with a time part is left out.
        LastDay = DateSerial(YearValue, MonthValue, DateTime.DaysInMonth(YearValue, MonthValue))
        For Each oitem As Entry In Me
            If oitem.Date >= FirstDay And oitem.Date <= LastDay Then oResult.AddUnique(oitem)
        Next
        Return oResult
    End Function

    Public Function FindByDate(ByVal EntryDate As DateTime, Optional ByVal Exclude As Entry = Nothing) As Entry
        For Each oitem As Entry In Me
            ' The Exclude instance is skipped by reference, so an entry passed as Exclude never
            ' matches itself even when its date is equal.
            If oitem.Date = EntryDate And oitem IsNot Exclude Then Return oitem
        Next
        Return Nothing
    End Function

End Class
