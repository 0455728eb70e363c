' Appends the report pages for one partition to a MigraDoc section, in this order: geometry,
' component elements with their additional layers, joints, optional lateral air transmissions, Rij
' values for each flanking path, and the final results with a limit check. Each table is created,
' then its columns are defined, then its rows are added. The single variable `tab` always points
' at the table currently being filled. Picture paths are built under the application folder with a
' suffix chosen from the partition type, and custom joints get their picture path from a query on
' ZenvozoIO.connUte. Two click handlers switch the zoom mode of the `view` preview.
Imports System.Data.SQLite
Imports Echo.modEcho
Imports it.zenvozo.base
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Styles
Imports MigraDoc.DocumentObjectModel.Tables
Imports MigraDoc.RtfRendering
Imports MigraDoc.Rendering

Partial Public Class FrmRTFrep
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes everything for one partition into `sez` and ends with a page break, so the next
    ''' partition starts on a fresh page. It reads `div.par` at indices 0 to 8, `div.strAdd` at 0 to
    ''' 9, `div.giunto` at 1 to 4, and the default indexer of `div` at (0,0) and (1..4, 1..3), so
    ''' those entries must exist.
    ''' </summary>
    Private Sub ScriviDiv(ByRef sez As Section, ByRef div As ClsDivisorio)
        Dim img As String
        Dim tab As MigraDoc.DocumentObjectModel.Tables.Table
        Dim r As MigraDoc.DocumentObjectModel.Tables.Row
        ' Text drawn in the Symbol font shows the letter "D" as the Greek delta, which gives the
        ' ΔRw header.
        Dim fontSymbol As New Font("Symbol")
        ' Shared subscript font for the "w" and "nT,w" suffixes in the headers.
        Dim fontSub As New Font("Arial") With {.Subscript = True}

        If div.descr IsNot Nothing Then
            sez.AddParagraph(div.descr, "Heading3")
        End If

        'Paragraph di dettaglio su composizione divisorio e struttura verticale 
        'tra ambienti
        sez.AddParagraph()
        ' The geometry table is a copy of the form's `table2` template, so adding rows never
        ' changes the template itself. `LastTable` then returns the copy that was just added.
        sez.AddParagraph().AddFormattedText("Dati geometrici", TextFormat.Bold)
        sez.Add(table2.Clone())
        tab = sez.LastTable

        r = tab.AddRow()
        r(0).AddParagraph("Area del divisorio [m²]")
        ' Only the area of element 0 (the separating structure) is reported as the partition area.
        r(1).AddParagraph(div.par(0).Area.ToString("0.00"))

        sez.AddParagraph()
        sez.AddParagraph().AddFormattedText("Elementi che compongono la struttura", TextFormat.Bold)
        ' Seven columns: number, picture, description, surface mass, Rw, additional layer and ΔRw.
        ' Row and column formats are set before any rows are added, so every row inherits them.
        tab = sez.AddTable()
        tab.Borders.Width = 1
        tab.Rows.VerticalAlignment = VerticalAlignment.Center
        tab.Format.Alignment = ParagraphAlignment.Center
        tab.AddColumn("1cm").Shading.Color = lightGray
        tab.AddColumn("1.5cm")
        tab.AddColumn("5.5cm").Format.Alignment = ParagraphAlignment.Left
        tab.AddColumn("2cm")
        tab.AddColumn("2cm")
        tab.AddColumn("3cm")
        tab.AddColumn("2cm")

        r = tab.AddRow()
        r.Shading.Color = lightGray
        r.Format.Alignment = ParagraphAlignment.Center
        r(2).AddParagraph("Elemento")
        r(3).AddParagraph("Massa sup [kg/m²]")
        ' The header is built piece by piece so that "w" gets the subscript font while "[dB]"
        ' stays normal.
        With r(4).AddParagraph("R")
            .AddFormattedText("w ", fontSub)
            .AddText("[dB]")
        End With
        r(5).AddParagraph("Strato addizionale")
        With r(6).AddParagraph()
            .AddFormattedText("D", fontSymbol).AddFormattedText("R", "Normal").AddFormattedText("w ", fontSub)
            .AddText("[dB]")
        End With

        Dim suffissoImmagine As String
        ' The picture set depends on the partition type. Types 0 and 8 use files ending in
        ' "g.png", and every other type uses "d.png", for example "parSg.png" or "par3d.png".
        If div.Tipo = 0 Or div.Tipo = 8 Then
            suffissoImmagine = "g.png"
        Else
            suffissoImmagine = "d.png"
        End If

        r = tab.AddRow()
        ' The separating structure S spans two rows through MergeDown. This lets its two
        ' additional layers, emitting side `strAdd(0)` and receiving side `strAdd(9)`, sit on
        ' separate lines beside one element entry.
        r(0).MergeDown = 1
        r(0).AddParagraph("S")
        r(1).MergeDown = 1
        img = My.Application.Info.DirectoryPath & "\IMG\pareti\parS" & suffissoImmagine
        With r(1).AddParagraph()
            .AddImage(img)
            .Format.Alignment = ParagraphAlignment.Center
        End With
        r(2).MergeDown = 1
        ' Categories ending in "Z" show the detailed description instead of the plain one. Any
        ' exception here, such as a missing category, leaves the description cell empty and the
        ' table keeps building.
        Try
            If div.par(0).cat.EndsWith("Z") Then
                r(2).AddParagraph(div.par(0).descrDett)
            Else
                r(2).AddParagraph(div.par(0).descr)
            End If
        Catch ex As Exception

        End Try

        r(3).MergeDown = 1
        r(3).AddParagraph(Format(div.par(0).MassaSup, "0.0"))
        r(4).MergeDown = 1
        r(4).AddParagraph(Format(div.par(0).acu.Rw, "0.0"))
        r(5).AddParagraph("Lato emitt: " & div.strAdd(0).descr)
        r(6).AddParagraph(Format(div.strAdd(0).acu.DeltaRw, "0.0"))

        ' This second row fills only columns 5 and 6, because columns 0 to 4 are covered by the
        ' merged cells above.
        r = tab.AddRow()
        r(5).AddParagraph("Lato ricev: " & div.strAdd(9).descr)
        r(6).AddParagraph(Format(div.strAdd(9).acu.DeltaRw, "0.0"))

        ' Elements 1 to 8 are the flanking elements, one row each, with pictures "par1…" to
        ' "par8…" plus the same suffix.
        For i = 1 To 8
            r = tab.AddRow()
            r(0).AddParagraph(i.ToString())
            img = My.Application.Info.DirectoryPath & "\IMG\pareti\par" & i & suffissoImmagine
            With r(1).AddParagraph()
                .AddImage(img)
                .Format.Alignment = ParagraphAlignment.Center
            End With
            Try
                If div.par(i).cat.EndsWith("Z") Then
                    r(2).AddParagraph(div.par(i).descrDett)
                Else
                    r(2).AddParagraph(div.par(i).descr)
                End If
            Catch ex As Exception

            End Try
            r(3).AddParagraph(Format(div.par(i).MassaSup, "0.0"))
            r(4).AddParagraph(Format(div.par(i).acu.Rw, "0.0"))
            ' An additional-layer cell is written only when that element has a layer description.
            ' Otherwise the layer and ΔRw cells stay blank.
            If Not String.IsNullOrEmpty(div.strAdd(i).descr) Then
                r(5).AddParagraph(div.strAdd(i).descr)
                r(6).AddParagraph(Format(div.strAdd(i).acu.DeltaRw, "0.0"))
            End If
        Next

        ' Joints start on a new page.
        sez.AddPageBreak()

        sez.AddParagraph().AddFormattedText("Giunti", TextFormat.Bold)
        tab = sez.AddTable()
        tab.Borders.Width = 1
        tab.Rows.VerticalAlignment = VerticalAlignment.Center
        tab.Format.Alignment = ParagraphAlignment.Center
        tab.AddColumn("1cm").Shading.Color = lightGray
        tab.AddColumn("1.5cm")
        tab.AddColumn("1.5cm")
        tab.AddColumn("7cm").Format.Alignment = ParagraphAlignment.Left
        tab.AddColumn("2cm")
        tab.AddColumn("2cm")
        tab.AddColumn("2cm")

        r = tab.AddRow()
        r.Shading.Color = lightGray
        r.Format.Alignment = ParagraphAlignment.Center
        r(1).AddParagraph("Lato")
        r(3).AddParagraph("Tipo di collegamento")
        r(4).AddParagraph("Lunghezza [m]")
        r(5).AddParagraph("Rigidità dinamica [MN/m³]")
        r(6).AddParagraph("Carico sul materiale resiliente [kN/m²]")

        ' Each of the four joints links flanking element i with element i+4. For example, i = 2
        ' gives the label "2-6" and the side picture "lato2" plus the suffix.
        For i = 1 To 4
            r = tab.AddRow()
            r(0).AddParagraph(i.ToString & "-" & (i + 4).ToString)
            img = My.Application.Info.DirectoryPath & "\IMG\lati\lato" & i & suffissoImmagine
            With r(1).AddParagraph()
                .AddImage(img)
                .Format.Alignment = ParagraphAlignment.Center
            End With

            Try
                If div.giunto(i).Tipo = 100 Then  'giunto personalizzato
                    ' For custom joints, the picture path is built from the ID and company of the
                    ' `giunti` record whose text matches the joint description. A null description
                    ' is sent as an empty string. If several records match, the last one read
                    ' decides the path.
                    Using cmd As New SQLiteCommand("SELECT ID,azienda FROM giunti WHERE testo = @testo", ZenvozoIO.connUte)
                    cmd.Parameters.AddWithValue("@testo", If(div.giunto(i).Descr, String.Empty))
                    Using readerGiunto As SQLiteDataReader = cmd.ExecuteReader
                    Dim id As Integer
                    Dim az As String
                    While readerGiunto.Read

                        id = CInt(readerGiunto("ID"))
                        az = readerGiunto("azienda").ToString()
                        img = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Software Fonoris\ECHO\GIUNTI\" & az & "\" & id.ToString & ".jpg"
                    End While
                    readerGiunto.Close()
                    End Using
                    End Using
                Else
                    ' Built-in joint types take their picture from "giunto_tipo_<Tipo>.png".
                    img = My.Application.Info.DirectoryPath & "\IMG\giunti\giunto_tipo_" & div.giunto(i).Tipo & ".png"
                End If
            Catch ex As Exception
                ' If the lookup or path building throws, the string form of the "Image_error"
                ' resource is used as the picture path instead.
                img = My.Resources.ResourceManager.GetObject("Image_error").ToString
            End Try

            With r(2).AddParagraph()
                ' Joint pictures are fixed at 1.4 cm high, unlike the side pictures, which keep
                ' their natural size.
                .AddImage(img).Height = "1.4cm"
                .Format.Alignment = ParagraphAlignment.Center
            End With

            If div.giunto(i).Descr IsNot Nothing Then r(3).AddParagraph(div.giunto(i).Descr)

            r(4).AddParagraph(div.giunto(i).Lungh.ToString("0.0"))
            ' Dynamic stiffness and load are printed only for Tipo 5 to 12 inclusive. Tipo 4 or
            ' 13, for example, shows "-" in both columns.
            If div.giunto(i).Tipo > 4 And div.giunto(i).Tipo < 13 Then
                r(5).AddParagraph(div.giunto(i).S1.ToString())
                r(6).AddParagraph(div.giunto(i).Carico.ToString())
            Else
                r(5).AddParagraph("-")
                r(6).AddParagraph("-")
            End If
        Next i

        ' The lateral-transmission section, with its summary table and per-item detail tables, is
        ' written only when the partition has at least one entry.
        If div.trasmLat.Any Then

            sez.AddParagraph()
            sez.AddParagraph().AddFormattedText("Trasmissioni laterali aeree", TextFormat.Bold)
            tab = sez.AddTable()
            tab.Borders.Width = 1
            tab.Rows.VerticalAlignment = VerticalAlignment.Center
            tab.Format.Alignment = ParagraphAlignment.Center
            tab.AddColumn("1cm").Shading.Color = lightGray
            tab.AddColumn("1.5cm")
            tab.AddColumn("12.5cm").Format.Alignment = ParagraphAlignment.Left
            tab.AddColumn("2cm")

            r = tab.AddRow()
            r.Shading.Color = lightGray
            r.Format.Alignment = ParagraphAlignment.Center
            r(2).AddParagraph("Descrizione")
            r(3).AddParagraph("Dns [dB]")

            For Each t As ClsTrasmLat In div.trasmLat
                r = tab.AddRow()
                If t.tipo <> -1 Then
                    ' The last three characters of the type description are used both as the path
                    ' label and in the picture name "perc<label><suffix>". Items with `tipo` = -1
                    ' get no label or picture.
                    Dim perc As String = Strings.Right(t.TipoDescr(t.tipo), 3)
                    r(0).AddParagraph(perc)
                    img = My.Application.Info.DirectoryPath & "\IMG\percorsi\perc" & perc & suffissoImmagine
                    With r(1).AddParagraph()
                        .AddImage(img)
                        .Format.Alignment = ParagraphAlignment.Center
                    End With
                End If
                r(2).AddParagraph(t.Descr)
                r(3).AddParagraph(t.Dns.ToString("0.0"))
            Next

            ' A second pass writes one detail table per transmission. Only items whose `tipo` is
            ' not -1 add the hall data and the two composite-structure tables that follow.
            For Each t As ClsTrasmLat In div.trasmLat
                sez.AddParagraph()
                tab = sez.AddTable
                tab.Borders.Width = 1
                tab.Rows.VerticalAlignment = VerticalAlignment.Center
                tab.Format.Alignment = ParagraphAlignment.Center
                tab.AddColumn("8.5cm").Shading.Color = lightGray
                tab.Columns(0).Format.Alignment = ParagraphAlignment.Left
                tab.AddColumn("8.5cm").Format.Alignment = ParagraphAlignment.Center
                r = tab.AddRow()
                r(0).AddParagraph("Descrizione")
                r(1).AddParagraph(t.Descr)

                r = tab.AddRow()
                r(0).AddParagraph("Tipo")
                r(1).AddParagraph(t.TipoDescr(t.tipo))

                If t.tipo <> -1 Then
                    r = tab.AddRow()
                    r(0).AddParagraph("Area assorbimento equivalente atrio/corridoio [m²]")
                    r(1).AddParagraph(t.Ah.ToString("0.0"))

                    r = tab.AddRow()
                    r(0).AddParagraph("Correzione [dB]")
                    r(1).AddParagraph(t.Cd.ToString())

                    r = tab.AddRow()
                    r(0).AddParagraph("Porte perpendicolari e distanti meno di 1 m")
                    ' Any non-zero `BposPorte` is reported as "Sì".
                    If t.BposPorte <> 0 Then
                        r(1).AddParagraph("Sì")
                    Else
                        r(1).AddParagraph("No")
                    End If

                    'STRUTTURA EMITTENTE VERSO ATRIO
                    '==============================
                    sez.AddParagraph()
                    sez.AddParagraph().AddFormattedText("Struttura tra ambiente emittente e atrio/corridoio", TextFormat.Italic)
                    tab = sez.AddTable()
                    tab.Borders.Width = 1
                    tab.Rows.VerticalAlignment = VerticalAlignment.Center
                    tab.Format.Alignment = ParagraphAlignment.Center
                    tab.AddColumn("1cm").Shading.Color = lightGray
                    tab.AddColumn("7.5cm")
                    tab.AddColumn("8.5cm")

                    r = tab.AddRow()
                    r.Shading.Color = lightGray
                    r(1).AddParagraph("Rw [dB]")
                    r(2).AddParagraph("Area [m²]")

                    ' Each component of the emitting-side composite structure is listed with its
                    ' Rw and area. The combined Rw of the composite is then printed below as Rhs.
                    For j = 0 To t.ParCompS.Elem.Count - 1
                        r = tab.AddRow()
                        r(0).AddParagraph((j + 1).ToString)
                        r(1).AddParagraph(t.ParCompS(j).acu.Rw.ToString)
                        r(2).AddParagraph(t.ParCompS(j).Area.ToString)
                    Next

                    sez.AddParagraph().AddText("Rhs = " & t.ParCompS.acu.Rw.ToString("0.0") & " dB")

                    'STRUTTURA RICEVENTE VERSO ATRIO
                    '==============================
                    sez.AddParagraph()
                    sez.AddParagraph().AddFormattedText("Struttura tra ambiente ricevente e atrio/corridoio", TextFormat.Italic)
                    tab = sez.AddTable()
                    tab.Borders.Width = 1
                    tab.Rows.VerticalAlignment = VerticalAlignment.Center
                    tab.Format.Alignment = ParagraphAlignment.Center
                    tab.AddColumn("1cm").Shading.Color = lightGray
                    tab.AddColumn("7.5cm")
                    tab.AddColumn("8.5cm")

                    r = tab.AddRow()
                    r.Shading.Color = lightGray
                    r(1).AddParagraph("Rw [dB]")
                    r(2).AddParagraph("Area [m²]")

                    For j = 0 To t.ParCompR.Elem.Count - 1
                        r = sez.LastTable.AddRow()
                        r(0).AddParagraph((j + 1).ToString)
                        r(1).AddParagraph(t.ParCompR(j).acu.Rw.ToString)
                        r(2).AddParagraph(t.ParCompR(j).Area.ToString)
                    Next

                    sez.AddParagraph("Rhr = " & t.ParCompR.acu.Rw.ToString("0.0") & " dB")

                End If
            Next

        End If

        ' The Rij table starts on a new page.
        sez.AddPageBreak()

        sez.AddParagraph().AddFormattedText("Rij - Potere fonoisolante per trasmissione laterale relativo al percorso i-j", TextFormat.Bold)
        tab = sez.AddTable()
        tab.Borders.Width = 1
        tab.Rows.VerticalAlignment = VerticalAlignment.Center
        tab.Format.Alignment = ParagraphAlignment.Center
        tab.AddColumn("2cm").Shading.Color = lightGray
        tab.AddColumn("1.5cm")
        tab.AddColumn("12cm").Format.Alignment = ParagraphAlignment.Left
        tab.AddColumn("1.5cm")

        r = tab.AddRow()
        r.Shading.Color = lightGray
        r.Format.Alignment = ParagraphAlignment.Center

        r(0).AddParagraph("Percorso")
        r(2).AddParagraph("Tipo di collegamento")
        r(3).AddParagraph("Rij [dB]")

        ' There are 13 data rows in total. One row covers direct transmission S, then three groups
        ' of four follow: i-(i+4) from `div(i,1)`, i-S from `div(i,2)` and S-(i+4) from
        ' `div(i,3)`. Direct transmission uses `div(0,0)`.
        r = tab.AddRow()
        r(0).AddParagraph("S")
        img = My.Application.Info.DirectoryPath & "\IMG\percorsi\percS" & suffissoImmagine
        With r(1).AddParagraph()
            .AddImage(img)
            .Format.Alignment = ParagraphAlignment.Center
        End With

        r(2).AddParagraph("Trasmissione diretta")
        r(3).AddParagraph(div(0, 0).ToString("0.00"))
        For i = 1 To 4
            r = tab.AddRow()
            r(0).AddParagraph(i.ToString() & "-" & (i + 4).ToString)
            ' For i = 3 and suffix "g.png", this path ends in "perc3-7g.png".
            img = My.Application.Info.DirectoryPath & "\IMG\percorsi\perc" & i & "-" & (i + 4).ToString + suffissoImmagine
            With r(1).AddParagraph()
                .AddImage(img)
                .Format.Alignment = ParagraphAlignment.Center
            End With
            ' Every path through joint i repeats that joint's description as its connection type,
            ' in all three groups.
            If div.giunto(i).Descr IsNot Nothing Then r(2).AddParagraph(div.giunto(i).Descr)
            r(3).AddParagraph(div(i, 1).ToString("0.00"))
        Next

        For i = 1 To 4
            r = tab.AddRow()
            r(0).AddParagraph(i.ToString() & "-S")
            img = My.Application.Info.DirectoryPath & "\IMG\percorsi\perc" & i & "-S" + suffissoImmagine
            With r(1).AddParagraph()
                .AddImage(img)
                .Format.Alignment = ParagraphAlignment.Center
            End With
            If div.giunto(i).Descr IsNot Nothing Then r(2).AddParagraph(div.giunto(i).Descr)
            r(3).AddParagraph(div(i, 2).ToString("0.00"))
        Next

        For i = 1 To 4
            r = tab.AddRow()
            r(0).AddParagraph("S-" + (i + 4).ToString)
            img = My.Application.Info.DirectoryPath & "\IMG\percorsi\percS-" & (i + 4).ToString + suffissoImmagine
            With r(1).AddParagraph()
                .AddImage(img)
                .Format.Alignment = ParagraphAlignment.Center
            End With
            If div.giunto(i).Descr IsNot Nothing Then r(2).AddParagraph(div.giunto(i).Descr)
            r(3).AddParagraph(div(i, 3).ToString("0.00"))
        Next

        sez.AddParagraph()
        sez.AddParagraph().AddFormattedText("Risultati", "Heading4")
        tab = sez.AddTable()
        tab.Borders.Width = 1
        tab.Rows.VerticalAlignment = VerticalAlignment.Center
        tab.AddColumn("8.5cm").Shading.Color = lightGray
        tab.AddColumn("8.5cm").Format.Alignment = ParagraphAlignment.Center

        r = tab.AddRow()
        With r(0).AddParagraph("R'")
            .AddFormattedText("w ", fontSub)
            .AddText("[dB]")
        End With

        r(1).AddParagraph(Format(div.Indice, "0.0"))

        r = tab.AddRow()
        r(0).AddParagraph("Incertezza [dB]")
        r(1).AddParagraph(Format(div.URw, "0.00"))

        r = tab.AddRow()
        r(0).AddParagraph("Categoria dell'edificio")
        r(1).AddParagraph(SdestUso(div.DestUso))

        r = tab.AddRow()
        With r(0).AddParagraph("R'")
            .AddFormattedText("w ", fontSub)
            .AddText("minimo DPCM 5/12/1997 [dB]")
        End With

        r(1).AddParagraph(Format(div.IndiceRif, "0.0"))

        r = tab.AddRow()
        r(0).AddParagraph("Verifica limite")
        ' The tuple holds the symbol to print, its colour and its font.
        Dim res As Tuple(Of Char, System.Drawing.Color, System.Drawing.Font)
        ' The comparison is inclusive, so an index equal to the minimum gives the AboveLimit result.
        If div.Indice >= div.IndiceRif Then
            res = SetComparisonResult(ComparisonResult.AboveLimit)
        Else
            res = SetComparisonResult(ComparisonResult.BelowLimit)
        End If
        With r(1).AddParagraph()
            ' The System.Drawing colour is converted to a MigraDoc colour through its R, G and B
            ' values only, and the font is recreated from its original name.
            .AddFormattedText(CStr(res.Item1), New Font(res.Item3.OriginalFontName) With {.Color = Color.FromRgb(res.Item2.R, res.Item2.G, res.Item2.B)})
        End With

        ' The receiving-room volume and DnT,w are added when DestUso is 2, or when DestUso is
        ' above 3 and a positive volume is set. For example, DestUso 4 with Vol 0 omits both rows.
        If div.DestUso = 2 Or (div.DestUso > 3 AndAlso div.Vol > 0) Then
            r = tab.AddRow()
            r(0).AddParagraph("Volume del locale ricevente [m³]")
            r(1).AddParagraph(div.Vol.ToString)

            r = tab.AddRow()
            With r(0).AddParagraph("D")
                .AddFormattedText("nT,w ", fontSub)
                .AddText("[dB]")
            End With

            r(1).AddParagraph(Format(div.DnTw, "0.0"))
        End If

        ' The closing page break makes each partition written by this method occupy its own pages.
        sez.AddPageBreak()
    End Sub

    Private Sub BtnZoomPiu_Click(sender As Object, e As EventArgs) Handles btnZoomPiu.Click
        ' The "plus" zoom button switches the preview to best-fit zoom.
        view.Zoom = MigraDoc.Rendering.Forms.Zoom.BestFit
    End Sub

    Private Sub BtnZoomMeno_Click(sender As Object, e As EventArgs) Handles btnZoomMeno.Click
        ' The "minus" zoom button switches the preview to full-page zoom.
        view.Zoom = MigraDoc.Rendering.Forms.Zoom.FullPage
    End Sub

End Class
