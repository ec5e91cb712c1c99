''' <summary>
''' Builds a report of absent people. The constructor sets the layout, flags and output options.
''' LoadPersons gathers the people linked to no-show records found in the current record's entries.
''' FilterContacts then turns those people into report items that carry their Metadata as reminders.
''' LoadPersons must run first, because FilterContacts reads Persons and does nothing while it is
''' Nothing.
''' </summary>
Public Class AttendanceReport
    Inherits PersonReportBase

    Public Sub New()
        Me.Settings = Platform.ReportSettings.Secondary
        Me.LayoutName = EmbeddedStrings.ReadString(75876)
        Me(Platform.ReportField.Primary) = EmbeddedStrings.ReadString(75831)
        Me.ReportAttributes = Platform.Attributes.Absentees
        Me.Flags = Platform.ReportFlags.Header Or Platform.ReportFlags.Footer Or Platform.ReportFlags.StudentQuery Or Platform.ReportFlags.Absences Or Platform.ReportFlags.PageNumbers Or Platform.ReportFlags.Totals
        Me.ReportName = EmbeddedStrings.ReadString(75876)
        Me.PrintFlags = Platform.ReportFlags.Header Or Platform.ReportFlags.Footer Or Platform.ReportFlags.Absences
        Me.Options = Platform.ReportOptions.Print Or Platform.ReportOptions.Preview Or Platform.ReportOptions.Export
    End Sub
    Public Overrides Sub LoadPersons()
        ' Persons is cleared first so that every early exit below leaves it Nothing, which makes
        ' FilterContacts skip building items.
        Me.Persons = Nothing
        If Me.Record Is Nothing OrElse Me.Record.Entries Is Nothing Then Exit Sub

        Dim classDef = Me.Record.Entries
        Dim classes = classDef.ExtractKindAAndB()
        If classes Is Nothing OrElse classes.Count = 0 Then Exit Sub
        Dim studentsFromAbsent = classes.GetAllDependencies(AttendanceRecord4.AttendanceStatusEnum.NoShow)
        If studentsFromAbsent Is Nothing Then Exit Sub

        Dim students As New ArchiveCollection
        ' AddUnique keeps a person who is linked to several no-show records from being listed more
        ' than once.
        For Each c In studentsFromAbsent
            students.AddUnique(c)
        Next
        Me.Persons = students
    End Sub
    Public Overrides Function GetCaption(contact As IContact) As String
        Return Nothing
    End Function
    Public Overrides Sub FilterContacts()
        If Me.Persons Is Nothing Then Exit Sub

        Me.Items = New ItemCollection()
        Me.Items.Details = Platform.Attributes.Absentees
        For Each c In Me.Persons
            ' Confirmed entries and entries that are not PageCache objects get no item.
            If c.Contact = ContactReport2.ResultStatusEnum.Confirmed Then Continue For
            Dim da = TryCast(c, PageCache) : If da Is Nothing Then Continue For
            ' When FindByGroup already returns an item for this person, the person is skipped, so
            ' a repeat in Persons adds no second item.
            Dim m = Me.Items.FindByGroup(da) : If m IsNot Nothing Then Continue For
            m = New ContactReport2
            m.Subject = da
            m.Reminders = New RecordBatch
            m.Title = da.FirstName
            m.CallStatus = Me.Items.Details
            ' The reminders collection is created just above, so it only holds this person's
            ' Metadata.
            DirectCast(m, ContactReport2).Reminders.AddUniqueRange(da.Metadata)
            Me.Items.AddUnique(m)
        Next
    End Sub

End Class
