' Loads AttendanceRecord5 items from an OLE DB database, either by period and version or by
' sequence, and offers totals, write-back and sorting over them. The period/version load also
' links each record to an AttendanceRecord4 built from the same reader row, grouping consecutive
' rows by PrimaryKey. The sequence load leaves records unlinked. Both totals skip records without
' an Unchanged linked AttendanceRecord4, so records from the sequence load add nothing to them.
Option Strict Off
Imports System.Data.OleDb
Imports Attendance.AttendanceRecord4
Public Class AttendanceCollection2
    Inherits JasperDataLayer.BaseCollection(Of AttendanceRecord5)

#Region " Constructors "

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Loading happens inside the constructor, so a validation or database failure surfaces as an
    ''' exception from New.
    ''' </summary>
    Public Sub New(ByVal connectionString As String, ByVal period As Integer, ByVal version As Integer)
        LoadFromDatabase(connectionString, period, version)
    End Sub

    Public Sub New(ByVal connectionString As String, ByVal sequence As Integer)
        LoadFromDatabase(connectionString, sequence)
    End Sub

#End Region


#Region "Methods"

    Public Sub Refresh(ByVal connectionString As String)

        ' Only records flagged as modified, new or marked deleted are passed to SaveToDatabase;
        ' the rest are left alone.
        For Each record As AttendanceRecord5 In Me
            If record.IsModified OrElse record.IsNew OrElse _
                record.IsMarkedDeleted Then
                record.SaveToDatabase(connectionString)
            End If
        Next
    End Sub

    Public Function TotalCharge() As Decimal
        Dim total As Decimal = 0
        For Each record As AttendanceRecord5 In Me
            ' A record counts only if it has a linked AttendanceRecord4 whose State is Unchanged.
            If record.CurrentStudent Is Nothing OrElse _
                record.CurrentStudent.State <> _
                RecordState.Unchanged Then Continue For
            ' Only teacher cancellations are excluded here, so a student-cancelled record still
            ' adds its Cost.
            If record.Status() = AttendanceStatusEnum.TeacherCancelled Then Continue For
            total += record.Cost
        Next
        Return total
    End Function

    Public Function TotalBillable() As Decimal

        Dim total As Decimal = 0
        For Each record As AttendanceRecord5 In Me
            If record.CurrentStudent Is Nothing OrElse _
                record.CurrentStudent.State <> _
                RecordState.Unchanged Then Continue For
            ' Unlike TotalCharge, this sums Fee and drops all three cancellation statuses. For
            ' example, fees of 20 (attended), 20 (StudentCancelled) and 20 (TeacherCancelled)
            ' total 20.
            If record.Status() = AttendanceStatusEnum.TeacherCancelled Then Continue For
            If record.Status() = AttendanceStatusEnum.StudentCancelled Then Continue For
            If record.Status() = AttendanceStatusEnum.SubsequentCancel Then Continue For
            total += record.Fee
        Next
        Return total

    End Function

    Public Function SortByPeriod() As AttendanceCollection2
        Dim comparer As New PeriodComparer
        ' Sorting runs on the list that Items returns. Returning Me lets callers chain the call.
        Dim list As List(Of AttendanceRecord5) = Items
        list.Sort(comparer)
        Return Me
    End Function

    Private Sub LoadFromDatabase(ByVal connectionString As String, ByVal period As Integer, ByVal version As Integer)
        Dim lastId As Integer
        ' Arguments are checked before any connection is opened. A period or version of zero or
        ' less is rejected.
        If connectionString.Length <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(2684))
        If period <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(18815))
        If version <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(18866))
        Dim connection As New OleDbConnection(connectionString)
        Try
            connection.Open()
            ' The query is built by concatenating the integer values. CStr of an Integer yields
            ' only digits and an optional minus sign.
            Dim sql As String = EmbeddedStrings.ReadString(18915) & CStr(period) & EmbeddedStrings.ReadString(10906) & CStr(version)
            sql &= EmbeddedStrings.ReadString(19137)
            Dim command As New OleDbCommand(sql, connection)
            Dim reader As OleDbDataReader = Nothing
            reader = command.ExecuteReader()
            Dim student As AttendanceRecord4 = Nothing
            While reader.Read()
                Dim record As New AttendanceRecord5(reader, True)
                ' Rows that fail IsValid are dropped without error.
                If record.IsValid Then
                    AddUnique(record)
                    Dim id As Integer = record.PrimaryKey
                    ' Grouping assumes rows with the same PrimaryKey arrive next to each other, so
                    ' they share one AttendanceRecord4. lastId starts at 0, so a first row
                    ' whose PrimaryKey is 0 creates no student and is left unlinked.
                    If id <> lastId Then
                        student = New AttendanceRecord4(reader, True)
                        lastId = id
                    End If
                    If student IsNot Nothing Then
                        record.CurrentStudent = student
                        student.TryAddItem(record)
                    End If
                End If
            End While
        Catch ex As Exception
            ' Failures after the connection is created are rethrown as a plain Exception. Only the
            ' original message is kept, appended to a prefix. The Finally block closes the
            ' connection on both success and failure.
            Throw New Exception(EmbeddedStrings.ReadString(19212) & ex.Message)
        Finally
            If connection.State = ConnectionState.Open Then connection.Close()
        End Try
    End Sub

    Private Sub LoadFromDatabase(ByVal connectionString As String, ByVal sequence As Integer)
        If connectionString.Length <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(2684))
        ' Same checks as the period/version load. A sequence of zero or less is rejected before
        ' connecting.
        If sequence <= 0 Then Throw New Exception(EmbeddedStrings.ReadString(19392))
        Dim connection As New OleDbConnection(connectionString)
        Try
            connection.Open()
            Dim sql As String = EmbeddedStrings.ReadString(19449) & sequence.ToString()
            sql &= EmbeddedStrings.ReadString(19540)
            Dim command As New OleDbCommand(sql, connection)
            Dim reader As OleDbDataReader = Nothing
            reader = command.ExecuteReader()
            While reader.Read()
                ' No AttendanceRecord4 is built or assigned here, so these records are excluded
                ' from both totals.
                Dim record As New AttendanceRecord5(reader, False)
                If record.IsValid Then AddUnique(record)
            End While
        Catch ex As Exception
            Throw New Exception(EmbeddedStrings.ReadString(19212) & ex.Message)
        Finally
            If connection.State = ConnectionState.Open Then connection.Close()
        End Try
    End Sub

    Private Class PeriodComparer
        Implements IComparer(Of AttendanceRecord5)

        Public Function Compare(ByVal x As AttendanceRecord5, ByVal y As AttendanceRecord5) As Integer Implements IComparer(Of AttendanceRecord5).Compare
            ' Records are ordered by the CompareTo result of their BuildSortKey values.
            Return x.BuildSortKey.CompareTo(y.BuildSortKey)
        End Function
    End Class


#End Region

End Class
