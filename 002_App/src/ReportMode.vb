' The licence key stored for this program, and the update check run before the licence gate.
Partial Friend Class ReportMode
    Friend Const ComponentId As String = "a-CvI4y679cNVozklVQP2gChmyJc6MEBPy2krAflO77tqMo4Cr"

    Friend Shared ReadOnly Property LicenseKey As String
        Get
            Return New SecretStore(ComponentId).GetSecret("LicenseKey")
        End Get
    End Property

    ' No update service can be reached from here, so no update is ever found.
    Friend Shared Function CheckForUpdate() As Boolean
        Return False
    End Function
End Class
