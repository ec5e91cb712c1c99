Option Strict On
Option Explicit On

Imports Attendance
Imports System.Collections.ObjectModel

Namespace Global.JasperDataLayer
''' <summary>
''' Collection that skips Nothing and repeated items, and finds records by a positive PrimaryKey.
''' </summary>
<Serializable()> _
Public Class BaseCollection(Of ItemType)
    Inherits Collection(Of ItemType)

    Friend m_ValidList As Boolean = True

    Public Sub AddUnique(ByVal Item As ItemType)
        If Item Is Nothing Then Exit Sub
        ' Repeats are judged by the item's Equals, not by PrimaryKey.
        If Not Me.Contains(Item) Then Me.Add(Item)
    End Sub

    Public Sub AddUniqueRange(ByVal Items As Collection(Of ItemType))
        If Items Is Nothing Then Exit Sub

        For Each item As ItemType In Items
            If Not Me.Contains(item) Then AddUnique(item)
        Next
    End Sub

    Public Function GetById(ByVal id As Integer) As ItemType
        ' Ids of zero or below never match and return the type's default value.
        If id <= 0 Then Return Nothing

        For Each item As ItemType In Me
            ' The first of these kinds the item implements decides which PrimaryKey is compared. Items
            ' of none of these kinds are skipped.
            Dim cHelper = TryCast(CType(item, Object), KeyedItem(Of ItemType))
            If cHelper IsNot Nothing Then
                If cHelper.PrimaryKey = id Then Return item
            Else
                Dim cRanked = TryCast(CType(item, Object), IRankedItem)
                If cRanked IsNot Nothing Then
                    If cRanked.PrimaryKey = id Then Return item
                Else
                    Dim cRecord = TryCast(CType(item, Object), IRecordBase)
                    If cRecord IsNot Nothing Then
                        If cRecord.PrimaryKey = id Then Return item
                    Else
                        Dim cSchedulable = TryCast(CType(item, Object), ISchedulable)
                        If cSchedulable IsNot Nothing Then
                            If cSchedulable.PrimaryKey = id Then Return item
                        End If
                    End If
                End If
            End If
        Next

        Return Nothing
    End Function

    Public Sub RemoveById(ByVal id As Integer)
        ' Only the first item with this id is removed.
        Remove(GetById(id))
    End Sub

End Class
End Namespace
