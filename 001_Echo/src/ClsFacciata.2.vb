' Models a building facade for sound-insulation checks: it sums the sound transmission of its
' elements and their added layers into R'w, turns that into the facade index D2m,nT,w, finds the
' minimum window rating needed to meet the active limit, writes a report section, and loads or
' saves the facade through OleDb or SQLite. Three lists share one position index: element i in
' elementi pairs with entry i in elemAddEst and in elemAddInt, and the loaders pad both layer
' lists to keep that true. Property setters trigger recalculation. Vol and CorrK call CalcIndice;
' IndForma, IndH and IndAlpha call CalcDeltaLfs, which reads connAcu and then calls CalcIndice.
' CalcTau sets mArea as a side effect, so it must run before anything that reads the area.
Imports OleDb
Imports System.Data.SQLite
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Tables
Imports it.zenvozo.base
Imports it.zenvozo.base.ZenvozoRtfRep
Imports it.zenvozo.base.ZenvozoRif

''' <summary>
''' Classe facciata
''' </summary>
Public Class ClsFacciata
    Inherits ClsRap

    ''' <summary>
    ''' Delta L per forma e ind_alpha
    ''' </summary>
    Private mDeltaLfs As Integer

    ''' <summary>
    ''' Volume dell'ambiente [m^3]
    ''' </summary>
    Private mVol As Double

    ''' <summary>
    ''' Indice forma
    ''' </summary>
    Private mIndForma As Integer

    ''' <summary>
    ''' Indice assorbimento
    ''' </summary>
    Private mIndAlpha As Byte

    ''' <summary>
    ''' Indice altezza
    ''' </summary>
    Private mIndH As Byte

    ''' <summary>
    ''' Correzione k
    ''' </summary>
    Private mCorrK As Byte

    ''' <summary>
    ''' Raccolta elementi dell'involucro edilizio
    ''' </summary>
    Public elementi As List(Of ClsPareteAcu)

    ''' <summary>
    ''' Raccolta stati addizionali esterni
    ''' </summary>
    Public elemAddEst As List(Of ClsPareteAcu)

    ''' <summary>
    ''' Raccolta stati addizionali interni
    ''' </summary>
    Public elemAddInt As List(Of ClsPareteAcu)

    ''' <summary>
    ''' Area totale
    ''' </summary>
    Private mArea As Double

    ''' <summary>
    ''' Potere fonoisolante del muro in opera
    ''' </summary>
    Private mRw As Double

    ''' <summary>
    ''' Area finestrata
    ''' </summary>
    Private mAreaF As Double

    ''' <inheritdoc/>
    Public Sub New()
        ' The three part lists are created before any recalculation can run, because CalcTau and
        ' ScriviCalc index into them.
        MyBase.New
        elementi = New List(Of ClsPareteAcu)
        elemAddEst = New List(Of ClsPareteAcu)
        elemAddInt = New List(Of ClsPareteAcu)
        Tipo = 1
        ' Seven rows of three reference values, overwriting what the base constructor set; the
        ' third value of every row starts at 0.
        mIndiceRif =
            New List(Of Double()) From {New Double() {40, 40, 0}, New Double() {40, 40, 0}, New Double() {42, 40, 0}, New Double() {45, 43, 0}, New Double() {48, 43, 0}, New Double() {42, 40, 0}, New Double() {42, 40, 0}}
    End Sub

    ''' <summary>
    ''' Returns the strictest limit among the enabled checks: column 0 is read when bDPCM is set,
    ''' column 1 for bCAM, column 2 for bUte. The list starts with 0, so Max never runs on an empty
    ''' list and the result is 0 when no check is enabled. Example: if bDPCM and bCAM are set and
    ''' those columns give 40 and 43, the result is 43.
    ''' </summary>
    Public Overrides ReadOnly Property IndiceRif As Double
        Get
            Dim lb = New Boolean() {bDPCM, bCAM, bUte}
            Dim LR = New List(Of Double) From {0}
            For I As Integer = 0 To lb.Count - 1
                If lb(I) Then LR.Add(Me.Item(DestUso, CByte(I)))
            Next
            Return LR.Max
        End Get
    End Property

    ''' <inheritdoc />
    Protected Overrides Function CreaCopia() As ClsCalcolo
        ' The property setters below recalculate on each assignment, possibly with an empty
        ' element list, so the final CalcIndice call after the lists are filled is the one whose
        ' result stays.
        Dim BR = CType(MyBase.CreaCopia(), ClsFacciata)
        With BR
            .Vol = Me.Vol
            .CorrK = Me.CorrK
            .IndForma = Me.IndForma
            .IndAlpha = Me.IndAlpha
            .IndH = Me.IndH
            ' Each row array is copied with ToArray, so editing limits on the copy leaves the
            ' original's arrays untouched.
            .mIndiceRif = mIndiceRif.ConvertAll(Function(x) x.ToArray)
            ' Elements and layers are cloned one by one in the same order, which keeps the three
            ' lists aligned by position in the copy.
            For Each par In Me.elementi
                .elementi.Add(par.Clone)
            Next
            For Each pac In Me.elemAddEst
                .elemAddEst.Add(pac.Clone)
            Next
            For Each pac In Me.elemAddInt
                .elemAddInt.Add(pac.Clone)
            Next
            .CalcIndice()
        End With
        Return BR
    End Function

    ''' <summary>
    ''' Clona la facciata
    ''' </summary>
    Public Shadows Function Clone() As ClsFacciata
        Return CType(CreaCopia(), ClsFacciata)
    End Function

    ''' <summary>
    ''' Applies the action to the main elements first, then the external layers, then the internal
    ''' layers.
    ''' </summary>
    Public Overrides Sub ForEachParete(azione As Action(Of List(Of ClsPareteAcu)))
        azione.Invoke(Me.elementi)
        azione.Invoke(Me.elemAddEst)
        azione.Invoke(Me.elemAddInt)
    End Sub

    ''' <summary>
    ''' Correzione K dovuta alla trasmissione laterale
    ''' </summary>
    Public Property CorrK As Byte
        Get
            CorrK = mCorrK
        End Get
        Set(value As Byte)
            mCorrK = value
            ' The index is recomputed at once, so Indice always reflects the current K.
            CalcIndice()
        End Set
    End Property


    ''' <summary>
    ''' Volume dell'ambiente [m^3]
    ''' </summary>
    Public Property Vol As Double
        Get
            Vol = mVol
        End Get
        Set(value As Double)
            mVol = value
            CalcIndice()
        End Set
    End Property

    ''' <summary>
    ''' Indice forma
    ''' </summary>
    Public Property IndForma As Integer
        Get
            IndForma = mIndForma
        End Get
        Set(value As Integer)
            mIndForma = value
            ' A change of shape triggers a database lookup of DeltaLfs followed by a full
            ' recalculation.
            CalcDeltaLfs()
        End Set
    End Property

    ''' <summary>
    ''' Indice altezza
    ''' </summary>
    Public Property IndH As Byte
        Get
            IndH = mIndH
        End Get
        Set(value As Byte)
            mIndH = value
            CalcDeltaLfs()
        End Set
    End Property

    ''' <summary>
    ''' Indice assorbimento
    ''' </summary>
    Public Property IndAlpha As Byte
        Get
            IndAlpha = mIndAlpha
        End Get
        Set(value As Byte)
            mIndAlpha = value
            CalcDeltaLfs()
        End Set
    End Property

    ''' <summary>
    ''' Delta L per forma e ind_alpha
    ''' </summary>
    Public ReadOnly Property DeltaLfs As Integer
        Get
            DeltaLfs = mDeltaLfs
        End Get
    End Property

    ''' <summary>
    ''' Area netta
    ''' </summary>
    Public ReadOnly Property Area As Double
        Get
            Area = mArea
        End Get
    End Property

    ''' <summary>
    ''' Potere fonoisolante del muro in opera
    ''' </summary>
    Public ReadOnly Property Rw As Double
        Get
            Rw = mRw
        End Get
    End Property

    ''' <summary>
    ''' Potere fonoisolante minimo che i serramenti devono avere per rispettare i
    ''' limiti richiesti dalla normativa
    ''' </summary>
    Public ReadOnly Property RwMinFin As Double
        Get
            ' With no window area, or no enabled limit, no window requirement exists and 0 is
            ' returned.
            If mAreaF = 0 Or Me.IndiceRif = 0 Then Return 0
            ' CalcTau with the window area divides the walls' summed transmission by wall plus
            ' window area and also refreshes mArea, which the next line uses.
            Dim TauF = CalcTau(mAreaF)
            ' Inverts the index formula: the result is the total transmission coefficient that
            ' exactly meets IndiceRif. Example: DeltaLfs 0, V 50, wall area 10, window area 2, K
            ' 2, limit 40 gives 10·log10(8/6) ≈ 1.25, then 10^((1.25 − 2 − 40)/10) ≈ 8.41e-5.
            Dim dblTmp = Math.Exp(Math.Log(10) * (mDeltaLfs + 10 * Math.Log(0.16 * mVol / (0.5 * (mArea + mAreaF))) / Math.Log(10) - mCorrK - Me.IndiceRif) / 10)
            ' If the walls alone already use up the allowed transmission, the difference is not
            ' positive and 0 is returned instead of taking the log of a non-positive number.
            If dblTmp - TauF > 0 AndAlso mAreaF > 0 Then
                ' The remaining transmission is spread over the window area. Continuing the
                ' example with one wall of Rw 50 (TauF ≈ 8.33e-6): (12 × 7.58e-5) / 2 ≈ 4.55e-4,
                ' and −10·log10 of that gives about 33.4 dB.
                Return -10 * Math.Log((mArea + mAreaF) * (dblTmp - TauF) / mAreaF) / Math.Log(10)
            End If
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Area finestrata
    ''' </summary>
    Public Property AreaF As Double
        Get
            AreaF = mAreaF
        End Get
        Set(value As Double)
            mAreaF = value
        End Set
    End Property

    ''' <summary>
    ''' Calcola tau
    ''' </summary>
    ''' <param name="Af">Area finestra</param>
    Private Function CalcTau(Af As Double) As Double
        ' Sums the transmission of each element and divides by the total area. It relies on
        ' elemAddEst and elemAddInt having at least as many entries as elementi.
        Dim TauTot As Double
        Dim TauTmp As Double
        Dim DeltaR As Double
        ' mArea is rebuilt from scratch on each call, so it always matches the current element
        ' list.
        mArea = 0
        For I As Integer = 0 To elementi.Count - 1
            'Trasmittanza dell'elemento
            If elementi(I).cat Like "P*" Then 'Porte
                TauTmp = 10 * Math.Exp(-elementi(I).Acu.Lnw * 0.1 * Math.Log(10))
            Else
                ' When both layers reduce insulation (DeltaRw ≤ 0), the larger loss counts in full
                ' and the other counts half. Example: −3 and −1 give −3.5.
                If elemAddEst(I).Acu.DeltaRw <= 0 And elemAddInt(I).Acu.DeltaRw <= 0 Then
                    'Se gli stati addizionali sono entrambi acustici
                    If elemAddEst(I).Acu.DeltaRw < elemAddInt(I).Acu.DeltaRw Then
                        DeltaR = elemAddEst(I).Acu.DeltaRw + elemAddInt(I).Acu.DeltaRw / 2
                    Else
                        DeltaR = elemAddEst(I).Acu.DeltaRw / 2 + elemAddInt(I).Acu.DeltaRw
                    End If
                Else
                    ' Otherwise the larger gain counts in full and the other counts half. Example:
                    ' external 4 and internal 2 give 4 + 1 = 5.
                    If elemAddEst(I).Acu.DeltaRw > elemAddInt(I).Acu.DeltaRw Then
                        DeltaR = elemAddEst(I).Acu.DeltaRw + elemAddInt(I).Acu.DeltaRw / 2
                    Else
                        DeltaR = elemAddEst(I).Acu.DeltaRw / 2 + elemAddInt(I).Acu.DeltaRw
                    End If
                End If
                ' Area times 10^(−(Rw+ΔR)/10). Example: 10 m² with Rw 50 and no layers gives 1e-4.
                TauTmp = elementi(I).Area * Math.Exp(-(elementi(I).Acu.Rw + DeltaR) * 0.1 * Math.Log(10))
            End If
            ' Categories starting with G add their transmission but not their area to the facade
            ' surface.
            If Not elementi(I).cat Like "G*" Then
                'Somma dell'area
                mArea += elementi(I).Area
            End If
            TauTot += TauTmp
        Next I
        ' With no counted area, 0 is returned rather than dividing; callers treat 0 as "no
        ' result".
        If mArea = 0 Then
            CalcTau = 0
        Else
            TauTot /= mArea + Af
            CalcTau = TauTot
        End If
    End Function

    ''' <summary>
    ''' Calcola Rw
    ''' </summary>
    Private Sub CalcRw()
        ' With zero window area, this is the facade's own mean transmission coefficient.
        Dim R As Double = CalcTau(0)
        ' If R is 0, mRw keeps its previous value. Otherwise Rw = −10·log10(R); for example, R =
        ' 1e-5 gives 50 dB.
        If R <> 0 Then
            mRw = -10 * Math.Log(R) / Math.Log(10)
        End If
    End Sub

    ''' <summary>
    ''' Ricerca DeltaL in funzione di mIndForma e mIndAlpha
    ''' </summary>
    Private Sub CalcDeltaLfs()
        ' A negative shape index skips the lookup, leaving DeltaLfs and the index unchanged.
        If mIndForma >= 0 Then
            ' The row is found by shape type and height index in the DeltaLfs table of connAcu.
            Dim cmd As New OleDbCommand(String.Format("SELECT * FROM DeltaLfs WHERE tipo={0} AND h={1}", mIndForma, mIndH), connAcu)
            Dim DR As OleDbDataReader = cmd.ExecuteReader
            Try
                DR.Read()
                ' Only the first matching row is read. The absorption index picks the column,
                ' counting from the fourth field, so IndAlpha 0 reads column 3.
                mDeltaLfs = CInt(DR(mIndAlpha + 3))
            Finally
                DR.Close()
            End Try
            ' After a successful lookup the index is recomputed with the new DeltaLfs.
            CalcIndice()
        End If
    End Sub

    ''' <summary>
    ''' Termine D2m;nT;w di DPCM 5/12/97 e di CAM 2025
    ''' </summary>
    Private Sub CalcD2mnTw()
        ' mRw is stored after the K deduction, so Rw and the report show the corrected R'w. CalcRw
        ' rebuilds mRw before each call, so the deduction does not pile up.
        mRw -= mCorrK
        ' A zero volume would make the log undefined, so the index is set to 0 instead.
        If mVol = 0 Then
            mIndice = 0
        Else
            ' Example: R'w 45 after K, DeltaLfs 0, V 50 and area 10 give 0.16·50/(0.5·10) = 1.6,
            ' and 10·log10(1.6) ≈ 2.0, so the index is about 47.0.
            mIndice = mRw + mDeltaLfs + 10 * Math.Log(0.16 * mVol / (0.5 * mArea)) / Math.Log(10)
        End If
    End Sub

    ''' <inheritdoc />
    Public Overrides Sub CalcIndice()
        ' This runs first because it refreshes mArea, which the following test reads.
        CalcRw()
        ' With no facade area mRw was not recomputed, so no correction is applied and the index is 0.
        If mArea = 0 Then
            mIndice = 0
        Else
            CalcD2mnTw()
        End If
    End Sub

    ''' <inheritdoc />
    Public Overrides Sub ScriviCalc(ByRef sec As Section)
        ' The report section has five parts: geometry, an element table, corrections, results with
        ' limit checks, and optionally the minimum window rating. It ends with a page break.
        If Descr IsNot Nothing Then sec.AddParagraph(Descr, "Heading3")
        sec.AddParagraph()
        sec.AddParagraph().AddFormattedText("Dati geometrici", TextFormat.Bold)
        ' The geometry table is a clone of the shared Table2 layout, taken through LastTable so
        ' rows can be added to the clone.
        sec.Add(Table2.Clone)
        Dim tbl = sec.LastTable
        Dim row = tbl.AddRow
        row(0).AddParagraph("Volume dell'ambiente [m³]")
        row(1).AddParagraph(Vol.ToString("0.00"))
        row = tbl.AddRow
        row(0).AddParagraph("Superficie della facciata [m²]")
        row(1).AddParagraph(Area.ToString("0.00"))
        sec.AddParagraph()
        sec.AddParagraph().AddFormattedText("Elementi che compongono la facciata", TextFormat.Bold)
        ' Six columns: number, description, area, Rw or Dnew, external ΔRw and internal ΔRw.
        tbl = sec.AddTable
        tbl.Rows.VerticalAlignment = VerticalAlignment.Center
        tbl.Borders.Width = 1
        tbl.AddColumn(Unit.FromCentimeter(1)).Shading.Color = lightGray
        tbl.Columns(0).Format.Alignment = ParagraphAlignment.Center
        tbl.AddColumn(Unit.FromCentimeter(7.5)).Format.Alignment = ParagraphAlignment.Left
        tbl.AddColumn(Unit.FromCentimeter(2.5)).Format.Alignment = ParagraphAlignment.Right
        tbl.AddColumn(Unit.FromCentimeter(2)).Format.Alignment = ParagraphAlignment.Right
        tbl.AddColumn(Unit.FromCentimeter(2)).Format.Alignment = ParagraphAlignment.Right
        tbl.AddColumn(Unit.FromCentimeter(2)).Format.Alignment = ParagraphAlignment.Right
        row = tbl.AddRow
        row.Shading.Color = lightGray
        row.Format.Alignment = ParagraphAlignment.Center
        row(1).AddParagraph("Elemento")
        row(2).AddParagraph("A [m²] /" & vbCrLf & "L [m]")
        With row(3).AddParagraph()
            .AddFormattedText("R", TextFormat.Bold)
            .AddFormattedText("w", "ped")
            .AddText(" / D")
            .AddFormattedText("new", "ped")
            .AddText(" [dB]")
        End With
        With row(4).AddParagraph()
            .AddFormattedText("D", "sym")
            .AddText("R")
            .AddFormattedText("w", "ped")
            .AddText(" esterno [dB]")
        End With
        With row(5).AddParagraph()
            .AddFormattedText("D", "sym")
            .AddText("R")
            .AddFormattedText("w", "ped")
            .AddText(" interno [dB]")
        End With

        Dim II = 0
        ' II is a 1-based element number; II − 1 reads the layer entries at the same position.
        For Each par In elementi
            II += 1
            row = tbl.AddRow
            row(0).AddParagraph(II.ToString)
            row(1).AddParagraph(par.Descr)
            row(2).AddParagraph(par.Area.ToString("0.00"))
            ' For P-category elements the column shows Lnw, the value CalcTau also uses for them.
            row(3).AddParagraph(If(par.cat Like "P*", par.Acu.Lnw.ToString("0.0"), par.Acu.Rw.ToString("0.0")))
            ' Layer ΔRw values are printed only for T-category elements; other elements get a
            ' dash.
            If par.cat Like "T*" Then
                row(4).AddParagraph(Me.elemAddEst(II - 1).Acu.DeltaRw.ToString("0.0"))
                row(5).AddParagraph(Me.elemAddInt(II - 1).Acu.DeltaRw.ToString("0.0"))
            Else
                row(4).AddParagraph("-")
                row(5).AddParagraph("-")
            End If
            ' These paragraphs go into the section rather than the table, so they appear after the
            ' table, not inside it.
            If Not String.IsNullOrEmpty(Me.elemAddEst(II - 1).Descr) Then
                sec.AddParagraph(String.Format("{0}- Strato addizionale esterno per Elemento {1}: {2}", vbTab, II, Me.elemAddEst(II - 1).Descr))
            End If
            If Not String.IsNullOrEmpty(Me.elemAddInt(II - 1).Descr) Then
                sec.AddParagraph(String.Format("{0}- Strato addizionale interno per Elemento {1}: {2}", vbTab, II, Me.elemAddInt(II - 1).Descr))
            End If
        Next par
        sec.AddParagraph()
        sec.AddParagraph().AddFormattedText("Correzioni", TextFormat.Bold)
        sec.Add(Table2.Clone)
        tbl = sec.LastTable
        row = tbl.AddRow
        row(0).AddParagraph("Trasmissione laterale K [dB]")
        row(1).AddParagraph(CorrK.ToString)
        row = tbl.AddRow
        With row(0).AddParagraph("Forma di facciata ")
            .AddFormattedText("D", "sym")
            .AddText("L")
            .AddFormattedText("fs", "ped")
            .AddText(" [dB]")
        End With
        row(1).AddParagraph(DeltaLfs.ToString)
        row = tbl.AddRow
        row(0).AddParagraph("Tipo")
        ' The shape picture is loaded from the IMG\frmFacc folder under the application folder,
        ' using the shape index as the file name.
        AddImageToParagraph(Image.FromFile(PercorsoImg(My.Application.Info.DirectoryPath & "\IMG\frmFacc\" & mIndForma.ToString & ".png")), row(1).AddParagraph, 2, ParagraphAlignment.Center)
        row(1).AddParagraph(FrmFaccDescr(mIndForma))
        row = tbl.AddRow
        row(0).AddParagraph("Altezza h [m]")
        row(1).AddParagraph(IndHDescr(mIndH))
        row = tbl.AddRow
        row(0).AddParagraph("Assorbimento ").AddFormattedText("a", "sym").AddFormattedText("w", "ped")
        row(1).AddParagraph(IndAlphaDescr(mIndAlpha))

        'Risultati
        sec.AddParagraph()
        sec.AddParagraph().AddFormattedText("Risultati", "Heading4")
        tbl = sec.AddTable
        tbl.Borders.Width = 1
        tbl.Rows.VerticalAlignment = VerticalAlignment.Center
        tbl.AddColumn(Unit.FromCentimeter(8.5)).Shading.Color = lightGray
        tbl.AddColumn(Unit.FromCentimeter(8.5)).Format.Alignment = ParagraphAlignment.Center

        row = tbl.AddRow
        With row(0).AddParagraph("R'")
            .AddFormattedText("w", "ped")
            .AddText(" [dB]")
        End With
        ' Rw already includes the K deduction made in CalcD2mnTw.
        row(1).AddParagraph(Rw.ToString("0.0"))
        row = tbl.AddRow
        With row(0).AddParagraph("D")
            .AddFormattedText("2m,nT,w", "ped")
            .AddText(" [dB]")
        End With
        row(1).AddParagraph(Indice.ToString("0.0"))
        ' A borderless, transparent row separates the computed values from the limit checks.
        With tbl.AddRow()
            .Borders.Width = 0
            .Shading.Color = Colors.Transparent
        End With
        row = tbl.AddRow
        row(0).AddParagraph("Destinazione d'uso")
        row(1).AddParagraph(SdestUsoDescr(DestUso))
        ' Each enabled check adds two rows: the limit taken from its column (0, 1 or 2), then a
        ' pass/fail line.
        If bDPCM Then
            row = tbl.AddRow
            With row(0).AddParagraph("D")
                .AddFormattedText("2m,nT,w", "ped")
                .AddText(" minimo DPCM 5/12/97 [dB]")
            End With
            row(1).AddParagraph(Me.Item(DestUso, 0).ToString("0.0"))
            row = tbl.AddRow
            row(0).AddParagraph("Verifica limite DPCM 5/12/97")
            ' The comparison becomes 1 when the index meets the limit and 0 when it does not. The
            ' returned tuple supplies the text, its color and its font.
            Dim TR = SetComparisonResult(Convert.ToByte(Indice >= Me.Item(DestUso, 0)))
            With row(1).AddParagraph
                .AddFormattedText(TR.Item1, New Font(TR.Item3.OriginalFontName) With {.Color = Color.FromRgb(TR.Item2.R, TR.Item2.G, TR.Item2.B)})
            End With
        End If

        If bCAM Then
            row = tbl.AddRow
            With row(0).AddParagraph("D")
                .AddFormattedText("2m,nT,w", "ped")
                .AddText(" minimo CAM 2025 [dB]")
            End With
            row(1).AddParagraph(Me.Item(DestUso, 1).ToString("0.0"))
            row = tbl.AddRow
            row(0).AddParagraph("Verifica limite CAM 2025")
            Dim TR = SetComparisonResult(Convert.ToByte(Indice >= Me.Item(DestUso, 1)))
            With row(1).AddParagraph
                .AddFormattedText(TR.Item1, New Font(TR.Item3.OriginalFontName) With {.Color = Color.FromRgb(TR.Item2.R, TR.Item2.G, TR.Item2.B)})
            End With
        End If

        If bUte Then
            row = tbl.AddRow
            With row(0).AddParagraph("D")
                .AddFormattedText("2m,nT,w", "ped")
                .AddText(" minimo utente [dB]")
            End With
            row(1).AddParagraph(Me.Item(DestUso, 2).ToString("0.0"))
            row = tbl.AddRow
            row(0).AddParagraph("Verifica limite utente")
            Dim TR = SetComparisonResult(Convert.ToByte(Indice >= Me.Item(DestUso, 2)))
            With row(1).AddParagraph
                .AddFormattedText(TR.Item1, New Font(TR.Item3.OriginalFontName) With {.Color = Color.FromRgb(TR.Item2.R, TR.Item2.G, TR.Item2.B)})
            End With
        End If

        ' The window section appears only when this product is positive; RwMinFin returns 0
        ' whenever no requirement can be computed.
        If AreaF * RwMinFin > 0 Then
            sec.AddParagraph()
            sec.AddParagraph().AddFormattedText("Calcolo del potere fonoisolante minimo dei serramenti", TextFormat.Bold)
            tbl = sec.AddTable
            tbl.Borders.Width = 1
            tbl.Rows.VerticalAlignment = VerticalAlignment.Center
            tbl.AddColumn(Unit.FromCentimeter(8.5)).Shading.Color = lightGray
            tbl.AddColumn(Unit.FromCentimeter(8.5)).Format.Alignment = ParagraphAlignment.Center

            row = tbl.AddRow
            row(0).AddParagraph("Area del serramento [m²]")
            row(1).AddParagraph(AreaF.ToString("0.0"))

            row = tbl.AddRow
            With row(0).AddParagraph("R")
                .AddFormattedText("w", "ped")
                .AddText(" minimo [dB]")
            End With
            row(1).AddParagraph(RwMinFin.ToString("0.0"))
        End If
        sec.AddParagraph()

        sec.AddPageBreak()
    End Sub

    ''' <inheritdoc />
    Public Overrides Sub Apri(cnn As OleDbConnection, ID As Integer)
        ' The first query reads the facade row together with its rap row, which holds use and
        ' check settings.
        Dim comm As New OleDbCommand(String.Format("SELECT rap.*, facciate.* FROM rap INNER JOIN facciate ON rap.ID=facciate.ID WHERE rap.tipo=1 AND rap.ID={0}", ID), cnn)
        Dim DR As OleDbDataReader
        Try
            DR = comm.ExecuteReader()
        Catch ex As Exception
            ' If the joined query throws, only the facciate row is read; Apri(DR) then falls back
            ' to defaults for the absent columns.
            comm.CommandText = String.Format("SELECT * FROM facciate WHERE ID={0}", ID)
            DR = comm.ExecuteReader()
        End Try
        ' Only the first row is used.
        DR.Read()

        Apri(DR)
        DR.Close()

        Dim lstr As String
        Dim tmpPar As ClsPareteAcu
        Dim catPar As String
        Dim descrPar As String
        Dim parID As Integer

        ' Elements load in IDpar order, so positions match the numbers Salva writes.
        comm.CommandText = String.Format("SELECT * FROM faccElem WHERE ID={0} ORDER BY IDpar", ID)
        DR = comm.ExecuteReader()
        Do Until DR.Read = False
            lstr = DR.Item("cat").ToString
            catPar = lstr
            lstr = DR.Item("descr").ToString
            descrPar = lstr
            parID = CInt(DR.Item("IDpar"))
            tmpPar = CreaParete(catPar, descrPar)
            tmpPar.Apri(cnn, "faccElem", "faccElemMat", ID, parID, "")
            elementi.Add(tmpPar)
        Loop
        DR.Close()
        Try
            comm.CommandText = String.Format("SELECT * FROM faccAdd WHERE ID={0} ORDER BY IDpar", ID)
            DR = comm.ExecuteReader()
            Do Until DR.Read = False
                lstr = DR.Item("cat").ToString
                catPar = lstr
                lstr = DR.Item("descr").ToString
                descrPar = lstr
                parID = CInt(DR.Item("IDpar"))
                tmpPar = CreaParete(catPar, descrPar)
                tmpPar.Apri(cnn, "faccAdd", "faccAddMat", ID, parID, "")
                ' Salva numbers external layers 1..n and internal layers from n+1 on, so IDpar up
                ' to the element count means external.
                If parID <= elementi.Count Then elemAddEst.Add(tmpPar) Else elemAddInt.Add(tmpPar)
            Loop
            DR.Close()
        Catch
        End Try

        ' Both layer lists are padded with blank parts up to the element count, so CalcTau and
        ' ScriviCalc can index by element position.
        If elemAddEst.Count < elementi.Count Then
            For I As Integer = elemAddEst.Count To elementi.Count - 1
                elemAddEst.Add(New ClsPareteAcu)
            Next I
        End If
        If elemAddInt.Count < elementi.Count Then
            For I As Integer = elemAddInt.Count To elementi.Count - 1
                elemAddInt.Add(New ClsPareteAcu)
            Next I
        End If
        ' The final recalculation uses the fully loaded lists; earlier setter calls ran with empty
        ' lists.
        CalcIndice()
    End Sub

    ''' <inheritdoc />
    Public Overrides Sub Apri(cnn As SQLiteConnection, ID As Integer)
        ' This SQLite form reads only the facciate table and has no rap join.
        Dim comm As New SQLiteCommand(String.Format("SELECT * FROM facciate WHERE ID={0}", ID), cnn)
        Dim DR = comm.ExecuteReader
        DR.Read()

        Apri(DR)
        DR.Close()

        Dim lstr As String
        Dim tmpPar As ClsPareteAcu
        Dim catPar As String
        Dim descrPar As String
        Dim parID As Integer
        ' Elements are read by IDpar first. If that query fails, the catch block reloads them
        ' ordered by the nr column and passes nr as the part key.
        Try
            comm.CommandText = String.Format("SELECT * FROM faccElem WHERE ID={0} ORDER BY IDpar", ID)
            DR = comm.ExecuteReader
            Do Until DR.Read = False
                lstr = DR.Item("cat").ToString
                catPar = lstr
                lstr = DR.Item("descr").ToString
                descrPar = lstr
                parID = CInt(DR.Item("IDpar"))
                tmpPar = CreaParete(catPar, descrPar)
                tmpPar.Apri(cnn, "faccElem", "faccElemMat", ID, parID, "")
                elementi.Add(tmpPar)
            Loop
            DR.Close()
        Catch
            DR.Close()
            comm.CommandText = String.Format("SELECT * FROM faccElem WHERE ID={0} ORDER BY nr", ID)
            DR = comm.ExecuteReader
            Do Until DR.Read = False
                lstr = DR.Item("cat").ToString
                catPar = lstr
                lstr = DR.Item("descr").ToString
                descrPar = lstr
                Dim parNr = CInt(DR.Item("nr"))
                tmpPar = CreaParete(catPar, descrPar)
                tmpPar.Apri(cnn, "faccElem", "faccElemMat", ID, parNr, "")
                elementi.Add(tmpPar)
            Loop
            DR.Close()
        End Try
        Try
            comm.CommandText = String.Format("SELECT * FROM faccAdd WHERE ID={0} ORDER BY IDpar", ID)
            DR = comm.ExecuteReader
            Do Until DR.Read = False
                lstr = DR.Item("cat").ToString
                catPar = lstr
                parID = CInt(DR.Item("IDpar"))
                ' The layer is created with an empty description, which is then set from the row
                ' after the category.
                Dim tmpAdd = CreaParete(catPar, "")
                tmpAdd.cat = catPar
                tmpAdd.Descr = DR.Item("descr").ToString
                tmpAdd.Apri(cnn, "faccAdd", "faccAddMat", ID, parID, "")
                ' Same split as the OleDb loader: IDpar up to the element count goes to the
                ' external list.
                If parID <= elementi.Count Then elemAddEst.Add(tmpAdd) Else elemAddInt.Add(tmpAdd)
            Loop
            DR.Close()
        Catch
        End Try

        ' Padding keeps the three lists aligned, as in the OleDb loader.
        If elemAddEst.Count < elementi.Count Then
            For I As Integer = elemAddEst.Count To elementi.Count - 1
                elemAddEst.Add(New ClsPareteAcu)
            Next I
        End If
        If elemAddInt.Count < elementi.Count Then
            For I As Integer = elemAddInt.Count To elementi.Count - 1
                elemAddInt.Add(New ClsPareteAcu)
            Next I
        End If
        CalcIndice()
    End Sub

    ''' <inheritdoc />
    Public Overrides Sub Apri(DR As System.Data.IDataReader)
        With DR
            ' Column names are collected case-insensitively so later fields can be read only when
            ' present.
            Dim lsC = Enumerable.Range(0, DR.FieldCount).Select(Function(i) DR.GetName(i)).ToHashSet(StringComparer.OrdinalIgnoreCase)
            Descr = .Item("descr").ToString
            ' Each assignment goes through a setter, so every line from here to IndAlpha
            ' recalculates or queries DeltaLfs. The lookup after IndAlpha is the one that uses all
            ' three final indices.
            Vol = CDbl(.Item("vol"))
            CorrK = CByte(.Item("corrK"))
            IndForma = CInt(.Item("indForma"))
            IndH = CByte(.Item("indH"))
            IndAlpha = CByte(.Item("indAlpha"))
            If lsC.Contains("Mui") AndAlso lsC.Contains("destUso") Then
                Me.Mui = CInt(.Item("Mui"))
                Me.DestUso = CByte(.Item("destUso"))
            Else
                ' Without stored use data, the destination of use comes from Prog.
                Me.DestUso = Prog.DestUso
            End If
            If lsC.Contains("bDPCM") Then
                bDPCM = Convert.ToBoolean(.Item("bDPCM"))
                bCAM = Convert.ToBoolean(.Item("bCAM"))
                bUte = Convert.ToBoolean(.Item("bUte"))
                ' This is written after DestUso is set, so the user limit lands in the row of the
                ' loaded destination.
                Me.Item(DestUso, 2) = CDbl(.Item("indiceUte"))
            Else
                ' Sources without check flags enable only the DPCM check.
                bDPCM = True
            End If
        End With
    End Sub

    ''' <inheritdoc />
    Public Overrides Sub Salva(cnn As OleDbConnection, ID As Integer)
        ' The rap and facciate inserts share one transaction and are committed together. The
        ' element rows below are written after the commit, outside it.
        Dim trs = cnn.BeginTransaction()
        Dim comm As New OleDbCommand
        Using trs
        With comm
            .Connection = cnn
            .Transaction = trs
            .CommandText = "INSERT INTO rap (ID, tipo, destUso, bDPCM, bCAM, bUte, Mui, indiceUte) VALUES (@ID, @tipo, @destUso, @bDPCM, @bCAM, @bUte, @Mui, @indiceUte)"
            With .Parameters
                .AddWithValue("@ID", ID)
                ' Tipo is 1 for facades, matching the rap.tipo=1 filter in Apri.
                .AddWithValue("@tipo", Tipo)
                .AddWithValue("@destUso", Me.DestUso)
                .AddWithValue("@bDPCM", Me.bDPCM)
                .AddWithValue("@bCAM", Me.bCAM)
                .AddWithValue("@bUte", Me.bUte)
                .AddWithValue("@Mui", Me.Mui)
                .AddWithValue("@indiceUte", Me.Item(DestUso, 2))
            End With
            .ExecuteNonQuery()
            .CommandText = "INSERT INTO facciate (ID, descr, vol, corrK, indForma, indH, indAlpha, indice) VALUES (@ID, @descr, @vol, @corrK, @indForma, @indH, @indAlpha, @indice)"
            With .Parameters
                .Clear()
                .AddWithValue("@ID", ID)
                .AddWithValue("@descr", Descr)
                .AddWithValue("@vol", Vol)
                .AddWithValue("@corrK", CorrK)
                .AddWithValue("@indForma", IndForma)
                .AddWithValue("@indH", IndH)
                .AddWithValue("@indAlpha", IndAlpha)
                .AddWithValue("@indice", Indice)
            End With
            .ExecuteNonQuery()
        End With
        trs.Commit()
        End Using

        ' Elements are numbered from 1 by position.
        For Each par As ClsPareteAcu In elementi
            Dim i As Integer = elementi.IndexOf(par)
            par.Salva(cnn, "faccElem", "faccElemMat", ID, i + 1)
        Next
        For Each pac As ClsPareteAcu In elemAddEst
            Dim i As Integer = elemAddEst.IndexOf(pac)
            pac.Salva(cnn, "faccAdd", "faccAddMat", ID, i + 1)
        Next
        For Each pac As ClsPareteAcu In elemAddInt
            Dim i As Integer = elemAddInt.IndexOf(pac)
            ' Internal layers continue after the external ones (count + position + 1), the
            ' numbering Apri uses to tell them apart.
            pac.Salva(cnn, "faccAdd", "faccAddMat", ID, elemAddEst.Count + i + 1)
        Next
    End Sub

    ''' <inheritdoc />
    Public Overrides Sub Salva(cnn As SQLiteConnection, ID As Integer)
        Dim comm As New SQLiteCommand
        With comm
            .Connection = cnn
            ' SQLite storage writes only the facciate row and the parts, with no rap row, so
            ' Apri(DR) uses defaults for use and checks when reading it back.
            .CommandText = "INSERT INTO facciate (ID, descr, vol, corrK, indForma, indH, indAlpha, indice) VALUES (@ID, @descr, @vol, @corrK, @indForma, @indH, @indAlpha, @indice)"
            With .Parameters
                .AddWithValue("@ID", ID)
                .AddWithValue("@descr", Descr)
                .AddWithValue("@vol", Vol)
                .AddWithValue("@corrK", CorrK)
                .AddWithValue("@indForma", IndForma)
                .AddWithValue("@indH", IndH)
                .AddWithValue("@indAlpha", IndAlpha)
                .AddWithValue("@indice", Indice)
            End With
            .ExecuteNonQuery()
        End With

        For Each par As ClsPareteAcu In elementi
            Dim iPar = elementi.IndexOf(par)
            par.Salva(cnn, "faccElem", "faccElemMat", ID, iPar + 1)
        Next
        For Each pac As ClsPareteAcu In elemAddEst
            Dim iPac = elemAddEst.IndexOf(pac)
            pac.Salva(cnn, "faccAdd", "faccAddMat", ID, iPac + 1)
        Next
        For Each pac As ClsPareteAcu In elemAddInt
            Dim iPac = elemAddInt.IndexOf(pac)
            pac.Salva(cnn, "faccAdd", "faccAddMat", ID, elemAddEst.Count + iPac + 1)
        Next
    End Sub

    ''' <inheritdoc />
    Public Overrides Sub Salva(cnn As SQLiteConnection, ByRef bSalva As ZenvozoIO.Salva)
        ' The archive is matched by description; a null description is matched as an empty string.
        Dim comm As New SQLiteCommand("SELECT * FROM facciate WHERE descr=@descr", cnn)
        comm.Parameters.AddWithValue("@descr", If(Descr, ""))
        Dim DR As SQLiteDataReader
        Dim ID = 1
        Try
            DR = comm.ExecuteReader
            If DR.HasRows Then 'Esiste già, chiedere se sovrascrivere
                ' In Aut or Definito mode the form's answer replaces the mode; a negative answer
                ' stops the save.
                If bSalva = ZenvozoIO.Salva.Aut Or bSalva = ZenvozoIO.Salva.Definito Then
                    Dim frm As New FrmSalvaProgToArch
                    frm.lblSalva.Text = String.Format("Elemento '{0}' già presente, sovrascrivere?", Descr)
                    frm.ShowDialog()
                    bSalva = frm.DR
                    frm.Dispose()
                    If bSalva < 0 Then
                        DR.Close()
                        Exit Sub
                    End If
                ElseIf bSalva = ZenvozoIO.Salva.Ask Then
                    ' In Ask mode a Yes switches the mode to Aut, so later items are overwritten
                    ' without asking again.
                    If MessageBox.Show(String.Format("Elemento '{0}' già presente, sovrascrivere?", Descr), "Salva", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                        DR.Close()
                        Exit Sub
                    Else
                        bSalva = ZenvozoIO.Salva.Aut
                    End If
                End If
                ' On overwrite, the existing ID is reused and its old rows are deleted before the
                ' fresh insert.
                DR.Read()
                ID = CInt(DR.Item("ID"))
                DR.Close()
                Elimina(cnn, ID)
            Else 'Non esiste
                DR.Close()

                'prossimo ID da creare
                comm.Parameters.Clear()
                comm.CommandText = "SELECT MAX(ID) FROM facciate"
                Try
                    ' On an empty table MAX returns NULL; the conversion then throws, the error is
                    ' swallowed, and ID stays 1.
                    ID = CInt(comm.ExecuteScalar) + 1
                Catch
                End Try
                If bSalva <= ZenvozoIO.Salva.Nulla Then bSalva = ZenvozoIO.Salva.Aut 'Salva sempre
            End If
        Catch ex As Exception
            ' A missing facciate table is created, and the save continues with ID 1; any other
            ' error is rethrown.
            If ex.Message Like "*no such table*facciate*" Then
                CreaTabella(cnn)
            Else
                Throw
            End If
            If bSalva <= ZenvozoIO.Salva.Nulla Then bSalva = ZenvozoIO.Salva.Aut 'Salva sempre
        End Try
        ' Recomputed first, so the stored indice matches the current data.
        CalcIndice()
        Salva(cnn, ID)
    End Sub

    ''' <inheritdoc />
    Public Overrides Sub Elimina(cnn As SQLiteConnection, ID As Integer)
        ' Deletes the facade row, then the element and layer rows.
        Dim comm As New SQLiteCommand(String.Format("DELETE FROM facciate WHERE ID={0}", ID), cnn)
        comm.ExecuteNonQuery()

        ' DefaultIfEmpty provides a blank part when the list is empty, so part-table rows can
        ' still be deleted by facade ID.
        elementi.DefaultIfEmpty(New ClsPareteAcu).First.Elimina(cnn, ID, "faccElem", "ID")
        ' External and internal layers share the faccAdd table, so one call on either list's first
        ' part deletes them all.
        elemAddEst.Concat(elemAddInt).DefaultIfEmpty(New ClsPareteAcu).First.Elimina(cnn, ID, "faccAdd", "ID")
    End Sub

    ''' <inheritdoc />
    Public Overrides Sub CreaTabella(cnn As SQLiteConnection)
        Dim comm As New SQLiteCommand
        Dim s As String = "CREATE TABLE facciate ("
        s += "ID INT DEFAULT 0,"
        s += "descr TEXT,"
        s += "vol DOUBLE DEFAULT 0,"
        s += "corrK TINYINT DEFAULT 0,"
        s += "indForma INT DEFAULT 0,"
        s += "indH TINYINT DEFAULT 0,"
        s += "indAlpha INT DEFAULT 0,"
        ' The SQLite table holds only facade data; use and check settings have no columns here.
        s += "indice DOUBLE DEFAULT 0)"
        comm.CommandText = s
        comm.Connection = cnn
        comm.ExecuteNonQuery

        ' Both part tables are created through a ClsPareteAcu instance, with a blank one used when
        ' there are no elements.
        elementi.DefaultIfEmpty(New ClsPareteAcu).First.CreaTabella(cnn, "faccElem")
        elementi.DefaultIfEmpty(New ClsPareteAcu).First.CreaTabella(cnn, "faccAdd")
    End Sub
End Class
