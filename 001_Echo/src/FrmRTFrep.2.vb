' Builds several sections of an acoustic project report in a MigraDoc document. Each routine takes
' the Section being written and appends headings, tables, page breaks and per-item content read
' from the shared Prog object. Prog.calcoli is a set of item lists indexed by a category number.
' The routines walk those lists in fixed orders and hand each item to a type-specific writer such
' as ScriviDiv, ScriviPar or ScriviReq. ScriviStratigrafie keeps a running list of descriptions,
' so a structure shared by several elements is written only once.
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Tables
Imports MigraDoc.DocumentObjectModel.Styles
Imports MigraDoc.RtfRendering
Imports PdfSharp.Drawing
Imports MigraDoc.DocumentObjectModel.Shapes.Charts
Imports PdfSharp
Imports PdfSharp.Pdf
Imports MigraDoc.Rendering
Imports MigraDoc.DocumentObjectModel.Fields
Imports MigraDoc.DocumentObjectModel.Paragraph
Imports MigraDoc.DocumentObjectModel.Visitors
Partial Public Class FrmRTFrep
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the project data as a two-column label/value table, then a page break, so the next
    ''' section starts on a new page.
    ''' </summary>
    Private Sub ScriviDatiProg(sez As Section)
        sez.AddParagraph("DATI DEL PROGETTO", "Heading2")

        ' Adds a clone of the table2 template to the section, and LastTable returns that copy, so
        ' the rows below go into the report table and not into the template.
        sez.Add(table2.Clone)
        Dim t As Table = sez.LastTable
        t.Columns(1).Format.Alignment = ParagraphAlignment.Left
        ' Eight rows, 0 to 7, one for each label/value pair filled below; cells are addressed as
        ' t(row, column).
        For i = 0 To 7
            t.AddRow()
        Next
        t(0, 0).AddParagraph("Unità immobiliare")
        t(0, 1).AddParagraph(Prog.descr)
        t(1, 0).AddParagraph("Destinazione d'uso")
        t(1, 1).AddParagraph(SdestUso(Prog.DestUso))
        t(2, 0).AddParagraph("Committente")
        t(2, 1).AddParagraph(Prog.anagr.committente)
        t(3, 0).AddParagraph("Indirizzo")
        t(3, 1).AddParagraph(Prog.anagr.indirizzo)
        t(4, 0).AddParagraph("Telefono")
        t(4, 1).AddParagraph(Prog.anagr.telefono)
        t(5, 0).AddParagraph("E-mail")
        t(5, 1).AddParagraph(Prog.anagr.email)
        t(6, 0).AddParagraph("Calcolo eseguito da")
        t(6, 1).AddParagraph(Prog.anagr.esecutore)
        t(7, 0).AddParagraph("Commento")
        t(7, 1).AddParagraph(Prog.anagr.commento)

        ' The measurement-mode row is appended only when TipoCalc is 2.
        If CInt(Prog.TipoCalc) = 2 Then
            Dim r As Row = t.AddRow()
            r(0).AddParagraph("Modalità di misurazione")
            Dim testo As String = "Misurazione di tutti gli elementi"
            If Prog.Bfiducia > 0 Then
                ' The confidence percentage is 45 + 5 × Bfiducia; for example, Bfiducia = 9 gives
                ' "90%". A Bfiducia of zero or less keeps the "all elements measured" text.
                testo = "Campionamento con livello di fiducia " & CStr(45 + 5 * Prog.Bfiducia) & "%"
            End If
            r(1).AddParagraph(testo)
        End If
        sez.AddPageBreak()
    End Sub

    Private Sub ScriviRisultati(sez As Section)
        ' Sets the order in which result categories of Prog.calcoli are summarised; the values are
        ' category indices, not row numbers.
        Dim iList As New List(Of Integer)(New Integer() {1, 10, 2, 0, 3, 4, 5, 9})
        ' Inserting at position 7 puts 6, 8, 7 just before 9, giving {1, 10, 2, 0, 3, 4, 5, 6, 8,
        ' 7, 9}.
        If Prog.DestUso = 2 Then Call iList.InsertRange(7, New Integer() {6, 8, 7})

        sez.AddParagraph("RISULTATI SINTETICI DEL PROGETTO", "Heading2")

        Dim t As New Table
        t.Rows.VerticalAlignment = VerticalAlignment.Center
        t.Format.Alignment = ParagraphAlignment.Center
        t.Borders.Width = 1
        t.AddColumn(Unit.FromCentimeter(1)).Shading.Color = lightGray
        t.AddColumn(Unit.FromCentimeter(11)).Format.Alignment = ParagraphAlignment.Left
        t.AddColumn(Unit.FromCentimeter(5))

        ' Categories with no items are skipped, so ScriviReq is only called for lists holding at
        ' least one item.
        For Each i In iList
            If Prog.calcoli(i).Count > 0 Then
                Call ScriviReq(sez, i)
            End If
        Next
        sez.AddParagraph()

    End Sub

    Private Sub ScriviStratigrafie(sez As Section)
        sez.AddPageBreak()
        sez.AddParagraph("STRUTTURE DEL PROGETTO", "Heading2")
        'scrive le stratigrafie partendo dalle facciate
        Dim DescPar As New List(Of String)
        ' DescPar holds every description already written and Pareti the matching structure
        ' objects in the same order; a description is the key that prevents writing the same
        ' stratigraphy twice.
        Dim Pareti As New List(Of ClsPareteAcu)

        ' nf numbers the containers from 1 across facades and then partitions, because it is not
        ' reset between the two loops.
        Dim nf As Integer
        For Each f As ClsFacciata In Prog.calcoli(1)
            nf += 1
            For i = 0 To f.elementi.Count - 1
                If DescPar.Contains(f.elementi(i).descr) = False Then
                    If Not String.IsNullOrEmpty(f.elementi(i).descr) Then

                        DescPar.Add(f.elementi(i).descr)
                        Pareti.Add(f.elementi(i))
                        ' Main facade elements are written with a positive nf, and their external
                        ' and internal additional elements with -nf. The additional elements are
                        ' only examined when the main element at index i was newly written.
                        Call ScriviPar(sez, Pareti.Last, nf, i)

                        If DescPar.Contains(f.elemAddEst(i).descr) = False Then
                            If Not String.IsNullOrEmpty(f.elemAddEst(i).descr) Then
                                DescPar.Add(f.elemAddEst(i).descr)
                                Pareti.Add(f.elemAddEst(i))
                                Call ScriviPar(sez, Pareti.Last, -nf, i)
                            End If
                        End If
                        If DescPar.Contains(f.elemAddInt(i).descr) = False Then
                            If Not String.IsNullOrEmpty(f.elemAddInt(i).descr) Then
                                DescPar.Add(f.elemAddInt(i).descr)
                                Pareti.Add(f.elemAddInt(i))
                                Call ScriviPar(sez, Pareti.Last, -nf, i)
                            End If
                        End If
                    End If
                End If
            Next
        Next

        ' Partitions are gathered as walls (2), then floors (0), then footfall (3), and each item
        ' is cast to ClsPartizione in the loop below.
        Dim divs As New List(Of Object)
        divs.AddRange(Prog.calcoli(2).Select(Function(div) div).ToList)
        divs.AddRange(Prog.calcoli(0).Select(Function(div) div).ToList)
        divs.AddRange(Prog.calcoli(3).Select(Function(div) div).ToList)

        For Each d As ClsPartizione In divs
            nf += 1
            For i = 0 To 8
                If DescPar.Contains(d.par(i).descr) = False Then
                    If Not String.IsNullOrEmpty(d.par(i).descr) Then
                        'prima la parete effettiva
                        DescPar.Add(d.par(i).descr)
                        Pareti.Add(d.par(i))
                        Call ScriviPar(sez, Pareti.Last, nf, i)
                    End If
                End If


                ' AndAlso binds tighter than Or, so this branch runs for any i > 0 or for a
                ' ClsCalpestio with Tipo 1, and it writes strAdd(i) with index 10 + i (i = 3 gives
                ' 13). Otherwise, at i = 0, strAdd(0) is written as 10 and strAdd(9) as 19.
                If i > 0 Or TypeOf d Is ClsCalpestio AndAlso d.Tipo = 1 Then
                    'strutture addizionali
                    If Not String.IsNullOrEmpty(d.strAdd(i).descr) AndAlso Not DescPar.Contains(d.strAdd(i).descr) Then
                        DescPar.Add(d.strAdd(i).descr)
                        Pareti.Add(d.strAdd(i))
                        Call ScriviPar(sez, Pareti.Last, nf, 10 + i)
                    End If
                Else
                    If Not String.IsNullOrEmpty(d.strAdd(0).descr) AndAlso Not DescPar.Contains(d.strAdd(0).descr) Then
                        'soffitto al piano inferiore
                        DescPar.Add(d.strAdd(0).descr)
                        Pareti.Add(d.strAdd(0))
                        Call ScriviPar(sez, Pareti.Last, nf, 10)
                    End If

                    If Not String.IsNullOrEmpty(d.strAdd(9).descr) AndAlso Not DescPar.Contains(d.strAdd(9).descr) Then
                        'controsoffitto
                        DescPar.Add(d.strAdd(9).descr)
                        Pareti.Add(d.strAdd(9))
                        Call ScriviPar(sez, Pareti.Last, nf, 19)
                    End If
                End If

            Next

        Next
        Dim i2 As Integer = 1
        ' Only collected structures whose cat ends in "Z" get a chart image and a certificate. i2
        ' numbers the temp PNG files from 1 in the same order as the ScriviCertif calls.
        For Each par In Pareti.Where(Function(x) x.cat IsNot Nothing AndAlso x.cat.EndsWith("Z"))
            ChrRw.SaveImage(My.Computer.FileSystem.SpecialDirectories.Temp & "\pareteChr" & i2 & ".png", System.Drawing.Imaging.ImageFormat.Png)
            i2 += 1

            Call ScriviCertif(sez, par)
        Next

    End Sub

    Private Sub ScriviCalcoli(sez As Section)
        sez.AddPageBreak()
        ' Sections follow a fixed order: facades, corner facades, walls, floors, footfall, then
        ' same-unit walls (6), floors (8) and footfall (7), and finally reverberation. Each
        ' section is emitted only when its list has items.
        If Prog.calcoli(1).Any Then
            sez.AddParagraph("CALCOLO DELL'ISOLAMENTO ACUSTICO DI FACCIATA", "Heading2")
            For Each f As ClsFacciata In Prog.calcoli(1)
                ScriviFacc(sez, f)
            Next
        End If
        If Prog.calcoli(10).Any Then
            sez.AddParagraph("Facciate di ambienti d'angolo", "Heading3")
            For Each f As ClsFaccAngolo In Prog.calcoli(10)
                ScriviFaccAng(sez, f)
            Next
        End If
        If Prog.calcoli(2).Any Then
            sez.AddParagraph("CALCOLO DEL POTERE FONOISOLANTE APPARENTE - PARETI", "Heading2")
            For Each p As ClsDivisorio In Prog.calcoli(2)
                Call ScriviDiv(sez, p)
            Next
        End If
        If Prog.calcoli(0).Any Then
            sez.AddParagraph("CALCOLO DEL POTERE FONOISOLANTE APPARENTE - SOLAI", "Heading2")
            For Each p As ClsDivisorio In Prog.calcoli(0)
                Call ScriviDiv(sez, p)
            Next
        End If
        If Prog.calcoli(3).Any Then
            sez.AddParagraph("CALCOLO DEL LIVELLO DI RUMORE DA CALPESTIO", "Heading2")
            For Each p As ClsCalpestio In Prog.calcoli(3)
                Call ScriviCalp(sez, p)
            Next
        End If
        If Prog.calcoli(6).Any Then
            sez.AddParagraph("CALCOLO DELL'ISOLAMENTO ACUSTICO TRA AMBIENTI DELLA STESSA UI - PARETI", "Heading2")
            For Each p As ClsDivisorio In Prog.calcoli(6)
                Call ScriviDiv(sez, p)
            Next

        End If
        If Prog.calcoli(8).Any Then
            sez.AddParagraph("CALCOLO DELL'ISOLAMENTO ACUSTICO TRA AMBIENTI DELLA STESSA UI - SOLAI", "Heading2")
            For Each p As ClsDivisorio In Prog.calcoli(8)
                Call ScriviDiv(sez, p)
            Next

        End If
        If Prog.calcoli(7).Any Then
            sez.AddParagraph("CALCOLO DEL LIVELLO DI RUMORE DA CALPESTIO TRA AMBIENTI DELLA STESSA UI", "Heading2")

            For Each p As ClsCalpestio In Prog.calcoli(7)
                Call ScriviCalp(sez, p)
            Next
        End If
        ' The reverberation part is written only when Bclass is 0 and category 9 has items.
        If Prog.Bclass = 0 AndAlso Prog.calcoli(9).Count > 0 Then
            Dim nind As Integer
            Dim ii As Integer
            Call ScriviRiverberazione(sez)

            For Each rv As ClsAssorb In Prog.calcoli(9)
                ' nind is the zero-based position given to FrmAssorb.ID before its Activated
                ' handler is run directly. ii is the one-based number passed to ScriviAss, so the
                ' first entry gets ID 0 and number 1.
                FrmAssorb.ID = nind
                FrmAssorb.FrmAssorb_Activated(FrmAssorb, Nothing)
                nind += 1
                ii += 1
                ScriviAss(sez, rv, ii)
            Next
        End If
    End Sub

End Class
