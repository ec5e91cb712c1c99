''' <summary>
''' Wraps a Page3 and turns its Name into display text, optionally adding the sum of two reward
''' counts that callers set after construction. Total reads straight from the wrapped source.
''' </summary>
Public Class Summary
    Private mSource As Page3
    Private mShowExtrasInName As Boolean = False
    Private mPrimaryCount As Integer
    Private mSecondaryCount As Integer

    Sub New(ByVal aSchedule As Page3, ByVal aShowExtraRewardsInName As Boolean)
        ' Rejecting a null schedule here means every instance holds a source, which Total relies
        ' on since it reads mSource without a check.
        If aSchedule Is Nothing Then Throw New Exception(EmbeddedStrings.ReadString(47841))
        mShowExtrasInName = aShowExtraRewardsInName
        mSource = aSchedule
        ' Both counts start at zero, so ToString shows the plain name until a caller sets one.
        PrimaryCount = 0
        SecondaryCount = 0

    End Sub
    Public ReadOnly Property Source() As Page3
        Get
            If mSource IsNot Nothing Then Return mSource Else Return Nothing
        End Get
    End Property
    Public Property PrimaryCount() As Integer
        Get
            Return mPrimaryCount
        End Get
        Set(ByVal value As Integer)
            mPrimaryCount = value
        End Set
    End Property

    Public Property SecondaryCount() As Integer
        Get
            Return mSecondaryCount
        End Get
        Set(ByVal value As Integer)
            mSecondaryCount = value
        End Set
    End Property
    Public ReadOnly Property Total As Integer
        Get
            Return mSource.Total
        End Get
    End Property
    Public Overrides Function ToString() As String
        Dim n As String
        If mSource Is Nothing Then Return ""
        n = mSource.Name
        If mShowExtrasInName Then
            ' With PrimaryCount 2 and SecondaryCount 0, aRewards is 2 and the name gets wrapped.
            ' With both counts at zero, the name stays unchanged.
            If mPrimaryCount > 0 Or mSecondaryCount > 0 Then
                Dim aRewards As Integer = mPrimaryCount + mSecondaryCount
                n = EmbeddedStrings.ReadString(47297) & n & EmbeddedStrings.ReadString(47775) & aRewards & EmbeddedStrings.ReadString(47798)
            End If
        End If
        Return n
    End Function
End Class
