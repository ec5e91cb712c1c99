' A lesson of the schedule (group, term and result lessons derive from it). Its edit state serves
' IEditable of each of them (IEditable is contravariant): IsNew is the lesson's IsNewLesson, Update its Save.
Public Class LessonRecord
    Inherits BookCopy
    Implements IEditable(Of LessonRecord)
    Public ReadOnly Property IsModified As Boolean Implements IEditable(Of LessonRecord).IsModified
    Public ReadOnly Property IsDeleted As Boolean Implements IEditable(Of LessonRecord).IsDeleted

    Private ReadOnly Property EditIsNew As Boolean Implements IEditable(Of LessonRecord).IsNew
        Get
            Return IsNewLesson
        End Get
    End Property

    Private ReadOnly Property EditIsCommitted As Boolean Implements IEditable(Of LessonRecord).IsCommitted
        Get
            Return Not IsNewLesson AndAlso Not _IsModified
        End Get
    End Property

    Private Sub EditMarkDeleted() Implements IEditable(Of LessonRecord).MarkDeleted, IEditable(Of LessonRecord).Delete
        _IsDeleted = True
    End Sub

    Private Sub EditMarkModified() Implements IEditable(Of LessonRecord).MarkModified, IEditable(Of LessonRecord).EndEdit
        _IsModified = True
    End Sub

    Private Sub EditAcceptChanges() Implements IEditable(Of LessonRecord).AcceptChanges
        IsNewLesson = False
        _IsModified = False
    End Sub

    Private Sub EditUpdate() Implements IEditable(Of LessonRecord).Update
        Save(AppContext.AppDatabase.Connection)
        EditAcceptChanges()
    End Sub

    Private Function EditClone() As Object Implements IEditable(Of LessonRecord).Clone
        Return Clone()
    End Function
End Class

