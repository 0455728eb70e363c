' Builds the report sections for one sampling group (ScriviCamp) and for one room absorption
' calculation (ScriviAss) by appending paragraphs, tables, a chart image and page breaks to a
' MigraDoc Section passed in by the caller. ScriviCamp writes three bordered tables (description
' and counts, one row per measured element, then averaged results). ScriviAss writes the room
' data, the air absorption and reference limits, the per-material coefficients and areas, and the
' reverberation time both as a table and as a chart with a legend. It then optionally hands the
' same section to ScriviSTI and ScriviIrreg. Both methods depend on form-level state such as
' lightGray, table2, Prog.Bfiducia and bTipoAttiv, and each adds content strictly in the order it
' should appear in the document.
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.RtfRendering
Imports it.zenvozo.base

Imports System.Drawing.Printing

Partial Public Class FrmRTFrep
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds a bold heading and three tables to sez for one sample group; the measurement loop reads
    ''' camp.X and camp.item at positions 1 to camp.Ch, so those collections must hold at least Ch
    ''' entries starting at index 1.
    ''' </summary>
    Private Sub ScriviCamp(ByRef sez As Section, ByRef camp As ClsCampione)
        ' scrive i dati dei campioni
        Dim i As Integer
        Dim riga As Tables.Row
        Dim tbl As Tables.Table

        sez.AddParagraph().AddFormattedText("Descrizione ", TextFormat.Bold)

        tbl = sez.AddTable()
        With tbl
            .Borders.Width = 1
            .Rows.VerticalAlignment = VerticalAlignment.Center

            ' Two-column layout (9 cm label, 8 cm value): the label column is shaded and the value
            ' column centred, and every following row inherits these column formats.
            .AddColumn(Unit.FromCentimeter(9)).Shading.Color = lightGray
            .AddColumn(Unit.FromCentimeter(8)).Format.Alignment = ParagraphAlignment.Center

            ' The description row only appears when descr is set; MergeRight = 1 joins cell 0 with
            ' cell 1, so the text spans the full 17 cm width.
            If Not camp.descr Is Nothing Then
                riga = .AddRow()
                riga.Shading.Color = Colors.Transparent
                riga.Cells(0).AddParagraph(camp.descr)
                riga.Cells(0).MergeRight = 1
            End If

            riga = .AddRow()
            riga.Cells(0).AddParagraph("Numero elementi tecnici omogenei")
            riga.Cells(1).AddParagraph(camp.Mh.ToString)

            riga = .AddRow()
            riga.Cells(0).AddParagraph("Numero elementi sottoposti a prova")
            riga.Cells(1).AddParagraph(camp.Ch.ToString)

            riga = .AddRow()
            riga.Cells(0).AddParagraph("Numero elementi appartenenti all'unità immobiliare")
            riga.Cells(1).AddParagraph(camp.Mui.ToString)
        End With

        sez.AddParagraph()
        sez.AddParagraph().AddFormattedText("Misure", TextFormat.Bold)

        tbl = sez.AddTable()
        With tbl
            .Borders.Width = 1
            .Rows.VerticalAlignment = VerticalAlignment.Center

            .Format.Alignment = ParagraphAlignment.Center

            ' Narrow first column holds the running element number (1, 2, 3…) and stays shaded;
            ' columns 1 and 2 hold the measured and usable values.
            .AddColumn(Unit.FromCentimeter(1.5)).Shading.Color = lightGray
            .AddColumn(Unit.FromCentimeter(7.5))
            .AddColumn(Unit.FromCentimeter(8))

            ' Header row: cell 0 is left empty so the numbering column has no caption.
            riga = .AddRow()
            riga.Shading.Color = lightGray

            riga.Cells(1).AddParagraph("Valore misurato [dB]")
            riga.Cells(2).AddParagraph("Valore utile [dB]")

            ' One row per tested element; when Ch is 0 the loop body never runs and only the
            ' header row is rendered.
            For i = 1 To camp.Ch
                riga = .AddRow()

                riga.Cells(0).AddParagraph(i.ToString)
                riga.Cells(1).AddParagraph(camp.X(i).ToString)
                riga.Cells(2).AddParagraph(camp.item(i).ToString)
            Next
        End With

        sez.AddParagraph()
        sez.AddParagraph().AddFormattedText("Risultati", "Heading4")

        tbl = sez.AddTable()
        With tbl
            .Borders.Width = 1
            .Rows.VerticalAlignment = VerticalAlignment.Center

            .AddColumn(Unit.FromCentimeter(9)).Shading.Color = lightGray
            .AddColumn(Unit.FromCentimeter(8)).Format.Alignment = ParagraphAlignment.Center

            riga = .AddRow()
            riga.Cells(0).AddParagraph("Media aritmetica [dB]")
            ' Values are formatted with one decimal, so for example 52.34 is shown as "52.3".
            riga.Cells(1).AddParagraph(camp.Xe.ToString("0.0"))

            ' The sampling standard deviation and expanded uncertainty rows are written only when
            ' the program-wide Bfiducia setting is positive; otherwise the table has just the mean
            ' and representative value.
            If Prog.Bfiducia > 0 Then

                riga = .AddRow()
                riga.Cells(0).AddParagraph("Scarto tipo di campionamento [dB]")
                riga.Cells(1).AddParagraph(camp.Ss.ToString("0.0"))

                riga = .AddRow()
                riga.Cells(0).AddParagraph("Incertezza estesa di campionamento [dB]")
                riga.Cells(1).AddParagraph(camp.Us.ToString("0.0"))
            End If

            riga = .AddRow()
            riga.Cells(0).AddParagraph("Valore rappresentativo del gruppo [dB]")
            riga.Cells(1).AddParagraph(camp.Xh.ToString("0.0"))
        End With
    End Sub

    ''' <summary>
    ''' Writes the whole absorption / reverberation section for one calculation; nrCalc is used only
    ''' to give each calculation's chart PNG its own file name in the temp folder and is passed on
    ''' to ScriviIrreg.
    ''' </summary>
    Private Sub ScriviAss(ByRef sez As Section, ByRef ass As ClsAssorb, nrCalc As Integer)
        ' scrive i dati dell'assorbimento
        Dim i As Integer
        Dim par As Paragraph
        Dim riga As Tables.Row
        Dim tbl As Tables.Table
        Dim valore As Tuple(Of Char, System.Drawing.Color, System.Drawing.Font)
        Dim f() As String
        Dim j As Integer

        If Not ass.descr Is Nothing Then
            sez.AddParagraph(ass.descr, "Heading3")
        End If
        sez.AddParagraph()
        sez.AddParagraph().AddFormattedText("Caratteristiche dell'ambiente", "Heading4")

        sez.AddParagraph().AddFormattedText("Dati geometrici", TextFormat.Bold)
        ' table2 acts as a two-column template: a clone is added so that rows appended here do not
        ' alter the shared template, and LastTable then returns that clone so rows can be added to
        ' it.
        sez.Add(table2.Clone)
        tbl = sez.LastTable

        riga = tbl.AddRow
        riga.Cells(0).AddParagraph("Volume dell'ambiente vuoto [m³]")
        riga.Cells(1).AddParagraph(ass.VolL.ToString("0.0"))

        riga = tbl.AddRow
        riga.Cells(0).AddParagraph("Volume netto dell'aria [m³]")
        riga.Cells(1).AddParagraph(ass.VolN.ToString("0.0"))

        ' The list of objects in the room is rendered only when Oggetti has at least one entry, so
        ' an empty room produces no empty table.
        If ass.Oggetti.Any Then
            sez.AddParagraph()
            sez.AddParagraph().AddFormattedText("Elementi contenuti nell'ambiente", TextFormat.Bold)

            tbl = sez.AddTable()
            With tbl
                .Borders.Width = 1
                .Rows.VerticalAlignment = VerticalAlignment.Center

                .Format.Alignment = ParagraphAlignment.Center

                .AddColumn(Unit.FromCentimeter(1)).Shading.Color = lightGray
                .AddColumn(Unit.FromCentimeter(12))
                .AddColumn(Unit.FromCentimeter(2))
                .AddColumn(Unit.FromCentimeter(2))

                riga = .AddRow()
                riga.Shading.Color = lightGray
                riga.Cells(1).AddParagraph("Descrizione")
                riga.Cells(2).AddParagraph("Volume [m³]")
                riga.Cells(3).AddParagraph("Numero")

                ' The displayed row number is i + 1, so the zero-based Oggetti list is numbered
                ' from 1 in the report.
                For i = 0 To ass.Oggetti.Count - 1
                    riga = .AddRow()

                    riga.Cells(0).AddParagraph((i + 1).ToString)
                    riga.Cells(1).AddParagraph(ass.Oggetti(i).descr).Format.Alignment = ParagraphAlignment.Left
                    riga.Cells(2).AddParagraph(ass.Oggetti(i).Vol.ToString("0.00"))
                    riga.Cells(3).AddParagraph(ass.Oggetti(i).Nr.ToString)
                Next
            End With
        End If

        sez.AddParagraph()
        sez.AddParagraph().AddFormattedText("Condizioni interne", TextFormat.Bold)

        sez.Add(table2.Clone)
        tbl = sez.LastTable
        With tbl
            riga = .AddRow()
            riga.Cells(0).AddParagraph("Temperatura [°C]")
            ' The temperature shown is IndTemp multiplied by ten, printed without a format string.
            riga.Cells(1).AddParagraph((ass.IndTemp * 10).ToString)

            riga = .AddRow()
            riga.Cells(0).AddParagraph("Umidità relativa [%]")
            ' The humidity description has its percent sign removed because the unit is already in
            ' the label "[%]".
            riga.Cells(1).AddParagraph(AssIndUrDescr(ass.IndUr).Replace("%", ""))

        End With

        sez.AddParagraph()

        ' Frequency band labels shared by the following tables; the loops bounded by f.Count - 2
        ' (indices 0 to 5) use the first six bands only, so "8kHz" does not appear.
        f = {"125Hz", "250Hz", "500Hz", "1kHz", "2kHz", "4kHz", "8kHz"}

        tbl = sez.AddTable()
        With tbl
            .Borders.Width = 1
            .Rows.VerticalAlignment = VerticalAlignment.Center

            .Format.Alignment = ParagraphAlignment.Center

            ' One 2 cm label column plus six 2.5 cm band columns, giving seven columns in all.
            .AddColumn(Unit.FromCentimeter(2)).Shading.Color = lightGray

            For j = 0 To f.Count - 2
                .AddColumn(Unit.FromCentimeter(2.5))
            Next

            riga = .AddRow()
            riga.Shading.Color = lightGray
            ' MergeRight = 6 joins cell 0 with the six band cells, so the title spans all seven
            ' columns.
            riga.Cells(0).MergeRight = 6
            riga.Cells(0).AddParagraph("Area totale di assorbimento equivalente dell'aria")

            riga = .AddRow()
            riga.Shading.Color = lightGray
            For j = 0 To f.Count - 2
                riga.Cells(j + 1).AddParagraph(f(j))
            Next

            riga = .AddRow()
            riga.Cells(0).AddParagraph("A [m²]").Format.Alignment = ParagraphAlignment.Left
            For j = 0 To f.Count - 2
                ' Aair is read at positions 0 to 5, one per band label, and each value is shown
                ' with two decimals.
                riga.Cells(j + 1).AddParagraph(ass.Aair(j).ToString("0.00"))
            Next
        End With

        sez.AddParagraph()
        sez.AddParagraph().AddFormattedText("Valori di riferimento", "Heading4")

        tbl = sez.AddTable()
        With tbl
            .Borders.Width = 1
            .Rows.VerticalAlignment = VerticalAlignment.Center

            .Format.Alignment = ParagraphAlignment.Center

            ' Reference-values table: column 0 names the standard and is merged downwards over the
            ' rows of its block, column 1 holds the parameter and column 2 its value.
            .AddColumn(Unit.FromCentimeter(3.5)).Format.Alignment = ParagraphAlignment.Left
            .AddColumn(Unit.FromCentimeter(7))
            .AddColumn(Unit.FromCentimeter(6.5))

            riga = .AddRow()
            ' The DPCM block uses two rows (MergeDown = 1). Its content depends on whether the
            ' intended use is a school building; for other uses, the second row merges columns 1
            ' and 2 into a single note.
            riga.Cells(0).MergeDown = 1
            riga.Cells(0).Shading.Color = lightGray
            riga.Cells(0).AddParagraph("DPCM 5/12/1997")
            If ass.DestUso = enuDestUsoAmb.scuolaEdifScolastico Then
                riga.Cells(1).AddParagraph("Edificio scolastico")
                riga.Cells(2).AddParagraph(AssTipoScuola(ass.TipoScuola))

                riga = .AddRow()
                riga.Cells(1).AddParagraph("T medio (250Hz - 2kHz) [s]")
                riga.Cells(2).AddParagraph(ass.IndiceRif.ToString("0.0"))
            Else
                riga.Cells(1).AddParagraph("Altra destinazione d'uso")
                riga.Cells(2).AddParagraph("-")

                riga = .AddRow()
                riga.Cells(1).AddParagraph("Verifica limite non prevista")
                riga.Cells(1).MergeRight = 1
            End If
            ' A row with zero-width borders acts as a visual gap between the blocks of different
            ' standards.
            riga = .AddRow()
            riga.Borders.Width = 0

            riga = .AddRow()
            ' The UNI 11367 block covers three rows (MergeDown = 2). The two rows added next are
            ' addressed as Rows.Count - 2 and Rows.Count - 1, so they must be created before the
            ' Item lookups.
            riga.Cells(0).MergeDown = 2
            riga.Cells(0).Shading.Color = lightGray
            riga.Cells(0).AddParagraph("UNI 11367:2010")
            riga.Cells(1).AddParagraph("Ambiente adibito a")
            riga.Cells(2).AddParagraph(AssTipo(ass.Tipo))

            .AddRow()
            .AddRow()

            If ass.Tipo = enuTipo.ambLavorativo Then
                .Item(.Rows.Count - 2, 1).AddParagraph("T ottimale (500Hz - 1kHz) [s]")
                .Item(.Rows.Count - 2, 2).AddParagraph(Format(ass.Tott, "0.00"))
                .Item(.Rows.Count - 1, 1).AddParagraph("T massimo (250Hz - 4kHz) [s]")
                .Item(.Rows.Count - 1, 2).AddParagraph(Format(ass.Tmax, "0.00"))
            Else
                ' For rooms that are not workplaces, the first of the two rows is merged right and
                ' down, so one cell covers the 2×2 area holding the note.
                .Item(.Rows.Count - 2, 1).MergeRight = 1
                .Item(.Rows.Count - 2, 1).MergeDown = 1
                .Item(.Rows.Count - 2, 1).AddParagraph("Verifica T ottimale non prevista")
            End If

            riga = .AddRow()
            riga.Borders.Width = 0

            riga = .AddRow()
            ' The UNI 11532-2 block covers five rows (MergeDown = 4): this header row holds the
            ' room type and the amplification status, and four more rows follow.
            riga.Cells(0).MergeDown = 4
            riga.Cells(0).Shading.Color = lightGray
            riga.Cells(0).AddParagraph("UNI 11532-2:2020")
            riga.Cells(1).AddParagraph(AssTipoAmb(ass.TipoAmb, ass.SttCatA6))
            If ass.STI.Bamplif = enuNoYes.No Then
                riga.Cells(2).AddParagraph("Senza impianto di amplificazione o con impianto spento")
            Else
                riga.Cells(2).AddParagraph("Con impianto di amplificazione")
            End If
            .AddRow()
            .AddRow()
            .AddRow()
            .AddRow()
            ' After the four AddRow calls, Rows.Count - 4 through Rows.Count - 1 are those four
            ' rows. The last two are always labelled STI and C50, and the branches below fill rows
            ' -4 and -3 depending on the room type.
            .Item(.Rows.Count - 2, 1).AddParagraph("STI minimo")
            .Item(.Rows.Count - 1, 1).AddParagraph("C50 minimo [dB]")
            ' For sacred music churches every value is shown as "-". For swimming pools, the room
            ' height and a maximum T from TottCam are printed. Otherwise the optimum T, STImin and
            ' C50min are printed, and row -4 stays empty in those two cases.
            If ass.TipoAmb = enuAmbiente.chiesaMusicaSacra Then
                .Item(.Rows.Count - 3, 1).AddParagraph("T ottimale [s]")
                .Item(.Rows.Count - 3, 2).AddParagraph("-")
                .Item(.Rows.Count - 2, 2).AddParagraph("-")
                .Item(.Rows.Count - 1, 2).AddParagraph("-")
            ElseIf ass.TipoAmb = enuAmbiente.piscina Then
                .Item(.Rows.Count - 4, 1).AddParagraph("Altezza dell'ambiente [m]")
                .Item(.Rows.Count - 4, 2).AddParagraph(ass.H.ToString("0.0"))
                .Item(.Rows.Count - 3, 1).AddParagraph("T massimo [s]")
                .Item(.Rows.Count - 3, 2).AddParagraph(Format(ass.TottCam, "0.00"))
                .Item(.Rows.Count - 2, 2).AddParagraph("-")
                .Item(.Rows.Count - 1, 2).AddParagraph("-")
            Else
                .Item(.Rows.Count - 3, 1).AddParagraph("T ottimale [s]")
                .Item(.Rows.Count - 3, 2).AddParagraph(Format(ass.TottCam, "0.00"))
                .Item(.Rows.Count - 2, 2).AddParagraph(ass.STI.STImin.ToString)
                .Item(.Rows.Count - 1, 2).AddParagraph(ass.STI.C50min.ToString)
            End If
        End With

        sez.AddPageBreak()

        sez.AddParagraph().AddFormattedText("Tempo di riverberazione", "Heading4")

        ' scrive i coefficienti di assorbimento dei singoli materiali
        sez.AddParagraph()
        sez.AddParagraph().AddFormattedText("Coefficienti di assorbimento materiali/elementi", TextFormat.Bold)

        tbl = sez.AddTable()
        With tbl
            .Borders.Width = 1
            .Rows.VerticalAlignment = VerticalAlignment.Center

            .Format.Alignment = ParagraphAlignment.Center

            .AddColumn(Unit.FromCentimeter(5))
            ' Materials table: a 5 cm name column plus six 2 cm band columns, matching the six
            ' labels f(0) to f(5) in the header.
            For j = 0 To 5
                .AddColumn(Unit.FromCentimeter(2))
            Next

            riga = .AddRow()
            riga.Shading.Color = lightGray
            riga.Cells(0).AddParagraph("Materiale")
            For j = 1 To 6
                riga.Cells(j).AddParagraph(f(j - 1))
            Next
            For Each elem In ass.ElemAss
                riga = .AddRow()
                riga.Cells(0).AddParagraph(elem.descr).Format.Alignment = ParagraphAlignment.Left
                For j = 1 To 6
                    ' Each displayed coefficient is the element's equivalent absorption area for
                    ' that band divided by its count for objects, or by its surface area
                    ' otherwise. For example, an Aass of 3.0 over an area of 12 is shown as
                    ' "0.25".
                    If elem.Tipo = enuElemAss.Oggetto Then
                        riga.Cells(j).AddParagraph(Format(elem.Aass(j - 1) / elem.Nr, "0.00"))
                    Else
                        riga.Cells(j).AddParagraph(Format(elem.Aass(j - 1) / elem.Area, "0.00"))
                    End If
                Next
            Next
        End With

        sez.AddParagraph()
        sez.AddParagraph().AddFormattedText("Aree assorbimento equivalenti", TextFormat.Bold)

        tbl = sez.AddTable()
        With tbl
            .Borders.Width = 1
            .Rows.VerticalAlignment = VerticalAlignment.Center

            .Format.Alignment = ParagraphAlignment.Center

            ' Same rows as the coefficient table, but with an extra "Area / Nr" column, so the
            ' band values shift one column right to cells 2 to 7.
            .AddColumn(Unit.FromCentimeter(3))
            For j = 0 To 6
                .AddColumn(Unit.FromCentimeter(2))
            Next

            riga = .AddRow()
            riga.Shading.Color = lightGray
            riga.Cells(0).AddParagraph("Materiale")
            riga.Cells(1).AddParagraph("Area / Nr")
            For j = 1 To 6
                riga.Cells(j + 1).AddParagraph(f(j - 1))
            Next
            For Each elem In ass.ElemAss
                riga = .AddRow()
                riga.Cells(0).AddParagraph(elem.descr).Format.Alignment = ParagraphAlignment.Left
                If elem.Tipo = enuElemAss.Oggetto Then
                    ' Objects show their count and other elements their area with two decimals;
                    ' this is the same divisor used for the coefficients above.
                    riga.Cells(1).AddParagraph(elem.Nr.ToString)
                Else
                    riga.Cells(1).AddParagraph(Format(elem.Area, "0.00"))
                End If

                For j = 1 To 6
                    riga.Cells(j + 1).AddParagraph(Format(elem.Aass(j - 1), "0.00"))
                Next
            Next
        End With

        sez.AddPageBreak()

        sez.AddParagraph().AddFormattedText("Visualizzazione tabellare", TextFormat.Bold)

        tbl = sez.AddTable()
        With tbl
            .Borders.Width = 1
            .Format.Alignment = ParagraphAlignment.Center
            .Rows.VerticalAlignment = VerticalAlignment.Center
            ' Summary table: a shaded 5 cm label column plus six band columns. The calculated T is
            ' read from Triv at indices 0 to 5, while TminCam and TmaxCam are read at indices 1 to
            ' 6.
            .AddColumn(Unit.FromCentimeter(5)).Format.Alignment = ParagraphAlignment.Left
            .Columns(0).Shading.Color = lightGray
            For j = 0 To 5
                .AddColumn(Unit.FromCentimeter(2))
            Next

            riga = .AddRow()
            riga.Shading.Color = lightGray
            For j = 1 To 6
                riga.Cells(j).AddParagraph(f(j - 1))
            Next
            riga = .AddRow()
            riga.Cells(0).AddParagraph("T calcolato [s]")
            For j = 1 To 6
                riga.Cells(j).AddParagraph(Format(ass.Triv(j - 1), "0.00"))
            Next
            riga = .AddRow()
            riga.Cells(0).AddParagraph("Intervalli di conformità" & vbCrLf & "(UNI 11532) [s]")
            For j = 1 To 6
                riga.Cells(j).AddParagraph(ass.TminCam(j).ToString("0.00") & "-" & ass.TmaxCam(j).ToString("0.00"))
            Next
            ' Each limit row appears only when its value is positive. TottCam is labelled as a
            ' maximum when TipoAmb equals 6 and as an optimum otherwise, and it spans all six band
            ' columns through MergeRight = 5.
            If ass.TottCam > 0 Then
                riga = .AddRow()
                If ass.TipoAmb = 6 Then
                    riga.Cells(0).AddParagraph("T massimo (UNI 11532) [s]")
                Else
                    riga.Cells(0).AddParagraph("T ottimale (UNI 11532) [s]")
                End If
                riga.Cells(1).MergeRight = 5
                riga.Cells(1).AddParagraph(Format(ass.TottCam, "0.00"))
            End If
            If ass.Tott > 0 Then
                riga = .AddRow()
                riga.Cells(0).AddParagraph("T ottimale (UNI 11367) [s]")
                ' Band cells are merged in pairs (1–2, 3–4, 5–6) with the optimum value in the
                ' middle pair. On the next row, cells 2 to 6 are merged to hold the maximum value.
                riga.Cells(1).MergeRight = 1
                riga.Cells(3).MergeRight = 1
                riga.Cells(3).AddParagraph(Format(ass.Tott, "0.00"))
                riga.Cells(5).MergeRight = 1
                riga = .AddRow()
                riga.Cells(0).AddParagraph("T massimo (UNI 11367) [s]")
                riga.Cells(2).MergeRight = 4
                riga.Cells(2).AddParagraph(Format(ass.Tmax, "0.00"))
            End If
            If ass.IndiceRif > 0 Then
                riga = .AddRow()
                riga.Cells(0).AddParagraph("T massimo (DPCM 5/12/97) [s]")
                riga.Cells(1).MergeRight = 5
                riga.Cells(1).AddParagraph(Format(ass.IndiceRif, "0.00"))
            End If
            riga = .AddRow()
            riga.Cells(0).AddParagraph("T medio (250Hz - 2kHz) [s]")
            riga.Cells(1).MergeRight = 5
            riga.Cells(1).AddParagraph(Format(ass.Indice, "0.00"))
            If ass.IndiceRif > 0 Then
                riga = .AddRow()
                riga.Cells(1).MergeRight = 5

                riga.Cells(0).AddParagraph("Limite DPCM 5/12/1997 verificato")

                ' The DPCM check counts as passed only when the mean T is strictly below the
                ' reference, so equality gives NOTOK.
                If ass.Indice < ass.IndiceRif Then
                    valore = SetComparisonResult(enuCompareResult.OK)
                Else
                    valore = SetComparisonResult(enuCompareResult.NOTOK)
                End If

                par = riga.Cells(1).AddParagraph()
                ' SetComparisonResult supplies a symbol, a colour and a font. These are turned
                ' into MigraDoc formatted text using the font's name and the colour's R, G and B
                ' channels, so alpha is dropped.
                par.AddFormattedText(CStr(valore.Item1), New Font(valore.Item3.OriginalFontName) With {.Color = Color.FromRgb(valore.Item2.R, valore.Item2.G, valore.Item2.B)})
            End If
        End With

        sez.AddParagraph()
        sez.AddParagraph().AddFormattedText("Visualizzazione grafica", TextFormat.Bold)

        ' Borderless two-column layout: a 13 cm chart cell on the left and a 4 cm legend column on
        ' the right.
        tbl = sez.AddTable()

        tbl.AddColumn(Unit.FromCentimeter(13))
        tbl.AddColumn(Unit.FromCentimeter(4)).Format.Alignment = ParagraphAlignment.Left

        riga = tbl.AddRow()
        ' The chart cell merges down over six rows, so seven rows must exist in total; the five
        ' loop rows plus the final tbl.AddRow before the STI section provide them.
        riga.Cells(0).MergeDown = 6
        ' Grafico is given a temp-folder path named after nrCalc at 550×350, and the image at that
        ' same path is then embedded 7 cm high. Distinct nrCalc values therefore keep the charts
        ' of different calculations in separate files.
        ass.Grafico(Nothing, 0, My.Computer.FileSystem.SpecialDirectories.Temp & "\ass" & nrCalc & ".png", 550, 350)
        riga.Cells(0).AddImage(My.Computer.FileSystem.SpecialDirectories.Temp & "\ass" & nrCalc & ".png").Height = "7cm"

        ' Legend rows 1 to 5, each 1 cm high: the thick bottom border of the right cell acts as
        ' the line sample, and its colour and dash style are set per curve below.
        For i = 1 To 5
            riga = tbl.AddRow
            riga.Height = Unit.FromCentimeter(1.0)
            riga.Cells(1).VerticalAlignment = VerticalAlignment.Bottom
            riga.Cells(1).Borders.Bottom.Width = 2
        Next
        ' Row 1 is always the calculated T in black. Rows 2–3 (green, solid then dashed) are
        ' filled only when Tott is positive, and rows 4–5 only when TottCam is positive.
        riga = tbl.Rows.Item(1)
        riga.Cells(1).AddParagraph("T calcolato")
        riga.Cells(1).Borders.Bottom.Color = Colors.Black

        If ass.Tott > 0 Then
            riga = tbl.Rows.Item(2)
            riga.Cells(1).AddParagraph("T ottimale")
            riga.Cells(1).AddParagraph("UNI 11367")
            riga.Cells(1).Borders.Bottom.Color = Colors.Green
            riga = tbl.Rows.Item(3)
            riga.Cells(1).AddParagraph("T massimo")
            riga.Cells(1).AddParagraph("UNI 11367")
            riga.Cells(1).Borders.Bottom.Color = Colors.Green
            riga.Cells(1).Borders.Bottom.Style = BorderStyle.DashSmallGap
        End If
        If ass.TottCam > 0 Then
            ' When TipoAmb is 6, only row 5 is used, as a red dashed maximum; otherwise row 4 is
            ' the blue optimum and row 5 the blue dashed conformity interval.
            If ass.TipoAmb = 6 Then
                riga = tbl.Rows.Item(5)
                riga.Cells(1).AddParagraph("T massimo")
                riga.Cells(1).AddParagraph("UNI 11532")
                riga.Cells(1).Borders.Bottom.Color = Colors.Red
                riga.Cells(1).Borders.Bottom.Style = BorderStyle.DashSmallGap
            Else
                riga = tbl.Rows.Item(4)
                riga.Cells(1).AddParagraph("T ottimale")
                riga.Cells(1).AddParagraph("UNI 11532")
                riga.Cells(1).Borders.Bottom.Color = Colors.Blue
                riga = tbl.Rows.Item(5)
                riga.Cells(1).AddParagraph("Intervallo di conformità")
                riga.Cells(1).Borders.Bottom.Color = Colors.Blue
                riga.Cells(1).Borders.Bottom.Style = BorderStyle.DashSmallGap
            End If
        End If

        ' Completes the seven rows covered by the chart cell's MergeDown = 6.
        tbl.AddRow()

        ' STI
        If ass.STI.STI > 0 Then
            ' The speech transmission section is appended to the same section only when an STI
            ' value greater than zero has been computed.
            ScriviSTI(sez, ass.STI)
        End If

        'tabella irregolarità
        If bTipoAttiv > tipoAttivita.Building_Acoustics_Italy Then
            ' The irregularity table requires both an activity type above Building_Acoustics_Italy
            ' and a positive first Testim value.
            If ass.Testim(0) > 0 Then
                ScriviIrreg(sez, ass, nrCalc)
            End If
        End If

        ' Ends with a page break, so any content added to sez afterwards starts on a fresh page.
        sez.AddPageBreak()

    End Sub

End Class
