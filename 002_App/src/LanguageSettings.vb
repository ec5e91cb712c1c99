''' <summary>
''' Saves, reads and applies the UI language, stored as a byte in the application settings.
''' SaveLanguage writes the setting and saves it at once. LoadLanguage maps a stored 0 to Primary
''' and casts any other byte unchecked, so a stored 3 yields an undefined Language value.
''' ApplyLanguage sets the UI culture from a string-table name and has no Case Else, so values other
''' than 1 and 2 change nothing.
''' </summary>
Friend Module LanguageSettings

#Region "    Enum"

    Enum Language As Byte
        Primary = 1
        Secondary = 2
    End Enum

#End Region

#Region "    Setter"

    Friend Sub SaveLanguage(ByVal lang As Language)
        AppResources.Settings.AppLanguage = CByte(lang)
        AppResources.Settings.Save()
    End Sub

#End Region

#Region "    Getter"

    Friend Function LoadLanguage() As Language
        Dim lang As Byte = AppResources.Settings.AppLanguage
        If lang > 0 Then
            Return CType(lang, Language)
        Else
            Return Language.Primary
        End If
    End Function

#End Region

#Region "    Functions"

    Friend Sub ApplyLanguage(ByVal lang As Language)
        Select Case lang
            Case Language.Primary
                AppHost.Application2.ChangeUICulture(StringTable.GetString(144648))
            Case Language.Secondary
                AppHost.Application2.ChangeUICulture(StringTable.GetString(144659))
        End Select
    End Sub

#End Region

End Module
