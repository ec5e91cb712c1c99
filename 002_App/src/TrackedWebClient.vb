' Extends LicenseManager2 with constructors that pass their arguments straight to the base. It
' overrides ConfigureRequest to attach network credentials to an HttpWebRequest. The user name and
' password are read from a SecretStore, and the domain comes from a string-table entry. Three
' boolean checks read base-class depth and edition state.
Imports System.Net

<CLSCompliant(False)>
Public Class TrackedWebClient
    Inherits LicenseManager2

#Region "    Constructors"

    ''' <summary>
    ''' Calls the base parameterless constructor implicitly.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(ByVal componentId As String)
        MyBase.New(componentId)
    End Sub

    Public Sub New(ByVal serviceEndpoint As Endpoint, ByVal componentId As String)
        MyBase.New(serviceEndpoint, componentId)
    End Sub

    Public Sub New(ByVal licenseText As String, ByVal componentId As String)
        MyBase.New(licenseText, componentId)
    End Sub

    Public Sub New(ByVal serviceEndpoint As Endpoint, ByVal accountName As String, ByVal componentId As String)
        MyBase.New(serviceEndpoint, accountName, componentId)
    End Sub

#End Region

#Region "    Functions"

    Public Overrides Sub ConfigureRequest(ByVal request As HttpWebRequest)
        ' The store name, both secret keys and the domain are looked up through StringTable. The
        ' secrets are read again on every call rather than cached.
        Dim store As New SecretStore(StringTable.GetString(144670))
        Dim password As String
        Dim userName As String = store.GetSecret(StringTable.GetString(144707))
        password = store.GetSecret(StringTable.GetString(144756))
        request.Credentials = New NetworkCredential(userName, password, StringTable.GetString(144821))
    End Sub

    Public Function CanRetry() As Boolean
        ' True only when a depth limit is set and none remains, e.g. AvailableDepth 0 or -1. With
        ' no limit the result is False whatever AvailableDepth holds.
        If HasDepthLimit AndAlso AvailableDepth <= 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function HasCredentials() As Boolean
        ' The result always equals HasDepthLimit.
        If HasDepthLimit Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function IsFullyEnabled() As Boolean
        ' The bitwise And passes only if every bit of Edition.Full is set, so an edition that
        ' combines Full with other bits also returns True.
        If (LicensedEdition And Edition.Full) = Edition.Full Then
            Return True
        Else
            Return False
        End If
    End Function

#End Region

End Class
