' Loads attendance rows from an OleDb source into AttendanceRecord objects, each holding
' AttendanceRecord3 entries, and totals their hours. The constructors call one of two Populate
' overloads, which walk a data reader and start a new record whenever a grouping ID changes from
' the previous row. CalculateTotalHours and CalculateBilledHours sort the collection, split
' eligible records into three priority buckets, drop repeats by student name (across the whole
' bucket or within a calendar month), and add up rates. PropagateCode writes pending changes back
' record by record.
Imports System.Data.OleDb
Imports JasperDataLayer

Public Class AttendanceCollection
    Inherits BaseCollection(Of AttendanceRecord)

#Region "Constructors"
    ''' <summary>
    ''' Leaves the collection empty; the totaling methods use this form for their scratch
    ''' collections.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Loads at once, so any validation or database failure from Populate surfaces from the
    ''' constructor.
    ''' </summary>
    Public Sub New(ByVal connectionString As String, ByVal ID As Integer)
        Populate(connectionString, ID)
    End Sub
    Public Sub New(ByVal connectionString As String, ByVal monthID As Integer, ByVal yearID As Integer)
        Populate(connectionString, monthID, yearID)
    End Sub

#End Region

#Region "Populate"

    ''' <summary>
    ''' Populates the collection for the given ID.
    ''' </summary>
    ''' <param name="connectionString">Connection string used to open the OleDb connection.</param>
    ''' <param name="ID">The ID to pull the attendance for.</param>
    Private Sub Populate(ByVal connectionString As String, ByVal ID As Integer)

        ' Length on a Nothing string throws NullReferenceException before this check can report.
        If (connectionString.Length <= 0) Then Throw New Exception(EmbeddedStrings.ReadString(2684))
        If (ID <= 0) Then Throw New Exception(EmbeddedStrings.ReadString(18815))

        Dim cnJasper As New OleDb.OleDbConnection(connectionString)
        Try
            cnJasper.Open()

            ' The query is built by joining stored text with the integer ID; since ID is an
            ' Integer already checked as positive, only digits enter the text.
            Dim sql As String = EmbeddedStrings.ReadString(21742) & ID
            sql &= EmbeddedStrings.ReadString(19540)

            Dim cmdAccess As New OleDb.OleDbCommand(sql, cnJasper)
            Dim readerAccess As OleDbDataReader

            readerAccess = Nothing
            readerAccess = cmdAccess.ExecuteReader()
            Dim cClassAttendance As AttendanceRecord = Nothing

            ' Both start at 0, so the first row with a positive ID differs from previousID and
            ' starts a record.
            Dim currentID As Integer
            Dim previousID As Integer
            While readerAccess.Read()
                Dim cEntry As AttendanceRecord3 = Nothing
                ' An entry is built only when the column holds an Integer; a DBNull value leaves
                ' cEntry Nothing, so the row can still start a record but adds no entry.
                If TypeOf readerAccess(EmbeddedStrings.ReadString(22014)) Is Integer Then cEntry = New AttendanceRecord3(readerAccess, True)
                ' If the ID column is not an Integer, currentID keeps the previous row's value and
                ' the row joins the current group.
                If TypeOf readerAccess(EmbeddedStrings.ReadString(19599)) Is Integer Then currentID = CInt(readerAccess(EmbeddedStrings.ReadString(19599)))

                ' Grouping compares only with the previous row, so rows sharing an ID must be
                ' adjacent to land on one record. MyBase.AddUnique skips the name check of the
                ' shadowing AddUnique below.
                If currentID <> previousID Then
                    cClassAttendance = New AttendanceRecord(readerAccess, True)
                    ' A disabled record is not added and previousID is not updated, so each
                    ' following row with the same ID builds and tests a fresh record, and Continue
                    ' skips attaching those rows' entries.
                    If Not cClassAttendance.IsEnabled Then Continue While
                    MyBase.AddUnique(cClassAttendance)
                    previousID = currentID
                End If

                ' Example: rows with IDs 7, 7, 9 give two records; the first row creates record 7
                ' with its entry, the second attaches to it, the third creates record 9.
                If cClassAttendance IsNot Nothing AndAlso cEntry IsNot Nothing Then
                    cEntry.Enrollment = cClassAttendance
                    cClassAttendance.Entries.AddUnique(cEntry)
                End If
            End While

        Catch ex As Exception
            ' Any failure is rethrown as a plain Exception whose message is the stored prefix plus
            ' the original message; Finally still runs.
            Throw New Exception(EmbeddedStrings.ReadString(22041) & ex.Message)
        Finally
            ' Open may have failed, so Close is called only when the state is Open.
            If cnJasper.State = ConnectionState.Open Then cnJasper.Close()
        End Try

    End Sub


    ''' <summary>
    ''' Populates the collection for the given month and year.
    ''' </summary>
    ''' <param name="connectionString">Connection string used to open the OleDb connection.</param>
    ''' <param name="monthID">The ID of the month to pull the attendance for.</param>
    ''' <param name="yearID">The ID of the year to pull the attendance for.</param>
    Private Sub Populate(ByVal connectionString As String, ByVal monthID As Integer, ByVal yearID As Integer)

        If (connectionString.Length <= 0) Then Throw New Exception(EmbeddedStrings.ReadString(2684))
        If (monthID <= 0) Then Throw New Exception(EmbeddedStrings.ReadString(18815))
        If (yearID <= 0) Then Throw New Exception(EmbeddedStrings.ReadString(18866))

        Dim cnJasper As New OleDb.OleDbConnection(connectionString)
        Try
            cnJasper.Open()

            Dim sql As String = EmbeddedStrings.ReadString(22261) & monthID & EmbeddedStrings.ReadString(10906) & yearID
            sql &= EmbeddedStrings.ReadString(19137)

            Dim cmdAccess As New OleDb.OleDbCommand(sql, cnJasper)
            Dim readerAccess As OleDbDataReader

            readerAccess = Nothing
            readerAccess = cmdAccess.ExecuteReader()
            Dim cClassAttendance As AttendanceRecord = Nothing
            Dim cDayRecord As AttendanceRecord4 = Nothing

            Dim previousRecordID As Integer
            Dim previousStudentID As Integer
            Dim currentRecordID As Integer
            Dim currentStudentID As Integer
            While readerAccess.Read()
                ' Unlike the ID overload, every row yields an entry, and grouping follows the
                ' entry's StudentId.
                Dim cEntry As New AttendanceRecord3(readerAccess, True)
                currentStudentID = cEntry.StudentId

                ' previousStudentID starts at 0, so a first row whose StudentId is 0 starts no
                ' record; cClassAttendance stays Nothing and that entry is dropped below.
                If currentStudentID <> previousStudentID Then
                    cClassAttendance = New AttendanceRecord(readerAccess, True)
                    MyBase.AddUnique(cClassAttendance)
                    previousStudentID = currentStudentID
                End If

                If cClassAttendance IsNot Nothing Then
                    cClassAttendance.Entries.AddUnique(cEntry)
                    ' Sequence is read from the current record, so a session is built only when it
                    ' differs from the last value seen; a new record whose Sequence matches gets
                    ' no Session here.
                    currentRecordID = cClassAttendance.Sequence

                    If currentRecordID <> previousRecordID Then
                        ' The session comes from the same reader row and is linked both ways: the
                        ' record points to it and it receives the record through TryAddItem.
                        cDayRecord = New AttendanceRecord4(readerAccess, True)
                        cClassAttendance.Session = cDayRecord
                        cDayRecord.TryAddItem(cClassAttendance)
                        previousRecordID = currentRecordID
                    End If
                End If
            End While

        Catch ex As Exception
            Throw New Exception(EmbeddedStrings.ReadString(19212) & ex.Message)
        Finally
            If cnJasper.State = ConnectionState.Open Then cnJasper.Close()
        End Try

    End Sub


