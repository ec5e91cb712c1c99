' The column keys of the family lessons grid.
Partial Module GridPopulator
    Private Const clnCLanI As String = "CLanI"
    Private Const clnCLanName As String = "CLanName"
    Private Const clnDataJoin As String = "DataJoin"
    Private Const clnbeghtime As String = "beghtime"
    Private Const clnType As String = "Type"
    Private Const clnstaffs As String = "staffs"
    Private Const clnstudents As String = "students"
    Private Const clnEndTime As String = "EndTime"
    Private Const clnLastnames As String = "Lastnames"
    Private Const clnControl As String = "Control"
    Private Const clnComments As String = "Comments"
    Private Const clnday As String = "day"
End Module
