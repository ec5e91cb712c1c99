Imports System.IO
Imports System.Security.Cryptography

' Text and byte helpers of the licence engine. Key text is base32 (A-Z, 2-7); '-' and spaces are skipped.
Friend Class PathEncoder
    Private Const Alphabet As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ234567"

    Friend Shared Function IsEmpty(ByVal text As String) As Boolean
        Return String.IsNullOrEmpty(text)
    End Function

    Friend Shared Function IsNullOrEmpty(ByVal text As String) As Boolean
        Return String.IsNullOrEmpty(text)
    End Function

    Friend Shared Function IsNullOrEmpty(ByVal data As Byte()) As Boolean
        Return data Is Nothing OrElse data.Length = 0
    End Function

    Friend Shared Function ToText(ByVal data As Byte()) As String
        Dim sb As New Text.StringBuilder()
        Dim buffer As Integer = 0, bits As Integer = 0
        For Each b As Byte In data
            buffer = (buffer << 8) Or b
            bits += 8
            While bits >= 5
                bits -= 5
                sb.Append(Alphabet((buffer >> bits) And 31))
            End While
            buffer = buffer And ((1 << bits) - 1)
        Next
        If bits > 0 Then sb.Append(Alphabet((buffer << (5 - bits)) And 31))
        Return sb.ToString()
    End Function

    Friend Shared Function FromText(ByVal text As String) As Byte()
        If text Is Nothing Then Return Nothing
        Dim result As New List(Of Byte)
        Dim buffer As Integer = 0, bits As Integer = 0
        For Each c As Char In text.ToUpperInvariant()
            If c = "-"c OrElse c = " "c Then Continue For
            Dim v As Integer = Alphabet.IndexOf(c)
            If v < 0 Then Return Nothing
            buffer = (buffer << 5) Or v
            bits += 5
            If bits >= 8 Then
                bits -= 8
                result.Add(CByte((buffer >> bits) And 255))
                buffer = buffer And ((1 << bits) - 1)
            End If
        Next
        Return result.ToArray()
    End Function

    ' A name safe for files and registry keys (hex of the UTF-8 bytes).
    Friend Shared Function Encode(ByVal text As String) As String
        Return BitConverter.ToString(System.Text.Encoding.UTF8.GetBytes(If(text, String.Empty))).Replace("-", "")
    End Function

    Friend Shared Function ToRegistryName(ByVal text As String, ByVal shorten As Boolean) As String
        Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(If(text, String.Empty))
        If shorten Then data = PathEncoder.Shorten(Cipher.ComputeHash(New Byte()() {data}, 32771UI))
        Return BitConverter.ToString(data).Replace("-", "")
    End Function

    ' Folds any byte array into 8 bytes.
    Friend Shared Function Shorten(ByVal data As Byte()) As Byte()
        Dim result(7) As Byte
        For i As Integer = 0 To data.Length - 1
            result(i Mod 8) = result(i Mod 8) Xor data(i)
        Next
        Return result
    End Function

    Friend Shared Function Concat(ByVal parts As Byte()()) As Byte()
        Dim result As New List(Of Byte)
        For Each part As Byte() In parts
            If part IsNot Nothing Then result.AddRange(part)
        Next
        Return result.ToArray()
    End Function

    Friend Shared Function Clone(ByVal data As Byte()) As Byte()
        If data Is Nothing Then Return Nothing
        Return CType(data.Clone(), Byte())
    End Function

    Friend Shared Function BytesEqual(ByVal a As Byte(), ByVal aIndex As Integer, ByVal b As Byte(), ByVal bIndex As Integer, ByVal count As Integer) As Boolean
        For i As Integer = 0 To count - 1
            If a(aIndex + i) <> b(bIndex + i) Then Return False
        Next
        Return True
    End Function

    Friend Shared Function InsertSeparator(ByVal text As String, ByVal separator As String, ByVal every As Integer) As String
        Dim sb As New Text.StringBuilder()
        For i As Integer = 0 To text.Length - 1
            If i > 0 AndAlso i Mod every = 0 Then sb.Append(separator)
            sb.Append(text(i))
        Next
        Return sb.ToString()
    End Function

    Friend Shared Function SplitText(ByVal text As String, ByVal separators As String()) As String()
        Return text.Split(separators, StringSplitOptions.RemoveEmptyEntries)
    End Function
End Class

Friend Class Cipher
    ' A symmetric byte stream: applying it twice with the same seed gives the input back.
    Friend Shared Function Transform(ByVal data As Byte(), ByVal seed As UInteger) As Byte()
        Dim result(data.Length - 1) As Byte
        Dim state As ULong = seed
        For i As Integer = 0 To data.Length - 1
            state = (state * 1103515245UL + 12345UL) And &HFFFFFFFFUL
            result(i) = data(i) Xor CByte((state >> 24) And 255UL)
        Next
        Return result
    End Function

    Friend Shared Function ComputeHash(ByVal parts As Byte()(), ByVal seed As UInteger) As Byte()
        Using sha As SHA1 = SHA1.Create()
            Return sha.ComputeHash(Transform(PathEncoder.Concat(parts), seed))
        End Using
    End Function

    ' The licence key text is an RSA signature of the component key; keyMaterial is the public key blob.
    Friend Shared Function Verify(ByVal manager As LicenseManager2, ByVal keyMaterial As Byte()) As Boolean
        Dim signature As Byte() = PathEncoder.FromText(manager.LicenseKey)
        If PathEncoder.IsNullOrEmpty(keyMaterial) OrElse PathEncoder.IsNullOrEmpty(signature) Then Return False
        Using rsa As New RSACryptoServiceProvider()
            rsa.ImportCspBlob(keyMaterial)
            Return rsa.VerifyData(System.Text.Encoding.UTF8.GetBytes(manager.DefaultKey), "SHA1", signature)
        End Using
    End Function
