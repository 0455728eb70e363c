' Writes two report sections into a MigraDoc Section: speech transmission index and clarity
' results, and the sound insulation of a facade. Each method only reads values from its result
' object and lays them out as headings, bold captions and bordered tables; it does no acoustic
' calculation itself. Grey label columns use the shared lightGray colour, and ScriviFacc clones
' the two-column table2 as a template. Pass/fail cells come from modEcho.SetComparisonResult,
' whose System.Drawing colour and font are turned into MigraDoc equivalents. ScriviSTI opens with
' a page break and ScriviFacc closes with one, so consecutive calls start on fresh pages.
Imports MigraDoc.RtfRendering
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Styles
Imports MigraDoc.DocumentObjectModel.Tables
Imports Echo.modEcho
Imports it.zenvozo.base

Partial Public Class FrmRTFrep
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes input data, per-octave tables (reverberation, directivity, background noise, clarity)
    ''' and the STI summary for sti into sez. The per-octave arrays T, Q, IDf, L and C50 are read at
    ''' indices 1 to 7 only, so each needs at least eight elements and element 0 is never printed.
    ''' </summary>
    Private Sub ScriviSTI(ByRef sez As Section, ByRef sti As ClsSTI)
        ' Octave labels are zero-based while the data arrays are one-based: column c shows
        ' txtOttave(c - 1) above sti.T(c), e.g. column 1 pairs "125Hz" with sti.T(1).
        Dim txtOttave() As String = {"125Hz", "250Hz", "500Hz", "1kHz", "2kHz", "4kHz", "8kHz"}
        ' Used to write the subscript "n" in the noise level symbol L with subscript n.
        Dim symbSubsc As MigraDoc.DocumentObjectModel.Font = New MigraDoc.DocumentObjectModel.Font("Arial") With {.Subscript = True}

        Dim par As Paragraph
        Dim row As MigraDoc.DocumentObjectModel.Tables.Row
        Dim tab As MigraDoc.DocumentObjectModel.Tables.Table
        Dim CompResult As Tuple(Of Char, System.Drawing.Color, System.Drawing.Font)

        sez.AddPageBreak()
        sez.AddParagraph().AddFormattedText("Speech Transmission Index e Chiarezza", "Heading4")
        sez.AddParagraph()

        '' igressi ''
        sez.AddParagraph().AddFormattedText("Dati di ingresso", TextFormat.Bold)
        tab = sez.AddTable()
        tab.Borders.Width = 1
        tab.Rows.VerticalAlignment = VerticalAlignment.Center
        tab.AddColumn("6.5cm").Shading.Color = lightGray
        tab.AddColumn("10.5cm").Format.Alignment = ParagraphAlignment.Center
        row = tab.AddRow()
        row.Cells(0).AddParagraph("Metodo di calcolo")
        ' R = 0 selects the text for negligible direct sound and omits the distance row; any other
        ' value, including a negative one, prints the direct-sound method plus the distance.
        If sti.R = 0 Then
            row.Cells(1).AddParagraph("Campo riverberato diffuso con contributo del suono diretto trascurabile")
        Else
            row.Cells(1).AddParagraph("Campo riverberato diffuso e contributo del suono diretto")
            row = tab.AddRow()
            row.Cells(0).AddParagraph("Distanza tra parlatore e ascoltatore [m]")
            row.Cells(1).AddParagraph(sti.R.ToString())
        End If

        row = tab.AddRow()
        row.Cells(0).AddParagraph("Parlatore")
        ' Only Bf = 1 prints female; every other value, including 0, prints male.
        If sti.Bf = 1 Then
            row.Cells(1).AddParagraph("Femmina")
        Else
            row.Cells(1).AddParagraph("Maschio")
        End If

        ' The vocal effort row appears only for a positive index, so STIIndSforzoDescr is never
        ' called with zero or a negative value here.
        If sti.IndSforzo > 0 Then
            row = tab.AddRow()
            row.Cells(0).AddParagraph("Sforzo vocale")
            row.Cells(1).AddParagraph(STIIndSforzoDescr(sti.IndSforzo))
        End If

        row = tab.AddRow()
        row.Cells(0).AddParagraph("Livello di pressione sonora a 1m [dBA]")
        row.Cells(1).AddParagraph(sti.LsA.ToString())

        '' Tempo di riverberazione
        sez.AddParagraph()
        ' Built with New instead of sez.AddTable, so this header table is not itself placed in the
        ' document; it is a template whose clones each get their own columns and band-label row.
        ' Adding data rows to tabHdr directly would pile them into every later clone.
        tab = New MigraDoc.DocumentObjectModel.Tables.Table()
        tab.Borders.Width = 1
        tab.Rows.VerticalAlignment = VerticalAlignment.Center
        tab.AddColumn("6.5cm").Shading.Color = lightGray
        For i As Integer = 1 To 7
            tab.AddColumn("1.5cm").Format.Alignment = ParagraphAlignment.Center
        Next
        row = tab.AddRow()
        row.Shading.Color = lightGray
        For c As Integer = 1 To 7
            row.Cells(c).AddParagraph(txtOttave(c - 1))
        Next

        '' Tempo di riverberazione
        Dim tabHdr As MigraDoc.DocumentObjectModel.Tables.Table = tab
        sez.AddParagraph().AddFormattedText("Tempo di riverberazione", TextFormat.Bold)
        ' After adding the clone, LastTable fetches that copy so the data rows below go into the
        ' document's table and not into the template.
        sez.Add(tabHdr.Clone())
        tab = sez.LastTable
        row = tab.AddRow()
        row.Cells(0).AddParagraph("T [s]")
        For i As Integer = 1 To 7
            row.Cells(i).AddParagraph(sti.T(i).ToString("0.00"))
        Next

        '' Direttività della sorgente
        sez.AddParagraph()
        sez.AddParagraph().AddFormattedText("Direttività della sorgente", TextFormat.Bold)
        sez.Add(tabHdr.Clone())
        tab = sez.LastTable
        row = tab.AddRow()
        row.Cells(0).AddParagraph("Q")
        For i As Integer = 1 To 7
            row.Cells(i).AddParagraph(sti.Q(i).ToString("0.0"))
        Next
        row = tab.AddRow()
        row.Cells(0).AddParagraph("ID")
        For i As Integer = 1 To 7
            row.Cells(i).AddParagraph(sti.IDf(i).ToString("0.0"))
        Next

        '' livello di rumore di fondo
        sez.AddParagraph()
        sez.AddParagraph().AddFormattedText("Livello del rumore di fondo", TextFormat.Bold)
        sez.Add(tabHdr.Clone())
        tab = sez.LastTable
        row = tab.AddRow()
        ' Cell text is L followed by a subscript "n" and the unit, built from three runs in one
        ' paragraph.
        par = row.Cells(0).AddParagraph("L")
        par.AddFormattedText("n ", symbSubsc)
        par.AddText("[dB]")
        For i As Integer = 1 To 7
            row.Cells(i).AddParagraph(sti.L(i).ToString("0.0"))
        Next

        '' Chiarezza
        sez.AddParagraph()
        sez.AddParagraph().AddFormattedText("Chiarezza", TextFormat.Bold)
        sez.Add(tabHdr.Clone())
        tab = sez.LastTable
        row = tab.AddRow()
        row.Cells(0).AddParagraph("C50")
        For i As Integer = 1 To 7
            row.Cells(i).AddParagraph(sti.C50(i).ToString("0.0"))
        Next
        row = tab.AddRow()
        row.Cells(0).AddParagraph("C50 medio")
        ' MergeRight = 6 spans cell 1 over columns 1 to 7, so the single averaged value fills the
        ' width of all seven octave columns.
        row.Cells(1).MergeRight = 6
        row.Cells(1).AddParagraph(sti.C50medio.ToString("0.0"))
        row = tab.AddRow()
        row.Cells(0).AddParagraph("C50 minimo")
        row.Cells(1).MergeRight = 6
        ' A zero minimum is shown as "-" rather than "0.0"; the check below still runs against
        ' that zero.
        If sti.C50min = 0 Then
            row.Cells(1).AddParagraph("-")
        Else
            row.Cells(1).AddParagraph(sti.C50min.ToString("0.0"))
        End If
        row = tab.AddRow()
        row.Cells(1).MergeRight = 6
        row.Cells(0).AddParagraph("Verifica limite")
        ' Strict comparison: equal values fail, e.g. C50medio 2.0 with C50min 2.0 gives
        ' SetComparisonResult(0). The facade check uses >= instead.
        If sti.C50medio > sti.C50min Then
            CompResult = SetComparisonResult(1)
        Else
            CompResult = SetComparisonResult(0)
        End If
        par = row.Cells(1).AddParagraph()
        ' The result character is written with a new font that takes only the font name from Item3
        ' and the RGB channels from Item2; size, style and alpha of the System.Drawing objects are
        ' not carried over.
        par.AddFormattedText(CStr(CompResult.Item1),
                             New MigraDoc.DocumentObjectModel.Font(CompResult.Item3.OriginalFontName) With {
                                 .Color = MigraDoc.DocumentObjectModel.Color.FromRgb(CompResult.Item2.R,
                                 CompResult.Item2.G, CompResult.Item2.B)
                             })

        '' STI
        sez.AddParagraph()
        sez.AddParagraph().AddFormattedText("Indice di trasmissione del parlato", TextFormat.Bold)
        ' Widths 6.5 cm and 10.5 cm give 17 cm, the same total as the octave tables (6.5 + 7 × 1.5
        ' = 17), so all tables in the section line up.
        tab = sez.AddTable()
        tab.Borders.Width = 1
        tab.Rows.VerticalAlignment = VerticalAlignment.Center
        tab.AddColumn("6.5cm").Shading.Color = lightGray
        tab.AddColumn("10.5cm").Format.Alignment = ParagraphAlignment.Center
        row = tab.AddRow()
        row.Cells(0).AddParagraph("STI")
        row.Cells(1).AddParagraph(sti.STI.ToString("0.00"))
        row = tab.AddRow()
        row.Cells(0).AddParagraph("STI minimo")
        If sti.STImin = 0 Then
            row.Cells(1).AddParagraph("-")
        Else
            row.Cells(1).AddParagraph(sti.STImin.ToString("0.00"))
        End If
        row = tab.AddRow()
        row.Cells(0).AddParagraph("Qualità del parlato")
        ' The quality text is looked up in sti.QualParl by the stored index, so IndQualParl must
        ' be a valid index of that collection.
        row.Cells(1).AddParagraph(sti.QualParl(sti.IndQualParl))
        row = tab.AddRow()
        row.Cells(0).AddParagraph("Verifica limite")
        ' As for clarity, the STI must exceed the minimum strictly; with STImin = 0 any positive
        ' STI passes.
        If sti.STI > sti.STImin Then
            CompResult = SetComparisonResult(1)
        Else
            CompResult = SetComparisonResult(0)
        End If
        par = row.Cells(1).AddParagraph()
        par.AddFormattedText(CStr(CompResult.Item1),
                             New MigraDoc.DocumentObjectModel.Font(CompResult.Item3.OriginalFontName) With {
                                 .Color = MigraDoc.DocumentObjectModel.Color.FromRgb(CompResult.Item2.R,
                                                                                     CompResult.Item2.G,
                                                                                     CompResult.Item2.B)
                             })
    End Sub

    ''' <summary>
    ''' Writes geometry, the list of facade elements with optional extra layers, corrections,
    ''' results and, when applicable, the minimum window insulation, then ends with a page break.
    ''' </summary>
    Private Sub ScriviFacc(ByVal sez As Section, ByRef facc As ClsFacciata)
        ' Running element number: shown 1-based in the first column, and level2 - 1 indexes
        ' elemAddEst and elemAddInt, which must be parallel to facc.elementi and at least as long.
        Dim level2 As Integer = 0
        Dim par As Paragraph
        Dim row As MigraDoc.DocumentObjectModel.Tables.Row
        Dim tab As MigraDoc.DocumentObjectModel.Tables.Table
        ' Symbol font maps the Latin letters written with it to Greek ones, so "D" prints as delta
        ' and "a" as alpha in the headings below.
        Dim symbFont As MigraDoc.DocumentObjectModel.Font = New MigraDoc.DocumentObjectModel.Font("Symbol")
        Dim symbSubsc As MigraDoc.DocumentObjectModel.Font = New MigraDoc.DocumentObjectModel.Font("Arial") With {.Subscript = True}
        Dim imgFile As String
        Dim CompResult As Tuple(Of Char, System.Drawing.Color, System.Drawing.Font)

        '' Stampo i risultati
        If facc.descr IsNot Nothing Then
            sez.AddParagraph(facc.descr, "Heading3")
        End If
        sez.AddParagraph()
        sez.AddParagraph().AddFormattedText("Dati geometrici", TextFormat.Bold)
        ' Cloning table2 and taking LastTable gives this section its own two-column table without
        ' altering the shared template.
        sez.Add(table2.Clone())
        tab = sez.LastTable
        row = tab.AddRow()
        row.Cells(0).AddParagraph("Volume dell'ambiente [m³]")
        row.Cells(1).AddParagraph(Format(facc.Vol, "0.00"))
        row = tab.AddRow()
        row.Cells(0).AddParagraph("Superficie della facciata [m²]")
        row.Cells(1).AddParagraph(Format(facc.Area, "0.00"))

        sez.AddParagraph()
        sez.AddParagraph().AddFormattedText("Elementi che compongono la facciata", TextFormat.Bold)
        tab = sez.AddTable()
        tab.Rows.VerticalAlignment = VerticalAlignment.Center
        tab.Format.Alignment = ParagraphAlignment.Center
        tab.Borders.Width = 1
        ' Column widths 1 + 7.5 + 2.5 + 2 + 2 + 2 add up to 17 cm, matching the other tables.
        tab.AddColumn("1cm").Shading.Color = lightGray
        tab.AddColumn("7.5cm").Format.Alignment = ParagraphAlignment.Left
        tab.AddColumn("2.5cm")
        tab.AddColumn("2cm")
        tab.AddColumn("2cm")
        tab.AddColumn("2cm")
        row = tab.AddRow()
        row.Shading.Color = lightGray
        row.Format.Alignment = ParagraphAlignment.Center
        row.Cells(1).AddParagraph("Elemento")
        row.Cells(2).AddParagraph("Area [m²] /" & vbNewLine & "Lunghezza [m]")
        par = row.Cells(3).AddParagraph("R")
        par.AddFormattedText("w ", symbSubsc)
        ' Column 3 holds either Rw or Lnw depending on the element, so its heading names both
        ' quantities.
        par.AddFormattedText("/ D", "Normal").AddFormattedText("new ", symbSubsc)
        par.AddText("[dB]")
        par = row.Cells(4).AddParagraph()
        par.AddFormattedText("D", symbFont).AddFormattedText("R", "Normal").AddFormattedText("w ", symbSubsc)
        par.AddText("esterno [dB]")
        par = row.Cells(5).AddParagraph()
        par.AddFormattedText("D", symbFont).AddFormattedText("R", "Normal").AddFormattedText("w ", symbSubsc)
        par.AddText("interno [dB]")
        ' A detached paragraph that collects one note per additional layer during the loop; it is
        ' added to the section after the table by cloning. When no element has extra layers it
        ' still prints just "con:".
        par = New Paragraph
        par.AddText("con:")

        For Each el As ClsPareteAcu In facc.elementi
            level2 += 1
            row = tab.AddRow()
            row.Cells(0).AddParagraph(level2.ToString())
            row.Cells(1).AddParagraph(el.descr)
            row.Cells(2).AddParagraph(Format(el.Area, "0.00"))
            ' Elements whose category starts with "P" report Lnw instead of Rw in column 3.
            If el.cat Like "P*" Then
                row.Cells(3).AddParagraph(Format(el.acu.Lnw, "0.00"))
            Else
                row.Cells(3).AddParagraph(Format(el.acu.Rw, "0.00"))
            End If
            ' An empty or Nothing layer description means no external layer, so "-" is shown and
            ' no note is added; the same rule holds for the internal layer below.
            If Not String.IsNullOrEmpty(facc.elemAddEst(level2 - 1).descr) Then
                row.Cells(4).AddParagraph(Format(facc.elemAddEst(level2 - 1).acu.DeltaRw, "0.00"))
                par.AddText(vbNewLine & vbTab & "- Strato addizionale esterno per Elemento " & level2.ToString() &
                            ": " & facc.elemAddEst(level2 - 1).descr)
            Else
                row.Cells(4).AddParagraph("-")
            End If
            If Not String.IsNullOrEmpty(facc.elemAddInt(level2 - 1).descr) Then
                row.Cells(5).AddParagraph(Format(facc.elemAddInt(level2 - 1).acu.DeltaRw, "0.00"))
                par.AddText(vbNewLine & vbTab & "- Strato addizionale interno per Elemento " & level2.ToString() &
                            ": " & facc.elemAddInt(level2 - 1).descr)
            Else
                row.Cells(5).AddParagraph("-")
            End If
        Next
        par.Format.Alignment = ParagraphAlignment.Left
        sez.Add(par.Clone())

        '' Correzioni
        sez.AddParagraph().AddFormattedText("Correzioni", TextFormat.Bold)
        sez.Add(table2.Clone())
        tab = sez.LastTable
        row = tab.AddRow()
        row.Cells(0).AddParagraph("Trasmissione laterale K [dB]")
        row.Cells(1).AddParagraph(facc.CorrK.ToString())
        row = tab.AddRow()
        par = row.Cells(0).AddParagraph("Forma di facciata ")
        par.AddFormattedText("D", symbFont)
        par.AddFormattedText("L", "Normal").AddFormattedText("fs ", symbSubsc)
        par.AddText("[dB]")
        row.Cells(1).AddParagraph(facc.DeltaLfs.ToString())
        row = tab.AddRow()
        row.Cells(0).AddParagraph("Tipo")

        ' The facade shape picture is chosen by index under the application folder, e.g. IndForma
        ' 3 loads IMG\frmFacc\3.png; the file must exist when the document is rendered.
        imgFile = My.Application.Info.DirectoryPath & "\IMG\frmFacc\" & facc.IndForma.ToString() & ".png"
        par = row.Cells(1).AddParagraph()
        par.Format.Alignment = ParagraphAlignment.Center
        par.AddImage(imgFile)
        row.Cells(1).AddParagraph(FrmFaccDescr(facc.IndForma))

        row = tab.AddRow()
        row.Cells(0).AddParagraph("Altezza h [m]")
        row.Cells(1).AddParagraph(IndHDescr(facc.IndH))
        row = tab.AddRow()
        par = row.Cells(0).AddParagraph("Assorbimento ")
        ' Writes alpha with subscript w through the Symbol font, matching the delta headings
        ' above.
        par.AddFormattedText("a", symbFont).AddFormattedText("w", symbSubsc)
        row.Cells(1).AddParagraph(IndAlphaDescr(facc.IndAlpha))

        '' risultati
        sez.AddParagraph()
        sez.AddParagraph().AddFormattedText("Risultati", "Heading4")
        tab = sez.AddTable()
        tab.Borders.Width = 1
        tab.Rows.VerticalAlignment = VerticalAlignment.Center
        tab.AddColumn("8.5cm").Shading.Color = lightGray
        tab.AddColumn("8.5cm").Format.Alignment = ParagraphAlignment.Center
        row = tab.AddRow()
        par = row.Cells(0).AddParagraph("R'")
        par.AddFormattedText("w ", symbSubsc)
        par.AddText("[dB]")
        row.Cells(1).AddParagraph(Format(facc.Rw, "0.0"))
        row = tab.AddRow()
        par = row.Cells(0).AddParagraph("D")
        par.AddFormattedText("2m,nT,w ", symbSubsc)
        par.AddText("[dB]")
        row.Cells(1).AddParagraph(Format(facc.Indice, "0.0"))
        row = tab.AddRow()
        row.Cells(0).AddParagraph("Categoria dell'edificio")
        row.Cells(1).AddParagraph(SdestUso(facc.DestUso))
        row = tab.AddRow()
        par = row.Cells(0).AddParagraph("D")
        par.AddFormattedText("2m,nT,w ", symbSubsc)
        par.AddText("minimo DPCM 5/12/1997 [dB]")
        row.Cells(1).AddParagraph(Format(facc.IndiceRif, "0.0"))
        row = tab.AddRow()
        row.Cells(0).AddParagraph("Verifica limite")
        ' Here equality passes: Indice 40.0 against IndiceRif 40.0 gives SetComparisonResult(1),
        ' unlike the strict checks in ScriviSTI.
        If facc.Indice >= facc.IndiceRif Then
            CompResult = modEcho.SetComparisonResult(1)
        Else
            CompResult = modEcho.SetComparisonResult(0)
        End If
        par = row.Cells(1).AddParagraph()
        par.AddFormattedText(CStr(CompResult.Item1),
                             New MigraDoc.DocumentObjectModel.Font(CompResult.Item3.OriginalFontName) With {
                                 .Color = MigraDoc.DocumentObjectModel.Color.FromRgb(CompResult.Item2.R,
                                                                                     CompResult.Item2.G,
                                                                                     CompResult.Item2.B)
                             })
        ' The window table appears only when the product is positive, e.g. AreaF 2.5 with RwMinFin
        ' 0 skips it; both values must be nonzero and of the same sign.
        If facc.AreaF * facc.RwMinFin > 0 Then
            sez.AddParagraph().AddFormattedText("Calcolo del potere fonoisolante minimo dei serramenti",
                                                TextFormat.Bold)
            tab = sez.AddTable()
            tab.Borders.Width = 1
            tab.Rows.VerticalAlignment = VerticalAlignment.Center
            tab.AddColumn("8.5cm").Shading.Color = lightGray
            tab.AddColumn("8.5cm").Format.Alignment = ParagraphAlignment.Center
            row = tab.AddRow()
            row.Cells(0).AddParagraph("Area del serramento [m²]")
            row.Cells(1).AddParagraph(Format(facc.AreaF, "0.0"))
            row = tab.AddRow()
            par = row.Cells(0).AddParagraph("R")
            par.AddFormattedText("w ", symbSubsc)
            par.AddText("minimo [dB]")
            row.Cells(1).AddParagraph(Format(facc.RwMinFin, "0.0"))
        End If
        ' Closes the facade section so the next content begins on a new page.
        sez.AddPageBreak()

    End Sub


End Class
