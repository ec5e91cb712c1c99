''' <summary>
''' Holds records of mixed kinds. The Extract methods split them by runtime type, and
''' GetAllDependencies looks one level up through each Parent.
''' </summary>
Public Class DependencyCollection
    Inherits JasperDataLayer.BaseCollection(Of IRecordBase)

#Region " AddRange "

    ''' <summary>
    ''' Adds a range of items to this collection.
    ''' </summary>
    ''' <remarks>Will not add any duplicate items.</remarks>
    ''' <param name="items">List of items to be added</param>
    Public Sub AddRange(ByVal items As IOrderedEnumerable(Of IRecordBase))

        ' A Nothing argument does nothing rather than raising an error.
        If items Is Nothing Then
            'Do nothing
        Else
            For Each item As IRecordBase In items
                'Make sure we don't add a duplicate
                If Not Me.Contains(item) Then
                    ' The Contains check comes first, so an item already held, or repeated in the
                    ' input, ends up here only once.
                    Me.AddUnique(item)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Adds a range of items to this collection.
    ''' </summary>
    ''' <remarks>Will not add any duplicate items.</remarks>
    ''' <param name="items">List of items to be added</param>
    Public Sub AddRange(ByVal items As IEnumerable(Of IRecordBase))

        ' Does the same as the ordered overload, visiting items in the order the input yields
        ' them.
        If items Is Nothing Then
            'Do nothing
        Else
            For Each item As IRecordBase In items
                'Make sure we don't add a duplicate
                If Not Me.Contains(item) Then
                    Me.AddUnique(item)
                End If
            Next
        End If

    End Sub

#End Region

#Region " GetFlatList "

    ''' <summary>
    ''' Flattens this collection into a list of the cached pages of the items' parents.
    ''' </summary>
    ''' <returns>ItemSet of PageCache</returns>
    Public Function GetAllDependencies() As ItemSet

        ' One result set spans all three passes, so a page reached directly and again through an
        ' entry or child appears only once.
        Dim result As New ItemSet

        'Query all the items we need
        Dim pages =
        From item In Me
                       Where (TypeOf item Is AttendanceRecord5 Or
                             TypeOf item Is Attachment) And
                             Not item.Parent Is Nothing
            Select item.Parent.Cache

        'Iterate over all items
        For Each page In pages

            ' A parent with no cached page adds nothing.
            If page Is Nothing Then Continue For

            'Add to the list
            If result.GetById(page.PrimaryKey) Is Nothing Then
                ' Pages are matched by PrimaryKey, not by reference. If two page objects share an PrimaryKey,
                ' the first one reached is kept: direct parents first, then record entries, then
                ' node children.
                result.AddUnique(page)
            End If

        Next

        'Query all attendance records
        Dim records =
        From item In Me
                 Where TypeOf item Is AttendanceRecord
            Select item

        'Iterate over all attendance records
        For Each record As AttendanceRecord In records

            'Query all items we need
            Dim entryPages =
            From entry In record.Entries
                           Where Not entry.Owner Is Nothing
                Select entry.Owner.Cache

            'Iterate over all items
            For Each page In entryPages

                If page Is Nothing Then Continue For

                'Add to the list
                If result.GetById(page.PrimaryKey) Is Nothing Then
                    result.AddUnique(page)
                End If

            Next

        Next

        'Query all grouped items
        Dim nodes =
        From item In Me
                       Where TypeOf item Is HierarchyNode
            Select item

        'Iterate over all grouped items
        For Each node As HierarchyNode In nodes

            'Query all items we need
            Dim childPages =
            From child In node.Children
                           Where Not child.Parent Is Nothing
                Select child.Parent.Cache

            'Iterate over all items
            For Each page In childPages

                If page Is Nothing Then Continue For

                'Add to the list
                If result.GetById(page.PrimaryKey) Is Nothing Then
                    result.AddUnique(page)
                End If

            Next
        Next

        Return result
    End Function

#End Region

#Region " GetObjects "

    ''' <summary>
    ''' Searches the collections in this object for specific objects.
    ''' </summary>
    ''' <returns>New AppointmentCollection()</returns>
    Public Function ExtractKindAAndB() As AppointmentCollection

        Dim result As New AppointmentCollection

        ' Items are visited in collection order and other kinds are ignored. An empty collection
        ' gives an empty result, never Nothing.
        For Each item As IRecordBase In Me
            ' An item that passes either type test is added only once.
            If TypeOf item Is AttendanceRecord5 Or _
               TypeOf item Is AttendanceRecord Then
                result.AddUnique(item)
            End If
        Next

        Return result

    End Function

    ''' <summary>
    ''' Searches the current object's collections for a specific types of objects.
    ''' </summary>
    ''' <returns>New AttendanceCollection2()</returns>
    Public Function ExtractKindA() As AttendanceCollection2

        Dim result As New AttendanceCollection2

        For Each item As IRecordBase In Me
            ' TypeOf also matches types derived from the one named, here and in the other Extract
            ' methods.
            If TypeOf item Is AttendanceRecord5 Then
                result.AddUnique(item)
            End If
        Next

        Return result

    End Function

    ''' <summary>
    ''' Searches the current object's collections for a specific types of objects.
    ''' </summary>
    ''' <returns>New AttendanceCollection()</returns>
    Public Function ExtractKindB() As AttendanceCollection

        Dim result As New AttendanceCollection

        For Each item As IRecordBase In Me
            If TypeOf item Is AttendanceRecord Then
                result.AddUnique(item)
            End If
        Next

        Return result

    End Function

    ''' <summary>
    ''' Searches the current object's collections for a specific types of objects.
    ''' </summary>
    ''' <returns>New ReservationList()</returns>
    Public Function ExtractKindD() As ReservationList

        Dim result As New ReservationList

        For Each item As IRecordBase In Me
            If TypeOf item Is Attachment Then
                result.AddUnique(item)
            End If
        Next

        Return result

    End Function

    ''' <summary>
    ''' Searches the current object's collections for a specific types of objects.
    ''' </summary>
    ''' <returns>New PeriodCollection()</returns>
    Public Function ExtractKindC() As PeriodCollection

        Dim result As New PeriodCollection

        For Each item As IRecordBase In Me
            If TypeOf item Is HierarchyNode Then
                result.AddUnique(item)
            End If
        Next

        Return result

    End Function

#End Region

End Class
