Imports System.Configuration

' The user's saved program settings.
Friend Module AppResources
    Public ReadOnly Settings As New AppResourceSettings
End Module

Friend NotInheritable Class AppResourceSettings
    Inherits ApplicationSettingsBase

    <UserScopedSetting(), DefaultSettingValue("0")>
    Public Property AppLanguage As Byte
        Get
            Return CByte(Me("AppLanguage"))
        End Get
        Set(ByVal value As Byte)
            Me("AppLanguage") = value
        End Set
    End Property
End Class
