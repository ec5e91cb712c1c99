' The licence gate of the start, the splash and Help > Licensing, with no licence on this machine.
Public Class LicenceTests
    Public Sub New()
        App.SecretStore.Folder = IO.Path.Combine(IO.Path.GetTempPath(), "licence-" & Guid.NewGuid().ToString("N"))
    End Sub

    <Fact>
    Public Sub GateFindsNoKeyAndNoUpdateToSkipIt()
        Assert.False(App.ReportMode.CheckForUpdate())
        Assert.Null(App.ReportMode.LicenseKey)
    End Sub

    <Fact>
    Public Sub StoredKeyThatDoesNotVerifyIsRefused()
        Dim store As New App.SecretStore(App.ReportMode.ComponentId)
        store.Items("LicenseKey") = "ABCDE-FGHIJ-KLMNO-PQRST"
        store.Save()
        Assert.Equal("ABCDE-FGHIJ-KLMNO-PQRST", App.ReportMode.LicenseKey)
        Dim status As Byte = App.ExpiryFormatter.GetStatus(App.ReportMode.LicenseKey)
        Assert.DoesNotContain(status, New Byte() {1, 2, 5})
    End Sub

    <Fact>
    Public Sub LicensingInfoIsEmptyWithoutAValidLicence()
        Dim info As String = App.LicenseHelper.GetLicenseInfo(New Object)
        Assert.False(App.SelectionChecker.IsValidText(info, 1))
    End Sub

    <Fact>
    Public Sub SplashKeepsItsLabelsWithoutALicence()
        Using splash As New App.LicenseSplashForm()
            splash.IsInitialized = False
            Dim before As String = splash.LicenseeNameLabel.Text & "|" & splash.EmailLabel.Text & "|" & splash.LicenseStatusLabel.Text
            splash.Show()
            Application.DoEvents()
            Assert.Equal(before, splash.LicenseeNameLabel.Text & "|" & splash.EmailLabel.Text & "|" & splash.LicenseStatusLabel.Text)
            splash.Close()
        End Using
    End Sub
End Class
