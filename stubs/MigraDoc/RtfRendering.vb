' Stands in for the MigraDoc library: RtfDocumentRenderer (MigraDoc.RtfRendering), own code written from
' the program's callers. Writes the document as an RTF file: sections with their page set-up, headers
' and footers, paragraphs with formatted text, tables (merged, bordered, shaded, nested), pictures
' and page breaks.
Imports System.IO
Imports System.Text
Imports DOM = MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Tables
Imports MigraDoc.Rendering

Namespace MigraDoc.RtfRendering

    Public Class RtfDocumentRenderer
        Private mDoc As DOM.Document, mDir As String, mKeepN As Boolean, mBreak As Boolean
        Private ReadOnly mFonts As New List(Of String), mCols As New List(Of DOM.Color)
        Private sb As StringBuilder

        Public Sub Render(doc As DOM.Document, file As String, workingDirectory As String)
            mDoc = doc : mDir = workingDirectory : mFonts.Clear() : mCols.Clear() : mBreak = False
            sb = New StringBuilder
            Dim first = True
            For Each sec As DOM.Section In doc.Sections
                Dim ps As New DOM.PageSetup
                For Each kv In doc.DefaultPageSetup.Vals : ps.Vals(kv.Key) = kv.Value : Next
                For Each kv In sec.PageSetup.Vals : ps.Vals(kv.Key) = kv.Value : Next
                ' Every section gets the same fixed page width and height, whatever PageWidth,
                ' PageHeight or Orientation its page setup holds. MigraDoc writes each section's
                ' own page size and orientation.
                sb.Append(If(first, "", "\sect")).Append("\sectd\sbkpage\pgwsxn11906\pghsxn16838\marglsxn").Append(Twips(ps.LeftMargin.Point)) _
                  .Append("\margrsxn").Append(Twips(ps.RightMargin.Point)).Append("\margtsxn").Append(Twips(ps.TopMargin.Point)) _
                  .Append("\margbsxn").Append(Twips(ps.BottomMargin.Point)).Append("\headery").Append(Twips(ps.HeaderDistance.Point)) _
                  .Append("\footery").Append(Twips(ps.FooterDistance.Point)).Append(vbCrLf)
                first = False
                For Each hf In {"Headers|header|Header", "Footers|footer|Footer"}
                    Dim k = hf.Split("|"c), hs = sec.HasPart(k(0))
                    If hs Is Nothing Then Continue For
                    ' Only the Primary header or footer is written. MigraDoc also renders the
                    ' FirstPage and EvenPage ones.
                    Dim h = CType(hs.HasPart("Primary"), DOM.HeaderFooter)
                    If h Is Nothing OrElse h.Elements.Count = 0 Then Continue For
                    sb.Append("{\").Append(k(1)).Append(" ")
                    Blocks(h.Elements.Elems, k(2), {h.HasPart("Format")}, 0, "\par")
                    sb.Append("}").Append(vbCrLf)
                Next
                Blocks(sec.Elements.Elems, "Normal", {}, 0, "\par")
            Next
            Dim head As New StringBuilder("{\rtf1\ansi\ansicpg1252\deff0\uc1{\fonttbl")
            For i = 0 To mFonts.Count - 1 : head.Append("{\f").Append(i).Append("\fnil ").Append(mFonts(i)).Append(";}") : Next
            head.Append("}{\colortbl;")
            For Each c In mCols : head.Append("\red").Append(c.R).Append("\green").Append(c.G).Append("\blue").Append(c.B).Append(";") : Next
            head.Append("}\paperw11906\paperh16838").Append(vbCrLf)
            IO.File.WriteAllText(file, head.ToString() & sb.ToString() & "}", Encoding.ASCII)
        End Sub

        Private Shared Function Twips(pt As Double) As Integer
            Return CInt(Math.Round(pt * 20))
        End Function

        Private Function FontIndex(name As String) As Integer
            If Not mFonts.Contains(name) Then mFonts.Add(name)
            Return mFonts.IndexOf(name)
        End Function

        Private Function ColorIndex(c As DOM.Color) As Integer
            Dim k = mCols.FindIndex(Function(x) x.R = c.R AndAlso x.G = c.G AndAlso x.B = c.B)
            If k < 0 Then mCols.Add(c) : k = mCols.Count - 1
            Return k + 1
        End Function

        Private Shared Function Esc(s As String) As String
            Dim o As New StringBuilder
            For Each ch In s.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf)
                Select Case ch
                    Case "\"c, "{"c, "}"c : o.Append("\"c).Append(ch)
                    Case vbTab(0) : o.Append("\tab ")
                    Case vbLf(0) : o.Append("\line ")
                    Case Else
                        If AscW(ch) > 127 OrElse AscW(ch) < 32 Then
                            o.Append("\u").Append(If(AscW(ch) > 32767, AscW(ch) - 65536, AscW(ch))).Append("?")
                        Else
                            o.Append(ch)
                        End If
                End Select
            Next
            Return o.ToString()
        End Function

        ''' <summary>Character formatting of a run, in full.</summary>
        Private Function RunFormat(d As Dictionary(Of String, Object)) As String
            Dim name = CStr(ValueOr(d, "F.Name", "Arial"))
            If name.Equals("Symbol", StringComparison.OrdinalIgnoreCase) Then name = "Arial"
            Return "\f" & FontIndex(name) & "\fs" & CInt(Pt(d, "F.Size", 10) * 2) & If(CBool(ValueOr(d, "F.Bold", False)), "\b", "\b0") &
                If(CBool(ValueOr(d, "F.Italic", False)), "\i", "\i0") & If(CBool(ValueOr(d, "F.Subscript", False)), "\sub", "\nosupersub") &
                "\cf" & ColorIndex(CType(ValueOr(d, "F.Color", DOM.Colors.Black), DOM.Color)) & " "
        End Function

        Private Shared Function Expand(els As IEnumerable(Of DOM.DocumentObject)) As List(Of DOM.DocumentObject)
            Dim l As New List(Of DOM.DocumentObject)
            For Each el In els
                If TypeOf el Is DOM.Shapes.TextFrame Then l.AddRange(Expand(CType(el, DOM.Shapes.TextFrame).Elements)) Else l.Add(el)
            Next
            Return l
        End Function

        ''' <summary>Blocks of a body (level 0) or of a cell at nesting level; a cell's last paragraph ends with endKw.</summary>
        Private Sub Blocks(els As IEnumerable(Of DOM.DocumentObject), defStyle As String, fmts As IEnumerable(Of DOM.DocumentObject), level As Integer, endKw As String)
            Dim l = Expand(els)
            For i = 0 To l.Count - 1
                Dim el = l(i), ke = If(i = l.Count - 1 AndAlso level > 0, endKw, "\par")
                If TypeOf el Is DOM.Paragraph Then
                    Par(CType(el, DOM.Paragraph), ParFmt(mDoc, CType(el, DOM.Paragraph), defStyle, fmts), level, ke, Nothing)
                ElseIf TypeOf el Is DOM.Shapes.Image Then
                    Par(Nothing, ParFmt(mDoc, Nothing, defStyle, fmts), level, ke, CType(el, DOM.Shapes.Image))
                ElseIf TypeOf el Is Table Then
                    WTable(CType(el, Table), defStyle, fmts, level + 1)
                ElseIf TypeOf el Is DOM.PageBreak Then
                    mBreak = True
                End If
            Next
            If level > 0 AndAlso (l.Count = 0 OrElse TypeOf l.Last Is Table OrElse TypeOf l.Last Is DOM.PageBreak) Then
                Par(Nothing, ParFmt(mDoc, Nothing, defStyle, fmts), level, endKw, Nothing)
            End If
        End Sub

        Private Sub Par(p As DOM.Paragraph, d As Dictionary(Of String, Object), level As Integer, endKw As String, img As DOM.Shapes.Image)
            sb.Append("\pard\plain").Append(If(level > 0, "\intbl", "")).Append(If(level > 1, "\itap" & level, "")).Append(If(mKeepN, "\keepn", ""))
            If mBreak AndAlso level = 0 Then sb.Append("\pagebb") : mBreak = False
            sb.Append({"\ql", "\qc", "\qr", "\qj"}(CInt(ValueOr(d, "Alignment", 0)))).Append("\sb").Append(Twips(Pt(d, "SpaceBefore"))) _
              .Append("\sa").Append(Twips(Pt(d, "SpaceAfter")))
            For Each t In CType(ValueOr(d, "Tabs", New List(Of Double)), List(Of Double)) : sb.Append("\tx").Append(Twips(t)) : Next
            sb.Append(RunFormat(d))
            If p IsNot Nothing Then Inl(p, d)
            If img IsNot Nothing Then Pict(img)
            sb.Append(endKw).Append(vbCrLf)
        End Sub

        Private Sub Inl(c As DOM.DocumentObject, d As Dictionary(Of String, Object))
            Dim sym = CStr(ValueOr(d, "F.Name", "")).Equals("Symbol", StringComparison.OrdinalIgnoreCase)
            For Each el In c.Elems
                If TypeOf el Is DOM.Text Then
                    Dim s = CType(el, DOM.Text).Content
                    sb.Append(Esc(If(sym, SymText(s), s)))
                ElseIf TypeOf el Is DOM.FormattedText Then
                    Dim ft = CType(el, DOM.FormattedText)
                    Dim d2 As New Dictionary(Of String, Object)(d)
                    If ft.Style <> "" Then ApplyStyle(mDoc, ft.Style, d2, False)
                    ApplyFont(d2, ft.HasPart("Font"))
                    sb.Append("{").Append(RunFormat(d2))
                    Inl(ft, d2)
                    sb.Append("}")
                ElseIf TypeOf el Is DOM.Shapes.Image Then
                    Pict(CType(el, DOM.Shapes.Image))
                ElseIf TypeOf el Is DOM.Fields.PageField Then
                    sb.Append("{\field{\*\fldinst PAGE }{\fldrslt 1}}")
                End If
            Next
        End Sub

        Private Sub Pict(im As DOM.Shapes.Image)
            Dim d = ImgData.Load(im.Name, mDir)
            If d Is Nothing Then Return
            Dim w As Double, h As Double
            ImgSize(im, d, w, h)
            sb.Append("{\pict").Append(If(d.IsJpeg, "\jpegblip", "\pngblip")).Append("\picw").Append(d.PxW).Append("\pich").Append(d.PxH) _
              .Append("\picwgoal").Append(Twips(w)).Append("\pichgoal").Append(Twips(h)).Append(vbCrLf)
            For i = 0 To d.Bytes.Length - 1
                sb.Append(d.Bytes(i).ToString("x2"))
                If i Mod 64 = 63 Then sb.Append(vbCrLf)
            Next
            sb.Append("}")
        End Sub

        Private Sub WTable(t As Table, defStyle As String, fmts As IEnumerable(Of DOM.DocumentObject), level As Integer)
            Dim nr = t.Rows.Count, nc = t.Columns.Count
            Dim cx(nc) As Double
            For c = 0 To nc - 1 : cx(c + 1) = cx(c) + t.Columns(c).Width.Point : Next
            Dim m = MergeMap(t), keepTo = -1, saveKeep = mKeepN
            Dim endKw = If(level > 1, "\nestcell", "\cell")
            If mBreak AndAlso level = 1 Then sb.Append("\pard\plain\fs2\page\par").Append(vbCrLf) : mBreak = False
            For r = 0 To nr - 1
                keepTo = Math.Max(keepTo, r + t.Rows(r).KeepWith)
                mKeepN = r < keepTo
                Dim defs As New StringBuilder("\trowd\trgaph68\trleft0")
                Dim cells As New List(Of PCell)
                For c = 0 To nc - 1
                    Dim p = m(r, c)
                    If p Is Nothing OrElse p.C <> c Then Continue For
                    cells.Add(p)
                    Dim objs = New DOM.DocumentObject() {p.Cell, t.Rows(p.R), t.Columns(p.C), t}
                    If p.RS > 1 Then defs.Append(If(p.R = r, "\clvmgf", "\clvmrg"))
                    defs.Append({"\clvertalt", "\clvertalc"}(VAlignOf(p)))
                    Dim bw = BorderOf(objs)
                    For Each s In {"t", "l", "b", "r"}
                        If bw = 0 Then Exit For
                        defs.Append("\clbrdr").Append(s).Append("\brdrs\brdrw").Append(Math.Min(75, Twips(bw))).Append("\brdrcf").Append(ColorIndex(DOM.Colors.Black))
                    Next
                    Dim sh = ShadingOf(objs)
                    If sh.A > 0 Then defs.Append("\clcbpat").Append(ColorIndex(sh))
                    defs.Append("\cellx").Append(Twips(cx(c + p.CS)))
                Next
                If level = 1 Then sb.Append(defs).Append(vbCrLf)
                For Each p In cells
                    Dim f = fmts.Concat({t.HasPart("Format"), t.Columns(p.C).HasPart("Format"), t.Rows(p.R).HasPart("Format"), p.Cell.HasPart("Format")}).ToList()
                    Dim ds = If(p.Cell.Style <> "", p.Cell.Style, defStyle)
                    Blocks(If(p.R = r, p.Cell.Elements.Elems, New List(Of DOM.DocumentObject)), ds, f, level, endKw)
                Next
                sb.Append(If(level = 1, "\row", "{\*\nesttableprops " & defs.ToString() & "\nestrow}")).Append(vbCrLf)
            Next
            mKeepN = saveKeep
        End Sub
    End Class
End Namespace
