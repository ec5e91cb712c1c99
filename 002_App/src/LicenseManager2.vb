' Holds the license state for one component and exposes it to .NET and COM callers as properties
' for limits and feature flags; AutoDual builds the COM interface from the public members, so
' adding or reordering them changes what COM clients see. Constructors pick a key and a component,
' and setting Key or calling ResetLicense clears every cached result so that the next read
' validates again. Each public getter first calls ValidateLicense, which runs CheckHost once and
' caches the outcome in Activation, then returns the stored field whatever that outcome was. Limit
' setters work only after Initialized is True and keep the matching FeatureFlags bit in step with
' the value. The Used/Available properties read counters from Trial only when UsageTracked is set.
Imports System.Runtime.InteropServices

<Guid("D5C6A29A-0399-46ad-880C-33F3A8A5B19F"), ComVisible(True), ClassInterface(ClassInterfaceType.AutoDual)>
Partial Public Class LicenseManager2

#Region "Variables"

    Private Const LicensePropertyMessage As String = "Setting a license property is not allowed."
    Friend Const KeyLength As Integer = 37
    ''' <summary>
    ''' Backing store for Key, written here only through its setter, which also resets the cached
    ''' validation state.
    ''' </summary>
    Friend LicenseKey As String
    Friend CustomTagValue As String
    Friend KeyMaterial As Byte()
    ''' <summary>
    ''' Bit set read by every Has* and Is* property; each limit setter adds or clears its own bit,
    ''' so the flag and its stored number change together.
    ''' </summary>
    Friend Features As FeatureFlags
    ''' <summary>
    ''' Cached outcome of ValidateLicense; only NotChecked triggers a new CheckHost call, so Valid,
    ''' Invalid and Failed all persist until Key is set or ResetLicense runs.
    ''' </summary>
    Friend Activation As ActivationState
    ''' <summary>
    ''' Seat count; unlike the other limits, the value 1 rather than 32767 is the one that clears
    ''' its limited flag.
    ''' </summary>
    Friend SeatLimit As Short
    ''' <summary>
    ''' Each Max* field uses 32767, which is Short.MaxValue, as its unlimited value: the constructor
    ''' sets it, and the setters clear the matching flag at that value.
    ''' </summary>
    Friend MaxSessions As Short
    Friend MaxRecords As Short
    Friend MaxConnections As Short
    Friend MaxFileSize As Short
    Friend MaxDepth As Short
    Friend MaxThreads As Short
    Friend MaxRequests As Short
    Friend ChecksumSource As Byte()
    Friend Level As AccessLevel
    Friend ValidFrom As DateTime
    Friend ValidUntil As DateTime
    Friend GracePeriod As TimeSpan
    Friend Path As String
    Friend Signature2 As Byte()
    Private _licenseChanged As EventHandler
    Private _primaryKeyLoader As KeyLoader
    Private _statusChanged As EventHandler
    Private _backupKeyLoader As KeyLoader
    Private _licenseReader As LicenseReader
    ''' <summary>
    ''' Reset to NotChecked by the constructor, the Key setter and ResetLicense.
    ''' </summary>
    Friend Edition3 As Edition
    Private _usageCounts As TrialTracker
    Private _licenseToken As LicenseToken
    Private _entropy As Byte()
    Friend ProductName As String
    Friend AssemblyIdentity As System.Reflection.AssemblyName
    Friend LicensedAssembly As System.Reflection.Assembly
    Friend CachedKey As String
    Friend ProductVersion As String
    Private _changeHandler As ChangeHandler
    Private _stopSignal As System.Threading.ManualResetEvent
    Private _validationThread As System.Threading.Thread

    Friend PublicKey As Byte() = Nothing
    Friend Initialized As Boolean = False
    Private _isEnabled As Boolean = True
    ''' <summary>
    ''' Filled by ValidateLicense with the exception CheckHost threw, keyed by Edition.HostError, so
    ''' a later failure overwrites the earlier entry.
    ''' </summary>
    Friend Exceptions As Hashtable = New Hashtable()
    Private _isValidating As Boolean = False
    Friend Mode As LicenseMode = LicenseMode.Runtime
    Friend CurrentEdition As Endpoint = Endpoint.Free
    Friend Publisher As String = String.Empty
    Friend Product As String = String.Empty
    Friend Version As String = String.Empty
    Friend DefaultKey As String = String.Empty
    Private _currentState As LicenseState = LicenseState.Unknown
    Private _lastError As String = String.Empty
    Friend InstanceCount As Integer = 0

    Private Shared _checksumBytes As Byte() = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Runs the default constructor first, so every limit and flag already has its default before
    ''' ComponentKey is assigned.
    ''' </summary>
    Public Sub New(ByVal p_ParameterName As String)
        Me.New()
        Me.ComponentKey = p_ParameterName
    End Sub

    ''' <summary>
    ''' The first argument becomes Key and the second ComponentKey; through the chained call,
    ''' ComponentKey is set before the Key setter runs its CheckKey test and reset.
    ''' </summary>
    Public Sub New(ByVal p_Mode As String, ByVal p_ParameterName As String)
        Me.New(p_ParameterName)
        Me.Key = p_Mode
    End Sub

    Public Sub New(ByVal p_TransactionType As Endpoint, ByVal p_ParameterName As String)
        Me.New(p_TransactionType, String.Empty, p_ParameterName)
    End Sub

    ''' <summary>
    ''' Stores the endpoint in Edition2 and sends the key string to the one property that matches
    ''' it; for an endpoint other than Free, Trial or Pro, no key property is set. The two-argument
    ''' overload passes String.Empty as the key.
    ''' </summary>
    Public Sub New(ByVal p_TransactionType As Endpoint, ByVal p_PatientID As String, ByVal p_ParameterName As String)
        Me.New()
        Me.Edition2 = p_TransactionType
        If p_TransactionType = Endpoint.Free Then
            Me.FreeKey = p_PatientID
        End If
        If p_TransactionType = Endpoint.Trial Then
            Me.TrialKey = p_PatientID
        End If
        If p_TransactionType = Endpoint.Pro Then
            Me.ProKey = p_PatientID
        End If
        Me.ComponentKey = p_ParameterName
    End Sub

    ''' <summary>
    ''' The defaults describe an unchecked license with no limits: every Max* field at 32767, one
    ''' seat, a validity window from DateTime.MinValue to DateTime.MaxValue, and the Demo, Offline
    ''' and Evaluation flags set.
    ''' </summary>
    Public Sub New()
        Level = AccessLevel.None
        ChecksumSource = Nothing
        ValidFrom = DateTime.MinValue
        ValidUntil = DateTime.MaxValue
        Signature2 = Nothing
        Path = String.Empty
        Edition3 = Global.App.Edition.NotChecked
        Activation = ActivationState.NotChecked
        MaxFileSize = 32767
        MaxDepth = 32767
        MaxThreads = 32767
        MaxRequests = 32767
        MaxSessions = 32767
        MaxRecords = 32767
        MaxConnections = 32767
        SeatLimit = 1
        Features = FeatureFlags.Demo Or FeatureFlags.Offline Or FeatureFlags.Evaluation
        CustomTagValue = String.Empty
    End Sub

#End Region

#Region "License"

    Public Property Key As String
        Get
            Return LicenseKey
        End Get
        Set(ByVal value As String)
            ' A value for which CheckKey returns True is refused with an exception, and the
            ' current key and cached state stay unchanged.
            If CheckKey(value) Then Throw New Exception(StringTable.GetString(245363))
            LicenseKey = value
            ' The steps below match ResetLicense: they clear the cached key, both check states and
            ' the trial and token objects, then call Dispose, so the next property read validates
            ' against the new key. Keep the two in step when changing either.
            CachedKey = Nothing
            Edition3 = Global.App.Edition.NotChecked
            Activation = ActivationState.NotChecked
            _usageCounts = Nothing
            _licenseToken = Nothing
            Dispose()
        End Set
    End Property

    ''' <summary>
    ''' Clears the same cached state as the Key setter without changing the key, so the next
    ''' ValidateLicense call runs CheckHost again.
    ''' </summary>
    Public Sub ResetLicense()
        CachedKey = Nothing
        Edition3 = Global.App.Edition.NotChecked
        Activation = ActivationState.NotChecked
        _usageCounts = Nothing
        _licenseToken = Nothing
        Dispose()
    End Sub

    Public Property CustomTag As String
        Get
            Return CustomTagValue
        End Get
        Set(ByVal value As String)
            CustomTagValue = value
        End Set
    End Property

    Public Function IsLicenseValid() As Boolean
        Return ValidateLicense()
    End Function

    ''' <summary>
    ''' Runs CheckHost at most once per key, because its result moves Activation out of NotChecked
    ''' and later calls only compare it. An exception from CheckHost is caught, recorded in
    ''' Exceptions and turned into Failed, which this method reports as False, the same as Invalid.
    ''' </summary>
    Friend Function ValidateLicense() As Boolean
        If Activation = ActivationState.NotChecked Then
            Try
                Activation = If(CheckHost(), ActivationState.Valid, ActivationState.Invalid)
            Catch ex As Exception
                Activation = ActivationState.Failed
                Exceptions(Global.App.Edition.HostError) = ex
            End Try
        End If
        Return Activation = ActivationState.Valid
    End Function

    Public Property Seats As Short
        Get
            ' Calls ValidateLicense for its side effect of caching Activation but returns
            ' SeatLimit whatever the result; every limit and flag getter below follows this
            ' pattern.
            ValidateLicense()
            Return SeatLimit
        End Get
        Set(ByVal value As Short)
            ' Every limit and flag setter throws InvalidOperationException until Initialized is
            ' True.
            If Not Initialized Then Throw New InvalidOperationException(StringTable.GetString(245551))
            SeatLimit = value
            ' Seat limiting is on for any value other than 1: setting 0 or 5 sets SeatLimited,
            ' while 1 clears it.
            If SeatLimit = 1 Then
                Features = Features And Not FeatureFlags.SeatLimited
            Else
                Features = Features Or FeatureFlags.SeatLimited
            End If
        End Set
    End Property

    Public ReadOnly Property HasSeatLimit As Boolean
        Get
            ValidateLicense()
            Return (Features And FeatureFlags.SeatLimited) <> 0
        End Get
    End Property

    Public Property SessionLimit As Short
        Get
            ValidateLicense()
            Return MaxSessions
        End Get
        Set(ByVal value As Short)
            If Not Initialized Then Throw New InvalidOperationException(StringTable.GetString(245551))
            MaxSessions = value
            ' The session, record and connection setters test with >=, while the file size, depth,
            ' thread and request setters test with =. A Short never exceeds 32767, so both forms
            ' clear the flag only at exactly 32767.
            If MaxSessions >= 32767 Then
                Features = Features And Not FeatureFlags.SessionLimited
            Else
                Features = Features Or FeatureFlags.SessionLimited
            End If
        End Set
    End Property

    Public ReadOnly Property HasSessionLimit As Boolean
        Get
            ValidateLicense()
            Return (Features And FeatureFlags.SessionLimited) <> 0
        End Get
    End Property

    Public Property RecordLimit As Short
        Get
            ValidateLicense()
            Return MaxRecords
        End Get
        Set(ByVal value As Short)
            If Not Initialized Then Throw New InvalidOperationException(StringTable.GetString(245551))
            MaxRecords = value
            If MaxRecords >= 32767 Then
                Features = Features And Not FeatureFlags.RecordLimited
            Else
                Features = Features Or FeatureFlags.RecordLimited
            End If
        End Set
    End Property

    Public ReadOnly Property HasRecordLimit As Boolean
        Get
            ValidateLicense()
            Return (Features And FeatureFlags.RecordLimited) <> 0
        End Get
    End Property

    Public Property MaxConnectionsLimit As Short
        Get
            ValidateLicense()
            Return MaxConnections
        End Get
        Set(ByVal value As Short)
            If Not Initialized Then Throw New InvalidOperationException(StringTable.GetString(245551))
            MaxConnections = value
            If MaxConnections >= 32767 Then
                Features = Features And Not FeatureFlags.ConnectionLimited
            Else
                Features = Features Or FeatureFlags.ConnectionLimited
            End If
        End Set
    End Property

    Public Property UsedConnections As Short
        Get
            ValidateLicense()
            ' Usage counts come from the Trial object only when UsageTracked is set; otherwise the
            ' getter reports 0 and the setter discards the value.
            If (Features And FeatureFlags.UsageTracked) <> 0 Then Return CShort(Trial.Connections)
            Return 0
        End Get
        Set(ByVal value As Short)
            ValidateLicense()
            If (Features And FeatureFlags.UsageTracked) <> 0 Then Trial.Connections = value
        End Set
    End Property

    Public ReadOnly Property AvailableConnections As Short
        Get
            ' Remaining capacity is the limit minus the usage, floored at zero. A limit of 10 with
            ' 12 used gives -2 and returns 0; with UsageTracked clear the usage reads 0, so the
            ' result is the full limit, for example 32767. Both operand properties call
            ' ValidateLicense on their own.
            Dim available As Short = CShort(MaxConnectionsLimit - UsedConnections)
            If available < 0 Then available = 0
            Return available
        End Get
    End Property

    Public ReadOnly Property HasMaxConnections As Boolean
        Get
            ValidateLicense()
            Return (Features And FeatureFlags.ConnectionLimited) <> 0
        End Get
    End Property

    Public Property FileSizeLimit As Short
        Get
            ValidateLicense()
            Return MaxFileSize
        End Get
        Set(ByVal value As Short)
            If Not Initialized Then Throw New InvalidOperationException(StringTable.GetString(245551))
            MaxFileSize = value
            If MaxFileSize = 32767 Then
                Features = Features And Not FeatureFlags.FileSizeLimited
            Else
                Features = Features Or FeatureFlags.FileSizeLimited
            End If
        End Set
    End Property

    Public ReadOnly Property HasFileSizeLimit As Boolean
        Get
            ValidateLicense()
            Return (Features And FeatureFlags.FileSizeLimited) <> 0
        End Get
    End Property

    Public Property DepthLimit As Short
        Get
            ValidateLicense()
            Return MaxDepth
        End Get
        Set(ByVal value As Short)
            If Not Initialized Then Throw New InvalidOperationException(StringTable.GetString(245551))
            MaxDepth = value
            If MaxDepth = 32767 Then
                Features = Features And Not FeatureFlags.DepthLimited
            Else
                Features = Features Or FeatureFlags.DepthLimited
            End If
        End Set
    End Property

    Public Property UsedDepth As Short
        Get
            ValidateLicense()
            If (Features And FeatureFlags.UsageTracked) <> 0 Then Return CShort(Trial.Depth)
            Return 0
        End Get
        Set(ByVal value As Short)
            ValidateLicense()
            If (Features And FeatureFlags.UsageTracked) <> 0 Then Trial.Depth = value
        End Set
    End Property

    Public ReadOnly Property AvailableDepth As Short
        Get
            ' Same calculation as AvailableConnections, using DepthLimit and UsedDepth and the
            ' same floor at zero.
            Dim available As Short = CShort(DepthLimit - UsedDepth)
            If available < 0 Then available = 0
            Return available
        End Get
    End Property

    Public ReadOnly Property HasDepthLimit As Boolean
        Get
            ValidateLicense()
            Return (Features And FeatureFlags.DepthLimited) <> 0
        End Get
    End Property

    Public Property ThreadLimit As Short
        Get
            ValidateLicense()
            Return MaxThreads
        End Get
        Set(ByVal value As Short)
            If Not Initialized Then Throw New InvalidOperationException(StringTable.GetString(245551))
            MaxThreads = value
            If MaxThreads = 32767 Then
                Features = Features And Not FeatureFlags.ThreadLimited
            Else
                Features = Features Or FeatureFlags.ThreadLimited
            End If
        End Set
    End Property

    Public Property UsedThreads As Short
        Get
            ValidateLicense()
            If (Features And FeatureFlags.UsageTracked) <> 0 Then Return CShort(Trial.Threads)
            Return 0
        End Get
        Set(ByVal value As Short)
            ValidateLicense()
            If (Features And FeatureFlags.UsageTracked) <> 0 Then Trial.Threads = value
        End Set
    End Property

    Public ReadOnly Property AvailableThreads As Short
        Get
            ' Same calculation with ThreadLimit and UsedThreads: a limit of 4 with 1 used returns
            ' 3.
            Dim available As Short = CShort(ThreadLimit - UsedThreads)
            If available < 0 Then available = 0
            Return available
        End Get
    End Property

    Public ReadOnly Property HasThreadLimit As Boolean
        Get
            ValidateLicense()
            Return (Features And FeatureFlags.ThreadLimited) <> 0
        End Get
    End Property

    Public Property RequestLimit As Short
        Get
            ValidateLicense()
            Return MaxRequests
        End Get
        Set(ByVal value As Short)
            If Not Initialized Then Throw New InvalidOperationException(StringTable.GetString(245551))
            MaxRequests = value
            If MaxRequests = 32767 Then
                Features = Features And Not FeatureFlags.RequestLimited
            Else
                Features = Features Or FeatureFlags.RequestLimited
            End If
        End Set
    End Property

    Public Property UsedRequests As Short
        Get
            ValidateLicense()
            If (Features And FeatureFlags.UsageTracked) <> 0 Then Return CShort(Trial.Requests)
            Return 0
        End Get
        Set(ByVal value As Short)
            ValidateLicense()
            If (Features And FeatureFlags.UsageTracked) <> 0 Then Trial.Requests = value
        End Set
    End Property

    Public ReadOnly Property AvailableRequests As Short
        Get
            ' Same calculation with RequestLimit and UsedRequests, floored at zero.
            Dim available As Short = CShort(RequestLimit - UsedRequests)
            If available < 0 Then available = 0
            Return available
        End Get
    End Property

    Public ReadOnly Property HasRequestLimit As Boolean
        Get
            ValidateLicense()
            Return (Features And FeatureFlags.RequestLimited) <> 0
        End Get
    End Property

    Public Property IsDemo As Boolean
        Get
            ValidateLicense()
            Return (Features And FeatureFlags.Demo) <> 0
        End Get
        Set(ByVal value As Boolean)
            ' The boolean flag setters toggle one bit with Or or And Not, leaving the other flags
            ' and all numeric limits unchanged.
            If Not Initialized Then Throw New InvalidOperationException(StringTable.GetString(245551))
            If value Then
                Features = Features Or FeatureFlags.Demo
            Else
                Features = Features And Not FeatureFlags.Demo
            End If
        End Set
    End Property

    Public Property IsOffline As Boolean
        Get
            ValidateLicense()
            Return (Features And FeatureFlags.Offline) <> 0
        End Get
        Set(ByVal value As Boolean)
            If Not Initialized Then Throw New InvalidOperationException(StringTable.GetString(245551))
            If value Then
                Features = Features Or FeatureFlags.Offline
            Else
                Features = Features And Not FeatureFlags.Offline
            End If
        End Set
    End Property

    Public Property IsSecure As Boolean
        Get
            ValidateLicense()
            Return (Features And FeatureFlags.Secure) <> 0
        End Get
        Set(ByVal value As Boolean)
            If Not Initialized Then Throw New InvalidOperationException(StringTable.GetString(245551))
            If value Then
                Features = Features Or FeatureFlags.Secure
            Else
                Features = Features And Not FeatureFlags.Secure
            End If
        End Set
    End Property

    Public Property IsLocalOnly As Boolean
        Get
            ValidateLicense()
            Return (Features And FeatureFlags.LocalOnly) <> 0
        End Get
        Set(ByVal value As Boolean)
            If Not Initialized Then Throw New InvalidOperationException(StringTable.GetString(245551))
            If value Then
                Features = Features Or FeatureFlags.LocalOnly
            Else
                Features = Features And Not FeatureFlags.LocalOnly
            End If
        End Set
    End Property

#End Region

End Class
