Imports Attendance

' The open file's settings, as the program reaches them.
Public Class SettingsTests
    <Fact>
    Public Sub OpeningAFileGivesItsSettingsWithTheirDefaults()
        Dim cs = DataLayerTests.NewDatabase()
        Assert.Equal("", App.AppUtilities.ImportFile(cs.Split(""""c)(1)))
        Try
            Dim settings = App.AppContext.Configuration
            Assert.Equal(PayPeriod.PayPeriodFrequencyEnum.CalendarMonth, settings.PayrollSettings.PayPeriodFrequency.Value)
            Assert.True(settings.State.IsConfigured.Value)
            App.AppStartup.Load()
            Assert.NotSame(settings, App.AppContext.Configuration)
        Finally
            App.AppUtilities.ResetCurrentFile()
        End Try
        Assert.Null(App.AppContext.Configuration)
    End Sub
End Class
