' Stand-in for the TX Text Control library (TXTextControl): page layout used by print, print preview,
' page numbers and PDF (PDFsharp); DOCX through DocumentFormat.OpenXml.
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports W = DocumentFormat.OpenXml.Wordprocessing

Namespace TXTextControl

    ''' <summary>A paragraph of the text with the look of its first character; table rows carry their table.</summary>
    Friend Class Para
        Public Start As Integer, Text As String, Font As Font, Color As Color, Align As HorizontalAlignment, Indent As Single
        Public Table As Table, Row As Integer

        Friend Shared Function Read(tx As TextControl) As List(Of Para)
            Dim l As New List(Of Para)
            Dim s As String = tx.Text, p As Integer = 0
            Dim tables As List(Of Table) = tx.Items(Of Table)()
            Dim ss As Integer = tx.SelectionStart, sl As Integer = tx.SelectionLength
            tx.Internal(Sub()
                            While p < s.Length
                                Dim e As Integer = s.IndexOf(vbLf, p)
                                If e < 0 Then e = s.Length
                                Dim t As Table = tables.Find(Function(x) p >= x.Pos AndAlso p < x.Pos + x.Len)
                                Dim q As New Para With {.Start = p, .Text = s.Substring(p, e - p), .Table = t}
                                Dim prev As Para = If(l.Count > 0 AndAlso t IsNot Nothing AndAlso l(l.Count - 1).Table Is t, l(l.Count - 1), Nothing)
                                If prev IsNot Nothing Then
                                    q.Row = prev.Row + 1 : q.Font = prev.Font
                                Else
                                    tx.Select(p, If(e > p, 1, 0))
                                    q.Font = If(tx.SelectionFont, tx.Font) : q.Color = tx.SelectionColor
                                    q.Align = tx.ParagraphFormat.Alignment : q.Indent = tx.SelectionIndent * 0.75F
                                End If
                                l.Add(q)
                                p = e + 1
                            End While
                            tx.Select(ss, sl)
                        End Sub)
            Return l
        End Function
    End Class

    Friend MustInherit Class Canvas
        Public MustOverride Function Measure(s As String, f As Font) As Single
        Public MustOverride Sub Text(s As String, f As Font, c As Color, r As RectangleF, a As HorizontalAlignment)
        Public MustOverride Sub Line(x1 As Single, y1 As Single, x2 As Single, y2 As Single)
        Public MustOverride Sub Fill(c As Color, r As RectangleF)
    End Class

    ''' <summary>Draws in device pixels (scale: pixels per point); fonts are sized in the same units.</summary>
    Friend Class GdiCanvas
        Inherits Canvas
        Private ReadOnly _g As Graphics, _s As Single
        Private ReadOnly _fonts As New Dictionary(Of Font, Font)
        Public Sub New(g As Graphics)
            _g = g
            _g.PageUnit = GraphicsUnit.Pixel
            _s = _g.DpiX / 72.0F
        End Sub
        Private Function F(f0 As Font) As Font
            If Not _fonts.ContainsKey(f0) Then _fonts(f0) = New Font(f0.FontFamily, f0.SizeInPoints * _s, f0.Style, GraphicsUnit.World)
            Return _fonts(f0)
        End Function
        Private Function R(r0 As RectangleF) As RectangleF
            Return New RectangleF(r0.X * _s, r0.Y * _s, r0.Width * _s, r0.Height * _s)
        End Function
        Public Overrides Function Measure(s As String, f0 As Font) As Single
            Return _g.MeasureString(s, F(f0)).Width / _s
        End Function
        Public Overrides Sub Text(s As String, f0 As Font, c As Color, r0 As RectangleF, a As HorizontalAlignment)
            Using b As New SolidBrush(If(c.IsEmpty, Color.Black, c)), sf As New StringFormat()
                sf.Alignment = If(a = HorizontalAlignment.Center, StringAlignment.Center, If(a = HorizontalAlignment.Right, StringAlignment.Far, StringAlignment.Near))
                sf.FormatFlags = sf.FormatFlags Or StringFormatFlags.NoClip
                _g.DrawString(s, F(f0), b, R(r0), sf)
            End Using
        End Sub
        Public Overrides Sub Line(x1 As Single, y1 As Single, x2 As Single, y2 As Single)
            Using p As New Pen(Color.Black, _s / 2)
                _g.DrawLine(p, x1 * _s, y1 * _s, x2 * _s, y2 * _s)
            End Using
        End Sub
        Public Overrides Sub Fill(c As Color, r0 As RectangleF)
            Using b As New SolidBrush(c)
                _g.FillRectangle(b, R(r0))
            End Using
        End Sub
    End Class

    Friend Class PdfCanvas
        Inherits Canvas
        Private ReadOnly _g As XGraphics
        Public Sub New(g As XGraphics)
            _g = g
        End Sub
        Private Shared Function XF(f As Font) As XFont
            Return New XFont(f.Name, f.SizeInPoints, If(f.Bold, XFontStyleEx.Bold, XFontStyleEx.Regular) Or If(f.Italic, XFontStyleEx.Italic, XFontStyleEx.Regular))
        End Function
        Public Overrides Function Measure(s As String, f As Font) As Single
            Return CSng(_g.MeasureString(s, XF(f)).Width)
        End Function
        Public Overrides Sub Text(s As String, f As Font, c As Color, r As RectangleF, a As HorizontalAlignment)
            Dim fmt As New XStringFormat With {.LineAlignment = XLineAlignment.Near,
                .Alignment = If(a = HorizontalAlignment.Center, XStringAlignment.Center, If(a = HorizontalAlignment.Right, XStringAlignment.Far, XStringAlignment.Near))}
            _g.DrawString(s, XF(f), New XSolidBrush(XColor.FromArgb(If(c.IsEmpty, Color.Black, c).ToArgb())), New XRect(r.X, r.Y, r.Width, r.Height), fmt)
        End Sub
        Public Overrides Sub Line(x1 As Single, y1 As Single, x2 As Single, y2 As Single)
            _g.DrawLine(New XPen(XColors.Black, 0.5), x1, y1, x2, y2)
        End Sub
        Public Overrides Sub Fill(c As Color, r As RectangleF)
            _g.DrawRectangle(New XSolidBrush(XColor.FromArgb(c.ToArgb())), New XRect(r.X, r.Y, r.Width, r.Height))
        End Sub
    End Class

    ''' <summary>The document cut into pages (units: points); each page is a list of drawing steps.</summary>
    Friend Class Layout
        Friend Class Page
            Public Size As SizeF
            Public Steps As New List(Of Action(Of Canvas))
            Public Section As Section, FirstOfSection As Boolean
        End Class
        Public ReadOnly Pages As New List(Of Page)
        Private ReadOnly _starts As New List(Of KeyValuePair(Of Integer, Integer))
        Private ReadOnly _tx As TextControl
        Private _y, _top, _bottom, _left, _width As Single
        Private _page As Page

        Public Sub New(tx As TextControl, m As Canvas)
            _tx = tx
            Dim paras As List(Of Para) = Para.Read(tx)
            Dim sec As Section = Nothing
            NewPage(tx.Sections.GetAt(0), True)
            For Each p As Para In paras
                Dim s As Section = tx.Sections.GetAt(p.Start)
                If sec IsNot Nothing AndAlso s IsNot sec AndAlso _page.Steps.Count > 0 Then NewPage(s, True)
                If sec Is Nothing OrElse s IsNot sec Then _page.Section = s
                sec = s
                _starts.Add(New KeyValuePair(Of Integer, Integer)(p.Start, Pages.Count - 1))
                If p.Table IsNot Nothing Then
                    If p.Row >= 0 Then TableRow(p, m)
                    Continue For
                End If
                Dim parts() As String = p.Text.Split(vbFormFeed(0)), at As Integer = p.Start
                For i As Integer = 0 To parts.Length - 1
                    If i > 0 Then
                        NewPage(tx.Sections.GetAt(at), False)
                        _starts.Add(New KeyValuePair(Of Integer, Integer)(at, Pages.Count - 1))
                    End If
                    TextBlock(parts(i), p, m)
                    at += parts(i).Length + 1
                Next
            Next
        End Sub

        Private Sub NewPage(s As Section, first As Boolean)
            Dim ps As PageSize = _tx.PageSize, mg As PageMargins = s.Format.PageMargins
            _page = New Page With {.Size = New SizeF(CSng(ps.Width * 0.72), CSng(ps.Height * 0.72)), .Section = s, .FirstOfSection = first}
            Pages.Add(_page)
            _left = CSng(mg.Left * 0.72) : _top = CSng(mg.Top * 0.72) : _bottom = _page.Size.Height - CSng(mg.Bottom * 0.72)
            _width = _page.Size.Width - _left - CSng(mg.Right * 0.72)
            _y = _top
        End Sub

        Private ReadOnly _widths As New Dictionary(Of String, Single)
        ''' <summary>Cuts s into lines no wider than w (words measured once each).</summary>
        Private Function Wrap(s As String, f As Font, w As Single, m As Canvas) As List(Of String)
            Dim lines As New List(Of String), cur As String = "", cw As Single = 0, sp As Single = Width(" ", f, m)
            For Each word As String In s.Replace(vbTab, "    ").Split(" "c)
                Dim ww As Single = Width(word, f, m)
                If cur.Length > 0 AndAlso cw + sp + ww > w Then
                    lines.Add(cur) : cur = word : cw = ww
                Else
                    cw += If(cur.Length = 0, ww, sp + ww) : cur = If(cur.Length = 0, word, cur & " " & word)
                End If
            Next
            lines.Add(cur)
            Return lines
        End Function
        Private Function Width(word As String, f As Font, m As Canvas) As Single
            Dim k As String = f.Name & f.SizeInPoints & CInt(f.Style) & ChrW(1) & word
            If Not _widths.ContainsKey(k) Then _widths(k) = m.Measure(word, f)
            Return _widths(k)
        End Function

        Private Sub TextBlock(s As String, p As Para, m As Canvas)
            Dim h As Single = p.Font.SizeInPoints * 1.2F
            For Each l As String In Wrap(s, p.Font, _width - p.Indent, m)
                If _y + h > _bottom AndAlso _y > _top Then NewPage(_page.Section, False)
                Dim r As New RectangleF(_left + p.Indent, _y, _width - p.Indent, h), f As Font = p.Font, c As Color = p.Color, a As HorizontalAlignment = p.Align
                _page.Steps.Add(Sub(cv) cv.Text(l, f, c, r, a))
                _y += h
            Next
        End Sub

        Private Sub TableRow(p As Para, m As Canvas)
            Dim t As Table = p.Table, row As List(Of TableCell) = t.Data(p.Row)
            Dim cw As Single = _width / Math.Max(1, t.ColCount), lh As Single = p.Font.SizeInPoints * 1.2F
            Dim cells = row.Select(Function(c) Wrap(c.Text, p.Font, cw - 4, m)).ToList()
            Dim h As Single = cells.Max(Function(l) l.Count) * lh + 4
            If _y + h > _bottom AndAlso _y > _top Then NewPage(_page.Section, False)
            Dim grid As Boolean = t.Owner.Tables.GridLines, f As Font = p.Font
            For i As Integer = 0 To row.Count - 1
                Dim r As New RectangleF(_left + i * cw, _y, cw, h), c As TableCell = row(i), text As String = String.Join(vbLf, cells(i))
                _page.Steps.Add(Sub(cv)
                                    If Not c.CellFormat.BackColor.IsEmpty AndAlso c.CellFormat.BackColor.A > 0 Then cv.Fill(c.CellFormat.BackColor, r)
                                    cv.Text(text, f, c.CellFormat.TextColor, New RectangleF(r.X + 2, r.Y + 2, r.Width - 4, r.Height - 4), c.Alignment)
                                    If grid OrElse c.CellFormat.TopBorderWidth > 0 Then cv.Line(r.Left, r.Top, r.Right, r.Top)
                                    If grid OrElse c.CellFormat.BottomBorderWidth > 0 Then cv.Line(r.Left, r.Bottom, r.Right, r.Bottom)
                                    If grid Then cv.Line(r.Left, r.Top, r.Left, r.Bottom) : cv.Line(r.Right, r.Top, r.Right, r.Bottom)
                                End Sub)
            Next
            _y += h
        End Sub

        ''' <summary>Page index (0-based) of a text position.</summary>
        Public Function PageOf(pos As Integer) As Integer
            Dim r As Integer = 0
            For Each kv In _starts
                If kv.Key > pos Then Exit For
                r = kv.Value
            Next
            Return r
        End Function

        Public Sub Draw(index As Integer, cv As Canvas)
            Dim pg As Page = Pages(index)
            For Each s In pg.Steps
                s(cv)
            Next
            Dim mg As PageMargins = pg.Section.Format.PageMargins
            Dim hf As HeaderFooterCollection = pg.Section.HeadersAndFooters
            Dim head As HeaderFooter = If(pg.FirstOfSection, hf.GetItem(HeaderFooterType.FirstHeader), Nothing)
            If head Is Nothing Then head = hf.GetItem(HeaderFooterType.Header)
            Dim foot As HeaderFooter = If(pg.FirstOfSection, hf.GetItem(HeaderFooterType.FirstFooter), Nothing)
            If foot Is Nothing Then foot = hf.GetItem(HeaderFooterType.Footer)
            Dim x As Single = CSng(mg.Left * 0.72), w As Single = pg.Size.Width - x - CSng(mg.Right * 0.72)
            If head IsNot Nothing Then Band(head, index + 1, cv, x, 20, w)
            If foot IsNot Nothing Then Band(foot, index + 1, cv, x, pg.Size.Height - CSng(mg.Bottom * 0.72) + 8, w)
        End Sub

        Private Shared Sub Band(hf As HeaderFooter, page As Integer, cv As Canvas, x As Single, y As Single, w As Single)
            Dim f As Font = hf.Box.Font
            Dim a As HorizontalAlignment = Para.Read(hf.Box).Select(Function(p) p.Align).FirstOrDefault()
            For Each l As String In hf.RenderText(page).Split(ChrW(10))
                If l.Trim().Length = 0 Then Continue For
                cv.Text(l.Replace(vbTab, "  "), f, Color.Black, New RectangleF(x, y, w, f.SizeInPoints * 1.3F), a)
                y += f.SizeInPoints * 1.2F
            Next
        End Sub
    End Class

    ''' <summary>Finds TrueType files for PDFsharp (needed off Windows).</summary>
    Friend Class FontFiles
        Implements IFontResolver
        Private Shared ReadOnly Dirs() As String = {"/usr/share/fonts/truetype/dejavu", IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Windows), "Fonts")}
        Private Shared ReadOnly Names()() As String = {
            New String() {"DejaVuSans.ttf", "arial.ttf"}, New String() {"DejaVuSans-Bold.ttf", "arialbd.ttf"},
            New String() {"DejaVuSans-Oblique.ttf", "ariali.ttf"}, New String() {"DejaVuSans-BoldOblique.ttf", "arialbi.ttf"}}
        Public Function ResolveTypeface(familyName As String, isBold As Boolean, isItalic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
            Return New FontResolverInfo("F" & (If(isBold, 1, 0) + If(isItalic, 2, 0)))
        End Function
        Public Function GetFont(faceName As String) As Byte() Implements IFontResolver.GetFont
            For Each n As String In Names(CInt(faceName.Substring(1)))
                For Each d As String In Dirs
                    If IO.File.Exists(IO.Path.Combine(d, n)) Then Return IO.File.ReadAllBytes(IO.Path.Combine(d, n))
                Next
            Next
            Throw New IO.FileNotFoundException("TXTextControl stand-in: no TrueType font found for PDF output.")
        End Function
        Friend Shared Sub Install()
            If GlobalFontSettings.FontResolver Is Nothing Then GlobalFontSettings.FontResolver = New FontFiles()
        End Sub
    End Class

    Friend Module PdfFile
        Friend Sub Save(tx As TextControl, path As String)
            FontFiles.Install()
            Dim lay As Layout = tx.GetLayout()
            Using doc As New PdfSharp.Pdf.PdfDocument()
                For i As Integer = 0 To lay.Pages.Count - 1
                    Dim pg = doc.AddPage()
                    pg.Width = XUnit.FromPoint(lay.Pages(i).Size.Width) : pg.Height = XUnit.FromPoint(lay.Pages(i).Size.Height)
                    Using g As XGraphics = XGraphics.FromPdfPage(pg)
                        lay.Draw(i, New PdfCanvas(g))
                    End Using
                Next
                doc.Save(path)
            End Using
        End Sub
    End Module

    Friend Module DocxFile
        Private Function Run(s As String, f As Font, c As Color) As W.Run
            Dim rp As New W.RunProperties(New W.RunFonts With {.Ascii = f.Name, .HighAnsi = f.Name}, New W.FontSize With {.Val = CInt(f.SizeInPoints * 2).ToString()})
            If f.Bold Then rp.Append(New W.Bold())
            If f.Italic Then rp.Append(New W.Italic())
            If f.Underline Then rp.Append(New W.Underline With {.Val = W.UnderlineValues.Single})
            If Not c.IsEmpty AndAlso c.ToArgb() <> Color.Black.ToArgb() Then rp.Append(New W.Color With {.Val = (c.ToArgb() And &HFFFFFF).ToString("X6")})
            Return New W.Run(rp, New W.Text(s) With {.Space = DocumentFormat.OpenXml.SpaceProcessingModeValues.Preserve})
        End Function

        Private Function Jc(a As HorizontalAlignment) As W.ParagraphProperties
            Dim v As W.JustificationValues = If(a = HorizontalAlignment.Center, W.JustificationValues.Center, If(a = HorizontalAlignment.Right, W.JustificationValues.Right, W.JustificationValues.Left))
            Return New W.ParagraphProperties(New W.Justification With {.Val = v})
        End Function

        Private Function Paragraph(s As String, f As Font, c As Color, a As HorizontalAlignment) As W.Paragraph
            Dim p As New W.Paragraph(Jc(a))
            Dim parts() As String = s.Split(vbFormFeed(0))
            For i As Integer = 0 To parts.Length - 1
                If i > 0 Then p.Append(New W.Run(New W.Break With {.Type = W.BreakValues.Page}))
                For Each piece In parts(i).Split(vbTab(0)).Select(Function(x, k) New With {x, k})
                    If piece.k > 0 Then p.Append(New W.Run(New W.TabChar()))
                    p.Append(Run(piece.x, f, c))
                Next
            Next
            Return p
        End Function

        Friend Sub Save(tx As TextControl, path As String)
            Using doc = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Create(path, DocumentFormat.OpenXml.WordprocessingDocumentType.Document)
                Dim main = doc.AddMainDocumentPart()
                Dim body As New W.Body()
                Dim tbl As W.Table = Nothing
                For Each p As Para In Para.Read(tx)
                    If p.Table Is Nothing Then
                        tbl = Nothing
                        body.Append(Paragraph(p.Text, p.Font, p.Color, p.Align))
                    ElseIf p.Row >= 0 Then
                        If tbl Is Nothing OrElse p.Row = 0 Then
                            Dim b As DocumentFormat.OpenXml.OpenXmlElement = If(p.Table.Owner.Tables.GridLines, New W.TableBorders(New W.TopBorder With {.Val = W.BorderValues.Single}, New W.BottomBorder With {.Val = W.BorderValues.Single}, New W.InsideHorizontalBorder With {.Val = W.BorderValues.Single}, New W.InsideVerticalBorder With {.Val = W.BorderValues.Single}, New W.LeftBorder With {.Val = W.BorderValues.Single}, New W.RightBorder With {.Val = W.BorderValues.Single}), New W.TableBorders())
                            tbl = New W.Table(New W.TableProperties(b, New W.TableWidth With {.Type = W.TableWidthUnitValues.Pct, .Width = "5000"}))
                            body.Append(tbl)
                        End If
                        Dim tr As New W.TableRow()
                        For Each c As TableCell In p.Table.Data(p.Row)
                            Dim tcp As New W.TableCellProperties()
                            If Not c.CellFormat.BackColor.IsEmpty Then tcp.Append(New W.Shading With {.Val = W.ShadingPatternValues.Clear, .Fill = (c.CellFormat.BackColor.ToArgb() And &HFFFFFF).ToString("X6")})
                            tr.Append(New W.TableCell(tcp, Paragraph(c.Text, p.Font, c.CellFormat.TextColor, c.Alignment)))
                        Next
                        tbl.Append(tr)
                    End If
                Next
                Dim m As PageMargins = tx.Sections.GetAt(0).Format.PageMargins
                body.Append(New W.SectionProperties(
                    New W.PageSize With {.Width = CUInt(tx.PageSize.Width * 14.4), .Height = CUInt(tx.PageSize.Height * 14.4)},
                    New W.PageMargin With {.Left = CUInt(m.Left * 14.4), .Right = CUInt(m.Right * 14.4), .Top = CInt(m.Top * 14.4), .Bottom = CInt(m.Bottom * 14.4)}))
                main.Document = New W.Document(body)
                main.Document.Save()
            End Using
        End Sub

        ''' <summary>Reads paragraphs (with the look of their first run) and tables into the control.</summary>
        Friend Sub Load(tx As TextControl, path As String)
            Using doc = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Open(path, False)
                For Each el In doc.MainDocumentPart.Document.Body.ChildElements
                    tx.Select(tx.TextLength, 0)
                    If TypeOf el Is W.Paragraph Then
                        Dim sb As New Text.StringBuilder()
                        For Each d In el.Descendants()
                            If TypeOf d Is W.Text Then sb.Append(d.InnerText)
                            If TypeOf d Is W.TabChar Then sb.Append(vbTab)
                            If TypeOf d Is W.Break AndAlso CType(d, W.Break).Type IsNot Nothing AndAlso CType(d, W.Break).Type.Value = W.BreakValues.Page Then sb.Append(vbFormFeed)
                        Next
                        Dim p As Integer = tx.Append(sb.ToString() & vbLf)
                        Dim rp = el.Descendants(Of W.RunProperties)().FirstOrDefault()
                        Dim jc = el.Descendants(Of W.Justification)().FirstOrDefault()
                        tx.Internal(Sub()
                                        tx.Select(p, sb.Length)
                                        Dim st As FontStyle = If(rp?.Bold IsNot Nothing, FontStyle.Bold, FontStyle.Regular) Or If(rp?.Italic IsNot Nothing, FontStyle.Italic, FontStyle.Regular)
                                        Dim size As Single = If(rp?.FontSize?.Val IsNot Nothing, CSng(rp.FontSize.Val.Value) / 2, tx.Font.SizeInPoints)
                                        tx.SelectionFont = New Font(tx.Font.FontFamily, size, st)
                                        If jc IsNot Nothing Then tx.SelectionAlignment = If(jc.Val.Value = W.JustificationValues.Center, Windows.Forms.HorizontalAlignment.Center, If(jc.Val.Value = W.JustificationValues.Right, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Left))
                                    End Sub)
                    ElseIf TypeOf el Is W.Table Then
                        Dim rows = el.Elements(Of W.TableRow)().ToList()
                        Dim cols As Integer = rows.Max(Function(r) r.Elements(Of W.TableCell)().Count())
                        tx.Tables.Add(rows.Count, cols, 0)
                        Dim t As Table = tx.Tables.GetItem()
                        For r As Integer = 0 To rows.Count - 1
                            Dim cs = rows(r).Elements(Of W.TableCell)().ToList()
                            For c As Integer = 0 To cs.Count - 1
                                t.Cells.GetItem(r + 1, c + 1).Text = cs(c).InnerText
                            Next
                        Next
                    End If
                Next
            End Using
            tx.Select(0, 0)
        End Sub
    End Module

End Namespace
