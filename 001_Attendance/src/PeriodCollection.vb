' Loads hierarchy nodes for one owner from an OleDb source, lets callers link them to lookup
' objects, and filters, sorts or saves them. LoadNodes reads joined rows in which each node's
' columns repeat for every child page and folds them into one HierarchyNode holding CachedPage
' children. Hydrate drives the link methods in a fixed order, and most of them set a flag so that
' they run only once per collection. Each filter returns a new collection, while the sort methods
' reorder this one in place.
Option Explicit On

Public Class PeriodCollection
    Inherits JasperDataLayer.BaseCollection(Of HierarchyNode)

    ''' <summary>
    ''' ApplyConnectionString saves through this string; it stays empty when the parameterless
    ''' constructor is used.
    ''' </summary>
    Private _connectionString As String = ""
    Private _isLoaded As Boolean = False
    ''' <summary>
    ''' Once-only guards for ApplyLookupToChildren, ApplyZoneLinks and ApplyRegionLinks; a new
    ''' collection starts with all of them False.
    ''' </summary>
    Private _childrenResolved As Boolean = False
    Private _recordsLinked As Boolean = False
    Private _pagesLinked As Boolean = False

    ''' <summary>
    ''' Builds an empty collection, as the filter methods do for their results; nothing is loaded.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Loads at once, so any error from LoadNodes is thrown out of the constructor.
    ''' </summary>
    Public Sub New(ByVal connectionString As String, ByVal ownerId As Integer)
        _connectionString = connectionString
        Call LoadNodes(connectionString, ownerId)
    End Sub

    Public Sub New(ByVal connectionString As String, ByVal ownerId As Integer, ByVal accountFilter As Account)
        _connectionString = connectionString
        Call LoadNodes(connectionString, ownerId, accountFilter)
    End Sub
    ''' <summary>
    ''' The date range and kind only narrow the query when startDate falls after 2005.
    ''' </summary>
    Public Sub New(ByVal connectionString As String, ByVal ownerId As Integer, ByVal startDate As Date, ByVal endDate As Date, ByVal kind As Byte)
        _connectionString = connectionString
        Call LoadNodes(connectionString, ownerId, Nothing, startDate, endDate, kind)
    End Sub
    ''' <summary>
    ''' Saves each node that is new, changed or marked deleted, passing the stored connection
    ''' string; unchanged nodes are skipped.
    ''' </summary>
    Public Sub ApplyConnectionString()
        Dim node As HierarchyNode
        For Each node In Me
            If node.IsModified OrElse node.IsNew OrElse node.IsMarkedDeleted Then
                Call node.SaveTree(_connectionString)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Throws when entry is Nothing. If no node here has Position equal to entry.PrimaryKey, that
    ''' owner's nodes are loaded through connectionString and added here, and the links are applied
    ''' to the loaded set. The loaded set holds the same node objects, so the links reach the nodes
    ''' added here.
    ''' </summary>
    Public Sub Hydrate(ByVal connectionString As String, ByVal entry As ScheduleEntry, Optional ByVal charges As ChargeLookup = Nothing, Optional ByVal nodes As NodeCollection = Nothing, Optional ByVal regions As PageCollection = Nothing, Optional ByVal store As PageItemCollection = Nothing)
        If entry Is Nothing Then Throw New Exception(EmbeddedStrings.ReadString(9649))
        Dim target As PeriodCollection
        If HasOwner(entry) Then
            target = Me
        Else
            target = New PeriodCollection(connectionString, entry.PrimaryKey)
            Dim node As HierarchyNode
            For Each node In target
                If Not node Is Nothing Then Call AddUnique(node)
            Next
        End If

        ' Order of the link steps: charges, regions, the category lookup for children, then zones,
        ' and store resolution last.
        If Not charges Is Nothing Then target.ApplyGroupLinks(charges)
        If Not regions Is Nothing Then target.ApplyRegionLinks(regions)
        If Not store Is Nothing Then target.ApplyLookupToChildren(store)
        If Not nodes Is Nothing Then target.ApplyZoneLinks(nodes)
        If Not store Is Nothing Then target.ResolveStores(store)
    End Sub
    ''' <summary>
    ''' Matches on Position, the same owner key that FilterByOwner uses; entry must not be Nothing.
    ''' </summary>
    Public Function HasOwner(ByVal entry As ScheduleEntry) As Boolean
        Dim node As HierarchyNode
        For Each node In Me
            If node.Position = entry.PrimaryKey Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Unlike the link methods, this has no once-only flag, so each call resolves every node again.
    ''' </summary>
    Private Sub ResolveStores(ByVal items As PageItemCollection)
        If items Is Nothing Then Throw New Exception(EmbeddedStrings.ReadString(35222))
        Dim node As HierarchyNode
        For Each node In Me
            Call node.ResolveStore(items)
        Next
    End Sub
    ''' <summary>
    ''' Counts nodes whose EndDate is before midnight tomorrow. On 10 May, a node ending 10 May
    ''' 23:00 counts and one ending 11 May 00:00 does not.
    ''' </summary>
    Public Function CountExpiring() As Integer
        Dim limit As Date = [Date].Today.AddDays(1)
        Dim count As Integer = 0
        Dim node As HierarchyNode
        For Each node In Me
            If node.EndDate < limit Then count += 1
        Next
        Return count
    End Function
    Public Function EarliestStart() As Date
        ' Starting value returned unchanged when the collection is empty or holds only Nothing
        ' entries.
        Dim earliest As Date = DateSerial(2500, 1, 1)
        Dim node As HierarchyNode
        For Each node In Me
            If node Is Nothing Then
            ElseIf node.StartDate < earliest Then
                earliest = node.StartDate
            End If
        Next
        Return earliest
    End Function
    Public Sub ApplyLookupToChildren(ByVal items As PageItemCollection)
        ' The flag is set even when nothing matched, so a later call with a different lookup has
        ' no effect.
        If _childrenResolved Then Exit Sub
        Dim node As HierarchyNode
        For Each node In Me
            If node Is Nothing OrElse node.Children Is Nothing Then Continue For
            Dim child As CachedPage
            For Each child In node.Children
                ' Children with a CategoryId of zero or less are skipped, and ids the lookup does
                ' not find leave ItemCategory as it was.
                If child.CategoryId > 0 Then
                    Dim foundCategory As Category = items.GetById(child.CategoryId)
                    If Not foundCategory Is Nothing Then child.ItemCategory = foundCategory
                End If
            Next
        Next
        _childrenResolved = True
    End Sub
    ''' <summary>
    ''' Depth serves as the key into the nodes collection, and only active nodes with a positive
    ''' Depth are linked.
    ''' </summary>
    Public Sub ApplyZoneLinks(ByVal nodes As NodeCollection)
        If _recordsLinked Then Exit Sub
        Dim node As HierarchyNode
        For Each node In Me
            If node.Depth > 0 And node.IsActive Then
                Dim foundRecord As PhoneCallRecord = nodes.GetById(node.Depth)
                If Not foundRecord Is Nothing Then node.Group = foundRecord
            End If
        Next
        _recordsLinked = True
    End Sub
    ''' <summary>
    ''' Has no once-only flag, so each call adds every matched child to its account again through
    ''' AddEntry.
    ''' </summary>
    Public Sub ApplyGroupLinks(ByVal charges As ChargeLookup)
        Dim node As HierarchyNode
        For Each node In Me
            If node Is Nothing OrElse node.Children Is Nothing Then Continue For
            Dim child As CachedPage
            For Each child In node.Children
                If child.Version > 0 Then
                    Dim foundAccount As Account = charges.GetById(child.Version)
                    If Not foundAccount Is Nothing Then
                        child.Parent = foundAccount
                        ' The link runs both ways: the child points to the account, and the
                        ' account lists the child.
                        foundAccount.AddEntry(child)
                    End If

                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Sequence serves as the page key, and only active nodes with a positive Sequence get a
    ''' LinkedPage.
    ''' </summary>
    Public Sub ApplyRegionLinks(ByVal regions As PageCollection)
        If _pagesLinked Then Exit Sub
        Dim node As HierarchyNode
        For Each node In Me
            If node.Sequence > 0 And node.IsActive Then
                Dim foundPage As Page3 = regions.GetById(node.Sequence)
                If Not foundPage Is Nothing Then node.LinkedPage = foundPage
            End If
        Next
        _pagesLinked = True
    End Sub

    ''' <summary>
    ''' A Nothing entry gives an empty collection rather than an error.
    ''' </summary>
    Public Function FilterByOwner(ByVal entry As ScheduleEntry) As PeriodCollection
        Dim result As New PeriodCollection
        If entry Is Nothing Then Return result
        Dim node As HierarchyNode
        For Each node In Me
            If node.Position = entry.PrimaryKey Then result.AddUnique(node)
        Next
        Return result
    End Function

    Public Function FilterByDepartment(ByVal callRecord As PhoneCallRecord) As PeriodCollection
        Dim result As New PeriodCollection
        If callRecord Is Nothing Then Return result
        Dim node As HierarchyNode
        For Each node In Me
            If node.Depth = callRecord.PrimaryKey Then result.AddUnique(node)
        Next
        Return result
    End Function
    Public Function FilterByMonth(ByVal year As Integer, ByVal month As Integer) As PeriodCollection
        Dim result As New PeriodCollection
        ' The start test uses >= firstDay, so a node ending exactly at 00:00 on the 1st is still
        ' kept.
        Dim firstDay As Date = DateSerial(year, month, 1)
        ' The month must be 1 to 12, or DaysInMonth throws. Nodes overlapping the month are kept.
        ' lastDay is midnight at the end of the last day, so for February 2024 a node starting
        ' 29 February 08:00 is kept.
        Dim lastDay As Date = DateSerial(year, month, DateTime.DaysInMonth(year, month)).AddDays(1)
        Dim node As HierarchyNode
        For Each node In Me
            If node.StartDate < lastDay And node.EndDate >= firstDay Then result.AddUnique(node)
        Next
        Return result
    End Function
    ''' <summary>
    ''' Both ends are inclusive. A toDate of 10 May 00:00 leaves out a node starting 10 May 09:00.
    ''' </summary>
    Public Function FilterByRange(ByVal fromDate As Date, ByVal toDate As Date) As PeriodCollection
        Dim result As New PeriodCollection
        Dim node As HierarchyNode
        For Each node In Me
            If node.StartDate <= toDate And node.EndDate >= fromDate Then result.AddUnique(node)
        Next
        Return result
    End Function
    Public Function FilterByFlag(ByVal flag As Boolean) As PeriodCollection
        Dim result As New PeriodCollection
        Dim node As HierarchyNode
        For Each node In Me
            If node.IsLocked = flag Then result.AddUnique(node)
        Next
        Return result
    End Function

    ''' <summary>
    ''' Compares Rank with kind. LoadNodes uses 255 as its default kind.
    ''' </summary>
    Public Function FilterByKind(ByVal kind As Byte) As PeriodCollection
        Dim result As New PeriodCollection
        Dim node As HierarchyNode
        For Each node In Me
            If node.Rank = kind Then result.AddUnique(node)
        Next
        Return result
    End Function

    Public Sub SortByRank()
        Dim comparer As IComparer(Of HierarchyNode) = New RankComparer()
        ' Sorting in place needs the base collection's Items to be a List(Of HierarchyNode);
        ' otherwise DirectCast throws. List.Sort is not stable, so nodes with equal keys may
        ' change order.
        Dim list As List(Of HierarchyNode) = DirectCast(Items, List(Of HierarchyNode))
        list.Sort(comparer)
    End Sub
    ''' <summary>
    ''' Returns this same instance after sorting it, not a copy.
    ''' </summary>
    Public Function OrderByStart() As PeriodCollection
        SortByStart()
        Return Me
    End Function
    Public Sub SortByStart()
        Dim comparer As IComparer(Of HierarchyNode) = New StartDateComparer()
        Dim list As List(Of HierarchyNode) = DirectCast(Items, List(Of HierarchyNode))
        list.Sort(comparer)
    End Sub
    ''' <summary>
    ''' Rows for one node must come one after another. A node is started only when the id column
    ''' changes from the previous row's value, so the following rows with the same id just add
    ''' children to it.
    ''' </summary>
    Private Sub LoadNodes(ByVal connectionString As String, ByVal ownerId As Integer, Optional ByVal accountFilter As Account = Nothing, Optional ByVal startDate As Date = Nothing, Optional ByVal endDate As Date = Nothing, Optional ByVal kind As Byte = 255)
        Dim currentId As Integer
        Dim lastId As Integer
        If connectionString.Length <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(2684))
        If ownerId <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(3037))
        Dim connection As New System.Data.OleDb.OleDbConnection(connectionString)
        Try
            connection.Open()
            Dim filter As String = EmbeddedStrings.ReadString(35271) & ownerId
            If Not accountFilter Is Nothing Then filter &= EmbeddedStrings.ReadString(10906) & accountFilter.PrimaryKey
            ' The date and kind conditions are appended only after 2005, so the default date (year
            ' 1) from the shorter overloads leaves them out.
            If startDate.Year > 2005 Then filter &= EmbeddedStrings.ReadString(35318) & startDate & EmbeddedStrings.ReadString(35363) & endDate & EmbeddedStrings.ReadString(35406) & kind
            Dim sql As String = EmbeddedStrings.ReadString(35431) & filter & EmbeddedStrings.ReadString(35657)
            Dim command As New System.Data.OleDb.OleDbCommand(sql, connection)
            Dim reader As System.Data.OleDb.OleDbDataReader = Nothing
            reader = command.ExecuteReader()
            Dim node As HierarchyNode = Nothing
            While reader.Read()
                Dim child As CachedPage = Nothing
                If TypeOf reader(EmbeddedStrings.ReadString(22014)) Is Integer Then child = New CachedPage(reader, True)
                ' If the id column is not an Integer, currentId keeps the previous row's value and
                ' the row joins the previous node. Because lastId starts at 0, a first row with id
                ' 0 starts no node and its child is dropped.
                If TypeOf reader(EmbeddedStrings.ReadString(35045)) Is Integer Then currentId = CInt(reader(EmbeddedStrings.ReadString(35045)))
                If currentId <> lastId Then
                    node = New HierarchyNode(reader, True)
                    ' Skipping an inactive node leaves lastId unchanged, so each later row with
                    ' that id rebuilds it and skips again, and none of its children are attached.
                    If Not node.IsActive Then Continue While
                    Call AddUnique(node)
                    lastId = currentId
                End If
                If Not node Is Nothing AndAlso Not child Is Nothing Then
                    node.Children.AddUnique(child)
                    child.Owner = node
                End If
            End While
        Catch ex As Exception
            ' Any failure, including one from reading rows, is rethrown as a new exception whose
            ' text is a prefix followed by the original message; the original is not kept as the
            ' inner exception.
            Throw New Exception(EmbeddedStrings.ReadString(35756) & ex.Message)
        Finally
            ' Runs on both the success and the failure path, so the connection is closed whether
            ' or not the read finished.
            If connection.State = ConnectionState.Open Then connection.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Both comparers use the members of both arguments, so the list must hold no Nothing entries
    ''' when it is sorted.
    ''' </summary>
    Private Class RankComparer
        Implements IComparer(Of HierarchyNode)

        Public Function Compare(ByVal x As HierarchyNode, ByVal y As HierarchyNode) As Integer Implements IComparer(Of HierarchyNode).Compare
            Return x.GetRank().CompareTo(y.GetRank())

        End Function
    End Class

    Private Class StartDateComparer
        Implements IComparer(Of HierarchyNode)

        Public Function Compare(ByVal x As HierarchyNode, ByVal y As HierarchyNode) As Integer Implements IComparer(Of HierarchyNode).Compare
            Return x.StartDate.CompareTo(y.StartDate)

        End Function
    End Class
End Class
