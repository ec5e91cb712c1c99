' The program's names for the settings groups and their members, and the load that keeps the defaults when the table can't be read.
Partial Public Class ConfigurationLoader

    Public Shared Function Open(ByVal csFilename As String) As ConfigurationLoader
        Try
            Return New ConfigurationLoader(csFilename)
        Catch ex As Exception
            Dim defaults As New ConfigurationLoader()
            defaults.initializeDefaultSettingsValues()
            Return defaults
        End Try
    End Function

    Public ReadOnly Property General As TextSettings
        Get
            Return Headers
        End Get
    End Property
    Public ReadOnly Property Owner As TextSettings
        Get
            Return Headers
        End Get
    End Property
    Public ReadOnly Property Company As TextSettings
        Get
            Return Headers
        End Get
    End Property
    Public ReadOnly Property Current As TextSettings
        Get
            Return Headers
        End Get
    End Property
    Public ReadOnly Property CurrentOrganization As TextSettings
        Get
            Return Headers
        End Get
    End Property
    Public ReadOnly Property Organization As TextSettings
        Get
            Return Headers
        End Get
    End Property
    Public ReadOnly Property Branch As TextSettings
        Get
            Return Headers
        End Get
    End Property
    Public ReadOnly Property Profile As LabelSettings
        Get
            Return Labels
        End Get
    End Property
    Public ReadOnly Property State As ToggleSettings
        Get
            Return Toggles
        End Get
    End Property
    Public ReadOnly Property Options As LimitSettings
        Get
            Return Limits
        End Get
    End Property
    Public ReadOnly Property Employee As CodeSettings
        Get
            Return Codes
        End Get
    End Property
    Public ReadOnly Property CurrentRow As CodeSettings
        Get
            Return Codes
        End Get
    End Property
    Public ReadOnly Property Defaults As CodeSettings
        Get
            Return Codes
        End Get
    End Property
    Public ReadOnly Property ProvinceSettings As CodeSettings
        Get
            Return Codes
        End Get
    End Property
    Public ReadOnly Property Attendance As StatusSettings
        Get
            Return Status
        End Get
    End Property
    Public ReadOnly Property Settings As FlagSet
        Get
            Return Flags
        End Get
    End Property
    Public ReadOnly Property Details As FormatSettings
        Get
            Return Formats
        End Get
    End Property
    Public ReadOnly Property MailSettings As FormatSettings
        Get
            Return Formats
        End Get
    End Property
    Public ReadOnly Property PayrollSettings As PayOptionSettings
        Get
            Return PayOptions
        End Get
    End Property
    Public ReadOnly Property Instance As PayOptionSettings
        Get
            Return PayOptions
        End Get
    End Property

    Public Function SaveGeneral(ByVal csFilename As String) As Boolean
        Return ValidateLabels(csFilename) AndAlso ValidateBillingLabels(csFilename)
    End Function
    Public Function SaveProfile(ByVal csFilename As String) As Boolean
        Return ValidateToggles(csFilename)
    End Function
    Public Function SaveOptions(ByVal csFilename As String) As Boolean
        Return ValidateLimits(csFilename)
    End Function
    Public Function SaveEmployee(ByVal csFilename As String) As Boolean
        Return ValidatePrimaryCode(csFilename)
    End Function
    Public Function SaveAttendance(ByVal csFilename As String) As Boolean
        Return ValidateStatus(csFilename)
    End Function
    Public Function SaveSettings(ByVal csFilename As String) As Boolean
        Return ValidateFlags(csFilename) AndAlso ValidateBillingValues(csFilename)
    End Function
    Public Function SaveMailSettings(ByVal csFilename As String) As Boolean
        Return ValidateFormats(csFilename)
    End Function
    Public Function SavePayrollSettings(ByVal csFilename As String) As Boolean
        Return ValidatePayOptions(csFilename)
    End Function

    Partial Public Structure TextSettings
        Public ReadOnly Property Field1 As PersistentValue(Of String)
            Get
                Return Title
            End Get
        End Property
        Public ReadOnly Property Field7 As PersistentValue(Of String)
            Get
                Return Subtitle
            End Get
        End Property
        Public ReadOnly Property Name As PersistentValue(Of String)
            Get
                Return Title
            End Get
        End Property
        Public ReadOnly Property CompanyName As PersistentValue(Of String)
            Get
                Return Title
            End Get
        End Property
        Public ReadOnly Property BranchName As PersistentValue(Of String)
            Get
                Return Subtitle
            End Get
        End Property
    End Structure

    Partial Public Structure LabelSettings
        Public ReadOnly Property Field6 As PersistentValue(Of String)
            Get
                Return HeaderLabel
            End Get
        End Property
        Public ReadOnly Property Field5 As PersistentValue(Of String)
            Get
                Return FooterLabel
            End Get
        End Property
        Public ReadOnly Property Field4 As PersistentValue(Of String)
            Get
                Return NameLabel
            End Get
        End Property
        Public ReadOnly Property Field3 As PersistentValue(Of String)
            Get
                Return DateLabel
            End Get
        End Property
        Public ReadOnly Property Language As PersistentValue(Of String)
            Get
                Return TotalLabel
            End Get
        End Property
        Public ReadOnly Property State As PersistentValue(Of String)
            Get
                Return TotalLabel
            End Get
        End Property
        Public ReadOnly Property Field2 As PersistentValue(Of String)
            Get
                Return NoteLabel
            End Get
        End Property
        Public ReadOnly Property Theme As PersistentValue(Of String)
            Get
                Return SignatureLabel
            End Get
        End Property
        Public ReadOnly Property Kind As PersistentValue(Of String)
            Get
                Return SignatureLabel
            End Get
        End Property
    End Structure

    Partial Public Structure ToggleSettings
        Public ReadOnly Property IsConfigured As PersistentValue(Of Boolean)
            Get
                Return Active
            End Get
        End Property
    End Structure

    Partial Public Structure LimitSettings
        Public ReadOnly Property Enabled As PersistentValue(Of Boolean)
            Get
                Return ShowWarnings
            End Get
        End Property
        Public ReadOnly Property UseSecond As PersistentValue(Of Boolean)
            Get
                Return AutoClose
            End Get
        End Property
        Public ReadOnly Property Timeout As PersistentValue(Of Integer)
            Get
                Return MaxItems
            End Get
        End Property
        Public ReadOnly Property Option1 As PersistentValue(Of Boolean)
            Get
                Return Confirm
            End Get
        End Property
        Public ReadOnly Property Option2 As PersistentValue(Of Boolean)
            Get
                Return Compact
            End Get
        End Property
        Public ReadOnly Property Retry As PersistentValue(Of Integer)
            Get
                Return MinWidth
            End Get
        End Property
        Public ReadOnly Property Quantity As PersistentValue(Of Integer)
            Get
                Return MaxWidth
            End Get
        End Property
    End Structure

    Partial Public Structure CodeSettings
        Public ReadOnly Property Code As PersistentValue(Of String)
            Get
                Return PrimaryCode
            End Get
        End Property
        Public ReadOnly Property EmployeeCode As PersistentValue(Of String)
            Get
                Return PrimaryCode
            End Get
        End Property
        Public ReadOnly Property PhonePrefix As PersistentValue(Of String)
            Get
                Return PrimaryCode
            End Get
        End Property
        Public ReadOnly Property DefaultProvince As PersistentValue(Of String)
            Get
                Return SecondaryCode
            End Get
        End Property
    End Structure

    Partial Public Structure StatusSettings
        Public ReadOnly Property Status As PersistentValue(Of AttendanceRecord4.AttendanceStatusEnum)
            Get
                Return [Default]
            End Get
        End Property
    End Structure


    Partial Public Structure FlagRecord
        Public ReadOnly Property Active As PersistentValue(Of Boolean)
            Get
                Return Visible
            End Get
        End Property
        Public ReadOnly Property Name As PersistentValue(Of String)
            Get
                Return Caption
            End Get
        End Property
        Public ReadOnly Property Hours As PersistentValue(Of Integer)
            Get
                Return Order
            End Get
        End Property
        Public ReadOnly Property FlagOne As PersistentValue(Of Boolean)
            Get
                Return Hidden
            End Get
        End Property
        Public ReadOnly Property FlagTwo As PersistentValue(Of Boolean)
            Get
                Return Required
            End Get
        End Property
        Public ReadOnly Property FlagThree As PersistentValue(Of Boolean)
            Get
                Return Editable
            End Get
        End Property
        Public ReadOnly Property FlagFour As PersistentValue(Of Boolean)
            Get
                Return [ReadOnly]
            End Get
        End Property
        Public ReadOnly Property FlagFive As PersistentValue(Of Boolean)
            Get
                Return Searchable
            End Get
        End Property
        Public ReadOnly Property FlagSix As PersistentValue(Of Boolean)
            Get
                Return Sortable
            End Get
        End Property
    End Structure

    Partial Public Structure FormatSettings
        Public ReadOnly Property SmtpServer As PersistentValue(Of String)
            Get
                Return Suffix
            End Get
        End Property
        Public ReadOnly Property UserName As PersistentValue(Of String)
            Get
                Return Separator
            End Get
        End Property
        Public ReadOnly Property Password As PersistentValue(Of String)
            Get
                Return Prefix
            End Get
        End Property
        Public ReadOnly Property Email As PersistentValue(Of String)
            Get
                Return Pattern
            End Get
        End Property
        Public ReadOnly Property EmailAddress As PersistentValue(Of String)
            Get
                Return Pattern
            End Get
        End Property
        Public ReadOnly Property InputValue As PersistentValue(Of Integer)
            Get
                Return Precision
            End Get
        End Property
        Public ReadOnly Property Port As PersistentValue(Of Integer)
            Get
                Return Precision
            End Get
        End Property
        Public ReadOnly Property Approved As PersistentValue(Of Boolean)
            Get
                Return Grouping
            End Get
        End Property
        Public ReadOnly Property IsApproved As PersistentValue(Of Boolean)
            Get
                Return Grouping
            End Get
        End Property
        Public ReadOnly Property Balance As PersistentValue(Of String)
            Get
                Return Suffix
            End Get
        End Property
        Public ReadOnly Property Leave As PersistentValue(Of String)
            Get
                Return Separator
            End Get
        End Property
        Public ReadOnly Property LastName As PersistentValue(Of String)
            Get
                Return Separator
            End Get
        End Property
        Public ReadOnly Property DatabaseName As PersistentValue(Of String)
            Get
                Return Prefix
            End Get
        End Property
        Public ReadOnly Property FirstName As PersistentValue(Of String)
            Get
                Return Prefix
            End Get
        End Property
        Public ReadOnly Property CarryOver As PersistentValue(Of String)
            Get
                Return Placeholder
            End Get
        End Property
    End Structure

    Partial Public Structure PayOptionSettings
        Public ReadOnly Property PayPeriodFrequency As PersistentValue(Of PayPeriod.PayPeriodFrequencyEnum)
            Get
                Return Frequency
            End Get
        End Property
        Public ReadOnly Property Option6 As PersistentValue(Of Boolean)
            Get
                Return TaxExempt
            End Get
        End Property
        Public ReadOnly Property AllowOvertime As PersistentValue(Of Boolean)
            Get
                Return OvertimeEnabled
            End Get
        End Property
        Public ReadOnly Property Option4 As PersistentValue(Of Boolean)
            Get
                Return RoundUp
            End Get
        End Property
        Public ReadOnly Property Option2 As PersistentValue(Of Boolean)
            Get
                Return AllowNegative
            End Get
        End Property
        Public ReadOnly Property Percentage As PersistentValue(Of Integer)
            Get
                Return Decimals
            End Get
        End Property
    End Structure

End Class
