' The lesson defaults and billing ranges that LessonForm's save and PrepaidBillingForm read (AppContext.Options).
' No window of the program sets them, so each keeps its default: off.
Friend Class LessonOptions
    Public ReadOnly LessonDefaults As New DefaultSet
    Public ReadOnly Billing As New RangeSet

    Friend Class Setting
        Public Value As Boolean

        Public ReadOnly Property IsSet As Boolean
            Get
                Return Value
            End Get
        End Property
    End Class

    Friend Class Toggle
        Public ReadOnly Enabled As New Setting
        Public ReadOnly Automatic As New Setting
    End Class

    Friend Class DefaultSet
        Public ReadOnly Invoicing As New Toggle
        Public ReadOnly Reminders As New Toggle
    End Class

    Friend Class Range
        Public ReadOnly UseRange As New Setting
        Public ReadOnly SpecificMonths As New Setting
        Public ReadOnly AllMonths As New Setting
    End Class

    Friend Class RangeSet
        Public ReadOnly RangeOne As New Range
        Public ReadOnly RangeTwo As New Range
    End Class
End Class
