' Models a partition between two rooms and computes its airborne sound insulation. It holds a base
' wall in par slot 0, flanking elements in par slots 1 to 8 (used in pairs i and i + 4),
' additional layers in strAdd 0 to 9, four joints and a list of lateral transmissions. CalcIndice
' is the hub: it fills mRij through CalcRijLab, CalcKij plus CalcRij, or CalcRij alone, depending
' on BKijLab. It then sums the path energies into mIndice and mDns and calls CalcIncertezza. The
' constructor (when given a ClsCalpestio), CreaCopia and both public Apri overloads end by calling
' CalcIndice, and ScriviCalc only reads the values it leaves behind. Salva, Elimina and
' CreaTabella persist the same arrays to OleDb or SQLite tables keyed by the partition ID.
Imports it.zenvozo.base

Public Class ClsDivisorio
    Inherits ClsPartizione

#Region " Zona Clone "

    ''' <summary>
    ''' Builds an independent copy. The constructor without a ClsCalpestio creates default parts,
    ''' and each of them is then replaced by a clone of this instance's walls, layers, joints and
    ''' transmissions. Derived values such as mRij, mC, mURw and mDns are not copied. The closing
    ''' CalcIndice call recomputes them from the copied inputs, so it must stay after every input
    ''' assignment.
    ''' </summary>
    Protected Overrides Function CreaCopia() As ClsCalcolo
        Dim copia As New ClsDivisorio(Tipo)

        With copia
            .Descr = Descr
            .Mui = Mui
            .Vol = Vol

            .BKijLab = BKijLab

            ' Ten slots on both lists, matching the sizes made in the constructor. Each element is
            ' cloned rather than shared, so editing a wall or layer in the copy leaves this
            ' instance untouched.
            For i As Integer = 0 To 9
                .par(i) = par(i).Clone
                .strAdd(i) = strAdd(i).Clone
            Next

            ' Joint slots run from 1 to 4, the same range the constructor fills and every other
            ' loop over giunto uses. Slot 0 is left as the constructor made it.
            For i As Integer = 1 To 4
                .giunto(i) = giunto(i).Clone
            Next

            ' Dnfw and Kij hold Doubles, so element assignment is enough. Only indices 1 to 4 by 1
            ' to 3 are copied, which is the range CalcRij, CalcRijLab and SalvaDnfw use.
            For i As Integer = 1 To 4
                For j As Integer = 1 To 3
                    .Dnfw(i, j) = Dnfw(i, j)
                    .Kij(i, j) = Kij(i, j)
                Next
            Next

            .DestUso = DestUso
            .bDPCM = bDPCM
            .bCAM = bCAM
            .bUte = bUte
            ' Each row is copied with ToArray, so limit values written later into the copy's rows
            ' do not change this instance, and the reverse holds too.
            .mIndiceRif = mIndiceRif.ConvertAll(Function(x) x.ToArray())
            .bTipoAmb = bTipoAmb

            ' The copy's trasmLat starts as an empty list from its field initializer, so the
            ' clones are appended in the same order and keep the same IDtl positions on save.
            For Each tl In trasmLat
                .trasmLat.Add(tl.Clone)
            Next

            ' Must run last: it rebuilds mRij, mIndice, mDns, mC and mURw from the values assigned
            ' above. If it ran earlier, the copy would report results for default parts.
            .CalcIndice()
        End With

        Return copia
    End Function

    ''' <summary>
    ''' Typed wrapper over CreaCopia. The DirectCast cannot fail, because CreaCopia returns the
    ''' ClsDivisorio it just built.
    ''' </summary>
    Public Function Clone() As ClsDivisorio
        Return DirectCast(CreaCopia(), ClsDivisorio)
    End Function

#End Region

#Region " Costruttori "

    ''' <summary> Costruttore multiplo </summary>
    ''' <param name="_tipo">Tipologia di divisorio
    ''' 0: Orizzontale tipo 'g'
    ''' 1: Obliquo   tipo 'g'
    ''' 2: Verticale tipo 'g'
    ''' 3: Orizzontale tipo 'd'
    ''' 4: Obliquo   tipo 'd'
    ''' 5: Verticale tipo 'd' </param>
    ''' <param name="calp"> Sottostruttura da prendere da ClsCalpestio </param>
    Public Sub New(ByVal _tipo As Byte, Optional calp As ClsCalpestio = Nothing)
        ' Tipo is set first because hs on the next line reads it. When a ClsCalpestio is passed,
        ' Tipo is overwritten further down, but hs and the limit table keep the value computed
        ' from the _tipo argument.
        Tipo = _tipo

        ' hs is 50 when the type argument is 2 or 6, and 55 for every other value. It fills the
        ' third column of the fourth and fifth rows below.
        Dim hs As Double = If(Tipo = 2 OrElse Tipo = 6, 50, 55)

        ' Seven rows of six values each, built fresh for every instance so that changing one
        ' instance's rows never reaches another. CreaCopia replaces this list with a row-by-row
        ' copy.
        mIndiceRif = New List(Of Double()) From {
            New Double() {50, 53, 0, 0, 0, 0},
            New Double() {50, 53, 53, 0, 0, 0},
            New Double() {50, 53, 0, 0, 0, 0},
            New Double() {55, 56, hs, 30, 0, 0},
            New Double() {50, 56, hs, 30, 0, 0},
            New Double() {50, 53, 0, 0, 0, 0},
            New Double() {50, 53, 0, 0, 0, 0}
        }

        ' All ten slots of par and strAdd get a new ClsPareteAcu. Code that runs before any loader
        ' can therefore dereference any slot, for example par(0).Area in DnTw or strAdd(9).Acu in
        ' CalcIndice.
        par = Enumerable.Range(0, 10).Select(Function(i As Integer) New ClsPareteAcu).ToList()
        strAdd = Enumerable.Range(0, 10).Select(Function(i As Integer) New ClsPareteAcu).ToList

        ' Only joints 1 to 4 are created, one for each flanking pair i and i + 4 used by CalcRij
        ' and CalcRijLab.
        For i As Integer = 1 To 4
            giunto(i) = New ClsGiunto
        Next

        ' With a ClsCalpestio source, the partition takes its description, Mui and DestUso. Vol is
        ' forced to 0, so DnTw returns 0 until a receiving volume is set.
        If calp IsNot Nothing Then
            With calp
                Descr = .Descr
                Mui = .Mui

                Vol = 0
                DestUso = .DestUso
                ' Integer division by 10 keeps the tens digit, which is then doubled. A source
                ' Tipo of 7 gives 0, one of 15 gives 2 and one of 23 gives 4.
                Tipo = CByte(2 * CInt(.Tipo \ 10))

                'Caso divisori tipo g (puri)
                If (.Tipo \ 10 = 0) Then
                    For i As Integer = 0 To 9
                        par(i) = .par(i).Clone
                        strAdd(i) = .strAdd(i).Clone
                    Next

                    For i As Integer = 1 To 4
                        giunto(i) = .giunto(i).Clone
                    Next
                Else 'Caso divisori impuri
                    'Lateral diviori tipo g + soffitto tipo d
                    par(2) = .par(2).Clone
                    ' Otherwise, only walls 0, 2 and 6, layers 2, 6 and 9, and joint 2 come from
                    ' the source. Every other slot keeps the empty ClsPareteAcu or ClsGiunto
                    ' created above.
                    strAdd(2) = .strAdd(2).Clone

                    'Lateral diviori tipo g + pavimento tipo d
                    par(0) = .par(0).Clone
                    ' The source's layer 0 goes into slot 9. CalcIndice pairs strAdd(9) with
                    ' strAdd(0) for the direct path, and ScriviCalc prints it as the
                    ' receiving-side layer.
                    strAdd(9) = .strAdd(0).Clone

                    'Parete centrale
                    par(6) = .par(6).Clone
                    strAdd(6) = .strAdd(6).Clone

                    'Giunto laterale (unico)
                    giunto(2) = .giunto(2).Clone
                End If

                ' Dnfw is filled from the source's Lnfw in both branches, over indices 1 to 4 by 1
                ' to 3. It only affects results when BKijLab is 3 and CalcRijLab runs.
                For i As Integer = 1 To 4
                    For j As Integer = 1 To 3
                        Dnfw(i, j) = .Lnfw(i, j)
                    Next
                Next

                ' Runs only when a source was given, so the new partition reports values for the
                ' inherited structure straight away.
                CalcIndice()
            End With
        End If

    End Sub

#End Region

