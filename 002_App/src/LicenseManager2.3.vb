Imports System
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices

Partial Public Class LicenseManager2

    ''' <summary>
    ''' Rejects Nothing and any text whose length differs from KeyLength before decoding, then
    ''' accepts the key only if PathEncoder.FromText returns a non-null array; exceptions from the
    ''' decoder are not caught here and reach the caller.
    ''' </summary>
    Friend Shared Function IsValidKey(ByVal keyText As String) As Boolean
        If keyText Is Nothing Then Return False
        If keyText.Length <> KeyLength Then Return False
        Dim data As Byte() = PathEncoder.FromText(keyText)
        If data Is Nothing Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Public entry point for the same check, so outside callers get exactly IsValidKey's result.
    ''' </summary>
    Public Shared Function CheckKey(ByVal keyText As String) As Boolean
        Return IsValidKey(keyText)
    End Function

    ''' <summary>
    ''' Level is tested as a bit set: any shared bit with requiredLevel passes. With no shared bit,
    ''' orHigher falls back to a numeric comparison, e.g. Level 4, requiredLevel 2: 4 And 2 = 0, so
    ''' the result is 4 &gt; 2 = True with orHigher and False without it. An uninitialised instance
    ''' first runs ValidateLicense and fails if that fails.
    ''' </summary>
    <MethodImpl(MethodImplOptions.PreserveSig)>
    Public Function HasLevel(ByVal requiredLevel As AccessLevel, ByVal orHigher As Boolean) As Boolean
        If Not Initialized Then
            If Not ValidateLicense() Then Return False
        End If
        ' A zero Level fails before any bit test, whatever requiredLevel or orHigher is.
        If CInt(Level) = 0 Then Return False
        If (Level And requiredLevel) = 0 Then
            If orHigher Then Return CInt(Level) > CInt(requiredLevel)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Same check with orHigher False, so only the exact bit counts.
    ''' </summary>
    <MethodImpl(MethodImplOptions.PreserveSig)>
    Public Function IsFeatureEnabled(ByVal feature As Integer) As Boolean
        Return IsFeatureEnabled(feature, False)
    End Function

    ''' <summary>
    ''' feature is a 1-based bit number into ChecksumSource, eight per byte, lowest bit first:
    ''' feature 10 becomes 9, giving byte 1 and bit 1, so ChecksumSource(1) And 2 is tested. Numbers
    ''' past the end of the array return False.
    ''' </summary>
    <MethodImpl(MethodImplOptions.PreserveSig)>
    Public Function IsFeatureEnabled(ByVal feature As Integer, ByVal orHigher As Boolean) As Boolean
        If Not Initialized Then
            If Not ValidateLicense() Then Return False
        End If
        ' No feature data means no feature is enabled.
        If ChecksumSource Is Nothing Then Return False

        Try
            feature -= 1
            Dim index As Integer = feature \ 8
            Dim bit As Integer = feature Mod 8
            If index >= ChecksumSource.Length Then Return False
            Dim enabled As Boolean = (ChecksumSource(index) And (1 << bit)) > 0
            If enabled Then Return enabled
            ' With orHigher, a byte above the mask must have a higher bit set, because the bits
            ' below the mask add up to at most mask - 1. For example, feature 3 gives mask 4: byte
            ' 129 passes, byte 3 does not. Any non-zero later byte also passes.
            If orHigher Then
                Dim mask As Integer = 1 << bit
                If ChecksumSource(index) > mask Then Return True
                For i As Integer = index + 1 To ChecksumSource.Length - 1
                    If ChecksumSource(i) <> 0 Then Return True
                Next
            End If
        Catch
        End Try

        ' Reached when the bit is clear and no higher bit qualifies, or when an exception was
        ' swallowed, such as an out-of-range index from a very negative feature number.
        Return False
    End Function

    <MethodImpl(MethodImplOptions.PreserveSig)>
    Public Function Activate(ByVal keyText As String, ByVal pathText As String) As Boolean
        ' Only a null key escapes as an exception; every failure inside the Try below ends as a
        ' False return.
        If keyText Is Nothing Then Throw New ArgumentNullException(StringTable.GetString(247077))
        If pathText Is Nothing Then pathText = String.Empty

        Dim result As Boolean = False

        Try
            Dim setting_key() As String
            Dim setting_val() As String
            Dim setting_retval As String

            ' Names and values are parallel arrays, so each value must sit at the same index as
            ' its name when web_request receives them.
            ReDim setting_key(3)
            setting_key(0) = StringTable.GetString(247077)
            setting_key(1) = StringTable.GetString(246394)
            setting_key(2) = StringTable.GetString(246244)
            setting_key(3) = StringTable.GetString(246279)

            ReDim setting_val(3)
            setting_val(0) = EncodeParam(keyText)
            setting_val(1) = EncodeParam(pathText)
            ' Activation sends the fingerprint in its text form, while the Read and Is requests
            ' below send GetFingerprint bytes as Base64.
            setting_val(2) = GetFingerprintText()
            setting_val(3) = _lastError

            setting_retval = web_request(StringTable.GetString(247100), setting_key, setting_val)
            ' The reply goes through StringUnlock before use; only a non-empty unlocked reply is
            ' stored in Key and counts as success.
            setting_retval = StringUnlock(setting_retval)
            If setting_retval IsNot Nothing Then
                If setting_retval.Length > 0 Then
                    Key = setting_retval
                    Return True
                End If
            End If
        Catch
        End Try

        Return result
    End Function

    <MethodImpl(MethodImplOptions.PreserveSig)>
    Public Function ToBase64(ByVal data As Byte()) As String
        ' Thin wrappers with no exception handling: invalid Base64 or a null argument throws from
        ' Convert or PathEncoder straight to the caller.
        Return Convert.ToBase64String(data)
    End Function

    <MethodImpl(MethodImplOptions.PreserveSig)>
    Public Function FromBase64(ByVal text As String) As Byte()
        Return Convert.FromBase64String(text)
    End Function

    <MethodImpl(MethodImplOptions.PreserveSig)>
    Public Function DecodeBytes(ByVal data As Byte()) As String
        Return PathEncoder.ToText(data)
    End Function

    <MethodImpl(MethodImplOptions.PreserveSig)>
    Public Function EncodeBytes(ByVal text As String) As Byte()
        Return PathEncoder.FromText(text)
    End Function

    ''' <summary>
    ''' Unlike FromBase64, any decoding failure here is swallowed and yields Nothing.
    ''' </summary>
    Public Function DecodeFromBase64(ByVal text As String) As String
        Dim result As String = Nothing
        Try
            Dim data As Byte() = Convert.FromBase64String(text)
            If data IsNot Nothing Then result = PathEncoder.ToText(data)
        Catch
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Returns Nothing when PathEncoder gives no bytes or throws, so callers test for Nothing
    ''' instead of catching.
    ''' </summary>
    Public Function EncodeToBase64(ByVal text As String) As String
        Dim result As String = Nothing
        Try
            Dim data As Byte() = PathEncoder.FromText(text)
            If data IsNot Nothing Then result = Convert.ToBase64String(data)
        Catch
        End Try
        Return result
    End Function

    ''' <summary>
    ''' CachedKey is derived from LicenseKey only while it is Nothing, so later changes to
    ''' LicenseKey don't change the registry name used by the methods below.
    ''' </summary>
    Private Sub EnsureRegistryName()
        If CachedKey Is Nothing Then
            CachedKey = PathEncoder.ToRegistryName(LicenseKey, True)
        End If
    End Sub

    ''' <summary>
    ''' Looks in the ClassesRoot hive first, then in CurrentUser; a key in either counts. Access
    ''' errors in one hive are swallowed so the other is still tried, and opened handles are closed
    ''' at once.
    ''' </summary>
    Friend Function ExistsInRegistry() As Boolean
        EnsureRegistryName()

        Try
            Dim regKey As Microsoft.Win32.RegistryKey
            regKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(StringTable.GetString(247266) & CachedKey)
            If Not regKey Is Nothing Then
                regKey.Close()
                Return True
            End If
        Catch
        End Try

        Try
            Dim regKey As Microsoft.Win32.RegistryKey
            regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(StringTable.GetString(247279) & CachedKey)
            If Not regKey Is Nothing Then
                regKey.Close()
                Return True
            End If
        Catch
        End Try

        Return False
    End Function

    ''' <summary>
    ''' CreateSubKey opens an existing key or creates it. If ClassesRoot cannot be written and
    ''' throws, CurrentUser is tried, so True means the key exists in at least one of the two hives.
    ''' </summary>
    Friend Function CreateRegistryKeys() As Boolean
        EnsureRegistryName()

        Try
            Dim regKey As Microsoft.Win32.RegistryKey
            regKey = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey(StringTable.GetString(247266) & CachedKey)
            If Not regKey Is Nothing Then
                regKey.Close()
                Return True
            End If
        Catch
        End Try

        Try
            Dim regKey As Microsoft.Win32.RegistryKey
            regKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(StringTable.GetString(247279) & CachedKey)
            If Not regKey Is Nothing Then
                regKey.Close()
                Return True
            End If
        Catch
        End Try

        Return False
    End Function

    Public Function DeleteRegistryKeys() As Boolean
        EnsureRegistryName()

        Dim c_ As Boolean = False
        Dim cD As Boolean = False

        Try
            ' With throwOnMissingSubKey False, a missing key counts as deleted; only a real
            ' failure such as denied access leaves the flag False.
            Microsoft.Win32.Registry.ClassesRoot.DeleteSubKey(StringTable.GetString(247266) & CachedKey, False)
            c_ = True
        Catch
        End Try

        Try
            Microsoft.Win32.Registry.CurrentUser.DeleteSubKey(StringTable.GetString(247279) & CachedKey, False)
            cD = True
        Catch
        End Try

        ' Succeeds if either hive's deletion did not throw, so it is True when c_ or cD is True.
        If c_ = False Then
            Return cD
        End If
        Return True
    End Function

    ''' <returns>[nothing]註冊成功/[string]註冊失敗代碼</returns>
    Public Function GetLastError() As Exception

        ' Sends one named value, then maps the reply: one fixed reply becomes a generic exception,
        ' another means no error, and any other text becomes the message of a new exception.
        ' Without jasDevTrace, a failing request is returned as the exception itself rather than
        ' thrown.
        Dim result As Exception = Nothing

#If Not jasDevTrace Then
        Try
#End If

            Dim setting_key() As String
            Dim setting_val() As String
            Dim setting_retval As String

            ReDim setting_key(0)
            ReDim setting_val(0)

            setting_key(0) = StringTable.GetString(246279)
            setting_val(0) = _lastError
            setting_retval = web_request(StringTable.GetString(247326), setting_key, setting_val)

            If PathEncoder.IsEmpty(setting_retval) = True Then
                result = New Exception(StringTable.GetString(247363))
            End If

            If setting_retval = StringTable.GetString(247390) Then
                result = New Exception(StringTable.GetString(247363))
            ElseIf setting_retval = StringTable.GetString(247401) Then
                result = Nothing
            Else
                result = New Exception(setting_retval)
            End If

#If Not jasDevTrace Then
        Catch ex As Exception
            result = ex
        End Try
#End If

        Return result
    End Function

    <ComVisible(False)>
    Public Function GetSettings(ByVal separator As String) As Hashtable
        ' ValidateLicense runs first and its result is ignored; the settings always come from
        ' Path.
        Dim re As Boolean = ValidateLicense()
        Return ParseSettings(Path, separator)
    End Function

    ''' <summary>
    ''' Splits text into items on the separator and keeps only items with exactly one '='. For
    ''' example, "a=1;b=2;c;x=y=z" with ";" gives {a:1, b:2}, and a repeated key keeps its last
    ''' value. Empty text gives an empty table. Without jasDevTrace, an exception gives Nothing
    ''' rather than a partial table.
    ''' </summary>
    Public Shared Function ParseSettings(ByVal text As String, ByVal separator As String) As Hashtable

#If Not jasDevTrace Then
        Try
#End If

        Dim result As Hashtable
        result = New Hashtable()

        If PathEncoder.IsEmpty(text) = True Then
            Return result
        End If

        Dim separators(0) As String
        separators(0) = separator
        Dim items() As String = PathEncoder.SplitText(text, separators)

        Dim item As String
        For Each item In items
            Dim keyp() As String = item.Split("="c)
            If keyp.Length = 2 Then
                result(keyp(0)) = keyp(1)
            End If
        Next

        Return result
#If Not jasDevTrace Then
        Catch ex As Exception
            Return Nothing
        End Try
#End If

    End Function

    Public Sub ResetTrial()
        ' Validation runs first and its result is ignored; the trial is reset only when the Trial
        ' bit is set in Features.
        Dim ret As Boolean = ValidateLicense()
        If (Features And FeatureFlags.Trial) <> 0 Then
            Trial.Reset()
        End If
    End Sub

    Public Function IsTrialActive() As Boolean
        ' False whenever Features lacks the Trial bit, whatever state Trial holds.
        Dim ret As Boolean = ValidateLicense()
        If (Features And FeatureFlags.Trial) <> 0 Then
            Return Trial.IsActive
        End If

        Return False
    End Function

    ''' <summary>
    ''' Defaults to True: an empty reply, an empty unlocked reply, or a failed Boolean.Parse (which
    ''' accepts only True/False text, in any case) leaves the result True. Without jasDevTrace,
    ''' request exceptions are swallowed with the same effect.
    ''' </summary>
    Public Function ReadEnabledFlag() As Boolean

        Dim result As Boolean = True

