' Plain stand-in for ComponentOne's C1PrintDocument (page settings, blocks, pages, printing, PDF export), written from the program's calls.
Imports System.Drawing.Printing
Imports System.Globalization

Namespace C1.C1PrintDocument

    Public Class C1DMargins
        Public Property Left As Integer
        Public Property Top As Integer
        Public Property Right As Integer
        Public Property Bottom As Integer
    End Class

    Public Class DocPageSettings
        Friend Doc As C1PrintDocument
        Public ReadOnly Property Margins As New C1DMargins
        Public Property Landscape As Boolean
        Public Property Color As Boolean = True
        Public ReadOnly Property Bounds As Rectangle
            Get
                Dim s = Doc.PageSize, u = Doc.ToH(1)
                Return New Rectangle(0, 0, CInt(s.Width / u), CInt(s.Height / u))
            End Get
        End Property
    End Class

    Public Class ColumnSpacingUnitInfo
        Public Property DefaultType As Boolean
        Public Property UnitValue As String
    End Class

    Friend Class Item
        Public X, W As Single, Text As String, Font As Font, Format As StringFormat, Image As Image, Border As Boolean
    End Class

    Friend Class Line
        Public Height As Single, Break As Boolean, Items As New List(Of Item)
    End Class

    Public Class C1PrintDocument
        Inherits System.ComponentModel.Component
        Private Shared ReadOnly s_g As Graphics = NewGraphics()
        Private ReadOnly m_lines As New List(Of Line)
        Private m_pages As List(Of List(Of Line)), m_head, m_foot As List(Of Line)
        Private m_print As PrintDocument, m_next As Integer

        Public ReadOnly Property PageSettings As New DocPageSettings With {.Doc = Me}
        Public ReadOnly Property PageHeader As New DocumentElementWithRO
        Public ReadOnly Property PageFooter As New DocumentElementWithRO
        Public ReadOnly Property Style As New DocStyle
        Public ReadOnly Property ColumnSpacingUnit As New ColumnSpacingUnitInfo
        Public Property DefaultUnit As UnitTypeEnum
        Public Property DocumentName As String = ""
        Public Property C1DPageSettings As String = ""
        Public Property ColumnCount As Integer = 1
        Public Property ColumnSpacingStr As String = ""

        Public Sub StartDoc()
            m_lines.Clear() : m_pages = Nothing
        End Sub

        Public Sub EndDoc()
            m_pages = Nothing
        End Sub

        Public Sub NewPage()
            m_lines.Add(New Line With {.Break = True}) : m_pages = Nothing
        End Sub

        Public Function RenderBlock(ro As RenderObject) As MeasureInfo
            m_lines.AddRange(Flatten(ro)) : m_pages = Nothing
            Return New MeasureInfo
        End Function

        Public Function RenderBlockText(text As String) As MeasureInfo
            Return RenderBlock(New RenderText With {.Text = text})
        End Function

        Public ReadOnly Property PageCount As Integer
            Get
                Return Pages().Count
            End Get
        End Property

        Public ReadOnly Property PrintDocument As PrintDocument
            Get
                If m_print Is Nothing Then
                    m_print = New PrintDocument
                    AddHandler m_print.BeginPrint, Sub() m_next = 0
                    AddHandler m_print.PrintPage, Sub(s, e)
                                                      DrawPage(e.Graphics, m_next) : m_next += 1
                                                      e.HasMorePages = m_next < PageCount
                                                  End Sub
                End If
                m_print.DocumentName = DocumentName
                m_print.DefaultPageSettings.Landscape = PageSettings.Landscape
                Return m_print
            End Get
        End Property

        ' A page image at 100 dpi (libgdiplus under Mono records no metafiles).
        Public Function PageAsMetafile(page As Integer, b As Boolean) As Image
            Dim s = PageSize, bmp As New Bitmap(CInt(s.Width), CInt(s.Height))
            bmp.SetResolution(100, 100)
            Using g = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                DrawPage(g, page - 1)
            End Using
            Return bmp
        End Function

        ' A minimal PDF: one page per document page, the kept text in Helvetica and the table cell frames.
        Public Sub ExportToPDF(fileName As String, b As Boolean)
            Dim s = PageSize, inv = CultureInfo.InvariantCulture
            Dim objs As New List(Of String) From {"<< /Type /Catalog /Pages 2 0 R >>", "",
                "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>",
                "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica-Bold /Encoding /WinAnsiEncoding >>"}
            Dim kids As New System.Text.StringBuilder
            For i = 0 To PageCount - 1
                Dim c As New System.Text.StringBuilder
                EachItem(i, Sub(it, r)
                                If it.Border Then c.AppendFormat(inv, "{0:0.##} {1:0.##} {2:0.##} {3:0.##} re S" & vbLf, r.X * 0.72, (s.Height - r.Bottom) * 0.72, r.Width * 0.72, r.Height * 0.72)
                                If it.Text = "" Then Return
                                Dim fs = it.Font.SizeInPoints, y = (s.Height - r.Y) * 0.72 - fs
                                For Each t In it.Text.Replace(vbCr, "").Split(CChar(vbLf))
                                    Dim w = Measure(t, it.Font, 100000).Width
                                    Dim x = If(it.Format.Alignment = StringAlignment.Center, r.X + (r.Width - w) / 2, If(it.Format.Alignment = StringAlignment.Far, r.Right - w, r.X))
                                    c.AppendFormat(inv, "BT /F{0} {1:0.##} Tf {2:0.##} {3:0.##} Td ({4}) Tj ET" & vbLf, If(it.Font.Bold, 2, 1), fs, x * 0.72, y, Esc(t))
                                    y -= fs * 1.2F
                                Next
                            End Sub)
                objs.Add("<< /Length " & c.Length & " >>" & vbLf & "stream" & vbLf & c.ToString() & "endstream")
                objs.Add(String.Format(inv, "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 {0:0.##} {1:0.##}] /Resources << /Font << /F1 3 0 R /F2 4 0 R >> >> /Contents {2} 0 R >>", s.Width * 0.72, s.Height * 0.72, objs.Count))
                kids.Append(objs.Count & " 0 R ")
            Next
            objs(1) = "<< /Type /Pages /Kids [" & kids.ToString() & "] /Count " & PageCount & " >>"
            Dim sb As New System.Text.StringBuilder("%PDF-1.4" & vbLf), offs As New List(Of Integer)
            For i = 0 To objs.Count - 1
                offs.Add(sb.Length) : sb.Append(i + 1 & " 0 obj" & vbLf & objs(i) & vbLf & "endobj" & vbLf)
            Next
            Dim xref = sb.Length
            sb.Append("xref" & vbLf & "0 " & objs.Count + 1 & vbLf & "0000000000 65535 f " & vbLf)
            For Each o In offs
                sb.Append(o.ToString("0000000000") & " 00000 n " & vbLf)
            Next
            sb.Append("trailer" & vbLf & "<< /Size " & objs.Count + 1 & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
            IO.File.WriteAllBytes(fileName, System.Text.Encoding.GetEncoding(28591).GetBytes(sb.ToString()))
        End Sub

        Private Shared Function Esc(t As String) As String
            Dim sb As New System.Text.StringBuilder
            For Each ch In t
                sb.Append(If(AscW(ch) > 255, "?", If("\()".Contains(ch), "\" & ch, ch)))
            Next
            Return sb.ToString()
        End Function

        Friend Sub DrawPage(g As Graphics, index As Integer)
            EachItem(index, Sub(it, r)
                                If it.Image IsNot Nothing Then g.DrawImage(it.Image, r)
                                If it.Text <> "" Then g.DrawString(it.Text, it.Font, Brushes.Black, r, it.Format)
                                If it.Border Then g.DrawRectangle(Pens.Gray, r.X, r.Y, r.Width, r.Height)
                            End Sub)
        End Sub

        ' Page header, the page's lines, then the page footer, each item with its box in hundredths of an inch.
        Private Sub EachItem(index As Integer, act As Action(Of Item, RectangleF))
            Dim p = Pages(), x0 = Margin(PageSettings.Margins.Left), y = Margin(PageSettings.Margins.Top)
            Dim run = Sub(lines As List(Of Line))
                          For Each ln In lines
                              For Each it In ln.Items
                                  act(it, New RectangleF(x0 + it.X, y, it.W, ln.Height))
                              Next
                              y += ln.Height
                          Next
                      End Sub
            run(m_head)
            If index >= 0 AndAlso index < p.Count Then run(p(index))
            y = PageSize.Height - Margin(PageSettings.Margins.Bottom) - m_foot.Sum(Function(l) l.Height)
            run(m_foot)
        End Sub

        Private Function Pages() As List(Of List(Of Line))
            If m_pages IsNot Nothing Then Return m_pages
            m_head = Flatten(PageHeader.RenderObject) : m_foot = Flatten(PageFooter.RenderObject)
            Dim room = PageSize.Height - Margin(PageSettings.Margins.Top) - Margin(PageSettings.Margins.Bottom) - m_head.Sum(Function(l) l.Height) - m_foot.Sum(Function(l) l.Height)
            Dim page As New List(Of Line), used = 0.0F
            m_pages = New List(Of List(Of Line)) From {page}
            For Each ln In m_lines
                If page.Count > 0 AndAlso (ln.Break OrElse used + ln.Height > room) Then
                    page = New List(Of Line) : m_pages.Add(page) : used = 0
                End If
                If Not ln.Break Then page.Add(ln) : used += ln.Height
            Next
            Return m_pages
        End Function

        ' Tables become one line per row (header rows, then body rows) with a box per cell; text becomes one line.
        Private Function Flatten(ro As RenderObject) As List(Of Line)
            Dim res As New List(Of Line), avail = ContentWidth
            If TypeOf ro Is RenderTable Then
                Dim t As RenderTable = ro, x = t.Edges(avail), n = t.Columns.Count
                Dim off = If(t.Style.AlignInParentHorz = AlignInParentHorzEnum.Center, (avail - x(n)) / 2, If(t.Style.AlignInParentHorz = AlignInParentHorzEnum.Right, avail - x(n), 0))
                Dim border = Not (t.Style.Borders.Top.Empty AndAlso t.Style.Borders.Bottom.Empty)
                For Each r In t.Header.Rows.List.Concat(t.Body.Rows.List)
                    Dim rowFont = Pick({r.StyleTableCell, r.Band.StyleTableCell, t.StyleTableCell, t.Style, Style})
                    Dim ln As New Line With {.Height = Math.Max(ToH(r.Height), Measure("X", rowFont, avail).Height)}
                    Dim c = 0
                    While c < n
                        Dim cell As TableCell = Nothing, span = 1
                        If r.Cells.TryGetValue(c, cell) Then span = Math.Max(1, Math.Min(cell.SpanColumns, n - c))
                        Dim it As New Item With {.X = off + x(c), .W = x(c + span) - x(c), .Border = border}
                        If cell IsNot Nothing Then
                            Dim st = t.CellStyles(cell)
                            it.Font = Pick(st) : it.Format = Align(st)
                            If TypeOf cell.RenderObject Is RenderText Then it.Text = CType(cell.RenderObject, RenderText).Text
                            If TypeOf cell.RenderObject Is RenderImage Then it.Image = CType(cell.RenderObject, RenderImage).Image
                            If it.Text <> "" Then ln.Height = Math.Max(ln.Height, Measure(it.Text, it.Font, it.W).Height)
                        End If
                        ln.Items.Add(it) : c += span
                    End While
                    res.Add(ln)
                Next
            ElseIf TypeOf ro Is RenderText Then
                Dim st = {ro.Style, Style}, ln As New Line
                Dim it As New Item With {.W = avail, .Text = CType(ro, RenderText).Text, .Font = Pick(st), .Format = Align(st)}
                ln.Height = Measure(If(it.Text = "", "X", it.Text), it.Font, avail).Height
                ln.Items.Add(it) : res.Add(ln)
            End If
            Return res
        End Function

        Friend Shared Function Pick(styles As DocStyle()) As Font
            Dim s = styles.FirstOrDefault(Function(d) d IsNot Nothing AndAlso d.Font IsNot Nothing)
            Return If(s Is Nothing, SystemFonts.DefaultFont, s.Font)
        End Function

        Private Shared Function Align(styles As DocStyle()) As StringFormat
            Dim h = styles.FirstOrDefault(Function(d) d IsNot Nothing AndAlso d.AH.HasValue)
            Dim v = styles.FirstOrDefault(Function(d) d IsNot Nothing AndAlso d.AV.HasValue)
            Return New StringFormat With {.Alignment = ToAlign(If(h Is Nothing, "", h.AH.ToString())), .LineAlignment = ToAlign(If(v Is Nothing, "", v.AV.ToString()))}
        End Function

        Private Shared Function ToAlign(name As String) As StringAlignment
            Select Case name
                Case "Center" : Return StringAlignment.Center
                Case "Right", "Far", "Bottom" : Return StringAlignment.Far
                Case Else : Return StringAlignment.Near
            End Select
        End Function

        Private Shared Function NewGraphics() As Graphics
            Dim b As New Bitmap(1, 1)
            b.SetResolution(100, 100)
            Return Graphics.FromImage(b)
        End Function

        Friend Function Measure(text As String, f As Font, width As Single) As SizeF
            SyncLock s_g
                Return s_g.MeasureString(text, f, CInt(Math.Max(width, 1)))
            End SyncLock
        End Function

        ' Sizes the program gives are in DefaultUnit; pages are laid out in hundredths of an inch.
        Friend Function ToH(v As Double) As Single
            Select Case DefaultUnit
                Case UnitTypeEnum.InHs : Return v
                Case UnitTypeEnum.Inch : Return v * 100
                Case UnitTypeEnum.Mm : Return v * 100 / 25.4
                Case UnitTypeEnum.Twips : Return v * 100 / 1440
                Case Else : Return v * 100 / 96
            End Select
        End Function

        Friend ReadOnly Property PageSize As SizeF
            Get
                Return If(PageSettings.Landscape, New SizeF(1100, 850), New SizeF(850, 1100))
            End Get
        End Property

        Private Function Margin(v As Integer) As Single
            Return If(v > 0, ToH(v), 50)
        End Function

        Friend ReadOnly Property ContentWidth As Single
            Get
                Return PageSize.Width - Margin(PageSettings.Margins.Left) - Margin(PageSettings.Margins.Right)
            End Get
        End Property
    End Class

End Namespace
