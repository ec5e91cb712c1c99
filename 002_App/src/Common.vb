' Holds two shared three-element string arrays filled by StringTable lookups, an interface with
' three invoice callbacks, and FlagHolder, a FlagBase subclass exposing one boolean fixed at
' construction.
Option Strict On
Imports System.Security.Cryptography

Friend Module StringTable2

    Friend PrimaryStrings() As String = {StringTable.GetString(28550), StringTable.GetString(55713), StringTable.GetString(28567)}
    Friend SecondaryStrings() As String = {StringTable.GetString(55734), StringTable.GetString(55737), StringTable.GetString(55744)}

    Interface IEventSink

        Sub Handle(item As Invoice)

        Sub Process(item As Invoice)

        Sub Dispatch(item As Invoice)

    End Interface


End Module

Class FlagHolder
    Inherits FlagBase

    Private ReadOnly enabledValue As Boolean

    Friend Sub New(ByVal enabledValue As Boolean)
        Me.enabledValue = enabledValue
    End Sub

    Friend ReadOnly Property Enabled() As Boolean
        Get
            Return enabledValue
        End Get
    End Property

End Class
