' The reports hub's confirmation status list: the data layer's PersonStatusReport on the class types of the
' open file (RecordCollection3), a message to each not yet confirmed.
Public Class OtherContactType
    Inherits ReportWindow

    Private ReadOnly _report As New PersonStatusReport

    Public Sub New()
        ReportTitle = _report.DisplayName
        Actions = 2 Or 32
    End Sub

    Public Overrides Sub BuildGroups()
        _report.Persons = New ArchiveCollection
        For Each classType As ContactRecord2 In New RecordCollection3(AppContext.AppDatabase.ConnectionString)
            _report.Persons.AddUnique(classType)
        Next
        _report.LoadPersons()
        Items = _report.PersonList
    End Sub

    Public Overrides Sub CollectReminders()
        _report.FilterContacts()
        Reminders = _report.Messages
    End Sub
End Class
