' Loads a wall's acoustic data per frequency band and writes it as a certificate document with
' MigraDoc. Apri reads the wall row, its layers, its thickness and mass totals, its frequency data
' and its norme metadata from the cached dsCertif tables. If a second record matches, Apri adds
' that record's data type to Acu.TipoDato as well. ScriviPar then builds the header, footer,
' image, layer and metadata tables, and writes one frequency section per TipoDato entry through
' RiempiCampiIndice or RiempiCampiDeltaRw. Apri must run first, because ScriviPar reads file,
' azienda, descrDett, TipoDato and norme, all of which Apri fills.
Imports OleDb
Imports System.Data.SQLite
Imports System.IO
Imports System.Windows.Forms.DataVisualization.Charting
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.IO
Imports MigraDoc.DocumentObjectModel.Tables
Imports MigraDoc.Rendering
Imports it.zenvozo.base
''' <summary>
''' Wall type that adds the norme metadata and a frequency-band report layout to ClsPareteAcu.
''' </summary>
Public Class ClsPareteAcuFreq : Inherits ClsPareteAcu
    ''' <summary>
    ''' Re-types the base Acu as ClsAcuFreq so callers can reach ValuesFreq, IndiceFreq and
    ''' DeltaRwLab. The getter converts the base value, so the base must hold a ClsAcuFreq, which
    ''' the constructor sets up.
    ''' </summary>
    Public Overloads Property Acu As ClsAcuFreq
        Get
            Return MyBase.Acu
        End Get
        Set(value As ClsAcuFreq)
            MyBase.Acu = value
        End Set
    End Property

    ''' <summary>
    ''' Key order matters. Apri fills key i from the normePar column at offset i from "fonte", so
    ''' "Codice" (i = 1) comes from the column right after "fonte". ScriviPar prints every key
    ''' except the last, and shows "Data di compilazione" only in the footer.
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
        {"Data di compilazione", ""}}

    Sub New()
        MyBase.New()

        ' Replaces the base's Acu with the frequency type, which the re-typed property above
        ' requires.
        MyBase.Acu = New ClsAcuFreq

    End Sub

    ''' <summary>
    ''' Starts from the base copy, then gives the copy its own Acu clone and its own norme
    ''' dictionary, so setting a metadata value on one object leaves the other's dictionary
    ''' unchanged.
    ''' </summary>
    Protected Overrides Function CreaCopia() As ClsInvolucro
        Dim ris As ClsPareteAcuFreq = MyBase.CreaCopia
        ris.Acu = Acu.Clone
        ris.norme = New Dictionary(Of String, String)(norme)

        Return ris
    End Function

    Public Function Clone() As ClsPareteAcu
        Return CreaCopia()
    End Function

    Public Overrides Function Grafico(Optional pic As PictureBox = Nothing) As Image
        Dim bfParete As String = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "Software ZENVOZO", "ECHO", "CERTIFICATI", azienda, "Immagini", $"{file}.png")
        Dim im As Image = Image.FromFile(bfParete)

        If pic IsNot Nothing Then
            pic.Image = im
        End If

        Return im
    End Function

    ''' <summary>
    ''' Starts an empty CMYK document with the program's styles. Because the first section is still
    ''' empty, ScriviPar writes into it instead of adding a new section.
    ''' </summary>
    Public Overrides Function CreaDoc() As Document
        Dim doc As New Document
        doc.UseCmykColor = True
        Dim sec As Section = doc.AddSection
        modEcho.Prog.DefinisciStili(sec)

        ScriviPar(sec)

        Return doc
    End Function

    ''' <summary>
    ''' Uses the base class's ScriviPar, not the override below, and appends an italic note to the
    ''' base's last paragraph. The base must therefore have added at least one paragraph.
    ''' </summary>
    Public Overrides Sub ScriviParBase(ByRef sec As Section)
        MyBase.ScriviPar(sec)
        sec.LastParagraph.AddFormattedText("Si veda il dettaglio della struttura nell'Appendice", TextFormat.Italic)

        sec.AddParagraph()
    End Sub

    'OVERRIDE
    Public Overrides Sub ScriviPar(ByRef sec As Section)
        ' Certificate folder for this azienda; the header logo is read from it.
        Dim bfCert As String = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "Software ZENVOZO", "ECHO", "CERTIFICATI", azienda)
        Dim tab As Table
        Dim row As Row

        'Prendo la data del database in uso
        Dim dv As DataView = dsCertif.Tables("datiGen").DefaultView
        ' Setting RowFilter on DefaultView changes the view that every other user of datiGen
        ' shares. Single quotes are doubled to keep the azienda literal valid, and the footer
        ' needs at least one matching row at dv(0).
        dv.RowFilter = $"azienda='{azienda.Replace("'", "''")}'"

        ' Takes only the first word of the first data type, after every "D" becomes "Δ". For
        ' example, "DRw x" becomes "ΔRw".
        Dim tipodato As String = Split(Acu.TipoDato.First.Replace("D", "Δ"), " ").First
        Dim flTipoDato As FormattedText
        ' A leading Δ is written as a "D" in the "sym" style, followed by the rest of the word;
        ' any other type is written as plain text.
        If tipodato.StartsWith("Δ") Then
            flTipoDato = New FormattedText
            flTipoDato.AddFormattedText("D", "sym")
            flTipoDato.AddText(tipodato.Substring(1, tipodato.Length - 1))
        Else
            flTipoDato = New FormattedText
            flTipoDato.AddText(tipodato)
        End If

        ' Headers and footers belong to a section, so if the given section already has content, a
        ' new section is started. This keeps the header and footer of earlier content intact.
        If sec.Elements.Any Then
            sec = sec.Document.AddSection
        End If

        sec.PageSetup.HeaderDistance = "0.5cm"
        ' The header table has three columns. Row 0 holds the data source and the data type, row 1
        ' holds Descr spread across the first two columns, and the logo cell spans both rows.
        tab = sec.Headers.Primary.AddTable
        tab.AddColumn("4cm")
        tab.AddColumn("10cm")
        tab.AddColumn("3cm")

        tab.AddRow()
        tab.AddRow()

        tab.Item(0, 0).AddParagraph(norme("Fonte del dato"))
        tab.Item(0, 1).AddParagraph().Add(flTipoDato.Clone)
        tab.Item(1, 0).AddParagraph(Descr)
        tab.Item(1, 0).MergeRight = 1
        tab.Item(0, 2).MergeDown = 1
        ' Using releases the logo file that Image.FromFile holds open.
        Using logo As Image = Image.FromFile(System.IO.Path.Combine(bfCert, "Logo.png"))
            ZenvozoRtfRep.AddImageToParagraph(logo, tab.Item(0, 2).AddParagraph, 3, ParagraphAlignment.Right)
        End Using


        sec.PageSetup.FooterDistance = "0.5cm"
        ' The larger bottom margin and the footer distance leave room for the three-row footer
        ' table.
        sec.PageSetup.BottomMargin = "3cm"
        ' Columns 0 and 2 are shaded labels, and columns 1 and 3 hold the values: database name
        ' and date from datiGen, the owner, and the compilation date from norme.
        tab = sec.Footers.Primary.AddTable
        tab.Borders.Width = 1
        tab.AddColumn("4cm").Shading.Color = ZenvozoRtfRep.lightGray
        tab.AddColumn("5.5cm")
        tab.AddColumn("4cm").Shading.Color = ZenvozoRtfRep.lightGray
        tab.AddColumn("3.5cm")

        tab.AddRow()
        tab.AddRow()
        tab.AddRow()
        tab.Item(0, 0).AddParagraph("Banca dati")
        tab.Item(0, 1).AddParagraph(dv(0)("nomeDB").ToString)
        tab.Item(0, 2).AddParagraph("Proprietario")
        tab.Item(0, 3).AddParagraph(azienda)
        tab.Item(1, 0).AddParagraph("Data di pubblicazione")
        tab.Item(1, 1).AddParagraph(dv(0)("dataDB").ToString)
        tab.Item(1, 2).AddParagraph("Data di compilazione")
        tab.Item(1, 3).AddParagraph(norme("Data di compilazione"))

        ' The datiGen sentence spans all four columns. Its cell shading is set to transparent so
        ' it overrides column 0's gray.
        tab.Item(2, 0).AddParagraph(dv(0)("frase").ToString).Format.Alignment = ParagraphAlignment.Left
        tab.Item(2, 0).MergeRight = 3
        tab.Item(2, 0).Shading.Color = Colors.Transparent

        Using img As Image = Grafico()
            ZenvozoRtfRep.AddImageToParagraph(img, sec.AddParagraph, 4, ParagraphAlignment.Center)
        End Using

        sec.AddParagraph()
        ' Apri builds descrDett as "descr - descrDett", so this keeps only the text after the
        ' first " - ". For example, "Parete A - Laterizio" gives "Laterizio".
        sec.AddParagraph($"Descrizione del campione: {descrDett.Substring(descrDett.IndexOf(" - ") + " - ".Length).Trim()}").Format.Alignment = ParagraphAlignment.Left
        ' When there is no floor description an empty paragraph is still added, so the vertical
        ' spacing stays the same.
        sec.AddParagraph(If(String.IsNullOrEmpty(Acu.DescrSol),
                            "",
                            $"Descrizione del solaio di base: {Acu.DescrSol}")).Format.Alignment = ParagraphAlignment.Left
        sec.AddParagraph()

        ' Layer table with a shaded header row, then one row per material in the nr order set by
        ' ApriParMat; thicknesses are shown in metres with three decimals.
        tab = sec.AddTable
        tab.Borders.Width = 1
        tab.Rows.VerticalAlignment = VerticalAlignment.Center

        tab.AddColumn("14cm")
        tab.AddColumn("3cm").Format.Alignment = ParagraphAlignment.Center
        row = tab.AddRow
        row.Shading.Color = ZenvozoRtfRep.lightGray
        row.Cells(0).AddParagraph("Strato")
        row.Cells(1).AddParagraph($"s{vbNewLine}[m]")

        For Each mat As ClsMateriale In materiali
            row = tab.AddRow
            row.Cells(0).AddParagraph(mat.Descr)
            row.Cells(1).AddParagraph(mat.Spess.ToString("0.000"))
        Next

        sec.AddParagraph()

        ' For a DR type the base structure is derived as total minus covering. For example, Spess
        ' 0.250 and DeltaSpess 0.050 give a base of 0.200, and MassaSup 300.0 minus 45.0 gives
        ' 255.0.
        If Acu.TipoDato.First.StartsWith("DR") Then
            tab = sec.AddTable
            tab.Borders.Width = 1
            tab.Rows.VerticalAlignment = VerticalAlignment.Center

            tab.AddColumn("5.5cm").Shading.Color = ZenvozoRtfRep.lightGray
            tab.AddColumn("4cm").Format.Alignment = ParagraphAlignment.Center
            tab.AddColumn("3.75cm").Format.Alignment = ParagraphAlignment.Center
            tab.AddColumn("3.75cm").Format.Alignment = ParagraphAlignment.Center
            row = tab.AddRow()
            row.Shading.Color = ZenvozoRtfRep.lightGray

            tab.AddRow()
            tab.AddRow()
            tab.Item(0, 1).AddParagraph("Struttura di base")
            tab.Item(0, 2).AddParagraph("Rivestimento")
            tab.Item(0, 3).AddParagraph("Totale")

            tab.Item(1, 0).AddParagraph("Spessore [m]")
            tab.Item(2, 0).AddParagraph("Massa superficiale [kg/m²]")

            tab.Item(1, 1).AddParagraph((Spess - Acu.DeltaSpess).ToString("0.000"))
            tab.Item(1, 2).AddParagraph((Acu.DeltaSpess).ToString("0.000"))
            tab.Item(1, 3).AddParagraph((Spess).ToString("0.000"))

            tab.Item(2, 1).AddParagraph((MassaSup - Acu.MassaSup).ToString("0.0"))
            tab.Item(2, 2).AddParagraph((Acu.MassaSup).ToString("0.0"))
            tab.Item(2, 3).AddParagraph((MassaSup).ToString("0.0"))
        Else
            ' Adds a clone of the shared template table so the template stays unchanged; LastTable
            ' is that clone. The mass row is added only when MassaSup is above zero.
            sec.Add(ZenvozoRtfRep.Table2.Clone)
            tab = sec.LastTable

            row = tab.AddRow()
            row.Cells(0).AddParagraph("Spessore [m]")
            row.Cells(1).AddParagraph(Spess.ToString("0.000"))
            If MassaSup > 0 Then
                row = tab.AddRow()
                row.Cells(0).AddParagraph("Massa superficiale [kg/m²]")
                row.Cells(1).AddParagraph(MassaSup.ToString("0.0"))
            End If

        End If

        sec.AddParagraph()

        sec.Add(ZenvozoRtfRep.Table2.Clone)
        tab = sec.LastTable

        ' Loops to Count - 2 so the last key, "Data di compilazione", is left out. An empty value
        ' prints as "-".
        For i As Integer = 0 To norme.Keys.Count - 2
            row = tab.AddRow
            row.Cells(0).AddParagraph(norme.Keys(i))
            If Not String.IsNullOrEmpty(norme.ElementAt(i).Value) Then
                row.Cells(1).AddParagraph(norme.ElementAt(i).Value)
            Else
                row.Cells(1).AddParagraph("-")
            End If
        Next

        ' KeepWith on the first row covers every later row, so the metadata table is kept on one
        ' page.
        tab.Rows(0).KeepWith = tab.Rows.Count - 1

        ' Writes the document to DDL in memory and reads it back into a separate document. That
        ' copy is rendered to PDF only to learn the page count.
        Dim ms As New MemoryStream

        Dim rtfRend As DdlWriter = New DdlWriter(ms)
        rtfRend.WriteDocument(sec.Document)

        ms.Position = 0
        Dim reader As New DdlReader(ms)

        Dim pdfRend As New PdfDocumentRenderer
        pdfRend.Document = reader.ReadDocument
        pdfRend.RenderDocument()

        ' If everything so far fits on one page, a page break makes the frequency sections start
        ' on a new page.
        If pdfRend.PageCount < 2 Then sec.AddPageBreak()

        ' Acu.TipoDato holds the wall's own type and, when Apri found one, the companion record's
        ' type. Each entry gets one section, chosen by whether it starts with "DR".
        For Each tipodato In Acu.TipoDato
            If tipodato.StartsWith("DR") Then
                RiempiCampiDeltaRw(sec, tipodato)
            Else
                RiempiCampiIndice(sec, tipodato)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Writes one frequency table with a chart, then a table with the single-number value and the
    ''' entries of Acu.C(tipoDato). strIndice is the first two characters with "w" removed: "Rw x"
    ''' gives "R", "Lnw x" gives "Ln", and "DLw x" gives "ΔL".
    ''' </summary>
    Private Sub RiempiCampiIndice(sec As Section, tipoDato As String)
        Dim tab As Table
        Dim row As Row

        Dim flTipoDato As FormattedText
        Dim flIndice As FormattedText
        Dim strTipoDato As String = Split(tipoDato.Replace("D", "Δ"), " ").First
        Dim strIndice As String = Left(strTipoDato, 2).Replace("w", "")

        If strTipoDato.StartsWith("Δ") Then
            flTipoDato = New FormattedText
            flTipoDato.AddFormattedText("D", "sym")
            flTipoDato.AddText(strTipoDato.Substring(1, strTipoDato.Length - 1))
            flIndice = New FormattedText
            flIndice.AddFormattedText("D", "sym")
            flIndice.AddText(strIndice.Substring(1, strIndice.Length - 1))
        Else
            flTipoDato = New FormattedText
            flTipoDato.AddText(strTipoDato)

            flIndice = New FormattedText

            flIndice.AddText(strIndice)
        End If

        ' SetupChart later sets Size to 331×512, replacing this 200×200.
        Dim chart As New Chart With {
            .Width = 200,
            .Height = 200
        }
        SetupChart(chart, New ChartArea, New Legend, "Frequenza [Hz]", $"{strIndice} [dB]")
        ZenvozoGraf.AddSerie(chart, strIndice, Drawing.Color.Blue, "")

        sec.AddParagraph()
        ' Columns 0 and 1 hold the bands and the values and have borders. Column 2 is a borderless
        ' spacer, and column 3 holds the chart.
        tab = sec.AddTable
        tab.Rows.VerticalAlignment = VerticalAlignment.Center

        tab.Format.Alignment = ParagraphAlignment.Center
        sec.LastTable.AddColumn("2.5cm").Borders.Width = 1
        sec.LastTable.AddColumn("2.5cm").Borders.Width = 1
        sec.LastTable.AddColumn("1cm")
        sec.LastTable.AddColumn("11cm")

        row = tab.AddRow

        row.Cells(0).AddParagraph("Hz")
        Dim parIndice As Paragraph = row.Cells(1).AddParagraph()
        parIndice.Add(flIndice.Clone)
        parIndice.AddText(" [dB]")

        row.Cells(0).Shading.Color = ZenvozoRtfRep.lightGray
        row.Cells(1).Shading.Color = ZenvozoRtfRep.lightGray

        ' IndiceFreq(tipoDato) is read with the same index as ValuesFreq, so it needs at least as
        ' many entries. A band with no value prints "-" and adds no chart point.
        For i As Integer = 0 To Acu.ValuesFreq.Length - 1
            row = tab.AddRow
            row.Cells(0).AddParagraph(Acu.ValuesFreq(i).ToString)
            If Acu.IndiceFreq(tipoDato)(i) IsNot Nothing Then
                Dim datapoint As New DataVisualization.Charting.DataPoint()

                datapoint.SetValueXY(Acu.ValuesFreq(i).ToString, Acu.IndiceFreq(tipoDato)(i))
                chart.Series(0).Points.Add(datapoint)

                row.Cells(1).AddParagraph($"{Acu.IndiceFreq(tipoDato)(i):0.0}")
            Else
                row.Cells(1).AddParagraph($"-")
            End If

        Next
        ' Merging the header's column 3 downward gives one tall cell beside the band rows to hold
        ' the chart image.
        tab.Item(0, 3).MergeDown = Acu.ValuesFreq.Count - 1

        ZenvozoRtfRep.AddImageToParagraph(ZenvozoRtfRep.ChartToImage(chart), tab.Item(0, 3).AddParagraph, 6, ParagraphAlignment.Center)

        sec.AddParagraph()

        tab = sec.AddTable
        tab.Borders.Width = 1
        tab.Rows.VerticalAlignment = VerticalAlignment.Center

        tab.AddColumn("5.5cm").Shading.Color = ZenvozoRtfRep.lightGray
        tab.AddColumn("4cm").Format.Alignment = ParagraphAlignment.Center

        row = tab.AddRow()
        Dim parTipoDato As Paragraph = row.Cells(0).AddParagraph()
        parTipoDato.Add(flTipoDato.Clone)
        parTipoDato.AddText(" [dB]")

        ' The whole tipoDato string is searched, including words after the first. Any "R" selects
        ' Rw; otherwise a "D" selects DeltaLw; otherwise Lnw is used. For example, "DLw x" gives
        ' DeltaLw.
        row.Cells(1).AddParagraph(If(tipoDato.Contains("R"),
                                     Acu.Rw.ToString("0.0"),
                                     If(tipoDato.Contains("D"),
                                        Acu.DeltaLw.ToString("0.0"),
                                        Acu.Lnw.ToString("0.0"))))

        ' Adds one row per entry of Acu.C(tipoDato). In each key, a Δ is written as a "D" in the
        ' "sym" style and every other character as plain text. A Nothing value prints "-".
        For i As Integer = 0 To Acu.C(tipoDato).Count - 1
            row = tab.AddRow()
            Dim key As String = Acu.C(tipoDato).ElementAt(i).Key
            Dim strTipoDato2 As New FormattedText
            For Each ch In key
                If ch.Equals("Δ"c) Then
                    strTipoDato2.AddFormattedText("D", "sym")
                Else
                    strTipoDato2.AddText(ch.ToString)
                End If
            Next

            Dim par As Paragraph = row.Cells(0).AddParagraph
            par.Add(strTipoDato2.Clone)
            par.AddText(" [dB]")

            If Acu.C(tipoDato).ElementAt(i).Value IsNot Nothing Then
                row.Cells(1).AddParagraph(Acu.C(tipoDato).ElementAt(i).Value.ToString)
            Else
                row.Cells(1).AddParagraph("-")
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reads the fixed "Rwbase" and "DRw" entries whatever tipoDato holds; tipoDato itself only
    ''' supplies its second word for the type cell. chartR gets Rbase as series 0 and Rtot as series
    ''' 1, in the order they are added, and chartR2 gets ΔR.
    ''' </summary>
    Private Sub RiempiCampiDeltaRw(sec As Section, tipoDato As String)
        Dim tab As Table
        Dim row As Row

        Dim chartR As New Chart With {
            .Width = 200,
            .Height = 200
        }
        SetupChart(chartR, New ChartArea, New Legend, "Frequenza [Hz]", "R [dB]")
        ZenvozoGraf.AddSerie(chartR, "Rbase", Drawing.Color.Blue, "")
        ZenvozoGraf.AddSerie(chartR, "Rtot", Drawing.Color.Red, "")

        Dim chartR2 As New Chart With {
            .Width = 200,
            .Height = 200
        }
        SetupChart(chartR2, New ChartArea, New Legend, "Frequenza [Hz]", "ΔR [dB]")
        ZenvozoGraf.AddSerie(chartR2, "ΔR", Drawing.Color.Blue, "")

        sec.AddParagraph()
        tab = sec.AddTable
        tab.Rows.VerticalAlignment = VerticalAlignment.Center

        tab.Format.Alignment = ParagraphAlignment.Center
        tab.AddColumn("2.5cm").Borders.Width = 1
        tab.AddColumn("2.5cm").Borders.Width = 1
        tab.AddColumn("2.5cm").Borders.Width = 1
        tab.AddColumn("1cm")
        tab.AddColumn("8.5cm")

        row = tab.AddRow

        row.Cells(0).AddParagraph("Hz")
        row.Cells(1).AddParagraph("Rbase [dB]")
        row.Cells(2).AddParagraph("Rtot [dB]")

        row.Cells(0).Shading.Color = ZenvozoRtfRep.lightGray
        row.Cells(1).Shading.Color = ZenvozoRtfRep.lightGray
        row.Cells(2).Shading.Color = ZenvozoRtfRep.lightGray

        For i As Integer = 0 To Acu.ValuesFreq.Length - 1
            row = tab.AddRow
            row.Cells(0).AddParagraph(Acu.ValuesFreq(i).ToString)
            ' Without a base value the row shows "-" in both columns, even when a ΔR value exists.
            If Acu.IndiceFreq("Rwbase")(i) IsNot Nothing Then
                Dim datapointRbase As New DataVisualization.Charting.DataPoint()
                datapointRbase.SetValueXY(Acu.ValuesFreq(i).ToString, Acu.IndiceFreq("Rwbase")(i))
                chartR.Series(0).Points.Add(datapointRbase)
                ' Rtot for each band is Rbase + ΔR, for example 40.0 + 5.5 = 45.5. Without a ΔR
                ' value no Rtot point is added and "-" is shown.
                If Acu.IndiceFreq("DRw")(i) IsNot Nothing Then
                    Dim datapointRtot As New DataVisualization.Charting.DataPoint()
                    datapointRtot.SetValueXY(Acu.ValuesFreq(i).ToString, Acu.IndiceFreq("Rwbase")(i) + Acu.IndiceFreq("DRw")(i))
                    chartR.Series(1).Points.Add(datapointRtot)
                End If

                row.Cells(1).AddParagraph($"{Acu.IndiceFreq("Rwbase")(i):0.0}")
                row.Cells(2).AddParagraph(If(Acu.IndiceFreq("DRw")(i) IsNot Nothing, $"{Acu.IndiceFreq("Rwbase")(i) + Acu.IndiceFreq("DRw")(i):0.0}", "-"))
            Else
                row.Cells(1).AddParagraph($"-")
                row.Cells(2).AddParagraph($"-")
            End If

        Next
        tab.Item(0, 4).MergeDown = Acu.ValuesFreq.Count - 1

        ZenvozoRtfRep.AddImageToParagraph(ZenvozoRtfRep.ChartToImage(chartR), tab.Item(0, 4).AddParagraph, 6, ParagraphAlignment.Center)

        ' Summary table. The base row takes the first two entries of Acu.C("Rwbase") for the C and
        ' Ctr columns. The covered row adds the matching "DRw" entry and subtracts DeltaRwLab: for
        ' example, -1.0 + 0.5 - 2.0 gives -2.5. If any term is Nothing, the cell is left empty.
        tab = sec.AddTable
        tab.Borders.Width = 1
        tab.Rows.VerticalAlignment = VerticalAlignment.Center

        tab.Format.Alignment = ParagraphAlignment.Center

        tab.AddColumn("5.5cm").Shading.Color = ZenvozoRtfRep.lightGray
        tab.AddColumn("4cm")
        tab.AddColumn("3.75cm")
        tab.AddColumn("3.75cm")
        row = tab.AddRow()
        row.Shading.Color = ZenvozoRtfRep.lightGray

        row.Cells(1).AddParagraph("Rw [dB]")
        row.Cells(2).AddParagraph("C [dB]")
        row.Cells(3).AddParagraph("Ctr [dB]")
        row = tab.AddRow
        row.Cells(0).AddParagraph("Struttura di base")
        row.Cells(1).AddParagraph(Acu.RwBase.ToString("0.0"))
        row.Cells(2).AddParagraph(Acu.C.Item("Rwbase").ElementAt(0).Value?.ToString("0.0"))
        row.Cells(3).AddParagraph(Acu.C.Item("Rwbase").ElementAt(1).Value?.ToString("0.0"))
        row = tab.AddRow
        row.Cells(0).AddParagraph("Struttura rivestita")
        row.Cells(1).AddParagraph(Acu.Rw.ToString("0.0"))
        row.Cells(2).AddParagraph((Acu.C.Item("Rwbase").ElementAt(0).Value + Acu.C.Item("DRw").ElementAt(0).Value - Acu.DeltaRwLab).ToString)
        row.Cells(3).AddParagraph((Acu.C.Item("Rwbase").ElementAt(1).Value + Acu.C.Item("DRw").ElementAt(1).Value - Acu.DeltaRwLab).ToString)

        sec.AddParagraph()

        ' Holds only the "sym"-style D, and a fresh clone of it is added wherever the Δ prefix is
        ' needed.
        Dim flTipoDato As New FormattedText
        flTipoDato.AddFormattedText("D", "sym")

        ' Same layout as the first table, with ΔR per band and its own chart; bands without a ΔR
        ' value print "-" and add no point.
        tab = sec.AddTable
        tab.Rows.VerticalAlignment = VerticalAlignment.Center

        tab.Format.Alignment = ParagraphAlignment.Center
        tab.AddColumn("2.5cm").Borders.Width = 1
        tab.AddColumn("2.5cm").Borders.Width = 1
        tab.AddColumn("1cm")
        tab.AddColumn("11cm")

        row = tab.AddRow

        row.Cells(0).AddParagraph("Hz")
        Dim parDeltaR As Paragraph = row.Cells(1).AddParagraph()
        parDeltaR.Add(flTipoDato.Clone)
        parDeltaR.AddText("R [dB]")

        row.Cells(0).Shading.Color = ZenvozoRtfRep.lightGray
        row.Cells(1).Shading.Color = ZenvozoRtfRep.lightGray

        For i As Integer = 0 To Acu.ValuesFreq.Length - 1
            row = tab.AddRow
            row.Cells(0).AddParagraph(Acu.ValuesFreq(i).ToString)
            If Acu.IndiceFreq("DRw")(i) IsNot Nothing Then
                Dim datapointR As New DataVisualization.Charting.DataPoint()

                datapointR.SetValueXY(Acu.ValuesFreq(i).ToString, Acu.IndiceFreq("DRw")(i))
                chartR2.Series(0).Points.Add(datapointR)

                row.Cells(1).AddParagraph($"{Acu.IndiceFreq("DRw")(i):0.0}")
            Else
                row.Cells(1).AddParagraph($"-")
            End If
        Next

        tab.Item(0, 3).MergeDown = Acu.ValuesFreq.Count - 1

        ZenvozoRtfRep.AddImageToParagraph(ZenvozoRtfRep.ChartToImage(chartR2), tab.Item(0, 3).AddParagraph, 6, ParagraphAlignment.Center)
        sec.AddParagraph()

        ' Two-row table: row 0 holds the headings and row 1 the values. The type is the second
        ' space-separated word of tipoDato, so tipoDato must have at least two words. The last two
        ' columns use the first two keys of Acu.C("DRw") with Δ removed, behind the "sym" D.
        tab = sec.AddTable
        tab.Borders.Width = 1
        tab.Rows.VerticalAlignment = VerticalAlignment.Center

        tab.Format.Alignment = ParagraphAlignment.Center
        tab.AddColumn("5.5cm")
        tab.AddColumn("4cm")
        tab.AddColumn("3.75cm")
        tab.AddColumn("3.75cm")
        row = tab.AddRow()
        row.Shading.Color = ZenvozoRtfRep.lightGray

        row = tab.AddRow
        Dim par As Paragraph = tab.Item(0, 0).AddParagraph()
        par.AddText("Tipo ")
        par.Add(flTipoDato.Clone)
        par.AddText("Rw")

        tab.Item(1, 0).AddParagraph(Split(tipoDato)(1))
        par = tab.Item(0, 1).AddParagraph()
        par.Add(flTipoDato.Clone)
        par.AddText("Rw [dB]")
        tab.Item(1, 1).AddParagraph(Acu.DeltaRwLab.ToString("0.0"))

        For i As Integer = 0 To 1
            par = tab.Item(0, i + 2).AddParagraph()
            par.Add(flTipoDato.Clone)
            par.AddText(Acu.C.Item("DRw").Keys(i).Replace("Δ", "") & " [dB]")
            tab.Item(1, i + 2).AddParagraph(Acu.C.Item("DRw").ElementAt(i).Value?.ToString("0.0"))
        Next

    End Sub

    ''' <summary>
    ''' Styles a chart and adds its area and legend. The callers run this before adding series. The
    ''' legend sits at the bottom, and both axis titles use bold 10-point text.
    ''' </summary>
    Private Sub SetupChart(chart As Chart, chartArea As ChartArea, legend As Legend, ByVal titleX As String, titleY As String)
        chart.BorderlineWidth = 2
        chart.Margin = New Padding(2)
        chart.Size = New Size(331, 512)

        With chartArea
            .AxisX.IntervalAutoMode = DataVisualization.Charting.IntervalAutoMode.VariableCount
            .AxisX.IsLabelAutoFit = False
            .AxisX.LabelStyle.Interval = 0
            .AxisX.LabelStyle.IntervalOffset = 0
            .AxisX.LabelStyle.IntervalOffsetType = DataVisualization.Charting.DateTimeIntervalType.Number
            .AxisX.LabelStyle.IntervalType = DataVisualization.Charting.DateTimeIntervalType.Number
            .AxisX.Title = titleX
            .AxisX.TitleFont = New Drawing.Font("Microsoft Sans Serif", 10, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))

            .AxisY.MajorGrid.Interval = 0
            .AxisY.MajorTickMark.Interval = 0
            .AxisY.Title = titleY
            .AxisY.TitleFont = New Drawing.Font("Microsoft Sans Serif", 10, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))

        End With

        legend.Docking = DataVisualization.Charting.Docking.Bottom

        chart.ChartAreas.Add(chartArea)
        chart.Legends.Add(legend)
    End Sub

    ''' <summary>
    ''' Every read comes from the cached dsCertif tables and connAcuFreq. The wall row is chosen by
    ''' IDpar when Descr is blank, and by description otherwise; at least one matching row is
    ''' needed.
    ''' </summary>
    Public Overrides Sub Apri(cnn As OleDbConnection, tabella As String, tabellaMat As String, ID As Integer, IDpar As Integer, Optional ct As String = "")
        Dim dv = dsCertif.Tables("pareti").DefaultView
        If String.IsNullOrWhiteSpace(Descr) Then
            dv.RowFilter = $"IDpar={IDpar}"
        Else
            dv.RowFilter = $"descr='{Descr.Replace("'", "''")}'"
        End If
        file = dv.Item(0)("file").ToString
        cat = dv.Item(0)("cat").ToString
        ' Descr is overwritten with the "file" column, not with "descr".
        Descr = dv.Item(0)("file").ToString
        descrDett = $"{dv.Item(0)("descr").ToString} - {dv.Item(0)("descrDett")}"
        azienda = dv.Item(0)("azienda").ToString

        ' TipoDato grows with each call, and ScriviPar uses its first entry for the header.
        Acu.TipoDato.Add(dv.Item(0)("tipoDato").ToString)

        ApriParMat(connAcuFreq, "paretiMat", ID, IDpar)

        ' Totals over every paretiAcu row of this wall. For example, rows of 0.20 and 0.05 give
        ' Spess 0.25.
        Spess = dsCertif.Tables("paretiAcu").Select($"IDpar={IDpar}").Sum(Function(x) x.Field(Of Double)("spess"))
        MassaSup = dsCertif.Tables("paretiAcu").Select($"IDpar={IDpar}").Sum(Function(x) x.Field(Of Double)("massaSup"))
        Acu.Apri(connAcuFreq, "paretiAcu", ID, IDpar, ct)

        ' Looks for another record with the same descrDett. Its thickness and mass must equal the
        ' covering's values (Acu.DeltaSpess and Acu.MassaSup) when the latest type contains "DRw",
        ' and the wall's totals otherwise. The values are compared as strings, so they must format
        ' identically.
        Dim tmp = From pareti As DataRow In dsCertif.Tables("pareti").Rows
                  Join paretiAcu As DataRow In dsCertif.Tables("paretiAcu").Rows
                      On pareti.Item("IDpar").ToString Equals paretiAcu.Item("IDpar").ToString
                  Where pareti.Item("descrDett").ToString = dv(0)("descrDett").ToString AndAlso
                  pareti.Item("IDpar").ToString <> IDpar.ToString AndAlso
                  paretiAcu.Item("spess").ToString = (If(Acu.TipoDato.Last.Contains("DRw"),
                                                         Acu.DeltaSpess,
                                                         Spess
                                                         )).ToString() AndAlso
                  paretiAcu.Item("massaSup").ToString = (If(Acu.TipoDato.Last.Contains("DRw"),
                                                            Acu.MassaSup,
                                                            MassaSup
                                                         )).ToString()

        ' Grouping reduces the joined rows to distinct IDpar and tipoDato pairs. Only the first
        ' pair is used: its type is added and its data is loaded into the same Acu.
        Dim tmp2 = (From x In tmp
                    Group By value = New With {Key .IDpar = x.pareti.Item("IDpar").ToString,
                                               Key .tipoDato = x.pareti.Item("tipoDato").ToString} Into Group
                    Select New With {.IDpar = CInt(value.IDpar), .tipoDato = value.tipoDato.ToString}).ToList()

        If tmp2.Any Then
            Acu.TipoDato.Add(tmp2.First.tipoDato)
            Acu.Apri(connAcuFreq, "paretiAcu", ID, tmp2.First.IDpar, ct)
        End If

        dv = dsCertif.Tables("normePar").DefaultView
        dv.RowFilter = $"IDpar={IDpar}"
        ' For key index i, reads the column at offset i from "fonte". For example, with "fonte" at
        ' column 3, "Codice" (i = 1) comes from column 4. A normePar row for IDpar is needed.
        For i As Integer = norme.Count - 1 To 0 Step -1
            norme.Item(norme.Keys(i)) = dv.Item(0)(dsCertif.Tables("normePar").Columns.IndexOf("fonte") + i).ToString
        Next
    End Sub

    ''' <summary>
    ''' Appends this wall's layers in ascending nr order without clearing existing entries. Each
    ''' layer's mass is thickness times density: for example, 0.12 m × 1800 kg/m³ gives 216 kg/m².
    ''' </summary>
    Public Overrides Sub ApriParMat(ByVal cnn As OleDbConnection, ByVal tabella As String, ByVal ID As Integer, ByVal IDpar As Integer)
        Dim dv As DataView = dsCertif.Tables(tabella).DefaultView
        dv.RowFilter = $"IDpar={IDpar}"
        dv.Sort = "nr ASC"

        For i As Integer = 0 To dv.Count - 1
            Dim t As New ClsMateriale With {
                    .cat = dv.Item(i)("cat").ToString,
                    .Descr = dv.Item(i)("descr").ToString,
                    .Spess = dv.Item(i)("spess"),
                    .Rho = dv.Item(i)("rho")
                }
            t.MassaSup = t.Spess * t.Rho
            materiali.Add(t)
        Next
    End Sub

    Public Overrides Sub Apri(cnn As SQLiteConnection, tabella As String, tabellaMat As String, ID As Integer, IDpar As Integer, Optional ct As String = "")
        ' ct is passed on. The OleDb overload runs with connAcuFreq, as its data is read from
        ' there.
        Apri(connAcuFreq, tabella, tabellaMat, ID, IDpar, ct)
    End Sub

    Public Overrides Sub Salva(cnn As SQLiteConnection, ByRef bSalva As ZenvozoIO.Salva)

    End Sub

    Public Overrides Sub Salva(cnn As SQLiteConnection, tabella As String, tabellaMat As String, ID As Integer, IDpar As Integer)

    End Sub
End Class
