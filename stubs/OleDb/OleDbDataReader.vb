' Stands in for System.Data.OleDb (Jet) on SQLite: the reader, holding its rows with Jet's CLR types; joined columns also answer to Table.Column.
Namespace Global.System.Data.OleDb
    Public Class OleDbDataReader
        Implements IDataReader

        Private ReadOnly _names As New Generic.Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly _fields As String()
        Private ReadOnly _rows As New Generic.List(Of Object())
        Private _row As Integer = -1
        Private _closed As Boolean

        Friend Sub New(ByVal r As Mono.Data.Sqlite.SqliteDataReader, ByVal singleRow As Boolean)
            Dim n As Integer = r.FieldCount
            ReDim _fields(n - 1)
            Dim tables(n - 1) As String
            Try
                Dim schema As DataTable = r.GetSchemaTable()
                For i = 0 To n - 1
                    tables(i) = schema.Rows(i)("BaseTableName").ToString()
                Next
            Catch ex As Exception
            End Try
            For i = 0 To n - 1
                _fields(i) = r.GetName(i)
                If Not _names.ContainsKey(_fields(i)) Then _names.Add(_fields(i), i)
                If Not String.IsNullOrEmpty(tables(i)) AndAlso Not _names.ContainsKey(tables(i) & "." & _fields(i)) Then _names.Add(tables(i) & "." & _fields(i), i)
            Next
            Do While r.Read()
                Dim row(n - 1) As Object
                For i = 0 To n - 1
                    row(i) = JetSql.ToJet(r, i)
                Next
                _rows.Add(row)
                If singleRow Then Exit Do
            Loop
        End Sub

        Public Function Read() As Boolean Implements IDataReader.Read
            If _closed Then Throw New InvalidOperationException("The reader is closed.")
            _row += 1
            Return _row < _rows.Count
        End Function

        Public Sub Close() Implements IDataReader.Close
            _closed = True
        End Sub

        Default Public ReadOnly Property Item(ByVal name As String) As Object Implements IDataRecord.Item
            Get
                Return GetValue(GetOrdinal(name))
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal i As Integer) As Object Implements IDataRecord.Item
            Get
                Return GetValue(i)
            End Get
        End Property

        Public Function GetValue(ByVal i As Integer) As Object Implements IDataRecord.GetValue
            If _closed OrElse _row < 0 OrElse _row >= _rows.Count Then Throw New InvalidOperationException("No data exists for the row/column.")
            Return _rows(_row)(i)
        End Function

        Public Function GetOrdinal(ByVal name As String) As Integer Implements IDataRecord.GetOrdinal
            Dim i As Integer
            If Not _names.TryGetValue(name, i) Then Throw New IndexOutOfRangeException(name)
            Return i
        End Function

        Public ReadOnly Property FieldCount As Integer Implements IDataRecord.FieldCount
            Get
                Return _fields.Length
            End Get
        End Property

        Public ReadOnly Property IsClosed As Boolean Implements IDataReader.IsClosed
            Get
                Return _closed
            End Get
        End Property

        Public ReadOnly Property Depth As Integer Implements IDataReader.Depth
            Get
                Return 0
            End Get
        End Property

        Public ReadOnly Property RecordsAffected As Integer Implements IDataReader.RecordsAffected
            Get
                Return -1
            End Get
        End Property

        Public Function NextResult() As Boolean Implements IDataReader.NextResult
            Return False
        End Function

        Public Function GetSchemaTable() As DataTable Implements IDataReader.GetSchemaTable
            Throw New NotSupportedException()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        Public Function GetName(ByVal i As Integer) As String Implements IDataRecord.GetName
            Return _fields(i)
        End Function

        Public Function GetDataTypeName(ByVal i As Integer) As String Implements IDataRecord.GetDataTypeName
            Return GetFieldType(i).Name
        End Function

        Public Function GetFieldType(ByVal i As Integer) As Type Implements IDataRecord.GetFieldType
            For Each row In _rows
                If Not TypeOf row(i) Is DBNull Then Return row(i).GetType()
            Next
            Return GetType(Object)
        End Function

        Public Function GetValues(ByVal values() As Object) As Integer Implements IDataRecord.GetValues
            Dim n As Integer = Math.Min(values.Length, _fields.Length)
            For i = 0 To n - 1
                values(i) = GetValue(i)
            Next
            Return n
        End Function

        Public Function IsDBNull(ByVal i As Integer) As Boolean Implements IDataRecord.IsDBNull
            Return TypeOf GetValue(i) Is DBNull
        End Function

        Public Function GetBoolean(ByVal i As Integer) As Boolean Implements IDataRecord.GetBoolean
            Return CBool(GetValue(i))
        End Function

        Public Function GetByte(ByVal i As Integer) As Byte Implements IDataRecord.GetByte
            Return CByte(GetValue(i))
        End Function

        Public Function GetBytes(ByVal i As Integer, ByVal fieldOffset As Long, ByVal buffer() As Byte, ByVal bufferoffset As Integer, ByVal length As Integer) As Long Implements IDataRecord.GetBytes
            Throw New NotSupportedException()
        End Function

        Public Function GetChar(ByVal i As Integer) As Char Implements IDataRecord.GetChar
            Return CChar(GetValue(i))
        End Function

        Public Function GetChars(ByVal i As Integer, ByVal fieldoffset As Long, ByVal buffer() As Char, ByVal bufferoffset As Integer, ByVal length As Integer) As Long Implements IDataRecord.GetChars
            Throw New NotSupportedException()
        End Function

        Public Function GetData(ByVal i As Integer) As IDataReader Implements IDataRecord.GetData
            Throw New NotSupportedException()
        End Function

        Public Function GetDateTime(ByVal i As Integer) As Date Implements IDataRecord.GetDateTime
            Return CDate(GetValue(i))
        End Function

        Public Function GetDecimal(ByVal i As Integer) As Decimal Implements IDataRecord.GetDecimal
            Return CDec(GetValue(i))
        End Function

        Public Function GetDouble(ByVal i As Integer) As Double Implements IDataRecord.GetDouble
            Return CDbl(GetValue(i))
        End Function

        Public Function GetFloat(ByVal i As Integer) As Single Implements IDataRecord.GetFloat
            Return CSng(GetValue(i))
        End Function

        Public Function GetGuid(ByVal i As Integer) As Guid Implements IDataRecord.GetGuid
            Return CType(GetValue(i), Guid)
        End Function

        Public Function GetInt16(ByVal i As Integer) As Short Implements IDataRecord.GetInt16
            Return CShort(GetValue(i))
        End Function

        Public Function GetInt32(ByVal i As Integer) As Integer Implements IDataRecord.GetInt32
            Return CInt(GetValue(i))
        End Function

        Public Function GetInt64(ByVal i As Integer) As Long Implements IDataRecord.GetInt64
            Return CLng(GetValue(i))
        End Function

        Public Function GetString(ByVal i As Integer) As String Implements IDataRecord.GetString
            Return CStr(GetValue(i))
        End Function
    End Class
End Namespace
