' A recipient of a mailing: a family account, a teacher or a user.
Public Interface ContactGroup
End Interface

' The people the data layer's reports list (their Items) are recipients too.
Partial Public Class PhoneCallRecord
    Implements ContactGroup
End Class

Partial Public Class PageCache
    Implements ContactGroup
End Class

Partial Public Class ContactRecord2
    Implements ContactGroup
End Class
