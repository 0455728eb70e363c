' Stands in for the MigraDoc library: PdfDocumentRenderer (MigraDoc.Rendering) and the DocumentPreview
' control (MigraDoc.Rendering.Forms), own code written from the program's callers. Both draw the pages
' laid out by Layouter: the first on PDFsharp pages, the second with GDI+ in a control.
Imports System.IO
Imports PdfSharp.Drawing
Imports DOM = MigraDoc.DocumentObjectModel

Namespace MigraDoc.Rendering

    Public Class PdfDocumentRenderer
        Private mPdf As PdfSharp.Pdf.PdfDocument
        Private ReadOnly mUnicode As Boolean

        Public Sub New()
            Me.New(True)
        End Sub

        ''' <summary>Text is always written with Unicode fonts (Greek letters and symbols need them), whatever unicode says.</summary>
        Public Sub New(unicode As Boolean)
            mUnicode = unicode
        End Sub

        Public Property Document As DOM.Document

        Public ReadOnly Property PdfDocument As PdfSharp.Pdf.PdfDocument
            Get
                Return mPdf
            End Get
        End Property

        Public ReadOnly Property PageCount As Integer
            Get
                Return If(mPdf Is Nothing, 0, mPdf.PageCount)
            End Get
        End Property

        Public Sub RenderDocument()
            ' Each call builds a new PdfDocument. MigraDoc's renderer instead draws into a
            ' PdfDocument already assigned through its settable PdfDocument property, and this
            ' stub's read-only property cannot be given one.
            mPdf = New PdfSharp.Pdf.PdfDocument()
            Dim imgs As New Dictionary(Of ImgData, XImage)
            For Each pg In Layouter.Run(Document)
                Dim page = mPdf.AddPage()
                ' Every page gets the same A4 size here, whatever the section's PageSetup says.
                ' MigraDoc takes each page's size and orientation from its section.
                page.Width = XUnit.FromPoint(LPage.A4W) : page.Height = XUnit.FromPoint(LPage.A4H)
                Using g = XGraphics.FromPdfPage(page)
                    For Each o In pg.Ops
                        Select Case o.Kind
                            Case "T"c
                                g.DrawString(o.Text, DejaVuFonts.XF(o.Fnt), New XSolidBrush(XC(o.Col)), o.X, o.Y, XStringFormats.BaseLineLeft)
                            Case "F"c
                                g.DrawRectangle(New XSolidBrush(XC(o.Col)), o.X, o.Y, o.W, o.H)
                            Case "L"c
                                Dim pen As New XPen(XC(o.Col), o.Fnt.Size)
                                g.DrawLine(pen, o.X, o.Y, o.X + o.W, o.Y + o.H)
                            Case "I"c
                                If o.Img Is Nothing Then
                                    g.DrawRectangle(XPens.Gray, o.X, o.Y, o.W, o.H)
                                Else
                                    If Not imgs.ContainsKey(o.Img) Then imgs(o.Img) = XImage.FromStream(New MemoryStream(o.Img.Bytes))
                                    g.DrawImage(imgs(o.Img), o.X, o.Y, o.W, o.H)
                                End If
                        End Select
                    Next
                End Using
            Next
        End Sub

        Private Shared Function XC(c As DOM.Color) As XColor
            Return XColor.FromArgb(c.A, c.R, c.G, c.B)
        End Function
    End Class
End Namespace

Namespace MigraDoc.Rendering.Forms

    ''' <summary>
    ''' Only two fit modes exist here. MigraDoc's Zoom also has fixed percentage values.
    ''' </summary>
    Public Enum Zoom
        BestFit = -1
        FullPage = -2
    End Enum

    ''' <summary>Shows one page of a document, scaled to the control's width (BestFit) or whole (FullPage).</summary>
    Public Class DocumentPreview
        Inherits ScrollableControl

        Private mDoc As DOM.Document
        Private mPages As New List(Of LPage)
        Private mPage As Integer
        Private mZoom As Zoom = Zoom.BestFit
        Private ReadOnly mImgs As New Dictionary(Of ImgData, System.Drawing.Image)
        Private ReadOnly mFonts As New Dictionary(Of String, System.Drawing.Font)

        Public Sub New()
            DoubleBuffered = True
            ResizeRedraw = True
            AutoScroll = True
            BackColor = System.Drawing.Color.DarkGray
            SetStyle(ControlStyles.Selectable, True)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Focus()
        End Sub

        ''' <summary>The document, laid out at once when set.</summary>
        Public Property Document As DOM.Document
            Get
                Return mDoc
            End Get
            Set(value As DOM.Document)
                mDoc = value
                mPages = If(value Is Nothing, New List(Of LPage), Layouter.Run(value))
                mImgs.Clear()
                mPage = If(mPages.Count > 0, 1, 0)
                Relayout()
            End Set
        End Property

        ''' <summary>The document as DDL text (see DdlWriter).</summary>
        Public Property Ddl As String
            Get
                Return If(mDoc Is Nothing, "", DOM.IO.DdlWriter.WriteToString(mDoc))
            End Get
            Set(value As String)
                Document = New DOM.IO.DdlReader(value).ReadDocument()
            End Set
        End Property

        Public Property Zoom As Zoom
            Get
                Return mZoom
            End Get
            Set(value As Zoom)
                mZoom = value
                Relayout()
            End Set
        End Property

        Public ReadOnly Property PageCount As Integer
            Get
                Return mPages.Count
            End Get
        End Property

        ''' <summary>The page shown, from 1 to PageCount.</summary>
        Public Property Page As Integer
            Get
                Return mPage
            End Get
            Set(value As Integer)
                mPage = Math.Max(Math.Min(value, mPages.Count), Math.Min(1, mPages.Count))
                AutoScrollPosition = New Point(0, 0)
                Invalidate()
            End Set
        End Property

        Public Sub FirstPage()
            Page = 1
        End Sub

        Public Sub PrevPage()
            Page = mPage - 1
        End Sub

        Public Sub NextPage()
            Page = mPage + 1
        End Sub

        Public Sub LastPage()
            Page = mPages.Count
        End Sub

        Private Function Factor() As Double
            Dim w = Math.Max(ClientSize.Width - 20, 10) / LPage.A4W
            Return If(mZoom = Zoom.FullPage, Math.Min(w, Math.Max(ClientSize.Height - 20, 10) / LPage.A4H), w)
        End Function

        Private Sub Relayout()
            Dim s = Factor()
            AutoScrollMinSize = New Size(CInt(LPage.A4W * s) + 20, CInt(LPage.A4H * s) + 20)
            Invalidate()
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            If IsHandleCreated Then Relayout()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If mPage < 1 Then Return
            Dim g = e.Graphics, s = CSng(Factor())
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
            Dim x0 = Math.Max(10, (ClientSize.Width - LPage.A4W * s) / 2) + AutoScrollPosition.X
            g.TranslateTransform(CSng(x0), 10 + AutoScrollPosition.Y)
            g.ScaleTransform(s, s)
            g.FillRectangle(Brushes.White, 0, 0, CSng(LPage.A4W), CSng(LPage.A4H))
            For Each o In mPages(mPage - 1).Ops
                Select Case o.Kind
                    Case "T"c
                        Dim st = If(o.Fnt.Bold, FontStyle.Bold, FontStyle.Regular) Or If(o.Fnt.Italic, FontStyle.Italic, FontStyle.Regular)
                        Dim k = o.Fnt.Family & "|" & st & "|" & o.Fnt.Size
                        If Not mFonts.ContainsKey(k) Then mFonts(k) = New System.Drawing.Font(o.Fnt.Family, CSng(o.Fnt.Size), st, GraphicsUnit.Pixel)
                        Dim f = mFonts(k)
                        Using b As New SolidBrush(Gdi(o.Col))
                            Dim asc = o.Fnt.Size * f.FontFamily.GetCellAscent(st) / f.FontFamily.GetEmHeight(st)
                            g.DrawString(o.Text, f, b, CSng(o.X), CSng(o.Y - asc), StringFormat.GenericTypographic)
                        End Using
                    Case "F"c
                        Using b As New SolidBrush(Gdi(o.Col))
                            g.FillRectangle(b, CSng(o.X), CSng(o.Y), CSng(o.W), CSng(o.H))
                        End Using
                    Case "L"c
                        Using p As New Pen(Gdi(o.Col), CSng(o.Fnt.Size))
                            g.DrawLine(p, CSng(o.X), CSng(o.Y), CSng(o.X + o.W), CSng(o.Y + o.H))
                        End Using
                    Case "I"c
                        If o.Img Is Nothing Then
                            g.DrawRectangle(Pens.Gray, CSng(o.X), CSng(o.Y), CSng(o.W), CSng(o.H))
                        Else
                            If Not mImgs.ContainsKey(o.Img) Then mImgs(o.Img) = System.Drawing.Image.FromStream(New MemoryStream(o.Img.Bytes))
                            g.DrawImage(mImgs(o.Img), CSng(o.X), CSng(o.Y), CSng(o.W), CSng(o.H))
                        End If
                End Select
            Next
        End Sub

        Private Shared Function Gdi(c As DOM.Color) As System.Drawing.Color
            Return System.Drawing.Color.FromArgb(c.A, c.R, c.G, c.B)
        End Function
    End Class
End Namespace
