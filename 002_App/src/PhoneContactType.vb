' The reports hub's contact report: the data layer's ContactReport itself, each person's lessons of the week
' from the chosen day (the hub's calendar of day sheets), their call and e-mail status, and a reminder to
' those not yet confirmed.
Public Class PhoneContactType
    Inherits ReportWindow

    Public Sub New()
        Fields = 4
        Parts = RequestPart.Calendar
        Actions = 2 Or 32
        SectionFlags = Global.App.ReportSettings._SectionDisplaySetting.ShowTimeline Or Global.App.ReportSettings._SectionDisplaySetting.ShowNotes
    End Sub

    ' The week the hub takes is the report's date.
    Public Overrides Sub BuildGroups()
        Me(ReportField.ReportDate) = FieldValue(RequestField.Week)
        MyBase.BuildGroups()
    End Sub
End Class
