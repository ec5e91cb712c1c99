' The instrument rentals of one student, or of the students of a list, kept in the file.
Public Class PaymentTransaction
    Inherits ReportFilter

    Private ReadOnly _connection As String
    Private ReadOnly _student As Student
    Private _withDeleted As Boolean

    Public Sub New(ByVal connection As String, ByVal code As Object)
        MyBase.New(connection, code)
        _connection = connection
    End Sub

    Public Sub New(ByVal connection As String, ByVal student As Student, ByVal code As Object, Optional ByVal withDeleted As Boolean = False)
        MyBase.New(connection, code)
        _connection = connection
        _student = student
        _withDeleted = withDeleted
        Load(student)
    End Sub

    Private Sub Load(ByVal student As Student)
        For Each r In BillingStore.Load(_connection, "BillRental", "StudentId", student.Id)
            Dim item = RentalItem.FromRow(r, student)
            If _withDeleted OrElse item.IsActive Then Add(item)
        Next
    End Sub

    Public Sub RefreshSpecificListFromLocal(ByVal types As Object)
        Clear()
        If _student IsNot Nothing Then Load(_student)
    End Sub

    ' The rentals of every student of the list.
    Public Sub Fill(ByVal students As AttendanceService)
        Clear()
        For Each s As Student In students
            Load(s)
        Next
    End Sub

    Public Sub Assign(ByVal students As AttendanceService)
        Fill(students)
    End Sub

    Public Sub Bind(ByVal students As AttendanceService)
        Fill(students)
    End Sub

    ' The rentals keep their instrument's name, so there are no type codes left to resolve.
    Public Sub ApplyTypes(ByVal types As Object)
    End Sub

    Public Sub prResolveTypes(ByVal types As Object)
    End Sub

    Public Function ActiveItems() As List(Of RentalItem)
        Return Me.OfType(Of RentalItem)().Where(Function(r) r.IsActive).ToList()
    End Function
End Class
