''' <summary>
''' Holds a mixed list of Attachment page entries and HierarchyNode section entries as IRankedItem,
''' filled from a ReservationList and a PeriodCollection or merged per PhoneCallRecord. The link
''' methods rebuild typed views through GetPages and GetSections, then resolve each entry's positive
''' ID against a lookup collection and attach the match. Filters and typed views each return a new
''' collection and leave this one unchanged. The sort methods reorder this collection's own list in
''' place.
''' </summary>
Public Class MenuCollection
Inherits JasperDataLayer.BaseCollection(Of IRankedItem)

#Region " Members "
	Private _levelSpecified As Boolean = False
	Private _rankSpecified As Boolean = False
	Private _versionSpecified As Boolean = False
	Private _pageSpecified As Boolean = False
	Private _sectionSpecified As Boolean = False
	Private _dateSpecified As Boolean = False

#End Region

#Region " Constructors "
	Public Sub New()
	End Sub
	''' <summary>
	''' Pages are added before sections, so both unsorted enumeration and GetPages keep the
	''' ReservationList order first.
	''' </summary>
	Public Sub New(ByVal bizMaster As String, ByVal bizDetail As Int32)
		Dim cet As PeriodCollection
		Dim cgt As New ReservationList(bizMaster, bizDetail)
		cet = New PeriodCollection(bizMaster, bizDetail)
		Me.AddPages(cgt)
		Me.AddSections(cet)
	End Sub

#End Region

