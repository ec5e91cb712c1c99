''' <summary>
''' Collects BatchRecord entries from two shapes of attendance data: flat AttendanceRecord5 items,
''' and grouped AttendanceRecord parents whose AttendanceRecord3 Entries are unpacked into the
''' batch. The constructors either query both shapes with the same filter and page, or split an
''' AppointmentCollection into its simple and keyed parts. In every case flat items are added first
''' and grouped entries second. Each AddItems overload skips items the collection already reports as
''' contained. MergeSources is a separate static helper that gathers category-filtered reservations
''' and department-filtered periods for one call record into a MenuCollection.
''' </summary>
Public Class RecordBatch
    Inherits JasperDataLayer.BaseCollection(Of BatchRecord)

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Both collections are loaded with the same filter and page before anything is added, so both
    ''' queries run even if one returns nothing.
    ''' </summary>
    Public Sub New(where As String, currentPage As Integer)
        Dim singleRecords As New AttendanceCollection2(where, currentPage)
        Dim groupedRecords As New AttendanceCollection(where, currentPage)
        Me.AddItems(singleRecords)
        Me.AddItems(groupedRecords)
    End Sub

    Public Sub New(bookings As AppointmentCollection)
        ' The bookings are split by kind, and each part is fed to the overload that matches its
        ' type.
        Dim singleRecords As AttendanceCollection2 = bookings.OfSimpleItems()
        Dim groupedRecords As AttendanceCollection = bookings.OfKeyedItems()
        Me.AddItems(singleRecords)
        Me.AddItems(groupedRecords)
    End Sub

    ''' <summary>
    ''' Either source may be Nothing and is then skipped, and Nothing items returned by the filters
    ''' are dropped; with both sources Nothing the result is an empty MenuCollection.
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

    Public Overloads Sub AddItems(records As AttendanceCollection2)
        If records Is Nothing Then
            Return
        End If
        For Each record As AttendanceRecord5 In records
            If Not Me.Contains(record) Then
                Me.AddUnique(record)
            End If
        Next
    End Sub

    Public Overloads Sub AddItems(records As AttendanceCollection)
        For Each record As AttendanceRecord In records
            ' Overload resolution passes each parent's Entries to the overload for that type,
            ' which returns early when Entries is Nothing.
            Me.AddItems(record.Entries)
        Next
    End Sub

    Public Overloads Sub AddItems(entries As PageCollection2)
        If entries Is Nothing Then
            Return
        End If
        For Each entry As AttendanceRecord3 In entries
            If Not Me.Contains(entry) Then
                Me.AddUnique(entry)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Handles a mixed booking list: AttendanceRecord5 items are added as they are,
    ''' AttendanceRecord parents are expanded into their entries, and any other ISchedulable is
    ''' ignored.
    ''' </summary>
    Public Overloads Sub AddItems(bookings As AppointmentCollection)
        If bookings Is Nothing Then
            Return
        End If
        For Each item As ISchedulable In bookings
            If TypeOf item Is AttendanceRecord5 Then
                Dim record As BatchRecord = CType(item, BatchRecord)
                If Not Me.Contains(record) Then
                    Me.AddUnique(record)
                End If
            ElseIf TypeOf item Is AttendanceRecord Then
                Dim parent As AttendanceRecord = CType(item, AttendanceRecord)
                If parent.Entries IsNot Nothing Then
                    For Each entry As AttendanceRecord3 In parent.Entries
                        ' Relies on an AttendanceRecord3 being assignable to BatchRecord, so no
                        ' explicit cast is written.
                        Dim child As BatchRecord = entry
                        If Not Me.Contains(child) Then
                            Me.AddUnique(child)
                        End If
                    Next
                End If
            End If
        Next
    End Sub

End Class
