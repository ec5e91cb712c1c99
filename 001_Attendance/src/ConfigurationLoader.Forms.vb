' The main window's title reads Profile.Version (a guess at the label it stands for: NoteLabel).
Partial Public Class ConfigurationLoader
    Partial Public Structure LabelSettings
        Public ReadOnly Property Version As PersistentValue(Of String)
            Get
                Return NoteLabel
            End Get
        End Property
    End Structure
End Class
