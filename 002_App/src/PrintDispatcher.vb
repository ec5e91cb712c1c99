Imports System.IO
Imports System.Drawing.Imaging

' Saves previewed pages as a PDF file, one page image per PDF page.
Friend Module PrintDispatcher
    Friend Enum PrintSize
        Normal
        Large
        Small
    End Enum

    Public Sub SaveAsPdf(ByVal pages As IList(Of Image), ByVal landscape As Boolean)
        If pages Is Nothing OrElse pages.Count = 0 Then Return
        Using dlg As New SaveFileDialog With {.Filter = "PDF (*.pdf)|*.pdf", .DefaultExt = "pdf"}
            If dlg.ShowDialog() <> DialogResult.OK Then Return
            WritePdf(dlg.FileName, pages, landscape)
        End Using
    End Sub

    Public Sub ExportPages(ByVal pages As IList(Of Image), ByVal landscape As Boolean)
        SaveAsPdf(pages, landscape)
    End Sub

    Friend Sub WritePdf(ByVal fileName As String, ByVal pages As IList(Of Image), ByVal landscape As Boolean)
        Dim w As Integer = If(landscape, 792, 612), h As Integer = If(landscape, 612, 792)
        Using fs As New FileStream(fileName, FileMode.Create), bw As New BinaryWriter(fs)
            Dim offsets As New List(Of Long)
            Dim put = Sub(s As String) bw.Write(Text.Encoding.ASCII.GetBytes(s))
            Dim obj = Sub(body As String)
                          offsets.Add(fs.Position)
                          put((offsets.Count) & " 0 obj" & vbLf & body & vbLf & "endobj" & vbLf)
                      End Sub
            put("%PDF-1.4" & vbLf)
            Dim kids = String.Join(" ", Enumerable.Range(0, pages.Count).Select(Function(i) (3 + i * 3) & " 0 R"))
            obj("<< /Type /Catalog /Pages 2 0 R >>")
            obj("<< /Type /Pages /Kids [" & kids & "] /Count " & pages.Count & " >>")
            For i = 0 To pages.Count - 1
                Dim jpg As Byte()
                Using bmp As New Bitmap(pages(i).Width, pages(i).Height), g = Graphics.FromImage(bmp), ms As New MemoryStream()
                    g.Clear(Color.White) : g.DrawImage(pages(i), 0, 0, bmp.Width, bmp.Height)
                    bmp.Save(ms, ImageFormat.Jpeg) : jpg = ms.ToArray()
                    Dim n = 3 + i * 3
                    obj("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 " & w & " " & h & "] /Resources << /XObject << /I" & i & " " & (n + 2) & " 0 R >> >> /Contents " & (n + 1) & " 0 R >>")
                    Dim content = "q " & w & " 0 0 " & h & " 0 0 cm /I" & i & " Do Q"
                    obj("<< /Length " & content.Length & " >>" & vbLf & "stream" & vbLf & content & vbLf & "endstream")
                    offsets.Add(fs.Position)
                    put((offsets.Count) & " 0 obj" & vbLf & "<< /Type /XObject /Subtype /Image /Width " & bmp.Width & " /Height " & bmp.Height & " /ColorSpace /DeviceRGB /BitsPerComponent 8 /Filter /DCTDecode /Length " & jpg.Length & " >>" & vbLf & "stream" & vbLf)
                    bw.Write(jpg)
                    put(vbLf & "endstream" & vbLf & "endobj" & vbLf)
                End Using
            Next
            Dim xref = fs.Position
            put("xref" & vbLf & "0 " & (offsets.Count + 1) & vbLf & "0000000000 65535 f " & vbLf)
            For Each o In offsets
                put(o.ToString("0000000000") & " 00000 n " & vbLf)
            Next
            put("trailer" & vbLf & "<< /Size " & (offsets.Count + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
        End Using
    End Sub
End Module
