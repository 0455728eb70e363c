' Models a building facade for sound insulation. It combines the acoustic data of its elements
' into a transmission coefficient, turns that into an apparent Rw and a standardized facade index,
' compares the index with the selected limits, and writes a MigraDoc report section. Setting Vol,
' CorrK, IndForma, IndH or IndAlpha recomputes the result; the last three first look up DeltaLfs
' through connAcu. The three element lists are read in parallel by index, so loading pads the two
' additional-layer lists to the length of elementi. Data is loaded and saved through OleDb or
' SQLite, and the SQLite save can replace an archived facade with the same description.
Imports OleDb
Imports MigraDoc.DocumentObjectModel
Imports it.zenvozo.base
Imports MigraDoc.DocumentObjectModel.Tables

''' <summary>
''' Every loading path (Apri on either connection, CreaCopia) fills the element lists first and
''' calls CalcIndice last. The recalculations that the setters trigger earlier run while the lists
''' are still empty and leave the index at 0.
''' </summary>
Public Class ClsFacciata
    Inherits ClsRap

    '-- Costruttore --------------------------------------------------
    Public Sub New()
        ' Tipo 1 is the value the OleDb Apri filters rap rows on (rap.tipo=1) and the value Salva
        ' writes into rap.tipo.
        Tipo = 1
        ' Seven rows of three limit values, with the third column of each row starting at 0.
        ' CreaCopia copies each row array, so a clone's table can change without touching this
        ' one.
        mIndiceRif = New List(Of Double())
        mIndiceRif.Add(New Double() {40, 40, 0})
        mIndiceRif.Add(New Double() {40, 40, 0})
        mIndiceRif.Add(New Double() {42, 40, 0})
        mIndiceRif.Add(New Double() {45, 43, 0})
        mIndiceRif.Add(New Double() {48, 43, 0})
        mIndiceRif.Add(New Double() {42, 40, 0})
        mIndiceRif.Add(New Double() {42, 40, 0})
    End Sub

    ''' <summary>
    ''' Picks the highest enabled requirement: column 0 when bDPCM is set, 1 for bCAM and 2 for
    ''' bUte, each read through the default indexer at the current DestUso.
    ''' </summary>
    Public Overrides ReadOnly Property IndiceRif As Double
        Get
            Dim b As Boolean() = {bDPCM, bCAM, bUte}

            ' Seeding with 0 keeps Max from throwing on an empty list, so with no flag set the
            ' property returns 0, which makes RwMinFin return 0. Example: bDPCM and bCAM set with
            ' limits 40 and 43 gives max(0, 40, 43) = 43.
            Dim listaMax As New List(Of Double) From {0}
            For i As Integer = 0 To b.Count - 1
                If b(i) Then
                    listaMax.Add(Me(DestUso, i))
                End If

            Next

            Return listaMax.Max
        End Get

    End Property

    ''' <summary>
    ''' Hands this instance to the form's default instance before showing it, so the form holds a
    ''' reference to this object rather than a copy.
    ''' </summary>
    Public Overrides Sub Show()
        With FrmFacciata
            .facc = Me
            .Show()
        End With

    End Sub

#Region "Uso e cast"
    ''' <summary>
    ''' Builds the copy through the property setters, so CorrK and Vol each trigger CalcIndice and
    ''' IndForma, IndAlpha and IndH each trigger a DeltaLfs query on connAcu, all while the copy's
    ''' lists are still empty.
    ''' </summary>
    Protected Overrides Function CreaCopia() As ClsCalcolo
        Dim cp As ClsFacciata = CType(MyBase.CreaCopia, ClsFacciata)

        With cp
            .Vol = Vol
            .CorrK = CorrK
            .IndForma = IndForma
            .IndAlpha = IndAlpha
            .IndH = IndH
            ' ConvertAll with ToArray gives the copy new row arrays, so changing a limit in the
            ' copy leaves the original's table as it is.
            .mIndiceRif = mIndiceRif.ConvertAll(Function(x) x.ToArray())
            ' Each element and additional layer is cloned in list order, which keeps the index
            ' pairing between the three lists.
            For Each pa In elementi
                .elementi.Add(pa.Clone)
            Next
            For Each pa In elemAddEst
                .elemAddEst.Add(pa.Clone)
            Next
            For Each pa In elemAddInt
                .elemAddInt.Add(pa.Clone)
            Next
            ' Recomputes only after the lists are filled; the passes triggered by the setters
            ' above saw empty lists and produced 0.
            .CalcIndice()
        End With

        Return cp

    End Function

    ''' <summary>
    ''' Shadows the base Clone to return the typed copy from CreaCopia; a call made through a ClsRap
    ''' reference does not reach this method.
    ''' </summary>
    Public Shadows Function Clone() As ClsFacciata

        Return CType(CreaCopia(), ClsFacciata)

    End Function
    ''' <summary>
    ''' Passes the three lists to the action in a fixed order: main elements, external layers,
    ''' internal layers.
    ''' </summary>
    Public Overrides Sub ForEachParete(azione As Action(Of List(Of ClsPareteAcu)))
        azione.Invoke(elementi)
        azione.Invoke(elemAddEst)
        azione.Invoke(elemAddInt)
    End Sub

#End Region