#Region " Proprietà/metodi "

    ''' <summary>
    ''' Keeps the principal element of each lateral transmission in step with the partition's own
    ''' walls. tl.Tipo selects the source-side slot and tl.Tipo + 4 the receiving-side slot;
    ''' transmissions with Tipo 0 or below are skipped.
    ''' </summary>
    Public Sub AggiornaTrasmLat() 'parete centrale
        For Each tl In trasmLat
            If tl.Tipo > 0 Then
                'Aggiornamento dati struttura (lato emittente)
                If (tl.ParCompS.ParPrinc.Acu.Rw <> par(tl.Tipo).Acu.Rw) Then
                    'Aggiorno la parete splittando la tavola, ma salvando temporaneamente l'area
                    Dim Temp As Double = tl.ParCompS.ParPrinc.Area
                    tl.ParCompS.ParPrinc = par(tl.Tipo).Clone
                    tl.ParCompS.ParPrinc.Area = Temp
                End If

                'Aggiornamento dati struttura upla (lato ricevente)
                If (tl.ParCompR.ParPrinc.Acu.Rw <> par(tl.Tipo + 4).Acu.Rw) Then
                    'Aggiorno la parete splittando la tavola, ma salvando temporaneamente l'area
                    Dim Temp As Double = tl.ParCompR.ParPrinc.Area
                    ' The receiving side uses the facing wall of the same pair. For example, Tipo
                    ' 2 refreshes the source side from par(2) and the receiving side from par(6).
                    tl.ParCompR.ParPrinc = par(tl.Tipo + 4).Clone
                    tl.ParCompR.ParPrinc.Area = Temp
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Hands this instance to FrmDivInt's div member before showing the form, so the form has its
    ''' data by the time Show runs.
    ''' </summary>
    Public Overrides Sub Show()
        With FrmDivInt
            .div = Me
            .Show()
        End With
    End Sub

#End Region

#Region " Proprietà "

    ''' <summary>
    ''' DnTw = Indice + 10·log10(Vol / (3.2·S)), where S is the base wall area. Vol 48 m³ with S 15
    ''' m² gives a ratio of 1, so DnTw equals Indice; Vol 96 m³ adds 3.01 dB. It returns 0 when
    ''' par(0) is Nothing or Vol·S is not positive.
    ''' </summary>
    Public Overrides ReadOnly Property DnTw() As Double
        Get
            If (Not par(0) Is Nothing AndAlso Vol * par(0).Area > 0) Then
                Return Indice + 10 * Math.Log10(Vol / (3.2 * par(0).Area))
            End If

            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Path values in dB. Entry (0,0) is the direct path. Entry (i,1) runs from wall i to wall i +
    ''' 4, (i,2) from wall i to the base wall, and (i,3) from the base wall to wall i + 4, as
    ''' ScriviCalc labels them. The rest of row 0 and column 0 of rows 1 to 4 are never used.
    ''' </summary>
    Dim mRij(4, 3) As Double
    ''' <summary>
    ''' Set by CalcIndice from every lateral transmission with Dns &gt; 0. It becomes +Infinity when
    ''' none qualifies, and keeps its previous value if CalcIndice exits early.
    ''' </summary>
    Public ReadOnly Property Dns() As Double
        Get
            Return mDns
        End Get
    End Property

    ''' <summary>
    ''' As the class's default property, Me(i, j) inside this class (as used in ScriviCalc) reads
    ''' mRij. Indices outside 0..4 and 0..3 throw IndexOutOfRangeException.
    ''' </summary>
    Default Public ReadOnly Property Rij(Index As Integer, Index1 As Integer) As Double
        Get
            Return mRij(Index, Index1)
        End Get
    End Property

    'Incertezza con 4 giunti
    Dim mURw As Double
    ''' <summary>
    ''' Written only by CalcIncertezza. When CalcIndice returns early because the base wall has no
    ''' mass or area, this keeps its previous value.
    ''' </summary>
    Public ReadOnly Property URw() As Double
        Get
            Return mURw
        End Get
    End Property

    Dim mDns As Double

    ''' <summary>
    ''' Laboratory values per flanking path, with the same shape as mRij. CalcRijLab reads them when
    ''' BKijLab is 3. They come from the ClsCalpestio source or from divGiuntiLab and are written
    ''' back by SalvaDnfw.
    ''' </summary>
    Public Dnfw(4, 3) As Double

    ''' <summary>
    ''' Order matters: Salva stores position i as IDtl i + 1, and both Apri overloads reload ordered
    ''' by IDtl, so the order survives a save and reload.
    ''' </summary>
    Public trasmLat As New List(Of ClsTrasmLat)

#End Region

