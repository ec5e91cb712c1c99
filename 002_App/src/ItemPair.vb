''' <summary>
''' Holds two FlagHolder values in a fixed order, checked once when built so the first is disabled
''' and the second enabled; the fields are read-only, so both properties return those same
''' references.
''' </summary>
Friend Class ItemPair
    Private ReadOnly _firstItem As FlagHolder
    Private ReadOnly _secondItem As FlagHolder

    Friend Sub New(ByVal firstItem As FlagHolder, ByVal secondItem As FlagHolder)
        ' The first argument is checked before the second, so if both are wrong, the exception
        ' describes the first.
        If firstItem.Enabled Then Throw New System.ArgumentException(StringTable.GetString(248247),
                                                                     StringTable.GetString(248290))
        If Not secondItem.Enabled Then Throw New System.ArgumentException(StringTable.GetString(248321),
                                                                          StringTable.GetString(248366))

        Me._firstItem = firstItem
        Me._secondItem = secondItem
    End Sub

    Friend ReadOnly Property FirstItem As FlagHolder
        Get
            Return Me._firstItem
        End Get
    End Property
    Friend ReadOnly Property SecondItem As FlagHolder
        Get
            Return _secondItem
        End Get
    End Property
End Class
