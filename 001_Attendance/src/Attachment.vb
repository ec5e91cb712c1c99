Imports System.Data.OleDb

Public Class Attachment
    Inherits KeyedItem(Of Attachment)
    Implements IActivatable

    Private _id As Integer = -1
    Private _jobId As Integer
    Private _jobForId As Integer
    Private _inventoryItemId As Integer
    Private _vendorId As Integer
    Private _employeeId As Integer
    Private _sold As Boolean
    Private _flagged As Boolean
    Private _priority As Byte
    Private _itemCode As Integer
    Private _arrival As Date
    Private _return As Date
    Private _startSlot As Byte
    Private _endSlot As Byte
    Private _priceCents As Integer
    Private _feeCents As Integer
    Private _started As Boolean
    Private _done As Boolean
    Private _isValid As Boolean = True
    Private _jobFor As Category
    Private _inventoryItem As Account
    Private _vendor As Page3
    Private _employee As PhoneCallRecord

    Public Property Level As Priority Implements IRecordBase.Level
    Public Property Urgency As Priority Implements IRecordBase.Urgency
    Public Property LinkedSession As AttendanceRecord2

    Public Sub New()
        _isNew = True
        _isModified = True
    End Sub

    Public Sub New(ByVal reader As IDataReader, Optional ByVal flag As Boolean = False)
        Try
            If TypeOf reader("ID") Is Integer Then _id = CInt(reader("ID"))
            If TypeOf reader("JobID") Is Integer Then _jobId = CInt(reader("JobID"))
            If TypeOf reader("JobForID") Is Integer Then _jobForId = CInt(reader("JobForID"))
            If TypeOf reader("InventoryItemID") Is Integer Then _inventoryItemId = CInt(reader("InventoryItemID"))
            If TypeOf reader("VendorID") Is Integer Then _vendorId = CInt(reader("VendorID"))
            If TypeOf reader("EmployeeID") Is Integer Then _employeeId = CInt(reader("EmployeeID"))
            If TypeOf reader("Sold") Is Boolean Then _sold = CBool(reader("Sold"))
            If TypeOf reader("Flagged") Is Boolean Then _flagged = CBool(reader("Flagged"))
            If TypeOf reader("Priority") Is Byte Then _priority = CByte(reader("Priority"))
            If TypeOf reader("ItemCode") Is Integer Then _itemCode = CInt(reader("ItemCode"))
            If TypeOf reader("EstimatedArrivalDate") Is Date Then _arrival = CDate(reader("EstimatedArrivalDate"))
            If TypeOf reader("EstimatedReturnDate") Is Date Then _return = CDate(reader("EstimatedReturnDate"))
            If TypeOf reader("StartSlot") Is Byte Then _startSlot = CByte(reader("StartSlot"))
            If TypeOf reader("EndSlot") Is Byte Then _endSlot = CByte(reader("EndSlot"))
            If TypeOf reader("Price") Is Integer Then _priceCents = CInt(reader("Price"))
            If TypeOf reader("Fee") Is Integer Then _feeCents = CInt(reader("Fee"))
            If TypeOf reader("IsStarted") Is Boolean Then _started = CBool(reader("IsStarted"))
            If TypeOf reader("IsDone") Is Boolean Then _done = CBool(reader("IsDone"))
        Catch ex As Exception
            _isValid = False
        End Try
    End Sub

    Public Shared Sub CopyFrom(ByVal target As Attachment, ByVal source As Attachment)
        If target Is Nothing Or source Is Nothing Then Exit Sub
        Dim id As Integer = target._id
        Dim isNew As Boolean = target._isNew
        Dim copy As Attachment = DirectCast(source.MemberwiseClone(), Attachment)
        With target
            ._jobId = copy._jobId : ._jobForId = copy._jobForId : ._inventoryItemId = copy._inventoryItemId
            ._vendorId = copy._vendorId : ._employeeId = copy._employeeId : ._sold = copy._sold
            ._flagged = copy._flagged : ._priority = copy._priority : ._itemCode = copy._itemCode
            ._arrival = copy._arrival : ._return = copy._return : ._startSlot = copy._startSlot
            ._endSlot = copy._endSlot : ._priceCents = copy._priceCents : ._feeCents = copy._feeCents
            ._started = copy._started : ._done = copy._done : ._jobFor = copy._jobFor
            ._inventoryItem = copy._inventoryItem : ._vendor = copy._vendor : ._employee = copy._employee
            .Level = copy.Level : .Urgency = copy.Urgency
            ._id = id : ._isNew = isNew : ._isModified = True
        End With
    End Sub

    Public Overrides ReadOnly Property PrimaryKey As Integer Implements IRecordBase.PrimaryKey
        Get
            Return _id
        End Get
    End Property

    Public Property JobID As Integer
        Get
            Return _jobId
        End Get
        Set(ByVal value As Integer)
            _jobId = value
            _isModified = True
        End Set
    End Property

    Public Property Position As Integer Implements IRankedItem.Position
        Get
            Return JobID
        End Get
        Set(ByVal value As Integer)
            JobID = value
        End Set
    End Property

    Public Property JobForID As Integer Implements IRecordBase.Span
        Get
            Return _jobForId
        End Get
        Set(ByVal value As Integer)
            _jobForId = value
            _isModified = True
        End Set
    End Property

    Public Property CategoryId As Integer
        Get
            Return JobForID
        End Get
        Set(ByVal value As Integer)
            JobForID = value
        End Set
    End Property

    Public Property JobforComponent As Category
        Get
            Return _jobFor
        End Get
        Set(ByVal value As Category)
            _jobFor = value
            If value IsNot Nothing Then _jobForId = value.PrimaryKey
        End Set
    End Property

    Public Property CategoryItem(Optional ByVal acct As Account = Nothing) As Category
        Get
            Return JobforComponent
        End Get
        Set(ByVal value As Category)
            JobforComponent = value
        End Set
    End Property

    Public Property InventoryItemID As Integer Implements IRecordBase.Version
        Get
            Return _inventoryItemId
        End Get
        Set(ByVal value As Integer)
            _inventoryItemId = value
            _isModified = True
        End Set
    End Property

    Public Property InventoryItemComponent As Account Implements IRecordBase.Student
        Get
            Return _inventoryItem
        End Get
        Set(ByVal value As Account)
            _inventoryItem = value
            If value IsNot Nothing Then _inventoryItemId = value.PrimaryKey
        End Set
    End Property

    Public Property Parent As Account Implements IRecordBase.Parent
        Get
            Return InventoryItemComponent
        End Get
        Set(ByVal value As Account)
            InventoryItemComponent = value
        End Set
    End Property

    Public Property VendorID As Integer Implements IRecordBase.Period
        Get
            Return _vendorId
        End Get
        Set(ByVal value As Integer)
            _vendorId = value
            _isModified = True
        End Set
    End Property

    Public Property PageId As Integer
        Get
            Return VendorID
        End Get
        Set(ByVal value As Integer)
            VendorID = value
        End Set
    End Property

    Public Property VendorComponent As Page3 Implements IRecordBase.Teacher
        Get
            Return _vendor
        End Get
        Set(ByVal value As Page3)
            _vendor = value
            If value IsNot Nothing Then _vendorId = value.PrimaryKey
        End Set
    End Property

    Public Property ParentPage As Page3
        Get
            Return VendorComponent
        End Get
        Set(ByVal value As Page3)
            VendorComponent = value
        End Set
    End Property

    Public Property EmployeeID As Integer Implements IRecordBase.Lane
        Get
            Return _employeeId
        End Get
        Set(ByVal value As Integer)
            _employeeId = value
            _isModified = True
        End Set
    End Property

    Public Property CallRecordId As Integer
        Get
            Return EmployeeID
        End Get
        Set(ByVal value As Integer)
            EmployeeID = value
        End Set
    End Property

    Public Property EmployeeComponent As PhoneCallRecord Implements IRecordBase.Group, IRecordBase.PhoneCall, IActivatable.CallRecord
        Get
            Return _employee
        End Get
        Set(ByVal value As PhoneCallRecord)
            _employee = value
            If value IsNot Nothing Then _employeeId = value.PrimaryKey
        End Set
    End Property

    Public Property CallRecord As PhoneCallRecord
        Get
            Return EmployeeComponent
        End Get
        Set(ByVal value As PhoneCallRecord)
            EmployeeComponent = value
        End Set
    End Property

    Public Property Sold As Boolean
        Get
            Return _sold
        End Get
        Set(ByVal value As Boolean)
            _sold = value
            _isModified = True
        End Set
    End Property

    Public ReadOnly Property IsActive As Boolean Implements IActivatable.IsActive
        Get
            Return _sold
        End Get
    End Property

    Public ReadOnly Property IsVisible As Boolean
        Get
            Return IsActive
        End Get
    End Property

    Public Property Flagged As Boolean
        Get
            Return _flagged
        End Get
        Set(ByVal value As Boolean)
            _flagged = value
            _isModified = True
        End Set
    End Property

    Public Property Priority As Byte Implements IActivatable.Priority
        Get
            Return _priority
        End Get
        Set(ByVal value As Byte)
            _priority = value
            _isModified = True
        End Set
    End Property

    Public Property Rank As Byte Implements IRankedItem.Rank
        Get
            Return Priority
        End Get
        Set(ByVal value As Byte)
            Priority = value
        End Set
    End Property

    Public ReadOnly Property Code As String Implements IRankedItem.Code
        Get
            Return TextHelper.GetCode(Rank)
        End Get
    End Property

    Public Function GetRank() As Integer Implements IRankedItem.GetRank
        Return CInt(Rank) * 1000 + StartSlot
    End Function

    Public Property ItemCode As Integer Implements IActivatable.SubRank
        Get
            Return _itemCode
        End Get
        Set(ByVal value As Integer)
            _itemCode = value
            _isModified = True
        End Set
    End Property

    Public Property EstimatedArrivalDate As Date
        Get
            Return _arrival
        End Get
        Set(ByVal value As Date)
            _arrival = value
            _isModified = True
        End Set
    End Property

    Public Property EstimatedReturnDate As Date
        Get
            Return _return
        End Get
        Set(ByVal value As Date)
            _return = value
            _isModified = True
        End Set
    End Property

    Public Property ScheduledStart(Optional ByVal acct As Account = Nothing) As Date
        Get
            Return EstimatedArrivalDate
        End Get
        Set(ByVal value As Date)
            EstimatedArrivalDate = value
        End Set
    End Property

    Public Property EntryDate(Optional ByVal acct As Account = Nothing) As Date
        Get
            Return EstimatedArrivalDate
        End Get
        Set(ByVal value As Date)
            EstimatedArrivalDate = value
        End Set
    End Property

    Public Property DueDate(Optional ByVal acct As Account = Nothing) As Date
        Get
            Return EstimatedArrivalDate
        End Get
        Set(ByVal value As Date)
            EstimatedArrivalDate = value
        End Set
    End Property

    Public Property ScheduledEnd(Optional ByVal acct As Account = Nothing) As Date Implements IRankedItem.EndDate
        Get
            Return EstimatedReturnDate
        End Get
        Set(ByVal value As Date)
            EstimatedReturnDate = value
        End Set
    End Property

    Public Property IsStarted(Optional ByVal acct As Account = Nothing) As Boolean Implements IRankedItem.Active
        Get
            Return _started
        End Get
        Set(ByVal value As Boolean)
            _started = value
            _isModified = True
        End Set
    End Property

    Public Property Active(Optional ByVal acct As Account = Nothing) As Boolean
        Get
            Return IsStarted(acct)
        End Get
        Set(ByVal value As Boolean)
            IsStarted(acct) = value
        End Set
    End Property

    Public Property IsDone(Optional ByVal acct As Account = Nothing) As Boolean Implements IRankedItem.Locked
        Get
            Return _done
        End Get
        Set(ByVal value As Boolean)
            _done = value
            _isModified = True
        End Set
    End Property

    Public ReadOnly Property IsSettled(Optional ByVal acct As Account = Nothing) As Boolean
        Get
            Return IsDone(acct)
        End Get
    End Property

    Public Property Price(Optional ByVal acct As Account = Nothing) As Decimal Implements IRecordBase.Cost
        Get
            Return CDec(_priceCents / 100)
        End Get
        Set(ByVal value As Decimal)
            _priceCents = CInt(value * 100)
            _isModified = True
        End Set
    End Property

    Public Property Fee(Optional ByVal acct As Account = Nothing) As Decimal Implements IRecordBase.Fee
        Get
            Return CDec(_feeCents / 100)
        End Get
        Set(ByVal value As Decimal)
            _feeCents = CInt(value * 100)
            _isModified = True
        End Set
    End Property

    Public Property StartSlot As Byte Implements IRecordBase.StartSlot
        Get
            Return _startSlot
        End Get
        Set(ByVal value As Byte)
            _startSlot = value
            _isModified = True
        End Set
    End Property

    Public Property EndSlot As Byte Implements IRecordBase.EndSlot
        Get
            Return _endSlot
        End Get
        Set(ByVal value As Byte)
            _endSlot = value
            _isModified = True
        End Set
    End Property

    Public Property StartTime As DateTime Implements IRecordBase.StartTime
        Get
            Return TextHelper.SlotToTime(_startSlot)
        End Get
        Set(ByVal value As DateTime)
            StartSlot = TextHelper.TimeToSlot(value)
        End Set
    End Property

    Public Property EndTime As DateTime Implements IRecordBase.EndTime
        Get
            Return TextHelper.SlotToTime(_endSlot)
        End Get
        Set(ByVal value As DateTime)
            EndSlot = TextHelper.TimeToSlot(value)
        End Set
    End Property

    Public Property PlannedStart(Optional ByVal acct As Account = Nothing) As Date Implements IRecordBase.PlannedStart
        Get
            Return StartTime
        End Get
        Set(ByVal value As Date)
            StartTime = value
        End Set
    End Property

    Public Property PlannedEnd(Optional ByVal acct As Account = Nothing) As Date Implements IRecordBase.PlannedEnd
        Get
            Return EndTime
        End Get
        Set(ByVal value As Date)
            EndTime = value
        End Set
    End Property

    Public Property DurationMinutes As Byte Implements IRecordBase.DurationMinutes
        Get
            Return TextHelper.SpanMinutes(_startSlot, _endSlot)
        End Get
        Set(ByVal value As Byte)
            EndSlot = CByte(_startSlot + value \ 15)
        End Set
    End Property

    Public ReadOnly Property IsLoaded As Boolean Implements IRecordBase.IsLoaded
        Get
            Return _isValid AndAlso Not _isNew
        End Get
    End Property

    Public Overrides Function ToString() As String Implements IRecordBase.ToString
        Return CStr(_itemCode)
    End Function

    Public Overrides Function Clone() As Object Implements IRecordBase.Clone
        Return MyBase.Clone()
    End Function

    Public Sub Save(ByVal connectionString As String)
        If Not _isModified And Not _isNew And Not _isDeleted Then Return
        Dim conn As New OleDbConnection(connectionString)
        Dim cmd As New OleDbCommand()
        Try
            conn.Open()
            cmd.Connection = conn
            If _isDeleted Then
                cmd.CommandText = "DELETE FROM Attachment WHERE ID=?"
                cmd.Parameters.Add(New OleDbParameter("ID", OleDbType.Integer)).Value = _id
            Else
                Dim cols As String() = {"JobID", "JobForID", "InventoryItemID", "VendorID", "EmployeeID", "Sold", "Flagged", "Priority", "ItemCode", "EstimatedArrivalDate", "EstimatedReturnDate", "StartSlot", "EndSlot", "Price", "Fee", "IsStarted", "IsDone"}
                Dim vals As Object() = {_jobId, _jobForId, _inventoryItemId, _vendorId, _employeeId, _sold, _flagged, _priority, _itemCode, _arrival, _return, _startSlot, _endSlot, _priceCents, _feeCents, _started, _done}
                Dim types As OleDbType() = {OleDbType.Integer, OleDbType.Integer, OleDbType.Integer, OleDbType.Integer, OleDbType.Integer, OleDbType.Boolean, OleDbType.Boolean, OleDbType.UnsignedTinyInt, OleDbType.Integer, OleDbType.Date, OleDbType.Date, OleDbType.UnsignedTinyInt, OleDbType.UnsignedTinyInt, OleDbType.Integer, OleDbType.Integer, OleDbType.Boolean, OleDbType.Boolean}
                For i As Integer = 0 To cols.Length - 1
                    Dim p As New OleDbParameter(cols(i), types(i))
                    p.Value = vals(i)
                    cmd.Parameters.Add(p)
                Next
                If _isNew Then
                    cmd.CommandText = "INSERT INTO Attachment (" & String.Join(", ", cols) & ") VALUES (" & String.Join(", ", Enumerable.Repeat("?", cols.Length)) & ")"
                Else
                    cmd.CommandText = "UPDATE Attachment SET " & String.Join("=?, ", cols) & "=? WHERE ID=?"
                    cmd.Parameters.Add(New OleDbParameter("ID", OleDbType.Integer)).Value = _id
                End If
            End If
            If cmd.ExecuteNonQuery() <> 1 Then Throw New Exception("Attachment was not saved.")
            cmd.CommandText = "SELECT @@IDENTITY"
            If _isNew Then _id = CInt(cmd.ExecuteScalar())
            _isNew = False
            _isModified = False
        Finally
            If conn.State = ConnectionState.Open Then conn.Close()
        End Try
    End Sub

    Private Property IRecordBase_Subject(ByVal oAI As Account) As Category Implements IRecordBase.Subject
        Get
            Return CategoryItem(oAI)
        End Get
        Set(ByVal value As Category)
            CategoryItem(oAI) = value
        End Set
    End Property

    Private Property IRankedItem_Item(ByVal oAI As Account) As Date Implements IRankedItem.Item
        Get
            Return ScheduledStart(oAI)
        End Get
        Set(ByVal value As Date)
            ScheduledStart(oAI) = value
        End Set
    End Property
End Class
