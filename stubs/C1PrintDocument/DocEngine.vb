' Plain stand-in for ComponentOne's C1DocEngine, DocEngine.Src/.Render/.Names types, C1.Util.UIStrings and C1.C1Pdf.C1PdfDocument, written from the program's calls.
Namespace C1.C1PrintDocument
    Public Class C1DocEngine
        Public Property DisplayName As String
        Public Property Name As String
        Public Property rnd As DocEngine.Render.Root
        Public Property src As DocEngine.Src.DrawelRoot
        Public Property UIStrings As C1.Util.UIStrings
    End Class
End Namespace

Namespace C1.C1PrintDocument.DocEngine.Render
    Public Class Root
    End Class
End Namespace

Namespace C1.C1PrintDocument.DocEngine.Src.Names
    Public Enum HorzTextAlignment
        Center
    End Enum
End Namespace

Namespace C1.C1PrintDocument.DocEngine.Src
    Public Class C1DColors
        Public Bottom, Left, Right, Top As Color
    End Class

    Public Class Widths
    End Class

    Public Class Drawel
        Public bc, bo, dct, hh, ib, iba, mi, oi, pa, s, sp, ud, ww, xx, yy As Object
        Public f As Font, i As Long, n As String
    End Class

    Public Class DrawelText
        Inherits Drawel
        Public bl As Integer, cb, cf As Color, t, gn, gt As String, th As Names.HorzTextAlignment
    End Class

    Public Class DrawelRoot
        Inherits Drawel
        Public pf, ph As DrawelText, ps As Object, rf As Boolean
    End Class
End Namespace

Namespace C1.C1PrintDocument.Util
End Namespace

Namespace C1.Win.C1PrintDocument
End Namespace

Namespace C1.Util
    Public Class UIStrings
    End Class
End Namespace

Namespace C1.C1Pdf
    Public Class C1PdfDocument
        Inherits System.ComponentModel.Component
        Public Property Landscape As Boolean
    End Class
End Namespace
