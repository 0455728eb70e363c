' Appends one impact-noise ("calpestio") report to a MigraDoc section. It adds four tables in a
' fixed order: the structure's elements, the junctions, the flanking paths Lij, and the results,
' with a page break after the first and last. Each of the first three tables branches on
' calp.Tipo. A value of 1 gives a short layout built around element indices 0, 2 and 6 and
' junction 2. Any other value gives the staggered-junction layout, with element S plus elements 1
' to 8 and junctions 1 to 4. Pictures come from IMG subfolders under the application directory,
' except junctions of type 100, whose picture path is built from a row read through the SQLite
' connection ZenvozoIO.connUte.
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Tables
Imports System.Data.SQLite
Imports it.zenvozo.base

Partial Class FrmRTFrep
    Inherits System.Windows.Forms.Form
#Region "Codice generato da Progettazione Windows Form"

    ''' <summary>
    ''' Writes everything into sez in the order shown. calp must have par and strAdd entries at
    ''' every index read below (up to 9 for strAdd in the staggered layout), and giunto entries at 2
    ''' or 1 to 4, or an index exception stops the report part-way.
    ''' </summary>
    Private Sub ScriviCalp(ByRef sez As Section, ByRef calp As ClsCalpestio)
        Dim tbl As Table
        Dim row As Row
        ' With the Symbol font, the letter "D" renders as a Greek capital delta, so the headers
        ' can show ΔLw and ΔRw without a special character.
        Dim fntSymbol As New MigraDoc.DocumentObjectModel.Font("Symbol")
        ' Shared subscript font for the index parts of the acoustic symbols, such as "n,eq,0,w"
        ' and "w", in every table of this method.
        Dim fntSub As New MigraDoc.DocumentObjectModel.Font("Arial")
        fntSub.Subscript = True

        ' The description heading is skipped when descr is Nothing, but the blank spacer paragraph
        ' after it is always added.
        If calp.descr IsNot Nothing Then sez.AddParagraph(calp.descr, "Heading3")
        sez.AddParagraph()
        sez.AddParagraph().AddFormattedText("Elementi che compongono la struttura", TextFormat.Bold)
        ' Eight columns: the row label, the element picture, the description, surface mass,
        ' Ln,eq,0,w, Rw, the additional layer and its ΔLw or ΔRw.
        tbl = sez.AddTable
        tbl.Borders.Width = 1
        tbl.Rows.VerticalAlignment = VerticalAlignment.Center
        tbl.Format.Alignment = ParagraphAlignment.Center
        tbl.AddColumn("1cm").Shading.Color = lightGray
        tbl.AddColumn("1.5cm")
        tbl.AddColumn("3.5cm").Format.Alignment = ParagraphAlignment.Left
        tbl.AddColumn("2cm")
        tbl.AddColumn("2cm")
        tbl.AddColumn("2cm")
        tbl.AddColumn("3cm")
        tbl.AddColumn("2cm")
        ' Columns 0 and 1 of the header row stay empty because they hold the row label and the
        ' picture in the data rows.
        row = tbl.AddRow
        row.Shading.Color = lightGray
        row.Format.Alignment = ParagraphAlignment.Center
        row(2).AddParagraph("Elemento")
        row(3).AddParagraph("Massa sup [kg/m²]")
        Dim cp As Paragraph = row(4).AddParagraph("L")
        cp.AddFormattedText("n,eq,0,w ", fntSub)
        cp.AddText("[dB]")
        Dim cr As Paragraph = row(5).AddParagraph("R")
        cr.AddFormattedText("w ", fntSub)
        cr.AddText("[dB]")
        row(6).AddParagraph("Strato addizionale")
        Dim cd As Paragraph = row(7).AddParagraph()
        ' Each AddFormattedText on the returned FormattedText nests the next piece inside it, and
        ' each piece sets its own font or style. Only the two "D" letters come out in Symbol.
        cd.AddFormattedText("D", fntSymbol).AddFormattedText("L", "Normal").AddFormattedText("w ", fntSub)
        cd.AddFormattedText("/ ", "Normal").AddFormattedText("D", fntSymbol).AddFormattedText("R", "Normal").AddFormattedText("w ", fntSub)
        cd.AddText("[dB]")

        Dim ImgPath As String
        ' Layout 1 has three rows. ip maps the row number to a par/strAdd index: i=0 reads index
        ' 2, i=1 reads 0, and i=2 reads 6.
        If calp.Tipo = 1 Then
            Dim ip() As Integer = {2, 0, 6}
            For i As Integer = 0 To 2
                row = tbl.AddRow
                ' Replace turns only the 0 into "S", so the labels read S, 1, 2, and the picture
                ' names are parSd(1).png, par1d(1).png and par2d(1).png.
                row(0).AddParagraph(i.ToString.Replace("0", "S"))
                ImgPath = My.Application.Info.DirectoryPath & "\IMG\pareti\par" & i.ToString.Replace("0", "S") & "d(1).png"
                Dim cp3 As Paragraph = row(1).AddParagraph()
                cp3.Format.Alignment = ParagraphAlignment.Center
                cp3.AddImage(ImgPath)
                If calp.par(ip(i)).descr IsNot Nothing Then
                    row(2).AddParagraph(calp.par(ip(i)).descr)
                End If
                row(3).AddParagraph(Format(calp.par(ip(i)).MassaSup, "0.0"))
                row(5).AddParagraph(Format(calp.par(ip(i)).acu.Rw, "0.0"))
                row(6).AddParagraph(calp.strAdd(ip(i)).descr)


                ' Only row S gets an Ln,eq,0,w value and a ΔLw. Rows 1 and 2 leave column 4 empty
                ' and show ΔRw in column 7.
                If i = 0 Then
                    row(4).AddParagraph(Format(calp.par(ip(i)).acu.Lnw, "0.0"))
                    row(7).AddParagraph(Format(calp.strAdd(ip(i)).acu.DeltaLw, "0.0"))
                Else
                    row(7).AddParagraph(Format(calp.strAdd(ip(i)).acu.DeltaRw, "0.0"))
                End If


            Next i
        Else   'SfasatoGiunti
            ' In the staggered layout, element S takes two rows. Columns 0 to 5 use MergeDown = 1
            ' to span both rows, while columns 6 and 7 hold the upper-side layer strAdd(0) on the
            ' first row and the lower-side layer strAdd(9) on the second.
            row = tbl.AddRow
            row(0).MergeDown = 1
            row(0).AddParagraph("S")
            row(1).MergeDown = 1
            ImgPath = My.Application.Info.DirectoryPath & "\IMG\pareti\parSg.png"
            Dim cp3 As Paragraph = row(1).AddParagraph()
            cp3.Format.Alignment = ParagraphAlignment.Center
            cp3.AddImage(ImgPath)
            row(2).MergeDown = 1
            If calp.par(0).descr IsNot Nothing Then row(2).AddParagraph(calp.par(0).descr)
            row(3).MergeDown = 1
            row(3).AddParagraph(Format(calp.par(0).MassaSup, "0.0"))
            row(4).MergeDown = 1
            row(4).AddParagraph(Format(calp.par(0).acu.Lnw, "0.0"))
            row(5).MergeDown = 1
            row(5).AddParagraph(Format(calp.par(0).acu.Rw, "0.0"))
            row(6).AddParagraph("Lato superiore: " & calp.strAdd(0).descr)
            row(7).AddParagraph(Format(calp.strAdd(0).acu.DeltaLw, "0.0"))

            ' LastTable is the same object as tbl here, because tbl was the last table added to
            ' sez.
            row = sez.LastTable.AddRow
            row(6).AddParagraph("Lato inferiore: " & calp.strAdd(9).descr)
            row(7).AddParagraph(Format(calp.strAdd(9).acu.DeltaLw, "0.0"))

            ' Elements 1 to 8 read par(i) and strAdd(i) directly. Lnw and Rw are printed only when
            ' they are above zero, so a 0 leaves the cell blank.
            For i As Integer = 1 To 8
                row = tbl.AddRow
                row(0).AddParagraph(i.ToString)
                ImgPath = My.Application.Info.DirectoryPath & "\IMG\pareti\par" & i & "g.png"
                Dim cpi As Paragraph = row(1).AddParagraph()
                cpi.AddImage(ImgPath)
                cpi.Format.Alignment = ParagraphAlignment.Center
                If calp.par(i).descr IsNot Nothing Then
                    row(2).AddParagraph(calp.par(i).descr)
                End If
                row(3).AddParagraph(Format(calp.par(i).MassaSup, "0.0"))
                If calp.par(i).acu.Lnw > 0 Then row(4).AddParagraph(Format(calp.par(i).acu.Lnw, "0.0"))
                If calp.par(i).acu.Rw > 0 Then row(5).AddParagraph(Format(calp.par(i).acu.Rw, "0.0"))
                ' Layer cells are filled only when the layer has a description. If both DeltaLw
                ' and DeltaRw are non-zero, column 7 receives two paragraphs, ΔLw first.
                If Not String.IsNullOrEmpty(calp.strAdd(i).descr) Then
                    row(6).AddParagraph(calp.strAdd(i).descr)
                    If calp.strAdd(i).acu.DeltaLw <> 0 Then row(7).AddParagraph(Format(calp.strAdd(i).acu.DeltaLw, "0.0"))
                    If calp.strAdd(i).acu.DeltaRw <> 0 Then row(7).AddParagraph(Format(calp.strAdd(i).acu.DeltaRw, "0.0"))
                End If
            Next

        End If
        ' A page break puts the junction table on a new page.
        sez.AddPageBreak()


        sez.AddParagraph().AddFormattedText("Giunti", TextFormat.Bold)
        tbl = sez.AddTable
        tbl.Borders.Width = 1
        tbl.Rows.VerticalAlignment = VerticalAlignment.Center
        tbl.Format.Alignment = ParagraphAlignment.Center
        ' Seven columns: the label, the side picture, the junction picture, the description,
        ' length, dynamic stiffness and load on the resilient material.
        tbl.AddColumn("1cm").Shading.Color = lightGray
        tbl.AddColumn("1.5cm")
        tbl.AddColumn("1.5cm")
        tbl.AddColumn("7cm").Format.Alignment = ParagraphAlignment.Left
        tbl.AddColumn("2cm")
        tbl.AddColumn("2cm")
        tbl.AddColumn("2cm")
        row = tbl.AddRow
        row.Shading.Color = lightGray
        row.Format.Alignment = ParagraphAlignment.Center
        row(1).AddParagraph("Lato")
        row(3).AddParagraph("Tipo di collegamento")
        row(4).AddParagraph("Lunghezza [m]")
        row(5).AddParagraph("Rigidità dinamica [MN/m³]")
        row(6).AddParagraph("Carico sul materiale resiliente [kN/m²]")


        ' Layout 1 has a single junction row, labelled "2", taken from giunto(2).
        If calp.Tipo = 1 Then
            row = tbl.AddRow
            row(0).AddParagraph("2")
            ImgPath = My.Application.Info.DirectoryPath & "\IMG\lati\lato2d.png"
            Dim cp3 As Paragraph = row(1).AddParagraph()
            cp3.AddImage(ImgPath)
            cp3.Format.Alignment = ParagraphAlignment.Center
            Try
                ' Type 100 looks up the junction picture by matching giunti.testo to Descr, with
                ' Nothing sent as an empty string. If several rows match, the last one read sets
                ' the path. If none match, ImgPath keeps the side-picture path from the line
                ' above, so that picture is shown twice.
                If calp.giunto(2).Tipo = 100 Then
                    Using cmdGiunto As New SQLiteCommand("SELECT ID,azienda FROM giunti " & "WHERE testo = @testo", ZenvozoIO.connUte)
                    cmdGiunto.Parameters.AddWithValue("@testo", If(calp.giunto(2).Descr, ""))
                    Using readerGiunto As SQLiteDataReader = cmdGiunto.ExecuteReader()
                    Dim idGiunto As Integer
                    Dim azienda As String
                    While readerGiunto.Read()
                        idGiunto = readerGiunto("ID")
                        azienda = readerGiunto("azienda").ToString
                        ' The path points under the user's Documents folder, to a subfolder named
                        ' after the row's azienda value and a file named <ID>.jpg.
                        ImgPath = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Software ZENVOZO\ECHO\GIUNTI\" & azienda & "\" & idGiunto.ToString & ".jpg"
                    End While
                    readerGiunto.Close()
                    End Using
                    End Using
                Else
                    ImgPath = My.Application.Info.DirectoryPath & "\IMG\giunti\giunto_tipo_" & calp.giunto(2).Tipo & ".png"
                End If
            Catch ex As Exception
                ImgPath = My.Resources.Image_error.ToString
            End Try
            Dim cp2 As Paragraph = row(2).AddParagraph()
            Dim imgGiunto As MigraDoc.DocumentObjectModel.Shapes.Image = cp2.AddImage(ImgPath)
            ' Only the height is fixed, at 1.4 cm, so junction pictures line up at one height
            ' whatever their source size.
            imgGiunto.Height = "1.4cm"
            cp2.Format.Alignment = ParagraphAlignment.Center
            If calp.giunto(2).Descr IsNot Nothing Then
                row(3).AddParagraph(calp.giunto(2).Descr)
            End If
            row(4).AddParagraph(Format(calp.giunto(2).Lungh, "0.0"))
            ' Stiffness S1 and load are shown only for types 5 to 12. For example, type 4 or type
            ' 100 prints "-", and type 5 prints S1. And evaluates both comparisons, which is
            ' harmless here because they have no side effects.
            If (calp.giunto(2).Tipo > 4) And (calp.giunto(2).Tipo < 13) Then
                row(5).AddParagraph(calp.giunto(2).S1.ToString)
                row(6).AddParagraph(calp.giunto(2).Carico.ToString)
            Else
                row(5).AddParagraph("-")
                row(6).AddParagraph("-")
            End If
        Else
            ' The staggered layout shows junctions 1 to 4, labelled S-5 to S-8, with side pictures
            ' lato1g to lato4g. Each row uses the same type-100 lookup and stiffness rule as
            ' layout 1.
            For i As Integer = 1 To 4
                row = tbl.AddRow
                row(0).AddParagraph("S-" & (i + 4).ToString)
                ImgPath = My.Application.Info.DirectoryPath & "\IMG\lati\lato" & i & "g.png"
                Dim cp3 As Paragraph = row(1).AddParagraph()
                cp3.AddImage(ImgPath)
                cp3.Format.Alignment = ParagraphAlignment.Center
                Try
                    If calp.giunto(i).Tipo = 100 Then
                        Using cmdGiunto As New SQLiteCommand("SELECT ID,azienda FROM giunti " & "WHERE testo = @testo", ZenvozoIO.connUte)
                        cmdGiunto.Parameters.AddWithValue("@testo", If(calp.giunto(i).Descr, ""))
                        Using readerGiunto As SQLiteDataReader = cmdGiunto.ExecuteReader()
                        Dim idGiunto As Integer
                        Dim azienda As String
                        While readerGiunto.Read()
                            idGiunto = readerGiunto("ID")
                            azienda = readerGiunto("azienda").ToString
                            ImgPath = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Software ZENVOZO\ECHO\GIUNTI\" & azienda & "\" & idGiunto.ToString & ".jpg"
                        End While
                        readerGiunto.Close()
                        End Using
                        End Using
                    Else
                        ImgPath = My.Application.Info.DirectoryPath & "\IMG\giunti\giunto_tipo_" & calp.giunto(i).Tipo & ".png"
                    End If
                Catch ex As Exception
                    ImgPath = My.Resources.Image_error.ToString
                End Try
                Dim cp2 As Paragraph = row(2).AddParagraph()
                Dim imgGiunto As MigraDoc.DocumentObjectModel.Shapes.Image = cp2.AddImage(ImgPath)
                imgGiunto.Height = "1.4cm"
                cp2.Format.Alignment = ParagraphAlignment.Center
                If calp.giunto(i).Descr IsNot Nothing Then
                    row(3).AddParagraph(calp.giunto(i).Descr)
                End If
                row(4).AddParagraph(Format(calp.giunto(i).Lungh, "0.0"))
                If (calp.giunto(i).Tipo > 4) And (calp.giunto(i).Tipo < 13) Then
                    row(5).AddParagraph(calp.giunto(i).S1.ToString)
                    row(6).AddParagraph(calp.giunto(i).Carico.ToString)
                Else
                    row(5).AddParagraph("-")
                    row(6).AddParagraph("-")
                End If
            Next i
        End If

        sez.AddParagraph()
        ' This table lists one row per flanking path: the path label, the path picture, the
        ' junction description and its Lij value to two decimals.
        sez.AddParagraph().AddFormattedText("L" & "ij" & " - Rumore da calpestio per trasmissione laterale relativo al percorso i-j", TextFormat.Bold)
        tbl = sez.AddTable
        tbl.Borders.Width = 1
        tbl.Rows.VerticalAlignment = VerticalAlignment.Center
        tbl.Format.Alignment = ParagraphAlignment.Center
        tbl.AddColumn("2cm").Shading.Color = lightGray
        tbl.AddColumn("1.5cm")
        tbl.AddColumn("12cm").Format.Alignment = ParagraphAlignment.Left
        tbl.AddColumn("1.5cm")
        row = tbl.AddRow
        row.Format.Alignment = ParagraphAlignment.Center
        row.Shading.Color = lightGray
        row(0).AddParagraph("Percorso")
        row(2).AddParagraph("Tipo di collegamento")
        row(3).AddParagraph("Lij [dB]")
        ' Layout 1 has two paths, S-1 and S-2, both described by junction 2. get_Lij(2, 3 - i)
        ' reads (2, 2) for S-1 and (2, 1) for S-2.
        If calp.Tipo = 1 Then
            For i As Integer = 1 To 2
                row = tbl.AddRow
                row(0).AddParagraph("S-" & i.ToString)
                ImgPath = My.Application.Info.DirectoryPath & "\IMG\percorsi\percS-" & i.ToString & "d.png"
                Dim cp2 As Paragraph = row(1).AddParagraph()
                cp2.AddImage(ImgPath)
                cp2.Format.Alignment = ParagraphAlignment.Center
                If calp.giunto(2).Descr IsNot Nothing Then
                    row(2).AddParagraph(calp.giunto(2).Descr)
                End If
                row(3).AddParagraph(calp.get_Lij(2, 3 - i).ToString("0.00"))
            Next i
        Else   'SfasatoGiunti
            ' The staggered layout starts with the direct-transmission row read from get_Lij(0,
            ' 0). Junction i (1 to 4) then gives path S-(i+4), read from get_Lij(i, 3).
            row = tbl.AddRow
            row(0).AddParagraph("S")
            ImgPath = My.Application.Info.DirectoryPath & "\IMG\percorsi\percSg.png"
            Dim cp2 As Paragraph = row(1).AddParagraph()
            cp2.AddImage(ImgPath)
            cp2.Format.Alignment = ParagraphAlignment.Center
            row(2).AddParagraph("Trasmissione diretta")
            row(3).AddParagraph(calp.get_Lij(0, 0).ToString("0.00"))
            For i As Integer = 1 To 4
                row = tbl.AddRow
                row(0).AddParagraph("S-" & (i + 4).ToString)
                ImgPath = My.Application.Info.DirectoryPath & "\IMG\percorsi\percS-" & (i + 4) & "g.png"
                Dim cpp As Paragraph = row(1).AddParagraph()
                cpp.AddImage(ImgPath)
                cpp.Format.Alignment = ParagraphAlignment.Center
                If calp.giunto(i).Descr IsNot Nothing Then
                    row(2).AddParagraph(calp.giunto(i).Descr)
                End If
                row(3).AddParagraph(calp.get_Lij(i, 3).ToString("0.00"))
            Next
        End If

        sez.AddParagraph()
        sez.AddParagraph().AddFormattedText("Risultati", "Heading4")
        ' Two equal columns list the computed index, its uncertainty, the building category, the
        ' limit and the pass/fail mark.
        tbl = sez.AddTable
        tbl.Borders.Width = 1
        tbl.Rows.VerticalAlignment = VerticalAlignment.Center
        tbl.AddColumn("8.5cm").Shading.Color = lightGray
        tbl.AddColumn("8.5cm").Format.Alignment = ParagraphAlignment.Center
        row = tbl.AddRow
        Dim cnr As Paragraph = row(0).AddParagraph("L'")
        cnr.AddFormattedText("n,w ", fntSub)
        cnr.AddText("[dB]")
        row(1).AddParagraph(Format(calp.Indice, "0.0"))
        row = tbl.AddRow
        row(0).AddParagraph("Incertezza [dB]")
        row(1).AddParagraph(Format(calp.ULw, "0.00"))
        row = tbl.AddRow
        row(0).AddParagraph("Categoria dell'edificio")
        ' SdestUso turns the numeric DestUso code into the category text shown in the report.
        row(1).AddParagraph(SdestUso(calp.DestUso))
        row = tbl.AddRow
        Dim cfr As Paragraph = row(0).AddParagraph("L'")
        cfr.AddFormattedText("n,w ", fntSub)
        cfr.AddText("massimo DPCM 5/12/1997 [dB]")
        ' IndiceRif is the limit that Indice is compared with in the last row.
        row(1).AddParagraph(Format(calp.IndiceRif, "0.0"))
        row = tbl.AddRow
        row(0).AddParagraph("Verifica limite")
        ' Item1 is the mark character, Item2 its colour and Item3 the font it must be drawn in,
        ' since the character's look depends on that font.
        Dim ris As Tuple(Of Char, System.Drawing.Color, System.Drawing.Font)
        ' The check is inclusive, so an index equal to the limit gets SetComparisonResult(1).
        If calp.Indice <= calp.IndiceRif Then
            ris = SetComparisonResult(1)
        Else
            ris = SetComparisonResult(0)
        End If
        Dim p5 As Paragraph = row(1).AddParagraph()
        ' The System.Drawing colour is copied into MigraDoc through its R, G and B channels only,
        ' and the font is rebuilt from the System.Drawing font's OriginalFontName.
        p5.AddFormattedText(ris.Item1, New MigraDoc.DocumentObjectModel.Font(ris.Item3.OriginalFontName) With {.Color = MigraDoc.DocumentObjectModel.Color.FromRgb(ris.Item2.R, ris.Item2.G, ris.Item2.B)})
        ' A closing page break makes whatever follows start on a new page.
        sez.AddPageBreak()

    End Sub

#End Region
End Class
