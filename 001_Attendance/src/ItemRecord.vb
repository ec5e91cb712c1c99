''' <summary>
''' Holds seven settable values, either left at their defaults or copied one by one from the Value
''' of each entry in a ConfigurationLoader.FormatSettings.
''' </summary>
Public Class ItemRecord


    Public Property Title As String

    Public Property Count As Integer
    Public Property IsActive As Boolean

    Public Property Summary As String

    Public Property Owner As String

    Public Property Region As String

    Public Property Code As String

    Public Sub New()

    End Sub
    ''' <summary>
    ''' Values map across unlike names, such as Pattern to Title, Precision to Count and Grouping to
    ''' IsActive.
    ''' </summary>
    Public Sub New(ByVal settings As ConfigurationLoader.FormatSettings)
        With settings
            Me.Title = .Pattern.Value
            Me.Count = .Precision.Value
            Me.IsActive = .Grouping.Value
            Me.Summary = .Suffix.Value
            Me.Owner = .Separator.Value
            Me.Region = .Prefix.Value
            Me.Code = .Placeholder.Value
        End With
    End Sub

End Class
