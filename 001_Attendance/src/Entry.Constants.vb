Partial Public Class Entry
    Friend Const TABLE_NAME As String = "Holidays"
    Friend Const TABLE_PREFIX As String = ""
End Class

Friend Module HolidayMessages
    Friend Const ERR_NOCON As String = "ConnectionString was not specified."
    Friend Const Err_Fill As String = "An error occured while populating the data: "
End Module
