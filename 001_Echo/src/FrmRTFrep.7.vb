' Builds MigraDoc reports and shows them in a DocumentPreview control placed inside the form's
' panel. Each public Crea* routine starts a fresh Document and calls ImpostaDoc for CMYK mode and
' named styles. A Scrivi* routine then fills a section, and the document is serialized to a DDL
' string that the preview renders before the page labels are updated. The classification report
' picks its optional parts from the bSelRel flags and the global Prog state. The certificate
' clones the two-column template table2 and embeds a layer drawing and the ChrRw chart, both
' written as PNG files to the temp folder just before they are referenced. The certificate path
' repeats the preview steps itself instead of calling MostraDoc, so DefinisciPieDiPagina is not
' applied to it.
Option Strict Off
Imports System.Windows.Forms.DataVisualization.Charting
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Styles
Imports MigraDoc.RtfRendering
Imports MigraDoc.DocumentObjectModel.IO
Imports MigraDoc.DocumentObjectModel.Tables
Imports MigraDoc.Rendering
Imports MigraDoc.Rendering.Forms
Imports System.IO

Partial Public Class FrmRTFrep
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Single preview control shared by every report built on this form; assigning a new Ddl string
    ''' replaces whatever was shown before.
    ''' </summary>
    Public view As New DocumentPreview
    ''' <summary>
    ''' Flags for the optional parts of the classification report, read by ScriviClass. All four
    ''' start False, so those parts are omitted until a caller sets them. Reading a key not listed
    ''' here would throw.
    ''' </summary>
    Public bSelRel As New Generic.Dictionary(Of String, Boolean) From {{"DatiProg", False}, {"Risultati", False}, {"Stratigrafie", False}, {"Calcoli", False}}
    ''' <summary>
    ''' Template for label/value tables: a gray 5.5cm label column plus a centered 11.5cm value
    ''' column, 17cm in all. Only clones are added to sections, so rows are added to the clones and
    ''' the template itself stays empty.
    ''' </summary>
    Private table2 As New Table
    Private lightGray As New MigraDoc.DocumentObjectModel.Color(242, 242, 242)
    Public Sub New()
        InitializeComponent()
        MdiParent = FrmMainEcho
        Size = FrmMainEcho.MisuraInt
        ' Start the preview at the panel's size and anchor it on all four sides so it grows and
        ' shrinks with the panel.
        view.Height = pnlView.Height
        view.Width = pnlView.Width
        view.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Right
        pnlView.Controls.Add(view)

        ' Template formatting is set once here; every Clone taken later inherits the borders,
        ' centering and column shading.
        table2.Borders.Width = 1
        table2.Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Center
        table2.AddColumn("5.5cm").Shading.Color = lightGray
        table2.AddColumn("11.5cm").Format.Alignment = ParagraphAlignment.Center
    End Sub
    ''' <summary>
    ''' Scrive un documento relazione per le classificazioni
    ''' </summary>
    Public Sub CreaDocClass()
        ' A new Document on each call, so nothing from a previous report carries over.
        Dim doc As New Document()

        ' Styles must exist before writing because the content refers to styles such as Heading1
        ' by name.
        ImpostaDoc(doc)
        ScriviClass(doc)
        MostraDoc(doc)
    End Sub
    ''' <summary>
    ''' Scrive un documento di relazione dei calcoli di una parete acustica in adempimento al requisito acustico passivo
    ''' </summary>
    Public Sub CreaDocPar(ByRef parete As ClsPareteAcu)
        Dim doc As New Document()

        ImpostaDoc(doc)
        Dim sec As Section = doc.AddSection
        ScriviPar(sec, parete, 0, 0)
        MostraDoc(doc)
    End Sub
    ''' <summary>
    ''' Scrive un documento di relazione per il rapporto di prova per calcoli previsionali su parete
    ''' </summary>
    ''' <param name="parete"></param>
    Public Sub CreaDocCertif(parete As ClsPareteAcu)
        Dim doc As New Document()

        ImpostaDoc(doc)
        ScriviCertif(doc.AddSection, parete)

        ' Same steps as MostraDoc minus the footer. Ddl must be assigned first so PageCount and
        ' Page reflect the newly rendered document.
        view.Ddl = DdlWriter.WriteToString(doc)
        view.Zoom = Zoom.BestFit
        lblPagTot.Text = "/ " & view.PageCount
        view.FirstPage()
        txtPag.Text = view.Page.ToString
    End Sub
    ''' <summary>
    ''' Scrive il documento di relazione per parete
    ''' </summary>
    ''' <param name="sec">Sezione in cui scrivere il report</param>
    ''' <param name="parete">Parete da scrivere</param>
    Private Sub ScriviCertif(sec As Section, parete As ClsPareteAcu)
        sec.PageSetup.HeaderDistance = "0.5cm"

        ' Header paragraph with the company logo aligned right; the file name is parete.azienda
        ' plus .png under the application's Resources folder.
        Dim par As Paragraph = sec.Headers.Primary.AddParagraph
        Dim storing As Shapes.Image = par.AddImage(My.Application.Info.DirectoryPath & "\Resources\" & parete.azienda & ".png")
        storing.Height = "2cm"
        storing.Width = "3cm"
        par.Format.Alignment = ParagraphAlignment.Right

        ' Captured on entry; it is shown in the table below and written back to parete after the
        ' drawing and chart steps, which receive the whole wall.
        Dim mSup As Double = parete.MassaSup
        Dim t As Table
        Dim r As Row
        Dim c3 As Integer
        Dim p As Paragraph = sec.AddParagraph
        p.Format.Alignment = ParagraphAlignment.Center
        ' Certificate picture folder under My Documents, one subfolder per parete.azienda;
        ' parete.file names the image within it.
        Dim folder As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Software Fonolab\ECHO\Immagini_certificati\" & parete.azienda
        Dim pic As Shapes.Image = p.AddImage(folder & "\" & parete.file)
        pic.Height = "4cm"
        ' Only the height is fixed; with the aspect ratio locked the width follows from the
        ' picture.
        pic.LockAspectRatio = True

        sec.AddParagraph()
        ' The clone is inserted, then fetched back through LastTable so rows can be added to it.
        sec.Add(table2.Clone)
        t = sec.LastTable
        r = t.AddRow
        r(0).AddParagraph("Descrizione")
        r(1).AddParagraph(parete.descr)
        ' A row with no borders and transparent shading acts as a blank separator between the
        ' groups of values.
        r = t.AddRow
        r.Borders.Width = 0
        r.Shading.Color = Colors.Transparent

        r = t.AddRow
        r(0).AddParagraph("Rw [dB]")
        r(1).AddParagraph(parete.acu.Rw.ToString)
        r = t.AddRow
        r(0).AddParagraph("C [dB]")
        ' C(0) and C(1) fill the C and Ctr rows. The remaining entries of C are listed later under
        ' the names collected in lc.
        r(1).AddParagraph(parete.acu.C(0).ToString)
        r = t.AddRow
        r(0).AddParagraph("Ctr [dB]")
        r(1).AddParagraph(parete.acu.C(1).ToString)
        r = t.AddRow
        r.Borders.Width = 0
        r.Shading.Color = Colors.Transparent

        r = t.AddRow
        r(0).AddParagraph("Spessore totale [m]")
        r(1).AddParagraph(parete.Spess.ToString("0.000"))
        r = t.AddRow
        r(0).AddParagraph("Massa superficiale [kg/m²]")
        r(1).AddParagraph(mSup.ToString)

        sec.AddParagraph()
        ' --------------------- Materiali
        t = sec.AddTable
        ' Materials table with 8 columns: number (gray), type, description (left), thickness,
        ' density, surface mass, a 0.5cm gap and a 3.5cm picture column. Total width is 17cm.
        t.Format.Font.Size = 8
        t.Borders.Width = 1
        t.Rows.VerticalAlignment = VerticalAlignment.Center
        t.Format.Alignment = ParagraphAlignment.Center
        t.AddColumn("1cm").Shading.Color = lightGray
        t.AddColumn("1cm")
        t.AddColumn("5cm").Format.Alignment = ParagraphAlignment.Left
        t.AddColumn("2cm")
        t.AddColumn("2cm")
        t.AddColumn("2cm")
        ' sec.LastTable is the same table as t here; the last two columns get no borders or
        ' shading, so the picture stands apart from the grid.
        Dim c As Column = sec.LastTable.AddColumn("0.5cm")
        c.Borders.Width = 0
        c.Shading.Color = Colors.Transparent
        Dim col2 As Column = sec.LastTable.AddColumn("3.5cm")
        col2.Borders.Width = 0
        col2.Shading.Color = Colors.Transparent

        ' Header row is gray, but cells 6 and 7 are reset to transparent so the gap and picture
        ' columns stay plain.
        r = t.AddRow
        r.Shading.Color = lightGray
        r(6).Shading.Color = Colors.Transparent
        r(7).Shading.Color = Colors.Transparent

        r.Format.Alignment = ParagraphAlignment.Center
        r(1).AddParagraph("Tipo")
        r(2).AddParagraph("Descrizione")
        r(3).AddParagraph("Spessore [m]")
        r(4).AddParagraph("Densità [kg/m³]")
        r(5).AddParagraph("Massa sup [kg/m²]")
        ' Outer and inner surface rows frame the layer rows. The table ends up with n+3 rows for n
        ' materials, which the picture merge below relies on.
        r = t.AddRow
        r(2).AddParagraph("Superficie esterna")

        Dim count As Integer = 1
        For Each m As it.zenvozo.base.ClsMateriale In parete.materiali
            r = sec.LastTable.AddRow
            r(0).AddParagraph(count.ToString)
            r(1).AddParagraph(m.cat)
            ' The type cell takes the layer category colour returned by ZenvozoGraf.Colore,
            ' converted channel by channel into a MigraDoc colour.
            r(1).Shading.Color = MigraDoc.DocumentObjectModel.Color.FromArgb(it.zenvozo.base.ZenvozoGraf.Colore(m.cat).A, it.zenvozo.base.ZenvozoGraf.Colore(m.cat).R, it.zenvozo.base.ZenvozoGraf.Colore(m.cat).G, it.zenvozo.base.ZenvozoGraf.Colore(m.cat).B)
            r(2).AddParagraph(m.descr)
            r(3).AddParagraph(m.Spess.ToString("0.0000"))
            r(4).AddParagraph(m.Rho.ToString)
            r(5).AddParagraph(m.MassaSup.ToString("0.0"))
            count += 1
        Next

        r = t.AddRow
        r(2).AddParagraph("Superficie interna")
        ' Fixed temp file name, so each certificate overwrites the previous drawing.
        Dim imme As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\pareteMat.png"
        Dim tmp As PictureBox = Nothing
        ' The drawing is produced for the path in imme, which AddImage reads below, so the file
        ' has to exist by then.
        it.zenvozo.base.ZenvozoGraf.Grafico(tmp, parete, 10, 20, 10, 20, 1, imme, 175, 175, 100)
        ' Cell 7 of the header row spans all rows: MergeDown counts extra rows, so 2+n covers rows
        ' 0..n+2. With 3 layers, MergeDown 5 spans the 6 rows.
        sec.LastTable.Rows(0).Cells(7).MergeDown = 2 + parete.materiali.Count
        Dim celImg As Cell = sec.LastTable.Rows(0).Cells(7)
        Dim imag As Shapes.Image = celImg.AddImage(imme)
        imag.WrapFormat.Style = Shapes.WrapStyle.Through
        imag.Width = "3.5cm"
        imag.LockAspectRatio = True

        sec.AddParagraph()
        ' Spectrum table: Hz and R columns with borders, a borderless 2cm gap, and an 11cm column
        ' for the chart image.
        t = sec.AddTable
        t.Rows.VerticalAlignment = VerticalAlignment.Center
        t.Format.Alignment = ParagraphAlignment.Center
        sec.LastTable.AddColumn("2cm").Borders.Width = 1
        sec.LastTable.AddColumn("2cm").Borders.Width = 1
        sec.LastTable.AddColumn("2cm")
        sec.LastTable.AddColumn("11cm")

        r = t.AddRow
        r(0).AddParagraph("Hz")
        r(1).AddParagraph("R [dB]")
        r(0).Shading.Color = lightGray
        r(1).Shading.Color = lightGray

        ' ChrRw is reused across calls, so its series are cleared before the single Rw line is
        ' added.
        ChrRw.Series.Clear()
        Dim serieRw As Series = ChrRw.Series.Add("Rw")
        serieRw.ChartType = SeriesChartType.Line
        serieRw.BorderWidth = 2

        Dim li As New List(Of String)
        Dim lc As New List(Of String)
        ' Columns 1..21 of RwParSol name the 21 frequency bands. Removing every "R" from a name
        ' gives the label, e.g. R125 becomes 125.
        Dim dv As DataView = dsCertif.Tables("RwParSol").DefaultView
        ' All 21 labels go into li. A point is plotted only where the first data row holds a
        ' Double, but its value comes from parete.acu.R(c3), not from that row.
        For c3 = 0 To 20
            li.Add(dsCertif.Tables("RwParSol").Columns(c3 + 1).ColumnName.Replace("R", "").ToString)
            Dim v As Object = dv(0)(c3 + 1)
            If TypeOf v Is Double Then
                Dim dp As New System.Windows.Forms.DataVisualization.Charting.DataPoint
                dp.SetValueXY(li.Last, parete.acu.R(c3))
                serieRw.Points.Add(dp)
            End If
        Next
        ' Chart image written to temp before being embedded further down.
        ChrRw.SaveImage(My.Computer.FileSystem.SpecialDirectories.Temp & "\pareteChr.png", ChartImageFormat.Png)
        ' Collects the names of the C.Count-1 columns that follow column "C". E.g. "C" at index 22
        ' with 5 values gives columns 23..26, used later as labels for C(2..4).
        Dim colIni As Integer = dsCertif.Tables("RwParSol").Columns.IndexOf("C") + 1
        For c3 = colIni To parete.acu.C.Count - 1 + dsCertif.Tables("RwParSol").Columns.IndexOf("C")
            lc.Add(dsCertif.Tables("RwParSol").Columns(c3).ToString)
        Next
        'Inserimento valori
        parete.MassaSup = mSup
        Dim c2 As Integer = 0
        ' One row per R value, labelled from li, so at most 21 values can be labelled. A zero
        ' value is printed as "-".
        For Each dato As Double In parete.acu.R
            r = sec.LastTable.AddRow
            r(0).AddParagraph(li(c2))
            If dato = 0 Then
                r(1).AddParagraph("-")
            Else
                r(1).AddParagraph(dato.ToString)
            End If
            c2 += 1
        Next

        ' Two borderless rows pad the table below the data.
        sec.LastTable.AddRow.Borders.Width = 0
        sec.LastTable.AddRow.Borders.Width = 0

        ' The chart cell spans the header plus the R.Count data rows, not the padding rows. With
        ' 21 values it covers rows 0..21.
        sec.LastTable.Rows(0).Cells(3).MergeDown = parete.acu.R.Count
        Dim ca As Cell = sec.LastTable.Rows(0).Cells(3)
        Dim pg As Paragraph = ca.AddParagraph
        pg.Format.Alignment = ParagraphAlignment.Center
        Dim imag2 As Shapes.Image = pg.AddImage(My.Computer.FileSystem.SpecialDirectories.Temp & "\pareteChr.png")
        imag2.Width = "11cm"
        imag2.LockAspectRatio = True

        ' Second page: a new template clone for the report details.
        sec.AddPageBreak()
        sec.Add(table2.Clone)
        t = sec.LastTable
        r = t.AddRow
        r(0).AddParagraph("Rapporto di prova")
        r = t.AddRow
        r(0).AddParagraph("Laboratorio")
        r = t.AddRow
        r(0).AddParagraph("Committente")
        r = t.AddRow
        r(0).AddParagraph("Data del rapporto")
        c2 = 0
        ' Fills rows 0..3 from norme(0..3). When the loop ends c3 equals the row count, 4.
        For c3 = 0 To t.Rows.Count - 1
            t(c3, 1).AddParagraph(parete.norme(c3))
        Next
        ' c2 becomes 5, the index of the "Note" row, because row 4 is the spacer added next.
        c2 = c3 + 1
        r = t.AddRow
        r.Borders.Width = 0
        r.Shading.Color = Colors.Transparent

        r = t.AddRow
        r(0).AddParagraph("Note")
        r = t.AddRow
        r(0).AddParagraph("Informazioni sulla realizzazione del campione e del giunto (nel caso siano stati adottati accorgimenti particolari)")
        r = t.AddRow
        r(0).AddParagraph("Dimensioni del campione (nel caso non coincidano con l'apertura di prova)")

        ' Rows 5..7 take norme(4..6), shifted by one because of the spacer; the loop leaves c3 at
        ' 8.
        For c3 = c2 To t.Rows.Count - 1
            t(c3, 1).AddParagraph(parete.norme(c3 - 1))
        Next
        r = t.AddRow
        r.Borders.Width = 0
        r.Shading.Color = Colors.Transparent

        r = t.AddRow
        r(0).AddParagraph("Norma tecnica utilizzata per la prova")
        ' Continues from the loop's final c3: norme(8) here and norme(9) for the next row.
        r(1).AddParagraph(parete.norme(c3))
        c3 += 1
        r = t.AddRow
        r(0).AddParagraph("Norma calcolo indice")
        r(1).AddParagraph(parete.norme(c3))

        r = t.AddRow
        r.Borders.Width = 0
        r.Shading.Color = Colors.Transparent

        r = t.AddRow
        r(0).AddParagraph().AddFormattedText("Indici di valutazione associati a incertezza di misura (UNI EN ISO 12999-1)")
        ' The last norme entry is shown beside the uncertainty heading; the second-to-last is used
        ' as the compilation date.
        r(1).AddParagraph(parete.norme(parete.norme.Count - 1))
        ' Lists C(2) onward under the names in lc, offset by two because C(0) and C(1) appear on
        ' the first page. Zero is shown as "-".
        For c3 = 2 To parete.acu.C.Count - 1
            r = t.AddRow
            r(0).AddParagraph(lc(c3 - 2) & " [dB]")
            If parete.acu.C(c3) = 0 Then
                r(1).AddParagraph("-")
            Else
                r(1).AddParagraph(parete.acu.C(c3).ToString)
            End If
        Next

        r = t.AddRow
        r.Borders.Width = 0
        r.Shading.Color = Colors.Transparent
        r = t.AddRow
        r(0).AddParagraph("Data di compilazione")
        r(1).AddParagraph(parete.norme(parete.norme.Count - 2))
    End Sub
    ''' <summary>
    ''' Mostra il doc nel riquadro
    ''' </summary>
    ''' <param name="doc">documento</param>
    Private Sub MostraDoc(doc As Document)
        ' Footer is added before serialization so it is part of the DDL passed to the preview.
        DefinisciPieDiPagina(doc)
        view.Ddl = DdlWriter.WriteToString(doc)
        view.Zoom = Zoom.BestFit
        lblPagTot.Text = "/ " & view.PageCount
        view.FirstPage()
        txtPag.Text = view.Page.ToString
    End Sub
    ''' <summary>
    ''' Creazione documento e stili
    ''' </summary>
    ''' <param name="doc">documento</param>
    Private Sub ImpostaDoc(doc As Document)
        ' Use the Cmyk color mode for images
        doc.UseCmykColor = True

        ' Called before any content is written, so named styles are already defined.
        DefinisciStili(doc) 'Stili necessari per il documento
    End Sub
    ''' <summary>
    ''' Scrive il report delle classificazioni acustiche
    ''' </summary>
    ''' <param name="doc">Documento migradoc da utilizzare</param>
    Private Sub ScriviClass(doc As Document)
        ' The only section added here, so doc.LastSection passed to the helpers below is this same
        ' section.
        Dim sec As Section = doc.AddSection ' Aggiungo sezione
        Dim par As Paragraph
        Dim t As Table
        Dim r As Row
        Dim fo As New MigraDoc.DocumentObjectModel.Font("Arial") With {.Subscript = True}
        ' Title table with a single gray 17cm column, matching the width of the other tables.
        t = sec.AddTable
        t.AddColumn("17cm").Shading.Color = lightGray
        t.Borders.Width = 1
        t.Rows.VerticalAlignment = VerticalAlignment.Center
        r = t.AddRow()
        ' Bclass 0 gives a project or interior report title. Any other value gives a
        ' classification title, and Progetto adds a warning to the section after the title table.
        If Prog.Bclass = 0 Then
            If Prog.TipoCalc = TipoC.Interno Then
                r(0).AddParagraph("RELAZIONE CARATTERISTICHE ACUSTICHE INTERNE")
            Else
                par = r(0).AddParagraph("RELAZIONE PROGETTO REQUISITI ACUSTICI PASSIVI")
                par.Style = "Heading1"
            End If
            r(0).Style = "Heading1"
        Else
            par = r(0).AddParagraph("RELAZIONE CLASSIFICAZIONE ACUSTICA")
            If Prog.TipoCalc = TipoC.Progetto Then
                par.AddText(" DA PROGETTO")
                sec.AddParagraph()
                sec.AddParagraph("ATTENZIONE:")
                sec.AddParagraph("La classificazione acustica di una unità immobiliare si basa su risultati di misure in opera. ").AddText("Pertanto, un certificato di classificazione ricavato da calcoli previsionali è un utile strumento per definire quali tecnologie costruttive adottare nell'edificio ma non ha validità.")
                sec.AddParagraph("Questo certificato, ottenuto da calcoli previsionali e non da rilevazioni fonometriche, non tiene in considerazione i coefficienti correttivi inerenti all'incertezza di misura in opera.")
            Else
                par.AddText(" DA COLLAUDO")
            End If
            par.Style = "Heading1"
        End If

        sec.AddParagraph()
        If bSelRel("DatiProg") Then ScriviDatiProg(doc.LastSection)

        ' <<-------- Scrittura risultati -------
        If bSelRel("Risultati") Then ScriviRisultati(doc.LastSection)

        ' <<------ Tabella classificazione -----
        If Prog.Bclass = 1 Then ' Se calcolo finale
            ' Classification table: a 3cm label column, five standard indices, two more for
            ' schools, and a final global-class column, giving 7 or 9 columns.
            sec.AddParagraph().AddFormattedText("Classificazione", TextFormat.Bold)
            t = sec.AddTable()
            t.Borders.Width = 1
            t.Format.Alignment = ParagraphAlignment.Center
            t.Rows.VerticalAlignment = VerticalAlignment.Center
            t.AddColumn("3cm").Shading.Color = lightGray ' Colummn index 0
            t.Columns(0).Format.Alignment = ParagraphAlignment.Left
            For c3 As Integer = 1 To 5 ' colonne standard
                t.AddColumn("2cm")
            Next
            If Prog.DestUso = TipoDest.Scolastica Then ' Colonne scolastica
                For c3 As Integer = 1 To 2
                    t.AddColumn("2cm")
                Next
            End If
            t.AddColumn("2cm")
            r = t.AddRow()
            r.Shading.Color = lightGray ' Formato per prima riga
            ' Symbol and subscript are built as normal text followed by text in the subscript
            ' Arial font fo.
            r(1).AddParagraph("D").AddFormattedText("2m,nT,w", fo)
            r(2).AddParagraph("R'").AddFormattedText("w", fo)
            r(3).AddParagraph("L'").AddFormattedText("n,w", fo)
            r(4).AddParagraph("L").AddFormattedText("ic", fo)
            r(5).AddParagraph("L").AddFormattedText("id", fo)
            If Prog.DestUso = TipoDest.Scolastica Then
                par = r(6).AddParagraph("D")
                par.AddFormattedText("nT,w ", fo)
                par.AddText("tra ambienti della stessa UI")
                par = r(7).AddParagraph("L'")
                par.AddFormattedText("n,w ", fo)
                par.AddText("tra ambienti della stessa UI")
            End If
            ' The last column holds the global class; MergeDown 1 makes its header cell span the
            ' header and index rows.
            Dim ce As Cell = r(t.Columns.Count - 1)
            ce.MergeDown = 1
            ce.AddParagraph("Classe globale")
            r = t.AddRow()
            r(0).AddParagraph("Indice [dB]")
            ' Required index values from Prog.Req(1..5); a zero is printed as "-".
            For c3 As Integer = 1 To 5
                If Prog.Req(c3) = 0 Then
                    r(c3).AddParagraph("-")
                Else
                    r(c3).AddParagraph(Format(Prog.Req(c3)))
                End If
            Next
            If Prog.DestUso = TipoDest.Scolastica Then ' Classificazione scolastica 
                For c3 As Integer = 6 To 7
                    If Prog.Req(c3) = 0 Then
                        r(c3).AddParagraph("-")
                    Else
                        r(c3).AddParagraph(Format(Prog.Req(c3)))
                    End If
                Next
            End If
            ' Class row: each index class is converted to text by Sclasse, and the global class
            ' goes bold in the last column.
            r = t.AddRow()
            r(0).AddParagraph("Classe")
            For c3 As Integer = 1 To 5
                r(c3).AddParagraph(Sclasse(Prog.Classe(c3)))
            Next
            If Prog.DestUso = TipoDest.Scolastica Then
                For c3 As Integer = 6 To 7
                    r(c3).AddParagraph(Sclasse(Prog.Classe(c3)))
                Next
            End If
            Dim ca As Cell = r(t.Columns.Count - 1)

            ca.Format.Font.Bold = True
            ca.AddParagraph(Sclasse(Prog.ClasseGl))
            If Prog.Bfiducia > 0 Then
                ' Confidence level from Bfiducia: 1 gives 50, 9 gives 90, and 11 gives 100, which
                ' is printed as 99.
                Dim lc As Integer = 5 * Prog.Bfiducia + 45
                If lc = 100 Then lc = 99
                Dim c3 As Integer = 6
                If Prog.DestUso = TipoDest.Scolastica Then c3 = 8
                r = t.AddRow
                Dim cella As Cell = r(0)
                ' MergeRight 6 or 8 counts the columns to the right, so the cell spans the whole
                ' 7- or 9-column row.
                cella.MergeRight = c3
                cella.Format.Font.Bold = True
                cella.AddParagraph("Calcolo della classe utilizzando tecniche di campionamento con livello di fiducia " & lc & " %")

            End If
        End If

        ' <<---- Tecniche di campionamento -----
        If Prog.TipoCalc = TipoC.Campionamento Then
            ' Order in which the Prog.calcoli lists are written; school projects add lists 6, 8
            ' and 7 at the end.
            Dim lv As New List(Of Integer) From {1, 2, 0, 3, 4, 5}
            If Prog.DestUso = TipoDest.Scolastica Then lv.AddRange({6, 8, 7}) ' In caso di scuola
            For Each k As Integer In lv
                ' Empty lists are skipped. Each non-empty list starts a new page with its heading,
                ' then one numbered "Elemento" block per sample written by ScriviCamp.
                If Prog.calcoli(k).Any Then
                    sec.AddPageBreak()
                    sec.AddParagraph(NomeIndiceColl(k), "Heading2")
                    Dim i As Integer = 0
                    For Each cam As ClsCampione In Prog.calcoli(k)
                        sec.AddParagraph()
                        i += 1
                        sec.AddParagraph("Elemento " & i, "Heading3")
                        ScriviCamp(sec, cam)
                    Next

                End If
            Next
        Else ' Se calcolo normale
            ' Non-sampling calculations write layer structures and calculations only when their
            ' flags are set.
            If bSelRel("Stratigrafie") Then ScriviStratigrafie(doc.LastSection)
            If bSelRel("Calcoli") Then ScriviCalcoli(doc.LastSection)
        End If

    End Sub

End Class
