' Stand-in for ComponentOne's C1.Win.C1List, written from the program's calls.
Namespace C1.Win.C1List

    Public Enum LineStyleEnum
        None
        [Single]
        Raised
        Inset
    End Enum

    Public Class Style
        Public Property BackColor As Color = SystemColors.Window
        Public Property ForeColor As Color = SystemColors.WindowText
    End Class

    Public Class ListRowDivider
        Public Property Color As Color = SystemColors.ControlDark
        Public Property Style As LineStyleEnum = LineStyleEnum.[Single]
    End Class

    Public Class C1List
        Inherits ListBox
        Implements ISupportInitialize

        Public Property AddItemSeparator As Char = ";"c
        Public Property CaptionHeight As Integer
        Public Property CaptionStyle As New Style
        Public Property ColumnCaptionHeight As Integer
        Public Property ColumnFooterHeight As Integer
        Public Property DeadAreaBackColor As Color
        Public Property EvenRowStyle As New Style
        Public Property FooterStyle As New Style
        Public Property HeadingStyle As New Style
        Public Property HighLightRowStyle As New Style
        Public Property OddRowStyle As New Style
        Public Property SelectedStyle As New Style
        Public Property MatchEntryTimeout As Long
        Public Property RowSubDividerColor As Color
        Public Property PropBag As String
        Public ReadOnly Property RowDivider As New ListRowDivider
        Public ReadOnly Property Images As New List(Of Image)

        Private _style As New Style
        Public Property Style As Style
            Get
                Return _style
            End Get
            Set(value As Style)
                _style = value
                If value IsNot Nothing Then BackColor = value.BackColor : ForeColor = value.ForeColor
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
