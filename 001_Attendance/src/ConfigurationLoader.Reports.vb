' The school's address and phone the report headings print, kept under their own keys.
Partial Public Class ConfigurationLoader
    Private Sub InitializeReportDefaults()
        Labels.Street = New PersistentValue(Of String)("CompanyStreet", "")
        Labels.City = New PersistentValue(Of String)("CompanyCity", "")
        Labels.Phone = New PersistentValue(Of String)("CompanyPhone", "")
    End Sub

    Private Sub LoadReportValue(ByVal key As String, ByVal dr As IDataReader)
        Select Case key
            Case "CompanyStreet" : Labels.Street = New PersistentValue(Of String)(dr, True)
            Case "CompanyCity" : Labels.City = New PersistentValue(Of String)(dr, True)
            Case "CompanyPhone" : Labels.Phone = New PersistentValue(Of String)(dr, True)
        End Select
    End Sub

    Partial Public Structure LabelSettings
        Public Street As PersistentValue(Of String)
        Public City As PersistentValue(Of String)
        Public Phone As PersistentValue(Of String)
    End Structure
End Class
