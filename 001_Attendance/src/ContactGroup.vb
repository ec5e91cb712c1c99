' A recipient of a mailing: a family account, a teacher or a user.
Public Interface ContactGroup
End Interface