#Region " Calcoli "

    ''' <summary>
    ''' The flanking entries and mIndice are cleared first, so an early exit below leaves the index
    ''' at 0 instead of a stale result.
    ''' </summary>
    Public Overrides Sub CalcIndice()
        'Reset
        For i As Integer = 1 To 4
            For j As Integer = 1 To 3
                mRij(i, j) = 0
            Next
        Next

        mIndice = 0

        ' Without the base wall's surface mass or area, no path can be computed. mIndice stays 0,
        ' while mDns, mC and mURw keep their earlier values.
        If (par(0).MassaSup = 0 OrElse par(0).Area = 0) Then Exit Sub

        ' BKijLab chooses where flanking values come from. With 3, CalcRijLab converts the Dnfw
        ' laboratory values. With 0, CalcKij computes the junction terms first and CalcRij then
        ' uses them. Any other value goes straight to CalcRij with the Kij values loaded from
        ' divGiuntiLab.
        If BKijLab = 3 Then
            CalcRijLab()
        Else
            If BKijLab = 0 Then CalcKij()
            CalcRij()
        End If

        Dim DRwavg As Double

        'Calcolo del DRw medio tra emittente e ricevente
        If (strAdd(0).Acu.DeltaRw <= 0 And strAdd(9).Acu.DeltaRw <= 0) Then
            If (strAdd(0).Acu.DeltaRw < strAdd(9).Acu.DeltaRw) Then
                DRwavg = strAdd(0).Acu.DeltaRw + strAdd(9).Acu.DeltaRw / 2
            Else
                DRwavg = strAdd(0).Acu.DeltaRw / 2 + strAdd(9).Acu.DeltaRw
            End If
        ElseIf (strAdd(0).Acu.DeltaRw > strAdd(9).Acu.DeltaRw) Then
            DRwavg = strAdd(0).Acu.DeltaRw + strAdd(9).Acu.DeltaRw / 2
        Else
            DRwavg = strAdd(0).Acu.DeltaRw / 2 + strAdd(9).Acu.DeltaRw
        End If

        ' Direct path: the base wall's Rw plus the combined improvement from the source-side layer
        ' strAdd(0) and the receiving-side layer strAdd(9).
        mRij(0, 0) = par(0).Acu.Rw + DRwavg

        ' Exp(-R·ln10/10) equals 10^(-R/10), which turns a dB value into a transmitted energy
        ' fraction; 50 dB gives 1e-5. e adds the direct path to all twelve flanking entries.
        Dim e As Double = Math.Exp(-mRij(0, 0) * Math.Log(10) / 10)

        For i As Integer = 1 To 4
            For j As Integer = 1 To 3
                e += Math.Exp(-mRij(i, j) * Math.Log(10) / 10)
            Next
        Next

        Dim ns As Double = 0
        ' Only transmissions with positive Dns contribute. With none, ns stays 0, Log10(0) is
        ' -Infinity and mDns becomes +Infinity, while the index below gets no lateral term.
        For Each tl In trasmLat.Where(Function(x) x.Dns > 0)
            ns += Math.Exp(-tl.Dns * Math.Log(10) / 10)
        Next

        mDns = -10 * Math.Log10(ns)

        ' The lateral energy is scaled by 10/S before being added: index = -10·log10(e + 10·ns/S).
        ' With only a 50 dB direct path and ns = 0, e is 1e-5 and the index is 50.
        mIndice = -10 * Math.Log10(e + 10 * ns / par(0).Area)

        ' Reads the final mRij, so it must follow the path computation above.
        CalcIncertezza()
    End Sub

    ''' <summary>
    ''' Fills 31 shares mC(0..30). Each share is a path energy, or a sum of full and halved path
    ''' energies, divided by the total k. The shares are then combined into mURw.
    ''' </summary>
    Private Sub CalcIncertezza()
        ' k repeats CalcIndice's structural energy sum, without the lateral term, so every share
        ' is relative to the structure-only total.
        Dim k As Double = Math.Exp(-mRij(0, 0) * Math.Log(10) / 10)
        For i As Integer = 1 To 4
            For j As Integer = 1 To 3
                k += Math.Exp(-mRij(i, j) * Math.Log(10) / 10)
            Next
        Next

        For i As Integer = 0 To 30
            mC(i) = 0
        Next

        Dim temp As Double
        ' mC(0) gathers the direct energy plus half of every (i,2) and (i,3) path, which are the
        ' paths that pass through the base wall.
        mC(0) = Math.Exp(-mRij(0, 0) * Math.Log(10) / 10)
        For i As Integer = 1 To 4
            mC(0) += 0.5 * (
                      Math.Exp(-mRij(i, 2) * Math.Log(10) / 10) +
                      Math.Exp(-mRij(i, 3) * Math.Log(10) / 10)
            )
        Next

        mC(0) /= k

        ' mC(1..4) average the two paths that start at wall i, (i,1) and (i,2). mC(5..8) average
        ' the two that end at wall i + 4, (i,1) and (i,3).
        For i As Integer = 1 To 4
            mC(i) = 0.5 * (Math.Exp(-mRij(i, 1) * Math.Log(10) / 10) +
                            Math.Exp(-mRij(i, 2) * Math.Log(10) / 10)) / k
            mC(i + 4) = 0.5 * (Math.Exp(-mRij(i, 1) * Math.Log(10) / 10) +
                               Math.Exp(-mRij(i, 3) * Math.Log(10) / 10)) / k
        Next

        ' mC(9) is the share tied to the source-side base layer strAdd(0). It covers the direct
        ' path and every base-to-flanking path, and each term is halved when strAdd(0) has the
        ' lower DeltaRw than its partner layer.
        temp = Math.Exp(-mRij(0, 0) * Math.Log(10) / 10)
        If (strAdd(0).Acu.DeltaRw < strAdd(9).Acu.DeltaRw) Then
            temp = 0.5 * temp
        End If
        mC(9) = temp

        For i As Integer = 1 To 4
            temp = Math.Exp(-mRij(i, 3) * Math.Log(10) / 10)

            If (strAdd(0).Acu.DeltaRw < strAdd(4 + i).Acu.DeltaRw) Then
                temp = 0.5 * temp
            End If

            mC(9) += temp
        Next

        mC(9) /= k

        ' mC(10) mirrors mC(9) for the receiving-side layer strAdd(9). It covers the direct path
        ' and the flanking-to-base paths (i,2), halved when strAdd(9) has the lower DeltaRw.
        temp = Math.Exp(-mRij(0, 0) * Math.Log(10) / 10)
        If (strAdd(9).Acu.DeltaRw < strAdd(0).Acu.DeltaRw) Then
            temp *= 0.5
        End If
        mC(10) = temp

        For i As Integer = 1 To 4
            temp = Math.Exp(-mRij(i, 2) * Math.Log(10) / 10)

            If (strAdd(9).Acu.DeltaRw < strAdd(i).Acu.DeltaRw) Then
                temp *= 0.5
            End If

            mC(10) += temp
        Next

        mC(10) /= k

        ' For each pair i, mC(10 + i) is the share of layer strAdd(i), built from paths (i,1) and
        ' (i,2). mC(14 + i) is the share of layer strAdd(i + 4), built from paths (i,1) and (i,3).
        ' Both use the same halving rule.
        For i As Integer = 1 To 4
            temp = Math.Exp(-mRij(i, 1) * Math.Log(10) / 10)
            If (strAdd(i).Acu.DeltaRw < strAdd(i + 4).Acu.DeltaRw) Then temp = 0.5 * temp
            mC(10 + i) = temp

            temp = Math.Exp(-mRij(i, 2) * Math.Log(10) / 10)
            If (strAdd(i).Acu.DeltaRw < strAdd(9).Acu.DeltaRw) Then temp = 0.5 * temp
            mC(10 + i) += temp
            mC(10 + i) /= k

            temp = Math.Exp(-mRij(i, 1) * Math.Log(10) / 10)
            If (strAdd(i + 4).Acu.DeltaRw < strAdd(i).Acu.DeltaRw) Then temp = 0.5 * temp
            mC(14 + i) = temp

            temp = Math.Exp(-mRij(i, 3) * Math.Log(10) / 10)
            If (strAdd(i + 4).Acu.DeltaRw < strAdd(0).Acu.DeltaRw) Then temp = 0.5 * temp
            mC(14 + i) += temp
            mC(14 + i) /= k
        Next

        ' Each flanking path also gets a share of its own. The index 18 + 4·(j−1) + i gives 19..22
        ' for j = 1, 23..26 for j = 2 and 27..30 for j = 3; for example i = 2, j = 3 lands on 28.
        For i As Integer = 1 To 4
            For j As Integer = 1 To 3
                mC(18 + 4 * (j - 1) + i) = Math.Exp(-mRij(i, j) * Math.Log(10) / 10) / k
            Next
        Next

        ' URw = sqrt(0.64 + 4·ΣC²). If every share were 0 the result would be 0.8; a single share
        ' of 1 gives sqrt(4.64) ≈ 2.15. Because the squares are never negative, the result is at
        ' least 0.8.
        mURw = 0.64
        For i As Integer = 0 To 30
            mURw += 4 * mC(i) * mC(i)
        Next

        mURw = Math.Sqrt(mURw)

    End Sub

    ''' <summary>
    ''' One slot per share, 0 to 30. C reads them without allowing writes, and an index outside that
    ''' range throws.
    ''' </summary>
    Private mC(30) As Double
    Public ReadOnly Property C(Index As Integer) As Double
        Get
            Return mC(Index)
        End Get
    End Property

    ''' <summary> Calcolo degli Rij, dal lato emittente al ricevente </summary>
    ''' <remarks></remarks>
    Private Sub CalcRij()
        ' Computes the three flanking paths for each joint. Each path averages the Rw of the two
        ' elements it crosses, adds the combined layer improvement and the junction term mKij, and
        ' corrects by 10·log10(S/L), with S the base area and L the joint length.
        Dim DRwAvg As Double
        Dim RwLS As Double
        Dim RwLR As Double

        For i As Integer = 1 To 4
            ' A joint with no positive length counts as absent: the Else branch sets its three
            ' path values to 0.
            If (giunto(i).Lungh > 0) Then
                'Lato emittente laterale
                RwLS = par(i).Acu.Rw
                ' RwInt replaces Rw only when its flag is set and RwInt is positive. The same test
                ' is applied to the receiving-side wall just below.
                If (par(i).Acu.bRwInt And par(i).Acu.RwInt > 0) Then RwLS = par(i).Acu.RwInt

                'Lato ricevente laterale
                RwLR = par(i + 4).Acu.Rw
                If (par(i + 4).Acu.bRwInt And par(i + 4).Acu.RwInt > 0) Then RwLR = par(i + 4).Acu.RwInt

                'Calcolo di DRw (trasmissione obliqua)
                If (strAdd(i).Acu.DeltaRw <= 0 And
                    strAdd(i + 4).Acu.DeltaRw <= 0) Then

                    ' Same rule as in CalcIndice, here applied to the layers on wall i and wall i
                    ' + 4.
                    If (strAdd(i).Acu.DeltaRw < strAdd(i + 4).Acu.DeltaRw) Then
                        DRwAvg = strAdd(i).Acu.DeltaRw + strAdd(i + 4).Acu.DeltaRw / 2
                    Else
                        DRwAvg = strAdd(i).Acu.DeltaRw / 2 + strAdd(i + 4).Acu.DeltaRw
                    End If
                ElseIf (strAdd(i).Acu.DeltaRw > strAdd(i + 4).Acu.DeltaRw) Then
                    DRwAvg = strAdd(i).Acu.DeltaRw + strAdd(i + 4).Acu.DeltaRw / 2
                Else
                    DRwAvg = strAdd(i).Acu.DeltaRw / 2 + strAdd(i + 4).Acu.DeltaRw
                End If

                ' Example: RwLS 50, RwLR 52, DRwAvg 0, mKij 10, S 10 m² and L 1 m give 51 + 0 + 10
                ' + 10 = 71 dB.
                mRij(i, 1) = (RwLS + RwLR) / 2 + DRwAvg + mKij(i, 1) + 10 * Math.Log10(par(0).Area / giunto(i).Lungh)

                'Calcolo di DRw (trasmissione obliqua)
                If (strAdd(i).Acu.DeltaRw <= 0 And
                    strAdd(9).Acu.DeltaRw <= 0) Then
                    If (strAdd(i).Acu.DeltaRw < strAdd(9).Acu.DeltaRw) Then
                        DRwAvg = strAdd(i).Acu.DeltaRw + strAdd(9).Acu.DeltaRw / 2
                    Else
                        DRwAvg = strAdd(i).Acu.DeltaRw / 2 + strAdd(9).Acu.DeltaRw
                    End If
                ElseIf (strAdd(i).Acu.DeltaRw > strAdd(9).Acu.DeltaRw) Then
                    DRwAvg = strAdd(i).Acu.DeltaRw + strAdd(9).Acu.DeltaRw / 2
                Else
                    DRwAvg = strAdd(i).Acu.DeltaRw / 2 + strAdd(9).Acu.DeltaRw
                End If

                ' Path from wall i to the base wall. It pairs wall i with par(0) and the layer
                ' strAdd(i) with the receiving-side base layer strAdd(9).
                mRij(i, 2) = (RwLS + par(0).Acu.Rw) / 2 + DRwAvg + mKij(i, 2) + 10 * Math.Log10(par(0).Area / giunto(i).Lungh)

                'Calcolo di DRw (trasmissione obliqua)
                If (strAdd(0).Acu.DeltaRw <= 0 And
                    strAdd(i + 4).Acu.DeltaRw <= 0) Then
                    If (strAdd(0).Acu.DeltaRw < strAdd(i + 4).Acu.DeltaRw) Then
                        DRwAvg = strAdd(0).Acu.DeltaRw + strAdd(i + 4).Acu.DeltaRw / 2
                    Else
                        DRwAvg = strAdd(0).Acu.DeltaRw / 2 + strAdd(i + 4).Acu.DeltaRw
                    End If
                ElseIf (strAdd(0).Acu.DeltaRw > strAdd(i + 4).Acu.DeltaRw) Then
                    DRwAvg = strAdd(0).Acu.DeltaRw + strAdd(i + 4).Acu.DeltaRw / 2
                Else
                    DRwAvg = strAdd(0).Acu.DeltaRw / 2 + strAdd(i + 4).Acu.DeltaRw
                End If

                ' Path from the base wall to wall i + 4. It pairs par(0) with wall i + 4 and the
                ' source-side base layer strAdd(0) with strAdd(i + 4). The base wall always enters
                ' with its plain Rw, never RwInt.
                mRij(i, 3) = (par(0).Acu.Rw + RwLR) / 2 + DRwAvg + mKij(i, 3) + 10 * Math.Log10(par(0).Area / giunto(i).Lungh)

            Else
                For j As Integer = 1 To 3
                    mRij(i, j) = 0
                Next
            End If
        Next

    End Sub

    ''' <summary> Calcolo degli Rij da Dnfw, dal lato emittente al ricevente </summary>
    ''' <remarks></remarks>
    Private Sub CalcRijLab()
        ' Converts the laboratory values: Rij = Dnfw + 10·log10(k·S / (L·Area)). For example, Dnfw
        ' 60, k 4.5, S 20 and L 4.5 give a ratio of 90/45 = 2 and Rij ≈ 63.01. Unlike CalcRij, no
        ' test on joint length is made here.
        Dim Area As Double = 10
        Dim k As Double
        Dim hs As Double = 4.5
        Dim hr As Double = 2.5
        k = hs
        For i As Integer = 1 To 4
            ' Only when mTipo is 2 or 6 does k vary by joint: hs for joints 2 and 4, hr for joints
            ' 1 and 3. For every other type, k stays hs for all four joints.
            If (mTipo = 2) OrElse (mTipo = 6) Then
                If (i = 2 Or i = 4) Then
                    k = hs
                Else
                    k = hr
                End If
            End If
            For j As Integer = 1 To 3
                mRij(i, j) = Dnfw(i, j) + 10 * Math.Log10(k * par(0).Area / (giunto(i).Lungh * Area))
            Next
        Next
    End Sub

#End Region

