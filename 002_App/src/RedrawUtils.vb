Option Explicit On
Option Strict On
Imports System.Windows.Forms

Module RedrawUtils

    ''' <summary>
    ''' Win32 WM_SETREDRAW. A wParam of 1 turns painting on and 0 turns it off. Every suspend needs
    ''' a matching enable, or the control stops painting.
    ''' </summary>
    Private Const WM_SETREDRAW As Integer = &HB

#Region "Utility Declarations"
    Public Declare Function SendMessageA Lib "user32" Alias "SendMessageA" _
      (ByVal hWnd As Integer, ByVal wMsg As Integer, _
        ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    ''' <summary>
    ''' Turn On Drawing of Control
    ''' </summary>
    ''' <param name="ctrl">The Control to Modify</param>
    ''' <param name="doRefresh">Perform refresh</param>
    Public Sub SetRedraw(ByVal ctrl As Control, _
        ByVal doRefresh As Boolean)
        ' Disposed or disposing controls are skipped, because reading Handle on a disposed control
        ' throws.
        If ctrl.IsDisposed OrElse ctrl.Disposing Then Exit Sub

        Dim handle As IntPtr = ctrl.Handle
        Dim returnValue As Integer = SendMessageA(handle.ToInt32, _
            WM_SETREDRAW, 1, 0)
        If doRefresh Then
            ctrl.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' Turn Off Drawing of control
    ''' </summary>
    Public Sub SuspendRedraw(ByVal ctrl As Control)
        If Not (ctrl.IsDisposed OrElse ctrl.Disposing) Then
            Dim returnValue As Integer = SendMessageA(ctrl.Handle.ToInt32, _
                WM_SETREDRAW, 0, 0)
        End If
    End Sub

    ''' <summary>
    ''' Turn Off Drawing of control and all child controls recursively.
    ''' </summary>
    Public Sub SuspendRedrawRecursive(ByVal ctrl As Control)
        Dim returnValue As Integer = SendMessageA(ctrl.Handle.ToInt32, _
            WM_SETREDRAW, 0, 0)

        ' Covers the whole child tree, with each parent handled before its children.
        For Each childCtl As Control In ctrl.Controls
            SuspendRedrawRecursive(childCtl)
        Next
    End Sub


    Public Sub SetRedraw(ByVal ctrl As Control)
        '- Turn On Drawing and refresh
        SetRedraw(ctrl, True)
    End Sub

    ''' <summary>
    ''' Turn On Drawing of control and all child controls recursively.
    ''' </summary>
    Public Sub ResumeRedrawRecursive(ByVal ctrl As Control)
        ' The parent is turned on and refreshed before its children. Each child then turns on and
        ' refreshes itself.
        SetRedraw(ctrl, True)

        For Each childCtl As Control In ctrl.Controls
            ResumeRedrawRecursive(childCtl)
        Next
    End Sub


#End Region

End Module
