''' <summary>
''' Builds a settings object from an OLE DB data source and can write groups of those settings back.
''' The constructor first fills every setting with a hard-coded default. It then opens a connection
''' using the string passed in and reads key/value rows from a query. For each row, the matching
''' PersistentValue is replaced with one built from that row, and keys with no match go to
''' LoadBillingValue. Settings are grouped in nested Structures held as public fields. Each Validate
''' function calls Save on one group's values in a fixed order. It returns True if every save
''' completed and False as soon as one throws.
''' </summary>
Public Class ConfigurationLoader

    ''' <summary>
    ''' These groups are Structures stored in fields, so a statement such as Me.Headers.Title = ...
    ''' changes the stored copy in place. If any of them became a property, such member assignments
    ''' would no longer compile, because a property returns a copy of the structure.
    ''' </summary>
    Public Headers As ConfigurationLoader.TextSettings
    Public Labels As ConfigurationLoader.LabelSettings
    Public Thresholds As ConfigurationLoader.ThresholdSettings
    Public PayOptions As ConfigurationLoader.PayOptionSettings
    Public Limits As ConfigurationLoader.LimitSettings
    Public Codes As ConfigurationLoader.CodeSettings
    Public Flags As ConfigurationLoader.FlagSet
    Public Formats As ConfigurationLoader.FormatSettings
    Public Toggles As ConfigurationLoader.ToggleSettings
    Public Status As ConfigurationLoader.StatusSettings

