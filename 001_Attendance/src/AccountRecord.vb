Imports System.Data.OleDb
Public Class AccountRecord : Inherits KeyedItem(Of AccountRecord)
    Private _id As Integer = -1
    Private _sequence As Integer = 0
    Private _revision As Integer
    Private _branch As PageCache
    Private _startDate As New JasperDate()
    Private _endDate As New JasperDate()
    Private _code As Byte
    Private _status As AccountStatus
    Private _category As Grade
    Private _label As String
    Private _note As String
    Private _isClosed As Boolean
    Private _isLocked As Boolean
    Private _isPosted As Boolean
    Private _reference As String
    Private _amount As Integer
    Private _balance As Integer
    Private _openedOn As New JasperDate()
    Private _typeCode As Byte
    Private _closedOn As New JasperDate()
    Private _isReviewed As Boolean
    Private _memo As String
    Private _parentId As Integer
    Private _entries As New EntryList()
    Private _parent As Batch
    Public OpeningAmount As Decimal = 0
    Public PeriodDebit As Decimal = 0
    Public RunningTotal As Decimal = 0
    Public ExpectedTotal As Decimal = 0
    Private _isValid As Boolean = True

    Public Sub New()
        MyBase.New()
        _isNew = True
        _isModified = False
    End Sub
    Sub New(ByVal dr As IDataReader, Optional ByVal bAuxillaryTables As Boolean = False, Optional ByVal bAuxOnly As Boolean = False)
        Dim b As Byte
        Try
            If TypeOf (dr(EmbeddedStrings.ReadString(6086))) Is Integer Then
                _id = CInt(dr(EmbeddedStrings.ReadString(6086)))
            End If
            If TypeOf (dr(EmbeddedStrings.ReadString(6095))) Is Integer Then
                _sequence = CInt(dr(EmbeddedStrings.ReadString(6095)))
            End If
            If TypeOf (dr(EmbeddedStrings.ReadString(6120))) Is String Then
                _reference = CStr(dr(EmbeddedStrings.ReadString(6120)))
            End If
            If TypeOf (dr(EmbeddedStrings.ReadString(6131))) Is Integer Then
                _revision = CInt(dr(EmbeddedStrings.ReadString(6131)))
            End If
            If bAuxOnly Then
                If TypeOf (dr(EmbeddedStrings.ReadString(6148))) Is Short Then
                    _startDate = New JasperDate(CShort(dr(EmbeddedStrings.ReadString(6148))))
                End If
                If TypeOf (dr(EmbeddedStrings.ReadString(6203))) Is Byte Then
                    b = CByte(dr(EmbeddedStrings.ReadString(6203)))
                    _category = CType(b, Grade)
                End If
                If TypeOf (dr(EmbeddedStrings.ReadString(6230))) Is String Then
                    _label = CStr(dr(EmbeddedStrings.ReadString(6230)))
                End If
                If TypeOf (dr(EmbeddedStrings.ReadString(6263))) Is String Then
                    _note = CStr(dr(EmbeddedStrings.ReadString(6263)))
                End If
                If TypeOf (dr(EmbeddedStrings.ReadString(6296))) Is Boolean Then
                    _isClosed = CBool(dr(EmbeddedStrings.ReadString(6296)))
                End If
                If TypeOf (dr(EmbeddedStrings.ReadString(6315))) Is Boolean Then
                    _isPosted = CBool(dr(EmbeddedStrings.ReadString(6315)))
                End If
                If TypeOf (dr(EmbeddedStrings.ReadString(6334))) Is Short Then
                    _openedOn = New JasperDate(CShort(dr(EmbeddedStrings.ReadString(6334))))
                End If
                If TypeOf (dr(EmbeddedStrings.ReadString(6375))) Is Short Then
                    _closedOn = New JasperDate(CShort(dr(EmbeddedStrings.ReadString(6375))))
                End If
                If TypeOf (dr(EmbeddedStrings.ReadString(6424))) Is Boolean Then
                    _isReviewed = CBool(dr(EmbeddedStrings.ReadString(6424)))
                End If
                If TypeOf (dr(EmbeddedStrings.ReadString(6441))) Is String Then
                    _memo = CStr(dr(EmbeddedStrings.ReadString(6441)))
                End If
                If TypeOf (dr(EmbeddedStrings.ReadString(6454))) Is Integer Then
                    _parentId = CInt(dr(EmbeddedStrings.ReadString(6454)))
                End If
            End If
            If TypeOf (dr(EmbeddedStrings.ReadString(6483))) Is Short Then
                _endDate = New JasperDate(CShort(dr(EmbeddedStrings.ReadString(6483))))
            End If
            If TypeOf (dr(EmbeddedStrings.ReadString(6520))) Is Boolean Then
                _isLocked = CBool(dr(EmbeddedStrings.ReadString(6520)))
            End If
            If TypeOf (dr(EmbeddedStrings.ReadString(6539))) Is Short Then
                _amount = CInt(dr(EmbeddedStrings.ReadString(6539)))
            End If
            If TypeOf (dr(EmbeddedStrings.ReadString(6556))) Is Short Then
                _balance = CInt(dr(EmbeddedStrings.ReadString(6556)))
            End If
        Catch ex As Exception
            _isValid = False
        End Try
    End Sub
    Public Overrides Function ToString() As String
        Dim curNum As Decimal = 0
        curNum = SumBalances()
        Return curNum.ToString(EmbeddedStrings.ReadString(2681))
    End Function
    Public Function BuildDateLabel() As String
        If IsMarkedDeleted Then
            Return EmbeddedStrings.ReadString(3580)
        End If
        Dim L, F, A, M As Boolean
        L = False : F = False : A = False : M = False : Dim ET As Boolean = False
        Dim sameMonth As Boolean = False
        Dim res As String = ""
        If _endDate.Date.Year > 2100 Or _endDate.Date.Year < 2000 Then
            Return ""
        End If
        Dim ld As Date = _endDate.Date
        Dim stamp As Date
        For Each entry As LedgerEntry2 In _entries
            If entry Is Nothing Then Continue For
            Select Case entry.Kind
                Case LedgerEntry2.Multiplicity.[Single]
                    Return EmbeddedStrings.ReadString(3595)
                Case LedgerEntry2.Multiplicity.Nonuple
                    Return EmbeddedStrings.ReadString(3626)
                Case LedgerEntry2.Multiplicity.Quadruple
                    stamp = entry.Timestamp
                    L = True
                    res = EmbeddedStrings.ReadString(3641)
                    If ld.Year > 2100 Or ld.Year < 2000 Then
                        ld = stamp
                    ElseIf ld.Month <> stamp.Month Or ld.Year <> stamp.Year Then
                        sameMonth = False
                    Else
                        sameMonth = True
                    End If
                    If A Or M Or F Then ET = True
                Case LedgerEntry2.Multiplicity.Decuple
                    Return EmbeddedStrings.ReadString(3676)
                Case LedgerEntry2.Multiplicity.Quintuple
                    F = True
                    res = EmbeddedStrings.ReadString(338) : ld = entry.Timestamp
                    If A Or M Or L Then ET = True
                Case LedgerEntry2.Multiplicity.Sextuple
                    A = True
                    res = EmbeddedStrings.ReadString(3709) : If F Or M Or L Then ET = True
                Case LedgerEntry2.Multiplicity.Sexdecuple
                    Return EmbeddedStrings.ReadString(663)
                Case LedgerEntry2.Multiplicity.Septuple
                    M = True
                    res = EmbeddedStrings.ReadString(516) : If A Or F Or L Then ET = True
                Case LedgerEntry2.Multiplicity.Octuple
                    If res.Length = 0 Then res = EmbeddedStrings.ReadString(3738)
                Case LedgerEntry2.Multiplicity.Vigintuple
                    If res.Length = 0 Then res = EmbeddedStrings.ReadString(3751)
                Case LedgerEntry2.Multiplicity.Novemdecuple
                    If res.Length = 0 Then
                        res = EmbeddedStrings.ReadString(3792)
                        sameMonth = True
                    End If
                Case LedgerEntry2.Multiplicity.Duovigintuple
                    If res.Length = 0 Then res = EmbeddedStrings.ReadString(3849)
                Case LedgerEntry2.Multiplicity.Trevigintuple
                    If res.Length = 0 Then res = EmbeddedStrings.ReadString(3930)
                Case LedgerEntry2.Multiplicity.Octodecuple
                    If res.Length = 0 Then res = EmbeddedStrings.ReadString(3987)
                Case LedgerEntry2.Multiplicity.Septendecuple
                    If res.Length = 0 Then res = EmbeddedStrings.ReadString(4068)
            End Select
        Next
        If sameMonth Then
            Return ld.ToString(EmbeddedStrings.ReadString(4165)) & EmbeddedStrings.ReadString(4184)
        ElseIf ET Then
            Return EmbeddedStrings.ReadString(4201)
        Else
            Return res
        End If
    End Function
    Public Function SumAmounts() As Decimal
        SumAmounts = 0
        For Each entry As LedgerEntry2 In _entries
            SumAmounts += entry.BaseAmount
        Next
    End Function
    Public Function SumBalances() As Decimal
        Dim res As Decimal = 0
        For Each entry As LedgerEntry2 In _entries
            res += entry.Total
        Next
        Return res
    End Function
    Public Function GetSettlementState() As Byte
        Dim res As Byte
        If OpeningAmount > 0 Then
            res = 3
        Else
            Dim total As Decimal = SumBalances()
            If RunningTotal = total Then
                res = 1
            ElseIf RunningTotal = 0 Then
                res = 0
            ElseIf RunningTotal < total Then
                res = 2
            End If
        End If
        Return res
    End Function
    Public Function GetDifference(ByVal conn As Calculator, Optional ByVal bNoCancel As Boolean = False) As Decimal
        Dim calc As Calculator = conn.ForRecord(Me)
        Dim v As Decimal = calc.CalcRemaining(False, bNoCancel)
        Dim m As Decimal = SumBalances()
        Return m - v
    End Function
    Public Function SumBalancesExcept(ByVal account As Account) As Decimal
        Dim res As Decimal = 0
        For Each entry As LedgerEntry2 In _entries
            If entry IsNot Nothing AndAlso entry.LinkId = account.PrimaryKey Then
                res += entry.BaseAmount
            End If
        Next
        Return res
    End Function
    Public Function IsDueForWeeklyReview() As Boolean
        If _isClosed Then Return False
        If DateDiff(DateInterval.Day, EndDate, Today) >= 7 Then
            Return True
        End If
        Return False
    End Function

    Public Function HasEntryWithKey(ByVal account As Account) As Boolean
        If account Is Nothing Then Return False
        If _entries Is Nothing Then Return False
        For Each entry As LedgerEntry2 In _entries
            If entry.LinkId = account.PrimaryKey Then
                Return True
            End If
        Next
        Return False
    End Function
    Public Function FilterEntries(ByVal account As Account) As EntryList
        Dim res As New EntryList
        For Each entry As LedgerEntry2 In Entries
            If entry.LinkId = account.PrimaryKey Then
                res.AddItem(entry)
            End If
        Next
        Return res
    End Function
    Public Function ComputeOverallState() As OverallState
        Dim Invoiced As Boolean = False
        Dim Credited As Boolean = False
        For Each entry As LedgerEntry2 In _entries
            Select Case entry.Kind
                Case LedgerEntry2.Multiplicity.Octuple
                    Return OverallState.Complete
                Case LedgerEntry2.Multiplicity.Septuple
                    Return OverallState.Complete
                Case LedgerEntry2.Multiplicity.Quintuple
                    Return OverallState.Complete
                Case LedgerEntry2.Multiplicity.Quadruple
                    Return OverallState.Complete
                Case LedgerEntry2.Multiplicity.Sextuple
                    Return OverallState.Complete
                Case LedgerEntry2.Multiplicity.Nonuple
                    If Credited Then Return OverallState.Complete
                    Invoiced = True
                Case LedgerEntry2.Multiplicity.[Double], LedgerEntry2.Multiplicity.Triple
                    If Invoiced Then Return OverallState.Complete
                Case LedgerEntry2.Multiplicity.[Single]
                    If Invoiced Then Return OverallState.Complete
                    Credited = True
            End Select
        Next
        If Invoiced And Credited Then Return OverallState.Complete
        If Invoiced Then Return OverallState.Partial
        If Credited Then Return OverallState.Empty
        Return OverallState.Complete
    End Function
    Public Function GetOverallStateText() As String
        Dim state As OverallState = ComputeOverallState()
        Select Case state
            Case OverallState.Partial : Return EmbeddedStrings.ReadString(3626)
            Case OverallState.Empty : Return EmbeddedStrings.ReadString(3595)
            Case OverallState.Mixed : Return EmbeddedStrings.ReadString(4241)
            Case Else : Return ""
        End Select
    End Function
    Public Shared Function IsAlphanumeric(ByVal s As String) As Boolean
        If s Is Nothing Then Return False
        For Each c As Char In s
            If Char.IsLetterOrDigit(c) = False Then Return False
        Next
        Return True
    End Function
    Public Shared Function IsValidCode(ByVal s As String) As Boolean
        If s Is Nothing Then Return False
        If s Is Nothing OrElse s.Length <> 6 Then Return False
        If IsAlphanumeric(s) = False Then Return False
        Return True
    End Function
    Public Shared Function GetKindLabel(ByVal kind As Byte, Optional ByVal bShort As Boolean = False) As String
        Select Case kind
            Case 1
                Return EmbeddedStrings.ReadString(4278)
            Case 2
                Return EmbeddedStrings.ReadString(4287)
            Case 3
                If bShort Then
                    Return EmbeddedStrings.ReadString(4300)
                Else
                    Return EmbeddedStrings.ReadString(4307)
                End If
            Case Else
                Return ""
        End Select
    End Function
    Public Shared Function FormatGroupedNumber(ByVal s As String) As String
        If s.Length < 15 Or s.Length > 16 Then
            Return ""
        Else
            Return Left(s, 4) & EmbeddedStrings.ReadString(4330) & Mid(s, 5, 4) & EmbeddedStrings.ReadString(4330) & Mid(s, 9, 4) & EmbeddedStrings.ReadString(4330) & Mid(s, 13)
        End If
    End Function
    Public Shared Function FormatShortCode(ByVal s As String) As String
        If Not (s.Length = 4) Then Return ""
        Return Left(s, 2) & EmbeddedStrings.ReadString(4333) & Mid(s, 3)
    End Function
    Public Function HasCreditOrDebitEntry() As Boolean
        For Each entry As LedgerEntry2 In Entries
            If entry Is Nothing Then Continue For
            If entry.Kind = LedgerEntry2.Multiplicity.Quadruple Or entry.Kind = LedgerEntry2.Multiplicity.Sextuple Then
                Return True
            End If
        Next
        Return False
    End Function
    Public Function HasEntryOfKind(ByVal kind As LedgerEntry2.Multiplicity) As Boolean
        For Each entry As LedgerEntry2 In Entries
            If entry Is Nothing Then Continue For
            If entry.Kind = kind Then
                Return True
            End If
        Next
        Return False
    End Function
    Public Function HasAdjustmentEntry() As Boolean
        For Each entry As LedgerEntry2 In Entries
            If entry Is Nothing Then Continue For
            If entry.Kind = LedgerEntry2.Multiplicity.Decuple Then
                Return True
            End If
        Next
        Return False
    End Function
    Public Sub SetId(ByVal id As Integer)
        _id = id
    End Sub
    Public Sub CreateDefaultEntry(ByVal bAddEntry As Boolean, Optional ByVal amount As Decimal = 0D)
        IsReviewed = True
        IsClosed = False
        IsPosted = False
        If bAddEntry Then
            Dim entry As New LedgerEntry2
            With entry
                .Timestamp = Today
                .Kind = LedgerEntry2.Multiplicity.Quattuordecuple
                .Quantity = 1
                .Amount = 10
                .LinkedItem = Nothing
                .AssignGroup(Me)
                AddEntry(entry)
            End With
        End If
    End Sub
    Public Shared Sub CopyFrom(ByVal p1 As AccountRecord, ByVal p2 As AccountRecord)
        If p1 Is Nothing Or p2 Is Nothing Then Return
        With p1
            ._id = p2._id
            ._sequence = p2._sequence
            ._revision = p2._revision
            ._branch = p2._branch
            ._startDate = p2._startDate
            ._endDate = p2._endDate
            ._code = p2._code
            ._status = p2._status
            ._category = p2._category
            ._label = p2._label
            ._note = p2._note
            ._isClosed = p2._isClosed
            ._isLocked = p2._isLocked
            ._isPosted = p2._isPosted
            ._reference = p2._reference
            ._openedOn = p2._openedOn
            ._typeCode = p2._typeCode
            ._closedOn = p2._closedOn
            ._isReviewed = p2._isReviewed
            ._memo = p2._memo
            ._parentId = p2._parentId
            ._parent = p2._parent
            ._entries = p2._entries
            ._isValid = p2._isValid
        End With
    End Sub
    Public Sub SaveWithEntries(ByVal connectionString As String)
        SaveToDatabase(connectionString)
        If Not IsMarkedDeleted Then
            If Entries Is Nothing Then Return
            For Each entry As LedgerEntry2 In Entries
                If entry IsNot Nothing Then
                    entry.Group = Me
                    entry.GroupId = PrimaryKey
                    entry.SaveToDatabase(connectionString)
                End If
            Next
        End If
    End Sub
    Public Sub AddEntry(ByVal entry As LedgerEntry2)
        If entry Is Nothing Then Return
        If _entries.Contains(entry) OrElse _entries.FindById(entry.PrimaryKey) IsNot Nothing Then Return
        _entries.AddItem(entry)
    End Sub
    Public Sub RemoveEntry(ByVal entry As LedgerEntry2)
        If entry Is Nothing Then Return
        If Not _entries.Contains(entry) AndAlso _entries.FindById(entry.PrimaryKey) Is Nothing Then Return
        _entries.Remove(entry)
    End Sub

    Public Overrides ReadOnly Property PrimaryKey As Integer
        Get
            Return _id
        End Get
    End Property
    Public Property Sequence As Integer
        Get
            Return _sequence
        End Get
        Set(ByVal value As Integer)
            _sequence = value
        End Set
    End Property
    Public Property Revision As Integer
        Get
            Return _revision
        End Get
        Set(ByVal value As Integer)
            _revision = value
            _isModified = True
        End Set
    End Property
    Public Property Branch As PageCache
        Get
            Return _branch
        End Get
        Set(ByVal value As PageCache)
            _branch = value
            If value IsNot Nothing AndAlso value.PrimaryKey > 0 Then
                _revision = value.PrimaryKey
            Else
                _revision = 0
            End If
        End Set
    End Property
    Public Property StartDate As Date
        Get
            Return _startDate.Date
        End Get
        Set(ByVal value As Date)
            _startDate.Date = value
            _isModified = True
        End Set
    End Property
    Public Property EndDate As Date
        Get
            Return _endDate.Date
        End Get
        Set(ByVal value As Date)
            _endDate.Date = value
            _isModified = True
        End Set
    End Property
    Public Property Category As Grade
        Get
            Return _category
        End Get
        Set(ByVal value As Grade)
            _category = value
            _isModified = True
        End Set
    End Property
    Public ReadOnly Property CategoryName As String
        Get
            Select Case _category
                Case Grade.Low
                    Return EmbeddedStrings.ReadString(4278)
                Case Grade.Medium
                    Return EmbeddedStrings.ReadString(4336)
                Case Grade.High
                    Return EmbeddedStrings.ReadString(4307)
                Case Else
                    Return ""
            End Select
        End Get
    End Property
    Public ReadOnly Property CategoryShortName As String
        Get
            Select Case _category
                Case Grade.Low
                    Return EmbeddedStrings.ReadString(4347)
                Case Grade.Medium
                    Return EmbeddedStrings.ReadString(4352)
                Case Grade.High
                    Return EmbeddedStrings.ReadString(4300)
                Case Else
                    Return ""
            End Select
        End Get
    End Property
    Public Property Label As String
        Get
            Return _label
        End Get
        Set(ByVal value As String)
            _label = value
            _isModified = True
        End Set
    End Property
    Public Property Note As String
        Get
            Return _note
        End Get
        Set(ByVal value As String)
            _note = value
            _isModified = True
        End Set
    End Property
    Public Property IsClosed As Boolean
        Get
            Return _isClosed
        End Get
        Set(ByVal value As Boolean)
            _isClosed = value
        End Set
    End Property
    Public Property IsLocked As Boolean
        Get
            Return _isLocked
        End Get
        Set(ByVal value As Boolean)
            _isLocked = value
            _isModified = True
        End Set
    End Property
    Public Property IsPosted As Boolean
        Get
            Return _isPosted
        End Get
        Set(ByVal value As Boolean)
            _isPosted = value
            _isModified = True
        End Set
    End Property
    Public Property Reference As String
        Get
            Return _reference
        End Get
        Set(ByVal value As String)
            _reference = value
            _isModified = True
        End Set
    End Property
    Public Property OpenedOn As Date
        Get
            Return _openedOn.Date
        End Get
        Set(ByVal value As Date)
            _openedOn.Date = value
            _isModified = True
        End Set
    End Property
    Public Property ClosedOn As Date
        Get
            Return _closedOn.Date
        End Get
        Set(ByVal value As Date)
            _closedOn.Date = value
            _isModified = True
        End Set
    End Property
    Public Property Amount As Decimal
        Get
            Return CDec(_amount / 10000)
        End Get
        Set(ByVal value As Decimal)
            _amount = CInt(value * 10000)
            _isModified = True
        End Set
    End Property
    Public Property Balance As Decimal
        Get
            Return CDec(_balance / 10000)
        End Get
        Set(ByVal value As Decimal)
            _balance = CInt(value * 10000)
            _isModified = True
        End Set
    End Property
    Public ReadOnly Property TotalAmount As Decimal
        Get
            Dim res As Decimal = 0
            If _entries IsNot Nothing Then
                For Each entry As LedgerEntry2 In _entries
                    res += entry.TaxAmount
                Next
            End If
            Return res
        End Get
    End Property
    Public ReadOnly Property TotalBalance As Decimal
        Get
            Dim res As Decimal = 0
            If _entries IsNot Nothing Then
                For Each entry As LedgerEntry2 In _entries
                    res += entry.DiscountAmount
                Next
            End If
            Return res
        End Get
    End Property
    Public Property IsReviewed As Boolean
        Get
            Return _isReviewed
        End Get
        Set(ByVal value As Boolean)
            _isReviewed = value
            _isModified = True
        End Set
    End Property
    Public Property Memo As String
        Get
            Return _memo
        End Get
        Set(ByVal value As String)
            _memo = value
            _isModified = True
        End Set
    End Property
    Public Property ParentId As Integer
        Get
            Return _parentId
        End Get
        Set(ByVal value As Integer)
            _parentId = value
            _isModified = True
        End Set
    End Property
    Public Property Parent As Batch
        Get
            Return _parent
        End Get
        Set(ByVal value As Batch)
            _parent = value
            If value Is Nothing Then
                _parentId = -1
            Else
                _parentId = value.PrimaryKey
            End If
            _isModified = True
        End Set
    End Property
    Public ReadOnly Property Status As AccountStatus
        Get
            If Not _isClosed Then
                If _isReviewed Then
                    If _category = Grade.High Then Return AccountStatus.Completed
                    If _category = Grade.Medium Then Return AccountStatus.Cancelled
                Else
                    Return AccountStatus.Pending
                End If
            End If
            If _isClosed And Not _isPosted Then
                Return AccountStatus.Approved
            ElseIf _isPosted Then
                Return AccountStatus.Rejected
            Else
                Return AccountStatus.Unset
            End If
        End Get
    End Property
    Public ReadOnly Property StatusText As String
        Get
            Select Case Status
                Case AccountStatus.Unset
                    Return ""
                Case AccountStatus.Pending
                    Return EmbeddedStrings.ReadString(4357)
                Case AccountStatus.Approved
                    Return EmbeddedStrings.ReadString(4388)
                Case AccountStatus.Rejected
                    Return EmbeddedStrings.ReadString(4407)
                Case AccountStatus.Cancelled, AccountStatus.Completed
                    Return EmbeddedStrings.ReadString(4426)
                Case AccountStatus.Archived
                    Return EmbeddedStrings.ReadString(4443)
                Case Else
                    Return ""
            End Select
        End Get
    End Property
    Public Property Entries As EntryList
        Get
            Return _entries
        End Get
        Set(ByVal value As EntryList)
            _entries = value
        End Set
    End Property
    Public ReadOnly Property IsValid As Boolean
        Get
            Return _isValid
        End Get
    End Property
    Public Sub SaveToDatabase(ByVal connectionString As String)
        If Not _isModified And Not _isNew And Not _isDeleted Then Return
        Dim conn As New OleDbConnection(connectionString)
        Dim sql As String = ""
        Try
            conn.Open()
            If _isDeleted Then
                sql = EmbeddedStrings.ReadString(4458) & CStr(_id)
            ElseIf _isNew Then
                sql = EmbeddedStrings.ReadString(4547) & CStr(_sequence) & EmbeddedStrings.ReadString(5127) &
                    CStr(_revision) & EmbeddedStrings.ReadString(5127) &
                    CStr(_startDate.DayNumber) & EmbeddedStrings.ReadString(5127) &
                    CStr(_endDate.DayNumber) & EmbeddedStrings.ReadString(5130) &
                    CStr(CByte(_category)) & EmbeddedStrings.ReadString(5135) &
                    _label & EmbeddedStrings.ReadString(5140) &
                    _note & EmbeddedStrings.ReadString(5147) &
                    CStr(_isClosed) & EmbeddedStrings.ReadString(5127) &
                    CStr(_isLocked) & EmbeddedStrings.ReadString(5127) &
                    CStr(_isPosted) & EmbeddedStrings.ReadString(5135) &
                    _reference & EmbeddedStrings.ReadString(5154) &
                    CStr(_openedOn.DayNumber) & EmbeddedStrings.ReadString(5127) &
                    CStr(_closedOn.DayNumber) & EmbeddedStrings.ReadString(5127) &
                    CStr(_isReviewed) & EmbeddedStrings.ReadString(5135) &
                    _memo & EmbeddedStrings.ReadString(5147) &
                    CStr(_parentId) & EmbeddedStrings.ReadString(5127) &
                    CStr(_amount) & EmbeddedStrings.ReadString(5127) &
                    CStr(_balance) & EmbeddedStrings.ReadString(5159)
            ElseIf _isModified Then
                sql = EmbeddedStrings.ReadString(5164) & CStr(_sequence) &
                    EmbeddedStrings.ReadString(5257) & CStr(_revision) &
                    EmbeddedStrings.ReadString(5284) & CStr(_startDate.DayNumber) &
                    EmbeddedStrings.ReadString(5345) & CStr(_endDate.DayNumber) &
                    EmbeddedStrings.ReadString(5388) & CStr(CByte(_category)) &
                    EmbeddedStrings.ReadString(5419) & _label &
                    EmbeddedStrings.ReadString(5460) & _note &
                    EmbeddedStrings.ReadString(5501) & CStr(_isClosed) &
                    EmbeddedStrings.ReadString(5528) & CStr(_isLocked) &
                    EmbeddedStrings.ReadString(5551) & CStr(_isPosted) &
                    EmbeddedStrings.ReadString(5574) & _reference &
                    EmbeddedStrings.ReadString(5591) & CStr(_openedOn.DayNumber) &
                    EmbeddedStrings.ReadString(5638) & CStr(_closedOn.DayNumber) &
                    EmbeddedStrings.ReadString(5693) & CStr(_isReviewed) &
                    EmbeddedStrings.ReadString(5714) & _memo &
                    EmbeddedStrings.ReadString(5733) & CStr(_parentId) &
                    EmbeddedStrings.ReadString(5768) & CStr(_amount) &
                    EmbeddedStrings.ReadString(5789) & CStr(_balance) &
                    EmbeddedStrings.ReadString(5810) & CStr(_id)
            End If
            Dim cmd As New OleDbCommand(sql, conn)
            Dim rows As Integer = cmd.ExecuteNonQuery()
            cmd.CommandText = EmbeddedStrings.ReadString(2395)
            Dim newId As Integer = CInt(cmd.ExecuteScalar())
            If rows = 1 Then
                If _id <= 0 Then _id = newId
                _isModified = False
                _isNew = False
            Else
                Throw New Exception(EmbeddedStrings.ReadString(5839))
            End If
        Catch ex As Exception
            MsgBox(EmbeddedStrings.ReadString(5930) & ex.Message)
        Finally
            If conn.State = ConnectionState.Open Then conn.Close()
        End Try
    End Sub

    Public Enum AccountStatus As Byte
        Unset = 0
        Open = 1
        Pending = 2
        Approved = 3
        Rejected = 4
        Cancelled = 5
        Archived = 6
        Completed = 7
    End Enum
    Public Enum Grade As Byte
        Low = 1
        Medium = 2
        High = 3
        Unknown = 255
    End Enum
    Public Enum OverallState As Byte
        Empty = 1
        [Partial] = 2
        Mixed = 3
        Complete = 4
    End Enum
End Class
