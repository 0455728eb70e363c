' Computes a room's reverberation time in six octave bands (125 Hz to 4 kHz) from the absorption
' of its surfaces, objects and air. It compares these times with target and limit values, draws
' Windows Forms charts, writes a MigraDoc report section, and loads and saves everything through
' OleDb or SQLite. Setting L, B, H, VolL, IndTemp or IndUr starts one chain: CalcVolN, then
' CalcAair, then CalcIndice, which ends in CalcTirreg for the directional model and CalcTcalc for
' measured times; CalcTott fills the target values and runs from the VolL, Tipo, TipoAmb and
' SttCatA6 setters instead. All results live in six-element arrays indexed by band, which the
' calculations, chart methods and report writers share, so each reader sees whatever the last
' recalculation stored. Loading sets scalar properties first, while the element lists are still
' empty, then fills the lists and calls CalcVolN and CalcIndice so the stored results match the
' loaded data.
Imports it.zenvozo.base
Imports OleDb
Imports System.Data.SQLite
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Tables
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Math
Imports Color = System.Drawing.Color
Imports Font = System.Drawing.Font

''' <summary>
''' Holds three lists of ClsElemAssorb. ElemAss feeds every calculated time, ElemAssMis feeds only
''' the back-calculation from measured times, and Oggetti feeds only the net volume. Band index 0 to
''' 5 means 125, 250, 500, 1000, 2000 and 4000 Hz throughout, in the order the constructor puts into
''' mF.
''' </summary>
Public Class ClsAssorb
    Inherits ClsRap

    'INTERFACCIA VERSO ELEMENTI ESTERNI
    Public ElemAss As New List(Of ClsElemAssorb) 'elementi totali non misurati
    ''' <summary>
    ''' Elements listed here enter only Amis, and through it CalcTcalc. Salva writes them with bMis
    ''' set to true, so Apri can sort them back into this list.
    ''' </summary>
    Public ElemAssMis As New List(Of ClsElemAssorb) 'elementi totali misurati
    ''' <summary>
    ''' In CalcVolN, each entry's Vol times Nr is subtracted from VolL; no absorption value from
    ''' these entries is read by any calculation.
    ''' </summary>
    Public Oggetti As New List(Of ClsElemAssorb)

    'VARIABILI PRIVATE:
    'modello calcolo generale
    Private mAassTot(5) As Double 'assorbimento sabine delle superfici dell'ambiente reverberante [m²]
    ''' <summary>
    ''' Filled by CalcAair as 4 × VolN × m / 1000, with m the mPAC entry for the current IndTemp and
    ''' IndUr; CalcIndice starts each band's total absorption from it.
    ''' </summary>
    Private mAair(5) As Double 'assorbimente sabine dell'aria [m²] (fattore m)
    ''' <summary>
    ''' The row is chosen by (IndTemp − 1) × 3 + IndUr − 1 and the column by band, so only IndTemp 1
    ''' or 2 with IndUr 1 to 3 address the six rows; the default pair 2 and 2 picks row 4.
    ''' </summary>
    Private mPAC(,) As Double = {{0.1, 0.2, 0.5, 1.1, 2.7, 9.4}, {0.1, 0.2, 0.5, 0.8, 1.8, 5.9}, {0.1, 0.2, 0.5, 0.7, 1.4, 4.4}, {0.1, 0.3, 0.6, 1, 1.9, 5.8}, {0.1, 0.3, 0.6, 1, 1.7, 4.1}, {0.1, 0.3, 0.6, 1.1, 1.7, 3.5}} 'persorption coeff [m-1]
    ''' <summary>
    ''' Both default to 2. Changing either through its property recomputes mAair and every time that
    ''' follows from it.
    ''' </summary>
    Private mIndTemp As Byte = 2, mIndUr As Byte = 2 'indici condizioni interne
    Private mAreaTot As Double 'area totale delle superfici
    ''' <summary>
    ''' Sabine times from CalcIndice, 0.16 × VolN / total absorption per band; a band whose total is
    ''' 0 is set to 0.
    ''' </summary>
    Private mTriv(5) As Double 'riverberation time calcolato in base all'assorbimento generale
    Private mTmis(5) As Double 't misurato
    ''' <summary>
    ''' Filled only by CalcTcalc from Tmis and Amis; it keeps its previous content while every Tmis
    ''' is 0.
    ''' </summary>
    Private mTcalc(5) As Double 'tempo riverberazione calcolato da misurato
    Private mTipoScuola As Byte
    ''' <summary>
    ''' Set by CalcTott only for Tipo 10 or 11 within each formula's volume range, otherwise 0;
    ''' mTmax is always 1.2 × mTott.
    ''' </summary>
    Private mTott As Double, mTmax As Double 'riverberation time ottimali per scuole o luogo in generale
    ''' <summary>
    ''' mTottCam depends on TipoAmb. The two eight-element arrays hold the conformity band as
    ''' multiples of it: elements 1 to 6 match the six bands, and elements 0 and 7 are the chart
    ''' edges at x = 0 and x = 7.
    ''' </summary>
    Private mTottCam As Double, mTmaxCam(7) As Double, mTminCam(7) As Double 'reverberation time ottimale acustica delle camere (metodo del fonoassorbimento e metodo STI)
    Private mSttCatA6 As Byte
    ''' <summary>
    ''' Written only when TipoAmb is 6; for other room types it keeps the value from an earlier
    ''' CalcTott.
    ''' </summary>
    Private mAsuVmin As Double 'rapporto A/V minimo (metodo TR per strutture particolarmente assorbenti)
    ''' <summary>
    ''' mVolL is the empty-room volume, from L × B × H or set directly through VolL. mVolN subtracts
    ''' the objects and is used by the Sabine-type formulas and mAair; N, A, the air terms of
    ''' CalcTirreg and CalcTcalc use mVolL instead.
    ''' </summary>
    Private mH As Double, mVolL As Double, mVolN As Double
    ''' <summary>
    ''' Fraction of the empty volume taken up by objects, set by CalcVolN.
    ''' </summary>
    Private mPsi As Double 'coefficiente di distribuzione dell'assorbimento
    ''' <summary>
    ''' Also stores TipoAmb, which CalcTott reads back through the TipoAmb property, and receives
    ''' VolN from CalcVolN; CreaCopia replaces it with STI.Clone.
    ''' </summary>
    Public STI As New ClsSTI

    'Variabili globali per distribuzione irregolare dell'assorbimento
    Private mF(5) As Double 'frequenze
    ''' <summary>
    ''' Room length and width; together with mH they define mVolL only while L × B × H is positive.
    ''' </summary>
    Private mL As Double, mB As Double
    ''' <summary>
    ''' The first index is the face (0 and 1 are the x = 0 and x = L faces, 2 and 3 the y faces, 4
    ''' and 5 the z faces, as ScriviIrreg labels them); the second is the band. The constructor sets
    ''' all 36 values to 0.05.
    ''' </summary>
    Private mDelta(5, 5) As Double 'delta_px
    ''' <summary>
    ''' Per-band factors from N for the x, y and z directions, each built from the two room sides
    ''' that cross that direction.
    ''' </summary>
    Private mNx(5) As Double, mNy(5) As Double, mNz(5) As Double 'inverso assorbimento normalizzato dispersione
    Private mAd(5) As Double, mAx(5) As Double, mAy(5) As Double, mAz(5) As Double 'assorbimento superfici
    Private mA1d(5) As Double, mA1x(5) As Double, mA1y(5) As Double, mA1z(5) As Double 'assorbimento centrale
    ''' <summary>
    ''' Combined equivalent absorption per direction and for the diagonal; written only when none of
    ''' the directional sums in CalcTirreg is zero.
    ''' </summary>
    Private mAstarD(5) As Double, mAstarX(5) As Double, mAstarY(5) As Double, mAstarZ(5) As Double 'assorbimento equivalente complessivo
    ''' <summary>
    ''' mTx to mTd come from the mAstar values; mTestim is the blended estimate that charts and
    ''' reports show as T_estimate.
    ''' </summary>
    Private mTx(5) As Double, mTy(5) As Double, mTz(5) As Double, mTd(5) As Double, mTestim(5) As Double 'tempi di riverberazione
    Private mAvgTestim As Double
    ''' <summary>
    ''' With this speed, 55.3 / c0 is about 0.160, so the directional times use the same factor as
    ''' the 0.16 in CalcIndice and CalcTcalc.
    ''' </summary>
    Private Const c0 As Double = 345.6 'velocità del suono [m/s]

    'PROPRIETà
    Public ReadOnly Property Ft As Double
        Get
            ' Transition frequency between the two estimates in CalcTirreg. VolL = 216 m³ has a
            ' cube root of 6, giving 3006.72 / 6 = 501.12 Hz, so the 125, 250 and 500 Hz bands use
            ' the diffuse estimate. It returns 0 when VolL is 0, a case in which CalcTirreg does
            ' not run.
            Return If(mVolL = 0, 0, 3006.72 / mVolL ^ (1 / 3))
        End Get
    End Property
    ''' <summary>
    ''' Marked Default, so indexing the object itself, as in obj(i), returns Nx for band i.
    ''' </summary>
    Default Public ReadOnly Property Nx(Index As Integer) As Double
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

    Public Property L As Double
        Get
            Return mL
        End Get
        Set(value As Double)
            mL = value
            ' The volume is recomputed only while L × B × H is positive, so setting the sides one
            ' by one leaves mVolL unchanged until the last one arrives. Each accepted change
            ' reruns CalcVolN and the whole chain behind it.
            If mL * mB * mH > 0 Then
                mVolL = mL * mB * mH
                CalcVolN()
            End If
        End Set
    End Property
    Public Property B As Double
        Get
            Return mB
        End Get
        Set(value As Double)
            mB = value
            ' Same rule as the L setter.
            If mL * mB * mH > 0 Then
                mVolL = mL * mB * mH
                CalcVolN()
            End If
        End Set
    End Property
    Public Property H As Double
        Get
            Return mH
        End Get
        Set(value As Double)
            mH = value
            ' Same rule as the L setter; H also feeds the category 6 A/V formula in CalcTott,
            ' which only runs from other setters.
            If mL * mB * mH > 0 Then
                mVolL = mL * mB * mH
                CalcVolN()
            End If
        End Set
    End Property
    ''' <summary>
    ''' Direction factor for band Index from the two sides M1 and M2 crossing that direction: 0.14 +
    ''' 1.43 × ((M1 + M2) / (2c0) + π f M1 M2 / c0²) × c0³ / (4π f² VolL). With sides 4 and 3 m,
    ''' VolL 60 m³ and 500 Hz, this is 0.14 + 1.43 × 0.168 × 0.219 ≈ 0.193. VolL must be nonzero,
    ''' which the public CalcTirreg checks.
    ''' </summary>
    Private Function N(Index As Integer, M1 As Double, M2 As Double) As Double
        N = 0.14 + 1.43 * ((M1 + M2) / (2 * c0) + PI * mF(Index) * M1 * M2 / c0 ^ 2) * c0 ^ 3 / (4 * PI * mF(Index) ^ 2 * mVolL)
    End Function
    ''' <summary>
    ''' Absorption along one direction of length M. The two end faces A1 and A2 are weighted by c0²
    ''' / (2 f² M²) and the four side faces B1 to B4 by √2, both times (f/1000)^(1/3); an air term π
    ''' × m / 1000 × VolL is added. At 1 kHz with M = 5, A1 + A2 = 2, a side sum of 4 and m = 1:
    ''' 0.0048 + 5.657 + 0.188 ≈ 5.85 m². A zero length returns 0.
    ''' </summary>
    Private _
    Function A(Index As Integer, M As Double, A1 As Double, A2 As Double, B1 As Double, B2 As Double, B3 As Double, B4 As Double) _
    As Double
        If M = 0 Then Return 0
        Return c0 ^ 2 / (2 * mF(Index) ^ 2 * M ^ 2) * (A1 + A2) * (mF(Index) / 1000) ^ (1 / 3) +
               (B1 + B2 + B3 + B4) * Sqrt(2) * (mF(Index) / 1000) ^ (1 / 3) +
               PI * mPAC((mIndTemp - 1) * 3 + mIndUr - 1, Index) / 1000 * mVolL
    End Function
    ''' <summary>
    ''' Fills every directional quantity for one band. It computes the three N factors, sums element
    ''' absorption per face, then builds the directional, central and combined absorptions, the four
    ''' times and finally mTestim. It reads ElemAss, mDelta, mF and both volumes, so mVolN must
    ''' already have been set by CalcVolN.
    ''' </summary>
    Private Sub CalcTirreg(Index As Integer)
        'prima calcolo N separatamente per le tre dimensioni dell'ambiente, in funzione della frequenza
        mNx(Index) = N(Index, mB, mH)
        ' Each direction uses the two other sides: x pairs B with H, y pairs L with H, and z pairs
        ' B with L.
        mNy(Index) = N(Index, mL, mH)
        mNz(Index) = N(Index, mB, mL)

        'poi calcolo l'assorbimento complessivo per ogni coppia di superfici nelle tre dimensioni

        Dim A1 As Double = 0, A2 As Double = 0, A3 As Double = 0, A4 As Double = 0, A5 As Double = 0, A6 As Double = 0
        Dim AX1 As Double = 0, AY1 As Double = 0, AZ1 As Double = 0
        Dim S1 As Double = 0, S2 As Double = 0, S3 As Double = 0, S4 As Double = 0, S5 As Double = 0, S6 As Double = 0
        Dim Ad As Double = 0

        ' Sorts each element by supAss (0 for the central space, 1 to 6 for the six faces) and by
        ' Tipo. Tipo 1 elements, counted by Nr, go to the object sums Ad, AX1, AY1 or AZ1; all
        ' other elements add absorption and area to the face sums A1 to A6 and S1 to S6. Elements
        ' with any other supAss value are not counted.
        For Each Ogg In ElemAss
            Select Case Ogg.supAss
                ' In the central space only Tipo 1 elements count; a surface element with supAss 0
                ' adds nothing to any sum here.
                Case 0
                    If Ogg.Tipo = 1 Then Ad += Ogg.Aass(Index)
                Case 1
                    If Ogg.Tipo = 1 Then
                        AX1 += Ogg.Aass(Index)
                    Else
                        A1 += Ogg.Aass(Index)
                        S1 += Ogg.Area
                    End If
                Case 2
                    If Ogg.Tipo = 1 Then
                        AX1 += Ogg.Aass(Index)
                    Else
                        A2 += Ogg.Aass(Index)
                        S2 += Ogg.Area
                    End If
                Case 3
                    If Ogg.Tipo = 1 Then
                        AY1 += Ogg.Aass(Index)
                    Else
                        A3 += Ogg.Aass(Index)
                        S3 += Ogg.Area
                    End If
                Case 4
                    If Ogg.Tipo = 1 Then
                        AY1 += Ogg.Aass(Index)
                    Else
                        A4 += Ogg.Aass(Index)
                        S4 += Ogg.Area
                    End If
                Case 5
                    If Ogg.Tipo = 1 Then
                        AZ1 += Ogg.Aass(Index)
                    Else
                        A5 += Ogg.Aass(Index)
                        S5 += Ogg.Area
                    End If
                Case 6
                    If Ogg.Tipo = 1 Then
                        AZ1 += Ogg.Aass(Index)
                    Else
                        A6 += Ogg.Aass(Index)
                        S6 += Ogg.Area
                    End If
            End Select
        Next

        ' Each direction passes its own length with its own two end faces as A1 and A2 and the
        ' other four faces as side surfaces: x uses L with faces 1 and 2, y uses B with faces 3
        ' and 4, z uses H with faces 5 and 6.
        mAx(Index) = A(Index, mL, A1, A2, A3, A4, A5, A6)
        mAy(Index) = A(Index, mB, A3, A4, A1, A2, A5, A6)
        mAz(Index) = A(Index, mH, A5, A6, A1, A2, A3, A4)
        ' Diagonal absorption: all six face sums plus the air term 4 × m / 1000 × VolL, which has
        ' the same form as mAair but uses the empty volume.
        mAd(Index) = A1 + A2 + A3 + A4 + A5 + A6 + 4 * mPAC((mIndTemp - 1) * 3 + mIndUr - 1, Index) / 1000 * mVolL

        'calcolo poi assorbimento centrale (della parte centrale del compartimento)
        mA1x(Index) = mL * mH * (mDelta(2, Index) + mDelta(3, Index)) +
                      mL * mB * (mDelta(4, Index) + mDelta(5, Index)) +
                      AY1 + AZ1 + Ad 'per ogni direzione va sommato anche l'assorbimento degli oggetti
        ' As with mA1x above, a direction's central absorption adds the delta-weighted areas of
        ' the four faces parallel to it plus the objects assigned to the other two directions and
        ' to the central space. With L = 5, B = 4, H = 3 and default deltas, mA1x starts at 15 ×
        ' 0.1 + 20 × 0.1 = 3.5 m² and mA1y at 12 × 0.1 + 20 × 0.1 = 3.2 m² before objects.
        mA1y(Index) = mB * mH * (mDelta(0, Index) + mDelta(1, Index)) +
                      mL * mB * (mDelta(4, Index) + mDelta(5, Index)) +
                      AX1 + AZ1 + Ad
        mA1z(Index) = mB * mH * (mDelta(0, Index) + mDelta(1, Index)) +
                      mL * mH * (mDelta(2, Index) + mDelta(3, Index)) +
                      AX1 + AY1 + Ad

        ' Central diagonal absorption: all objects plus the three directional central values, each
        ' weighted by its N factor.
        mA1d(Index) = AX1 + AY1 + AZ1 + Ad + mNx(Index) * mA1x(Index) + mNy(Index) * mA1y(Index) +
                      mNz(Index) * mA1z(Index)
        'assorbimento centrale equivalente (nelle 3 direzioni + diagonale)

        'ora calcolo dei valori equivalenti complessivi (assorbimento) equivalente complessivo
        If (mAx(Index) + mA1x(Index)) = 0 Or (mAy(Index) + mA1y(Index)) = 0 Or (mAz(Index) + mA1z(Index)) = 0 Then
            ' A zero in any directional sum would divide by zero below, so all four times for this
            ' band are set to 0; the mAstar values are not written in this branch and keep the
            ' last result.
            mTx(Index) = 0
            mTy(Index) = 0
            mTz(Index) = 0
            mTd(Index) = 0
        Else
            ' Combines diffuse and central absorption, removing each direction's share mA1 / (mA +
            ' mA1) weighted by N. The three directional totals below divide by this value, so it
            ' must be computed first.
            mAstarD(Index) = (mAd(Index) + mA1d(Index) -
                              mNx(Index) * mA1x(Index) ^ 2 / (mAx(Index) + mA1x(Index)) -
                              mNy(Index) * mA1y(Index) ^ 2 / (mAy(Index) + mA1y(Index)) -
                              mNz(Index) * mA1z(Index) ^ 2 / (mAz(Index) + mA1z(Index))) /
                             (1 + mNx(Index) * mA1x(Index) / (mAx(Index) + mA1x(Index)) +
                              mNy(Index) * mA1y(Index) / (mAy(Index) + mA1y(Index)) +
                              mNz(Index) * mA1z(Index) / (mAz(Index) + mA1z(Index)))
            ' Each direction's total is reduced by its central part relative to mAstarD, so a
            ' direction with little central absorption keeps close to mAx + mA1x.
            mAstarX(Index) = (mAx(Index) + mA1x(Index)) / (1 + mA1x(Index) / mAstarD(Index))
            mAstarY(Index) = (mAy(Index) + mA1y(Index)) / (1 + mA1y(Index) / mAstarD(Index))
            mAstarZ(Index) = (mAz(Index) + mA1z(Index)) / (1 + mA1z(Index) / mAstarD(Index))

            ' Sabine form 55.3 / c0 × VolN / A: VolN 60 m³ and A 12 m² give about 0.16 × 5 = 0.80
            ' s.
            mTx(Index) = 55.3 / c0 * mVolN / mAstarX(Index)
            mTy(Index) = 55.3 / c0 * mVolN / mAstarY(Index)
            mTz(Index) = 55.3 / c0 * mVolN / mAstarZ(Index)
            mTd(Index) = 55.3 / c0 * mVolN / mAstarD(Index)
        End If

        'dopo tutti i calcoli è necessario adeguare l'assorbimento totale dell'aria
        Dim Atot As Double = Abar(A1, S1) + Abar(A2, S2) + Abar(A3, S3) + Abar(A4, S4) + Abar(A5, S5) + Abar(A6, S6)
        ' Atot weights each face sum by Abar and adds every object and the same air term as mAd;
        ' only the low-frequency estimate below reads it.
        Atot += AX1 + AY1 + AZ1 + Ad + 4 * mPAC((mIndTemp - 1) * 3 + mIndUr - 1, Index) / 1000 * mVolL

        'calcolo dell'tempo di riverberazione in continuita' nbei punti di inflessione
        If mF(Index) < Ft Then
            mTestim(Index) = 55.3 / c0 * mVolN / Atot
        Else
            mTestim(Index) = (mTx(Index) + mTy(Index) + mTz(Index) + mTd(Index)) / 4
            ' The mean is never allowed below Td: times of 0.9, 0.7, 0.5 and 0.8 s average 0.725
            ' s, which is raised to 0.8 s.
            If mTestim(Index) < mTd(Index) Then mTestim(Index) = mTd(Index)
        End If
    End Sub

    ''' <summary>
    ''' Runs the band routine for all six bands. It is called at the end of CalcIndice and by the
    ''' Delta setter.
    ''' </summary>
    Public Sub CalcTirreg()
        ' N divides by VolL, so nothing is computed without a volume and the previous directional
        ' results stay.
        If mVolL = 0 Then Exit Sub
        For i As Integer = 0 To 5
            CalcTirreg(i)
        Next
    End Sub

    ''' <summary>
    ''' Face absorption A reduced by e^(−A/S) for its area S: A = 2 and S = 10 give 2 × e^(−0.2) ≈
    ''' 1.64. A face with no area returns 0.
    ''' </summary>
    Private Function Abar(A As Double, S As Double) As Double
        If S = 0 Then Return 0
        Return A * Exp(-A / S)
    End Function
    ''' <summary>
    ''' Delta(face, band). Each assignment reruns CalcTirreg for every band, so setting all 36
    ''' values repeats it 36 times; Apri and CreaCopia write mDelta directly and recalculate once
    ''' afterward.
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
    'COSTRUTTORE
    Public Sub New()
        ' Goes through this class's Tipo setter, which calls CalcTott; with no volume yet, all
        ' targets stay at 0.
        Tipo = 9

        ' Band centres used by N, A and CalcTirreg; their order must match every other six-element
        ' array in the class.
        mF(0) = 125
        mF(1) = 250
        mF(2) = 500
        mF(3) = 1000
        mF(4) = 2000
        mF(5) = 4000

        ' Every face and band starts at 0.05 until the Delta setter or ApriDelta changes it.
        For i = 0 To 5
            For j = 0 To 5
                mDelta(i, j) = 0.05
            Next
        Next
    End Sub

    'OVERRIDES
    Protected Overrides Function CreaCopia() As ClsCalcolo
        ' The copy's dimensions and volume are set before its object and element lists are filled,
        ' and each setter recalculates on the still-empty lists. CalcVolN, CalcTott and CalcIndice
        ' at the end redo the work with the copied lists and room type. VolL is assigned after L,
        ' H and B, so the source's volume wins over their product.
        Dim A As ClsAssorb = CType(MyBase.CreaCopia(), ClsAssorb)

        With A
            .TipoScuola = TipoScuola
            .IndTemp = IndTemp
            .IndUr = IndUr
            .L = L
            .H = H
            .B = B
            For i = 0 To 5
                .Tmis(i) = Tmis(i)
            Next
            .SttCatA6 = SttCatA6
            .VolL = VolL

            For Each Ogg In Oggetti
                .Oggetti.Add(Ogg.Clone)
            Next

            For Each El In ElemAss
                .ElemAss.Add(El.Clone)
            Next

            For Each El In ElemAssMis
                .ElemAssMis.Add(El.Clone)
            Next

            ' mDelta is copied straight into the field, avoiding the 36 CalcTirreg runs the Delta
            ' setter would cause; the CalcIndice below recalculates once.
            For i = 0 To 5
                For j = 0 To 5
                    .mDelta(i, j) = mDelta(i, j)
                Next
            Next

            ' STI is replaced before the final calls because CalcVolN writes the net volume into
            ' STI and CalcTott reads TipoAmb from it; TipoAmb reaches the copy only through this
            ' clone.
            .STI = STI.Clone
            .CalcVolN()
            .CalcTott()
            .CalcIndice()
        End With

        Return A
    End Function

    ''' <summary>
    ''' Typed wrapper over CreaCopia, so callers get a ClsAssorb without casting.
    ''' </summary>
    Public Function Clone() As ClsAssorb
        Return CType(CreaCopia(), ClsAssorb)
    End Function

    'OVERRIDE PROPRIetA'
    Public Overrides ReadOnly Property IndiceRif As Double

        Get
            ' A result of 0 means no limit applies; ScriviCalc and ScriviTmis add the limit rows
            ' and the pass check only when this is positive.
            If Not DestUso = 5 Then Return 0
            Return If(TipoScuola = 1, 1.2, 2.2) 'secondo DPCM 05/12/97 (1.2 per asili nido, 2.2 per scuole)
        End Get
    End Property

    Public Property IndTemp As Byte
        Get
            Return mIndTemp
        End Get
        Set(value As Byte)
            ' Selects a new mPAC row; CalcAair then recomputes air absorption and, through
            ' CalcIndice, every time.
            mIndTemp = value
            CalcAair()
        End Set
    End Property
    Public Property IndUr As Byte
        Get
            Return mIndUr
        End Get
        Set(value As Byte)
            mIndUr = value
            CalcAair()
        End Set
    End Property
    Public Property SttCatA6 As Byte
        Get
            Return mSttCatA6
        End Get
        Set(value As Byte)
            ' Only TipoAmb 6 reads this, choosing one of five A/V minima in CalcTott; values
            ' outside 1 to 5 leave mAsuVmin unchanged.
            mSttCatA6 = value
            CalcTott()
        End Set
    End Property
    'Metodo del fonoassorbimento
    Public Property TipoAmb As Byte
        Get
            Return STI.TipoAmb
        End Get
        Set(value As Byte)
            ' The room type is stored in STI, not in this class. Type 0 also clears SttCatA6,
            ' whose setter runs CalcTott once before the call below runs it again.
            STI.TipoAmb = value
            If value = 0 Then SttCatA6 = 0
            CalcTott()
        End Set
    End Property
    Public Property TipoScuola As Byte
        Get
            Return mTipoScuola
        End Get
        Set(value As Byte)
            ' No recalculation is needed, because IndiceRif reads this value each time it is
            ' asked.
            mTipoScuola = value
        End Set
    End Property
    Public Overrides Property Tipo As Byte
        Get
            Return mTipo
        End Get
        Set(value As Byte)
            ' Stored in the base field. CalcTott reads mTipo to choose its formula, so it runs on
            ' every change.
            mTipo = value
            CalcTott()
        End Set
    End Property

    Public Property VolL As Double
        Get
            Return mVolL
        End Get
        Set(value As Double)
            ' Unlike L, B and H, this writes the volume without looking at the dimensions.
            ' CalcVolN already ends in CalcIndice, so CalcIndice runs twice, the second time after
            ' CalcTott.
            mVolL = value
            CalcVolN()
            CalcTott()
            CalcIndice()
        End Set
    End Property
    Public Property Triv(Index As Integer) As Double
        Get
            Return mTriv(Index)
        End Get
        Set(value As Double)
            ' Plain store; the next CalcIndice overwrites it whenever ElemAss has elements.
            mTriv(Index) = value
        End Set
    End Property
    Public Property Tmis(Index As Integer) As Double
        Get
            Return mTmis(Index)
        End Get
        Set(value As Double)
            ' Plain store with no recalculation; Tcalc follows only after CalcTcalc or CalcIndice
            ' runs.
            mTmis(Index) = value
        End Set
    End Property

    Public ReadOnly Property Amis(Index As Integer) As Double
        Get
            ' Recomputed on every read from the measured list; an empty list gives 0.
            Return ElemAssMis.Sum(Function(x) x.Aass(Index))
        End Get
    End Property
    Public ReadOnly Property Tcalc As Double()
        Get
            ' Returns the field array itself, so a caller writing into it changes the stored
            ' results.
            Return mTcalc
        End Get
    End Property

    Public ReadOnly Property Aair(Index As Integer) As Double
        Get
            Return mAair(Index)
        End Get
    End Property

    Public ReadOnly Property VolN As Double
        Get
            Return mVolN
        End Get
    End Property
    Public ReadOnly Property Psi As Double
        Get
            Return mPsi
        End Get
    End Property
    Public ReadOnly Property AsuVmin As Double
        Get
            Return mAsuVmin
        End Get
    End Property
    Public ReadOnly Property TottCam As Double
        Get
            Return mTottCam
        End Get
    End Property
    Public ReadOnly Property TminCam(Index As Integer) As Double
        Get
            Return mTminCam(Index)
        End Get
    End Property
    Public ReadOnly Property TmaxCam(Index As Integer) As Double
        Get
            Return mTmaxCam(Index)
        End Get
    End Property
    Public ReadOnly Property AreaTot As Double
        Get
            Return mAreaTot
        End Get
    End Property
    Public ReadOnly Property Tott As Double
        Get
            Return mTott
        End Get
    End Property
    Public ReadOnly Property Tmax As Double
        Get
            Return mTmax
        End Get
    End Property
    Public ReadOnly Property AvgTestim As Double
        Get
            ' Averages bands 1 to 4 (250 Hz to 2 kHz) of the estimate and stores the result in
            ' mAvgTestim on each read.
            Dim Tsum As Double
            For i = 1 To 4
                Tsum += Testim(i)
            Next
            Tsum /= 4
            mAvgTestim = Tsum
            Return mAvgTestim
        End Get
    End Property
    ''' <summary>
    ''' Sums absorption per band, turns it into Sabine times, sets the band average as the index,
    ''' then runs CalcTirreg and CalcTcalc, so every call refreshes all results except the targets
    ''' from CalcTott.
    ''' </summary>
    Public Overrides Sub CalcIndice()
        Dim k As Integer 'coefficiente generico per il ciclo for
        ' With no elements, the totals, the area and mTriv are not rebuilt and keep their previous
        ' values.
        If ElemAss.Any Then
            For k = 0 To 5
                'inizia a sommare assorbimento dell'aria
                mAassTot(k) = mAair(k)

                mTriv(k) = 0
            Next
            mAreaTot = 0
            For Each Elem In ElemAss
                mAreaTot += Elem.Area
                For j = 0 To 5
                    mAassTot(j) += Elem.Aass(j)
                Next
            Next

            'calcolo tempo medio in frequenza
            Enumerable.Range(0, 6).ToList.ForEach(Sub(i As Integer)
                                                      ' A band with total absorption 0 gets a time of 0
                                                      ' rather than a division by zero. VolN 200 m³ with
                                                      ' 40 m² gives 0.16 × 200 / 40 = 0.80 s.
                                                      mTriv(i) = If(mAassTot(i) = 0, 0, 0.16 * mVolN / mAassTot(i))
                                                  End Sub)
        End If
        ' Skips 125 Hz and takes the next four bands: times 1.2, 1.0, 0.9, 0.8, 0.7 and 0.6 give
        ' (1.0 + 0.9 + 0.8 + 0.7) / 4 = 0.85 s.
        mIndice =
            Enumerable.Take(Enumerable.Skip(mTriv, 1), 4).Average 'tempo medio tra 250Hz e 2000Hz compresi
        ' Neither CalcTirreg nor CalcTcalc reads mTriv; both only need the volumes and lists
        ' already in place.
        CalcTirreg()

        CalcTcalc()
    End Sub
    ''' <summary>
    ''' Fills the target values from VolN, Tipo, TipoAmb, SttCatA6 and H. mTott and mTmax are
    ''' cleared first; when VolN is 0 the method stops there, leaving mTottCam and its bands as they
    ''' were.
    ''' </summary>
    Public Sub CalcTott()
        mTott = 0
        mTmax = 0
        If mVolN = 0 Then Exit Sub
        Select Case mTipo
            Case 10
                ' VolN 500 m³ gives 0.32 × 2.699 + 0.03 ≈ 0.89 s; outside 50 to 2000 m³ the target
                ' stays 0.
                If mVolN >= 50 And mVolN <= 2000 Then mTott = 0.32 * Log10(mVolN) + 0.03

            Case 11
                ' VolN 5000 m³ gives 1.27 × 3.699 − 2.49 ≈ 2.21 s.
                If mVolN >= 2000 And mVolN <= 10000 Then mTott = 1.27 * Log10(mVolN) - 2.49
            Case Else
                mTott = 0
        End Select
        ' With mTott at 0 this is 0 too, which the charts and reports read as having no target.
        mTmax = 1.2 * mTott

        mTottCam = 0
        ' Each room type has its own formula and volume range; out of range, and for types without
        ' a case, the target stays 0. For type 1, 100 m³ gives 0.45 × 2 + 0.07 = 0.97 s.
        Select Case TipoAmb
            Case 1
                If mVolN >= 30 And mVolN < 1000 Then mTottCam = 0.45 * Log10(mVolN) + 0.07
            Case 2
                If mVolN >= 50 And mVolN < 5000 Then mTottCam = 0.37 * Log10(mVolN) - 0.14
            Case 3
                If mVolN >= 30 And mVolN < 5000 Then mTottCam = 0.32 * Log10(mVolN) - 0.17
            Case 4
                If mVolN >= 30 And mVolN < 500 Then mTottCam = 0.26 * Log10(mVolN) - 0.14
            Case 5 'per ambienti sportivi con volume >= 10000 la formula non è piu' valida, è previsto t max = 2s
                ' 1000 m³ gives 0.75 × 3 − 1 = 1.25 s; from 10000 m³ a fixed 2 s is used, and
                ' below 200 m³ the target stays 0.
                If mVolN >= 200 And mVolN < 10000 Then
                    mTottCam = 0.75 * Log10(mVolN) - 1
                ElseIf mVolN >= 10000 Then
                    mTottCam = 2
                End If
            Case 6 'per ambienti di categoria A6 (vedi sottocategorie e metodo assorbimento minimo)
                ' Above 2.5 m the minimum A/V falls with log10 of the height; at or below it,
                ' fixed steps are used. Category 1 gives 0, which leaves no target.
                If mH > 2.5 Then
                    Select Case mSttCatA6
                        Case 1
                            mAsuVmin = 0
                        Case 2
                            mAsuVmin = 1 / (4.8 + 4.69 * Log10(mH))
                        Case 3
                            ' H = 4 m with category 3 gives 1 / (3.13 + 4.69 × 0.602) ≈ 0.168
                            ' m²/m³.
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
                ' The maximum time is 0.16 / (A/V): 0.168 gives about 0.95 s, and the fixed 0.15
                ' gives about 1.07 s.
                If mAsuVmin = 0 Then
                    mTottCam = 0
                Else
                    mTottCam = 0.16 / mAsuVmin
                End If
        End Select
        'Definizione coefficienti intervallo
        mTmaxCam(0) = mTottCam * 1.7
        ' Upper bounds widen toward the low end: with a 1.0 s target they are 1.7 at element 0,
        ' 1.45 at element 1 (125 Hz) and 1.2 from element 2 on.
        mTmaxCam(1) = mTottCam * 1.45
        For i = 2 To 7
            mTmaxCam(i) = mTottCam * 1.2
        Next

        ' Lower bounds are 0.5, 0.65, then 0.8 for elements 2 to 5, then 0.65 and 0.5. With a 1.0
        ' s target, 125 Hz allows 0.65 to 1.45 s and 4 kHz allows 0.65 to 1.2 s.
        mTminCam(0) = mTottCam * 0.5
        mTminCam(1) = mTottCam * 0.65
        For i = 2 To 5
            mTminCam(i) = mTottCam * 0.8
        Next
        mTminCam(6) = mTottCam * 0.65
        mTminCam(7) = mTottCam * 0.5
    End Sub
    ''' <summary>
    ''' Back-calculates times by adding the measured elements' absorption to the absorption implied
    ''' by each measured time: 1/Tcalc = 1/Tmis + Amis / (0.16 × VolL). Nothing is written while
    ''' every Tmis is 0.
    ''' </summary>
    Public Sub CalcTcalc()
        If mTmis.All(Function(x) x = 0) Then Exit Sub
        For i = 0 To 5
            ' Tmis 1.2 s, Amis 10 m² and VolL 200 m³ give 1.2 / (1 + 1.2 × 10 / 32) = 1.2 / 1.375
            ' ≈ 0.87 s; a band with Tmis 0 gives 0.
            mTcalc(i) = Tmis(i) / (1 + Tmis(i) * Amis(i) / (0.16 * VolL))
        Next
    End Sub

    ''' <summary>
    ''' Subtracts each object's Vol × Nr from the empty volume, derives mPsi, passes the net volume
    ''' to STI and continues the chain into CalcAair.
    ''' </summary>
    Public Sub CalcVolN()
        mVolN = mVolL
        For Each Ogg In Oggetti
            mVolN -= Ogg.Vol * Ogg.Nr
        Next

        ' Objects larger than the room would give a negative volume, so it is floored at 0.
        If mVolN < 0 Then mVolN = 0
        ' Two objects of 5 m³ in a 200 m³ room give VolN 190 and mPsi 0.05; with no volume, mPsi
        ' is 1.
        If VolL = 0 Then
            mPsi = 1
        Else
            mPsi = (mVolL - mVolN) / mVolL
        End If

        STI.Vol = mVolN
        CalcAair()
    End Sub
    ''' <summary>
    ''' Air absorption per band from the mPAC row for IndTemp and IndUr. It ends with CalcIndice, so
    ''' any change that reaches here updates every time.
    ''' </summary>
    Public Sub CalcAair()
        For i = 0 To 5
            ' VolN 200 m³ at 1 kHz with the default row (coefficient 1) gives 4 × 200 × 1 / 1000 =
            ' 0.8 m².
            mAair(i) = 4 * mVolN * mPAC((mIndTemp - 1) * 3 + mIndUr - 1, i) / 1000
        Next
        CalcIndice()
    End Sub
    ''' <summary>
    ''' Draws the Sabine times with target and range lines. A Nothing chart is replaced by a new 750
    ''' × 550 one that reaches the caller through ByRef, and sFile, when given, receives a PNG copy.
    ''' </summary>
    Public Sub DisegnaTriv(ByRef chart As Chart, Optional sFile As String = "")
        If chart Is Nothing Then chart = New Chart With {.Width = 750, .Height = 550}

        chart.ChartAreas.Clear()
        Dim CA As New ChartArea With {.Position = New ElementPosition(0, 0, 95, 85)}
        chart.ChartAreas.Add(CA)

        ' The axis must hold both the times and the upper range bounds.
        Dim YMax As Double = Math.Max(mTriv.Max, mTmaxCam.Max)
        With CA.AxisY
            .Title = "[s]"
            .TitleAlignment = StringAlignment.Far
            .TextOrientation = TextOrientation.Horizontal
            .IntervalType = DateTimeIntervalType.Number
            ' Up to 2 s the step is 0.1 s, above it 1 s. The top is rounded up to a whole step, so
            ' 1.34 s gives a 1.4 s axis and 2.6 s gives a 3 s axis.
            .Interval = If(YMax <= 2, 0.1, 1)
            .Minimum = 0
            .Maximum = Ceiling(YMax / .Interval) * .Interval
            .MajorGrid.LineColor = Color.Gray
            .MajorGrid.LineDashStyle = ChartDashStyle.Solid
            .LabelStyle.Format = "0.0"
        End With

        Dim hz = {"125", "250", "500", "1k", "2k", "4k"}
        With CA.AxisX
            .Title = "[Hz]"
            .TitleAlignment = StringAlignment.Far
            .IntervalType = DateTimeIntervalType.Number 'DateIntervalType giorno...decade...numerico..
            .Interval = 1
            .Minimum = 0
            .Maximum = 7
            .CustomLabels.Clear()
            ' Bands sit at x = 1 to 6, each label spanning ±0.5 around its point, so x = 0 and x =
            ' 7 stay free for the ends of the range lines.
            For i = 1 To 6
                .CustomLabels.Add(i - 0.5, i + 0.5, hz(i - 1))
            Next

            .MajorGrid.LineColor = Color.Gray
            .MajorGrid.LineDashStyle = ChartDashStyle.Solid
            .LabelStyle.Format = "0"
        End With

        chart.Legends.Clear()
        Dim L As New Legend()
        With L
            .LegendStyle = LegendStyle.Table
            .Docking = Docking.Bottom
            .IsDockedInsideChartArea = False
            .Font = New Font("Ms Sans Serif", 8)
            .Position = New ElementPosition(5, 85, 95, 15)
        End With
        chart.Legends.Add(L)

        Dim ip As Integer
        chart.Series.Clear()
        ' With every value 0 no time series is added, and there are no range bounds to draw
        ' either.
        If YMax > 0 Then
            ZenvozoGraf.AddSerie(chart, "serieTcalc", Color.Black, "T calcolato", 3, ChartDashStyle.Solid)
            For i = 0 To 5
                ip = chart.Series("serieTcalc").Points.AddXY(i + 1, mTriv(i))
                chart.Series("serieTcalc").Points(ip).ToolTip _
                    = "Frequenza: " & hz(i) & "Hz" & vbNewLine & "Valore: " & mTriv(i).ToString("0.00") & "s"
            Next

            If mTott > 0 Then
                ZenvozoGraf.AddSerie(chart, "serieTott", Color.Green, "T ottimale" & vbNewLine & "(UNI 11367)" & vbNewLine _
                                & "[AMBIENTE NON OCCUPATO]", 2, ChartDashStyle.Solid)
                ' The target line spans x = 3 to 4 (500 Hz and 1 kHz) and the limit below spans x
                ' = 2 to 6 (250 Hz to 4 kHz), the same ranges the report tables use.
                chart.Series("serieTott").Points.AddXY(3, mTott)
                chart.Series("serieTott").Points.AddXY(4, mTott)

                If mTmax > 0 Then
                    ZenvozoGraf.AddSerie(chart, "serieTmax", Color.Green, "Valore massimo" & vbNewLine & "(UNI 11367)", 2, ChartDashStyle.Dash)
                    chart.Series("serieTmax").Points.AddXY(2, mTmax)
                    chart.Series("serieTmax").Points.AddXY(6, mTmax)
                End If
            End If
        End If

        Dim strIndTemp As String
        Dim iAmb, fAmb As Integer
        ' For type 6, only a maximum line over 250 Hz to 2 kHz is drawn and that span is shaded.
        ' Other types get a target line across the whole chart, range bounds at all eight points
        ' and shading over the six bands.
        If mTottCam > 0 Then
            If TipoAmb = 6 Then
                iAmb = 2
                fAmb = 5
                ZenvozoGraf.AddSerie(chart, "serieTottCam", Color.Blue, "Valore massimo" & vbNewLine & "(UNI 11532-2)", 2, ChartDashStyle.Dash)
                chart.Series("serieTottCam").Points.AddXY(2, mTottCam)
                chart.Series("serieTottCam").Points.AddXY(5, mTottCam)
            Else
                iAmb = 1
                fAmb = 6
                strIndTemp = If(
                    TipoAmb > 4, "T ottimale" & vbNewLine & "(UNI 11532-2)" & vbNewLine & "[AMBIENTE ARREDATO E CON DUE PERSONE]",
                    String.Format("T ottimale" & vbNewLine & "(UNI 11532-2)" & vbNewLine & "[AMBIENTE OCCUPATO ALL'80%]"))
                ZenvozoGraf.AddSerie(chart, "serieTott11532", Color.Blue, strIndTemp, 2, ChartDashStyle.Solid)
                chart.Series("serieTott11532").Points.AddXY(0, mTottCam)
                chart.Series("serieTott11532").Points.AddXY(7, mTottCam)
                ZenvozoGraf.AddSerie(chart, "serieTmaxCam", Color.Blue, "Intervallo di conformità" & vbNewLine & "(UNI 11532-2)", 2, ChartDashStyle.Dash)
                ZenvozoGraf.AddSerie(chart, "serieTminCam", Color.Blue, "", 2, ChartDashStyle.Dash)
                For i As Integer = 0 To 7
                    chart.Series("serieTmaxCam").Points.AddXY(i, mTmaxCam(i))
                    chart.Series("serieTminCam").Points.AddXY(i, mTminCam(i))
                Next
            End If
        ElseIf TipoAmb = 5 Then
            ' Without a target, sports rooms still get the 250 Hz to 2 kHz span shaded.
            iAmb = 2
            fAmb = 5
        End If

        Dim SL As StripLinesCollection = chart.ChartAreas(0).AxisX.StripLines
        ' When no branch set them, both ends are 0 and the strip has no width.
        Dim sTipoAmb As New StripLine With {.IntervalOffset = iAmb, .StripWidth = fAmb - iAmb, .BackColor = Color.LightGray, .Interval = 0}
        SL.Add(sTipoAmb)
        ' The file is written after all series and the strip are in place, so it matches what is
        ' shown on screen.
        If Not String.IsNullOrEmpty(sFile) Then chart.SaveImage(sFile, ChartImageFormat.Png)
    End Sub

    ''' <summary>
    ''' Draws the four directional times and the estimate per band, with the same X axis as
    ''' DisegnaTriv but a different Y step rule.
    ''' </summary>
    Public Sub DisegnaTxyzd(ByRef chart As Chart, Optional sFile As String = "")
        If chart Is Nothing Then chart = New Chart With {.Width = 700, .Height = 500}

        chart.ChartAreas.Clear()
        Dim CA As New ChartArea With {.Position = New ElementPosition(0, 0, 95, 85)}
        chart.ChartAreas.Add(CA)

        Dim YMax As Double = {mTx.Max, mTy.Max, mTz.Max, mTd.Max, mTestim.Max}.Max
        With CA.AxisY
            .Title = "[s]"
            .TitleAlignment = StringAlignment.Far
            .TextOrientation = TextOrientation.Horizontal
            .IntervalType = DateTimeIntervalType.Number
            ' The step is a power of ten below the maximum, taken from YMax − 1 when YMax is at
            ' least 1. For example, 0.85 s gives a 0.1 step and a 0.9 s axis; 3.4 s uses
            ' log10(2.4), giving a step of 1 and a 4 s axis; 1.5 s uses log10(0.5), giving a step
            ' of 0.1.
            .Interval = 10 ^ Floor(Log10(If(YMax >= 1, YMax - 1, YMax)))
            .Minimum = 0
            .Maximum = Ceiling(YMax / .Interval) * .Interval
            .MajorGrid.LineColor = Color.Gray
            .MajorGrid.LineDashStyle = ChartDashStyle.Solid
            .LabelStyle.Format = "0.0"
        End With

        Dim hz = {"125", "250", "500", "1k", "2k", "4k"}
        With CA.AxisX
            .Title = "[Hz]"
            .TitleAlignment = StringAlignment.Far
            .IntervalType = DateTimeIntervalType.Number 'DateIntervalType giorno...decade...numerico..
            .Interval = 1
            .Minimum = 0
            .Maximum = 7
            .CustomLabels.Clear()
            For i = 1 To 6
                .CustomLabels.Add(i - 0.5, i + 0.5, hz(i - 1))
            Next

            .MajorGrid.LineColor = Color.Gray
            .MajorGrid.LineDashStyle = ChartDashStyle.Solid
            .LabelStyle.Format = "0"
        End With

        chart.Legends.Clear()
        chart.Legends.Add(New Legend With {.LegendStyle = LegendStyle.Row, .Docking = Docking.Bottom})

        chart.Series.Clear()
        ZenvozoGraf.AddSerie(chart, "serieT_x", Color.SteelBlue, "T_x", 2, ChartDashStyle.Solid)
        ZenvozoGraf.AddSerie(chart, "serieT_y", Color.OliveDrab, "T_y", 2, ChartDashStyle.Solid)
        ZenvozoGraf.AddSerie(chart, "serieT_z", Color.Goldenrod, "T_z", 2, ChartDashStyle.Solid)
        ZenvozoGraf.AddSerie(chart, "serieT_d", Color.MediumPurple, "T_d", 2, ChartDashStyle.Solid)
        ZenvozoGraf.AddSerie(chart, "serieT_estim", Color.Red, "T_estimate", 2, ChartDashStyle.Solid)

        Dim SerieValues As New Dictionary(Of String, Double())
        SerieValues.Add("T_x", mTx)
        SerieValues.Add("T_y", mTy)
        SerieValues.Add("T_z", mTz)
        SerieValues.Add("T_d", mTd)
        SerieValues.Add("T_estimate", mTestim)

        ' Values are looked up by each series' legend text, so the dictionary keys must stay equal
        ' to the labels passed when the series are added.
        For Each S In chart.Series
            Dim sval As Double() = SerieValues(S.LegendText)
            For i = 0 To 5
                S.Points.AddXY(i + 1, sval(i))
            Next
        Next

        If Not String.IsNullOrEmpty(sFile) Then chart.SaveImage(sFile, ChartImageFormat.Png)
    End Sub

    ''' <summary>
    ''' Compares the Sabine times with the directional estimate and overlays the limits; here the
    ''' series are filled by name, not by legend text.
    ''' </summary>
    Public Sub DisegnaTconfr(ByRef chart As Chart, Optional sFile As String = "")
        If chart Is Nothing Then chart = New Chart With {.Width = 700, .Height = 500}

        chart.ChartAreas.Clear()
        Dim CA As New ChartArea With {.Position = New ElementPosition(0, 0, 95, 85)}
        chart.ChartAreas.Add(CA)

        Dim YMax As Double = {mTriv.Max, mTmaxCam.Max, mTestim.Max}.Max
        With CA.AxisY
            .Title = "[s]"
            .TitleAlignment = StringAlignment.Far
            .TextOrientation = TextOrientation.Horizontal
            .IntervalType = DateTimeIntervalType.Number
            .Interval = 10 ^ Floor(Log10(If(YMax >= 1, YMax - 1, YMax)))
            .Minimum = 0
            .Maximum = Ceiling(YMax / .Interval) * .Interval
            .MajorGrid.LineColor = Color.Gray
            .MajorGrid.LineDashStyle = ChartDashStyle.Solid
            .LabelStyle.Format = "0.0"
        End With

        Dim hz = {"125", "250", "500", "1k", "2k", "4k"}
        With CA.AxisX
            .Title = "[Hz]"
            .TitleAlignment = StringAlignment.Far
            .IntervalType = DateTimeIntervalType.Number 'DateIntervalType giorno...decade...numerico..
            .Interval = 1
            .Minimum = 0
            .Maximum = 7
            .CustomLabels.Clear()
            For i = 1 To 6
                .CustomLabels.Add(i - 0.5, i + 0.5, hz(i - 1))
            Next

            .MajorGrid.LineColor = Color.Gray
            .MajorGrid.LineDashStyle = ChartDashStyle.Solid
            .LabelStyle.Format = "0"
        End With

        chart.Legends.Clear()
        chart.Legends.Add(New Legend With {.LegendStyle = LegendStyle.Row, .Docking = Docking.Bottom})

        chart.Series.Clear()
        ZenvozoGraf.AddSerie(chart, "serieTcalc", Color.Black, "T calcolato", 3, ChartDashStyle.Solid)
        ZenvozoGraf.AddSerie(chart, "serieT_estim", Color.Red, "T_estimate", 3, ChartDashStyle.Solid)

        Dim SerieValues As New Dictionary(Of String, Double())
        SerieValues.Add("serieTcalc", mTriv)
        SerieValues.Add("serieT_estim", mTestim)

        For Each S In SerieValues
            For i = 0 To 5
                Dim ip As Integer = chart.Series(S.Key).Points.AddXY(i + 1, SerieValues(S.Key)(i))
                chart.Series(S.Key).Points(ip).ToolTip _
                      = "Frequenza: " & hz(i) & "Hz" & vbNewLine & "Valore: " & SerieValues(S.Key)(i).ToString("0.00") & "s"
            Next
        Next

        If Me.Tott > 0 Then
            ZenvozoGraf.AddSerie(chart, "serieTmax", Color.Green, "T massimo" & vbNewLine & "(UNI 11367)", 2, ChartDashStyle.Dash)
            ' Unlike DisegnaTriv, the maximum line spans x = 1 to 6 and no target line is drawn.
            chart.Series("serieTmax").Points.AddXY(1, mTmax)
            chart.Series("serieTmax").Points.AddXY(6, mTmax)
        End If
        If Me.TipoAmb = 6 Then
            ZenvozoGraf.AddSerie(chart, "serieTottCam", Color.Blue, "T massimo" & vbNewLine & "(UNI 11532-2)", 2, ChartDashStyle.Dash)
            chart.Series("serieTottCam").Points.AddXY(2, mTottCam)
            chart.Series("serieTottCam").Points.AddXY(5, mTottCam)
        Else
            ZenvozoGraf.AddSerie(chart, "serieTmaxCam", Color.Blue, "T massimo" & vbNewLine & "(UNI 11532-2)", 2, ChartDashStyle.Dash)
            ZenvozoGraf.AddSerie(chart, "serieTminCam", Color.Blue, "T minimo" & vbNewLine & "(UNI 11532-2)", 2, ChartDashStyle.Dash)
            ' Only elements 1 to 6 of the range arrays are plotted, one per band; the edge
            ' elements 0 and 7 are left out.
            For i As Integer = 1 To 6
                chart.Series("serieTmaxCam").Points.AddXY(i, mTmaxCam(i))
                chart.Series("serieTminCam").Points.AddXY(i, mTminCam(i))
            Next
        End If

        If Not String.IsNullOrEmpty(sFile) Then chart.SaveImage(sFile, ChartImageFormat.Png)
    End Sub

    ''' <summary>
    ''' Draws the measured times and those from CalcTcalc, with the same range lines and shading
    ''' rules as DisegnaTriv.
    ''' </summary>
    Public Sub DisegnaTmis(ByRef chart As Chart, Optional sFile As String = "")
        If chart Is Nothing Then chart = New Chart With {.Width = 700, .Height = 500}

        chart.ChartAreas.Clear()
        Dim CA As New ChartArea With {.Position = New ElementPosition(0, 0, 95, 85)}
        chart.ChartAreas.Add(CA)

        ' Includes the upper range bound, so the conformity band fits even when the measured
        ' values are lower.
        Dim YMax As Double = {mTmis.Max, mTcalc.Max, mTmaxCam.Max}.Max
        With CA.AxisY
            .Title = "[s]"
            .TitleAlignment = StringAlignment.Far
            .TextOrientation = TextOrientation.Horizontal
            .IntervalType = DateTimeIntervalType.Number
            .Interval = If(YMax <= 2, 0.1, 1)
            .Minimum = 0
            .Maximum = Ceiling(YMax / .Interval) * .Interval
            .MajorGrid.LineColor = Color.Gray
            .MajorGrid.LineDashStyle = ChartDashStyle.Solid
            .LabelStyle.Format = "0.0"
        End With

        Dim hz = {"125", "250", "500", "1k", "2k", "4k"}
        With CA.AxisX
            .Title = "[Hz]"
            .TitleAlignment = StringAlignment.Far
            .IntervalType = DateTimeIntervalType.Number 'DateIntervalType giorno...decade...numerico..
            .Interval = 1
            .Minimum = 0
            .Maximum = 7
            .CustomLabels.Clear()
            For i = 1 To 6
                .CustomLabels.Add(i - 0.5, i + 0.5, hz(i - 1))
            Next

            .MajorGrid.LineColor = Color.Gray
            .MajorGrid.LineDashStyle = ChartDashStyle.Solid
            .LabelStyle.Format = "0"
        End With

        chart.Legends.Clear()
        Dim L As New Legend()
        With L
            .LegendStyle = LegendStyle.Table
            .TableStyle = LegendTableStyle.Wide
            ' The legend lists the series in reverse of the order in which they were added.
            .LegendItemOrder = LegendItemOrder.ReversedSeriesOrder
            .Docking = Docking.Bottom
            .IsDockedInsideChartArea = False
            .Font = New Font("Ms Sans Serif", 8)
            .Position = New ElementPosition(5, 85, 90, 15)
        End With
        chart.Legends.Add(L)

        Dim ip As Integer
        chart.Series.Clear()
        If YMax > 0 Then
            ZenvozoGraf.AddSerie(chart, "serieTmis", Color.Black, "T misurato", 3, ChartDashStyle.Solid)
            ZenvozoGraf.AddSerie(chart, "serieTcalc", Color.Crimson, "T calcolato", 3, ChartDashStyle.Solid)
            For i = 0 To 5
                ip = chart.Series("serieTmis").Points.AddXY(i + 1, mTmis(i))
                chart.Series("serieTmis").Points(ip).ToolTip _
                    = "Frequenza: " & hz(i) & "Hz" & vbNewLine & "Valore: " & mTmis(i).ToString("0.00") & "s"
                ip = chart.Series("serieTcalc").Points.AddXY(i + 1, mTcalc(i))
                chart.Series("serieTcalc").Points(ip).ToolTip _
                    = "Frequenza: " & hz(i) & "Hz" & vbNewLine & "Valore: " & mTcalc(i).ToString("0.00") & "s"
            Next
        End If

        Dim strIndTemp As String
        Dim iAmb, fAmb As Integer
        If mTottCam > 0 Then
            If TipoAmb = 6 Then
                iAmb = 2
                fAmb = 5
                ZenvozoGraf.AddSerie(chart, "serieTottCam", Color.Blue, "Valore massimo" & vbNewLine & "(UNI 11532-2)", 2, ChartDashStyle.Dash)
                chart.Series("serieTottCam").Points.AddXY(2, mTottCam)
                chart.Series("serieTottCam").Points.AddXY(5, mTottCam)
            Else
                iAmb = 1
                fAmb = 6
                strIndTemp = If(
                    TipoAmb > 4, "T ottimale" & vbNewLine & "(UNI 11532-2)" & vbNewLine & "[AMBIENTE ARREDATO E CON DUE PERSONE]",
                    String.Format("T ottimale" & vbNewLine & "(UNI 11532-2)" & vbNewLine & "[AMBIENTE OCCUPATO ALL'80%]"))
                ZenvozoGraf.AddSerie(chart, "serieTott11532", Color.Blue, strIndTemp, 2, ChartDashStyle.Solid)
                chart.Series("serieTott11532").Points.AddXY(0, mTottCam)
                chart.Series("serieTott11532").Points.AddXY(7, mTottCam)
                ZenvozoGraf.AddSerie(chart, "serieTmaxCam", Color.Blue, "Intervallo di conformità" & vbNewLine & "(UNI 11532-2)", 2, ChartDashStyle.Dash)
                ZenvozoGraf.AddSerie(chart, "serieTminCam", Color.Blue, "", 2, ChartDashStyle.Dash)
                For i As Integer = 0 To 7
                    chart.Series("serieTmaxCam").Points.AddXY(i, mTmaxCam(i))
                    chart.Series("serieTminCam").Points.AddXY(i, mTminCam(i))
                Next
            End If
        ElseIf TipoAmb = 5 Then
            iAmb = 2
            fAmb = 5
        End If

        Dim SL As StripLinesCollection = chart.ChartAreas(0).AxisX.StripLines
        Dim sTipoAmb As New StripLine With {.IntervalOffset = iAmb, .StripWidth = fAmb - iAmb, .BackColor = Color.LightGray, .Interval = 0}
        SL.Add(sTipoAmb)
        If Not String.IsNullOrEmpty(sFile) Then chart.SaveImage(sFile, ChartImageFormat.Png)
    End Sub

    ''' <summary>
    ''' Writes the room's report into the section: geometry and objects, internal conditions and air
    ''' absorption, reference values, element tables, then the chart and time table, followed by the
    ''' STI, irregular and measured parts when they have data. It reads stored results and runs no
    ''' calculation chain.
    ''' </summary>
    Public Overrides Sub ScriviCalc(ByRef sec As Section)
        If Descr IsNot Nothing Then sec.AddParagraph(Descr, "Heading3")


        sec.AddParagraph()

        sec.AddParagraph().AddFormattedText("Caratteristiche dell'ambiente", "Heading4")
        sec.AddParagraph().AddFormattedText("Dati geometrici", TextFormat.Bold)
        ' The shared two-column template is cloned, so rows added here stay out of the template.
        sec.Add(ZenvozoRtfRep.Table2.Clone)
        Dim T As Table = sec.LastTable
        Dim R As Row
        R = T.AddRow()
        R.Cells(0).AddParagraph("Volume dell'ambiente vuoto [m³]")
        R.Cells(1).AddParagraph(VolL.ToString("0.000"))

        R = T.AddRow()
        R.Cells(0).AddParagraph("Volume netto dell'aria [m³]")
        R.Cells(1).AddParagraph(VolN.ToString("0.000"))

        ' The object table appears only when there are objects.
        If Oggetti.Any Then
            sec.AddParagraph()
            sec.AddParagraph().AddFormattedText("Elementi contenuti nell'ambiente", TextFormat.Bold)

            T = sec.AddTable
            T.Borders.Width = 1
            T.Rows.VerticalAlignment = VerticalAlignment.Center
            T.AddColumn("1cm")
            T.Columns(0).Shading.Color = ZenvozoRtfRep.lightGray
            T.Columns(0).Format.Alignment = ParagraphAlignment.Center
            T.AddColumn("12cm").Format.Alignment = ParagraphAlignment.Left
            T.AddColumn("2cm").Format.Alignment = ParagraphAlignment.Right
            T.AddColumn("2cm").Format.Alignment = ParagraphAlignment.Right
            R = T.AddRow()
            R.Shading.Color = ZenvozoRtfRep.lightGray
            R.Format.Alignment = ParagraphAlignment.Center
            R.Cells(1).AddParagraph("Descrizione")
            R.Cells(2).AddParagraph("V" & vbNewLine & "[m³]")
            R.Cells(3).AddParagraph("Nr" & vbNewLine & "[-]")
            For r1 = 0 To Oggetti.Count - 1
                R = T.AddRow
                R.Cells(0).AddParagraph((r1 + 1).ToString)
                R.Cells(1).AddParagraph(Oggetti(r1).descr)
                R.Cells(2).AddParagraph(Oggetti(r1).Vol.ToString("0.00"))
                R.Cells(3).AddParagraph(Oggetti(r1).Nr.ToString("0"))
            Next
        End If

        sec.AddParagraph()
        sec.AddParagraph().AddFormattedText("Condizioni interne", TextFormat.Bold)
        sec.Add(ZenvozoRtfRep.Table2.Clone)
        T = sec.LastTable
        R = T.AddRow
        R.Cells(0).AddParagraph("Temperatura [°C]")
        ' IndTemp is printed as tens of degrees, so index 2 shows 20.
        R.Cells(1).AddParagraph((IndTemp * 10).ToString)
        R = T.AddRow
        R.Cells(0).AddParagraph("Umidità relativa [%]")
        R.Cells(1).AddParagraph(AssIndUrDescr(IndUr).Replace("%", ""))


        sec.AddParagraph()
        sec.AddParagraph().AddFormattedText("Aria totale di assorbimento equivalente dell'aria", TextFormat.Bold)
        ' Only the first six labels are used in these tables.
        Dim ss = {"125Hz", "250Hz", "500Hz", "1kHz", "2kHz", "4kHz", "8kHz"}
        T = sec.AddTable
        T.Borders.Width = 1
        T.Rows.VerticalAlignment = VerticalAlignment.Center
        T.Format.Alignment = ParagraphAlignment.Center
        T.AddColumn("2cm").Shading.Color = ZenvozoRtfRep.lightGray
        For k = 0 To 5
            T.AddColumn("2.5cm")
        Next
        R = T.AddRow()
        R.Shading.Color = ZenvozoRtfRep.lightGray
        For k = 0 To 5
            R.Cells(k + 1).AddParagraph(ss(k))
        Next
        R = T.AddRow()
        R.Cells(0).AddParagraph("A [m²]").Format.Alignment = ParagraphAlignment.Left
        For k = 0 To 5
            R.Cells(k + 1).AddParagraph(Aair(k).ToString("0.00"))
        Next

        'scrive i dati di riferimento
        sec.AddParagraph()
        sec.AddParagraph().AddFormattedText("Valori di riferimento", "Heading4")
        T = sec.AddTable
        T.Borders.Width = 1
        T.Rows.VerticalAlignment = VerticalAlignment.Center
        T.Format.Alignment = ParagraphAlignment.Center
        T.AddColumn("3.5cm").Format.Alignment = ParagraphAlignment.Left
        T.AddColumn("7cm")
        T.AddColumn("6.5cm")
        R = T.AddRow()
        R.Cells(0).Shading.Color = ZenvozoRtfRep.lightGray
        R.Cells(0).AddParagraph("DPCM 5/12/97")
        ' Only school use (DestUso 5) shows a type and a time limit; other uses get a merged note
        ' instead.
        If DestUso = 5 Then
            R.Cells(1).AddParagraph("Edificio scolastico")
            R.Cells(2).AddParagraph(AssTipoScuola(TipoScuola))
            R = T.AddRow
            R.Cells(1).AddParagraph("T medio (250Hz - 2kHz) [s]")
            R.Cells(2).AddParagraph(IndiceRif.ToString("0.0"))
        Else
            R.Cells(1).AddParagraph("Altra destinazione d'uso")
            R.Cells(2).AddParagraph("-")
            R = T.AddRow
            R.Cells(1).AddParagraph("Verifica limite non prevista")
            R.Cells(1).MergeRight = 1
        End If

        ' Border-less blank rows separate the three reference blocks; their positions are part of
        ' the merge indices set at the end.
        R = T.AddRow
        R.Borders.Width = 0

        R = T.AddRow()
        R.Cells(0).Shading.Color = ZenvozoRtfRep.lightGray
        R.Cells(0).AddParagraph("UNI 11367:2010")
        R.Cells(1).AddParagraph("Ambiente adibito a")
        R.Cells(2).AddParagraph(AssTipo(Tipo))
        ' Two empty rows are added first and then filled by counting back from the end of the
        ' table.
        T.AddRow
        T.AddRow

        If Tipo = 10 Then
            T(T.Rows.Count - 2, 1).AddParagraph("T ottimale (500Hz - 1kHz) [s]")
            T(T.Rows.Count - 2, 2).AddParagraph(Tott.ToString("0.00"))
            T(T.Rows.Count - 1, 1).AddParagraph("T massimo (250Hz - 4kHz) [s]")
            T(T.Rows.Count - 1, 2).AddParagraph(Tmax.ToString("0.00"))
        Else
            T(T.Rows.Count - 2, 1).MergeRight = 1
            T(T.Rows.Count - 2, 1).AddParagraph("Verifica T ottimale non prevista")
            T(T.Rows.Count - 1, 1).MergeRight = 1
        End If

        R = T.AddRow
        R.Borders.Width = 0

        R = T.AddRow()
        R.Cells(0).Shading.Color = ZenvozoRtfRep.lightGray
        R.Cells(0).AddParagraph("UNI 11532-2:2020")
        R.Cells(1).AddParagraph(AssTipoAmb(TipoAmb, SttCatA6))
        R.Cells(2).AddParagraph(If(STI.Bamplif = 0, "Senza impianto di amplificazione o con impianto spento",
                                   "Con impianto di amplificazione"))
        ' Four rows for height or target, STI and C50, addressed from the end of the table; sports
        ' and category 6 rooms fill them differently from the others.
        T.AddRow
        T.AddRow
        T.AddRow
        T.AddRow

        T(T.Rows.Count - 2, 1).AddParagraph("STI minimo")
        With T(T.Rows.Count - 1, 1).AddParagraph("C")
            .AddFormattedText("50", "ped")
            .AddText(" minimo [dB]")
        End With

        If TipoAmb = 5 Then 'ambienti sportivi
            T(T.Rows.Count - 3, 1).AddParagraph("T ottimale [s]")
            T(T.Rows.Count - 3, 2).AddParagraph("-")
            T(T.Rows.Count - 2, 2).AddParagraph("-")
            T(T.Rows.Count - 1, 2).AddParagraph("-")
        ElseIf TipoAmb = 6 Then 'ambienti di categoria A6
            T(T.Rows.Count - 4, 1).AddParagraph("Altezza dell'ambiente [m]")
            T(T.Rows.Count - 4, 2).AddParagraph(H.ToString("0.00"))
            T(T.Rows.Count - 3, 1).AddParagraph("T massimo [s]")
            T(T.Rows.Count - 3, 2).AddParagraph(TottCam.ToString("0.00"))
            T(T.Rows.Count - 2, 2).AddParagraph("-")
            T(T.Rows.Count - 1, 2).AddParagraph("-")
        Else
            T(T.Rows.Count - 3, 1).AddParagraph("T ottimale [s]")
            T(T.Rows.Count - 3, 2).AddParagraph(TottCam.ToString("0.00"))
            T(T.Rows.Count - 2, 2).AddParagraph(STI.STImin.ToString("0.00"))
            T(T.Rows.Count - 1, 2).AddParagraph(STI.C50min.ToString("0.00"))
        End If

        ' Rows 0–1, 3–5 and 7–11 are the three blocks, with rows 2 and 6 as spacers; adding or
        ' removing a row in any block shifts these indices.
        T(0, 0).MergeDown = 1
        T(3, 0).MergeDown = 2
        T(7, 0).MergeDown = 4

        ' The element tables appear only when unmeasured elements exist.
        If ElemAss.Any() Then
            sec.AddPageBreak()
            sec.AddParagraph().AddFormattedText("Tempo di riverberazione", "Heading4")
            sec.AddParagraph()
            sec.AddParagraph().AddFormattedText("Coefficienti di assorbimento materiali/elementi", TextFormat.Bold)
            T = sec.AddTable()
            T.Borders.Width = 1
            T.Rows.VerticalAlignment = VerticalAlignment.Center
            T.AddColumn("6.5cm").Format.Alignment = ParagraphAlignment.Left
            For k = 0 To 5
                T.AddColumn("1.75cm").Format.Alignment = ParagraphAlignment.Right
            Next
            R = T.AddRow()
            R.Shading.Color = ZenvozoRtfRep.lightGray
            R.Format.Alignment = ParagraphAlignment.Center
            R.Cells(0).AddParagraph("Descrizione")
            For k = 0 To 5
                R.Cells(k + 1).AddParagraph(ss(k))
            Next

            For Each Elem In ElemAss
                R = T.AddRow

                R.Cells(0).AddParagraph(Elem.descr)
                For k = 0 To 5
                    ' Point elements show absorption per piece (Aass / Nr) unformatted; other
                    ' elements show the coefficient Aass / Area with two decimals.
                    If Elem.Tipo = 1 Then
                        R.Cells(k + 1).AddParagraph((Elem.Aass(k) / Elem.Nr).ToString)
                    Else
                        R.Cells(k + 1).AddParagraph((Elem.Aass(k) / Elem.Area).ToString("0.00"))
                    End If
                Next
            Next

            sec.AddParagraph()
            sec.AddParagraph().AddFormattedText("Aree assorbimento equivalenti", TextFormat.Bold)
            T = sec.AddTable()
            T.Borders.Width = 1
            T.Rows.VerticalAlignment = VerticalAlignment.Center
            T.AddColumn("4.75cm").Format.Alignment = ParagraphAlignment.Left
            For k = 0 To 6
                T.AddColumn("1.75cm").Format.Alignment = ParagraphAlignment.Right
            Next
            R = T.AddRow
            R.Shading.Color = ZenvozoRtfRep.lightGray
            R.Format.Alignment = ParagraphAlignment.Center
            R.Cells(0).AddParagraph("Descrizione")
            R.Cells(1).AddParagraph("A / Nr")
            For k = 2 To 7
                R.Cells(k).AddParagraph(ss(k - 2))
            Next
            For Each Elem In ElemAss
                R = T.AddRow
                R.Cells(0).AddParagraph(Elem.descr).Format.Alignment = ParagraphAlignment.Left
                ' The second column shows the area for surfaces and the count for point elements.
                R.Cells(1).AddParagraph(If(Elem.Tipo <> 1, Elem.Area.ToString("0.00"), Elem.Nr.ToString("0")))
                For k = 2 To 7
                    R.Cells(k).AddParagraph(Elem.Aass(k - 2).ToString("0.00"))
                Next
            Next
        End If

        sec.AddPageBreak()
        sec.AddParagraph().AddFormattedText("Visualizzazione grafica", TextFormat.Bold)
        sec.AddParagraph()

        ' The image name includes this room's position in Prog.calcoli(9), so several rooms in one
        ' report write separate files in the temp folder.
        Dim i As Integer = Prog.calcoli(9).IndexOf(Me)
        DisegnaTriv(Nothing, My.Computer.FileSystem.SpecialDirectories.Temp & "\ass" & i & ".png")
        sec.AddImage(My.Computer.FileSystem.SpecialDirectories.Temp & "\ass" & i & ".png").Width = "17cm"

        sec.AddParagraph().AddFormattedText("Visualizzazione tabellare", TextFormat.Bold)
        T = sec.AddTable
        T.Borders.Width = 1
        T.Rows.VerticalAlignment = VerticalAlignment.Center
        T.AddColumn("6.5cm").Shading.Color = ZenvozoRtfRep.lightGray
        For k = 0 To 5
            T.AddColumn("1.75cm").Format.Alignment = ParagraphAlignment.Center
        Next
        R = T.AddRow()
        R.Shading.Color = ZenvozoRtfRep.lightGray
        For k = 0 To 5
            R.Cells(k + 1).AddParagraph(ss(k))
        Next

        R = T.AddRow
        R.Cells(0).AddParagraph("T calcolato [s]")
        For k = 0 To 5
            R.Cells(k + 1).AddParagraph(Triv(k).ToString("0.00"))
        Next

        R = T.AddRow
        If TipoAmb = 6 Then
            R.Cells(0).AddParagraph("T massimo (UNI 11532-2) [s]")
            R.Cells(2).AddParagraph(TottCam.ToString("0.00"))
            R.Cells(2).MergeRight = 3
        Else
            R.Cells(0).AddParagraph("Intervallo di conformità (UNI 11532-2) [s]")
            ' Range elements 1 to 6 line up with the six band columns; elements 0 and 7 are used
            ' only by the charts.
            For k = 0 To 5
                R.Cells(k + 1).AddParagraph(TminCam(k + 1).ToString("0.00") & " - " & TmaxCam(k + 1).ToString("0.00"))
            Next
        End If

        R = T.AddRow
        R.Borders.Width = 0
        R.Cells(0).Shading.Color = Colors.Transparent

        If TottCam > 0 Then
            R = T.AddRow
            R.Cells(1).MergeRight = 5
            If TipoAmb = 6 Then
                R.Cells(0).AddParagraph("A/V minimo [m²/m³]")
                R.Cells(1).AddParagraph(AsuVmin.ToString("0.00"))
            Else
                R.Cells(0).AddParagraph("T ottimale (UNI 11532-2) [s]")
                R.Cells(1).AddParagraph(TottCam.ToString("0.00"))
            End If
        End If

        ' The target spans the 500 Hz and 1 kHz columns and the maximum spans the 250 Hz to 4 kHz
        ' columns, matching the chart lines.
        If Tott > 0 Then
            R = T.AddRow
            R.Cells(0).AddParagraph("T ottimale (UNI 11367) [s]")
            R.Cells(1).MergeRight = 1
            R.Cells(3).MergeRight = 1
            R.Cells(3).AddParagraph(Tott.ToString("0.00"))
            R.Cells(5).MergeRight = 1

            R = T.AddRow
            R.Cells(0).AddParagraph("T massimo (UNI 11367) [s]")
            R.Cells(2).MergeRight = 4
            R.Cells(2).AddParagraph(Tmax.ToString("0.00"))
        End If

        ' The limit spans columns 2 to 5, 250 Hz to 2 kHz, the bands that Indice averages.
        If IndiceRif > 0 Then
            R = T.AddRow
            R.Cells(0).AddParagraph("T massimo (DPCM 5/12/97) [s]")
            R.Cells(2).MergeRight = 3
            R.Cells(2).AddParagraph(IndiceRif.ToString("0.00"))
        End If

        R = T.AddRow
        R.Cells(0).AddParagraph("T calcolato medio (250Hz - 2kHz) [s]")
        R.Cells(2).MergeRight = 3
        R.Cells(2).AddParagraph(Indice.ToString("0.00"))

        If IndiceRif > 0 Then
            R = T.AddRow
            R.Cells(1).MergeRight = 5
            R.Cells(0).AddParagraph("Verifica limite DPCM 5/12/97")
            ' The room passes when the band average is below the limit; the helper's tuple
            ' supplies the text, its colour and the font.
            Dim tpl = ZenvozoRif.SetComparisonResult(If(Indice < IndiceRif, 1, 0))
            Dim p = R.Cells(1).AddParagraph
            p.AddFormattedText(tpl.Item1, New MigraDoc.DocumentObjectModel.Font(tpl.Item3.OriginalFontName) With {.Color = MigraDoc.DocumentObjectModel.Color.FromRgb(tpl.Item2.R, tpl.Item2.G, tpl.Item2.B)})
        End If

        sec.AddParagraph()

        'scrive STI...
        If STI.STI > 0 Then STI.Scrivi(sec)

        ' The irregular section needs a positive 125 Hz estimate and at least L or B set; the
        ' measured section appears when any band has a measured time.
        If Testim(0) > 0 Then
            If L > 0 OrElse B > 0 Then ScriviIrreg(sec)
        End If

        If mTmis.Any(Function(x) x > 0) Then ScriviTmis(sec)
        sec.AddParagraph()
        sec.AddPageBreak()

    End Sub
    ''' <summary>
    ''' Writes the irregular-distribution section: the geometry sketch, each face's elements with
    ''' their deltas, and the directional results compared with the Sabine times and the targets.
    ''' </summary>
    Private Sub ScriviIrreg(ByRef sec As Section)
        sec.AddPageBreak()
        sec.AddParagraph().AddFormattedText("Distribuzione irregolare dell'assorbimento", "Heading4")

        sec.AddParagraph()
        sec.AddParagraph().AddFormattedText("Dati geometrici", TextFormat.Bold)
        Dim T As Table = sec.AddTable()
        T.Rows.VerticalAlignment = VerticalAlignment.Center
        T.AddColumn("10cm").Format.Alignment = ParagraphAlignment.Center
        T.AddColumn("5cm")
        Dim R As Row = T.AddRow
        ' The sketch image is loaded from the Resources folder beside the program.
        R.Cells(0).AddParagraph.AddImage(My.Application.Info.DirectoryPath & "\Resources\AmbIrreg.png").Width = "6.2cm"
        R.Cells(1).AddParagraph("L [m] = " & L.ToString("0.0"))
        R.Cells(1).AddParagraph("B [m] = " & B.ToString("0.0"))
        R.Cells(1).AddParagraph("H [m] = " & H.ToString("0.0"))

        sec.AddParagraph()
        sec.AddParagraph().AddFormattedText("Distribuzione di superfici e oggetti, coefficienti di dispersione delle superfici", TextFormat.Bold)
        T = sec.AddTable()
        T.Borders.Width = 1
        T.Rows.VerticalAlignment = VerticalAlignment.Center
        T.Format.Alignment = ParagraphAlignment.Center
        T.AddColumn("2cm").Shading.Color = ZenvozoRtfRep.lightGray
        T.AddColumn("4.5cm").Format.Alignment = ParagraphAlignment.Left
        For k = 1 To 7
            T.AddColumn("1.5cm")
        Next
        R = T.AddRow
        R.Shading.Color = ZenvozoRtfRep.lightGray
        R.Cells(0).AddParagraph("Superficie")
        R.Cells(1).AddParagraph("Descrizione").Format.Alignment = ParagraphAlignment.Center
        R.Cells(2).AddParagraph("A / Nr")
        Dim ss = {"125Hz", "250Hz", "500Hz", "1kHz", "2kHz", "4kHz"}
        For k = 0 To ss.Count - 1
            R.Cells(k + 3).AddParagraph(ss(k))
        Next

        ' jj is the table row where the current face's group starts (row 0 is the header), and nEl
        ' counts the face's elements.
        Dim nEl As Integer = 0, jj As Integer = 1
        For s = 1 To 6
            R = T.AddRow
            Select Case s
                Case 1
                    R.Cells(0).AddParagraph().AddFormattedText("d", "sym").AddText("x=0")
                Case 2
                    R.Cells(0).AddParagraph().AddFormattedText("d", "sym").AddText("x=L")
                Case 3
                    R.Cells(0).AddParagraph().AddFormattedText("d", "sym").AddText("y=0")
                Case 4
                    R.Cells(0).AddParagraph().AddFormattedText("d", "sym").AddText("y=B")
                Case 5
                    R.Cells(0).AddParagraph().AddFormattedText("d", "sym").AddText("z=0")
                Case 6
                    R.Cells(0).AddParagraph().AddFormattedText("d", "sym").AddText("z=H")
            End Select
            For Each Elem In ElemAss
                If Elem.supAss = s Then
                    If nEl > 0 Then R = T.AddRow
                    R.Cells(1).AddParagraph(Elem.descr)
                    R.Cells(2).AddParagraph(If(Elem.Tipo <> 1, Elem.Area.ToString("0.00"), Elem.Nr.ToString("0")))
                    ' Deltas are written only in the face's first row, which the merge below
                    ' stretches over the group; a face without elements shows its label only.
                    If nEl = 0 Then
                        For k = 0 To 5
                            R.Cells(k + 3).AddParagraph(Delta(s - 1, k).ToString)
                        Next
                    End If
                    nEl += 1
                End If
            Next

            ' Three elements on face 1 occupy rows 1 to 3; the label and delta cells of row 1
            ' merge down two rows, and jj moves on to 4.
            If nEl > 1 Then
                R = T.Rows(jj)
                R.Cells(0).MergeDown = nEl - 1
                For k = 3 To 8
                    R.Cells(k).MergeDown = nEl - 1
                Next
            End If

            ' A face without elements still takes one row.
            jj += Math.Max(nEl, 1)
            nEl = 0
        Next

        R = T.AddRow
        R.Cells(0).AddParagraph("Spazio centrale")
        ' The central space reuses jj, now the first row after the six faces; nEl was reset to 0
        ' at the end of the last face.
        For Each Elem In ElemAss
            If Elem.supAss = 0 Then
                If nEl > 0 Then R = T.AddRow
                R.Cells(1).AddParagraph(Elem.descr).Format.Alignment = ParagraphAlignment.Left
                R.Cells(2).AddParagraph(If(Elem.Tipo <> 1, Elem.Area.ToString("0.00"), Elem.Nr.ToString("0")))
                nEl += 1
            End If
        Next
        If nEl > 1 Then
            R = T.Rows(jj)
            R.Cells(0).MergeDown = nEl - 1
            For k = 3 To 8
                R.Cells(k).MergeDown = nEl - 1
            Next
        End If

        'VISUALIZZA RISULTATI
        sec.AddPageBreak()
        sec.AddParagraph().AddFormattedText("Risultati", "Heading4")
        sec.Add(ZenvozoRtfRep.Table2.Clone)
        T = sec.LastTable
        R = T.AddRow()
        R.Cells(0).AddParagraph("Frequenza di transizione [Hz]")
        ' Shown rounded to whole hertz; it marks the band where the estimate switches from the
        ' diffuse to the directional formula.
        R.Cells(1).AddParagraph(Ft.ToString("0"))


        sec.AddParagraph()
        sec.AddParagraph().AddFormattedText("Visualizzazione grafica", TextFormat.Bold)
        sec.AddParagraph()

        ' Uses the same index-based naming as the main chart, with _confr added for the comparison
        ' image.
        Dim i As Integer = Prog.calcoli(9).IndexOf(Me)
        DisegnaTxyzd(Nothing, My.Computer.FileSystem.SpecialDirectories.Temp & "\irr" & i & ".png")

        sec.AddImage(My.Computer.FileSystem.SpecialDirectories.Temp & "\irr" & i & ".png").Width = "17cm"

        sec.AddParagraph()
        sec.AddParagraph().AddFormattedText("Visualizzazione tabellare", TextFormat.Bold)
        T = sec.AddTable()
        T.Borders.Width = 1
        T.Rows.VerticalAlignment = VerticalAlignment.Center
        T.AddColumn("6.5cm").Shading.Color = ZenvozoRtfRep.lightGray
        For k = 1 To 6
            T.AddColumn("1.75cm").Format.Alignment = ParagraphAlignment.Center
        Next
        R = T.AddRow()
        R.Shading.Color = ZenvozoRtfRep.lightGray
        For k = 1 To 6
            R.Cells(k).AddParagraph(ss(k - 1))
        Next

        R = T.AddRow
        R.Cells(0).AddParagraph("T_x [s]")
        For k = 1 To 6
            R.Cells(k).AddParagraph(Tx(k - 1).ToString("0.00"))
        Next
        R = T.AddRow
        R.Cells(0).AddParagraph("T_y [s]")
        For k = 1 To 6
            R.Cells(k).AddParagraph(Ty(k - 1).ToString("0.00"))
        Next
        R = T.AddRow
        R.Cells(0).AddParagraph("T_z [s]")
        For k = 1 To 6
            R.Cells(k).AddParagraph(Tz(k - 1).ToString("0.00"))
        Next
        R = T.AddRow
        R.Cells(0).AddParagraph("T_d [s]")
        For k = 1 To 6
            R.Cells(k).AddParagraph(Td(k - 1).ToString("0.00"))
        Next
        R = T.AddRow
        R.Cells(0).AddParagraph("T_estimate [s]")
        For k = 1 To 6
            R.Cells(k).AddParagraph(Testim(k - 1).ToString("0.00"))
        Next

        sec.AddPageBreak()
        sec.AddParagraph().AddFormattedText("Confronto grafico", TextFormat.Bold)
        sec.AddParagraph()
        DisegnaTconfr(Nothing, My.Computer.FileSystem.SpecialDirectories.Temp & "\irr" & i & "_confr.png")
        sec.AddImage(My.Computer.FileSystem.SpecialDirectories.Temp & "\irr" & i & "_confr.png").Width = "17cm"

        sec.AddParagraph()
        sec.AddParagraph().AddFormattedText("Confronto tabellare", TextFormat.Bold)
        T = sec.AddTable()
        T.Borders.Width = 1
        T.Rows.VerticalAlignment = VerticalAlignment.Center
        T.AddColumn("6.5cm").Shading.Color = ZenvozoRtfRep.lightGray
        For k = 1 To 6
            T.AddColumn("1.75cm").Format.Alignment = ParagraphAlignment.Center
        Next
        R = T.AddRow()
        R.Shading.Color = ZenvozoRtfRep.lightGray
        For k = 1 To 6
            R.Cells(k).AddParagraph(ss(k - 1))
        Next
        ' Four rows: Sabine times, the estimate, the range or category 6 maximum, and the overall
        ' maximum.
        For k = 1 To 4
            T.AddRow()
        Next
        T(1, 0).AddParagraph("T calcolato [s]")
        T(2, 0).AddParagraph("T_estimate [s]")
        T(4, 0).AddParagraph("T massimo (UNI 11367) [s]")

        For k = 1 To 6
            T.Rows(1).Cells(k).AddParagraph(Triv(k - 1).ToString("0.00"))
            T.Rows(2).Cells(k).AddParagraph(Testim(k - 1).ToString("0.00"))
            ' The maximum is filled from 250 Hz upward, leaving the 125 Hz cell empty.
            If k > 1 Then T.Rows(4).Cells(k).AddParagraph(Tmax.ToString("0.00"))
        Next
        If TipoAmb = 6 Then
            T(3, 0).AddParagraph("T massimo (UNI 11532-2) [s]")
            For k = 2 To 5
                T.Rows(3).Cells(k).AddParagraph(TottCam.ToString("0.00"))
            Next
        Else
            T(3, 0).AddParagraph("Intervallo di conformità (UNI 11532-2) [s]")
            For k = 1 To 6
                T.Rows(3).Cells(k).AddParagraph(TminCam(k).ToString("0.00") & " - " & TmaxCam(k).ToString("0.00"))
            Next
        End If

        sec.AddParagraph()

        ' Summary table with six label and value rows; its first row shows the A/V minimum for
        ' type 6 and the target otherwise.
        T = sec.AddTable()
        T.Borders.Width = 1
        T.Rows.VerticalAlignment = VerticalAlignment.Center
        T.AddColumn("6.5cm").Shading.Color = ZenvozoRtfRep.lightGray
        T.AddColumn("10.5cm").Format.Alignment = ParagraphAlignment.Center
        For k = 0 To 5
            T.AddRow()
        Next
        If TipoAmb = 6 Then
            T(0, 0).AddParagraph("A/V minimo [m²/m³]")
            T(0, 1).AddParagraph(AsuVmin.ToString("0.00"))
        Else
            T(0, 0).AddParagraph("T ottimale (UNI 11532-2) [s]")
            T(0, 1).AddParagraph(TottCam.ToString("0.00"))
        End If
        T(1, 0).AddParagraph("T ottimale (UNI 11367) [s]")
        T(2, 0).AddParagraph("T massimo (UNI 11367) [s]")
        T(3, 0).AddParagraph("T massimo (DPCM 5/12/97) [s]")
        T(4, 0).AddParagraph("T calcolato medio (250Hz - 2kHz) [s]")
        T(5, 0).AddParagraph("T_estimate medio (250Hz - 2kHz) [s]")
        T(1, 1).AddParagraph(Tott.ToString("0.00"))
        T(2, 1).AddParagraph(Tmax.ToString("0.00"))
        T(3, 1).AddParagraph(IndiceRif.ToString("0.00"))
        T(4, 1).AddParagraph(Indice.ToString("0.00"))
        ' AvgTestim recomputes the 250 Hz to 2 kHz average on each read.
        T(5, 1).AddParagraph(AvgTestim.ToString("0.00"))
    End Sub

    ''' <summary>
    ''' Writes the measured-time section: a chart, then measured and back-calculated times with the
    ''' same range, target and limit rows as the main time table.
    ''' </summary>
    Private Sub ScriviTmis(ByRef sec As Section)
        sec.AddPageBreak()
        sec.AddParagraph().AddFormattedText("Tempo di riverberazione misurato", "Heading4")
        sec.AddParagraph()
        sec.AddParagraph().AddFormattedText("Visualizzazione grafica", TextFormat.Bold)
        Dim i As Integer = Prog.calcoli(9).IndexOf(Me)
        DisegnaTmis(Nothing, My.Computer.FileSystem.SpecialDirectories.Temp & "\assMis" & i & ".png")
        sec.AddImage(My.Computer.FileSystem.SpecialDirectories.Temp & "\assMis" & i & ".png").Width = "17cm"

        sec.AddParagraph()
        sec.AddParagraph().AddFormattedText("Visualizzazione tabellare", TextFormat.Bold)
        Dim T As Table = sec.AddTable()
        T.Borders.Width = 1
        T.Rows.VerticalAlignment = VerticalAlignment.Center
        T.AddColumn("6.5cm").Shading.Color = ZenvozoRtfRep.lightGray
        For k = 0 To 5
            T.AddColumn("1.75cm").Format.Alignment = ParagraphAlignment.Center
        Next
        Dim R As Row = T.AddRow()
        R.Shading.Color = ZenvozoRtfRep.lightGray
        Dim ss = {"125Hz", "250Hz", "500Hz", "1kHz", "2kHz", "4kHz"}
        For k = 0 To 5
            R.Cells(k + 1).AddParagraph(ss(k))
        Next
        R = T.AddRow
        R.Cells(0).AddParagraph("T misurato [s]")
        For k = 0 To 5
            R.Cells(k + 1).AddParagraph(Tmis(k).ToString("0.00"))
        Next
        R = T.AddRow
        R.Cells(0).AddParagraph("T calcolato [s]")
        For k = 0 To 5
            R.Cells(k + 1).AddParagraph(Tcalc(k).ToString("0.00"))
        Next

        R = T.AddRow
        If TipoAmb = 6 Then
            R.Cells(0).AddParagraph("T massimo (UNI 11532-2) [s]")
            R.Cells(2).AddParagraph(TottCam.ToString("0.00"))
            R.Cells(2).MergeRight = 3
        Else
            R.Cells(0).AddParagraph("Intervallo di conformità (UNI 11532-2) [s]")
            For k = 0 To 5
                R.Cells(k + 1).AddParagraph(TminCam(k + 1).ToString("0.00") & " - " & TmaxCam(k + 1).ToString("0.00"))
            Next
        End If

        R = T.AddRow
        R.Borders.Width = 0
        R.Cells(0).Shading.Color = Colors.Transparent

        If TottCam > 0 Then
            R = T.AddRow
            R.Cells(1).MergeRight = 5
            If TipoAmb = 6 Then
                R.Cells(0).AddParagraph("A/V minimo [m²/m³]")
                R.Cells(1).AddParagraph(AsuVmin.ToString("0.00"))
            Else
                R.Cells(0).AddParagraph("T ottimale (UNI 11532-2) [s]")
                R.Cells(1).AddParagraph(TottCam.ToString("0.00"))
            End If
        End If

        If Tott > 0 Then
            R = T.AddRow
            R.Cells(0).AddParagraph("T ottimale (UNI 11367) [s]")
            R.Cells(1).MergeRight = 1
            R.Cells(3).MergeRight = 1
            R.Cells(3).AddParagraph(Tott.ToString("0.00"))
            R.Cells(5).MergeRight = 1

            R = T.AddRow
            R.Cells(0).AddParagraph("T massimo (UNI 11367) [s]")
            R.Cells(2).MergeRight = 4
            R.Cells(2).AddParagraph(Tmax.ToString("0.00"))
        End If

        If IndiceRif > 0 Then
            R = T.AddRow
            R.Cells(0).AddParagraph("T massimo (DPCM 5/12/97) [s]")
            R.Cells(2).MergeRight = 3
            R.Cells(2).AddParagraph(IndiceRif.ToString("0.00"))
        End If

        R = T.AddRow
        R.Cells(0).AddParagraph("T calcolato medio (250Hz - 2kHz) [s]")
        R.Cells(2).MergeRight = 3
        ' The average here is taken over Tcalc bands 1 to 4, not from the stored Indice.
        R.Cells(2).AddParagraph(Enumerable.Take(Enumerable.Skip(Tcalc, 1), 4).Average.ToString("0.00"))

        sec.AddParagraph()
    End Sub

#Region "SQLITE"
    ''' <summary>
    ''' Loads a room by ID over OleDb: the main row, then elements, objects and deltas, followed by
    ''' one CalcIndice and the STI data.
    ''' </summary>
    Public Overrides Sub Apri(cnn As OleDbConnection, ID As Integer)
        Dim cmd As New OleDbCommand(String.Format("SELECT * FROM assorb WHERE ID={0}", ID), cnn), DR As OleDbDataReader = cmd.ExecuteReader
        DR.Read()
        Me.Apri(DR)
        DR.Close()

        cmd.CommandText = String.Format("SELECT * FROM assElem WHERE ID={0} ORDER BY nr", ID)
        ' A read error on one element row skips that row; the remaining elements are still loaded.
        Try
            DR = cmd.ExecuteReader
            While DR.Read
                Try
                Dim Elem As New ClsElemAssorb()
                With Elem
                    .Tipo = CByte(DR("tipo"))
                    .descr = DR("descr").ToString
                    Try : .cat = DR("cat").ToString : Catch : End Try


                    ' For point elements the area column holds the piece count.
                    If .Tipo = 1 Then 'elemento puntuale
                        .Nr = CInt(DR("area"))
                    Else
                        .Area = CDbl(DR("area"))
                    End If
                    ' The six band values are read by position starting at Hz125, so the band
                    ' columns must stay next to each other in band order, as CreaTabella creates
                    ' them.
                    Dim FldHz0 As Integer = DR.GetOrdinal("Hz125")
                    For j = FldHz0 To FldHz0 + 5
                        .Alpha(j - FldHz0) = CDbl(DR(j))
                    Next
                    ' Older tables may lack cat or SupAss; a missing column leaves the element's
                    ' default value.
                    Try : .supAss = CByte(DR("SupAss")) : Catch : End Try
                End With

                Try
                    ' Without a readable bMis value, the element is treated as unmeasured.
                    If Convert.ToBoolean(DR("bMis")) Then
                        Me.ElemAssMis.Add(Elem)
                    Else
                        Me.ElemAss.Add(Elem)
                    End If
                Catch ex As Exception
                    Me.ElemAss.Add(Elem)
                End Try
                Catch
                End Try
            End While
            DR.Close()
        Catch
        End Try

        cmd.CommandText = String.Format("SELECT * FROM assOgg WHERE ID={0} ORDER BY nr", ID)
        Try
            DR = cmd.ExecuteReader
            While DR.Read
                Dim Ogg As New ClsElemAssorb
                With Ogg
                    .descr = DR("descr").ToString
                    .Vol = CDbl(DR("vol"))
                    .Nr = CInt(DR("nrOgg"))
                End With

                Me.Oggetti.Add(Ogg)
            End While
            DR.Close()
            ' Objects change VolN, so the net volume and air absorption are recomputed once the
            ' objects are loaded.
            Me.CalcVolN()
        Catch
        End Try

        'apro delta su diverse righe
        For lt = 0 To 5
            ' A missing delta row leaves that face's values as they were, which is 0.05 for a new
            ' instance.
            Me.ApriDelta(cnn, ID, lt)
        Next

        ' Recalculates all times with the loaded lists and deltas in place.
        Me.CalcIndice()

        Me.STI.Apri(cnn, ID)

    End Sub
    ''' <summary>
    ''' Reads one face's six deltas. Any failure, including a missing row, ends in the empty Catch
    ''' and leaves the unread values unchanged.
    ''' </summary>
    Private Sub ApriDelta(cnn As OleDbConnection, ID As Integer, lt As Integer)
        Dim cmd As New OleDbCommand("", cnn) With {.CommandText = String.Format("SELECT * FROM assDelta WHERE ID={0} And lato={1}", ID, lt)}, DR As OleDbDataReader = Nothing
        Try
            DR = cmd.ExecuteReader
            DR.Read()
            For i = 0 To 5
                Me.mDelta(lt, i) = CDbl(DR(DR.GetOrdinal("Hz125") + i))
            Next
            DR.Close()
        Catch
        Finally
            If DR IsNot Nothing Then DR.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same sequence as the OleDb overload, except that a failure on the main row is caught and the
    ''' cat column is not read.
    ''' </summary>
    Public Overrides Sub Apri(cnn As SQLiteConnection, ID As Integer)
        Dim cmd As New SQLiteCommand(String.Format("SELECT * FROM assorb WHERE ID={0}", ID), cnn), DR As SQLiteDataReader
        Try
            DR = cmd.ExecuteReader
            DR.Read()
            Me.Apri(DR)
            DR.Close()
        Catch
        End Try

        cmd.CommandText = String.Format("SELECT * FROM assElem WHERE ID={0} ORDER BY nr", ID)
        Try
            DR = cmd.ExecuteReader
            While DR.Read
                Try
                Dim Elem As New ClsElemAssorb()
                With Elem
                    .Tipo = CByte(DR("tipo"))
                    .descr = DR("descr").ToString


                    If .Tipo = 1 Then 'elemento puntuale
                        .Nr = CInt(DR("area"))
                    Else
                        .Area = CDbl(DR("area"))
                    End If
                    Dim FldHz0 As Integer = DR.GetOrdinal("Hz125")
                    For j = FldHz0 To FldHz0 + 5
                        .Alpha(j - FldHz0) = CDbl(DR(j))
                    Next
                    Try : .supAss = CByte(DR("SupAss")) : Catch : End Try
                End With

                Try
                    If Convert.ToBoolean(DR("bMis")) Then
                        Me.ElemAssMis.Add(Elem)
                    Else
                        Me.ElemAss.Add(Elem)
                    End If
                Catch ex As Exception
                    Me.ElemAss.Add(Elem)
                End Try
                Catch
                End Try
            End While
            DR.Close()
        Catch
        End Try

        cmd.CommandText = String.Format("SELECT * FROM assOgg WHERE ID={0} ORDER BY nr", ID)
        Try
            DR = cmd.ExecuteReader
            While DR.Read
                Dim Ogg As New ClsElemAssorb
                With Ogg
                    .descr = DR("descr").ToString
                    .Vol = CDbl(DR("vol"))
                    .Nr = CInt(DR("nrOgg"))
                End With

                Me.Oggetti.Add(Ogg)
            End While
            DR.Close()
            Me.CalcVolN()
        Catch
        End Try

        'apro delta su diverse righe
        For lt = 0 To 5
            Me.ApriDelta(cnn, ID, lt)
        Next

        Me.CalcIndice()

        Me.STI.Apri(cnn, ID)
    End Sub
    ''' <summary>
    ''' Reads the main row's scalar fields. The set of existing columns is checked first, so files
    ''' without the newer columns still load with default values.
    ''' </summary>
    Public Overrides Sub Apri(DR As IDataReader)
        ' Column names are compared without regard to case.
        Dim F As HashSet(Of String) = Enumerable.Range(0, DR.FieldCount).Select(Function(i) DR.GetName(i)).ToHashSet(StringComparer.OrdinalIgnoreCase)

        Me.Descr = DR("descr").ToString
        Me.Tipo = CByte(DR("tipo"))
        ' Stored values below 9 are moved up by 9, so 1 is read as 10; the setter then runs
        ' CalcTott.
        If Me.Tipo < 9 Then Me.Tipo += 9

        ' The three sides are read only as a set, and the volume is computed from them once all
        ' three are positive.
        If F.Contains("H") AndAlso F.Contains("L") AndAlso
           F.Contains("B") Then
            Me.H = CDbl(DR("H"))
            Me.L = CDbl(DR("L"))
            Me.B = CDbl(DR("B"))
        End If

        ' Read after the dimensions, so the stored volume replaces their product.
        Me.VolL = CDbl(DR("vol"))

        ' Written to the field, so no setter or recalculation runs.
        Me.mDestUso = CByte(DR("destUso"))
        Me.TipoScuola = CByte(DR("tipoScuola"))
        ' TipoAmb goes first because setting type 0 clears SttCatA6; reading the category
        ' afterward keeps the stored value.
        If F.Contains("tipoCam") Then Me.TipoAmb = CByte(DR("tipoCam"))
        If F.Contains("sttCatA6") Then Me.SttCatA6 = CByte(DR("sttCatA6"))

        ' Both indices are read only when both columns exist; otherwise the defaults of 2 stay.
        If F.Contains("IndTemp") AndAlso F.Contains("IndUr") Then
            Me.IndTemp = CByte(DR("IndTemp"))
            Me.IndUr = CByte(DR("IndUr"))
        End If
        If F.Contains("Tmis0") Then
            For i = 0 To 5
                ' A null band value leaves that Tmis at its current value, 0 for a new instance.
                If Not IsDBNull(DR($"Tmis{i}")) Then Me.Tmis(i) = CDbl(DR($"Tmis{i}"))
            Next
        End If
    End Sub

    ''' <summary>
    ''' SQLite counterpart of the OleDb ApriDelta, with the same failure handling.
    ''' </summary>
    Public Sub ApriDelta(cnn As SQLiteConnection, ID As Integer, lt As Integer)
        Dim cmd As New SQLiteCommand("", cnn), DR As SQLiteDataReader = Nothing
        cmd.CommandText = String.Format("SELECT * FROM assDelta WHERE ID={0} And lato={1}", ID, lt)
        Try
            DR = cmd.ExecuteReader
            DR.Read()
            For i = 0 To 5
                Me.mDelta(lt, i) = CDbl(DR(DR.GetOrdinal("Hz125") + i))
            Next
            DR.Close()
        Catch
        Finally
            If DR IsNot Nothing Then DR.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Saves inside one OleDb transaction: the main row, then the unmeasured and measured elements,
    ''' the objects and the six delta rows. Only inserts are issued, so existing rows for this ID
    ''' are not replaced here.
    ''' </summary>
    Public Overrides Sub Salva(cnn As OleDbConnection, ID As Integer)
        Dim trs As OleDbTransaction = cnn.BeginTransaction, cmd As New OleDbCommand("", cnn, trs)
        Using trs

        cmd.CommandText =
            "INSERT INTO assorb (ID, descr, tipo, vol, indice, destUso, tipoScuola, tipoCam, sttCatA6, L, B, H, IndTemp, IndUr, Tmis0, Tmis1, Tmis2, Tmis3, Tmis4, Tmis5)" _
            & " VALUES (@ID, @descr, @tipo, @vol, @indice, @destUso, @tipoScuola, @tipoCam, @sttCatA6, @L, @B, @H, @IndTemp, @IndUr, @Tmis0, @Tmis1, @Tmis2, @Tmis3, @Tmis4, @Tmis5)"
        With cmd.Parameters
            .AddWithValue("@ID", ID)
            .AddWithValue("@descr", Me.Descr)
            .AddWithValue("@tipo", Me.Tipo)
            .AddWithValue("@vol", Me.VolL)
            .AddWithValue("@indice", Me.Indice)

            .AddWithValue("@destUso", Me.DestUso)
            .AddWithValue("@tipoScuola", Me.TipoScuola)
            .AddWithValue("@tipoCam", Me.TipoAmb)
            .AddWithValue("@sttCatA6", Me.SttCatA6)

            .AddWithValue("@L", Me.L)
            .AddWithValue("@B", Me.B)
            .AddWithValue("@H", Me.H)

            .AddWithValue("@IndTemp", Me.IndTemp)
            .AddWithValue("@IndUr", Me.IndUr)

            For i = 0 To 5
                .AddWithValue("@Tmis" & CStr(i), Me.Tmis(i))
            Next
        End With
        cmd.ExecuteNonQuery()

        ' nr restarts at 1 for each list, so the same nr can appear twice for one ID; bMis tells
        ' the two apart.
        For i As Integer = 0 To ElemAss.Count - 1
            Dim Elem As ClsElemAssorb = ElemAss(i)
            cmd.CommandText =
                "INSERT INTO assElem (ID, nr, tipo, descr, area, Hz125, Hz250, Hz500, kHz1, kHz2, kHz4, cat, SupAss, bMis)" _
                & " VALUES (@ID, @nr, @tipo, @descr, @area, @Hz0, @Hz1, @Hz2, @Hz3, @Hz4, @Hz5, @cat, @SupAss, @bMis)"
            With cmd.Parameters
                .Clear()
                .AddWithValue("@ID", ID)
                .AddWithValue("@nr", i + 1)
                .AddWithValue("@tipo", Elem.Tipo)
                .AddWithValue("@descr", Elem.descr)
                ' Same column meaning as on load: the count for point elements, the area
                ' otherwise.
                .AddWithValue("@area", If(Elem.Tipo <> 1, Elem.Area, Elem.Nr))

                For j As Integer = 0 To 5
                    ' The element's default indexer supplies the six band values written here;
                    ' Apri reads them back into Alpha.
                    .AddWithValue("@Hz" & CStr(j), Elem(j))
                Next
                .AddWithValue("@cat", Elem.cat)
                .AddWithValue("@SupAss", Elem.supAss)
                .AddWithValue("@bMis", False)
            End With
            cmd.ExecuteNonQuery()
        Next

        For i As Integer = 0 To ElemAssMis.Count - 1
            Dim Elem As ClsElemAssorb = ElemAssMis(i)
            cmd.CommandText =
                "INSERT INTO assElem (ID, nr, tipo, descr, area, Hz125, Hz250, Hz500, kHz1, kHz2, kHz4, cat, SupAss, bMis)" _
                & " VALUES (@ID, @nr, @tipo, @descr, @area, @Hz0, @Hz1, @Hz2, @Hz3, @Hz4, @Hz5, @cat, @SupAss, @bMis)"
            With cmd.Parameters
                .Clear()
                .AddWithValue("@ID", ID)
                .AddWithValue("@nr", i + 1)
                .AddWithValue("@tipo", Elem.Tipo)
                .AddWithValue("@descr", Elem.descr)
                .AddWithValue("@area", If(Elem.Tipo <> 1, Elem.Area, Elem.Nr))

                For j As Integer = 0 To 5
                    .AddWithValue("@Hz" & CStr(j), Elem(j))
                Next
                .AddWithValue("@cat", Elem.cat)
                .AddWithValue("@SupAss", Elem.supAss)
                .AddWithValue("@bMis", True)
            End With
            cmd.ExecuteNonQuery()
        Next

        For i As Integer = 0 To Me.Oggetti.Count - 1
            Dim Ogg As ClsElemAssorb = Me.Oggetti(i)
            cmd.CommandText = "INSERT INTO assOgg (ID, nr, descr, vol, nrOgg)" _
                & " VALUES (@ID, @nr, @descr, @vol, @nrOgg)"
            With cmd.Parameters
                .Clear()
                .AddWithValue("@ID", ID)
                .AddWithValue("@nr", i + 1)
                .AddWithValue("@descr", Ogg.descr)
                .AddWithValue("@vol", Ogg.Vol)
                .AddWithValue("@nrOgg", Ogg.Nr)
            End With
            cmd.ExecuteNonQuery()
        Next

        For j As Integer = 0 To 5
            cmd.CommandText =
                "INSERT INTO assDelta (ID, lato, Hz125, Hz250, Hz500, kHz1, kHz2, kHz4)" _
                & " VALUES (@ID, @lato, @Hz0, @Hz1, @Hz2, @Hz3, @Hz4, @Hz5)"
            With cmd.Parameters
                .Clear()
                .AddWithValue("@ID", ID)
                .AddWithValue("@lato", j)

                For i = 0 To 5
                    .AddWithValue("@Hz" & CStr(i), Me.Delta(j, i))
                Next
            End With
            cmd.ExecuteNonQuery()
        Next

        ' The STI data is saved after the commit, outside the transaction.
        trs.Commit()
        End Using

        Me.STI.Salva(cnn, ID)
    End Sub

    ''' <summary>
    ''' SQLite save of the same rows without a transaction. Inserts that fail because an older table
    ''' lacks columns add those columns and retry once.
    ''' </summary>
    Public Overrides Sub Salva(cnn As SQLiteConnection, ID As Integer)
        Dim Cmd As New SQLiteCommand With {.Connection = cnn, .CommandText = "INSERT INTO assorb (ID, descr, tipo, vol, indice, destUso, tipoScuola, tipoCam, sttCatA6, L, B, H, IndTemp, IndUr, Tmis0, Tmis1, Tmis2, Tmis3, Tmis4, Tmis5)" _
                    & " VALUES (@ID, @descr, @tipo, @vol, @indice, @destUso, @tipoScuola, @tipoCam, @sttCatA6, @L, @B, @H, @IndTemp, @IndUr, @Tmis0, @Tmis1, @Tmis2, @Tmis3, @Tmis4, @Tmis5)"}
        With Cmd.Parameters
            .AddWithValue("@ID", ID)
            .AddWithValue("@descr", Me.Descr)
            .AddWithValue("@tipo", Me.Tipo)
            .AddWithValue("@vol", Me.VolL)
            .AddWithValue("@indice", Me.Indice)

            .AddWithValue("@destUso", Me.DestUso)
            .AddWithValue("@tipoScuola", Me.TipoScuola)
            .AddWithValue("@tipoCam", Me.TipoAmb)
            .AddWithValue("@sttCatA6", Me.SttCatA6)

            .AddWithValue("@L", Me.L)
            .AddWithValue("@B", Me.B)
            .AddWithValue("@H", Me.H)

            .AddWithValue("@IndTemp", Me.IndTemp)
            .AddWithValue("@IndUr", Me.IndUr)

            For i = 0 To 5
                .AddWithValue("@Tmis" & CStr(i), Me.Tmis(i))
            Next
        End With
        ' Any failure of the first insert triggers the column additions. Each ALTER has its own
        ' handler, so an existing column does not stop the others, and a second failure now
        ' propagates.
        Try
            Cmd.ExecuteNonQuery()
        Catch
            Dim CmdAlter As New SQLiteCommand("", cnn)
            Try
                CmdAlter.CommandText = "ALTER TABLE assorb ADD tipoCam Byte Default 0"
                CmdAlter.ExecuteNonQuery()
            Catch : End Try
            Try
                CmdAlter.CommandText = "ALTER TABLE assorb ADD sttCatA6 Byte Default 0"
                CmdAlter.ExecuteNonQuery()
            Catch : End Try
            Try
                CmdAlter.CommandText = "ALTER TABLE assorb ADD L Double Default 0"
                CmdAlter.ExecuteNonQuery()
                CmdAlter.CommandText = "ALTER TABLE assorb ADD B Double Default 0"
                CmdAlter.ExecuteNonQuery()
                CmdAlter.CommandText = "ALTER TABLE assorb ADD H Double Default 0"
                CmdAlter.ExecuteNonQuery()
            Catch : End Try
            Try
                CmdAlter.CommandText = "ALTER TABLE assorb ADD IndTemp Byte Default 2"
                CmdAlter.ExecuteNonQuery()
                CmdAlter.CommandText = "ALTER TABLE assorb ADD IndUr Byte Default 2"
                CmdAlter.ExecuteNonQuery()
            Catch : End Try
            Try
                For i = 0 To 5
                    CmdAlter.CommandText = $"ALTER TABLE assorb ADD Tmis{i} Double Default 0"
                    CmdAlter.ExecuteNonQuery()
                Next
            Catch : End Try
            Cmd.ExecuteNonQuery()
        End Try

        For i As Integer = 0 To ElemAss.Count - 1
            Dim Elem As ClsElemAssorb = ElemAss(i)
            Cmd.CommandText =
                "INSERT INTO assElem (ID, nr, tipo, descr, area, Hz125, Hz250, Hz500, kHz1, kHz2, kHz4, cat, SupAss, bMis)" _
                & " VALUES (@ID, @nr, @tipo, @descr, @area, @Hz0, @Hz1, @Hz2, @Hz3, @Hz4, @Hz5, @cat, @SupAss, @bMis)"
            With Cmd.Parameters
                .Clear()
                .AddWithValue("@ID", ID)
                .AddWithValue("@nr", i + 1)
                .AddWithValue("@tipo", Elem.Tipo)
                .AddWithValue("@descr", Elem.descr)
                If Elem.Tipo = 1 Then 'elemento puntuale
                    .AddWithValue("@area", Elem.Nr)
                Else
                    .AddWithValue("@area", Elem.Area)
                End If

                For j As Integer = 0 To 5
                    .AddWithValue("@Hz" & CStr(j), Elem(j))
                Next
                .AddWithValue("@cat", Elem.cat)
                .AddWithValue("@SupAss", Elem.supAss)
                .AddWithValue("@bMis", False)
            End With
            ' Same retry for the element table, adding SupAss, cat and bMis.
            Try
                Cmd.ExecuteNonQuery()
            Catch
                Dim CmdAlter As New SQLiteCommand("", cnn)
                Try
                    CmdAlter.CommandText = "ALTER TABLE assElem ADD SupAss TINYINT Default 0"
                    CmdAlter.ExecuteNonQuery()
                Catch : End Try
                Try
                    CmdAlter.CommandText = "ALTER TABLE assElem ADD cat VARCHAR(5)"
                    CmdAlter.ExecuteNonQuery()
                Catch : End Try
                Try
                    CmdAlter.CommandText = "ALTER TABLE assElem ADD bMis BOOLEAN DEFAULT 0"
                    CmdAlter.ExecuteNonQuery()
                Catch : End Try
                Cmd.ExecuteNonQuery()
            End Try
        Next

        For i As Integer = 0 To ElemAssMis.Count - 1
            Dim Elem As ClsElemAssorb = ElemAssMis(i)
            Cmd.CommandText =
                "INSERT INTO assElem (ID, nr, tipo, descr, area, Hz125, Hz250, Hz500, kHz1, kHz2, kHz4, cat, SupAss, bMis)" _
                & " VALUES (@ID, @nr, @tipo, @descr, @area, @Hz0, @Hz1, @Hz2, @Hz3, @Hz4, @Hz5, @cat, @SupAss, @bMis)"
            With Cmd.Parameters
                .Clear()
                .AddWithValue("@ID", ID)
                .AddWithValue("@nr", i + 1)
                .AddWithValue("@tipo", Elem.Tipo)
                .AddWithValue("@descr", Elem.descr)
                .AddWithValue("@area", If(Elem.Tipo = 1, Elem.Nr, Elem.Area))

                For j As Integer = 0 To 5
                    .AddWithValue("@Hz" & CStr(j), Elem(j))
                Next
                .AddWithValue("@cat", Elem.cat)
                .AddWithValue("@SupAss", Elem.supAss)
                .AddWithValue("@bMis", True)
            End With
            Cmd.ExecuteNonQuery()
        Next

        For i As Integer = 0 To Me.Oggetti.Count - 1
            Dim Ogg As ClsElemAssorb = Me.Oggetti(i)
            Cmd.CommandText = "INSERT INTO assOgg (ID, nr, descr, vol, nrOgg)" _
                & " VALUES (@ID, @nr, @descr, @vol, @nrOgg)"
            With Cmd.Parameters
                .Clear()
                .AddWithValue("@ID", ID)
                .AddWithValue("@nr", i + 1)
                .AddWithValue("@descr", Ogg.descr)
                .AddWithValue("@vol", Ogg.Vol)
                .AddWithValue("@nrOgg", Ogg.Nr)
            End With
            Cmd.ExecuteNonQuery()
        Next

        For j As Integer = 0 To 5
            Cmd.CommandText =
                "INSERT INTO assDelta (ID, lato, Hz125, Hz250, Hz500, kHz1, kHz2, kHz4)" _
                & " VALUES (@ID, @lato, @Hz0, @Hz1, @Hz2, @Hz3, @Hz4, @Hz5)"
            With Cmd.Parameters
                .Clear()
                .AddWithValue("@ID", ID)
                .AddWithValue("@lato", j)

                For i = 0 To 5
                    .AddWithValue("@Hz" & CStr(i), Me.Delta(j, i))
                Next
            End With
            Try
                Cmd.ExecuteNonQuery()
            Catch ex As Exception
                ' Creates assDelta when it does not exist and inserts the row again; other errors propagate.
                If ex.Message Like "*no such table*" Then CreaTabellaAssDelta(cnn) : Cmd.ExecuteNonQuery() Else Throw
            End Try
        Next

        ' STI saves its own rows under the same ID.
        Me.STI.Salva(cnn, ID)
    End Sub

    ''' <summary>
    ''' Inserts one face's deltas with the values written into the SQL text through VirgPunto
    ''' instead of as parameters; a description, when given, is added by a following update.
    ''' </summary>
    Public Sub SalvaDelta(cnn As SQLiteConnection, ID As Integer, lt As Integer, Optional descr As String = "")
        Dim cmd As New SQLiteCommand("", cnn) With {
            .CommandText = String.Format(
                "INSERT INTO assDelta (ID, lato, Hz125, Hz250, Hz500, kHz1, kHz2, kHz4) VALUES ({0}, {1}, {2}, {3}, {4}, {5}, {6}, {7})",
                ID,
                lt, ZenvozoUtil.VirgPunto(Me.mDelta(lt, 0).ToString()), ZenvozoUtil.VirgPunto(Me.mDelta(lt, 1).ToString()), ZenvozoUtil.VirgPunto(Me.mDelta(lt, 2).ToString()),
                ZenvozoUtil.VirgPunto(Me.mDelta(lt, 3).ToString()),
                ZenvozoUtil.VirgPunto(Me.mDelta(lt, 4).ToString()), ZenvozoUtil.VirgPunto(Me.mDelta(lt, 5).ToString()))
        }
        With cmd
            .ExecuteNonQuery()
            If Not String.IsNullOrEmpty(descr) Then
                Try
                    .CommandText = "UPDATE assDelta SET descr=@descr WHERE ID=@ID AND lato=@lato"
                    .Parameters.AddWithValue("@descr", descr)
                    .Parameters.AddWithValue("@ID", ID)
                    .Parameters.AddWithValue("@lato", lt)
                    .ExecuteNonQuery()
                Catch ex As Exception
                    ' A failed update adds the descr column and runs the update again; a second
                    ' failure propagates.
                    .Parameters.Clear()
                    .CommandText = "ALTER TABLE assDelta ADD descr TEXT"
                    .ExecuteNonQuery()
                    .CommandText = "UPDATE assDelta SET descr=@descr WHERE ID=@ID AND lato=@lato"
                    .Parameters.AddWithValue("@descr", descr)
                    .Parameters.AddWithValue("@ID", ID)
                    .Parameters.AddWithValue("@lato", lt)
                    .ExecuteNonQuery()
                End Try
            End If
        End With
    End Sub
    ''' <summary>
    ''' Saves under this room's description. An existing row with the same description is replaced
    ''' after whatever confirmation bSalva calls for; otherwise a new ID one above the current
    ''' maximum is used. bSalva is updated for the caller, so later saves follow the answer given
    ''' here.
    ''' </summary>
    Public Overrides Sub Salva(cnn As SQLiteConnection, ByRef bSalva As ZenvozoIO.Salva)
        Dim cmdExist As New SQLiteCommand("SELECT * FROM assorb WHERE descr=@descr", cnn), DR As SQLiteDataReader, ID As Integer = 1
        cmdExist.Parameters.AddWithValue("@descr", Me.Descr)
        Try
            DR = cmdExist.ExecuteReader
            If DR.HasRows Then
                ' The dialog's result becomes the new mode, and a negative result cancels this
                ' save.
                If bSalva = ZenvozoIO.Salva.Chiede OrElse bSalva = ZenvozoIO.Salva.ChiedeSempre Then
                    Dim FrmSalva As New FrmSalvaProgToArch
                    FrmSalva.lblSalva.Text = String.Format("Elemento '{0}' già presente, sovrascrivere?", Me.Descr)
                    FrmSalva.ShowDialog()
                    bSalva = FrmSalva.DR
                    FrmSalva.Dispose()
                    If bSalva < 0 Then DR.Close() : Exit Sub
                ElseIf bSalva = ZenvozoIO.Salva.dom Then
                    If MessageBox.Show(String.Format("Elemento '{0}' già presente, sovrascrivere?", Me.Descr), "Salva", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                        DR.Close()
                        Exit Sub
                    Else
                        ' A Yes answer switches to the dialog mode for later items.
                        bSalva = ZenvozoIO.Salva.Chiede
                    End If
                End If
                DR.Read()
                ID = CInt(DR("ID"))
                DR.Close()
                ' The first matching row gives the ID; its rows in every table are deleted and
                ' then rewritten with the same ID.
                Me.Elimina(cnn, ID)
            Else
                DR.Close()
                cmdExist.Parameters.Clear()
                cmdExist.CommandText = "SELECT MAX(ID) FROM assorb"
                ' On an empty table MAX returns null, the conversion fails and ID stays at 1.
                Try : ID = 1 + CInt(cmdExist.ExecuteScalar()) : Catch : End Try

                ' Any mode at or below NonChiedere becomes Chiede.
                If bSalva <= ZenvozoIO.Salva.NonChiedere Then bSalva = ZenvozoIO.Salva.Chiede
            End If
        Catch ex As Exception
            ' A missing table is created, and the save goes on with ID 1.
            If ex.Message Like "*no such table*" Then Me.CreaTabella(cnn)
            If bSalva <= ZenvozoIO.Salva.NonChiedere Then bSalva = ZenvozoIO.Salva.Chiede
        End Try

        ' Results are refreshed first, so the saved index matches the current data.
        Me.CalcIndice()
        Me.Salva(cnn, ID)
    End Sub
    ''' <summary>
    ''' Deletes this ID from every table; missing object or delta tables are created instead of
    ''' raising an error.
    ''' </summary>
    Public Overrides Sub Elimina(cnn As SQLiteConnection, ID As Integer)
        Dim Cmd As New SQLiteCommand(String.Format("DELETE FROM assorb WHERE ID={0}", ID), cnn)
        Cmd.ExecuteNonQuery()
        Cmd.CommandText = String.Format("DELETE FROM assElem WHERE ID={0}", ID)
        Cmd.ExecuteNonQuery()
        Try
            Cmd.CommandText = String.Format("DELETE FROM assOgg WHERE ID={0}", ID)
            Cmd.ExecuteNonQuery()
        Catch ex As Exception
            If ex.Message Like "*no such table*" Then CreaTabellaAssOgg(cnn)
        End Try

        Try
            Cmd.CommandText = String.Format("DELETE FROM assDelta WHERE ID={0}", ID)
            Cmd.ExecuteNonQuery()
        Catch ex As Exception
            If ex.Message Like "*no such table*" Then CreaTabellaAssDelta(cnn)
        End Try

        Me.STI.Elimina(cnn, ID)
    End Sub
    ''' <summary>
    ''' Creates the main and element tables, then the object and delta tables.
    ''' </summary>
    Public Overrides Sub CreaTabella(cnn As SQLiteConnection)
        Dim sSql As String

        sSql = "CREATE TABLE assorb ("
        sSql &= "ID INT DEFAULT 0,"
        sSql &= "descr TEXT,"
        sSql &= "tipo TINYINT DEFAULT 0,"
        sSql &= "vol DOUBLE DEFAULT 0,"
        sSql &= "indice DOUBLE DEFAULT 0,"
        sSql &= "destUso INT DEFAULT 0,"
        sSql &= "tipoScuola TINYINT DEFAULT 0,"
        sSql &= "tipoCam TINYINT DEFAULT 0,"
        sSql &= "sttCatA6 TINYINT DEFAULT 0,"
        sSql &= "H DOUBLE DEFAULT 0,"
        sSql &= "B DOUBLE DEFAULT 0,"
        sSql &= "L DOUBLE DEFAULT 0,"
        sSql &= "bAmplif TINYINT DEFAULT 0,"
        sSql &= "IndTemp TINYINT DEFAULT 2,"
        sSql &= "IndUr TINYINT DEFAULT 2,"
        sSql &= "Tmis0 DOUBLE DEFAULT 0,"
        sSql &= "Tmis1 DOUBLE DEFAULT 0,"
        sSql &= "Tmis2 DOUBLE DEFAULT 0,"
        sSql &= "Tmis3 DOUBLE DEFAULT 0,"
        sSql &= "Tmis4 DOUBLE DEFAULT 0,"
        sSql &= "Tmis5 DOUBLE DEFAULT 0)"
        Dim Cmd As New SQLiteCommand(sSql, cnn)
        Cmd.ExecuteNonQuery()

        sSql = "CREATE TABLE assElem ("
        sSql &= "ID INT DEFAULT 0,"
        sSql &= "nr INT DEFAULT 0,"
        sSql &= "tipo TINYINT DEFAULT 0,"
        sSql &= "descr TEXT,"
        sSql &= "area DOUBLE DEFAULT 0,"
        ' The six band columns must stay contiguous and in band order, since loading reads them by
        ' position starting at Hz125.
        sSql &= "Hz125 DOUBLE DEFAULT 0,"
        sSql &= "Hz250 DOUBLE DEFAULT 0,"
        sSql &= "Hz500 DOUBLE DEFAULT 0,"
        sSql &= "kHz1 DOUBLE DEFAULT 0,"
        sSql &= "kHz2 DOUBLE DEFAULT 0,"
        sSql &= "kHz4 DOUBLE DEFAULT 0,"
        sSql &= "cat VARCHAR(10),"
        sSql &= "SupAss TINYINT DEFAULT 0,"
        sSql &= "bMis BOOLEAN DEFAULT 0)"
        Cmd.CommandText = sSql
        Cmd.ExecuteNonQuery()


        Me.CreaTabellaAssOgg(cnn)
        Me.CreaTabellaAssDelta(cnn)
    End Sub

    ''' <summary>
    ''' Holds six rows per ID, one per face (lato 0 to 5), plus an optional description that
    ''' SalvaDelta can fill.
    ''' </summary>
    Public Sub CreaTabellaAssDelta(cnn As SQLiteConnection)
        Dim sSql As String

        sSql = "CREATE TABLE assDelta ("
        sSql &= "ID INT DEFAULT 0,"
        sSql &= "lato TINYINT DEFAULT 0,"
        sSql &= "descr TEXT,"
        sSql &= "Hz125 DOUBLE DEFAULT 0,"
        sSql &= "Hz250 DOUBLE DEFAULT 0,"
        sSql &= "Hz500 DOUBLE DEFAULT 0,"
        sSql &= "kHz1 DOUBLE DEFAULT 0,"
        sSql &= "kHz2 DOUBLE DEFAULT 0,"
        sSql &= "kHz4 DOUBLE DEFAULT 0)"
        Dim Cmd As New SQLiteCommand(sSql, cnn)
        Cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' One row per object, with its volume and count, numbered by nr in list order.
    ''' </summary>
    Private Sub CreaTabellaAssOgg(cnn As SQLiteConnection)
        Dim sSql As String

        sSql = "CREATE TABLE assOgg ("
        sSql &= "ID INT DEFAULT 0,"
        sSql &= "nr INT DEFAULT 0,"
        sSql &= "descr TEXT,"
        sSql &= "vol DOUBLE DEFAULT 0,"
        sSql &= "nrOgg INT DEFAULT 0)"
        Dim Cmd As New SQLiteCommand(sSql, cnn)
        Cmd.ExecuteNonQuery()
    End Sub
#End Region
End Class
