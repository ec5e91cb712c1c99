' Gives records a PrimaryKey, equality by that key, a shallow clone, and flags for new, changed
' and deleted state. Subclasses supply PrimaryKey. Nothing here sets _isNew to True. MarkDeleted
' and MarkDirty raise flags, and MarkClean lowers the modified and new flags.
Option Strict On
Option Explicit On

Imports System.ComponentModel

''' <summary>
''' Base for records that track new, changed and deleted state and compare by PrimaryKey.
''' </summary>
Public MustInherit Class KeyedItem(Of cCloneableType)
    Implements ICloneable

    Protected _isModified As Boolean = False
    Protected _isNew As Boolean = False
    Protected _isDeleted As Boolean = False

    Public MustOverride ReadOnly Property PrimaryKey As Integer

    Public Shared Function AreEqual(ByVal m1 As Object, m2 As Object) As Boolean
        If Not m1 Is Nothing AndAlso Not m2 Is Nothing Then
            ' Both values must be non-Nothing and of the type argument, then only PrimaryKey decides
            ' equality.
            If Not TypeOf m1 Is cCloneableType OrElse Not TypeOf m2 Is cCloneableType Then Return False

            Dim cApp1 As KeyedItem(Of cCloneableType) = DirectCast(m1, KeyedItem(Of cCloneableType)), cApp2 As KeyedItem(Of cCloneableType) = DirectCast(m2, KeyedItem(Of cCloneableType))
            ' Two different instances that both have PrimaryKey 5 compare as equal, even if their
            ' other fields differ.
            If cApp1.PrimaryKey = cApp2.PrimaryKey Then Return True
        End If

        Return False
    End Function

    Public Overridable Function Clone() As Object Implements ICloneable.Clone
        ' MemberwiseClone copies fields shallowly, so reference-typed fields still point to the
        ' same objects as the original's.
        Return Me.MemberwiseClone
    End Function

    Public Sub MarkDeleted()
        _isDeleted = True
        ' Deleting also sets the modified flag, so IsModified reports True for a deleted record.
        _isModified = True
    End Sub

    Public Sub MarkDirty()
        _isModified = True
    End Sub

    Public Sub MarkClean()
        ' The deleted flag is left as it is, so a deleted record stays marked deleted after
        ' MarkClean.
        _isModified = False
        _isNew = False
    End Sub

    Public ReadOnly Property IsMarkedDeleted As Boolean
        Get
            Return _isDeleted
        End Get
    End Property

    Public ReadOnly Property IsModified As Boolean
        Get
            Return _isModified
        End Get
    End Property

    Public ReadOnly Property IsNew As Boolean
        Get
            Return _isNew
        End Get
    End Property
End Class