#Region " Scrivi Calcolo "

    ''' <summary>
    ''' Writes the partition into a MigraDoc section in this order: heading, geometry, elements, a
    ''' page break, joints, lateral transmissions, another page break, path values and results. It
    ''' only reads mRij, Indice, URw and DnTw, so CalcIndice must have run first. Images come from
    ''' disk through Image.FromFile, and only the joint lookup sits inside a Try.
    ''' </summary>
    Public Overrides Sub ScriviCalc(sec As MigraDoc.DocumentObjectModel.Section)
        Dim tbl As MigraDoc.DocumentObjectModel.Tables.Table
        Dim Riga As MigraDoc.DocumentObjectModel.Tables.Row
        Dim Immagine As String
        Dim SDir As String


        sec.AddParagraph(If(Descr, ""), "Heading3")

        sec.AddParagraph()
        sec.AddParagraph().AddFormattedText("Dati geometrici", MigraDoc.DocumentObjectModel.TextFormat.Bold)

        ' A clone of the Table2 template is added, then fetched back through LastTable so the area
        ' row is appended to that clone.
        sec.Add(ZenvozoRtfRep.Table2.Clone())
        tbl = sec.LastTable
        Riga = tbl.AddRow()
        Riga(0).AddParagraph("Area del divisorio [m²]")
        Riga(1).AddParagraph(par(0).Area.ToString("0.00"))

        sec.AddParagraph()
        sec.AddParagraph().AddFormattedText("Elementi che compongono la struttura", MigraDoc.DocumentObjectModel.TextFormat.Bold)
        tbl = sec.AddTable()
        With tbl
            .Borders.Width = 1
            .Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Center
            .AddColumn("1cm")
            .Columns(0).Shading.Color = ZenvozoRtfRep.lightGray
            .Columns(0).Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
            .AddColumn("1.5cm").Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
            .AddColumn("6cm").Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Left
            .AddColumn("1.5cm").Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Right
            .AddColumn("1.5cm").Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Right
            .AddColumn("4cm").Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Left
            .AddColumn("1.5cm").Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Right

            Riga = .AddRow()
            Riga.Shading.Color = ZenvozoRtfRep.lightGray
            Riga.Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
            Riga(2).AddParagraph("Struttura di base")
            T(FT(Riga(3).AddParagraph("M"), "s", "ped"), vbCrLf & "[kg/m²]")
            T(FT(Riga(4).AddParagraph("R"), "w", "ped"), vbCrLf & "[dB]")
            Riga(5).AddParagraph("Strato addizionale")
            T(FT(T(FT(Riga(6).AddParagraph(), "D", "sym"), "R"), "w", "ped"), vbCrLf & "[dB]")

            ' Every image path below ends with this suffix: g.png for Tipo 0 or 8, and d.png for
            ' any other Tipo.
            SDir = If(Tipo = 0 OrElse Tipo = 8, "g.png", "d.png")

            ' The base wall row spans two rows (MergeDown 1), so the source-side layer strAdd(0)
            ' and the receiving-side layer strAdd(9) each get a row of their own.
            Riga = .AddRow()
            Riga(0).MergeDown = 1
            Riga(0).AddParagraph("S")
            Riga(1).MergeDown = 1
            Immagine = My.Application.Info.DirectoryPath & "\IMG\pareti\parS" & SDir
            P(Riga(1).AddParagraph, Drawing.Image.FromFile(Immagine), 1)
            Riga(2).MergeDown = 1
            Riga(2).AddParagraph(par(0).Descr)
            Riga(3).MergeDown = 1
            Riga(3).AddParagraph(par(0).MassaSup.ToString("0.0"))
            Riga(4).MergeDown = 1
            Riga(4).AddParagraph(par(0).Acu.Rw.ToString("0.0"))
            Riga(5).AddParagraph("Lato emitt: " & strAdd(0).Descr)
            Riga(6).AddParagraph(strAdd(0).Acu.DeltaRw.ToString("0.0"))

            Riga = .AddRow()
            Riga(5).AddParagraph("Lato ricev: " & strAdd(9).Descr)
            Riga(6).AddParagraph(strAdd(9).Acu.DeltaRw.ToString("0.0"))

            ' Walls 1 to 8 each get a row. The layer columns are filled only when that slot's
            ' layer has a description.
            For i As Integer = 1 To 8
                Riga = .AddRow()
                Riga(0).AddParagraph(i.ToString)
                Immagine = My.Application.Info.DirectoryPath & "\IMG\pareti\par" & CStr(i) & SDir
                P(Riga(1).AddParagraph, Drawing.Image.FromFile(Immagine), 1)
                Riga(2).AddParagraph(If(par(i).Descr, ""))
                Riga(3).AddParagraph(par(i).MassaSup.ToString("0.0"))
                Riga(4).AddParagraph(par(i).Acu.Rw.ToString("0.0"))
                If (Not String.IsNullOrEmpty(strAdd(i).Descr)) Then
                    Riga(5).AddParagraph(strAdd(i).Descr)
                    Riga(6).AddParagraph(strAdd(i).Acu.DeltaRw.ToString("0.0"))
                End If
            Next
        End With

        'PRIMO SALTO DI PAGINA
        sec.AddPageBreak()

        sec.AddParagraph().AddFormattedText("Giunti", MigraDoc.DocumentObjectModel.TextFormat.Bold)
        tbl = sec.AddTable()
        With tbl
            .Borders.Width = 1
            .Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Center
            .AddColumn("1cm")
            .Columns(0).Shading.Color = ZenvozoRtfRep.lightGray
            .Columns(0).Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
            .AddColumn("1.5cm").Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
            .AddColumn("1.5cm").Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
            .AddColumn("7cm").Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Left
            .AddColumn("2cm").Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Right
            .AddColumn("2cm").Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Right
            .AddColumn("2cm").Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Right

            Riga = .AddRow()
            Riga.Shading.Color = ZenvozoRtfRep.lightGray
            Riga.Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
            Riga(1).AddParagraph("Lato")
            Riga(3).AddParagraph("Tipo di collegamento")
            Riga(4).AddParagraph("L" & vbCrLf & "[m]")
            Riga(5).AddParagraph("s'" & vbCrLf & "[MN/m³]")
            Riga(6).AddParagraph("n" & vbCrLf & "[kN/m²]")

            Dim drLatoLab As System.Data.SQLite.SQLiteDataReader

            ' One row per joint, labelled with the pair it links; joint 3, for example, prints as
            ' "3-7".
            For i As Integer = 1 To 4
                Riga = .AddRow()

                Riga(0).AddParagraph(i.ToString & "-" & (i + 4).ToString)
                Immagine = My.Application.Info.DirectoryPath & "\IMG\lati\lato" & CStr(i) & SDir
                P(Riga(1).AddParagraph, Drawing.Image.FromFile(Immagine), 1)

                Dim imgGiunto As Drawing.Image = Nothing
                Try
                    ' Type 100 looks the joint's description up in the user SQLite database. When
                    ' several rows match, the last one read sets the image path, built from the
                    ' row's azienda folder and ID. Other types use a bundled image named after the
                    ' type number.
                    If giunto(i).Tipo = 100 Then
                        Dim cmdLab As New System.Data.SQLite.SQLiteCommand("SELECT ID,azienda FROM giunti WHERE testo=@testo", ZenvozoIO.connUte)
                        cmdLab.Parameters.AddWithValue("@testo", If(giunto(i).Descr, ""))
                        drLatoLab = cmdLab.ExecuteReader
                        While drLatoLab.Read
                            Dim ID As Integer = CInt(drLatoLab("ID"))
                            Dim ditta As String = drLatoLab("azienda").ToString
                            Immagine = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Software ZENVOZO\ECHO\GIUNTI\" & ditta & "\" & ID.ToString & ".jpg"
                        End While
                        drLatoLab.Close()
                    Else
                        Immagine = My.Application.Info.DirectoryPath & "\IMG\giunti\giunto_tipo_" & CStr(giunto(i).Tipo) & ".png"
                    End If
                Catch ex As Exception
                    ' Any exception while building the path puts the Image_error resource in
                    ' imgGiunto, and the If below then skips loading the file.
                    imgGiunto = DirectCast(My.Resources.ResourceManager.GetObject("Image_error"), Drawing.Image)
                End Try

                ' If(imgGiunto, …) calls Image.FromFile only when imgGiunto is Nothing, which is
                ' the case when the lookup above succeeded.
                P(Riga(2).AddParagraph, If(imgGiunto, Drawing.Image.FromFile(Immagine)), 1.4)
                Riga(3).AddParagraph(If(giunto(i).Descr, ""))
                Riga(4).AddParagraph(giunto(i).Lungh.ToString("0.0"))
                ' s' and n are printed only for joint types 5 to 12. Every other type shows dashes
                ' in both columns.
                If (giunto(i).Tipo > 4 And giunto(i).Tipo < 13) Then
                    Riga(5).AddParagraph(giunto(i).S1.ToString)
                    Riga(6).AddParagraph(giunto(i).Carico.ToString)
                Else
                    Riga(5).AddParagraph("-")
                    Riga(6).AddParagraph("-")
                End If
            Next
        End With

        ' The whole lateral-transmission section, summary and details, appears only when the list
        ' has at least one entry.
        If trasmLat.Any Then
            sec.AddParagraph()
            sec.AddParagraph().AddFormattedText("Trasmissioni laterali aeree", MigraDoc.DocumentObjectModel.TextFormat.Bold)

            tbl = sec.AddTable
            With tbl
                .Borders.Width = 1
                .Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Center
                .AddColumn("1cm")
                .Columns(0).Shading.Color = ZenvozoRtfRep.lightGray
                .Columns(0).Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
                .AddColumn("1.5cm").Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
                .AddColumn("12.5cm").Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Left
                .AddColumn("2cm").Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Right

                Riga = .AddRow
                Riga.Shading.Color = ZenvozoRtfRep.lightGray
                Riga.Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
                Riga(2).AddParagraph("Descrizione")
                T(FT(Riga(3).AddParagraph("D"), "ns", "ped"), vbCrLf & "[dB]")

                For Each tl In trasmLat
                    Riga = .AddRow
                    If tl.Tipo <> -1 Then
                        ' The path label is the last three characters of TipoDescr for this Tipo,
                        ' and it also names the path image. Rows with Tipo -1 get neither label
                        ' nor image.
                        Dim nPercorso As String = Right(tl.TipoDescr(tl.Tipo), 3)
                        Riga(0).AddParagraph(nPercorso)
                        Immagine = My.Application.Info.DirectoryPath & "\IMG\percorsi\perc" & nPercorso & SDir
                        P(Riga(1).AddParagraph, Drawing.Image.FromFile(Immagine), 1)
                    End If

                    Riga(2).AddParagraph(tl.Descr)
                    Riga(3).AddParagraph(tl.Dns.ToString("0.0"))
                Next
            End With

            ' One detail table per transmission. For Tipo -1 it holds only the description and
            ' type rows.
            For Each tl In trasmLat
                sec.AddParagraph()
                tbl = sec.AddTable
                With tbl
                    .Borders.Width = 1
                    .Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Center
                    .AddColumn("8.5cm").Shading.Color = ZenvozoRtfRep.lightGray
                    .AddColumn("8.5cm").Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
                    Riga = .AddRow
                    Riga(0).AddParagraph("Descrizione")
                    Riga(1).AddParagraph(tl.Descr)

                    Riga = .AddRow
                    Riga(0).AddParagraph("Tipo")
                    Riga(1).AddParagraph(tl.TipoDescr(tl.Tipo))

                    If tl.Tipo <> -1 Then
                        Riga = .AddRow
                        Riga(0).AddParagraph("Area assorbimento equivalente atrio/corridoio [m²]")
                        Riga(1).AddParagraph(tl.Ah.ToString("0.0"))

                        Riga = .AddRow
                        Riga(0).AddParagraph("Correzione [dB]")
                        Riga(1).AddParagraph(tl.Cd.ToString)

                        Riga = .AddRow
                        Riga(0).AddParagraph("Porte perpendicolari e distanti meno di 1 m")
                        Riga(1).AddParagraph(If(tl.BposPorte, "Sì", "No"))


                        ' The source-side composite table appears only when that structure has
                        ' elements. It lists each element's Rw and area, followed by the composite
                        ' Rw.
                        If (tl.ParCompS.Elem.Any) Then
                            sec.AddParagraph()
                            sec.AddParagraph().AddFormattedText("Struttura tra ambiente emittente e atrio/corridoio", MigraDoc.DocumentObjectModel.TextFormat.Italic)

                            tbl = sec.AddTable
                            With tbl
                                .Borders.Width = 1
                                .Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Center
                                .AddColumn("1cm")
                                .Columns(0).Shading.Color = ZenvozoRtfRep.lightGray
                                .Columns(0).Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
                                .AddColumn("7.5cm").Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Right
                                .AddColumn("8.5cm").Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Right

                                Riga = .AddRow
                                Riga.Shading.Color = ZenvozoRtfRep.lightGray
                                Riga.Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
                                T(FT(Riga(1).AddParagraph("R"), "w", "ped"), vbCrLf & "[dB]")
                                Riga(2).AddParagraph("A" & vbCrLf & "[m²]")

                                For i As Integer = 0 To tl.ParCompS.Elem.Count - 1
                                    Riga = .AddRow
                                    Riga(0).AddParagraph((i + 1).ToString)
                                    Riga(1).AddParagraph(tl.ParCompS(i).Acu.Rw.ToString("0.0"))
                                    Riga(2).AddParagraph(tl.ParCompS(i).Area.ToString("0.00"))
                                Next

                                sec.AddParagraph("R").FT("hs", "ped").T(String.Format(" = {0} dB", tl.ParCompS.Acu.Rw.ToString("0.0")))
                            End With
                        End If

                        If (tl.ParCompR.Elem.Any) Then
                            sec.AddParagraph()
                            sec.AddParagraph().AddFormattedText("Struttura tra ambiente ricevente e atrio/corridoio", MigraDoc.DocumentObjectModel.TextFormat.Italic)

                            tbl = sec.AddTable
                            With tbl
                                .Borders.Width = 1
                                .Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Center
                                .AddColumn("1cm")
                                .Columns(0).Shading.Color = ZenvozoRtfRep.lightGray
                                .Columns(0).Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
                                .AddColumn("7.5cm").Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Right
                                .AddColumn("8.5cm").Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Right

                                Riga = .AddRow
                                Riga.Shading.Color = ZenvozoRtfRep.lightGray
                                Riga.Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
                                T(FT(Riga(1).AddParagraph("R"), "w", "ped"), vbCrLf & " [dB]")
                                Riga(2).AddParagraph("A" & vbCrLf & "[m²]")

                                For i As Integer = 0 To tl.ParCompR.Elem.Count - 1
                                    ' sec.LastTable is the table created just above, so this adds
                                    ' a row to the same table as .AddRow would.
                                    Riga = sec.LastTable.AddRow
                                    Riga(0).AddParagraph((i + 1).ToString)
                                    Riga(1).AddParagraph(tl.ParCompR(i).Acu.Rw.ToString("0.0"))
                                    Riga(2).AddParagraph(tl.ParCompR(i).Area.ToString("0.00"))
                                Next
                                sec.AddParagraph("R").FT("hr", "ped").T(String.Format(" = {0} dB", tl.ParCompR.Acu.Rw.ToString("0.0")))
                            End With
                        End If
                    End If
                End With
            Next
        End If

        sec.AddPageBreak()

        ' Path table. Values come through the default property Me(i, j): the S row shows (0,0),
        ' followed by blocks of four for columns 1, 2 and 3.
        sec.AddParagraph("R").FT("ij", "ped").T(" - Potere fonoisolante per trasmissione laterale relativo al percorso i-j").Format.Font.Bold = True
        tbl = sec.AddTable
        With tbl
            .Borders.Width = 1
            .Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Center
            .AddColumn("2cm")
            .Columns(0).Shading.Color = ZenvozoRtfRep.lightGray
            .Columns(0).Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
            .AddColumn("1.5cm").Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
            .AddColumn("12cm").Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Left
            .AddColumn("1.5cm").Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Right

            Riga = .AddRow
            Riga.Shading.Color = ZenvozoRtfRep.lightGray
            Riga.Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
            Riga(0).AddParagraph("Percorso")
            Riga(2).AddParagraph("Tipo di collegamento")
            T(FT(Riga(3).AddParagraph("R"), "ij", "ped"), vbCrLf & "[dB]")

            Riga = .AddRow
            Riga(0).AddParagraph("S")
            Immagine = My.Application.Info.DirectoryPath & "\IMG\percorsi\percS" & SDir
            P(Riga(1).AddParagraph, Drawing.Image.FromFile(Immagine), 1)
            Riga(2).AddParagraph("Trasmissione diretta")
            Riga(3).AddParagraph(Me(0, 0).ToString("0.00"))

            For i As Integer = 1 To 4
                Riga = .AddRow
                Riga(0).AddParagraph(i.ToString & "-" & (i + 4).ToString)
                Immagine = My.Application.Info.DirectoryPath & "\IMG\percorsi\perc" & CStr(i) & "-" & CStr(i + 4) & SDir
                P(Riga(1).AddParagraph, Drawing.Image.FromFile(Immagine), 1)
                Riga(2).AddParagraph(If(giunto(i).Descr, ""))
                Riga(3).AddParagraph(Me(i, 1).ToString("0.00"))
            Next

            For i As Integer = 1 To 4
                Riga = .AddRow
                Riga(0).AddParagraph(i.ToString & "-S")
                Immagine = My.Application.Info.DirectoryPath & "\IMG\percorsi\perc" & CStr(i) & "-S" & SDir
                P(Riga(1).AddParagraph, Drawing.Image.FromFile(Immagine), 1)
                Riga(2).AddParagraph(If(giunto(i).Descr, ""))
                Riga(3).AddParagraph(Me(i, 2).ToString("0.00"))
            Next

            For i As Integer = 1 To 4
                Riga = .AddRow
                Riga(0).AddParagraph("S-" & (i + 4).ToString)
                Immagine = My.Application.Info.DirectoryPath & "\IMG\percorsi\percS-" & CStr(i + 4) & SDir
                P(Riga(1).AddParagraph, Drawing.Image.FromFile(Immagine), 1)
                Riga(2).AddParagraph(If(giunto(i).Descr, ""))
                Riga.Cells(3).AddParagraph(Me(i, 3).ToString("0.00"))
            Next

            sec.AddParagraph()
            sec.AddParagraph().AddFormattedText("Risultati", "Heading4")

            tbl = sec.AddTable
            With tbl
                .Borders.Width = 1
                .Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Center
                .AddColumn("8.5cm").Shading.Color = ZenvozoRtfRep.lightGray
                .AddColumn("8.5cm").Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center

                ' These results are whatever the last CalcIndice left behind; the report does not
                ' recompute them.
                Riga = .AddRow
                Riga(0).AddParagraph("Incertezza [dB]")
                Riga(1).AddParagraph(URw.ToString("0.00"))

                Riga = .AddRow
                T(FT(Riga(0).AddParagraph("R'"), "w", "ped"), " [dB]")
                Riga(1).AddParagraph(Indice.ToString("0.0"))

                Riga = .AddRow
                Riga(0).AddParagraph("Volume del locale ricevente [m³]")
                Riga(1).AddParagraph(Vol.ToString)

                Riga = .AddRow
                T(FT(Riga(0).AddParagraph("D"), "nT,w", "ped"), " [dB]")
                Riga(1).AddParagraph(DnTw.ToString("0.0"))

                Riga = .AddRow
                Riga.Borders.Width = 0
                Riga.Shading.Color = MigraDoc.DocumentObjectModel.Colors.Transparent

                Riga = .AddRow
                Riga(0).AddParagraph("Destinazione d'uso")
                Riga(1).AddParagraph(SdestUsoDescr(DestUso))

                ' The DPCM check compares Indice with column 0 of Item(DestUso, …).
                ' Convert.ToInt32 turns the Boolean into 1 when the limit is met and 0 otherwise,
                ' and that value is passed to V.
                If bDPCM Then
                    Riga = .AddRow
                    T(FT(Riga(0).AddParagraph("R'"), "w", "ped"), " minimo DPCM 5/12/97 [dB]")
                    Riga(1).AddParagraph(Me.Item(DestUso, 0).ToString("0.0"))

                    Riga = .AddRow
                    Riga(0).AddParagraph("Verifica limite DPCM 5/12/97")
                    V(Riga(1).AddParagraph, Convert.ToInt32(Indice >= Me.Item(DestUso, 0)))
                End If

                ' The CAM limit is read from column bTipoAmb. Values 0 and 1 check Indice; any
                ' larger value checks DnTw instead.
                If bCAM Then
                    If bTipoAmb < 2 Then
                        Riga = .AddRow
                        T(FT(Riga(0).AddParagraph("R'"), "w", "ped"), " minimo CAM 2026 [dB]")
                        Riga(1).AddParagraph(Me.Item(DestUso, bTipoAmb).ToString("0.0"))

                        Riga = .AddRow
                        Riga(0).AddParagraph("Verifica limite CAM 2026")
                        V(Riga(1).AddParagraph, Convert.ToInt32(Indice >= Me.Item(DestUso, bTipoAmb)))
                    Else
                        Riga = .AddRow
                        T(FT(Riga(0).AddParagraph("D"), "nT,w", "ped"), " minimo CAM 2026 [dB]")
                        Riga(1).AddParagraph(Me.Item(DestUso, bTipoAmb).ToString("0.0"))

                        Riga = .AddRow
                        Riga(0).AddParagraph("Verifica limite CAM 2026")
                        V(Riga(1).AddParagraph, Convert.ToInt32(DnTw >= Me.Item(DestUso, bTipoAmb)))
                    End If
                End If

                ' User limits sit in columns 4 and 5, checked against Indice and DnTw
                ' respectively.
                If bUte Then
                    Riga = .AddRow
                    T(FT(Riga(0).AddParagraph("R'"), "w", "ped"), " minimo utente [dB]")
                    Riga(1).AddParagraph(Me.Item(DestUso, 4).ToString("0.0"))

                    Riga = .AddRow
                    T(FT(Riga(0).AddParagraph("Verifica limite R'"), "w", "ped"), " utente [dB]")
                    V(Riga(1).AddParagraph, Convert.ToInt32(Indice >= Me.Item(DestUso, 4)))

                    Riga = .AddRow
                    T(FT(Riga(0).AddParagraph("D"), "nT,w", "ped"), " minimo utente [dB]")
                    Riga(1).AddParagraph(Me.Item(DestUso, 5).ToString("0.0"))

                    Riga = .AddRow
                    T(FT(Riga(0).AddParagraph("Verifica limite D"), "nT,w", "ped"), " utente [dB]")
                    V(Riga(1).AddParagraph, Convert.ToInt32(DnTw >= Me.Item(DestUso, 5)))
                End If

            End With

        End With

        sec.AddParagraph()
        sec.AddPageBreak()
    End Sub

