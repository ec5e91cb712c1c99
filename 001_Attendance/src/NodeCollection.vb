' Holds PhoneCallRecord objects loaded through OleDb, and offers lookups, filters, sorting and
' saving over them. The constructor that takes a connection string runs a query built from
' embedded strings and adds each valid row once. The parameterless constructor starts empty, and
' the filter methods use it to build their results. ExpandMatching writes back changed records,
' and VisitAll passes a PageItemCollection to every record once per instance. LoadByDateRange runs
' up to four queries and resolves each returned ID against records already held in this
' collection.
Imports System.Data.OleDb
Imports JasperDataLayer

Public Class NodeCollection
    Inherits BaseCollection(Of PhoneCallRecord)

    ''' <summary>
    ''' Set after the first full pass of VisitAll; once True, later calls return without touching
    ''' any record, and nothing in this class clears it.
    ''' </summary>
    Private ets As Boolean = False

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal connectionString As String, Optional ByVal limit As Integer = -1)
        Call Initialize(connectionString, limit)
    End Sub

    ''' <summary>
    ''' Saves only records whose IsModified, IsNew or IsMarkedDeleted flag is set, all with the same
    ''' connection string; if SaveRecord throws, the loop stops and the remaining records stay
    ''' unsaved.
    ''' </summary>
    Public Sub ExpandMatching(ByVal connectionString As String)
        For Each item As PhoneCallRecord In Me
            If (item.IsModified OrElse item.IsNew OrElse item.IsMarkedDeleted) = True Then item.SaveRecord(connectionString)
        Next
    End Sub

    Public Sub VisitAll(ByVal entries As PageItemCollection)

        ' A Nothing argument throws even after the pass has already run, because this check comes
        ' before the ets test.
        If entries Is Nothing Then Throw New Exception(EmbeddedStrings.ReadString(35222))

        If ets = True Then Exit Sub
        For Each item As PhoneCallRecord In Me
            item.FilterEntries(entries)
        Next
        ets = True
    End Sub

    Public Function FindParentOf(ByVal record As PhoneCallRecord) As PhoneCallRecord

        If record Is Nothing Then Return Nothing

        ' Each item is tested against Region and then Prefix before the loop moves on, so an
        ' earlier item matching only Prefix wins over a later item matching Region; the reference
        ' test skips the record itself.
        For Each item As PhoneCallRecord In Me
            If item Is record Then Continue For
            If item.MatchesSearch(record.Region, True) = True Then Return item
            If item.MatchesSearch(record.Prefix, True) = True Then Return item
        Next
        Return Nothing
    End Function

    Public Function FindByCode(ByVal code As String) As PhoneCallRecord

        ' When HasMinimumLength rejects the code for 7, Nothing is returned without scanning;
        ' otherwise the first match in collection order wins.
        If Not TextSearch.HasMinimumLength(code, 7) Then Return Nothing

        For Each item As PhoneCallRecord In Me
            If item.MatchesSearch(code, True) = True Then Return item
        Next
        Return Nothing
    End Function

    Public Function FilterByKind(ByVal priority As PhoneCallRecord.DialPriority) As NodeCollection
        Dim result As New NodeCollection
        For Each item As PhoneCallRecord In Me
            ' This parses as (item.Priority = priority) = True, so it is a plain equality test; a
            ' priority with no matches yields an empty collection, not Nothing.
            If item.Priority = priority = True Then result.AddUnique(item)
        Next
        Return result
    End Function

    Public Function FilterByVisitor(ByVal pageItems As PageItemCollection) As NodeCollection

        Dim result As New NodeCollection
        For Each item As PhoneCallRecord In Me
            ' Keeps records for which ContainsAnyEntry reports any shared entry with pageItems;
            ' AddUnique keeps each record at most once.
            If item.ContainsAnyEntry(pageItems) = True Then result.AddUnique(item)
        Next
        Return result
    End Function

    Public Sub SortByName()

        Dim comparer As IComparer(Of PhoneCallRecord) = New NameComparer()

        ' Sorts the underlying list in place; List.Sort is not stable, so records with equal names
        ' may swap places.
        Dim sortList As List(Of PhoneCallRecord) = CType(Items, List(Of PhoneCallRecord))
        sortList.Sort(comparer)

    End Sub

    Private Sub Initialize(ByVal connectionString As String, Optional ByVal limit As Integer = -1)

        ' An empty string throws before any connection is made; a Nothing string fails on .Length
        ' instead.
        If connectionString.Length <= 0 Then Throw New [Exception](EmbeddedStrings.ReadString(2684))

        Dim AccessConnection As New OleDbConnection(connectionString)

        Try
            AccessConnection.Open()
            Dim objSQL As String = EmbeddedStrings.ReadString(50667)
            ' Only a positive limit adds the extra clause with the number appended; the default -1
            ' or 0 leaves the query unbounded. For example, limit 50 appends the middle string
            ' followed by "50".
            If limit > 0 Then objSQL &= EmbeddedStrings.ReadString(50714) & limit
            objSQL &= EmbeddedStrings.ReadString(50753)
            Dim objCommand As New OleDbCommand(objSQL, AccessConnection)
            Dim reader As OleDbDataReader = Nothing
            reader = objCommand.ExecuteReader
            Do While reader.Read
                Dim obj As New PhoneCallRecord(reader, False)
                ' Rows whose record reports IsValid False are dropped silently.
                If obj.IsValid = True Then AddUnique(obj)
            Loop
        Catch ex As Exception
            ' Any failure is rethrown as a plain Exception whose message is a fixed prefix plus
            ' the original message; the original is not kept as InnerException.
            Throw New [Exception](EmbeddedStrings.ReadString(50822) & ex.Message)
        Finally
            If AccessConnection.State = ConnectionState.Open Then AccessConnection.Close()
        End Try
    End Sub

    Public Function LoadByDateRange(ByVal connectionString As String, ByVal startDate As Date, ByVal endDate As Date, ByVal includeFirst As Boolean, ByVal includeSecond As Boolean) As NodeCollection

        ' Both flags False, or either date Nothing or outside the years 1995 to 2100, gives
        ' Nothing rather than an empty collection.
        If includeFirst = False And includeSecond = False Then Return Nothing

        If startDate = Nothing Then Return Nothing
        If startDate.Year < 1995 Or startDate.Year > 2100 Then Return Nothing
        If endDate = Nothing Then Return Nothing
        If endDate.Year < 1995 Or endDate.Year > 2100 Then Return Nothing

        ' Both dates are formatted with the same pattern and spliced directly into the SQL text.
        Dim StrBirthDay As String = Format(startDate, EmbeddedStrings.ReadString(50956))
        Dim EndBirthDay As String = Format(endDate, EmbeddedStrings.ReadString(50956))
        Dim objPeople As New NodeCollection

        If connectionString.Length <= 0 Then Throw New [Exception](EmbeddedStrings.ReadString(2684))

        Dim AccessConnection As New OleDbConnection(connectionString)
        ' The two queries here put the end date before the start date, and those in the second
        ' block reverse that order; an ID returned by several queries is added only once.
        If includeFirst = True Then
            Try
                AccessConnection.Open()
                Dim sql As String = EmbeddedStrings.ReadString(50981) & EndBirthDay & EmbeddedStrings.ReadString(51104) & StrBirthDay & EmbeddedStrings.ReadString(17027)
                Dim objCommand As New OleDbCommand(sql, AccessConnection)
                Dim ReturnValue As OleDbDataReader = Nothing
                ReturnValue = objCommand.ExecuteReader
                Do While ReturnValue.Read
                    ' Rows whose ID field is not an Integer, such as DBNull, are skipped.
                    If TypeOf ReturnValue(EmbeddedStrings.ReadString(17243)) Is Integer Then
                        Dim ID As Integer = CInt(ReturnValue(EmbeddedStrings.ReadString(17243)))
                        If objPeople.GetById(ID) Is Nothing Then objPeople.AddUnique(GetById(ID))
                    End If
                Loop
                ReturnValue.Close()
                sql = EmbeddedStrings.ReadString(51149) & EndBirthDay & EmbeddedStrings.ReadString(51104) & StrBirthDay & EmbeddedStrings.ReadString(17027)
                objCommand.CommandText = sql
                ReturnValue = objCommand.ExecuteReader
                Do While ReturnValue.Read
                    If TypeOf ReturnValue(EmbeddedStrings.ReadString(17243)) Is Integer Then
                        Dim ID As Integer = CInt(ReturnValue(EmbeddedStrings.ReadString(17243)))
                        If objPeople.GetById(ID) Is Nothing Then objPeople.AddUnique(GetById(ID))
                    End If
                Loop
                ReturnValue.Close()
            Catch ex As Exception
                ' A failure shows a critical message box and returns Nothing, discarding IDs
                ' already gathered, whereas Initialize rethrows instead.
                Dim RetVal As MsgBoxResult = MsgBox(EmbeddedStrings.ReadString(51268), MsgBoxStyle.Critical)
                Return Nothing
            Finally
                If AccessConnection.State = ConnectionState.Open Then AccessConnection.Close()
            End Try
        End If

        If includeSecond = True Then
            Try
                ' The same connection object is reopened here, because the Finally above closed
                ' it.
                AccessConnection.Open()
                Dim sql As String = EmbeddedStrings.ReadString(51404) & StrBirthDay & EmbeddedStrings.ReadString(16211) & EndBirthDay & EmbeddedStrings.ReadString(17027)
                Dim objCommand As New OleDbCommand(sql, AccessConnection)
                Dim ReturnValue As OleDbDataReader = Nothing
                ReturnValue = objCommand.ExecuteReader
                Do While ReturnValue.Read
                    If TypeOf ReturnValue(EmbeddedStrings.ReadString(17243)) Is Integer Then
                        Dim ID As Integer = CInt(ReturnValue(EmbeddedStrings.ReadString(17243)))
                        If objPeople.GetById(ID) Is Nothing Then objPeople.AddUnique(GetById(ID))
                    End If
                Loop
                ReturnValue.Close()
                sql = EmbeddedStrings.ReadString(51634) & StrBirthDay & EmbeddedStrings.ReadString(16211) & EndBirthDay & EmbeddedStrings.ReadString(17027)
                objCommand.CommandText = sql
                ReturnValue = objCommand.ExecuteReader
                Do While ReturnValue.Read
                    If TypeOf ReturnValue(EmbeddedStrings.ReadString(17243)) Is Integer Then
                        Dim ID As Integer = CInt(ReturnValue(EmbeddedStrings.ReadString(17243)))
                        If objPeople.GetById(ID) Is Nothing Then objPeople.AddUnique(GetById(ID))
                    End If
                Loop
                ReturnValue.Close()
            Catch ex As Exception
                Dim RetVal As MsgBoxResult = MsgBox(EmbeddedStrings.ReadString(51268), MsgBoxStyle.Critical)
                Return Nothing
            Finally
                If AccessConnection.State = ConnectionState.Open Then AccessConnection.Close()
            End Try
        End If
        ' Returns the combined results of whichever blocks ran.
        Return objPeople
    End Function

    Private Class NameComparer
        Implements IComparer(Of PhoneCallRecord)

        Public Function Compare(ByVal x As PhoneCallRecord, ByVal y As PhoneCallRecord) As Integer Implements IComparer(Of PhoneCallRecord).Compare

            ' Compares names with String.CompareTo, which is culture-sensitive; a Nothing x or
            ' x.Name throws, while a Nothing y.Name sorts before any other name.
            Return x.Name.CompareTo(y.Name)
        End Function
    End Class

End Class