#Region " Overloaded Load Functions "
	''' <summary>
	''' Creates a collection object from the entries of both lists that match the record
	''' </summary>
	''' <param name="record"></param>
	''' <returns></returns>
	Public Shared Function Merge(ByVal record As PhoneCallRecord, ByVal cbb As ReservationList, ByVal cdb As PeriodCollection) As MenuCollection
		Dim result As New MenuCollection
		' Either source list may be Nothing; its side is then skipped and the result can be empty.
		If cbb IsNot Nothing Then
			For Each o As Attachment In cbb.FilterByCategory(record)
				If o IsNot Nothing Then
					result.AddUnique(o)
				End If
			Next
		End If
		If cdb IsNot Nothing Then
			' Null entries returned by either filter are dropped rather than added.
			For Each o As HierarchyNode In cdb.FilterByDepartment(record)
				If o IsNot Nothing Then
					result.AddUnique(o)
				End If
			Next
		End If
		Return result
	End Function


#End Region

#Region " Collection load management methods for doing colxn.LoadByX(Y) "

	''' <summary>
	''' Each match is linked both ways: the Account receives the entry through AddEntry and the
	''' entry's Parent points back to it. A Nothing lookup leaves everything untouched.
	''' </summary>
	Public Sub LinkParents(ByVal connections As ChargeLookup)
        If connections Is Nothing Then Exit Sub

        For Each details As Attachment In GetPages()
            ' Only active pages with a positive inventory ID are looked up; zero or negative IDs
            ' mean no parent.
            If details.InventoryItemID > 0 And details.IsActive Then
                Dim cgt As Account = connections.GetById(details.InventoryItemID)
                If Not cgt Is Nothing Then
                    cgt.AddEntry(details)
                    details.Parent = cgt
                End If
            End If
        Next
        For Each cet As HierarchyNode In GetSections()
            If (cet IsNot Nothing) AndAlso (cet.Children IsNot Nothing) Then
                ' Section children are matched by Version, and unlike pages they are not filtered
                ' on IsActive; sections or children that are Nothing are skipped.
                For Each cdt As CachedPage In cet.Children
                    If cdt.Version > 0 Then
                        Dim cgt As Account = connections.GetById(cdt.Version)
                        If Not cgt Is Nothing Then
                            cdt.Parent = cgt
                            cgt.AddEntry(cdt)
                        End If
                    End If
                Next
            End If
        Next
    End Sub


	''' <summary>
	''' Resolves category IDs against the given collection for active pages and for every section
	''' child, setting the category only when a match exists so existing values survive a miss.
	''' </summary>
	Public Sub AssignParents(ByVal customers As PageItemCollection)
		If customers Is Nothing Then Exit Sub

		For Each details As Attachment In GetPages()
			If details.CategoryId > 0 And details.IsActive Then
				Dim cat As Category = customers.GetById(details.CategoryId)
				If Not cat Is Nothing Then
					details.CategoryItem(Nothing) = cat
				End If
			End If
		Next
		For Each cet As HierarchyNode In GetSections()
			If (cet IsNot Nothing) AndAlso (cet.Children IsNot Nothing) Then
				For Each cdt As CachedPage In cet.Children
					If cdt.CategoryId > 0 Then
						Dim cat As Category = customers.GetById(cdt.CategoryId)
						If Not cat Is Nothing Then
							cdt.ItemCategory(Nothing) = cat
						End If
					End If
				Next
			End If
		Next
	End Sub


	''' <summary>
	''' Pages match on PageId and sections on Sequence, both against the same PageCollection; only
	''' active entries with a positive ID are resolved.
	''' </summary>
	Public Sub AssignPageParents(ByVal accounts As PageCollection)
		If accounts Is Nothing Then Exit Sub

		For Each d As Attachment In GetPages()
			If d.PageId > 0 And d.IsActive Then
				Dim pg As Page3 = accounts.GetById(d.PageId)
				If Not pg Is Nothing Then
					d.ParentPage = pg
				End If
			End If
		Next
		For Each d As HierarchyNode In GetSections()
			If d.Sequence > 0 And d.IsActive Then
				Dim pg As Page3 = accounts.GetById(d.Sequence)
				If Not pg Is Nothing Then
					d.LinkedPage = pg
				End If
			End If
		Next
	End Sub


	''' <summary>
	''' Pages resolve CallRecordId into CallRecord and sections resolve Depth into Group, both
	''' looked up in the NodeCollection.
	''' </summary>
	Public Sub AssignParentPages(ByVal batches As NodeCollection)
		If batches Is Nothing Then Exit Sub

		For Each d As Attachment In GetPages()
			If d.CallRecordId > 0 And d.IsActive Then
				Dim cbb As PhoneCallRecord = batches.GetById(d.CallRecordId)
				If Not cbb Is Nothing Then
					d.CallRecord = cbb
				End If
			End If
		Next
		For Each d As HierarchyNode In GetSections()
			If d.Depth > 0 And d.IsActive Then
				Dim cbb As PhoneCallRecord = batches.GetById(d.Depth)
				If Not cbb Is Nothing Then
					d.Group = cbb
				End If
			End If
		Next
	End Sub

#End Region

#Region " Collection load by method for shortcut load syntax "
	''' <summary>
	''' Entries already contained are skipped, so calling this twice with the same list adds nothing
	''' new.
	''' </summary>
	Public Sub AddPages(ByVal details As ReservationList)
		If details Is Nothing Then
			Exit Sub
		End If

		For Each d As Attachment In details
			If Not Me.Contains(d) Then
				Me.AddUnique(d)
			End If
		Next

	End Sub

	Public Sub AddSections(ByVal details As PeriodCollection)
		If details Is Nothing Then
			Exit Sub
		End If

		For Each d As HierarchyNode In details
			If Not Me.Contains(d) Then
				Me.AddUnique(d)
			End If
		Next

	End Sub

#End Region

#Region " Aggregates "

	''' <summary>
	''' Starts from 1 January 2500, so an empty or all-Nothing collection returns that date
	''' unchanged.
	''' </summary>
	Public Function GetEarliestDate(ByVal column As Account) As DateTime
		Dim o As DateTime = DateSerial(2500, 1, 1)
		For Each cls As IRankedItem In Me
			If cls Is Nothing Then Continue For
			If cls.Item(column) < o Then
				o = cls.Item(column)
			End If
		Next
		Return o
	End Function


	''' <summary>
	''' Mirrors GetEarliestDate using EndDate and a floor of 1 January 1900, which is returned when
	''' nothing is later.
	''' </summary>
	Public Function GetLatestDate(ByVal column As Account) As DateTime
		Dim o As DateTime = DateSerial(1900, 1, 1)
		For Each cls As IRankedItem In Me
			If cls Is Nothing Then Continue For
			If cls.EndDate(column) > o Then
				o = cls.EndDate(column)
			End If
		Next
		Return o
	End Function


#End Region

#Region " Collection Filter "
	''' <summary>
	''' Creates a subcollection of the current collection holding the records whose flag
	''' for the given column has the specified value.
	''' </summary>
	Public Function WhereFlag(ByVal column As Account, ByVal value As Boolean) As MenuCollection
        ' An item is kept only when both its column-less flag Active(Nothing) and its flag for the
        ' column equal value; with value False, both must be False.
        Dim o As New MenuCollection
        Dim dr As IRankedItem
        For Each dr In Me
            If dr.Active(Nothing) <> value Then Continue For
            If dr.Active(column) = value Then
                o.AddUnique(dr)
            End If
        Next
        Return o
    End Function


	''' <summary>
	''' Creates a subcollection of the current collection holding the records with the
	''' specified level.
	''' </summary>
	Public Function WhereEquals(ByVal flaggedForPosting As Priority) As MenuCollection
        Dim o As New MenuCollection
        Dim dr As IRankedItem
        For Each dr In Me
            If dr.Level = flaggedForPosting Then
                o.AddUnique(dr)
            End If
        Next
        Return o
    End Function

#End Region

#Region " Collection return typed as a BizObjects collection (ie BizSummaries vs BizSummary) "
	''' <summary>
	''' Each call builds a new ReservationList from the current contents, so the link methods see a
	''' snapshot taken when they start.
	''' </summary>
	Public Function GetPages() As ReservationList
		Dim o As New ReservationList
		Dim b As IRecordBase
		For Each b In Me
			If TypeOf b Is Attachment Then
				o.AddUnique(CType(b, Attachment))
			End If
		Next
		Return o
	End Function


	''' <summary>
	''' Same selection as GetPages but kept as a MenuCollection, so further filters and sorts can be
	''' chained.
	''' </summary>
	Public Function OfPages() As MenuCollection
		Dim o As New MenuCollection
		Dim b As IRecordBase
		For Each b In Me
			If TypeOf b Is Attachment Then
				o.AddUnique(CType(b, Attachment))
			End If
		Next
		Return o
	End Function


	Public Function GetSections() As PeriodCollection
		Dim o As New PeriodCollection
		Dim b As IRecordBase
		For Each b In Me
			If TypeOf b Is HierarchyNode Then
				o.AddUnique(CType(b, HierarchyNode))
			End If
		Next
		Return o
	End Function


	Public Function OfSections() As MenuCollection
		Dim o As New MenuCollection
		Dim b As IRecordBase
		For Each b In Me
			If TypeOf b Is HierarchyNode Then
				o.AddUnique(CType(b, HierarchyNode))
			End If
		Next
		Return o
	End Function

#End Region

#Region " Collection Filter By On Enumerated Columns "
	''' <summary>
	''' Creates a subcollection by filtering the original collection on the rank
	''' </summary>
	''' <remarks></remarks>
	Public Function WhereDepth(ByVal rank As Byte) As MenuCollection
		' Compares the byte rank exactly; a rank of 0 matches only items whose Rank is 0.
		Dim o As New MenuCollection()
		Dim b As IRankedItem
		For Each b In Me
			If b.Rank = rank Then
				o.AddUnique(b)
			End If
		Next
		Return o
	End Function


#End Region

#Region " Unique methods "
	''' <summary>
	''' Gets the page entries whose flag is set
	''' </summary>
	''' <remarks></remarks>
	Public Function GetRootPage() As ReservationList
		Dim cgt As New ReservationList
        ' The ReservationList created above is replaced by the FilterByFlag result.
        cgt = GetPages.FilterByFlag(True)
        Return cgt
    End Function


#End Region

#Region " Sorting "

	''' <summary>
	''' Casting Items to List(Of IRankedItem) lets the underlying list be sorted in place; the cast
	''' fails if Items is backed by another type.
	''' </summary>
	Public Sub SortByOrder()
		Dim bsc As IComparer(Of IRankedItem) = New OrderComparer
		CType(Me.Items, List(Of IRankedItem)).Sort(bsc)
	End Sub

	Public Function SortByOrderChained() As MenuCollection
		Dim bsc As IComparer(Of IRankedItem) = New OrderComparer
		' Sorts this instance and returns it, not a copy, so chained calls also reorder the
		' original.
		CType(Me.Items, List(Of IRankedItem)).Sort(bsc)
		Return Me
	End Function


	Private Class OrderComparer
		Implements IComparer(Of IRankedItem)

		Public Function Compare(ByVal x As IRankedItem, ByVal y As IRankedItem) As Integer Implements IComparer(Of IRankedItem).Compare
			Dim obj0 As IRankedItem = CType(x, IRankedItem)
			Dim obj1 As IRankedItem = CType(y, IRankedItem)

			' GetRank must yield an IComparable, otherwise the cast throws during the sort.
			Return CType(obj0.GetRank, IComparable).CompareTo(obj1.GetRank)

		End Function
	End Class


	Public Sub SortByDate()
		Dim bsc As IComparer(Of IRankedItem) = New DateComparer
		CType(Me.Items, List(Of IRankedItem)).Sort(bsc)
	End Sub

	Private Class DateComparer
		Implements IComparer(Of IRankedItem)

		Public Function Compare(ByVal x As IRankedItem, ByVal y As IRankedItem) As Integer Implements IComparer(Of IRankedItem).Compare
			Dim obj0 As IRankedItem = CType(x, IRankedItem)
			Dim obj1 As IRankedItem = CType(y, IRankedItem)

			' Dates come from Item(Nothing), the column-less value, so ties keep no guaranteed
			' order under List.Sort.
			Return CType(obj0.Item(Nothing), IComparable).CompareTo(obj1.Item(Nothing))

		End Function
	End Class


#End Region

End Class