#If Not jasDevTrace Then
        Try
#End If
            Dim setting_key() As String
            Dim setting_val() As String
            Dim setting_retval As String

            ReDim setting_key(1)
            ReDim setting_val(1)

            ' Same request shape as the other Read methods, with the encoded LicenseKey and the
            ' Owner value.
            setting_key(0) = StringTable.GetString(246221)
            setting_key(1) = StringTable.GetString(246279)
            setting_val(0) = EncodeParam(LicenseKey)
            setting_val(1) = _lastError
            setting_retval = web_request(StringTable.GetString(247143), setting_key, setting_val)
            If PathEncoder.IsEmpty(setting_retval) = False Then
                setting_retval = StringUnlock(setting_retval)
                If PathEncoder.IsEmpty(setting_retval) = False Then
                    result = Boolean.Parse(setting_retval)
                End If
            End If
#If Not jasDevTrace Then
        Catch ex As Exception
        End Try
#End If

        Return result
    End Function

    ''' <summary>
    ''' Any failure leaves Integer.MaxValue, so callers see an unlimited count rather than zero when
    ''' the service cannot be reached or its reply doesn't parse.
    ''' </summary>
    Public Function ReadCount() As Integer

        Dim result As Integer = Integer.MaxValue

#If Not jasDevTrace Then
        Try
