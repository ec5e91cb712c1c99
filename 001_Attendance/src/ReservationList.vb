' Loads Attachment records for one job from an OLE DB source, keeps them in a collection, and
' offers filtering, sorting, linking and saving over them. Each loading constructor keeps its
' connection string for later saves and calls Fill, which reads rows, skips those whose Sold is
' false and adds the rest through AddUnique. After loading, the Link methods attach looked-up
' related objects to sold items, and LoadRelated first pulls in a job's rows when this list holds
' none for it. Filter methods build new lists and leave this one unchanged, while the sort methods
' reorder this list in place. UpdateRecord is shared and writes one statement without needing a
' loaded list.
Imports System.Data.OleDb
Imports JasperDataLayer
Public Class ReservationList
    Inherits BaseCollection(Of Attachment)

    ''' <summary>
    ''' Connection string captured by the loading constructors and reused by ApplyDefaultText when
    ''' saving.
    ''' </summary>
    Dim _FileName As String = ""
    Dim IsIssueQtyCalled As Boolean = False
    ''' <summary>
    ''' Set by LinkRooms after its first pass, so later LinkRooms calls on the same list do nothing.
    ''' </summary>
    Dim IsMatlCostCalled As Boolean = False
    ''' <summary>
    ''' Set by LinkTags at the end of every call, so only the first call walks the items.
    ''' </summary>
    Dim IsReturnQtyCalled As Boolean = False
    ''' <summary>
    ''' Set by LinkServices at the end of every call, so only the first call walks the items.
    ''' </summary>
    Dim IsLabelQtyCalled As Boolean = False


    Sub New()
        MyBase.New()
    End Sub
    Sub New(ConStr As String, JobID As Integer)
        _FileName = ConStr
        Fill(ConStr, JobID)
    End Sub

    Sub New(ConStr As String, JobID As Integer, JobForID As Account)
        _FileName = ConStr
        Fill(ConStr, JobID, JobForID)
    End Sub

    Sub New(ConStr As String, JobID As Integer, SD As DateTime, ED As DateTime, Sold As Byte)
        _FileName = ConStr
        Fill(ConStr, JobID, Nothing, SD, ED, Sold)
    End Sub

    ''' <summary>
    ''' Saves each item that is new, modified or marked deleted, using the connection string kept at
    ''' construction; unchanged items are not touched.
    ''' </summary>
    Sub ApplyDefaultText()
        For Each Entity In Me
            If Entity.IsModified OrElse Entity.IsNew OrElse Entity.IsMarkedDeleted Then
                Entity.Save(_FileName)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Makes sure the entry's rows are present, then links whichever lookups were passed; omitted
    ''' lookups are skipped. When this list already has a row for the entry, linking runs on this
    ''' list; otherwise it runs on a freshly loaded list whose items are also passed to AddUnique
    ''' here.
    ''' </summary>
    Sub LoadRelated(ConStr As String, Entry As ScheduleEntry, Optional Charges As ChargeLookup = Nothing, Optional Tags As NodeCollection = Nothing,
                    Optional Services As PageCollection = Nothing, Optional Rooms As PageItemCollection = Nothing)
        Dim Source As ReservationList
        If Entry Is Nothing Then
            Throw New Exception(EmbeddedStrings.ReadString(9649))
        End If
        ' Any single matching row counts, so a list holding only some of the job's rows is not
        ' reloaded.
        If HasItemForOwner(Entry) Then
            Source = Me
        Else
            Source = New ReservationList(ConStr, Entry.PrimaryKey)
            For Each JM In Source
                If JM IsNot Nothing Then
                    AddUnique(JM)
                End If
            Next
        End If
        If Charges IsNot Nothing Then Source.LinkCharges(Charges)
        If Services IsNot Nothing Then Source.LinkServices(Services)
        If Tags IsNot Nothing Then Source.LinkTags(Tags)
        If Rooms IsNot Nothing Then Source.LinkRooms(Rooms)
    End Sub

    ''' <summary>
    ''' Linear scan comparing each item's JobID with the entry's PrimaryKey; an empty list returns
    ''' False.
    ''' </summary>
    Function HasItemForOwner(JM As ScheduleEntry) As Boolean
        For Each Entity In Me
            If Entity.JobID = JM.PrimaryKey Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' The cutoff is midnight starting tomorrow, so any return date today or earlier counts. With
    ''' today 10 Mar, an item returning 10 Mar 23:00 counts, one returning 11 Mar 00:00 does not.
    ''' </summary>
    Function CountExpired() As Integer
        Dim Qty As Integer
        Dim ET As DateTime = Today.AddDays(1)
        Qty = 0
        For Each JM In (Me)
            If JM.EstimatedReturnDate < ET Then Qty = Qty + 1
        Next
        Return Qty
    End Function
    ''' <summary>
    ''' Starts from 1 Jan 2500, so an empty list, or one holding only Nothing entries, returns that
    ''' date rather than throwing.
    ''' </summary>
    Function EarliestStartDate() As DateTime
        Dim ET As DateTime = DateSerial(2500, 1, 1)
        For Each JM In (Me)
            If JM IsNot Nothing Then
                If JM.EstimatedArrivalDate < ET Then
                    ET = JM.EstimatedArrivalDate
                End If
            End If
        Next
        Return ET
    End Function
    ''' <summary>
    ''' Links only sold items with a positive InventoryItemID, and links both ways: the account
    ''' records the item and the item points back at the account. It has no one-shot flag, so each
    ''' call repeats AddEntry for every match.
    ''' </summary>
    Sub LinkCharges(ByVal ItemList As ChargeLookup)
        Dim II As Account
        For Each JM In (Me)
            If JM.InventoryItemID > 0 And JM.Sold Then
                II = ItemList.GetById(JM.InventoryItemID)
                If II IsNot Nothing Then
                    II.AddEntry(JM)
                    JM.InventoryItemComponent = II
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Sold items with a positive JobForID get their JobforComponent set; IDs with no match in the
    ''' lookup leave the item unchanged.
    ''' </summary>
    Sub LinkRooms(ByVal jobs As PageItemCollection)
        Dim JF As Category
        If Not IsMatlCostCalled Then
            For Each JM In (Me)
                If JM.JobForID > 0 And JM.Sold Then
                    JF = jobs.GetById(JM.JobForID)
                    If JF IsNot Nothing Then
                        JM.JobforComponent = JF
                    End If
                End If
            Next
            IsMatlCostCalled = True
        End If
    End Sub
    Sub LinkServices(ByVal Vendors As PageCollection)
        Dim V As Page3
        If Not IsLabelQtyCalled Then
            For Each JM In (Me)
                If JM.VendorID > 0 And JM.Sold Then
                    V = Vendors.GetById(JM.VendorID)
                    If V IsNot Nothing Then
                        JM.VendorComponent = V
                    End If
                End If
            Next
        End If
        IsLabelQtyCalled = True
    End Sub
    Sub LinkTags(ByVal employees As NodeCollection)
        Dim E As PhoneCallRecord
        If Not IsReturnQtyCalled Then
            For Each JM In (Me)
                If JM.EmployeeID > 0 And JM.Sold Then
                    E = employees.GetById(JM.EmployeeID)
                    If E IsNot Nothing Then
                        JM.EmployeeComponent = E
                    End If
                End If
            Next
        End If
        IsReturnQtyCalled = True
    End Sub

    ''' <summary>
    ''' Returns an empty list for Nothing; otherwise the items whose JobID equals the entry's
    ''' PrimaryKey.
    ''' </summary>
    Function FilterByOwner(JM As ScheduleEntry) As ReservationList
        Dim Result As New ReservationList
        If JM Is Nothing Then
            Return Result
        Else
            For Each Entity In Me
                If Entity.JobID = JM.PrimaryKey Then
                    Result.AddUnique(Entity)
                End If
            Next
            Return Result
        End If
    End Function
    ''' <summary>
    ''' Matches on EmployeeID against the record's PrimaryKey; Nothing yields an empty list.
    ''' </summary>
    Function FilterByCategory(Rec As PhoneCallRecord) As ReservationList
        Dim Result As New ReservationList
        If Rec Is Nothing Then
            Return Result
        Else
            For Each Entity In Me
                If Entity.EmployeeID = Rec.PrimaryKey Then
                    Result.AddUnique(Entity)
                End If
            Next
            Return Result
        End If
    End Function
    Function FilterByMonth(ForYear As Integer, ForMonth As Integer) As ReservationList
        Dim LastDay, FirstDay As DateTime
        Dim Result As New ReservationList
        FirstDay = DateSerial(ForYear, ForMonth, 1)
        ' DaysInMonth throws for a month outside 1–12. LastDay is the final tick of the last
        ' day, so an arrival at 31 Jan 14:00 falls inside January.
        LastDay = DateSerial(ForYear, ForMonth, DateTime.DaysInMonth(ForYear, ForMonth)).AddDays(1).AddTicks(-1)
        For Each Entity In Me
            ' Keeps an item when its arrival-to-return span overlaps the month, so one arriving 28
            ' Jan and returning 3 Feb appears in both January and February.
            If Entity.EstimatedArrivalDate <= LastDay And Entity.EstimatedReturnDate >= FirstDay Then
                Result.AddUnique(Entity)
            End If
        Next
        Return Result
    End Function
    Function FilterByDateRange(StartDate As DateTime, EndDate As DateTime) As ReservationList
        Dim Result As New ReservationList
        For Each Entity In Me
            ' Same overlap test with both bounds used exactly as given: an EndDate of 31 Jan 00:00
            ' excludes an arrival at 31 Jan 14:00.
            If Entity.EstimatedArrivalDate <= EndDate And Entity.EstimatedReturnDate >= StartDate Then
                Result.AddUnique(Entity)
            End If
        Next
        Return Result
    End Function
    Function FilterByActiveFlag(Value As Boolean) As ReservationList
        Dim Result As New ReservationList
        For Each Entity In Me
            If Entity.Active = Value Then
                Result.AddUnique(Entity)
            End If
        Next
        Return Result
    End Function
    Function FilterByFlag(Value As Boolean) As ReservationList
        Dim Result As New ReservationList
        For Each Entity In Me
            If Entity.Flagged = Value Then
                Result.AddUnique(Entity)
            End If
        Next
        Return Result
    End Function
    Function FilterByPriority(Value As Byte) As ReservationList
        Dim Result As New ReservationList
        For Each Entity In Me
            If Entity.Priority = Value Then
                Result.AddUnique(Entity)
            End If
        Next
        Return Result
    End Function
    ''' <summary>
    ''' Sorts the underlying Items list in place by ItemCode.
    ''' </summary>
    Sub SortByNumber()
        Dim Comp As IComparer(Of Attachment) = New SortOrderComparer
        Dim I As List(Of Attachment) = Items
        I.Sort(Comp)
    End Sub

    ''' <summary>
    ''' Sorts this list in place and returns this same instance, so the caller's original list is
    ''' reordered too.
    ''' </summary>
    Function OrderByNumber() As ReservationList
        Dim Comp As IComparer(Of Attachment) = New SortOrderComparer
        Dim I As List(Of Attachment) = Items
        I.Sort(Comp)
        Return Me

    End Function
    ''' <summary>
    ''' In-place sort by EstimatedArrivalDate.
    ''' </summary>
    Sub SortByStartDate()
        Dim Comp As IComparer(Of Attachment) = New StartDateComparer
        Dim I As List(Of Attachment) = Items
        I.Sort(Comp)
    End Sub
    ''' <summary>
    ''' Rejects an empty connection string or a non-positive JobID before opening a connection. Any
    ''' failure inside the Try is rethrown with the original message appended, and Finally closes
    ''' the connection, including after Exit Sub.
    ''' </summary>
    Private Sub Fill(ConStr As String, JobID As Integer, Optional JFID As Account = Nothing,
                     Optional SD As Date = Nothing, Optional ED As Date = Nothing, Optional Sold As Byte = 255)
        Dim Con As OleDbConnection
        Dim Com As OleDbCommand
        Dim DR As OleDbDataReader
        Dim SQL As String
        Dim JM As Attachment
        Dim Err As Exception


        If ConStr.Length <= 0 Then
            Throw New Exception(EmbeddedStrings.ReadString(2684))
        End If
        If JobID <= 0 Then
            Throw New Exception(EmbeddedStrings.ReadString(3037))
        End If
        Con = New OleDbConnection(ConStr)
        Try

            Con.Open()
            SQL = EmbeddedStrings.ReadString(35271) & JobID
            ' Adds a clause on the account's key only when one was passed.
            If Not JFID Is Nothing Then
                SQL = SQL + EmbeddedStrings.ReadString(10906) & JFID.PrimaryKey

            End If
            ' An omitted SD is the default Date, year 1, so the date and Sold clauses are added
            ' only for real start dates after 2005.
            If SD.Year > 2005 Then

                SQL = SQL + EmbeddedStrings.ReadString(35318) & SD.ToString(EmbeddedStrings.ReadString(9123)) + EmbeddedStrings.ReadString(35363) & ED.ToString(EmbeddedStrings.ReadString(9123)) + EmbeddedStrings.ReadString(35406) & Sold
            End If

            SQL = EmbeddedStrings.ReadString(38695) & SQL & EmbeddedStrings.ReadString(38756)
            Com = New OleDbCommand(SQL, Con)
            DR = Nothing
            DR = Com.ExecuteReader
            Do While DR.Read
                JM = New Attachment(DR, False)
                ' Rows whose Sold is false are read but never added.
                If Not JM.Sold Then
                Else
                    AddUnique(JM)

                    ' Items loaded for a given account get that account as their
                    ' InventoryItemComponent without a separate LinkCharges pass.
                    If Not JFID Is Nothing Then
                        JM.InventoryItemComponent = JFID
                    End If
                End If

            Loop
            Exit Sub

        Catch Err
            Throw New Exception(EmbeddedStrings.ReadString(3362) & Err.Message)
        Finally
            If Con.State = ConnectionState.Open Then
                Con.Close()
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Validates like Fill, then runs a single non-query built from the six values and returns the
    ''' affected-row count. A failure is rethrown, so the initial 0 is returned only when the
    ''' command runs and reports no rows.
    ''' </summary>
    Overloads Shared Function UpdateRecord(ConStr As String, ByVal Value As Integer, ByVal JobID As Integer, ByVal Sold As Byte,
            ByVal VendorID As Integer, ByVal Flag1 As Byte, ByVal Flag2 As Byte) As Integer




        Dim Con As OleDbConnection
        Dim Com As OleDbCommand
        Dim SQL As String
        Dim Err As Exception
        Dim RtnVal As Integer


        If ConStr.Length <= 0 Then
            Throw New Exception(EmbeddedStrings.ReadString(2684))
        End If
        If JobID <= 0 Then
            Throw New Exception(EmbeddedStrings.ReadString(3037))
        End If
        Con = New OleDbConnection(ConStr)
        RtnVal = 0
        Try
            Con.Open()
            SQL = EmbeddedStrings.ReadString(38825) & Value &
                  EmbeddedStrings.ReadString(11304) & JobID &
                  EmbeddedStrings.ReadString(3230) & VendorID &
                  EmbeddedStrings.ReadString(3263) & Sold &
                  EmbeddedStrings.ReadString(3286) & Flag1 &
                  EmbeddedStrings.ReadString(3323) & Flag2

            Com = New OleDbCommand(SQL, Con)
            RtnVal = Com.ExecuteNonQuery()
        Catch Err
            Throw New Exception(EmbeddedStrings.ReadString(3362) & Err.Message)
        Finally
            If Con.State = ConnectionState.Open Then
                Con.Close()
            End If
        End Try
        Return RtnVal
    End Function
    ''' <summary>
    ''' Orders by ItemCode using that type's own CompareTo.
    ''' </summary>
    Private Class SortOrderComparer
        Implements IComparer(Of Attachment)
        Public Function compare(x As Attachment, y As Attachment) As Integer Implements IComparer(Of Attachment).Compare
            Return x.ItemCode.CompareTo(y.ItemCode)
        End Function
    End Class
    ''' <summary>
    ''' Orders by EstimatedArrivalDate, earliest first.
    ''' </summary>
    Private Class StartDateComparer
        Implements IComparer(Of Attachment)
        Public Function compare(x As Attachment, y As Attachment) As Integer Implements IComparer(Of Attachment).Compare
            Return x.EstimatedArrivalDate.CompareTo(y.EstimatedArrivalDate)
        End Function
    End Class
End Class
