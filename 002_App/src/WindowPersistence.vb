' Keeps each form's window state and bounds, plus named settings, under a per-user registry branch
' whose key names come from StringTable. SaveWindowState and RestoreWindowState work as a pair.
' The form's Name picks its subkey, the state is stored as code 10, 20 or 30, and each bound is
' stored as its value plus one so that a missing value, read back as 0, can be told apart.
' SaveSetting and LoadSetting share a separate settings subkey, keyed by section and then by
' parameter name. Every routine swallows exceptions, so a registry failure just stops the work
' without notice.
Imports Microsoft.Win32

Friend Module WindowPersistence
    ''' <summary>
    ''' Сохраняет положение и состояние любой формы в реестре пользователя.
    ''' </summary>
    ''' <param name="t_Form">Ссылка на форму, информацию о положении и состоянии которой следует сохранить.</param>
    Public Sub SaveWindowState(ByRef t_Form As Form)
        Try
            ' CreateSubKey opens each key if it exists or creates it, giving the chain app, forms,
            ' form name, and the Using disposes all three keys.
            Using g_RegKeyApp As RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(StringTable.GetString(81715)), _
                  g_RegKeyForms As RegistryKey = g_RegKeyApp.CreateSubKey(StringTable.GetString(123043)), _
                  g_RegKeyFormParams As RegistryKey = g_RegKeyForms.CreateSubKey(t_Form.Name)
            ' Stays 0 if WindowState matches none of the cases, and restore then treats it as no
            ' saved state.
            Dim g_i As Byte

            Select Case t_Form.WindowState

                Case FormWindowState.Maximized
                    g_i = 10

                Case FormWindowState.Minimized
                    g_i = 20

                Case FormWindowState.Normal
                    g_i = 30

            End Select
            g_RegKeyFormParams.SetValue(StringTable.GetString(188981), g_i)

            ' One is added so restore can treat 0 as absent: Left 0 is stored as "1" and restored
            ' as 0, while a bound of -1 or less is stored as 0 or below and is skipped on restore.
            g_RegKeyFormParams.SetValue(StringTable.GetString(189004), (t_Form.Left + 1).ToString)
            g_RegKeyFormParams.SetValue(StringTable.GetString(189025), (t_Form.Top + 1).ToString)
            g_RegKeyFormParams.SetValue(StringTable.GetString(189044), (t_Form.Width + 1).ToString)
            g_RegKeyFormParams.SetValue(StringTable.GetString(189067), (t_Form.Height + 1).ToString)
            End Using

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Восстанавливает положение и состояние ранее сохраненной в реестре пользователя формы.
    ''' </summary>
    ''' <param name="t_Form">Ссылка на форму, информацию о положении и состоянии которой следует восстановить.</param>
    Public Sub RestoreWindowState(ByRef t_Form As Form)
        Try
            ' CreateSubKey here also creates empty keys for a form that was never saved, whose
            ' values then read as Nothing.
            Using g_RegKeyApp As RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(StringTable.GetString(81715)), _
                  g_RegKeyForms As RegistryKey = g_RegKeyApp.CreateSubKey(StringTable.GetString(123043)), _
                  g_RegKeyFormParams As RegistryKey = g_RegKeyForms.CreateSubKey(t_Form.Name)

            ' A missing value gives CByte(Nothing) = 0, which matches no case, so the stored
            ' bounds are still applied.
            Dim nState As Byte = CByte(g_RegKeyFormParams.GetValue(StringTable.GetString(188981)))

            Select Case nState

                Case 10 ' Maximized
                    If t_Form.WindowState <> FormWindowState.Maximized Then
                        t_Form.WindowState = FormWindowState.Maximized
                    End If
                    ' Bounds are not applied to a maximized form, and the Using still closes the
                    ' keys on this early exit.
                    Exit Sub

                Case 20 ' Minimized
                    If t_Form.WindowState <> FormWindowState.Minimized Then
                        t_Form.WindowState = FormWindowState.Minimized
                    End If

                Case 30 ' Normal
                    If t_Form.WindowState <> FormWindowState.Normal Then
                        t_Form.WindowState = FormWindowState.Normal
                    End If
            End Select

            ' Covers a form that was already maximized when no recognised state code was stored.
            If t_Form.WindowState = System.Windows.Forms.FormWindowState.Maximized Then
                Exit Sub
            End If

            ' A missing value reads as 0 and fails the test, which keeps the current Left, while a
            ' stored "101" sets Left to 100.
            Dim nLeft As Integer = CInt(g_RegKeyFormParams.GetValue(StringTable.GetString(189004)))
            If (nLeft > 0) Then

                t_Form.Left = nLeft - 1
            End If

            Dim nTop As Integer = CInt(g_RegKeyFormParams.GetValue(StringTable.GetString(189025)))
            If (nTop > 0) Then
                t_Form.Top = nTop - 1
            End If

            Dim nWidth As Integer = CInt(g_RegKeyFormParams.GetValue(StringTable.GetString(189044)))
            If (nWidth > 0) Then
                t_Form.Width = nWidth - 1
            End If

            Dim nHeight As Integer = CInt(g_RegKeyFormParams.GetValue(StringTable.GetString(189067)))
            If (nHeight > 0) Then
                t_Form.Height = nHeight - 1
            End If

            ' Clamping comes after all four bounds are set, because saved sizes need not respect
            ' the form's current limits.
            If t_Form.Width < t_Form.MinimumSize.Width Then
                t_Form.Width = t_Form.MinimumSize.Width
            End If
            If t_Form.Height < t_Form.MinimumSize.Height Then
                t_Form.Height = t_Form.MinimumSize.Height
            End If

            ' A MaximumSize dimension of 0 means no limit, so this clamp applies only when that
            ' dimension is positive.
            If (t_Form.Width > t_Form.MaximumSize.Width) And (t_Form.MaximumSize.Width > 0) Then
                t_Form.Width = t_Form.MaximumSize.Width
            End If
            If (t_Form.Height > t_Form.MaximumSize.Height) And (t_Form.MaximumSize.Height > 0) Then
                t_Form.Height = t_Form.MaximumSize.Height
            End If
            End Using

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Сохраняет значение указанного параметра в значении настроек указанного раздела пользовательского реестра.
    ''' </summary>
    ''' <param name="sSectionKey">Имя раздела пользовательского реестра.</param>
    ''' <param name="sParamName">Имя параметра в указанном разделе пользовательского реестра.</param>
    ''' <param name="oValue">Значение параметра.</param>
    Public Sub SaveSetting(ByVal sSectionKey As String, ByVal sParamName As String, ByVal oValue As Object)
        Try
            Using g_RegKeyApp As RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(StringTable.GetString(81715)), _
                  g_RegKeySettings As RegistryKey = g_RegKeyApp.CreateSubKey(StringTable.GetString(81732)), _
                  g_RegKeyParams As RegistryKey = g_RegKeySettings.CreateSubKey(sSectionKey)
            ' SetValue infers the registry kind from the type of oValue. A Nothing value throws
            ' and is swallowed, so nothing is written.
            g_RegKeyParams.SetValue(sParamName, oValue)
            End Using
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Возвращает значение указанного в параметре параметра в значении настроек указанного раздела пользовательского реестра.
    ''' </summary>
    ''' <param name="sSectionKey">Имя раздела пользовательского реестра.</param>
    ''' <param name="sParamName">Имя параметра в указанном разделе пользовательского реестра.</param>
    ''' <returns>Значение параметра.</returns>
    Public Function LoadSetting(ByVal sSectionKey As String, ByVal sParamName As String) As Object
        Dim oResult As Object
        Try
            Using g_RegKeyApp As RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(StringTable.GetString(81715)), _
                  g_RegKeySettings As RegistryKey = g_RegKeyApp.CreateSubKey(StringTable.GetString(81732)), _
                  g_RegKeyParams As RegistryKey = g_RegKeySettings.CreateSubKey(sSectionKey)
            ' Returns Nothing when the parameter is absent, and the section key is created if it
            ' is missing.
            oResult = g_RegKeyParams.GetValue(sParamName)
            End Using
        Catch ex As Exception
            ' Any registry failure yields Nothing, the same as an absent value, so callers cannot
            ' tell the two apart.
            oResult = Nothing
        End Try
        Return oResult
    End Function

End Module
