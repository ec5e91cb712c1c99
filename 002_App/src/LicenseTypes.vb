' Enums and small types of the licence engine (LicenseManager2), written from their callers.

Public Enum Endpoint
    Free
    Trial
    Pro
    ULTIMA
End Enum

<Flags()>
Public Enum Edition
    Valid = 0
    ValidationFailed = 1
    LicenseFileError = 2
    RegistryFound = 4
    FingerprintMismatch = 8
    Expired = 16
    DesignTimeNotAllowed = 32
    ClockTampered = 64
    DepthExceeded = 128
    ThreadsExceeded = 256
    RequestsExceeded = 512
    SessionLimitReached = 1024
    IdleTimerFailed = 2048
    PackageExpired = 4096
    UserLimitExceeded = 8192
    ReportLimitExceeded = 16384
    EntityLevelInvalid = 32768
    DebuggerAttached = 65536
    FieldSignInvalid = 131072
    NotYetValid = 262144
    DatabaseCheckFailed = 524288
    UnexpectedError = 1048576
    HostError = 2097152
    Online = 4194304
    Registered = 8388608
    NotChecked = 1073741824
    NotEvaluated = NotChecked
End Enum

<Flags()>
Public Enum FeatureFlags As Long
    Demo = 1L
    Offline = 1L << 1
    Evaluation = 1L << 2
    SeatLimited = 1L << 3
    SessionLimited = 1L << 4
    RecordLimited = 1L << 5
    ConnectionLimited = 1L << 6
    FileSizeLimited = 1L << 7
    DepthLimited = 1L << 8
    ThreadLimited = 1L << 9
    RequestLimited = 1L << 10
    UsageTracked = 1L << 11
    Secure = 1L << 12
    LocalOnly = 1L << 13
    IsActivated2 = 1L << 14
    IsMonitored = 1L << 15
    LicenseKey = 1L << 16
    AccessLevel = 1L << 17
    Expiry = 1L << 18
    GracePeriod = 1L << 19
    Trial = 1L << 20
    Label = 1L << 21
    Fingerprint = 1L << 22
    LicenseFile = 1L << 23
    DesignTime = 1L << 24
    IdleTimeout = 1L << 25
    PackageValidity = 1L << 26
    UserLimit = 1L << 27
    ReportLimit = 1L << 28
    EntityLevel = 1L << 29
    FieldSign = 1L << 30
    IsEnabled = 1L << 31
    IsRecentlyChecked = 1L << 32
    HasValue = 1L << 33
    Enabled = 1L << 34
    Persistent = 1L << 35
    Transient = 1L << 36
    Running = 1L << 37
    IsDemo = Demo
    IsOffline = Offline
    IsLocalOnly = LocalOnly
    SessionLimit = SessionLimited
    DepthLimit = DepthLimited
    ThreadLimit = ThreadLimited
    RequestLimit = RequestLimited
    TrialPeriod = Trial
End Enum

Public Enum ActivationState
    NotChecked
    Valid
    Invalid
    Failed
    Activated
End Enum

<Flags()>
Public Enum AccessLevel
    None = 0
    Full = 1
End Enum

Public Enum LicenseMode
    Runtime
End Enum

Public Enum LicenseState
    Unknown
End Enum

Public Enum FailureContext
    Valid
    Failed
End Enum

Public Delegate Sub ChangeHandler(ByVal sender As Object, ByVal e As FailureEventArgs)

Friend Class DebuggerDetector
    Friend Shared Function IsAttached() As Boolean
        Return Debugger.IsAttached
    End Function
End Class
