' Holds ContactRecord2 items, which the connection-string constructor loads from one OleDb query
' over tblClassTypes. ProcessDescendants passes that connection string to CheckFlags on each new,
' modified or deleted item and skips unchanged ones.
Option Explicit On
Option Strict On


Public Class RecordCollection3
    Inherits JasperDataLayer.BaseCollection(Of ContactRecord2)

    Private m_Loaded As Boolean = False

    Public Sub New()
        'Nothing for now
    End Sub

    Public Sub New(ByVal connectionString As String)
        Call LoadFromSql(connectionString)
    End Sub
    

    Public Sub ProcessDescendants(ByVal connectionString As String)

        For Each item As ContactRecord2 In Me

            If (item.IsModified OrElse item.IsNew) OrElse item.IsMarkedDeleted Then
                item.CheckFlags(connectionString)
            End If

        Next

    End Sub

    Private Sub LoadFromSql(ByVal connectionString As String)

        ' An empty string is rejected here before any connection is created.
        If connectionString.Length <= 0 Then Throw New Exception("A valid OleDB Connection String is required.")

        Dim connection As OleDb.OleDbConnection = New OleDb.OleDbConnection(connectionString)
        Try
            connection.Open()

            ' The correlated subquery adds the IDYear of each row's matching term as
            ' tlkpLITSTerm_IDYear, so no join is needed.
            Dim sqlString As String = "SELECT tblClassTypes.*" & _
                                      ", (SELECT IDYear FROM tlkpLITSTerm WHERE tlkpLITSTerm.IDLITSTerm = tblClassTypes.IDLITSTerm) AS tlkpLITSTerm_IDYear"
            sqlString &= " FROM tblClassTypes"
            Dim command As OleDb.OleDbCommand = New OleDb.OleDbCommand(sqlString, connection)
            Dim dataReader As OleDb.OleDbDataReader = Nothing

            dataReader = command.ExecuteReader
            Do While dataReader.Read
                Dim dataItem As ContactRecord2 = New ContactRecord2(dataReader)
                Call AddUnique(dataItem)
            Loop

        Catch ex As Exception
            ' Any failure, including Open, is rethrown with the original message appended.
            Throw New Exception("Error running GetClassType() & " & ex.Message)
        Finally
            ' Closing only when open covers a failed Open as well.
            If connection.State = ConnectionState.Open Then connection.Close()
        End Try

    End Sub


End Class