#End If
            Dim setting_key() As String
            Dim setting_val() As String
            Dim setting_retval As String

            ReDim setting_key(2)
            ReDim setting_val(2)

            setting_key(0) = StringTable.GetString(246221)
            setting_key(1) = StringTable.GetString(246244)
            setting_key(2) = StringTable.GetString(246279)
            setting_val(0) = EncodeParam(LicenseKey)
            ' The fingerprint goes as Base64 of the raw bytes. The same three names are used by
            ' ReadBoolSetting, ReadExpiry, IsActivated and IsRegistered, which differ only in the
            ' request name.
            setting_val(1) = Convert.ToBase64String(GetFingerprint())
            setting_val(2) = _lastError
            setting_retval = web_request(StringTable.GetString(247178), setting_key, setting_val)
            If PathEncoder.IsEmpty(setting_retval) = False Then
                setting_retval = StringUnlock(setting_retval)
                If PathEncoder.IsEmpty(setting_retval) = False Then
                    result = Integer.Parse(setting_retval)
                End If
            End If
#If Not jasDevTrace Then
        Catch ex As Exception
        End Try
#End If

        Return result
    End Function

    Public Function ReadBoolSetting() As Boolean

        ' Defaults to False on any failure, the opposite of ReadEnabledFlag.
        Dim result As Boolean = False

