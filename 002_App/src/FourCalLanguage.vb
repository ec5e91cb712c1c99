' Texts the family lessons grid shows for a lesson's pricing, lock state and day.
Friend Module FourCalLanguage
    Public Const ComputedM As String = "Computed"
    Public Const FixedM As String = "Fixed"
    Public Const LedM As String = "Locked"
    Public Const NledM As String = "Not locked"
    Public Const sunM As String = "Sun"
    Public Const monM As String = "Mon"
    Public Const tueM As String = "Tue"
End Module
