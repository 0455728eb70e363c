' Computes a room's reverberation times in six frequency bands (125 Hz to 4 kHz) from its volume,
' its absorbing surfaces and objects, and air absorption, and compares them with the reference
' values labelled DPCM 5/12/97, UNI 11367 and UNI 11532-2. Property setters drive the
' recomputation. Geometry and air settings flow through CalcVolN, then CalcAair, then CalcIndice,
' which in turn runs CalcTirreg for the per-axis estimate and CalcTcalc for measured times.
' CalcTott separately derives the reference limits. The ElemAss, ElemAssMis and Oggetti lists are
' public and nothing watches them, so after editing them a caller must run CalcVolN or CalcIndice.
' The Disegna methods draw charts, the Scrivi methods write a MigraDoc report section that embeds
' those charts as PNG files, and Apri, Salva, Elimina and CreaTabella load and store the whole
' state in OleDb or SQLite tables.
Imports System.Math
Imports System.Linq
Imports it.zenvozo.base
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Tables

Public Class ClsAssorb
    Inherits ClsRap

    ''' <summary>
    ''' Surface and object elements used in the calculation. CalcIndice sums their Aass per band,
    ''' and CalcTirreg sorts them by supAss and Tipo. Adding or removing items recomputes nothing,
    ''' so run CalcIndice afterwards.
    ''' </summary>
    Public ElemAss As List(Of ClsElemAssorb)
    ''' <summary>
    ''' Elements for the measured-time correction. Amis sums them per band and CalcTcalc uses that
    ''' sum. Salva stores them with bMis True, and Apri routes rows back here by that flag.
    ''' </summary>
    Public ElemAssMis As List(Of ClsElemAssorb)
    ''' <summary>
    ''' Objects whose Vol times Nr is subtracted from VolL by CalcVolN; only their descr, Vol and Nr
    ''' are used.
    ''' </summary>
    Public Oggetti As List(Of ClsElemAssorb)
    ''' <summary>
    ''' Total area of ElemAss, rebuilt by CalcIndice only when ElemAss is non-empty.
    ''' </summary>
    Private mAreaTot As Double
    Public ReadOnly Property AreaTot As Double
        Get
            Return mAreaTot
        End Get
    End Property
    ''' <summary>
    ''' Per-band total absorption area: the air term mAair plus every ElemAss element's Aass,
    ''' rebuilt by CalcIndice and divided into 0.16·VolN to give mTriv.
    ''' </summary>
    Private mAassTot(5) As Double

    ''' <summary>
    ''' Filled by CalcAair as 4·VolN·mPAC(row, band)/1000; see mPAC for how the row is chosen.
    ''' </summary>
    Private mAair(5) As Double  'area di assorbimento equivalente dell'aria
    Public ReadOnly Property Aair(Index As Integer) As Double
        Get
            Return mAair(Index)
        End Get
    End Property
    ''' <summary>
    ''' Net volume set by CalcVolN, never negative; it is the volume used in every reverberation
    ''' formula except CalcTcalc.
    ''' </summary>
    Public ReadOnly Property VolN As Double
        Get
            Return mVolN
        End Get
    End Property
    ''' <summary>
    ''' Constant c0 used by N, by A and by the 55.3/c0·V/A time terms in CalcTirreg.
    ''' </summary>
    Private Const c0 As Double = 345.6

    ''' <summary>
    ''' Six rows by six bands. Every read picks row (mIndTemp - 1) * 3 + mIndUr - 1, so IndTemp 1..2
    ''' with IndUr 1..3 covers rows 0..5. With the defaults 2 and 2 the row is 4, whose 125 Hz value
    ''' 0.1 gives Aair(0) = 4·100·0.1/1000 = 0.04 m² for VolN 100. A computed row outside 0..5
    ''' throws IndexOutOfRangeException.
    ''' </summary>
    Private mPAC(,) As Double = {
        {0.1, 0.2, 0.5, 1.1, 2.7, 9.4},
        {0.1, 0.2, 0.5, 0.8, 1.8, 5.9},
        {0.1, 0.2, 0.5, 0.7, 1.4, 4.4},
        {0.1, 0.3, 0.6, 1.0, 1.9, 5.8},
        {0.1, 0.3, 0.6, 1.0, 1.7, 4.1},
        {0.1, 0.3, 0.6, 1.1, 1.7, 3.5}
    }
    ''' <summary>
    ''' Default 2 matches the IndTemp column default in CreaTabella, so new records and old archives
    ''' start on the same mPAC row.
    ''' </summary>
    Private mIndTemp As Byte = 2
    ''' <summary>
    ''' Each assignment reruns CalcAair and through it the whole CalcIndice chain. The report prints
    ''' IndTemp * 10 as the temperature in °C, so 2 appears as 20.
    ''' </summary>
    Public Property IndTemp As Byte
        Get
            Return mIndTemp
        End Get
        Set(value As Byte)
            mIndTemp = value
            CalcAair()
        End Set
    End Property
    Private mIndUr As Byte = 2
    ''' <summary>
    ''' Like IndTemp, each assignment reruns CalcAair. The report prints AssIndUrDescr(IndUr) with
    ''' the percent sign removed.
    ''' </summary>
    Public Property IndUr As Byte
        Get
            Return mIndUr
        End Get
        Set(value As Byte)
            mIndUr = value
            CalcAair()
        End Set
    End Property

    ''' <summary>
    ''' Share of VolL taken by Oggetti, (VolL - VolN) / VolL, set by CalcVolN; it is 1 when VolL is
    ''' 0.
    ''' </summary>
    Private mPsi As Double
    Public ReadOnly Property Psi As Double
        Get
            Return mPsi
        End Get
    End Property

    ''' <summary>
    ''' Filled by CalcIndice as 0.16·VolN / mAassTot per band; entries 1..4 are averaged into
    ''' Indice.
    ''' </summary>
    Private mTriv(5) As Double 'valore del tempo di riverberazione indipendentemente dalle dimensioni dell'ambiente
    ''' <summary>
    ''' Measured times entered through Tmis. When all six are zero there is no measurement, which
    ''' CalcTcalc and ScriviCalc both test.
    ''' </summary>
    Private mTmis(5) As Double
    ''' <summary>
    ''' Corrected measured times from CalcTcalc; left unchanged while every Tmis is zero.
    ''' </summary>
    Private mTcalc(5) As Double
    ''' <summary>
    ''' Setting a value does not refresh mTcalc; that happens the next time CalcIndice runs
    ''' CalcTcalc.
    ''' </summary>
    Public Property Tmis(Index As Integer) As Double
        Get
            Return mTmis(Index)
        End Get
        Set(value As Double)
            mTmis(Index) = value
        End Set
    End Property
    ''' <summary>
    ''' Summed afresh on every read from ElemAssMis, so there is no cache to refresh; 0 when the
    ''' list is empty.
    ''' </summary>
    Public ReadOnly Property Amis(Index As Integer) As Double
        Get
            Return ElemAssMis.Sum(Function(e) e.Aass(Index))
        End Get
    End Property
    ''' <summary>
    ''' Returns the array field itself, so callers see later recalculations, and any write through
    ''' it changes this object's data.
    ''' </summary>
    Public ReadOnly Property Tcalc() As Double()
        Get
            Return mTcalc
        End Get
    End Property
    ''' <summary>
    ''' Writable per band, but the next CalcIndice with a non-empty ElemAss overwrites all six
    ''' values.
    ''' </summary>
    Public Property Triv(Index As Integer) As Double
        Get
            Return mTriv(Index)
        End Get
        Set(value As Double)
            mTriv(Index) = value
        End Set
    End Property
    ''' <summary>
    ''' UNI 11367 optimum time from CalcTott; 0 when Tipo or VolN fall outside the handled cases.
    ''' </summary>
    Private mTott As Double
    Public ReadOnly Property Tott As Double
        Get
            Return mTott
        End Get
    End Property
    ''' <summary>
    ''' Always 1.2 × mTott, set together with it in CalcTott.
    ''' </summary>
    Private mTmax As Double
    Public ReadOnly Property Tmax As Double
        Get
            Return mTmax
        End Get
    End Property
    ''' <summary>
    ''' UNI 11532-2 target from CalcTott, chosen by TipoAmb. For TipoAmb 6 it is a maximum derived
    ''' from mAsuVmin.
    ''' </summary>
    Private mTottCam As Double
    Public ReadOnly Property TottCam As Double
        Get
            Return mTottCam
        End Get
    End Property
    ''' <summary>
    ''' Eight entries, 0..7. Entries 1..6 line up with the bands 125 Hz..4 kHz at chart x 1..6, and
    ''' entries 0 and 7 are the curve end points at x 0 and 7.
    ''' </summary>
    Private mTmaxCam(7) As Double
    Public ReadOnly Property TmaxCam(Index As Integer) As Double
        Get
            Return mTmaxCam(Index)
        End Get

    End Property
    ''' <summary>
    ''' Lower bound of the conformity range, with the same 0..7 layout as mTmaxCam.
    ''' </summary>
    Private mTminCam(7) As Double
    Public ReadOnly Property TminCam(Index As Integer) As Double
        Get
            Return mTminCam(Index)
        End Get

    End Property
    ''' <summary>
    ''' Category read by CalcTott only when TipoAmb is 6; values 1..5 select mAsuVmin.
    ''' </summary>
    Private mSttCatA6 As Byte
    ''' <summary>
    ''' Each assignment reruns CalcTott. The TipoAmb setter writes 0 here whenever TipoAmb becomes
    ''' 0.
    ''' </summary>
    Public Property SttCatA6 As Byte
        Get
            Return mSttCatA6
        End Get
        Set(value As Byte)
            mSttCatA6 = value
            CalcTott()
        End Set
    End Property
    ''' <summary>
    ''' Minimum A/V ratio in m²/m³ for TipoAmb 6, set in CalcTott from SttCatA6 and H. CalcTott
    ''' leaves it unchanged for categories outside 1..5.
    ''' </summary>
    Private mAsuVmin As Double
    Public ReadOnly Property AsuVmin As Double
        Get
            Return mAsuVmin
        End Get

    End Property
    ''' <summary>
    ''' Room dimensions used by N, A and the A1 terms in CalcTirreg; when all three multiply to a
    ''' positive value they also replace VolL.
    ''' </summary>
    Private mH As Double
    Private mB As Double
    Private mL As Double
    Private mVolL As Double 'volume lordo ambiente
    Private mVolN As Double 'volume netto
    ''' <summary>
    ''' Assigning VolL replaces any L·B·H product and reruns CalcVolN, CalcTott and CalcIndice.
    ''' CalcVolN already ends in CalcIndice, so that chain runs twice.
    ''' </summary>
    Public Property VolL As Double
        Get
            Return mVolL
        End Get
        Set(value As Double)
            mVolL = value
            CalcVolN()
            CalcTott()
            CalcIndice()
        End Set
    End Property
    ''' <summary>
    ''' The STI object. CalcVolN copies VolN into STI.Vol, and TipoAmb is stored on it rather than
    ''' in this class.
    ''' </summary>
    Public STI As New ClsSTI

    ''' <summary>
    ''' Band centres 125..4000 Hz set in New. Index 0..5 is the band index shared by every per-band
    ''' array here.
    ''' </summary>
    Private mF(5) As Double
    ''' <summary>
    ''' mDelta(side, band). Side 0..5 follows supAss 1..6, labelled in ScriviIrreg as x=0, x=L, y=0,
    ''' y=B, z=0 and z=H. Every entry starts at 0.05 in New.
    ''' </summary>
    Private mDelta(5, 5) As Double
    ''' <summary>
    ''' Per-band results of CalcTirreg. N fills mNx..mNz, A and the wall sums fill mAd..mAz, Delta
    ''' and objects fill the mA1 arrays, combining them fills the mAstar arrays, and those give the
    ''' T arrays.
    ''' </summary>
    Private mNx(5) As Double
    Private mNy(5) As Double
    Private mNz(5) As Double
    Private mAd(5) As Double
    Private mAx(5) As Double
    Private mAy(5) As Double
    Private mAz(5) As Double
    Private mA1d(5) As Double
    Private mA1x(5) As Double
    Private mA1y(5) As Double
    Private mA1z(5) As Double
    Private mAstarD(5) As Double
    Private mAstarX(5) As Double
    Private mAstarY(5) As Double
    Private mAstarZ(5) As Double
    Private mTx(5) As Double
    Private mTy(5) As Double
    Private mTz(5) As Double
    Private mTd(5) As Double
    ''' <summary>
    ''' Estimate chosen per band in CalcTirreg, from aEq below Ft or from the mean of Tx, Ty, Tz and
    ''' Td otherwise.
    ''' </summary>
    Private mTestim(5) As Double
    ''' <summary>
    ''' Default property: indexing the object itself, as in assorb(2), returns Nx(2).
    ''' </summary>
    Default Public Shadows ReadOnly Property Nx(Index As Integer) As Double
        Get
            Return mNx(Index)
        End Get
    End Property
    Public ReadOnly Property Ny(Index As Integer) As Double
        Get
            Return mNy(Index)
        End Get
    End Property
    Public ReadOnly Property Nz(Index As Integer) As Double
        Get
            Return mNz(Index)
        End Get
    End Property
    Public ReadOnly Property Ax(Index As Integer) As Double
        Get
            Return mAx(Index)
        End Get
    End Property
    Public ReadOnly Property Ay(Index As Integer) As Double
        Get
            Return mAy(Index)
        End Get
    End Property
    Public ReadOnly Property Az(Index As Integer) As Double
        Get
            Return mAz(Index)
        End Get
    End Property
    Public ReadOnly Property Ad(Index As Integer) As Double
        Get
            Return mAd(Index)
        End Get
    End Property
    Public ReadOnly Property A1x(Index As Integer) As Double
        Get
            Return mA1x(Index)
        End Get
    End Property
    Public ReadOnly Property A1y(Index As Integer) As Double
        Get
            Return mA1y(Index)
        End Get
    End Property
    Public ReadOnly Property A1z(Index As Integer) As Double
        Get
            Return mA1z(Index)
        End Get
    End Property
    Public ReadOnly Property A1d(Index As Integer) As Double
        Get
            Return mA1d(Index)
        End Get
    End Property
    Public ReadOnly Property AstarX(Index As Integer) As Double
        Get
            Return mAstarX(Index)
        End Get
    End Property
    Public ReadOnly Property AstarY(Index As Integer) As Double
        Get
            Return mAstarY(Index)
        End Get
    End Property
    Public ReadOnly Property AstarZ(Index As Integer) As Double
        Get
            Return mAstarZ(Index)
        End Get
    End Property
    Public ReadOnly Property AstarD(Index As Integer) As Double
        Get
            Return mAstarD(Index)
        End Get
    End Property
    ''' <summary>
    ''' Threshold compared with each band in CalcTirreg, computed as 3006.72 / VolL^(1/3). For VolL
    ''' 216 the cube root is 6 and Ft ≈ 501 Hz, so the 125 and 250 Hz bands use aEq. Returns 0 when
    ''' VolL is 0.
    ''' </summary>
    Public ReadOnly Property Ft As Double
        Get
            If mVolL <> 0 Then
                Return 3006.72 / mVolL ^ (1 / 3)
            End If
            Return 0
        End Get
    End Property
    ''' <summary>
    ''' Recomputes VolL only when L·B·H &gt; 0, and writes the field directly, so CalcTott does not
    ''' run here. Apri and CreaCopia assign the stored VolL after the dimensions, so that value wins
    ''' over the product.
    ''' </summary>
    Public Property L As Double
        Get
            Return mL
        End Get
        Set(value As Double)
            mL = value
            If mL * mB * mH > 0 Then
                mVolL = mL * mB * mH
                CalcVolN()
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same rule as L: VolL follows the product only once it is positive.
    ''' </summary>
    Public Property B As Double
        Get
            Return mB
        End Get
        Set(value As Double)
            mB = value
            If mL * mB * mH > 0 Then
                mVolL = mL * mB * mH
                CalcVolN()
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same rule as L. CalcTott also reads mH for TipoAmb 6 but is not rerun by this setter.
    ''' </summary>
    Public Property H As Double
        Get
            Return mH
        End Get
        Set(value As Double)
            mH = value
            If mL * mB * mH > 0 Then
                mVolL = mL * mB * mH
                CalcVolN()
            End If
        End Set
    End Property
    ''' <summary>
    ''' Returns 0.14 plus 1.43 times a term that grows with the dimensions M1 and M2 and falls with
    ''' the square of the band frequency and with VolL. CalcTirreg passes the two dimensions other
    ''' than the axis length: B,H for x, L,H for y, B,L for z. VolL must be non-zero, which
    ''' CalcTirreg() checks.
    ''' </summary>
    Private Function N(Index As Integer, M1 As Double, M2 As Double) As Double
        Return 0.14 + 1.43 * ((M1 + M2) / (2 * c0) + PI * mF(Index) * M1 * M2 / (c0 * c0)) * (c0 * c0 * c0) / (4 * PI * mF(Index) ^ 2 * mVolL)
    End Function
    ''' <summary>
    ''' Axial absorption term for one axis of length M. The axis's own wall pair A1+A2 is scaled by
    ''' c0²/(2f²M²), and the other four walls are scaled by √2, both times (f/1000)^(1/3). Air
    ''' absorption π·mPAC/1000·VolL is added. M = 0 returns 0 rather than dividing by zero.
    ''' </summary>
    Private Function A(Index As Integer, M As Double, A1 As Double, A2 As Double, B1 As Double, B2 As Double, B3 As Double, B4 As Double) As Double
        If M = 0 Then
            A = 0
        Else
            A = c0 ^ 2 / (2 * mF(Index) ^ 2 * M ^ 2) * (A1 + A2) * (mF(Index) / 1000) ^ (1 / 3) + (B1 + B2 + B3 + B4) * Sqrt(2) * (mF(Index) / 1000) ^ (1 / 3) + PI * mPAC((mIndTemp - 1) * 3 + mIndUr - 1, Index) / 1000 * mVolL
        End If
    End Function
    ''' <summary>
    ''' Computes one band. It first sorts ElemAss by supAss into per-wall absorption and area sums,
    ''' sending Tipo 1 elements to per-axis object totals (supAss 0 goes to objC). It then builds
    ''' the axis terms, combines them into A* values and times, and finally picks mTestim. Elements
    ''' with supAss outside 0..6 are ignored.
    ''' </summary>
    Private Sub CalcTirreg(Index As Integer)
        mNx(Index) = N(Index, mB, mH)
        mNy(Index) = N(Index, mL, mH)
        mNz(Index) = N(Index, mB, mL)

        ' ax0 and ax1 hold absorption on the x=0 and x=L walls, and sx0 and sx1 hold their areas;
        ' y and z follow the same pattern.
        Dim ax0, ax1, ay0, ay1, az0, az1 As Double
        Dim sx0, sx1, sy0, sy1, sz0, sz1 As Double
        ' Absorption of Tipo 1 elements on the x, y and z walls, plus objC for those in the
        ' central space. Elements with supAss 0 that are not Tipo 1 add nothing anywhere in this
        ' method.
        Dim objX, objY, objZ, objC As Double
        Dim aEq As Double

        For Each el As ClsElemAssorb In ElemAss
            Select Case el.supAss
                Case 0
                    If el.Tipo = 1 Then
                        objC += el.Aass(Index)
                    End If
                Case 1
                    If el.Tipo = 1 Then
                        objX += el.Aass(Index)
                    Else
                        ax0 += el.Aass(Index)
                        sx0 += el.Area
                    End If
                Case 2
                    If el.Tipo = 1 Then
                        objX += el.Aass(Index)
                    Else
                        ax1 += el.Aass(Index)
                        sx1 += el.Area
                    End If
                Case 3
                    If el.Tipo = 1 Then
                        objY += el.Aass(Index)
                    Else
                        ay0 += el.Aass(Index)
                        sy0 += el.Area
                    End If
                Case 4
                    If el.Tipo = 1 Then
                        objY += el.Aass(Index)
                    Else
                        ay1 += el.Aass(Index)
                        sy1 += el.Area
                    End If
                Case 5
                    If el.Tipo = 1 Then
                        objZ += el.Aass(Index)
                    Else
                        az0 += el.Aass(Index)
                        sz0 += el.Area
                    End If
                Case 6
                    If el.Tipo = 1 Then
                        objZ += el.Aass(Index)
                    Else
                        az1 += el.Aass(Index)
                        sz1 += el.Area
                    End If
            End Select
        Next

        ' Each axis passes its own length and its own wall pair first, then the other four walls.
        ' Ad adds all six walls plus 4·mPAC/1000·VolL for air.
        mAx(Index) = A(Index, mL, ax0, ax1, ay0, ay1, az0, az1)
        mAy(Index) = A(Index, mB, ay0, ay1, ax0, ax1, az0, az1)
        mAz(Index) = A(Index, mH, az0, az1, ax0, ax1, ay0, ay1)
        mAd(Index) = ax0 + ax1 + ay0 + ay1 + az0 + az1 + 4 * mPAC((mIndTemp - 1) * 3 + mIndUr - 1, Index) / 1000 * mVolL

        ' A1 for an axis sums the Delta-weighted areas of the four walls parallel to it, plus the
        ' objects that are not on its own walls. For x these are the y faces (L·H, sides 2 and 3)
        ' and the z faces (L·B, sides 4 and 5). A1d adds every object and the N-weighted A1 terms.
        mA1x(Index) = mL * mH * (mDelta(2, Index) + mDelta(3, Index)) + mL * mB * (mDelta(4, Index) + mDelta(5, Index)) + objY + objZ + objC
        mA1y(Index) = mB * mH * (mDelta(0, Index) + mDelta(1, Index)) + mL * mB * (mDelta(4, Index) + mDelta(5, Index)) + objX + objZ + objC
        mA1z(Index) = mB * mH * (mDelta(0, Index) + mDelta(1, Index)) + mL * mH * (mDelta(2, Index) + mDelta(3, Index)) + objX + objY + objC
        mA1d(Index) = objX + objY + objZ + objC + mNx(Index) * mA1x(Index) + mNy(Index) * mA1y(Index) + mNz(Index) * mA1z(Index)

        ' A zero denominator on any axis zeroes all four times for this band, while the mAstar
        ' values keep whatever they held before.
        If mAx(Index) + mA1x(Index) = 0 Or mAy(Index) + mA1y(Index) = 0 Or mAz(Index) + mA1z(Index) = 0 Then
            mTx(Index) = 0
            mTy(Index) = 0
            mTz(Index) = 0
            mTd(Index) = 0
        Else
            ' Combines the diffuse and axial terms. The numerator is Ad + A1d minus Σ N·A1²/(A +
            ' A1), and the denominator is 1 + Σ N·A1/(A + A1). The axis values below divide A + A1
            ' by 1 + A1/A*d, so mAstarD must be computed first.
            mAstarD(Index) = (mAd(Index) + mA1d(Index) - mNx(Index) * mA1x(Index) ^ 2 / (mAx(Index) + mA1x(Index)) - mNy(Index) * mA1y(Index) ^ 2 / (mAy(Index) + mA1y(Index)) - mNz(Index) * mA1z(Index) ^ 2 / (mAz(Index) + mA1z(Index))) / (1 + mNx(Index) * mA1x(Index) / (mAx(Index) + mA1x(Index)) + mNy(Index) * mA1y(Index) / (mAy(Index) + mA1y(Index)) + mNz(Index) * mA1z(Index) / (mAz(Index) + mA1z(Index)))
            mAstarX(Index) = (mAx(Index) + mA1x(Index)) / (1 + mA1x(Index) / mAstarD(Index))
            mAstarY(Index) = (mAy(Index) + mA1y(Index)) / (1 + mA1y(Index) / mAstarD(Index))
            mAstarZ(Index) = (mAz(Index) + mA1z(Index)) / (1 + mA1z(Index) / mAstarD(Index))

            ' Each time is 55.3/c0 · VolN / A*. With c0 = 345.6 the factor is 0.16, so VolN 200
            ' and A* 40 give 0.80 s.
            mTx(Index) = 55.3 / c0 * mVolN / mAstarX(Index)
            mTy(Index) = 55.3 / c0 * mVolN / mAstarY(Index)
            mTz(Index) = 55.3 / c0 * mVolN / mAstarZ(Index)
            mTd(Index) = 55.3 / c0 * mVolN / mAstarD(Index)
        End If

        ' Equivalent area for bands below Ft. Each wall's absorption A is scaled by exp(-A/S)
        ' through Abar, and all object absorption and air are added.
        aEq = Abar(ax0, sx0) + Abar(ax1, sx1) + Abar(ay0, sy0) + Abar(ay1, sy1) + Abar(az0, sz0) + Abar(az1, sz1)
        aEq += objX + objY + objZ + objC + 4 * mPAC((mIndTemp - 1) * 3 + mIndUr - 1, Index) / 1000 * mVolL

        ' Below Ft the estimate uses aEq. At or above Ft it is the mean of Tx, Ty, Tz and Td,
        ' floored at Td. Example: 0.9, 0.7, 0.8 and 0.6 average to 0.75, which is kept because it
        ' exceeds Td = 0.6.
        If mF(Index) < Ft Then
            mTestim(Index) = 55.3 / c0 * mVolN / aEq
        Else
            mTestim(Index) = (mTx(Index) + mTy(Index) + mTz(Index) + mTd(Index)) / 4
            If mTestim(Index) < mTd(Index) Then
                mTestim(Index) = mTd(Index)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs all six bands, but only when VolL is non-zero because N divides by it. Otherwise every
    ''' per-band array keeps its previous values.
    ''' </summary>
    Public Sub CalcTirreg()
        If mVolL <> 0 Then
            For i As Integer = 0 To 5
                CalcTirreg(i)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Returns A·exp(-A/S), or 0 for an empty wall (S = 0). For A = 10 and S = 20 this is 10·e^-0.5
    ''' ≈ 6.07.
    ''' </summary>
    Private Function Abar(A As Double, S As Double) As Double
        If S = 0 Then
            Abar = 0
        Else
            Abar = A * Exp(-A / S)
        End If
    End Function
    ''' <summary>
    ''' Each assignment reruns CalcTirreg for all six bands. ApriDelta and CreaCopia write mDelta
    ''' directly to avoid 36 such recomputations.
    ''' </summary>
    Public Property Delta(Ind1 As Integer, Ind2 As Integer) As Double
        Get
            Return mDelta(Ind1, Ind2)
        End Get
        Set(value As Double)
            mDelta(Ind1, Ind2) = value
            CalcTirreg()
        End Set
    End Property
    Public ReadOnly Property Tx(Index As Integer) As Double
        Get
            Return mTx(Index)
        End Get
    End Property
    Public ReadOnly Property Ty(Index As Integer) As Double
        Get
            Return mTy(Index)
        End Get
    End Property
    Public ReadOnly Property Tz(Index As Integer) As Double
        Get
            Return mTz(Index)
        End Get
    End Property
    Public ReadOnly Property Td(Index As Integer) As Double
        Get
            Return mTd(Index)
        End Get
    End Property
    Public ReadOnly Property Testim(Index As Integer) As Double
        Get
            Return mTestim(Index)
        End Get
    End Property
    ''' <summary>
    ''' Averages Testim over bands 1..4 (250 Hz to 2 kHz) on every read; the field only keeps the
    ''' last result.
    ''' </summary>
    Private mAvgTestim As Double
    Public ReadOnly Property AvgTestim As Double
        Get
            Dim Somm As Double
            For i As Integer = 1 To 4
                Somm += Testim(i)
            Next
            Somm /= 4
            mAvgTestim = Somm
            Return mAvgTestim
        End Get
    End Property
    Public Sub New()
        MyBase.New()

        ElemAss = New List(Of ClsElemAssorb)
        ElemAssMis = New List(Of ClsElemAssorb)
        Oggetti = New List(Of ClsElemAssorb)

        ' Goes through the overridden Tipo setter and so runs CalcTott. With VolN still 0, that
        ' only clears Tott and Tmax.
        Tipo = 9

        ' Band centres in Hz, read by N, by A and by the Ft comparison.
        mF(0) = 125
        mF(1) = 250
        mF(2) = 500
        mF(3) = 1000
        mF(4) = 2000
        mF(5) = 4000
        ' Every side and band starts at Delta 0.05 until ApriDelta or the Delta property replaces
        ' it.
        For i = 0 To 5
            For j = 0 To 5
                mDelta(i, j) = 0.05
            Next
        Next
    End Sub
    ''' <summary>
    ''' Order matters here. Dimensions are set before VolL so the stored VolL wins over L·B·H.
    ''' Elements, objects and STI are cloned before the final CalcVolN, CalcTott and CalcIndice, so
    ''' the copy's results include them. Setters before that point recompute on empty lists.
    ''' </summary>
    Protected Overrides Function CreaCopia() As ClsCalcolo
        Dim calc As ClsAssorb = CType(MyBase.CreaCopia(), ClsAssorb)
        With calc
            .TipoScuola = TipoScuola
            .IndTemp = IndTemp
            .IndUr = IndUr
            .L = L
            .H = H
            .B = B
            ' Tmis is copied per index; its setter recomputes nothing, so the final CalcIndice
            ' produces the clone's Tcalc.
            For i = 0 To 5
                .Tmis(i) = Tmis(i)
            Next
            .SttCatA6 = SttCatA6
            .VolL = VolL

            For Each o As ClsElemAssorb In Oggetti
                .Oggetti.Add(o.Clone)
            Next

            For Each ea As ClsElemAssorb In ElemAss
                .ElemAss.Add(ea.Clone)
            Next

            For Each em As ClsElemAssorb In ElemAssMis
                .ElemAssMis.Add(em.Clone)
            Next

            ' Copied into the field so that the clone's CalcTirreg does not run for each of the 36
            ' values; the final CalcIndice computes it once.
            For i = 0 To 5
                For j As Integer = 0 To 5
                    .mDelta(i, j) = mDelta(i, j)
                Next
            Next

            ' The clone gets its own STI before CalcVolN, so CalcVolN sets Vol on that STI and not
            ' on the source's.
            .STI = STI.Clone
            .CalcVolN()
            .CalcTott()
            .CalcIndice()
        End With
        Return calc
    End Function

    ''' <summary>
    ''' Typed wrapper over CreaCopia.
    ''' </summary>
    Public Function Clone() As ClsAssorb
        Return CType(CreaCopia(), ClsAssorb)
    End Function

    ''' <summary>
    ''' Limit for the mean of mTriv over 250 Hz..2 kHz. Only DestUso 5 has one: 1.2 s for TipoScuola
    ''' 1 and 2.2 s otherwise. Zero means no limit and hides the DPCM rows in the report.
    ''' </summary>
    Public Overrides ReadOnly Property IndiceRif As Double
        Get
            If DestUso = 5 Then
                If TipoScuola = 1 Then
                    Return 1.2
                Else
                    Return 2.2
                End If
            Else
                Return 0
            End If
        End Get
    End Property
    Private mTipoScuola As Byte
    Public Property TipoScuola As Byte
        Get
            Return mTipoScuola
        End Get
        Set(value As Byte)
            mTipoScuola = value
        End Set
    End Property
    ''' <summary>
    ''' Every assignment reruns CalcTott, which reads mTipo - 9; Tipo 10 and 11 select the two UNI
    ''' 11367 formulas.
    ''' </summary>
    Public Overrides Property Tipo As Byte
        Get
            Return mTipo
        End Get
        Set(value As Byte)
            mTipo = value
            CalcTott()
        End Set
    End Property
    ''' <summary>
    ''' Stored on STI, not in this class. Setting 0 also clears SttCatA6, which runs CalcTott, and
    ''' then CalcTott runs again for the new type.
    ''' </summary>
    Public Property TipoAmb As Byte
        Get
            Return STI.TipoAmb
        End Get
        Set(value As Byte)
            With STI
                .TipoAmb = value
                If value = 0 Then SttCatA6 = 0
            End With
            CalcTott()
        End Set
    End Property
    ''' <summary>
    ''' Opens FrmAssorb's default instance bound to this object.
    ''' </summary>
    Public Overrides Sub Show()
        With FrmAssorb
            .Assorb = Me
            .Show()
        End With
    End Sub

    ''' <summary>
    ''' With elements present, rebuilds mAassTot as air plus element absorption and sets mTriv =
    ''' 0.16·VolN / mAassTot per band (0 where the total is 0). With ElemAss empty, mTriv keeps its
    ''' earlier values. Indice is then the mean of mTriv(1..4), so 0.8, 0.7, 0.6 and 0.5 give 0.65.
    ''' The irregular and measured-time results are refreshed last.
    ''' </summary>
    Public Overrides Sub CalcIndice()
        If ElemAss.Any Then
            For i = 0 To 5
                mAassTot(i) = CDbl(mAair(i))
                mTriv(i) = 0
            Next
            mAreaTot = 0
            For Each e As ClsElemAssorb In ElemAss
                mAreaTot += e.Area
                For i = 0 To 5
                    mAassTot(i) += e.Aass(i)
                Next
            Next
            ' Example: VolN 150 and a band total of 48 m² give 0.16·150/48 = 0.50 s.
            Enumerable.ToList(Enumerable.Range(0, 6)).ForEach(Sub(i) mTriv(i) = If(mAassTot(i) = 0, 0, 0.16 * mVolN / mAassTot(i)))
        End If

        mIndice = Enumerable.Take(Enumerable.Skip(mTriv, 1), 4).Average
        CalcTirreg()
        CalcTcalc()
    End Sub
    ''' <summary>
    ''' Derives all reference limits from VolN. When VolN is 0 only Tott and Tmax are reset, and the
    ''' UNI 11532-2 values keep their previous contents.
    ''' </summary>
    Public Sub CalcTott()
        mTott = 0
        mTmax = 0
        If mVolN <> 0 Then
            ' Tipo 10 covers VolN 50..2000 and Tipo 11 covers 2000..10000; outside its range Tott
            ' stays 0. Example for Tipo 10 and VolN 200: 0.32·log10(200) + 0.03 ≈ 0.766 s, so Tmax
            ' ≈ 0.919 s.
            Select Case mTipo - 9
                Case 1
                    If mVolN >= 50 And mVolN <= 2000 Then
                        mTott = 0.32 * Log10(mVolN) + 0.03
                    End If
                Case 2
                    If mVolN >= 2000 And mVolN <= 10000 Then
                        mTott = 1.27 * Log10(mVolN) - 2.49
                    End If

                Case Else
                    mTott = 0
            End Select
            mTmax = 1.2 * mTott

            mTottCam = 0
            ' Each TipoAmb 1..5 has its own log-linear formula and volume range, and outside the
            ' range TottCam stays 0. TipoAmb 5 is fixed at 2 s from 10000 m³ upward. Example for
            ' TipoAmb 1 and VolN 200: 0.45·2.301 + 0.07 ≈ 1.105 s.
            Select Case TipoAmb
                Case 1
                    If mVolN >= 30 And mVolN < 1000 Then
                        mTottCam = 0.45 * Log10(mVolN) + 0.07
                    End If
                Case 2
                    If mVolN >= 50 And mVolN < 5000 Then
                        mTottCam = 0.37 * Log10(mVolN) - 0.14
                    End If
                Case 3
                    If mVolN >= 30 And mVolN < 5000 Then
                        mTottCam = 0.32 * Log10(mVolN) - 0.17
                    End If
                Case 4
                    If mVolN >= 30 And mVolN < 500 Then
                        mTottCam = 0.26 * Log10(mVolN) - 0.14
                    End If
                Case 5
                    If mVolN >= 200 And mVolN < 10000 Then
                        mTottCam = 0.75 * Log10(mVolN) - 1
                    ElseIf mVolN >= 10000 Then
                        mTottCam = 2
                    End If
                ' TipoAmb 6 gives a maximum from the minimum A/V ratio. Above 2.5 m the ratio
                ' falls with log10(H); at or below 2.5 m it is a fixed value per category. For H =
                ' 3 and SttCatA6 = 2: 1/(4.8 + 4.69·0.477) ≈ 0.142, so TottCam = 0.16/0.142 ≈ 1.13
                ' s.
                Case 6
                    If mH > 2.5 Then
                        Select Case mSttCatA6
                            Case 1
                                mAsuVmin = 0
                            Case 2
                                mAsuVmin = 1 / (4.8 + 4.69 * Log10(mH))
                            Case 3
                                mAsuVmin = 1 / (3.13 + 4.69 * Log10(mH))
                            Case 4
                                mAsuVmin = 1 / (2.13 + 4.69 * Log10(mH))
                            Case 5
                                mAsuVmin = 1 / (1.47 + 4.69 * Log10(mH))
                        End Select
                    Else
                        Select Case mSttCatA6
                            Case 1
                                mAsuVmin = 0
                            Case 2
                                mAsuVmin = 0.15
                            Case 3
                                mAsuVmin = 0.2
                            Case 4
                                mAsuVmin = 0.25
                            Case 5
                                mAsuVmin = 0.3
                        End Select
                    End If

                    ' Category 1 gives a ratio of 0, which here means no limit, so TottCam is 0
                    ' and no division by zero occurs.
                    If mAsuVmin = 0 Then
                        mTottCam = 0
                    Else
                        mTottCam = 0.16 / mAsuVmin
                    End If


            End Select

            ' Tolerance factors per chart position 0..7. The upper factors are 1.7, 1.45, then
            ' 1.2. The lower factors are 0.5 and 0.65, then 0.8 for positions 2..5, then 0.65 and
            ' 0.5. With TottCam 1.0, the 125 Hz band (index 1) ranges from 0.65 to 1.45.
            mTmaxCam(0) = mTottCam * 1.7
            mTmaxCam(1) = mTottCam * 1.45
            For i = 2 To 7
                mTmaxCam(i) = mTottCam * 1.2
            Next

            mTminCam(0) = mTottCam * 0.5
            mTminCam(1) = mTottCam * 0.65
            For i = 2 To 5
                mTminCam(i) = mTottCam * 0.8
            Next
            mTminCam(6) = mTottCam * 0.65
            mTminCam(7) = mTottCam * 0.5
        End If
    End Sub
    ''' <summary>
    ''' Corrects each measured time for the measured-element absorption as Tmis / (1 + Tmis·Amis /
    ''' (0.16·VolL)), using the gross VolL. For Tmis 1.2, Amis 10 and VolL 200: 1.2/(1 + 12/32) ≈
    ''' 0.873 s. Skipped when every Tmis is 0.
    ''' </summary>
    Public Sub CalcTcalc()
        If Not mTmis.All(Function(x) x = 0) Then
            For i As Integer = 0 To 5
                mTcalc(i) = Tmis(i) / (1 + Tmis(i) * Amis(i) / (0.16 * VolL))
            Next
        End If
    End Sub
    ''' <summary>
    ''' Subtracts each object's Vol·Nr from VolL and clamps the result at 0. It then sets Psi and
    ''' STI.Vol and runs CalcAair, which ends in CalcIndice. Example: VolL 200 with one object of 5
    ''' m³ × 2 gives VolN 190 and Psi 0.05.
    ''' </summary>
    Public Sub CalcVolN()
        mVolN = mVolL
        For Each o In Oggetti
            mVolN -= o.Vol * o.Nr
        Next
        If mVolN < 0 Then mVolN = 0
        If VolL = 0 Then
            mPsi = 1
        Else
            mPsi = (mVolL - mVolN) / mVolL
        End If
        STI.Vol = mVolN
        CalcAair()
    End Sub
    ''' <summary>
    ''' Recomputes air absorption for VolN and the current IndTemp/IndUr row of mPAC. It then runs
    ''' CalcIndice so that every result including air is refreshed.
    ''' </summary>
    Public Sub CalcAair()
        For i As Integer = 0 To 5
            mAair(i) = 4 * mVolN * mPAC((mIndTemp - 1) * 3 + mIndUr - 1, i) / 1000
        Next
        CalcIndice()
    End Sub
    ''' <summary>
    ''' Draws the calculated times with the UNI 11367 and UNI 11532-2 reference lines. With no chart
    ''' passed, a 750×550 chart is created only to be saved to sFile; with an empty sFile the passed
    ''' chart is just filled. X positions 1..6 are the bands and 0 and 7 are margins.
    ''' </summary>
    Public Sub DisegnaTriv(chart As DataVisualization.Charting.Chart, Optional sFile As String = "")
        Dim iLast As Integer

        If chart Is Nothing Then
            chart = New DataVisualization.Charting.Chart With {
                .Width = 750,
                .Height = 550
            }
        End If

        chart.ChartAreas.Clear()
        Dim cArea As New DataVisualization.Charting.ChartArea With {
            .Position = New DataVisualization.Charting.ElementPosition(0, 0, 95, 85)
        }
        chart.ChartAreas.Add(cArea)

        ' The step is 0.1 s up to 2 s and 1 s above, and the top is rounded up to a whole step, so
        ' yMax 1.34 gives a top of 1.4.
        Dim yMax = Math.Max(mTriv.Max, mTmaxCam.Max)
        With cArea.AxisY
            .Title = "[s]"
            .TitleAlignment = StringAlignment.Far
            .TextOrientation = DataVisualization.Charting.TextOrientation.Horizontal
            .IntervalType = DataVisualization.Charting.DateTimeIntervalType.Number
            .Interval = If(yMax <= 2, 0.1, 1)
            .Minimum = 0
            .Maximum = Math.Ceiling(yMax / .Interval) * .Interval
            .MajorGrid.LineColor = System.Drawing.Color.Gray
            .MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            .LabelStyle.Format = "0.0"
        End With

        Dim sfreq() As String = {"125", "250", "500", "1k", "2k", "4k"}
        With cArea.AxisX
            .Title = "[Hz]"
            .TitleAlignment = StringAlignment.Far
            .IntervalType = DataVisualization.Charting.DateTimeIntervalType.Number
            .Interval = 1
            .Minimum = 0
            .Maximum = 7
            .CustomLabels.Clear()
            ' Each label spans i ± 0.5, so each band name sits centred under its point at x = i.
            For i = 1 To 6
                .CustomLabels.Add(i - 0.5, i + 0.5, sfreq(i - 1))
            Next
            .MajorGrid.LineColor = System.Drawing.Color.Gray
            .MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            .LabelStyle.Format = "0"
        End With

        chart.Legends.Clear()
        Dim ll = New DataVisualization.Charting.Legend
        With ll
            .LegendStyle = DataVisualization.Charting.LegendStyle.Table
            .Docking = DataVisualization.Charting.Docking.Bottom
            .IsDockedInsideChartArea = False
            .Font = New System.Drawing.Font("Ms Sans Serif", 8)
            .Position = New DataVisualization.Charting.ElementPosition(5, 85, 95, 15)
        End With
        chart.Legends.Add(ll)


        chart.Series.Clear()
        Dim iMin As Integer, iMax As Integer
        ' Curves are added only when some value is positive; otherwise the chart keeps just the
        ' axes and the strip.
        If yMax > 0 Then
            ZenvozoGraf.AddSerie(chart, "serieTcalc", System.Drawing.Color.Black, "T calcolato", 3, DataVisualization.Charting.ChartDashStyle.Solid)
            For i = 0 To 5
                iLast = chart.Series("serieTcalc").Points.AddXY(i + 1, mTriv(i))
                chart.Series("serieTcalc").Points(iLast).ToolTip = String.Format("Frequenza: {0}Hz{1}Valore: {2:0.00}s", sfreq(i), vbNewLine, mTriv(i))
            Next

            ' The optimum line spans x 3..4 (500 Hz and 1 kHz) and the maximum spans x 2..6 (250
            ' Hz to 4 kHz), matching the ranges in the report labels.
            If mTott > 0 Then
                ZenvozoGraf.AddSerie(chart, "serieTott", System.Drawing.Color.Green, String.Format("T ottimale{0}(UNI 11367){1}[AMBIENTE NON OCCUPATO]", vbNewLine, vbNewLine), 2, DataVisualization.Charting.ChartDashStyle.Solid)
                chart.Series("serieTott").Points.AddXY(3, mTott)
                chart.Series("serieTott").Points.AddXY(4, mTott)

                If mTmax > 0 Then
                    ' aggiunge serie Tmax
                    ZenvozoGraf.AddSerie(chart, "serieTmax", System.Drawing.Color.Green, String.Format("Valore massimo{0}(UNI 11367)", vbNewLine), 2, DataVisualization.Charting.ChartDashStyle.Dash)
                    chart.Series("serieTmax").Points.AddXY(2, mTmax)
                    chart.Series("serieTmax").Points.AddXY(6, mTmax)
                End If
            End If
        End If

        Dim sTitolo As String
        ' TipoAmb 6 draws a single maximum over x 2..5. The other types draw the target across the
        ' full width with the tolerance curves at positions 0..7 and shade bands 1..6.
        If mTottCam > 0 Then
            If TipoAmb = 6 Then
                iMin = 2
                iMax = 5
                ZenvozoGraf.AddSerie(chart, "serieTottCam", System.Drawing.Color.Blue, String.Format("Valore massimo{0}(UNI 11532-2)", vbNewLine), 2, DataVisualization.Charting.ChartDashStyle.Dash)
                chart.Series("serieTottCam").Points.AddXY(2, mTottCam)
                chart.Series("serieTottCam").Points.AddXY(5, mTottCam)
            Else
                iMin = 1
                iMax = 6
                If TipoAmb > 4 Then
                    sTitolo = String.Format("T ottimale{0}(UNI 11532-2){1}[AMBIENTE ARREDATO E CON DUE PERSONE]", vbNewLine, vbNewLine)
                Else
                    sTitolo = String.Format("T ottimale{0}(UNI 11532-2){1}[AMBIENTE OCCUPATO ALL'80%]", vbNewLine, vbNewLine)
                End If
                ZenvozoGraf.AddSerie(chart, "serieTott11532", System.Drawing.Color.Blue, sTitolo, 2, DataVisualization.Charting.ChartDashStyle.Solid)
                chart.Series("serieTott11532").Points.AddXY(0, mTottCam)
                chart.Series("serieTott11532").Points.AddXY(7, mTottCam)

                ZenvozoGraf.AddSerie(chart, "serieTmaxCam", System.Drawing.Color.Blue, String.Format("Intervallo di conformità{0}(UNI 11532-2)", vbNewLine), 2, DataVisualization.Charting.ChartDashStyle.Dash)
                ZenvozoGraf.AddSerie(chart, "serieTminCam", System.Drawing.Color.Blue, "", 2, DataVisualization.Charting.ChartDashStyle.Dash)
                For i = 0 To 7
                    chart.Series("serieTmaxCam").Points.AddXY(i, mTmaxCam(i))
                    chart.Series("serieTminCam").Points.AddXY(i, mTminCam(i))
                Next
            End If
        ElseIf TipoAmb = 5 Then
            iMin = 2
            iMax = 5
        End If
        ' A strip with Interval 0 is drawn once, starting at x = iMin and spanning iMax - iMin.
        Dim str As New DataVisualization.Charting.StripLine With {
            .IntervalOffset = iMin,
            .StripWidth = iMax - iMin,
            .BackColor = System.Drawing.Color.LightGray,
            .Interval = 0
        }
        chart.ChartAreas(0).AxisX.StripLines.Add(str)

        If Not String.IsNullOrEmpty(sFile) Then
            chart.SaveImage(sFile, DataVisualization.Charting.ChartImageFormat.Png)
        End If
    End Sub
    ''' <summary>
    ''' Plots Tx, Ty, Tz, Td and Testim per band on a 700×500 chart, which is created when none is
    ''' passed and saved to sFile when one is given.
    ''' </summary>
    Public Sub DisegnaTxyzd(chart As DataVisualization.Charting.Chart, Optional sFile As String = "")
        Dim ser As DataVisualization.Charting.Series

        If chart Is Nothing Then
            chart = New DataVisualization.Charting.Chart With {
                .Width = 700,
                .Height = 500
            }
        End If

        chart.ChartAreas.Clear()
        Dim cArea As New DataVisualization.Charting.ChartArea With {
            .Position = New DataVisualization.Charting.ElementPosition(0, 0, 95, 85)
        }
        chart.ChartAreas.Add(cArea)

        Dim yMax = {mTx.Max, mTy.Max, mTz.Max, mTd.Max, mTestim.Max}.Max
        With cArea.AxisY
            .Title = "[s]"
            .TitleAlignment = StringAlignment.Far
            .TextOrientation = DataVisualization.Charting.TextOrientation.Horizontal
            .IntervalType = DataVisualization.Charting.DateTimeIntervalType.Number
            ' The step is the power of ten at or below yMax - 1, or below yMax itself when yMax is
            ' under 1. yMax 3.5 gives log10(2.5) → step 1 and top 4; yMax 1.5 and yMax 0.6 both
            ' give step 0.1.
            .Interval = 10 ^ (Math.Floor(Math.Log10(If(yMax >= 1, yMax - 1, yMax))))
            .Minimum = 0
            .Maximum = Math.Ceiling(yMax / .Interval) * .Interval
            .MajorGrid.LineColor = System.Drawing.Color.Gray
            .MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            .LabelStyle.Format = "0.0"
        End With

        Dim sfreq() As String = {"125", "250", "500", "1k", "2k", "4k"}
        With cArea.AxisX
            .Title = "[Hz]"
            .TitleAlignment = StringAlignment.Far
            .IntervalType = DataVisualization.Charting.DateTimeIntervalType.Number
            .Interval = 1
            .Minimum = 0
            .Maximum = 7
            .CustomLabels.Clear()
            For i = 1 To 6
                .CustomLabels.Add(i - 0.5, i + 0.5, sfreq(i - 1))
            Next
            .MajorGrid.LineColor = System.Drawing.Color.Gray
            .MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            .LabelStyle.Format = "0"
        End With

        chart.Legends.Clear()
        chart.Legends.Add(New DataVisualization.Charting.Legend With {
            .LegendStyle = DataVisualization.Charting.LegendStyle.Row,
            .Docking = DataVisualization.Charting.Docking.Bottom
        })

        chart.Series.Clear()
        ZenvozoGraf.AddSerie(chart, "serieT_x", System.Drawing.Color.SteelBlue, "T_x", 2, DataVisualization.Charting.ChartDashStyle.Solid)
        ZenvozoGraf.AddSerie(chart, "serieT_y", System.Drawing.Color.OliveDrab, "T_y", 2, DataVisualization.Charting.ChartDashStyle.Solid)
        ZenvozoGraf.AddSerie(chart, "serieT_z", System.Drawing.Color.Goldenrod, "T_z", 2, DataVisualization.Charting.ChartDashStyle.Solid)
        ZenvozoGraf.AddSerie(chart, "serieT_d", System.Drawing.Color.MediumPurple, "T_d", 2, DataVisualization.Charting.ChartDashStyle.Solid)
        ZenvozoGraf.AddSerie(chart, "serieT_estim", System.Drawing.Color.Red, "T_estimate", 2, DataVisualization.Charting.ChartDashStyle.Solid)

        ' Series are matched to arrays by LegendText, so these keys must equal the legend texts
        ' given to AddSerie above.
        Dim vSer As New Dictionary(Of String, Double())
        vSer.Add("T_x", mTx)
        vSer.Add("T_y", mTy)
        vSer.Add("T_z", mTz)
        vSer.Add("T_d", mTd)
        vSer.Add("T_estimate", mTestim)

        For Each ser In chart.Series
            Dim T = vSer.Item(ser.LegendText)
            For i = 0 To 5
                ser.Points.AddXY(i + 1, T(i))
            Next
        Next

        If Not String.IsNullOrEmpty(sFile) Then
            chart.SaveImage(sFile, DataVisualization.Charting.ChartImageFormat.Png)
        End If
    End Sub
    ''' <summary>
    ''' Compares mTriv with Testim and overlays the UNI 11367 maximum and the UNI 11532-2 limits on
    ''' a 700×500 chart.
    ''' </summary>
    Public Sub DisegnaTconfr(chart As DataVisualization.Charting.Chart, Optional sFile As String = "")
        If chart Is Nothing Then
            chart = New DataVisualization.Charting.Chart With {
                .Width = 700,
                .Height = 500
            }
        End If

        chart.ChartAreas.Clear()
        Dim cArea As New DataVisualization.Charting.ChartArea With {
            .Position = New DataVisualization.Charting.ElementPosition(0, 0, 95, 85)
        }
        chart.ChartAreas.Add(cArea)

        Dim yMax = {mTriv.Max, mTmaxCam.Max, mTestim.Max}.Max
        With cArea.AxisY
            .Title = "[s]"
            .TitleAlignment = StringAlignment.Far
            .TextOrientation = DataVisualization.Charting.TextOrientation.Horizontal
            .IntervalType = DataVisualization.Charting.DateTimeIntervalType.Number
            .Interval = 10 ^ (Math.Floor(Math.Log10(If(yMax >= 1, yMax - 1, yMax))))
            .Minimum = 0
            .Maximum = Math.Ceiling(yMax / .Interval) * .Interval
            .MajorGrid.LineColor = System.Drawing.Color.Gray
            .MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            .LabelStyle.Format = "0.0"
        End With

        Dim sfreq() As String = {"125", "250", "500", "1k", "2k", "4k"}
        With cArea.AxisX
            .Title = "[Hz]"
            .TitleAlignment = StringAlignment.Far
            .IntervalType = DataVisualization.Charting.DateTimeIntervalType.Number
            .Interval = 1
            .Minimum = 0
            .Maximum = 7
            .CustomLabels.Clear()
            For i = 1 To 6
                .CustomLabels.Add(i - 0.5, i + 0.5, sfreq(i - 1))
            Next
            .MajorGrid.LineColor = System.Drawing.Color.Gray
            .MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            .LabelStyle.Format = "0"
        End With

        chart.Legends.Clear()
        chart.Legends.Add(New DataVisualization.Charting.Legend With {
            .LegendStyle = DataVisualization.Charting.LegendStyle.Row,
            .Docking = DataVisualization.Charting.Docking.Bottom
        })

        chart.Series.Clear()
        ZenvozoGraf.AddSerie(chart, "serieTcalc", System.Drawing.Color.Black, "T calcolato", 3, DataVisualization.Charting.ChartDashStyle.Solid)
        ZenvozoGraf.AddSerie(chart, "serieT_estim", System.Drawing.Color.Red, "T_estimate", 3, DataVisualization.Charting.ChartDashStyle.Solid)

        ' Keyed by series name, unlike DisegnaTxyzd, which keys by legend text.
        Dim vSer As New Dictionary(Of String, Double())
        vSer.Add("serieTcalc", mTriv)
        vSer.Add("serieT_estim", mTestim)

        For Each ls In vSer
            For i = 0 To 5
                Dim newInd = chart.Series(ls.Key).Points.AddXY(i + 1, vSer(ls.Key)(i))
                chart.Series(ls.Key).Points(newInd).ToolTip = String.Format("Frequenza: {0}Hz{1}Valore: {2:0.00}s", sfreq(i), vbNewLine, vSer(ls.Key)(i))
            Next
        Next

        ' The UNI 11367 maximum is drawn over x 1..6 whenever Tott is positive.
        If Tott > 0 Then
            ZenvozoGraf.AddSerie(chart, "serieTmax", System.Drawing.Color.Green, String.Format("T massimo{0}(UNI 11367)", vbNewLine), 2, DataVisualization.Charting.ChartDashStyle.Dash)
            chart.Series("serieTmax").Points.AddXY(1, mTmax)
            chart.Series("serieTmax").Points.AddXY(6, mTmax)
        End If

        ' TipoAmb 6 shows TottCam over x 2..5. All other types plot mTmaxCam and mTminCam at band
        ' positions 1..6 only, without the end points 0 and 7, and do so even when TottCam is 0.
        If TipoAmb = 6 Then
            ZenvozoGraf.AddSerie(chart, "serieTottCam", System.Drawing.Color.Blue, String.Format("T massimo{0}(UNI 11532-2)", vbNewLine), 2, DataVisualization.Charting.ChartDashStyle.Dash)
            chart.Series("serieTottCam").Points.AddXY(2, mTottCam)
            chart.Series("serieTottCam").Points.AddXY(5, mTottCam)
        Else
            ZenvozoGraf.AddSerie(chart, "serieTmaxCam", System.Drawing.Color.Blue, String.Format("T massimo{0}(UNI 11532-2)", vbNewLine), 2, DataVisualization.Charting.ChartDashStyle.Dash)
            ZenvozoGraf.AddSerie(chart, "serieTminCam", System.Drawing.Color.Blue, String.Format("T minimo{0}(UNI 11532-2)", vbNewLine), 2, DataVisualization.Charting.ChartDashStyle.Dash)
            For i As Integer = 1 To 6
                chart.Series("serieTmaxCam").Points.AddXY(i, mTmaxCam(i))
                chart.Series("serieTminCam").Points.AddXY(i, mTminCam(i))
            Next
        End If

        If Not String.IsNullOrEmpty(sFile) Then
            chart.SaveImage(sFile, DataVisualization.Charting.ChartImageFormat.Png)
        End If
    End Sub
    ''' <summary>
    ''' Plots the measured Tmis and the corrected Tcalc with the UNI 11532-2 limits, using the same
    ''' scale, series and strip rules as DisegnaTriv.
    ''' </summary>
    Public Sub DisegnaTmis(chart As DataVisualization.Charting.Chart, Optional sFile As String = "")
        If chart Is Nothing Then
            chart = New DataVisualization.Charting.Chart With {
                .Width = 700,
                .Height = 500
            }
        End If

        chart.ChartAreas.Clear()
        Dim cArea As New DataVisualization.Charting.ChartArea With {
            .Position = New DataVisualization.Charting.ElementPosition(0, 0, 95, 85)
        }
        chart.ChartAreas.Add(cArea)

        Dim yMax = {mTmis.Max, mTcalc.Max, mTmaxCam.Max}.Max
        With cArea.AxisY
            .Title = "[s]"
            .TitleAlignment = StringAlignment.Far
            .TextOrientation = DataVisualization.Charting.TextOrientation.Horizontal
            .IntervalType = DataVisualization.Charting.DateTimeIntervalType.Number
            .Interval = If(yMax <= 2, 0.1, 1)
            .Minimum = 0
            .Maximum = Math.Ceiling(yMax / .Interval) * .Interval
            .MajorGrid.LineColor = System.Drawing.Color.Gray
            .MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            .LabelStyle.Format = "0.0"
        End With

        Dim sfreq() As String = {"125", "250", "500", "1k", "2k", "4k"}
        With cArea.AxisX
            .Title = "[Hz]"
            .TitleAlignment = StringAlignment.Far
            .IntervalType = DataVisualization.Charting.DateTimeIntervalType.Number
            .Interval = 1
            .Minimum = 0
            .Maximum = 7
            .CustomLabels.Clear()
            For i = 1 To 6
                .CustomLabels.Add(i - 0.5, i + 0.5, sfreq(i - 1))
            Next
            .MajorGrid.LineColor = System.Drawing.Color.Gray
            .MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            .LabelStyle.Format = "0"
        End With

        chart.Legends.Clear()
        Dim ll = New DataVisualization.Charting.Legend
        ll.LegendStyle = DataVisualization.Charting.LegendStyle.Table
        ll.TableStyle = DataVisualization.Charting.LegendTableStyle.Wide
        ' The legend lists series in the reverse of the order in which they were added.
        ll.LegendItemOrder = DataVisualization.Charting.LegendItemOrder.ReversedSeriesOrder

        ll.Docking = DataVisualization.Charting.Docking.Bottom
        ll.IsDockedInsideChartArea = False
        ll.Font = New System.Drawing.Font("Ms Sans Serif", 8)
        ll.Position = New DataVisualization.Charting.ElementPosition(5, 85, 90, 15)
        chart.Legends.Add(ll)


        chart.Series.Clear()
        Dim iMin As Integer, iMax As Integer
        If yMax > 0 Then
            ZenvozoGraf.AddSerie(chart, "serieTmis", System.Drawing.Color.Black, "T misurato", 3, DataVisualization.Charting.ChartDashStyle.Solid)
            ZenvozoGraf.AddSerie(chart, "serieTcalc", System.Drawing.Color.Crimson, "T calcolato", 3, DataVisualization.Charting.ChartDashStyle.Solid)
            For i = 0 To 5
                Dim newInd = chart.Series("serieTmis").Points.AddXY(i + 1, mTmis(i))
                chart.Series("serieTmis").Points(newInd).ToolTip = String.Format("Frequenza: {0}Hz{1}Valore: {2:0.00}s", sfreq(i), vbNewLine, mTmis(i))
                newInd = chart.Series("serieTcalc").Points.AddXY(i + 1, mTcalc(i))
                chart.Series("serieTcalc").Points(newInd).ToolTip = String.Format("Frequenza: {0}Hz{1}Valore: {2:0.00}s", sfreq(i), vbNewLine, mTcalc(i))
            Next
        End If

        Dim sTitolo As String
        If mTottCam > 0 Then
            If TipoAmb = 6 Then
                iMin = 2
                iMax = 5
                ZenvozoGraf.AddSerie(chart, "serieTottCam", System.Drawing.Color.Blue, String.Format("Valore massimo{0}(UNI 11532-2)", vbNewLine), 2, DataVisualization.Charting.ChartDashStyle.Dash)
                chart.Series("serieTottCam").Points.AddXY(2, mTottCam)
                chart.Series("serieTottCam").Points.AddXY(5, mTottCam)
            Else
                iMin = 1
                iMax = 6
                If TipoAmb > 4 Then
                    sTitolo = String.Format("T ottimale{0}(UNI 11532-2){1}[AMBIENTE ARREDATO E CON DUE PERSONE]", vbNewLine, vbNewLine)
                Else
                    sTitolo = String.Format("T ottimale{0}(UNI 11532-2){1}[AMBIENTE OCCUPATO ALL'80%]", vbNewLine, vbNewLine)
                End If
                ZenvozoGraf.AddSerie(chart, "serieTott11532", System.Drawing.Color.Blue, sTitolo, 2, DataVisualization.Charting.ChartDashStyle.Solid)
                chart.Series("serieTott11532").Points.AddXY(0, mTottCam)
                chart.Series("serieTott11532").Points.AddXY(7, mTottCam)

                ZenvozoGraf.AddSerie(chart, "serieTmaxCam", System.Drawing.Color.Blue, String.Format("Intervallo di conformità{0}(UNI 11532-2)", vbNewLine), 2, DataVisualization.Charting.ChartDashStyle.Dash)
                ZenvozoGraf.AddSerie(chart, "serieTminCam", System.Drawing.Color.Blue, "", 2, DataVisualization.Charting.ChartDashStyle.Dash)
                For i = 0 To 7
                    chart.Series("serieTmaxCam").Points.AddXY(i, mTmaxCam(i))
                    chart.Series("serieTminCam").Points.AddXY(i, mTminCam(i))
                Next
            End If
        ElseIf TipoAmb = 5 Then
            iMin = 2
            iMax = 5
        End If
        Dim str As New DataVisualization.Charting.StripLine With {
            .IntervalOffset = iMin,
            .StripWidth = iMax - iMin,
            .BackColor = System.Drawing.Color.LightGray,
            .Interval = 0
        }
        chart.ChartAreas(0).AxisX.StripLines.Add(str)

        If Not String.IsNullOrEmpty(sFile) Then
            chart.SaveImage(sFile, DataVisualization.Charting.ChartImageFormat.Png)
        End If
    End Sub
    ''' <summary>
    ''' Writes this room's report section: inputs, reference values, element tables, the DisegnaTriv
    ''' chart and a results table. The STI, irregular-distribution and measured-time subsections
    ''' follow only when they have data. Charts pass through PNG files in the temp folder named
    ''' after this object's index in Prog.calcoli(9).
    ''' </summary>
    Public Overrides Sub ScriviCalc(sec As Section)
        Dim tab As Table
        Dim r As Row
        Dim i As Integer
        Dim sfreq() As String

        If Descr IsNot Nothing Then sec.AddParagraph(Descr, "Heading3")

        sec.AddParagraph()
        sec.AddParagraph.AddFormattedText("Caratteristiche dell'ambiente", "Heading4")

        sec.AddParagraph.AddFormattedText("Dati geometrici", TextFormat.Bold)

        ' Table2 is cloned as a template, and the copy is then filled through sec.LastTable.
        sec.Add(Table2.Clone)
        tab = sec.LastTable

        r = tab.AddRow
        r(0).AddParagraph("Volume dell'ambiente vuoto [m³]")
        r(1).AddParagraph(VolL.ToString("0.000"))

        r = tab.AddRow
        r(0).AddParagraph("Volume netto dell'aria [m³]")
        r(1).AddParagraph(VolN.ToString("0.000"))

        ' Object rows are numbered from 1 and show volume and count, the two values CalcVolN uses.
        If Oggetti.Any Then

            sec.AddParagraph()
            sec.AddParagraph.AddFormattedText("Elementi contenuti nell'ambiente", TextFormat.Bold)

            tab = sec.AddTable()
            tab.Borders.Width = 1
            tab.Rows.VerticalAlignment = VerticalAlignment.Center
            tab.AddColumn("1cm").Shading.Color = lightGray
            tab.Columns(0).Format.Alignment = ParagraphAlignment.Center
            tab.AddColumn("12cm").Format.Alignment = ParagraphAlignment.Left
            tab.AddColumn("2cm").Format.Alignment = ParagraphAlignment.Right
            tab.AddColumn("2cm").Format.Alignment = ParagraphAlignment.Right

            r = tab.AddRow
            r.Shading.Color = lightGray
            r.Format.Alignment = ParagraphAlignment.Center
            r(1).AddParagraph("Descrizione")
            r(2).AddParagraph("V" & vbNewLine & "[m³]")
            r(3).AddParagraph("Nr" & vbNewLine & "[-]")

            For i = 0 To Oggetti.Count - 1
                r = tab.AddRow
                r(0).AddParagraph((i + 1).ToString)
                r(1).AddParagraph(Oggetti(i).descr)
                r(2).AddParagraph(Oggetti(i).Vol.ToString("0.00"))
                r(3).AddParagraph(Oggetti(i).Nr.ToString("0"))
            Next
        End If

        sec.AddParagraph()
        sec.AddParagraph.AddFormattedText("Condizioni interne", TextFormat.Bold)
        sec.Add(Table2.Clone)
        tab = sec.LastTable

        r = tab.AddRow
        r(0).AddParagraph("Temperatura [°C]")
        r(1).AddParagraph((IndTemp * 10).ToString)

        r = tab.AddRow
        r(0).AddParagraph("Umidità relativa [%]")
        r(1).AddParagraph(AssIndUrDescr(IndUr).Replace("%", ""))

        sec.AddParagraph()
        sec.AddParagraph.AddFormattedText("Aria totale di assorbimento equivalente dell'aria", TextFormat.Bold)

        ' Seven labels are defined, but every loop that uses them reads only the first six.
        sfreq = {"125Hz", "250Hz", "500Hz", "1kHz", "2kHz", "4kHz", "8kHz"}
        tab = sec.AddTable()
        tab.Borders.Width = 1
        tab.Rows.VerticalAlignment = VerticalAlignment.Center
        tab.Format.Alignment = ParagraphAlignment.Center
        tab.AddColumn("2cm").Shading.Color = lightGray
        For i = 0 To 5
            tab.AddColumn("2.5cm")
        Next
        r = tab.AddRow
        r.Shading.Color = lightGray
        For i = 0 To 5
            r(i + 1).AddParagraph(sfreq(i))
        Next

        r = tab.AddRow
        r(0).AddParagraph("A [m²]").Format.Alignment = ParagraphAlignment.Left
        For i = 0 To 5
            r(i + 1).AddParagraph(Aair(i).ToString("0.00"))
        Next

        sec.AddParagraph()
        sec.AddParagraph.AddFormattedText("Valori di riferimento", "Heading4")

        ' Reference table with a fixed row layout: rows 0–1 DPCM, 2 a spacer, 3–5 UNI 11367, 6 a
        ' spacer, and 7–11 UNI 11532-2. The MergeDown calls after it assume exactly these twelve
        ' rows.
        tab = sec.AddTable()
        tab.Borders.Width = 1
        tab.Rows.VerticalAlignment = VerticalAlignment.Center
        tab.Format.Alignment = ParagraphAlignment.Center
        tab.AddColumn("3.5cm").Format.Alignment = ParagraphAlignment.Left
        tab.AddColumn("7cm")
        tab.AddColumn("6.5cm")
        r = tab.AddRow
        r(0).Shading.Color = lightGray
        r(0).AddParagraph("DPCM 5/12/97")
        If DestUso = 5 Then
            r(1).AddParagraph("Edificio scolastico")
            r(2).AddParagraph(AssTipoScuola(TipoScuola))

            r = tab.AddRow
            r(1).AddParagraph("T medio (250Hz - 2kHz) [s]")
            r(2).AddParagraph(IndiceRif.ToString("0.0"))
        Else
            r(1).AddParagraph("Altra destinazione d'uso")
            r(2).AddParagraph("-")

            r = tab.AddRow
            r(1).AddParagraph("Verifica limite non prevista")
            r(1).MergeRight = 1
        End If

        r = tab.AddRow
        r.Borders.Width = 0
        r = tab.AddRow
        r(0).Shading.Color = lightGray
        r(0).AddParagraph("UNI 11367:2010")
        r(1).AddParagraph("Ambiente adibito a")
        r(2).AddParagraph(AssTipo(Tipo))

        tab.AddRow
        tab.AddRow
        ' Values are printed only for Tipo 10. Otherwise the first added row holds a merged note
        ' and the second stays empty.
        If Tipo - 9 = 1 Then
            tab(tab.Rows.Count - 2, 1).AddParagraph("T ottimale (500Hz - 1kHz) [s]")
            tab(tab.Rows.Count - 2, 2).AddParagraph(Tott.ToString("0.00"))
            tab(tab.Rows.Count - 1, 1).AddParagraph("T massimo (250Hz - 4kHz) [s]")
            tab(tab.Rows.Count - 1, 2).AddParagraph(Tmax.ToString("0.00"))
        Else
            tab(tab.Rows.Count - 2, 1).MergeRight = 1
            tab(tab.Rows.Count - 2, 1).AddParagraph("Verifica T ottimale non prevista")
            tab(tab.Rows.Count - 1, 1).MergeRight = 1
        End If

        r = tab.AddRow
        r.Borders.Width = 0

        r = tab.AddRow
        r(0).Shading.Color = lightGray
        r(0).AddParagraph("UNI 11532-2:2020")
        r(1).AddParagraph(AssTipoAmb(TipoAmb, SttCatA6))
        r(2).AddParagraph(If(STI.Bamplif = 0, "Senza impianto di amplificazione o con impianto spento", "Con impianto di amplificazione"))

        ' Four rows are added up front and addressed from the end. Count-4 is the height row
        ' (TipoAmb 6 only), Count-3 the T row, Count-2 STI and Count-1 C50.
        tab.AddRow
        tab.AddRow
        tab.AddRow
        tab.AddRow
        tab(tab.Rows.Count - 2, 1).AddParagraph("STI minimo")
        ZenvozoRtfRep.T(ZenvozoRtfRep.FT(tab(tab.Rows.Count - 1, 1).AddParagraph("C"), "50", "ped"), " minimo [dB]")

        If TipoAmb = 5 Then
            tab(tab.Rows.Count - 3, 1).AddParagraph("T ottimale [s]")
            tab(tab.Rows.Count - 3, 2).AddParagraph("-")
            tab(tab.Rows.Count - 2, 2).AddParagraph("-")
            tab(tab.Rows.Count - 1, 2).AddParagraph("-")
        ElseIf TipoAmb = 6 Then
            tab(tab.Rows.Count - 4, 1).AddParagraph("Altezza dell'ambiente [m]")
            tab(tab.Rows.Count - 4, 2).AddParagraph(H.ToString("0.00"))
            tab(tab.Rows.Count - 3, 1).AddParagraph("T massimo [s]")
            tab(tab.Rows.Count - 3, 2).AddParagraph(TottCam.ToString("0.00"))
            tab(tab.Rows.Count - 2, 2).AddParagraph("-")
            tab(tab.Rows.Count - 1, 2).AddParagraph("-")
        Else
            tab(tab.Rows.Count - 3, 1).AddParagraph("T ottimale [s]")
            tab(tab.Rows.Count - 3, 2).AddParagraph(TottCam.ToString("0.00"))
            tab(tab.Rows.Count - 2, 2).AddParagraph(STI.STImin.ToString("0.00"))
            tab(tab.Rows.Count - 1, 2).AddParagraph(STI.C50min.ToString("0.00"))
        End If

        ' Rows 0–1, 3–5 and 7–11 each share their first-column label cell.
        tab(0, 0).MergeDown = 1
        tab(3, 0).MergeDown = 2
        tab(7, 0).MergeDown = 4

        If ElemAss.Any Then
            sec.AddPageBreak()
            sec.AddParagraph.AddFormattedText("Tempo di riverberazione", "Heading4")

            sec.AddParagraph()
            sec.AddParagraph.AddFormattedText("Coefficienti di assorbimento materiali/elementi", TextFormat.Bold)

            tab = sec.AddTable()
            tab.Borders.Width = 1
            tab.Rows.VerticalAlignment = VerticalAlignment.Center
            tab.AddColumn("6.5cm").Format.Alignment = ParagraphAlignment.Left
            For i = 0 To 5
                tab.AddColumn("1.75cm").Format.Alignment = ParagraphAlignment.Right
            Next
            r = tab.AddRow
            r.Shading.Color = lightGray
            r.Format.Alignment = ParagraphAlignment.Center
            r(0).AddParagraph("Descrizione")
            For i = 0 To 5
                r(i + 1).AddParagraph(sfreq(i))
            Next
            ' Tipo 1 elements report absorption per unit (Aass/Nr); other elements report the
            ' coefficient Aass/Area.
            For Each a As ClsElemAssorb In ElemAss
                r = tab.AddRow
                r(0).AddParagraph(a.descr)
                For i = 0 To 5
                    If a.Tipo = 1 Then
                        r(i + 1).AddParagraph((a.Aass(i) / a.Nr).ToString)
                    Else
                        r(i + 1).AddParagraph((a.Aass(i) / a.Area).ToString("0.00"))
                    End If
                Next
            Next

            sec.AddParagraph()
            sec.AddParagraph.AddFormattedText("Aree assorbimento equivalenti", TextFormat.Bold)

            tab = sec.AddTable()
            tab.Borders.Width = 1
            tab.Rows.VerticalAlignment = VerticalAlignment.Center
            tab.AddColumn("4.75cm").Format.Alignment = ParagraphAlignment.Left
            For i = 0 To 6
                tab.AddColumn("1.75cm").Format.Alignment = ParagraphAlignment.Right
            Next
            r = tab.AddRow
            r.Shading.Color = lightGray
            r.Format.Alignment = ParagraphAlignment.Center
            r(0).AddParagraph("Descrizione")
            r(1).AddParagraph("A / Nr")
            For i = 2 To 7
                r(i).AddParagraph(sfreq(i - 2))
            Next
            For Each a As ClsElemAssorb In ElemAss
                r = tab.AddRow
                r(0).AddParagraph(a.descr).Format.Alignment = ParagraphAlignment.Left
                r(1).AddParagraph(If(a.Tipo <> 1, a.Area.ToString("0.00"), a.Nr.ToString("0")))

                For i = 2 To 7
                    r(i).AddParagraph(a.Aass(i - 2).ToString("0.00"))
                Next
            Next

        End If

        sec.AddPageBreak()
        sec.AddParagraph.AddFormattedText("Visualizzazione grafica", TextFormat.Bold)
        sec.AddParagraph()
        ' The index in Prog.calcoli(9) makes the temp file name distinct for each calculation in
        ' the report.
        i = Prog.calcoli(9).IndexOf(Me)
        DisegnaTriv(Nothing, My.Computer.FileSystem.SpecialDirectories.Temp & "\ass" & i & ".png")
        sec.AddImage(My.Computer.FileSystem.SpecialDirectories.Temp & "\ass" & i & ".png").Width = "17cm"

        sec.AddParagraph.AddFormattedText("Visualizzazione tabellare", TextFormat.Bold)
        tab = sec.AddTable()
        tab.Borders.Width = 1
        tab.Rows.VerticalAlignment = VerticalAlignment.Center
        tab.AddColumn("6.5cm").Shading.Color = lightGray
        For i = 0 To 5
            tab.AddColumn("1.75cm").Format.Alignment = ParagraphAlignment.Center
        Next
        r = tab.AddRow
        r.Shading.Color = lightGray
        For i = 0 To 5
            r(i + 1).AddParagraph(sfreq(i))
        Next

        r = tab.AddRow
        r(0).AddParagraph("T calcolato [s]")
        For i = 0 To 5
            r(i + 1).AddParagraph(Triv(i).ToString("0.00"))
        Next

        r = tab.AddRow
        If TipoAmb = 6 Then
            r(0).AddParagraph("T massimo (UNI 11532-2) [s]")
            r(2).AddParagraph(TottCam.ToString("0.00"))
            r(2).MergeRight = 3
        Else
            r(0).AddParagraph("Intervallo di conformità (UNI 11532-2) [s]")
            For i = 0 To 5
                ' Band i uses tolerance entries i+1, because positions 0 and 7 are only chart end
                ' points.
                r(i + 1).AddParagraph(TminCam(i + 1).ToString("0.00") & " - " & TmaxCam(i + 1).ToString("0.00"))
            Next
        End If
        r = tab.AddRow
        r.Borders.Width = 0
        r(0).Shading.Color = Colors.Transparent
        If TottCam > 0 Then
            r = tab.AddRow
            r(1).MergeRight = 5
            If TipoAmb = 6 Then
                r(0).AddParagraph("A/V minimo [m²/m³]")
                r(1).AddParagraph(AsuVmin.ToString("0.00"))
            Else
                r(0).AddParagraph("T ottimale (UNI 11532-2) [s]")
                r(1).AddParagraph(TottCam.ToString("0.00"))
            End If
        End If
        ' The merged cells put Tott under 500 Hz and 1 kHz (columns 3–4) and Tmax under 250 Hz to
        ' 4 kHz (columns 2–6).
        If Tott > 0 Then
            r = tab.AddRow
            r(0).AddParagraph("T ottimale (UNI 11367) [s]")
            r(1).MergeRight = 1
            r(3).MergeRight = 1
            r(3).AddParagraph(Tott.ToString("0.00"))
            r(5).MergeRight = 1
            r = tab.AddRow
            r(0).AddParagraph("T massimo (UNI 11367) [s]")
            r(2).MergeRight = 4
            r(2).AddParagraph(Tmax.ToString("0.00"))
        End If
        ' The DPCM limit and the mean below it sit under columns 2–5, which are 250 Hz to 2 kHz.
        If IndiceRif > 0 Then
            r = tab.AddRow
            r(0).AddParagraph("T massimo (DPCM 5/12/97) [s]")
            r(2).MergeRight = 3
            r(2).AddParagraph(IndiceRif.ToString("0.00"))
        End If

        r = tab.AddRow
        r(0).AddParagraph("T calcolato medio (250Hz - 2kHz) [s]")
        r(2).MergeRight = 3
        r(2).AddParagraph(Indice.ToString("0.00"))

        If IndiceRif > 0 Then
            r = tab.AddRow
            r(1).MergeRight = 5
            r(0).AddParagraph("Verifica limite DPCM 5/12/97")
            ' Convert.ToInt32 maps True to 1, unlike CInt, which gives -1.
            ZenvozoRtfRep.V(r(1).AddParagraph, Convert.ToInt32(Indice < IndiceRif))
        End If

        sec.AddParagraph()
        If STI.STI > 0 Then
            STI.Scrivi(sec)
        End If

        ' The irregular section needs a first-band estimate above zero and a non-zero length or
        ' width.
        If Testim(0) > 0 Then
            If L > 0 OrElse B > 0 Then
                ScriviIrreg(sec)
            End If
        End If

        If mTmis.Any(Function(x) x > 0) Then
            ScriviTmis(sec)
        End If

        sec.AddParagraph()
        sec.AddPageBreak()
    End Sub
    ''' <summary>
    ''' Writes the irregular-distribution subsection. It covers the geometry with its image, the
    ''' per-side element table with Delta values, Ft, the DisegnaTxyzd chart and tables, and the
    ''' comparison drawn by DisegnaTconfr. The temp PNG names again use the index in
    ''' Prog.calcoli(9).
    ''' </summary>
    Private Sub ScriviIrreg(sec As Section)
        Dim tab As Table
        Dim r As Row
        Dim i As Integer, ii As Integer, k As Integer, kk As Integer
        Dim sfreq() As String
        Dim n As Integer
        Dim iElem As Integer
        Dim iStartRow As Integer
        sec.AddPageBreak()

        sec.AddParagraph.AddFormattedText("Distribuzione irregolare dell'assorbimento", "Heading4")

        sec.AddParagraph()
        sec.AddParagraph.AddFormattedText("Dati geometrici", TextFormat.Bold)

        tab = sec.AddTable()
        tab.Rows.VerticalAlignment = VerticalAlignment.Center
        tab.AddColumn("10cm").Format.Alignment = ParagraphAlignment.Center
        tab.AddColumn("5cm")

        r = tab.AddRow
        ' The drawing is loaded from the Resources folder under the application directory.
        r(0).AddParagraph.AddImage(My.Application.Info.DirectoryPath & "\Resources\AmbIrreg.png").Width = "6.2cm"
        r(1).AddParagraph("L [m] = " & L.ToString("0.0"))
        r(1).AddParagraph("B [m] = " & B.ToString("0.0"))
        r(1).AddParagraph("H [m] = " & H.ToString("0.0"))


        sec.AddParagraph()
        sec.AddParagraph.AddFormattedText("Distribuzione di superfici e oggetti, coefficienti di dispersione delle superfici", TextFormat.Bold)

        tab = sec.AddTable()
        tab.Borders.Width = 1
        tab.Rows.VerticalAlignment = VerticalAlignment.Center
        tab.Format.Alignment = ParagraphAlignment.Center
        tab.AddColumn("2cm").Shading.Color = lightGray
        tab.AddColumn("4.5cm").Format.Alignment = ParagraphAlignment.Left
        For i = 1 To 7
            tab.AddColumn("1.5cm")
        Next
        r = tab.AddRow
        r.Shading.Color = lightGray
        r(0).AddParagraph("Superficie")
        r(1).AddParagraph("Descrizione").Format.Alignment = ParagraphAlignment.Center
        r(2).AddParagraph("A / Nr")
        sfreq = {"125Hz", "250Hz", "500Hz", "1kHz", "2kHz", "4kHz"}
        For k = 0 To sfreq.Count - 1
            r(k + 3).AddParagraph(sfreq(k))
        Next
        ' n counts the elements on the current side, and iStartRow is the table row where that
        ' side's group begins; row 0 is the header.
        n = 0
        iStartRow = 1
        For kk = 1 To 6
            r = tab.AddRow
            Select Case kk
                Case 1
                    T(ZenvozoRtfRep.FT(r(0).AddParagraph, "d", "sym"), "x=0")
                Case 2
                    T(ZenvozoRtfRep.FT(r(0).AddParagraph, "d", "sym"), "x=L")
                Case 3
                    T(ZenvozoRtfRep.FT(r(0).AddParagraph, "d", "sym"), "y=0")
                Case 4
                    T(ZenvozoRtfRep.FT(r(0).AddParagraph, "d", "sym"), "y=B")
                Case 5
                    T(ZenvozoRtfRep.FT(r(0).AddParagraph, "d", "sym"), "z=0")
                Case 6
                    T(ZenvozoRtfRep.FT(r(0).AddParagraph, "d", "sym"), "z=H")
            End Select

            ' Only the group's first element row receives the six Delta values; later rows get
            ' just the description and the area or count.
            For Each el As ClsElemAssorb In ElemAss
                If el.supAss = kk Then
                    If n > 0 Then
                        r = tab.AddRow
                    End If

                    r(1).AddParagraph(el.descr)
                    r(2).AddParagraph(If(el.Tipo <> 1, el.Area.ToString("0.00"), el.Nr.ToString("0")))
                    If n = 0 Then
                        For ii = 0 To 5
                            r(ii + 3).AddParagraph(Delta(kk - 1, ii).ToString)
                        Next
                    End If
                    n += 1
                End If
            Next

            ' The side label and Delta cells merge down over the group. A side with 3 elements
            ' starting at row 1 merges over rows 1–3, and the next side starts at row 4. A side
            ' without elements still takes one row, hence Math.Max(n, 1).
            If n > 1 Then
                r = tab.Rows(iStartRow)
                r(0).MergeDown = n - 1

                For i = 3 To 8
                    r(i).MergeDown = n - 1
                Next
            End If
            iStartRow += Math.Max(n, 1)
            n = 0
        Next

        ' The central space (supAss 0) has no Delta values; its group starts at iStartRow, after
        ' the six sides.
        r = tab.AddRow
        r(0).AddParagraph("Spazio centrale")

        For Each el As ClsElemAssorb In ElemAss
            If el.supAss = 0 Then
                If n > 0 Then
                    r = tab.AddRow
                End If

                r(1).AddParagraph(el.descr).Format.Alignment = ParagraphAlignment.Left
                r(2).AddParagraph(If(el.Tipo <> 1, el.Area.ToString("0.00"), el.Nr.ToString("0")))
                n += 1
            End If
        Next

        If n > 1 Then
            r = tab.Rows(iStartRow)
            r(0).MergeDown = n - 1

            For i = 3 To 8
                r(i).MergeDown = n - 1
            Next
        End If

        sec.AddPageBreak()
        sec.AddParagraph.AddFormattedText("Risultati", "Heading4")
        sec.Add(Table2.Clone)
        tab = sec.LastTable

        r = tab.AddRow
        r(0).AddParagraph("Frequenza di transizione [Hz]")
        r(1).AddParagraph(Ft.ToString("0"))

        sec.AddParagraph()
        sec.AddParagraph.AddFormattedText("Visualizzazione grafica", TextFormat.Bold)
        sec.AddParagraph()
        iElem = Prog.calcoli(9).IndexOf(Me)
        DisegnaTxyzd(Nothing, My.Computer.FileSystem.SpecialDirectories.Temp & "\irr" & iElem & ".png")
        sec.AddImage(My.Computer.FileSystem.SpecialDirectories.Temp & "\irr" & iElem & ".png").Width = "17cm"

        sec.AddParagraph()
        sec.AddParagraph.AddFormattedText("Visualizzazione tabellare", TextFormat.Bold)
        tab = sec.AddTable()
        tab.Borders.Width = 1
        tab.Rows.VerticalAlignment = VerticalAlignment.Center
        tab.AddColumn("6.5cm").Shading.Color = lightGray
        For i = 1 To 6
            tab.AddColumn("1.75cm").Format.Alignment = ParagraphAlignment.Center
        Next
        r = tab.AddRow
        r.Shading.Color = lightGray
        For i = 1 To 6
            r(i).AddParagraph(sfreq(i - 1))
        Next

        r = tab.AddRow : r(0).AddParagraph("T_x [s]")
        For i = 1 To 6
            r(i).AddParagraph(Tx(i - 1).ToString("0.00"))
        Next

        r = tab.AddRow : r(0).AddParagraph("T_y [s]")
        For i = 1 To 6
            r(i).AddParagraph(Ty(i - 1).ToString("0.00"))
        Next

        r = tab.AddRow : r(0).AddParagraph("T_z [s]")
        For i = 1 To 6
            r(i).AddParagraph(Tz(i - 1).ToString("0.00"))
        Next

        r = tab.AddRow : r(0).AddParagraph("T_d [s]")
        For i = 1 To 6
            r(i).AddParagraph(Td(i - 1).ToString("0.00"))
        Next

        r = tab.AddRow
        r(0).AddParagraph("T_estimate [s]")
        For i = 1 To 6
            r(i).AddParagraph(Testim(i - 1).ToString("0.00"))
        Next
        sec.AddPageBreak()
        sec.AddParagraph.AddFormattedText("Confronto grafico", TextFormat.Bold)
        sec.AddParagraph()
        DisegnaTconfr(Nothing, My.Computer.FileSystem.SpecialDirectories.Temp & "\irr" & iElem & "_confr.png")
        sec.AddImage(My.Computer.FileSystem.SpecialDirectories.Temp & "\irr" & iElem & "_confr.png").Width = "17cm"

        sec.AddParagraph()
        sec.AddParagraph.AddFormattedText("Confronto tabellare", TextFormat.Bold)


        tab = sec.AddTable()
        tab.Borders.Width = 1
        tab.Rows.VerticalAlignment = VerticalAlignment.Center
        tab.AddColumn("6.5cm").Shading.Color = lightGray
        For i = 1 To 6
            tab.AddColumn("1.75cm").Format.Alignment = ParagraphAlignment.Center
        Next
        r = tab.AddRow
        r.Shading.Color = lightGray
        For i = 1 To 6
            r(i).AddParagraph(sfreq(i - 1))
        Next

        ' Comparison rows: 1 is calculated, 2 the estimate, 3 the UNI 11532-2 limit, and 4 the UNI
        ' 11367 maximum, filled from column 2 (250 Hz) on.
        tab.AddRow : tab.AddRow : tab.AddRow : tab.AddRow

        tab(1, 0).AddParagraph("T calcolato [s]")
        tab(2, 0).AddParagraph("T_estimate [s]")
        tab(4, 0).AddParagraph("T massimo (UNI 11367) [s]")
        For i = 1 To 6
            tab.Rows(1).Cells(i).AddParagraph(Triv(i - 1).ToString("0.00"))
            tab.Rows(2).Cells(i).AddParagraph(Testim(i - 1).ToString("0.00"))
            If i > 1 Then tab.Rows(4).Cells(i).AddParagraph(Tmax.ToString("0.00"))
        Next
        If TipoAmb = 6 Then
            tab(3, 0).AddParagraph("T massimo (UNI 11532-2) [s]")
            For i = 2 To 5
                tab.Rows(3).Cells(i).AddParagraph(TottCam.ToString("0.00"))
            Next
        Else
            tab(3, 0).AddParagraph("Intervallo di conformità (UNI 11532-2) [s]")
            For i = 1 To 6
                tab.Rows(3).Cells(i).AddParagraph(TminCam(i).ToString("0.00") & " - " & TmaxCam(i).ToString("0.00"))
            Next
        End If

        sec.AddParagraph()

        ' A six-row summary of single values, with the row order fixed by the indices below.
        tab = sec.AddTable()
        tab.Borders.Width = 1
        tab.Rows.VerticalAlignment = VerticalAlignment.Center
        tab.AddColumn("6.5cm").Shading.Color = lightGray
        tab.AddColumn("10.5cm").Format.Alignment = ParagraphAlignment.Center
        For i = 0 To 5
            tab.AddRow
        Next
        If TipoAmb = 6 Then
            tab(0, 0).AddParagraph("A/V minimo [m²/m³]")
            tab(0, 1).AddParagraph(AsuVmin.ToString("0.00"))
        Else
            tab(0, 0).AddParagraph("T ottimale (UNI 11532-2) [s]")
            tab(0, 1).AddParagraph(TottCam.ToString("0.00"))
        End If
        tab(1, 0).AddParagraph("T ottimale (UNI 11367) [s]")
        tab(2, 0).AddParagraph("T massimo (UNI 11367) [s]")
        tab(3, 0).AddParagraph("T massimo (DPCM 5/12/97) [s]")
        tab(4, 0).AddParagraph("T calcolato medio (250Hz - 2kHz) [s]")
        tab(5, 0).AddParagraph("T_estimate medio (250Hz - 2kHz) [s]")
        tab(1, 1).AddParagraph(Tott.ToString("0.00"))
        tab(2, 1).AddParagraph(Tmax.ToString("0.00"))
        tab(3, 1).AddParagraph(IndiceRif.ToString("0.00"))
        tab(4, 1).AddParagraph(Indice.ToString("0.00"))
        tab(5, 1).AddParagraph(AvgTestim.ToString("0.00"))
    End Sub
    ''' <summary>
    ''' Writes the measured-time subsection: the DisegnaTmis chart, the measured and corrected times
    ''' per band, and the same limit rows as ScriviCalc.
    ''' </summary>
    Private Sub ScriviTmis(sec As Section)
        Dim t As Table
        Dim r As Row
        Dim i As Integer, iElem As Integer
        Dim sfreq() As String

        sec.AddPageBreak()

        sec.AddParagraph.AddFormattedText("Tempo di riverberazione misurato", "Heading4")
        sec.AddParagraph()
        sec.AddParagraph.AddFormattedText("Visualizzazione grafica", TextFormat.Bold)

        iElem = Prog.calcoli(9).IndexOf(Me)
        DisegnaTmis(Nothing, My.Computer.FileSystem.SpecialDirectories.Temp & "\assMis" & iElem & ".png")
        sec.AddImage(My.Computer.FileSystem.SpecialDirectories.Temp & "\assMis" & iElem & ".png").Width = "17cm"

        sec.AddParagraph()
        sec.AddParagraph.AddFormattedText("Visualizzazione tabellare", TextFormat.Bold)
        t = sec.AddTable()
        t.Borders.Width = 1
        t.Rows.VerticalAlignment = VerticalAlignment.Center
        t.AddColumn("6.5cm").Shading.Color = lightGray
        For i = 0 To 5
            t.AddColumn("1.75cm").Format.Alignment = ParagraphAlignment.Center
        Next
        r = t.AddRow
        r.Shading.Color = lightGray
        sfreq = {"125Hz", "250Hz", "500Hz", "1kHz", "2kHz", "4kHz"}
        For i = 0 To 5
            r(i + 1).AddParagraph(sfreq(i))
        Next

        r = t.AddRow
        r(0).AddParagraph("T misurato [s]")
        For i = 0 To 5
            r(i + 1).AddParagraph(Tmis(i).ToString("0.00"))
        Next

        r = t.AddRow
        r(0).AddParagraph("T calcolato [s]")
        For i = 0 To 5
            r(i + 1).AddParagraph(Tcalc(i).ToString("0.00"))
        Next

        r = t.AddRow
        If TipoAmb = 6 Then
            r(0).AddParagraph("T massimo (UNI 11532-2) [s]")
            r(2).AddParagraph(TottCam.ToString("0.00"))
            r(2).MergeRight = 3
        Else
            r(0).AddParagraph("Intervallo di conformità (UNI 11532-2) [s]")
            For i = 0 To 5
                r(i + 1).AddParagraph(TminCam(i + 1).ToString("0.00") & " - " & TmaxCam(i + 1).ToString("0.00"))
            Next
        End If
        r = t.AddRow
        r.Borders.Width = 0
        r(0).Shading.Color = Colors.Transparent
        If TottCam > 0 Then
            r = t.AddRow
            r(1).MergeRight = 5
            If TipoAmb = 6 Then
                r(0).AddParagraph("A/V minimo [m²/m³]")
                r(1).AddParagraph(AsuVmin.ToString("0.00"))
            Else
                r(0).AddParagraph("T ottimale (UNI 11532-2) [s]")
                r(1).AddParagraph(TottCam.ToString("0.00"))
            End If
        End If
        If Tott > 0 Then
            r = t.AddRow
            r(0).AddParagraph("T ottimale (UNI 11367) [s]")
            r(1).MergeRight = 1
            r(3).MergeRight = 1
            r(3).AddParagraph(Tott.ToString("0.00"))
            r(5).MergeRight = 1
            r = t.AddRow
            r(0).AddParagraph("T massimo (UNI 11367) [s]")
            r(2).MergeRight = 4
            r(2).AddParagraph(Tmax.ToString("0.00"))
        End If
        If IndiceRif > 0 Then
            r = t.AddRow
            r(0).AddParagraph("T massimo (DPCM 5/12/97) [s]")
            r(2).MergeRight = 3
            r(2).AddParagraph(IndiceRif.ToString("0.00"))
        End If

        r = t.AddRow
        r(0).AddParagraph("T calcolato medio (250Hz - 2kHz) [s]")
        r(2).MergeRight = 3
        ' Mean of Tcalc over bands 1..4 (250 Hz to 2 kHz), computed here rather than stored.
        r(2).AddParagraph(Enumerable.Take(Enumerable.Skip(Tcalc, 1), 4).Average.ToString("0.00"))

        sec.AddParagraph()
    End Sub
    ''' <summary>
    ''' Loads the main row, then the element rows, the objects and six Delta rows, and finally
    ''' recomputes and loads STI. CalcVolN runs after the objects so that VolN reflects them, and
    ''' CalcIndice runs after the Deltas so that CalcTirreg sees them.
    ''' </summary>
    Public Overrides Sub Apri(cnn As OleDb.OleDbConnection, ID As Integer)
        Dim cmd As New OleDb.OleDbCommand(String.Format("SELECT * FROM assorb WHERE ID={0}", ID), cnn)
        Dim DR As OleDb.OleDbDataReader

        DR = cmd.ExecuteReader() : DR.Read()

        Apri(DR) : DR.Close()

        cmd.CommandText = String.Format("SELECT * FROM assElem WHERE ID={0} ORDER BY nr", ID)
        ' An error on one element row is swallowed and that row is skipped; the remaining
        ' elements are still loaded.
        Try
            DR = cmd.ExecuteReader()
            Dim a As ClsElemAssorb
            Dim i1 As Integer, i As Integer

            While DR.Read
                Try
                a = New ClsElemAssorb
                With a
                    .Tipo = CByte(DR("tipo"))
                    .descr = DR("descr").ToString

                    Try
                        'se non è un archivio nuovo questo campo non esiste
                        .cat = DR("cat").ToString
                    Catch
                    End Try


                    ' Tipo 1 rows keep a count in the area column; other rows keep an area.
                    If .Tipo = 1 Then
                        .Nr = CInt(DR("area"))
                    Else
                        .Area = CDbl(DR("area"))
                    End If

                    ' The six band values are read by position from Hz125 onward, so the table
                    ' must keep Hz125..kHz4 as consecutive columns, as CreaTabella creates them.
                    i1 = DR.GetOrdinal("Hz125")
                    For i = i1 To i1 + 5
                        a(i - i1) = CDbl(DR(i))
                    Next

                    Try
                        'se non è un archivio nuovo questo campo non esiste
                        .supAss = CByte(DR("SupAss"))
                    Catch
                    End Try
                End With

                ' Rows without a readable bMis column go to ElemAss.
                Try
                    'se non è un archivio nuovo questo campo non esiste
                    If Convert.ToBoolean(DR("bMis")) Then
                        ElemAssMis.Add(a)
                    Else
                        ElemAss.Add(a)
                    End If
                Catch ex As Exception
                    ElemAss.Add(a)
                End Try
                Catch
                End Try
            End While : DR.Close()


        Catch
        End Try

        ' A missing or unreadable assOgg table is ignored. CalcVolN then does not run here, but
        ' the VolL setter reached from Apri(DR) has already run it without objects.
        Try
            cmd.CommandText = String.Format("SELECT * FROM assOgg WHERE ID={0} ORDER BY nr", ID)
            Dim DR1 As OleDb.OleDbDataReader = cmd.ExecuteReader
            Dim a As ClsElemAssorb

            Do While DR1.Read
                a = New ClsElemAssorb
                With a
                    .descr = DR1("descr").ToString
                    .Vol = CDbl(DR1("vol"))
                    .Nr = CInt(DR1("nrOgg"))
                End With
                Oggetti.Add(a)
            Loop
            DR1.Close()

            CalcVolN()
        Catch
        End Try

        ' A missing Delta row leaves that side at its current values, 0.05 for a new object.
        For i = 0 To 5 : ApriDelta(cnn, ID, i) : Next

        CalcIndice()

        STI.Apri(cnn, ID)
    End Sub
    ''' <summary>
    ''' Reads one side's six Delta values straight into mDelta, so CalcTirreg does not run for each
    ''' value. Any failure, including no matching row, is swallowed.
    ''' </summary>
    Private Sub ApriDelta(cnn As OleDb.OleDbConnection, ID As Integer, lato As Integer)
        Dim cmd As New OleDb.OleDbCommand("", cnn)
        Dim DR As OleDb.OleDbDataReader = Nothing
        Dim i As Integer

        cmd.CommandText = String.Format("SELECT * FROM assDelta WHERE ID={0} And lato={1}", ID, lato)
        Try
            DR = cmd.ExecuteReader
            DR.Read()
            For i = 0 To 5
                mDelta(lato, i) = CDbl(DR(DR.GetOrdinal("Hz125") + i))
            Next
            DR.Close()
        Catch
        Finally
            If DR IsNot Nothing Then DR.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Follows the same sequence as the OleDb overload, except that a failing main-row read is
    ''' swallowed and the cat column is not read.
    ''' </summary>
    Public Overrides Sub Apri(cnn As SQLite.SQLiteConnection, ID As Integer)
        Dim cmd As New SQLite.SQLiteCommand(String.Format("SELECT * FROM assorb WHERE ID={0}", ID), cnn)
        Dim DR As SQLite.SQLiteDataReader

        Try
            DR = cmd.ExecuteReader() : DR.Read()

            Apri(DR) : DR.Close()
        Catch
        End Try

        cmd.CommandText = $"SELECT * FROM assElem WHERE ID={ID} ORDER BY nr"
        Try
            DR = cmd.ExecuteReader()
            Dim a As ClsElemAssorb
            Dim i1 As Integer, i As Integer

            While DR.Read
                Try
                a = New ClsElemAssorb
                With a
                    .Tipo = CByte(DR("tipo"))
                    .descr = DR("descr").ToString

                    If .Tipo = 1 Then
                        .Nr = CInt(DR("area"))
                    Else
                        .Area = CDbl(DR("area"))
                    End If

                    i1 = DR.GetOrdinal("Hz125")
                    For i = i1 To i1 + 5
                        a(i - i1) = CDbl(DR(i))
                    Next

                    Try
                        'se non è un archivio nuovo questo campo non esiste
                        .supAss = CByte(DR("SupAss"))
                    Catch
                    End Try
                End With

                Try
                    'se non è un archivio nuovo questo campo non esiste
                    If Convert.ToBoolean(DR("bMis")) Then
                        ElemAssMis.Add(a)
                    Else
                        ElemAss.Add(a)
                    End If
                Catch ex As Exception
                    ElemAss.Add(a)
                End Try
                Catch
                End Try
            End While : DR.Close()


        Catch
        End Try

        Try
            cmd.CommandText = String.Format("SELECT * FROM assOgg WHERE ID={0} ORDER BY nr", ID)
            Dim DR1 As SQLite.SQLiteDataReader = cmd.ExecuteReader
            Dim a As ClsElemAssorb

            Do While DR1.Read
                a = New ClsElemAssorb
                With a
                    .descr = DR1("descr").ToString
                    .Vol = CDbl(DR1("vol"))
                    .Nr = CInt(DR1("nrOgg"))
                End With
                Oggetti.Add(a)
            Loop
            DR1.Close()

            CalcVolN()
        Catch
        End Try

        For i = 0 To 5 : ApriDelta(cnn, ID, i) : Next

        CalcIndice()

        STI.Apri(cnn, ID)
    End Sub
    ''' <summary>
    ''' Fills the scalar fields from the current row. Column names are collected case-insensitively,
    ''' so rows from tables without the newer columns keep the defaults. Each assignment goes
    ''' through its property and triggers recomputation. H, L and B come before VolL so that the
    ''' stored volume overrides L·B·H.
    ''' </summary>
    Public Overrides Sub Apri(DR As IDataReader)
        Dim hName = (From i In Enumerable.Range(0, DR.FieldCount) Select DR.GetName(i)).ToHashSet(StringComparer.OrdinalIgnoreCase)

        Descr = DR("descr").ToString
        Tipo = CByte(DR("tipo"))
        ' Stored types below 9 are shifted up by 9, so 1 becomes 10.
        If Tipo < 9 Then Tipo = CByte(Tipo + 9)

        If hName.Contains("H") AndAlso hName.Contains("L") AndAlso hName.Contains("B") Then
            H = CDbl(DR("H"))
            L = CDbl(DR("L"))
            B = CDbl(DR("B"))
        End If

        VolL = CDbl(DR("vol"))
        mDestUso = CByte(DR("destUso"))
        TipoScuola = CByte(DR("tipoScuola"))
        If hName.Contains("tipoCam") Then
            TipoAmb = CByte(DR("tipoCam"))
        End If

        If hName.Contains("sttCatA6") Then
            SttCatA6 = CByte(DR("sttCatA6"))
        End If
        If hName.Contains("IndTemp") AndAlso hName.Contains("IndUr") Then
            IndTemp = CByte(DR("IndTemp"))
            IndUr = CByte(DR("IndUr"))
        End If

        If hName.Contains("Tmis0") Then
            For i As Integer = 0 To 5
                Tmis(i) = CDbl(DR($"Tmis{i}"))
            Next
        End If
    End Sub
    ''' <summary>
    ''' Same as the OleDb ApriDelta: the six values go straight into mDelta, and any failure leaves
    ''' them as they were.
    ''' </summary>
    Public Sub ApriDelta(cnn As SQLite.SQLiteConnection, ID As Integer, lato As Integer)
        Dim cmd As New SQLite.SQLiteCommand("", cnn)
        Dim DR As SQLite.SQLiteDataReader = Nothing
        Dim i As Integer

        cmd.CommandText = String.Format("SELECT * FROM assDelta WHERE ID={0} And lato={1}", ID, lato)
        Try
            DR = cmd.ExecuteReader
            DR.Read()
            For i = 0 To 5
                mDelta(lato, i) = CDbl(DR(DR.GetOrdinal("Hz125") + i))
            Next
            DR.Close()
        Catch
        Finally
            If DR IsNot Nothing Then DR.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Writes the main row, the elements, the objects and six Delta rows inside one transaction.
    ''' ElemAss and then ElemAssMis are each numbered from 1 and told apart by bMis. STI is saved
    ''' after the commit, outside the transaction. If any insert throws before Commit, Using
    ''' disposes the uncommitted transaction.
    ''' </summary>
    Public Overrides Sub Salva(cnn As OleDb.OleDbConnection, ID As Integer)
        Dim tr As OleDb.OleDbTransaction = cnn.BeginTransaction
        Using tr
        Dim cmd As New OleDb.OleDbCommand("", cnn, tr)

        ' OleDb binds parameters by position, so the AddWithValue order must follow the column
        ' order in VALUES.
        cmd.CommandText = "INSERT INTO assorb (ID, descr, tipo, vol, indice, destUso, tipoScuola, tipoCam, sttCatA6, L, B, H, IndTemp, IndUr, Tmis0, Tmis1, Tmis2, Tmis3, Tmis4, Tmis5) VALUES (@ID, @descr, @tipo, @vol, @indice, @destUso, @tipoScuola, @tipoCam, @sttCatA6, @L, @B, @H, @IndTemp, @IndUr, @Tmis0, @Tmis1, @Tmis2, @Tmis3, @Tmis4, @Tmis5)"
        With cmd.Parameters
            .AddWithValue("@ID", ID)
            .AddWithValue("@descr", Descr)
            .AddWithValue("@tipo", Tipo)
            .AddWithValue("@vol", VolL)
            ' Stores Indice as it currently stands; Salva(cnn, bSalva) runs CalcIndice before
            ' reaching the SQLite overload, but this path does not.
            .AddWithValue("@indice", Indice)
            .AddWithValue("@destUso", DestUso)
            .AddWithValue("@tipoScuola", TipoScuola)
            .AddWithValue("@tipoCam", TipoAmb)
            .AddWithValue("@sttCatA6", SttCatA6)
            .AddWithValue("@L", L)
            .AddWithValue("@B", B)
            .AddWithValue("@H", H)
            .AddWithValue("@IndTemp", IndTemp)
            .AddWithValue("@IndUr", IndUr)
            For i As Integer = 0 To 5
                .AddWithValue("@Tmis" & i, Tmis(i))
            Next
        End With
        cmd.ExecuteNonQuery()

        For i As Integer = 0 To ElemAss.Count - 1
            Dim el As ClsElemAssorb = ElemAss(i)
            cmd.CommandText = "INSERT INTO assElem (ID, nr, tipo, descr, area, Hz125, Hz250, Hz500, kHz1, kHz2, kHz4, cat, SupAss, bMis) VALUES (@ID, @nr, @tipo, @descr, @area, @Hz0, @Hz1, @Hz2, @Hz3, @Hz4, @Hz5, @cat, @SupAss, @bMis)"
            With cmd.Parameters
                .Clear()

                .AddWithValue("@ID", ID)
                .AddWithValue("@nr", i + 1)
                .AddWithValue("@tipo", el.Tipo)
                .AddWithValue("@descr", el.descr)
                ' Tipo 1 elements store Nr in the area column, matching how Apri reads it back.
                .AddWithValue("@area", If(el.Tipo <> 1, el.Area, el.Nr))
                For ii As Integer = 0 To 5
                    .AddWithValue("@Hz" & ii, el(ii))
                Next
                .AddWithValue("@cat", el.cat)
                .AddWithValue("@SupAss", el.supAss)
                .AddWithValue("@bMis", False)
            End With : cmd.ExecuteNonQuery()
        Next

        For i As Integer = 0 To ElemAssMis.Count - 1
            Dim el As ClsElemAssorb = ElemAssMis(i)
            cmd.CommandText = "INSERT INTO assElem (ID, nr, tipo, descr, area, Hz125, Hz250, Hz500, kHz1, kHz2, kHz4, cat, SupAss, bMis) VALUES (@ID, @nr, @tipo, @descr, @area, @Hz0, @Hz1, @Hz2, @Hz3, @Hz4, @Hz5, @cat, @SupAss, @bMis)"
            With cmd.Parameters
                .Clear()

                .AddWithValue("@ID", ID)
                .AddWithValue("@nr", i + 1)
                .AddWithValue("@tipo", el.Tipo)
                .AddWithValue("@descr", el.descr)
                .AddWithValue("@area", If(el.Tipo <> 1, el.Area, el.Nr))
                For ii As Integer = 0 To 5
                    .AddWithValue("@Hz" & ii, el(ii))
                Next
                .AddWithValue("@cat", el.cat)
                .AddWithValue("@SupAss", el.supAss)
                .AddWithValue("@bMis", True)
            End With : cmd.ExecuteNonQuery()
        Next


        For i As Integer = 0 To Oggetti.Count - 1
            Dim ogg As ClsElemAssorb = Oggetti(i)
            cmd.CommandText = "INSERT INTO assOgg (ID, nr, descr, vol, nrOgg) VALUES (@ID, @nr, @descr, @vol, @nrOgg)"
            With cmd.Parameters
                .Clear()

                .AddWithValue("@ID", ID)
                .AddWithValue("@nr", i + 1)
                .AddWithValue("@descr", ogg.descr)
                .AddWithValue("@vol", ogg.Vol)
                .AddWithValue("@nrOgg", ogg.Nr)
            End With : cmd.ExecuteNonQuery()
        Next

        For lato As Integer = 0 To 5
            cmd.CommandText = "INSERT INTO assDelta (ID, lato, Hz125, Hz250, Hz500, kHz1, kHz2, kHz4) VALUES (@ID, @lato, @Hz0, @Hz1, @Hz2, @Hz3, @Hz4, @Hz5)"
            With cmd.Parameters
                .Clear()

                .AddWithValue("@ID", ID)
                .AddWithValue("@lato", lato)
                For ii As Integer = 0 To 5
                    .AddWithValue("@Hz" & ii, Delta(lato, ii))
                Next
            End With : cmd.ExecuteNonQuery()
        Next

        tr.Commit()
        End Using

        STI.Salva(cnn, ID)
    End Sub
    ''' <summary>
    ''' Writes the same rows as the OleDb overload, without a transaction. A failed main insert is
    ''' treated as an older table: missing columns are added, each group in its own Try so that
    ''' existing columns are skipped, and the insert is retried once. A second failure propagates.
    ''' </summary>
    Public Overrides Sub Salva(cnn As SQLite.SQLiteConnection, ID As Integer)
        Dim cmd As New SQLite.SQLiteCommand() With {.Connection = cnn}

        cmd.CommandText = "INSERT INTO assorb (ID, descr, tipo, vol, indice, destUso, tipoScuola, tipoCam, sttCatA6, L, B, H, IndTemp, IndUr, Tmis0, Tmis1, Tmis2, Tmis3, Tmis4, Tmis5) VALUES (@ID, @descr, @tipo, @vol, @indice, @destUso, @tipoScuola, @tipoCam, @sttCatA6, @L, @B, @H, @IndTemp, @IndUr, @Tmis0, @Tmis1, @Tmis2, @Tmis3, @Tmis4, @Tmis5)"
        With cmd.Parameters
            .AddWithValue("@ID", ID)
            .AddWithValue("@descr", Descr)
            .AddWithValue("@tipo", Tipo)
            .AddWithValue("@vol", VolL)
            .AddWithValue("@indice", Indice)
            .AddWithValue("@destUso", DestUso)
            .AddWithValue("@tipoScuola", TipoScuola)
            .AddWithValue("@tipoCam", TipoAmb)
            .AddWithValue("@sttCatA6", SttCatA6)
            .AddWithValue("@L", L)
            .AddWithValue("@B", B)
            .AddWithValue("@H", H)
            .AddWithValue("@IndTemp", IndTemp)
            .AddWithValue("@IndUr", IndUr)
            For i As Integer = 0 To 5
                .AddWithValue("@Tmis" & i, Tmis(i))
            Next
        End With

        Try
            cmd.ExecuteNonQuery()
        Catch
            ' gestisce archivi precedentei

            Dim cmd2 As New SQLite.SQLiteCommand("", cnn)

            Try
                cmd2.CommandText = "ALTER TABLE assorb ADD tipoCam Byte Default 0"
                cmd2.ExecuteNonQuery()
            Catch
            End Try
            Try
                cmd2.CommandText = "ALTER TABLE assorb ADD sttCatA6 Byte Default 0"
                cmd2.ExecuteNonQuery()
            Catch
            End Try
            Try
                cmd2.CommandText = "ALTER TABLE assorb ADD L Double Default 0"
                cmd2.ExecuteNonQuery()
                cmd2.CommandText = "ALTER TABLE assorb ADD B Double Default 0"
                cmd2.ExecuteNonQuery()
                cmd2.CommandText = "ALTER TABLE assorb ADD H Double Default 0"
                cmd2.ExecuteNonQuery()
            Catch

            End Try
            Try
                cmd2.CommandText = "ALTER TABLE assorb ADD IndTemp Byte Default 2"
                cmd2.ExecuteNonQuery()
                cmd2.CommandText = "ALTER TABLE assorb ADD IndUr Byte Default 2"
                cmd2.ExecuteNonQuery()
            Catch

            End Try
            Try
                For i As Integer = 0 To 5
                    cmd2.CommandText = $"ALTER TABLE assorb ADD Tmis{i} Double Default 0"
                    cmd2.ExecuteNonQuery()
                Next
            Catch

            End Try

            cmd.ExecuteNonQuery()
        End Try


        ' A failed element insert adds the SupAss, cat and bMis columns and retries once.
        For i As Integer = 0 To ElemAss.Count - 1
            Dim el As ClsElemAssorb = ElemAss(i)
            cmd.CommandText = "INSERT INTO assElem (ID, nr, tipo, descr, area, Hz125, Hz250, Hz500, kHz1, kHz2, kHz4, cat, SupAss, bMis) VALUES (@ID, @nr, @tipo, @descr, @area, @Hz0, @Hz1, @Hz2, @Hz3, @Hz4, @Hz5, @cat, @SupAss, @bMis)"
            With cmd.Parameters
                .Clear()

                .AddWithValue("@ID", ID)
                .AddWithValue("@nr", i + 1)
                .AddWithValue("@tipo", el.Tipo)
                .AddWithValue("@descr", el.descr)
                If el.Tipo = 1 Then
                    .AddWithValue("@area", el.Nr)
                Else
                    .AddWithValue("@area", el.Area)
                End If
                For ii As Integer = 0 To 5
                    .AddWithValue("@Hz" & ii, el(ii))
                Next
                .AddWithValue("@cat", el.cat)
                .AddWithValue("@SupAss", el.supAss)
                .AddWithValue("@bMis", False)
            End With
            Try
                cmd.ExecuteNonQuery()
            Catch
                Dim cmd2 As New SQLite.SQLiteCommand("", cnn)

                Try
                    cmd2.CommandText = "ALTER TABLE assElem ADD SupAss TINYINT Default 0"
                    cmd2.ExecuteNonQuery()
                Catch
                End Try
                Try
                    cmd2.CommandText = "ALTER TABLE assElem ADD cat VARCHAR(5)"
                    cmd2.ExecuteNonQuery()
                Catch
                End Try
                Try
                    cmd2.CommandText = "ALTER TABLE assElem ADD bMis BOOLEAN DEFAULT 0"
                    cmd2.ExecuteNonQuery()
                Catch
                End Try
                cmd.ExecuteNonQuery()
            End Try
        Next

        For i As Integer = 0 To ElemAssMis.Count - 1
            Dim el As ClsElemAssorb = ElemAssMis(i)
            cmd.CommandText = "INSERT INTO assElem (ID, nr, tipo, descr, area, Hz125, Hz250, Hz500, kHz1, kHz2, kHz4, cat, SupAss, bMis) VALUES (@ID, @nr, @tipo, @descr, @area, @Hz0, @Hz1, @Hz2, @Hz3, @Hz4, @Hz5, @cat, @SupAss, @bMis)"
            With cmd.Parameters
                .Clear()

                .AddWithValue("@ID", ID)
                .AddWithValue("@nr", i + 1)
                .AddWithValue("@tipo", el.Tipo)
                .AddWithValue("@descr", el.descr)
                .AddWithValue("@area", If(el.Tipo = 1, el.Nr, el.Area))
                For ii As Integer = 0 To 5
                    .AddWithValue("@Hz" & ii, el(ii))
                Next
                .AddWithValue("@cat", el.cat)
                .AddWithValue("@SupAss", el.supAss)
                .AddWithValue("@bMis", True)
            End With : cmd.ExecuteNonQuery()
        Next

        For i As Integer = 0 To Oggetti.Count - 1
            Dim ogg As ClsElemAssorb = Oggetti(i)
            cmd.CommandText = "INSERT INTO assOgg (ID, nr, descr, vol, nrOgg) VALUES (@ID, @nr, @descr, @vol, @nrOgg)"
            With cmd.Parameters
                .Clear()

                .AddWithValue("@ID", ID)
                .AddWithValue("@nr", i + 1)
                .AddWithValue("@descr", ogg.descr)
                .AddWithValue("@vol", ogg.Vol)
                .AddWithValue("@nrOgg", ogg.Nr)
            End With : cmd.ExecuteNonQuery()
        Next

        For lato As Integer = 0 To 5
            cmd.CommandText = "INSERT INTO assDelta (ID, lato, Hz125, Hz250, Hz500, kHz1, kHz2, kHz4) VALUES (@ID, @lato, @Hz0, @Hz1, @Hz2, @Hz3, @Hz4, @Hz5)"
            With cmd.Parameters
                .Clear()

                .AddWithValue("@ID", ID)
                .AddWithValue("@lato", lato)
                For ii As Integer = 0 To 5
                    .AddWithValue("@Hz" & ii, Delta(lato, ii))
                Next
            End With
            ' A missing assDelta table is created and the failing row is inserted again. Other
            ' errors propagate.
            Try
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                ' gestisce versioni vecchie
                If ex.Message Like "*no such table*" Then
                    CreaTabellaAssDelta(cnn)
                    cmd.ExecuteNonQuery()
                Else
                    Throw
                End If
            End Try
        Next

        STI.Salva(cnn, ID)
    End Sub
    ''' <summary>
    ''' Inserts one side's Delta row with the values written into the SQL text, each passed through
    ''' ZenvozoUtil.VirgPunto. A non-empty descr is then set with an UPDATE; if that fails, the
    ''' descr column is added and the UPDATE retried.
    ''' </summary>
    Public Sub SalvaDelta(cnn As SQLite.SQLiteConnection, ID As Integer, lato As Integer, Optional descr As String = "")
        Dim cmd As New SQLite.SQLiteCommand("", cnn)

        cmd.CommandText = $"INSERT INTO assDelta (ID, lato, Hz125, Hz250, Hz500, kHz1, kHz2, kHz4) VALUES ({ID}, {lato}, {ZenvozoUtil.VirgPunto(mDelta(lato, 0).ToString)}, {ZenvozoUtil.VirgPunto(mDelta(lato, 1).ToString)}, {ZenvozoUtil.VirgPunto(mDelta(lato, 2).ToString)}, {ZenvozoUtil.VirgPunto(mDelta(lato, 3).ToString)}, {ZenvozoUtil.VirgPunto(mDelta(lato, 4).ToString)}, {ZenvozoUtil.VirgPunto(mDelta(lato, 5).ToString)})"
        With cmd
            .ExecuteNonQuery()

            If Not String.IsNullOrEmpty(descr) Then
                Try
                    .CommandText = $"UPDATE assDelta SET descr=@descr WHERE ID={ID} AND lato={lato}"
                    .Parameters.AddWithValue("@descr", descr)
                    .ExecuteNonQuery()

                Catch ex As Exception
                    ' Parameters are cleared so that the ALTER statement carries none, and @descr
                    ' is added again for the retry.
                    .Parameters.Clear()
                    .CommandText = "ALTER TABLE assDelta ADD descr TEXT"
                    .ExecuteNonQuery()

                    .CommandText = $"UPDATE assDelta SET descr=@descr WHERE ID={ID} AND lato={lato}"
                    .Parameters.AddWithValue("@descr", descr)
                    .ExecuteNonQuery()
                End Try
            End If
        End With
    End Sub
    ''' <summary>
    ''' Saves under the ID of an existing row with the same Descr after asking to overwrite, or
    ''' otherwise under MAX(ID) + 1. bSalva is ByRef, so the answer carries over to later saves. A
    ''' value of 1 or -1 shows FrmSalvaProgToArch and stores its result, 0 asks with a MessageBox
    ''' and turns Yes into 1, and any other value overwrites without asking.
    ''' </summary>
    Public Overrides Sub Salva(cnn As SQLite.SQLiteConnection, ByRef bSalva As ZenvozoIO.Salva)
        Dim cmd As New SQLite.SQLiteCommand("SELECT * FROM assorb WHERE descr=@descr", cnn)
        cmd.Parameters.AddWithValue("@descr", Descr)
        Dim DR As SQLite.SQLiteDataReader
        Dim ID As Integer = 1
        Try
            DR = cmd.ExecuteReader
            If DR.HasRows Then
                If bSalva = 1 OrElse bSalva = -1 Then
                    Dim FR As New FrmSalvaProgToArch
                    FR.lblSalva.Text = $"Elemento '{Descr}' già presente, sovrascrivere?"
                    FR.ShowDialog()
                    bSalva = FR.DR
                    FR.Dispose()
                    ' A negative answer closes the reader and returns without saving.
                    If bSalva < 0 Then DR.Close() : Return
                ElseIf bSalva = 0 Then
                    If MessageBox.Show($"Elemento '{Descr}' già presente, sovrascrivere?", "Salva", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                        DR.Close() : Exit Sub
                    Else
                        bSalva = CType(1, ZenvozoIO.Salva)
                    End If
                End If

                ' The old rows are deleted and the ID reused, so the record keeps its ID.
                DR.Read() : ID = CInt(DR("ID")) : DR.Close()
                Elimina(cnn, ID)
            Else
                DR.Close()

                cmd.Parameters.Clear()
                cmd.CommandText = "SELECT MAX(ID) FROM assorb"
                ' On an empty table MAX(ID) returns NULL, CInt throws on it, and ID stays 1.
                Try
                    ID = CInt(cmd.ExecuteScalar()) + 1
                Catch

                End Try

                If bSalva <= 0 Then bSalva = CType(1, ZenvozoIO.Salva)
            End If
        Catch ex As Exception
            ' A missing table is created and the save continues with ID 1.
            If ex.Message Like "*no such table*" Then
                CreaTabella(cnn)
            End If
            If bSalva <= 0 Then bSalva = CType(1, ZenvozoIO.Salva)
        End Try
        ' Refreshes Indice before it is stored.
        CalcIndice()
        Salva(cnn, ID)
    End Sub
    ''' <summary>
    ''' Deletes this ID from all four tables and from STI. A missing assOgg or assDelta table is
    ''' created rather than raising an error, so later saves find it; other errors on those two
    ''' tables are ignored.
    ''' </summary>
    Public Overrides Sub Elimina(cnn As SQLite.SQLiteConnection, ID As Integer)
        Dim cmd As New SQLite.SQLiteCommand(String.Format("DELETE FROM assorb WHERE ID={0}", ID), cnn)
        cmd.ExecuteNonQuery()

        cmd.CommandText = String.Format("DELETE FROM assElem WHERE ID={0}", ID)
        cmd.ExecuteNonQuery()

        Try
            cmd.CommandText = String.Format("DELETE FROM assOgg WHERE ID={0}", ID)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            If ex.Message Like "*no such table*" Then
                CreaTabellaAssOgg(cnn)
            End If
        End Try

        Try
            cmd.CommandText = String.Format("DELETE FROM assDelta WHERE ID={0}", ID)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            If ex.Message Like "*no such table*" Then
                CreaTabellaAssDelta(cnn)
            End If

        End Try

        STI.Elimina(cnn, ID)
    End Sub
    ''' <summary>
    ''' Creates the four tables for a new archive. assElem and assDelta keep the band columns
    ''' Hz125..kHz4 consecutive, which the readers rely on, and IndTemp and IndUr default to 2, like
    ''' the fields.
    ''' </summary>
    Public Overrides Sub CreaTabella(cnn As SQLite.SQLiteConnection)
        Dim stm As String = "CREATE TABLE assorb ("
        stm &= "ID INT DEFAULT 0,"
        stm &= "descr TEXT,"
        stm &= "tipo TINYINT DEFAULT 0,"
        stm &= "vol DOUBLE DEFAULT 0,"
        stm &= "indice DOUBLE DEFAULT 0,"
        stm &= "destUso INT DEFAULT 0,"
        stm &= "tipoScuola TINYINT DEFAULT 0,"
        stm &= "tipoCam TINYINT DEFAULT 0,"
        stm &= "sttCatA6 TINYINT DEFAULT 0,"
        stm &= "H DOUBLE DEFAULT 0,"
        stm &= "B DOUBLE DEFAULT 0,"
        stm &= "L DOUBLE DEFAULT 0,"
        stm &= "bAmplif TINYINT DEFAULT 0,"
        stm &= "IndTemp TINYINT DEFAULT 2,"
        stm &= "IndUr TINYINT DEFAULT 2,"
        stm &= "Tmis0 DOUBLE DEFAULT 0,"
        stm &= "Tmis1 DOUBLE DEFAULT 0,"
        stm &= "Tmis2 DOUBLE DEFAULT 0,"
        stm &= "Tmis3 DOUBLE DEFAULT 0,"
        stm &= "Tmis4 DOUBLE DEFAULT 0,"
        stm &= "Tmis5 DOUBLE DEFAULT 0)"
        Dim cmd As New SQLite.SQLiteCommand(stm, cnn) : cmd.ExecuteNonQuery()

        stm = "CREATE TABLE assElem ("
        stm &= "ID INT DEFAULT 0,"
        stm &= "nr INT DEFAULT 0,"
        stm &= "tipo TINYINT DEFAULT 0,"
        stm &= "descr TEXT,"
        stm &= "area DOUBLE DEFAULT 0,"
        stm &= "Hz125 DOUBLE DEFAULT 0,"
        stm &= "Hz250 DOUBLE DEFAULT 0,"
        stm &= "Hz500 DOUBLE DEFAULT 0,"
        stm &= "kHz1 DOUBLE DEFAULT 0,"
        stm &= "kHz2 DOUBLE DEFAULT 0,"
        stm &= "kHz4 DOUBLE DEFAULT 0,"
        stm &= "cat VARCHAR(10),"
        stm &= "SupAss TINYINT DEFAULT 0,"
        stm &= "bMis BOOLEAN DEFAULT 0)"
        cmd.CommandText = stm : cmd.ExecuteNonQuery()

        CreaTabellaAssOgg(cnn)

        CreaTabellaAssDelta(cnn)
    End Sub
    ''' <summary>
    ''' Also called from Salva and Elimina when an older archive lacks the table. It includes descr,
    ''' so SalvaDelta's UPDATE works without altering the table.
    ''' </summary>
    Public Sub CreaTabellaAssDelta(cnn As SQLite.SQLiteConnection)
        Dim stm As String = "CREATE TABLE assDelta ("
        stm &= "ID INT DEFAULT 0,"
        stm &= "lato TINYINT DEFAULT 0,"
        stm &= "descr TEXT,"
        stm &= "Hz125 DOUBLE DEFAULT 0,"
        stm &= "Hz250 DOUBLE DEFAULT 0,"
        stm &= "Hz500 DOUBLE DEFAULT 0,"
        stm &= "kHz1 DOUBLE DEFAULT 0,"
        stm &= "kHz2 DOUBLE DEFAULT 0,"
        stm &= "kHz4 DOUBLE DEFAULT 0)"
        Dim cmd As New SQLite.SQLiteCommand(stm, cnn) : cmd.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Called from CreaTabella and from Elimina when an older archive lacks the objects table.
    ''' </summary>
    Private Sub CreaTabellaAssOgg(cnn As SQLite.SQLiteConnection)
        Dim stm As String = "CREATE TABLE assOgg ("
        stm &= "ID INT DEFAULT 0,"
        stm &= "nr INT DEFAULT 0,"
        stm &= "descr TEXT,"
        stm &= "vol DOUBLE DEFAULT 0,"
        stm &= "nrOgg INT DEFAULT 0)"
        Dim cmd As New SQLite.SQLiteCommand(stm, cnn) : cmd.ExecuteNonQuery()
    End Sub
End Class
