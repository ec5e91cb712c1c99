Imports System.Data.OleDb

Public Class CallSchedule
    Inherits KeyedItem(Of CallSchedule)

    Private _id As Integer = -1
    Private _callRecord As PhoneCallRecord
    Private _payPeriod As PayPeriod
    Public Property TypeID As Integer
    Public Property PayPeriodID As Integer
    Public Property Started As Date
    Public Property Earned As Decimal
    Public Property Tax As Decimal
    Public Property Deduction As Decimal
    Public Property Benefit As Decimal
    Public Property Active As Integer
    Public Property Inactive As Integer
    Public Property Included As Boolean = True
    Public Property IsActive As Boolean = True
    Public Property Schedule As ScheduleEntry
    Public Property PeriodAmount As Decimal
    Public Property OriginalCount As Integer
    Public Property OriginalTotal As Decimal
    Public Property NewCount As Integer
    Public Property NewTotal As Decimal
    Public Property ModifiedCount As Integer
    Public Property ModifiedTotal As Decimal
    Public Property Offered As Decimal
    Public Property OfferedTotal As Decimal
    Public Property HasComment As Boolean
    Public Property MainTableLists As ArrayList()

    Public Class ReportRow
        Public Property Items As New ArrayList
        Public Property TotalText As String = ""
        Public Property Total As Decimal
        Public Property Notes As String = ""
        Public Property Dates As Date() = New Date(5) {}
    End Class

    Public Sub New()
        _isNew = True
        _isModified = True
    End Sub

    Public Sub New(ByVal reader As IDataReader, Optional ByVal flag As Boolean = False)
        If TypeOf reader("ID") Is Integer Then _id = CInt(reader("ID"))
        If TypeOf reader("TypeID") Is Integer Then TypeID = CInt(reader("TypeID"))
        If TypeOf reader("PayPeriodID") Is Integer Then PayPeriodID = CInt(reader("PayPeriodID"))
        If TypeOf reader("Started") Is Date Then Started = CDate(reader("Started"))
        If TypeOf reader("Earned") Is Integer Then Earned = CInt(reader("Earned")) / 100D
        If TypeOf reader("Tax") Is Integer Then Tax = CInt(reader("Tax")) / 100D
        If TypeOf reader("Deduction") Is Integer Then Deduction = CInt(reader("Deduction")) / 100D
        If TypeOf reader("Benefit") Is Integer Then Benefit = CInt(reader("Benefit")) / 100D
        If TypeOf reader("Active") Is Integer Then Active = CInt(reader("Active"))
        If TypeOf reader("Inactive") Is Integer Then Inactive = CInt(reader("Inactive"))
        If TypeOf reader("Included") Is Boolean Then Included = CBool(reader("Included"))
        If TypeOf reader("IsActive") Is Boolean Then IsActive = CBool(reader("IsActive"))
        Calculate()
    End Sub

    Public Overrides ReadOnly Property PrimaryKey As Integer
        Get
            Return _id
        End Get
    End Property

    Public Property CallRecord As PhoneCallRecord
        Get
            Return _callRecord
        End Get
        Set(ByVal value As PhoneCallRecord)
            _callRecord = value
            If value IsNot Nothing Then TypeID = value.PrimaryKey
        End Set
    End Property

    Public ReadOnly Property Record As PhoneCallRecord
        Get
            Return _callRecord
        End Get
    End Property

    Public ReadOnly Property Node As PhoneCallRecord
        Get
            Return _callRecord
        End Get
    End Property

    Public Property PayPeriod As PayPeriod
        Get
            Return _payPeriod
        End Get
        Set(ByVal value As PayPeriod)
            _payPeriod = value
            RefreshPayPeriod()
        End Set
    End Property

    Public Sub RefreshPayPeriod()
        If _payPeriod IsNot Nothing Then PayPeriodID = _payPeriod.PrimaryKey
    End Sub

    Public Sub Refresh()
        MainTableLists = New ArrayList(6) {}
        If _callRecord Is Nothing OrElse _callRecord.Details Is Nothing OrElse _payPeriod Is Nothing Then Return
        For day As Integer = 0 To 6
            Dim first As Date = _payPeriod.StartDate.Date
            While (CInt(first.DayOfWeek) + 6) Mod 7 <> day
                first = first.AddDays(1)
            End While
            Dim rows As New ArrayList
            For Each item As ISchedulable In _callRecord.Details
                If item.CurrentStudent Is Nothing Then Continue For
                Dim itemDate As Date = item.CurrentStudent.Date.Date
                If itemDate < _payPeriod.StartDate.Date OrElse itemDate > _payPeriod.EndDate.Date Then Continue For
                If (CInt(itemDate.DayOfWeek) + 6) Mod 7 <> day Then Continue For
                Dim row As ReportRow = Nothing
                For Each existing As ReportRow In rows
                    Dim sample As ISchedulable = DirectCast(existing.Items(0), ISchedulable)
                    If sample.StartTime.TimeOfDay = item.StartTime.TimeOfDay AndAlso sample.ItemName = item.ItemName Then row = existing
                Next
                If row Is Nothing Then
                    row = New ReportRow
                    For week As Integer = 0 To 5
                        row.Dates(week) = first.AddDays(7 * week)
                    Next
                    rows.Add(row)
                End If
                row.Items.Add(item)
                If item(Nothing) = AttendanceRecord4.AttendanceStatusEnum.Attended Then row.Total += 1
            Next
            If rows.Count > 0 Then MainTableLists(day) = rows
        Next
    End Sub

    Public Sub Calculate()
        PeriodAmount = Earned + Benefit - Tax - Deduction
    End Sub

    Public Sub Save(ByVal connectionString As String)
        If Not _isModified And Not _isNew And Not _isDeleted Then Return
        Dim conn As New OleDbConnection(connectionString)
        Dim cmd As New OleDbCommand()
        Try
            conn.Open()
            cmd.Connection = conn
            Dim pId As New OleDbParameter("ID", OleDbType.Integer)
            pId.Value = _id
            If _isDeleted Then
                cmd.CommandText = "DELETE FROM CallSchedule WHERE ID=?"
                cmd.Parameters.Add(pId)
            Else
                Dim cols As String() = {"TypeID", "PayPeriodID", "Started", "Earned", "Tax", "Deduction", "Benefit", "Active", "Inactive", "Included", "IsActive"}
                Dim types As OleDbType() = {OleDbType.Integer, OleDbType.Integer, OleDbType.Date, OleDbType.Integer, OleDbType.Integer, OleDbType.Integer, OleDbType.Integer, OleDbType.Integer, OleDbType.Integer, OleDbType.Boolean, OleDbType.Boolean}
                Dim vals As Object() = {TypeID, PayPeriodID, Started, CInt(Earned * 100), CInt(Tax * 100), CInt(Deduction * 100), CInt(Benefit * 100), Active, Inactive, Included, IsActive}
                For i As Integer = 0 To cols.Length - 1
                    Dim p As New OleDbParameter(cols(i), types(i))
                    p.Value = vals(i)
                    cmd.Parameters.Add(p)
                Next
                If _isNew Then
                    cmd.CommandText = "INSERT INTO CallSchedule (" & String.Join(", ", cols) & ") VALUES (" & String.Join(", ", Enumerable.Repeat("?", cols.Length)) & ")"
                Else
                    cmd.CommandText = "UPDATE CallSchedule SET " & String.Join("=?, ", cols) & "=? WHERE ID=?"
                    cmd.Parameters.Add(pId)
                End If
            End If
            If cmd.ExecuteNonQuery() <> 1 Then Throw New Exception("CallSchedule was not saved.")
            cmd.CommandText = "SELECT @@IDENTITY"
            If _isNew Then _id = CInt(cmd.ExecuteScalar())
            _isNew = False
            _isModified = False
        Finally
            If conn.State = ConnectionState.Open Then conn.Close()
        End Try
    End Sub
End Class
