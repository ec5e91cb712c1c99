Public Class Calculator
    Private _connectionString As String
    Private _sequence As Integer
    Private _owner As PageCache
    Private _account As Account
    Private _record As AccountRecord

    Public Sub New()
    End Sub

    Public Sub New(ByVal connectionString As String, ByVal sequence As Integer, ByVal owner As PageCache)
        _connectionString = connectionString
        _sequence = sequence
        _owner = owner
    End Sub

    Public Sub New(ByVal connectionString As String, ByVal account As Account, ByVal position As Integer)
        _connectionString = connectionString
        _account = account
        _sequence = position
    End Sub

    Public Function ForRecord(ByVal record As AccountRecord) As Calculator
        Dim calc As Calculator = DirectCast(MemberwiseClone(), Calculator)
        calc._record = record
        Return calc
    End Function

    Public Function CalcRemaining(ByVal includeReversed As Boolean, ByVal noCancel As Boolean) As Decimal
        Dim total As Decimal = 0
        If _record Is Nothing OrElse _record.Entries Is Nothing Then Return total
        For Each entry As LedgerEntry2 In _record.Entries
            If entry.Reversed AndAlso (noCancel OrElse Not includeReversed) Then Continue For
            total += entry.Total
        Next
        Return total
    End Function
End Class
