' The entry form's message texts (Resources/ResourcesUI.resx).
Friend Module ResourcesUI
    Private ReadOnly Texts As New Resources.ResourceManager("App.ResourcesUI", GetType(ResourcesUI).Assembly)

    Public ReadOnly Property CheckForm As String
        Get
            Return Texts.GetString("CheckForm")
        End Get
    End Property

    Public ReadOnly Property ErrGeneric As String
        Get
            Return Texts.GetString("ErrGeneric")
        End Get
    End Property

    Public ReadOnly Property ErrNonInteger As String
        Get
            Return Texts.GetString("ErrNonInteger")
        End Get
    End Property

    Public ReadOnly Property ErrSaveDetails As String
        Get
            Return Texts.GetString("ErrSaveDetails")
        End Get
    End Property

    Public ReadOnly Property ErrSaveRecord As String
        Get
            Return Texts.GetString("ErrSaveRecord")
        End Get
    End Property

    Public ReadOnly Property WarnChangedDataIsInvalid As String
        Get
            Return Texts.GetString("WarnChangedDataIsInvalid")
        End Get
    End Property
End Module
