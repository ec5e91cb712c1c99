' Keeps licence state for one licence key: a byte value in the registry, flag properties, named
' items and a background check thread. Registry access goes through GetRegistryKey, which tries a
' ClassesRoot path first and falls back to a CurrentUser path. Each flag property reads or writes
' one bit of the shared Features field. Getters call ValidateLicense before reading, and setters
' throw unless Initialized is set. The item methods pass through to Store. RunWorker calls
' VerifyLicense on a randomized interval and raises Changed through OnChanged, while StopWorker
' signals and joins that thread.
Imports System.Runtime.InteropServices

Partial Public Class LicenseManager2

    ''' <summary>
    ''' Raised only through OnChanged, which RunWorker calls when the check result flips between
    ''' valid and failed.
    ''' </summary>
    Public Event Changed As ChangeHandler

    Private Function FindRegistryKey(ByVal create As Boolean) As Microsoft.Win32.RegistryKey
        ' this one avoid manglinsg with "/" in the reg key
        Dim keyName As String = PathEncoder.Encode(Me.LicenseKey + StringTable.GetString(634))
        Dim key As Microsoft.Win32.RegistryKey = Nothing

        Try
            If (create) Then
                key = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey(StringTable.GetString(247266) + keyName + StringTable.GetString(246935))
            Else
                key = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(StringTable.GetString(247266) + keyName + StringTable.GetString(246935), False)
            End If
        Catch
        End Try

        If (key Is Nothing) Then
            Try
                If (create) Then
                    key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(StringTable.GetString(247279) + keyName + StringTable.GetString(246935))
                Else
                    key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(StringTable.GetString(247279) + keyName + StringTable.GetString(246935), False)
                End If
            Catch
            End Try
        End If

        Return key
    End Function


    ''' <summary>
    ''' Returns Nothing when neither hive has the key or when its default value is not a byte array;
    ''' the key is opened read-only and disposed by Using.
    ''' </summary>
    Protected Friend Overridable Function ReadRegistryValue() As Byte()
        Using key As Microsoft.Win32.RegistryKey = Me.GetRegistryKey(False)
            If (key IsNot Nothing) Then
                Dim data As Object = key.GetValue(Nothing)
                Return TryCast(data, Byte())
            End If
        End Using

        Return Nothing
    End Function

    ''' <summary>
    ''' Writes the default value of the key, creating the key if needed; if neither hive yields a
    ''' key, the data is dropped without an error.
    ''' </summary>
    Protected Friend Overridable Sub WriteRegistryValue(ByVal data As Byte())
        Using key As Microsoft.Win32.RegistryKey = Me.GetRegistryKey(True)
            If (key IsNot Nothing) Then
                key.SetValue(Nothing, data)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' The path is a fixed prefix, the encoded LicenseKey and a fixed suffix; the ClassesRoot and
    ''' CurrentUser attempts use different prefixes but the same suffix. Any exception, such as
    ''' missing write access, is swallowed so the next hive can be tried. The result is Nothing when
    ''' both attempts fail, and the caller must dispose the key.
    ''' </summary>
    Private Function GetRegistryKey(ByVal create As Boolean) As Microsoft.Win32.RegistryKey
        ' this one avoid manglinsg with "/" in the reg key
        Dim keyName As String = PathEncoder.Encode(Me.LicenseKey)
        Dim key As Microsoft.Win32.RegistryKey = Nothing

        Try
            If (create) Then
                key = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey(StringTable.GetString(247266) + keyName + StringTable.GetString(246935))
            Else
                key = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(StringTable.GetString(247266) + keyName + StringTable.GetString(246935), False)
            End If
        Catch
        End Try

        ' Reached both when ClassesRoot threw and when OpenSubKey found no key there.
        If (key Is Nothing) Then
            Try
                If (create) Then
                    key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(StringTable.GetString(247279) + keyName + StringTable.GetString(246935))
                Else
                    key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(StringTable.GetString(247279) + keyName + StringTable.GetString(246935), False)
                End If
            Catch
            End Try
        End If

        Return key
    End Function

    ''' <summary>
    ''' The text is held in ProductVersion; the setter also keeps the HasValue bit in step, so
    ''' Nothing and an empty string both clear it.
    ''' </summary>
    Public Property Value() As String
        Get
            ValidateLicense()
            Return Me.ProductVersion
        End Get
        Set(ByVal newValue As String)
            If Not Initialized Then
                Throw New InvalidOperationException(StringTable.GetString(245551))
            End If
            Me.ProductVersion = newValue
            If Me.ProductVersion IsNot Nothing AndAlso Me.ProductVersion.Length > 0 Then
                Me.Features = Me.Features Or FeatureFlags.HasValue
            Else
                Me.Features = Me.Features And Not FeatureFlags.HasValue
            End If
        End Set
    End Property

    ''' <summary>
    ''' Has no setter of its own; the bit changes only when Value is assigned.
    ''' </summary>
    Public ReadOnly Property HasValue() As Boolean
        Get
            ValidateLicense()
            Return (Me.Features And FeatureFlags.HasValue) <> 0
        End Get
    End Property

    ''' <summary>
    ''' Setting or clearing one bit with Or and And Not leaves every other bit of Features
    ''' unchanged.
    ''' </summary>
    Public Property IsEnabled() As Boolean
        Get
            ValidateLicense()
            Return (Me.Features And FeatureFlags.Enabled) <> 0
        End Get
        Set(ByVal newValue As Boolean)
            If Not Initialized Then
                Throw New InvalidOperationException(StringTable.GetString(245551))
            End If
            If newValue Then
                Me.Features = Me.Features Or FeatureFlags.Enabled
            Else
                Me.Features = Me.Features And Not FeatureFlags.Enabled
            End If
        End Set
    End Property

    Public Property IsPersistent() As Boolean
        Get
            ValidateLicense()
            Return (Me.Features And FeatureFlags.Persistent) <> 0
        End Get
        Set(ByVal newValue As Boolean)
            If Not Initialized Then
                Throw New InvalidOperationException(StringTable.GetString(245551))
            End If
            If newValue Then
                Me.Features = Me.Features Or FeatureFlags.Persistent
            Else
                Me.Features = Me.Features And Not FeatureFlags.Persistent
            End If
        End Set
    End Property

    ''' <summary>
    ''' Hidden from COM clients; otherwise it works like IsPersistent, but on the Transient bit.
    ''' </summary>
    <ComVisible(False)> _
    Public Property IsTransient() As Boolean
        Get
            ValidateLicense()
            Return (Me.Features And FeatureFlags.Transient) <> 0
        End Get
        Set(ByVal newValue As Boolean)
            If Not Initialized Then
                Throw New InvalidOperationException(StringTable.GetString(245551))
            End If
            If Not newValue Then
                Me.Features = Me.Features And Not FeatureFlags.Transient
            Else
                Me.Features = Me.Features Or FeatureFlags.Transient
            End If
        End Set
    End Property

    ''' <summary>
    ''' Every set is saved at once; a null key throws, but a null value is stored as given.
    ''' </summary>
    Public Sub SetItem(ByVal key As String, ByVal itemValue As String)
        If key Is Nothing Then
            Throw New ArgumentNullException(StringTable.GetString(247493))
        End If
        Store.Items(key) = itemValue
        Store.Save()
    End Sub

    ''' <summary>
    ''' Returns True whenever the key exists, even if the stored object is not a String; in that
    ''' case itemValue comes back as Nothing.
    ''' </summary>
    Public Function TryGetItem(ByVal key As String, <Out()> ByRef itemValue As String) As Boolean
        If key Is Nothing Then
            Throw New ArgumentNullException(StringTable.GetString(247493))
        End If
        itemValue = Nothing
        If Store.Items.ContainsKey(key) Then
            itemValue = TryCast(Store.Items(key), String)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Unlike SetItem and ClearAll, this does not call Store.Save itself.
    ''' </summary>
    Public Sub RemoveItem(ByVal key As String)
        If key Is Nothing Then
            Throw New ArgumentNullException(StringTable.GetString(247493))
        End If
        Store.Items.Remove(key)
    End Sub

    Public Sub ClearAll()
        Store.Items.Clear()
        Store.Save()
    End Sub

    ''' <summary>
    ''' Runs on the worker thread when called from RunWorker, so handlers run on that thread.
    ''' </summary>
    Friend Sub OnChanged(ByVal args As FailureEventArgs)
        RaiseEvent Changed(Me, args)
    End Sub

    ''' <summary>
    ''' Backed by InstanceCount, which RunWorker reads as minutes between checks.
    ''' </summary>
    Public Property Interval() As Integer
        Get
            ValidateLicense()
            Return InstanceCount
        End Get
        Set(ByVal newValue As Integer)
            If Not Initialized Then
                Throw New InvalidOperationException(StringTable.GetString(245551))
            End If
            If newValue <= 0 AndAlso newValue > 35790 Then
                Throw New ArgumentOutOfRangeException(StringTable.GetString(247500), StringTable.GetString(247511))
            End If
            ' Zero clears the Running bit and any other value sets it, so negative values count as
            ' running.
            InstanceCount = newValue
            If InstanceCount = 0 Then
                Me.Features = Me.Features And Not FeatureFlags.Running
            Else
                Me.Features = Me.Features Or FeatureFlags.Running
            End If
        End Set
    End Property

    Public ReadOnly Property IsRunning() As Boolean
        Get
            ValidateLicense()
            Return (Me.Features And FeatureFlags.Running) <> 0
        End Get
    End Property

    ''' <summary>
    ''' Does nothing when no worker signal exists. Set wakes the WaitOne in RunWorker and Join waits
    ''' for the loop to end, so the fields are cleared only after the thread has stopped.
    ''' </summary>
    Private Sub StopWorker()
        If _stopSignal IsNot Nothing Then
            _stopSignal.Set()
            _validationThread.Join()
            _stopSignal = Nothing
            _validationThread = Nothing
        End If
    End Sub

    Private Sub RunWorker()
        Dim failure As FailureEventArgs = New FailureEventArgs()
        ' Turns minutes into milliseconds, for example 5 → 5000 → 300000. Since 35790 × 60000 =
        ' 2147400000 still fits in an Integer, 35790 is about the largest value this can handle.
        Dim intervalMs As Integer = InstanceCount * 1000
        intervalMs *= 60
        Dim rng As System.Random
        Dim jitter As Integer
        Dim lastContext As FailureContext
        Dim wait As Integer
        Dim startTime As System.DateTime = System.DateTime.Now
        ' Seeded from the start time's millisecond, so different threads are unlikely to wait in
        ' lockstep.
        rng = New System.Random(startTime.Millisecond)
        ' With 300000 ms the jitter is 30000, and Next(-30000, 0) gives a wait of 270000 to 299999
        ' ms, because the upper bound is exclusive.
        jitter = intervalMs \ 10
        failure.OccurredAt = System.DateTime.Now
        failure.ReportedAt = System.DateTime.Now
        ' Starting at Valid means an initial passing check raises nothing and only the first
        ' failure raises Changed.
        lastContext = FailureContext.Valid
        While True
            Try
                wait = intervalMs + rng.Next(-jitter, 0)
                ' True means StopWorker signalled during the wait, so the thread exits without
                ' checking again.
                If _stopSignal.WaitOne(wait, False) Then
                    Exit While
                End If
                ' A failed check is turned into an exception so that it and any exception thrown
                ' by VerifyLicense take the same Catch path.
                If Not VerifyLicense() Then
                    Throw New System.Exception(StringTable.GetString(247630))
                End If
                failure.Exception = Nothing
                failure.Context = FailureContext.Valid
                failure.ReportedAt = System.DateTime.Now
            Catch ex As System.Exception
                ' OccurredAt marks the latest failure, while ReportedAt marks the latest success;
                ' neither clears the other.
                failure.Exception = ex
                failure.Context = FailureContext.Failed
                failure.OccurredAt = System.DateTime.Now
            End Try
            ' Handler exceptions are swallowed so the loop keeps running. The same failure object
            ' is passed on every raise and is changed by later passes of the loop.
            Try
                If lastContext <> failure.Context Then
                    lastContext = failure.Context
                    OnChanged(failure)
                End If
            Catch
            End Try
        End While
    End Sub
End Class
