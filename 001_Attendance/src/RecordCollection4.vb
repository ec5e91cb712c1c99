' Loads rows from the CounterBalance_C table over OleDb into a collection of ScheduleEntry items,
' then saves changed entries back and finds entries by date. The constructor that takes a
' connection string loads at once; the parameterless one leaves the collection empty.
Imports System.Data.OleDb
Imports JasperDataLayer

Public Class RecordCollection4
    Inherits BaseCollection(Of ScheduleEntry)

    Public Sub New()
    End Sub

    ''' <summary>
    ''' A limit of zero or below adds no LIMIT clause, so every row is read.
    ''' </summary>
    Public Sub New(connectionString As String, Optional limit As Integer = -1)
        LoadRecords(connectionString, limit)
    End Sub

#Region "Functions"
    Sub ProcessRecords(connectionString As String)
        For Each entry As ScheduleEntry In Me
            ' Unchanged entries are skipped, so only pending changes reach Save.
            If entry.IsModified OrElse entry.IsNew OrElse entry.IsMarkedDeleted Then
                entry.Save(connectionString)
            End If
        Next
    End Sub

    Function FindByDate(filterDate As Date) As ScheduleEntry
        ' Both bounds are inclusive; the first match in collection order is returned, or Nothing.
        Dim res = From x In Me Where x.StartDate <= filterDate And x.EndDate >= filterDate
        Return res.FirstOrDefault
    End Function
#End Region

    Private Sub LoadRecords(connectionString As String, Optional limit As Integer = -1)

        If connectionString.Length <= 0 Then
            Throw New Exception("Conection String not provided")
        End If

        Dim connection As New OleDbConnection(connectionString)
        Try
            connection.Open()

            Dim sql As String

            sql = "select * from CounterBalance_C"

            If limit > 0 Then
                ' For example, limit 10 gives "select * from CounterBalance_C LIMIT 10;".
                sql &= " LIMIT " & limit
            End If
            sql &= ";"

            Dim command = New OleDbCommand(sql, connection)
            Dim r As OleDbDataReader = Nothing

            r = command.ExecuteReader

            While r.Read()
                Dim f As New ScheduleEntry(r, False)
                ' Rows that fail to load are dropped rather than added.
                If f.IsLoaded Then
                    AddUnique(f)
                End If
            End While
            Exit Sub
        Catch ex As Exception
            Throw New Exception("Error listing Operation: " & ex.Message)
        Finally
            If connection.State = ConnectionState.Open Then
                connection.Close()
            End If
        End Try
    End Sub
End Class
