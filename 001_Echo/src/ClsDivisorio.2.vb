' Models a separating partition between two rooms and estimates its apparent airborne sound
' insulation. The inputs are a central element par(0), eight flanking elements, ten linings, four
' joints and optional lateral transmissions through a hall or corridor. CalcIndice is the hub: it
' fills the direct and flanking path values in mRij, sums them on an energy basis into the index,
' and then runs CalcIncertezza to weight each path into the uncertainty. The path values come
' either from joint data (CalcRij, after CalcKij when BKijLab is 0) or from laboratory values
' (CalcRijLab when BKijLab is 3). The two Apri overloads, the constructor that takes a
' ClsCalpestio and CreaCopia all fill the inputs and then call CalcIndice, so derived arrays are
' rebuilt rather than copied. Salva, Elimina and the table builders persist those inputs to OleDb
' or SQLite stores, and ScriviCalc renders inputs and results into a MigraDoc section.
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Tables
Imports OleDb
Imports System.Data.SQLite
Imports it.zenvozo.base
Imports it.zenvozo.base.ZenvozoRtfRep

Public Class ClsDivisorio

    Inherits ClsPartizione

    ''' <summary>
    ''' Path values in dB. (0,0) is the direct path through par(0). For joint i = 1..4, (i,1) runs
    ''' from element i to element i+4, (i,2) from element i to par(0), and (i,3) from par(0) to
    ''' element i+4, matching the labels printed by ScriviCalc. Row 0 columns 1..3 and column 0 of
    ''' rows 1..4 are not used.
    ''' </summary>
    Private mRij(4, 3) As Double
    ''' <summary>
    ''' Laboratory path values, used only when BKijLab is 3. The indices follow mRij, and only 1..4
    ''' by 1..3 are copied, loaded and saved.
    ''' </summary>
    Public Dnfw(4, 3) As Double
    ''' <summary>
    ''' mDns is the combined lateral-transmission value set by CalcIndice; mURw is the uncertainty
    ''' set by CalcIncertezza.
    ''' </summary>
    Private mDns, mURw As Double
    ''' <summary>
    ''' Thirty-one normalised path weights filled by CalcIncertezza and exposed through C.
    ''' </summary>
    Private mC(30) As Double

    'Implementazione di una genrica trasmissione laterale
    Public trasmLat As List(Of ClsTrasmLat)

    ''' <summary>
    ''' Keeps the main element of each lateral transmission's two composite walls in step with this
    ''' partition. A positive Tipo picks par(Tipo) for the emitting-side wall and par(Tipo + 4) for
    ''' the receiving-side wall. Entries with Tipo 0 or below are left untouched.
    ''' </summary>
    Public Sub AggiornaTrasmLat()
        For Each it As ClsTrasmLat In trasmLat
            If it.Tipo > 0 Then
                ' Only Rw is compared, so an element that differs in other properties but has the
                ' same Rw is not refreshed. On replacement the wall's own Area is saved and
                ' restored, so only the acoustic data is taken over.
                If it.ParCompS.ParPrinc.Acu.Rw <> par(it.Tipo).Acu.Rw Then
                    Dim area As Double = it.ParCompS.ParPrinc.Area
                    it.ParCompS.ParPrinc = par(it.Tipo).Clone
                    it.ParCompS.ParPrinc.Area = area
                End If
                If it.ParCompR.ParPrinc.Acu.Rw <> par(it.Tipo + 4).Acu.Rw Then
                    Dim area As Double = it.ParCompR.ParPrinc.Area
                    it.ParCompR.ParPrinc = par(it.Tipo + 4).Clone
                    it.ParCompR.ParPrinc.Area = area
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds an independent copy. Elements, linings, joints and lateral transmissions are cloned,
    ''' the reference rows become new arrays, and scalar inputs are copied. The private results
    ''' (mRij, mC, mDns, mURw) are not copied; the final CalcIndice regenerates them from the copied
    ''' inputs, so it has to remain the last step.
    ''' </summary>
    Protected Overrides Function CreaCopia() As ClsCalcolo
        ' The constructor builds fresh lists and a reference table for this Tipo, which the
        ' assignments below then overwrite.
        Dim NewDivi As New ClsDivisorio(Me.Tipo)

        With NewDivi
            .Descr = Descr
            .Mui = Mui
            .Vol = Vol
            .BKijLab = BKijLab
            For i As Integer = 0 To 9
                .par(i) = par(i).Clone
                .strAdd(i) = strAdd(i).Clone
            Next
            For i As Integer = 1 To 4
                .giunto(i) = giunto(i).Clone
            Next
            ' The calculations read only indices 1..4 by 1..3, so row and column 0 of both arrays
            ' stay zero in the copy.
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
            ' ToArray produces a new array per row, so editing the copy's reference values cannot
            ' change the source object.
            .mIndiceRif = mIndiceRif.ConvertAll(Function(x) x.ToArray)
            .bTipoAmb = bTipoAmb

            For Each tl As ClsTrasmLat In trasmLat
                .trasmLat.Add(tl.Clone)
            Next
            .CalcIndice()
        End With
        Return NewDivi
    End Function

    ''' <summary>
    ''' Typed wrapper over CreaCopia. Because it is Shadows rather than Overrides, a call through a
    ''' ClsPartizione reference reaches the base Clone instead of this one.
    ''' </summary>
    Public Shadows Function Clone() As ClsDivisorio
        Return CType(CreaCopia(), ClsDivisorio)
    End Function


    ''' <summary>
    ''' Creates an empty partition of the given type, or one prefilled from a ClsCalpestio when one
    ''' is passed. The lists get ten elements and ten linings so that slots 0..9 are all usable, and
    ''' joints fill slots 1..4.
    ''' </summary>
    Sub New(ByVal _tipo As Byte, Optional ByVal calp As ClsCalpestio = Nothing)

        trasmLat = New List(Of ClsTrasmLat)

        Dim As1 As Double
        Tipo = _tipo
        ' The only type-dependent entry of the reference table: 50 for types 2 and 6, 55
        ' otherwise. It goes into the third column of rows 3 and 4.
        As1 = If(Tipo = 2 OrElse Tipo = 6, 50, 55)

        ' Seven rows of six values; the last two columns are zero in every row.
        mIndiceRif = New List(Of Double()) From {New Double() {50, 53, 0, 0, 0, 0}, _
                                                        New Double() {50, 53, 53, 0, 0, 0}, _
                                                        New Double() {50, 53, 0, 0, 0, 0}, _
                                                        New Double() {55, 56, As1, 30, 0, 0}, _
                                                        New Double() {50, 56, As1, 30, 0, 0}, _
                                                        New Double() {50, 53, 0, 0, 0, 0}, _
                                                        New Double() {50, 53, 0, 0, 0, 0}}

        ' Each slot gets its own new instance, so no element or lining is shared between slots
        ' before any Apri or prefill replaces them.
        par = (From i In Enumerable.Range(0, 10) Select New ClsPareteAcu).ToList
        strAdd = (From i In Enumerable.Range(0, 10) Select New ClsPareteAcu).ToList

        ' Joint slot 0 is not filled, because every loop over joints runs from 1 to 4.
        For i As Integer = 1 To 4
            giunto(i) = New ClsGiunto()
        Next

        ' Prefill branch. Vol is set to zero, so DnTw reports 0 until a volume is entered.
        If Not calp Is Nothing Then
            With calp
                Descr = .Descr
                Mui = .Mui
                Vol = 0#
                DestUso = .DestUso
                ' Integer division by ten, then doubling: source type 7 gives 0, 13 gives 2, and
                ' 25 gives 4. This replaces the Tipo set above, although the reference table was
                ' already built from the earlier value.
                Tipo = 2 * (.Tipo \ 10)
                ' Source types below 10 copy every element, lining and joint. Otherwise only
                ' par(0), the pair 2 and 6, and joint 2 are taken, and the source's lining 0
                ' becomes lining 9 here.
                If (.Tipo \ 10) = 0 Then
                    For i As Integer = 0 To 9
                        par(i) = .par(i).Clone
                        strAdd(i) = .strAdd(i).Clone
                    Next
                    For i As Integer = 1 To 4
                        giunto(i) = .giunto(i).Clone
                    Next
                Else
                    par(2) = .par(2).Clone
                    strAdd(2) = .strAdd(2).Clone
                    par(0) = .par(0).Clone
                    strAdd(9) = .strAdd(0).Clone
                    par(6) = .par(6).Clone
                    strAdd(6) = .strAdd(6).Clone
                    giunto(2) = .giunto(2).Clone
                End If
                ' The source's Lnfw values become this object's laboratory values even though
                ' BKijLab stays 0, so they are used only if the route is switched to 3 later.
                For i As Integer = 1 To 4
                    For j As Integer = 1 To 3
                        Dnfw(i, j) = .Lnfw(i, j)
                    Next
                Next
                CalcIndice()
            End With
        End If

    End Sub


    ''' <summary>
    ''' Index plus 10·log10(V / (3.2·S)), where S is the area of par(0). With Vol 50 and area 10, 50
    ''' / 32 = 1.5625, which adds 1.94 dB. The property returns 0 when par(0) is Nothing or when Vol
    ''' times area is not positive.
    ''' </summary>
    Public Overrides ReadOnly Property DnTw() As Double
        Get
            If Not par(0) Is Nothing AndAlso Vol * par(0).Area > 0 Then
                Return Indice + 10 * Math.Log10(Vol / (3.2 * par(0).Area))
            Else
                Return 0
            End If
        End Get
    End Property

    Public ReadOnly Property Dns() As Double
        Get
            Return mDns
        End Get
    End Property

    ''' <summary>
    ''' Default indexed property, so Me(i, j) in ScriviCalc reads mRij. Indices outside 0..4 and
    ''' 0..3 raise IndexOutOfRangeException.
    ''' </summary>
    Default Public ReadOnly Property Rij(ByVal Index As Integer, ByVal Index1 As Integer) As Double
        Get
            Return mRij(Index, Index1)
        End Get
    End Property

    Public ReadOnly Property URw() As Double
        Get
            Return mURw
        End Get
    End Property


    ''' <summary>
    ''' Spreads the uncertainty over the paths. Each path's transmitted energy 10^(-R/10) is divided
    ''' by Denom, the sum over the direct path and all twelve flanking paths, so each weight is a
    ''' share of the total. It has to run after mRij is filled, which CalcIndice arranges.
    ''' </summary>
    Private Sub CalcIncertezza()
        Dim uk As Double
        Dim i, j As Integer

        'Calcolo incertezze
        Dim Denom As Double = Math.Exp(-mRij(0, 0) * Math.Log(10) / 10)
        For i = 1 To 4
            For j = 1 To 3
                Denom = Denom + Math.Exp(-mRij(i, j) * Math.Log(10) / 10)
            Next
        Next
        'i valori medi di ck sono gia molt per Exp(-mRij(i, j) * Log(10) / 10)
        For i = 0 To 30
            mC(i) = 0
        Next
        ' mC(0) gathers the direct path plus half of every path that touches par(0) on either side
        ' (j = 2 and j = 3).
        mC(0) = Math.Exp(-mRij(0, 0) * Math.Log(10) / 10)
        For i = 1 To 4
            mC(0) += 0.5 * (Math.Exp(-mRij(i, 2) * Math.Log(10) / 10) + Math.Exp(-mRij(i, 3) * Math.Log(10) / 10))
        Next
        mC(0) = mC(0) / Denom
        ' mC(1..4) take half of the j = 1 and j = 2 paths of joint i, the ones involving element
        ' i. mC(5..8) take half of the j = 1 and j = 3 paths, the ones involving element i+4.
        For i = 1 To 4
            mC(i) = 0.5 * (Math.Exp(-mRij(i, 1) * Math.Log(10) / 10) + Math.Exp(-mRij(i, 2) * Math.Log(10) / 10)) / Denom
            mC(i + 4) = 0.5 * (Math.Exp(-mRij(i, 1) * Math.Log(10) / 10) + Math.Exp(-mRij(i, 3) * Math.Log(10) / 10)) / Denom
        Next
        ' mC(9) belongs to lining strAdd(0) and covers the direct path plus the j = 3 paths. Each
        ' term is halved when strAdd(0) has the smaller DeltaRw of its pair, which mirrors, for
        ' positive values, the half-weight rule CalcIndice and CalcRij use to combine two linings.
        uk = Math.Exp(-mRij(0, 0) * Math.Log(10) / 10)
        If strAdd(0).Acu.DeltaRw < strAdd(9).Acu.DeltaRw Then uk = uk / 2

        mC(9) = uk
        For i = 1 To 4
            uk = Math.Exp(-mRij(i, 3) * Math.Log(10) / 10)
            If strAdd(0).Acu.DeltaRw < strAdd(4 + i).Acu.DeltaRw Then uk = uk / 2
            mC(9) += uk
        Next
        mC(9) = mC(9) / Denom
        ' mC(10) does the same for lining strAdd(9), over the direct path and the j = 2 paths.
        uk = Math.Exp(-mRij(0, 0) * Math.Log(10) / 10)
        If strAdd(9).Acu.DeltaRw < strAdd(0).Acu.DeltaRw Then uk = uk / 2
        mC(10) = uk
        For i = 1 To 4
            uk = Math.Exp(-mRij(i, 2) * Math.Log(10) / 10)
            If strAdd(9).Acu.DeltaRw < strAdd(i).Acu.DeltaRw Then uk = uk / 2
            mC(10) += uk
        Next
        mC(10) = mC(10) / Denom
        ' mC(11..14) belong to lining strAdd(i), over its j = 1 and j = 2 paths. mC(15..18) belong
        ' to strAdd(i+4), over its j = 1 and j = 3 paths. Each term is halved under the same
        ' smaller-DeltaRw rule.
        For i = 1 To 4
            uk = Math.Exp(-mRij(i, 1) * Math.Log(10) / 10)
            If strAdd(i).Acu.DeltaRw < strAdd(i + 4).Acu.DeltaRw Then uk = uk / 2
            mC(10 + i) = uk
            uk = Math.Exp(-mRij(i, 2) * Math.Log(10) / 10)
            If strAdd(i).Acu.DeltaRw < strAdd(9).Acu.DeltaRw Then uk = uk / 2
            mC(10 + i) += uk
            mC(10 + i) = mC(10 + i) / Denom
            uk = Math.Exp(-mRij(i, 1) * Math.Log(10) / 10)
            If strAdd(i + 4).Acu.DeltaRw < strAdd(i).Acu.DeltaRw Then uk = uk / 2
            mC(14 + i) = uk
            uk = Math.Exp(-mRij(i, 3) * Math.Log(10) / 10)
            If strAdd(i + 4).Acu.DeltaRw < strAdd(0).Acu.DeltaRw Then uk = uk / 2
            mC(14 + i) += uk
            mC(14 + i) = mC(14 + i) / Denom
        Next
        ' Fills indices 19 to 30, as 18 + 4*(j-1) + i: the share of path (i, j).
        For i = 1 To 4
            For j = 1 To 3
                mC(18 + 4 * (j - 1) + i) = Math.Exp(-mRij(i, j) * Math.Log(10) / 10) / Denom
            Next
        Next
        ' Root-sum-square of a fixed 0.64 plus four times each squared weight. If the squared
        ' weights sum to 0.25, URw = sqrt(0.64 + 1) = 1.28 dB.
        mURw = 0.64
        For i = 0 To 30
            mURw += 4 * mC(i) * mC(i)
        Next
        mURw = Math.Sqrt(mURw)
    End Sub

    ''' <summary>
    ''' Recomputes every result from the current inputs. The flanking values are zeroed first so
    ''' none survive from a previous run. When par(0) has zero mass or zero area, nothing further
    ''' runs: mIndice stays 0, and mRij(0,0), mC, mURw and mDns keep their previous values.
    ''' </summary>
    Public Overrides Sub CalcIndice()
        Dim as1 As Double
        Dim expTot As Double
        Dim i, j As Integer

        For i = 1 To 4
            For j = 1 To 3
                mRij(i, j) = 0#
            Next
        Next

        mIndice = 0#
        If par(0).MassaSup <> 0 AndAlso par(0).Area <> 0 Then
            ' Chooses the path source. BKijLab 3 uses the laboratory values. 0 first computes Kij
            ' from the joints. Any other value keeps the Kij already loaded from divGiuntiLab by
            ' Apri and goes straight to CalcRij.
            If BKijLab = 3 Then
                CalcRijLab()
            Else
                If BKijLab = 0 Then
                    CalcKij()
                End If
                CalcRij()
            End If

            ' Combines the two linings of par(0) into one correction. When both are non-positive,
            ' the more negative counts fully and the other is halved; otherwise the larger counts
            ' fully and the other is halved. For example, 6 and 4 give 6 + 2 = 8, -2 and -4 give
            ' -4 - 1 = -5, and 3 and -2 give 3 - 1 = 2.
            If strAdd(0).Acu.DeltaRw <= 0 And strAdd(9).Acu.DeltaRw <= 0 Then
                If strAdd(0).Acu.DeltaRw < strAdd(9).Acu.DeltaRw Then
                    as1 = strAdd(0).Acu.DeltaRw + strAdd(9).Acu.DeltaRw / 2
                Else
                    as1 = strAdd(0).Acu.DeltaRw / 2 + strAdd(9).Acu.DeltaRw
                End If
            Else
                If strAdd(0).Acu.DeltaRw > strAdd(9).Acu.DeltaRw Then
                    as1 = strAdd(0).Acu.DeltaRw + strAdd(9).Acu.DeltaRw / 2
                Else
                    as1 = strAdd(0).Acu.DeltaRw / 2 + strAdd(9).Acu.DeltaRw
                End If
            End If

            ' Direct path: Rw of par(0) plus the lining correction, e.g. 52 + 2 = 54 dB.
            mRij(0, 0) = par(0).Acu.Rw + as1
            ' Energy sum of the direct path and the twelve flanking slots; the lateral
            ' transmissions are added separately below.
            expTot = Math.Exp(-mRij(0, 0) * Math.Log(10) / 10)
            For i = 1 To 4
                For j = 1 To 3
                    expTot = expTot + Math.Exp(-mRij(i, j) * Math.Log(10) / 10)
                Next
            Next
            Dim mSumTl As Double = 0
            ' Lateral transmissions with a Dns of zero or below are skipped.
            For Each mTl In From it As ClsTrasmLat In trasmLat Where it.Dns > 0
                mSumTl += Math.Exp(-mTl.Dns * Math.Log(10) / 10)
            Next
            ' With no qualifying lateral transmission the sum is 0 and Log10(0) is negative
            ' infinity, so mDns becomes positive infinity. The index is unaffected because the
            ' lateral term then adds zero.
            mDns = -10 * Math.Log10(mSumTl)
            ' Lateral terms are scaled by 10 / area before joining the path sum. With area 10 each
            ' one adds 10^(-Dns/10) unchanged; with area 20 it adds half of that. The direct path
            ' alone at 10^-5 gives an index of 50 dB.
            mIndice = -10 * Math.Log10(expTot + 10 * mSumTl / par(0).Area)

            ' Needs the freshly filled mRij, so it must stay after the sums.
            CalcIncertezza()
        End If

    End Sub

    ''' <summary>
    ''' Laboratory route: each path value is Dnfw plus 10·log10(sdlat·S / (L·10)), with S the area
    ''' of par(0) and L the joint length. For example, Dnfw 55, sdlat 4.5, S 10 and L 4 give 45 / 40
    ''' = 1.125, so the path value is 55.51 dB. A zero length gives an infinite path value, which
    ''' adds nothing to the energy sum.
    ''' </summary>
    Private Sub CalcRijLab()
        Dim Spar0 As Double

        Spar0 = 10#

        Dim sdlat As Double
        Dim sdlatR As Double = 4.5
        Dim sdlatS As Double = 2.5

        sdlat = sdlatR
        For i As Integer = 1 To 4
            ' For types 2 and 6, joints 2 and 4 use 4.5 and joints 1 and 3 use 2.5. Other types
            ' use 4.5 for every joint, the value set before the loop.
            If mTipo = 2 OrElse mTipo = 6 Then
                If i = 2 Or i = 4 Then
                    sdlat = sdlatR
                Else
                    sdlat = sdlatS
                End If
            End If
            For j As Integer = 1 To 3
                mRij(i, j) = Dnfw(i, j) + 10 * Math.Log10(sdlat * par(0).Area / (giunto(i).Lungh * Spar0))
            Next
        Next
    End Sub

    ''' <summary>
    ''' Joint route. For each joint with a positive length, each path value is the mean Rw of the
    ''' two elements it crosses, plus their combined lining correction, plus Kij for that path, plus
    ''' 10·log10(S / L). For example, Rw 50 and 48, no linings, Kij 10, S 10 and L 4 give 49 + 10 +
    ''' 3.98 = 62.98 dB. Joints with no length get zero in all three paths.
    ''' </summary>
    Private Sub CalcRij()
        Dim i As Integer
        Dim [as], Rwsp1, Rwsp3 As Double

        For i = 1 To 4
            If giunto(i).Lungh > 0# Then
                ' A flagged RwInt replaces Rw only when it is positive, so a zero value falls back
                ' to Rw.
                Rwsp1 = par(i).Acu.Rw
                If par(i).Acu.bRwInt And par(i).Acu.RwInt > 0 Then Rwsp1 = par(i).Acu.RwInt
                Rwsp3 = par(i + 4).Acu.Rw
                If par(i + 4).Acu.bRwInt And par(i + 4).Acu.RwInt > 0 Then Rwsp3 = par(i + 4).Acu.RwInt
                ' Same half-weight combination as in CalcIndice, here for linings i and i+4 of
                ' path j = 1.
                If strAdd(i).Acu.DeltaRw <= 0 And strAdd(i + 4).Acu.DeltaRw <= 0 Then
                    If strAdd(i).Acu.DeltaRw < strAdd(i + 4).Acu.DeltaRw Then
                        [as] = strAdd(i).Acu.DeltaRw + strAdd(i + 4).Acu.DeltaRw / 2
                    Else
                        [as] = strAdd(i).Acu.DeltaRw / 2 + strAdd(i + 4).Acu.DeltaRw
                    End If
                Else
                    If strAdd(i).Acu.DeltaRw > strAdd(i + 4).Acu.DeltaRw Then
                        [as] = strAdd(i).Acu.DeltaRw + strAdd(i + 4).Acu.DeltaRw / 2
                    Else
                        [as] = strAdd(i).Acu.DeltaRw / 2 + strAdd(i + 4).Acu.DeltaRw
                    End If
                End If
                mRij(i, 1) = (Rwsp1 + Rwsp3) / 2 + [as] + mKij(i, 1) + 10 * Math.Log10(par(0).Area / giunto(i).Lungh)
                ' Path j = 2 pairs element i with par(0), so linings i and 9 are combined.
                If strAdd(i).Acu.DeltaRw <= 0 And strAdd(9).Acu.DeltaRw <= 0 Then
                    If strAdd(i).Acu.DeltaRw < strAdd(9).Acu.DeltaRw Then
                        [as] = strAdd(i).Acu.DeltaRw + strAdd(9).Acu.DeltaRw / 2
                    Else
                        [as] = strAdd(i).Acu.DeltaRw / 2 + strAdd(9).Acu.DeltaRw
                    End If
                Else
                    If strAdd(i).Acu.DeltaRw > strAdd(9).Acu.DeltaRw Then
                        [as] = strAdd(i).Acu.DeltaRw + strAdd(9).Acu.DeltaRw / 2
                    Else
                        [as] = strAdd(i).Acu.DeltaRw / 2 + strAdd(9).Acu.DeltaRw
                    End If
                End If
                mRij(i, 2) = (Rwsp1 + par(0).Acu.Rw) / 2 + [as] + mKij(i, 2) + 10 * Math.Log10(par(0).Area / giunto(i).Lungh)
                ' Path j = 3 pairs par(0) with element i+4, so linings 0 and i+4 are combined.
                If strAdd(0).Acu.DeltaRw <= 0 And strAdd(i + 4).Acu.DeltaRw <= 0 Then
                    If strAdd(0).Acu.DeltaRw < strAdd(i + 4).Acu.DeltaRw Then
                        [as] = strAdd(0).Acu.DeltaRw + strAdd(i + 4).Acu.DeltaRw / 2
                    Else
                        [as] = strAdd(0).Acu.DeltaRw / 2 + strAdd(i + 4).Acu.DeltaRw
                    End If
                Else
                    If strAdd(0).Acu.DeltaRw > strAdd(i + 4).Acu.DeltaRw Then
                        [as] = strAdd(0).Acu.DeltaRw + strAdd(i + 4).Acu.DeltaRw / 2
                    Else
                        [as] = strAdd(0).Acu.DeltaRw / 2 + strAdd(i + 4).Acu.DeltaRw
                    End If
                End If
                mRij(i, 3) = (par(0).Acu.Rw + Rwsp3) / 2 + [as] + mKij(i, 3) + 10 * Math.Log10(par(0).Area / giunto(i).Lungh)
            Else
                For j As Integer = 1 To 3
                    mRij(i, j) = 0#
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Weights 0..30 from the last CalcIncertezza; any other index raises an exception.
    ''' </summary>
    Public ReadOnly Property C(ByVal Index As Integer) As Double
        Get
            Return mC(Index)
        End Get
    End Property


    ''' <summary>
    ''' Appends the full calculation report to sec: geometry, elements, joints, lateral
    ''' transmissions, path values, and results with limit checks. It reads the results as they
    ''' stand and does not call CalcIndice, so the object must already be recalculated. Only the
    ''' joint pictures have a fallback image; every other picture is loaded directly from the
    ''' application's IMG folder.
    ''' </summary>
    Public Overrides Sub ScriviCalc(ByRef sec As Section)
        Dim t As Tables.Table
        Dim r As Tables.Row
        Dim img, spt As String
        Dim td As Tuple(Of Char, System.Drawing.Color, System.Drawing.Font)

        sec.AddParagraph(If(Descr, ""), "Heading3")
        sec.AddParagraph()
        sec.AddParagraph().AddFormattedText("Dati geometrici", TextFormat.Bold)
        ' The template table is cloned and then fetched back through LastTable, so the rows go
        ' into the copy and not into the shared template.
        sec.Add(ZenvozoRtfRep.Table2.Clone)
        t = sec.LastTable
        'Area
        r = t.AddRow
        r(0).AddParagraph("Area del divisorio [m²]")
        r(1).AddParagraph(par(0).Area.ToString("0.00"))

        sec.AddParagraph()
        sec.AddParagraph().AddFormattedText("Elementi che compongono la struttura", TextFormat.Bold)
        t = sec.AddTable
        t.Borders.Width = 1
        t.Rows.VerticalAlignment = VerticalAlignment.Center
        t.AddColumn("1cm")
        t.Columns(0).Shading.Color = lightGray
        t.Columns(0).Format.Alignment = ParagraphAlignment.Center
        t.AddColumn("1.5cm").Format.Alignment = ParagraphAlignment.Center
        t.AddColumn("6cm").Format.Alignment = ParagraphAlignment.Left
        t.AddColumn("1.5cm").Format.Alignment = ParagraphAlignment.Right
        t.AddColumn("1.5cm").Format.Alignment = ParagraphAlignment.Right
        t.AddColumn("4cm").Format.Alignment = ParagraphAlignment.Left
        t.AddColumn("1.5cm").Format.Alignment = ParagraphAlignment.Right
        r = t.AddRow
        r.Shading.Color = lightGray
        r.Format.Alignment = ParagraphAlignment.Center
        r(2).AddParagraph("Struttura di base")
        With r(3).AddParagraph("m")
            .AddFormattedText("s", "ped")
            .AddText(String.Format("{0}[kg/m²]", vbCrLf))
        End With
        With r(4).AddParagraph("R")
            .AddFormattedText("w", "ped")
            .AddText(String.Format("{0}[dB]", vbCrLf))
        End With
        r(5).AddParagraph("Strato addizionale")
        With r(6).AddParagraph()
            .AddFormattedText("D", "sym")
            .AddText("R")
            .AddFormattedText("w", "ped")
            .AddText(String.Format("{0}[dB]", vbCrLf))
        End With
        ' Picks the image variant: "g" files for types 0 and 8, "d" files otherwise. Every image
        ' path below ends with this suffix.
        spt = If(Tipo = 0 Or Tipo = 8, "g.png", "d.png")
        r = t.AddRow
        ' The S row spans two rows so that both linings of par(0), emitting side then receiving
        ' side, sit beside it.
        r(0).MergeDown = 1
        r(0).AddParagraph("S")
        r(1).MergeDown = 1
        img = My.Application.Info.DirectoryPath & "\IMG\pareti\parS" & spt
        ZenvozoRtfRep.AddImageToParagraph(System.Drawing.Image.FromFile(PercorsoImg(img)), r(1).AddParagraph(), 1, ParagraphAlignment.Center)
        r(2).MergeDown = 1
        r(2).AddParagraph(par(0).Descr)
        r(3).MergeDown = 1
        r(3).AddParagraph(par(0).MassaSup.ToString("0.0"))
        r(4).MergeDown = 1
        r(4).AddParagraph(par(0).Acu.Rw.ToString("0.0"))
        r(5).AddParagraph(String.Format("Lato emitt: {0}", strAdd(0).Descr))
        r(6).AddParagraph(strAdd(0).Acu.DeltaRw.ToString("0.0"))
        r = t.AddRow
        r(5).AddParagraph(String.Format("Lato ricev: {0}", strAdd(9).Descr))
        r(6).AddParagraph(strAdd(9).Acu.DeltaRw.ToString("0.0"))
        ' Elements 1..8 each get a row, and the lining columns stay empty when that lining has no
        ' description.
        For i As Integer = 1 To 8
            r = t.AddRow
            r(0).AddParagraph(i.ToString)
            img = My.Application.Info.DirectoryPath & "\IMG\pareti\par" & i & spt
            ZenvozoRtfRep.AddImageToParagraph(System.Drawing.Image.FromFile(PercorsoImg(img)), r(1).AddParagraph(), 1, ParagraphAlignment.Center)
            r(2).AddParagraph(If(par(i).Descr, ""))
            r(3).AddParagraph(par(i).MassaSup.ToString("0.0"))
            r(4).AddParagraph(par(i).Acu.Rw.ToString("0.0"))
            If Not String.IsNullOrEmpty(strAdd(i).Descr) Then
                r(5).AddParagraph(strAdd(i).Descr)
                r(6).AddParagraph(strAdd(i).Acu.DeltaRw.ToString("0.0"))
            End If
        Next


        sec.AddPageBreak()

        sec.AddParagraph().AddFormattedText("Giunti", TextFormat.Bold)
        t = sec.AddTable
        t.Borders.Width = 1
        t.Rows.VerticalAlignment = VerticalAlignment.Center
        t.AddColumn("1cm")
        t.Columns(0).Shading.Color = lightGray
        t.Columns(0).Format.Alignment = ParagraphAlignment.Center
        t.AddColumn("1.5cm").Format.Alignment = ParagraphAlignment.Center
        t.AddColumn("1.5cm").Format.Alignment = ParagraphAlignment.Center
        t.AddColumn("7cm").Format.Alignment = ParagraphAlignment.Left
        t.AddColumn("2cm").Format.Alignment = ParagraphAlignment.Right
        t.AddColumn("2cm").Format.Alignment = ParagraphAlignment.Right
        t.AddColumn("2cm").Format.Alignment = ParagraphAlignment.Right
        r = t.AddRow
        r.Shading.Color = lightGray
        r.Format.Alignment = ParagraphAlignment.Center
        r(1).AddParagraph("Lato")
        r(3).AddParagraph("Tipo di collegamento")
        r(4).AddParagraph("L" & ControlChars.CrLf & "[m]")
        r(5).AddParagraph("s'" & ControlChars.CrLf & "[MN/m³]")
        r(6).AddParagraph("n" & ControlChars.CrLf & "[kN/m²]")
        For i As Integer = 1 To 4
            r = t.AddRow
            r(0).AddParagraph(i.ToString & "-" & (i + 4).ToString)
            img = My.Application.Info.DirectoryPath & "\IMG\lati\lato" & i & spt
            ZenvozoRtfRep.AddImageToParagraph(System.Drawing.Image.FromFile(PercorsoImg(img)), r(1).AddParagraph(), 1, ParagraphAlignment.Center)
            Try
                ' For joint type 100 the picture comes from the user database, using the ID and
                ' azienda columns of the last matching row to build a path under the user's
                ' Documents folder. Any exception in this block leaves img as Nothing, so the
                ' embedded error image is drawn instead.
                If giunto(i).Tipo = 100 Then
                    'giunto tipo ZENVOZO
                    Using cmdGiunto As New SQLiteCommand("SELECT ID,azienda FROM giunti WHERE testo=@testo", ZenvozoIO.connUte)
                    cmdGiunto.Parameters.AddWithValue("@testo", If(giunto(i).Descr, ""))
                    Using DR As SQLiteDataReader = cmdGiunto.ExecuteReader
                    Dim ID As Integer
                    Dim azienda As String
                    While DR.Read
                        ID = CInt(DR("ID"))
                        azienda = DR("azienda").ToString()
                        img = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Software ZENVOZO\ECHO\GIUNTI\" & azienda & "\" & ID.ToString & ".jpg"
                    End While
                    DR.Close()
                    End Using
                    End Using
                Else
                    img = My.Application.Info.DirectoryPath & "\IMG\giunti\giunto_tipo_" & giunto(i).Tipo & ".png"
                End If
            Catch ex As Exception
                img = Nothing
            End Try
            ZenvozoRtfRep.AddImageToParagraph(If(img Is Nothing, CType(My.Resources.ResourceManager.GetObject("Image_error"), System.Drawing.Image), System.Drawing.Image.FromFile(PercorsoImg(img))), r(2).AddParagraph(), 1.4, ParagraphAlignment.Center)
            r(3).AddParagraph(If(giunto(i).Descr, ""))
            r(4).AddParagraph(giunto(i).Lungh.ToString("0.0"))
            ' The s' and n columns are filled only for joint types 5 to 12; other types show
            ' dashes.
            If giunto(i).Tipo > 4 And giunto(i).Tipo < 13 Then
                r(5).AddParagraph(giunto(i).S1.ToString)
                r(6).AddParagraph(giunto(i).Carico.ToString)
            Else
                r(5).AddParagraph("-")
                r(6).AddParagraph("-")
            End If
        Next


        ' The lateral section appears only when at least one lateral transmission exists: first a
        ' summary table, then a detail table for each entry.
        If trasmLat.Any() Then
            sec.AddParagraph()
            sec.AddParagraph().AddFormattedText("Trasmissioni laterali aeree", TextFormat.Bold)
            t = sec.AddTable
            t.Borders.Width = 1
            t.Rows.VerticalAlignment = VerticalAlignment.Center
            t.AddColumn("1cm")
            t.Columns(0).Shading.Color = lightGray
            t.Columns(0).Format.Alignment = ParagraphAlignment.Center
            t.AddColumn("1.5cm").Format.Alignment = ParagraphAlignment.Center
            t.AddColumn("12.5cm").Format.Alignment = ParagraphAlignment.Left
            t.AddColumn("2cm").Format.Alignment = ParagraphAlignment.Right
            r = t.AddRow
            r.Shading.Color = lightGray
            r.Format.Alignment = ParagraphAlignment.Center
            r(2).AddParagraph("Descrizione")
            With r(3).AddParagraph("D")
                .AddFormattedText("ns", "ped")
                .AddText(String.Format("{0}[dB]", vbCrLf))
            End With
            For Each tl As ClsTrasmLat In trasmLat
                r = t.AddRow
                ' Entries with Tipo -1 get no path label or picture. Otherwise the last three
                ' characters of the type description name the path image.
                If tl.Tipo <> -1 Then
                    Dim perc As String = Right(tl.TipoDescr(tl.Tipo), 3)
                    r(0).AddParagraph(perc)
                    img = My.Application.Info.DirectoryPath & "\IMG\percorsi\perc" & perc & spt
                    ZenvozoRtfRep.AddImageToParagraph(System.Drawing.Image.FromFile(PercorsoImg(img)), r(1).AddParagraph(), 1, ParagraphAlignment.Center)
                End If
                r(2).AddParagraph(tl.Descr)
                r(3).AddParagraph(tl.Dns.ToString("0.0"))
            Next

            For Each tl As ClsTrasmLat In trasmLat
                sec.AddParagraph()
                t = sec.AddTable
                t.Borders.Width = 1
                t.Rows.VerticalAlignment = VerticalAlignment.Center
                t.AddColumn("8.5cm").Shading.Color = lightGray
                t.AddColumn("8.5cm").Format.Alignment = ParagraphAlignment.Center
                r = t.AddRow
                r(0).AddParagraph("Descrizione")
                r(1).AddParagraph(tl.Descr)
                r = t.AddRow
                r(0).AddParagraph("Tipo")
                r(1).AddParagraph(tl.TipoDescr(tl.Tipo))
                ' Hall data and the two composite walls are printed only for typed entries, and
                ' each wall only when it has elements.
                If tl.Tipo <> -1 Then
                    r = t.AddRow
                    r(0).AddParagraph("Area assorbimento equivalente atrio/corridoio [m²]")
                    r(1).AddParagraph(tl.Ah.ToString("0.0"))
                    r = t.AddRow
                    r(0).AddParagraph("Correzione [dB]")
                    r(1).AddParagraph(tl.Cd.ToString)
                    r = t.AddRow
                    r(0).AddParagraph("Porte perpendicolari e distanti meno di 1 m")
                    r(1).AddParagraph(If(tl.BposPorte <> 0, "Sì", "No"))

                    If tl.ParCompS.Elem.Any Then
                        sec.AddParagraph()
                        sec.AddParagraph().AddFormattedText("Struttura tra ambiente emittente e atrio/corridoio", TextFormat.Italic)
                        t = sec.AddTable
                        t.Borders.Width = 1
                        t.Rows.VerticalAlignment = VerticalAlignment.Center
                        t.AddColumn("1cm")
                        t.Columns(0).Shading.Color = lightGray
                        t.Columns(0).Format.Alignment = ParagraphAlignment.Center
                        t.AddColumn("7.5cm").Format.Alignment = ParagraphAlignment.Right
                        t.AddColumn("8.5cm").Format.Alignment = ParagraphAlignment.Right
                        r = t.AddRow
                        r.Shading.Color = lightGray
                        r.Format.Alignment = ParagraphAlignment.Center
                        With r(1).AddParagraph("R")
                            .AddFormattedText("w", "ped")
                            .AddText(String.Format("{0}[dB]", vbCrLf))
                        End With
                        r(2).AddParagraph("A" & ControlChars.CrLf & "[m²]")
                        For i As Integer = 0 To tl.ParCompS.Elem.Count - 1
                            r = t.AddRow
                            r(0).AddParagraph((i + 1).ToString)
                            r(1).AddParagraph(tl.ParCompS(i).Acu.Rw.ToString("0.0"))
                            r(2).AddParagraph(tl.ParCompS(i).Area.ToString("0.00"))
                        Next
                        With sec.AddParagraph("R")
                            .AddFormattedText("hs", "ped")
                            .AddText(String.Format(" = {0} dB", tl.ParCompS.Acu.Rw.ToString("0.0")))
                        End With
                    End If

                    If tl.ParCompR.Elem.Any Then
                        sec.AddParagraph()
                        sec.AddParagraph().AddFormattedText("Struttura tra ambiente ricevente e atrio/corridoio", TextFormat.Italic)
                        t = sec.AddTable
                        t.Borders.Width = 1
                        t.Rows.VerticalAlignment = VerticalAlignment.Center
                        t.AddColumn("1cm")
                        t.Columns(0).Shading.Color = lightGray
                        t.Columns(0).Format.Alignment = ParagraphAlignment.Center
                        t.AddColumn("7.5cm").Format.Alignment = ParagraphAlignment.Right
                        t.AddColumn("8.5cm").Format.Alignment = ParagraphAlignment.Right
                        r = t.AddRow
                        r.Shading.Color = lightGray
                        r.Format.Alignment = ParagraphAlignment.Center
                        With r(1).AddParagraph("R")
                            .AddFormattedText("w", "ped")
                            .AddText(String.Format("{0} [dB]", vbCrLf))
                        End With
                        r(2).AddParagraph("A" & ControlChars.CrLf & "[m²]")
                        For i As Integer = 0 To tl.ParCompR.Elem.Count - 1
                            ' LastTable is the table just added, the same object as t.
                            r = sec.LastTable.AddRow
                            r(0).AddParagraph((i + 1).ToString)
                            r(1).AddParagraph(tl.ParCompR(i).Acu.Rw.ToString("0.0"))
                            r(2).AddParagraph(tl.ParCompR(i).Area.ToString("0.00"))
                        Next
                        With sec.AddParagraph("R")
                            .AddFormattedText("hr", "ped")
                            .AddText(String.Format(" = {0} dB", tl.ParCompR.Acu.Rw.ToString("0.0")))
                        End With
                    End If
                End If
            Next
        End If


        sec.AddPageBreak()

        ' Path value table: the direct row, then the three groups i-(i+4), i-S and S-(i+4), each
        ' row labelled with joint i's description.
        With sec.AddParagraph
            .AddText("R")
            .AddFormattedText("ij", "ped")
            .AddText(" - Potere fonoisolante per trasmissione laterale relativo al percorso i-j")
            .Format.Font.Bold = True
        End With
        t = sec.AddTable
        t.Borders.Width = 1
        t.Rows.VerticalAlignment = VerticalAlignment.Center
        t.AddColumn("2cm")
        t.Columns(0).Shading.Color = lightGray
        t.Columns(0).Format.Alignment = ParagraphAlignment.Center
        t.AddColumn("1.5cm").Format.Alignment = ParagraphAlignment.Center
        t.AddColumn("12cm").Format.Alignment = ParagraphAlignment.Left
        t.AddColumn("1.5cm").Format.Alignment = ParagraphAlignment.Right
        r = t.AddRow
        r.Shading.Color = lightGray
        r.Format.Alignment = ParagraphAlignment.Center
        r(0).AddParagraph("Percorso")
        r(2).AddParagraph("Tipo di collegamento")
        With r(3).AddParagraph("R")
            .AddFormattedText("ij", "ped")
            .AddText(String.Format("{0}[dB]", vbCrLf))
        End With
        r = t.AddRow
        r(0).AddParagraph("S")
        img = My.Application.Info.DirectoryPath & "\IMG\percorsi\percS" & spt
        ZenvozoRtfRep.AddImageToParagraph(System.Drawing.Image.FromFile(PercorsoImg(img)), r(1).AddParagraph(), 1, ParagraphAlignment.Center)
        r(2).AddParagraph("Trasmissione diretta")
        r(3).AddParagraph(Me(0, 0).ToString("0.00"))
        For i As Integer = 1 To 4
            r = t.AddRow
            r(0).AddParagraph(i.ToString & "-" & (i + 4).ToString)
            img = My.Application.Info.DirectoryPath & "\IMG\percorsi\perc" & i & "-" & (i + 4) & spt
            ZenvozoRtfRep.AddImageToParagraph(System.Drawing.Image.FromFile(PercorsoImg(img)), r(1).AddParagraph(), 1, ParagraphAlignment.Center)
            r(2).AddParagraph(If(giunto(i).Descr, ""))
            r(3).AddParagraph(Me(i, 1).ToString("0.00"))
        Next
        For i As Integer = 1 To 4
            r = t.AddRow
            r(0).AddParagraph(i.ToString & "-S")
            img = My.Application.Info.DirectoryPath & "\IMG\percorsi\perc" & i & "-S" & spt
            ZenvozoRtfRep.AddImageToParagraph(System.Drawing.Image.FromFile(PercorsoImg(img)), r(1).AddParagraph(), 1, ParagraphAlignment.Center)
            r(2).AddParagraph(If(giunto(i).Descr, ""))
            r(3).AddParagraph(Me(i, 2).ToString("0.00"))
        Next
        For i As Integer = 1 To 4
            r = t.AddRow
            r(0).AddParagraph("S-" & (i + 4).ToString)
            img = My.Application.Info.DirectoryPath & "\IMG\percorsi\percS-" & (i + 4) & spt
            ZenvozoRtfRep.AddImageToParagraph(System.Drawing.Image.FromFile(PercorsoImg(img)), r(1).AddParagraph(), 1, ParagraphAlignment.Center)
            r(2).AddParagraph(If(giunto(i).Descr, ""))
            r(3).AddParagraph(Me(i, 3).ToString("0.00"))
        Next

        'RISULTATI
        sec.AddParagraph()
        ' Results table: uncertainty, index, volume and DnTw, then a borderless, transparent
        ' spacer row, then whichever limit checks are enabled.
        sec.AddParagraph().AddFormattedText("Risultati", "Heading4")
        t = sec.AddTable
        t.Borders.Width = 1
        t.Rows.VerticalAlignment = VerticalAlignment.Center
        t.AddColumn("8.5cm").Shading.Color = lightGray
        t.AddColumn("8.5cm").Format.Alignment = ParagraphAlignment.Center
        r = t.AddRow
        r(0).AddParagraph("Incertezza [dB]")
        r(1).AddParagraph(URw.ToString("0.00"))
        r = t.AddRow
        With r(0).AddParagraph("R'")
            .AddFormattedText("w", "ped")
            .AddText(" [dB]")
        End With
        r(1).AddParagraph(Indice.ToString("0.0"))
        r = t.AddRow
        r(0).AddParagraph("Volume del locale ricevente [m³]")
        r(1).AddParagraph(Vol.ToString)
        r = t.AddRow
        With r(0).AddParagraph("D")
            .AddFormattedText("nT,w", "ped")
            .AddText(" [dB]")
        End With
        r(1).AddParagraph(DnTw.ToString("0.0"))

        r = t.AddRow
        r.Borders.Width = 0
        r.Shading.Color = Colors.Transparent

        r = t.AddRow
        r(0).AddParagraph("Destinazione d'uso")
        r(1).AddParagraph(modEcho.SdestUsoDescr(DestUso))

        ' Each check converts the Boolean comparison to a byte (True gives 1, False gives 0),
        ' passes it to SetComparisonResult, and prints the returned character in the returned
        ' colour and font.
        If bDPCM Then
            r = t.AddRow
            With r(0).AddParagraph("R'")
                .AddFormattedText("w", "ped")
                .AddText(" minimo DPCM 5/12/97 [dB]")
            End With
            r(1).AddParagraph(Item(DestUso, 0).ToString("0.0"))
            r = t.AddRow
            r(0).AddParagraph("Verifica limite DPCM 5/12/97")
            td = ZenvozoRif.SetComparisonResult(Convert.ToByte(Indice >= Item(DestUso, 0)))
            With r(1).AddParagraph()
                .AddFormattedText(td.Item1, New Font(td.Item3.OriginalFontName) With {.Color = Color.FromRgb(td.Item2.R, td.Item2.G, td.Item2.B)})
            End With
        End If

        If bCAM Then
            ' A bTipoAmb of 0 or 1 checks the index against column bTipoAmb. A value of 2 or more
            ' checks DnTw against that column instead.
            If bTipoAmb < 2 Then
                r = t.AddRow
                With r(0).AddParagraph("R'")
                    .AddFormattedText("w", "ped")
                    .AddText(" minimo CAM 2025 [dB]")
                End With
                r(1).AddParagraph(Item(DestUso, bTipoAmb).ToString("0.0"))
                r = t.AddRow
                r(0).AddParagraph("Verifica limite CAM 2025")
                td = ZenvozoRif.SetComparisonResult(Convert.ToByte(Indice >= Item(DestUso, bTipoAmb)))
                With r(1).AddParagraph()
                    .AddFormattedText(td.Item1, New Font(td.Item3.OriginalFontName) With {.Color = Color.FromRgb(td.Item2.R, td.Item2.G, td.Item2.B)})
                End With
            Else
                r = t.AddRow
                With r(0).AddParagraph("D")
                    .AddFormattedText("nT,w", "ped")
                    .AddText(" minimo CAM 2025 [dB]")
                End With
                r(1).AddParagraph(Item(DestUso, bTipoAmb).ToString("0.0"))
                r = t.AddRow
                r(0).AddParagraph("Verifica limite CAM 2025")
                td = ZenvozoRif.SetComparisonResult(Convert.ToByte(DnTw >= Item(DestUso, bTipoAmb)))
                With r(1).AddParagraph()
                    .AddFormattedText(td.Item1, New Font(td.Item3.OriginalFontName) With {.Color = Color.FromRgb(td.Item2.R, td.Item2.G, td.Item2.B)})
                End With
            End If
        End If
        ' User limits sit in columns 4 and 5 of row DestUso; Apri(DR) fills them and the OleDb
        ' Salva writes them.
        If bUte Then
            r = t.AddRow
            With r(0).AddParagraph("R'")
                .AddFormattedText("w", "ped")
                .AddText(" minimo utente [dB]")
            End With
            r(1).AddParagraph(Item(DestUso, 4).ToString("0.0"))
            r = t.AddRow
            With r(0).AddParagraph("Verifica limite R'")
                .AddFormattedText("w", "ped")
                .AddText(" utente [dB]")
            End With
            td = ZenvozoRif.SetComparisonResult(Convert.ToByte(Indice >= Item(DestUso, 4)))
            With r(1).AddParagraph()
                .AddFormattedText(td.Item1, New Font(td.Item3.OriginalFontName) With {.Color = Color.FromRgb(td.Item2.R, td.Item2.G, td.Item2.B)})
            End With
            r = t.AddRow
            With r(0).AddParagraph("D")
                .AddFormattedText("nT,w", "ped")
                .AddText(" minimo utente [dB]")
            End With
            r(1).AddParagraph(Item(DestUso, 5).ToString("0.0"))
            r = t.AddRow
            With r(0).AddParagraph("Verifica limite D")
                .AddFormattedText("nT,w", "ped")
                .AddText(" utente [dB]")
            End With
            td = ZenvozoRif.SetComparisonResult(Convert.ToByte(DnTw >= Item(DestUso, 5)))
            With r(1).AddParagraph()
                .AddFormattedText(td.Item1, New Font(td.Item3.OriginalFontName) With {.Color = Color.FromRgb(td.Item2.R, td.Item2.G, td.Item2.B)})
            End With
        End If

        sec.AddParagraph()
        sec.AddPageBreak()
    End Sub

    ''' <summary>
    ''' Loads a partition from an OleDb store and recalculates it. The joined rap query supplies the
    ''' flags; if it throws, divisori is read alone and Apri(DR) applies its defaults. Apri(DR) must
    ''' run before the laboratory table is read, because BKijLab decides whether those rows are read
    ''' and where they go.
    ''' </summary>
    Public Overrides Sub Apri(ByVal cnn As OleDbConnection, ByVal ID As Integer)
        Dim cmd As New OleDbCommand("SELECT rap.*, divisori.* FROM rap INNER JOIN divisori " & _
                                    String.Format("ON rap.ID=divisori.ID AND rap.tipo=divisori.tipo WHERE rap.ID={0} ", ID) & _
                                    "ORDER BY divisori.tipo, divisori.ID", cnn)
        Dim DR As OleDbDataReader

        Try
            DR = cmd.ExecuteReader()
        Catch ex As Exception
            cmd.CommandText = String.Format("SELECT * FROM divisori WHERE ID={0}", ID)
            DR = cmd.ExecuteReader()
        End Try

        DR.Read()
        Apri(DR)
        DR.Close()

        cmd.CommandText = String.Format("SELECT * FROM divElem WHERE ID={0} ORDER BY IDpar", ID)
        DR = cmd.ExecuteReader()
        ' IDpar selects slot 0..9. CreaParete builds an element of the stored category, and that
        ' element's own Apri loads its layers from divElemMat.
        While DR.Read
            Dim cat As String = DR("cat").ToString
            Dim descrPar As String = DR("descr").ToString
            Dim n As Integer = DR("IDpar")
            par(n) = CreaParete(cat, descrPar)
            par(n).Apri(cnn, "divElem", "divElemMat", ID, n, "")
            par(n).Area = DR("area")
        End While
        DR.Close()

        cmd.CommandText = String.Format("SELECT * FROM divAdd WHERE ID={0} ORDER BY IDpar", ID)
        DR = cmd.ExecuteReader()
        ' Linings are loaded like elements but without an area column.
        While DR.Read
            Dim cat As String = DR("cat").ToString
            Dim descrPar As String = DR("descr").ToString
            Dim n As Integer = DR("IDpar")
            strAdd(n) = CreaParete(cat, descrPar)
            strAdd(n).Apri(cnn, "divAdd", "divAddMat", ID, n, "")
        End While
        DR.Close()

        'APERTURA GIUNTI
        cmd.CommandText = String.Format("SELECT * FROM divGiunti WHERE ID={0} ORDER BY nr", ID)
        DR = cmd.ExecuteReader()
        While DR.Read
            ' nr selects joint slot 1..4 directly, and the existing ClsGiunto reads its own fields
            ' from the row.
            giunto(CInt(DR("nr"))).Apri(DR)
        End While
        DR.Close()
        'APERTURA GIUNTI D

        'APERTURA GIUNTI LABORATORIO
        Try
            ' BKijLab 3 stores the rows in Dnfw; any other positive value stores them in Kij. Both
            ' read the Dnfw column. Errors such as a missing table are swallowed, leaving the
            ' arrays as they were.
            If BKijLab > 0 Then
                cmd.CommandText = String.Format("SELECT * FROM divGiuntiLab WHERE ID={0}", ID)
                DR = cmd.ExecuteReader()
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
        'APERTURA GIUNTI LABORATORIO D

        'APERTURA TRASMISSIONI LATERALI
        Try
            ' Rows are appended to trasmLat without clearing it, so this expects a freshly
            ' constructed object.
            cmd.CommandText = String.Format("SELECT * FROM trasmLat WHERE IDdiv={0} ORDER BY IDtl", ID)
            DR = cmd.ExecuteReader()
            While DR.Read
                Dim tl As New ClsTrasmLat(0)
                tl.Apri(cnn, DR, ID)
                trasmLat.Add(tl)
            End While
            DR.Close()
        Catch
        End Try
        'APERTURA TRASMISSIONI LATERALI D

        CalcIndice()
    End Sub

    ''' <summary>
    ''' SQLite counterpart with no rap join, so flags come from divisori columns when those exist
    ''' and from defaults otherwise. When a query ordered by IDpar throws, the element and lining
    ''' loads retry with the nr column.
    ''' </summary>
    Public Overrides Sub Apri(ByVal cnn As SQLiteConnection, ByVal ID As Integer)
        Dim cmd As New SQLiteCommand(String.Format("SELECT * FROM divisori WHERE ID={0}", ID), cnn)
        Dim DR As SQLiteDataReader

        DR = cmd.ExecuteReader()
        DR.Read()
        Apri(DR)
        DR.Close()

        Try
            cmd.CommandText = String.Format("SELECT * FROM divElem WHERE ID={0} ORDER BY IDpar", ID)
            DR = cmd.ExecuteReader()
            Dim n As Integer
            While DR.Read
                Dim cat As String = DR("cat").ToString
                Dim descrPar As String = DR("descr").ToString
                n = CInt(DR("IDpar"))
                par(n) = CreaParete(cat, descrPar)
                par(n).Apri(cnn, "divElem", "divElemMat", ID, n, "")
                par(n).Area = CDbl(DR("area"))
            End While
            DR.Close()
        Catch ex As Exception
            'vecchia versione
            DR.Close()
            ' The nr layout is read the same way, with the slot taken from nr.
            cmd.CommandText = String.Format("SELECT * FROM divElem WHERE ID={0} ORDER BY nr", ID)
            DR = cmd.ExecuteReader()
            Dim n As Integer
            While DR.Read
                Dim cat As String = DR("cat").ToString
                Dim descrPar As String = DR("descr").ToString
                n = CInt(DR("nr"))
                par(n) = CreaParete(cat, descrPar)
                par(n).Apri(cnn, "divElem", "divElemMat", ID, n, "")
                par(n).Area = CDbl(DR("area"))
            End While
            DR.Close()
        End Try

        Try
            cmd.CommandText = String.Format("SELECT * FROM divAdd WHERE ID={0} ORDER BY IDpar", ID)
            DR = cmd.ExecuteReader()
            Dim n As Integer
            While DR.Read
                Dim cat As String = DR("cat").ToString
                Dim descrPar As String = DR("descr").ToString
                n = CInt(DR("IDpar"))
                strAdd(n) = CreaParete(cat, descrPar)
                strAdd(n).Apri(cnn, "divAdd", "divAddMat", ID, n, "")
            End While
            DR.Close()
        Catch ex As Exception
            'vecchia versione
            DR.Close()
            ' In the nr layout linings also carry an area, which is read here but not in the IDpar
            ' branch.
            cmd.CommandText = String.Format("SELECT * FROM divAdd WHERE ID={0} ORDER BY nr", ID)
            DR = cmd.ExecuteReader()
            Dim n As Integer
            While DR.Read
                Dim cat As String = DR("cat").ToString
                Dim descrPar As String = DR("descr").ToString
                n = CInt(DR("nr"))
                strAdd(n) = CreaParete(cat, descrPar)
                strAdd(n).Apri(cnn, "divAdd", "divAddMat", ID, n, "")
                strAdd(n).Area = CDbl(DR("area"))
            End While
            DR.Close()
        End Try

        'APERTURA GIUNTI
        Try
            ' Unlike the OleDb loader, errors while loading joints are swallowed here.
            cmd.CommandText = String.Format("SELECT * FROM divGiunti WHERE ID={0} ORDER BY nr", ID)
            DR = cmd.ExecuteReader()
            While DR.Read
                giunto(CInt(DR("nr"))).Apri(DR)
            End While
            DR.Close()
        Catch
        End Try
        'APERTURA GIUNTI D

        'APERTURA GIUNTI LABORATORIO
        Try
            If BKijLab > 0 Then
                cmd.CommandText = String.Format("SELECT * FROM divGiuntiLab WHERE ID={0}", ID)
                DR = cmd.ExecuteReader()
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
        'APERTURA GIUNTI LABORATORIO D

        'APERTURA TRASMISSIONI LATERALI
        Try
            cmd.CommandText = String.Format("SELECT * FROM trasmLat WHERE IDdiv={0} ORDER BY IDtl", ID)
            DR = cmd.ExecuteReader()
            While DR.Read
                Dim tl As New ClsTrasmLat(0)
                tl.Apri(cnn, DR, ID)
                trasmLat.Add(tl)
            End While
            DR.Close()
        Catch
        End Try
        'APERTURA TRASMISSIONI LATERALI D

        CalcIndice()
    End Sub

    ''' <summary>
    ''' Reads the partition's own columns from the current row. Column names are gathered
    ''' case-insensitively so that optional columns can be tested before they are read.
    ''' </summary>
    Private Overloads Sub Apri(ByVal DR As IDataReader)
        Dim tmp As HashSet(Of String) = Enumerable.Range(0, DR.FieldCount). _
                                            Select(Function(i) DR.GetName(i)). _
                                            ToHashSet(StringComparer.OrdinalIgnoreCase)
        ' The joined query exposes the type as rap.tipo, which is used as stored. A plain divisori
        ' row maps type 6 to 2 and type 8 to 0.
        If tmp.Contains("rap.tipo") Then
            Tipo = DR("rap.tipo")
        Else
            Tipo = DR("tipo")
            Select Case Tipo
                Case 6 : Tipo = 2
                Case 8 : Tipo = 0
            End Select
        End If

        Descr = DR("descr").ToString
        Vol = DR("vol")
        ' Mui and DestUso are read only when both columns exist. Otherwise DestUso comes from the
        ' project default and Mui is left unchanged.
        If tmp.Contains("Mui") AndAlso tmp.Contains("destUso") Then
            Mui = DR("Mui")
            DestUso = DR("destUso")
        Else
            DestUso = Prog.DestUso
        End If
        ' When the column is missing, the joint route with computed Kij (BKijLab 0) is used.
        BKijLab = If(tmp.Contains("bRijLab"), DR("bRijLab"), 0)

        ' The presence of bDPCM is taken to mean that every flag column and both user limits
        ' exist; the limits go into row DestUso, columns 4 and 5. Without it, the first check is
        ' enabled, and bTipoAmb becomes 1 for types 0 and 2 and 2 for the rest.
        If tmp.Contains("bDPCM") Then
            bDPCM = Convert.ToBoolean(DR("bDPCM"))
            bCAM = Convert.ToBoolean(DR("bCAM"))
            bUte = Convert.ToBoolean(DR("bUte"))
            bTipoAmb = Convert.ToByte(DR("bTipoAmb"))
            Item(DestUso, 4) = DR("indiceUte")
            Item(DestUso, 5) = DR("DnTwUte")
        Else
            bDPCM = True
            bTipoAmb = If(Tipo = 0 OrElse Tipo = 2, 1, 2)
        End If


    End Sub

    ''' <summary>
    ''' Writes the partition to an OleDb store. A rap row holds flags and limits, a divisori row
    ''' holds geometry and the computed index, and then come elements, linings, joints, laboratory
    ''' values and lateral transmissions. Existing rows for this ID are not removed here.
    ''' </summary>
    Public Overrides Sub Salva(ByVal cnn As OleDbConnection, ByVal ID As Integer)
        Dim cmd As OleDbCommand
        Dim tr As OleDbTransaction

        tr = cnn.BeginTransaction
        cmd = New OleDbCommand
        cmd.Connection = cnn
        cmd.Transaction = tr

        'Scrittura tabella rap
        cmd.CommandText = "INSERT INTO rap (ID, tipo, destUso, bDPCM, bCAM, bUte, bTipoAmb, Mui, indiceUte, DnTwUte) " & _
                            "VALUES (@ID, @tipo, @destUso, @bDPCM, @bCAM, @bUte, @bTipoAmb, @Mui, @indiceUte, @DnTwUte)"
        ' OleDb binds parameters by position, so the AddWithValue order must match the VALUES list
        ' whatever the names are.
        With cmd.Parameters
            .AddWithValue("@ID", ID)
            .AddWithValue("@tipo", Tipo)
            .AddWithValue("@destUso", DestUso)
            .AddWithValue("@bDPCM", bDPCM)
            .AddWithValue("@bCAM", bCAM)
            .AddWithValue("@bUte", bUte)
            .AddWithValue("@bTipoAmb", bTipoAmb)
            .AddWithValue("@Mui", Mui)
            .AddWithValue("@indiceUte", Item(DestUso, 4))
            .AddWithValue("@DnTwUte", Item(DestUso, 5))
        End With
        cmd.ExecuteNonQuery()

        cmd.CommandText = "INSERT INTO divisori (ID, tipo, descr, vol, indice, bRijLab) " & _
                            "VALUES (@ID, @tipo, @descr, @vol, @indice, @bRijLab)"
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

        ' Committed before the child saves, which issue their own commands. OleDb requires every
        ' command on a connection with a pending local transaction to carry that transaction.
        tr.Commit()

        ' The slot index becomes the IDpar that Apri uses to put each element and lining back in
        ' place.
        For i As Integer = 0 To 8
            par(i).Salva(cnn, "divElem", "divElemMat", ID, i)
        Next
        For i As Integer = 0 To 9
            strAdd(i).Salva(cnn, "divAdd", "divAddMat", ID, i)
        Next
        For i As Integer = 1 To 4
            giunto(i).Salva(cnn, "div", ID, i)
        Next

        ' Laboratory rows are written only when BKijLab is positive, matching the condition Apri
        ' uses to read them.
        If BKijLab > 0 Then SalvaDnfw(cnn, ID)

        ' IDtl is 1-based, and Apri orders by it to restore the list order.
        For i As Integer = 0 To trasmLat.Count - 1
            trasmLat(i).Salva(cnn, ID, i + 1)
        Next
    End Sub

    ''' <summary>
    ''' Writes twelve rows (joints 1..4, paths 1..3) in one transaction. The Dnfw column holds
    ''' laboratory values when BKijLab is 3 and Kij values otherwise, mirroring how Apri reads them
    ''' back.
    ''' </summary>
    Private Sub SalvaDnfw(ByVal cnn As OleDbConnection, ByVal ID As Integer)
        Dim tr As OleDbTransaction = cnn.BeginTransaction
        Dim cmd As New OleDbCommand("", cnn)
        cmd.Transaction = tr

        If BKijLab = 3 Then
            For i As Integer = 1 To 4
                For j As Integer = 1 To 3
                    cmd.CommandText = "INSERT INTO divGiuntiLab (ID, nrI, nrJ, Dnfw) VALUES (@ID, @nrI, @nrJ, @Lnfw)"
                    With cmd.Parameters
                        .Clear()
                        .AddWithValue("@ID", ID)
                        .AddWithValue("@nrI", i)
                        .AddWithValue("@nrJ", j)
                        .AddWithValue("@Lnfw", Dnfw(i, j))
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
                        .AddWithValue("@Lnfw", Kij(i, j))
                    End With
                    cmd.ExecuteNonQuery()
                Next
            Next
        End If

        tr.Commit()
    End Sub

    ''' <summary>
    ''' SQLite save of the same data but without a rap row, so flags, Mui, DestUso and user limits
    ''' are not written. On reload Apri(DR) falls back to its defaults unless the table has those
    ''' columns.
    ''' </summary>
    Public Overrides Sub Salva(ByVal cnn As SQLiteConnection, ByVal ID As Integer)
        Dim cmd As New SQLiteCommand With {.Connection = cnn, _
                                            .CommandText = "INSERT INTO divisori (ID, tipo, descr, vol, indice, bRijLab) " & _
                                                            "VALUES (@ID, @tipo, @descr, @vol, @indice, @bRijLab)"}

        With cmd.Parameters
            .AddWithValue("@ID", ID)
            .AddWithValue("@tipo", Tipo)
            .AddWithValue("@descr", Descr)
            .AddWithValue("@vol", Vol)
            .AddWithValue("@indice", Indice)
            .AddWithValue("@bRijLab", BKijLab)
        End With
        ' An insert failure is treated as a table lacking bRijLab. The column is added (its errors
        ' ignored) and the insert is retried once; a second failure propagates.
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Try
                Dim cmd1 As New SQLiteCommand("ALTER TABLE divisori ADD bRijLab TINYINT DEFAULT 0", cnn)
                cmd1.ExecuteNonQuery()
            Catch
            End Try
            cmd.ExecuteNonQuery()
        End Try

        For i As Integer = 0 To 8
            par(i).Salva(cnn, "divElem", "divElemMat", ID, i)
        Next
        For i As Integer = 0 To 9
            strAdd(i).Salva(cnn, "divAdd", "divAddMat", ID, i)
        Next
        For i As Integer = 1 To 4
            giunto(i).Salva(cnn, "div", ID, i)
        Next

        If BKijLab > 0 Then SalvaDnfw(cnn, ID)

        For i As Integer = 0 To trasmLat.Count - 1
            trasmLat(i).Salva(cnn, ID, i + 1)
        Next
    End Sub

    ''' <summary>
    ''' Same twelve-row layout as the OleDb version, but without a transaction.
    ''' </summary>
    Private Sub SalvaDnfw(ByVal cnn As SQLiteConnection, ByVal ID As Integer)
        Dim cmd As New SQLiteCommand("", cnn)

        If BKijLab = 3 Then
            For i As Integer = 1 To 4
                For j As Integer = 1 To 3
                    cmd.CommandText = "INSERT INTO divGiuntiLab (ID, nrI, nrJ, Dnfw) VALUES (@ID, @nrI, @nrJ, @Lnfw)"
                    With cmd.Parameters
                        .Clear()
                        .AddWithValue("@ID", ID)
                        .AddWithValue("@nrI", i)
                        .AddWithValue("@nrJ", j)
                        .AddWithValue("@Lnfw", Dnfw(i, j))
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
                        .AddWithValue("@Lnfw", Kij(i, j))
                    End With
                    cmd.ExecuteNonQuery()
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Saves to an archive keyed by description. A matching description is overwritten after
    ''' confirmation by deleting its rows and reusing its ID; otherwise the new ID is MAX(ID) + 1.
    ''' bSalva is ByRef, so the user's answer carries over to later items saved in the same run.
    ''' </summary>
    Public Overrides Sub Salva(ByVal cnn As SQLiteConnection, ByRef bSalva As ZenvozoIO.Salva)
        Dim cmd As New SQLiteCommand("SELECT * FROM divisori WHERE descr=@descr", cnn)
        cmd.Parameters.AddWithValue("@descr", Descr)
        Dim DR As SQLiteDataReader
        Dim ID As Integer = 1

        Try
            DR = cmd.ExecuteReader
            ' Yes and Domanda show the dialog, whose result replaces bSalva, and a negative result
            ' cancels. Zero shows a yes/no box and becomes Yes when accepted.
            If DR.HasRows Then
                If bSalva = ZenvozoIO.Salva.Yes OrElse bSalva = ZenvozoIO.Salva.Domanda Then
                    Dim frmSalva As New FrmSalvaProgToArch

                    frmSalva.lblSalva.Text = String.Format("Elemento '{0}' già presente, sovrascrivere?", Descr)
                    frmSalva.ShowDialog()
                    bSalva = frmSalva.DR
                    frmSalva = Nothing
                    If bSalva < 0 Then
                        DR.Close()
                        Exit Sub
                    End If
                ElseIf bSalva = 0 Then
                    If MessageBox.Show(String.Format("Elemento '{0}' già presente, sovrascrivere?", Descr), "Salva", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                        DR.Close()
                        Exit Sub
                    Else
                        bSalva = ZenvozoIO.Salva.Yes
                    End If
                End If

                ' The first matching row's ID is reused, and Elimina clears all its child rows
                ' before the fresh insert.
                DR.Read()
                ID = DR("ID")
                DR.Close()
                Elimina(cnn, ID)
            Else
                DR.Close()
                cmd.CommandText = "SELECT MAX(ID) FROM divisori"
                cmd.Parameters.Clear()
                Try
                    ' On an empty table MAX returns NULL, CInt throws, and ID stays at 1.
                    ID = CInt(cmd.ExecuteScalar) + 1
                Catch
                End Try
                If bSalva <= 0 Then
                    bSalva = ZenvozoIO.Salva.Yes
                End If
            End If
        Catch ex As Exception
            ' A missing divisori table is created together with its child tables. Any exception
            ' only sets bSalva, and the save goes ahead.
            If ex.Message Like "*no such table*divisori*" Then CreaTabella(cnn)
            If bSalva <= 0 Then
                bSalva = ZenvozoIO.Salva.Yes
            End If
        End Try

        ' Recalculated first so the stored indice matches the current inputs.
        CalcIndice()
        Salva(cnn, ID)
    End Sub

    ''' <summary>
    ''' Removes every row for this ID from divisori and from the element, lining, joint, laboratory
    ''' and lateral tables. The element and lining deletions go through an element instance, or a
    ''' new one when par is empty, used only for its Elimina. A missing laboratory or lateral table
    ''' is created instead, so later inserts find it.
    ''' </summary>
    Public Overrides Sub Elimina(ByVal cnn As SQLiteConnection, ByVal ID As Integer)
        Dim cmd As New SQLiteCommand(String.Format("DELETE FROM divisori WHERE ID={0}", ID), cnn)

        cmd.ExecuteNonQuery()
        par.DefaultIfEmpty(New ClsPareteAcu).First.Elimina(cnn, ID, "divElem", "ID")
        par.DefaultIfEmpty(New ClsPareteAcu).First.Elimina(cnn, ID, "divAdd", "ID")
        'vecchia versione
        cmd.CommandText = String.Format("DELETE FROM divGiunti WHERE ID={0}", ID)
        cmd.ExecuteNonQuery()
        'vecchia versione D
        Try
            cmd.CommandText = String.Format("DELETE FROM divGiuntiLab WHERE ID={0}", ID)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' giunto(2) is used only as the object that creates the laboratory table.
            If ex.Message Like "*no such table*" Then giunto(2).CreaTabellaDnfw(cnn)
        End Try
        Try
            cmd.CommandText = String.Format("DELETE FROM trasmLat WHERE IDdiv={0}", ID)
            cmd.ExecuteNonQuery()
            cmd.CommandText = String.Format("DELETE FROM trasmLatElem WHERE IDdiv={0}", ID)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            If ex.Message Like "*no such table*" Then CreaTabellaTrasmLat(cnn)
        End Try
    End Sub

    ''' <summary>
    ''' Creates the divisori table, then the element and lining tables through the first non-null
    ''' element and the joint table through the first non-null joint. TypeOf returns False for
    ''' Nothing, so the empty joint slot 0 is skipped. The lateral tables are created last.
    ''' </summary>
    Public Overrides Sub CreaTabella(ByVal cnn As SQLiteConnection)
        Dim cmd As New SQLiteCommand()
        Dim str As String

        str = "CREATE TABLE divisori ("
        str += "ID INT DEFAULT 0,"
        str += "tipo TINYINT DEFAULT 0,"
        str += "descr TEXT,"
        str += "vol DOUBLE DEFAULT 0,"
        str += "indice DOUBLE DEFAULT 0,"
        str += "bRijLab TINYINT DEFAULT 0)"

        cmd.CommandText = str
        cmd.Connection = cnn
        cmd.ExecuteNonQuery()

        par.FirstOrDefault(Function(x) TypeOf x Is ClsPareteAcu).CreaTabella(cnn, "divElem")
        par.FirstOrDefault(Function(x) TypeOf x Is ClsPareteAcu).CreaTabella(cnn, "divAdd")
        giunto.FirstOrDefault(Function(x) TypeOf x Is ClsGiunto).CreaTabella(cnn, "div")
        CreaTabellaTrasmLat(cnn)
    End Sub

    ''' <summary>
    ''' Two tables keyed by IDdiv and IDtl: trasmLat holds one row per lateral transmission, and
    ''' trasmLatElem holds one row per composite-wall element.
    ''' </summary>
    Private Sub CreaTabellaTrasmLat(ByVal cnn As SQLiteConnection)
        Dim str As String
        str = "CREATE TABLE trasmLat ("
        str += "IDdiv INTEGER DEFAULT 0,"
        str += "IDtl INTEGER DEFAULT 0,"
        str += "descr TEXT,"
        str += "tipo TINYINT DEFAULT 0,"
        str += "Ah DOUBLE DEFAULT 0,"
        str += "bPosPorte TINYINT DEFAULT 0,"
        str += "Cd DOUBLE DEFAULT 0,"
        str += "AreaTotS DOUBLE DEFAULT 0,"
        str += "AreaTotR DOUBLE DEFAULT 0,"
        str += "Dns DOUBLE DEFAULT 0)"
        Dim cmd As New SQLiteCommand(str, cnn)
        cmd.ExecuteNonQuery()

        str = "CREATE TABLE trasmLatElem ("
        str += "IDdiv INTEGER DEFAULT 0,"
        str += "IDtl INTEGER DEFAULT 0,"
        str += "IDelem INTEGER DEFAULT 0,"
        str += "tipo TINYINT DEFAULT 0,"
        str += "Rw DOUBLE DEFAULT 0,"
        str += "area DOUBLE DEFAULT 0,"
        str += "massaSup DOUBLE DEFAULT 0)"
        cmd.CommandText = str
        cmd.ExecuteNonQuery()
    End Sub

End Class
