''' <summary>
''' Maps an AccessChecker's Level bits to a status colour and a status text, and keeps a shared list
''' of subscribers that RefreshAll tells to re-read their permissions. Initialize runs
''' AppStartup.Load and then RefreshAll, so every subscriber already registered is refreshed once
''' after loading.
''' </summary>
Friend Module ChangeBroadcaster
    Friend CurrentHost As FormMode
    Friend HighlightColor As System.Drawing.Color

    ' Screens that are told to refresh.
    Private Subscribers As New System.Collections.ArrayList

#Region "Status"

    ' Returns the status colour for the specified access flags.
    Friend Function GetStatusColor(ByVal permission As AccessChecker) As System.Drawing.Color

        ' A missing checker gives Beige, which none of the Level-based branches return.
        If permission Is Nothing Then
            Return Color.Beige
        End If

        ' Bit 128 is tested before bit 1, so a Level with both set, such as 129, gives Green. A
        ' Level with neither, such as 2, falls through to Blue.
        If (CInt(permission.Level) And 128) = 128 Then
            Return Color.Green
        ElseIf (CInt(permission.Level) And 1) = 1 Then
            Return Color.Orange
        End If

        Return Color.Blue
    End Function

    ' Returns the status text for the specified access flags.
    Friend Function GetStatusText(ByVal permission As AccessChecker) As String

        ' Nothing gives an empty string, pairing with the Beige case in GetStatusColor.
        If permission Is Nothing Then
            Return ""
        End If

        ' Uses the same bit order as GetStatusColor, so the text and the colour stay paired for
        ' any Level.
        If (CInt(permission.Level) And 128) = 128 Then
            Return StringTable.GetString(224433)
        ElseIf (CInt(permission.Level) And 1) = 1 Then
            Return StringTable.GetString(224456)
        End If

        Return StringTable.GetString(224481)
    End Function

#End Region

#Region "Subscribers"

    Friend Sub Initialize()
        AppStartup.Load()
        RefreshAll()
    End Sub

    Friend Sub Subscribe(ByVal subscriber As ISubscriber)
        ' The Contains guard keeps each subscriber once, so RefreshAll calls it at most once per
        ' pass.
        If Not Subscribers.Contains(subscriber) Then
            Subscribers.Add(subscriber)
        End If
    End Sub

    Friend Sub Unsubscribe(ByVal subscriber As ISubscriber)
        ' ArrayList.Remove does nothing when the subscriber is not in the list.
        Subscribers.Remove(subscriber)
    End Sub

    Friend Sub RefreshAll()
        ' RefreshPermissions must not call Subscribe or Unsubscribe, because changing an ArrayList while it
        ' is enumerated throws.
        For Each subscriber As ISubscriber In Subscribers
            ' Subscribe does not reject Nothing, so a null entry can be stored, and it is skipped
            ' here.
            If subscriber IsNot Nothing Then
                subscriber.RefreshPermissions()
            End If
        Next
    End Sub

    Public Interface ISubscriber

        Sub RefreshPermissions()

    End Interface

    <Flags()> _
    Public Enum OptionFlags As Integer
        Option1 = 1
        Option2 = 2
        Option4 = 4
        Option8 = 8
        Option16 = 16
        Option32 = 32
        Option64 = 64
        Option128 = 128
        Option256 = 256
        Option512 = 512

        ''' <summary>
        ''' Combines all ten single-bit values, giving 1023.
        ''' </summary>
        AllOptions = Option1 Or Option2 Or Option4 Or Option8 Or Option16 Or Option32 Or Option64 Or Option128 Or Option256 Or Option512
    End Enum

#End Region

End Module
