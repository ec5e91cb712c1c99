' Holds one dated schedule entry, made of a description, start and end dates, a boolean flag and a
' highlight color, and moves it between memory and an OLE DB table. An entry is filled either from
' a reader already on a row or by looking up a primary key. Property setters raise the modified
' flag, and Save uses the new, modified and deleted flags to pick one delete, insert or update
' statement. Shared methods work on rows keyed by an entry's key: DeleteEntry clears them, and
' SyncEntries copies a source entry's rows onto a target and reschedules their dates into the
' target's range. A shared subscriber list holds parameterless callbacks that NotifySubscribers
' runs in order, and each method that creates an OleDbConnection opens it itself and closes it in
' a Finally block.
Imports System.Data.OleDb
Imports System.Drawing

Public Class ScheduleEntry
    Inherits KeyedItem(Of ScheduleEntry)

    ''' <summary>
    ''' Stays -1 until the entry is loaded or saved. Save treats any value of 0 or less as
    ''' unassigned and replaces it with the identity it reads back after writing.
    ''' </summary>
    Private mintPKID As Integer = -1
    Private mobjTag As Object = Nothing
    Private mstrDescription As String
    Private mdteStartDate As DateTime
    Private mdteEndDate As DateTime
    Private mblnIsFullDay As Boolean
    Private mcolHolidayColor As Color
    ''' <summary>
    ''' Starts True, so a default-constructed entry reports IsLoaded. Only a failed lookup or a
    ''' failed load sets it False.
    ''' </summary>
    Private mblnExists As Boolean = True

    ''' <summary>
    ''' Constructor where you set each element manually.
    ''' </summary>
    Public Sub New()
        ' Both flags are set so that the first Save runs the insert branch and then adopts the
        ' identity it reads back as the key.
        _isNew = True
        _isModified = True
    End Sub
    ''' <summary>
    ''' This form of constructor means you already have an open datareader to the table that you pass, and you have called reader.read() so you are on the correct record. Doesn't advance the reader.
    ''' </summary>
    ''' <param name="reader"></param>
    Public Sub New(ByVal reader As IDataReader, Optional ByVal blnFlushNullPKID As Boolean = False)
        MyBase.New()
        ' Load reads only the current row, so the caller keeps control of Read and of closing the
        ' reader.
        Load(reader, blnFlushNullPKID)
    End Sub
    ''' <summary>
    ''' This form of constructors takes a pkid of the record to load and will then populate its element based on passed pkid.
    ''' </summary>
    ''' <param name="strPath"></param>
    ''' <param name="intPKID"></param>
    Public Sub New(ByVal strPath As String, ByVal intPKID As Integer)
        MyBase.New()

        'validation on input parameters
        If strPath.Length <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(2684))
        ' Keys of zero or below are refused before any connection is opened.
        If intPKID <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(40940))

        'setup strings for SQL Statements
        Dim cnxOLEDB As OleDbConnection = New OleDbConnection(strPath)
        Try
            cnxOLEDB.Open()
            ' The key is appended to the SQL text as an integer, so no parameter is used here.
            Dim strSQLCriteria As String = EmbeddedStrings.ReadString(40995) & intPKID
            Dim cmdSQLCommand As OleDbCommand = New OleDbCommand(strSQLCriteria, cnxOLEDB)
            Dim oleReader As OleDbDataReader = Nothing
            oleReader = cmdSQLCommand.ExecuteReader(CommandBehavior.SingleRow)
            If oleReader.Read() Then
                Load(oleReader, False)
            Else 'did not find the record, set the exists flag to false
                mblnExists = False
            End If
        Catch ex As Exception
            ' Any failure, including a bad path or query, is swallowed here, so callers must check
            ' IsLoaded rather than expect an exception.
            mblnExists = False
        Finally
            If cnxOLEDB.State = ConnectionState.Open Then
                cnxOLEDB.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' This form of load takes a reader already on the appropriate record. Sets the PKID to the reader PKID.
    ''' </summary>
    ''' <param name="reader"></param>
    Private Sub Load(ByVal reader As IDataReader, ByVal blnFlushNullPKID As Boolean)
        Try
            ' Each column is copied only when its value has the expected .NET type. A DBNull or a
            ' differently typed value leaves the field as it was (-1 for the key) and raises no
            ' error.
            If TypeOf reader.Item(EmbeddedStrings.ReadString(38904)) Is Integer Then mintPKID = CInt(reader.Item(EmbeddedStrings.ReadString(38904)))
            If TypeOf reader.Item(EmbeddedStrings.ReadString(38911)) Is String Then
                mstrDescription = CStr(reader.Item(EmbeddedStrings.ReadString(38911)))
            End If
            If TypeOf reader.Item(EmbeddedStrings.ReadString(27190)) Is DateTime Then
                mdteStartDate = CDate(reader.Item(EmbeddedStrings.ReadString(27190)))
            End If
            If TypeOf reader.Item(EmbeddedStrings.ReadString(38930)) Is DateTime Then
                mdteEndDate = CDate(reader.Item(EmbeddedStrings.ReadString(38930)))
            End If
            If TypeOf reader.Item(EmbeddedStrings.ReadString(38951)) Is Boolean Then
                mblnIsFullDay = CBool(reader.Item(EmbeddedStrings.ReadString(38951)))
            End If
            If TypeOf reader.Item(EmbeddedStrings.ReadString(38964)) Is String Then
                mcolHolidayColor = TextHelper.ParseColor(CStr(reader.Item(EmbeddedStrings.ReadString(38964))), Color.Black)
            End If
            ' The flags are cleared only when every read succeeded. After an exception they are
            ' left unchanged.
            _isNew = False
            _isModified = False

        Catch ex As Exception
            ' A column name missing from the reader makes reader.Item throw, which lands here and
            ' marks the entry as not loaded.
            mblnExists = False
        End Try

    End Sub
    ''' <summary>
    ''' Returns the description of the holiday.
    ''' </summary>
    ''' <returns></returns>
    Public Overrides Function ToString() As String
        ' Returns Nothing when no description was loaded or set.
        Return mstrDescription
    End Function
    ''' <summary>
    ''' Returns today if it is within the date range of the holiday, otherwise the given date kept within that range
    ''' </summary>
    ''' <param name="pteSomeDate"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ClampDate(ByVal pteSomeDate As DateTime) As DateTime
        ' Today wins over the argument whenever today lies in range. Today carries a midnight
        ' time, so if StartDate holds a later time of day, the start day itself counts as outside.
        If (Today >= StartDate) And (Today <= EndDate) Then
            Return Today
        ElseIf (pteSomeDate >= StartDate) And (pteSomeDate <= EndDate) Then
            Return pteSomeDate
        ElseIf pteSomeDate > EndDate Then
            Return EndDate
        ElseIf pteSomeDate < StartDate Then
            Return StartDate
        End If
    End Function
    ''' <summary>
    ''' For a given datetime check whether it is in between the startdate and enddate
    ''' </summary>
    ''' <param name="Date"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsWithinRange(ByVal [Date] As DateTime) As Boolean
        ' Both ends are inclusive and the full DateTime is compared, so when EndDate is at
        ' midnight, any later time on that last day returns False.
        If ([Date] >= mdteStartDate) And ([Date] <= mdteEndDate) Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Shared Function AdvanceToWeekday(ByVal Target As Byte, ByVal dte As DateTime, Optional ByVal blnBackward As Boolean = False) As DateTime
        'This function will return the first instance of a day (i.e. Monday, Tuesday, etc) given a target day and the date we want to find THE FIRST instance
        '  on the FOLLOWING day... 
        '
        'INP: Target    - the day we want to go to [System.DayOfTheWeek(x)]
        'INP: dte       - the date that we start with on the FIRST day
        'OUP: ret       - the result as a date

        Dim intToDay As Byte = Target + 1
        ' Target is shifted one day forward before it is compared with DayOfWeek (Sunday = 0), and
        ' 7 wraps to 0. So a Target of 0 seeks Monday and a Target of 6 seeks Sunday.
        If intToDay = 7 Then intToDay = 0

        'loop until we find a match
        Do While dte.DayOfWeek <> intToDay
            ' A dte already on the sought day is returned unchanged. Otherwise the date moves one
            ' day at a time, so for a Target of 0 to 6 it stops within six steps. Going forward it
            ' finds the first such day on or after dte, and going backward the last such day on or
            ' before it.
            If blnBackward Then
                dte = DateAdd(DateInterval.Day, -1, dte)
            Else
                dte = DateAdd(DateInterval.Day, 1, dte)
            End If
        Loop

        Return dte

    End Function
    ''' <summary>
    ''' Copies every reservation, period and record row of SourceDB onto TargetDB after removing
    ''' TargetDB's existing rows. Returns how many rows were copied, or -1 if the delete or any
    ''' later step fails.
    ''' </summary>
    Public Shared Function SyncEntries(ByVal strPath As String, ByVal SourceDB As ScheduleEntry, ByVal TargetDB As ScheduleEntry) As Integer
        If strPath.Length <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(2684))

        Dim intCount As Integer = 0
        Try
            ' All three source collections are read before the delete below, so even when source
            ' and target share a key, the rows to copy are already in memory.
            Dim colReservations As New ReservationList(strPath, SourceDB.PrimaryKey)
            Dim colPeriods As New PeriodCollection(strPath, SourceDB.PrimaryKey)
            Dim colRecords As New RecordCollection(strPath, SourceDB.PrimaryKey, -1, -1, -1)
            ' DeleteEntry returns -1 only on failure. Deleting zero rows is a normal result for an
            ' empty target.
            If DeleteEntry(strPath, TargetDB.PrimaryKey) < 0 Then Return -1 ' failed

            For Each srcAttachment As Attachment In colReservations
                Dim NewAttachment As New Attachment
                ' CopyFrom fills the new object from the source. Position is then moved so that
                ' the copy is saved under the target entry.
                Attachment.CopyFrom(NewAttachment, srcAttachment)
                NewAttachment.Position = TargetDB.PrimaryKey
                ' Dates are rebuilt from the item's Rank. The start becomes the first matching
                ' weekday on or after the target's StartDate, and the end becomes the last one on
                ' or before its EndDate, so a copy stays inside the target range.
                NewAttachment.ScheduledStart(Nothing) = AdvanceToWeekday(NewAttachment.Rank, TargetDB.StartDate, False)
                NewAttachment.ScheduledEnd(Nothing) = AdvanceToWeekday(NewAttachment.Rank, TargetDB.EndDate, True)
                ' Copies start fresh, as not started and not done, whatever the source held.
                NewAttachment.IsStarted(Nothing) = False
                NewAttachment.IsDone(Nothing) = False
                NewAttachment.Save(strPath)
                intCount = intCount + 1
            Next

            For Each srcNode As HierarchyNode In colPeriods
                Dim NewNode As New HierarchyNode
                HierarchyNode.CopyFrom(NewNode, srcNode)
                NewNode.Position = TargetDB.PrimaryKey
                NewNode.ValidFrom(Nothing) = AdvanceToWeekday(NewNode.Rank, TargetDB.StartDate, False)
                NewNode.ValidTo(Nothing) = AdvanceToWeekday(NewNode.Rank, TargetDB.EndDate, True)
                ' Copied nodes are never excluded, whatever the source node held.
                NewNode.IsExcluded(Nothing) = False
                NewNode.SaveTree(strPath)
                intCount = intCount + 1
            Next

            ' Records keep their copied values, and only their Position changes.
            For Each srcReport As ReportEntry In colRecords
                Dim NewReport As New ReportEntry
                ReportEntry.CopyFrom(NewReport, srcReport)
                NewReport.Position = TargetDB.PrimaryKey
                NewReport.Save(strPath)
                intCount = intCount + 1
            Next
        Catch ex As Exception
            ' Each item is saved as the loops go, so rows written before the failure stay in the
            ' target.
            Return -1 ' failed
        End Try

        Return intCount
    End Function

    Public Shared Sub Subscribe(ByVal Sub1 As ChangeHandler)
        'Add the item if it hasn't been... someone might attempt to register it twice
        Dim blnFound As Boolean = False
        Dim item As ChangeHandler
        ' The linear scan keeps the shared list free of duplicates, so a handler added twice still
        ' runs only once per notification.
        For Each item In _subscribers
            ' This compares delegate targets and methods. Two delegates made separately for the
            ' same method compare equal, so only the first gets added.
            If Object.Equals(item, Sub1) Then
                blnFound = True
                Exit For
            End If
        Next
        'Add it only if it hasn't already been added.
        If Not blnFound Then _subscribers.Add(Sub1)
    End Sub
    '''**************************************************************************
    ''''<summary>
    ''''UnRegister a sub
    ''''</summary>
    '''************************************************************************** 
    Public Shared Sub Unsubscribe(ByVal Sub1 As ChangeHandler)
        'Easy
        _subscribers.Remove(Sub1)
    End Sub

    '''**************************************************************************
    ''''<summary>
    ''''Handle property change callbacks
    ''''</summary>
    '''************************************************************************** 
    Public Shared Sub NotifySubscribers()
        Dim item As ChangeHandler
        ' Handlers run in the order they were subscribed. If a handler subscribes or unsubscribes
        ' during this loop, the ArrayList changes while it is being enumerated, and the enumerator
        ' throws. An exception from any handler stops the rest from running.
        For Each item In _subscribers
            item.Invoke()
        Next
    End Sub

    Public Sub Save(ByVal strPath As String)
        ' There is nothing to write when the entry is unchanged, already stored and not marked for
        ' deletion.
        If (Not _isModified) And (Not _isNew) And (Not _isDeleted) Then Return

        Dim cnxOLEDB As OleDbConnection = New OleDbConnection(strPath)
        Dim prmDescription As New OleDbParameter(EmbeddedStrings.ReadString(38911), OleDbType.VarChar)
        Dim prmStartDate As New OleDbParameter(EmbeddedStrings.ReadString(27190), OleDbType.Date)
        Dim prmEndDate As New OleDbParameter(EmbeddedStrings.ReadString(38930), OleDbType.Date)
        Dim prmIsFullDay As New OleDbParameter(EmbeddedStrings.ReadString(38951), OleDbType.Boolean)
        Dim prmHolidayColor As New OleDbParameter(EmbeddedStrings.ReadString(38997), OleDbType.VarChar)
        Dim prmPKID As New OleDbParameter(EmbeddedStrings.ReadString(38904), OleDbType.Integer)
        prmDescription.Value = mstrDescription
        prmStartDate.Value = mdteStartDate
        prmEndDate.Value = mdteEndDate
        prmIsFullDay.Value = mblnIsFullDay
        prmHolidayColor.Value = TextHelper.ColorToString(mcolHolidayColor)
        prmPKID.Value = mintPKID

        Dim strSQL As String = ""
        Dim cmdSQLCommand As New OleDbCommand()
        Dim intIdentity As Integer
        Dim intRows As Integer
        Try
            cnxOLEDB.Open()
            ' Delete takes priority over insert, and insert over update, so an entry that is both
            ' new and modified is inserted once.
            If _isDeleted Then
                strSQL = EmbeddedStrings.ReadString(39016) & mintPKID
                cmdSQLCommand.CommandText = strSQL
            ElseIf _isNew Then
                strSQL = EmbeddedStrings.ReadString(39089)
                cmdSQLCommand.CommandText = strSQL
                ' OLE DB matches parameters by position, not by name, so the order in each
                ' AddRange must follow the placeholders in its statement. The insert leaves the
                ' key out.
                cmdSQLCommand.Parameters.AddRange(New OleDbParameter() {prmDescription, prmStartDate, prmEndDate, prmIsFullDay, prmHolidayColor})
                CommandHelper.PrepareParameters(cmdSQLCommand.Parameters)
            ElseIf _isModified Then
                strSQL = EmbeddedStrings.ReadString(39289)
                cmdSQLCommand.CommandText = strSQL
                ' The key is added last, after the same five values the insert uses.
                cmdSQLCommand.Parameters.AddRange(New OleDbParameter() {prmDescription, prmStartDate, prmEndDate, prmIsFullDay, prmHolidayColor, prmPKID})
                CommandHelper.PrepareParameters(cmdSQLCommand.Parameters)
            End If
            cmdSQLCommand.Connection = cnxOLEDB
            intRows = cmdSQLCommand.ExecuteNonQuery()
            ' The same command object is reused for a scalar query, and its integer result becomes
            ' the key when none was assigned. The earlier parameters stay attached to it.
            cmdSQLCommand.CommandText = EmbeddedStrings.ReadString(2395)
            intIdentity = CInt(cmdSQLCommand.ExecuteScalar())
            ' Exactly one affected row counts as success, and any other count becomes an
            ' exception. On success the new and modified flags are cleared, whichever branch ran.
            If intRows = 1 Then
                If mintPKID <= 0 Then mintPKID = intIdentity
                _isModified = False
                _isNew = False
            Else
                Throw New Exception(EmbeddedStrings.ReadString(39489))
            End If
        Catch ex As Exception
            ' Every failure, including the row-count check above, is rethrown as a new exception
            ' whose message is a fixed prefix followed by the original message.
            Throw New Exception(EmbeddedStrings.ReadString(39574) & ex.Message)
        Finally
            If cnxOLEDB.State = ConnectionState.Open Then
                cnxOLEDB.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Runs three delete statements, each with intPosition appended. Returns the total number of
    ''' rows they affected, or -1 on any error.
    ''' </summary>
    Public Shared Function DeleteEntry(ByVal strPath As String, ByVal intPosition As Integer) As Integer
        If Not (strPath.Length > 0) Then Throw New Exception(EmbeddedStrings.ReadString(2684))
        Dim cnxOLEDB As OleDbConnection = New OleDbConnection(strPath)
        Dim intCount As Integer
        Dim strSQL As String = ""
        Try
            cnxOLEDB.Open()
            strSQL = EmbeddedStrings.ReadString(39716) & intPosition
            Dim cmdSQLCommand As OleDbCommand = New OleDbCommand(strSQL, cnxOLEDB)
            intCount = cmdSQLCommand.ExecuteNonQuery()
            strSQL = EmbeddedStrings.ReadString(39815) & intPosition
            cmdSQLCommand.CommandText = strSQL
            intCount = intCount + cmdSQLCommand.ExecuteNonQuery()
            strSQL = EmbeddedStrings.ReadString(39910) & intPosition
            cmdSQLCommand.CommandText = strSQL
            intCount = intCount + cmdSQLCommand.ExecuteNonQuery()
        Catch ex As Exception
            ' Statements that already ran are not undone, so -1 can follow a partial delete.
            Return -1
        Finally
            If cnxOLEDB.State = ConnectionState.Open Then
                cnxOLEDB.Close()
            End If
        End Try
        Return intCount
    End Function

    Public Shared Function FindByDate(ByVal strPath As String, ByVal dte As DateTime) As ScheduleEntry
        ' Dates outside the years 2000 to 2100 return Nothing without opening a connection.
        If Not (dte.Year >= 2000 AndAlso dte.Year <= 2100) Then Return Nothing
        If Not TextSearch.HasMinimumLength(strPath, 2) Then Throw New Exception(EmbeddedStrings.ReadString(2684))

        Dim result As ScheduleEntry = Nothing
        Dim cnxOLEDB As OleDbConnection = New OleDbConnection(strPath)
        Try
            cnxOLEDB.Open()
            Dim strSQL As String = EmbeddedStrings.ReadString(40015)
            Dim cmdSQLCommand As OleDbCommand = New OleDbCommand(strSQL, cnxOLEDB)
            ' The date goes in as a typed parameter instead of being concatenated into the SQL.
            cmdSQLCommand.Parameters.Add(New OleDbParameter(EmbeddedStrings.ReadString(40175), OleDbType.Date)).Value = dte
            Dim oleReader As OleDbDataReader = Nothing
            oleReader = cmdSQLCommand.ExecuteReader()
            ' Only the first returned row is used. A row that fails to load yields Nothing, the
            ' same as no match.
            If oleReader.Read() Then
                Dim entry As New ScheduleEntry(oleReader, False)
                If entry.IsLoaded Then result = entry
            End If
        Catch ex As Exception
            ' Unlike the key constructor, this method rethrows errors, wrapped with a prefixed
            ' message.
            Throw New Exception(EmbeddedStrings.ReadString(39574) & ex.Message)
        Finally
            If cnxOLEDB.State = ConnectionState.Open Then
                cnxOLEDB.Close()
            End If
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Counts rows tied to this entry's key. With blnFilter set, a condition ending in
    ''' blnValue.ToString(), which is "True" or "False", is appended.
    ''' </summary>
    Public Function CountEntries(ByVal strPath As String, Optional ByVal blnFilter As Boolean = False, Optional ByVal blnValue As Boolean = True) As Integer
        If strPath.Length <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(2684))
        Dim cnxOLEDB As OleDbConnection = New OleDbConnection(strPath)
        Try
            cnxOLEDB.Open()
            Dim strSQL As String = EmbeddedStrings.ReadString(40190) & mintPKID & EmbeddedStrings.ReadString(289)
            If blnFilter Then strSQL = strSQL & EmbeddedStrings.ReadString(40313) & blnValue.ToString()
            Dim cmdSQLCommand As OleDbCommand = New OleDbCommand(strSQL, cnxOLEDB)
            ' The scalar is converted with CInt, so a DBNull there fails the conversion, and the
            ' method returns -1 as for any other error.
            Return CInt(cmdSQLCommand.ExecuteScalar())
        Catch ex As Exception
            Return -1
        Finally
            If cnxOLEDB.State = ConnectionState.Open Then
                cnxOLEDB.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Differs from CountEntries only in the first piece of SQL text, and shares its filter and its
    ''' -1 on error.
    ''' </summary>
    Public Function CountEntriesOrdered(ByVal strPath As String, Optional ByVal blnFilter As Boolean = False, Optional ByVal blnValue As Boolean = True) As Integer
        If strPath.Length <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(2684))
        Dim cnxOLEDB As OleDbConnection = New OleDbConnection(strPath)
        Try
            cnxOLEDB.Open()
            Dim strSQL As String = EmbeddedStrings.ReadString(34866) & mintPKID & EmbeddedStrings.ReadString(289)
            If blnFilter Then strSQL = strSQL & EmbeddedStrings.ReadString(40313) & blnValue.ToString()
            Dim cmdSQLCommand As OleDbCommand = New OleDbCommand(strSQL, cnxOLEDB)
            Return CInt(cmdSQLCommand.ExecuteScalar())
        Catch ex As Exception
            Return -1
        Finally
            If cnxOLEDB.State = ConnectionState.Open Then
                cnxOLEDB.Close()
            End If
        End Try
    End Function

    Public Function GetEarliestDate(ByVal strPath As String) As DateTime?
        If strPath.Length <= 0 Then
            Throw New Exception(EmbeddedStrings.ReadString(2684))
        End If
        Dim cnxOLEDB As OleDbConnection = New OleDbConnection(strPath)
        Dim dteFirst As DateTime? = Nothing
        Dim dteSecond As DateTime? = Nothing
        Try
            cnxOLEDB.Open()
            Dim strSQL As String = EmbeddedStrings.ReadString(40348) & mintPKID & EmbeddedStrings.ReadString(40473)
            Dim cmdSQLCommand As OleDbCommand = New OleDbCommand(strSQL, cnxOLEDB)
            Dim objValue As Object = cmdSQLCommand.ExecuteScalar()
            ' A result that is not a date, such as DBNull, leaves the value empty instead of
            ' failing.
            If TypeOf objValue Is DateTime Then
                dteFirst = CDate(objValue)
            End If
            strSQL = EmbeddedStrings.ReadString(40528) & mintPKID & EmbeddedStrings.ReadString(40473)
            cmdSQLCommand.CommandText = strSQL
            objValue = cmdSQLCommand.ExecuteScalar()
            If TypeOf objValue Is DateTime Then
                dteSecond = CDate(objValue)
            End If
            ' When only one query gives a date, that date is returned. When both do, the earlier
            ' wins, and equal dates return the first. For example, day 12 and day 9 give day 9.
            If Not dteFirst.HasValue Then Return dteSecond
            If Not dteSecond.HasValue Then Return dteFirst
            If dteFirst < dteSecond Then Return dteFirst
            If dteSecond < dteFirst Then Return dteSecond
            Return dteFirst
        Catch ex As Exception
            ' Errors also return Nothing, so callers cannot tell a failure apart from an entry
            ' with no dated rows.
            Return Nothing
        Finally
            If cnxOLEDB.State = ConnectionState.Open Then
                cnxOLEDB.Close()
            End If
        End Try
    End Function

    Public Function GetLatestDate(ByVal strPath As String) As DateTime?
        If strPath.Length <= 0 Then
            Throw New Exception(EmbeddedStrings.ReadString(2684))
        End If
        Dim cnxOLEDB As OleDbConnection = New OleDbConnection(strPath)
        Dim dteFirst As DateTime? = Nothing
        Dim dteSecond As DateTime? = Nothing
        Try
            cnxOLEDB.Open()
            Dim strSQL As String = EmbeddedStrings.ReadString(40649) & mintPKID & EmbeddedStrings.ReadString(40770)
            Dim cmdSQLCommand As OleDbCommand = New OleDbCommand(strSQL, cnxOLEDB)
            Dim objValue As Object = cmdSQLCommand.ExecuteScalar()
            If TypeOf objValue Is DateTime Then
                dteFirst = CDate(objValue)
            End If
            strSQL = EmbeddedStrings.ReadString(40823) & mintPKID & EmbeddedStrings.ReadString(40770)
            cmdSQLCommand.CommandText = strSQL
            objValue = cmdSQLCommand.ExecuteScalar()
            If TypeOf objValue Is DateTime Then
                dteSecond = CDate(objValue)
            End If
            If Not dteFirst.HasValue Then Return dteSecond
            If Not dteSecond.HasValue Then Return dteFirst
            ' Mirrors GetEarliestDate but picks the later date, so day 12 and day 9 give day 12.
            ' Equal dates again return the first.
            If dteFirst > dteSecond Then Return dteFirst
            If dteSecond > dteFirst Then Return dteSecond
            Return dteFirst
        Catch ex As Exception
            ' As with GetEarliestDate, Nothing here covers both an error and the case where
            ' neither query gives a date.
            Return Nothing
        Finally
            If cnxOLEDB.State = ConnectionState.Open Then
                cnxOLEDB.Close()
            End If
        End Try
    End Function

#Region " Properties "
    ''' <summary>
    ''' Get the PKID which uniquely identifies this entry.
    ''' PKID cannot be set; it's automatically assigned when a new entry is saved
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property PrimaryKey() As Integer
        Get
            Return mintPKID
        End Get
    End Property

    Public Property Title() As String
        Get
            Return mstrDescription
        End Get
        Set(ByVal value As String)
            ' The value passes through TextHelper.FixString with a limit of 30 before it is
            ' stored.
            mstrDescription = TextHelper.FixString(value, 30)
            ' Each setter marks the entry modified even when the value is unchanged, so the next
            ' Save always writes.
            _isModified = True
        End Set
    End Property
    Public Property StartDate() As DateTime
        Get
            Return mdteStartDate
        End Get
        Set(ByVal value As DateTime)
            mdteStartDate = value
            _isModified = True
        End Set
    End Property
    Public Property EndDate() As DateTime
        Get
            Return mdteEndDate
        End Get
        Set(ByVal value As DateTime)
            mdteEndDate = value
            _isModified = True
        End Set
    End Property
    Public Property IsActive() As Boolean
        Get
            ' IsActive is backed by mblnIsFullDay, the boolean that Load reads from the row and
            ' Save writes back.
            Return mblnIsFullDay
        End Get
        Set(ByVal value As Boolean)
            mblnIsFullDay = value
            _isModified = True
        End Set
    End Property
    Public Property HighlightColor() As Color
        Get
            Return mcolHolidayColor
        End Get
        Set(ByVal value As Color)
            ' Save converts the color to text through TextHelper.ColorToString.
            mcolHolidayColor = value
            _isModified = True
        End Set
    End Property

    Public ReadOnly Property IsLoaded() As Boolean
        Get
            ' False after a key lookup that found no row or failed, or after a load that threw.
            ' True otherwise, including for a new entry.
            Return mblnExists
        End Get
    End Property
#End Region
#Region " Callback definitions "

    ''' <summary>
    ''' The list is shared by every instance and is public, so code can change it directly.
    ''' Subscribe is the route that avoids duplicates.
    ''' </summary>
    Public Shared _subscribers As ArrayList = New ArrayList

    ''' <summary>
    ''' Handlers take no arguments, so they learn that something changed but not which entry
    ''' changed.
    ''' </summary>
    Public Delegate Sub ChangeHandler()
#End Region
End Class
