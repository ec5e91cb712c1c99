' The settings the people forms read (phone prefix, venues, rates in hundredths).
Partial Public Class ConfigurationLoader
    Public ReadOnly Property User As ConfigurationLoader
        Get
            Return Me
        End Get
    End Property
    Public ReadOnly Property ProfileInfo As CodeSettings
        Get
            Return Codes
        End Get
    End Property
    Public ReadOnly Property RateSettings As ThresholdSettings
        Get
            Return Thresholds
        End Get
    End Property
    Public ReadOnly Property LessonFees As ThresholdSettings
        Get
            Return Thresholds
        End Get
    End Property
    Public ReadOnly Property HigherRateSettings As ToggleSettings
        Get
            Return Toggles
        End Get
    End Property
    Public ReadOnly Property GroupFees As ToggleSettings
        Get
            Return Toggles
        End Get
    End Property

    Partial Public Structure CodeSettings
        Public ReadOnly Property CountryCode As String
            Get
                Return PrimaryCode.Value
            End Get
        End Property
        Public ReadOnly Property DefaultVenue As PersistentValue(Of String)
            Get
                Return SecondaryCode
            End Get
        End Property
    End Structure

    Partial Public Structure FormatSettings
        Public ReadOnly Property SenderName As PersistentValue(Of String)
            Get
                Return Placeholder
            End Get
        End Property
    End Structure

    Partial Public Structure LabelSettings
        Public ReadOnly Property VenueList As PersistentValue(Of String)
            Get
                Return NoteLabel
            End Get
        End Property
    End Structure

    Partial Public Structure ThresholdSettings
        Public ReadOnly Property DefaultBasicRate As PersistentValue(Of Integer)
            Get
                Return Level
            End Get
        End Property
        Public ReadOnly Property LessonRate As PersistentValue(Of Integer)
            Get
                Return Level
            End Get
        End Property
    End Structure

    Partial Public Structure ToggleSettings
        Public ReadOnly Property HigherRate As PersistentValue(Of Integer)
            Get
                Return Priority
            End Get
        End Property
        Public ReadOnly Property GroupLessonRate As PersistentValue(Of Integer)
            Get
                Return Priority
            End Get
        End Property
    End Structure
End Class
