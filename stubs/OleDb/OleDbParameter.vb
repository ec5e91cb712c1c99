' Stands in for System.Data.OleDb (Jet) on SQLite: parameters, their collection and the OleDbType members used.
Namespace Global.System.Data.OleDb
    Public Enum OleDbType
        SmallInt = 2
        [Integer] = 3
        [Date] = 7
        [Boolean] = 11
        UnsignedTinyInt = 17
        VarChar = 200
    End Enum

    Public Class OleDbParameter
        Private ReadOnly _type As OleDbType
        Private ReadOnly _size As Integer
        Public Property Value As Object
        Public ReadOnly Property ParameterName As String

        Public Sub New(ByVal name As String, ByVal dataType As OleDbType, Optional ByVal size As Integer = 0)
            ParameterName = name
            _type = dataType
            _size = size
        End Sub

        Friend Function Bound() As Object
            If Value Is Nothing OrElse TypeOf Value Is DBNull Then Return DBNull.Value
            Select Case _type
                Case OleDbType.Integer : Return CInt(Value)
                Case OleDbType.SmallInt : Return CShort(Value)
                Case OleDbType.UnsignedTinyInt : Return CByte(Value)
                Case OleDbType.Boolean : Return If(CBool(Value), 1, 0)
                Case OleDbType.Date : Return JetSql.DateText(CDate(Value))
            End Select
            Dim s As String = CStr(Value)
            Return If(_size > 0 AndAlso s.Length > _size, s.Substring(0, _size), s)
        End Function
    End Class

    Public Class OleDbParameterCollection
        Inherits Generic.List(Of OleDbParameter)

        Public Shadows Function Add(ByVal value As OleDbParameter) As OleDbParameter
            MyBase.Add(value)
            Return value
        End Function

        Public Shadows Function Add(ByVal name As String, ByVal dataType As OleDbType) As OleDbParameter
            Return Add(New OleDbParameter(name, dataType))
        End Function
    End Class
End Namespace
