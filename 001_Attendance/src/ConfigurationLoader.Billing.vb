' The billing settings: the two taxes are the flag records, the fee and print settings are kept under their own keys.
Partial Public Class ConfigurationLoader
    Public BillingValues As BillingSettings

    Public ReadOnly Property Billing As FlagSet
        Get
            Return Flags
        End Get
    End Property
    Public ReadOnly Property Fees As BillingSettings
        Get
            Return BillingValues
        End Get
    End Property

    Private Sub InitializeBillingDefaults()
        BillingValues.DefaultAmount = New PersistentValue(Of Integer)("FeeDefaultAmount", 0)
        BillingValues.IsGeneral = New PersistentValue(Of Boolean)("FeeIsGeneral", False)
        BillingValues.IncludeLessons = New PersistentValue(Of Boolean)("FeeIncludeLessons", True)
        BillingValues.IncludeRegistrationFee = New PersistentValue(Of Boolean)("FeeIncludeRegistration", True)
        BillingValues.BookPrice = New PersistentValue(Of Integer)("FeeBookPrice", 0)
        BillingValues.IncludeBooks = New PersistentValue(Of Boolean)("FeeIncludeBooks", False)
        BillingValues.AdditionalCost = New PersistentValue(Of String)("FeeAdditionalCost", "")
        Labels.Members = New PersistentValue(Of String)("LabelMembers", "")
        Labels.Guests = New PersistentValue(Of String)("LabelGuests", "")
        Labels.ServerTime = New PersistentValue(Of String)("LabelServerTime", "")
    End Sub

    Private Sub LoadBillingValue(ByVal key As String, ByVal dr As IDataReader)
        Select Case key
            Case "FeeDefaultAmount" : BillingValues.DefaultAmount = New PersistentValue(Of Integer)(dr, True)
            Case "FeeIsGeneral" : BillingValues.IsGeneral = New PersistentValue(Of Boolean)(dr, True)
            Case "FeeIncludeLessons" : BillingValues.IncludeLessons = New PersistentValue(Of Boolean)(dr, True)
            Case "FeeIncludeRegistration" : BillingValues.IncludeRegistrationFee = New PersistentValue(Of Boolean)(dr, True)
            Case "FeeBookPrice" : BillingValues.BookPrice = New PersistentValue(Of Integer)(dr, True)
            Case "FeeIncludeBooks" : BillingValues.IncludeBooks = New PersistentValue(Of Boolean)(dr, True)
            Case "FeeAdditionalCost" : BillingValues.AdditionalCost = New PersistentValue(Of String)(dr, True)
            Case "LabelMembers" : Labels.Members = New PersistentValue(Of String)(dr, True)
            Case "LabelGuests" : Labels.Guests = New PersistentValue(Of String)(dr, True)
            Case "LabelServerTime" : Labels.ServerTime = New PersistentValue(Of String)(dr, True)
            Case Else : LoadReportValue(key, dr)
        End Select
    End Sub

    Public Function ValidateBillingValues(ByVal csFilename As String) As Boolean
        Try
            BillingValues.DefaultAmount.Save(csFilename)
            BillingValues.IsGeneral.Save(csFilename)
            BillingValues.IncludeLessons.Save(csFilename)
            BillingValues.IncludeRegistrationFee.Save(csFilename)
            BillingValues.BookPrice.Save(csFilename)
            BillingValues.IncludeBooks.Save(csFilename)
            BillingValues.AdditionalCost.Save(csFilename)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function ValidateBillingLabels(ByVal csFilename As String) As Boolean
        Try
            Labels.Members.Save(csFilename)
            Labels.Guests.Save(csFilename)
            Labels.ServerTime.Save(csFilename)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Structure BillingSettings
        Public DefaultAmount As PersistentValue(Of Integer)
        Public IsGeneral As PersistentValue(Of Boolean)
        Public IncludeLessons As PersistentValue(Of Boolean)
        Public IncludeRegistrationFee As PersistentValue(Of Boolean)
        Public BookPrice As PersistentValue(Of Integer)
        Public IncludeBooks As PersistentValue(Of Boolean)
        Public AdditionalCost As PersistentValue(Of String)
    End Structure

    Partial Public Structure FlagSet
        Public ReadOnly Property Tax1 As FlagRecord
            Get
                Return Primary
            End Get
        End Property
        Public ReadOnly Property Tax2 As FlagRecord
            Get
                Return Secondary
            End Get
        End Property
        Public ReadOnly Property PrimaryFlag As FlagRecord
            Get
                Return Primary
            End Get
        End Property
        Public ReadOnly Property SecondaryFlag As FlagRecord
            Get
                Return Secondary
            End Get
        End Property
        Public ReadOnly Property FirstAmount As FlagRecord
            Get
                Return Primary
            End Get
        End Property
        Public ReadOnly Property SecondAmount As FlagRecord
            Get
                Return Secondary
            End Get
        End Property
    End Structure

    Partial Public Structure FlagRecord
        Public ReadOnly Property Enabled As PersistentValue(Of Boolean)
            Get
                Return Visible
            End Get
        End Property
        Public ReadOnly Property ApplyToCharges As PersistentValue(Of Boolean)
            Get
                Return [ReadOnly]
            End Get
        End Property
        Public ReadOnly Property ApplyToFees As PersistentValue(Of Boolean)
            Get
                Return Sortable
            End Get
        End Property
        Public ReadOnly Property DefaultOn As PersistentValue(Of Boolean)
            Get
                Return Hidden
            End Get
        End Property
        Public ReadOnly Property AlwaysShow As PersistentValue(Of Boolean)
            Get
                Return Required
            End Get
        End Property
    End Structure

    Partial Public Structure LabelSettings
        Public Members As PersistentValue(Of String)
        Public Guests As PersistentValue(Of String)
        Public ServerTime As PersistentValue(Of String)
    End Structure
End Class
