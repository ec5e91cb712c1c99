Imports System.Net

' Members of LicenseManager2 that its parts call but no part declares.
Partial Public Class LicenseManager2

    Public Property ComponentKey As String
        Get
            Return DefaultKey
        End Get
        Set(ByVal value As String)
            DefaultKey = value
        End Set
    End Property

    Public Property Edition2 As Endpoint
        Get
            Return CurrentEdition
        End Get
        Set(ByVal value As Endpoint)
            CurrentEdition = value
        End Set
    End Property

    Public Property FreeKey As String
    Public Property TrialKey As String
    Public Property ProKey As String

    Friend ReadOnly Property LicensedEdition As AccessLevel
        Get
            Return Edition
        End Get
    End Property

    Friend ReadOnly Property Trial As TrialTracker
        Get
            If _usageCounts Is Nothing Then _usageCounts = New TrialTracker(Me)
            Return _usageCounts
        End Get
    End Property

    Friend ReadOnly Property Store As LicenseToken
        Get
            If _licenseToken Is Nothing Then _licenseToken = New LicenseToken(Me)
            Return _licenseToken
        End Get
    End Property

    Public Overridable Sub ConfigureRequest(ByVal request As HttpWebRequest)
    End Sub

    ' Stand-in for the licence server, which cannot be reached from here: every call is refused.
    Friend Function web_request(ByVal url As String, ByVal keys As String(), ByVal values As String()) As String
        Throw New WebException(url, WebExceptionStatus.ConnectFailure)
    End Function

    Friend Function EncodeParam(ByVal text As String) As String
        If text Is Nothing Then Return String.Empty
        Return Convert.ToBase64String(Cipher.Transform(System.Text.Encoding.UTF8.GetBytes(text), 32771UI))
    End Function

    Friend Function StringUnlock(ByVal text As String) As String
        If PathEncoder.IsEmpty(text) Then Return Nothing
        Return System.Text.Encoding.UTF8.GetString(Cipher.Transform(Convert.FromBase64String(text), 32771UI))
    End Function

    ' The stored key of this component, checked offline: valid and not expired.
    Friend Function ValidateSerialNum() As Boolean
        LicenseKey = ReportMode.LicenseKey
        ResetLicense()
        If Not VerifyLicense() Then Return False
        LoadLicenseFile()
        Return True
    End Function

    Friend Function VerifyLicense() As Boolean
        Return ValidateLicense() AndAlso Not (HasExpiry AndAlso Date.Now > ValidUntil)
    End Function

    ' The licensee text (read by GetSettings) is kept in the component's store.
    Private Sub LoadLicenseFile()
        Path = New SecretStore(DefaultKey).GetSecret("Licensee")
        If Path Is Nothing Then
            Path = String.Empty
            Edition3 = Edition3 Or Global.App.Edition.LicenseFileError
        End If
    End Sub

    Private Sub CheckTempFiles()
        If IO.Directory.Exists(SecretStore.Folder) AndAlso IO.Directory.GetFiles(SecretStore.Folder, "*.tmp").Length > 0 Then
            Edition3 = Edition3 Or Global.App.Edition.LicenseFileError
        End If
    End Sub

    Private Sub ApplyKeyData(ByVal data As Byte())
        _entropy = data
    End Sub

    Private Function CheckUserLimit() As Boolean
        Return Process.GetProcessesByName(Process.GetCurrentProcess().ProcessName).Length <= SeatLimit
    End Function

    Private Function CheckReportLimit() As Boolean
        Return Trial.RequestCount <= MaxRequests
    End Function

    Private Function CheckEntityLevel() As Boolean
        Return Level <> AccessLevel.None
    End Function

    Private Function CheckFieldSign() As Boolean
        Return Cipher.Verify(Me, PublicKey)
    End Function

    Private Sub OnIdleTimeout(ByVal state As Object)
        Dim failure As New FailureEventArgs()
        failure.Context = FailureContext.Failed
        failure.OccurredAt = Date.Now
        OnChanged(failure)
    End Sub

    Private Sub OnPackageTimer(ByVal state As Object)
        Trial.Connections += Math.Min(5, Me.MaxConnections - Trial.ConnectionCount)
        If Me.MaxConnections - Trial.ConnectionCount <= 0 Then OnIdleTimeout(state)
    End Sub

    Private Sub ReleaseSession(ByVal release As Boolean)
        If _licenseReader Is Nothing Then Return
        _licenseReader.Close(release)
        _licenseReader = Nothing
    End Sub

    Private Sub StopIdleTimer()
        If _primaryKeyLoader IsNot Nothing Then _primaryKeyLoader.Dispose()
        _primaryKeyLoader = Nothing
    End Sub

    Private Sub StopPackageTimer()
        If _backupKeyLoader IsNot Nothing Then _backupKeyLoader.Dispose()
        _backupKeyLoader = Nothing
    End Sub

    Private Sub ReleaseResources()
        If _licenseToken IsNot Nothing Then _licenseToken.Save()
    End Sub

End Class