End Class

' A small name=value file under the user's application data folder.
Friend Class SecretStore
    Friend Shared Folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "App")
    Friend ReadOnly Items As New Dictionary(Of String, String)
    Private ReadOnly _file As String

    Friend Sub New(ByVal name As String)
        _file = Path.Combine(Folder, PathEncoder.Encode(name))
        If Not File.Exists(_file) Then Return
        For Each line As String In File.ReadAllLines(_file)
            Dim i As Integer = line.IndexOf("="c)
            If i > 0 Then Items(line.Substring(0, i)) = line.Substring(i + 1)
        Next
    End Sub

    Friend Function GetSecret(ByVal name As String) As String
        Dim value As String = Nothing
        Items.TryGetValue(name, value)
        Return value
    End Function

    Friend Sub Save()
        Directory.CreateDirectory(Folder)
        File.WriteAllLines(_file, Items.Select(Function(p) p.Key & "=" & p.Value).ToArray())
    End Sub
End Class

' The stored state of one licence (LicenseManager2.Store).
Friend Class LicenseToken
    Inherits SecretStore

    Friend Sub New(ByVal manager As LicenseManager2)
        MyBase.New(manager.DefaultKey & "|" & manager.LicenseKey)
    End Sub

    Friend Property LastRun As Date
        Get
            Dim ticks As Long
            If Long.TryParse(GetSecret("LastRun"), ticks) Then Return New Date(ticks)
            Return Date.MinValue
        End Get
        Set(ByVal value As Date)
            Items("LastRun") = value.Ticks.ToString()
        End Set
    End Property

    Friend Sub Update()
        If Date.Now > LastRun Then LastRun = Date.Now
        Save()
    End Sub
End Class

' Usage counters and trial period of a licence (LicenseManager2.Trial); the period is the grace period.
Friend Class TrialTracker
    Private ReadOnly _manager As LicenseManager2
    Friend Connections As Integer
    Friend Depth As Integer
    Friend Threads As Integer
    Friend Requests As Integer

    Friend Sub New(ByVal manager As LicenseManager2)
        _manager = manager
    End Sub

    Friend ReadOnly Property ConnectionCount As Integer
        Get
            Return Connections
        End Get
    End Property

    Friend ReadOnly Property ThreadCount As Integer
        Get
            Return Threads
        End Get
    End Property

    Friend ReadOnly Property RequestCount As Integer
        Get
            Return Requests
        End Get
    End Property

    Friend ReadOnly Property IsClockTampered As Boolean
        Get
            Return Date.Now < _manager.Store.LastRun
        End Get
    End Property

    Friend ReadOnly Property NetworkTime As Date
        Get
            Return _manager.Store.LastRun
        End Get
    End Property

    Private ReadOnly Property Started As Date
        Get
            Dim ticks As Long
            If Long.TryParse(_manager.Store.GetSecret("TrialStart"), ticks) Then Return New Date(ticks)
            Return Date.MaxValue
        End Get
    End Property

    Friend ReadOnly Property IsActive As Boolean
        Get
            If IsClockTampered OrElse Started = Date.MaxValue Then Return False
            Return Date.Now <= Started.Add(_manager.GracePeriod)
        End Get
    End Property

    Friend Sub Update()
        If Started = Date.MaxValue Then _manager.Store.Items("TrialStart") = Date.Now.Ticks.ToString()
        _manager.Store.Save()
    End Sub

    Friend Sub Reset()
        Connections = 0 : Depth = 0 : Threads = 0 : Requests = 0
        _manager.Store.Items.Remove("TrialStart")
        _manager.Store.Save()
    End Sub
End Class

' A one-shot or periodic timer (due and period in milliseconds; period 0 = once).
Friend Class KeyLoader
    Implements IDisposable
    Private ReadOnly _timer As Threading.Timer

    Friend Sub New(ByVal dueMs As Integer, ByVal periodMs As Integer, ByVal callback As Threading.TimerCallback)
        _timer = New Threading.Timer(callback, Nothing, dueMs, If(periodMs = 0, Threading.Timeout.Infinite, periodMs))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _timer.Dispose()
    End Sub
End Class

' A machine-wide session slot (named semaphore).
Friend Class LicenseReader
    Private ReadOnly _semaphore As Threading.Semaphore

    Friend Sub New(ByVal initialCount As Integer, ByVal maximumCount As Integer, ByVal name As String)
        _semaphore = New Threading.Semaphore(initialCount, maximumCount, PathEncoder.Encode(name))
    End Sub

    Friend Function WaitOne(ByVal timeoutMs As Integer, ByVal exitContext As Boolean) As Boolean
        Return _semaphore.WaitOne(timeoutMs, exitContext)
    End Function

    Friend Sub Close(ByVal release As Boolean)
        If release Then _semaphore.Release()
        _semaphore.Close()
    End Sub
End Class