#If Not jasDevTrace Then
        Try
#End If
            Dim setting_key() As String
            Dim setting_val() As String
            Dim setting_retval As String

            ReDim setting_key(2)
            ReDim setting_val(2)

            setting_key(0) = StringTable.GetString(246221)
            setting_key(1) = StringTable.GetString(246244)
            setting_key(2) = StringTable.GetString(246279)
            setting_val(0) = EncodeParam(LicenseKey)
            setting_val(1) = Convert.ToBase64String(GetFingerprint())
            setting_val(2) = _lastError
            setting_retval = web_request(StringTable.GetString(247229), setting_key, setting_val)
            If PathEncoder.IsEmpty(setting_retval) = False Then
                setting_retval = StringUnlock(setting_retval)
                If PathEncoder.IsEmpty(setting_retval) = False Then
                    result = Boolean.Parse(setting_retval)
                End If
            End If
#If Not jasDevTrace Then
        Catch ex As Exception
        End Try
#End If

        Return result
    End Function

    ''' <summary>
    ''' Returns the text from BuildKey only when the registry key can be created and the service
    ''' replies True; otherwise, and on any swallowed exception, it returns Nothing.
    ''' </summary>
    Public Function ReadExpiry() As String

        Dim get_ret As Boolean
        get_ret = False

