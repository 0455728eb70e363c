' Computes a speech transmission index (STI) and a clarity value (C50) for seven octave bands,
' writes them into a MigraDoc report section, and saves or loads the inputs through OleDb or
' SQLite. Almost every property setter stores its value and then recalculates at once. CalcSTI
' picks a diffuse-only or a diffuse-plus-direct model depending on whether R is zero, fills MfF,
' corrects it in CorrMfF, and turns the result into SNeff, TI, per-band means and the weighted
' STI. CalcSTI then calls CalcC50. Volume and reverberation times reach the model only through
' mRc2, which CalcRc fills. The minimum limits come from CalcStiMin, which depends on TipoAmb,
' Bamplif and Vol.
Imports OleDb
Imports it.zenvozo.base

Public Class ClsSTI

    ''' <summary>
    ''' Effort step: values 1 to 5 also overwrite mLsA in the IndSforzo setter; other values keep
    ''' the current mLsA.
    ''' </summary>
    Private mIndSforzo As Integer

    Private mIndQualParl As Integer

    ''' <summary>
    ''' Volume. It scales mRc2 in CalcRc and the direct-field C50 terms, and it selects the 250
    ''' threshold in CalcStiMin.
    ''' </summary>
    Private mVol As Double

    ''' <summary>
    ''' Per-band arrays use indices 1 to 7, in the order 125 Hz to 8 kHz given by mF. Index 0 is
    ''' left unused except by mL and mI, where CorrMfF uses it as the "band below band 1".
    ''' </summary>
    Private mT(7) As Double, mL(7) As Double, mLn(7) As Double, mQ(7) As Double, mIDf(7) As Double
    ''' <summary>
    ''' The two-dimensional arrays hold band i (1 to 7) by the j-th value of mFmod (1 to 14).
    ''' </summary>
    Private mM1fF(7, 14) As Double, mMfF(7, 14) As Double, mLs(7) As Double, mLsr(7) As Double, mLsd(7) As Double, mLs1m(7) As Double
    Private mRc2(7) As Double, mLsA As Double, mLrs(7) As Double, mIrs(7) As Double, mI(7) As Double
    ''' <summary>
    ''' mSNeff, mTI and mMTI are outputs rebuilt from scratch by every CalcSTI run.
    ''' </summary>
    Private mAmdB(7) As Double, mAm(7) As Double, mIam(7) As Double, mSNeff(7, 14) As Double, mTI(7, 14) As Double, mMTI(7) As Double
    ''' <summary>
    ''' mBf = 1 selects the female tables (mDeltaLsAf, mAlphaF, mBetaF); any other value selects the
    ''' male ones.
    ''' </summary>
    Private mSTI As Double, mC50(7) As Double, mC50medio As Double, mR As Double, mBf As Byte

    ''' <summary>
    ''' ReadOnly fixes only the array references; DefCost fills their contents in the constructor.
    ''' The beta arrays have six entries because each beta links band i with band i+1.
    ''' </summary>
    Private ReadOnly mAlphaM(7) As Double, mBetaM(6) As Double, mAlphaF(7) As Double, mBetaF(6) As Double
    Private ReadOnly mDeltaLsAm(7) As Double, mDeltaLsAf(7) As Double, mF(7) As Double, mFmod(14) As Double

    ''' <summary>
    ''' Zero versus non-zero decides between the two STI minima for TipoAmb 1 to 4 in CalcStiMin.
    ''' </summary>
    Private mBamplif As Byte
    ''' <summary>
    ''' Room-type code read only by CalcStiMin; changing it does not recompute STI itself.
    ''' </summary>
    Private mTipoAmb As Byte
    ''' <summary>
    ''' Minimum limits recomputed by CalcStiMin; Scrivi prints 0 as "-".
    ''' </summary>
    Private mSTImin As Double
    Private mC50min As Double

    ''' <summary>
    ''' Copies the inputs through the public setters, so the copy recalculates its own results. Vol
    ''' is set first so each T assignment uses the copied volume in CalcRc. LsA is set after
    ''' IndSforzo so a custom level is not overwritten by the effort table. IDf is not copied
    ''' because the Q setter derives it.
    ''' </summary>
    Public Function Clone() As ClsSTI
        Dim res As New ClsSTI
        With res
            .Vol = mVol
            .R = mR
            .Bf = mBf
            .IndSforzo = mIndSforzo
            .LsA = mLsA
            For i As Integer = 1 To 7
                .T(i) = mT(i)
                .Q(i) = mQ(i)
                .Ln(i) = mLn(i)
            Next i
            .TipoAmb = mTipoAmb
            .Bamplif = mBamplif
        End With
        Return res
    End Function

    ''' <summary>
    ''' Results start at zero. With no T or Vol, mRc2 is 0, MfF is 0, SNeff is clamped to -15, and
    ''' STI is 0 once anything triggers CalcSTI.
    ''' </summary>
    Public Sub New()
        DefCost()
    End Sub

    ''' <summary>
    ''' Fills the fixed tables. mIrs(i) = 10^(mLrs(i)/10), written as Exp(ln10·x/10); for example
    ''' mLrs(3) = 12 gives about 15.85, and mLrs(1) = 46 gives about 39811.
    ''' </summary>
    Private Sub DefCost()
        mF(1) = 125
        mF(2) = 250
        mF(3) = 500
        mF(4) = 1000
        mF(5) = 2000
        mF(6) = 4000
        mF(7) = 8000
        mFmod(1) = 0.63
        mFmod(2) = 0.8
        mFmod(3) = 1
        mFmod(4) = 1.25
        mFmod(5) = 1.6
        mFmod(6) = 2
        mFmod(7) = 2.5
        mFmod(8) = 3.15
        mFmod(9) = 4
        mFmod(10) = 5
        mFmod(11) = 6.3
        mFmod(12) = 8
        mFmod(13) = 10
        mFmod(14) = 12.5
        mDeltaLsAm(1) = 2.9
        mDeltaLsAm(2) = 2.9
        mDeltaLsAm(3) = -0.8
        mDeltaLsAm(4) = -6.8
        mDeltaLsAm(5) = -12.8
        mDeltaLsAm(6) = -18.8
        mDeltaLsAm(7) = -24.8
        mDeltaLsAf(1) = 0
        mDeltaLsAf(2) = 5.3
        mDeltaLsAf(3) = -1.9
        mDeltaLsAf(4) = -9.1
        mDeltaLsAf(5) = -15.8
        mDeltaLsAf(6) = -16.7
        mDeltaLsAf(7) = -18
        mLrs(1) = 46
        mLrs(2) = 27
        mLrs(3) = 12
        mLrs(4) = 6.5
        mLrs(5) = 7.5
        mLrs(6) = 8
        mLrs(7) = 12
        For i As Integer = 1 To 7
            mIrs(i) = Math.Exp(Math.Log(10) * (mLrs(i) / 10))
        Next i
        mAlphaM(1) = 0.085
        mAlphaM(2) = 0.127
        mAlphaM(3) = 0.23
        mAlphaM(4) = 0.233
        mAlphaM(5) = 0.309
        mAlphaM(6) = 0.224
        mAlphaM(7) = 0.173
        mBetaM(1) = 0.085
        mBetaM(2) = 0.078
        mBetaM(3) = 0.065
        mBetaM(4) = 0.011
        mBetaM(5) = 0.047
        mBetaM(6) = 0.095
        mAlphaF(1) = 0
        mAlphaF(2) = 0.117
        mAlphaF(3) = 0.223
        mAlphaF(4) = 0.216
        mAlphaF(5) = 0.328
        mAlphaF(6) = 0.25
        mAlphaF(7) = 0.194
        mBetaF(1) = 0
        mBetaF(2) = 0.099
        mBetaF(3) = 0.066
        mBetaF(4) = 0.062
        mBetaF(5) = 0.025
        mBetaF(6) = 0.076
    End Sub

    ''' <summary>
    ''' Index 0 returns "Pessimo" and 4 returns "Eccellente". Any index outside 0 to 4 yields an
    ''' empty string instead of an exception.
    ''' </summary>
    Public Function QualParl(ByVal Index As Integer) As String
        Dim spcTipi() As String = {"Pessimo", "Scarso", "Accettabile", "Buono", "Eccellente"}
        Return If(Index >= 0 And Index < spcTipi.Length, spcTipi(Index), "")
    End Function

    ''' <summary>
    ''' Affects only the minimum limits, so the STI itself is not recomputed here.
    ''' </summary>
    Public Property Bamplif() As Byte
        Get
            Return mBamplif
        End Get
        Set(ByVal value As Byte)
            mBamplif = value
            CalcStiMin()
        End Set
    End Property

    Public Property TipoAmb As Byte
        Get
            Return mTipoAmb
        End Get
        Set(value As Byte)
            mTipoAmb = value
            CalcStiMin()
        End Set
    End Property

    ''' <summary>
    ''' Recomputes STI because Bf chooses both the level offsets in CalcLs1m and the band weights.
    ''' </summary>
    Public Property Bf() As Byte
        Get
            Return mBf
        End Get
        Set(ByVal value As Byte)
            mBf = value
            CalcSTI()
        End Set
    End Property

    ''' <summary>
    ''' Zero means diffuse field only; non-zero adds the direct sound at this distance. C50 is
    ''' recalculated before STI, and CalcSTI recomputes it again at its end.
    ''' </summary>
    Public Property R() As Double
        Get
            Return mR
        End Get
        Set(ByVal value As Double)
            mR = value
            CalcC50()
            CalcSTI()
        End Set
    End Property


    ''' <summary>
    ''' Default indexed property, so Me(i) elsewhere reads or writes this band's background level.
    ''' </summary>
    Default Property Ln(ByVal index As Integer) As Double
        Get
            Return mLn(index)
        End Get
        Set(ByVal value As Double)
            mLn(index) = value
            CalcSTI()
        End Set
    End Property


    ''' <summary>
    ''' Keeps IDf consistent as 10·log10(Q); Q = 2 gives about 3.01. Q = 0 gives negative infinity,
    ''' and that band's MfF is then forced to 0.
    ''' </summary>
    Public Property Q(ByVal Index As Integer) As Double
        Get
            Return mQ(Index)
        End Get
        Set(ByVal value As Double)
            mQ(Index) = value
            mIDf(Index) = 10 * Math.Log10(mQ(Index))
            CalcSTI()
        End Set
    End Property

    ''' <summary>
    ''' Inverse of the Q setter: Q = 10^(IDf/10), so IDf = 3 gives Q of about 2.0. Whichever of Q
    ''' and IDf was set last wins.
    ''' </summary>
    Public Property IDf(ByVal Index As Integer) As Double
        Get
            Return mIDf(Index)
        End Get
        Set(ByVal value As Double)
            mIDf(Index) = value
            mQ(Index) = Math.Exp(Math.Log(10) * mIDf(Index) / 10)
            CalcSTI()
        End Set
    End Property

    ''' <summary>
    ''' Maps steps 1 to 5 onto LsA values of 54 to 78 dB in steps of 6. Other values leave LsA as it
    ''' was but still recompute.
    ''' </summary>
    Public Property IndSforzo() As Integer
        Get
            Return mIndSforzo
        End Get
        Set(ByVal value As Integer)
            mIndSforzo = value
            Select Case mIndSforzo
                Case 1
                    mLsA = 54
                Case 2
                    mLsA = 60
                Case 3
                    mLsA = 66
                Case 4
                    mLsA = 72
                Case 5
                    mLsA = 78
            End Select
            CalcSTI()
        End Set
    End Property

    Public Property LsA() As Double
        Get
            Return mLsA
        End Get
        Set(ByVal value As Double)
            mLsA = value
            CalcSTI()
        End Set
    End Property

    ''' <summary>
    ''' All C50 bands are recomputed, because CalcC50 loops over every band. Only this band's mRc2
    ''' is refreshed, and CalcRc then runs CalcSTI.
    ''' </summary>
    Public Property T(ByVal Index As Integer) As Double
        Get
            Return mT(Index)
        End Get
        Set(ByVal value As Double)
            mT(Index) = value
            CalcC50()
            CalcRc(Index)
        End Set
    End Property

    ''' <summary>
    ''' CalcRc() with no argument refreshes every band whose T is positive; bands with T ≤ 0 keep
    ''' their previous mRc2.
    ''' </summary>
    Public Property Vol() As Double
        Get
            Return mVol
        End Get
        Set(ByVal value As Double)
            mVol = value
            CalcC50()
            CalcRc()
            CalcStiMin()
        End Set
    End Property

    ''' <summary>
    ''' Square root of the stored mRc2. For example, Vol = 200 and T = 1 give mRc2 = 0.0032·200/1 =
    ''' 0.64, so Rc = 0.8.
    ''' </summary>
    Public ReadOnly Property Rc(ByVal index As Integer) As Double
        Get
            Return Math.Sqrt(mRc2(index))
        End Get
    End Property

    Public ReadOnly Property STImin As Double
        Get
            Return mSTImin
        End Get
    End Property

    Public ReadOnly Property C50min As Double
        Get
            Return mC50min
        End Get
    End Property

    Public ReadOnly Property MfF(ByVal indI As Integer, ByVal indJ As Integer) As Double
        Get
            Return mMfF(indI, indJ)
        End Get
    End Property

    Public ReadOnly Property M1fF(ByVal indI As Integer, ByVal indJ As Integer) As Double
        Get
            Return mM1fF(indI, indJ)
        End Get
    End Property

    Public ReadOnly Property SNeff(ByVal indI As Integer, ByVal indJ As Integer) As Double
        Get
            Return mSNeff(indI, indJ)
        End Get
    End Property

    Public ReadOnly Property TI(ByVal indI As Integer, ByVal indJ As Integer) As Double
        Get
            Return mTI(indI, indJ)
        End Get
    End Property

    Public ReadOnly Property MediaTI(ByVal index As Integer) As Double
        Get
            Return mMTI(index)
        End Get
    End Property

    Public ReadOnly Property STI() As Double
        Get
            Return mSTI
        End Get
    End Property

    Public ReadOnly Property IndQualParl As Integer
        Get
            Return mIndQualParl
        End Get
    End Property

    Public ReadOnly Property C50medio As Double
        Get
            Return mC50medio
        End Get
    End Property

    Public ReadOnly Property C50(ByVal Index As Integer) As Double
        Get
            Return mC50(Index)
        End Get
    End Property

    Public ReadOnly Property Fmod(ByVal index As Integer) As Double
        Get
            Return mFmod(index)
        End Get
    End Property

    Public ReadOnly Property Ls1m(ByVal index As Integer) As Double
        Get
            Return mLs1m(index)
        End Get
    End Property

    Public ReadOnly Property Lsr(ByVal index As Integer) As Double
        Get
            Return mLsr(index)
        End Get
    End Property

    Public ReadOnly Property Lsd(ByVal index As Integer) As Double
        Get
            Return mLsd(index)
        End Get
    End Property

    ''' <summary>
    ''' Both limits are reset first. TipoAmb 1 to 4 with Bamplif 0 gives 0.55 and C50 2 when Vol
    ''' &lt; 250, else 0.5. With Bamplif ≠ 0 it gives 0.6. Types 5 to 9 leave both limits at 0.
    ''' Types 0 and 10 fall to the ElseIf and give 0.6. Types 11 and up give 0.5 and -2.
    ''' </summary>
    Private Sub CalcStiMin()
        mC50min = 0
        mSTImin = 0
        If mTipoAmb > 0 AndAlso mTipoAmb < 10 Then
            If mTipoAmb <= 4 Then
                If mBamplif = 0 Then
                    If mVol < 250 Then
                        mSTImin = 0.55
                        mC50min = 2
                    Else
                        mSTImin = 0.5
                    End If
                Else
                    mSTImin = 0.6
                End If
            End If
        ElseIf mTipoAmb < 11 Then
            mSTImin = 0.6
            mC50min = 0
        Else
            mSTImin = 0.5
            mC50min = -2
        End If
    End Sub

    ''' <summary>
    ''' Index 0 means every band. An explicit band with T = 0 gets mRc2 reset to 0, which zeroes its
    ''' MfF in both models.
    ''' </summary>
    Private Sub CalcRc(Optional index As Integer = 0)
        If index = 0 Then
            For i As Integer = 1 To 7
                If mT(i) > 0 Then
                    mRc2(i) = 0.0032 * mVol / mT(i)
                End If
            Next i
        ElseIf mT(index) = 0 Then
            mRc2(index) = 0
        Else
            mRc2(index) = 0.0032 * mVol / mT(index)
        End If
        CalcSTI()
    End Sub

    ''' <summary>
    ''' Per-band speech level at 1 m is the A-weighted level plus the band offset; LsA = 60 in band
    ''' 4 for a male speaker gives 60 − 6.8 = 53.2.
    ''' </summary>
    Private Sub CalcLs1m()
        If mBf = 1 Then
            For i As Integer = 1 To 7
                mLs1m(i) = mLsA + mDeltaLsAf(i)
            Next i
        Else
            For i As Integer = 1 To 7
                mLs1m(i) = mLsA + mDeltaLsAm(i)
            Next i
        End If
    End Sub

    ''' <summary>
    ''' 2π·mFmod(j)·T(i)/13.8. For mFmod = 1 and T = 1 this is about 0.455; it is 0 whenever T is 0.
    ''' </summary>
    Private Function FT(ByVal i As Integer, ByVal j As Integer) As Double
        Return 2 * Math.PI * mFmod(j) * mT(i) / 13.8
    End Function

    ''' <summary>
    ''' Diffuse-only model used when R = 0. Bands where mRc2·Q is zero get MfF = 0 and keep their
    ''' previous Lsr, Lsd and Ls. Otherwise MfF = 1/(√(1+FT²)·x), where x = 1 + 10^((Ln − Lsr)/10);
    ''' for example FT = 0 and Lsr = Ln give x = 2 and MfF = 0.5.
    ''' </summary>
    Private Sub CalcMfFdiff()
        CalcLs1m()
        Dim x As Double
        For i As Integer = 1 To 7
            If mRc2(i) * mQ(i) = 0 Then
                For j As Integer = 1 To 14
                    mMfF(i, j) = 0
                Next j
            Else
                ' Reverberant level: the 1 m level minus 10·log10 of Q and of mRc2. Ls equals Lsr
                ' here because the direct part is set to none.
                mLsr(i) = mLs1m(i) - 10 * Math.Log10(mQ(i)) - 10 * Math.Log10(mRc2(i))
                mLsd(i) = 0
                mLs(i) = mLsr(i)
                x = 1.0# + Math.Exp(-(mLsr(i) - mLn(i)) / 10 * Math.Log(10))

                For j As Integer = 1 To 14
                    mMfF(i, j) = 1 / (Math.Sqrt(1 + FT(i, j) ^ 2) * x)
                Next j
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Direct-plus-diffuse model used when R ≠ 0. The guard on R·mRc2·Q skips bands that would
    ''' divide by zero or take the log of zero.
    ''' </summary>
    Private Sub CalcMfFDiffDir()
        CalcLs1m()
        Dim a, b, den As Double
        For i As Integer = 1 To 7
            If mR * mRc2(i) * mQ(i) = 0 Then
                For j As Integer = 1 To 14
                    mMfF(i, j) = 0
                Next j
            Else
                mLsr(i) = mLs1m(i) - 10 * Math.Log10(mQ(i)) - 10 * Math.Log10(mRc2(i))
                mLsd(i) = mLs1m(i) - 20 * Math.Log10(R)
                ' Energy sum of the direct and reverberant levels: equal values of 60 dB give
                ' about 63 dB.
                mLs(i) = 10 * Math.Log10(Math.Exp(Math.Log(10) * mLsd(i) / 10) + Math.Exp(Math.Log(10) * mLsr(i) / 10))
                ' The denominator does not depend on the j-th value of mFmod, so it is computed
                ' once per band. Its last term carries the noise relative to the combined speech
                ' level.
                den = mQ(i) / mR ^ 2 + 1 / mRc2(i) + mQ(i) * Math.Exp(Math.Log(10) * (-mLs(i) + mLn(i)) / 10)
                For j As Integer = 1 To 14
                    ' a and b are the two components whose magnitude √(a²+b²) forms the numerator
                    ' for each FT value.
                    a = mQ(i) / mR ^ 2 + 1 / (mRc2(i) * (1 + FT(i, j) ^ 2))
                    b = FT(i, j) / (mRc2(i) * (1 + FT(i, j) ^ 2))
                    If den = 0 Then
                        mMfF(i, j) = 0
                    Else
                        mMfF(i, j) = Math.Sqrt(a ^ 2 + b ^ 2) / den
                    End If
                Next j
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Scales each MfF by the share of the band intensity over itself plus masking from the band
    ''' below plus mIrs. mL(0) and mI(0) repeat band 1, so band 1 is masked by its own level.
    ''' </summary>
    Private Sub CorrMfF()
        Dim ModI(7) As Double
        mL(0) = 10 * Math.Log10(Math.Exp(Math.Log(10) * mLs(1) / 10) + Math.Exp(Math.Log(10) * mLn(1) / 10))
        mI(0) = Math.Exp(Math.Log(10) * mL(0) / 10)
        For i As Integer = 1 To 7
            mL(i) = 10 * Math.Log10(Math.Exp(Math.Log(10) * mLs(i) / 10) + Math.Exp(Math.Log(10) * mLn(i) / 10))
            mI(i) = Math.Exp(Math.Log(10) * mL(i) / 10)
            ' The first matching Case wins, so a level of exactly 63 uses the first formula and 67
            ' uses the second. Both pieces give -33.5 at 63 and -26.3 at 67. A level of 80 gives
            ' 0.5·80 − 59.8 = −19.8, and negative levels fall to -10.
            Select Case mL(i - 1)
                Case Is >= 100
                    mAmdB(i) = -10
                Case 0 To 63
                    mAmdB(i) = 0.5 * mL(i - 1) - 65
                Case 63 To 67
                    mAmdB(i) = 1.8 * mL(i - 1) - 146.9
                Case 67 To 100
                    mAmdB(i) = 0.5 * mL(i - 1) - 59.8
                Case Else
                    mAmdB(i) = -10
            End Select
            mAm(i) = Math.Exp(Math.Log(10) * mAmdB(i) / 10)
            mIam(i) = mI(i - 1) * mAm(i)
            ' ModI is below 1 whenever masking or mIrs is positive; for example I = Iam + Irs
            ' gives 0.5, halving every MfF of that band.
            ModI(i) = mI(i) / (mI(i) + mIam(i) + mIrs(i))
            For j As Integer = 1 To 14
                mM1fF(i, j) = mMfF(i, j) * ModI(i)
            Next
        Next i
    End Sub
    ''' <summary>
    ''' Main recalculation. The model is chosen by R, CorrMfF corrects MfF into M1fF, and M1fF is
    ''' converted to per-band means and weighted.
    ''' </summary>
    Private Sub CalcSTI()
        If mR = 0 Then
            CalcMfFdiff()
        Else
            CalcMfFDiffDir()
        End If

        CorrMfF()

        For i As Integer = 1 To 7
            mMTI(i) = 0
            For j As Integer = 1 To 14
                ' SNeff = 10·log10(m/(1−m)), so m = 0.5 gives 0 dB and TI 0.5. m = 0 gives
                ' negative infinity, clamped to -15 and TI 0. m = 1 divides by zero, and the
                ' result is clamped to 15 and TI 1.
                mSNeff(i, j) = 10 * Math.Log10(mM1fF(i, j) / (1 - mM1fF(i, j)))
                If mSNeff(i, j) < -15 Then mSNeff(i, j) = -15
                If mSNeff(i, j) > 15 Then mSNeff(i, j) = 15
                mTI(i, j) = (mSNeff(i, j) + 15) / 30
                mMTI(i) += mTI(i, j)
            Next j
            mMTI(i) /= 14
        Next i

        ' Weighted sum with penalties between neighbouring bands. With every MTI = 1, the male
        ' weights give 1.381 − 0.381 = 1.0 and the female weights give 1.328 − 0.328 = 1.0.
        mSTI = 0
        If mBf = 1 Then
            For i As Integer = 1 To 6
                mSTI += mAlphaF(i) * mMTI(i) - mBetaF(i) * Math.Sqrt(mMTI(i) * mMTI(i + 1))
            Next i
            mSTI += mAlphaF(7) * mMTI(7)
        Else
            For i As Integer = 1 To 6
                mSTI += mAlphaM(i) * mMTI(i) - mBetaM(i) * Math.Sqrt(mMTI(i) * mMTI(i + 1))
            Next i
            mSTI += mAlphaM(7) * mMTI(7)
        End If

        ' Ranges are tested in order, so a value on a shared edge such as 0.45 takes the lower
        ' index. A result outside 0 to 1 leaves the previous index unchanged.
        Select Case mSTI
            Case 0 To 0.29999999999999999
                mIndQualParl = 0
            Case 0.3 To 0.45
                mIndQualParl = 1
            Case 0.45 To 0.6
                mIndQualParl = 2
            Case 0.6 To 0.75
                mIndQualParl = 3
            Case 0.75 To 1.0#
                mIndQualParl = 4
        End Select
        CalcC50()
    End Sub
    ''' <summary>
    ''' With R = 0, C50 = 10·log10(e^(0.691/T) − 1); T = 0.5 gives about 4.75 dB and T = 1 gives
    ''' about 0.0 dB. Bands with a zero T, and with a zero Vol or R in the direct case, are set to
    ''' 0.
    ''' </summary>
    Private Sub CalcC50()
        If mR = 0 Then
            For i As Integer = 1 To 7
                If mT(i) = 0 Then
                    mC50(i) = 0
                Else
                    mC50(i) = 10 * Math.Log10(Math.Exp(0.691 / mT(i)) - 1)
                End If
            Next i
        Else
            Dim num, den As Double
            For i As Integer = 1 To 7
                If mT(i) * mVol * mR = 0 Then
                    mC50(i) = 0
                Else
                    num = 100 / mR ^ 2 + 31200 * mT(i) / mVol * (1 - Math.Exp(-0.691 / mT(i))) * Math.Exp(-0.04 * mR / mT(i))
                    den = 31200 * mT(i) / mVol * Math.Exp(-0.691 / mT(i)) * Math.Exp(-0.04 * mR / mT(i))
                    mC50(i) = 10 * Math.Log10(num / den)
                End If
            Next i
        End If
        ' The mean covers only bands 3 to 5 (500 Hz, 1 kHz and 2 kHz). A band with C50 = 0 is
        ' still counted in it.
        mC50medio = 0
        For i As Integer = 3 To 5
            mC50medio += mC50(i)
        Next i
        mC50medio /= 3
    End Sub
    ''' <summary>
    ''' Appends a new page with input and result tables. Values are read back through properties, so
    ''' this method triggers no recalculation.
    ''' </summary>
    Public Sub Scrivi(ByRef sec As MigraDoc.DocumentObjectModel.Section)
        Dim spcFreq() As String = {"125Hz", "250Hz", "500Hz", "1kHz", "2kHz", "4kHz", "8kHz"}
        sec.AddPageBreak()
        sec.AddParagraph.AddFormattedText("Speech Transmission Index e Chiarezza", "Heading4")
        sec.AddParagraph()

        sec.AddParagraph.AddFormattedText("Dati di ingresso", MigraDoc.DocumentObjectModel.TextFormat.Bold)
        Dim tab As MigraDoc.DocumentObjectModel.Tables.Table
        Dim row As MigraDoc.DocumentObjectModel.Tables.Row
        tab = sec.AddTable
        tab.Borders.Width = MigraDoc.DocumentObjectModel.Unit.FromPoint(1)
        tab.Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Center
        tab.AddColumn(MigraDoc.DocumentObjectModel.Unit.FromCentimeter(6.5)).Shading.Color = ZenvozoRtfRep.lightGray
        tab.AddColumn(MigraDoc.DocumentObjectModel.Unit.FromCentimeter(10.5)).Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Left

        row = tab.AddRow
        row(0).AddParagraph("Metodo di calcolo")
        ' The report describes the calculation method from R, using the same zero test as CalcSTI.
        If R = 0 Then
            row(1).AddParagraph("Campo riverberato diffuso con contributo del suono diretto trascurabile")
        Else
            row(1).AddParagraph("Campo riverberato diffuso e contributo del suono diretto")
            row = tab.AddRow
            row(0).AddParagraph("Distanza tra parlatore e ascoltatore [m]")
            row(1).AddParagraph(R.ToString)
        End If
        row = tab.AddRow
        row(0).AddParagraph("Parlatore")
        row(1).AddParagraph(If(Bf = 1, "Femmina", "Maschio"))
        If IndSforzo > 0 Then
            row = tab.AddRow
            row(0).AddParagraph("Sforzo vocale")
            row(1).AddParagraph(STIIndSforzoDescr(IndSforzo))
        End If
        row = tab.AddRow
        row(0).AddParagraph("Livello di pressione sonora a 1m [dBA]")
        row(1).AddParagraph(LsA.ToString)

        sec.AddParagraph()
        ' Header-only template that is never added itself. Each block adds a clone and then fills
        ' it through sec.LastTable, so every table starts with the same frequency row and an empty
        ' first cell.
        Dim tabFreq As New MigraDoc.DocumentObjectModel.Tables.Table
        tabFreq.Borders.Width = MigraDoc.DocumentObjectModel.Unit.FromPoint(1)
        tabFreq.Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Center
        tabFreq.AddColumn(MigraDoc.DocumentObjectModel.Unit.FromCentimeter(6.5)).Shading.Color = ZenvozoRtfRep.lightGray
        For i As Integer = 1 To 7
            tabFreq.AddColumn(MigraDoc.DocumentObjectModel.Unit.FromCentimeter(1.5)).Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Left
        Next i
        row = tabFreq.AddRow
        row.Shading.Color = ZenvozoRtfRep.lightGray
        For j As Integer = 1 To 7
            row(j).AddParagraph(spcFreq(j - 1))
        Next j

        sec.AddParagraph.AddFormattedText("Tempo di riverberazione", MigraDoc.DocumentObjectModel.TextFormat.Bold)
        sec.Add(tabFreq.Clone)
        tab = sec.LastTable
        row = tab.AddRow()
        row(0).AddParagraph("T [s]")
        For j As Integer = 1 To 7
            row(j).AddParagraph(T(j).ToString("0.00"))
        Next j

        sec.AddParagraph()
        sec.AddParagraph.AddFormattedText("Direttività della sorgente", MigraDoc.DocumentObjectModel.TextFormat.Bold)
        sec.Add(tabFreq.Clone)
        tab = sec.LastTable
        row = tab.AddRow()
        row(0).AddParagraph("Q")
        For j As Integer = 1 To 7
            row(j).AddParagraph(Q(j).ToString("0.0"))
        Next j
        row = tab.AddRow()
        row(0).AddParagraph("ID")
        For j As Integer = 1 To 7
            row(j).AddParagraph(IDf(j).ToString("0.0"))
        Next j

        sec.AddParagraph()
        sec.AddParagraph.AddFormattedText("Livello del rumore di fondo", MigraDoc.DocumentObjectModel.TextFormat.Bold)
        sec.Add(tabFreq.Clone)
        tab = sec.LastTable
        row = tab.AddRow()
        Dim pf = row(0).AddParagraph("L")
        pf.AddFormattedText("n", "ped")
        pf.AddText(" [dB]")
        For i As Integer = 1 To 7
            row(i).AddParagraph(Me(i).ToString("0.0"))
        Next i

        sec.AddParagraph()
        sec.AddParagraph.AddFormattedText("Chiarezza", MigraDoc.DocumentObjectModel.TextFormat.Bold)
        sec.Add(tabFreq.Clone)
        tab = sec.LastTable
        row = tab.AddRow()
        row(0).AddParagraph("C50")
        For j As Integer = 1 To 7
            row(j).AddParagraph(C50(j).ToString("0.0"))
        Next j
        row = tab.AddRow()
        row(0).AddParagraph("C50 medio")
        row(1).MergeRight = 6
        row(1).AddParagraph(C50medio.ToString("0.0"))
        row = tab.AddRow()
        row(0).AddParagraph("C50 minimo")
        row(1).MergeRight = 6
        ' A limit of 0 prints as "-", but the check below still compares against it.
        row(1).AddParagraph(If(C50min <> 0, C50min.ToString("0.0"), "-"))

        row = tab.AddRow
        row(1).MergeRight = 6
        row(0).AddParagraph("Verifica limite")
        ' The comparison is strict: the helper gets 1 only when C50medio exceeds C50min, else 0.
        ' Its tuple supplies the text (Item1), the color (Item2) and the font name (Item3).
        Dim ct = ZenvozoRif.SetComparisonResult(If(C50medio > C50min, 1, 0))
        row(1).AddParagraph().AddFormattedText(ct.Item1, New MigraDoc.DocumentObjectModel.Font(ct.Item3.OriginalFontName) With {.Color = MigraDoc.DocumentObjectModel.Color.FromRgb(ct.Item2.R, ct.Item2.G, ct.Item2.B)})

        sec.AddParagraph()
        sec.AddParagraph.AddFormattedText("Indice di trasmissione del parlato", MigraDoc.DocumentObjectModel.TextFormat.Bold)
        tab = sec.AddTable
        tab.Borders.Width = MigraDoc.DocumentObjectModel.Unit.FromPoint(1)
        tab.Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Center
        tab.AddColumn(MigraDoc.DocumentObjectModel.Unit.FromCentimeter(6.5)).Shading.Color = ZenvozoRtfRep.lightGray
        tab.AddColumn(MigraDoc.DocumentObjectModel.Unit.FromCentimeter(10.5)).Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Left

        row = tab.AddRow()
        row(0).AddParagraph("STI")
        row(1).AddParagraph(STI.ToString("0.00"))

        row = tab.AddRow()
        row(0).AddParagraph("STI minimo")
        row(1).AddParagraph(If(STImin <> 0, STImin.ToString("0.00"), "-"))

        row = tab.AddRow()
        row(0).AddParagraph("Qualità del parlato")
        row(1).AddParagraph(QualParl(IndQualParl))

        row = tab.AddRow
        row(0).AddParagraph("Verifica limite")
        ' Same strict test for STI; a value equal to the minimum is reported as not passing.
        ct = ZenvozoRif.SetComparisonResult(If(STI > STImin, 1, 0))
        row(1).AddParagraph().AddFormattedText(ct.Item1, New MigraDoc.DocumentObjectModel.Font(ct.Item3.OriginalFontName) With {.Color = MigraDoc.DocumentObjectModel.Color.FromRgb(ct.Item2.R, ct.Item2.G, ct.Item2.B)})

    End Sub

    ''' <summary>
    ''' Writes one STI row and seven STIfreq rows in one transaction. If an insert throws, the Using
    ''' block disposes the transaction without the commit.
    ''' </summary>
    Public Sub Salva(ByVal cnn As OleDb.OleDbConnection, ByVal ID As Integer)
        Dim dbTrans As OleDbTransaction = cnn.BeginTransaction
        Using dbTrans
        Dim dbCmd As OleDbCommand
        dbCmd = New OleDbCommand("", cnn, dbTrans)
        dbCmd.CommandText = "INSERT INTO STI (ID, bAmplif, bF, indSforzo, LsA, r) VALUES (@ID, @bAmplif, @bF, @indSforzo, @LsA, @r)"
        ' OleDb binds parameters by position, not by name, so the AddWithValue order must follow
        ' the column list.
        With dbCmd.Parameters
            .AddWithValue("@ID", ID)
            .AddWithValue("@bAmplif", Bamplif)
            .AddWithValue("@bF", Bf)
            .AddWithValue("@indSforzo", IndSforzo)
            .AddWithValue("@LsA", LsA)
            .AddWithValue("@r", R)
        End With
        dbCmd.ExecuteNonQuery()
        For i As Integer = 1 To 7
            dbCmd.CommandText = "INSERT INTO STIfreq (ID, freq, T, Q, IDf, Ln) VALUES (@ID, @freq, @T, @Q, @IDf, @Ln)"
            With dbCmd.Parameters
                ' The command is reused, so the previous parameter set is cleared before binding
                ' the band values.
                .Clear()
                .AddWithValue("@ID", ID)
                .AddWithValue("@freq", i)
                .AddWithValue("@T", T(i))
                .AddWithValue("@Q", Q(i))
                .AddWithValue("@IDf", IDf(i))
                .AddWithValue("@Ln", Me(i))
            End With
            dbCmd.ExecuteNonQuery()
        Next i
        dbTrans.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Unlike the OleDb overload this runs without a transaction and writes the backing fields
    ''' directly. Rows already inserted stay in place if a later insert fails.
    ''' </summary>
    Public Sub Salva(ByVal cnn As System.Data.SQLite.SQLiteConnection, ByVal ID As Integer)
        Dim dbCmd As New System.Data.SQLite.SQLiteCommand("", cnn)
        dbCmd.CommandText = "INSERT INTO STI " _
            & "(ID,bAmplif,bF,indSforzo,LsA,r) VALUES (@ID,@bAmplif,@bF,@indSforzo,@LsA,@r)"
        With dbCmd.Parameters
            .AddWithValue("@ID", ID)
            .AddWithValue("@bAmplif", mBamplif)
            .AddWithValue("@bF", mBf)
            .AddWithValue("@indSforzo", mIndSforzo)
            .AddWithValue("@LsA", mLsA)
            .AddWithValue("@r", mR)
        End With
        Try
            dbCmd.ExecuteNonQuery()
        Catch ex As Exception
            ' A missing table is created and the insert retried. The retry also runs for any other
            ' error, so that error surfaces again from the second call.
            If ex.Message Like "*no such table*" Then CreaTabella(cnn)
            dbCmd.ExecuteNonQuery()
        End Try

        For i As Integer = 1 To 7
            Try
                dbCmd.CommandText = "INSERT INTO STIfreq " _
                    & "(ID,freq,T,Q,IDf,Ln) VALUES (@ID,@freq,@T,@Q,@IDf,@Ln)"
                With dbCmd.Parameters
                    .Clear()
                    .AddWithValue("@ID", ID)
                    .AddWithValue("@freq", i)
                    .AddWithValue("@T", mT(i))
                    .AddWithValue("@Q", mQ(i))
                    .AddWithValue("@IDf", mIDf(i))
                    .AddWithValue("@Ln", mLn(i))
                End With
                dbCmd.ExecuteNonQuery()
            Catch ex As Exception
                ' Tables made by CreaTabella lack the IDf column, so on a fresh database the first
                ' band insert fails here, the column is added and the row is retried. Errors not
                ' mentioning IDf are swallowed, skipping that band.
                If ex.Message Like "*IDf*" Then
                    Dim sqlc As New System.Data.SQLite.SQLiteCommand("ALTER TABLE STIfreq ADD IDf DOUBLE DEFAULT 0", cnn)
                    sqlc.ExecuteNonQuery()
                    dbCmd.ExecuteNonQuery()
                End If
            End Try
        Next
    End Sub

    Public Sub Elimina(ByVal cnn As System.Data.SQLite.SQLiteConnection, ByVal ID As Integer)
        Dim cmd As New System.Data.SQLite.SQLiteCommand("DELETE FROM STI WHERE ID=@ID", cnn)
        cmd.Parameters.AddWithValue("@ID", ID)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            If ex.Message Like "*no such table:*" Then CreaTabella(cnn)
        End Try
        Try
            cmd.CommandText = "DELETE FROM STIfreq WHERE ID=@ID"
            cmd.ExecuteNonQuery()
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Values are assigned through the setters, so each assignment recalculates. When reading STI
    ''' fails with a message containing "STI", the same fields are read from the assorb table
    ''' instead.
    ''' </summary>
    Public Sub Apri(ByVal cnn As OleDb.OleDbConnection, ByVal ID As Integer)
        Try
            Dim cmd As New OleDbCommand("SELECT * FROM STI WHERE ID=@ID", cnn)
            cmd.Parameters.AddWithValue("@ID", ID)
            Using dbR As OleDbDataReader = cmd.ExecuteReader
            If dbR.HasRows Then
                dbR.Read()
                Bamplif = CByte(dbR("bAmplif"))
                Bf = CByte(dbR("bF"))
                IndSforzo = CByte(dbR("indSforzo"))
                LsA = CDbl(dbR("LsA"))
                R = CDbl(dbR("r"))
            End If
            End Using
        Catch ex As Exception
            If ex.Message Like "*STI*" Then
                Dim cmd As New OleDbCommand("SELECT * FROM assorb WHERE ID=@ID", cnn)
                cmd.Parameters.AddWithValue("@ID", ID)
                Dim dbR As OleDbDataReader = cmd.ExecuteReader
                If dbR.HasRows Then
                    dbR.Read()
                    Bamplif = CByte(dbR("bAmplif"))
                    Bf = CByte(dbR("bF"))
                    IndSforzo = CByte(dbR("indSforzo"))
                    LsA = CDbl(dbR("LsA"))
                    R = CDbl(dbR("r"))
                End If
                dbR.Close()
            End If
        End Try
        Try
            Dim cmd As New OleDbCommand("SELECT * FROM STIfreq WHERE ID=@ID ORDER BY freq", cnn)
            cmd.Parameters.AddWithValue("@ID", ID)
            ' The freq column is used directly as the band index 1 to 7. Because Q is assigned
            ' before IDf, the stored IDf wins and Q is recomputed from it.
            Using dbR As OleDbDataReader = cmd.ExecuteReader
            Do While dbR.Read
                Try
                    Me.T(CInt(dbR("freq"))) = CDbl(dbR("T"))
                Catch
                End Try
                Me.Q(CInt(dbR("freq"))) = CDbl(dbR("Q"))
                Me.IDf(CInt(dbR("freq"))) = CDbl(dbR("IDf"))
                Me(CInt(dbR("freq"))) = CDbl(dbR("Ln"))
            Loop
            End Using
        Catch ex As Exception
            ' Fallback when STIfreq fails: the per-band columns are read from the STI table, with
            ' IDf and Ln optional. Any other error is shown to the user.
            If ex.Message Like "*STIfreq*" Then
                Dim cmd As New OleDbCommand("SELECT * FROM STI WHERE ID=@ID ORDER BY freq", cnn)
                cmd.Parameters.AddWithValue("@ID", ID)
                Dim dbR As OleDbDataReader = cmd.ExecuteReader
                Do While dbR.Read
                    Try
                        Me.T(CInt(dbR("freq"))) = CDbl(dbR("T"))
                    Catch
                    End Try
                    Me.Q(CInt(dbR("freq"))) = CDbl(dbR("Q"))
                    Try
                        Me.IDf(CInt(dbR("freq"))) = CDbl(dbR("IDf"))
                        Me(CInt(dbR("freq"))) = CDbl(dbR("Ln"))
                    Catch
                    End Try
                Loop
                dbR.Close()
            Else
                MessageBox.Show(ex.Message)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' R is set first so the later setters already run the model that matches the distance. Errors
    ''' about a missing table are silent; other errors are shown.
    ''' </summary>
    Public Sub Apri(ByVal cnn As System.Data.SQLite.SQLiteConnection, ByVal ID As Integer)
        Try
            Dim sqlc As New System.Data.SQLite.SQLiteCommand("SELECT * FROM STI WHERE ID=@ID", cnn)
            sqlc.Parameters.AddWithValue("@ID", ID)
            Using sqlr As System.Data.SQLite.SQLiteDataReader = sqlc.ExecuteReader
            If sqlr.HasRows Then
                sqlr.Read()
                R = CDbl(sqlr("r"))
                Bamplif = CByte(sqlr("bAmplif"))
                Bf = CByte(sqlr("bF"))
                IndSforzo = CByte(sqlr("indSforzo"))
                LsA = CDbl(sqlr("LsA"))
            End If
            End Using
        Catch ex As Exception
            If Not ex.Message Like "*no such table*" Then MessageBox.Show(ex.Message)
        End Try
        Try
            Dim sqlc As New System.Data.SQLite.SQLiteCommand("SELECT * FROM STIfreq WHERE ID=@ID ORDER BY freq", cnn)
            sqlc.Parameters.AddWithValue("@ID", ID)
            Using sqlr As System.Data.SQLite.SQLiteDataReader = sqlc.ExecuteReader
            Do While sqlr.Read
                Try
                    T(CInt(sqlr("freq"))) = CDbl(sqlr("T"))
                Catch
                End Try
                Q(CInt(sqlr("freq"))) = CDbl(sqlr("Q"))
                ' IDf may be absent in older tables; when it is, Q keeps the value just read.
                Try
                    IDf(CInt(sqlr("freq"))) = CDbl(sqlr("IDf"))
                Catch
                End Try
                Me(CInt(sqlr("freq"))) = CDbl(sqlr("Ln"))
            Loop
            End Using
        Catch ex As Exception
            If Not ex.Message Like "*no such table*" Then MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Creates both tables without the IDf column. Salva for SQLite adds that column later, when
    ''' the first band insert fails on it.
    ''' </summary>
    Private Sub CreaTabella(ByVal cnn As System.Data.SQLite.SQLiteConnection)
        Dim cmdM As System.Data.SQLite.SQLiteCommand
        Dim cmdS As String = "CREATE TABLE STI ("
        cmdS += "ID INT DEFAULT 0,"
        cmdS += "bAmplif TINYINT DEFAULT 0,"
        cmdS += "bF TINYINT DEFAULT 0,"
        cmdS += "indSforzo TINYINT DEFAULT 0,"
        cmdS += "LsA DOUBLE DEFAULT 0,"
        cmdS += "r DOUBLE DEFAULT 0)"
        cmdM = New System.Data.SQLite.SQLiteCommand(cmdS, cnn)
        cmdM.ExecuteNonQuery()
        cmdS = "CREATE TABLE STIfreq ("
        cmdS += "ID INT DEFAULT 0,"
        cmdS += "freq TINYINT DEFAULT 0,"
        cmdS += "T DOUBLE DEFAULT 0,"
        cmdS += "Q DOUBLE DEFAULT 0,"
        cmdS += "Ln DOUBLE DEFAULT 0)"
        cmdM.CommandText = cmdS
        cmdM.ExecuteNonQuery()
    End Sub

End Class