#Region "Proprietà"
    ''' <summary>
    ''' The three lists are parallel: elemAddEst(i) and elemAddInt(i) are the outer and inner
    ''' additional layers of elementi(i). CalcTau and ScriviCalc index them with the same i, so both
    ''' must be at least as long as elementi.
    ''' </summary>
    Public elementi As New List(Of ClsPareteAcu)
    Public elemAddEst As New List(Of ClsPareteAcu)
    Public elemAddInt As New List(Of ClsPareteAcu)
    Private mCorrK As Byte
    ''' <summary>
    ''' Flank transmission correction in dB, subtracted from Rw in CalcD2mnTw. As a Byte it ranges
    ''' from 0 to 255.
    ''' </summary>
    Public Property CorrK() As Byte
        Get
            Return mCorrK
        End Get
        Set(ByVal value As Byte)
            mCorrK = value
            CalcIndice()
        End Set
    End Property
    Private mVol As Double
    ''' <summary>
    ''' Room volume in m³. A value of zero makes CalcD2mnTw set the index to 0.
    ''' </summary>
    Public Property Vol() As Double
        Get
            Return mVol
        End Get
        Set(ByVal value As Double)
            mVol = value
            CalcIndice()
        End Set
    End Property
    Private mIndForma As Integer
    ''' <summary>
    ''' Facade shape index, used as the tipo filter of the DeltaLfs lookup. A negative value skips
    ''' the lookup, leaving DeltaLfs and the index as they were.
    ''' </summary>
    Public Property IndForma() As Integer
        Get
            Return mIndForma
        End Get
        Set(ByVal value As Integer)
            mIndForma = value
            CalcDeltaLfs()
        End Set
    End Property
    Private mIndH As Byte
    ''' <summary>
    ''' Height index, used as the h filter of the DeltaLfs lookup.
    ''' </summary>
    Public Property IndH() As Byte
        Get
            Return mIndH
        End Get
        Set(ByVal value As Byte)
            mIndH = value
            CalcDeltaLfs()
        End Set
    End Property
    Private mIndAlpha As Byte
    ''' <summary>
    ''' Absorption index; it selects column IndAlpha + 3 of the DeltaLfs row that was found.
    ''' </summary>
    Public Property IndAlpha() As Byte
        Get
            Return mIndAlpha
        End Get
        Set(ByVal value As Byte)
            mIndAlpha = value
            CalcDeltaLfs()
        End Set
    End Property
    Private mDeltaLfs As Integer
    ''' <summary>
    ''' Shape correction in dB, set only by CalcDeltaLfs from the database.
    ''' </summary>
    Public ReadOnly Property DeltaLfs() As Integer
        Get
            Return mDeltaLfs
        End Get
    End Property
    Private mArea As Double
    ''' <summary>
    ''' Set only by CalcTau as a side effect: the sum of the areas of elements whose cat does not
    ''' start with G. Reading it before any CalcIndice gives 0.
    ''' </summary>
    Public ReadOnly Property Area() As Double
        Get
            Return mArea
        End Get
    End Property
    Private mRw As Double
    ''' <summary>
    ''' After CalcIndice with a nonzero area this value already includes the CorrK subtraction,
    ''' which is why the report prints it as R'w.
    ''' </summary>
    Public ReadOnly Property Rw() As Double
        Get
            Return mRw
        End Get
    End Property
    ''' <summary>
    ''' Minimum Rw a window of area AreaF needs for the facade to still reach IndiceRif. It inverts
    ''' the index formula to get the allowed coefficient tm, removes the share tauf of the existing
    ''' elements, and spreads the rest over the window area. Returns 0 when AreaF or IndiceRif is 0,
    ''' or when tm ≤ tauf.
    ''' </summary>
    Public ReadOnly Property RwMinFin() As Double
        Get
            If mAreaF = 0 Or Me.IndiceRif = 0 Then
                Return 0
            Else
                ' CalcTau divides by mArea + AreaF here, and it also rewrites mArea as a side
                ' effect.
                Dim tauf As Double = CalcTau(mAreaF)
                ' tm = 10^((DeltaLfs + 10·log10(0.16·V / (0.5·(A + Af))) − K − IndiceRif) / 10).
                ' Example: DeltaLfs 0, V 60, A 8, Af 2, K 0, IndiceRif 40 gives 10·log10(1.92) ≈
                ' 2.83 and tm ≈ 1.92e-4.
                Dim tm As Double = Math.Exp(Math.Log(10) * (mDeltaLfs + 10 * Math.Log(0.16 * mVol / (0.5 * (mArea + mAreaF))) / Math.Log(10) - mCorrK - Me.IndiceRif) / 10)
                If tm - tauf > 0 AndAlso mAreaF > 0 Then
                    ' Continuing the example with an element sum of 1e-3, tauf = 1e-3 / 10 = 1e-4.
                    ' Then 10 · 0.92e-4 / 2 = 4.6e-4, and −10·log10(4.6e-4) ≈ 33.4 dB.
                    Return -10 * Math.Log((mArea + mAreaF) * (tm - tauf) / mAreaF) / Math.Log(10)
                Else
                    Return 0
                End If
            End If
        End Get
    End Property
    Private mAreaF As Double
    ''' <summary>
    ''' Window area, used only by RwMinFin and the report; setting it does not recompute the index.
    ''' </summary>
    Public Property AreaF() As Double
        Get
            Return mAreaF
        End Get
        Set(value As Double)
            mAreaF = value
        End Set
    End Property
#End Region