#If Not jasDevTrace Then
        Try
#End If
            ValidateLicense()
            ' The request is only sent once the registry key has been opened or created in one of
            ' the two hives.
            If CreateRegistryKeys() Then
                Dim test_cmd() As String = Nothing
                Dim test_val() As String = Nothing
                Dim test_result As String
                ReDim test_cmd(2)
                ReDim test_val(2)
                test_cmd(0) = StringTable.GetString(246221)
                test_cmd(1) = StringTable.GetString(246244)
                test_cmd(2) = StringTable.GetString(246279)
                test_val(0) = EncodeParam(LicenseKey)
                test_val(1) = Convert.ToBase64String(GetFingerprint())
                test_val(2) = _lastError
                test_result = web_request(StringTable.GetString(246360), test_cmd, test_val)
                If PathEncoder.IsEmpty(test_result) = False Then
                    test_result = StringUnlock(test_result)
                    If PathEncoder.IsEmpty(test_result) = False Then
                        get_ret = Boolean.Parse(test_result)
                    End If
                End If
            End If
#If Not jasDevTrace Then
        Catch ex As Exception
        End Try
#End If

        If get_ret = True Then
            Return BuildKey()
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Like ReadExpiry but without asking the service: creating the registry key is the only
    ''' condition for building the key text.
    ''' </summary>
    Public Function ReadStoredKey() As String
        Try
            Dim ok As Boolean = ValidateLicense()
            If CreateRegistryKeys() Then
                Return BuildKey()
            End If
        Catch
        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' Hashes _entropy together with KeyMaterial, shortens the hash, and prefixes it to _entropy
    ''' before text encoding. Restore reads this layout back by splitting the first 8 bytes from the
    ''' rest, so the two methods must keep the same order, algorithm argument and KeyMaterial. The
    ''' separator is inserted with argument 5, and any failure gives Nothing.
    ''' </summary>
    Friend Function BuildKey() As String
        Dim hash(), data() As Byte
        Dim text, result As String

        Try
            Dim parts(1)() As Byte
            parts(0) = _entropy
            parts(1) = KeyMaterial
            hash = Cipher.ComputeHash(parts, 32771UI)
            hash = PathEncoder.Shorten(hash)
            parts = New Byte(1)() {}
            parts(0) = hash
            parts(1) = _entropy
            data = PathEncoder.Concat(parts)
            text = PathEncoder.ToText(data)
            text = PathEncoder.InsertSeparator(text, StringTable.GetString(15987), 5)
            result = text
        Catch
            Return Nothing
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Inverse of BuildKey: the first 8 decoded bytes are the check value and the rest is the body.
    ''' The body is hashed with KeyMaterial and compared over 8 bytes; only a match applies the body
    ''' and marks the instance registered and activated.
    ''' </summary>
    Friend Function Restore(ByVal text As String) As Boolean
        Dim data(), check(), body(), hash() As Byte
        Dim result As Boolean

        Try
            data = PathEncoder.FromText(text)
            check = New Byte(7) {}
            Buffer.BlockCopy(data, 0, check, 0, 8)
            ' New Byte(n) takes an upper bound, so the body length is data.Length - 8: 20 decoded
            ' bytes give an 8-byte check and a 12-byte body. Fewer than 8 bytes make BlockCopy
            ' throw, which returns False.
            body = New Byte(data.Length - 9) {}
            Buffer.BlockCopy(data, 8, body, 0, body.Length)
            Dim parts(1)() As Byte
            parts(0) = body
            parts(1) = KeyMaterial
            hash = Cipher.ComputeHash(parts, 32771UI)
            hash = PathEncoder.Shorten(hash)
            If Not PathEncoder.BytesEqual(check, 0, hash, 0, check.Length) Then
                Return False
            End If
            ' ApplyKeyData runs before any state changes, so if it throws, LicenseKey, Edition3
            ' and Activation keep their old values and the result is False.
            ApplyKeyData(body)
            LicenseKey = String.Empty
            Edition3 = Global.App.Edition.Registered
            Activation = ActivationState.Activated
            result = True
        Catch
            Return False
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Returns the service's parsed Boolean; an empty reply, a parse failure or, without
    ''' jasDevTrace, any exception gives False.
    ''' </summary>
    Public Function IsActivated() As Boolean

#If Not jasDevTrace Then
        Try
#End If
            Dim setting_key() As String
            Dim setting_val() As String
            Dim setting_retval As String

            ReDim setting_key(2)
            ReDim setting_val(2)

            setting_key(0) = StringTable.GetString(246221)
            setting_key(1) = StringTable.GetString(246244)
            setting_key(2) = StringTable.GetString(246279)
            setting_val(0) = EncodeParam(LicenseKey)
            setting_val(1) = Convert.ToBase64String(GetFingerprint())
            setting_val(2) = _lastError
            setting_retval = web_request(StringTable.GetString(247410), setting_key, setting_val)
            If PathEncoder.IsEmpty(setting_retval) = False Then
                setting_retval = StringUnlock(setting_retval)
                If PathEncoder.IsEmpty(setting_retval) = False Then
                    Return Boolean.Parse(setting_retval)
                End If
            End If
#If Not jasDevTrace Then
        Catch ex As Exception
        End Try
#End If

        Return False
    End Function

    ''' <summary>
    ''' Same request and failure handling as IsActivated, sent under a different request name.
    ''' </summary>
    Public Function IsRegistered() As Boolean

