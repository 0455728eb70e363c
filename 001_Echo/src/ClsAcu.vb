' Computes the values Rw, Lnw, DeltaLw and DeltaRw of one element from its surface mass, RigDin
' and the thicknesses SpessD and SpessE, choosing a formula by code numbers (FormRw, FormLnw,
' TipoDeltaL and TipoDeltaR), and loads or saves them as one row of an OleDb or SQLite table. Most
' property setters recalculate at once. MassaSup re-runs CalcDeltaLw, CalcLnw and CalcRw. FormRw
' and FormLnw first copy coefficients from the two lookup tables. CalcDeltaRw runs only when a
' caller invokes it with a second mass, and it leaves F0, A, X and DeltaRwRif behind as readable
' results. All Apri overloads end in the IDataReader overload, which assigns columns through the
' same recalculating setters.
Imports OleDb

Public Class ClsAcu
    Private mRw As Double
    Private mDeltaRw As Double
    Private mF0 As Double
    Private mDeltaRwRif As Double
    Private mF0rif As Double
    Public RwBase As Double
    Public DeltaRwLab As Double 'ΔRw relativo alla risonanza
    ''' <summary>
    ''' When 1, the type-11 branch of CalcDeltaRw uses the first coefficient pair (-36, 82.5, floor
    ''' -4). Any other value uses -33, 76 and a floor of -3.
    ''' </summary>
    Public TipoIso As Byte
    ''' <summary>
    ''' When 1, the type-11 reference value is scaled by 0.66 and lowered by 1.2. For example, 10.5
    ''' becomes 5.73.
    ''' </summary>
    Public Bancor As Byte
    ''' <summary>
    ''' Read only by the type-11 branch as -0.05*S0 + 2. At the default of 40 that term is zero, and
    ''' S0 = 60 lowers DeltaRwRif by 1.
    ''' </summary>
    Public S0 As Double = 40
    Private mA As Double
    Private mX As Double
    ''' <summary>
    ''' When 1, CalcDeltaRw feeds DeltaRwLab straight into DRwSitu and returns early. That path
    ''' skips both the frequency bands and the BdeltaRwCorr step.
    ''' </summary>
    Public BdeltaRwlab As Byte = 0
    ''' <summary>
    ''' When 1, CalcDeltaRw subtracts 2 from its result as its last step. The early exits and the
    ''' BdeltaRwlab path never reach that step.
    ''' </summary>
    Public BdeltaRwCorr As Byte = 0
    Private mLnw As Double
    Private mDeltaLw As Double
    Public RwInt As Double
    Public bRwInt As Boolean = False
    Private mMassaSup As Double
    Private mH As Double
    Private mHTot As Double
    Public descrMatRes As String = ""
    Private mRigDin As Double

    ''' <summary>
    ''' Keyed by FormRw. c0 is the intercept and c1 the slope on Log10 of the surface mass in
    ''' CalcRw. Key 0 zeroes everything, and a key not listed here leaves the previous coefficients
    ''' in place.
    ''' </summary>
    Private ReadOnly TabellaRw As New Dictionary(Of Integer, (c0 As Double, c1 As Double, mMinimo As Double, mMassmax As Double)) From
    {
        {0, (0, 0, 0, 0)},
            {1, (-42, 37.5, 150, 0)},
            {2, (-26, 32.4, 100, 0)},
            {3, (-45, 40, 150, 0)},
            {4, (-2.3, 21.65, 50, 0)},
            {5, (0, 20, 80, 0)},
            {6, (-22.2, 30.9, 65, 720)},
            {7, (0, 20, 80, 0)},
            {8, (0, 20, 80, 250)},
            {9, (-42, 37.5, 250, 380)},
            {10, (-42, 37.5, 380, 0)},
            {11, (-8, 23, 250, 500)},
            {12, (0, 20.3, 46.7, 130)},
            {13, (-22.5, 32.6, 50, 150)},
            {14, (-8.4, 26.1, 150, 300)},
            {15, (-8.4, 26.1, 150, 300)},
            {16, (-22.2, 30.9, 65, 720)},
            {17, (-28.5, 32.1, 150, 0)},
            {18, (12, 13.3, 0, 150)},
            {19, (3.6, 16.9, 100, 0)},
            {20, (7, 16, 80, 400)},
            {21, (-11, 26, 115, 400)},
            {22, (10, 16, 0, 0)},
            {23, (-11, 26, 115, 400)},
            {24, (-10, 20, 0, 0)},
            {25, (5, 20, 0, 70)},
            {26, (10, 20, 0, 70)}
    }
    ''' <summary>
    ''' Keyed by FormLnw, from 1 to 6. Only keys 4 and 5 carry a Mep delegate, which receives the
    ''' surface mass and the ratio H/HTot. CalcLnw then takes the log of Mep instead of the mass.
    ''' </summary>
    Private ReadOnly TabellaLnw As New Dictionary(Of Integer, (c0 As Double, c1 As Double, mMinimo As Double, mMassmax As Double, Mep As Func(Of Double, Double, Double))) From
   {
       {1, (164, 35, 100, 600, Nothing)},
            {2, (160, 35, 270, 360, Nothing)},
            {3, (160, 30, 0, 0, Nothing)},
            {4, (170, 35, 270, 360, Function(mMassaSup As Double, mH_HTot As Double) mMassaSup - 80 * mH_HTot)},
            {5, (170, 35, 270, 360, Function(mMassaSup As Double, mH_HTot As Double) mMassaSup - 15)},
            {6, (128, 22, 70, 130, Nothing)}
    }

    ''' <summary>
    ''' FormRw supplies the coefficients used by CalcRw, and FormLnw keeps its own for CalcLnw.
    ''' The mass limits are shared, so whichever of them was set last supplies Mmin and Mmax.
    ''' </summary>
    Private mc0 As Double
    Private mc1 As Double
    Private mc0Lnw As Double
    Private mc1Lnw As Double
    Private mMmin As Double
    Private mMmax As Double
    Public Mep As Double 'massa equivalente piastrella, cioè piastrella di spessore 10 trattandosi pavimenti su piastrella
    Private mSpessD As Double
    Private mSpessE As Double
    Private mTipoDeltaR As Byte
    Private mTipoDeltaL As Byte
    Private mFormRw As Byte
    Private mFormLnw As Byte
    Private mRwRif As Double
    ''' <summary>
    ''' Fixed offset that CalcRwFin adds to RwRif.
    ''' </summary>
    Private Const mKp = -2

    Public Overridable Function Clone() As ClsAcu
        ' Copies fields directly, so no recalculation runs. Mep, F0, A, X and DeltaRwRif are not
        ' copied; the coefficients and mass limits are, so a new mass recomputes with the formula.
        Dim clo As New ClsAcu
        clo.mc0 = mc0 : clo.mc1 = mc1 : clo.mMmin = mMmin : clo.mMmax = mMmax
        clo.mc0Lnw = mc0Lnw : clo.mc1Lnw = mc1Lnw
        clo.descrMatRes = descrMatRes
        clo.mMassaSup = mMassaSup
        clo.mH = mH
        clo.mHTot = mHTot
        clo.mTipoDeltaL = mTipoDeltaL
        clo.mTipoDeltaR = mTipoDeltaR
        clo.mFormLnw = mFormLnw
        clo.mFormRw = mFormRw
        clo.SpessD(0) = mSpessD
        clo.mSpessE = mSpessE
        clo.mRigDin = mRigDin
        clo.mRw = mRw
        clo.mRwRif = mRwRif
        clo.RwBase = RwBase
        clo.bRwInt = bRwInt
        clo.RwInt = RwInt
        clo.mLnw = mLnw
        clo.BdeltaRwlab = BdeltaRwlab
        clo.BdeltaRwCorr = BdeltaRwCorr
        clo.Bancor = Bancor
        clo.S0 = S0
        clo.DeltaRwLab = DeltaRwLab
        clo.mDeltaRw = mDeltaRw
        clo.mDeltaLw = mDeltaLw
        clo.BdeltaRwlab = BdeltaRwlab
        clo.TipoIso = TipoIso
        Return clo
    End Function
    ''' <summary>
    ''' Setting RwRif overwrites Rw with RwRif - 2. A later change of MassaSup, FormRw, SpessE, Mmin
    ''' or Mmax recomputes Rw from the mass and replaces it again.
    ''' </summary>
    Public Property RwRif As Double
        Get
            Return mRwRif
        End Get
        Set(value As Double)
            mRwRif = value
            CalcRwFin()
        End Set
    End Property

    ''' <summary>
    ''' Re-runs CalcDeltaLw. Setting 0 makes that call return at once, so DeltaLw keeps its last
    ''' value.
    ''' </summary>
    Public Property TipoDeltaL() As Byte
        Get
            Return mTipoDeltaL
        End Get
        Set(ByVal value As Byte)
            mTipoDeltaL = value
            CalcDeltaLw()
        End Set
    End Property

    ''' <summary>
    ''' Does not recalculate. The new type only matters on the next CalcDeltaRw call, through
    ''' FreqRis and the branch choice there.
    ''' </summary>
    Public Property TipoDeltaR() As Byte
        Get
            Return mTipoDeltaR
        End Get
        Set(ByVal value As Byte)
            mTipoDeltaR = value
        End Set
    End Property

    ''' <summary>
    ''' Re-runs CalcDeltaLw. A value of zero or below drives its frequency guard to set DeltaLw to 0
    ''' whenever TipoDeltaL is nonzero and the mass is positive.
    ''' </summary>
    Public Property RigDin() As Double
        Get
            Return mRigDin
        End Get
        Set(ByVal value As Double)
            mRigDin = value
            CalcDeltaLw()
        End Set
    End Property

    ''' <summary>
    ''' Plain store. The next CalcDeltaLw triggered by MassaSup, RigDin or TipoDeltaL replaces it,
    ''' unless TipoDeltaL is 0 or the mass is not positive.
    ''' </summary>
    Public Overridable Property DeltaLw() As Double
        Get
            Return mDeltaLw
        End Get
        Set(ByVal value As Double)
            mDeltaLw = value

        End Set
    End Property

    ''' <summary>
    ''' Order matters: DeltaLw, then Lnw, then Rw, all from the new mass. Mep is not refreshed here,
    ''' so FormLnw 4 and 5 keep using the Mep computed when FormLnw was last assigned.
    ''' </summary>
    Public Overridable Property MassaSup() As Double
        Get
            Return mMassaSup
        End Get
        Set(ByVal value As Double)
            mMassaSup = value
            CalcDeltaLw()
            CalcLnw()
            CalcRw()
        End Set
    End Property

    ''' <summary>
    ''' No recalculation. H and HTot are read only when FormLnw is assigned, so set them and the
    ''' mass before FormLnw.
    ''' </summary>
    Public Property H() As Double
        Get
            Return mH
        End Get
        Set(ByVal value As Double)
            mH = value
        End Set
    End Property

    Public Property HTot() As Double
        Get
            Return mHTot
        End Get
        Set(ByVal value As Double)
            mHTot = value
        End Set
    End Property

    ''' <summary>
    ''' Default property. The index is not a position: 1 stores the value and re-runs CalcRw, while
    ''' any other value only stores it. Clone and Apri use index 0 for that reason.
    ''' </summary>
    Default Public Property SpessD(ByVal bcalc As Byte) As Double
        Get
            Return mSpessD
        End Get
        Set(ByVal value As Double)
            mSpessD = value
            If bcalc = 1 Then CalcRw()
        End Set
    End Property

    ''' <summary>
    ''' Read only by CalcRw for FormRw 25 and 26, where it is added to Rw unchanged.
    ''' </summary>
    Public Property SpessE() As Double
        Get
            Return mSpessE
        End Get
        Set(ByVal value As Double)
            mSpessE = value
            CalcRw()
        End Set
    End Property

    ''' <summary>
    ''' Overrides the limit last copied from TabellaRw or TabellaLnw.
    ''' </summary>
    Public Property Mmin() As Double
        Get
            Return mMmin
        End Get
        Set(ByVal value As Double)
            mMmin = value
            CalcRw()
        End Set
    End Property

    Public Property Mmax() As Double
        Get
            Return mMmax
        End Get
        Set(ByVal value As Double)
            mMmax = value
            CalcRw()
        End Set
    End Property

    Public Overridable Property Lnw() As Double
        Get
            Return mLnw
        End Get
        Set(ByVal value As Double)
            mLnw = value
        End Set
    End Property

    Public Overridable Property Rw() As Double
        Get
            Return mRw
        End Get
        Set(ByVal value As Double)
            mRw = value
        End Set
    End Property

    Public Overridable Property DeltaRw() As Double
        Get
            Return mDeltaRw
        End Get
        Set(ByVal value As Double)
            mDeltaRw = value
        End Set
    End Property

    ''' <summary>
    ''' Written only by the TipoDeltaR &gt;= 10 branch of CalcDeltaRw. It keeps its previous value
    ''' after any other path.
    ''' </summary>
    Public ReadOnly Property DeltaRwRif() As Double
        Get
            Return mDeltaRwRif
        End Get
    End Property

    ''' <summary>
    ''' Result of the last DRwSitu call, capped at 0. X below is clamped to between -10 and 7 there.
    ''' </summary>
    Public ReadOnly Property A() As Double
        Get
            Return mA
        End Get
    End Property

    Public ReadOnly Property X() As Double
        Get
            Return mX
        End Get
    End Property

    Public ReadOnly Property F0() As Double
        Get
            Return mF0
        End Get
    End Property

    ''' <summary>
    ''' Loads the Lnw coefficients and the shared mass limits, computes Mep for keys 4 and 5, then
    ''' recomputes Lnw. The Rw coefficients are untouched.
    ''' </summary>
    Public Property FormLnw() As Byte
        Get
            Return mFormLnw
        End Get
        Set(value As Byte)
            mFormLnw = value
            If TabellaLnw.ContainsKey(mFormLnw) Then
                Dim form = TabellaLnw(mFormLnw)
                mc0Lnw = form.c0  'intercetta
                mc1Lnw = form.c1
                mMmin = form.mMinimo
                mMmax = form.mMassmax
                ' Key 4 gives Mep = mass - 80*H/HTot; for example, mass 300 and H/HTot 0.5 give
                ' 260. Key 5 ignores the ratio and gives mass - 15. With HTot at 0 the division
                ' yields Infinity or NaN.
                If form.Mep IsNot Nothing Then Mep = form.Mep(mMassaSup, mH / mHTot)
            Else
                ' An unknown nonzero key zeroes the coefficients, so CalcLnw yields Lnw = 0 for
                ' any nonzero mass.
                mc0Lnw = 0
                mc1Lnw = 0
            End If
            CalcLnw()
        End Set
    End Property
    ''' <summary>
    ''' Loads the Rw coefficients and the shared mass limits, then recomputes Rw. Unlike FormLnw, an
    ''' unknown key keeps the old coefficients, so Rw is recomputed with them.
    ''' </summary>
    Public Property FormRw() As Byte
        Get
            Return mFormRw
        End Get
        Set(value As Byte)
            mFormRw = value
            If TabellaRw.ContainsKey(mFormRw) Then
                Dim form = TabellaRw(mFormRw)
                mc0 = form.c0  'intercetta
                mc1 = form.c1
                mMmin = form.mMinimo
                mMmax = form.mMassmax
            End If
            CalcRw()
        End Set
    End Property

    ''' <summary>
    ''' Only the RwRif setter calls this. For example, RwRif 50 gives Rw 48.
    ''' </summary>
    Private Sub CalcRwFin()
        mRw = mRwRif + mKp
    End Sub

    ''' <summary>
    ''' Leaves DeltaLw untouched when TipoDeltaL is 0 or the mass is not positive. Otherwise it
    ''' picks one of three log formulas by TipoDeltaL.
    ''' </summary>
    Public Overridable Sub CalcDeltaLw()
        If mTipoDeltaL = 0 Then Exit Sub
        If mMassaSup <= 0 Then Exit Sub

        ' fr only serves as a guard. A RigDin of zero gives 0, a negative RigDin gives NaN, and
        ' either way DeltaLw is set to 0.
        Dim fr As Double = 160 * Math.Sqrt(mRigDin / mMassaSup)
        If Not (fr > 0) Then
            mDeltaLw = 0
            Exit Sub
        End If

        Select Case mTipoDeltaL
            Case 2
                ' For example, mass 100 and RigDin 10 give (-21 - 5.45)*1 + 46 + 23.8 = 43.35.
                mDeltaLw = (-0.21 * mMassaSup - 5.45) * Math.Log10(mRigDin) + 0.46 * mMassaSup + 23.8
            Case 10
                Dim c11 As Double = 11.13556802
                Dim c12 As Double = -16.15885582
                Dim c21 As Double = -11.70949988
                Dim c22 As Double = 34.92774956
                ' For example, mass 100 gives c1 about -21.18 and c2 about 58.15, so RigDin 10
                ' gives DeltaLw about 36.96.
                Dim c1 As Double = c11 + Math.Log10(mMassaSup) * c12
                Dim c2 As Double = c21 + Math.Log10(mMassaSup) * c22
                mDeltaLw = c2 + c1 * Math.Log10(mRigDin)
            Case Else
                ' For example, mass 100 and RigDin 10 give 26 - 14.2 + 20.8 = 32.6.
                mDeltaLw = 13 * Math.Log10(mMassaSup) - 14.2 * Math.Log10(mRigDin) + 20.8
        End Select

    End Sub

    ''' <summary>
    ''' A zero mass resets Lnw to 0 only when a formula is selected. FormLnw 0 leaves any stored or
    ''' loaded Lnw alone.
    ''' </summary>
    Private Sub CalcLnw()
        If mMassaSup = 0 Then
            If mFormLnw > 0 Then mLnw = 0
            Exit Sub
        End If
        If mFormLnw = 0 Then Exit Sub
        If mFormLnw < 4 Or mFormLnw > 5 Then
            ' For example, FormLnw 1 with mass 200 gives 164 - 35*2.301, about 83.46.
            mLnw = mc0Lnw - mc1Lnw * Math.Log10(mMassaSup)
        Else
            ' Uses the stored Mep. A Mep of zero or below makes Log10 return -Infinity or NaN.
            mLnw = mc0Lnw - mc1Lnw * Math.Log10(Mep)
        End If
    End Sub

    ''' <summary>
    ''' Computes DeltaRw for an added layer of mass Ms on this element. The Rw argument is only
    ''' read. F0 comes from Ms, and F0rif from a fixed 350. The Rw-dependent correction in DRwSitu
    ''' always uses F0.
    ''' </summary>
    Public Overridable Sub CalcDeltaRw(ByVal Ms As Double, ByRef Rw As Double)
        If Ms = 0 Or mMassaSup = 0 Then
            mDeltaRw = 0
            Exit Sub
        End If
        ' The reference frequency uses 350 in place of Ms, so it changes only with this element's
        ' mass and RigDin or SpessD.
        mF0rif = FreqRis(350)
        mF0 = FreqRis(Ms)
        ' This path returns before the BdeltaRwCorr step.
        If BdeltaRwlab = 1 Then
            mDeltaRw = DRwSitu(Ms, Rw, DeltaRwLab)
            Exit Sub
        End If
        If mTipoDeltaR < 10 Then
            ' F0 is 0 when FreqRis finds SpessD at 0. The early exit keeps the previous DeltaRw.
            If F0 = 0 Then Exit Sub
            'recepito in norme 1997 TABELLE 42 E 53 AL VARIARE DELLE FASCE DI FREQUENZA RISONANTE
            Select Case mF0
                Case 0 To 30
                    mDeltaRw = 74.4 - 20 * Math.Log10(30) - Rw / 2
                Case 30 To 35
                    mDeltaRw = 74.4 - 20 * Math.Log10(32) - Rw / 2
                Case 35 To 44
                    mDeltaRw = 74.4 - 20 * Math.Log10(40) - Rw / 2
                Case 44 To 56
                    mDeltaRw = 74.4 - 20 * Math.Log10(50) - Rw / 2
                Case 56 To 70
                    mDeltaRw = 74.4 - 20 * Math.Log10(63) - Rw / 2
                Case 70 To 88
                    mDeltaRw = 74.4 - 20 * Math.Log10(80) - Rw / 2
                Case 88 To 111
                    ' For example, Rw 50 and F0 100 give 74.4 - 40 - 25 = 9.4.
                    mDeltaRw = 74.4 - 20 * Math.Log10(100) - Rw / 2
                Case 111 To 140
                    mDeltaRw = 74.4 - 20 * Math.Log10(125) - Rw / 2
                Case 140 To 177
                    mDeltaRw = 74.4 - 20 * Math.Log10(160) - Rw / 2
                Case 177 To 223
                    mDeltaRw = -1
                Case 223 To 281
                    mDeltaRw = -3
                Case 281 To 354
                    mDeltaRw = -5
                Case 354 To 445
                    mDeltaRw = -7
                Case 445 To 561
                    mDeltaRw = -9
                Case 561 To 1599
                    mDeltaRw = -10
                Case Else
                    mDeltaRw = -5
            End Select
            ' Below 200 the result cannot go negative. An F0 of 190 falls in the -1 band and ends
            ' at 0.
            If mF0 < 200 Then
                If mDeltaRw < 0 Then mDeltaRw = 0
            End If
        Else
            ' A zero F0rif can only come from SpessD being 0 when TipoDeltaR is not 11. DeltaRw
            ' then keeps its previous value.
            If mF0rif = 0 Then Exit Sub 'chiusura da discussione google 2023 09 20
            'potevo fare come nel caso precendete ma andiamo avanti con codice 1956 articolo 1. parte 3 -> acusto
            If mTipoDeltaR = 11 Then
                'Acustica edilizia applicata pag 146
                If TipoIso = 1 Then
                    ' For example, F0rif 100 gives -72 + 82.5 = 10.5. With Bancor 0 and S0 40 it
                    ' stays 10.5.
                    mDeltaRwRif = -36 * Math.Log10(mF0rif) + 82.5
                    If mDeltaRwRif < -4 Then mDeltaRwRif = -4
                Else
                    mDeltaRwRif = -33 * Math.Log10(mF0rif) + 76 'Acustica edilizia applicata pag 146
                    If mDeltaRwRif < -3 Then mDeltaRwRif = -3
                End If
                If Bancor = 1 Then
                    mDeltaRwRif = 0.66 * mDeltaRwRif - 1.2
                End If
                mDeltaRwRif = mDeltaRwRif - 0.05 * Me.S0 + 2
            Else
                ' For example, F0rif 100 gives -40 + 48 = 8. The value is floored at -4.
                mDeltaRwRif = -20 * Math.Log10(mF0rif) + 48
                If mDeltaRwRif < -4 Then mDeltaRwRif = -4
            End If

            ' The reference value is then corrected by A*X. A comes from F0, and X from the Rw
            ' passed in.
            mDeltaRw = DRwSitu(Ms, Rw, DeltaRwRif)
        End If
        If BdeltaRwCorr = 1 Then mDeltaRw -= 2
        'discussione google gennaio 2022 teorema delle sediole
    End Sub

    ''' <summary>
    ''' A zero mass resets Rw to 0 only when a formula is selected. FormRw 0 leaves a stored or
    ''' loaded Rw alone. Each case is a linear function of Log10 of the mass.
    ''' </summary>
    Public Sub CalcRw()
        If mMassaSup = 0 Then
            If mFormRw > 0 Then mRw = 0
            Exit Sub
        End If

        If mFormRw = 0 Then Exit Sub
        Select Case mFormRw
            Case 10 'intonaco P1 interno
                ' Averages the table line with 20*Log10(mass). For example, mass 100 gives (75 -
                ' 42 + 40)/2 = 36.5.
                mRw = (mc1 * Math.Log10(mMassaSup) + mc0 + 20 * Math.Log10(mMassaSup)) / 2
            Case Is = 24
                If mSpessD > 0 Then
                    ' The log takes mass times SpessD. Without a positive SpessD, Rw is 0.
                    mRw = mc1 * Math.Log10(mMassaSup * mSpessD) + mc0
                Else
                    mRw = 0
                End If
            Case Is = 25, 26 'legno
                If mSpessD > 0 Then
                    ' Adds 10*Log10(SpessD) and SpessE to the table line. For example, FormRw 25
                    ' with mass 100, SpessD 10 and SpessE 0 gives 40 + 10 + 0 + 5 = 55.
                    mRw = mc1 * Math.Log10(mMassaSup) + 10 * Math.Log10(mSpessD) + mSpessE + mc0
                Else
                    mRw = 0
                End If
            Case Else
                ' For example, FormRw 5 with mass 100 gives 20*2 + 0 = 40.
                mRw = mc1 * Math.Log10(mMassaSup) + mc0
        End Select

    End Sub

    ''' <summary>
    ''' Type 1 and type 11 use RigDin. For example, RigDin 10 and both masses 350 give about 38.25.
    ''' Every other type uses 0.111/SpessD instead and returns 0 when SpessD is 0.
    ''' </summary>
    Private Function FreqRis(ByVal ms As Double) As Double
        If mTipoDeltaR = 1 Or mTipoDeltaR = 11 Then
            Return 160 * Math.Sqrt(mRigDin * (1 / ms + 1 / mMassaSup))
        Else
            ' Me(0) reads the default property SpessD. Reading it never recalculates.
            If Me(0) = 0 Then Return 0
            Return 160 * Math.Sqrt(0.111 * (1 / ms + 1 / mMassaSup) / mSpessD)
        End If
    End Function

    ''' <summary>
    ''' Also leaves A and X in mA and mX for the read-only properties.
    ''' </summary>
    Private Function DRwSitu(ByVal ms As Double, RwSitu As Double, DRwlab As Double) As Double
        ' A rises with F0 but is capped at 0, so it adds to the result only below about 391. For
        ' example, F0 100 gives A = -0.8.
        mA = 1.35 * Math.Log10(mF0) - 3.5
        If mA > 0 Then mA = 0
        ' For example, Rw 50 gives X = -3. With A = -0.8 the result is DRwlab + 2.4.
        mX = RwSitu - 53
        'p18
        If mX < -10 Then mX = -10
        If mX > 7 Then mX = 7
        Return DRwlab + mA * mX
        'vedi anche p 241
    End Function

    ''' <summary>
    ''' Reads at most the first matching row and hands it to Apri(IDataReader). When nothing
    ''' matches, every property keeps its current value.
    ''' </summary>
    Public Overridable Sub Apri(ByVal cnn As OleDbConnection, ByVal tabAcu As String, ByVal ID As Integer,
                             ByVal IDpar As Integer, Optional ct As String = "")
        Dim cmd As New OleDbCommand
        Dim dr As OleDbDataReader
        Dim Query As String

        Query = String.Format("SELECT * FROM {0} WHERE", tabAcu)
        ' Only the paretiAcu table with a category filters on IDpar and cat, and ID is ignored
        ' there. OleDb binds the single ? placeholder by position.
        If tabAcu = "paretiAcu" AndAlso Not String.IsNullOrEmpty(ct) Then
            Query &= String.Format(" IDpar={0} AND cat=?", IDpar)
            cmd.Parameters.AddWithValue("@cat", ct)
        Else
            Query &= String.Format(" ID={0} AND IDpar={1}", ID, IDpar)
        End If
        cmd.Connection = cnn
        cmd.CommandText = Query
        dr = cmd.ExecuteReader

        If Not dr.HasRows Then
            dr.Close()
            Exit Sub
        End If

        dr.Read()
        Apri(dr)
        dr.Close()

    End Sub

    ''' <summary>
    ''' Reads at most the first matching row and returns without change when none exists.
    ''' </summary>
    Public Sub Apri(ByVal cnn As SQLite.SQLiteConnection, ByVal tabAcu As String, ByVal ID As Integer,
                             ByVal IDpar As Integer, Optional ct As String = "")
        Dim cmd As New SQLite.SQLiteCommand
        Dim dr As SQLite.SQLiteDataReader
        Dim Query As String

        'modificato aprile 2018
        Query = String.Format("SELECT * FROM {0} WHERE ID={1} AND IDpar={2}", tabAcu, ID, IDpar)
        ' The default ct is an empty string, so the IDpar column becomes nr only when the caller
        ' passes Nothing.
        If ct Is Nothing Then
            Query = Query.Replace("IDpar", "nr")

        End If
        cmd.Connection = cnn
        cmd.CommandText = Query
        ' If the query fails, it retries with IDpc in place of ID. If that also fails, it filters
        ' on IDpar alone. A failure of the last query propagates.
        Try
            dr = cmd.ExecuteReader
        Catch ex As Exception
            cmd.CommandText = Query.Replace("ID=", "IDpc=")
            Try
                dr = cmd.ExecuteReader
            Catch ex1 As Exception
                cmd.CommandText = String.Format("SELECT * FROM {0} WHERE IDpar={1}", tabAcu, IDpar)
                dr = cmd.ExecuteReader
            End Try
        End Try


        If Not dr.HasRows Then
            dr.Close()
            Exit Sub
        End If

        dr.Read()
        Apri(dr)
        dr.Close()

    End Sub

    ''' <summary>
    ''' Matches column names case-insensitively and assigns through the setters, so their
    ''' recalculations run while loading. DeltaRw and DeltaLw are read after TipoDeltaL and RigDin,
    ''' so the stored values replace anything CalcDeltaLw computed meanwhile.
    ''' </summary>
    Public Overridable Sub Apri(DR As IDataReader)
        Dim headers = Enumerable.Range(0, DR.FieldCount).
            Select(AddressOf DR.GetName).
            ToHashSet(StringComparer.OrdinalIgnoreCase)
        If headers.Contains("Rw") Then Rw = DR("Rw")
        If headers.Contains("Lnw") Then Lnw = DR("Lnw")
        ' Dnew is used only when there is no Lnw column or it holds zero.
        If Lnw = 0 AndAlso headers.Contains("Dnew") Then Lnw = DR("Dnew")
        ' A datoAdd column feeds RigDin and SpessD alike when their own columns are missing.
        If headers.Contains("rigDin") Then
            RigDin = DR("rigDin")
        ElseIf headers.Contains("datoAdd") Then
            RigDin = DR("datoAdd")
        End If

        If headers.Contains("spessD") Then
            SpessD(0) = DR("spessD")
        ElseIf headers.Contains("datoAdd") Then
            SpessD(0) = DR("datoAdd")
        End If
        If headers.Contains("tipoDeltaL") Then
            TipoDeltaL = DR("tipoDeltaL")
        ElseIf headers.Contains("tipoMass") Then
            TipoDeltaL = DR("tipoMass")
        End If
        If headers.Contains("tipoDeltaR") Then TipoDeltaR = DR("tipoDeltaR")
        If headers.Contains("descrMatRes") Then descrMatRes = DR("descrMatRes").ToString
        If headers.Contains("DeltaRw") Then
            DeltaRw = DR("DeltaRw")
        ElseIf headers.Contains("DRw") Then
            ' CByte rounds to a whole number and throws for values outside 0 to 255.
            DeltaRw = CByte(DR("DRw"))
        End If
        If headers.Contains("DeltaLw") Then
            DeltaLw = DR("DeltaLw")
        ElseIf headers.Contains("DLw") Then
            DeltaLw = CByte(DR("DLw"))
        End If
        If headers.Contains("BdeltaRwCorr") Then BdeltaRwCorr = DR("BdeltaRwCorr")
        If headers.Contains("TipoIso") Then TipoIso = DR("TipoIso")
        If headers.Contains("Bancor") Then Bancor = DR("Bancor")
        If headers.Contains("S0") Then S0 = CDbl(DR("S0"))

    End Sub

    ''' <summary>
    ''' Inserts one row inside a transaction. OleDb binds parameters by position, so the
    ''' AddWithValue calls must keep the order of the column list.
    ''' </summary>
    Public Sub Salva(ByVal cnn As OleDbConnection, ByVal tabAcu As String, ByVal ID As Integer, ByVal IDpar As Integer)
        Dim Trans As OleDbTransaction
        Trans = cnn.BeginTransaction
        Dim sqlinsert As String
        Dim cmd As New OleDbCommand("", cnn, Trans)
        sqlinsert = String.Format("INSERT INTO {0} ", tabAcu) &
                        "(ID, IDpar, Rw, Lnw, rigDin, spessD, tipoDeltaL, tipoDeltaR, descrMatRes, DeltaRw, DeltaLw, BdeltaRwCorr, TipoIso, Bancor, S0) " &
                        "VALUES (@ID, @IDpar, @Rw, @Lnw, @rigDin, @spessD, @tipoDeltaL, @tipoDeltaR, @descrMatRes, @DeltaRw, @DeltaLw, @BdeltaRwCorr, @TipoIso, @Bancor, @S0) "
        With cmd
            .CommandText = sqlinsert
            With .Parameters
                .AddWithValue("@ID", ID)
                .AddWithValue("@IDpar", IDpar)
                .AddWithValue("@Rw", Rw)
                .AddWithValue("@Lnw", Lnw)
                .AddWithValue("@rigDin", RigDin)
                Try
                    .AddWithValue("@spessD", SpessD(0))
                Catch
                    .AddWithValue("@spessD", mSpessD)
                End Try
                .AddWithValue("@tipoDeltaL", TipoDeltaL)
                .AddWithValue("@tipoDeltaR", TipoDeltaR)
                .AddWithValue("@descrMatRes", descrMatRes)
                .AddWithValue("@DeltaRw", DeltaRw)
                .AddWithValue("@DeltaLw", DeltaLw)
                .AddWithValue("@BdeltaRwCorr", BdeltaRwCorr)
                .AddWithValue("@TipoIso", TipoIso)
                .AddWithValue("@Bancor", Bancor)
                .AddWithValue("@S0", S0)
            End With
            ' The transaction is disposed when this block ends. If the insert throws, Commit is
            ' never reached.
            Using Trans
                .ExecuteNonQuery()
                Trans.Commit()
            End Using
        End With
    End Sub

    ''' <summary>
    ''' Inserts one row. On failure it either creates the table or adapts an older schema, then
    ''' retries the insert once.
    ''' </summary>
    Public Sub Salva(ByVal cnn As SQLite.SQLiteConnection, ByVal tabAcu As String, ByVal ID As Integer, ByVal IDpar As Integer)
        Dim cmd As New SQLite.SQLiteCommand
        'modificato aprile 2018
        Dim sqlinsert As String = String.Format("INSERT INTO {0} ", tabAcu) &
                        "(ID, IDpar, Rw, Lnw, rigDin, spessD, tipoDeltaL, tipoDeltaR, descrMatRes, DeltaRw, DeltaLw, BdeltaRwCorr, TipoIso, Bancor, S0) " &
                        "VALUES (@ID, @IDpar, @Rw, @Lnw, @rigDin, @spessD, @tipoDeltaL, @tipoDeltaR, @descrMatRes, @DeltaRw, @DeltaLw, @BdeltaRwCorr, @TipoIso, @Bancor, @S0)"
        With cmd
            .CommandText = sqlinsert
            .Connection = cnn
            With .Parameters
                .AddWithValue("@ID", ID)
                .AddWithValue("@IDpar", IDpar)
                .AddWithValue("@Rw", Rw)
                .AddWithValue("@Lnw", Lnw)
                .AddWithValue("@rigDin", RigDin)
                .AddWithValue("@spessD", SpessD(0))
                .AddWithValue("@tipoDeltaL", TipoDeltaL)
                .AddWithValue("@tipoDeltaR", TipoDeltaR)
                .AddWithValue("@descrMatRes", descrMatRes)
                .AddWithValue("@DeltaRw", DeltaRw)
                .AddWithValue("@DeltaLw", mDeltaLw)
                .AddWithValue("@BdeltaRwCorr", BdeltaRwCorr)
                .AddWithValue("@TipoIso", TipoIso)
                .AddWithValue("@Bancor", Bancor)
                .AddWithValue("@S0", S0)
            End With

            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                ' A missing table is created with every column the insert needs before the retry.
                If ex.Message Like "*no such table*" Then
                    CreaTabella(cnn, tabAcu)
                Else
                    ' Each ALTER is tried on its own and its error swallowed. Columns that already
                    ' exist or renames that do not apply are skipped, and only the missing pieces
                    ' are added.
                    Dim cmd2 As New SQLite.SQLiteCommand("", cnn)
                    Try
                        ' An older ID column named IDpc is renamed. If that fails, an ID column is
                        ' added instead.
                        cmd2.CommandText = String.Format("ALTER TABLE {0} RENAME IDpc TO ID", tabAcu)
                        cmd2.ExecuteNonQuery()
                    Catch
                        Try
                            cmd2.CommandText = String.Format("ALTER TABLE {0} ADD ID INTEGER DEFAULT 0", tabAcu)
                            cmd2.ExecuteNonQuery()
                        Catch
                        End Try
                    End Try
                    Try
                        cmd2.CommandText = String.Format("ALTER TABLE {0} RENAME nr TO IDpar", tabAcu)
                        cmd2.ExecuteNonQuery()
                    Catch
                    End Try
                    Try
                        cmd2.CommandText = String.Format("ALTER TABLE {0} ADD Rw DOUBLE DEFAULT 0", tabAcu)
                        cmd2.ExecuteNonQuery()
                    Catch
                    End Try
                    Try
                        cmd2.CommandText = String.Format("ALTER TABLE {0} ADD Lnw DOUBLE DEFAULT 0", tabAcu)
                        cmd2.ExecuteNonQuery()
                    Catch
                    End Try
                    Try
                        cmd2.CommandText = String.Format("ALTER TABLE {0} ADD rigDin DOUBLE DEFAULT 0", tabAcu)
                        cmd2.ExecuteNonQuery()
                    Catch
                    End Try
                    Try
                        cmd2.CommandText = String.Format("ALTER TABLE {0} ADD spessD DOUBLE DEFAULT 0", tabAcu)
                        cmd2.ExecuteNonQuery()
                    Catch
                    End Try
                    Try
                        cmd2.CommandText = String.Format("ALTER TABLE {0} ADD tipoDeltaL BYTE DEFAULT 0", tabAcu)
                        cmd2.ExecuteNonQuery()
                    Catch
                    End Try
                    Try
                        cmd2.CommandText = String.Format("ALTER TABLE {0} ADD tipoDeltaR BYTE DEFAULT 0", tabAcu)
                        cmd2.ExecuteNonQuery()
                    Catch
                    End Try
                    Try
                        cmd2.CommandText = String.Format("ALTER TABLE {0} ADD descrMatRes VARCHAR(255)", tabAcu)
                        cmd2.ExecuteNonQuery()
                    Catch
                    End Try
                    Try
                        cmd2.CommandText = String.Format("ALTER TABLE {0} ADD DeltaRw DOUBLE DEFAULT 0", tabAcu)
                        cmd2.ExecuteNonQuery()
                    Catch
                    End Try
                    Try
                        cmd2.CommandText = String.Format("ALTER TABLE {0} ADD DeltaLw DOUBLE DEFAULT 0", tabAcu)
                        cmd2.ExecuteNonQuery()
                    Catch
                    End Try
                    Try
                        cmd2.CommandText = String.Format("ALTER TABLE {0} ADD S0 DOUBLE DEFAULT 0", tabAcu)
                        cmd2.ExecuteNonQuery()
                    Catch
                    End Try
                    Try
                        cmd2.CommandText = String.Format("ALTER TABLE {0} ADD BdeltaRwCorr TINYINT DEFAULT 0", tabAcu)
                        cmd2.ExecuteNonQuery()
                    Catch
                    End Try
                    Try
                        cmd2.CommandText = String.Format("ALTER TABLE {0} ADD TipoIso TINYINT DEFAULT 0", tabAcu)
                        cmd2.ExecuteNonQuery()
                    Catch
                    End Try
                    Try
                        cmd2.CommandText = String.Format("ALTER TABLE {0} ADD Bancor TINYINT DEFAULT 0", tabAcu)
                        cmd2.ExecuteNonQuery()
                    Catch
                    End Try

                End If
                ' Second and final attempt. An error here propagates to the caller.
                .ExecuteNonQuery()
            End Try
        End With


    End Sub

    ''' <summary>
    ''' Creates the table with exactly the columns Salva inserts and Apri reads, each numeric column
    ''' defaulting to 0.
    ''' </summary>
    Public Sub CreaTabella(ByVal cnn As SQLite.SQLiteConnection, ByVal tabella As String)
        Dim sql As String
        Dim cmd As New SQLite.SQLiteCommand

        sql = String.Format("CREATE TABLE {0} (", tabella)
        sql &= "ID INT DEFAULT 0,"
        sql &= "IDpar INT DEFAULT 0,"
        sql &= "Rw DOUBLE DEFAULT 0,"
        sql &= "Lnw DOUBLE DEFAULT 0,"
        sql &= "descrMatRes VARCHAR(255),"
        sql &= "rigDin DOUBLE DEFAULT 0,"
        sql &= "spessD DOUBLE DEFAULT 0,"
        sql &= "tipoDeltaR BYTE DEFAULT 0,"
        sql &= "tipoDeltaL BYTE DEFAULT 0,"
        sql &= "DeltaRw DOUBLE DEFAULT 0,"
        sql &= "DeltaLw DOUBLE DEFAULT 0,"
        sql &= "BdeltaRwCorr TINYINT DEFAULT 0,"
        sql &= "TipoIso TINYINT DEFAULT 0,"
        sql &= "Bancor TINYINT DEFAULT 0,"
        sql &= "S0 DOUBLE DEFAULT 0)"

        With cmd
            .CommandText = sql
            .Connection = cnn
            .ExecuteNonQuery()
        End With

    End Sub

End Class
