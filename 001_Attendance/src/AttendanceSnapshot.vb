''' <summary>
''' Builds an accounts snapshot. LoadPersons reads records from the student query and may keep only
''' those whose Rank appears in an ID list passed as the primary parameter. It then collects the
''' distinct owners of those records' parents as Persons. FilterContacts turns each unconfirmed
''' PageCache person without an existing item into an item whose notes hold that person's Entries.
''' FilterContacts depends on LoadPersons having set Persons first.
''' </summary>
Public Class AttendanceSnapshot
    Inherits PersonReportBase

    Public Sub New()
        Me.Settings = Platform.ReportSettings.Primary
        Me.LayoutName = EmbeddedStrings.ReadString(75772)
        Me(Platform.ReportField.Primary) = EmbeddedStrings.ReadString(75831)
        Me.ReportAttributes = Platform.Attributes.Accounts
        Me.Flags = Platform.ReportFlags.Header Or Platform.ReportFlags.Footer Or Platform.ReportFlags.StudentQuery Or Platform.ReportFlags.PageNumbers Or Platform.ReportFlags.Totals
        Me.ReportName = EmbeddedStrings.ReadString(75772)
        Me.PrintFlags = Platform.ReportFlags.Header Or Platform.ReportFlags.Footer Or Platform.ReportFlags.StudentQuery
        Me.Options = Platform.ReportOptions.Print Or Platform.ReportOptions.Preview Or Platform.ReportOptions.Export
    End Sub
    Public Overrides Sub LoadPersons()
        Dim classes As New RecordList(Me.StudentQuery, CType(Nothing, Account))
        Dim accIdList As List(Of Integer) = Nothing
        Dim isFiltered As Boolean
        Dim param As Object = Me.Parameter(Platform.ReportField.Primary)
        ' Any parameter that is not a List(Of Integer) leaves accIdList Nothing, and then no
        ' filtering happens.
        If TypeOf param Is List(Of Integer) Then accIdList = DirectCast(param, List(Of Integer))
        ' Sorting by Rank, then Level, fixes the order in which owners are first met, and so the
        ' order of Persons.
        Dim result = From c In classes Order By c.Rank, c.Level
        ' Filtering applies only to a non-empty list without -1. For example, {3, 7} keeps ranks 3
        ' and 7, while {3, -1} or an empty list keeps every record.
        isFiltered = (accIdList IsNot Nothing AndAlso accIdList.Count > 0 AndAlso Not accIdList.Contains(-1))
        Dim classRes As New ArchiveCollection
        For Each crw In result
            If isFiltered AndAlso Not accIdList.Contains(crw.Rank) Then Continue For
            If crw Is Nothing OrElse crw.Parent Is Nothing Then Continue For
            ' The person is the owner of the record's parent, so an owner shared by several
            ' records is added once.
            Dim accRow = crw.Parent.Owner
            If accRow IsNot Nothing AndAlso Not classRes.Contains(accRow) Then classRes.AddUnique(accRow)
        Next
        Me.Persons = classRes
    End Sub
    Public Overrides Function GetName() As String
        Return Me.ReportName
    End Function
    Public Overrides Sub FilterContacts()
        If Me.Persons Is Nothing Then Exit Sub

        Me.Items = New ItemCollection()
        Me.Items.Details = Platform.Attributes.Accounts
        For Each c In Me.Persons
            If c.Contact = ContactReport2.ResultStatusEnum.Confirmed Then Continue For
            Dim da = TryCast(c, PageCache) : If da Is Nothing Then Continue For
            Dim m = Me.Items.FindByGroup(da) : If m IsNot Nothing Then Continue For
            m = New ContactReport2
            m.Subject = da
            m.Notes = New RecordList
            m.Title = da.FirstName
            m.CallStatus = Me.Items.Details
            ' Notes is cast to the base collection type so that AddUniqueRange can add the
            ' person's Entries.
            DirectCast(m.Notes, JasperDataLayer.BaseCollection(Of IActivatable)).AddUniqueRange(da.Entries)
            Me.Items.AddUnique(m)
        Next
    End Sub

End Class