#Region "Constructors"

    ''' <summary>
    ''' A private parameterless constructor means code outside the class can only create an instance
    ''' through the loading constructor, so every instance has been seeded and read.
    ''' </summary>
    Private Sub New()

    End Sub

    ''' <summary>
    ''' csFilename is passed straight to OleDbConnection, so it must be a full OLE DB connection
    ''' string and not just a path.
    ''' </summary>
    Public Sub New(ByVal csFilename As String)

        ' A Nothing or zero-length argument is rejected before defaults are set or any connection
        ' is made. A string of only spaces passes this check and fails later when the connection
        ' is opened.
        If csFilename Is Nothing OrElse csFilename.Length = 0 Then
            Throw New Exception(EmbeddedStrings.ReadString(2684))
        End If

        ' Defaults must be set before reading, because the loop only overwrites keys that appear
        ' in the table. Any key missing from the source keeps the value set here.
        initializeDefaultSettingsValues()

        Dim config As New System.Data.OleDb.OleDbConnection(csFilename)

        ' dr is declared outside the Try and starts as Nothing so the Finally block can tell
        ' whether ExecuteReader ever returned a reader.
        Dim dr As System.Data.OleDb.OleDbDataReader = Nothing

        Try
            config.Open()
            ' The query text comes from the embedded string table and runs on the connection
            ' opened just above.
            Dim cmd As New System.Data.OleDb.OleDbCommand(EmbeddedStrings.ReadString(57494), config)
            dr = cmd.ExecuteReader()

            ' Rows are handled one at a time in the order the reader returns them. If the same key
            ' appears in two rows, the later row replaces the earlier value, because every Case
            ' assigns a new PersistentValue.
            While dr.Read()
                ' The key column is converted with CType to String. A database NULL in that column
                ' throws InvalidCastException, which the Catch below turns into the generic load
                ' error.
                Dim key As String = CType(dr(EmbeddedStrings.ReadString(55444)), String)

                ' Each Case label uses the same embedded key string that
                ' initializeDefaultSettingsValues gives to the matching default. When a setting is
                ' added or renamed, both places must use the same key.
                Select Case key

                    Case EmbeddedStrings.ReadString(55463)
                        Me.Headers.Title = New PersistentValue(Of String)(dr, True)
                    Case EmbeddedStrings.ReadString(55484)
                        Me.Headers.Subtitle = New PersistentValue(Of String)(dr, True)
                    Case EmbeddedStrings.ReadString(55515)
                        Me.Labels.HeaderLabel = New PersistentValue(Of String)(dr, True)
                    Case EmbeddedStrings.ReadString(55540)
                        Me.Labels.FooterLabel = New PersistentValue(Of String)(dr, True)
                    Case EmbeddedStrings.ReadString(55573)
                        Me.Labels.NameLabel = New PersistentValue(Of String)(dr, True)
                    Case EmbeddedStrings.ReadString(55606)
                        Me.Labels.DateLabel = New PersistentValue(Of String)(dr, True)
                    Case EmbeddedStrings.ReadString(55631)
                        Me.Labels.TotalLabel = New PersistentValue(Of String)(dr, True)
                    Case EmbeddedStrings.ReadString(55656)
                        Me.Labels.NoteLabel = New PersistentValue(Of String)(dr, True)
                    Case EmbeddedStrings.ReadString(55693)
                        Me.Labels.SignatureLabel = New PersistentValue(Of String)(dr, True)
                    Case EmbeddedStrings.ReadString(55751)
                        Me.Thresholds.Level = New PersistentValue(Of Integer)(dr, True)
                    Case EmbeddedStrings.ReadString(55794)
                        Me.Thresholds.Enabled = New PersistentValue(Of Boolean)(dr, True)
                    Case EmbeddedStrings.ReadString(55837)
                        Me.Thresholds.Strict = New PersistentValue(Of Boolean)(dr, True)
                    Case EmbeddedStrings.ReadString(55872)
                        Me.Limits.MaxItems = New PersistentValue(Of Integer)(dr, True)
                    Case EmbeddedStrings.ReadString(55942)
                        Me.Limits.ShowWarnings = New PersistentValue(Of Boolean)(dr, True)
                    Case EmbeddedStrings.ReadString(55983)
                        Me.Limits.Confirm = New PersistentValue(Of Boolean)(dr, True)
                    Case EmbeddedStrings.ReadString(56024)
                        Me.Limits.Compact = New PersistentValue(Of Boolean)(dr, True)
                    Case EmbeddedStrings.ReadString(56061)
                        Me.Limits.MinWidth = New PersistentValue(Of Integer)(dr, True)
                    Case EmbeddedStrings.ReadString(56090)
                        Me.Limits.MaxWidth = New PersistentValue(Of Integer)(dr, True)
                    Case EmbeddedStrings.ReadString(55899)
                        Me.Limits.AutoClose = New PersistentValue(Of Boolean)(dr, True)
                    Case EmbeddedStrings.ReadString(56418)
                        Me.Codes.SecondaryCode = New PersistentValue(Of String)(dr, True)
                    Case EmbeddedStrings.ReadString(56380)
                        Me.Codes.PrimaryCode = New PersistentValue(Of String)(dr, True)
                        ' The value just read is kept only if it is exactly three characters long
                        ' and not blank. For example, "ABC" is kept, while "AB", "ABCD", an empty
                        ' string or Nothing are replaced by the same embedded default that
                        ' initializeDefaultSettingsValues uses. Only Value is changed; the
                        ' PersistentValue built from the row stays in place.
                        If String.IsNullOrWhiteSpace(Me.Codes.PrimaryCode.Value) OrElse Me.Codes.PrimaryCode.Value.Length <> 3 Then
                            Me.Codes.PrimaryCode.Value = EmbeddedStrings.ReadString(56411)
                        End If
                    Case EmbeddedStrings.ReadString(56449)
                        Me.Flags.Primary.Visible = New PersistentValue(Of Boolean)(dr, True)
                    Case EmbeddedStrings.ReadString(56486)
                        Me.Flags.Primary.Caption = New PersistentValue(Of String)(dr, True)
                    Case EmbeddedStrings.ReadString(56517)
                        Me.Flags.Primary.Order = New PersistentValue(Of Integer)(dr, True)
                    Case EmbeddedStrings.ReadString(56548)
                        Me.Flags.Primary.Hidden = New PersistentValue(Of Boolean)(dr, True)
                    Case EmbeddedStrings.ReadString(56575)
                        Me.Flags.Primary.Required = New PersistentValue(Of Boolean)(dr, True)
                    Case EmbeddedStrings.ReadString(56616)
                        Me.Flags.Primary.Editable = New PersistentValue(Of Boolean)(dr, True)
                    Case EmbeddedStrings.ReadString(56661)
                        Me.Flags.Primary.[ReadOnly] = New PersistentValue(Of Boolean)(dr, True)
                    Case EmbeddedStrings.ReadString(56692)
                        Me.Flags.Primary.Searchable = New PersistentValue(Of Boolean)(dr, True)
                    Case EmbeddedStrings.ReadString(56731)
                        Me.Flags.Primary.Sortable = New PersistentValue(Of Boolean)(dr, True)
                    Case EmbeddedStrings.ReadString(56780)
                        Me.Flags.Secondary.Visible = New PersistentValue(Of Boolean)(dr, True)
                    Case EmbeddedStrings.ReadString(56817)
                        Me.Flags.Secondary.Caption = New PersistentValue(Of String)(dr, True)
                    Case EmbeddedStrings.ReadString(56848)
                        Me.Flags.Secondary.Order = New PersistentValue(Of Integer)(dr, True)
                    Case EmbeddedStrings.ReadString(56879)
                        Me.Flags.Secondary.Hidden = New PersistentValue(Of Boolean)(dr, True)
                    Case EmbeddedStrings.ReadString(56906)
                        Me.Flags.Secondary.Required = New PersistentValue(Of Boolean)(dr, True)
                    Case EmbeddedStrings.ReadString(56947)
                        Me.Flags.Secondary.Editable = New PersistentValue(Of Boolean)(dr, True)
                    Case EmbeddedStrings.ReadString(56992)
                        Me.Flags.Secondary.[ReadOnly] = New PersistentValue(Of Boolean)(dr, True)
                    Case EmbeddedStrings.ReadString(57023)
                        Me.Flags.Secondary.Searchable = New PersistentValue(Of Boolean)(dr, True)
                    Case EmbeddedStrings.ReadString(57062)
                        Me.Flags.Secondary.Sortable = New PersistentValue(Of Boolean)(dr, True)
                    Case EmbeddedStrings.ReadString(57111)
                        Me.Formats.Pattern = New PersistentValue(Of String)(dr, True)
                    Case EmbeddedStrings.ReadString(57146)
                        Me.Formats.Precision = New PersistentValue(Of Integer)(dr, True)
                    Case EmbeddedStrings.ReadString(57189)
                        Me.Formats.Grouping = New PersistentValue(Of Boolean)(dr, True)
                    Case EmbeddedStrings.ReadString(57248)
                        Me.Formats.Prefix = New PersistentValue(Of String)(dr, True)
                    Case EmbeddedStrings.ReadString(57297)
                        Me.Formats.Suffix = New PersistentValue(Of String)(dr, True)
                    Case EmbeddedStrings.ReadString(57336)
                        Me.Formats.Separator = New PersistentValue(Of String)(dr, True)
                    Case EmbeddedStrings.ReadString(57391)
                        Me.Formats.Placeholder = New PersistentValue(Of String)(dr, True)
                    Case EmbeddedStrings.ReadString(56127)
                        ' The enum-typed values are built from the row like the others. The
                        ' conversion from stored data into PayPeriodFrequencyEnum happens inside
                        ' PersistentValue.
                        Me.PayOptions.Frequency = New PersistentValue(Of PayPeriod.PayPeriodFrequencyEnum)(dr, True)
                    Case EmbeddedStrings.ReadString(56166)
                        Me.PayOptions.TaxExempt = New PersistentValue(Of Boolean)(dr, True)
                    Case EmbeddedStrings.ReadString(56187)
                        Me.PayOptions.OvertimeEnabled = New PersistentValue(Of Boolean)(dr, True)
                    Case EmbeddedStrings.ReadString(56222)
                        Me.PayOptions.RoundUp = New PersistentValue(Of Boolean)(dr, True)
                    Case EmbeddedStrings.ReadString(56263)
                        Me.PayOptions.AllowNegative = New PersistentValue(Of Boolean)(dr, True)
                    Case EmbeddedStrings.ReadString(56298)
                        Me.PayOptions.Decimals = New PersistentValue(Of Integer)(dr, True)
                    Case EmbeddedStrings.ReadString(57442)
                        Me.Toggles.Active = New PersistentValue(Of Boolean)(dr, True)
                    Case EmbeddedStrings.ReadString(57469)
                        Me.Toggles.Priority = New PersistentValue(Of Integer)(dr, True)
                    Case EmbeddedStrings.ReadString(56341)
                        ' The default status is read into AttendanceStatusEnum in the same way as
                        ' the pay frequency.
                        Me.Status.[Default] = New PersistentValue(Of AttendanceRecord4.AttendanceStatusEnum)(dr, True)
                    Case Else
                        ' Keys not matched above go to LoadBillingValue along with the current
                        ' row. A key meant for one of the groups here but misspelled in the table
                        ' therefore ends up there, not in an error.
                        LoadBillingValue(key, dr)
                End Select

            End While
        Catch e As Exception
            ' Any failure while opening, querying, reading or converting a row is replaced by a
            ' new exception with one fixed message. The original exception is not attached, so
            ' callers cannot tell these causes apart.
            Throw New Exception(EmbeddedStrings.ReadString(57547))

        Finally
            ' dr stays Nothing if Open or ExecuteReader failed, so the reader is closed only when
            ' one was actually returned.
            If Not dr Is Nothing Then
                dr.Close()
            End If

            ' The connection is closed on every path. OleDbConnection.Close does not throw if the
            ' connection never opened, so this is reached even when Open failed.
            config.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Each setting is created from its key name and a default value. This gives every field a
    ''' non-Nothing PersistentValue before the constructor starts reading. Later code such as the
    ''' Validate functions calls Save on each field directly.
    ''' </summary>
    Private Sub initializeDefaultSettingsValues()
        '==============================================================================================================

        Me.Headers.Title = New PersistentValue(Of String)(EmbeddedStrings.ReadString(55463), "")
        Me.Headers.Subtitle = New PersistentValue(Of String)(EmbeddedStrings.ReadString(55484), "")
        Me.Labels.HeaderLabel = New PersistentValue(Of String)(EmbeddedStrings.ReadString(55515), "")
        Me.Labels.FooterLabel = New PersistentValue(Of String)(EmbeddedStrings.ReadString(55540), "")
        Me.Labels.NameLabel = New PersistentValue(Of String)(EmbeddedStrings.ReadString(55573), "")
        Me.Labels.DateLabel = New PersistentValue(Of String)(EmbeddedStrings.ReadString(55606), "")
        Me.Labels.TotalLabel = New PersistentValue(Of String)(EmbeddedStrings.ReadString(55631), "")
        Me.Labels.NoteLabel = New PersistentValue(Of String)(EmbeddedStrings.ReadString(55656), "")
        ' SignatureLabel is the only label whose default is not empty; it comes from the embedded
        ' string table.
        Me.Labels.SignatureLabel = New PersistentValue(Of String)(EmbeddedStrings.ReadString(55693), EmbeddedStrings.ReadString(55724))
        '==============================================================================================================
        Me.Thresholds.Level = New PersistentValue(Of Integer)(EmbeddedStrings.ReadString(55751), 1)
        Me.Thresholds.Enabled = New PersistentValue(Of Boolean)(EmbeddedStrings.ReadString(55794), True)
        Me.Thresholds.Strict = New PersistentValue(Of Boolean)(EmbeddedStrings.ReadString(55837), True)
        '==============================================================================================================
        Me.Limits.MaxItems = New PersistentValue(Of Integer)(EmbeddedStrings.ReadString(55872), 0)
        Me.Limits.AutoClose = New PersistentValue(Of Boolean)(EmbeddedStrings.ReadString(55899), False)
        Me.Limits.ShowWarnings = New PersistentValue(Of Boolean)(EmbeddedStrings.ReadString(55942), False)
        Me.Limits.Confirm = New PersistentValue(Of Boolean)(EmbeddedStrings.ReadString(55983), False)
        Me.Limits.Compact = New PersistentValue(Of Boolean)(EmbeddedStrings.ReadString(56024), False)
        ' MinWidth defaults to 1000 while MaxWidth defaults to 0. Nothing in this class compares
        ' the two, so the loaded values are not checked against each other.
        Me.Limits.MinWidth = New PersistentValue(Of Integer)(EmbeddedStrings.ReadString(56061), 1000)
        Me.Limits.MaxWidth = New PersistentValue(Of Integer)(EmbeddedStrings.ReadString(56090), 0)
        '==============================================================================================================

        Me.PayOptions.Frequency = New PersistentValue(Of PayPeriod.PayPeriodFrequencyEnum)(EmbeddedStrings.ReadString(56127), CType(1, PayPeriod.PayPeriodFrequencyEnum))
        Me.PayOptions.TaxExempt = New PersistentValue(Of Boolean)(EmbeddedStrings.ReadString(56166), True)
        Me.PayOptions.OvertimeEnabled = New PersistentValue(Of Boolean)(EmbeddedStrings.ReadString(56187), True)
        Me.PayOptions.RoundUp = New PersistentValue(Of Boolean)(EmbeddedStrings.ReadString(56222), True)
        Me.PayOptions.AllowNegative = New PersistentValue(Of Boolean)(EmbeddedStrings.ReadString(56263), False)
        Me.PayOptions.Decimals = New PersistentValue(Of Integer)(EmbeddedStrings.ReadString(56298), 0)
        '==============================================================================================================

        Me.Status.[Default] = New PersistentValue(Of AttendanceRecord4.AttendanceStatusEnum)(EmbeddedStrings.ReadString(56341), CType(4, AttendanceRecord4.AttendanceStatusEnum))

        '==============================================================================================================

        Me.Codes.PrimaryCode = New PersistentValue(Of String)(EmbeddedStrings.ReadString(56380), EmbeddedStrings.ReadString(56411))
        Me.Codes.SecondaryCode = New PersistentValue(Of String)(EmbeddedStrings.ReadString(56418), "")

        '==============================================================================================================

        Me.Flags.Primary.Visible = New PersistentValue(Of Boolean)(EmbeddedStrings.ReadString(56449), False)
        Me.Flags.Primary.Caption = New PersistentValue(Of String)(EmbeddedStrings.ReadString(56486), "")
        Me.Flags.Primary.Order = New PersistentValue(Of Integer)(EmbeddedStrings.ReadString(56517), 0)
        Me.Flags.Primary.Hidden = New PersistentValue(Of Boolean)(EmbeddedStrings.ReadString(56548), False)
        Me.Flags.Primary.Required = New PersistentValue(Of Boolean)(EmbeddedStrings.ReadString(56575), False)
        Me.Flags.Primary.Editable = New PersistentValue(Of Boolean)(EmbeddedStrings.ReadString(56616), False)
        Me.Flags.Primary.[ReadOnly] = New PersistentValue(Of Boolean)(EmbeddedStrings.ReadString(56661), False)
        Me.Flags.Primary.Searchable = New PersistentValue(Of Boolean)(EmbeddedStrings.ReadString(56692), False)
        Me.Flags.Primary.Sortable = New PersistentValue(Of Boolean)(EmbeddedStrings.ReadString(56731), False)

        Me.Flags.Secondary.Visible = New PersistentValue(Of Boolean)(EmbeddedStrings.ReadString(56780), False)
        Me.Flags.Secondary.Caption = New PersistentValue(Of String)(EmbeddedStrings.ReadString(56817), "")
        Me.Flags.Secondary.Order = New PersistentValue(Of Integer)(EmbeddedStrings.ReadString(56848), 0)
        Me.Flags.Secondary.Hidden = New PersistentValue(Of Boolean)(EmbeddedStrings.ReadString(56879), False)
        Me.Flags.Secondary.Required = New PersistentValue(Of Boolean)(EmbeddedStrings.ReadString(56906), False)
        Me.Flags.Secondary.Editable = New PersistentValue(Of Boolean)(EmbeddedStrings.ReadString(56947), False)
        Me.Flags.Secondary.[ReadOnly] = New PersistentValue(Of Boolean)(EmbeddedStrings.ReadString(56992), False)
        Me.Flags.Secondary.Searchable = New PersistentValue(Of Boolean)(EmbeddedStrings.ReadString(57023), False)
        Me.Flags.Secondary.Sortable = New PersistentValue(Of Boolean)(EmbeddedStrings.ReadString(57062), False)

        '==============================================================================================================
        Me.Formats.Pattern = New PersistentValue(Of String)(EmbeddedStrings.ReadString(57111), "")
        ' Precision defaults to 25; the constructor does not range-check the loaded value.
        Me.Formats.Precision = New PersistentValue(Of Integer)(EmbeddedStrings.ReadString(57146), 25)
        Me.Formats.Grouping = New PersistentValue(Of Boolean)(EmbeddedStrings.ReadString(57189), False)
        Me.Formats.Prefix = New PersistentValue(Of String)(EmbeddedStrings.ReadString(57248), "")
        Me.Formats.Suffix = New PersistentValue(Of String)(EmbeddedStrings.ReadString(57297), "")
        Me.Formats.Separator = New PersistentValue(Of String)(EmbeddedStrings.ReadString(57336), "")
        Me.Formats.Placeholder = New PersistentValue(Of String)(EmbeddedStrings.ReadString(57391), "")

        '==============================================================================================================
        Me.Toggles.Active = New PersistentValue(Of Boolean)(EmbeddedStrings.ReadString(57442), True)
        Me.Toggles.Priority = New PersistentValue(Of Integer)(EmbeddedStrings.ReadString(57469), 1)
        ' The billing and report defaults are set last, still before the constructor opens the
        ' connection. Values read later by LoadBillingValue can therefore override them.
        InitializeBillingDefaults()
        InitializeReportDefaults()

    End Sub
#End Region

#Region "Functions"

    ''' <summary>
    ''' Every Validate function follows the same pattern. The values are saved one after another,
    ''' and the first exception stops the sequence and makes the function return False. Values saved
    ''' before the failure stay saved, so a False result can mean the group was partly written.
    ''' </summary>
    Public Function ValidatePayOptions(ByVal csFilename As String) As Boolean

        Try

            ' The order of these Save calls decides which values have already been written when a
            ' later save fails.
            Me.PayOptions.Frequency.Save(csFilename)
            Me.PayOptions.TaxExempt.Save(csFilename)
            Me.PayOptions.OvertimeEnabled.Save(csFilename)
            Me.PayOptions.RoundUp.Save(csFilename)
            Me.PayOptions.AllowNegative.Save(csFilename)
            Me.PayOptions.Decimals.Save(csFilename)

            Return True

        Catch ex As Exception
            ' The exception is discarded, so callers only learn that some save in the group
            ' failed, not which one or why.
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Only the single default-status value is saved, so True means exactly that one Save
    ''' completed.
    ''' </summary>
    Public Function ValidateStatus(ByVal csFilename As String) As Boolean

        Try

            Me.Status.[Default].Save(csFilename)

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' This function saves the header and label texts and then copies the total label into the
    ''' secondary code.
    ''' </summary>
    Public Function ValidateLabels(ByVal csFilename As String) As Boolean

        Try

            Me.Headers.Title.Save(csFilename)
            Me.Headers.Subtitle.Save(csFilename)
            Me.Labels.HeaderLabel.Save(csFilename)
            Me.Labels.FooterLabel.Save(csFilename)
            Me.Labels.NameLabel.Save(csFilename)
            Me.Labels.DateLabel.Save(csFilename)
            Me.Labels.TotalLabel.Save(csFilename)
            Me.Labels.NoteLabel.Save(csFilename)
            Me.Labels.SignatureLabel.Save(csFilename)

            ' The copy happens only after all label saves succeed and only when TotalLabel has
            ' text. For example, a TotalLabel of "Hours" sets SecondaryCode.Value to "Hours" and
            ' saves it. An empty or Nothing TotalLabel leaves SecondaryCode unchanged and unsaved.
            If Me.Labels.TotalLabel.Value IsNot Nothing AndAlso Me.Labels.TotalLabel.Value.Length > 0 Then
                Me.Codes.SecondaryCode.Value = Me.Labels.TotalLabel.Value
                Me.Codes.SecondaryCode.Save(csFilename)
            End If

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' The primary code is saved as it is held in memory. The three-character check in the
    ''' constructor applies only when loading, so a value assigned later is written without that
    ''' check.
    ''' </summary>
    Public Function ValidatePrimaryCode(ByVal csFilename As String) As Boolean

        Try

            Me.Codes.PrimaryCode.Save(csFilename)

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' The limit values are saved in this order, which differs from the order of the structure's
    ''' fields.
    ''' </summary>
    Public Function ValidateLimits(ByVal csFilename As String) As Boolean

        Try

            Me.Limits.ShowWarnings.Save(csFilename)
            Me.Limits.AutoClose.Save(csFilename)
            Me.Limits.MaxItems.Save(csFilename)
            Me.Limits.Confirm.Save(csFilename)
            Me.Limits.Compact.Save(csFilename)
            Me.Limits.MinWidth.Save(csFilename)
            Me.Limits.MaxWidth.Save(csFilename)

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Suffix is saved before Prefix here; the order matters only for which values are already
    ''' written if a save fails partway.
    ''' </summary>
    Public Function ValidateFormats(ByVal csFilename As String) As Boolean

        Try

            Me.Formats.Pattern.Save(csFilename)
            Me.Formats.Precision.Save(csFilename)
            Me.Formats.Grouping.Save(csFilename)
            Me.Formats.Suffix.Save(csFilename)
            Me.Formats.Separator.Save(csFilename)
            Me.Formats.Prefix.Save(csFilename)
            Me.Formats.Placeholder.Save(csFilename)

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' All nine fields of Primary are saved before any field of Secondary. A failure in Primary
    ''' therefore leaves every Secondary value unsaved.
    ''' </summary>
    Public Function ValidateFlags(ByVal csFilename As String) As Boolean

        Try

            Me.Flags.Primary.Visible.Save(csFilename)
            Me.Flags.Primary.Caption.Save(csFilename)
            Me.Flags.Primary.Order.Save(csFilename)
            Me.Flags.Primary.Hidden.Save(csFilename)
            Me.Flags.Primary.Required.Save(csFilename)
            Me.Flags.Primary.Editable.Save(csFilename)
            Me.Flags.Primary.[ReadOnly].Save(csFilename)
            Me.Flags.Primary.Searchable.Save(csFilename)
            Me.Flags.Primary.Sortable.Save(csFilename)
            Me.Flags.Secondary.Visible.Save(csFilename)
            Me.Flags.Secondary.Caption.Save(csFilename)
            Me.Flags.Secondary.Order.Save(csFilename)
            Me.Flags.Secondary.Hidden.Save(csFilename)
            Me.Flags.Secondary.Required.Save(csFilename)
            Me.Flags.Secondary.Editable.Save(csFilename)
            Me.Flags.Secondary.[ReadOnly].Save(csFilename)
            Me.Flags.Secondary.Searchable.Save(csFilename)
            Me.Flags.Secondary.Sortable.Save(csFilename)

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Active is saved before Priority, so if Priority fails, Active has already been written and
    ''' the function still returns False.
    ''' </summary>
    Public Function ValidateToggles(ByVal csFilename As String) As Boolean
        Try
            Me.Toggles.Active.Save(csFilename)
            Me.Toggles.Priority.Save(csFilename)

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

#End Region

#Region "Structures"

    ''' <summary>
    ''' The pay options are filled by initializeDefaultSettingsValues and the constructor, and
    ''' ValidatePayOptions saves all six of them.
    ''' </summary>
    Public Structure PayOptionSettings
        Public Frequency As PersistentValue(Of PayPeriod.PayPeriodFrequencyEnum)
        Public OvertimeEnabled As PersistentValue(Of Boolean)
        Public RoundUp As PersistentValue(Of Boolean)
        Public AllowNegative As PersistentValue(Of Boolean)
        Public TaxExempt As PersistentValue(Of Boolean)
        Public Decimals As PersistentValue(Of Integer)
    End Structure

    ''' <summary>
    ''' This structure holds two FlagRecord values. Because both are structures stored inside the
    ''' Flags field, a path such as Me.Flags.Primary.Visible = ... changes the stored record in
    ''' place.
    ''' </summary>
    Public Structure FlagSet
        Public Primary As ConfigurationLoader.FlagRecord
        Public Secondary As ConfigurationLoader.FlagRecord
    End Structure

    ''' <summary>
    ''' The threshold values get defaults and are read in the constructor. None of the Validate
    ''' functions here saves them.
    ''' </summary>
    Public Structure ThresholdSettings
        Public Level As PersistentValue(Of Integer)
        Public Enabled As PersistentValue(Of Boolean)
        Public Strict As PersistentValue(Of Boolean)
    End Structure

    Public Structure ToggleSettings
        Public Active As PersistentValue(Of Boolean)
        Public Priority As PersistentValue(Of Integer)
    End Structure

    ''' <summary>
    ''' This structure wraps the single default-status value, so it has its own load and save path
    ''' like the larger groups.
    ''' </summary>
    Public Structure StatusSettings
        Public [Default] As PersistentValue(Of AttendanceRecord4.AttendanceStatusEnum)
    End Structure

    Public Structure TextSettings
        Public Title As PersistentValue(Of String)
        Public Subtitle As PersistentValue(Of String)
    End Structure

    Public Structure FormatSettings
        Public Pattern As PersistentValue(Of String)
        Public Precision As PersistentValue(Of Integer)
        Public Grouping As PersistentValue(Of Boolean)
        Public Prefix As PersistentValue(Of String)
        Public Suffix As PersistentValue(Of String)
        Public Separator As PersistentValue(Of String)
        Public Placeholder As PersistentValue(Of String)
    End Structure

    Public Structure LabelSettings
        Public HeaderLabel As PersistentValue(Of String)
        Public FooterLabel As PersistentValue(Of String)
        Public NameLabel As PersistentValue(Of String)
        Public DateLabel As PersistentValue(Of String)
        Public TotalLabel As PersistentValue(Of String)
        Public NoteLabel As PersistentValue(Of String)
        Public SignatureLabel As PersistentValue(Of String)
    End Structure

    ''' <summary>
    ''' Both Primary and Secondary use this structure with the same nine fields. Each field has its
    ''' own key string, so the two records are loaded and saved separately.
    ''' </summary>
    Public Structure FlagRecord
        Public Visible As PersistentValue(Of Boolean)
        Public Caption As PersistentValue(Of String)
        Public Order As PersistentValue(Of Integer)
        Public Editable As PersistentValue(Of Boolean)
        Public Required As PersistentValue(Of Boolean)
        Public Hidden As PersistentValue(Of Boolean)
        Public [ReadOnly] As PersistentValue(Of Boolean)
        Public Searchable As PersistentValue(Of Boolean)
        Public Sortable As PersistentValue(Of Boolean)
    End Structure

    Public Structure LimitSettings
        Public MaxItems As PersistentValue(Of Integer)
        Public AutoClose As PersistentValue(Of Boolean)
        Public ShowWarnings As PersistentValue(Of Boolean)
        Public Confirm As PersistentValue(Of Boolean)
        Public Compact As PersistentValue(Of Boolean)
        Public MinWidth As PersistentValue(Of Integer)
        Public MaxWidth As PersistentValue(Of Integer)
    End Structure

    ''' <summary>
    ''' The primary code must be exactly three characters when loaded. The secondary code may be
    ''' overwritten from TotalLabel by ValidateLabels.
    ''' </summary>
    Public Structure CodeSettings
        Public PrimaryCode As PersistentValue(Of String)
        Public SecondaryCode As PersistentValue(Of String)
    End Structure

#End Region

End Class
