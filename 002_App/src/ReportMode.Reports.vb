' The stored licence of this program, when it verifies, and the level it grants.
Partial Friend Class ReportMode
    Friend Shared ReadOnly Property Current As LicenseManager2
        Get
            If LicenseKey Is Nothing Then Return Nothing
            Dim manager As New LicenseManager2(ComponentId)
            manager.LicenseKey = LicenseKey
            If manager.VerifyLicense() Then Return manager
            manager.Dispose()
            Return Nothing
        End Get
    End Property

    Friend Shared ReadOnly Property Level As ReportLevel
        Get
            Using manager As LicenseManager2 = Current
                If manager Is Nothing Then Return ReportLevel.None
                Return CType(manager.Edition, ReportLevel)
            End Using
        End Get
    End Property
End Class
