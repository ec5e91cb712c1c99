Imports System.Reflection

' Closes the message boxes shown while a test runs (or answers Yes where asked, if told to) and keeps their texts.
Friend Class MessageBoxes
    Implements IDisposable
    Public ReadOnly Texts As New List(Of String)
    Private ReadOnly _t As New Timer With {.Interval = 200}
    Public Sub New(Optional ByVal answerYes As Boolean = False)
        AddHandler _t.Tick, Sub()
                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                    If Not f.Modal OrElse f.GetType().Name <> "MessageBoxForm" Then Continue For
                                    Texts.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                    Dim yes = If(answerYes, All(f).OfType(Of Button).FirstOrDefault(Function(b) b.Text = "Yes"), Nothing)
                                    If yes IsNot Nothing Then yes.PerformClick() Else f.Close()
                                Next
                            End Sub
        _t.Start()
    End Sub
    Private Shared Function All(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(All(x)))
    End Function
    Public Sub Dispose() Implements IDisposable.Dispose
        _t.Dispose()
    End Sub
End Class