#End Region

#Region "Methods"

    ''' <summary>
    ''' Saves every record that is new, changed or deleted.
    ''' </summary>
    Public Sub PropagateCode(ByVal connectionString As String)
        ' Only new, modified or deletion-marked records are saved, each with the same connection
        ' string; unchanged ones cause no database work.
        For Each item As AttendanceRecord In Me
            If item.IsModified OrElse item.IsNew OrElse item.IsMarkedDeleted Then
                item.SaveToDatabase(connectionString)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Counts a Level High record once per student name, a Medium record once per name per calendar
    ''' month, and every Low record, summing GetDefaultRate for each counted record.
    ''' </summary>
    Public Function CalculateTotalHours() As Decimal
        Dim totalHours As Decimal = 0
        ' Sorting first fixes the order that the month walk below depends on.
        Me.SortItems()
        ' Declared as the base type, so AddUnique here binds to the base method; Shadows resolves
        ' by the variable's declared type.
        Dim monthlyItems As BaseCollection(Of AttendanceRecord) = New AttendanceCollection()
        Dim sessionItems As BaseCollection(Of AttendanceRecord) = New AttendanceCollection()
        Dim studentItems As BaseCollection(Of AttendanceRecord) = New AttendanceCollection()

        For Each item As AttendanceRecord In Me
            ' Records without a session, with a session state other than Unchanged, or with
            ' teacher-cancelled status add nothing.
            If item.Session Is Nothing Then Continue For
            If item.Session.State <> AttendanceRecord4.RecordState.Unchanged Then Continue For
            If item.Status(Nothing) = AttendanceRecord4.AttendanceStatusEnum.TeacherCancelled Then Continue For
            Select Case item.Level
                Case Priority.High
                    studentItems.AddUnique(item)
                Case Priority.Medium
                    monthlyItems.AddUnique(item)
                Case Priority.Low
                    sessionItems.AddUnique(item)
            End Select
        Next

        ' Declared as AttendanceCollection, so this AddUnique is the name-checking one; three High
        ' records for one name add a single rate.
        Dim uniqueStudentItems As New AttendanceCollection()
        For Each item As AttendanceRecord In studentItems
            uniqueStudentItems.AddUnique(item)
        Next
        For Each item As AttendanceRecord In uniqueStudentItems
            totalHours += item.GetDefaultRate()
        Next

        Dim monthlyStudentItems As New AttendanceCollection()
        ' The start value only needs to differ from the first item's month; if it matches, the
        ' first item faces the name check against an empty collection and is added anyway.
        Dim currentMonth As Date = #1/1/2001#
        Dim itemMonth As Date
        For Each item As AttendanceRecord In monthlyItems
            itemMonth = item.Session.Date
            itemMonth = DateSerial(itemMonth.Year, itemMonth.Month, 1)
            ' Example: two sessions of one student in one month followed by one in the next month
            ' give the first added, the second skipped by HasNameInMonth, the third added, so two
            ' rates count.
            If currentMonth <> itemMonth Then
                ' A month change adds through the base AddUnique, which skips the name check
                ' below; items in the same month go through the name check against the items of
                ' that month only.
                DirectCast(monthlyStudentItems, BaseCollection(Of AttendanceRecord)).AddUnique(item)
                currentMonth = itemMonth
            Else
                If Not HasNameInMonth(monthlyStudentItems, item, itemMonth) Then DirectCast(monthlyStudentItems, BaseCollection(Of AttendanceRecord)).AddUnique(item)
            End If
        Next
        For Each item As AttendanceRecord In monthlyStudentItems
            totalHours += item.GetDefaultRate()
        Next

        ' Low-priority records have no dedup step; each adds its rate.
        For Each item As AttendanceRecord In sessionItems
            totalHours += item.GetDefaultRate()
        Next

        Return totalHours
    End Function

    ''' <summary>
    ''' Mirrors CalculateTotalHours but buckets by Urgency instead of Level, keeps a High record
    ''' only when IsExcused is true, and sums SumRates rather than GetDefaultRate.
    ''' </summary>
    Public Function CalculateBilledHours() As Decimal
        Dim billedHours As Decimal = 0
        Me.SortItems()
        Dim monthlyItems As BaseCollection(Of AttendanceRecord) = New AttendanceCollection()
        Dim sessionItems As BaseCollection(Of AttendanceRecord) = New AttendanceCollection()
        Dim studentItems As BaseCollection(Of AttendanceRecord) = New AttendanceCollection()

        For Each item As AttendanceRecord In Me
            If item.Session Is Nothing Then Continue For
            If item.Session.State <> AttendanceRecord4.RecordState.Unchanged Then Continue For
            If item.Status(Nothing) = AttendanceRecord4.AttendanceStatusEnum.TeacherCancelled Then Continue For
            Select Case item.Urgency
                Case Priority.High
                    studentItems.AddUnique(item)
                Case Priority.Medium
                    monthlyItems.AddUnique(item)
                Case Priority.Low
                    sessionItems.AddUnique(item)
            End Select
        Next

        Dim uniqueStudentItems As New AttendanceCollection()
        For Each item As AttendanceRecord In studentItems
            ' A non-excused High record never counts; an excused one counts only if no earlier
            ' excused record shares its student name.
            If item.IsExcused Then uniqueStudentItems.AddUnique(item)
        Next
        For Each item As AttendanceRecord In uniqueStudentItems
            billedHours += item.SumRates()
        Next

        Dim monthlyStudentItems As New AttendanceCollection()
        Dim currentMonth As Date = #1/1/2001#
        Dim itemMonth As Date
        For Each item As AttendanceRecord In monthlyItems
            itemMonth = item.Session.Date
            itemMonth = DateSerial(itemMonth.Year, itemMonth.Month, 1)
            If currentMonth <> itemMonth Then
                DirectCast(monthlyStudentItems, BaseCollection(Of AttendanceRecord)).AddUnique(item)
                currentMonth = itemMonth
            Else
                If Not HasNameInMonth(monthlyStudentItems, item, itemMonth) Then DirectCast(monthlyStudentItems, BaseCollection(Of AttendanceRecord)).AddUnique(item)
            End If
        Next
        For Each item As AttendanceRecord In monthlyStudentItems
            billedHours += item.SumRates()
        Next

        For Each item As AttendanceRecord In sessionItems
            billedHours += item.SumRates()
        Next

        Return billedHours
    End Function

    ''' <summary>
    ''' Adds the record unless a record with the same student name is already in the collection.
    ''' </summary>
    Friend Shadows Sub AddUnique(ByVal record As AttendanceRecord)
        ' String.Compare here is culture-sensitive and case-sensitive, so names differing only in
        ' case are both kept; two Nothing names compare equal.
        For Each item As AttendanceRecord In Me
            If String.Compare(item.StudentName, record.StudentName) = 0 Then
                Return
            End If
        Next
        MyBase.AddUnique(record)
    End Sub

    Private Shared Function HasNameInMonth(ByVal items As AttendanceCollection, ByVal record As AttendanceRecord, ByVal month As Date) As Boolean
        For Each item As AttendanceRecord In items
            Dim itemDate As Date = item.Session.Date
            ' Items here all passed the session filter, so Session is set; a match needs the same
            ' first-of-month date and the same student name.
            If DateSerial(itemDate.Year, itemDate.Month, 1) = month AndAlso String.Compare(item.StudentName, record.StudentName) = 0 Then Return True
        Next
        Return False
    End Function

    Public Function SortItems() As AttendanceCollection
        Dim comparer As IComparer(Of AttendanceRecord) = New ItemKeyComparer()
        ' Sorts the base's underlying store in place; DirectCast throws InvalidCastException if
        ' that store is not a List(Of AttendanceRecord). Returning Me allows chaining.
        Dim list As List(Of AttendanceRecord) = DirectCast(Items, List(Of AttendanceRecord))
        list.Sort(comparer)
        Return Me
    End Function

#End Region

    Private Class ItemKeyComparer
        Implements IComparer(Of AttendanceRecord)

        Public Function Compare(ByVal x As AttendanceRecord, ByVal y As AttendanceRecord) As Integer Implements IComparer(Of AttendanceRecord).Compare
            ' Order rests entirely on BuildSortKey, so the month grouping in the totals depends on
            ' that key placing same-month records together.
            Return x.BuildSortKey().CompareTo(y.BuildSortKey())
        End Function
    End Class

End Class
