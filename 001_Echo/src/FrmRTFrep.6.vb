' Builds, inside a MigraDoc section, the report chapter for one irregular-absorption calculation
' held in a ClsAssorb. ScriviIrreg appends its parts in a fixed order: room geometry with a
' sketch, a table of surfaces and objects with per-band dispersion coefficients, computed results
' with a chart and tables, a comparison against reference times, and the measured reverberation
' time with its own chart and legend. Charts are saved as PNG files in the temp folder and
' referenced by path from the document, so those files must still exist when the document is
' rendered. The band labels built for the surface table head every later frequency table.
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Styles
Imports MigraDoc.Rendering
Imports MigraDoc.RtfRendering
Imports MigraDoc.DocumentObjectModel.Tables
Imports System.IO
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports System.Windows
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Windows.Forms.DataVisualization.Charting
Imports MigraDoc.DocumentObjectModel.Shapes.Charts
Partial Public Class FrmRTFrep
    Inherits System.Windows.Forms.Form

    Private Sub ScriviIrreg(ByRef sez As Section, ByRef ass As ClsAssorb, NrCalc As Integer)
        Dim tab1 As Table
        Dim trow As Row
        ' The Symbol font makes the "d" written in the surface labels print as its Greek
        ' counterpart, while the coordinate text after it switches back to the "Normal" style.
        Dim MyFont As New MigraDoc.DocumentObjectModel.Font("Symbol")
        Dim cc As String()
        Dim img As MigraDoc.DocumentObjectModel.Shapes.Image
        Dim i As Integer, k As Integer, j As Integer
        sez.AddPageBreak()
        sez.AddParagraph().AddFormattedText("Distribuzione irregolare dell'assorbimento", "Heading4")
        sez.AddParagraph()
        sez.AddParagraph().AddFormattedText("Dati geometrici", TextFormat.Bold)
        tab1 = sez.AddTable()
        With tab1
            .Rows.VerticalAlignment = VerticalAlignment.Center
            .AddColumn("10cm")
            .AddColumn("5cm")
            trow = .AddRow
            ' MergeDown = 3 makes the sketch cell span four rows: this one plus the three added
            ' below. The empty row added last exists only so that the merge has a fourth row to
            ' cover.
            trow(0).MergeDown = 3
            With trow(0).AddParagraph()
                .Format.Alignment = ParagraphAlignment.Center
                With .AddImage(My.Application.Info.DirectoryPath & "\Resources\AmbIrreg.png")
                    .Width = "6.2cm"
                    .Height = "3.7cm"
                End With
            End With
            trow(1).AddParagraph("L [m] = " & ass.L.ToString("0.0"))
            trow = .AddRow
            trow(1).AddParagraph("B [m] = " & ass.B.ToString("0.0"))
            trow = .AddRow
            trow(1).AddParagraph("H [m] = " & ass.H.ToString("0.0"))
            trow = .AddRow
        End With
        sez.AddParagraph()
        sez.AddParagraph().AddFormattedText("Distribuzione di superfici e oggetti, coefficienti di dispersione delle superfici", TextFormat.Bold)
        tab1 = sez.AddTable()
        With tab1
            .Borders.Width = 1
            .Rows.VerticalAlignment = VerticalAlignment.Center
            .Format.Alignment = ParagraphAlignment.Center
            .AddColumn("2cm").Shading.Color = lightGray
            .AddColumn("4.5cm")
            ' There are seven narrow columns, one for "Area / Nr" and six for the frequency bands.
            ' This gives nine columns in all, so the band cells are indices 3 to 8, which the
            ' merge loops below rely on.
            For kk As Integer = 1 To 7
                .AddColumn("1.5cm")
            Next
            trow = .AddRow
            trow.Shading.Color = lightGray
            trow(0).AddParagraph("Superficie")
            trow(1).AddParagraph("Descrizione")
            trow(2).AddParagraph("Area / Nr")
            ' cc is assigned only here but is read again as the header of the three later
            ' frequency tables, so its six entries must stay in step with the six values per band
            ' in every ass array.
            cc = {"125Hz", "250Hz", "500Hz", "1kHz", "2kHz", "4kHz"}
            For k = 0 To cc.Count - 1
                trow(k + 3).AddParagraph(cc(k))
            Next
            ' i counts the elements written for the current surface. j is the index of that
            ' surface's first row, starting at 1 because row 0 is the header.
            i = 0
            j = 1
            Dim h As ClsElemAssorb
            For kk As Integer = 1 To 6
                trow = .AddRow
                Select Case kk
                    Case 1
                        trow(0).AddParagraph().AddFormattedText("d ", MyFont).AddFormattedText("x=0", "Normal")
                    Case 2
                        trow(0).AddParagraph().AddFormattedText("d ", MyFont).AddFormattedText("x=L", "Normal")
                    Case 3
                        trow(0).AddParagraph().AddFormattedText("d ", MyFont).AddFormattedText("y=0", "Normal")
                    Case 4
                        trow(0).AddParagraph().AddFormattedText("d ", MyFont).AddFormattedText("y=B", "Normal")
                    Case 5
                        trow(0).AddParagraph().AddFormattedText("d ", MyFont).AddFormattedText("z=0", "Normal")
                    Case 6
                        trow(0).AddParagraph().AddFormattedText("d ", MyFont).AddFormattedText("z=H", "Normal")
                End Select
                ' The first matching element fills the row that already carries the surface label,
                ' and each further match adds a row. The dispersion coefficients are written only
                ' on the first row, because that row is later merged down over the others.
                For Each h In ass.ElemAss
                    If h.supAss = kk Then
                        If i > 0 Then
                            trow = .AddRow
                        End If
                        trow(1).AddParagraph(h.descr).Format.Alignment = ParagraphAlignment.Left
                        ' Elements with Tipo = 1 are reported by count (Nr); any other Tipo is
                        ' reported by area.
                        If h.Tipo = 1 Then
                            trow(2).AddParagraph(h.Nr.ToString)
                        Else
                            trow(2).AddParagraph(h.Area.ToString)
                        End If
                        If i = 0 Then
                            For k = 0 To 5
                                trow(k + 3).AddParagraph(ass.Delta(kk - 1, k).ToString)
                            Next
                        End If
                        i = i + 1
                    End If
                Next
                ' With several elements, the label cell and the six coefficient cells of the
                ' group's first row are merged over the group. For example, three elements on
                ' surface 1 use rows 1 to 3, so Rows(1) gets MergeDown = 2.
                If i > 1 Then
                    trow = .Rows(j)
                    trow(0).MergeDown = i - 1
                    For k = 3 To 8
                        trow(k).MergeDown = i - 1
                    Next
                End If
                ' A surface with no elements still uses its label row, hence Max(i, 1). For
                ' example, after a 3-row surface 1 and an empty surface 2, j goes from 1 to 4 and
                ' then to 5. That row shows the label alone, since the coefficients are written
                ' only when an element matches.
                j += Math.Max(i, 1)
                i = 0
            Next
            ' Elements with supAss = 0 are grouped under "Spazio centrale" the same way, but they
            ' have no dispersion coefficients. After the six surfaces, j already points at this
            ' row.
            trow = .AddRow
            trow(0).AddParagraph("Spazio centrale")
            For Each h In ass.ElemAss
                If h.supAss = 0 Then
                    If i > 0 Then
                        trow = .AddRow
                    End If
                    trow(1).AddParagraph(h.descr).Format.Alignment = ParagraphAlignment.Left
                    If h.Tipo = 1 Then
                        trow(2).AddParagraph(h.Nr.ToString)
                    Else
                        trow(2).AddParagraph(h.Area.ToString)
                    End If
                    i = i + 1
                End If
            Next
            If i > 1 Then
                trow = .Rows(j)
                trow(0).MergeDown = i - 1
                For k = 3 To 8
                    trow(k).MergeDown = i - 1
                Next
            End If
        End With
        sez.AddPageBreak()
        sez.AddParagraph().AddFormattedText("Risultati", "Heading4")
        ' A clone of table2 is added, so the frequency row appended below through LastTable goes
        ' into the copy and leaves table2 itself unchanged.
        sez.Add(table2.Clone)
        tab1 = sez.LastTable
        trow = tab1.AddRow
        trow(0).AddParagraph("Frequenza di transizione [Hz]")
        trow(1).AddParagraph(ass.Ft.ToString("0"))
        sez.AddParagraph()
        sez.AddParagraph().AddFormattedText("Visualizzazione grafica", TextFormat.Bold)
        ' ChrT is filled here and again by GrafTconfr, so each chart has to be saved to its file
        ' before the next Graf call redraws the same control.
        GrafTxyzd(ChrT, ass)
        ' NrCalc in the file name keeps images from different calculations apart. The "_confr"
        ' suffix used later keeps the comparison chart from overwriting this one.
        Dim Path = My.Computer.FileSystem.SpecialDirectories.Temp & "\irr" & NrCalc & ".png"
        ChrT.SaveImage(Path, ChartImageFormat.Png)
        With sez.AddParagraph
            img = .AddImage(Path)
            .Format.Alignment = ParagraphAlignment.Left
            ' The negative indent together with the 18 cm width moves the chart left into the page
            ' margin.
            .Format.LeftIndent = "-0.8cm"
            img.Width = "18cm"
        End With
        sez.AddParagraph()
        sez.AddParagraph().AddFormattedText("Visualizzazione tabellare", TextFormat.Bold)
        tab1 = sez.AddTable()
        With tab1
            .Borders.Width = 1
            .Rows.VerticalAlignment = VerticalAlignment.Center
            .AddColumn("5cm").Shading.Color = lightGray
            For kk As Integer = 1 To 6
                .AddColumn("2cm").Format.Alignment = ParagraphAlignment.Center
            Next
            trow = .AddRow
            trow.Shading.Color = lightGray
            For kk As Integer = 1 To 6
                trow(kk).AddParagraph(cc(kk - 1))
            Next
            trow = .AddRow
            trow(0).AddParagraph("T_x [s]")
            For kk As Integer = 1 To 6
                trow(kk).AddParagraph(ass.Tx(kk - 1).ToString("0.00"))
            Next
            trow = .AddRow
            trow(0).AddParagraph("T_y [s]")
            For kk As Integer = 1 To 6
                trow(kk).AddParagraph(ass.Ty(kk - 1).ToString("0.00"))
            Next
            trow = .AddRow
            trow(0).AddParagraph("T_z [s]")
            For kk As Integer = 1 To 6
                trow(kk).AddParagraph(ass.Tz(kk - 1).ToString("0.00"))
            Next
            trow = .AddRow
            trow(0).AddParagraph("T_d [s]")
            For kk As Integer = 1 To 6
                trow(kk).AddParagraph(ass.Td(kk - 1).ToString("0.00"))
            Next
            trow = .AddRow
            trow(0).AddParagraph("T_estimate [s]")
            For kk As Integer = 1 To 6
                trow(kk).AddParagraph(ass.Testim(kk - 1).ToString("0.00"))
            Next
        End With
        sez.AddPageBreak()
        sez.AddParagraph().AddFormattedText("Confronto grafico", TextFormat.Bold)
        GrafTconfr(ChrT, ass)
        Path = My.Computer.FileSystem.SpecialDirectories.Temp & "\irr" & NrCalc & "_confr.png"
        ChrT.SaveImage(Path, ChartImageFormat.Png)
        With sez.AddParagraph
            img = .AddImage(Path)
            .Format.Alignment = ParagraphAlignment.Left
            .Format.LeftIndent = "-0.8cm"
            img.Width = "18cm"
        End With
        sez.AddParagraph()
        sez.AddParagraph().AddFormattedText("Confronto tabellare", TextFormat.Bold)
        tab1 = sez.AddTable()
        With tab1
            .Borders.Width = 1
            .Rows.VerticalAlignment = VerticalAlignment.Center
            .AddColumn("5cm").Shading.Color = lightGray
            For kk As Integer = 1 To 6
                .AddColumn("2cm").Format.Alignment = ParagraphAlignment.Center
            Next
            trow = .AddRow
            trow.Shading.Color = lightGray
            For kk As Integer = 1 To 6
                trow(kk).AddParagraph(cc(kk - 1))
            Next
            trow = .AddRow
            trow(0).AddParagraph("T calcolato [s]")
            trow = .AddRow
            trow(0).AddParagraph("T_estimate [s]")
            trow = .AddRow
            trow(0).AddParagraph("Intervallo di conformità" & vbCrLf &
                                 "(UNI 11532) [s]")
            trow = .AddRow
            trow(0).AddParagraph("T massimo (UNI 11367) [s]")
            For kk As Integer = 1 To 6
                ' Rows 1 to 3 were created empty above and are filled column by column here, one
                ' band per pass.
                tab1.Rows(1).Cells(kk).AddParagraph(ass.Triv(kk - 1).ToString("0.00"))
                tab1.Rows(2).Cells(kk).AddParagraph(ass.Testim(kk - 1).ToString("0.00"))
                tab1.Rows(3).Cells(kk).AddParagraph(ass.TminCam(kk - 1).ToString("0.00") &
                    " - " & ass.TmaxCam(kk - 1).ToString("0.00"))
                If kk > 1 Then
                    tab1.Rows(4).Cells(kk - 1).AddParagraph(ass.Tmax.ToString("0.00"))
                End If
            Next
        End With
        sez.AddParagraph()
        ' The summary table is addressed by Item(row, column). Its six rows are created first, and
        ' each one holds a single overall value, not per-band values.
        With sez.AddTable()
            .Borders.Width = 1
            .Rows.VerticalAlignment = VerticalAlignment.Center
            .AddColumn("7cm").Shading.Color = lightGray
            .AddColumn("10cm").Format.Alignment = ParagraphAlignment.Center
            For kk As Integer = 0 To 5
                trow = .AddRow
            Next
            .Item(0, 0).AddParagraph("T ottimale (UNI 11532) [s]")
            .Item(1, 0).AddParagraph("T ottimale (UNI 11367) [s]")
            .Item(2, 0).AddParagraph("T massimo (UNI 11367) [s]")
            .Item(3, 0).AddParagraph("T massimo (DPCM 5/12/97) [s]")
            .Item(4, 0).AddParagraph("T calcolato medio (250Hz - 2kHz) [s]")
            .Item(5, 0).AddParagraph("T_estimate medio (250Hz - 2kHz) [s]")
            .Item(0, 1).AddParagraph(ass.TottCam.ToString("0.00"))
            .Item(1, 1).AddParagraph(ass.Tott.ToString("0.00"))
            .Item(2, 1).AddParagraph(ass.Tmax.ToString("0.00"))
            .Item(3, 1).AddParagraph(ass.IndiceRif.ToString("0.00"))
            .Item(4, 1).AddParagraph(ass.Indice.ToString("0.00"))
            .Item(5, 1).AddParagraph(ass.AvgTestim.ToString("0.00"))

        End With

        sez.AddPageBreak()
        sez.AddParagraph().AddFormattedText("Tempo di riverberazione misurato", "Heading4")
        sez.AddParagraph()
        sez.AddParagraph().AddFormattedText("Visualizzazione grafica", TextFormat.Bold)
        With sez.AddTable()
            .AddColumn("13cm")
            .AddColumn("4cm").Format.Alignment = ParagraphAlignment.Left
            trow = .AddRow
            ' MergeDown = 5 makes the chart cell span all six rows of this table. The right-hand
            ' column of rows 1 to 5 is left for legend entries.
            trow(0).MergeDown = 5
            ' ass.Grafico writes the measured-time chart at 550×350 to the temp path, and the next
            ' line then loads that same path. The two strings must therefore stay identical.
            ass.Grafico(Nothing, 1, My.Computer.FileSystem.SpecialDirectories.Temp & "\assMis" & NrCalc & ".png", 550, 350)
            With trow(0).AddImage(My.Computer.FileSystem.SpecialDirectories.Temp & "\assMis" & NrCalc & ".png")
                .Height = "7cm"
            End With
            ' Each legend row is 1 cm high with bottom-aligned text, so every label sits directly
            ' on its bottom border. Rows 4 and 5 stay empty and only fill the height next to the
            ' chart.
            For kk As Integer = 1 To 5
                trow = .AddRow
                trow.Height = "1.0cm"
                trow(1).VerticalAlignment = VerticalAlignment.Bottom
            Next
            trow = .Rows(1)
            trow(1).AddParagraph("T misurato")
            ' The coloured bottom border under each label acts as a line sample next to the chart:
            ' solid black, solid blue, and dashed blue for the conformity interval.
            trow(1).Borders.Bottom.Color = Colors.Black
            trow(1).Borders.Bottom.Width = 2
            trow = .Rows(2)
            trow(1).AddParagraph("T ottimale")
            trow(1).AddParagraph("UNI 11532 (AMBIENTE NON OCCUPATO)")
            trow(1).Borders.Bottom.Color = Colors.Blue
            trow(1).Borders.Bottom.Width = 2
            trow = .Rows(3)
            trow(1).AddParagraph("Intervallo di conformità")
            trow(1).Borders.Bottom.Color = Colors.Blue
            trow(1).Borders.Bottom.Width = 2
            trow(1).Borders.Bottom.Style = MigraDoc.DocumentObjectModel.BorderStyle.DashSmallGap
        End With
        sez.AddParagraph()
        sez.AddParagraph().AddFormattedText("Visualizzazione tabellare", TextFormat.Bold)
        tab1 = sez.AddTable()
        With tab1
            .Borders.Width = 1
            .Rows.VerticalAlignment = VerticalAlignment.Center
            .AddColumn("5cm").Shading.Color = lightGray
            For kk As Integer = 1 To 6
                .AddColumn("2cm").Format.Alignment = ParagraphAlignment.Center
            Next
            trow = .AddRow
            trow.Shading.Color = lightGray
            For kk As Integer = 1 To 6
                trow(kk).AddParagraph(cc(kk - 1))
            Next
            trow = .AddRow
            trow(0).AddParagraph("T misurato [s]")
            trow = .AddRow
            trow(0).AddParagraph("T ottimale non occupato [s]")
            trow = .AddRow
            trow(0).AddParagraph("Intervallo di conformità" & vbCrLf &
                                 "(UNI 11532) [s]")
            ' The conformity interval is printed as "min - max" in one cell per band, taken from
            ' TminInocc and TmaxInocc at the same index.
            For kk As Integer = 1 To 6
                tab1.Rows(1).Cells(kk).AddParagraph(ass.Tmis(kk - 1).ToString("0.00"))
                tab1.Rows(2).Cells(kk).AddParagraph(ass.TottInocc(kk - 1).ToString("0.00"))
                tab1.Rows(3).Cells(kk).AddParagraph(ass.TminInocc(kk - 1).ToString("0.00") &
                    " - " & ass.TmaxInocc(kk - 1).ToString("0.00"))
            Next
        End With
    End Sub
End Class
