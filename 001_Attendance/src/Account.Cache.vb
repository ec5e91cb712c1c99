Partial Public Class Account
    Private m_Owner As PageCache

    Public ReadOnly Property Cache As PageCache
        Get
            Return m_Owner
        End Get
    End Property
End Class
