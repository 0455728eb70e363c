' Loads an acoustic building element with frequency-band data from the certificate dataset and
' renders it as a MigraDoc report. Apri fills the inherited fields (file, cat, Descr, descrDett,
' azienda, Spess, MassaSup, materiali), loads the acoustic data into Acu and fills the norme
' dictionary. It may also load a second matching record into the same Acu. ScriviDettaglio then
' builds the header, footer and summary tables from that state. It then adds a block per entry of
' Acu.TipoDato through RiempiCampiIndice or RiempiCampiDeltaRw. The report methods read only what
' Apri has loaded, so Apri must run first.
Imports it.zenvozo.base
Imports it.zenvozo.base.ZenvozoIO
Imports MigraDoc
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.IO
Imports MigraDoc.DocumentObjectModel.Tables
Imports System.Data.SQLite
Imports System.Windows.Forms.DataVisualization.Charting

Public Class ClsPareteAcuFreq
  Inherits ClsPareteAcu
  ''' <summary>
  ''' Key order matters. Apri fills the values by position from consecutive columns starting at
  ''' "fonte". ScriviDettaglio prints every key except the last one in this order, and shows the
  ''' last key in the page footer instead.
  ''' </summary>
  Public norme As New Dictionary(Of String, String) From {
    {"Fonte del dato", ""},
    {"Codice", ""},
    {"Data", ""},
    {"Laboratorio", ""},
    {"Committente", ""},
    {"Norma tecnica utilizzata per la prova", ""},
    {"Norma tecnica calcolo indice", ""},
    {"Altre informazioni sul campione", ""},
    {"Note", ""},
    {"Altre informazioni su risultati e incertezza di misura", ""},
    {"Data di compilazione", ""}
               }
  ''' <summary>
  ''' Typed view over the base Acu. CType throws InvalidCastException if the base value is not a
  ''' ClsAcuFreq.
  ''' </summary>
  Public Overloads Property Acu As ClsAcuFreq
    Get
      Return CType(MyBase.Acu, ClsAcuFreq)
    End Get
    Set(value As ClsAcuFreq)
      MyBase.Acu = value
    End Set
  End Property
  Public Sub New()
    MyBase.New()
    ' Replaces the base acoustic object with a ClsAcuFreq so that the typed Acu property's cast
    ' succeeds.
    MyBase.Acu = New ClsAcuFreq
  End Sub
  Protected Overrides Function CreaCopia() As ClsInvolucro
    ' Starts from the base copy, then gives it its own Acu from Acu.Clone and a new dictionary
    ' holding the same norme entries. Editing the copy's metadata therefore leaves this instance's
    ' dictionary untouched.
    Dim acq As ClsPareteAcuFreq = MyBase.CreaCopia
    acq.Acu = Acu.Clone
    acq.norme = New Dictionary(Of String, String)(norme)
    Return acq
  End Function
  Public Overloads Function Clone() As ClsPareteAcu
    Return CreaCopia()
  End Function
  Public Overrides Function Grafico(Optional pic As PictureBox = Nothing) As Image
    Dim img As Image
    img = Image.FromFile(String.Format("{0}\Software ZENVOZO\ECHO\CERTIFICATI\{1}\Immagini\{2}.png",
                                       My.Computer.FileSystem.SpecialDirectories.MyDocuments, azienda, file))
    If Not pic Is Nothing Then pic.Image = img
    Return img
  End Function

  ''' <summary>
  ''' Builds a single-section CMYK document, applies the shared styles, and lets ScriviDettaglio
  ''' fill it. ScriviDettaglio may add further sections.
  ''' </summary>
  Public Overrides Function CreaDoc() As MigraDoc.DocumentObjectModel.Document
    Dim doc As Document = New Document With {.UseCmykColor = True}

    Dim sec As Section = doc.AddSection()

    modEcho.Prog.DefinisciStili(sec)

    ScriviDettaglio(sec)
    Return doc
  End Function

  ''' <summary>
  ''' Uses the base class's ScriviDettaglio, not this override, then appends an italic pointer to
  ''' the appendix on the last paragraph.
  ''' </summary>
  Public Overrides Sub ScriviDettaglioBase(sec As Section)
    MyBase.ScriviDettaglio(sec)
    sec.LastParagraph.AddFormattedText("Si veda il dettaglio della struttura nell'Appendice", TextFormat.Italic)
    sec.AddParagraph()
  End Sub
  Public Overrides Sub ScriviDettaglio(sec As Section)
    Dim tavola As Table
    Dim riga As Row
    ' Company folder that holds Logo.png for the header.
    Dim finestra As String = String.Format("{0}\Software ZENVOZO\ECHO\CERTIFICATI\{1}",
                                         My.Computer.FileSystem.SpecialDirectories.MyDocuments,
                                         azienda)
    Dim dv As DataView = modEcho.dsCertif.Tables("datiGen").DefaultView
    ' Single quotes in azienda are doubled so the RowFilter expression stays valid. The footer
    ' later reads dv(0), so a datiGen row for the company must exist.
    dv.RowFilter = $"azienda='{azienda?.Replace("'", "''")}'"
    ' Takes the first data type, turns every "D" into "Δ" and keeps the text up to the first
    ' space, e.g. "DRw X" becomes "ΔRw".
    Dim nomeDato As String = Split(Acu.TipoDato.First.Replace("D", "Δ"), " ").First
    ' When the section already has content, a new section is started so this element gets its own
    ' header, footer and page setup.
    If sec.Elements.Any Then sec = sec.Document.AddSection

    sec.PageSetup.HeaderDistance = "0.5cm"
    tavola = sec.Headers.Primary.AddTable()
    tavola.AddColumn("4cm")
    tavola.AddColumn("10cm")
    tavola.AddColumn("3cm")
    tavola.AddRow()
    tavola.AddRow()
    tavola(0, 0).AddParagraph(norme("Fonte del dato"))
    If nomeDato.StartsWith("Δ") Then
      ' A leading Δ is written as the letter D with the "sym" format, followed by the rest of the
      ' name.
      ZenvozoRtfRep.T(ZenvozoRtfRep.FT(tavola(0, 1).AddParagraph, "D", "sym"), nomeDato.Substring(1, nomeDato.Length - 1))
    Else
      ZenvozoRtfRep.T(tavola(0, 1).AddParagraph, nomeDato)
    End If
    tavola(1, 0).AddParagraph(Descr)
    ' The description spans the first two columns of row 1, and the logo cell spans both header
    ' rows.
    tavola(1, 0).MergeRight = 1
    tavola(0, 2).MergeDown = 1
    ZenvozoRtfRep.P(tavola(0, 2).AddParagraph, Image.FromFile($"{finestra}\Logo.png"), 3).Format.Alignment = ParagraphAlignment.Right

    sec.PageSetup.FooterDistance = "0.5cm"
    sec.PageSetup.BottomMargin = "3cm"
    tavola = sec.Footers.Primary.AddTable()
    tavola.Borders.Width = 1
    ' Columns 0 and 2 hold shaded labels, and columns 1 and 3 hold the values.
    tavola.AddColumn("4cm").Shading.Color = ZenvozoRtfRep.lightGray
    tavola.AddColumn("5.5cm")
    tavola.AddColumn("4cm").Shading.Color = ZenvozoRtfRep.lightGray
    tavola.AddColumn("3.5cm")
    tavola.AddRow()
    tavola.AddRow()
    tavola.AddRow()
    tavola(0, 0).AddParagraph("Banca dati")
    tavola(0, 1).AddParagraph(dv(0)!nomeDB.ToString)
    tavola(0, 2).AddParagraph("Proprietario")
    tavola(0, 3).AddParagraph(azienda)
    tavola(1, 0).AddParagraph("Data di pubblicazione")
    tavola(1, 1).AddParagraph(dv(0)!dataDB.ToString)
    tavola(1, 2).AddParagraph("Data di compilazione")
    tavola(1, 3).AddParagraph(norme("Data di compilazione"))
    tavola(2, 0).AddParagraph(dv(0)("frase").ToString).Format.Alignment = ParagraphAlignment.Left
    tavola(2, 0).MergeRight = 3
    ' The third row is merged across all four columns and made transparent so it does not show the
    ' gray label shading.
    tavola(2, 0).Shading.Color = MigraDoc.DocumentObjectModel.Colors.Transparent

    ZenvozoRtfRep.P(sec.AddParagraph, Grafico(), 4)
    sec.AddParagraph()
    ' Apri builds descrDett as descr + " - " + descrDett, so this keeps only the text after the
    ' first " - ", e.g. "A - B C" gives "B C".
    sec.AddParagraph($"Descrizione del campione: {descrDett.Substring(descrDett.IndexOf(" - ") + " - ".Length).Trim}").Format.Alignment = ParagraphAlignment.Left
    ' An empty paragraph is still added when there is no base floor description, which keeps the
    ' spacing the same.
    sec.AddParagraph(If(String.IsNullOrEmpty(Acu.DescrSol), "", $"Descrizione del solaio di base: {Acu.DescrSol}")).Format.Alignment = ParagraphAlignment.Left
    sec.AddParagraph()
    tavola = sec.AddTable()
    tavola.Borders.Width = 1
    tavola.Rows.VerticalAlignment = VerticalAlignment.Center
    tavola.AddColumn("14cm")
    tavola.AddColumn("3cm").Format.Alignment = ParagraphAlignment.Right
    riga = tavola.AddRow()
    riga.Shading.Color = ZenvozoRtfRep.lightGray
    riga.Format.Alignment = ParagraphAlignment.Center
    riga(0).AddParagraph("Strato")
    riga(1).AddParagraph($"s{vbCrLf}[m]")
    ' One row per material, in the order ApriParMat loaded them (sorted by nr).
    For Each mat As ClsMateriale In materiali
      riga = tavola.AddRow
      riga(0).AddParagraph(mat.Descr)
      riga(1).AddParagraph(mat.Spess.ToString("0.000"))
    Next
    sec.AddParagraph()
    ' Covering data ("DR…") splits thickness and mass into base, covering and total. Base is the
    ' total minus the covering part.
    If Acu.TipoDato(0).StartsWith("DR") Then
      'la tabella solaio di base+rivestimento
      tavola = sec.AddTable()
      tavola.Borders.Width = 1
      tavola.Rows.VerticalAlignment = VerticalAlignment.Center
      tavola.AddColumn("5.5cm").Shading.Color = ZenvozoRtfRep.lightGray
      tavola.AddColumn("4cm").Format.Alignment = ParagraphAlignment.Center
      tavola.AddColumn("3.75cm").Format.Alignment = ParagraphAlignment.Center
      tavola.AddColumn("3.75cm").Format.Alignment = ParagraphAlignment.Center
      riga = tavola.AddRow()
      riga.Shading.Color = ZenvozoRtfRep.lightGray
      'prima riga
      tavola.AddRow()
      'seconda riga
      tavola.AddRow()
      'terza riga
      tavola(0, 1).AddParagraph("Struttura di base")
      tavola(0, 2).AddParagraph("Rivestimento")
      tavola(0, 3).AddParagraph("Totale")
      tavola(1, 0).AddParagraph("Spessore [m]")
      tavola(2, 0).AddParagraph("Massa superficiale [kg/m²]")
      ' E.g. Spess 0.250 and DeltaSpess 0.060 give a base thickness of 0.190.
      tavola(1, 1).AddParagraph((Spess - Acu.DeltaSpess).ToString("0.000"))
      tavola(1, 2).AddParagraph(Acu.DeltaSpess.ToString("0.000"))
      tavola(1, 3).AddParagraph(Spess.ToString("0.000"))
      tavola(2, 1).AddParagraph((MassaSup - Acu.MassaSup).ToString("0.0"))
      tavola(2, 2).AddParagraph(Acu.MassaSup.ToString("0.0"))
      tavola(2, 3).AddParagraph(MassaSup.ToString("0.0"))

    Else
      ' The shared Table2 template is cloned so that adding rows here never alters it. The mass
      ' row appears only when MassaSup is positive.
      sec.Add(ZenvozoRtfRep.Table2.Clone)
      tavola = sec.LastTable
      'prima riga
      riga = tavola.AddRow()
      riga(0).AddParagraph("Spessore [m]")
      riga(1).AddParagraph(Spess.ToString("0.000"))
      If MassaSup > 0 Then
        riga = tavola.AddRow()
        riga(0).AddParagraph("Massa superficiale [kg/m²]")
        riga(1).AddParagraph(MassaSup.ToString("0.0"))
      End If
    End If
    sec.AddParagraph()

    'ora la tabella delle normative e commenti
    sec.Add(ZenvozoRtfRep.Table2.Clone)
    tavola = sec.LastTable
    ' Stops at Count-2, so the last key ("Data di compilazione") is left out here. Empty values
    ' print as "-".
    For i As Integer = 0 To norme.Keys.Count - 2
      riga = tavola.AddRow()
      riga(0).AddParagraph(norme.Keys(i))
      If Not String.IsNullOrEmpty(norme.ElementAt(i).Value) Then
        riga(1).AddParagraph(norme.ElementAt(i).Value)
      Else
        riga(1).AddParagraph("-")
      End If
    Next
    ' Keeps the first row with all the others so that the whole metadata table stays on one page.
    tavola.Rows(0).KeepWith = tavola.Rows.Count - 1

    ' Writes the document to DDL in memory and reads it back. The copy is what gets laid out, only
    ' to learn the page count.
    Dim nStream As New System.IO.MemoryStream
    Dim writer As New DdlWriter(nStream)
    writer.WriteDocument(sec.Document)
    nStream.Position = 0

    Dim reader As New DdlReader(nStream)
    ' Create a new PdfDocumentRenderer
    Dim renderer As New MigraDoc.Rendering.PdfDocumentRenderer
    ' Associate the MigraDoc document with a renderer
    renderer.Document = reader.ReadDocument
    ' Layout and render document to PDF
    renderer.RenderDocument()
    ' If everything so far fits on one page, a page break pushes the per-frequency data onto a new
    ' page.
    If renderer.PageCount < 2 Then sec.AddPageBreak()

    ' Each data type gets its own block, in the order TipoDato was filled by Apri.
    For Each el As String In Acu.TipoDato
      'qui ciclo per tutti gli input (ognuno sulla propria pagina)
      If el.StartsWith("DR") Then
        RiempiCampiDeltaRw(sec, el)
      Else
        RiempiCampiIndice(sec, el)
      End If
    Next
  End Sub

  Private Sub RiempiCampiIndice(sec As Section, tipoDato As String)
    Dim tavola As Table
    Dim riga As Row
    ' E.g. "DLnw X" gives dato "ΔLnw" and carFormale "ΔL", while "Rw X" gives dato "Rw" and
    ' carFormale "R".
    Dim dato As String = Split(tipoDato.Replace("D", "Δ"), " ").First
    Dim carFormale As String = Left(dato, 2).Replace("w", "")
    ' Splits the text on Δ, writes each Δ as a "sym" D and each non-empty piece as plain text,
    ' then appends " [dB]". E.g. "ΔL" gives sym D, "L", " [dB]".
    Dim TestoInFrasi = Sub(p As Paragraph, testo As String)
                         Dim parti As String() = testo.Split("Δ"c)
                         For i As Integer = 0 To parti.Length - 1
                           If i > 0 Then ZenvozoRtfRep.FT(p, "D", "sym")
                           If parti(i).Length > 0 Then
                             ZenvozoRtfRep.T(p, parti(i))
                           End If
                         Next
                         ZenvozoRtfRep.T(p, " [dB]")
                       End Sub
    ' SetupChart later sets Size to 331×512, which replaces these dimensions.
    Dim chart As New Chart With {.Width = 200, .Height = 200}
    SetupChart(chart, New ChartArea, New Legend, "Frequenza [Hz]", $"{carFormale} [dB]")
    ZenvozoGraf.AddSerie(chart, carFormale, Drawing.Color.Blue, "", 1, DataVisualization.Charting.ChartDashStyle.Solid)

    sec.AddParagraph()

    'valori dati per frequenza
    tavola = sec.AddTable()
    tavola.Rows.VerticalAlignment = VerticalAlignment.Center
    tavola.Format.Alignment = ParagraphAlignment.Center
    ' Columns are band frequency, value, a spacer, and a wide column that holds the chart.
    sec.LastTable.AddColumn("2.5cm").Borders.Width = 1 : sec.LastTable.AddColumn("2.5cm").Borders.Width = 1 : sec.LastTable.AddColumn("1cm") : sec.LastTable.AddColumn("11cm")

    Dim riga2 As Row = tavola.AddRow
    riga2(0).AddParagraph("Hz")
    TestoInFrasi(riga2(1).AddParagraph, carFormale)
    riga2(0).Shading.Color = ZenvozoRtfRep.lightGray
    riga2(1).Shading.Color = ZenvozoRtfRep.lightGray
    ' Bands without a value show "-" and get no chart point. X values are passed as strings, so
    ' each band is a category label.
    For i As Integer = 0 To Acu.ValuesFreq.Length - 1
      riga2 = tavola.AddRow
      riga2(0).AddParagraph($"{Acu.ValuesFreq(i)}")
      If Acu.IndiceFreq(tipoDato)(i).HasValue Then
        chart.Series(0).Points.AddXY($"{Acu.ValuesFreq(i)}", CType(Acu.IndiceFreq(tipoDato)(i), Object))
        riga2(1).AddParagraph($"{Acu.IndiceFreq(tipoDato)(i):0.0}")
      Else
        riga2(1).AddParagraph($"-")
      End If
    Next

    'quindi il grafico
    tavola(0, 3).MergeDown = Acu.ValuesFreq.Count - 1
    ZenvozoRtfRep.C(tavola(0, 3).AddParagraph(), chart, 6)

    sec.AddParagraph()

    tavola = sec.AddTable()
    tavola.Borders.Width = 1
    tavola.Rows.VerticalAlignment = VerticalAlignment.Center
    tavola.AddColumn("5.5cm").Shading.Color = ZenvozoRtfRep.lightGray
    tavola.AddColumn("4cm").Format.Alignment = ParagraphAlignment.Center
    riga = tavola.AddRow()
    TestoInFrasi(riga(0).AddParagraph(), dato)
    ' Any type containing "R" shows Rw. Otherwise a type containing "D" shows DeltaLw, and
    ' anything else shows Lnw. E.g. "DLnw" gives DeltaLw.
    riga(1).AddParagraph(If(tipoDato.Contains("R"), Acu.Rw.ToString("0.0"), If(tipoDato.Contains("D"), Acu.DeltaLw.ToString("0.0"), Acu.Lnw.ToString("0.0"))))
    ' One row per adaptation term of this data type. Present values print with default formatting,
    ' and missing ones print as "-".
    For i As Integer = 0 To Acu.C(tipoDato).Count - 1
      riga = tavola.AddRow
      Dim c As String = Acu.C(tipoDato).ElementAt(i).Key
      TestoInFrasi(riga(0).AddParagraph(), c)
      If Acu.C(tipoDato).ElementAt(i).Value.HasValue Then
        riga(1).AddParagraph(Acu.C(tipoDato).ElementAt(i).Value.ToString)
      Else
        riga(1).AddParagraph($"-")
      End If
    Next
  End Sub

  ''' <summary>
  ''' Always reads the fixed keys "Rwbase" and "DRw" from IndiceFreq and C. tipoDato is used only
  ''' for the type label at the end.
  ''' </summary>
  Private Sub RiempiCampiDeltaRw(sec As Section, tipoDato As String)
    Dim tavola As Table
    Dim riga As Row

    Dim chartR As New Chart With {.Width = 200, .Height = 200}
    SetupChart(chartR, New ChartArea, New Legend, "Frequenza [Hz]", "R [dB]")
    ZenvozoGraf.AddSerie(chartR, "Rbase", Drawing.Color.Blue, "", 1, DataVisualization.Charting.ChartDashStyle.Solid)
    ZenvozoGraf.AddSerie(chartR, "Rtot", Drawing.Color.Red, "", 1, DataVisualization.Charting.ChartDashStyle.Solid)

    Dim chartDR As New Chart With {.Width = 200, .Height = 200}
    SetupChart(chartDR, New ChartArea, New Legend, "Frequenza [Hz]", "ΔR [dB]")
    ZenvozoGraf.AddSerie(chartDR, "ΔR", Drawing.Color.Blue, "", 1, DataVisualization.Charting.ChartDashStyle.Solid)

    sec.AddParagraph()

    'valori dati per frequenza
    tavola = sec.AddTable()
    tavola.Rows.VerticalAlignment = VerticalAlignment.Center
    tavola.Format.Alignment = ParagraphAlignment.Center
    tavola.AddColumn("2.5cm").Borders.Width = 1
    tavola.AddColumn("2.5cm").Borders.Width = 1
    tavola.AddColumn("2.5cm").Borders.Width = 1
    tavola.AddColumn("1cm")
    tavola.AddColumn("8.5cm")
    riga = tavola.AddRow
    riga(0).AddParagraph("Hz")
    ZenvozoRtfRep.T(ZenvozoRtfRep.FT(riga(1).AddParagraph("R"), "base", "ped"), " [dB]")
    ZenvozoRtfRep.T(ZenvozoRtfRep.FT(riga(2).AddParagraph("R"), "tot", "ped"), " [dB]")

    riga(0).Shading.Color = ZenvozoRtfRep.lightGray
    riga(1).Shading.Color = ZenvozoRtfRep.lightGray
    riga(2).Shading.Color = ZenvozoRtfRep.lightGray
    For i As Integer = 0 To Acu.ValuesFreq.Length - 1
      riga = tavola.AddRow
      riga(0).AddParagraph($"{Acu.ValuesFreq(i)}")
      If Acu.IndiceFreq("Rwbase")(i) IsNot Nothing Then
        chartR.Series(0).Points.AddXY($"{Acu.ValuesFreq(i)}", CType(Acu.IndiceFreq("Rwbase")(i), Object))
        ' Rtot per band is Rbase + ΔR, for example 40.0 + 5.5 = 45.5. The Rtot point is added only
        ' when ΔR also has a value.
        If Acu.IndiceFreq("DRw")(i) IsNot Nothing Then chartR.Series(1).Points.AddXY($"{Acu.ValuesFreq(i)}", CType(Acu.IndiceFreq("Rwbase")(i) + Acu.IndiceFreq("DRw")(i), Object))
        riga(1).AddParagraph($"{Acu.IndiceFreq("Rwbase")(i):0.0}")
        ' When ΔR is missing for the band, the nullable sum is Nothing and the Rtot cell is left
        ' empty rather than "-".
        riga(2).AddParagraph($"{Acu.IndiceFreq("Rwbase")(i) + Acu.IndiceFreq("DRw")(i):0.0}")
      Else
        riga(1).AddParagraph($"-")
        riga(2).AddParagraph($"-")
      End If
    Next
    'quindi il grafico
    tavola(0, 4).MergeDown = Acu.ValuesFreq.Count - 1
    ZenvozoRtfRep.C(tavola(0, 4).AddParagraph(), chartR, 6)

    tavola = sec.AddTable()
    tavola.Borders.Width = 1
    tavola.Rows.VerticalAlignment = VerticalAlignment.Center
    tavola.Format.Alignment = ParagraphAlignment.Center
    tavola.AddColumn("5.5cm").Shading.Color = ZenvozoRtfRep.lightGray
    tavola.AddColumn("4cm")
    tavola.AddColumn("3.75cm")
    tavola.AddColumn("3.75cm")
    riga = tavola.AddRow
    riga.Shading.Color = ZenvozoRtfRep.lightGray
    ZenvozoRtfRep.T(ZenvozoRtfRep.FT(riga(1).AddParagraph("R"), "w", "ped"), " [dB]")
    riga(2).AddParagraph("C [dB]")
    ZenvozoRtfRep.T(ZenvozoRtfRep.FT(riga(3).AddParagraph("C"), "tr", "ped"), " [dB]")

    riga = tavola.AddRow
    riga(0).AddParagraph("Struttura di base")
    riga(1).AddParagraph((Acu.RwBase.ToString("0.0")))
    ' The first two entries of the base terms fill the C and Ctr columns. Missing values pass
    ' Nothing.
    riga(2).AddParagraph(Acu.C("Rwbase").ElementAt(0).Value?.ToString("0.0"))
    riga(3).AddParagraph(Acu.C("Rwbase").ElementAt(1).Value?.ToString("0.0"))

    riga = tavola.AddRow
    riga(0).AddParagraph("Struttura rivestita")
    riga(1).AddParagraph((Acu.Rw.ToString("0.0")))
    ' Coated-structure term = base term + ΔR term − DeltaRwLab, e.g. −1.0 + 4.0 − 3.0 = 0. If
    ' either term is missing, the nullable result prints as an empty string.
    riga(2).AddParagraph(((Acu.C("Rwbase").ElementAt(0).Value + Acu.C("DRw").ElementAt(0).Value) - Acu.DeltaRwLab).ToString)
    riga(3).AddParagraph(((Acu.C("Rwbase").ElementAt(1).Value + Acu.C("DRw").ElementAt(1).Value) - Acu.DeltaRwLab).ToString)

    sec.AddParagraph()
    'infine la tabella DeltaR
    tavola = sec.AddTable()
    tavola.Rows.VerticalAlignment = VerticalAlignment.Center
    tavola.Format.Alignment = ParagraphAlignment.Center
    tavola.AddColumn("2.5cm").Borders.Width = 1
    tavola.AddColumn("2.5cm").Borders.Width = 1
    tavola.AddColumn("1cm")
    tavola.AddColumn("11cm")
    riga = tavola.AddRow
    riga(0).AddParagraph("Hz")
    ZenvozoRtfRep.T(ZenvozoRtfRep.FT(riga(1).AddParagraph, "D", "sym"), "R [dB]")

    riga(0).Shading.Color = ZenvozoRtfRep.lightGray
    riga(1).Shading.Color = ZenvozoRtfRep.lightGray
    For i As Integer = 0 To Acu.ValuesFreq.Length - 1
      riga = tavola.AddRow
      riga(0).AddParagraph($"{Acu.ValuesFreq(i)}")
      If Acu.IndiceFreq("DRw")(i) IsNot Nothing Then
        chartDR.Series(0).Points.AddXY($"{Acu.ValuesFreq(i)}", CType(Acu.IndiceFreq("DRw")(i), Object))
        riga(1).AddParagraph($"{Acu.IndiceFreq("DRw")(i):0.0}")
      Else
        riga(1).AddParagraph($"-")
      End If
    Next

    'quindi il grafico
    tavola(0, 3).MergeDown = Acu.ValuesFreq.Count - 1
    ZenvozoRtfRep.C(tavola(0, 3).AddParagraph(), chartDR, 6)
    sec.AddParagraph()

    tavola = sec.AddTable()
    tavola.Borders.Width = 1
    tavola.Rows.VerticalAlignment = VerticalAlignment.Center
    tavola.Format.Alignment = ParagraphAlignment.Center
    tavola.AddColumn("5.5cm")
    tavola.AddColumn("4cm")
    tavola.AddColumn("3.75cm")
    tavola.AddColumn("3.75cm")

    riga = tavola.AddRow
    riga.Shading.Color = ZenvozoRtfRep.lightGray
    riga = tavola.AddRow
    ' The header "Tipo ΔRw" is built by chaining the formatting calls, each of which works on the
    ' same paragraph.
    ZenvozoRtfRep.FT(ZenvozoRtfRep.T(ZenvozoRtfRep.FT(tavola(0, 0).AddParagraph("Tipo "), "D", "sym"), "R"), "w", "ped")
    ' Second space-separated word of tipoDato, e.g. "DRw X" gives "X". tipoDato must contain a
    ' space.
    tavola(1, 0).AddParagraph(Split(tipoDato, " ")(1))
    ZenvozoRtfRep.T(ZenvozoRtfRep.FT(ZenvozoRtfRep.T(ZenvozoRtfRep.FT(tavola(0, 1).AddParagraph(), "D", "sym"), "R"), "w", "ped"), " [dB]")
    tavola(1, 1).AddParagraph(Acu.DeltaRwLab.ToString("0.0"))
    ' The first two ΔR terms. The Δ is stripped from each key because a "sym" D is written before
    ' it, e.g. key "ΔC" shows as sym D + "C [dB]".
    For i As Integer = 0 To 1
      ZenvozoRtfRep.T(ZenvozoRtfRep.FT(tavola(0, i + 2).AddParagraph(), "D", "sym"), Acu.C("DRw").Keys(i).Replace("Δ", "") & " [dB]")
      tavola(1, i + 2).AddParagraph(Acu.C("DRw").ElementAt(i).Value?.ToString("0.0"))
    Next
  End Sub
  ''' <summary>
  ''' Gives a chart one area and a bottom legend, with numeric X label intervals, no label auto-fit
  ''' and bold 10pt axis titles.
  ''' </summary>
  Private Sub SetupChart(ByVal chart As Chart, ByVal chartArea As ChartArea, ByVal legend As Legend, ByVal titleX As String, ByVal titleY As String)
    chart.BorderlineWidth = 2
    chart.Margin = New System.Windows.Forms.Padding(2)
    chart.Size = New System.Drawing.Size(331, 512)
    With chartArea
      .AxisX.IntervalAutoMode = DataVisualization.Charting.IntervalAutoMode.VariableCount
      .AxisX.IsLabelAutoFit = False
      .AxisX.LabelStyle.Interval = 0
      .AxisX.LabelStyle.IntervalOffset = 0
      .AxisX.LabelStyle.IntervalOffsetType = DataVisualization.Charting.DateTimeIntervalType.Number
      .AxisX.LabelStyle.IntervalType = DataVisualization.Charting.DateTimeIntervalType.Number
      .AxisX.Title = titleX
      .AxisX.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 10, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      .AxisY.MajorGrid.Interval = 0
      .AxisY.MajorTickMark.Interval = 0
      .AxisY.Title = titleY
      .AxisY.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 10, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    End With
    legend.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
    chart.ChartAreas.Add(chartArea)
    chart.Legends.Add(legend)
  End Sub
  ''' <summary>
  ''' Always reads through connAcuFreq and the cached dsCertif tables.
  ''' </summary>
  Public Overrides Sub Apri(cnn As OleDb.OleDbConnection, tabella As String, tabellaMat As String, ID As Integer, IDpar As Integer, Optional ct As String = "")
    Dim paretiView As DataView
    Dim normeParView As DataView
    Dim IDparFile As Integer = IDpar
    Dim nomeTabellaNorme As String

    paretiView = dsCertif.Tables("pareti").DefaultView

    ' With no Descr the row is found by IDpar. Otherwise it is found by file name, and IDparFile
    ' is replaced by that row's IDpar, so later lookups use the matched row.
    If String.IsNullOrWhiteSpace(Descr) Then
      paretiView.RowFilter = $"IDpar={IDparFile}"
    Else
      paretiView.RowFilter = $"file='{Descr.Replace("'", "''")}'"
      IDparFile = CInt(paretiView(0)!IDpar)
    End If

    file = paretiView(0)!file.ToString
    cat = paretiView(0)!cat.ToString

    Descr = paretiView(0)!file.ToString
    ' Joined with " - ", which ScriviDettaglio later splits on to drop the first part.
    descrDett = $"{paretiView(0)!descr} - {paretiView(0)!descrDett}"
    azienda = paretiView(0)!azienda.ToString
    Acu.TipoDato.Add(paretiView(0)!tipoDato.ToString)

    ApriParMat(connAcuFreq, "paretiMat", ID, IDparFile)
    ' Thickness and surface mass are the sums over all paretiAcu rows of this element.
    Spess = dsCertif.Tables("paretiAcu").Select($"IDpar={IDparFile}").Sum(Function(x) x.Field(Of Double)("spess"))
    MassaSup = dsCertif.Tables("paretiAcu").Select($"IDpar={IDparFile}").Sum(Function(x) x.Field(Of Double)("massaSup"))
    Acu.Apri(connAcuFreq, "paretiAcu", ID, IDparFile, ct)

    'qui cerco se e' presente una seconda tripletta (e solo una)
    Dim IDpar2 = (From pareti In dsCertif.Tables("pareti").Rows.Cast(Of DataRow)()
                  Join paretiAcu In dsCertif.Tables("paretiAcu").Rows.Cast(Of DataRow)() On pareti("IDpar").ToString() Equals paretiAcu("IDpar").ToString()
                  Where pareti("descrDett").ToString = paretiView(0)("descrDett").ToString _
                    AndAlso pareti("IDpar").ToString <> IDparFile.ToString _
                    AndAlso paretiAcu("spess").ToString = If(Acu.TipoDato.Last().Contains("DRw"), Acu.DeltaSpess, Spess).ToString _
                    AndAlso paretiAcu("massaSup").ToString = If(Acu.TipoDato.Last().Contains("DRw"), Acu.MassaSup, MassaSup).ToString
                  Group By value = New With {Key .IDpar = pareti("IDpar").ToString(), Key .tipoDato = pareti("tipoDato").ToString()} Into Group
                  Select New With {Key .IDpar = CInt(value.IDpar), Key .tipoDato = value.tipoDato.ToString}).ToList
    ' Looks for other elements with the same descrDett whose thickness and mass match, as strings,
    ' either Acu's covering values (last type contains "DRw") or this element's totals. Matches
    ' are grouped by IDpar and type, and only the first is used. Its type is appended before its
    ' data is loaded into the same Acu.
    If IDpar2.Any Then
      Acu.TipoDato.Add(IDpar2.First.tipoDato)
      Acu.Apri(connAcuFreq, "paretiAcu", ID, IDpar2.First.IDpar, ct)
    End If
    nomeTabellaNorme = "normePar"
    normeParView = dsCertif.Tables(nomeTabellaNorme).DefaultView
    normeParView.RowFilter = $"IDpar={IDparFile}"
    ' Value i comes from the column i places after "fonte", so the normePar columns must follow
    ' the key order of norme. A normePar row for IDparFile must exist.
    For i As Integer = norme.Count - 1 To 0 Step -1
      norme(norme.Keys(i)) = normeParView(0)(dsCertif.Tables(nomeTabellaNorme).Columns.IndexOf("fonte") + i).ToString
    Next
  End Sub

  ''' <summary>
  ''' Appends one material per row, ordered by nr, without clearing materiali first. Surface mass is
  ''' thickness × density, e.g. 0.20 m × 1800 kg/m³ = 360 kg/m².
  ''' </summary>
  Public Overrides Sub ApriParMat(cnn As OleDb.OleDbConnection, tabella As String, ID As Integer, IDpar As Integer)
    Dim matView As DataView
    Dim nMat As ClsMateriale
    matView = dsCertif.Tables(tabella).DefaultView
    matView.RowFilter = $"IDpar={IDpar}"
    matView.Sort = "nr ASC"
    For i As Integer = 0 To matView.Count - 1
      nMat = New ClsMateriale With {
              .cat = matView(i)!cat.ToString,
              .Descr = matView(i)!descr.ToString,
              .Spess = CDbl(matView(i)!spess),
              .Rho = CDbl(matView(i)!rho)}
      nMat.MassaSup = nMat.Spess * nMat.Rho
      materiali.Add(nMat)
    Next
  End Sub

  ''' <summary>
  ''' Forwards to the OleDb overload using connAcuFreq. ct is not passed on, so that call gets the
  ''' default "".
  ''' </summary>
  Public Overrides Sub Apri(cnn As SQLiteConnection, tabella As String, tabellaMat As String, ID As Integer, IDpar As Integer, Optional ct As String = "")
    Apri(connAcuFreq, tabella, tabellaMat, ID, IDpar)
  End Sub

  ''' <summary>
  ''' Both Salva overrides have empty bodies, so saving this type writes nothing.
  ''' </summary>
  Public Overrides Sub Salva(cnn As SQLiteConnection, ByRef bSalva As ZenvozoIO.Salva)

  End Sub

  Public Overrides Sub Salva(cnn As SQLiteConnection, tabella As String, tabellaMat As String, ID As Integer, IDpar As Integer)

  End Sub
End Class
