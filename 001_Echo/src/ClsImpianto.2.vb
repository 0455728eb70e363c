' Holds a plant's two noise levels, LA and Li, and checks them against a table of limits that Tipo
' selects and DestUso indexes. Apri loads one record from the rap and impianti tables and falls
' back to older layouts where columns are absent. Salva writes the same fields back inside one
' transaction. ScriviCalc renders the levels and each enabled check (DPCM, CAM, user) into a
' report section. Assigning Tipo rebuilds the limits table, so user limits must be written after
' the final Tipo is set, and both Apri and CreaCopia keep that order.
Imports it.zenvozo.base

Public Class ClsImpianto
    Inherits ClsRap

    ''' <summary>
    ''' LA is compared with the DPCM limit (column 0) and the first user limit (column 2). Apri sets
    ''' it equal to Li when the record has no LA column.
    ''' </summary>
    Public LA As Double
    ''' <summary>
    ''' Li is what Indice returns, so the CAM check and the second user check compare this value.
    ''' </summary>
    Public Li As Double

    ''' <summary>
    ''' Builds a table from whatever Tipo already holds, so the indexer has rows even before Tipo is
    ''' assigned.
    ''' </summary>
    Public Sub New()
        ScegliLimiti()
    End Sub

    ''' <summary>
    ''' The limits table depends on Tipo, so it is chosen again whenever Tipo is set (New ... With
    ''' {.Tipo = TipoRap} in FrmRap, Apri).
    ''' </summary>
    Public Overrides Property Tipo As Byte
        Get
            Return mTipo
        End Get
        Set(value As Byte)
            mTipo = value
            ScegliLimiti()
        End Set
    End Property

    ''' <summary>
    ''' Replaces the whole table with seven rows, one per destination 1 to 7 (row DestUso - 1). Each
    ''' row holds the DPCM limit on LA, the CAM limit on Li and two user limits that start at 0.
    ''' Type 4 gets 25 and 28 in every row. Any other type gets 35 and 33, except rows 3 and 4
    ''' (destinations 4 and 5), which get 34. Because a new list is made, any user limits set before
    ''' are lost.
    ''' </summary>
    Private Sub ScegliLimiti()
        Select Case Tipo
            Case 4
                mIndiceRif = New List(Of Double())
                mIndiceRif.Add({25.0, 28.0, 0.0, 0.0})
                mIndiceRif.Add({25.0, 28.0, 0.0, 0.0})
                mIndiceRif.Add({25.0, 28.0, 0.0, 0.0})
                mIndiceRif.Add({25.0, 28.0, 0.0, 0.0})
                mIndiceRif.Add({25.0, 28.0, 0.0, 0.0})
                mIndiceRif.Add({25.0, 28.0, 0.0, 0.0})
                mIndiceRif.Add({25.0, 28.0, 0.0, 0.0})
            Case Else
                mIndiceRif = New List(Of Double())
                mIndiceRif.Add({35.0, 33.0, 0.0, 0.0})
                mIndiceRif.Add({35.0, 33.0, 0.0, 0.0})
                mIndiceRif.Add({35.0, 33.0, 0.0, 0.0})
                mIndiceRif.Add({35.0, 34.0, 0.0, 0.0})
                mIndiceRif.Add({35.0, 34.0, 0.0, 0.0})
                mIndiceRif.Add({35.0, 33.0, 0.0, 0.0})
                mIndiceRif.Add({35.0, 33.0, 0.0, 0.0})
        End Select
    End Sub

    ''' <summary>
    ''' The Li pass/fail rows in ScriviCalc compare this value, which is Li.
    ''' </summary>
    Public Overrides Property Indice() As Double
        Get
            Return Li
        End Get
        Set(value As Double)
            Li = value
        End Set
    End Property


    ''' <summary>
    ''' Limits of the current DestUso, as ScriviCalc reads them: DPCM on LA (column 0), CAM on Li
    ''' (column 1), user limits on LA and Li (columns 2 and 3, which Salva stores).
    ''' </summary>
    Public ReadOnly Property rDPCM_LA As Double
        Get
            Return Me(DestUso, 0)
        End Get
    End Property

    Public ReadOnly Property rCAM_Li As Double
        Get
            Return Me(DestUso, 1)
        End Get
    End Property

    Public Property rUte_LA As Double
        Get
            Return Me(DestUso, 2)
        End Get
        Set(value As Double)
            Me(DestUso, 2) = value
        End Set
    End Property

    Public Property rUte_Li As Double
        Get
            Return Me(DestUso, 3)
        End Get
        Set(value As Double)
            Me(DestUso, 3) = value
        End Set
    End Property

    Protected Overrides Function CreaCopia() As ClsCalcolo
        Dim fasCopy As ClsImpianto

        fasCopy = CType(MyBase.CreaCopia(), ClsImpianto)
        fasCopy.LA = LA
        fasCopy.Li = Li
        ' Assigning Tipo here builds a default table on the copy. The next line replaces it, so
        ' the copy keeps this object's user limits.
        fasCopy.Tipo = Tipo
        ' Each row of limits is copied, so a user limit written on one leaves the other alone.
        fasCopy.mIndiceRif = mIndiceRif.ConvertAll(Function(x) x.ToArray)
        Return fasCopy
    End Function

    ''' <summary>
    ''' Returns a ClsImpianto-typed result through the same CreaCopia path, so callers need no cast.
    ''' </summary>
    Public Shadows Function Clone() As ClsImpianto
        Return CType(CreaCopia(), ClsImpianto)
    End Function


    Public Overrides Sub Apri(cnn As OleDb.OleDbConnection, ID As Integer)
        Dim hd As OleDb.OleDbDataReader = Nothing
        Dim cmd As OleDb.OleDbCommand
        Dim flds As HashSet(Of String)

        ' The join matches rap and impianti on both ID and tipo. The ORDER BY puts the row with
        ' the lowest impianti.tipo first, and only that first row is read below.
        cmd = New OleDb.OleDbCommand(
            "SELECT rap.*, impianti.* FROM rap INNER JOIN impianti " _
            & $"ON rap.ID=impianti.ID AND rap.tipo=impianti.tipo WHERE rap.ID={ID} " _
            & "ORDER BY impianti.tipo, impianti.ID", cnn)
        ' If the joined query throws, the same command is reused for a query on impianti alone.
        ' The field checks below then fall back to their defaults.
        Try
            hd = cmd.ExecuteReader()
        Catch ex As Exception
            cmd.CommandText = $"SELECT * FROM impianti WHERE ID={ID}"
            hd = cmd.ExecuteReader()
        End Try
        hd.Read()
        ' Field names are collected case-insensitively, so the same code reads both query shapes
        ' and tests for optional columns instead of failing on them.
        flds = Enumerable.Range(0, hd.FieldCount).Select(Function(i) hd.GetName(i)).ToHashSet(StringComparer.OrdinalIgnoreCase)
        If flds.Contains("Mui") Then Mui = CInt(hd("Mui"))
        Descr = hd("descr").ToString
        Li = CDbl(hd("Li"))
        ' Records without LA and destUso take LA from Li and the destination from Prog.DestUso.
        If flds.Contains("LA") AndAlso flds.Contains("destUso") Then
            LA = CDbl(hd("LA"))
            DestUso = CByte(hd("destUso"))
        Else
            LA = Li
            DestUso = Prog.DestUso
        End If
        ' The joined query returns tipo from both tables. The rap column is used when its prefixed
        ' name is present; otherwise the single tipo of the impianti-only query is used.
        If flds.Contains("rap.tipo") Then
            Tipo = CByte(hd("rap.tipo"))
        Else ' vecchio formato query
            Tipo = CByte(hd("tipo"))
        End If
        ' Stored types 0 to 3 are moved to 4 to 7, so 0 becomes 4. Labels and ScegliLimiti only
        ' test for 4.
        If Tipo < 4 Then Tipo += 4
        ' Both Tipo assignments above rebuild the limits table, so the user limits are written
        ' only here, once Tipo is final.
        If flds.Contains("bDPCM") Then
            bDPCM = Convert.ToBoolean(hd("bDPCM"))
            bCAM = Convert.ToBoolean(hd("bCAM"))
            bUte = Convert.ToBoolean(hd("bUte"))
            ' This goes through the default indexer, which writes the row of its first argument,
            ' DestUso. It must follow the DestUso assignment above, and it is dropped when DestUso
            ' is 0.
            Me(DestUso, 2) = CDbl(hd("indiceUte"))
            Me(DestUso, 3) = CDbl(hd("DnTwUte"))
        Else
            ' Without stored flags, only one check is enabled: CAM when Prog.Bclass is 1, DPCM
            ' otherwise. bUte is left unchanged, and the user limits keep the 0 set by
            ' ScegliLimiti.
            If Prog.Bclass = 1 Then
                bCAM = True
            Else
                bDPCM = True
            End If
        End If
        hd.Close()
    End Sub

    ''' <summary>
    ''' Writes one row to rap and one to impianti in a single transaction. If either insert throws,
    ''' the Using block disposes the uncommitted transaction, which rolls it back. Tipo is stored
    ''' after the +4 shift, so Apri does not shift it again on reload.
    ''' </summary>
    Public Overrides Sub Salva(cnn As OleDb.OleDbConnection, ID As Integer)
        Dim trans As OleDb.OleDbTransaction
        Dim cmd As OleDb.OleDbCommand
        With cnn
            trans = .BeginTransaction()
        End With
        Using trans
        cmd = New OleDb.OleDbCommand With {
            .Connection = cnn, .Transaction = trans,
            .CommandText = "INSERT INTO rap (ID, tipo, destUso, bDPCM, bCAM, bUte, Mui, " _
            & "indiceUte, DnTwUte) VALUES (@ID, @tipo, @destUso, @bDPCM, @bCAM, @bUte, @Mui, @indiceUte, " _
            & "@DnTwUte)"
        }
        ' OleDb binds parameters by position, not by name, so each AddWithValue must follow the
        ' order of the placeholders in CommandText.
        With cmd.Parameters
            .AddWithValue("@ID", ID)
            .AddWithValue("@tipo", Tipo)
            .AddWithValue("@destUso", DestUso)
            .AddWithValue("@bDPCM", bDPCM)
            .AddWithValue("@bCAM", bCAM)
            .AddWithValue("@bUte", bUte)
            .AddWithValue("@Mui", Mui)
            ' Only the user limits of the current DestUso are saved. With DestUso 0, the indexer
            ' returns 0 for both.
            .AddWithValue("@indiceUte", Me(DestUso, 2))
            .AddWithValue("@DnTwUte", Me(DestUso, 3))
        End With
        cmd.ExecuteNonQuery()
        cmd.CommandText = "INSERT INTO impianti (ID, tipo, descr, LA, Li) VALUES (@ID, @tipo, @descr, " _
            & "@LA, @Li)"
        With cmd.Parameters
            ' The command is reused, so the rap parameters are cleared before the impianti ones
            ' are bound in their own positional order.
            .Clear()
            .AddWithValue("@ID", ID)
            .AddWithValue("@tipo", Tipo)
            .AddWithValue("@descr", Descr)
            .AddWithValue("@LA", LA)
            .AddWithValue("@Li", Li)
        End With
        cmd.ExecuteNonQuery()
        trans.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Adds the plant heading and the levels table, then a reference table with a limit row and a
    ''' result row per enabled check: two rows for DPCM, two for CAM and four for the user limits.
    ''' Tipo 4 labels the levels as LA,eq and Li,c; other types use LA,S,max and Li,d.
    ''' </summary>
    Public Overrides Sub ScriviCalc(ByRef sec As MigraDoc.DocumentObjectModel.Section)
        Dim tb As MigraDoc.DocumentObjectModel.Tables.Table
        Dim rg As MigraDoc.DocumentObjectModel.Tables.Row
        Dim par As MigraDoc.DocumentObjectModel.Paragraph
        Dim wResult As Tuple(Of Char, Drawing.Color, Drawing.Font)

        sec.AddParagraph(If(Descr Is Nothing, "", Descr), "Heading3")
        sec.AddParagraph()
        sec.AddParagraph().AddFormattedText("Livello rumore impianto", MigraDoc.DocumentObjectModel.TextFormat.Bold)
        ' The levels table starts as a clone of a template table. LastTable fetches the inserted
        ' copy so rows can be added to it.
        sec.Add(ZenvozoRtfRep.Table2.Clone)
        tb = sec.LastTable
        rg = tb.AddRow
        par = rg(0).AddParagraph
        par.AddText("L")
        par.AddFormattedText(If(Tipo = 4, "A,eq", "A,S,max"), "ped")
        par.AddText(" [dBA]")
        rg(1).AddParagraph(LA.ToString("0.0"))
        rg = tb.AddRow
        par = rg(0).AddParagraph
        par.AddText("L")
        par.AddFormattedText(If(Tipo = 4, "i,c", "i,d"), "ped")
        par.AddText(" [dBA]")
        rg(1).AddParagraph(Li.ToString("0.0"))
        ' The count of identical plants is shown only when Prog.Bclass is 1, the same case in
        ' which Apri enables CAM by default.
        If Prog.Bclass = 1 Then
            rg = tb.AddRow
            rg(0).AddParagraph("Numero di impianti uguali")
            rg(1).AddParagraph(Mui.ToString)
        End If

        sec.AddParagraph()
        sec.AddParagraph().AddFormattedText("Valori di riferimento", "Heading4")

        ' Two equal columns: the left is shaded for labels and the right is centred for values.
        tb = sec.AddTable
        tb.Borders.Width = 1
        tb.Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Center
        tb.AddColumn("8.5cm").Shading.Color = ZenvozoRtfRep.lightGray
        tb.AddColumn("8.5cm").Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
        rg = tb.AddRow
        rg(0).AddParagraph("Destinazione d'uso")
        rg(1).AddParagraph(SdestUsoDescr(DestUso))
        If bDPCM Then
            rg = tb.AddRow
            With rg(0).AddParagraph
                .AddText("L")
                .AddFormattedText(If(Tipo = 4, "A,eq", "A,S,max"), "ped")
                .AddText(" massimo DPCM 5/12/97 [dBA]")
            End With
            rg(1).AddParagraph(Me(DestUso, 0).ToString("0.0"))
            rg = tb.AddRow
            rg(0).AddParagraph("Verifica limite DPCM 5/12/97")
            ' The comparison is passed as a byte: 1 when LA is at or under the limit, 0 otherwise.
            ' SetComparisonResult returns the mark, colour and font drawn in the value cell. For
            ' example, Tipo 4 at destination 1 with LA 27.5 against 25.0 passes 0.
            wResult = ZenvozoRif.SetComparisonResult(Convert.ToByte(LA <= Me(DestUso, 0)))
            With rg(1).AddParagraph
                .AddFormattedText(
                    CStr(wResult.Item1),
                    New MigraDoc.DocumentObjectModel.Font(wResult.Item3.OriginalFontName) With {.Color = MigraDoc.DocumentObjectModel.Color.FromRgb(wResult.Item2.R, wResult.Item2.G, wResult.Item2.B)})
            End With
        End If
        If bCAM Then
            rg = tb.AddRow
            With rg(0).AddParagraph
                .AddText("L")
                .AddFormattedText(If(Tipo = 4, "i,c", "i,d"), "ped")
                .AddText(" massimo CAM 2025 [dBA]")
            End With
            rg(1).AddParagraph(Me(DestUso, 1).ToString("0.0"))
            rg = tb.AddRow
            rg(0).AddParagraph("Verifica limite CAM 2025")
            ' Indice is Li, so Li is tested against column 1. For example, Li 32.0 with a non-4
            ' type at destination 4 is compared with 34.0 and passes 1.
            wResult = ZenvozoRif.SetComparisonResult(Convert.ToByte(Indice <= Me(DestUso, 1)))
            With rg(1).AddParagraph
                .AddFormattedText(
                    CStr(wResult.Item1),
                    New MigraDoc.DocumentObjectModel.Font(wResult.Item3.OriginalFontName) With {.Color = MigraDoc.DocumentObjectModel.Color.FromRgb(wResult.Item2.R, wResult.Item2.G, wResult.Item2.B)})
            End With
        End If
        If bUte Then
            rg = tb.AddRow
            With rg(0).AddParagraph
                .AddText("L")
                .AddFormattedText(If(Tipo = 4, "A,eq", "A,S,max"), "ped")
                .AddText(" massimo utente [dBA]")
            End With
            rg(1).AddParagraph(Me(DestUso, 2).ToString("0.0"))
            rg = tb.AddRow
            With rg(0).AddParagraph
                .AddText("Verifica limite L")
                .AddFormattedText(If(Tipo = 4, "A,eq", "A,S,max"), "ped")
                .AddText(" utente [dBA]")
            End With
            ' The user check on LA reads column 2, the value Apri loads from indiceUte.
            wResult = ZenvozoRif.SetComparisonResult(Convert.ToByte(LA <= Me(DestUso, 2)))
            With rg(1).AddParagraph
                .AddFormattedText(
                    CStr(wResult.Item1),
                    New MigraDoc.DocumentObjectModel.Font(wResult.Item3.OriginalFontName) With {.Color = MigraDoc.DocumentObjectModel.Color.FromRgb(wResult.Item2.R, wResult.Item2.G, wResult.Item2.B)})
            End With
            rg = tb.AddRow
            With rg(0).AddParagraph
                .AddText("L")
                .AddFormattedText(If(Tipo = 4, "i,c", "i,d"), "ped")
                .AddText(" massimo utente [dBA]")
            End With
            rg(1).AddParagraph(Me(DestUso, 3).ToString("0.0"))
            rg = tb.AddRow
            With rg(0).AddParagraph
                .AddText("Verifica limite L")
                .AddFormattedText(If(Tipo = 4, "i,c", "i,d"), "ped")
                .AddText(" utente [dBA]")
            End With
            ' The user check on Li reads column 3, the value Apri loads from DnTwUte.
            wResult = ZenvozoRif.SetComparisonResult(Convert.ToByte(Indice <= Me(DestUso, 3)))
            With rg(1).AddParagraph
                .AddFormattedText(
                    CStr(wResult.Item1),
                    New MigraDoc.DocumentObjectModel.Font(wResult.Item3.OriginalFontName) With {.Color = MigraDoc.DocumentObjectModel.Color.FromRgb(wResult.Item2.R, wResult.Item2.G, wResult.Item2.B)})
            End With
        End If

        sec.AddParagraph()
        ' The page break sends whatever follows onto a new page.
        sec.AddPageBreak()

    End Sub
End Class
