' What the reports window shows of a family: its call and e-mail status, its lessons and notes under it, its accounting group and fund.
Partial Public Class Account
    Public Property LastContactInfo As ContactReport2.ResultStatusEnum
    Public Property ContactedStatus As ContactReport2.TelephoneContactedStatusEnum
    Public Property Lessons As IList
    Public Property NoteEntries As IList
    Public Property GroupName As String = ""
    Public Property GroupCode As String = ""
    Public Property FundName As String = ""
End Class
