' Prints the box's contents onto any Graphics surface. PrintPage creates a bitmap the size of the
' target area and has ConvertToTwips draw the text into it with EM_FORMATRANGE. It then copies the
' bitmap pixel for pixel into the caller's area.
Imports System.Windows.Forms
Imports System.Runtime.InteropServices

Public Class PrintableRichTextBox
    Inherits RichTextBox

    <DllImport("USER32.DLL", EntryPoint:="SendMessage", CharSet:=CharSet.Auto)> _
    Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, _
        ByVal wp As Integer, ByRef lp As FormatRange) As IntPtr
    End Function

    <DllImport("USER32.DLL", EntryPoint:="SendMessage", CharSet:=CharSet.Auto)> _
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, _
        ByVal wp As Integer, ByVal lp As IntPtr) As IntPtr
    End Function

    ''' <summary>
    ''' Equals WM_USER + 57, the rich edit message that lays out and optionally draws a character
    ''' range on a device context.
    ''' </summary>
    Private Const EM_FORMATRANGE As Integer = 1081
    Private Const WM_USER As Integer = 1024

    ''' <summary>
    ''' Field order follows the native FORMATRANGE layout, with each Rectangle read as left, top,
    ''' right, bottom.
    ''' </summary>
    Public Structure FormatRange
        Public _hdc As IntPtr
        Public _hdcTarget As IntPtr
        Public _area As Rectangle
        Public _pageArea As Rectangle
        Public _cpMin As Integer
        Public _cpMax As Integer
    End Structure

    Public Sub PrintPage(ByVal g As Graphics, _
        ByVal area As Rectangle)

        Dim bmp As New Bitmap(area.Width, area.Height)
        Dim rect As New Rectangle(0, 0, area.Width, area.Height)
        Dim gr As Graphics = Graphics.FromImage(bmp)
        ConvertToTwips(gr, rect)
        g.DrawImage(bmp, area, rect, GraphicsUnit.Pixel)
        gr.Dispose()
        bmp.Dispose()

    End Sub

    Public Sub ConvertToTwips(ByVal g As Graphics, _
        ByVal area As Rectangle)

        'calculate 1440 rectangle out of pixels
        area.X = CInt(area.X * 1440 / g.DpiX)
        area.Y = CInt(area.Y * 1440 / g.DpiY)
        ' Width and Height receive right and bottom edges, not sizes; at 96 DPI a 480 pixel width
        ' becomes 0 + 480 * 1440 / 96 = 7200 twips.
        area.Width = CInt(area.X + area.Width * 1440 / g.DpiX)
        area.Height = CInt(area.Y + area.Height * 1440 / g.DpiY)

        Dim fmt As FormatRange
        Dim hdc As IntPtr = g.GetHdc()

        fmt = New FormatRange
        fmt._hdc = hdc
        fmt._hdcTarget = hdc
        fmt._area = area
        fmt._pageArea = area
        fmt._cpMin = 0
        ' The range 0 to -1 selects the whole text.
        fmt._cpMax = -1
        ' A nonzero wParam makes the control draw instead of only measuring.
        Dim wParam As Integer = 1

        SendMessage(Me.Handle, PrintableRichTextBox.EM_FORMATRANGE, wParam, fmt)
        ' The zero lParam frees the layout data cached by the previous call.
        SendMessage(Me.Handle, PrintableRichTextBox.EM_FORMATRANGE, 0, IntPtr.Zero)

        g.ReleaseHdc(hdc)

    End Sub

End Class