#If Not jasDevTrace Then
        Try
#End If
            Dim setting_key() As String
            Dim setting_val() As String
            Dim setting_retval As String

            ReDim setting_key(2)
            ReDim setting_val(2)

            setting_key(0) = StringTable.GetString(246221)
            setting_key(1) = StringTable.GetString(246244)
            setting_key(2) = StringTable.GetString(246279)
            setting_val(0) = EncodeParam(LicenseKey)
            setting_val(1) = Convert.ToBase64String(GetFingerprint())
            setting_val(2) = _lastError
            setting_retval = web_request(StringTable.GetString(247437), setting_key, setting_val)
            If PathEncoder.IsEmpty(setting_retval) = False Then
                setting_retval = StringUnlock(setting_retval)
                If PathEncoder.IsEmpty(setting_retval) = False Then
                    Return Boolean.Parse(setting_retval)
                End If
            End If
#If Not jasDevTrace Then
        Catch ex As Exception
        End Try
#End If

        Return False
    End Function

    ''' <summary>
    ''' The unlocked reply is read as a Windows file time; it counts as recent when it lies within 4
    ''' hours of the local clock in either direction. For example, a time 3.5 hours ago gives |-3.5|
    ''' &lt;= 4, so True. Without jasDevTrace, an exception is stored in Exceptions under
    ''' Edition.Online and the result is False.
    ''' </summary>
    Private Function IsRecentlyChecked() As Boolean

        Dim result As Boolean = False

