' Computes the facade sound insulation index D2m,nT,w of a corner room by combining up to two
' walls and a roof, whose indices come from the ClsFacciata objects in Prog.calcoli(1). Distance
' corrections come from DeltaD, looked up by floor and room type. The Indice getter recomputes the
' value on every read and also sets ambienteDescr, so the report text always follows the latest
' read of Indice. ScriviRiga fills a grid row and ScriviCalc writes the MigraDoc report section
' with the limit checks. Salva and Apri store and load the object in the rap and faccAngoli tables
' under type 10, which the constructor assigns.
Imports Echo.modEcho
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Tables
Imports it.zenvozo.base

Public Class ClsFaccAngolo
    Inherits ClsRap 'Piano e pareti PAR01/02 01/02
    ' Biblio7 p. 64 par. 2.2.3
    'Distanze dei microfoni puntuale e lineare dalle entrambe le pareti  x=2 y=x:
    Private ReadOnly DeltaD As Integer(,,)

    ''' <summary>
    ''' Three slots holding positions in Prog.calcoli(1): slots 0 and 1 are the walls, slot 2 is the
    ''' roof, and -1 marks an empty slot.
    ''' </summary>
    Public IFacc() As Integer
    ''' <summary>
    ''' Row of DeltaD, and also the item index of the grid combo in ScriviRiga.
    ''' </summary>
    Public piano As Integer
    ''' <summary>
    ''' The tens digit chooses the room type in Indice and the units digit the DeltaD column; for
    ''' example, 21 means two walls and a roof with column 1.
    ''' </summary>
    Public ambiente As Integer

    ''' <summary>
    ''' Set only inside the Indice getter.
    ''' </summary>
    Public ambienteDescr As String

    Sub New()
        MyBase.New()
        DeltaD = {
          {{0, 0}, {0, 15}, {15, 0}, {15, 15}, {10, 10}, {11, 11}, {11, 11}, {11, 11}, {11, 11}},
          {{2, 2}, {2, 12}, {12, 2}, {12, 12}, {16, 16}, {17, 17}, {17, 17}, {17, 17}, {17, 17}},
          {{12, 12}, {12, 12}, {12, 12}, {12, 12}, {16, 16}, {17, 17}, {17, 17}, {17, 17}, {17, 17}},
          {{11, 11}, {11, 11}, {11, 11}, {11, 11}, {15, 15}, {15, 15}, {15, 15}, {15, 15}, {15, 15}}
      }
        IFacc = {-1, -1, -1}
        'Non inizializzata
        piano = -1
        ambiente = -1
        ' Apri filters on rap.tipo=10 and Salva writes this value, so the two must match.
        Tipo = 10

        ' Each row holds three limits, which ScriviCalc reads as the DPCM, CAM and user minimums
        ' through Me(DestUso, 0), (…, 1) and (…, 2). The user column starts at 0.
        mIndiceRif = New List(Of Double())
        mIndiceRif.Add({40, 40, 0})
        mIndiceRif.Add({40, 40, 0})
        mIndiceRif.Add({42, 40, 0})
        mIndiceRif.Add({45, 43, 0})
        mIndiceRif.Add({48, 43, 0})
        mIndiceRif.Add({42, 40, 0})
        mIndiceRif.Add({42, 40, 0})
    End Sub

    Public Overrides Property Indice As Double
        Get
            Try
                ' For tens digits other than 0 to 2, mIndice is left untouched, so the last stored
                ' or set value is returned.
                Select Case ambiente \ 10
                    Case 0
                        ambienteDescr = "due pareti"
                        Dim indice0 As Double = CType(Prog.calcoli(1)(IFacc(0)), ClsFacciata).Indice
                        Dim indice1 As Double = CType(Prog.calcoli(1)(IFacc(1)), ClsFacciata).Indice
                        ' The sides are crossed: side 1 corrects indice0 inside partInd1, and side
                        ' 0 corrects indice1 inside partInd0.
                        Dim deltaDinc0 As Integer = DeltaD(piano, ambiente Mod 10, 1)
                        Dim deltaDinc1 As Integer = DeltaD(piano, ambiente Mod 10, 0)

                        ' Decibel energy sum. For example, with piano 0, ambiente 1 and both
                        ' indices 40, partInd0 = 40 − 3.01 = 36.99 and partInd1 = −10·log10(1e-4 +
                        ' 10^-5.5) ≈ 39.86.
                        Dim partInd0 As Double = -10 * Math.Log10(Math.Pow(10, -indice0 / 10) + Math.Pow(10, -(indice1 + deltaDinc1) / 10))
                        Dim partInd1 As Double = -10 * Math.Log10(Math.Pow(10, -indice1 / 10) + Math.Pow(10, -(indice0 + deltaDinc0) / 10))
                        ' Energetic mean of the two partials. Continuing the example, (10^-3.699 +
                        ' 10^-3.986)/2 ≈ 1.516e-4, which gives about 38.2 dB.
                        mIndice = -10 * Math.Log10((Math.Pow(10, -partInd0 / 10) + Math.Pow(10, -partInd1 / 10)) / 2)
                    Case 1
                        ambienteDescr = "una parete e un tetto"
                        'IFacc(0) parete, IFacc(2) tetto
                        Dim indice0 As Double = CType(Prog.calcoli(1)(IFacc(0)), ClsFacciata).Indice
                        Dim indice2 As Double = CType(Prog.calcoli(1)(IFacc(2)), ClsFacciata).Indice
                        Dim deltaDinc2 As Integer = DeltaD(piano, 4, 0)

                        ' For example, with piano 0 the roof correction is 10, so 40 dB and 40 dB
                        ' combine to −10·log10(1e-4 + 1e-5) ≈ 39.6 dB.
                        mIndice = -10 * Math.Log10(Math.Pow(10, -indice0 / 10) + Math.Pow(10, -(indice2 + deltaDinc2) / 10))
                    Case 2
                        ambienteDescr = "due pareti e un tetto"
                        'IFacc(0), IFacc(1)  le pareti, IFacc(2) il tetto
                        Dim indice0 As Double = CType(Prog.calcoli(1)(IFacc(0)), ClsFacciata).Indice
                        Dim indice1 As Double = CType(Prog.calcoli(1)(IFacc(1)), ClsFacciata).Indice
                        Dim indice2 As Double = CType(Prog.calcoli(1)(IFacc(2)), ClsFacciata).Indice

                        Dim deltaDinc0 As Integer = DeltaD(piano, ambiente Mod 10, 1)
                        Dim deltaDinc1 As Integer = DeltaD(piano, ambiente Mod 10, 0)
                        ' The same roof correction, from column 5, enters both partials, which are
                        ' then averaged as in the two-wall case.
                        Dim deltaDinc2 As Integer = DeltaD(piano, 5, 0)

                        Dim partInd0 As Double = -10 * Math.Log10(Math.Pow(10, -indice0 / 10) + Math.Pow(10, -(indice1 + deltaDinc1) / 10) + Math.Pow(10, -(indice2 + deltaDinc2) / 10))
                        Dim partInd1 As Double = -10 * Math.Log10(Math.Pow(10, -indice1 / 10) + Math.Pow(10, -(indice0 + deltaDinc0) / 10) + Math.Pow(10, -(indice2 + deltaDinc2) / 10))

                        mIndice = -10 * Math.Log10((Math.Pow(10, -partInd0 / 10) + Math.Pow(10, -partInd1 / 10)) / 2)
                End Select

                Return mIndice
            Catch
                Return 0
            End Try
        End Get
        Set(value As Double)
            ' For room types 0 to 2, the next read of Indice overwrites this value.
            mIndice = value
        End Set
    End Property

    Protected Overrides Function CreaCopia() As ClsCalcolo
        ' IFacc and each row of limits are copied, so the copy's user limit is its own.
        Return New ClsFaccAngolo With {
            .ambiente = ambiente,
            .IFacc = IFacc.ToArray,
            .Descr = Descr,
            .piano = piano,
            .DestUso = DestUso,
            .bDPCM = bDPCM,
            .bCAM = bCAM,
            .bUte = bUte,
            .mIndiceRif = mIndiceRif.ConvertAll(Function(x) x.ToArray)
        }
    End Function

    Public Overloads Function Clone() As ClsFaccAngolo
        ' Typed wrapper so callers get a ClsFaccAngolo without casting.
        Return CType(CreaCopia(), ClsFaccAngolo)
    End Function

    Public Overrides Sub ScriviRiga(ByRef grd As DataGridView, index As Integer)
        ' piano indexes the combo items directly, so it must be a valid item position.
        Dim cell As DataGridViewComboBoxCell = grd.Rows(index).Cells(1)
        With grd.Rows(index)
            .HeaderCell.Value = (index + 1).ToString()
            .Cells(0).Value = Descr
            .Cells(1).Value = cell.Items(piano).ToString
            ' Reading Indice recomputes it and refreshes ambienteDescr.
            .Cells(2).Value = Indice.ToString("0.0")

            grd.CurrentCell = .Cells(0)
        End With
    End Sub

    Public Overrides Sub ScriviCalc(ByRef sec As Section)
        'Scrive il calcolo nel report
        sec.AddParagraph(Descr, "Heading4")
        sec.Add(ZenvozoRtfRep.Table2.Clone)
        Dim tb = sec.LastTable
        Dim r As Row = tb.AddRow
        r(0).AddParagraph("Piano")
        ' The integer floor is printed through its PianoDescr enum name.
        r(1).AddParagraph(CType(piano, PianoDescr).ToString)

        r = tb.AddRow
        r(0).AddParagraph("Tipo di ambiente")
        ' Shows the text left by the latest read of Indice; this method reads Indice only further
        ' down.
        r(1).AddParagraph($"Ambiente d'angolo con {ambienteDescr}")

        r = tb.AddRow
        r(0).AddParagraph("Posizione sorgente")
        ' The file name joins piano \ 2 with the whole ambiente; for example, piano 3 and ambiente
        ' 21 give "ang121.png".
        ZenvozoRtfRep.AddImageToParagraph(Image.FromFile(PercorsoImg(My.Application.Info.DirectoryPath & "\IMG\angoli\ang" & piano \ 2 & ambiente & ".png")), r(1).AddParagraph(), 0, ParagraphAlignment.Center)
        sec.AddParagraph()

        tb = sec.AddTable
        With tb
            .Borders.Width = 1
            .Rows.VerticalAlignment = VerticalAlignment.Center
            .AddColumn("10.5cm")
            .AddColumn("6.5cm").Format.Alignment = ParagraphAlignment.Center

            r = .AddRow
            r.Shading.Color = ZenvozoRtfRep.lightGray
            r(0).AddParagraph("Facciate coinvolte nel calcolo")
            With r(1).AddParagraph("D")
                .AddFormattedText("2m,nT,w", "ped")
                .AddText(" [dB]")
            End With

            Dim i As Integer = 1
            ' Only set slots are listed; the walls are numbered in order and slot 2 is the roof.
            For Each slot As Integer In Enumerable.Range(0, 3).Where(Function(x) IFacc(x) >= 0)
                Dim faccIndex As Integer = IFacc(slot)
                r = .AddRow
                If slot < 2 Then
                    ' i counts the listed rows, so with slots 0 and 2 set the result is "Facciata
                    ' 1" followed by "Tetto".
                    r(0).AddParagraph($"Facciata {i} - {Prog.calcoli(1)(faccIndex).Descr}")
                Else
                    r(0).AddParagraph($"Tetto - {Prog.calcoli(1)(faccIndex).Descr}")
                End If

                r(1).AddParagraph(Prog.calcoli(1)(faccIndex).Indice.ToString("0.0"))
                i += 1
            Next
        End With

        sec.AddParagraph()

        sec.AddParagraph().AddFormattedText("Risultati", "Heading4")

        tb = sec.AddTable
        With tb
            .Borders.Width = 1
            .Rows.VerticalAlignment = VerticalAlignment.Center
            .AddColumn("8.5cm").Shading.Color = ZenvozoRtfRep.lightGray
            .AddColumn("8.5cm").Format.Alignment = ParagraphAlignment.Center

            r = .AddRow
            With r(0).AddParagraph("D")
                .AddFormattedText("2m,nT,w", "ped")
                .AddText(" [dB]")
            End With
            r(1).AddParagraph(Indice.ToString("0.0"))

            r = .AddRow
            ' An empty row without borders or shading, used as a spacer between the result and the
            ' limits.
            r.Borders.Width = 0
            r.Shading.Color = Colors.Transparent
            r = .AddRow
            r(0).AddParagraph("Destinazione d'uso")
            r(1).AddParagraph(SdestUsoDescr(DestUso))
            Dim col As Drawing.Color

            If bDPCM Then
                r = .AddRow
                With r(0).AddParagraph()
                    .AddText("D")
                    .AddFormattedText("2m,nT,w", "ped")
                    .AddText(" minimo DPCM 5/12/97 [dB]")
                End With
                ' Column 0 of the limits row for DestUso is the DPCM minimum.
                r(1).AddParagraph(Me(DestUso, 0).ToString("0.0"))

                r = .AddRow
                r(0).AddParagraph("Verifica limite DPCM 5/12/97")
                ' Convert.ToByte turns pass/fail into 1/0. The returned tuple gives the text, a
                ' System.Drawing colour and a font.
                With ZenvozoRif.SetComparisonResult(Convert.ToByte(Indice >= Me(DestUso, 0)))
                    col = .Item2
                    ' The System.Drawing colour is converted channel by channel into a MigraDoc
                    ' colour.
                    r(1).AddParagraph().AddFormattedText(.Item1, New Font(.Item3.OriginalFontName) With {.Color = MigraDoc.DocumentObjectModel.Color.FromRgb(col.R, col.G, col.B)})
                End With

            End If

            If bCAM Then
                r = .AddRow
                With r(0).AddParagraph()
                    .AddText("D")
                    .AddFormattedText("2m,nT,w", "ped")
                    .AddText(" minimo CAM 2025 [dB]")
                End With
                r(1).AddParagraph(Me(DestUso, 1).ToString("0.0"))

                r = .AddRow
                r(0).AddParagraph("Verifica limite CAM 2025")
                With ZenvozoRif.SetComparisonResult(Convert.ToByte(Indice >= Me(DestUso, 1)))
                    col = .Item2
                    r(1).AddParagraph().AddFormattedText(.Item1, New Font(.Item3.OriginalFontName) With {.Color = MigraDoc.DocumentObjectModel.Color.FromRgb(col.R, col.G, col.B)})
                End With
            End If

            If bUte Then
                r = .AddRow
                With r(0).AddParagraph()
                    .AddText("D")
                    .AddFormattedText("2m,nT,w", "ped")
                    .AddText(" minimo utente [dB]")
                End With
                r(1).AddParagraph(Me(DestUso, 2).ToString("0.0"))

                r = .AddRow
                r(0).AddParagraph("Verifica limite utente")
                With ZenvozoRif.SetComparisonResult(Convert.ToByte(Indice >= Me(DestUso, 2)))
                    col = .Item2
                    r(1).AddParagraph().AddFormattedText(.Item1, New Font(.Item3.OriginalFontName) With {.Color = MigraDoc.DocumentObjectModel.Color.FromRgb(col.R, col.G, col.B)})
                End With
            End If
        End With

        sec.AddParagraph()
        sec.AddPageBreak()
    End Sub

    Public Overrides Sub Salva(cnn As OleDb.OleDbConnection, ID As Integer)
        ' For example, {3, 5, -1} is stored as "3,5,-1"; Apri splits it back into the same array.
        Dim IFaccStr As String = String.Join(",", IFacc)

        'CREAZIONE TRANSAZIONE
        Dim t As OleDb.OleDbTransaction = cnn.BeginTransaction()
        ' OleDb binds parameters by position, so the order of AddWithValue must follow the order
        ' of the VALUES list.
        Dim c As New OleDb.OleDbCommand With {
            .Connection = cnn,
            .Transaction = t,
            .CommandText = "INSERT INTO rap (ID, tipo, destUso, bDPCM, bCAM, bUte, indiceUte) VALUES (@ID, @tipo, @destUso, @bDPCM, @bCAM, @bUte, @indiceUte)"
        }

        With c.Parameters
            .AddWithValue("@ID", ID)
            .AddWithValue("@tipo", Tipo)
            .AddWithValue("@destUso", DestUso)
            .AddWithValue("@bDPCM", bDPCM)
            .AddWithValue("@bCAM", bCAM)
            .AddWithValue("@bUte", bUte)
            ' Only the user limit of the current DestUso is saved; the DPCM and CAM limits are not
            ' written.
            .AddWithValue("@indiceUte", Me(DestUso, 2))
        End With
        c.ExecuteNonQuery()

        c.CommandText = "INSERT INTO faccAngoli (ID, descr, IFacc, piano, ambiente, D2mnTw) VALUES (@ID, @descr, @IFacc, @piano, @ambiente, @D2mnTw)"


        With c.Parameters
            ' The command is reused for the second insert inside the same transaction, so the
            ' earlier parameters are cleared first.
            .Clear()
            .AddWithValue("@ID", ID)
            .AddWithValue("@descr", Descr)
            .AddWithValue("@IFacc", IFaccStr)
            .AddWithValue("@piano", piano)
            .AddWithValue("@ambiente", ambiente)
            ' The index is computed at save time and stored next to its inputs.
            .AddWithValue("@D2mnTw", Indice)

        End With
        c.ExecuteNonQuery()

        'CONFERMA TRANSAZIONE
        t.Commit()
    End Sub

    Public Overrides Sub Apri(cnn As OleDb.OleDbConnection, ID As Integer)
        ' Reads the common rap fields and the corner fields together in one row.
        Dim c As New OleDb.OleDbCommand($"SELECT rap.*, faccAngoli.* FROM rap INNER JOIN faccAngoli ON rap.ID=faccAngoli.ID WHERE rap.tipo=10 AND rap.ID={ID}", cnn)
        Dim r As OleDb.OleDbDataReader
        Try
            r = c.ExecuteReader
        Catch ex As Exception
            ' The fallbacks read faccAngoli alone, first by ID and then by an IDa column. In those
            ' rows the rap fields are absent, which later sends the general-parameter block into
            ' its Catch.
            Try
                c.CommandText = $"SELECT * FROM faccAngoli WHERE ID={ID}"
                r = c.ExecuteReader
            Catch ex1 As Exception
                c.CommandText = $"SELECT * FROM faccAngoli WHERE IDa={ID}"
                r = c.ExecuteReader
            End Try
        End Try

        ' Only the first matching row is read.
        r.Read()
        Descr = r("descr").ToString

        'Array dell'indice delle pareti coinvolte
        IFacc = Split(r("IFacc").ToString, ",").ToList.ConvertAll(AddressOf Convert.ToInt32).ToArray

        piano = CType(r("piano"), Integer)
        ambiente = CType(r("ambiente"), Integer)
        ' The saved value goes through the setter, but for room types 0 to 2 the next read
        ' recomputes it from the current facades.
        Indice = CType(r("D2mnTw"), Double)

        'Parametri generali
        Try
            DestUso = CType(r("destUso"), Byte)
            bDPCM = Convert.ToBoolean(r("bDPCM"))
            bCAM = Convert.ToBoolean(r("bCAM"))
            bUte = Convert.ToBoolean(r("bUte"))

            ' Must follow the DestUso assignment so that the user limit lands in the right row.
            Me(DestUso, 2) = CType(r("indiceUte"), Double)
        Catch ex As Exception  'try per vecchi problemi compatibilità
            ' When the rap fields are missing, the project's DestUso is used and the DPCM check is
            ' switched on.
            DestUso = Prog.DestUso
            bDPCM = True
        End Try
        r.Close()
    End Sub

End Class
