' What a family report shows under each family.
Public Class ReportSettings
    <Flags()>
    Public Enum _SectionDisplaySetting
        ShowTimeline = 1
        ShowNotes = 2
    End Enum
End Class
