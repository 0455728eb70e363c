' Writes two kinds of report block into a MigraDoc Section: a data sheet for one structure
' (ClsPareteAcu) and a corner-room section (ClsFaccAngolo). ScriviPar first asks MostraImg to
' write a PNG chart into the temp "echo" folder, and the result decides whether column 0 of its
' outer table holds the image or the data. Every property row, nested element table and materials
' table goes into that one outer table, so a final KeepWith keeps the block together.
' ScriviFaccAng reuses the shared table2 template and looks up facades in Prog.calcoli by ID. The
' chart PNG is referenced by path only, so it must still exist when the document is rendered.
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.RtfRendering
Imports MigraDoc.DocumentObjectModel.Tables
Imports MigraDoc.Rendering
Imports PdfSharp.Pdf
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Data.SQLite
Imports it.zenvozo.base
Imports System.IO

Partial Public Class FrmRTFrep
    Inherits System.Windows.Forms.Form

#Region " SUB-ROUTINES PER STAMPA "

    ''' <summary>
    ''' Scrive parte della relazione relativa alla stratigrafia
    ''' </summary>
    ''' <param name="sez"></param>
    ''' <param name="parete"></param>
    ''' <param name="nrCalc"></param>
    ''' <param name="nrImg"></param>
    ''' <remarks></remarks>
    Private Sub ScriviPar(ByRef sez As Section, ByRef parete As ClsPareteAcu, nrCalc As Integer, nrImg As Integer)

        ' The outer table has three columns totalling 17cm (6+6+5). Every row of the block,
        ' including the chart cell and the nested tables, is added here so row 0 can later be kept
        ' with all the others.
        Dim tabella As Table = sez.AddTable
        tabella.Rows.VerticalAlignment = VerticalAlignment.Center
        tabella.AddColumn("6cm")
        tabella.AddColumn("6cm")
        tabella.AddColumn("5cm")

        Dim r As Row = tabella.AddRow
        r(0).AddParagraph.AddFormattedText("Struttura: " & parete.descr, TextFormat.Bold)
        ' MergeRight = 2 lets the title span all three columns; the detail row below does the
        ' same.
        r(0).MergeRight = 2

        If Not String.IsNullOrEmpty(parete.descrDett) Then
            r = tabella.AddRow
            r(0).AddParagraph(parete.descrDett)
            r(0).MergeRight = 2
        End If

        ' AGGIUNTA GRAFICO
        If Not My.Computer.FileSystem.DirectoryExists(My.Computer.FileSystem.SpecialDirectories.Temp & "\echo") _
                Then My.Computer.FileSystem.CreateDirectory(My.Computer.FileSystem.SpecialDirectories.Temp & "\echo")
        ' unaRiga will hold the index of the first row of the merged chart cell in column 0.
        Dim unaRiga As Integer
        Dim img As Byte
        ' The name combines nrCalc and nrImg, so charts for different structures in one report go
        ' to different files.
        Dim filename As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\echo\graf" &
                nrCalc & "-" & nrImg & ".png"
        ' img is 1 when MostraImg's result converts to 1, for example True. It then acts as a
        ' column offset for every data row below.
        img = Convert.ToByte(MostraImg(parete, Nothing, filename))
        If img = 1 Then

            ' One blank spacer row is added first. Because Count is read before the second AddRow,
            ' unaRiga is the index of the second blank row, where the chart cell starts.
            tabella.AddRow()
            unaRiga = tabella.Rows.Count
            tabella.AddRow()
        End If

        ' With img = 0 the label goes in column 0 and the value fills columns 1-2 (MergeRight = 1,
        ' 11cm). With img = 1 the label moves to column 1 and the value to column 2 (MergeRight =
        ' 0), leaving column 0 for the chart.
        r = tabella.AddRow
        r.Borders.Width = 1
        r(0 + img).Shading.Color = lightGray
        r(1).MergeRight = 1 - img
        r(0 + img).AddParagraph("Tipo di elemento")
        r(1 + img).AddParagraph(NomeCat(parete.cat)).Format.Alignment = ParagraphAlignment.Center
        If parete.Spess > 0 Then
            r = tabella.AddRow
            r.Borders.Width = 1
            r(0 + img).Shading.Color = lightGray
            r(1).MergeRight = 1 - img
            r(0 + img).AddParagraph("Spessore totale [cm]")
            ' Spess is multiplied by 100 to match the [cm] label, so 0.3 prints as "30.0".
            r(1 + img).AddParagraph(Format(parete.Spess * 100, "0.0")).Format.Alignment = ParagraphAlignment.Center
        End If
        ' For category "SCU" this row is skipped; the mass is shown for the main wall inside the
        ' Rw block instead.
        If parete.MassaSup > 0 And Not parete.cat.Equals("SCU") Then
            r = tabella.AddRow
            r.Borders.Width = 1
            r(0 + img).Shading.Color = lightGray
            r(1).MergeRight = 1 - img
            r(0 + img).AddParagraph("Massa superficiale [kg/m²]")
            r(1 + img).AddParagraph(Format(parete.MassaSup, "0.0")).Format.Alignment = ParagraphAlignment.Center
        End If

        If parete.Area > 0 Then
            r = tabella.AddRow
            r.Borders.Width = 1
            r(0 + img).Shading.Color = lightGray
            r(1).MergeRight = 1 - img
            r(0 + img).AddParagraph("Area totale [m²]")
            r(1 + img).AddParagraph(Format(parete.Area, "0.0")).Format.Alignment = ParagraphAlignment.Center
        End If

        ' The row is added and filled with the value first. Its label then depends on the
        ' category: Rsw for "GU", a composite breakdown for "SCU", plain Rw otherwise.
        If parete.acu.Rw <> 0 Then
            r = tabella.AddRow
            r.Borders.Width = 1
            r(0 + img).Shading.Color = lightGray
            r(1).MergeRight = 1 - img
            r(1 + img).AddParagraph(parete.acu.Rw.ToString("0.0")).Format.Alignment = ParagraphAlignment.Center
            If parete.cat.Equals("GU") Then
                r(0 + img).AddParagraph("Rsw [dB]")
            ElseIf parete.cat.Equals("SCU") Then
                Dim parcomp As New ClsParComp
                ' Loads the composite structure whose description matches parete.descr, through
                ' the user connection, so its main wall and other elements can be listed.
                parcomp.Apri(ZenvozoIO.connUte, "pareti", "", "IDpar", 0, "IDpc", -1, parete.descr)
                r(0 + img).AddParagraph("Rw medio [dB]")
                ' A blank row and the borderless "Parete principale" row act as a subheading. Only
                ' the rows that set Borders.Width show a grid.
                tabella.AddRow()
                r = tabella.AddRow
                r(0 + img).AddParagraph("Parete principale")
                r = tabella.AddRow
                r.Borders.Width = 1
                r(0 + img).Shading.Color = lightGray
                r(1).MergeRight = 1 - img
                r(0 + img).AddParagraph("Descrizione")
                r(1 + img).AddParagraph(parcomp.ParPrinc.descr).Format.Alignment = ParagraphAlignment.Center
                r = tabella.AddRow
                r.Borders.Width = 1
                r(0 + img).Shading.Color = lightGray
                r(1).MergeRight = 1 - img
                r(0 + img).AddParagraph("Massa superficiale [kg/m²]")
                r(1 + img).AddParagraph(Format(parcomp.ParPrinc.MassaSup, "0.0")).Format.Alignment = ParagraphAlignment.Center
                r = tabella.AddRow
                r.Borders.Width = 1
                r(0 + img).Shading.Color = lightGray
                r(1).MergeRight = 1 - img
                r(0 + img).AddParagraph("Rw [dB]")
                r(1 + img).AddParagraph(Format(parcomp.ParPrinc.acu.Rw, "0.0")).Format.Alignment = ParagraphAlignment.Center
                r = tabella.AddRow
                r(0 + img).AddParagraph("Altri elementi")
                ' The elements table is nested only when the composite has at least one extra
                ' element; otherwise only the "Altri elementi" heading appears.
                If parcomp.Elem.Any Then
                    r = tabella.AddRow
                    r(0 + img).MergeRight = 2 - img
                    ' A TextFrame lets a whole table sit inside one cell. The cell spans 3 - img
                    ' columns. The frame width of 10.9cm or 16.9cm matches inner columns summing
                    ' to 11cm (1+5+2.5+2.5) or 17cm (1+11+2.5+2.5).
                    Dim u As Shapes.TextFrame = r(0 + img).AddTextFrame
                    u.WrapFormat.DistanceLeft = "0.03cm"
                    u.Width = If(img = 1, "10.9cm", "16.9cm")

                    Dim tabellaParCom As Table = u.AddTable
                    tabellaParCom.Rows.VerticalAlignment = VerticalAlignment.Center
                    tabellaParCom.Borders.Width = 1
                    tabellaParCom.Format.Alignment = ParagraphAlignment.Center
                    tabellaParCom.AddColumn("1cm").Shading.Color = lightGray
                    tabellaParCom.AddColumn(If(img = 1, "5cm", "11cm")).Format.Alignment = ParagraphAlignment.Left
                    tabellaParCom.AddColumn("2.5cm")
                    tabellaParCom.AddColumn("2.5cm")
                    r = tabellaParCom.AddRow
                    r.Shading.Color = lightGray
                    r.Format.Alignment = ParagraphAlignment.Center
                    r(1).AddParagraph("Descrizione")
                    r(2).AddParagraph("Rw [dB]")
                    r(3).AddParagraph("Area [m²]")
                    Dim elem As ClsPareteAcu
                    ' Rows are numbered from 1 for display, while the composite is indexed from 0,
                    ' hence i - 1.
                    For i = 1 To parcomp.Elem.Count
                        elem = parcomp(i - 1)
                        r = tabellaParCom.AddRow
                        r(0).AddParagraph(i.ToString)
                        r(1).AddParagraph(elem.descr)
                        r(2).AddParagraph(Format(elem.acu.Rw, "0.0"))
                        r(3).AddParagraph(Format(elem.Area, "0.0"))
                    Next
                End If
                ' This KeepWith is set again at the end of the method with the final row count, so
                ' the later value is the one that applies.
                tabella.Rows(0).KeepWith = tabella.Rows.Count - 1
            Else
                r(0 + img).AddParagraph("Rw [dB]")
            End If
        End If

        If parete.acu.Lnw <> 0 Then
            r = tabella.AddRow
            r.Borders.Width = 1
            r(0 + img).Shading.Color = lightGray
            r(1).MergeRight = 1 - img
            ' Categories starting with "P" have their Lnw value labelled "Dnew"; all others keep
            ' "Lnw".
            If parete.cat.StartsWith("P") Then
                r(0 + img).AddParagraph("Dnew [dB]")
            Else
                r(0 + img).AddParagraph("Lnw [dB]")
            End If
            r(1 + img).AddParagraph(parete.acu.Lnw.ToString("0.0")).Format.Alignment = ParagraphAlignment.Center
        End If

        ' The lining/resilient-layer rows appear only when DeltaRw or DeltaLw is nonzero. Each
        ' inner row also has its own test.
        If parete.acu.DeltaRw <> 0 Or parete.acu.DeltaLw <> 0 Then
            If parete.acu.DeltaRwLab <> 0 Then
                r = tabella.AddRow
                r.Borders.Width = 1
                r(0 + img).Shading.Color = lightGray
                r(1).MergeRight = 1 - img
                Dim p As Paragraph = r(0 + img).AddParagraph("")
                ' In the Symbol font the letter "D" displays as the Greek capital delta, giving ΔR
                ' followed by the subscript "w;lab".
                p.AddFormattedText("D", New MigraDoc.DocumentObjectModel.Font("Symbol")).AddFormattedText("R", "Normal")
                p.AddFormattedText("w;lab ").Font.Subscript = True
                p.AddText("[dB]")
                r(1 + img).AddParagraph(parete.acu.DeltaRwLab.ToString("0.0")).Format.Alignment = ParagraphAlignment.Center
            End If

            If Not String.IsNullOrEmpty(parete.acu.descrMatRes) Then
                r = tabella.AddRow
                r.Borders.Width = 1
                r(0 + img).Shading.Color = lightGray
                r(1).MergeRight = 1 - img
                r(0 + img).AddParagraph("Materiale resiliente")
                r(1 + img).AddParagraph(parete.acu.descrMatRes).Format.Alignment = ParagraphAlignment.Center
            End If

            If parete.acu.RigDin <> 0 Then
                r = tabella.AddRow
                r.Borders.Width = 1
                r(0 + img).Shading.Color = lightGray
                r(1).MergeRight = 1 - img
                r(0 + img).AddParagraph("Rigidità dinamica materiale resiliente [MN/m³]")
                r(1 + img).AddParagraph(parete.acu.RigDin.ToString("0.0")).Format.Alignment = ParagraphAlignment.Center
            End If

            If parete.acu.spessCav(0) <> 0 Then
                r = tabella.AddRow
                r.Borders.Width = 1
                r(0 + img).Shading.Color = lightGray
                r(1).MergeRight = 1 - img
                r(0 + img).AddParagraph("Spessore della cavità [cm]")
                ' spessCav(0) is scaled by 100 for [cm] but printed without a format string,
                ' unlike the other values.
                r(1 + img).AddParagraph((parete.acu.spessCav(0) * 100).ToString).Format.Alignment = ParagraphAlignment.Center
            End If

            ' These three rows (insulation type, anchors, bonding percentage) appear only when
            ' BdeltaRwlab is 0 and TipoDeltaR is ISO. TipoIso = 1 prints mineral wool and any
            ' other value prints cellular material; Bancor = 1 prints Sì, anything else No.
            If parete.acu.BdeltaRwlab = 0 AndAlso parete.acu.TipoDeltaR = TipoCtrl.ISO Then 'se DeltaR preso da tabella
                r = tabella.AddRow
                r.Borders.Width = 1
                r(0 + img).Shading.Color = lightGray
                r(1).MergeRight = 1 - img
                r(0 + img).AddParagraph("Tipo di isolante")
                If parete.acu.TipoIso = 1 Then
                    r(1 + img).AddParagraph("Lana minerale")
                Else
                    r(1 + img).AddParagraph("Materiale cellulare")
                End If
                r(1 + img).Format.Alignment = ParagraphAlignment.Center

                r = tabella.AddRow
                r.Borders.Width = 1
                r(0 + img).Shading.Color = lightGray
                r(1).MergeRight = 1 - img
                r(0 + img).AddParagraph("Presenza di ancoraggi")
                If parete.acu.Bancor = 1 Then
                    r(1 + img).AddParagraph("Sì")
                Else
                    r(1 + img).AddParagraph("No")
                End If
                r(1 + img).Format.Alignment = ParagraphAlignment.Center

                r = tabella.AddRow
                r.Borders.Width = 1
                r(0 + img).Shading.Color = lightGray
                r(1).MergeRight = 1 - img
                r(0 + img).AddParagraph("Percentuale incollaggio [%]")
                r(1 + img).AddParagraph(parete.acu.S0.ToString("0.0")).Format.Alignment = ParagraphAlignment.Center
            End If
        End If

        If img = 1 Then
            ' Padding makes the chart cell span at least 10 rows. For example, with unaRiga = 3
            ' and Count = 8, i runs 5 to 9, so 5 rows are added and Count becomes 13. If 10 or
            ' more rows already follow, nothing is added.
            For i = tabella.Rows.Count - unaRiga To 9
                tabella.AddRow()
            Next
            tabella.Columns(0).Borders.Width = 0
            Dim p As Paragraph = tabella(unaRiga, 0).AddParagraph
            ' MergeDown = Count - unaRiga - 1 merges from unaRiga to the last row: 13 - 3 - 1 = 9
            ' extra rows.
            tabella(unaRiga, 0).MergeDown = tabella.Rows.Count - unaRiga - 1
            tabella(unaRiga, 0).Borders.Width = 0
            ' The image is stored by file path, so the PNG written by MostraImg has to still be
            ' there when the document is rendered.
            p.AddImage(filename).Width = "3cm"
            p.Format.Alignment = ParagraphAlignment.Center
            tabella.Columns(0).Borders.Width = 0
        End If

        ' The materials table is added after the chart cell has been merged. It therefore sits
        ' below the chart and spans the full width: columns 1+1.5+9.5+2.5+2.5 = 17cm inside a
        ' 16.9cm frame.
        If parete.materiali.Count > 0 Then
            r = tabella.AddRow
            r(0).MergeRight = 2
            Dim w As Shapes.TextFrame = r(0).AddTextFrame
            w.WrapFormat.DistanceLeft = "0.03cm"
            w.Width = "16.9cm"

            Dim tabellaMat As Table = w.AddTable
            tabellaMat.Rows.VerticalAlignment = VerticalAlignment.Center
            tabellaMat.Borders.Width = 1
            tabellaMat.Format.Alignment = ParagraphAlignment.Center
            tabellaMat.AddColumn("1cm").Shading.Color = lightGray
            tabellaMat.AddColumn("1.5cm")
            tabellaMat.AddColumn("9.5cm").Format.Alignment = ParagraphAlignment.Left
            tabellaMat.AddColumn("2.5cm")
            tabellaMat.AddColumn("2.5cm")
            r = tabellaMat.AddRow
            r.Shading.Color = lightGray
            r.Format.Alignment = ParagraphAlignment.Center
            r(1).AddParagraph("Tipo")
            r(2).AddParagraph("Descrizione")
            r(3).AddParagraph("Spessore [cm]")
            r(4).AddParagraph("Massa sup [kg/m²]")
            Dim mat As ClsMateriale
            For i = 1 To parete.materiali.Count
                mat = parete.materiali(i - 1)
                r = tabellaMat.AddRow
                r(0).AddParagraph(i.ToString)
                r(1).AddParagraph(mat.cat)
                r(2).AddParagraph(mat.descr)
                ' Spess is in metres and is scaled by 100 to match the [cm] header, as for the
                ' whole structure.
                r(3).AddParagraph(Format(mat.Spess * 100, "0.0"))
                r(4).AddParagraph(Format(mat.MassaSup, "0.0"))
            Next
        End If
        ' Keeping row 0 with the last row index asks the renderer to keep the whole data sheet on
        ' one page where possible.
        tabella.Rows(0).KeepWith = tabella.Rows.Count - 1

        ' An empty paragraph separates this block from whatever is written next in the section.
        sez.AddParagraph()

    End Sub

    ''' <summary>
    ''' Scrive sezione relativa agli ambienti d'angolo
    ''' </summary>
    ''' <param name="sez"></param>
    ''' <param name="faccAng"></param>
    ''' <remarks></remarks>
    Private Sub ScriviFaccAng(ByVal sez As Section, ByVal faccAng As ClsFaccAngolo)

        ' Builds a corner-room section: a descriptive table, a table of the facades used for
        ' D2mnTw with their values, and a results table. It ends with a page break.
        sez.AddParagraph()
        ' table2 is cloned before adding, so the template stays untouched and can serve again
        ' below and in later calls. LastTable then picks up the copy just added.
        sez.Add(table2.Clone)
        Dim t As Table = sez.LastTable

        Dim r As Row = t.AddRow
        r(0).AddParagraph("Descrizione")
        r(1).AddParagraph(faccAng.descr)

        r = t.AddRow
        r(0).AddParagraph("Piano")
        ' piano is cast to the PianoDescr enum, and its member name is printed.
        r(1).AddParagraph(CType(faccAng.piano, PianoDescr).ToString)

        r = t.AddRow
        r(0).AddParagraph("Tipo di ambiente")
        r(1).AddParagraph("Ambiente d'angolo con " & faccAng.ambienteDescr)

        r = t.AddRow
        r(0).AddParagraph("Posizione sorgente")
        ' The picture is picked from the program folder using piano integer-divided by 2 followed
        ' by ambiente. For example, piano 3 contributes "1", so ambiente 2 gives "ang12.png".
        Dim filename As String = My.Application.Info.DirectoryPath & "\IMG\angoli\ang" & faccAng.piano \ 2 & faccAng.ambiente & ".png"
        Dim par As Paragraph = r(1).AddParagraph
        par.AddImage(filename)
        par.Format.Alignment = ParagraphAlignment.Center


        ' CALCOLO D2mnTw
        sez.AddParagraph()
        t = sez.AddTable
        t.Borders.Width = 1
        t.Rows.VerticalAlignment = VerticalAlignment.Center
        t.AddColumn("10.5cm")
        t.AddColumn("6.5cm").Format.Alignment = ParagraphAlignment.Center
        r = t.AddRow
        r.Shading.Color = lightGray
        r(0).AddParagraph("Facciate coinvolte nel calcolo").Format.Alignment = ParagraphAlignment.Center
        Dim par2 As Paragraph = r(1).AddParagraph("D")
        par2.AddFormattedText("2m,nT,w").Font.Subscript = True
        par2.AddText(" [dB]")
        Dim j As Integer = 1
        ' IDs equal to -1 are skipped, and j counts only the facades actually listed.
        For Each id In faccAng.IFacc.Where(Function(x) x <> -1)
            r = t.AddRow()
            ' The first two listed entries are labelled "Facciata 1" and "Facciata 2"; the third
            ' and any later ones are labelled as the roof.
            If j < 3 Then
                r(0).AddParagraph("Facciata " & j & " - " & CType(Prog.calcoli(enVal.facciate)(id), ClsFacciata).descr)
            Else
                r(0).AddParagraph("Tetto - " & CType(Prog.calcoli(enVal.facciate)(id), ClsFacciata).descr)
            End If
            ' Each ID is looked up in the facade collection of Prog.calcoli and cast to
            ' ClsFacciata, and its Indice is printed with one decimal.
            r(1).AddParagraph(CType(Prog.calcoli(enVal.facciate)(id), ClsFacciata).Indice.ToString("0.0"))
            j += 1
        Next

        sez.AddParagraph()

        ' Uses the document's "Heading4" style for the results subheading.
        sez.AddParagraph().AddFormattedText("Risultati", "Heading4")

        sez.Add(table2.Clone)
        t = sez.LastTable

        r = t.AddRow
        Dim par3 As Paragraph = r(0).AddParagraph("D")
        par3.AddFormattedText("2m,nT,w").Font.Subscript = True
        par3.AddText(" [dB]")
        r(1).AddParagraph(faccAng.D2mnTw.ToString("0.0"))

        ' The page break makes anything written after this corner room start on a new page.
        sez.AddPageBreak()

    End Sub

#End Region


End Class
