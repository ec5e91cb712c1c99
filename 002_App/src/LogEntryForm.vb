''' <summary>
''' Recursively gives each control whose Tag is a String that text as its HelpProvider1 help string.
''' </summary>
Public Class LogEntryForm

    Private Sub AddControlHelp(ByVal ParentControl As Control)

        If ParentControl Is Nothing Then
        Else

            ' Controls with a missing or non-string Tag are skipped, but their children are still
            ' visited.
            If (ParentControl.Tag Is Nothing = False AndAlso TypeOf ParentControl.Tag Is String) Then
                HelpProvider1.SetHelpString(ParentControl, CStr(ParentControl.Tag))
            End If

            For Each c As Control In ParentControl.Controls
                AddControlHelp(c)
            Next

        End If
    End Sub

End Class
