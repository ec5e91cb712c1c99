' The history grid's columns and the font the grids use.
Partial Class LessonInfoForm
    Private Const COLUMN_DATE As Integer = 1
    Private Const COLUMN_STATUS As Integer = 2
    Private Const COLUMN_CLASSROOM As Integer = 3
    Private Const COLUMN_INSTRUMENT As Integer = 4
    Private Const COLUMN_TOTALDURATION As Integer = 5

    Private ReadOnly appSetting As New GridSettings

    Private Class GridSettings
        Public ReadOnly Property GridResultFontName As String
            Get
                Return Control.DefaultFont.Name
            End Get
        End Property
    End Class
End Class