#If Not jasDevTrace Then
        Try
#End If
            Dim setting_key() As String
            Dim setting_val() As String
            Dim setting_retval As String
            Dim last_update_time As Long
            Dim ft As DateTime
            Dim ts As TimeSpan

            ReDim setting_key(0)
            ReDim setting_val(0)

            setting_key(0) = StringTable.GetString(246279)
            setting_val(0) = _lastError
            setting_retval = web_request(StringTable.GetString(247466), setting_key, setting_val)
            If PathEncoder.IsEmpty(setting_retval) = False Then
                setting_retval = StringUnlock(setting_retval)
                If PathEncoder.IsEmpty(setting_retval) = False Then
                    last_update_time = Long.Parse(setting_retval)
                    ' FromFileTime converts to local time, which matches DateTime.Now in the
                    ' subtraction below.
                    ft = DateTime.FromFileTime(last_update_time)
                    ts = ft - DateTime.Now
                    If Math.Abs(ts.TotalHours) <= 4 Then
                        Return True
                    End If
                End If
            End If
#If Not jasDevTrace Then
        Catch ex As Exception
            Exceptions(Global.App.Edition.Online) = ex
        End Try
#End If

        Return result
    End Function

    ''' <summary>
    ''' Exposes the value that every web request above sends; setting Nothing stores an empty
    ''' string, so requests never send a null value.
    ''' </summary>
    Public Property Owner() As String
        Get
            Return _lastError
        End Get
        Set(ByVal Value As String)
            _lastError = Value
            If _lastError Is Nothing Then
                _lastError = String.Empty
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reads the key's default (unnamed) value. Nothing comes back when FindRegistryKey finds no
    ''' key or when the value is not a byte array; Using disposes the key either way.
    ''' </summary>
    Protected Friend Overridable Function LoadBlob() As Byte()

        Using regKey As Microsoft.Win32.RegistryKey = FindRegistryKey(False)
            If Not regKey Is Nothing Then
                Dim v As Object
                v = regKey.GetValue(Nothing)
                Return TryCast((v), Byte())
            End If
        End Using

        Return Nothing
    End Function

    ''' <summary>
    ''' Writes the bytes as the key's default value, which the registry stores as binary; if
    ''' FindRegistryKey returns no key, nothing is written and no error is raised.
    ''' </summary>
    Protected Friend Overridable Sub SaveBlob(ByVal data As Byte())

        Using regKey As Microsoft.Win32.RegistryKey = FindRegistryKey(True)
            If Not regKey Is Nothing Then
                regKey.SetValue(Nothing, data)
            End If
        End Using

    End Sub

End Class