#End Region

#Region " Apri/Salva/Elimina "

    ''' <summary>
    ''' Loads in a fixed order: the header row first, because it sets Tipo, DestUso and BKijLab,
    ''' then walls, layers, joints, laboratory values and transmissions, and finally CalcIndice. The
    ''' laboratory branch depends on the BKijLab value read from the header.
    ''' </summary>
    Public Overrides Sub Apri(cnn As OleDb.OleDbConnection, ID As Integer)

        Dim cmd As New OleDb.OleDbCommand("SELECT rap.*, divisori.* FROM rap INNER JOIN divisori " &
                                                      $"ON rap.ID=divisori.ID AND rap.tipo=divisori.tipo WHERE rap.ID={ID} " &
                                                      "ORDER BY divisori.tipo, divisori.ID", cnn)

        Dim DR As OleDb.OleDbDataReader

        ' If the joined query throws, the fallback reads divisori alone. Apri(DR) then supplies
        ' defaults for the columns that are absent.
        Try
            DR = cmd.ExecuteReader
        Catch ex As Exception
            cmd.CommandText = $"SELECT * FROM divisori WHERE ID={ID}"
            DR = cmd.ExecuteReader
        End Try

        With DR
            ' Only the first row is used, and Read's result is not checked, so an ID with no rows
            ' makes Apri(DR) throw when it reads a field.
            .Read()
            Apri(DR)
            .Close()
        End With

        cmd.CommandText = $"SELECT * FROM divElem WHERE ID={ID} ORDER BY IDpar"

        Dim IDpar As Integer
        Dim cat As String
        Dim Descr As String

        DR = cmd.ExecuteReader
        With DR
            While .Read
                cat = .Item("cat").ToString
                Descr = .Item("descr").ToString
                IDpar = CInt(.Item("IDpar"))
                ' CreaParete builds the element type from its category, and the element's own Apri
                ' loads its materials. The area is assigned afterwards, so the value in this row
                ' wins. IDpar indexes par directly, and values outside 0 to 9 throw.
                par(IDpar) = CreaParete(cat, Descr)
                par(IDpar).Apri(cnn, "divElem", "divElemMat", ID, IDpar, "")
                par(IDpar).Area = CDbl(.Item("area"))
            End While
            .Close()
        End With

        cmd.CommandText = $"SELECT * FROM divAdd WHERE ID={ID} ORDER BY IDpar"
        DR = cmd.ExecuteReader
        With DR
            While .Read
                cat = .Item("cat").ToString
                Descr = .Item("descr").ToString
                IDpar = CInt(.Item("IDpar"))
                strAdd(IDpar) = CreaParete(cat, Descr)
                strAdd(IDpar).Apri(cnn, "divAdd", "divAddMat", ID, IDpar, "")
            End While
            .Close()
        End With

        cmd.CommandText = $"SELECT * FROM divGiunti WHERE ID={ID} ORDER BY nr"
        DR = cmd.ExecuteReader
        With DR
            While .Read
                ' The row's nr picks the joint slot, and that joint reads its own fields from the
                ' same current row.
                Me.giunto(CInt(.Item("nr"))).Apri(DR)
            End While
            .Close()
        End With

        'Apertura daati laboratorio
        Try
            ' Laboratory rows hold a single Dnfw column. With BKijLab 3 they feed Dnfw; with 1 or
            ' 2 they feed Kij. Any error here, such as a missing table, is ignored and leaves both
            ' arrays as they were.
            If BKijLab > 0 Then
                cmd.CommandText = $"SELECT * FROM divGiuntiLab WHERE ID={ID}"
                DR = cmd.ExecuteReader
                With DR
                    While .Read
                        If BKijLab = 3 Then
                            Dnfw(CInt(.Item("nrI")), CInt(.Item("nrJ"))) = CDbl(.Item("Dnfw"))
                        Else
                            Kij(CInt(.Item("nrI")), CInt(.Item("nrJ"))) = CDbl(.Item("Dnfw"))
                        End If
                    End While
                    .Close()
                End With
            End If
        Catch
        End Try

        'Apertura Trasmissioni laterali aeree
        Try
            cmd.CommandText = $"SELECT * FROM trasmLat WHERE IDdiv={ID} ORDER BY IDtl"
            DR = cmd.ExecuteReader
            With DR
                While .Read
                    ' Each row becomes a new ClsTrasmLat that loads itself from the row, the
                    ' connection and the partition ID. An error stops the loop silently, and
                    ' transmissions read before it stay in the list.
                    Dim tl As New ClsTrasmLat(0)
                    tl.Apri(cnn, DR, ID)
                    trasmLat.Add(tl)
                End While
                .Close()
            End With
        Catch : End Try

        ' Recomputes all derived values once every input has been loaded.
        CalcIndice()

    End Sub

    ''' <summary>
    ''' Follows the same order as the OleDb overload, with fallbacks for column layouts keyed by nr
    ''' instead of IDpar.
    ''' </summary>
    Public Overrides Sub Apri(cnn As System.Data.SQLite.SQLiteConnection, ID As Integer)

        'Apertura divisorio da archivio
        Dim cmd As New System.Data.SQLite.SQLiteCommand($"SELECT * FROM divisori WHERE ID={ID}", cnn)
        Dim DR As System.Data.SQLite.SQLiteDataReader = cmd.ExecuteReader()

        'Lettura tabella rapporto di prova
        DR.Read()
        ' Read's result is not checked, so an ID with no row makes Apri(DR) throw when it reads a
        ' field.
        Apri(DR)
        DR.Close()

        'Apertura elementi componenti il divisorio
        Try
            cmd.CommandText = $"SELECT * FROM divElem WHERE ID={ID} ORDER BY IDpar"

            Dim IDpar As Integer
            Dim cat As String
            Dim Descr As String

            DR = cmd.ExecuteReader

            While DR.Read
                cat = DR("cat").ToString
                Descr = DR("descr").ToString
                IDpar = CInt(DR("IDpar"))
                par(IDpar) = CreaParete(cat, Descr)
                par(IDpar).Apri(cnn, "divElem", "divElemMat", ID, IDpar, "")
                par(IDpar).Area = CDbl(DR("area"))
            End While
            DR.Close()
        Catch ex As Exception
            ' If reading by IDpar throws, the reader is closed and the rows are read again ordered
            ' by nr. Slots filled before the error are overwritten by this second pass.
            DR.Close()
            cmd.CommandText = $"SELECT * FROM divElem WHERE ID={ID} ORDER BY nr"

            Dim nr As Integer
            Dim cat As String
            Dim Descr As String

            DR = cmd.ExecuteReader

            While DR.Read
                cat = DR("cat").ToString
                Descr = DR("descr").ToString
                nr = CInt(DR("nr"))
                par(nr) = CreaParete(cat, Descr)
                par(nr).Apri(cnn, "divElem", "divElemMat", ID, nr, "")
                par(nr).Area = CDbl(DR("area"))
            End While
            DR.Close()
        End Try

        'Apertura elementi componenti la struttura ripetuta
        Try
            cmd.CommandText = $"SELECT * FROM divAdd WHERE ID={ID} ORDER BY IDpar"

            Dim IDpar As Integer
            Dim cat As String
            Dim Descr As String

            DR = cmd.ExecuteReader

            While DR.Read
                cat = DR("cat").ToString
                Descr = DR("descr").ToString
                IDpar = CInt(DR("IDpar"))
                strAdd(IDpar) = CreaParete(cat, Descr)
                strAdd(IDpar).Apri(cnn, "divAdd", "divAddMat", ID, IDpar, "")
            End While
            DR.Close()
        Catch ex As Exception
            ' The nr fallback also sets each layer's Area from the row, which the IDpar branch
            ' above does not do.
            DR.Close()
            cmd.CommandText = $"SELECT * FROM divAdd WHERE ID={ID} ORDER BY nr"

            Dim nr As Integer
            Dim cat As String
            Dim Descr As String

            DR = cmd.ExecuteReader

            While DR.Read
                cat = DR("cat").ToString
                Descr = DR("descr").ToString
                nr = CInt(DR("nr"))
                strAdd(nr) = CreaParete(cat, Descr)
                strAdd(nr).Apri(cnn, "divAdd", "divAddMat", ID, nr, "")
                strAdd(nr).Area = CDbl(DR("area"))
            End While
            DR.Close()
        End Try

        'Apertura giunti
        Try
            cmd.CommandText = $"SELECT * FROM divGiunti WHERE ID={ID} ORDER BY nr"
            DR = cmd.ExecuteReader
            ' Errors while loading joints are ignored, so affected joints keep the values they
            ' had.
            While DR.Read
                giunto(CInt(DR("nr"))).Apri(DR)
            End While
            DR.Close()
        Catch ex As Exception
        End Try

        'Apertura daati laboratorio
        Try
            If (BKijLab > 0) Then
                cmd.CommandText = $"SELECT * FROM divGiuntiLab WHERE ID={ID}"
                DR = cmd.ExecuteReader

                While DR.Read
                    If BKijLab = 3 Then
                        Dnfw(CInt(DR("nrI")), CInt(DR("nrJ"))) = CDbl(DR("Dnfw"))
                    Else
                        Kij(CInt(DR("nrI")), CInt(DR("nrJ"))) = CDbl(DR("Dnfw"))
                    End If
                End While

                DR.Close()
            End If
        Catch
        End Try

        'Apertura Trasmissioni laterali aeree
        Try
            cmd.CommandText = $"SELECT * FROM trasmLat WHERE IDdiv={ID} ORDER BY IDtl"
            DR = cmd.ExecuteReader

            While DR.Read
                Dim tl As New ClsTrasmLat(0)
                tl.Apri(cnn, DR, ID)
                trasmLat.Add(tl)
            End While

            DR.Close()
        Catch
        End Try

        ' Recomputes all derived values once every input has been loaded.
        CalcIndice()
    End Sub

    ''' <summary>
    ''' Reads the header fields from the current row. Column names are gathered into a
    ''' case-insensitive set so that optional columns can be tested before they are read.
    ''' </summary>
    Private Overloads Sub Apri(DR As System.Data.IDataReader)

        With DR

            'Lettura dell'intestazione
            Dim ss As HashSet(Of String) = Enumerable.Range(0, DR.FieldCount).Select(AddressOf DR.GetName).ToHashSet(System.StringComparer.OrdinalIgnoreCase)
            ' When a column named rap.tipo exists, its value is used as is. Otherwise tipo is read
            ' and mapped: 6 becomes 2, 8 becomes 0, and every other value stays.
            If ss.Contains("rap.tipo") Then
                Tipo = CByte(DR("rap.tipo"))
            Else
                Tipo = CByte(DR("tipo"))
                Select Case Tipo
                    Case 6
                        Tipo = 2
                    Case 8
                        Tipo = 0
                End Select
            End If


            Descr = DR("descr").ToString
            Vol = CDbl(DR("vol"))
            ' Mui and DestUso are read only when both columns exist. Otherwise DestUso comes from
            ' modEcho.Prog.DestUso and Mui is left unchanged.
            If ss.Contains("Mui") AndAlso ss.Contains("destUso") Then
                Mui = CInt(DR("Mui"))
                DestUso = CByte(DR("destUso"))
            Else
                DestUso = modEcho.Prog.DestUso
            End If
            ' With no bRijLab column, BKijLab becomes 0, so CalcIndice will run CalcKij before
            ' CalcRij.
            BKijLab = CByte(If(ss.Contains("bRijLab"), DR("bRijLab"), 0))

            ' The presence of bDPCM is taken to mean the other flag and limit columns exist too;
            ' any of them missing throws. User limits go into columns 4 and 5 of the current
            ' DestUso, which is why DestUso must be set above first.
            If (ss.Contains("bDPCM")) Then
                bDPCM = System.Convert.ToBoolean(DR("bDPCM"))
                bCAM = System.Convert.ToBoolean(DR("bCAM"))
                bUte = System.Convert.ToBoolean(DR("bUte"))
                bTipoAmb = System.Convert.ToByte(DR("bTipoAmb"))
                Me.Item(DestUso, 4) = CDbl(DR("indiceUte"))
                Me.Item(DestUso, 5) = CDbl(DR("DnTwUte"))
            Else
                ' Defaults when the flag columns are absent: DPCM is checked, bCAM and bUte are
                ' left as they were, and bTipoAmb is 1 for Tipo 0 or 2 and 2 otherwise.
                bDPCM = True
                bTipoAmb = CByte(If(Tipo = 0 OrElse Tipo = 2, 1, 2))
            End If

        End With
    End Sub

    ''' <summary>
    ''' The rap and divisori rows go in one transaction, which is committed before any child rows
    ''' are written. Only inserts run here; rows already stored under this ID are not removed.
    ''' </summary>
    Public Overrides Sub Salva(cnn As OleDb.OleDbConnection, ID As Integer)
        Dim trans As OleDb.OleDbTransaction = cnn.BeginTransaction

        Dim cmd As New OleDb.OleDbCommand With {
            .Connection = cnn,
            .Transaction = trans,
            .CommandText = "INSERT INTO rap (ID, tipo, destUso, bDPCM, bCAM, bUte, bTipoAmb, Mui, indiceUte, DnTwUte) " &
            "VALUES (@ID, @tipo, @destUso, @bDPCM, @bCAM, @bUte, @bTipoAmb, @Mui, @indiceUte, @DnTwUte)"
        }

        ' OleDb binds parameters by position, so the AddWithValue order must follow the VALUES
        ' list; the names do not drive the binding.
        With cmd.Parameters
            .AddWithValue("@ID", ID)
            .AddWithValue("@tipo", Tipo)
            .AddWithValue("@destUso", DestUso)

            .AddWithValue("@bDPCM", bDPCM)
            .AddWithValue("@bCAM", bCAM)
            .AddWithValue("@bUte", bUte)
            .AddWithValue("@bTipoAmb", bTipoAmb)

            .AddWithValue("@Mui", Mui)
            ' Only the user limits of the current DestUso are stored, in a single rap row.
            .AddWithValue("@indiceUte", Me.Item(DestUso, 4))
            .AddWithValue("@DnTwUte", Me.Item(DestUso, 5))
        End With

        cmd.ExecuteNonQuery()


        'Preparo la tabella 'divisori'
        cmd.CommandText = "INSERT INTO divisori (ID, tipo, descr, vol, indice, bRijLab) VALUES (@ID, @tipo, @descr, @vol, @indice, @bRijLab)"

        With cmd.Parameters
            .Clear()
            .AddWithValue("@ID", ID)
            .AddWithValue("@tipo", Tipo)
            .AddWithValue("@descr", Descr)
            .AddWithValue("@vol", Vol)
            .AddWithValue("@indice", Indice)
            .AddWithValue("@bRijLab", BKijLab)
        End With

        cmd.ExecuteNonQuery()
        ' Committed here, so if a later child save throws, the rap and divisori rows remain.
        trans.Commit()

        'Salvo gli elementi componenti la struttura base
        For i As Integer = 0 To 8
            ' Base elements are saved for slots 0 to 8; layers for all ten slots 0 to 9.
            par(i).Salva(cnn, "divElem", "divElemMat", ID, i)
        Next

        'Salvo gli elementi componenti la struttura ripetuta
        For i As Integer = 0 To 9
            strAdd(i).Salva(cnn, "divAdd", "divAddMat", ID, i)
        Next

        'Salvo i giunti
        For i As Integer = 1 To 4
            Me.giunto(i).Salva(cnn, "div", ID, i)
        Next

        'Salvo i dati del laboratorio
        If BKijLab > 0 Then SalvaDnfw(cnn, ID)

        'Trasmissioni lateali aeree
        For i As Integer = 0 To trasmLat.Count - 1
            ' IDtl is the list position plus 1, which keeps the reload order.
            trasmLat(i).Salva(cnn, ID, i + 1)
        Next

    End Sub

    ''' <summary>
    ''' Writes twelve rows, i 1 to 4 by j 1 to 3, in one transaction. The Dnfw column holds Dnfw
    ''' when BKijLab is 3 and Kij otherwise, mirroring how Apri reads them back.
    ''' </summary>
    Private Sub SalvaDnfw(cnn As OleDb.OleDbConnection, ID As Integer)
        Dim trans As OleDb.OleDbTransaction = cnn.BeginTransaction
        Dim cmd As New OleDb.OleDbCommand("", cnn)
        cmd.Transaction = trans

        If BKijLab = 3 Then
            For i As Integer = 1 To 4
                For j As Integer = 1 To 3
                    cmd.CommandText = "INSERT INTO divGiuntiLab (ID, nrI, nrJ, Dnfw) VALUES (@ID, @nrI, @nrJ, @Lnfw)"
                    With cmd.Parameters
                        .Clear()
                        .AddWithValue("@ID", ID)
                        .AddWithValue("@nrI", i)
                        .AddWithValue("@nrJ", j)
                        .AddWithValue("@Lnfw", Me.Dnfw(i, j))
                    End With
                    cmd.ExecuteNonQuery()
                Next
            Next
        Else
            For i As Integer = 1 To 4
                For j As Integer = 1 To 3
                    cmd.CommandText = "INSERT INTO divGiuntiLab (ID, nrI, nrJ, Dnfw) VALUES (@ID, @nrI, @nrJ, @Lnfw)"
                    With cmd.Parameters
                        .Clear()
                        .AddWithValue("@ID", ID)
                        .AddWithValue("@nrI", i)
                        .AddWithValue("@nrJ", j)
                        .AddWithValue("@Lnfw", Me.Kij(i, j))
                    End With
                    cmd.ExecuteNonQuery()
                Next
            Next
        End If
        trans.Commit()
    End Sub

    ''' <summary>
    ''' Same sequence as the OleDb overload, but without a rap row and without a transaction around
    ''' the header.
    ''' </summary>
    Public Overrides Sub Salva(cnn As System.Data.SQLite.SQLiteConnection, ID As Integer)
        Dim cmd As New System.Data.SQLite.SQLiteCommand With {
            .Connection = cnn,
            .CommandText = "INSERT INTO divisori (ID, tipo, descr, vol, indice, bRijLab) VALUES (@ID, @tipo, @descr, @vol, @indice, @bRijLab)"
        }

        With cmd.Parameters
            .AddWithValue("@ID", ID)
            .AddWithValue("@tipo", Tipo)
            .AddWithValue("@descr", Descr)
            .AddWithValue("@vol", Vol)
            .AddWithValue("@indice", Indice)
            .AddWithValue("@bRijLab", BKijLab)
        End With
        ' If the insert fails, a bRijLab column is added to divisori, ignoring errors from that
        ' step, and the insert is retried once. A second failure propagates to the caller.
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Try
                Call New System.Data.SQLite.SQLiteCommand("ALTER TABLE divisori ADD bRijLab TINYINT DEFAULT 0", cnn).ExecuteNonQuery()
            Catch
            End Try
            cmd.ExecuteNonQuery()
        End Try

        'Salvo gli elementi componenti la struttura base
        For i As Integer = 0 To 8
            par(i).Salva(cnn, "divElem", "divElemMat", ID, i)
        Next

        'Salvo gli elementi componenti la struttura ripetuta
        For i As Integer = 0 To 9
            strAdd(i).Salva(cnn, "divAdd", "divAddMat", ID, i)
        Next

        'Salvo i giunti
        For i As Integer = 1 To 4
            Me.giunto(i).Salva(cnn, "div", ID, i)
        Next

        'Salvo i dati del laboratorio
        If BKijLab > 0 Then SalvaDnfw(cnn, ID)

        'Trasmissioni lateali aeree
        For i As Integer = 0 To trasmLat.Count - 1
            trasmLat(i).Salva(cnn, ID, i + 1)
        Next

    End Sub

    ''' <summary>
    ''' Same twelve rows as the OleDb version, written without a transaction, so a failure partway
    ''' leaves the earlier rows in place.
    ''' </summary>
    Private Sub SalvaDnfw(cnn As System.Data.SQLite.SQLiteConnection, ID As Integer)
        Dim cmd As New System.Data.SQLite.SQLiteCommand("", cnn)

        If BKijLab = 3 Then
            For i As Integer = 1 To 4
                For j As Integer = 1 To 3
                    cmd.CommandText = "INSERT INTO divGiuntiLab (ID, nrI, nrJ, Dnfw) VALUES (@ID, @nrI, @nrJ, @Lnfw)"
                    With cmd.Parameters
                        .Clear()
                        .AddWithValue("@ID", ID)
                        .AddWithValue("@nrI", i)
                        .AddWithValue("@nrJ", j)
                        .AddWithValue("@Lnfw", Me.Dnfw(i, j))
                    End With
                    cmd.ExecuteNonQuery()
                Next
            Next
        Else
            For i As Integer = 1 To 4
                For j As Integer = 1 To 3
                    cmd.CommandText = "INSERT INTO divGiuntiLab (ID, nrI, nrJ, Dnfw) VALUES (@ID, @nrI, @nrJ, @Lnfw)"
                    With cmd.Parameters
                        .Clear()
                        .AddWithValue("@ID", ID)
                        .AddWithValue("@nrI", i)
                        .AddWithValue("@nrJ", j)
                        .AddWithValue("@Lnfw", Me.Kij(i, j))
                    End With
                    cmd.ExecuteNonQuery()
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Saves to the archive by description: an existing entry with the same descr is overwritten
    ''' under its own ID, otherwise a new ID is taken. bSalva is ByRef, so the caller sees the
    ''' overwrite choice.
    ''' </summary>
    Public Overrides Sub Salva(cnn As System.Data.SQLite.SQLiteConnection, ByRef bSalva As it.zenvozo.base.ZenvozoIO.Salva)
        Dim cmd As New System.Data.SQLite.SQLiteCommand("SELECT * FROM divisori WHERE descr=@descr", cnn)
        cmd.Parameters.AddWithValue("@descr", If(Descr, ""))
        Dim DR As System.Data.SQLite.SQLiteDataReader
        Dim ID As Integer = 1

        Try
            'Controlla se l'elemento è già presente nel db
            DR = cmd.ExecuteReader

            If DR.HasRows Then
                ' For Chiedi and Tutti, a dialog asks whether to overwrite and its answer replaces
                ' bSalva; a negative answer aborts. Niente asks through a MessageBox instead, and
                ' Yes turns bSalva into Tutti. Other values overwrite without asking.
                If bSalva = it.zenvozo.base.ZenvozoIO.Salva.Chiedi OrElse bSalva = it.zenvozo.base.ZenvozoIO.Salva.Tutti Then

                    Dim salvaForm As New it.zenvozo.base.FrmSalvaProgToArch
                    salvaForm.lblSalva.Text = $"Elemento '{Descr}' già presente, sovrascrivere?"
                    salvaForm.ShowDialog()

                    bSalva = salvaForm.DR
                    salvaForm = Nothing

                    If bSalva < 0 Then
                        DR.Close()
                        Exit Sub
                    End If
                ElseIf bSalva = it.zenvozo.base.ZenvozoIO.Salva.Niente Then

                    If MessageBox.Show($"Elemento '{Descr}' già presente, sovrascrivere?", "Salva",
                                       MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                        DR.Close()
                        Exit Sub
                    Else
                        bSalva = it.zenvozo.base.ZenvozoIO.Salva.Tutti
                    End If
                End If

                ' The existing ID is read, its rows are removed by Elimina, and the same ID is
                ' reused for the new rows.
                DR.Read()
                ID = CInt(DR("ID"))
                DR.Close()
                Elimina(cnn, ID)
            Else

                DR.Close()
                ' The new ID is MAX(ID) + 1, so MAX 7 gives 8. On an empty table MAX returns NULL,
                ' CInt throws, the error is ignored and ID stays 1.
                cmd.CommandText = "SELECT MAX(ID) FROM divisori"

                Try
                    ID = CInt(cmd.ExecuteScalar) + 1
                Catch
                End Try

                If bSalva <= it.zenvozo.base.ZenvozoIO.Salva.Niente Then bSalva = it.zenvozo.base.ZenvozoIO.Salva.Tutti

            End If

        Catch ex As Exception
            ' A missing table is created on the spot, and ID stays 1. Any other error only adjusts
            ' bSalva before saving goes ahead.
            If ex.Message Like "*no such table*" Then CreaTabella(cnn)
            If bSalva <= it.zenvozo.base.ZenvozoIO.Salva.Niente Then bSalva = it.zenvozo.base.ZenvozoIO.Salva.Tutti
        End Try

        ' Recomputed just before saving, so the stored indice matches the current inputs.
        CalcIndice()

        Salva(cnn, ID)
    End Sub

    ''' <summary>
    ''' Deletes every row for this ID from the partition's tables. Missing divGiuntiLab or trasmLat
    ''' tables are created instead of failing; errors from the earlier deletes propagate.
    ''' </summary>
    Public Overrides Sub Elimina(cnn As System.Data.SQLite.SQLiteConnection, ID As Integer)

        Dim cmd As New System.Data.SQLite.SQLiteCommand($"DELETE FROM divisori WHERE ID={ID}", cnn)
        cmd.ExecuteNonQuery()

        cmd.CommandText = $"DELETE FROM divElem WHERE ID={ID}"
        cmd.ExecuteNonQuery()
        cmd.CommandText = $"DELETE FROM divElemMat WHERE ID={ID}"
        cmd.ExecuteNonQuery()
        cmd.CommandText = $"DELETE FROM divElemAcu WHERE ID={ID}"
        cmd.ExecuteNonQuery()

        cmd.CommandText = $"DELETE FROM divAdd WHERE ID={ID}"
        cmd.ExecuteNonQuery()
        cmd.CommandText = $"DELETE FROM divAddMat WHERE ID={ID}"
        cmd.ExecuteNonQuery()
        cmd.CommandText = $"DELETE FROM divAddAcu WHERE ID={ID}"
        cmd.ExecuteNonQuery()

        cmd.CommandText = $"DELETE FROM divGiunti WHERE ID={ID}"
        cmd.ExecuteNonQuery()

        'Giunti Laboratorio
        Try
            cmd.CommandText = $"DELETE FROM divGiuntiLab WHERE ID={ID}"
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' The laboratory table is created through joint 2's CreaTabellaDnfw.
            If ex.Message Like "*no such table*" Then Me.giunto(2).CreaTabellaDnfw(cnn)
        End Try

        Try
            cmd.CommandText = $"DELETE FROM trasmLat WHERE IDdiv={ID}"
            cmd.ExecuteNonQuery()
            cmd.CommandText = $"DELETE FROM trasmLatElem WHERE IDdiv={ID}"
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            If ex.Message Like "*no such table*" Then CreaTabellaTrasmLat(cnn)
        End Try

    End Sub

    ''' <summary>
    ''' The divisori schema has no Mui, destUso or flag columns. When these rows are read back,
    ''' Apri(DR) fills those values with its defaults.
    ''' </summary>
    Public Overrides Sub CreaTabella(cnn As System.Data.SQLite.SQLiteConnection)
        'Preparo la tabella 'divisori'"
        Dim cmd As New System.Data.SQLite.SQLiteCommand

        Dim sCmd As String = "CREATE TABLE divisori ("
        sCmd &= "ID INT DEFAULT 0,"
        sCmd &= "tipo TINYINT DEFAULT 0,"
        sCmd &= "descr TEXT,"
        sCmd &= "vol DOUBLE DEFAULT 0,"
        sCmd &= "indice DOUBLE DEFAULT 0,"
        sCmd &= "bRijLab TINYINT DEFAULT 0)"

        cmd.CommandText = sCmd
        cmd.Connection = cnn
        cmd.ExecuteNonQuery()

        'CREO LE TABELLE DEGLI SOTTO COMPONENTI
        par.FirstOrDefault(Function(x) TypeOf (x) Is ClsPareteAcu).CreaTabella(cnn, "divElem")
        par.FirstOrDefault(Function(x) TypeOf (x) Is ClsPareteAcu).CreaTabella(cnn, "divAdd")
        ' The joint tables use the first giunto entry that is a ClsGiunto; Nothing entries fail
        ' the TypeOf test and are skipped.
        giunto.FirstOrDefault(Function(x) TypeOf (x) Is ClsGiunto).CreaTabella(cnn, "div")

        CreaTabellaTrasmLat(cnn)
    End Sub

    ''' <summary>
    ''' Creates the transmission table, keyed by IDdiv and IDtl, and its element table, keyed by
    ''' IDdiv, IDtl and IDelem. Elimina calls this when trasmLat is missing.
    ''' </summary>
    Private Sub CreaTabellaTrasmLat(cnn As System.Data.SQLite.SQLiteConnection)
        'Trasmissione laterale aerea
        Dim sCmd As String = "CREATE TABLE trasmLat ("
        sCmd &= "IDdiv INTEGER DEFAULT 0,"
        sCmd &= "IDtl INTEGER DEFAULT 0,"
        sCmd &= "descr TEXT,"
        sCmd &= "tipo TINYINT DEFAULT 0,"
        sCmd &= "Ah DOUBLE DEFAULT 0,"
        sCmd &= "bPosPorte TINYINT DEFAULT 0,"
        sCmd &= "Cd DOUBLE DEFAULT 0,"
        sCmd &= "AreaTotS DOUBLE DEFAULT 0,"
        sCmd &= "AreaTotR DOUBLE DEFAULT 0,"
        sCmd &= "Dns DOUBLE DEFAULT 0)"
        Dim cmd As New System.Data.SQLite.SQLiteCommand(sCmd, cnn)
        cmd.ExecuteNonQuery()


        'Struttura tra ambiente emittente e atrio/corridoio
        sCmd = "CREATE TABLE trasmLatElem ("
        sCmd &= "IDdiv INTEGER DEFAULT 0,"
        sCmd &= "IDtl INTEGER DEFAULT 0,"
        sCmd &= "IDelem INTEGER DEFAULT 0,"
        sCmd &= "tipo TINYINT DEFAULT 0,"
        sCmd &= "Rw DOUBLE DEFAULT 0,"
        sCmd &= "area DOUBLE DEFAULT 0,"
        sCmd &= "massaSup DOUBLE DEFAULT 0)"
        cmd.CommandText = sCmd
        cmd.ExecuteNonQuery()
    End Sub

#End Region

End Class
