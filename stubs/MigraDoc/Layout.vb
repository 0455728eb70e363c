' Stands in for the MigraDoc library: the page layout behind its renderers (PDF and preview), own code.
' Lays the document out in reading order on A4 pages as a list of drawing operations in points:
' text runs, fills, lines and images. Fonts are the DejaVu fonts, measured with PDFsharp.
Imports System.IO
Imports System.Text.RegularExpressions
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports DOM = MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Tables

Namespace MigraDoc.Rendering

    ''' <summary>
    ''' Lays a MigraDoc document out as pages of drawing operations in points. Flow walks each
    ''' section and places its parts on the current page: paragraphs go through Flatten and Lines,
    ''' tables go through MergeMap and LayTable, and other blocks go through LayBox. NewPage is
    ''' called whenever the next line, row group or box would cross Bottom, and each new page gets
    ''' the header and footer. Fmt merges styles and formats into one key/value dictionary, Spec
    ''' turns that into a FontSpec, and DejaVuFonts measures text widths.
    ''' </summary>
    Friend Class FontSpec
        Friend Family As String, Bold As Boolean, Italic As Boolean, Size As Double, Dy As Double, Sym As Boolean
        Friend Col As DOM.Color
    End Class

    ''' <summary>A drawing operation: T text (Y = baseline), F fill, L line (to X+W, Y+H), I image.</summary>
    Friend Class Op
        Friend Kind As Char, X As Double, Y As Double, W As Double, H As Double
        Friend Text As String, Fnt As FontSpec, Col As DOM.Color, Img As ImgData

        Friend Function Moved(dx As Double, dy As Double) As Op
            Dim o = CType(MemberwiseClone(), Op)
            o.X += dx : o.Y += dy
            Return o
        End Function
    End Class

    Friend Class LPage
        ''' <summary>
        ''' Every page is A4 portrait in this stub. PageSetup's PageFormat, PageWidth, PageHeight
        ''' and Orientation are never read, unlike MigraDoc, which uses them for the page size.
        ''' </summary>
        Friend Const A4W As Double = 595.28, A4H As Double = 841.89
        Friend Ops As New List(Of Op)
    End Class

    ''' <summary>A picture's bytes (PNG or JPEG) and natural size; Nothing when the file cannot be read.</summary>
    Friend Class ImgData
        Friend Bytes As Byte(), IsJpeg As Boolean, PxW As Integer, PxH As Integer, PtW As Double, PtH As Double

        Friend Shared Function Load(name As String, Optional baseDir As String = "") As ImgData
            Try
                Dim b As Byte()
                If name.StartsWith("base64:") Then
                    b = Convert.FromBase64String(name.Substring(7))
                Else
                    Dim p = name
                    If Not File.Exists(p) Then p = p.Replace("\"c, Path.DirectorySeparatorChar)
                    If Not File.Exists(p) AndAlso baseDir <> "" Then p = Path.Combine(baseDir, p)
                    b = File.ReadAllBytes(p)
                End If
                Dim d As New ImgData With {.Bytes = b, .IsJpeg = b.Length > 2 AndAlso b(0) = &HFF AndAlso b(1) = &HD8}
                Using ms As New MemoryStream(b), bmp = System.Drawing.Image.FromStream(ms)
                    d.PxW = bmp.Width : d.PxH = bmp.Height
                    Dim dpi = If(bmp.HorizontalResolution > 1, bmp.HorizontalResolution, 96)
                    d.PtW = bmp.Width * 72 / dpi : d.PtH = bmp.Height * 72 / dpi
                    If Not d.IsJpeg Then
                        Using o As New MemoryStream
                            bmp.Save(o, System.Drawing.Imaging.ImageFormat.Png)
                            d.Bytes = o.ToArray()
                        End Using
                    End If
                End Using
                Return d
            Catch ex As Exception
                Return Nothing
            End Try
        End Function
    End Class

    ''' <summary>Font resolver of PDFsharp on the DejaVu fonts: every family maps to DejaVu Sans, Serif or Sans Mono.</summary>
    Friend Class DejaVuFonts
        Implements IFontResolver
        Private Const FontDir As String = "/usr/share/fonts/truetype/dejavu/"
        Private Shared ReadOnly XFonts As New Dictionary(Of String, XFont)
        Private Shared Measure As XGraphics
        Private Shared ReadOnly Widths As New Dictionary(Of String, Double)

        ''' <summary>
        ''' Every family name becomes one of three DejaVu faces, so text widths and line breaks can
        ''' differ from MigraDoc, which uses the font that is named.
        ''' </summary>
        Friend Shared Function Family(name As String) As String
            Dim n = name.ToLowerInvariant()
            If n.Contains("mono") OrElse n.Contains("courier") OrElse n.Contains("consolas") Then Return "DejaVu Sans Mono"
            If (n.Contains("serif") AndAlso Not n.Contains("sans")) OrElse n.Contains("times") OrElse n.Contains("georgia") OrElse n.Contains("cambria") Then Return "DejaVu Serif"
            Return "DejaVu Sans"
        End Function

        Public Function ResolveTypeface(familyName As String, isBold As Boolean, isItalic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
            Dim f = Family(familyName)
            Dim sfx = If(isBold, "Bold", "") & If(isItalic, If(f = "DejaVu Serif", "Italic", "Oblique"), "")
            Return New FontResolverInfo(f.Replace(" ", "") & If(sfx = "", "", "-" & sfx))
        End Function

        Public Function GetFont(faceName As String) As Byte() Implements IFontResolver.GetFont
            Return File.ReadAllBytes(FontDir & faceName & ".ttf")
        End Function

        Friend Shared Function XF(f As FontSpec) As XFont
            SyncLock XFonts
                If GlobalFontSettings.FontResolver Is Nothing Then GlobalFontSettings.FontResolver = New DejaVuFonts
                Dim k = f.Family & "|" & f.Bold & "|" & f.Italic & "|" & f.Size
                Dim x As XFont = Nothing
                If Not XFonts.TryGetValue(k, x) Then
                    Dim st = If(f.Bold, XFontStyleEx.Bold, XFontStyleEx.Regular) Or If(f.Italic, XFontStyleEx.Italic, XFontStyleEx.Regular)
                    x = New XFont(f.Family, f.Size, st, New XPdfFontOptions(PdfSharp.Pdf.PdfFontEncoding.Unicode))
                    XFonts(k) = x
                End If
                Return x
            End SyncLock
        End Function

        Friend Shared Function Width(s As String, f As FontSpec) As Double
            Dim x = XF(f), k = f.Family & "|" & f.Bold & "|" & f.Italic & "|" & f.Size & "|" & s, w As Double
            SyncLock XFonts
                If Widths.TryGetValue(k, w) Then Return w
                If Measure Is Nothing Then Measure = XGraphics.FromPdfPage(New PdfSharp.Pdf.PdfDocument().AddPage())
                w = Measure.MeasureString(s, x).Width
                If Widths.Count < 100000 Then Widths(k) = w
                Return w
            End SyncLock
        End Function
    End Class

    ''' <summary>Format resolution: styles, then the containers' formats, then the object's own.</summary>
    Friend Module Fmt
        Private Const Latin As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz"
        Private Const Greek As String = "ΑΒΧΔΕΦΓΗΙϑΚΛΜΝΟΠΘΡΣΤΥςΩΞΨΖαβχδεφγηιϕκλμνοπθρστυϖωξψζ"

        ''' <summary>Text set in the Symbol font: its letters are Greek ones.</summary>
        Friend Function SymText(s As String) As String
            Return New String(s.Select(Function(ch) If(Latin.IndexOf(ch) >= 0, Greek(Latin.IndexOf(ch)), ch)).ToArray())
        End Function

        Private Function BuiltIn(name As String) As Dictionary(Of String, Object)
            Dim d As New Dictionary(Of String, Object)
            Select Case name.ToLowerInvariant()
                Case "normal"
                    d("F.Name") = "Arial" : d("F.Size") = New DOM.Unit(10)
                Case "heading1", "heading2", "heading3", "heading4"
                    d("F.Bold") = True : d("F.Size") = New DOM.Unit({14, 12, 11, 10}(CInt(name.Substring(7)) - 1))
                    d("SpaceBefore") = New DOM.Unit(6) : d("SpaceAfter") = New DOM.Unit(3)
            End Select
            Return d
        End Function

        Friend Sub ApplyStyle(doc As DOM.Document, name As String, d As Dictionary(Of String, Object), withNormal As Boolean, Optional depth As Integer = 0)
            If name = "" Then name = "Normal"
            Dim st = If(doc Is Nothing, Nothing, doc.Styles.Find(name))
            If Not name.Equals("Normal", StringComparison.OrdinalIgnoreCase) Then
                If depth < 10 Then ApplyStyle(doc, If(st IsNot Nothing AndAlso st.BaseStyle <> "", st.BaseStyle, "Normal"), d, withNormal, depth + 1)
            ElseIf Not withNormal Then
                Return
            End If
            For Each kv In BuiltIn(name) : d(kv.Key) = kv.Value : Next
            If st IsNot Nothing Then ApplyPF(d, st.HasPart("Format"))
        End Sub

        Friend Sub ApplyPF(d As Dictionary(Of String, Object), pf As DOM.DocumentObject)
            If pf Is Nothing Then Return
            For Each kv In pf.Vals : d(kv.Key) = kv.Value : Next
            ApplyFont(d, pf.HasPart("Font"))
            ' Only each tab stop's Position is kept. Its Alignment and Leader are ignored, so
            ' every tab acts as a left tab with no leader, unlike MigraDoc.
            If pf.Elems.Count > 0 Then d("Tabs") = pf.Elems.Cast(Of DOM.TabStop).Select(Function(t) t.Position.Point).OrderBy(Function(p) p).ToList()
        End Sub

        Friend Sub ApplyFont(d As Dictionary(Of String, Object), f As DOM.DocumentObject)
            If f Is Nothing Then Return
            For Each kv In f.Vals : d("F." & kv.Key) = kv.Value : Next
        End Sub

        Friend Function ValueOr(d As Dictionary(Of String, Object), k As String, def As Object) As Object
            Dim o As Object = Nothing
            Return If(d.TryGetValue(k, o), o, def)
        End Function

        Friend Function Pt(d As Dictionary(Of String, Object), k As String, Optional def As Double = 0) As Double
            Dim o = ValueOr(d, k, Nothing)
            Return If(o Is Nothing, def, If(TypeOf o Is DOM.Unit, CType(o, DOM.Unit).Point, CDbl(o)))
        End Function

        ''' <summary>Resolved format of a paragraph: its style (or the container's), the containers' formats, its own.</summary>
        Friend Function ParFmt(doc As DOM.Document, par As DOM.Paragraph, defStyle As String, fmts As IEnumerable(Of DOM.DocumentObject)) As Dictionary(Of String, Object)
            Dim d As New Dictionary(Of String, Object)
            ApplyStyle(doc, If(par IsNot Nothing AndAlso par.Style <> "", par.Style, defStyle), d, True)
            For Each f In fmts : ApplyPF(d, f) : Next
            If par IsNot Nothing Then ApplyPF(d, par.HasPart("Format"))
            Return d
        End Function

        Friend Function Spec(d As Dictionary(Of String, Object)) As FontSpec
            Dim name = CStr(ValueOr(d, "F.Name", "Arial"))
            Dim size = Pt(d, "F.Size", 10)
            ' Only Subscript is read here. Superscript and Underline are ignored in this stub,
            ' whereas MigraDoc raises superscript text and draws underlines.
            Dim subs = CBool(ValueOr(d, "F.Subscript", False))
            Return New FontSpec With {.Family = DejaVuFonts.Family(name), .Bold = CBool(ValueOr(d, "F.Bold", False)), .Italic = CBool(ValueOr(d, "F.Italic", False)),
                .Size = If(subs, size * 0.66, size), .Dy = If(subs, size * 0.18, 0), .Sym = name.Equals("Symbol", StringComparison.OrdinalIgnoreCase),
                .Col = CType(ValueOr(d, "F.Color", DOM.Colors.Black), DOM.Color)}
        End Function

        ''' <summary>Size of a picture: the size set, the other side in proportion, else its natural size.</summary>
        Friend Sub ImgSize(im As DOM.Shapes.Image, d As ImgData, ByRef w As Double, ByRef h As Double)
            Dim w0 = If(d Is Nothing, 85.0, d.PtW), h0 = If(d Is Nothing, 57.0, d.PtH)
            Dim hasW = im.Vals.ContainsKey("Width"), hasH = im.Vals.ContainsKey("Height")
            ' ScaleWidth and ScaleHeight are ignored in this stub, whereas MigraDoc scales the
            ' picture by them.
            w = If(hasW, im.Width.Point, If(hasH, w0 * im.Height.Point / h0, w0))
            h = If(hasH, im.Height.Point, h0 * w / w0)
            If hasW AndAlso hasH AndAlso im.Vals.ContainsKey("LockAspectRatio") AndAlso im.LockAspectRatio Then
                Dim k = Math.Min(w / w0, h / h0)
                w = w0 * k : h = h0 * k
            End If
        End Sub

        ''' <summary>Owner of each grid position of a table, after MergeRight/MergeDown.</summary>
        Friend Function MergeMap(t As Table) As PCell(,)
            Dim nr = t.Rows.Count, nc = t.Columns.Count
            Dim m(nr - 1, nc - 1) As PCell
            For r = 0 To nr - 1
                For c = 0 To Math.Min(nc, t.Rows(r).Cells.Count) - 1
                    If m(r, c) IsNot Nothing Then Continue For
                    Dim cl = t(r, c)
                    Dim p As New PCell With {.R = r, .C = c, .Cell = cl, .CS = Math.Min(1 + Math.Max(0, cl.MergeRight), nc - c), .RS = Math.Min(1 + Math.Max(0, cl.MergeDown), nr - r)}
                    For r2 = r To r + p.RS - 1
                        For c2 = c To c + p.CS - 1
                            If m(r2, c2) Is Nothing Then m(r2, c2) = p
                        Next
                    Next
                Next
            Next
            Return m
        End Function

        ''' <summary>Border width from the most specific of cell, row, column, table; 0 when none is set.</summary>
        Friend Function BorderOf(objs As IEnumerable(Of DOM.DocumentObject)) As Double
            For Each o In objs
                Dim b = o.HasPart("Borders")
                If b IsNot Nothing AndAlso b.Vals.ContainsKey("Width") Then Return CType(b.Vals("Width"), DOM.Unit).Point
            Next
            Return 0
        End Function

        ''' <summary>Shading colour from the most specific of cell, row, column, table.</summary>
        Friend Function ShadingOf(objs As IEnumerable(Of DOM.DocumentObject)) As DOM.Color
            For Each o In objs
                Dim s = o.HasPart("Shading")
                If s IsNot Nothing AndAlso s.Vals.ContainsKey("Color") Then Return CType(s.Vals("Color"), DOM.Color)
            Next
            Return DOM.Colors.Transparent
        End Function

        ''' <summary>Vertical alignment of the cell's table rows (Rows.VerticalAlignment).</summary>
        Friend Function VAlignOf(p As PCell) As Integer
            ' Only the table's Rows.VerticalAlignment is used. Cell.VerticalAlignment and
            ' Row.VerticalAlignment are ignored here, though MigraDoc honours both.
            Dim row = CType(p.Cell.Parent.Parent, Row)
            Return CInt(row.Parent.G("VerticalAlignment", 0))
        End Function
    End Module

    Friend Class PCell
        Friend R As Integer, C As Integer, RS As Integer, CS As Integer, Cell As Cell
    End Class

    Friend Class Tok
        Friend Kind As Char, Text As String, Fnt As FontSpec, W As Double, Asc As Double, Desc As Double, Img As ImgData, IH As Double
    End Class

    Friend Class Box
        Friend H As Double
        Friend Ops As New List(Of Op)
    End Class

    Friend Class LLine
        Inherits Box
    End Class

    ''' <summary>A table laid out: row heights, per row its fills, contents and lines, and the groups of rows kept together.</summary>
    Friend Class TBox
        Friend RowH As New List(Of Double)
        Friend RowOps As New List(Of List(Of Op)())
        Friend Groups As New List(Of Integer())
    End Class

    Friend Class Layouter
        Private Shared ReadOnly TokRx As New Regex("\r\n|\n|\r|\t| +|[^ \t\r\n]+")
        Private Const Pad As Double = 3.4
        Private ReadOnly Doc As DOM.Document
        Private ReadOnly Imgs As New Dictionary(Of String, ImgData)
        Friend Pages As New List(Of LPage)
        Private Pg As LPage, Y As Double, Top As Double, Bottom As Double, Left As Double, Width As Double
        Private Ps As DOM.PageSetup, Hdr As DOM.HeaderFooter, Ftr As DOM.HeaderFooter

        Private Sub New(d As DOM.Document)
            Doc = d
        End Sub

        Friend Shared Function Run(doc As DOM.Document) As List(Of LPage)
            Dim l As New Layouter(doc)
            l.Flow()
            Return l.Pages
        End Function

        Private Function Img(name As String) As ImgData
            If Not Imgs.ContainsKey(name) Then Imgs(name) = ImgData.Load(name)
            Return Imgs(name)
        End Function

        Private Shared Sub Place(src As IEnumerable(Of Op), dx As Double, dy As Double, dst As List(Of Op))
            For Each o In src : dst.Add(o.Moved(dx, dy)) : Next
        End Sub

        Private Shared Function HeaderFooterOf(sec As DOM.Section, part As String, prev As DOM.HeaderFooter) As DOM.HeaderFooter
            Dim hs = sec.HasPart(part)
            ' Only the Primary header or footer is used. FirstPage and EvenPage headers and
            ' footers are never chosen, unlike MigraDoc, which switches to them when the page
            ' setup asks for it.
            Dim h = If(hs Is Nothing, Nothing, CType(hs.HasPart("Primary"), DOM.HeaderFooter))
            Return If(h IsNot Nothing AndAlso h.Elements.Count > 0, h, prev)
        End Function

        Private Sub Flow()
            For Each sec As DOM.Section In Doc.Sections
                Ps = New DOM.PageSetup
                For Each kv In Doc.DefaultPageSetup.Vals : Ps.Vals(kv.Key) = kv.Value : Next
                For Each kv In sec.PageSetup.Vals : Ps.Vals(kv.Key) = kv.Value : Next
                Hdr = HeaderFooterOf(sec, "Headers", Hdr)
                Ftr = HeaderFooterOf(sec, "Footers", Ftr)
                Left = Ps.LeftMargin.Point : Width = LPage.A4W - Left - Ps.RightMargin.Point
                NewPage()
                Dim brk = False
                For Each el In sec.Elements
                    If brk AndAlso TypeOf el IsNot DOM.PageBreak Then NewPage() : brk = False
                    If TypeOf el Is DOM.PageBreak Then
                        brk = True
                    ElseIf TypeOf el Is DOM.Paragraph Then
                        Dim d = ParFmt(Doc, CType(el, DOM.Paragraph), "Normal", {})
                        Y += Pt(d, "SpaceBefore")
                        For Each ln In Lines(CType(el, DOM.Paragraph), Width, d, Pages.Count)
                            If Y + ln.H > Bottom AndAlso Y > Top + 0.01 Then NewPage()
                            Place(ln.Ops, Left, Y, Pg.Ops) : Y += ln.H
                        Next
                        Y += Pt(d, "SpaceAfter")
                    ElseIf TypeOf el Is Table Then
                        Dim tb = LayTable(CType(el, Table), "Normal", {}, Pages.Count)
                        For Each g In tb.Groups
                            Dim gh = Enumerable.Range(g(0), g(1) - g(0) + 1).Sum(Function(r) tb.RowH(r))
                            If gh <= Bottom - Top Then
                                If Y + gh > Bottom AndAlso Y > Top + 0.01 Then NewPage()
                                PlaceRows(tb, g(0), g(1), Left, Pg.Ops)
                            Else
                                For r = g(0) To g(1)
                                    If Y + tb.RowH(r) > Bottom AndAlso Y > Top + 0.01 Then NewPage()
                                    PlaceRows(tb, r, r, Left, Pg.Ops)
                                Next
                            End If
                        Next
                    Else
                        Dim b = LayBox({el}, Width, "Normal", {}, Pages.Count)
                        If Y + b.H > Bottom AndAlso Y > Top + 0.01 Then NewPage()
                        Place(b.Ops, Left, Y, Pg.Ops) : Y += b.H
                    End If
                Next
            Next
            If Pages.Count = 0 Then Pages.Add(New LPage)
        End Sub

        Private Sub PlaceRows(tb As TBox, r0 As Integer, r1 As Integer, x As Double, dst As List(Of Op))
            For k = 0 To 2
                Dim yy = Y
                For r = r0 To r1
                    Place(tb.RowOps(r)(k), x, yy, dst) : yy += tb.RowH(r)
                Next
            Next
            For r = r0 To r1 : Y += tb.RowH(r) : Next
        End Sub

        Private Sub NewPage()
            Pg = New LPage : Pages.Add(Pg)
            Dim n = Pages.Count
            Top = Ps.TopMargin.Point : Bottom = LPage.A4H - Ps.BottomMargin.Point
            Dim h = Hdr, f = Ftr
            If h IsNot Nothing Then
                Dim b = LayBox(h.Elements, Width, "Header", {h.HasPart("Format")}, n)
                Place(b.Ops, Left, Ps.HeaderDistance.Point, Pg.Ops)
                Top = Math.Max(Top, Ps.HeaderDistance.Point + b.H)
            End If
            If f IsNot Nothing Then
                Dim b = LayBox(f.Elements, Width, "Footer", {f.HasPart("Format")}, n)
                Dim fy = LPage.A4H - Ps.FooterDistance.Point - b.H
                Place(b.Ops, Left, fy, Pg.Ops)
                Bottom = Math.Min(Bottom, fy)
            End If
            Y = Top
        End Sub

        ''' <summary>Blocks one below the other, without page breaks (cells, headers, footers, frames).</summary>
        Private Function LayBox(els As IEnumerable(Of DOM.DocumentObject), w As Double, defStyle As String, fmts As IEnumerable(Of DOM.DocumentObject), pageNo As Integer) As Box
            Dim b As New Box
            For Each el In els
                If TypeOf el Is DOM.Paragraph Then
                    Dim d = ParFmt(Doc, CType(el, DOM.Paragraph), defStyle, fmts)
                    b.H += Pt(d, "SpaceBefore")
                    For Each ln In Lines(CType(el, DOM.Paragraph), w, d, pageNo)
                        Place(ln.Ops, 0, b.H, b.Ops) : b.H += ln.H
                    Next
                    b.H += Pt(d, "SpaceAfter")
                ElseIf TypeOf el Is Table Then
                    Dim tb = LayTable(CType(el, Table), defStyle, fmts, pageNo)
                    Dim sv = Y
                    Y = b.H
                    PlaceRows(tb, 0, tb.RowH.Count - 1, 0, b.Ops)
                    b.H = Y : Y = sv
                ElseIf TypeOf el Is DOM.Shapes.Image Then
                    Dim im = CType(el, DOM.Shapes.Image), iw As Double, ih As Double
                    ImgSize(im, Img(im.Name), iw, ih)
                    b.Ops.Add(New Op With {.Kind = "I"c, .Y = b.H, .W = iw, .H = ih, .Img = Img(im.Name)})
                    b.H += ih
                ElseIf TypeOf el Is DOM.Shapes.TextFrame Then
                    Dim tf = CType(el, DOM.Shapes.TextFrame)
                    Dim inner = LayBox(tf.Elements, If(tf.Vals.ContainsKey("Width"), tf.Width.Point, w), defStyle, fmts, pageNo)
                    Place(inner.Ops, 0, b.H, b.Ops) : b.H += inner.H
                End If
            Next
            Return b
        End Function

        ''' <summary>
        ''' Row Height and HeadingFormat are ignored in this stub. A row is only as tall as its
        ''' content, and heading rows are not repeated on later pages, unlike MigraDoc. Cell padding
        ''' is fixed at Pad on the left and right only, whatever padding the table sets.
        ''' </summary>
        Private Function LayTable(t As Table, defStyle As String, fmts As IEnumerable(Of DOM.DocumentObject), pageNo As Integer) As TBox
            Dim tb As New TBox
            Dim nr = t.Rows.Count, nc = t.Columns.Count
            Dim cx(nc) As Double
            For c = 0 To nc - 1 : cx(c + 1) = cx(c) + t.Columns(c).Width.Point : Next
            Dim m = MergeMap(t)
            Dim boxes As New Dictionary(Of PCell, Box)
            For r = 0 To nr - 1
                tb.RowH.Add(0)
                tb.RowOps.Add({New List(Of Op), New List(Of Op), New List(Of Op)})
            Next
            For r = 0 To nr - 1
                For c = 0 To nc - 1
                    Dim p = m(r, c)
                    If p Is Nothing OrElse p.R <> r OrElse p.C <> c Then Continue For
                    Dim f = fmts.Concat({t.HasPart("Format"), t.Columns(c).HasPart("Format"), t.Rows(r).HasPart("Format"), p.Cell.HasPart("Format")}).ToList()
                    Dim ds = If(p.Cell.Style <> "", p.Cell.Style, defStyle)
                    Dim b = LayBox(p.Cell.Elements, cx(c + p.CS) - cx(c) - 2 * Pad, ds, f, pageNo)
                    If p.Cell.Elements.Count = 0 Then b.H = Spec(ParFmt(Doc, Nothing, ds, f)).Size * 1.164
                    boxes(p) = b
                    If p.RS = 1 Then tb.RowH(r) = Math.Max(tb.RowH(r), b.H)
                Next
            Next
            For Each kv In boxes.Where(Function(x) x.Key.RS > 1)
                Dim p = kv.Key
                Dim need = kv.Value.H - Enumerable.Range(p.R, p.RS).Sum(Function(r) tb.RowH(r))
                If need > 0 Then tb.RowH(p.R + p.RS - 1) += need
            Next
            For Each kv In boxes
                Dim p = kv.Key, b = kv.Value
                Dim row = t.Rows(p.R), objs = New DOM.DocumentObject() {p.Cell, row, t.Columns(p.C), t}
                Dim x = cx(p.C), w = cx(p.C + p.CS) - x, h = Enumerable.Range(p.R, p.RS).Sum(Function(r) tb.RowH(r))
                Dim ops = tb.RowOps(p.R)
                Dim sh = ShadingOf(objs)
                If sh.A > 0 Then ops(0).Add(New Op With {.Kind = "F"c, .X = x, .W = w, .H = h, .Col = sh})
                Place(b.Ops, x + Pad, (h - b.H) * VAlignOf(p) / 2, ops(1))
                Dim bw = BorderOf(objs)
                ' Borders here have one width for all four sides and are always black. MigraDoc
                ' draws each side with its own width, colour and visibility.
                For Each s In {"Top", "Bottom", "Left", "Right"}
                    If bw = 0 Then Exit For
                    Dim lx = If(s = "Right", x + w, x), ly = If(s = "Bottom", h, 0)
                    ops(2).Add(New Op With {.Kind = "L"c, .X = lx, .Y = ly, .W = If(s = "Top" OrElse s = "Bottom", w, 0), .H = If(s = "Left" OrElse s = "Right", h, 0), .Col = DOM.Colors.Black, .Fnt = New FontSpec With {.Size = bw}})
                Next
            Next
            Dim keep(nr - 1) As Integer
            For r = 0 To nr - 1
                keep(r) = Math.Min(nr - 1, r + Math.Max(0, t.Rows(r).KeepWith))
                For c = 0 To nc - 1
                    If m(r, c) IsNot Nothing Then keep(r) = Math.Max(keep(r), m(r, c).R + m(r, c).RS - 1)
                Next
            Next
            Dim s0 = 0
            While s0 < nr
                Dim e = keep(s0), k = s0
                While k <= e
                    e = Math.Max(e, keep(k)) : k += 1
                End While
                tb.Groups.Add({s0, e})
                s0 = e + 1
            End While
            Return tb
        End Function

        ''' <summary>The paragraph's text broken into lines of width w, aligned; ops relative to the line's top left.</summary>
        Private Function Lines(par As DOM.Paragraph, w As Double, d As Dictionary(Of String, Object), pageNo As Integer) As List(Of LLine)
            Dim toks As New List(Of Tok)
            Flatten(par, d, toks, pageNo)
            Dim res As New List(Of LLine)
            ' LeftIndent, RightIndent, FirstLineIndent and LineSpacing are never read. Each line
            ' spans the full width w, and its height comes from fixed fractions of the font size,
            ' unlike MigraDoc, which applies those settings.
            Dim al = CInt(ValueOr(d, "Alignment", 0))
            Dim tabs = CType(ValueOr(d, "Tabs", New List(Of Double)), List(Of Double))
            Dim baseF = Spec(d)
            Dim cur As New List(Of Tuple(Of Tok, Double, Integer))
            Dim x As Double = 0, gaps = 0
            Dim finish = Sub(hard As Boolean)
                             While cur.Count > 0 AndAlso cur.Last.Item1.Kind = "S"c
                                 cur.RemoveAt(cur.Count - 1) : gaps -= 1
                             End While
                             Dim ln As New LLine
                             Dim asc = If(cur.Count = 0, baseF.Size * 0.928, cur.Max(Function(z) z.Item1.Asc))
                             Dim dsc = If(cur.Count = 0, baseF.Size * 0.236, cur.Max(Function(z) z.Item1.Desc))
                             Dim cw = If(cur.Count = 0, 0, cur.Last.Item2 + cur.Last.Item1.W)
                             Dim g0 = If(cur.Count = 0, 0, cur(0).Item3)
                             Dim sh = If(al = 2, w - cw, If(al = 1, (w - cw) / 2, 0))
                             Dim ex = If(al = 3 AndAlso Not hard AndAlso gaps > g0, (w - cw) / (gaps - g0), 0)
                             For Each z In cur
                                 Dim t = z.Item1, zx = z.Item2 + sh + (z.Item3 - g0) * ex
                                 If t.Kind = "W"c Then ln.Ops.Add(New Op With {.Kind = "T"c, .X = zx, .Y = asc + t.Fnt.Dy, .Text = t.Text, .Fnt = t.Fnt, .Col = t.Fnt.Col})
                                 If t.Kind = "I"c Then ln.Ops.Add(New Op With {.Kind = "I"c, .X = zx, .Y = asc - t.IH, .W = t.W, .H = t.IH, .Img = t.Img})
                             Next
                             ln.H = asc + dsc
                             res.Add(ln)
                             cur.Clear() : x = 0 : gaps = 0
                         End Sub
            Dim i = 0
            While i < toks.Count
                Dim t = toks(i)
                Select Case t.Kind
                    Case "N"c
                        finish(True) : i += 1
                    Case "S"c
                        If cur.Count > 0 Then cur.Add(Tuple.Create(t, x, gaps)) : x += t.W : gaps += 1
                        i += 1
                    Case "T"c
                        x = tabs.Where(Function(p) p > x + 0.01).DefaultIfEmpty((Math.Floor(x / 35.43) + 1) * 35.43).First()
                        i += 1
                    Case Else
                        Dim j = i, cw As Double = 0
                        While j < toks.Count AndAlso (toks(j).Kind = "W"c OrElse toks(j).Kind = "I"c)
                            cw += toks(j).W : j += 1
                        End While
                        If x + cw > w + 0.01 AndAlso cur.Any(Function(z) z.Item1.Kind <> "S"c) Then finish(False)
                        For k = i To j - 1
                            cur.Add(Tuple.Create(toks(k), x, gaps)) : x += toks(k).W
                        Next
                        i = j
                End Select
            End While
            finish(True)
            Return res
        End Function

        Private Sub Flatten(c As DOM.DocumentObject, d As Dictionary(Of String, Object), toks As List(Of Tok), pageNo As Integer)
            For Each el In c.Elems
                ' Only Text, PageField, FormattedText and Image produce tokens. Hyperlinks,
                ' characters, other fields and footnotes are dropped together with their text,
                ' while MigraDoc renders them.
                If TypeOf el Is DOM.Text OrElse TypeOf el Is DOM.Fields.PageField Then
                    Dim f = Spec(d)
                    Dim s = If(TypeOf el Is DOM.Text, CType(el, DOM.Text).Content, pageNo.ToString())
                    If f.Sym Then s = SymText(s)
                    For Each mt As Match In TokRx.Matches(s)
                        Dim v = mt.Value
                        Dim k = If(v = vbTab, "T"c, If(v.StartsWith(vbCr) OrElse v.StartsWith(vbLf), "N"c, If(v.StartsWith(" "), "S"c, "W"c)))
                        toks.Add(New Tok With {.Kind = k, .Text = v, .Fnt = f, .W = If(k = "W"c OrElse k = "S"c, DejaVuFonts.Width(v, f), 0),
                                 .Asc = f.Size * 0.928 - f.Dy, .Desc = f.Size * 0.236 + f.Dy})
                    Next
                ElseIf TypeOf el Is DOM.FormattedText Then
                    Dim ft = CType(el, DOM.FormattedText)
                    Dim d2 As New Dictionary(Of String, Object)(d)
                    If ft.Style <> "" Then ApplyStyle(Doc, ft.Style, d2, False)
                    ApplyFont(d2, ft.HasPart("Font"))
                    Flatten(ft, d2, toks, pageNo)
                ElseIf TypeOf el Is DOM.Shapes.Image Then
                    Dim im = CType(el, DOM.Shapes.Image), iw As Double, ih As Double
                    ImgSize(im, Img(im.Name), iw, ih)
                    toks.Add(New Tok With {.Kind = "I"c, .W = iw, .IH = ih, .Asc = ih, .Img = Img(im.Name)})
                End If
            Next
        End Sub
    End Class
End Namespace
