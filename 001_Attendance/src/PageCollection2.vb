' Groups AttendanceRecord3 items and links them to accounts by matching a record's SessionId to an
' account's PrimaryKey. ResolveOwners sets each record's Owner from a ChargeLookup once per
' instance, guarded by the ownersResolved flag the constructor clears. Other members save pending
' records, copy non-deleted ones, or search by owner.
Partial Public Class PageCollection2
    Inherits JasperDataLayer.BaseCollection(Of AttendanceRecord3)

    Public Function ContainsOwner(ByVal owner As Account) As Boolean
        Dim record As AttendanceRecord3
        For Each record In Me
            ' A reference match or a key match both count, so records whose Owner is not yet
            ' resolved are still found.
            If (record.Owner Is owner) OrElse (record.SessionId = owner.PrimaryKey) Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Sub SetTitleForEditable(ByVal title As String)
        Dim record As AttendanceRecord3
        For Each record In Me
            ' Unchanged records are never saved.
            If record.IsModified OrElse record.IsNew OrElse record.IsMarkedDeleted Then
                record.Save(title)
            End If
        Next
    End Sub

    Public Function CloneActive() As PageCollection2
        Dim result As New PageCollection2
        Dim record As AttendanceRecord3
        For Each record In Me
            If Not record.IsMarkedDeleted Then
                result.AddUnique(record)
            End If
        Next
        Return result
    End Function

    Public Function FindByOwner(ByVal owner As Account) As AttendanceRecord3
        Dim record As AttendanceRecord3
        If owner Is Nothing Then
            Return Nothing
        End If
        For Each record In Me
            ' Compares keys only, and the first match wins.
            If record.SessionId = owner.PrimaryKey Then
                Return record
            End If
        Next
        Return Nothing
    End Function

    Public Sub ResolveOwners(ByVal lookup As ChargeLookup)
        Dim record As AttendanceRecord3
        Dim account As Account
        ' Later calls do nothing, so records added afterwards keep their current Owner.
        If ownersResolved Then
            Exit Sub
        End If
        For Each record In Me
            ' Keys of zero or less, and lookups returning Nothing, leave Owner unchanged.
            If record.SessionId > 0 Then
                account = lookup.GetById(record.SessionId)
                If Not account Is Nothing Then
                    record.Owner = account
                End If
            End If
        Next
        ownersResolved = True
    End Sub

    Public Sub New()
        ownersResolved = False
        isDirty = False
    End Sub
End Class
