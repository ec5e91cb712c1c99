''' <summary>
''' Holds IActivatable items of two kinds: Attachment items from reservation lists, and CachedPage
''' children of HierarchyNode periods. When an Account is given, only pages whose Version equals its
''' PrimaryKey are kept. The constructors load both kinds from a query, or unpack a MenuCollection
''' such as the one MergeSources builds. Every add path checks Contains before calling AddUnique.
''' The query methods then split the list by kind, filter it by the Active or Locked flag, find its
''' date bounds, or convert it back to the source collection types. The flag and date methods cast
''' each item to IRankedItem, so any item that does not implement it raises an InvalidCastException
''' there.
''' </summary>
Public Class RecordList
    Inherits JasperDataLayer.BaseCollection(Of IActivatable)

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Attachments are added first, then period pages with a Nothing account, so every page of
    ''' every period is kept.
    ''' </summary>
    Public Sub New(where As String, currentPage As Integer)
        Dim reservations As New ReservationList(where, currentPage)
        Dim periods As New PeriodCollection(where, currentPage)
        Me.AddItems(reservations)
        ' Only the periods' children are added; the HierarchyNode objects themselves never enter
        ' this list.
        Me.AddItems(periods, Nothing)
    End Sub

    ''' <summary>
    ''' When account is omitted it is Nothing, and then all section pages are kept.
    ''' </summary>
    Public Sub New(menu As MenuCollection, Optional account As Account = Nothing)
        Dim pages As ReservationList = menu.GetPages()
        Dim sections As PeriodCollection = menu.GetSections()
        Me.AddItems(pages)
        Me.AddItems(sections, account)
    End Sub

    ''' <summary>
    ''' The result mixes Attachment and HierarchyNode items, which is the mix that
    ''' AddItems(MenuCollection) and the MenuCollection constructor unpack.
    ''' </summary>
    Public Shared Function MergeSources(record As PhoneCallRecord, reservations As ReservationList, periods As PeriodCollection) As MenuCollection
        Dim result As New MenuCollection()
        If reservations IsNot Nothing Then
            For Each item As Attachment In reservations.FilterByCategory(record)
                If item IsNot Nothing Then
                    result.AddUnique(item)
                End If
            Next
        End If
        If periods IsNot Nothing Then
            For Each node As HierarchyNode In periods.FilterByDepartment(record)
                If node IsNot Nothing Then
                    result.AddUnique(node)
                End If
            Next
        End If
        Return result
    End Function

    Public Overloads Sub AddItems(reservations As ReservationList)
        If reservations Is Nothing Then
            Return
        End If
        For Each item As Attachment In reservations
            If Not Me.Contains(item) Then
                Me.AddUnique(item)
            End If
        Next
    End Sub

    Public Overloads Sub AddItems(periods As PeriodCollection, Optional account As Account = Nothing)
        For Each node As HierarchyNode In periods
            ' Each node's Children goes to the overload matching its type with the same account;
            ' periods is not checked for Nothing, unlike the other overloads.
            Me.AddItems(node.Children, account)
        Next
    End Sub

    Public Overloads Sub AddItems(entries As CatalogEntryCollection, Optional account As Account = Nothing)
        If entries Is Nothing Then
            Return
        End If
        For Each page As CachedPage In entries
            ' A Nothing account means no filtering. Otherwise only pages whose Version equals
            ' account.PrimaryKey are kept.
            If account Is Nothing OrElse page.Version = account.PrimaryKey Then
                If Not Me.Contains(page) Then
                    Me.AddUnique(page)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Works like the reservation and period overloads combined, over one mixed menu. Attachments
    ''' are added without any account check. HierarchyNode children are filtered the same way as in
    ''' the CatalogEntryCollection overload. For example, with an account whose PrimaryKey is 7,
    ''' pages with Version 7 and 3 give only the first.
    ''' </summary>
    Public Overloads Sub AddItems(menu As MenuCollection, Optional account As Account = Nothing)
        If menu Is Nothing Then
            Return
        End If
        For Each item As IRankedItem In menu
            If TypeOf item Is Attachment Then
                Dim activatable As IActivatable = CType(item, IActivatable)
                If Not Me.Contains(activatable) Then
                    Me.AddUnique(activatable)
                End If
            ElseIf TypeOf item Is HierarchyNode Then
                Dim node As HierarchyNode = CType(item, HierarchyNode)
                ' Nodes with no children, or a Nothing Children list, add nothing.
                If node.Children IsNot Nothing AndAlso node.Children.Count > 0 Then
                    For Each page As CachedPage In node.Children
                        Dim child As IActivatable = page
                        If account Is Nothing OrElse child.Version = account.PrimaryKey Then
                            If Not Me.Contains(child) Then
                                Me.AddUnique(child)
                            End If
                        End If
                    Next
                End If
            End If
        Next
    End Sub

    Public Overloads Sub AddItems(items As IOrderedEnumerable(Of IActivatable))
        If items Is Nothing Then Return
        For Each i In items
            If Not Me.Contains(i) Then Me.AddUnique(i)
        Next
    End Sub

    Public Overloads Sub AddItems(items As IEnumerable(Of IActivatable))
        If items Is Nothing Then Return
        For Each i In items
            If Not Me.Contains(i) Then Me.AddUnique(i)
        Next
    End Sub

    Public Function EarliestDate() As Date
        ' An empty list returns the far-future sentinel 2500-01-01. Otherwise items are ordered by
        ' their default IRankedItem property, called with Nothing, and the smallest value is
        ' returned.
        If Me.Count <= 0 Then Return DateSerial(2500, 1, 1)
        Dim ds = From item As IActivatable In Me _
               Order By CType(item, IRankedItem)(Nothing) _
            Select CType(item, IRankedItem)(Nothing)
        Return ds.FirstOrDefault
    End Function

    Public Function LatestDate() As Date
        ' An empty list returns the sentinel 1900-01-01. Otherwise EndDate values are sorted in
        ' ascending order and the last one, the largest, is returned.
        If Me.Count <= 0 Then Return DateSerial(1900, 1, 1)
        Dim ds = From item As IActivatable In Me _
               Order By CType(item, IRankedItem).EndDate(Nothing) _
            Select CType(item, IRankedItem).EndDate(Nothing)
        Return ds.LastOrDefault
    End Function

    ''' <summary>
    ''' Keeps only CachedPage items, the pages that came from periods.
    ''' </summary>
    Public Function OfKeyedItems() As RecordList
        Dim result As New RecordList
        For Each item As IActivatable In Me
            If TypeOf item Is CachedPage Then
                result.AddUnique(item)
            End If
        Next
        Return result
    End Function

    Public Function OfSimpleItems() As RecordList
        Dim result As New RecordList
        For Each item As IActivatable In Me
            If TypeOf item Is Attachment Then
                result.AddUnique(item)
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' Keeps items whose Active(Nothing) is true.
    ''' </summary>
    Public Function WhereFirstFlagged() As RecordList
        Dim result As New RecordList
        For Each item As IActivatable In Me
            If CType(item, IRankedItem).Active(Nothing) Then
                result.AddUnique(item)
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' Keeps items whose Locked(Nothing) is true.
    ''' </summary>
    Public Function WhereSecondFlagged() As RecordList
        Dim result As New RecordList
        For Each item As IActivatable In Me
            If CType(item, IRankedItem).Locked(Nothing) Then
                result.AddUnique(item)
            End If
        Next
        Return result
    End Function

    Public Function ToSimpleList() As ReservationList
        Dim result As New ReservationList
        For Each item As IActivatable In Me
            If TypeOf item Is Attachment Then
                result.AddUnique(CType(item, Attachment))
            End If
        Next
        Return result
    End Function

    Public Function ToKeyedItemList() As PeriodCollection
        Dim result As New PeriodCollection
        For Each item As IActivatable In Me
            If TypeOf item Is CachedPage Then
                Dim page As CachedPage = CType(item, CachedPage)
                ' Each page is replaced by its Owner, so the result holds periods rather than
                ' pages, and several pages of one owner all pass that same Owner to AddUnique.
                result.AddUnique(page.Owner)
            End If
        Next
        Return result
    End Function

End Class
