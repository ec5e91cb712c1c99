Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Partial Public Class MainForm2
    Inherits System.Windows.Forms.Form
    Implements Dialogs.IRefreshable, ChangeBroadcaster.ISubscriber

    Friend OpenForms As New System.Collections.ArrayList
    Private _isInitialized As Boolean = True

    Public Sub New()
        MyBase.New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ' The side-bar toggle sits only in the C1 WindowMenu, which no control hosts: View shows it.
        IndexMenuItem.DropDownItems.Add(FilterCommand.CreateMenuItem())
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose, never from the finalizer path.
            If disposing Then
                If Not (_components Is Nothing) Then
                    _components.Dispose()
                End If
            End If
        Finally
            ' Runs in Finally so the base form is still disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
