' Models one impact-sound case: ten structural elements in par, ten additional layers in strAdd,
' four joints in giunto and lab values in Lnfw or Kij. From these it computes the flanking path
' levels in mLij, their energetic sum as the index, and the index's uncertainty, and it writes the
' calculation into a MigraDoc report section. Tipo \ 10 chooses the layout everywhere: 0 is a
' floor with one direct path plus four flanking paths through joints 1–4, and 1 is the generic
' case with two paths through joint 2 only. The Apri overloads and CreaCopia fill the inputs and
' then call CalcIndice, and Indice, Lij, C and ULw only hold current values after that call.
' Saving first writes the header rows, then hands each element, layer and joint to its own Salva,
' and writes the lab table last.
Imports it.zenvozo.base
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Tables

Public Class ClsCalpestio
    Inherits ClsPartizione

    ''' <summary>Tipo of the generic case (Tipo \ 10 = 1; FrmRap builds it as 10 + TipoRap 3).</summary>
    Public Enum enuClasse As Byte
        ''' <summary>
        ''' The value 13 gives Tipo \ 10 = 1 and Tipo Mod 10 = 3, so old records without flag
        ''' columns get bTipoAmb 1 in Apri(IDataReader).
        ''' </summary>
        SV1 = 13
    End Enum

    ''' <summary>
    ''' [1,*] Rumori da calpestio per trasmissione laterale relativo al percorso i-j
    ''' </summary>
    Private mLij(4, 3) As Double
    ''' <summary>
    ''' Matrice dei valori Lnfw per il calcolo di Lij
    ''' </summary>
    Public Lnfw(4, 3) As Double
    ''' <summary>
    ''' Combined uncertainty of the index in dB. Only CalcIncertezza sets it, at the end of a
    ''' successful CalcIndice, and callers read it through ULw.
    ''' </summary>
    Private mULw As Double
    ''' <summary>
    ''' Coefficienti per il calcolo della somma energetica secondo la formula:
    '''  Lnw=C1*Ln0w+C2*Ln0w1+C3*Ln,eq,0,w2+C4*Ln,eq,02w+C5*Ln,eq,02w2+
    '''       C6*L021w+C7*L021w1+C8*L013w+C9*L013w2+C10*L031w+C11*L031w1+
    '''       C12*Ln121w+C13*Ln121w1+C14*Ln123w+C15*Ln123w2+C16*Ln321w+C17*Ln321w1
    ''' </summary>
    Private mC(15) As Double

    ''' <summary>
    ''' Builds the sensitivity coefficients mC of the energetic sum to each input and combines them
    ''' into mULw. Each path term 10^(L/10) is divided by sum, the same linear energy total whose
    ''' log CalcIndice takes, so each coefficient is that path's share of the total energy. It is
    ''' negative where a larger input lowers the level. It reads mLij, so it only works after
    ''' CalcIndice has filled the paths.
    ''' </summary>
    Private Sub CalcIncertezza()
        Dim sum As Double
        Dim i As Integer
        ' The generic case sums only the two paths through joint 2; a floor adds its direct path
        ' to the four flanking paths. Example: a 60 dB direct path and four 50 dB flanks give sum
        ' = 10^6 + 4·10^5 = 1.4·10^6.
        If Tipo \ 10 = 1 Then
            ' Math.Exp(x·ln10/10) equals 10^(x/10), the linear energy of a level of x dB.
            sum = Math.Exp(mLij(2, 1) * Math.Log(10) / 10) + Math.Exp(mLij(2, 2) * Math.Log(10) / 10)
        Else
            sum = Math.Exp(mLij(0, 0) * Math.Log(10) / 10)
            For i = 1 To 4
                sum += Math.Exp(mLij(i, 3) * Math.Log(10) / 10)
            Next
        End If
        'inizializzo le incertezze dei coefficienti a zero
        For i = 0 To 15
            ' All sixteen entries are cleared because the branches below fill only some of them;
            ' otherwise values from an earlier call or another case would enter the sum of
            ' squares.
            mC(i) = 0
        Next
        ' The first coefficient is 1 in both cases.
        mC(0) = 1
        ' f is 0 for a floor and 2 for the generic case, the same slot that CalcIndice uses for
        ' the base element.
        Dim f As Integer = 2 * (Tipo \ 10)
        ' A layer counts as present unless its DeltaLw, its surface mass and its description are
        ' all empty. A present layer on the base element gives a coefficient of -1.
        If (strAdd(f).Acu.DeltaLw = 0 And strAdd(f).Acu.MassaSup = 0 And CType(strAdd(f), ClsInvolucro).Descr = "") = False Then mC(1) = -1
        ' Only floors use the lower-side layer in slot 9. Its coefficient is minus the direct
        ' path's share of the energy. With the example above that share is 10^6 / 1.4·10^6 ≈
        ' 0.714, so mC(2) ≈ -0.714.
        If Tipo \ 10 = 0 AndAlso (strAdd(9).Acu.DeltaLw = 0 And strAdd(9).Acu.MassaSup = 0 And CType(strAdd(9), ClsInvolucro).Descr = "") = False Then
            mC(2) = -Math.Exp(mLij(0, 0) * Math.Log(10) / 10)
            ' When an upper layer with positive DeltaLw is present, the coefficient is halved
            ' (here to about -0.357). This matches the half subtraction of strAdd(9) in
            ' CalcIndice.
            If strAdd(0).Acu.DeltaLw > 0 Then mC(2) = 0.5 * mC(2)
            mC(2) = mC(2) / sum
        End If
        If Tipo \ 10 = 1 Then
            ' Half of the flanking share of the energy. In the generic case the two paths make up
            ' the whole sum, so mC(3) always comes out as exactly 0.5.
            mC(3) = 0.5 * (Math.Exp(mLij(2, 1) * Math.Log(10) / 10) + Math.Exp(mLij(2, 2) * Math.Log(10) / 10))
            mC(3) = mC(3) / sum
            ' Each generic path then gets -0.5 times its own share of the energy: mC(4) for path
            ' (2,1) and mC(5) for path (2,2).
            mC(4) = -0.5 * Math.Exp(mLij(2, 1) * Math.Log(10) / 10) / sum
            mC(5) = -0.5 * Math.Exp(mLij(2, 2) * Math.Log(10) / 10) / sum
        Else
            ' For floors, mC(3) is half the combined flanking share. With the example numbers this
            ' is 0.5 · 4·10^5 / 1.4·10^6 ≈ 0.143.
            For i = 1 To 4
                mC(3) += 0.5 * Math.Exp(mLij(i, 3) * Math.Log(10) / 10)
            Next
            mC(3) = mC(3) / sum
            ' mC(4) to mC(7) are -0.5 times each flank's own share. With 50 dB flanks next to a 60
            ' dB direct path, each is about -0.036.
            For i = 1 To 4
                mC(i + 3) = -0.5 * Math.Exp(mLij(i, 3) * Math.Log(10) / 10) / sum
            Next
        End If
        'v. slide T3_2 coeff 8.9
        'uso il parametro b=3 per (deltaRw=0 AND massa=0 AND descr="")=False
        If Tipo \ 10 = 1 Then
            ' In the generic case, layer 6 acts on path (2,1) and layer 0 on path (2,2), which
            ' mirrors the DeltaRw subtractions in CalcLij. A layer counts as present if its
            ' DeltaRw, mass or description is set.
            If (strAdd(6).Acu.DeltaRw = 0 And strAdd(6).Acu.MassaSup = 0 And CType(strAdd(6), ClsInvolucro).Descr = "") = False Then
                mC(8) = -Math.Exp(mLij(2, 1) * Math.Log(10) / 10)
                ' The halving here follows strAdd(2).DeltaLw, the layer on the generic base
                ' element.
                If strAdd(2).Acu.DeltaLw > 0 Then mC(8) = 0.5 * mC(8)
                mC(8) = mC(8) / sum
            End If
            If (strAdd(0).Acu.DeltaRw = 0 And strAdd(0).Acu.MassaSup = 0 And CType(strAdd(0), ClsInvolucro).Descr = "") = False Then
                mC(9) = -Math.Exp(mLij(2, 2) * Math.Log(10) / 10)
                If strAdd(2).Acu.DeltaLw > 0 Then mC(9) = 0.5 * mC(9)
                mC(9) = mC(9) / sum
            End If
        Else
            For i = 1 To 4
                ' On a floor, layers 5–8 sit on the flanking elements reached through joints 1–4
                ' and give mC(8) to mC(11). The halving depends on the floor's upper layer in slot
                ' 0.
                If (strAdd(i + 4).Acu.DeltaRw = 0 And strAdd(i + 4).Acu.MassaSup = 0 And CType(strAdd(i + 4), ClsInvolucro).Descr = "") = False Then
                    mC(i + 7) = -Math.Exp(mLij(i, 3) * Math.Log(10) / 10)
                    If strAdd(0).Acu.DeltaLw > 0 Then mC(i + 7) = 0.5 * mC(i + 7)
                    mC(i + 7) = mC(i + 7) / sum
                End If
            Next
        End If
        'v. slide T3_2 coeff 11.14
        If Tipo \ 10 = 1 Then
            ' The last coefficients are the full negative share of each path: mC(12) and mC(13) in
            ' the generic case, and mC(12) to mC(15) for floors. Unused slots stay 0.
            mC(12) = -Math.Exp(mLij(2, 1) * Math.Log(10) / 10) / sum
            mC(13) = -Math.Exp(mLij(2, 2) * Math.Log(10) / 10) / sum
        Else
            For i = 1 To 4
                mC(i + 11) = -Math.Exp(mLij(i, 3) * Math.Log(10) / 10) / sum
            Next
        End If
        'calcolo incertezza
        mULw = 0.64 '0.8^2
        ' The sum of squares starts at 0.64 and adds (2·C)² for each coefficient. If only mC(0) =
        ' 1 is non-zero, ULw = sqrt(0.64 + 4) ≈ 2.15 dB.
        For i = 0 To 15
            mULw += 4 * mC(i) * mC(i)
        Next
        mULw = Math.Sqrt(mULw)
    End Sub

    ''' <summary>
    ''' Crea una copia di this
    ''' </summary>
    Protected Overrides Function CreaCopia() As ClsCalcolo
        ' Passing Nothing skips the divider branch of the constructor, so only the empty structure
        ' is built; the lines below then overwrite it.
        Dim nuovo As New ClsCalpestio(Tipo, Nothing)
        With nuovo
            .Descr = Descr
            .Mui = Mui
            .Vol = Vol
            .BKijLab = BKijLab
            Dim i As Integer
            ' Each element and layer slot receives the result of Clone instead of sharing the same
            ' object as this instance.
            For i = 0 To 9
                .par(i) = par(i).Clone()
                .strAdd(i) = strAdd(i).Clone()
            Next
            ' Only joints 1–4 are used; slot 0 is never filled, here or in the constructor.
            For i = 1 To 4
                .giunto(i) = giunto(i).Clone()
            Next

            ' Only rows 1–4 and columns 1–3 are copied, which is the range that CalcLij,
            ' CalcLijLab and SalvaLnfw use. Index 0 stays at zero in the copy.
            For i = 1 To 4
                For j As Integer = 1 To 3
                    .Lnfw(i, j) = Lnfw(i, j)
                    ' Kij is written through the base property, which is the source CalcLij reads
                    ' when BKijLab is not 0.
                    .Kij(i, j) = Kij(i, j)
                Next
            Next
            .DestUso = DestUso

            .bDPCM = bDPCM
            .bCAM = bCAM
            .bUte = bUte
            ' ConvertAll with ToArray gives the copy new row arrays, so changing a limit on the
            ' copy leaves this object's rows unchanged.
            .mIndiceRif = mIndiceRif.ConvertAll(Function(x) x.ToArray)
            .bTipoAmb = bTipoAmb

            ' Derived results (mLij, mIndice, mC, mULw) are not copied. They are rebuilt here from
            ' the copied inputs, so the copy's results are current as soon as it is returned.
            .CalcIndice()
        End With
        Return nuovo


    End Function

    ''' <summary>Restituisce un oggetto identico a this</summary>
    Public Function Clone() As ClsCalpestio
        ' The cast cannot fail, because CreaCopia always builds a ClsCalpestio.
        Return CType(CreaCopia(), ClsCalpestio)
    End Function

    ''' <summary>
    ''' Builds the empty structure. When a divider is passed, the case becomes one of the impact
    ''' cases derived from it, with type, elements and lab values taken from the divider.
    ''' </summary>
    Public Sub New(_tipo As Byte, Optional ByRef div As ClsDivisorio = Nothing)
        'devo dimensionare i vettori:
        Tipo = _tipo
        ' The third value of rows 3 and 4 below is 0 for generic cases and 53 for floors.
        Dim defaultSup As Double = If(Tipo \ 10 = 1, 0, 53)
        ' Seven rows of five values each. The last two columns start at zero and can later hold
        ' user values through Item.
        mIndiceRif = New List(Of Double())() From {
            New Double() {63, 58, 0, 0, 0},
            New Double() {63, 58, 58, 0, 0},
            New Double() {55, 58, 0, 0, 0},
            New Double() {58, 53, defaultSup, 0, 0},
            New Double() {58, 53, defaultSup, 0, 0},
            New Double() {55, 58, 0, 0, 0},
            New Double() {55, 58, 0, 0, 0}
            }
        ' Ten slots each, indexed by position in the structure. In the report, 0 is the floor, 1–8
        ' are the surrounding elements, and strAdd slot 9 is the floor's lower-side layer.
        par = Enumerable.Range(0, 10).Select(Function(x As Integer) New ClsPareteAcu()).ToList
        strAdd = Enumerable.Range(0, 10).Select(Function(x As Integer) New ClsPareteAcu()).ToList

        ' Giunto slot 0 is left empty; every loop in this class runs over joints 1–4.
        For i As Integer = 1 To 4
            giunto(i) = New ClsGiunto
        Next

        If div IsNot Nothing Then 'caso in cui il calpestio è derivato dalla divisione di un divisorio in due calpestii

            With div
                Descr = .Descr
                Mui = .Mui
                DestUso = .DestUso
                ' Convert.ToByte(True) is 1, so a divider whose Tipo Mod 8 is non-zero gives the
                ' generic type 13, otherwise the floor type 3. Example: divider Tipo 9 gives 13,
                ' and Tipo 16 gives 3.
                Tipo = CByte(3 + 10 * Convert.ToByte(.Tipo Mod 8 > 0))
                If Tipo \ 10 = 0 Then
                    ' A floor takes every element, layer and joint from the divider.
                    For i As Integer = 0 To 9
                        par(i) = .par(i).Clone()
                        strAdd(i) = .strAdd(i).Clone()
                    Next
                    For i As Integer = 1 To 4
                        giunto(i) = .giunto(i).Clone()
                    Next
                Else
                    ' The generic case needs only base element 2, side elements 0 and 6, and joint
                    ' 2; these are the slots that CalcLij and CalcLijLab read.
                    par(2) = .par(2).Clone()
                    strAdd(2) = .strAdd(2).Clone()
                    par(0) = .par(0).Clone() : strAdd(0) = .par(0).Clone()
                    ' Slot 0 ends up holding the divider's slot-9 layer. CalcLij subtracts its
                    ' DeltaRw on path (2,2).
                    strAdd(0) = .strAdd(9).Clone()
                    par(6) = .par(6).Clone() : strAdd(6) = .strAdd(6).Clone()
                    giunto(2) = .giunto(2).Clone()
                End If
                For i As Integer = 1 To 4
                    For j As Integer = 1 To 3
                        ' Lab values come from the divider's Dnfw matrix over the same 1–4 by 1–3
                        ' range.
                        Lnfw(i, j) = .Dnfw(i, j)
                    Next
                Next
                ' This recomputes the source divider, not this object. Here mLij, Indice and ULw
                ' keep their defaults until CalcIndice is called on this instance.
                .CalcIndice()
            End With
        End If


    End Sub
    ''' <summary>
    ''' Indice di valutazione del potere fonoisolante apparrente dei calpestii
    ''' </summary>
    Public Overrides ReadOnly Property DnTw() As Double
        Get
            ' Normalises the index to a 30 m³ reference. A volume of 60 m³ removes 10·log10(2) ≈
            ' 3.0 dB, so an index of 58 gives about 55.0. Without a positive volume the property
            ' returns 0.
            If Vol > 0 Then
                Return Indice - 10 * Math.Log10((Vol / 30))
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Default property over mC. Valid indices are 0–15, and any other index throws.
    ''' </summary>
    Default Public ReadOnly Property C(ByVal Index As Integer) As Double
        Get
            Return mC(Index)
        End Get
    End Property

    ''' <summary>
    ''' The value is only current after CalcIndice has run with a non-zero base mass and area.
    ''' </summary>
    Public ReadOnly Property ULw() As Double
        Get
            Return mULw
        End Get
    End Property

    ''' <summary>
    ''' The indices range over 0–4 and 0–3. The calculation fills only (0,0), (2,1), (2,2) and
    ''' (1..4,3); every other cell stays 0.
    ''' </summary>
    Public ReadOnly Property Lij(ByVal Index As Integer, ByVal Index1 As Integer) As Double
        Get
            Return mLij(Index, Index1)
        End Get
    End Property

    ''' <summary>
    ''' Recomputes the path levels, the energetic index mIndice and the uncertainty. The base
    ''' element is par(0) for floors and par(2) for the generic case. If its surface mass or area is
    ''' zero, nothing is recomputed and mIndice, mC and mULw keep their previous values.
    ''' </summary>
    Public Overrides Sub CalcIndice()
        Dim i As Integer

        ' The flanking cells are cleared first, so a path that ends up with no data reads 0 rather
        ' than a value left over from an earlier run.
        For j As Integer = 1 To 4
            For i = 1 To 3
                mLij(j, i) = 0
            Next
        Next

        With Me.par

            If Me.par(2 * (Me.Tipo \ 10)).MassaSup <> 0 AndAlso Me.par(2 * (Me.Tipo \ 10)).Area <> 0 Then

                ' BKijLab 3 takes the path levels from the lab Lnfw values. BKijLab 0 has CalcKij
                ' compute Kij first. Any other value keeps Kij as loaded from calpGiuntiLab.
                If BKijLab = 3 Then
                    CalcLijLab()
                Else
                    If BKijLab = 0 Then CalcKij()
                    CalcLij()
                End If
                ' The direct path is the floor Lnw minus its upper layer's DeltaLw, then minus the
                ' lower layer's DeltaLw, which is halved when an upper layer already reduces it.
                ' Example: Lnw 78, upper 20, lower 10 gives 78 − 20 − 5 = 53 dB. It is computed in
                ' both cases but summed only for floors.
                mLij(0, 0) = Me.par(0).Acu.Lnw - strAdd(0).Acu.DeltaLw
                If strAdd(0).Acu.DeltaLw = 0 Then
                    mLij(0, 0) -= strAdd(9).Acu.DeltaLw
                Else
                    mLij(0, 0) -= 0.5 * strAdd(9).Acu.DeltaLw
                End If

                'Sommatoria energetica
                If Tipo \ 10 = 1 Then 'caso parete generica
                    ' Generic index: 10·log10 of the energies of the two paths. Paths of 50 and 53
                    ' dB give 10·log10(10^5 + 10^5.3) ≈ 54.8 dB.
                    Dim sum As Double = 0
                    For i = 1 To 2
                        sum += Math.Exp(mLij(2, i) * Math.Log(10) / 10)
                    Next
                    mIndice = 10 * Math.Log10(sum)
                Else
                    ' Floor index: direct path plus four flanks. A 60 dB direct path and four 50
                    ' dB flanks give 10·log10(1.4·10^6) ≈ 61.5 dB. A flank left at 0 still adds
                    ' 10^0 = 1 to the sum.
                    Dim sum As Double = Math.Exp(mLij(0, 0) * Math.Log(10) / 10)

                    For i = 1 To 4
                        sum += Math.Exp(mLij(i, 3) * Math.Log(10) / 10)
                    Next
                    mIndice = 10 * Math.Log10(sum)
                End If
                'calcolo incertezza
                CalcIncertezza()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Converts lab flanking levels to the actual case with Lij = Lnfw − 10·log10(A·S / (l·Av)),
    ''' where A = 4.5 and Av = 10 are fixed. Example: S = 20 m² and a joint 4 m long give 4.5·20/40
    ''' = 2.25, about 3.5 dB, so Lnfw 50 becomes 46.5 dB.
    ''' </summary>
    Private Sub CalcLijLab()
        Dim Av As Double = 10
        Dim A As Double = 4.5
        Dim i As Integer

        If Tipo \ 10 = 1 Then
            ' In the generic case both paths use the area of base element 2 and the length of
            ' joint 2.
            For i = 1 To 2
                mLij(2, i) = Lnfw(2, i) - 10 * Math.Log10((A * Me.par(2).Area) / (Me.giunto(2).Lungh * Av))
            Next
        Else

            For i = 1 To 4
                ' For floors, each path i uses the floor area and the length of joint i, and the
                ' result goes to column 3.
                mLij(i, 3) = Lnfw(i, 3) - 10 * Math.Log10((A * Me.par(0).Area) / (Me.giunto(i).Lungh * Av))
            Next

        End If
    End Sub

    ''' <summary>
    ''' Computes each flanking level from four terms: the base element's Lnw less its layer's
    ''' DeltaLw, half the Rw difference between the base and flanking elements, the junction term
    ''' mKij, and 10·log10(S/l). It then removes the flanking layer's DeltaRw. mKij has to be filled
    ''' beforehand, by CalcKij or by Apri.
    ''' </summary>
    Private Sub CalcLij()
        Dim i As Integer

        With Me
            If Tipo \ 10 = 1 Then
                Dim Lnw As Double

                Lnw = Me.par(2).Acu.Lnw - strAdd(2).Acu.DeltaLw
                If Me.giunto(2).Lungh > 0 Then
                    ' Path (2,1) pairs the base with element 6, and path (2,2) pairs it with
                    ' element 0. Example: Lnw 78, Rw 55 against 50, Kij 10, S = 20 m², l = 5 m
                    ' gives 78 + 2.5 − 10 − 6.0 ≈ 64.5 dB.
                    mLij(2, 1) = Lnw + (Me.par(2).Acu.Rw - Me.par(6).Acu.Rw) / 2 - mKij(2, 1) - 10 * Math.Log10(Me.par(2).Area / Me.giunto(2).Lungh)
                    mLij(2, 2) = Lnw + (Me.par(2).Acu.Rw - Me.par(0).Acu.Rw) / 2 - mKij(2, 2) - 10 * Math.Log10(Me.par(2).Area / Me.giunto(2).Lungh)
                    ' The flanking layer's full DeltaRw is removed only when neither slot 0 nor
                    ' slot 2 has a DeltaLw; otherwise half of it is removed.
                    If strAdd(0).Acu.DeltaLw + strAdd(2).Acu.DeltaLw = 0 Then
                        mLij(2, 1) -= strAdd(6).Acu.DeltaRw
                        mLij(2, 2) -= strAdd(0).Acu.DeltaRw
                    Else
                        mLij(2, 1) -= 0.5 * strAdd(6).Acu.DeltaRw
                        mLij(2, 2) -= 0.5 * strAdd(0).Acu.DeltaRw
                    End If
                Else
                    ' Without a joint length, both generic paths are set to 0 instead of dividing
                    ' the area by a zero length.
                    For i = 1 To 2
                        mLij(2, i) = 0
                    Next
                End If


            Else
                ' For floors, joint i links the floor to element i+4, and the result is written to
                ' mLij(i,3).
                Dim Lnw As Double = Me.par(0).Acu.Lnw - strAdd(0).Acu.DeltaLw
                For i = 1 To 4
                    If Me.giunto(i).Lungh > 0 Then
                        mLij(i, 3) = Lnw + (Me.par(0).Acu.Rw - Me.par(i + 4).Acu.Rw) / 2 - mKij(i, 3) - 10 * Math.Log10(Me.par(0).Area / Me.giunto(i).Lungh)
                        ' Same halving rule as the generic branch, again testing layers 0 and 2
                        ' together.
                        If strAdd(0).Acu.DeltaLw + strAdd(2).Acu.DeltaLw = 0 Then
                            mLij(i, 3) -= strAdd(i + 4).Acu.DeltaRw
                        Else
                            mLij(i, 3) -= 0.5 * strAdd(i + 4).Acu.DeltaRw
                        End If
                    Else
                        mLij(i, 3) = 0
                    End If
                Next

            End If
        End With
    End Sub


    ''' <summary>
    ''' Scrive i risultati ricavati nella griglia pgr
    ''' </summary>
    ''' <param name="grd"></param>
    ''' <param name="index"></param>
    Public Overrides Sub ScriviRiga(ByRef grd As DataGridView, ByVal index As Integer)

        ' Writing the grid row is left entirely to the base class.
        MyBase.ScriviRiga(grd, index)

    End Sub

    ''' <summary>
    ''' Aggiunge il calcolo del calpestio in forma estesa a sec
    ''' </summary>
    ''' <param name="sec"></param>
    Public Overrides Sub ScriviCalc(ByRef sec As Section)

        ' Appends the full calculation to a MigraDoc section in this order: geometry, element
        ' table, joint table, path table, and results with limit checks. It ends with a page
        ' break. It prints Indice, Lij, ULw and DnTw as they currently are, so they reflect the
        ' last CalcIndice.
        With sec
            .AddParagraph(If(Descr, ""), "Heading3")
        End With

        'dati geometrici
        sec.AddParagraph()
        sec.AddParagraph().AddFormattedText("Dati geometrici", TextFormat.Bold)
        ' The geometry table is a clone of a shared template, so each report gets its own table;
        ' LastTable then returns that clone for filling.
        sec.Add(ZenvozoRtfRep.Table2.Clone)
        Dim t As Table = sec.LastTable

        Dim row As Row = t.AddRow()
        row(0).AddParagraph("Area del pavimento [m²]")
        ' The floor area printed is par(0)'s in both cases.
        row(1).AddParagraph(par(0).Area.ToString("0.00"))
        'rappresentazione elemento
        sec.AddParagraph()
        sec.AddParagraph().AddFormattedText("Elementi che compongono la struttura", TextFormat.Bold)

        t = sec.AddTable()
        t.Borders.Width = 1
        t.Rows.VerticalAlignment = VerticalAlignment.Center

        ' Eight columns: number, picture, element description, mass, Lnw, Rw, layer description,
        ' and DeltaLw or DeltaRw.
        t.AddColumn("1cm")
        t.Columns(0).Shading.Color = ZenvozoRtfRep.lightGray
        t.Columns(0).Format.Alignment = ParagraphAlignment.Center

        t.AddColumn("1.5cm").Format.Alignment = ParagraphAlignment.Center
        t.AddColumn("4.5cm").Format.Alignment = ParagraphAlignment.Left
        t.AddColumn("1.5cm").Format.Alignment = ParagraphAlignment.Right
        t.AddColumn("1.5cm").Format.Alignment = ParagraphAlignment.Right
        t.AddColumn("1.5cm").Format.Alignment = ParagraphAlignment.Right
        t.AddColumn("3.5cm").Format.Alignment = ParagraphAlignment.Left
        t.AddColumn("2cm").Format.Alignment = ParagraphAlignment.Right


        row = t.AddRow
        row.Shading.Color = ZenvozoRtfRep.lightGray
        row.Format.Alignment = ParagraphAlignment.Center
        row(2).AddParagraph("Struttura di base")
        Dim para As Paragraph = row(3).AddParagraph("m")
        ' Text in the "ped" style is the subscript of each symbol, and "sym" renders D as the
        ' Greek delta.
        para.AddFormattedText("s", "ped")
        para.AddText(vbCrLf & "[kg/m²]")
        para = row(4).AddParagraph("L")
        para.AddFormattedText("n,eq,0,w", "ped")
        para.AddText(vbCrLf & "[dB]")
        para = row(5).AddParagraph("R")
        para.AddFormattedText("w", "ped")
        para.AddText(vbCrLf & "[dB]")

        row(6).AddParagraph("Strato addizionale")
        para = row(7).AddParagraph()
        para.AddFormattedText("D", "sym")
        para.AddText("L")
        para.AddFormattedText("w", "ped")
        para.AddText(" / ")
        para.AddFormattedText("D", "sym")
        para.AddText("R")
        para.AddFormattedText("w", "ped")
        para.AddText(vbCrLf & "[dB]")

        ' The generic rows take base element 2, then side elements 0 and 6. Their labels S, 1 and
        ' 2 come from replacing 0 in the loop counter, and the same label picks the picture file.
        Dim sStrato() As Integer = {2, 0, 6}
        Dim sFileImg As String

        If Tipo \ 10 = 1 Then 'in questo caso la parete è un calpestio generico

            For l As Integer = 0 To 2
                row = t.AddRow()
                row(0).AddParagraph(l.ToString.Replace("0", "S"))

                sFileImg = My.Application.Info.DirectoryPath & "\IMG\pareti\par" & l.ToString.Replace("0", "S") & "d(1).png"
                ZenvozoRtfRep.AddImageToParagraph(Image.FromFile(PercorsoImg(sFileImg)), row(1).AddParagraph(), 1.0, ParagraphAlignment.Center)

                'corpo della tabella
                row(2).AddParagraph(If(CType(par(sStrato(l)), ClsInvolucro).Descr, ""))
                row(3).AddParagraph(par(sStrato(l)).MassaSup.ToString("0.0"))
                row(5).AddParagraph(par(sStrato(l)).Acu.Rw.ToString("0.0"))

                'strati addizionali
                row(6).AddParagraph(CType(strAdd(sStrato(l)), ClsInvolucro).Descr)

                ' Only the base row shows an Lnw and a DeltaLw; the side rows show their layer's
                ' DeltaRw.
                If l = 0 Then
                    row(4).AddParagraph(par(sStrato(l)).Acu.Lnw.ToString("0.0"))
                    row(7).AddParagraph(strAdd(sStrato(l)).Acu.DeltaLw.ToString("0.0"))
                Else
                    row(7).AddParagraph(strAdd(sStrato(l)).Acu.DeltaRw.ToString("0.0"))
                End If
            Next
        Else
            'aggiungo solaio sopra
            row = t.AddRow
            ' The floor row spans two rows, so the upper and lower layers each get their own line
            ' in columns 6 and 7.
            row(0).MergeDown = 1
            row(0).AddParagraph("S")
            row(1).MergeDown = 1
            'comando per inserire l'elemento immagine nella cella creata
            sFileImg = My.Application.Info.DirectoryPath & "\IMG\pareti\parSg.png"
            ZenvozoRtfRep.AddImageToParagraph(Image.FromFile(PercorsoImg(sFileImg)), row(1).AddParagraph(), 1.0, ParagraphAlignment.Center)

            'corpo della tabella
            row(2).MergeDown = 1 : row(2).AddParagraph(If(CType(par(0), ClsInvolucro).Descr, ""))
            row(3).MergeDown = 1 : row(3).AddParagraph(par(0).MassaSup.ToString("0.0"))
            row(4).MergeDown = 1 : row(4).AddParagraph(par(0).Acu.Lnw.ToString("0.0"))
            row(5).MergeDown = 1 : row(5).AddParagraph(par(0).Acu.Rw.ToString("0.0"))

            'strati addizionali
            row(6).AddParagraph("Lato superiore: " & CType(strAdd(0), ClsInvolucro).Descr)

            row(7).AddParagraph(strAdd(0).Acu.DeltaLw.ToString("0.0"))

            row = t.AddRow
            row(6).AddParagraph("Lato inferiore: " & CType(strAdd(9), ClsInvolucro).Descr)
            row(7).AddParagraph(strAdd(9).Acu.DeltaLw.ToString("0.0"))


            ' Elements 1–8 follow. Lnw and Rw appear only when positive, and layer values only
            ' when non-zero. A layer with both DeltaLw and DeltaRw prints two paragraphs in the
            ' same cell.
            For i As Integer = 1 To 8
                row = t.AddRow()
                row(0).AddParagraph(i.ToString)

                sFileImg = My.Application.Info.DirectoryPath & "\IMG\pareti\par" & i & "g.png"
                ZenvozoRtfRep.AddImageToParagraph(Image.FromFile(PercorsoImg(sFileImg)), row(1).AddParagraph(), 1.0, ParagraphAlignment.Center)

                'corpo della tabella
                row(2).AddParagraph(If(CType(par(i), ClsInvolucro).Descr, ""))
                row(3).AddParagraph(par(i).MassaSup.ToString("0.0"))
                If par(i).Acu.Lnw > 0 Then row(4).AddParagraph(par(i).Acu.Lnw.ToString("0.0"))
                If par(i).Acu.Rw > 0 Then row(5).AddParagraph(par(i).Acu.Rw.ToString("0.0"))
                If CType(strAdd(i), ClsInvolucro).Descr <> "" Then
                    'strati addizionali
                    row(6).AddParagraph(CType(strAdd(i), ClsInvolucro).Descr)
                    If strAdd(i).Acu.DeltaLw <> 0 Then row(7).AddParagraph(strAdd(i).Acu.DeltaLw.ToString("0.0"))
                    If strAdd(i).Acu.DeltaRw <> 0 Then row(7).AddParagraph(strAdd(i).Acu.DeltaRw.ToString("0.0"))
                End If
            Next
        End If
        'Giunti
        sec.AddPageBreak()
        sec.AddParagraph().AddFormattedText("Giunti", TextFormat.Bold)

        t = sec.AddTable()
        t.Borders.Width = 1
        t.Rows.VerticalAlignment = VerticalAlignment.Center

        ' Seven columns: number, side picture, joint picture, description, length, s' and load.
        t.AddColumn("1cm")
        t.Columns(0).Shading.Color = ZenvozoRtfRep.lightGray
        t.Columns(0).Format.Alignment = ParagraphAlignment.Center

        t.AddColumn("1.5cm").Format.Alignment = ParagraphAlignment.Center
        t.AddColumn("1.5cm").Format.Alignment = ParagraphAlignment.Center
        t.AddColumn("7cm").Format.Alignment = ParagraphAlignment.Left


        t.AddColumn("2cm").Format.Alignment = ParagraphAlignment.Right
        t.AddColumn("2cm").Format.Alignment = ParagraphAlignment.Right
        t.AddColumn("2cm").Format.Alignment = ParagraphAlignment.Right


        row = t.AddRow

        row.Shading.Color = ZenvozoRtfRep.lightGray
        row.Format.Alignment = ParagraphAlignment.Center

        row(1).AddParagraph("Lato")


        row(3).AddParagraph("Tipo di collegamento")
        row(4).AddParagraph("L" & vbCrLf & "[m]")
        row(5).AddParagraph("s'" & vbCrLf & "[MN/m³]")
        row(6).AddParagraph("n" & vbCrLf & "[kN/m²]")

        If Tipo \ 10 = 1 Then 'caso parete generica
            row = t.AddRow
            row(0).AddParagraph("2")
            sFileImg = My.Application.Info.DirectoryPath & "\IMG\lati\lato2d.png"
            ZenvozoRtfRep.AddImageToParagraph(Image.FromFile(PercorsoImg(sFileImg)), row(1).AddParagraph(), 1.0, ParagraphAlignment.Center)
            'comando per inserire l'elemento immagine nella cella creata

            Try
                ' Type 100 marks a catalogue joint. Its picture path comes from the giunti table
                ' of the user database, matched on the joint description, and the last row read
                ' sets the path. Any exception in this lookup sets the path to Nothing, which
                ' selects the embedded error image below.
                If giunto(2).Tipo = 100 Then
                    Dim mycn As SQLite.SQLiteConnection = ZenvozoIO.connUte
                    Using mycmd = New SQLite.SQLiteCommand("SELECT ID,azienda FROM giunti WHERE testo=@testo", mycn)
                    mycmd.Parameters.AddWithValue("@testo", If(giunto(2).Descr, ""))
                    Using DR As SQLite.SQLiteDataReader = mycmd.ExecuteReader

                    Dim ID As Integer
                    Dim sAzienda As String

                    Do While DR.Read
                        ID = CInt(DR("ID"))
                        sAzienda = DR("azienda").ToString
                        sFileImg = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Software ZENVOZO\ECHO\GIUNTI\" & sAzienda & "\" & ID.ToString & ".jpg"
                    Loop
                    DR.Close()
                    End Using
                    End Using
                Else
                    sFileImg = My.Application.Info.DirectoryPath & "\IMG\giunti\giunto_tipo_" & giunto(2).Tipo & ".png"
                End If
            Catch
                sFileImg = Nothing
            End Try
            ' The picture is drawn at scale 1.4, larger than the side pictures.
            ZenvozoRtfRep.AddImageToParagraph(If(sFileImg Is Nothing, CType(My.Resources.ResourceManager.GetObject("Image_error"), Image), Image.FromFile(PercorsoImg(sFileImg))), row(2).AddParagraph(), 1.4, ParagraphAlignment.Center)

            row(3).AddParagraph(If(giunto(2).Descr, ""))
            row(4).AddParagraph(giunto(2).Lungh.ToString("0.0"))

            ' The stiffness and load columns are filled only for joint types 5 to 12; every other
            ' type prints a dash.
            If giunto(2).Tipo > 4 And giunto(2).Tipo < 13 Then
                row(5).AddParagraph(giunto(2).S1.ToString)
                row(6).AddParagraph(giunto(2).Carico.ToString)
            Else
                row(5).AddParagraph("-")
                row(6).AddParagraph("-")
            End If
        Else
            ' For floors, joints 1–4 are labelled S-5 to S-8 after the element each one connects
            ' to.
            For k As Integer = 1 To 4
                row = t.AddRow
                row(0).AddParagraph("S-" & (k + 4).ToString)
                sFileImg = My.Application.Info.DirectoryPath & "\IMG\lati\lato" & k & "g.png"
                ZenvozoRtfRep.AddImageToParagraph(Image.FromFile(PercorsoImg(sFileImg)), row(1).AddParagraph(), 1.0, ParagraphAlignment.Center)

                Try
                    ' Same catalogue lookup and error fallback as in the generic branch, done per
                    ' joint.
                    If giunto(k).Tipo = 100 Then
                        Dim mycn As SQLite.SQLiteConnection = ZenvozoIO.connUte
                        Using mycmd = New SQLite.SQLiteCommand("SELECT ID,azienda FROM giunti WHERE testo=@testo", mycn)
                        mycmd.Parameters.AddWithValue("@testo", If(giunto(k).Descr, ""))
                        Using DR As SQLite.SQLiteDataReader = mycmd.ExecuteReader

                        Dim ID As Integer
                        Dim sAzienda As String

                        Do While DR.Read
                            ID = CInt(DR("ID"))
                            sAzienda = DR("azienda").ToString
                            sFileImg = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Software ZENVOZO\ECHO\GIUNTI\" & sAzienda & "\" & ID.ToString & ".jpg"
                        Loop
                        DR.Close()
                        End Using
                        End Using
                    Else
                        sFileImg = My.Application.Info.DirectoryPath & "\IMG\giunti\giunto_tipo_" & giunto(k).Tipo & ".png"
                    End If
                Catch
                    sFileImg = Nothing
                End Try
                'comando per inserire l'elemento immagine nella cella creata
                ZenvozoRtfRep.AddImageToParagraph(If(sFileImg Is Nothing, CType(My.Resources.ResourceManager.GetObject("Image_error"), Image), Image.FromFile(PercorsoImg(sFileImg))), row(2).AddParagraph(), 1.4, ParagraphAlignment.Center)

                row(3).AddParagraph(If(giunto(k).Descr, ""))
                row(4).AddParagraph(giunto(k).Lungh.ToString("0.0"))
                ' Same type 5–12 rule for s' and load.
                If giunto(k).Tipo > 4 And giunto(k).Tipo < 13 Then
                    row(5).AddParagraph(giunto(k).S1.ToString)
                    row(6).AddParagraph(giunto(k).Carico.ToString)
                Else
                    row(5).AddParagraph("-")
                    row(6).AddParagraph("-")
                End If
            Next
        End If

        'percorsi
        sec.AddParagraph()
        With sec.AddParagraph()
            .AddText("L")
            .AddFormattedText("ij", "ped")
            .AddText(" - Rumore da calpestio per trasmissione laterale relativo al percorso i-j")
            .Format.Font.Bold = True
        End With

        t = sec.AddTable()
        t.Borders.Width = 1
        t.Rows.VerticalAlignment = VerticalAlignment.Center

        t.AddColumn("2cm")
        t.Columns(0).Shading.Color = ZenvozoRtfRep.lightGray
        t.Columns(0).Format.Alignment = ParagraphAlignment.Center

        t.AddColumn("1.5cm").Format.Alignment = ParagraphAlignment.Center
        t.AddColumn("12cm").Format.Alignment = ParagraphAlignment.Left


        t.AddColumn("1.5cm").Format.Alignment = ParagraphAlignment.Right

        row = t.AddRow
        row.Format.Alignment = ParagraphAlignment.Center
        row.Shading.Color = ZenvozoRtfRep.lightGray

        row(0).AddParagraph("Percorso")


        row(2).AddParagraph("Tipo di collegamento")
        para = row(3).AddParagraph("L")
        para.AddFormattedText("ij", "ped")
        para.AddText(vbCrLf & "[dB]")

        If Tipo \ 10 = 1 Then 'caso parete generica
            For i As Integer = 1 To 2
                row = t.AddRow()
                row(0).AddParagraph("S-" & i.ToString)
                sFileImg = My.Application.Info.DirectoryPath & "\IMG\percorsi\percS-" & i.ToString & "d.png"
                ZenvozoRtfRep.AddImageToParagraph(Image.FromFile(PercorsoImg(sFileImg)), row(1).AddParagraph(), 1.0, ParagraphAlignment.Center)
                'comando per inserire l'elemento immagine nella cella creata
                row(2).AddParagraph(If(giunto(2).Descr, ""))
                ' The column index is 3 − i, so row S-1 prints mLij(2,2) and row S-2 prints
                ' mLij(2,1).
                row(3).AddParagraph(Lij(2, 3 - i).ToString("0.00"))
            Next

        Else

            row = t.AddRow
            row(0).AddParagraph("S")
            sFileImg = My.Application.Info.DirectoryPath & "\IMG\percorsi\percSg.png"
            ZenvozoRtfRep.AddImageToParagraph(Image.FromFile(PercorsoImg(sFileImg)), row(1).AddParagraph(), 1.0, ParagraphAlignment.Center)
            'comando per inserire l'elemento immagine nella cella creata


            row(2).AddParagraph("Trasmissione diretta")
            ' The direct path row shows mLij(0,0), the value CalcIndice computes from the floor
            ' and its two layers.
            row(3).AddParagraph(Lij(0, 0).ToString("0.00"))


            For j As Integer = 1 To 4
                row = t.AddRow
                row(0).AddParagraph("S-" & (j + 4).ToString)
                sFileImg = My.Application.Info.DirectoryPath & "\IMG\percorsi\percS-" & (j + 4) & "g.png"

                ZenvozoRtfRep.AddImageToParagraph(Image.FromFile(PercorsoImg(sFileImg)), row(1).AddParagraph(), 1.0, ParagraphAlignment.Center)
                row(2).AddParagraph(If(giunto(j).Descr, ""))
                ' Each flanking row reads column 3 of its joint's row, as filled by CalcLij or
                ' CalcLijLab.
                row(3).AddParagraph(Lij(j, 3).ToString("0.00"))

            Next
        End If

        'risultati
        sec.AddParagraph()
        sec.AddParagraph().AddFormattedText("Risultati", "Heading4")

        t = sec.AddTable()
        t.Borders.Width = 1
        t.Rows.VerticalAlignment = VerticalAlignment.Center

        t.AddColumn("8.5cm").Shading.Color = ZenvozoRtfRep.lightGray
        t.AddColumn("8.5cm").Format.Alignment = ParagraphAlignment.Center

        row = t.AddRow
        row(0).AddParagraph("Incertezza [dB]")
        ' The uncertainty is the mULw left by the last CalcIndice.
        row(1).AddParagraph(ULw.ToString("0.00"))

        row = t.AddRow
        para = row(0).AddParagraph("L'")
        para.AddFormattedText("n,w", "ped")
        para.AddText(" [dB]")
        row(1).AddParagraph(Indice.ToString("0.0"))

        row = t.AddRow
        row(0).AddParagraph("Volume del locale ricevente [m³]")
        ' The volume is printed unformatted, while DnTw below depends on it and shows 0 when it is
        ' not positive.
        row(1).AddParagraph(Vol.ToString)

        row = t.AddRow
        para = row(0).AddParagraph("L")
        para.AddFormattedText("nT,w", "ped")
        para.AddText(" [dB]")
        row(1).AddParagraph(DnTw.ToString("0.0"))

        ' An empty row with no borders and no shading separates the results from the limit checks.
        row = t.AddRow
        row.Borders.Width = 0
        row.Shading.Color = Colors.Transparent

        row = t.AddRow
        row(0).AddParagraph("Destinazione d'uso")
        row(1).AddParagraph(modEcho.SdestUsoDescr(DestUso))

        ' Each enabled check prints its limit and a pass/fail cell. The check passes when the
        ' level is at or below the limit. SetComparisonResult turns the 1/0 outcome into text
        ' (Item1), a colour (Item2) and a font whose name is reused (Item3).
        If bDPCM Then

            'limite DPCM 5/12/97
            row = t.AddRow
            para = row(0).AddParagraph("L'")
            para.AddFormattedText("n,w", "ped")
            para.AddText(" massimo DPCM 5/12/97 [dB]")
            ' The DPCM limit is read from column 0 of the destination's row.
            row(1).AddParagraph(Me.Item(DestUso, 0).ToString("0.0"))

            'verifica limite DPCM 5/12/97
            row = t.AddRow

            row(0).AddParagraph("Verifica limite DPCM 5/12/97")

            With ZenvozoRif.SetComparisonResult(Convert.ToByte((Me.Indice <= Me.Item(DestUso, 0))))
                Dim prg As Paragraph = row(1).AddParagraph()
                Dim fnt As New MigraDoc.DocumentObjectModel.Font(.Item3.OriginalFontName)
                fnt.Color = MigraDoc.DocumentObjectModel.Color.FromRgb(.Item2.R, .Item2.G, .Item2.B)
                prg.AddFormattedText(.Item1, fnt)
            End With

        End If
        If bCAM Then

            'limite CAM 2025
            row = t.AddRow
            para = row(0).AddParagraph("L'")
            para.AddFormattedText("n,w", "ped")
            para.AddText(" massimo CAM 2025 [dB]")
            ' The CAM limit column is bTipoAmb, so the environment type chooses between columns 1
            ' and 2.
            row(1).AddParagraph(Me.Item(DestUso, bTipoAmb).ToString("0.0"))

            'verifica limite CAM 2025
            row = t.AddRow

            row(0).AddParagraph("Verifica limite CAM 2025")

            With ZenvozoRif.SetComparisonResult(Convert.ToByte((Me.Indice <= Me.Item(DestUso, bTipoAmb))))
                Dim prg As Paragraph = row(1).AddParagraph()
                Dim fnt As New MigraDoc.DocumentObjectModel.Font(.Item3.OriginalFontName)
                fnt.Color = MigraDoc.DocumentObjectModel.Color.FromRgb(.Item2.R, .Item2.G, .Item2.B)
                prg.AddFormattedText(.Item1, fnt)
            End With

        End If
        If bUte Then
            'limite utente 
            row = t.AddRow
            para = row(0).AddParagraph("L'")
            para.AddFormattedText("n,w", "ped")
            para.AddText(" massimo utente [dB]")
            ' User limits sit in columns 3 and 4; Apri loads them and Salva stores them.
            row(1).AddParagraph(Me.Item(DestUso, 3).ToString("0.0"))

            row = t.AddRow
            para = row(0).AddParagraph("Verifica limite L'")
            para.AddFormattedText("n,w", "ped")
            para.AddText(" utente [dB]")

            With ZenvozoRif.SetComparisonResult(Convert.ToByte((Me.Indice <= Me.Item(DestUso, 3))))
                Dim prg As Paragraph = row(1).AddParagraph()
                Dim fnt As New MigraDoc.DocumentObjectModel.Font(.Item3.OriginalFontName)
                fnt.Color = MigraDoc.DocumentObjectModel.Color.FromRgb(.Item2.R, .Item2.G, .Item2.B)
                prg.AddFormattedText(.Item1, fnt)
            End With
            'limite utente L'nT,w

            row = t.AddRow
            para = row(0).AddParagraph("L'")
            para.AddFormattedText("nT,w", "ped")
            para.AddText(" massimo utente [dB]")
            row(1).AddParagraph(Me.Item(DestUso, 4).ToString("0.0"))

            row = t.AddRow
            para = row(0).AddParagraph("Verifica limite L'")
            para.AddFormattedText("nT,w", "ped")
            para.AddText(" utente [dB]")

            ' The user LnT,w check compares DnTw, not Indice, against column 4.
            With ZenvozoRif.SetComparisonResult(Convert.ToByte((Me.DnTw <= Me.Item(DestUso, 4))))
                Dim prg As Paragraph = row(1).AddParagraph()
                Dim fnt As New MigraDoc.DocumentObjectModel.Font(.Item3.OriginalFontName)
                fnt.Color = MigraDoc.DocumentObjectModel.Color.FromRgb(.Item2.R, .Item2.G, .Item2.B)
                prg.AddFormattedText(.Item1, fnt)
            End With

        End If
        'aggiungo pagebreck per ulteriori calpestii
        sec.AddParagraph()
        ' The page break makes the next case in the report start on a new page.
        sec.AddPageBreak()
    End Sub

    ''' <summary>
    ''' Apre un record di calpestii dalla tabella calpestio del database ZENVOZO
    ''' </summary>
    ''' <param name="cnn"></param>
    ''' <param name="ID"></param>
    Public Overrides Sub Apri(cnn As OleDb.OleDbConnection, ID As Integer)
        ' Loads a case by ID from the OleDb project database. The header comes from rap joined
        ' with calpestio; if that query fails, the calpestio row is read on its own. Elements,
        ' layers, joints and lab values are then loaded, each in its own Try, so a missing table
        ' leaves the defaults. CalcIndice closes the load.
        Dim cmd As New OleDb.OleDbCommand("SELECT rap.*, calpestio.* FROM rap INNER JOIN calpestio " &
                                          $"ON rap.ID=calpestio.ID AND rap.tipo=calpestio.tipo WHERE rap.ID={ID} " &
                                          "ORDER BY calpestio.tipo, calpestio.ID", cnn)
        Dim DR As OleDb.OleDbDataReader

        Try
            DR = cmd.ExecuteReader
        Catch ex As Exception
            'modalità di accesso compatibili con versioni precedenti del programma
            'apro le tabelle normalmente
            cmd.CommandText = $"SELECT * FROM calpestio WHERE ID={ID}"
            DR = cmd.ExecuteReader
        End Try
        'calpestio
        DR.Read()
        ' The IDataReader overload checks which columns exist, so it accepts the result of either
        ' query.
        Me.Apri(DR)
        DR.Close()
        'parete
        Try
            ' Each row recreates the element in slot IDpar through the factory, has it load its
            ' own materials, and then sets its area.
            cmd.CommandText = $"SELECT * FROM calpElem WHERE ID={ID} ORDER BY IDpar"
            DR = cmd.ExecuteReader
            'Apro ogni elemento dalle tabelle collegate
            Do While DR.Read
                Dim cat As String = DR.Item("cat").ToString

                Dim descr As String = DR.Item("descr").ToString
                'passo ora ad assegnare all'elemento di questo tipo il corretto dR
                Dim i As Integer = CInt(DR.Item("IDpar"))
                'Creo prima la parete, in modo da poter passare, senza bisogno di fare il cast, un tipo riconosciuto da crea parete

                par(i) = modEcho.CreaParete(cat, descr)
                par(i).Apri(cnn, "calpElem", "calpElemMat", ID, i, "")
                'area   
                par(i).Area = CDbl(DR.Item("area"))
            Loop
            DR.Close()
        Catch exp As Exception
            ' modo compatibile con le precedenti versioni del programma
            'ricarico i solo parametri principali
            DR.Close()
            cmd.CommandText = $"SELECT * FROM calpestio WHERE ID={ID}"
            DR = cmd.ExecuteReader
            DR.Read()

            CType(par(0), ClsInvolucro).Descr = DR("descrsol").ToString
            par(0).MassaSup = CDbl(DR("massasol"))
            par(0).Acu.Lnw = CDbl(DR("Lnw"))

            CType(strAdd(0), ClsInvolucro).Descr = DR("descrmass").ToString
            strAdd(0).MassaSup = CDbl(DR("massamass"))
            strAdd(0).Acu.DeltaLw = CDbl(DR("deltaLnw"))
            DR.Close()
        End Try

        'aggiungo rivestimenti aggiuntivi
        Try
            ' Layer rows follow the same pattern as elements, without an area. Errors are ignored,
            ' and slots that are not read keep their empty layers.
            cmd.CommandText = $"SELECT * FROM calpAdd WHERE ID={ID} ORDER BY IDpar"
            DR = cmd.ExecuteReader

            'Apro ogni elemento dalle tabelle collegate
            Do While DR.Read
                Dim cat As String = DR.Item("cat").ToString

                Dim descr As String = DR.Item("descr").ToString
                'passo ora ad assegnare all'elemento di questo tipo il corretto dR
                Dim i As Integer = CInt(DR.Item("IDpar"))
                'Creo prima la parete, in modo da poter passare, senza bisogno di fare il cast, un tipo riconosciuto da crea parete
                strAdd(i) = modEcho.CreaParete(cat, descr)
                'e posso infine aprire la tabella relativa
                strAdd(i).Apri(cnn, "calpAdd", "calpAddMat", ID, i, "")

            Loop
            DR.Close()
        Catch
        End Try

        Try
            'Apro i giunti 
            cmd.CommandText = $"SELECT * FROM calpGiunti WHERE ID={ID} ORDER BY nr"
            DR = cmd.ExecuteReader
            Do While DR.Read
                ' Each row fills the joint whose number is nr, and that joint reads its own
                ' columns from the reader.
                giunto(CInt(DR.Item("nr"))).Apri(DR)
            Loop
            DR.Close()
        Catch
        End Try

        'Apro kij
        'calpGiuntiLab
        Try
            ' The same Lnfw column holds lab levels when BKijLab is 3 and Kij values for the other
            ' non-zero modes, which mirrors SalvaLnfw.
            If BKijLab > 0 Then
                cmd.CommandText = $"SELECT * FROM calpGiuntiLab WHERE ID={ID}"
                DR = cmd.ExecuteReader
                Do While DR.Read
                    If BKijLab = 3 Then
                        Lnfw(CInt(DR.Item("nrI")), CInt(DR.Item("nrJ"))) = CDbl(DR.Item("Lnfw"))
                    Else
                        Me.Kij(CInt(DR.Item("nrI")), CInt(DR.Item("nrJ"))) = CDbl(DR.Item("Lnfw"))
                    End If
                Loop
                DR.Close()
            End If
        Catch
        End Try
        ' Recomputes so that Indice, Lij and ULw match the loaded inputs.
        CalcIndice()
    End Sub
    ''' <summary>
    ''' Apre un record di calpestii dal database Pareti.db3
    ''' </summary>
    ''' <param name="cnn"></param>
    ''' <param name="ID"></param>
    Public Overrides Sub Apri(cnn As SQLite.SQLiteConnection, ID As Integer)
        ' Same sequence for the SQLite archive, which has no rap table. Its fallbacks rerun the
        ' element and layer queries, ordered and indexed by nr instead of IDpar; unlike the main
        ' pass, the layer fallback also reads an area.
        Dim i As Integer

        Dim cmd As New SQLite.SQLiteCommand($"SELECT * FROM calpestio WHERE ID={ID}", cnn)
        Dim DR As SQLite.SQLiteDataReader = cmd.ExecuteReader

        'calpestio
        DR.Read()
        'Apro la parte normale del database
        Me.Apri(DR)
        DR.Close()

        Try
            cmd.CommandText = $"SELECT * FROM calpElem WHERE ID={ID} ORDER BY IDpar"
            DR = cmd.ExecuteReader
            'Apro ogni elemento dalle tabelle collegate
            Do While DR.Read
                Dim cat As String = DR.Item("cat").ToString

                Dim descr As String = DR.Item("descr").ToString
                'passo ora ad assegnare all'elemento di questo tipo il corretto dR
                i = CInt(DR.Item("IDpar"))
                'Creo prima la parete, in modo da poter passare, senza bisogno di fare il cast, un tipo riconosciuto da crea parete
                par(i) = modEcho.CreaParete(cat, descr)
                'e posso infine aprire la tabella relativa
                par(i).Apri(cnn, "calpElem", "calpElemMat", ID, i, "")
                'area
                par(i).Area = CDbl(DR.Item("area"))
            Loop
            DR.Close()
        Catch

            ' The failed reader is closed before the command is reused for the fallback query.
            DR.Close()
            'modalità compatibile con le precedenti versioni
            cmd.CommandText = $"SELECT * FROM calpElem WHERE ID={ID} ORDER BY nr"
            DR = cmd.ExecuteReader
            'Apro ogni elemento dalle tabelle collegate
            Do While DR.Read
                Dim cat As String = DR.Item("cat").ToString

                Dim descr As String = DR.Item("descr").ToString
                'passo ora ad assegnare all'elemento di questo tipo il corretto dR
                i = CInt(DR.Item("nr"))
                'Creo prima la parete, in modo da poter passare, senza bisogno di fare il cast, un tipo riconosciuto da crea parete
                par(i) = modEcho.CreaParete(cat, descr)
                'e posso infine aprire la tabella relativa
                par(i).Apri(cnn, "calpElem", "calpElemMat", ID, i, "")
                'area
                par(i).Area = CDbl(DR.Item("area"))
            Loop
            DR.Close()
        End Try


        'aggiungo rivestimenti aggiuntivi
        Try
            cmd.CommandText = $"SELECT * FROM calpAdd WHERE ID={ID} ORDER BY IDpar"
            DR = cmd.ExecuteReader

            'Apro ogni elemento dalle tabelle collegate
            Do While DR.Read
                Dim cat As String = DR.Item("cat").ToString

                Dim descr As String = DR.Item("descr").ToString
                'passo ora ad assegnare all'elemento di questo tipo il corretto dR
                i = CInt(DR.Item("IDpar"))
                'Creo prima la parete, in modo da poter passare, senza bisogno di fare il cast, un tipo riconosciuto da crea parete
                strAdd(i) = modEcho.CreaParete(cat, descr)
                'e posso infine aprire la tabella relativa
                strAdd(i).Apri(cnn, "calpAdd", "calpAddMat", ID, i, "")

            Loop
            DR.Close()
        Catch
            DR.Close()
            'modo compatibile
            cmd.CommandText = $"SELECT * FROM calpAdd WHERE ID={ID} ORDER BY nr"
            DR = cmd.ExecuteReader

            'Apro ogni elemento dalle tabelle collegate
            Do While DR.Read
                Dim cat As String = DR.Item("cat").ToString

                Dim descr As String = DR.Item("descr").ToString
                'passo ora ad assegnare all'elemento di questo tipo il corretto dR
                i = CInt(DR.Item("nr"))
                'Creo prima la parete, in modo da poter passare, senza bisogno di fare il cast, un tipo riconosciuto da crea parete
                strAdd(i) = modEcho.CreaParete(cat, descr)
                'e posso infine aprire la tabella relativa
                strAdd(i).Apri(cnn, "calpAdd", "calpAddMat", ID, i, "")
                'area
                strAdd(i).Area = CDbl(DR.Item("area"))
            Loop
            DR.Close()
        End Try

        Try
            'Apro i giunti 
            cmd.CommandText = $"SELECT * FROM calpGiunti WHERE ID={ID} ORDER BY nr"
            DR = cmd.ExecuteReader
            Do While DR.Read
                ' Joint errors are swallowed, as in the OleDb loader.
                giunto(CInt(DR.Item("nr"))).Apri(DR)
            Loop
            DR.Close()
        Catch
        End Try

        Try
            'Apro kij
            'calpGiuntiLab
            If BKijLab > 0 Then
                cmd.CommandText = $"SELECT * FROM calpGiuntiLab WHERE ID={ID}"
                DR = cmd.ExecuteReader
                Do While DR.Read
                    If BKijLab = 3 Then
                        Lnfw(CInt(DR.Item("nrI")), CInt(DR.Item("nrJ"))) = CDbl(DR.Item("Lnfw"))
                    Else
                        Me.Kij(CInt(DR.Item("nrI")), CInt(DR.Item("nrJ"))) = CDbl(DR.Item("Lnfw"))
                    End If
                Loop
                DR.Close()
            End If
        Catch
        End Try

        ' Recomputes after loading, as the OleDb overload does.
        CalcIndice()
    End Sub

    ''' <summary>
    ''' Reads the header fields shared by both databases, checking which columns exist so that older
    ''' schemas still load.
    ''' </summary>
    Public Overrides Sub Apri(DR As IDataReader)

        Dim gc As IDataReader = DR

        ' A case-insensitive set of the reader's column names. The join query exposes the type as
        ' "rap.tipo".
        Dim lfld = Enumerable.Range(0, gc.FieldCount).Select(AddressOf gc.GetName).ToHashSet(StringComparer.OrdinalIgnoreCase)
        If lfld.Contains("rap.tipo") Then
            Tipo = DR("rap.tipo")
        Else
            'compatibilità con le versioni precedenti
            Tipo = DR("tipo")
            ' Old type codes 7 and 17 are mapped to 3 and 13.
            Select Case Tipo
                Case 7
                    Tipo = 3
                Case 17
                    Tipo = 13
            End Select
        End If
        Descr = DR("descr").ToString
        If lfld.Contains("vol") Then Vol = CDbl(DR("vol"))

        ' Without both columns, only DestUso is taken from the current project, and Mui keeps its
        ' current value.
        If lfld.Contains("Mui") AndAlso lfld.Contains("destUso") Then
            Mui = DR("Mui")
            DestUso = DR("destUso")
        Else
            'estendo i campi al Mui ed alla destinazione d'uso
            DestUso = modEcho.Prog.DestUso
        End If
        ' A missing bLijLab means mode 0, so Kij is computed by CalcKij.
        BKijLab = CByte(If(lfld.Contains("bLijLab"), DR("bLijLab"), 0))
        If lfld.Contains("bDPCM") Then
            bDPCM = Convert.ToBoolean(DR("bDPCM"))
            bCAM = Convert.ToBoolean(DR("bCAM"))
            bUte = Convert.ToBoolean(DR("bUte"))
            bTipoAmb = Convert.ToByte(DR("bTipoAmb"))
            ' User limits go into columns 3 and 4 of the current destination's row, where Salva
            ' reads them back.
            Me.Item(DestUso, 3) = CDbl(DR("indiceUte"))
            Me.Item(DestUso, 4) = CDbl(DR("DnTwUte"))
        Else
            bDPCM = True
            ' Defaults for old records: the DPCM check is on, and the CAM column is 1 for type
            ' codes ending in 3, otherwise 2.
            bTipoAmb = If(Tipo Mod 10 = 3, 1, 2)
        End If
    End Sub

    ''' <summary>
    ''' The transaction covers only the rap and calpestio header rows and is committed before the
    ''' elements, layers and joints are saved, each through its own Salva with the calp table names.
    ''' </summary>
    Public Overrides Sub Salva(cnn As OleDb.OleDbConnection, ID As Integer)
        Dim DT As OleDb.OleDbTransaction = cnn.BeginTransaction()
        Dim cmd As New OleDb.OleDbCommand With {
            .Connection = cnn,
            .Transaction = DT
        }
        cmd.CommandText =
            "INSERT INTO rap (ID, tipo, destUso, bDPCM, bCAM, bUte, bTipoAmb, Mui, indiceUte, DnTwUte) VALUES " &
            "(@ID, @tipo, @destUso, @bDPCM, @bCAM, @bUte, @bTipoAmb, @Mui, @indiceUte, @DnTwUte)"
        With cmd.Parameters
            .AddWithValue("@ID", ID)
            .AddWithValue("@tipo", Tipo)
            .AddWithValue("@destUso", DestUso)
            .AddWithValue("@bDPCM", bDPCM)
            .AddWithValue("@bCAM", bCAM)
            .AddWithValue("@bUte", bUte)
            .AddWithValue("@bTipoAmb", bTipoAmb)
            .AddWithValue("@Mui", Mui)
            .AddWithValue("@indiceUte", Me.Item(DestUso, 3))
            .AddWithValue("@DnTwUte", Me.Item(DestUso, 4))
        End With
        cmd.ExecuteNonQuery()

        cmd.CommandText =
            "INSERT INTO calpestio (ID, tipo, descr, vol, indice, bLijLab) VALUES " &
            "(@ID, @tipo, @descr, @vol, @indice, @bLijLab)"
        With cmd.Parameters
            ' The parameters are cleared because the command is reused. OleDb binds parameters by
            ' position, so their order must follow the column list.
            .Clear()
            .AddWithValue("@ID", ID)
            .AddWithValue("@tipo", Tipo)
            .AddWithValue("@descr", Descr)
            .AddWithValue("@vol", Vol)
            .AddWithValue("@indice", Indice)
            .AddWithValue("@bLijLab", BKijLab)
        End With
        cmd.ExecuteNonQuery()
        DT.Commit()
        ''''''''''''''''''''''''''
        'salvataggio suddiviso per tabelle collegate alla parete
        'parete

        For i As Integer = 0 To 8
            ' Elements 0–8 are saved, and layers 0–9, including the floor's lower layer in slot 9.
            par(i).Salva(cnn, "calpElem", "calpElemMat", ID, i)
        Next
        'Rivestimanto massa
        For i As Integer = 0 To 9
            strAdd(i).Salva(cnn, "calpAdd", "calpAddMat", ID, i)
        Next
        'i giunti 
        For i As Integer = 1 To 4
            giunto(i).Salva(cnn, "calp", ID, i)
        Next

        ' Lab data are written only for non-zero modes, which are the only modes whose loaders
        ' read them.
        If BKijLab > 0 Then SalvaLnfw(cnn, ID)
    End Sub

    ''' <summary>
    ''' Writes twelve rows, i 1–4 by j 1–3, to calpGiuntiLab in its own transaction. The values are
    ''' the lab Lnfw when BKijLab is 3 and the Kij matrix otherwise, under the same column.
    ''' </summary>
    Private Sub SalvaLnfw(cnn As OleDb.OleDbConnection, ID As Integer)
        Dim DT As OleDb.OleDbTransaction = cnn.BeginTransaction()
        Dim cmd As New OleDb.OleDbCommand("", cnn) With {
            .Transaction = DT
        }
        'kij
        If BKijLab = 3 Then
            For u As Integer = 1 To 4
                For y As Integer = 1 To 3
                    cmd.CommandText =
                        "INSERT INTO calpGiuntiLab (ID, nrI, nrJ, Lnfw) VALUES " &
                        "(@ID, @nrI, @nrJ, @Lnfw)"
                    With cmd.Parameters
                        .Clear()
                        .AddWithValue("@ID", ID)
                        .AddWithValue("@nrI", u)
                        .AddWithValue("@nrJ", y)
                        .AddWithValue("@Lnfw", Lnfw(u, y))
                    End With
                    cmd.ExecuteNonQuery()
                Next
            Next
        Else
            For u As Integer = 1 To 4
                For y As Integer = 1 To 3
                    cmd.CommandText =
                        "INSERT INTO calpGiuntiLab (ID, nrI, nrJ, Lnfw) VALUES " &
                        "(@ID, @nrI, @nrJ, @Lnfw)"
                    With cmd.Parameters
                        .Clear()
                        .AddWithValue("@ID", ID)
                        .AddWithValue("@nrI", u)
                        .AddWithValue("@nrJ", y)
                        .AddWithValue("@Lnfw", Me.Kij(u, y))
                    End With
                    cmd.ExecuteNonQuery()
                Next
            Next
        End If
        DT.Commit()
    End Sub

    ''' <summary>
    ''' The SQLite archive schema has no vol column and no rap table. If the insert fails, the
    ''' bLijLab column is added to the older table, ignoring any error from that step, and the
    ''' insert is retried once. A second failure propagates.
    ''' </summary>
    Public Overrides Sub Salva(cnn As SQLite.SQLiteConnection, ID As Integer)
        Dim cmd As New SQLite.SQLiteCommand With {
            .Connection = cnn
        }
        cmd.CommandText =
            "INSERT INTO calpestio (ID, tipo, descr, indice, bLijLab) VALUES " &
            "(@ID, @tipo, @descr, @indice, @bLijLab)"
        With cmd.Parameters
            .AddWithValue("@ID", ID)
            .AddWithValue("@tipo", Tipo)
            .AddWithValue("@descr", Descr)
            .AddWithValue("@indice", Indice)
            .AddWithValue("@bLijLab", BKijLab)
        End With
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Try
                Dim cmd_ As New SQLite.SQLiteCommand("ALTER TABLE calpestio ADD bLijLab TINYINT DEFAULT 0", cnn)
                cmd_.ExecuteNonQuery()
            Catch
            End Try
            cmd.ExecuteNonQuery()
        End Try
        ''''''''''''''''''''''''''
        'salvataggio suddiviso per tabelle collegate alla parete
        'parete

        For i As Integer = 0 To 8
            par(i).Salva(cnn, "calpElem", "calpElemMat", ID, i)
        Next
        'Rivestimanto massa
        For i As Integer = 0 To 9
            strAdd(i).Salva(cnn, "calpAdd", "calpAddMat", ID, i)
        Next
        'i giunti 
        For i As Integer = 1 To 4
            giunto(i).Salva(cnn, "calp", ID, i)
        Next

        If BKijLab > 0 Then SalvaLnfw(cnn, ID)
    End Sub

    ''' <summary>
    ''' Same twelve rows as the OleDb version, without a transaction.
    ''' </summary>
    Private Sub SalvaLnfw(cnn As SQLite.SQLiteConnection, ID As Integer)
        Dim cmd As New SQLite.SQLiteCommand("", cnn)
        'kij
        If BKijLab = 3 Then
            For u As Integer = 1 To 4
                For y As Integer = 1 To 3
                    cmd.CommandText =
                        "INSERT INTO calpGiuntiLab (ID, nrI, nrJ, Lnfw) VALUES " &
                        "(@ID, @nrI, @nrJ, @Lnfw)"
                    With cmd.Parameters
                        .Clear()
                        .AddWithValue("@ID", ID)
                        .AddWithValue("@nrI", u)
                        .AddWithValue("@nrJ", y)
                        .AddWithValue("@Lnfw", Lnfw(u, y))
                    End With
                    cmd.ExecuteNonQuery()
                Next
            Next
        Else
            For u As Integer = 1 To 4
                For y As Integer = 1 To 3
                    cmd.CommandText =
                        "INSERT INTO calpGiuntiLab (ID, nrI, nrJ, Lnfw) VALUES " &
                        "(@ID, @nrI, @nrJ, @Lnfw)"
                    With cmd.Parameters
                        .Clear()
                        .AddWithValue("@ID", ID)
                        .AddWithValue("@nrI", u)
                        .AddWithValue("@nrJ", y)
                        .AddWithValue("@Lnfw", Me.Kij(u, y))
                    End With
                    cmd.ExecuteNonQuery()
                Next
            Next
        End If
    End Sub
    ''' <summary>
    ''' Salva un oggetto calpestio nella tabella calpestio.db3
    ''' </summary>
    ''' <param name="cnn">connessione in ingresso</param>
    ''' <param name="bSalva">Riferimento alla variabile indica se salvare o meno il record</param>
    Public Overrides Sub Salva(cnn As SQLite.SQLiteConnection, ByRef bSalva As ZenvozoIO.Salva)
        ' Archive save keyed by description. An existing record with the same description is
        ' replaced and keeps its ID; otherwise the next ID after the current maximum is used.
        ' bSalva carries the overwrite choice to later saves in the same batch.
        Dim cmd As New SQLite.SQLiteCommand($"SELECT * FROM calpestio WHERE descr='{ZenvozoUtil.Apo2(Descr)}'", cnn)
        Dim ID As Integer = 1

        Try
            Dim DR As SQLite.SQLiteDataReader = cmd.ExecuteReader
            If DR.HasRows Then
                ' In the two save modes, the overwrite dialog decides, and its result becomes the
                ' mode for later items. A negative result cancels this save.
                If bSalva = ZenvozoIO.Salva.SalvaSenzaVerifica OrElse bSalva = ZenvozoIO.Salva.SalvaConVerifica Then
                    'chiede conferma prima di salvare
                    Dim frmSalva As New FrmSalvaProgToArch
                    With frmSalva
                        .lblSalva.Text = $"Elemento '{Descr}' già presente, sovrascrivere?"
                        .ShowDialog()
                        bSalva = .DR
                    End With
                    If bSalva < 0 Then
                        DR.Close()
                        Exit Sub
                    End If
                ElseIf bSalva = ZenvozoIO.Salva.InizializzaVerifica Then
                    ' In the initial mode, answering Yes switches to saving without further
                    ' questions for the rest of the batch.
                    If MessageBox.Show($"Elemento '{Descr}' già presente, sovrascrivere?", "Salva",
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                        DR.Close()
                        Exit Sub
                    Else
                        bSalva = ZenvozoIO.Salva.SalvaSenzaVerifica
                    End If
                End If
                DR.Read()
                ID = CInt(DR("ID"))
                DR.Close()
                ' The old record and its child rows are deleted before the new rows are inserted
                ' under the same ID.
                Elimina(cnn, ID)
            Else
                DR.Close()
                'calcolo maxID
                cmd.CommandText = "SELECT MAX(ID) FROM calpestio"
                Try
                    ' On an empty table MAX returns NULL, CInt fails, and ID stays 1.
                    ID = CInt(cmd.ExecuteScalar()) + 1
                Catch
                End Try
                ' A first save with no conflict also moves the mode on to saving without checks.
                If bSalva <= 0 Then bSalva = ZenvozoIO.Salva.SalvaSenzaVerifica
            End If
        Catch ex As Exception
            'la tabella potrebbe non essere presente
            If ex.Message Like "*no such table*calpestio*" Then
                ' A missing table is created, and the save goes ahead with ID 1.
                CreaTabella(cnn)
            End If
            If bSalva <= ZenvozoIO.Salva.InizializzaVerifica Then bSalva = ZenvozoIO.Salva.SalvaSenzaVerifica
        End Try


        ' Recomputing first makes the stored indice match the current inputs.
        CalcIndice()

        'il salvataggio è condiviso con il metodo classico di salvataggio su database ward
        Salva(cnn, ID)

    End Sub
    ''' <summary>
    ''' Elimina l'oggetto calpestio puntato da ID nelle tabelle collegate
    ''' </summary>
    ''' <param name="cnn">connessione in ingresso al database di echo</param>
    ''' <param name="ID">identificativo univoco del divisorio da eliminare</param>
    ''' <remarks>da chiamar solo dopo aver aperto il database corretto</remarks>
    Public Overrides Sub Elimina(cnn As SQLite.SQLiteConnection, ID As Integer)
        ' Deletes the header row, then the element and layer rows through the first element, which
        ' is only used for its Elimina method (a new one is used if par is empty), then the joint
        ' rows, then the lab rows.
        Dim cmd As New SQLite.SQLiteCommand($"DELETE FROM calpestio WHERE ID={ID}", cnn)
        cmd.ExecuteNonQuery()

        'elimino gli elementi collegati
        par.DefaultIfEmpty(New ClsPareteAcu).First().Elimina(cnn, ID, "calpElem", "ID")
        par.DefaultIfEmpty(New ClsPareteAcu).First().Elimina(cnn, ID, "calpAdd", "ID")

        cmd.CommandText = $"DELETE FROM calpGiunti WHERE ID={ID}"
        cmd.ExecuteNonQuery()
        Try
            cmd.CommandText = $"DELETE FROM calpGiuntiLab WHERE ID={ID}"
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            If ex.Message Like "*no such table*" Then
                ' If the lab table does not exist yet, it is created through joint 2, so later
                ' saves can write to it.
                giunto(2).CreaTabellaLnfw(cnn)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Creates calpestio with the five columns that the SQLite Salva writes, then the element,
    ''' layer and joint tables. TypeOf on Nothing is False, so FirstOrDefault skips the empty giunto
    ''' slot 0.
    ''' </summary>
    Public Overrides Sub CreaTabella(cnn As SQLite.SQLiteConnection)
        Dim cmd As New SQLite.SQLiteCommand
        Dim strSQL As String

        strSQL = "CREATE TABLE calpestio ("
        strSQL &= "ID INT DEFAULT 0,"
        strSQL &= "tipo TINYINT DEFAULT 0,"
        strSQL &= "descr TEXT,"
        strSQL &= "indice DOUBLE DEFAULT 0,"
        strSQL &= "BLijLab TINYINT DEFAULT 0)"
        cmd.CommandText = strSQL
        cmd.Connection = cnn
        cmd.ExecuteNonQuery()

        par.FirstOrDefault(Function(x) TypeOf x Is ClsPareteAcu).CreaTabella(cnn, "calpElem")
        par.FirstOrDefault(Function(x) TypeOf x Is ClsPareteAcu).CreaTabella(cnn, "calpAdd")
        giunto.FirstOrDefault(Function(x) TypeOf x Is ClsGiunto).CreaTabella(cnn, "calp")
    End Sub
End Class
