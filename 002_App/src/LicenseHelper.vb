' Licence status for the start gate, the splash and Help > Licensing.
Friend Class ExpiryFormatter
    ' 1 = valid, 3 = not licensed (does not verify or has expired), 4 = trial licence.
    Friend Shared Function GetStatus(ByVal key As String) As Byte
        Using manager As New LicenseManager2(ReportMode.ComponentId)
            manager.LicenseKey = key
            If Not manager.VerifyLicense() Then Return 3
            If (manager.Features And FeatureFlags.Trial) <> 0 Then Return 4
            Return 1
        End Using
    End Function
End Class

Friend Module LicenseHelper
    ' The licensee text of the stored licence; empty when no valid licence is stored.
    Friend Function GetLicenseInfo(ByVal database As Object) As String
        Using manager As New TrackedWebClient(ReportMode.ComponentId)
            If Not manager.ValidateSerialNum() Then Return String.Empty
            Return manager.Label
        End Using
    End Function

    Friend Function LoadSerialNumberInfo(ByVal value As Object) As String
        If value Is Nothing Then Return String.Empty
        Return CStr(value)
    End Function

    Friend Function GlobalLicenseChecker(ByVal manager As LicenseManager2) As String
        Return manager.Evaluate().ToString()
    End Function
End Module
