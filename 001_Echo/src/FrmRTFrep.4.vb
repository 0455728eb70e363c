' Builds the acoustic calculation report with MigraDoc and drives its preview form. The writer
' methods take a Section and add headings and tables filled from the Prog.calcoli collections:
' collection 9 feeds the reverberation, STI and C50 tables, and other indexes feed the requirement
' tables. DefinisciStili sets margins and heading styles on a Document, and DefinisciPieDiPagina
' copies one footer table into every section. The export buttons render view.Document to an RTF or
' PDF file and open it. The navigation buttons and the page box keep view.Page and txtPag in step.
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.RtfRendering
Imports MigraDoc.Rendering
Imports MigraDoc.DocumentObjectModel.Tables
Imports MigraDoc.Rendering.Forms
Imports it.zenvozo.base

Partial Public Class FrmRTFrep
    Inherits Form

    ''' <summary>
    ''' Writes four tables in a row, each looping over Prog.calcoli(9) as ClsAssorb items, so every
    ''' table lists the same rooms in the same order and numbering. The section ends with a page
    ''' break.
    ''' </summary>
    Private Sub ScriviRiverberazione(sec As Section)
        Dim par As Paragraph
        Dim tbl As Table
        Dim row As Row
        Dim amb As ClsAssorb
        Dim cont As Integer


        sec.AddParagraph("CALCOLO DELLE CARATTERISTICHE ACUSTICHE INTERNE", "Heading2")
        sec.AddParagraph("T, C50, STI – Caratteristiche acustiche interne", "Heading3")

        '***** Tabella di DPCM
        sec.AddParagraph("T - Tempo di riverberazione - DPCM 5/12/97", "Heading4")
        tbl = sec.AddTable()

        tbl.Borders.Width = 1
        tbl.Rows.VerticalAlignment = VerticalAlignment.Center
        tbl.Format.Alignment = ParagraphAlignment.Center

        ' Column 0 is a narrow gray counter column. Its header cell is left empty and each data
        ' row puts the running count 1, 2, 3... there.
        tbl.AddColumn("0.5cm").Shading.Color = lightGray
        tbl.AddColumn("3cm")
        tbl.AddColumn("1.5cm")
        tbl.AddColumn("6cm")
        tbl.AddColumn("6cm")

        row = tbl.AddRow()
        row.Shading.Color = lightGray
        row.Cells.Item(1).AddParagraph("Ambienti")
        row.Cells.Item(2).AddParagraph("Volume [m³]")
        row.Cells.Item(3).AddParagraph("T medio (250Hz - 2000Hz)" & vbCrLf &
                                       "[s]")
        row.Cells.Item(4).AddParagraph("T massimo" & vbCrLf &
                                       "[s]")

        ' The counter restarts at 0 before each table, so each table numbers its rows from 1.
        cont = 0
        For Each amb In Prog.calcoli(9)
            cont += 1
            'Dati
            row = tbl.AddRow
            row.Cells.Item(0).AddParagraph(cont.ToString())
            row.Cells.Item(1).AddParagraph(amb.descr).Format.Alignment = ParagraphAlignment.Left
            row.Cells.Item(2).AddParagraph(amb.VolL.ToString)
            row.Cells.Item(3).AddParagraph(amb.Indice.ToString("0.00"))
            row.Cells.Item(4).AddParagraph(amb.IndiceRif.ToString("0.00"))
        Next
        ' An empty paragraph separates this table from the next heading.
        sec.AddParagraph()

        '***** Tabella calcolo tempo medio da T ottimale 
        sec.AddParagraph.AddFormattedText("T - Tempo di riverberazione ottimale - UNI 11367", "Heading4")
        tbl = sec.AddTable()

        tbl.Borders.Width = 1
        tbl.Rows.VerticalAlignment = VerticalAlignment.Center
        tbl.Format.Alignment = ParagraphAlignment.Center

        tbl.AddColumn("0.5cm").Shading.Color = lightGray
        tbl.AddColumn("3cm")   'Ambiente
        ' Two fixed columns plus nine 1.5cm columns give eleven columns, indexes 0 to 10: 0
        ' counter, 1 room, 2 volume, 3-8 the six bands, 9 optimal T, 10 max T.
        For cont = 0 To 8
            tbl.AddColumn("1.5cm")
        Next

        row = tbl.AddRow()
        row.Shading.Color = lightGray
        row.Cells.Item(1).AddParagraph("Ambienti")
        row.Cells.Item(2).AddParagraph("Volume [m³]")
        ' MergeRight = 5 spans cell 3 over cells 3 to 8, so "T [s]" heads all six band columns.
        row.Cells.Item(3).MergeRight = 5
        row.Cells.Item(3).AddParagraph("T [s]")
        row.Cells.Item(9).AddParagraph("T ottimale [s]")
        row.Cells.Item(10).AddParagraph("T max [s]")
        row = tbl.AddRow()
        row.Shading.Color = lightGray
        ' Every column outside the band range (0, 1, 2, 9, 10) merges down one row, so its caption
        ' spans both header rows. Only columns 3-8 show the second header row with the
        ' frequencies.
        For cont = 0 To tbl.Columns.Count - 1
            If cont < 3 Or cont > 8 Then
                tbl.Item(0, cont).MergeDown = 1
            End If
        Next
        row.Cells.Item(3).AddParagraph("125Hz")
        row.Cells.Item(4).AddParagraph("250Hz")
        row.Cells.Item(5).AddParagraph("500Hz")
        row.Cells.Item(6).AddParagraph("1kHz")
        row.Cells.Item(7).AddParagraph("2kHz")
        row.Cells.Item(8).AddParagraph("4kHz")

        cont = 0
        For Each amb In Prog.calcoli(9)
            cont += 1
            'Dati
            row = tbl.AddRow
            row.Cells.Item(0).AddParagraph(cont.ToString())
            row.Cells.Item(1).AddParagraph(amb.descr).Format.Alignment = ParagraphAlignment.Left
            row.Cells.Item(2).AddParagraph(amb.VolL.ToString)
            ' Triv(0) to Triv(5) fill cells 3 to 8 in the band order of the header, 125Hz to 4kHz.
            For k = 0 To 5
                row.Cells.Item(k + 3).AddParagraph(amb.Triv(k).ToString("0.00"))
            Next
            row.Cells.Item(9).AddParagraph(amb.Tott.ToString("0.00"))
            row.Cells.Item(10).AddParagraph(amb.Tmax.ToString("0.00"))
        Next
        sec.AddParagraph()

        ' ****** Tabella intervallo di conformità
        sec.AddParagraph.AddFormattedText("T - Tempo di riverberazione - intervallo di conformità - UNI 11532", "Heading4")
        tbl = sec.AddTable()

        tbl.Borders.Width = 1
        tbl.Rows.VerticalAlignment = VerticalAlignment.Center
        tbl.Format.Alignment = ParagraphAlignment.Center

        tbl.AddColumn("0.5cm").Shading.Color = lightGray
        tbl.AddColumn("3cm")   'Ambiente
        tbl.AddColumn("1.5cm")   'Volume
        ' Three fixed columns plus six 2cm band columns give nine columns, indexes 0 to 8.
        For cont = 0 To 5
            tbl.AddColumn("2cm")
        Next

        row = tbl.AddRow()
        row.Shading.Color = lightGray
        row.Cells.Item(1).AddParagraph("Ambienti")
        row.Cells.Item(2).AddParagraph("Volume [m³]")
        row.Cells.Item(3).MergeRight = 5
        row.Cells.Item(3).AddParagraph("T [s]")
        row = tbl.AddRow()
        row.Shading.Color = lightGray
        ' Only columns 0 to 2 merge down, because this table has no columns after the bands.
        For cont = 0 To 2
            tbl.Item(0, cont).MergeDown = 1
        Next
        row.Cells.Item(3).AddParagraph("125Hz")
        row.Cells.Item(4).AddParagraph("250Hz")
        row.Cells.Item(5).AddParagraph("500Hz")
        row.Cells.Item(6).AddParagraph("1kHz")
        row.Cells.Item(7).AddParagraph("2kHz")
        row.Cells.Item(8).AddParagraph("4kHz")

        cont = 0
        For Each amb In Prog.calcoli(9)
            cont += 1
            'Dati
            row = tbl.AddRow
            ' Each room takes two rows. The data row comes first and the conformity-range row is
            ' added right after it, before either is filled, so the pair stays adjacent in the
            ' table.
            Dim row1 As Row = tbl.AddRow
            ' In the range row, cells 0 to 2 merge into one gray caption cell, leaving cells 3 to
            ' 8 for the ranges under the matching bands.
            row1.Cells.Item(0).MergeRight = 2
            row1.Shading.Color = lightGray
            row1.Cells.Item(0).AddParagraph("Intervallo di conformità [s]")
            row.Cells.Item(0).AddParagraph(cont.ToString())
            row.Cells.Item(1).AddParagraph(amb.descr).Format.Alignment = ParagraphAlignment.Left
            row.Cells.Item(2).AddParagraph(amb.VolL.ToString)
            For k = 0 To 5
                row.Cells.Item(k + 3).AddParagraph(amb.Triv(k).ToString("0.00"))
                ' The range arrays are read one position later than Triv: band k uses TminCam(k +
                ' 1) and TmaxCam(k + 1). For example, the 125Hz cell (k = 0) shows TminCam(1) -
                ' TmaxCam(1) as "0.00 - 0.00".
                row1.Cells.Item(k + 3).AddParagraph(amb.TminCam(k + 1).ToString("0.00") & " - " & amb.TmaxCam(k + 1).ToString("0.00"))
            Next
        Next
        sec.AddParagraph()

        ' ****** Tabella STI e C50
        sec.AddParagraph.AddFormattedText("STI, C50 - Indice di trasmissione del parlato e Chiarezza - UNI 11532", "Heading4")
        tbl = sec.AddTable()

        tbl.Borders.Width = 1
        tbl.Rows.VerticalAlignment = VerticalAlignment.Center
        tbl.Format.Alignment = ParagraphAlignment.Center

        tbl.AddColumn("0.5cm").Shading.Color = lightGray
        tbl.AddColumn("3cm")   'Ambiente
        tbl.AddColumn("1.5cm")   'Volume
        For cont = 0 To 3
            tbl.AddColumn("3cm")
        Next

        row = tbl.AddRow()
        row.Shading.Color = lightGray
        row.Cells.Item(1).AddParagraph("Ambienti")
        row.Cells.Item(2).AddParagraph("Volume [m³]")
        row.Cells.Item(3).AddParagraph("STI")
        row.Cells.Item(4).AddParagraph("STI minimo")
        row.Cells.Item(5).AddParagraph("C50 medio")
        row.Cells.Item(6).AddParagraph("C50 minimo")

        cont = 0
        For Each amb In Prog.calcoli(9)
            cont += 1
            'Dati
            row = tbl.AddRow
            row.Cells.Item(0).AddParagraph(cont.ToString())
            row.Cells.Item(1).AddParagraph(amb.descr).Format.Alignment = ParagraphAlignment.Left
            row.Cells.Item(2).AddParagraph(amb.VolL.ToString)
            ' STI values are shown with two decimals and the mean C50 with one. The minimum C50
            ' uses default ToString formatting.
            row.Cells.Item(3).AddParagraph(amb.STI.STI.ToString("0.00"))
            row.Cells.Item(4).AddParagraph(amb.STI.STImin.ToString("0.00"))
            row.Cells.Item(5).AddParagraph(amb.STI.C50medio.ToString("0.0"))
            row.Cells.Item(6).AddParagraph(amb.STI.C50min.ToString)
        Next
        ' A page break closes the reverberation part, so the next content starts on a new page.
        sec.AddPageBreak()

    End Sub
    ''' <summary>
    ''' Writes one requirement table for collection Index. The Select Case chooses the row caption
    ''' and the index symbol, with the subscript part in a subscripted Arial font. Index 9 uses
    ''' seconds and every other index uses dB. Index 10 gets no Heading3, so its table follows the
    ''' previous heading directly.
    ''' </summary>
    Private Sub ScriviReq(sec As Section, Index As Integer)
        Dim par As Paragraph = New Paragraph
        Dim par1 As Paragraph = New Paragraph
        Dim tbl As Table
        Dim row As Row
        Dim testo As String = ""
        Dim font As Font = New Font("Arial")
        Dim cont As Integer

        ' This font is passed only to the subscript parts of the symbol. The base letters use the
        ' paragraph's own formatting.
        font.Subscript = True  'Imposta il font a pedice
        With par1
            Select Case Index
                Case 1
                    testo = "Facciate"
                    .AddFormattedText("D").AddFormattedText("2m,nT,w", font)
                Case 10
                    testo = "Facciate di ambienti d'angolo"
                    .AddFormattedText("D").AddFormattedText("2m,nT,w", font)
                Case 0, 2
                    testo = "Divisori"
                    .AddFormattedText("R'").AddFormattedText("w", font)
                Case 6, 8
                    testo = "Divisori"
                    .AddFormattedText("D").AddFormattedText("nT,w", font)
                Case 3, 7
                    testo = "Solai"
                    .AddFormattedText("L'").AddFormattedText("nw", font)
                Case 4
                    testo = "Impianti"
                    .AddFormattedText("L")
                    ' For the impianti indexes (4 and 5), the subscript depends on the reference
                    ' standard: ic/id when Bclass is UNI, otherwise Aeq/ASmax.
                    If Prog.Bclass = ClsProgetto.RifNormativo.UNI Then
                        .AddFormattedText("ic", font)
                    Else
                        .AddFormattedText("Aeq", font)
                    End If
                Case 5
                    testo = "Impianti"
                    .AddFormattedText("L")
                    If Prog.Bclass = ClsProgetto.RifNormativo.UNI Then
                        .AddFormattedText("id", font)
                    Else
                        .AddFormattedText("ASmax", font)
                    End If
                Case 9
                    testo = "Ambienti"
                    .AddFormattedText("T")
            End Select
        End With

        'Scrivo il paragrafo
        If Index <> 10 Then
            ' The heading is built on a clone, so par1 keeps only the symbol for the table header.
            ' Without the clone, the " - name" text would also appear in the table.
            par = par1.Clone
            par.AddText(" - " & NomeIndice(Index))
            par.Style = "Heading3"
            ' A second clone goes into the section, so the paragraph object added there is not
            ' par.
            sec.Add(par.Clone)
        End If

        'Scrivo la tabella
        tbl = sec.AddTable()

        tbl.Borders.Width = 1
        tbl.Rows.VerticalAlignment = VerticalAlignment.Center
        tbl.Format.Alignment = ParagraphAlignment.Center

        tbl.AddColumn("1cm").Shading.Color = lightGray
        ' The description column is left-aligned. Counter and value columns inherit the table's
        ' center alignment.
        tbl.AddColumn("11cm").Format.Alignment = ParagraphAlignment.Left
        tbl.AddColumn("5cm")

        row = tbl.AddRow()
        row.Shading.Color = lightGray
        row.Cells.Item(1).AddParagraph(testo).Format.Alignment = ParagraphAlignment.Center
        If Index = 9 Then
            ' The unit is appended to par1 only after the heading clone was taken, so the heading
            ' shows no unit.
            par1.AddText(" [s]")
        Else
            par1.AddText(" [dB]")
        End If
        row.Cells.Item(2).Add(par1)

        cont = 0
        ' The validation check comes first. In VALIDAZIONE mode every Index is listed as
        ' ClsCampione items with their Xh value, whatever the index is. The type-specific branches
        ' below apply only in other calculation types.
        If Prog.TipoCalc = ClsProgetto.TipoCalcolo.VALIDAZIONE Then  'Label indice campione
            'Scrivo i dati
            For Each camp As ClsCampione In Prog.calcoli(Index)
                cont += 1
                row = tbl.AddRow
                row.Cells.Item(0).AddParagraph(cont.ToString())
                With camp
                    row.Cells.Item(1).AddParagraph(.descr)
                    ' Values are written with one decimal, for example 52.34 becomes "52.3".
                    row.Cells.Item(2).AddParagraph(Format(.Xh, "0.0"))
                End With
            Next
        ElseIf Index = 10 Then  'Facciate di ambienti d'angolo
            'Scrivo i dati
            For Each FacAngolo As ClsFaccAngolo In Prog.calcoli(Index)
                cont += 1
                row = tbl.AddRow
                row.Cells.Item(0).AddParagraph(cont.ToString())
                With FacAngolo
                    row.Cells.Item(1).AddParagraph(.descr)
                    row.Cells.Item(2).AddParagraph(Format(.D2mnTw, "0.0"))
                End With
            Next
        ElseIf Index = 4 Or Index = 5 Then
            'Scrivo i dati
            For Each imp As ClsImpianto In Prog.calcoli(Index)
                cont += 1
                row = tbl.AddRow
                row.Cells.Item(0).AddParagraph(cont.ToString())
                With imp
                    row.Cells.Item(1).AddParagraph(.descr)
                    row.Cells.Item(2).AddParagraph(Format(.Li, "0.0"))
                End With
            Next
        Else
            ' All remaining indexes are treated as ClsRap items and show their Indice value.
            For Each rap As ClsRap In Prog.calcoli(Index)
                cont += 1
                row = tbl.AddRow
                row.Cells.Item(0).AddParagraph(cont.ToString())
                With rap
                    row.Cells.Item(1).AddParagraph(.descr)
                    row.Cells.Item(2).AddParagraph(Format(.Indice, "0.0"))
                End With
            Next
        End If
        sec.AddParagraph()

    End Sub

    ''' <summary>
    ''' Builds one two-column footer table: the left cell holds the program version from the
    ''' application's major, minor and build numbers, and the right cell holds the page-number
    ''' field, right-aligned. The two 8.5cm columns give a 17cm row.
    ''' </summary>
    Private Sub DefinisciPieDiPagina(doc As Document)
        Dim par As Paragraph = New Paragraph
        Dim tbl1 As Table = New Table

        par.AddPageField()
        For cont = 1 To 2
            tbl1.AddColumn("8.5cm")
        Next
        Dim row1 As Row = tbl1.AddRow
        With row1.Cells.Item(1)
            .Format.Alignment = ParagraphAlignment.Right
            .Add(par)
        End With

        row1.Item(0).AddParagraph("Calcoli eseguiti con il software ECHO " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build)

        ' The sections loop runs over doc.Sections, so it covers only sections that exist when
        ' this runs. Sections added later get no footer.
        For Each sec As Section In doc.Sections
            ' With odd/even headers and footers on, the Primary footer serves odd pages and
            ' EvenPage serves even pages. Both receive the same table so every page shows it.
            sec.PageSetup.OddAndEvenPagesHeaderFooter = True

            ' Piè di pagina
            sec.Footers.Primary.Format.Alignment = ParagraphAlignment.Center
            ' Each footer gets its own clone, so the single tbl1 object is never placed in more
            ' than one footer.
            sec.Footers.Primary.Add(tbl1.Clone)

            sec.Footers.EvenPage.Add(tbl1.Clone)
        Next
    End Sub

    ''' <summary>
    ''' Sets page margins and the Normal and Heading1 to Heading4 styles, all in Arial. Headings run
    ''' 14, 13, 12, 11 pt bold, with only Heading1 centered.
    ''' </summary>
    Private Sub DefinisciStili(doc As Document)
        'Creo gli stili generali del documento

        ' Specifica il margine predefinito nel documento - Layout
        doc.DefaultPageSetup.TopMargin = "2.5cm"
        doc.DefaultPageSetup.BottomMargin = "2cm"
        doc.DefaultPageSetup.RightMargin = "2cm"
        doc.DefaultPageSetup.LeftMargin = "2cm"

        'Imposto lo stile standard normale in questo dcumento
        Dim Normal As Style = doc.Styles("Normal")
        Normal.Font.Name = "Arial"
        Normal.Font.Size = 10
        Normal.Font.Color = Colors.Black
        Normal.ParagraphFormat.Alignment = ParagraphAlignment.Justify
        ' Normal is explicitly non-subscript. Subscript appears only where ScriviReq passes its
        ' own subscripted font.
        Normal.Font.Subscript = False
        Normal.ParagraphFormat.LineSpacingRule = LineSpacingRule.Single

        ' Intestazione 1
        Dim Heading As Style = doc.Styles("Heading1")
        Heading.Font.Name = "Arial"
        Heading.Font.Size = 14
        Heading.Font.Bold = True
        Heading.ParagraphFormat.Alignment = ParagraphAlignment.Center
        Heading.ParagraphFormat.SpaceAfter = 6
        Heading.ParagraphFormat.SpaceBefore = 6

        ' Intestazione 2
        Dim h2 As Style = doc.Styles("Heading2")
        h2.Font.Name = "Arial"
        h2.Font.Size = 13
        h2.Font.Bold = True
        h2.ParagraphFormat.Alignment = ParagraphAlignment.Justify

        ' Intestazione 3
        Dim h3 As Style = doc.Styles("Heading3")
        h3.Font.Name = "Arial"
        h3.Font.Size = 12
        h3.Font.Bold = True
        h3.ParagraphFormat.Alignment = ParagraphAlignment.Justify

        ' Intestazione 4
        Dim h4 As Style = doc.Styles("Heading4")
        h4.Font.Name = "Arial"
        h4.Font.Size = 11
        h4.Font.Bold = True
        h4.ParagraphFormat.Alignment = ParagraphAlignment.Justify

        'Modifico il piè di pagina
        doc.Styles("Footer").ParagraphFormat.AddTabStop("8cm", TabAlignment.Center)
    End Sub

    ''' <summary>
    ''' The dialog result is not read. A cancelled dialog leaves FileName empty, and the empty check
    ''' below is what stops the export.
    ''' </summary>
    Private Sub BtnRTF_Click(sender As Object, e As EventArgs) Handles btnRTF.Click
        'Tasto per stampare RTF

        Dim openFileDialog1 As SaveFileDialog = New SaveFileDialog()
        Dim str As String

        With openFileDialog1
            .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            .Filter = "File Word (*.rtf)|*.rtf"
        End With

        ' Mostra il dialog sul desktop.
        openFileDialog1.ShowDialog(Me)

        ' Imposta il nomefile
        str = openFileDialog1.FileName

        ' Se il file non ha nome esci
        If String.IsNullOrEmpty(str) = True Then
            Return
        End If

        Dim renderer As RtfDocumentRenderer = New RtfDocumentRenderer()
        ' Renders the document currently in the preview control. The third argument is the
        ' renderer's working directory, passed empty.
        renderer.Render(view.Document, str, "")
        ' Process.Start on the file path opens it with the application associated with .rtf on the
        ' system.
        Process.Start(str)  'Visualizza il file appena creato
    End Sub

    Private Sub BtnPDF_Click(sender As Object, e As EventArgs) Handles btnPDF.Click
        'Tasto per stampare PDF

        Dim openFileDialog1 As SaveFileDialog = New SaveFileDialog()
        Dim str As String

        With openFileDialog1
            .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            .Filter = "File Word (*.pdf)|*.pdf"
        End With

        ' Mostra il dialog sul desktop.
        openFileDialog1.ShowDialog(Me)

        ' Imposta il nomefile
        str = openFileDialog1.FileName

        ' Se il file non ha nome esci
        If String.IsNullOrEmpty(str) = True Then
            Return
        End If

        ' The constructor flag is MigraDoc's Unicode option, here off. The document must be
        ' rendered before PdfDocument holds content to save.
        Dim renderer As PdfDocumentRenderer = New PdfDocumentRenderer(False)
        renderer.Document = view.Document
        renderer.RenderDocument()
        renderer.PdfDocument.Save(str)
        Process.Start(str)  'Visualizza il file appena creato
    End Sub

    ''' <summary>
    ''' Each navigation button moves the preview and then copies view.Page into the page box. That
    ''' assignment raises TxtPag_TextChanged, which sets view.Page again to the same value.
    ''' </summary>
    Private Sub BtnFirst_Click(sender As Object, e As EventArgs) Handles btnFirst.Click
        view.FirstPage()
        txtPag.Text = view.Page.ToString
    End Sub

    Private Sub BtnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click
        view.PrevPage()
        txtPag.Text = view.Page.ToString
    End Sub

    Private Sub BtnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        view.NextPage()
        txtPag.Text = view.Page.ToString
    End Sub

    Private Sub BtnLast_Click(sender As Object, e As EventArgs) Handles btnLast.Click
        view.LastPage()
        txtPag.Text = view.Page.ToString
    End Sub

    Private Sub TxtPag_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPag.KeyPress
        ' Each typed character is replaced by whatever ZenvozoUtil.Interi returns for it.
        e.KeyChar = ZenvozoUtil.Interi(e.KeyChar)
    End Sub

    ''' <summary>
    ''' Clamps the typed page to the range 1..view.PageCount and then moves the preview. An empty
    ''' box is ignored so the user can clear it while typing.
    ''' </summary>
    Private Sub TxtPag_TextChanged(sender As Object, e As EventArgs) Handles txtPag.TextChanged
        If String.IsNullOrEmpty(txtPag.Text) Then
            Return
        End If
        If CInt(txtPag.Text) < 1 Then
            ' Writing txtPag.Text re-enters this handler with the clamped value. For example, with
            ' 5 pages and "9" typed, the box becomes "5", the nested call sets Page 5, and the
            ' outer call then sets Page 5 again.
            txtPag.Text = "1"
        End If
        If CInt(txtPag.Text) > view.PageCount Then
            txtPag.Text = view.PageCount.ToString
        End If
        view.Page = CInt(txtPag.Text)
    End Sub

    Private Sub BntChiudi_Click(sender As Object, e As EventArgs) Handles btnChiudi.Click
        Close()
        Dispose()
        ' After the form is closed and disposed, the selection of the first TreeView in the main
        ' form's left panel is cleared.
        FrmMainEcho.PnlLeft.Controls.OfType(Of TreeView).First.SelectedNode = Nothing
    End Sub

    ''' <summary>
    ''' Builds a fresh one-section document for a single ClsCampione. It calls ImpostaDoc on the
    ''' empty document, adds one section, writes the sample into it with ScriviCamp, and passes the
    ''' document to MostraDoc, in that order.
    ''' </summary>
    Public Sub CreaDocCamp(ByRef camp As ClsCampione)

        Dim doc As Document = New Document()
        ImpostaDoc(doc)

        'Aggiungo una nuova sezione
        Dim sec As Section
        sec = doc.AddSection()

        ScriviCamp(sec, camp)
        MostraDoc(doc)
    End Sub

End Class
