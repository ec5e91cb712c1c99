''' <summary>
''' Looks up message text by integer ID through one ResourceManager built on first use of the
''' module. GetMessage wraps GetResourceString with a caller default, and SetUICulture sets the
''' thread culture those lookups use.
''' </summary>
Module ResourceStrings
    Private resourceBaseName As String = StringTable.GetString(123043)
    Private resourceManagerInstance As System.Resources.ResourceManager
    Public FallbackNames As String() = {StringTable.GetString(168069), StringTable.GetString(168074)}
    Sub New()
        ' The base name is read when the module initializes, so it decides the resource set once;
        ' an empty name selects the other table.
        If resourceBaseName.Length > 0 Then
            resourceManagerInstance = New System.Resources.ResourceManager(resourceBaseName & StringTable.GetString(168079), System.Reflection.Assembly.GetExecutingAssembly)
        Else
            resourceManagerInstance = New System.Resources.ResourceManager(StringTable.GetString(168100), System.Reflection.Assembly.GetExecutingAssembly)
        End If
    End Sub
    Public Sub SetUICulture(ByVal culture As System.Globalization.CultureInfo)
        Threading.Thread.CurrentThread.CurrentUICulture = culture
    End Sub
    Public Function GetMessage(ByVal messageId As Integer, Optional ByVal defaultText As String = "") As String
        ' The message resource is absent from this build: the caller's default text stands in.
        Try
            Return GetResourceString(messageId)
        Catch ex As System.Resources.MissingManifestResourceException
            Return defaultText
        End Try
    End Function
    Public Function GetResourceString(ByVal messageId As Integer) As String
        ' The key is a looked-up prefix followed by the decimal ID, so ID 42 ends in "42".
        Return resourceManagerInstance.GetString(StringTable.GetString(28336) & messageId.ToString)
    End Function
End Module