#Region "Metodi"
    ''' <summary>
    ''' Each element adds Area·10^(−(Rw+ΔR)/10), or 10·10^(−Lnw/10) when cat starts with P, and the
    ''' sum is divided by mArea + Af. Example: one 10 m² element with Rw 40 and no layer corrections
    ''' gives 10·1e-4 / 10 = 1e-4.
    ''' </summary>
    Private Function CalcTau(ByVal Af As Double) As Double
        Dim tauTot As Double
        Dim sum As Double
        mArea = 0
        For i As Integer = 0 To elementi.Count - 1
            ' Elements with cat starting with P contribute a fixed weight of 10 with Lnw in place
            ' of area and Rw, and never read the additional-layer lists.
            If elementi(i).cat Like "P*" Then
                sum += 10 * Math.Exp(-elementi(i).Acu.Lnw * 0.1 * Math.Log(10))
            Else
                Dim DeltaR As Double
                ' One layer correction counts fully and the other counts half. When both are ≤ 0
                ' the more negative one counts fully: Est −2, Int −1 gives −2 + (−0.5) = −2.5.
                ' Otherwise the larger one counts fully: Est 3, Int 5 gives 1.5 + 5 = 6.5.
                If elemAddEst(i).Acu.DeltaRw <= 0 And elemAddInt(i).Acu.DeltaRw <= 0 Then
                    If elemAddEst(i).Acu.DeltaRw < elemAddInt(i).Acu.DeltaRw Then
                        DeltaR = elemAddEst(i).Acu.DeltaRw + elemAddInt(i).Acu.DeltaRw / 2
                    Else
                        DeltaR = elemAddEst(i).Acu.DeltaRw / 2 + elemAddInt(i).Acu.DeltaRw
                    End If
                Else
                    If elemAddEst(i).Acu.DeltaRw > elemAddInt(i).Acu.DeltaRw Then
                        DeltaR = elemAddEst(i).Acu.DeltaRw + elemAddInt(i).Acu.DeltaRw / 2
                    Else
                        DeltaR = elemAddEst(i).Acu.DeltaRw / 2 + elemAddInt(i).Acu.DeltaRw
                    End If
                End If

                ' Exp(−x·0.1·ln10) equals 10^(−x/10).
                sum += (elementi(i).Area * Math.Exp(-(elementi(i).Acu.Rw + DeltaR) * 0.1 * Math.Log(10)))
            End If
            ' Elements whose cat starts with G still add to the sum but not to the area, so they
            ' raise the coefficient without enlarging the divisor.
            If Not elementi(i).cat Like "G*" Then mArea += elementi(i).Area
        Next

        ' With no counted area the result is 0, which CalcRw treats as leave mRw unchanged.
        If mArea = 0 Then
            Return 0
        Else
            tauTot = sum / (mArea + Af)
            Return tauTot
        End If

    End Function

    ''' <summary>
    ''' Rw = −10·log10(tau); for example, tau 1e-4 gives 40 dB.
    ''' </summary>
    Private Sub CalcRw()
        Dim tauTot As Double = CalcTau(0)
        If Not tauTot = 0 Then mRw = -10 * Math.Log(tauTot) / Math.Log(10)
    End Sub

    ''' <summary>
    ''' Looks up the shape correction for the current IndForma and IndH, then recomputes the index,
    ''' and needs connAcu to be open. If no row matches, reading the item throws after Finally
    ''' closes the reader, and CalcIndice is not reached.
    ''' </summary>
    Private Sub CalcDeltaLfs()
        If mIndForma >= 0 Then
            Dim cmd As New OleDbCommand(String.Format("SELECT * FROM DeltaLfs WHERE tipo={0} AND h={1}", mIndForma, mIndH), connAcu)
            Dim dr As OleDbDataReader = cmd.ExecuteReader
            Try
                dr.Read()
                ' The offset of 3 makes IndAlpha 0 pick the fourth column of the row.
                mDeltaLfs = CInt(dr.Item(mIndAlpha + 3))
            Finally
                dr.Close()
            End Try
            CalcIndice()
        End If
    End Sub

    ''' <summary>
    ''' Turns Rw into the facade index: D = Rw − K + DeltaLfs + 10·log10(0.16·V / (0.5·A)). Example:
    ''' Rw 40, K 2, DeltaLfs 0, V 50, A 10 gives 38 + 10·log10(1.6) ≈ 40.0.
    ''' </summary>
    Private Sub CalcD2mnTw()
        ' Changes mRw in place, so running this twice without CalcRw in between would subtract K
        ' twice. CalcIndice always runs CalcRw first.
        mRw -= mCorrK
        If mVol = 0 Then
            mIndice = 0
        Else
            mIndice = mRw + mDeltaLfs + 10 * Math.Log(0.16 * mVol / (0.5 * mArea)) / Math.Log(10)
        End If
    End Sub

    ''' <summary>
    ''' Order matters: CalcRw refreshes mArea through CalcTau before the area check below.
    ''' </summary>
    Public Overrides Sub CalcIndice()
        CalcRw()
        ' With no facade area mRw was not recomputed, so no correction is applied and the index is 0.
        If mArea = 0 Then
            mIndice = 0
        Else
            CalcD2mnTw()
        End If
    End Sub

    ''' <summary>
    ''' Appends this facade's report to the section: geometry, the element table, corrections,
    ''' results with limit checks, and the window table when it applies. It ends with a page break.
    ''' </summary>
    Public Overrides Sub ScriviCalc(sec As Section)
        If Not Descr Is Nothing Then sec.AddParagraph(Descr, "Heading3")

        Dim par As Paragraph

        par = sec.AddParagraph()

        par = sec.AddParagraph()
        par.AddFormattedText("Dati geometrici", TextFormat.Bold)
        ' Table2 is cloned so each report gets its own table, and LastTable then returns that
        ' clone so rows can be added to it.
        sec.Add(ZenvozoRtfRep.Table2.Clone)
        Dim tbl As Table = sec.LastTable
        Dim riga As Row = tbl.AddRow()
        riga(0).AddParagraph("Volume dell'ambiente [m³]")
        riga(1).AddParagraph(Vol.ToString("0.00"))

        riga = tbl.AddRow()
        riga(0).AddParagraph("Superficie della facciata [m²]")
        riga(1).AddParagraph(Area.ToString("0.00"))

        par = sec.AddParagraph()
        par.AddFormattedText("Elementi che compongono la facciata", TextFormat.Bold)
        tbl = sec.AddTable()
        tbl.Rows.VerticalAlignment = VerticalAlignment.Center
        tbl.Borders.Width = 1
        tbl.AddColumn("1cm")
        tbl.Columns(0).Shading.Color = ZenvozoRtfRep.lightGray
        tbl.Columns(0).Format.Alignment = ParagraphAlignment.Center

        tbl.AddColumn("7.5cm").Format.Alignment = ParagraphAlignment.Left
        tbl.AddColumn("2.5cm").Format.Alignment = ParagraphAlignment.Right
        tbl.AddColumn("2cm").Format.Alignment = ParagraphAlignment.Right
        tbl.AddColumn("2cm").Format.Alignment = ParagraphAlignment.Right
        tbl.AddColumn("2cm").Format.Alignment = ParagraphAlignment.Right


        riga = tbl.AddRow()
        riga.Shading.Color = ZenvozoRtfRep.lightGray
        riga.Format.Alignment = ParagraphAlignment.Center
        riga(1).AddParagraph("Elemento")
        riga(2).AddParagraph(String.Format("A [m²] /{0}L [m]", vbNewLine))

        ' Read the nested helper calls from the innermost AddParagraph outward, since each outer
        ' call receives the inner call's return value.
        ZenvozoRtfRep.T(ZenvozoRtfRep.FT(ZenvozoRtfRep.T(ZenvozoRtfRep.FT(riga(3).AddParagraph("R"), "w", "ped"), " / D"), "new", "ped"), $"{vbNewLine}[dB]")
        ZenvozoRtfRep.T(ZenvozoRtfRep.FT(ZenvozoRtfRep.T(ZenvozoRtfRep.FT(riga(4).AddParagraph(), "D", "sym"), "R"), "w,e", "ped"), $"{vbNewLine}[dB]")
        ZenvozoRtfRep.T(ZenvozoRtfRep.FT(ZenvozoRtfRep.T(ZenvozoRtfRep.FT(riga(5).AddParagraph(), "D", "sym"), "R"), "w,i", "ped"), $"{vbNewLine}[dB]")

        Dim i As Integer
        For Each pa In elementi
            i += 1
            riga = tbl.AddRow()
            riga(0).AddParagraph(i.ToString())
            ' The cast to ClsInvolucro throws InvalidCastException for an element not derived from
            ' it.
            riga(1).AddParagraph(CType(pa, ClsInvolucro).Descr)
            riga(2).AddParagraph(pa.Area.ToString("0.00"))
            ' Elements with cat starting with P show Lnw in this column, the same value CalcTau
            ' uses for them.
            If pa.cat Like "P*" Then
                riga(3).AddParagraph(pa.Acu.Lnw.ToString("0.0"))
            Else
                riga(3).AddParagraph(pa.Acu.Rw.ToString("0.0"))
            End If

            If pa.cat Like "T*" Then
                riga(4).AddParagraph(elemAddEst(i - 1).Acu.DeltaRw.ToString("0.0"))
                riga(5).AddParagraph(elemAddInt(i - 1).Acu.DeltaRw.ToString("0.0"))
            Else
                riga(4).AddParagraph("-")
                riga(5).AddParagraph("-")
            End If

            ' Relies on the padding done in Apri: elemAddEst and elemAddInt need an entry at i − 1
            ' for every element.
            If Not String.IsNullOrEmpty(CType(elemAddEst(i - 1), ClsInvolucro).Descr) Then
                sec.AddParagraph($"{vbTab}- Strato addizionale esterno per Elemento {i}: {CType(elemAddEst(i - 1), ClsInvolucro).Descr}")
            End If
            If Not String.IsNullOrEmpty(CType(elemAddInt(i - 1), ClsInvolucro).Descr) Then
                sec.AddParagraph($"{vbTab}- Strato addizionale interno per Elemento {i}: {CType(elemAddInt(i - 1), ClsInvolucro).Descr}")
            End If

        Next

        sec.AddParagraph()
        par = sec.AddParagraph()
        par.AddFormattedText("Correzioni", TextFormat.Bold)
        sec.Add(ZenvozoRtfRep.Table2.Clone)
        tbl = sec.LastTable

        riga = tbl.AddRow()
        riga(0).AddParagraph("Trasmissione laterale K [dB]")
        riga(1).AddParagraph(CorrK.ToString())

        riga = tbl.AddRow()
        ZenvozoRtfRep.T(ZenvozoRtfRep.FT(ZenvozoRtfRep.T(ZenvozoRtfRep.FT(riga(0).AddParagraph("Forma di facciata "), "D", "sym"), "L"), "fs", "ped"), " [dB]")
        riga(1).AddParagraph(DeltaLfs.ToString())

        riga = tbl.AddRow()
        riga(0).AddParagraph("Tipo")

        ' Image.FromFile throws if the IMG\frmFacc\<IndForma>.png file is missing from the
        ' application directory.
        Dim s As String = My.Application.Info.DirectoryPath & "\IMG\frmFacc\" & IndForma.ToString & ".png"
        ZenvozoRtfRep.P(riga(1).AddParagraph(), Drawing.Image.FromFile(s), 2.0)
        riga(1).AddParagraph(FrmFaccDescr(IndForma))
        riga = tbl.AddRow()
        riga(0).AddParagraph("Altezza h [m]")
        riga(1).AddParagraph(IndHDescr(IndH))
        riga = tbl.AddRow()
        ZenvozoRtfRep.FT(ZenvozoRtfRep.FT(riga(0).AddParagraph("Assorbimento "), "a", "sym"), "w", "ped")
        riga(1).AddParagraph(IndAlphaDescr(IndAlpha))

        sec.AddParagraph()
        par = sec.AddParagraph()
        par.AddFormattedText("Risultati", "Heading4")
        tbl = sec.AddTable()
        tbl.Borders.Width = 1
        tbl.Rows.VerticalAlignment = VerticalAlignment.Center
        tbl.AddColumn("8.5cm").Shading.Color = ZenvozoRtfRep.lightGray
        tbl.AddColumn("8.5cm").Format.Alignment = ParagraphAlignment.Center
        riga = tbl.AddRow()
        ZenvozoRtfRep.T(ZenvozoRtfRep.FT(riga(0).AddParagraph("R'"), "w", "ped"), " [dB]")
        riga(1).AddParagraph(Rw.ToString("0.0"))
        riga = tbl.AddRow()
        ZenvozoRtfRep.T(ZenvozoRtfRep.FT(riga(0).AddParagraph("D"), "2m,nT,w", "ped"), " [dB]")
        riga(1).AddParagraph(Indice.ToString("0.0"))

        riga = tbl.AddRow()
        riga.Borders.Width = 0
        riga.Shading.Color = MigraDoc.DocumentObjectModel.Colors.Transparent

        riga = tbl.AddRow()
        riga(0).AddParagraph("Destinazione d'uso")
        riga(1).AddParagraph(SdestUsoDescr(DestUso))
        If bDPCM Then
            riga = tbl.AddRow()
            ZenvozoRtfRep.T(ZenvozoRtfRep.FT(riga(0).AddParagraph("D"), "2m,nT,w", "ped"), " minimo DPCM 5/12/97 [dB]")
            riga(1).AddParagraph(Me(DestUso, 0).ToString("0.0"))
            riga = tbl.AddRow()
            riga(0).AddParagraph("Verifica limite DPCM 5/12/97")
            ' Convert.ToInt32 turns the pass/fail Boolean into 1 or 0 for the V helper.
            ZenvozoRtfRep.V(riga(1).AddParagraph(), Convert.ToInt32((Indice >= Me(DestUso, 0))))
        End If

        If bCAM Then
            riga = tbl.AddRow()
            ZenvozoRtfRep.T(ZenvozoRtfRep.FT(riga(0).AddParagraph("D"), "2m,nT,w", "ped"), " minimo CAM 2026 [dB]")
            riga(1).AddParagraph(Me(DestUso, 1).ToString("0.0"))
            riga = tbl.AddRow()
            riga(0).AddParagraph("Verifica limite CAM 2026")
            ZenvozoRtfRep.V(riga(1).AddParagraph(), Convert.ToInt32((Indice >= Me(DestUso, 1))))
        End If

        If bUte Then
            riga = tbl.AddRow()
            ZenvozoRtfRep.T(ZenvozoRtfRep.FT(riga(0).AddParagraph("D"), "2m,nT,w", "ped"), " minimo utente [dB]")
            riga(1).AddParagraph(Me(DestUso, 2).ToString("0.0"))
            riga = tbl.AddRow()
            riga(0).AddParagraph("Verifica limite utente")
            ZenvozoRtfRep.V(riga(1).AddParagraph(), Convert.ToInt32((Indice >= Me(DestUso, 2))))
        End If


        ' The product is positive only when both values are nonzero with the same sign. RwMinFin
        ' is evaluated here and again for the table, and each evaluation reruns CalcTau.
        If AreaF * RwMinFin > 0 Then
            sec.AddParagraph()
            par = sec.AddParagraph()
            par.AddFormattedText("Calcolo del potere fonoisolante minimo dei serramenti", TextFormat.Bold)
            tbl = sec.AddTable()
            tbl.Borders.Width = 1
            tbl.Rows.VerticalAlignment = VerticalAlignment.Center
            tbl.AddColumn("8.5cm").Shading.Color = ZenvozoRtfRep.lightGray
            tbl.AddColumn("8.5cm").Format.Alignment = ParagraphAlignment.Center
            riga = tbl.AddRow()
            riga(0).AddParagraph("Area del serramento [m²]")
            riga(1).AddParagraph(AreaF.ToString("0.0"))
            riga = tbl.AddRow()
            ZenvozoRtfRep.T(ZenvozoRtfRep.FT(riga(0).AddParagraph("R"), "w", "ped"), " minimo [dB]")
            riga(1).AddParagraph(RwMinFin.ToString("0.0"))
        End If


        sec.AddParagraph()
        sec.AddPageBreak()

    End Sub
    ''' <summary>
    ''' Loads from OleDb: the header row, then elements ordered by IDpar, then the additional
    ''' layers. The lists are appended to, not cleared, so this expects a fresh instance.
    ''' </summary>
    Public Overrides Sub Apri(cnn As OleDb.OleDbConnection, ID As Integer)
        ' Tries the joined rap/facciate query first. If it fails, the catch reads facciate alone,
        ' and Apri(IDataReader) copes with the missing rap columns.
        Dim DR As OleDbDataReader, CMD As New OleDbCommand(String.Format("SELECT rap.*, facciate.* FROM rap INNER JOIN facciate ON rap.ID=facciate.ID WHERE rap.tipo=1 AND rap.ID={0}", ID), cnn)
        Try
            DR = CMD.ExecuteReader()
        Catch ex As Exception
            CMD.CommandText = String.Format("SELECT * FROM facciate WHERE ID={0}", ID)
            DR = CMD.ExecuteReader
        End Try
        ' If no row matches, Read returns False and Apri(DR) fails on its first Item access.
        DR.Read()
        Apri(DR)
        DR.Close()

        CMD.CommandText = String.Format("SELECT * FROM faccElem WHERE ID={0} ORDER BY IDpar", ID)
        DR = CMD.ExecuteReader()
        Do While DR.Read()
            Dim s As String = DR("cat").ToString, descr As String = DR("descr").ToString, nr As Integer = DR("IDpar")
            Dim el As ClsPareteAcu = CreaParete(s, descr)
            el.Apri(cnn, "faccElem", "faccElemMat", ID, nr, "")
            elementi.Add(el)
        Loop
        DR.Close()

        ' Any failure while reading the layers is caught and ignored, and the padding below then
        ' supplies empty layers.
        Try
            CMD.CommandText = String.Format("SELECT * FROM faccAdd WHERE ID={0} ORDER BY IDpar", ID)
            DR = CMD.ExecuteReader()
            Do While DR.Read()
                Dim s As String = DR("cat").ToString, descr As String = DR("descr").ToString, idPar As Integer = DR("IDpar")
                Dim el As ClsPareteAcu = CreaParete(s, descr)
                el.Apri(cnn, "faccAdd", "faccAddMat", ID, idPar, "")
                ' Saved numbering puts external layers at 1..n and internal ones from n+1 on,
                ' where n is the element count. With 3 elements, IDpar 2 goes to elemAddEst and
                ' IDpar 5 to elemAddInt.
                If idPar <= elementi.Count Then
                    elemAddEst.Add(el)
                Else
                    elemAddInt.Add(el)
                End If
            Loop
            DR.Close()
        Catch
        End Try


        ' Pads with empty ClsPareteAcu objects so CalcTau and ScriviCalc can index both lists for
        ' every element.
        If elemAddEst.Count < elementi.Count Then
            For i As Integer = elemAddEst.Count To elementi.Count - 1
                elemAddEst.Add(New ClsPareteAcu())
            Next
        End If

        If elemAddInt.Count < elementi.Count Then
            For i As Integer = elemAddInt.Count To elementi.Count - 1
                elemAddInt.Add(New ClsPareteAcu())
            Next
        End If
        CalcIndice()

    End Sub
    ''' <summary>
    ''' This SQLite version reads facciate only, so Apri(DR) falls back to Prog.DestUso and turns on
    ''' bDPCM.
    ''' </summary>
    Public Overrides Sub Apri(cnn As System.Data.SQLite.SQLiteConnection, ID As Integer)
        Dim DR As SQLite.SQLiteDataReader, CMD As New SQLite.SQLiteCommand(String.Format("SELECT * FROM facciate WHERE ID={0}", ID), cnn)
        DR = CMD.ExecuteReader()
        DR.Read()
        Apri(DR)
        DR.Close()

        Try
            CMD.CommandText = String.Format("SELECT * FROM faccElem WHERE ID={0} ORDER BY IDpar", ID)
            DR = CMD.ExecuteReader()
            Do While DR.Read()
                Dim s As String = DR("cat").ToString, descr As String = DR("descr").ToString, nr As Integer = DR("IDpar")
                Dim el As ClsPareteAcu = CreaParete(s, descr)
                el.Apri(cnn, "faccElem", "faccElemMat", ID, nr, "")
                elementi.Add(el)
            Loop
            DR.Close()
        Catch
            DR.Close()
            ' Fallback for tables whose faccElem rows are keyed by nr instead of IDpar; the reader
            ' from the failed attempt is closed first.
            CMD.CommandText = String.Format("SELECT * FROM faccElem WHERE ID={0} ORDER BY nr", ID)
            DR = CMD.ExecuteReader()
            Do While DR.Read()
                Dim s As String = DR("cat").ToString, descr As String = DR("descr").ToString, nr As Integer = DR("nr")
                Dim el As ClsPareteAcu = CreaParete(s, descr)
                el.Apri(cnn, "faccElem", "faccElemMat", ID, nr, "")
                elementi.Add(el)
            Loop
            DR.Close()
        End Try

        Try
            CMD.CommandText = String.Format("SELECT * FROM faccAdd WHERE ID={0} ORDER BY IDpar", ID)
            DR = CMD.ExecuteReader()
            Do While DR.Read()
                Dim s As String = DR("cat").ToString, idPar As Integer = DR("IDpar")
                ' The description is set after creation through the ClsInvolucro cast instead of
                ' being passed to CreaParete, and cat is assigned explicitly.
                Dim el As ClsPareteAcu = CreaParete(s, "")
                el.cat = s
                CType(el, ClsInvolucro).Descr = DR("descr").ToString
                el.Apri(cnn, "faccAdd", "faccAddMat", ID, idPar, "")
                If idPar <= elementi.Count Then
                    elemAddEst.Add(el)
                Else
                    elemAddInt.Add(el)
                End If
            Loop
            DR.Close()
        Catch
        End Try

        If elemAddEst.Count < elementi.Count Then
            For i As Integer = elemAddEst.Count To elementi.Count - 1
                elemAddEst.Add(New ClsPareteAcu())
            Next
        End If

        If elemAddInt.Count < elementi.Count Then
            For i As Integer = elemAddInt.Count To elementi.Count - 1
                elemAddInt.Add(New ClsPareteAcu())
            Next
        End If

        CalcIndice()

    End Sub
    ''' <summary>
    ''' Reads the facade columns by name; the name set detects older tables that lack the rap
    ''' columns.
    ''' </summary>
    Public Overrides Sub Apri(DR As IDataReader)
        With DR
            ' A case-insensitive set of column names, so the checks below match however the
            ' columns are cased.
            Dim names As HashSet(Of String) = Enumerable.Range(0, .FieldCount).[Select](Function(i) .GetName(i)).ToHashSet(StringComparer.OrdinalIgnoreCase)
            Descr = .Item("descr").ToString
            ' Each setter recalculates: Vol and CorrK call CalcIndice, and IndForma, IndH and
            ' IndAlpha each query DeltaLfs. IndForma runs its lookup with the IndH and IndAlpha
            ' held from before, and the later setters repeat it with the loaded values.
            Vol = CDbl(.Item("vol"))
            CorrK = CByte(.Item("corrK"))
            IndForma = CInt(.Item("indForma"))
            IndH = CByte(.Item("indH"))
            IndAlpha = CByte(.Item("indAlpha"))

            ' Without these columns DestUso comes from Prog.DestUso and Mui keeps its current
            ' value.
            If names.Contains("Mui") AndAlso names.Contains("destUso") Then
                Mui = CInt(.Item("Mui"))
                DestUso = CByte(.Item("destUso"))
            Else
                DestUso = Prog.DestUso
            End If

            ' bCAM, bUte and indiceUte are read whenever bDPCM exists. Without it only bDPCM is
            ' set to True, and bCAM and bUte keep their current values.
            If names.Contains("bDPCM") Then
                bDPCM = Convert.ToBoolean(.Item("bDPCM"))
                bCAM = Convert.ToBoolean(.Item("bCAM"))
                bUte = Convert.ToBoolean(.Item("bUte"))
                Me(DestUso, 2) = CDbl(.Item("indiceUte"))
            Else
                bDPCM = True
            End If

        End With

    End Sub

    ''' <summary>
    ''' Writes rap and facciate inside one transaction and commits, then saves each element list
    ''' through ClsPareteAcu.Salva outside that transaction.
    ''' </summary>
    Public Overrides Sub Salva(cnn As OleDb.OleDbConnection, ID As Integer)
        Dim tr As OleDbTransaction = cnn.BeginTransaction
        Dim CMD As New OleDbCommand
        CMD.Connection = cnn
        CMD.Transaction = tr
        Using tr

        CMD.CommandText = "INSERT INTO rap (ID, tipo, destUso, bDPCM, bCAM, bUte, Mui, indiceUte) VALUES (@ID, @tipo, @destUso, @bDPCM, @bCAM, @bUte, @Mui, @indiceUte)"
        With CMD.Parameters
            ' OleDb binds parameters by position, not by name, so the AddWithValue order must
            ' match the VALUES list.
            .AddWithValue("@ID", ID)
            .AddWithValue("@tipo", Tipo)
            .AddWithValue("@destUso", DestUso)
            .AddWithValue("@bDPCM", bDPCM)
            .AddWithValue("@bCAM", bCAM)
            .AddWithValue("@bUte", bUte)
            .AddWithValue("@Mui", Mui)
            .AddWithValue("@indiceUte", Me(DestUso, 2))
        End With
        CMD.ExecuteNonQuery()

        CMD.CommandText = "INSERT INTO facciate (ID, descr, vol, corrK, indForma, indH, indAlpha, indice) " &
                                        "VALUES (@ID, @descr, @vol, @corrK, @indForma, @indH, @indAlpha, @indice)"
        With CMD.Parameters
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
        CMD.ExecuteNonQuery()

        tr.Commit()
        End Using

        ' Elements are numbered from 1 by list position. IndexOf finds the first equal item, so
        ' the numbering relies on each list holding distinct objects.
        For Each par As ClsPareteAcu In elementi
            par.Salva(cnn, "faccElem", "faccElemMat", ID, elementi.IndexOf(par) + 1)
        Next
        For Each par As ClsPareteAcu In elemAddEst
            par.Salva(cnn, "faccAdd", "faccAddMat", ID, elemAddEst.IndexOf(par) + 1)
        Next
        For Each par As ClsPareteAcu In elemAddInt
            ' Internal layers continue after the external ones: with 3 external layers, the first
            ' internal one is saved as 4. Apri splits on IDpar ≤ element count, which matches
            ' because Apri pads elemAddEst to that count.
            par.Salva(cnn, "faccAdd", "faccAddMat", ID, elemAddEst.Count + elemAddInt.IndexOf(par) + 1)
        Next

    End Sub
    ''' <summary>
    ''' This SQLite save writes no rap row. Its columns match the table built by CreaTabella, and
    ''' the SQLite Apri reads them back.
    ''' </summary>
    Public Overrides Sub Salva(cnn As System.Data.SQLite.SQLiteConnection, ID As Integer)
        Dim CMD As New SQLite.SQLiteCommand()
        CMD.Connection = cnn
        CMD.CommandText = "INSERT INTO facciate (ID, descr, vol, corrK, indForma, indH, indAlpha, indice) " &
                                        "VALUES (@ID, @descr, @vol, @corrK, @indForma, @indH, @indAlpha, @indice)"
        With CMD.Parameters
            .AddWithValue("@ID", ID)
            .AddWithValue("@descr", Descr)
            .AddWithValue("@vol", Vol)
            .AddWithValue("@corrK", CorrK)
            .AddWithValue("@indForma", IndForma)
            .AddWithValue("@indH", IndH)
            .AddWithValue("@indAlpha", IndAlpha)
            .AddWithValue("@indice", Indice)
        End With
        CMD.ExecuteNonQuery()

        For Each par As ClsPareteAcu In elementi
            par.Salva(cnn, "faccElem", "faccElemMat", ID, elementi.IndexOf(par) + 1)
        Next
        For Each par As ClsPareteAcu In elemAddEst
            par.Salva(cnn, "faccAdd", "faccAddMat", ID, elemAddEst.IndexOf(par) + 1)
        Next
        For Each par As ClsPareteAcu In elemAddInt
            par.Salva(cnn, "faccAdd", "faccAddMat", ID, elemAddEst.Count + elemAddInt.IndexOf(par) + 1)
        Next


    End Sub
    ''' <summary>
    ''' Archives the facade under its description. An existing row triggers the overwrite choice
    ''' held in bSalva, and ByRef lets the caller reuse that choice across items. Overwriting
    ''' deletes the old rows and reuses their ID.
    ''' </summary>
    Public Overrides Sub Salva(cnn As SQLite.SQLiteConnection, ByRef bSalva As ZenvozoIO.Salva)
        Dim CMD As New SQLite.SQLiteCommand("SELECT * FROM facciate WHERE descr=@descr", cnn)
        CMD.Parameters.AddWithValue("@descr", Descr)
        Dim DR As SQLite.SQLiteDataReader, id As Integer = 1
        Try
            DR = CMD.ExecuteReader
            If DR.HasRows Then
                ' SalvaTutto or −1 shows the dialog and stores its answer, and a negative answer
                ' aborts. 0 asks with a message box, where Yes turns bSalva into SalvaTutto. Any
                ' other value overwrites without asking.
                If bSalva = ZenvozoIO.Salva.SalvaTutto OrElse bSalva = -1 Then
                    With New FrmSalvaProgToArch
                        .lblSalva.Text = String.Format("Elemento '{0}' già presente, sovrascrivere?", Descr)
                        .ShowDialog()
                        bSalva = .DR
                        If bSalva < 0 Then
                            DR.Close()
                            Exit Sub
                        End If
                    End With
                ElseIf bSalva = 0 Then
                    If MessageBox.Show(String.Format("Elemento '{0}' già presente, sovrascrivere?", Descr), "Salva", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                        DR.Close()
                        Exit Sub
                    Else
                        bSalva = ZenvozoIO.Salva.SalvaTutto
                    End If
                End If
                DR.Read()
                id = DR("ID")
                DR.Close()
                Elimina(cnn, id)
            Else
                DR.Close()
                CMD.Parameters.Clear()
                CMD.CommandText = "SELECT MAX(ID) FROM facciate"
                Try
                    ' On an empty table MAX(ID) returns DBNull, CInt throws, and the catch leaves
                    ' id at 1.
                    id = CInt(CMD.ExecuteScalar) + 1
                Catch
                End Try
                If bSalva <= 0 Then
                    bSalva = ZenvozoIO.Salva.SalvaTutto
                End If
            End If
        Catch ex As Exception
            ' A missing table is created here and id stays at 1; any other error is rethrown.
            If ex.Message Like "*no such table*" Then
                CreaTabella(cnn)
            Else
                Throw
            End If
            If bSalva <= 0 Then
                bSalva = ZenvozoIO.Salva.SalvaTutto
            End If
        End Try
        ' Recomputes before writing so the stored indice matches the current data.
        CalcIndice()
        Salva(cnn, id)
    End Sub
    ''' <summary>
    ''' Removes the facade and every element, material and acoustic row stored under this ID.
    ''' </summary>
    Public Overrides Sub Elimina(cnn As SQLite.SQLiteConnection, ID As Integer)
        Dim CMD As New SQLite.SQLiteCommand(String.Format("DELETE FROM facciate WHERE ID={0}", ID), cnn)
        CMD.ExecuteNonQuery()
        CMD.CommandText = String.Format("DELETE FROM faccElem WHERE ID={0}", ID)
        CMD.ExecuteNonQuery()
        CMD.CommandText = String.Format("DELETE FROM faccElemMat WHERE ID={0}", ID)
        CMD.ExecuteNonQuery()
        CMD.CommandText = String.Format("DELETE FROM faccElemAcu WHERE ID={0}", ID)
        CMD.ExecuteNonQuery()
        CMD.CommandText = String.Format("DELETE FROM faccAdd WHERE ID={0}", ID)
        CMD.ExecuteNonQuery()
        CMD.CommandText = String.Format("DELETE FROM faccAddMat WHERE ID={0}", ID)
        CMD.ExecuteNonQuery()
        CMD.CommandText = String.Format("DELETE FROM faccAddAcu WHERE ID={0}", ID)
        CMD.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Creates the facciate table with the columns the SQLite Salva writes, then the element and
    ''' layer tables.
    ''' </summary>
    Public Overrides Sub CreaTabella(cnn As SQLite.SQLiteConnection)
        Dim CMD As New SQLite.SQLiteCommand, strQry As String = "CREATE TABLE facciate ("
        strQry += "ID INT DEFAULT 0,"
        strQry += "descr TEXT,"
        strQry += "vol DOUBLE DEFAULT 0,"
        strQry += "corrK TINYINT DEFAULT 0,"
        strQry += "indForma INT DEFAULT 0,"
        strQry += "indH TINYINT DEFAULT 0,"
        strQry += "indAlpha INT DEFAULT 0,"
        strQry += "indice DOUBLE DEFAULT 0)"
        CMD.CommandText = strQry
        CMD.Connection = cnn
        CMD.ExecuteNonQuery()

        ' Uses the first element, or an empty one when elementi is empty, to create the element tables.
        If(elementi.FirstOrDefault(Function(x) TypeOf x Is ClsPareteAcu), New ClsPareteAcu()).CreaTabella(cnn, "faccElem")
        If(elementi.FirstOrDefault(Function(x) TypeOf x Is ClsPareteAcu), New ClsPareteAcu()).CreaTabella(cnn, "faccAdd")

    End Sub

#End Region

End Class
