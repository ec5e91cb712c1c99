' Holds one partial piece of a license manager. Its properties read and write license terms such
' as edition, expiry, grace period, label, key bytes and machine signature, and keep a bit in the
' shared Features mask set whenever a term is present. Every getter runs ValidateLicense before it
' reads, and every setter refuses to run until Initialized is true. Evaluate is the main entry
' point. It starts Edition3 at Valid, ORs in one flag for each enabled check that fails, starts
' the session, timer and worker resources that Dispose later releases, and returns the combined
' result.
Imports System
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Security.Cryptography
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.IO

#Region "Jasper"

Partial Public Class LicenseManager2
    Implements IDisposable
    ''' <summary>
    ''' Reports the IsActivated2 bit of Features, which the setter below turns on or off without
    ''' touching any other bit.
    ''' </summary>
    Public Property IsActivated2() As Boolean
        Get
            ValidateLicense()
            Return (Features And FeatureFlags.IsActivated2) <> 0
        End Get
        Set(ByVal value As Boolean)
            ' Every setter in this class throws InvalidOperationException before Initialized is
            ' set, so terms cannot be changed on an object that is not ready.
            If Not Initialized Then Throw New InvalidOperationException(StringTable.GetString(245551))
            If value Then
                Features = Features Or FeatureFlags.IsActivated2
            Else
                Features = Features And (Not FeatureFlags.IsActivated2)
            End If
        End Set
    End Property

    Public Property IsMonitored() As Boolean
        Get
            Dim valid As Boolean = ValidateLicense()
            Return (Features And FeatureFlags.IsMonitored) <> 0
        End Get
        Set(ByVal value As Boolean)
            If Not Initialized Then Throw New InvalidOperationException(StringTable.GetString(245551))
            If value Then
                Features = Features Or FeatureFlags.IsMonitored
            Else
                Features = Features And (Not FeatureFlags.IsMonitored)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns False without calling the cipher when either key is null or empty. Otherwise the
    ''' result comes entirely from Cipher.Verify over this instance and KeyMaterial.
    ''' </summary>
    Friend Function CheckHost() As Boolean
        If PathEncoder.IsNullOrEmpty(LicenseKey) OrElse _
           PathEncoder.IsNullOrEmpty(DefaultKey) Then Return False
        Return Cipher.Verify(Me, KeyMaterial)
    End Function

    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Cleanup runs only when Edition3 is no longer NotEvaluated, so an instance that was never
    ''' passed through Evaluate releases nothing. The session is released before the timers and the
    ''' worker are stopped.
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Edition3 <> Global.App.Edition.NotEvaluated Then
                    ReleaseSession(True)
                    StopIdleTimer()
                    StopPackageTimer()
                    StopWorker()
                    ReleaseResources()
                End If
            End If
        Catch
            'Don't crash from dispose method.
        End Try
    End Sub

    ''' <summary>
    ''' The getter returns ChecksumSource as stored. The setter rejects arrays longer than 255 bytes
    ''' and accepts Nothing, which clears the LicenseKey bit.
    ''' </summary>
    Friend Property LicenseKey2() As Byte()
        Get
            Dim valid As Boolean = ValidateLicense()
            Return ChecksumSource
        End Get
        Set(ByVal value As Byte())
            If Not Initialized Then Throw New InvalidOperationException(StringTable.GetString(245551))
            ' The boundary is inclusive: a 255-byte value is accepted and a 256-byte value throws.
            If value IsNot Nothing AndAlso value.Length > 255 Then Throw New Exception(StringTable.GetString(245636))
            ChecksumSource = PathEncoder.Clone(value)
            If Not PathEncoder.IsNullOrEmpty(ChecksumSource) Then
                Features = Features Or FeatureFlags.LicenseKey
            Else
                Features = Features And (Not FeatureFlags.LicenseKey)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reads ChecksumSource directly rather than the LicenseKey bit, so a null array and an empty
    ''' array both give False.
    ''' </summary>
    Friend ReadOnly Property HasLicenseKey() As Boolean
        Get
            Dim valid As Boolean = ValidateLicense()
            If ChecksumSource IsNot Nothing Then
                Return ChecksumSource.Length > 0
            Else
                Return False
            End If
        End Get
    End Property

    Public Property Edition() As AccessLevel
        Get
            Dim valid As Boolean = ValidateLicense()
            Return Level
        End Get
        Set(ByVal value As AccessLevel)
            If Not Initialized Then Throw New InvalidOperationException(StringTable.GetString(245551))
            Level = value
            ' A Level of zero counts as unset and clears the AccessLevel bit; any other value sets
            ' it.
            If Level <> 0 Then
                Features = Features Or FeatureFlags.AccessLevel
            Else
                Features = Features And (Not FeatureFlags.AccessLevel)
            End If
        End Set
    End Property

    Public ReadOnly Property IsRestricted() As Boolean
        Get
            Dim valid As Boolean = ValidateLicense()
            ' Every level other than Full counts as restricted, including a zero or unset level.
            Return Level <> AccessLevel.Full
        End Get
    End Property

    Public ReadOnly Property LastValidated() As Date
        Get
            Dim valid As Boolean = ValidateLicense()
            Return ValidFrom
        End Get
    End Property

    Public Property LastValidatedFileTime() As Long
        Get
            Dim valid As Boolean = ValidateLicense()
            ' A default, unset Date makes the Long getter return 0 instead of a file time.
            If ValidFrom = Nothing Then Return Nothing
            Return ValidFrom.ToFileTime
        End Get
        Set(ByVal value As Long)
            If Not Initialized Then Throw New InvalidOperationException(StringTable.GetString(245551))
            ' Date.FromFileTime converts to local time, so a value written here reads back through
            ' LastValidated in local time.
            ValidFrom = Date.FromFileTime(value)
        End Set
    End Property

    Public Property ExpiresOn() As Date
        Get
            Dim valid As Boolean = ValidateLicense()
            Return ValidUntil
        End Get
        Set(ByVal value As Date)
            If Not Initialized Then Throw New InvalidOperationException(StringTable.GetString(245551))
            ValidUntil = value
            ' Date.MaxValue is the only date that clears the Expiry bit and so means no expiry.
            ' Any earlier date turns on the Date.Now > ValidUntil test in Evaluate.
            If ValidUntil < Date.MaxValue Then
                Features = Features Or FeatureFlags.Expiry
            Else
                Features = Features And (Not FeatureFlags.Expiry)
            End If
        End Set
    End Property

    Public Property GracePeriod2() As TimeSpan
        Get
            Dim valid As Boolean = ValidateLicense()
            Return GracePeriod
        End Get
        Set(ByVal value As TimeSpan)
            If Not Initialized Then Throw New InvalidOperationException(StringTable.GetString(245551))
            GracePeriod = value
            ' A zero TimeSpan clears the GracePeriod bit; any other length, including a negative
            ' one, sets it.
            If GracePeriod.Ticks = 0 Then
                Features = Features And (Not FeatureFlags.GracePeriod)
            Else
                Features = Features Or FeatureFlags.GracePeriod
            End If
        End Set
    End Property

    Public ReadOnly Property HasGracePeriod() As Boolean
        Get
            Dim valid As Boolean = ValidateLicense()
            Return (Features And FeatureFlags.GracePeriod) <> 0
        End Get
    End Property

    Public ReadOnly Property NetworkTime() As Date
        Get
            Dim valid As Boolean = ValidateLicense()
            ' The value comes from Trial only when the TrialPeriod bit is set. Otherwise the
            ' default Date is returned.
            If (Features And FeatureFlags.TrialPeriod) <> 0 Then Return Trial.NetworkTime
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property HasExpiry() As Boolean
        Get
            ValidateLicense()
            Return (Features And FeatureFlags.Expiry) <> 0
        End Get
    End Property

    Public Property Label() As String
        Get
            Dim valid As Boolean = ValidateLicense()
            Return Path
        End Get
        Set(ByVal value As String)
            If Not Initialized Then Throw New InvalidOperationException(StringTable.GetString(245551))
            Path = value
            ' Both Nothing and an empty string clear the Label bit, although Path still takes the
            ' value given.
            If Path IsNot Nothing AndAlso Path.Length > 0 Then
                Features = Features Or FeatureFlags.Label
            Else
                Features = Features And (Not FeatureFlags.Label)
            End If
        End Set
    End Property

    Public ReadOnly Property HasLabel() As Boolean
        Get
            Dim valid As Boolean = ValidateLicense()
            Return (Features And FeatureFlags.Label) <> 0
        End Get
    End Property

    Public Property Signature() As Byte()
        Get
            ValidateLicense()
            Return Signature2
        End Get
        Set(ByVal value As Byte())
            If Not Initialized Then Throw New InvalidOperationException(StringTable.GetString(245551))
            ' Null and empty arrays are treated alike: the stored signature is dropped and the
            ' Fingerprint bit is cleared, so Evaluate skips the machine check.
            If value Is Nothing OrElse value.Length = 0 Then
                Signature2 = Nothing
                Features = Features And (Not FeatureFlags.Fingerprint)
            Else
                Signature2 = value
                Features = Features Or FeatureFlags.Fingerprint
            End If
        End Set
    End Property

    Public Property SignatureBase64() As String
        Get
            Dim valid As Boolean = ValidateLicense()
            If HasSignature Then
                Return Convert.ToBase64String(Signature2)
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal value As String)
            If Not Initialized Then Throw New InvalidOperationException(StringTable.GetString(245551))
            ' A null or empty string returns early and leaves any existing signature in place. To
            ' clear it, assign an empty array through Signature instead.
            If value Is Nothing OrElse value.Length = 0 Then Return
            ' Invalid Base64 makes Convert.FromBase64String throw a FormatException before
            ' Signature is changed.
            Dim png As Byte() = Convert.FromBase64String(value)
            Signature = png
        End Set
    End Property

    Public ReadOnly Property HasSignature() As Boolean
        Get
            Dim valid As Boolean = ValidateLicense()
            Return (Features And FeatureFlags.Fingerprint) <> 0
        End Get
    End Property

    ''' <summary>
    ''' Compares the stored signature with the current machine fingerprint byte by byte and stops at
    ''' the first difference. A length difference fails before the loop starts.
    ''' </summary>
    Public Overridable Function VerifyFingerprint() As Boolean
        Try
            Dim macAddress As Byte() = GetFingerprint()
            ' If Signature2 is Nothing, reading its Length throws. The catch below stores that
            ' exception under FingerprintMismatch and returns False.
            If Signature2.Length <> macAddress.Length Then Return False
            For i As Integer = 0 To Signature2.Length - 1
                If macAddress(i) <> Signature2(i) Then Return False
            Next
            Return True
        Catch e As Exception
            Exceptions(Global.App.Edition.FingerprintMismatch) = e
            Return False
        End Try
    End Function

    Public Property ProtectMachineName() As Boolean
        Get
            Return _isEnabled
        End Get
        Set(ByVal value As Boolean)
            _isEnabled = value
        End Set
    End Property
    ''' <summary>
    ''' Builds the fingerprint from the UTF-8 bytes of the machine name. VerifyFingerprint compares
    ''' Signature2 with this output, so a stored signature must have been made with the same
    ''' ProtectMachineName setting.
    ''' </summary>
    Public Overridable Function GetFingerprint() As Byte()
        Dim machineName As String = String.Empty

        Try
            machineName = Environment.MachineName
        Catch
            ' Some partially trusted environments lack the permissions to query the machine name.
        End Try

        ' When the machine name cannot be read, the empty string gives a zero-length array here.
        Dim macAddress As Byte() = Text.Encoding.UTF8.GetBytes(machineName)

        ' When ProtectMachineName is on, the raw bytes are replaced by the output of
        ' Cipher.Transform with a fixed parameter.
        If _isEnabled Then macAddress = Cipher.Transform(macAddress, 32771UI)

        Return macAddress
    End Function
    <MethodImpl(MethodImplOptions.PreserveSig)>
    Public Function GetFingerprintText() As String
        Dim returnValue As String = String.Empty
        Dim macAddress As Byte() = GetFingerprint()

        ' An empty fingerprint gives String.Empty rather than the Base64 of zero bytes.
        If PathEncoder.IsNullOrEmpty(macAddress) Then
            Return returnValue
        End If

        returnValue = Convert.ToBase64String(macAddress)
        Return returnValue
    End Function

    ''' <summary>
    ''' This is an overridable hook that Evaluate calls before it starts the worker thread. In this
    ''' class it always allows the thread to start.
    ''' </summary>
    Friend Overridable Overloads Function IsCheckEnabled() As Boolean
        Return True
    End Function

#Region "IC680064"
    ''' <summary>
    ''' Clears Exceptions first, so the recorded errors describe only this run. Each check below
    ''' adds its flag with Or, so several failures can be reported together, for example Expired Or
    ''' FingerprintMismatch.
    ''' </summary>
    Friend Function Evaluate() As Edition
        Try
            Exceptions.Clear()

            Edition3 = Global.App.Edition.Valid

            ' A failed ValidateLicense returns Valid Or ValidationFailed at once, and none of the
            ' later checks or resources run.
            If Not ValidateLicense() Then
                Edition3 = Edition3 Or Global.App.Edition.ValidationFailed
                Return Edition3
            End If

            'Define a license
            If (Features And FeatureFlags.LicenseFile) <> 0 Then

                LoadLicenseFile()

                'Make sure that the license file was found ok
                If (Edition3 And Global.App.Edition.LicenseFileError) = 0 Then

                    'Make sure the license file itself allows this license
                    If IsCheckEnabled() Then

                        'Is the grace daemon turned on
                        If IsSecure AndAlso InstanceCount > 0 Then

                            'Start a daemon for updating this file
                            _stopSignal = New ManualResetEvent(False)
                            ' The stop event is created before the thread starts, so it already
                            ' exists when RunWorker begins. Dispose reaches both through
                            ' StopWorker.
                            _validationThread = New Thread(New ThreadStart(AddressOf RunWorker))

                            _validationThread.Start()
                        End If
                    End If
                End If
            End If

            If ExistsInRegistry() Then
                Edition3 = Edition3 Or Global.App.Edition.RegistryFound
            End If

            'Check for tmp license files
            If (Features And FeatureFlags.IsLocalOnly) <> 0 Then
                CheckTempFiles()
            End If

            'Does this object only run on certain computers
            If (Features And FeatureFlags.Fingerprint) <> 0 Then
                If Not VerifyFingerprint() Then
                    Edition3 = Edition3 Or Global.App.Edition.FingerprintMismatch
                End If
            End If

            'Expiry date
            If (Features And FeatureFlags.Expiry) <> 0 Then
                If Date.Now > ValidUntil Then
                    Edition3 = Edition3 Or Global.App.Edition.Expired
                End If
            End If

            'Designtime
            If (Features And FeatureFlags.DesignTime) <> 0 Then
                ' The design-time check flags two cases: design-time use without the IsDemo bit,
                ' and runtime use without the IsOffline bit.
                If (LicenseManager.UsageMode = LicenseUsageMode.Designtime) AndAlso ((Features And FeatureFlags.IsDemo) = 0) Then
                    Edition3 = Edition3 Or Global.App.Edition.DesignTimeNotAllowed
                End If

                If (LicenseManager.UsageMode = LicenseUsageMode.Runtime) AndAlso ((Features And FeatureFlags.IsOffline) = 0) Then
                    Edition3 = Edition3 Or Global.App.Edition.DesignTimeNotAllowed
                End If
            End If

            'Trial period
            If (Features And FeatureFlags.TrialPeriod) <> 0 Then
                ' A tampered clock skips Trial.Update and all three trial limits, so only
                ' ClockTampered is reported for the trial.
                If Trial.IsClockTampered Then
                    Edition3 = Edition3 Or Global.App.Edition.ClockTampered
                Else
                    Trial.Update()

                    If (Features And FeatureFlags.DepthLimit) <> 0 Then
                        ' Each limit is exceeded only when it is strictly greater than its
                        ' maximum. For example, Depth 5 with MaxDepth 5 still passes.
                        If Trial.Depth > MaxDepth Then
                            Edition3 = Edition3 Or Global.App.Edition.DepthExceeded
                        End If
                    End If

                    If (Features And FeatureFlags.ThreadLimit) <> 0 Then
                        If Trial.ThreadCount > MaxThreads Then
                            Edition3 = Edition3 Or Global.App.Edition.ThreadsExceeded
                        End If
                    End If

                    If (Features And FeatureFlags.RequestLimit) <> 0 Then
                        If Trial.RequestCount > MaxRequests Then
                            Edition3 = Edition3 Or Global.App.Edition.RequestsExceeded
                        End If
                    End If
                End If
            End If

            'Session limit
            If (Features And FeatureFlags.SessionLimit) <> 0 Then

                Try
                    ' The reader is built from MaxSessions and LicenseKey. WaitOne(0, True) tries
                    ' to take a session without blocking, and a failure releases it and reports
                    ' SessionLimitReached.
                    _licenseReader = New LicenseReader(CInt(MaxSessions), CInt(MaxSessions), LicenseKey)

                    If Not _licenseReader.WaitOne(0, True) Then
                        ReleaseSession(False)
                        Edition3 = Edition3 Or Global.App.Edition.SessionLimitReached
                    End If
                Catch e As Exception
                    ReleaseSession(False) 'This needs to be here to clear any flags as only ne mutex is created at a time and executing twice will cause errors. Keep this.
                    Exceptions(Global.App.Edition.SessionLimitReached) = e
                    Edition3 = Edition3 Or Global.App.Edition.SessionLimitReached
                End Try
            End If

            'User Idle Time
            If (Features And FeatureFlags.IdleTimeout) <> 0 Then
                'Start timer.
                Try
                    ' MaxRecords is treated as minutes and converted to milliseconds. For example,
                    ' 15 gives 15 * 1000 * 60 = 900000 for OnIdleTimeout.
                    _primaryKeyLoader = New KeyLoader(MaxRecords * 1000 * 60, 0, AddressOf OnIdleTimeout)
                Catch e As Exception
                    StopIdleTimer()
                    Exceptions(Global.App.Edition.IdleTimerFailed) = e
                    Edition3 = Edition3 Or Global.App.Edition.IdleTimerFailed
                End Try
            End If

            'Check the package is still valid
            If (Features And FeatureFlags.PackageValidity) <> 0 Then
                Try
                    ' A result of zero or less, for example MaxConnections 10 with ConnectionCount
                    ' 10, is reported as PackageExpired and no timer is created.
                    Dim remaining As Integer = Me.MaxConnections - Trial.ConnectionCount

                    If remaining <= 0 Then
                        Edition3 = Edition3 Or Global.App.Edition.PackageExpired
                    Else
                        Dim firstMinutes As Integer = 5
                        Dim nextMinutes As Integer = 5

                        ' With 3 remaining, firstMinutes becomes 3 (180000 ms) and nextMinutes
                        ' becomes 0. With 20 remaining, both stay at 5 minutes (300000 ms) for
                        ' OnPackageTimer.
                        If remaining <= 5 Then
                            firstMinutes = remaining
                            nextMinutes = 0
                        End If

                        _backupKeyLoader = New KeyLoader(firstMinutes * 1000 * 60, nextMinutes * 1000 * 60, AddressOf OnPackageTimer)
                    End If
                Catch e As Exception
                    StopPackageTimer()
                    Exceptions(Global.App.Edition.PackageExpired) = e
                    Edition3 = Edition3 Or Global.App.Edition.PackageExpired
                End Try
            End If

            'User Limit
            If (Features And FeatureFlags.UserLimit) <> 0 Then
                If Not CheckUserLimit() Then
                    Edition3 = Edition3 Or Global.App.Edition.UserLimitExceeded
                End If
            End If

            'Report Limit
            If (Features And FeatureFlags.ReportLimit) <> 0 Then
                If Not CheckReportLimit() Then
                    Edition3 = Edition3 Or Global.App.Edition.ReportLimitExceeded
                End If
            End If

            'Entity Class Level
            If (Features And FeatureFlags.EntityLevel) <> 0 Then
                If Not CheckEntityLevel() Then
                    Edition3 = Edition3 Or Global.App.Edition.EntityLevelInvalid
                End If
            End If

            'Debugger
            If (Features And FeatureFlags.IsMonitored) <> 0 Then
                If DebuggerDetector.IsAttached() Then
                    Edition3 = Edition3 Or Global.App.Edition.DebuggerAttached
                End If
            End If

            'Fieldsign
            If (Features And FeatureFlags.FieldSign) <> 0 Then
                If Not PrimeMethods() Then
                    Edition3 = Edition3 Or Global.App.Edition.FieldSignInvalid
                End If
            End If

            'Start date
            If (Features And FeatureFlags.IsEnabled) <> 0 Then
                ' Moving ValidFrom back four hours gives that much leeway. With ValidFrom at
                ' 10:00, running at 07:00 passes (06:00 is not later), but running at 05:00 sets
                ' NotYetValid.
                Dim validFromTime As Long = ValidFrom.AddHours(-4).ToFileTime

                If validFromTime > DateTime.Now.ToFileTime Then
                    Edition3 = Edition3 Or Global.App.Edition.NotYetValid
                End If
            End If

            'Database
            If (Features And FeatureFlags.IsRecentlyChecked) <> 0 Then
                If Not IsRecentlyChecked() Then
                    Edition3 = Edition3 Or Global.App.Edition.DatabaseCheckFailed
                End If
            End If

            ' The store is updated only when every step above finished without an unhandled
            ' exception.
            Store.Update()
        Catch e As Exception
            ' Unlike the other checks, this replaces Edition3 instead of ORing into it, so flags
            ' set earlier in the run are lost and only UnexpectedError is returned.
            Exceptions(Global.App.Edition.UnexpectedError) = e
            Edition3 = Global.App.Edition.UnexpectedError
        End Try

        Return Edition3
    End Function
#End Region 'IC680064


#Region "Fieldsign"
    ''' <summary>
    ''' NoInlining keeps this as a separate method call from Evaluate. The result is
    ''' CheckFieldSign's answer, and any exception raised inside becomes False.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Private Function PrimeMethods() As Boolean
        Try
            For i As Integer = 0 To 0 Step 1
            Next

            For i As Integer = 0 To 0 Step 1
            Next

            For i As Integer = 0 To 0 Step 1
            Next

            For i As Integer = 0 To 0 Step 1
            Next

            For i As Integer = 0 To 0 Step 1
            Next

            For i As Integer = 0 To 0 Step 1
            Next

            ' Evaluate adds FieldSignInvalid whenever this returns False, whether CheckFieldSign
            ' returned False or threw.
            Return CheckFieldSign()
        Catch
        End Try

        Return False
    End Function
#End Region 'Fieldsign

End Class
#End Region 'Jasper
