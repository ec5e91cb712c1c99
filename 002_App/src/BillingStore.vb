Imports Mono.Data.Sqlite

' Invoices, their lines and the payments and deposits on them, kept in the open school file.
Friend Module BillingStore
    Private Const Schema As String =
        "CREATE TABLE IF NOT EXISTS BillInvoice (Id INTEGER PRIMARY KEY, AccountId INT, Status INT, Mode INT, DocumentType INT, InvoiceDate DATETIME, StartDate DATETIME, EndDate DATETIME, PaidDate DATETIME, EffectiveDate DATETIME, Notes TEXT, IsPaid BIT, IsPosted BIT, IsReturn BIT, IsCancelled BIT, Tax1Rate REAL, Tax2Rate REAL);" &
        "CREATE TABLE IF NOT EXISTS BillLine (Id INTEGER PRIMARY KEY, InvoiceId INT, AccountId INT, StudentId INT, EntryType INT, EntryDate DATETIME, UnitPrice REAL, Quantity INT, IsTax1 BIT, IsTax2 BIT, Tax1Rate REAL, Tax2Rate REAL, Flags INT);" &
        "CREATE TABLE IF NOT EXISTS BillPayment (Id INTEGER PRIMARY KEY, InvoiceId INT, AccountId INT, PayerId INT, BatchId INT, Amount REAL, Method INT, Status INT, Scope INT, Kind INT, PaidOn DATETIME, DueDate DATETIME, EndDate DATETIME, CreatedOn DATETIME, Code TEXT, Reference TEXT, CheckNumber TEXT, Description TEXT, Memo TEXT, IsCancelled BIT, IsRecorded BIT, IsPosted BIT, IsPaid BIT, IsOpen BIT);" &
        "CREATE TABLE IF NOT EXISTS BillRental (Id INTEGER PRIMARY KEY, StudentId INT, Instrument TEXT, RentalDate DATETIME, PaymentDate DATETIME, EffectiveDate DATETIME, EndDate DATETIME, Total REAL, Notes TEXT, IsDeleted BIT);" &
        "CREATE TABLE IF NOT EXISTS BillBatch (Id INTEGER PRIMARY KEY, BatchType INT, Kind INT, AccountId INT, Status INT, Scope INT, IssueDate DATETIME, StartDate DATETIME, EndDate DATETIME, Notes TEXT, IsPrinted BIT, IsClosed BIT, IsCompleted BIT)"

    Friend Function Open(ByVal connection As String) As SqliteConnection
        Return OpenFile(FileOf(connection), Schema)
    End Function

    ' The file of a connection string ("...;Data Source=file").
    Friend Function FileOf(ByVal connection As String) As String
        Dim b As New Data.Common.DbConnectionStringBuilder()
        b.ConnectionString = connection
        Return CStr(If(b.ContainsKey("Data Source"), b("Data Source"), connection))
    End Function

    ' The school file at path, with the given tables made where they are missing.
    Friend Function OpenFile(ByVal path As String, ByVal tables As String, Optional ByVal mustExist As Boolean = False) As SqliteConnection
        Dim cn As New SqliteConnection(New SqliteConnectionStringBuilder With {.DataSource = path, .FailIfMissing = mustExist}.ConnectionString)
        cn.Open()
        Using cmd As New SqliteCommand(tables, cn)
            cmd.ExecuteNonQuery()
        End Using
        Return cn
    End Function

    ' Inserts the row when id is 0 or less, else updates it; returns the row's id.
    Friend Function Save(ByVal connection As String, ByVal table As String, ByVal id As Integer, ByVal names As String(), ByVal values As Object()) As Integer
        Using cn = Open(connection), cmd As New SqliteCommand("", cn)
            For i = 0 To names.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, If(values(i), DBNull.Value))
            Next
            If id > 0 Then
                cmd.CommandText = "UPDATE " & table & " SET " & String.Join(", ", names.Select(Function(n, i) n & " = @p" & i)) & " WHERE Id = @id"
                cmd.Parameters.AddWithValue("@id", id)
                cmd.ExecuteNonQuery()
                Return id
            End If
            cmd.CommandText = "INSERT INTO " & table & " (" & String.Join(", ", names) & ") VALUES (" & String.Join(", ", names.Select(Function(n, i) "@p" & i)) & ")"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "SELECT last_insert_rowid()"
            Return CInt(cmd.ExecuteScalar())
        End Using
    End Function

    Friend Sub Delete(ByVal connection As String, ByVal table As String, ByVal column As String, ByVal id As Integer)
        Using cn = Open(connection), cmd As New SqliteCommand("DELETE FROM " & table & " WHERE " & column & " = @id", cn)
            cmd.Parameters.AddWithValue("@id", id)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ' Rows of a table whose column equals value, each as a column-name dictionary.
    Friend Function Load(ByVal connection As String, ByVal table As String, ByVal column As String, ByVal value As Object) As List(Of Dictionary(Of String, Object))
        Dim rows As New List(Of Dictionary(Of String, Object))
        Using cn = Open(connection), cmd As New SqliteCommand("SELECT * FROM " & table & If(column Is Nothing, "", " WHERE " & column & " = @v") & " ORDER BY Id", cn)
            cmd.Parameters.AddWithValue("@v", value)
            Using rd = cmd.ExecuteReader()
                While rd.Read()
                    Dim row As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                    For i = 0 To rd.FieldCount - 1
                        row(rd.GetName(i)) = If(rd.IsDBNull(i), Nothing, rd.GetValue(i))
                    Next
                    rows.Add(row)
                End While
            End Using
        End Using
        Return rows
    End Function

    Friend Function IdOf(ByVal item As Object) As Integer
        If item Is Nothing Then Return 0
        Try
            Return CInt(item.Id)
        Catch ex As MissingMemberException
            Return CInt(item.PrimaryKey)
        End Try
    End Function
End Module

' The IEditable state shared by the billing records.
Public MustInherit Class BillingRecord(Of T)
    Implements IEditable(Of T)
    Protected _id As Integer
    Protected _isNew As Boolean = True
    Protected _isDirty As Boolean
    Protected _isDeleted As Boolean

    Public Overridable Function Clone() As Object Implements IEditable(Of T).Clone
        Return MemberwiseClone()
    End Function

    Public Sub MarkDeleted() Implements IEditable(Of T).MarkDeleted, IEditable(Of T).Delete
        _isDeleted = True
    End Sub

    Public Sub MarkModified() Implements IEditable(Of T).MarkModified
        _isDirty = True
    End Sub

    Public Sub AcceptChanges() Implements IEditable(Of T).AcceptChanges
        _isNew = False
        _isDirty = False
    End Sub

    Public Sub EndEdit() Implements IEditable(Of T).EndEdit, IEditable(Of T).Update
        _isDirty = True
    End Sub

    Public ReadOnly Property IsDeleted As Boolean Implements IEditable(Of T).IsDeleted
        Get
            Return _isDeleted
        End Get
    End Property

    Public ReadOnly Property IsNew As Boolean Implements IEditable(Of T).IsNew
        Get
            Return _isNew
        End Get
    End Property

    Public ReadOnly Property IsModified As Boolean Implements IEditable(Of T).IsModified
        Get
            Return _isNew OrElse _isDirty
        End Get
    End Property

    Public ReadOnly Property IsCommitted As Boolean Implements IEditable(Of T).IsCommitted
        Get
            Return Not _isNew AndAlso Not _isDirty
        End Get
    End Property

    Protected Sub Saved(ByVal id As Integer)
        _id = id : _isNew = False : _isDirty = False
    End Sub
End Class
