' Formats and texts of the prepaid billing grids.
Partial Public Class PrepaidBillingForm
    Private Const DB_DATEONLY_FORMAT As String = "yyyy-MM-dd"
    Private Const RATE_FORMAT As String = "0.00"
    Private Const CURRENCY_FORMAT As String = "C"
    Private Const MISC_CHARGE_TEXT As String = "Misc."
    Private Const PARTIAL_MONTH_TEXT As String = "Partial month"
    Private Const NUMBER_OF_MISC_ITEMS_TEXT As String = " + misc."
    Private Const LESSON_CHUNK_TEXT As String = " lessons"
    Private Const HOLIDAY_MARKER_TEXT As String = " (holiday)"
    Private Const SAVEWARNINGMESSAGE As String = "Save the prepaid billing?"
    Private Const ERROR_DEFAULT_STUDENT_BILL_NOT_SET As String = "No family is set for the prepaid billing."
    Private Const ERROR_BILL_ITEM_NOT_SET As String = "No billing line is set to edit."
End Class
