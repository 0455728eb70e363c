' Computes a single sound insulation index for a corner room from the indices of up to two walls
' and a roof, and shows, prints, saves and loads that result. The indices in IFacc select facade
' entries in Prog.calcoli(1). The Indice getter reads their indices and combines them with offsets
' from DeltaD, chosen by floor and room type. The getter also fills ambienteDescr, which
' ScriviCalc prints. Salva writes a shared rap row and a faccAngoli row in one transaction, and
' Apri reads them back with the same ID.
Imports OleDb
Imports it.zenvozo.base

Public Class ClsFaccAngolo
    Inherits ClsRap
    Public Enum PianoDescr
        Terra
        Primo
        Secondo
        Terzo
    End Enum

    ''' <summary>
    ''' Offsets in dB indexed as (piano, column, 0 or 1), sized 4 x 9 x 2. Columns 0 to 3 come from
    ''' ambiente Mod 10 for wall pairs, column 4 is the roof case and column 5 is the roof term with
    ''' two walls. For example, piano 0 with column 1 gives Delta1 = 0 and Delta2 = 15.
    ''' </summary>
    Private ReadOnly DeltaD As Integer(,,) = New Integer(,,) {{{0, 0}, {0, 15}, {15, 0}, {15, 15}, {10, 10}, {11, 11}, {11, 11}, {11, 11}, {11, 11}}, {{2, 2}, {2, 12}, {12, 2}, {12, 12}, {16, 16}, {17, 17}, {17, 17}, {17, 17}, {17, 17}}, {{12, 12}, {12, 12}, {12, 12}, {12, 12}, {16, 16}, {17, 17}, {17, 17}, {17, 17}, {17, 17}}, {{11, 11}, {11, 11}, {11, 11}, {11, 11}, {15, 15}, {15, 15}, {15, 15}, {15, 15}, {15, 15}}}


    ''' <summary>
    ''' Slots 0 and 1 hold wall facades and slot 2 holds the roof, each an index into
    ''' Prog.calcoli(1); -1 marks an unset slot.
    ''' </summary>
    Public IFacc As Integer() = New Integer(2) {-1, -1, -1}
    Public piano As Integer = -1
    Public ambiente As Integer = -1
    Public ambienteDescr As String
    ''' <summary>
    ''' Each read recalculates the value and stores it in mIndice. If ambiente \ 10 is outside 0 to
    ''' 2, the value last set is returned unchanged. Any exception, such as an unset slot, a bad
    ''' index or an entry that is not a ClsFacciata, gives 0.
    ''' </summary>
    Public Overrides Property Indice As Double
        Get
            Try
                Dim D2m1w As Double, D2m2w As Double
                ' The tens digit picks the geometry and the units digit picks the DeltaD column.
                ' In VB, -1 \ 10 is 0, so the default ambiente enters case 0, where DeltaD(piano,
                ' -1, ...) throws and the getter returns 0.
                Select Case ambiente \ 10
                    Case 0 '2 pareti
                        ambienteDescr = "due pareti"
                        Dim D1 As Double = CType(Prog.calcoli(1)(IFacc(0)), ClsFacciata).Indice
                        Dim D2 As Double = CType(Prog.calcoli(1)(IFacc(1)), ClsFacciata).Indice
                        Dim Delta2 As Double = DeltaD(piano, ambiente Mod 10, 1)
                        Dim Delta1 As Double = DeltaD(piano, ambiente Mod 10, 0)
                        ' Each path is summed as energy, -10·log10(Σ 10^(-x/10)). With D1 = D2 =
                        ' 40 and both offsets 0, this gives 40 - 3.01 = 36.99 dB.
                        D2m1w = -10 * Math.Log10(10 ^ (-D1 / 10) + 10 ^ (-(D2 + Delta1) / 10))
                        D2m2w = -10 * Math.Log10(10 ^ (-D2 / 10) + 10 ^ (-(D1 + Delta2) / 10))
                        ' Averages the two directions as energy. With D1 = D2 = 40, Delta1 = 0 and
                        ' Delta2 = 15, the directions are 36.99 and 39.86 dB, and the result is
                        ' 38.19 dB.
                        mIndice = -10 * Math.Log10((10 ^ (-D2m1w / 10) + 10 ^ (-D2m2w / 10)) / 2)
                    Case 1 '1 parete e tetto
                        ambienteDescr = "una parete e un tetto"
                        Dim D1 As Double = CType(Prog.calcoli(1)(IFacc(0)), ClsFacciata).Indice
                        Dim D2 As Double = CType(Prog.calcoli(1)(IFacc(2)), ClsFacciata).Indice
                        ' The roof offset always comes from column 4 of the floor, whatever the
                        ' units digit of ambiente.
                        Dim Delta2 As Double = DeltaD(piano, 4, 0)
                        mIndice = -10 * Math.Log10(10 ^ (-D1 / 10) + 10 ^ (-(D2 + Delta2) / 10))
                    Case 2 '2 pareti e tetto
                        ambienteDescr = "due pareti e un tetto"
                        Dim D1 As Double = CType(Prog.calcoli(1)(IFacc(0)), ClsFacciata).Indice
                        Dim D2 As Double = CType(Prog.calcoli(1)(IFacc(1)), ClsFacciata).Indice
                        Dim T As Double = CType(Prog.calcoli(1)(IFacc(2)), ClsFacciata).Indice
                        Dim Delta2 As Double = DeltaD(piano, ambiente Mod 10, 1)
                        Dim Delta1 As Double = DeltaD(piano, ambiente Mod 10, 0)
                        ' The roof term uses column 5 and adds the same Delta3 to both directions.
                        Dim Delta3 As Double = DeltaD(piano, 5, 0)
                        D2m1w = -10 * Math.Log10(10 ^ (-D1 / 10) + 10 ^ (-(D2 + Delta1) / 10) + 10 ^ (-(T + Delta3) / 10))
                        D2m2w = -10 * Math.Log10(10 ^ (-D2 / 10) + 10 ^ (-(D1 + Delta2) / 10) + 10 ^ (-(T + Delta3) / 10))
                        mIndice = -10 * Math.Log10((10 ^ (-D2m1w / 10) + 10 ^ (-D2m2w / 10)) / 2)
                End Select
                Return mIndice
            Catch
                Return 0
            End Try
        End Get
        Set(value As Double)
            mIndice = value
        End Set
    End Property

    ''' <summary>
    ''' Tipo 10 is the value Apri filters on in rap.tipo. Each of the seven limit rows holds three
    ''' values, which ScriviCalc shows as the DPCM, CAM and user limits in that order.
    ''' </summary>
    Public Sub New()
        Tipo = 10
        mIndiceRif = New List(Of Double()) From {New Double() {40, 40, 0}, New Double() {40, 40, 0}, New Double() {42, 40, 0}, New Double() {45, 43, 0}, New Double() {48, 43, 0}, New Double() {42, 40, 0}, New Double() {42, 40, 0}}
    End Sub

    Protected Overrides Function CreaCopia() As ClsCalcolo
        ' IFacc and each row of limits are copied, so the copy's user limit is its own.
        Return New ClsFaccAngolo() With {.ambiente = ambiente, .IFacc = IFacc.ToArray(), .Descr = Descr, .piano = piano, .DestUso = DestUso, .bDPCM = bDPCM, .bCAM = bCAM, .bUte = bUte, .mIndiceRif = mIndiceRif.ConvertAll(Function(x) x.ToArray())}
    End Function
    ''' <summary>
    ''' CreaCopia returns a ClsCalcolo, so the result is converted to ClsFaccAngolo on return.
    ''' </summary>
    Public Function Clone() As ClsFaccAngolo
        Return CreaCopia()
    End Function
    Public Overrides Sub ScriviRiga(grd As DataGridView, index As Integer)
        ' The floor text is taken from the combo cell's item at position piano, so piano must be a
        ' valid item index.
        Dim cella As DataGridViewComboBoxCell = grd.Rows(index).Cells(1)
        With grd.Rows(index)
            .HeaderCell.Value = (index + 1).ToString()
            .Cells(0).Value = Descr
            .Cells(1).Value = cella.Items(piano).ToString()
            ' Reading Indice here also refreshes ambienteDescr.
            .Cells(2).Value = Indice.ToString("0.0")
            grd.CurrentCell = .Cells(0)
        End With
    End Sub
    Public Overrides Sub ScriviCalc(sec As MigraDoc.DocumentObjectModel.Section)
        sec.AddParagraph(Descr, "Heading4")
        sec.Add(ZenvozoRtfRep.Table2.Clone())
        Dim table As MigraDoc.DocumentObjectModel.Tables.Table = sec.LastTable
        Dim riga As MigraDoc.DocumentObjectModel.Tables.Row = table.AddRow()
        riga(0).AddParagraph("Piano")
        riga(1).AddParagraph(CType(piano, PianoDescr).ToString())
        riga = table.AddRow()
        riga(0).AddParagraph("Tipo di ambiente")
        ' ambienteDescr is set only by the Indice getter, so this shows the text from the most
        ' recent read of Indice.
        riga(1).AddParagraph($"Ambiente d'angolo con {ambienteDescr}")
        riga = table.AddRow()
        riga(0).AddParagraph("Posizione sorgente")
        ' piano \ 2 makes one image serve two floors: floors 0 and 1 give 0, and floors 2 and 3
        ' give 1. For example, piano 3 with ambiente 21 loads "ang121.png".
        Dim imgPath = My.Application.Info.DirectoryPath & "\IMG\angoli\ang" & piano \ 2 & ambiente & ".png"
        ZenvozoRtfRep.P(riga(1).AddParagraph(), Image.FromFile(imgPath), 3)
        sec.AddParagraph()
        table = sec.AddTable()
        table.Borders.Width = 1
        table.Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Bottom
        table.AddColumn("10.5cm")
        table.AddColumn("6.5cm").Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
        riga = table.AddRow()
        riga.Shading.Color = ZenvozoRtfRep.lightGray
        riga(0).AddParagraph("Facciate coinvolte nel calcolo")
        ZenvozoRtfRep.T(ZenvozoRtfRep.FT(riga(1).AddParagraph("D"), "2m,nT,w", "ped"), " [dB]")
        Dim i As Integer = 1
        ' Only set slots are listed; the walls are numbered in order and slot 2 is the roof.
        For Each slot In Enumerable.Range(0, 3).Where(Function(x) IFacc(x) >= 0)
            Dim indFacc = IFacc(slot)
            riga = table.AddRow()
            If slot < 2 Then
                riga(0).AddParagraph($"Facciata {i} - {Prog.calcoli(1)(indFacc).Descr}")
            Else
                riga(0).AddParagraph($"Tetto - {Prog.calcoli(1)(indFacc).Descr}")
            End If

            riga(1).AddParagraph(Prog.calcoli(1)(indFacc).Indice.ToString("0.0"))
            i += 1
        Next
        sec.AddParagraph()
        sec.AddParagraph().AddFormattedText("Risultati", "Heading4")
        table = sec.AddTable()
        table.Borders.Width = 1
        table.Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Bottom
        table.AddColumn("8.5cm").Shading.Color = ZenvozoRtfRep.lightGray
        table.AddColumn("8.5cm").Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
        riga = table.AddRow()
        Dim par As MigraDoc.DocumentObjectModel.Paragraph = riga(0).AddParagraph("D")
        ZenvozoRtfRep.T(ZenvozoRtfRep.FT(par, "2m,nT,w", "ped"), " [dB]")
        riga(1).AddParagraph(Indice.ToString("0.0"))
        riga = table.AddRow()
        riga.Borders.Width = 0
        riga.Shading.Color = MigraDoc.DocumentObjectModel.Colors.Transparent
        riga = table.AddRow()
        riga(0).AddParagraph("Destinazione d'uso")
        ' The remaining rows show each limit and its check only when the matching flag (bDPCM,
        ' bCAM, bUte) is on.
        riga(1).AddParagraph(modEcho.SdestUsoDescr(DestUso))
        If bDPCM Then
            riga = table.AddRow()
            par = ZenvozoRtfRep.T(riga(0).AddParagraph(), "D")
            ZenvozoRtfRep.T(ZenvozoRtfRep.FT(par, "2m,nT,w", "ped"), " minimo DPCM 5/12/97 [dB]")
            riga(1).AddParagraph(Me(DestUso, 0).ToString("0.0"))
            riga = table.AddRow()
            riga(0).AddParagraph("Verifica limite DPCM 5/12/97")
            ' The comparison is turned into 1 for a pass or 0 for a fail before it is passed to V.
            ZenvozoRtfRep.V(riga(1).AddParagraph(), Convert.ToInt32(Indice >= Me(DestUso, 0)))
        End If
        If bCAM Then
            riga = table.AddRow()
            par = ZenvozoRtfRep.T(riga(0).AddParagraph(), "D")
            ZenvozoRtfRep.T(ZenvozoRtfRep.FT(par, "2m,nT,w", "ped"), " minimo CAM 2026 [dB]")
            riga(1).AddParagraph(Me(DestUso, 1).ToString("0.0"))
            riga = table.AddRow()
            riga(0).AddParagraph("Verifica limite CAM 2026")
            ZenvozoRtfRep.V(riga(1).AddParagraph(), Convert.ToInt32(Indice >= Me(DestUso, 1)))
        End If
        If bUte Then
            riga = table.AddRow()
            par = ZenvozoRtfRep.T(riga(0).AddParagraph(), "D")
            ZenvozoRtfRep.T(ZenvozoRtfRep.FT(par, "2m,nT,w", "ped"), " minimo utente [dB]")
            riga(1).AddParagraph(Me(DestUso, 2).ToString("0.0"))
            riga = table.AddRow()
            riga(0).AddParagraph("Verifica limite utente")
            ZenvozoRtfRep.V(riga(1).AddParagraph(), Convert.ToInt32(Indice >= Me(DestUso, 2)))
        End If
        sec.AddParagraph()
        sec.AddPageBreak()
    End Sub

    Public Overrides Sub Salva(cnn As OleDbConnection, ID As Integer)
        ' Stores all three slots, unset ones included. For example, {3, 5, -1} becomes "3,5,-1",
        ' which Apri splits back into the same array.
        Dim sIFat As String = String.Join(",", IFacc)
        Dim Trans As OleDbTransaction = cnn.BeginTransaction
        ' Both inserts run on one command inside one transaction and are committed together after
        ' the second insert.
        Dim oleCmd As New OleDbCommand With {.Connection = cnn, .Transaction = Trans, .CommandText = "INSERT INTO rap (ID, tipo, destUso, bDPCM, bCAM, bUte, indiceUte) VALUES (@ID, @tipo, @destUso, @bDPCM, @bCAM, @bUte, @indiceUte)"}
        With oleCmd.Parameters
            ' OleDb binds parameters by position, so the order of the AddWithValue calls must
            ' match the order of the placeholders; the names are only labels.
            .AddWithValue("@ID", ID)
            .AddWithValue("@tipo", Tipo)
            .AddWithValue("@destUso", DestUso)
            .AddWithValue("@bDPCM", bDPCM)
            .AddWithValue("@bCAM", bCAM)
            .AddWithValue("@bUte", bUte)
            .AddWithValue("@indiceUte", Me(DestUso, 2))
        End With
        oleCmd.ExecuteNonQuery()

        oleCmd.CommandText = "INSERT INTO faccAngoli (ID, descr, IFacc, piano, ambiente, D2mnTw) VALUES (@ID, @descr, @IFacc, @piano, @ambiente, @D2mnTw)"
        With oleCmd.Parameters
            ' The first insert's parameters are cleared so that only the six faccAngoli values are
            ' bound.
            .Clear()
            .AddWithValue("@ID", ID)
            .AddWithValue("@descr", Descr)
            .AddWithValue("@IFacc", sIFat)
            .AddWithValue("@piano", piano)
            .AddWithValue("@ambiente", ambiente)
            ' Saves the value freshly computed by the getter, not only the stored field.
            .AddWithValue("@D2mnTw", Indice)
        End With
        oleCmd.ExecuteNonQuery()
        Trans.Commit()
    End Sub

    Public Overrides Sub Apri(cnn As OleDbConnection, ID As Integer)
        ' The joined query reads both tables. If it throws, the two fallbacks read faccAngoli
        ' alone, keyed first by ID and then by IDa.
        Dim oleCmd As New OleDbCommand($"SELECT rap.*, faccAngoli.* FROM rap INNER JOIN faccAngoli ON rap.ID=faccAngoli.ID WHERE rap.tipo=10 AND rap.ID={ID}", cnn)
        Dim oleDR As OleDbDataReader
        Try
            oleDR = oleCmd.ExecuteReader()
        Catch ex As Exception
            Try
                oleCmd.CommandText = $"SELECT * FROM faccAngoli WHERE ID={ID}"
                oleDR = oleCmd.ExecuteReader()
            Catch exa As Exception
                oleCmd.CommandText = $"SELECT * FROM faccAngoli WHERE IDa={ID}"
                oleDR = oleCmd.ExecuteReader()
            End Try
        End Try
        ' Read's result is not checked, so a missing row makes the field reads below throw.
        oleDR.Read()
        Descr = oleDR("descr").ToString()
        IFacc = Split(oleDR("IFacc").ToString(), ",").ToList().ConvertAll(New System.Converter(Of String, Integer)(AddressOf Convert.ToInt32)).ToArray()
        piano = oleDR("piano")
        ambiente = oleDR("ambiente")
        ' The setter only stores this value; the getter recalculates it whenever ambiente selects
        ' a known case.
        Indice = oleDR("D2mnTw")
        'verifiche specifiche versioni successive
        Try
            ' When one of the fallback queries was used, the rap columns are absent and the first
            ' missing field throws. In that case DestUso comes from the project and DPCM checking
            ' is turned on, while any field already assigned keeps its value and bCAM and bUte
            ' keep their previous values.
            DestUso = oleDR("destUso")
            bDPCM = Convert.ToBoolean(oleDR("bDPCM"))
            bCAM = Convert.ToBoolean(oleDR("bCAM"))
            bUte = Convert.ToBoolean(oleDR("bUte"))
            Me(DestUso, 2) = oleDR("indiceUte")
        Catch ex As Exception
            DestUso = Prog.DestUso
            bDPCM = True
        End Try
        oleDR.Close()
    End Sub
End Class
