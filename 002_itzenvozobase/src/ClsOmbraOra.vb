''' <summary>
''' Computes how much of a rectangular vertical opening, Hw high and Lw wide, stays sunlit when an
''' overhang, a right fin, a left fin and a facing obstacle cast shadows, hour by hour, using the
''' sun altitude and azimuth from the climate object. FshDir handles a single hour and leaves the
''' shadow sizes in fields read by Hsun, Wsun, Hovh, Hhor, WfinR and WfinL. FshGiorno and
''' FshMedioAnno average that result over a day or a year, weighting each hour by radiation. Every
''' geometry setter rebuilds the monthly table behind FshMedio, and the dimension setters also
''' refresh the inherited mAng angles. The Apri overloads load one ombreOra row through those
''' setters, and Salva inserts one.
''' </summary>
Public Class ClsOmbraOra
    Inherits ClsOmbra

    ''' <summary>
    ''' Window size is Hw by Lw. For each device, D is its depth and L its offset from the window
    ''' edge. The obstacle uses Hobst minus H0 as its height and Lobst as its horizontal distance.
    ''' Each B byte must be nonzero for that device to cast a shadow. mBeta and mGamma are the
    ''' surface tilt and azimuth in radians.
    ''' </summary>
    Private mHw As [Double],
            mLw As [Double],
            mDovh As [Double],
            mLovh As [Double],
            mDfinR As [Double],
            mLfinR As [Double],
            mDfinL As [Double],
            mLfinL As [Double],
            mH0 As [Double],
            mHobst As [Double],
            mLobst As [Double],
            mBovh As [Byte],
            mBfinR As [Byte],
            mBfinL As [Byte],
            mBobst As [Byte],
            mBeta As [Double],
            mGamma As [Double]
    ''' <summary>
    ''' These hold the results of the latest FshDir call: the overhang shadow from the top, the
    ''' obstacle shadow from the bottom, the two fin shadow widths, and the sunlit height and width
    ''' that remain. They change on every call, including calls made inside the averaging loops.
    ''' </summary>
    Private mHovh As [Double], mWfinR As [Double], mWfinL As [Double], mHhor As [Double], mHsun As [Double], mWsun As [Double]
    ''' <summary>
    ''' The table is indexed by month 1 to 12 and case 0 to 3, and row 0 is unused. Column 0 has all
    ''' devices, 1 the overhang only, 2 the fins only and 3 the obstacle only.
    ''' </summary>
    Private mFshMedio As [Double](,)

    ''' <summary>
    ''' This gives a typed view of the inherited climate. FshDir and FshGiorno read its AlphaS,
    ''' GammaS and RadDir, so it must be set before any geometry setter runs.
    ''' </summary>
    Public Shadows Property Clima As ClsClimaOra
        Set(value As ClsClimaOra)
            MyBase.Clima = value
        End Set
        Get
            Return CType(MyBase.Clima, ClsClimaOra)
        End Get
    End Property

    ''' <summary>
    ''' The order matters here. mFshMedio is sized and Clima assigned before Beta and Gamma are set,
    ''' because those setters call CalcFshMedio, which writes the table and reads the climate.
    ''' </summary>
    Public Sub New(ByVal indOrient As Integer, ByVal bt As [Byte])
        MyBase.New(indOrient, bt)
        ReDim mFshMedio(12, 3)
        MyBase.Clima = CType(ZenvozoIO.Prog.Clima, ClsClimaOra)
        ReDim mAng(3)
        ' Azimuth falls by π/4 per index and wraps into (-π, π]. Index 1 gives 0, 5 gives -π, 6
        ' gives -5π/4 which wraps to 3π/4, and 8 gives π/4. An index of zero or less leaves tilt
        ' and azimuth at 0.
        If indOrient > 0 Then
            Beta = Math.PI / 2
            Gamma = -(indOrient - 1) * Math.PI / 4
            If Gamma < -Math.PI Then Gamma = (9 - indOrient) * Math.PI / 4
        End If
    End Sub

    ''' <summary>
    ''' The stored inputs are replayed through the setters, so the copy's table and angles are
    ''' recomputed against the current ZenvozoIO.Prog.Clima instead of being copied.
    ''' </summary>
    Protected Overrides Function CreaCopia() As ClsOmbra
        Return New ClsOmbraOra(mIndOrient, mBtrasp) With {
            .Hw = mHw,
            .Lw = mLw,
            .Bovh = mBovh,
            .Dovh = mDovh,
            .Lovh = mLovh,
            .BfinR = mBfinR,
            .DfinR = mDfinR,
            .LfinR = mLfinR,
            .BfinL = mBfinL,
            .DfinL = mDfinL,
            .LfinL = mLfinL,
            .Bobst = mBobst,
            .H0 = mH0,
            .Hobst = mHobst,
            .Lobst = mLobst,
            .Beta = mBeta,
            .Gamma = mGamma
            }
    End Function

    Public Shadows Function Clone() As ClsOmbraOra
        Return CreaCopia()
    End Function

    ''' <summary>
    ''' Fills rows 1 to 12 of mFshMedio using one representative day per month and four device
    ''' combinations.
    ''' </summary>
    Private Sub CalcFshMedio()
        'calcola Fshade medio mensile diurno
        Dim OffSet As Integer = 0
        ' Any exception silently ends the loop, and later months keep their previous values.
        Try
            For i As Integer = 1 To 12
                mFshMedio(i, 0) = FshGiorno(OffSet + Clima.GiornoDeclMedia(i), 1, 1, 1)
                mFshMedio(i, 1) = FshGiorno(OffSet + Clima.GiornoDeclMedia(i), 1, 0, 0)
                mFshMedio(i, 2) = FshGiorno(OffSet + Clima.GiornoDeclMedia(i), 0, 1, 0)
                mFshMedio(i, 3) = FshGiorno(OffSet + Clima.GiornoDeclMedia(i), 0, 0, 1)
                OffSet += ZenvozoUtil.GiorniMese(i)
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Stores, in degrees, the angle subtended by device tipo as seen from the middle of the
    ''' window, and stores 0 when the guarded denominator is zero. Example: tipo 1 with Dovh 1, Hw 2
    ''' and Lovh 0 gives atan(1 / 1) = 45 degrees.
    ''' </summary>
    Private Sub CalcAng(tipo As Integer)
        'tipo: 0 = ostacolo / 1 = aggetto orizzontale / 2 = fin destro / 3 = fin sinistro
        Select Case tipo
            Case 0
                mAng(0) = If(mLobst = 0, 0, Math.Atan((mHobst - mH0 - mHw / 2) / mLobst))
            Case 1
                mAng(1) = If(mHw + mLovh = 0, 0, Math.Atan(mDovh / (mHw / 2 + mLovh)))
            Case 2
                mAng(2) = If(mLw + mLfinR = 0, 0, Math.Atan(mDfinR / (mLw / 2 + mLfinR)))
            Case 3
                mAng(3) = If(mLw + mLfinL = 0, 0, Math.Atan(mDfinL / (mLw / 2 + mLfinL)))
        End Select
        mAng(tipo) = mAng(tipo) * 180 / Math.PI
    End Sub

    Public ReadOnly Property Hsun As [Double]
        Get
            Return mHsun
        End Get
    End Property

    Public ReadOnly Property Wsun As [Double]
        Get
            Return mWsun
        End Get
    End Property

    Public ReadOnly Property Hovh As [Double]
        Get
            Return mHovh
        End Get
    End Property

    Public ReadOnly Property Hhor As [Double]
        Get
            Return mHhor
        End Get
    End Property

    Public ReadOnly Property WfinR As [Double]
        Get
            Return mWfinR
        End Get
    End Property

    Public ReadOnly Property WfinL As [Double]
        Get
            Return mWfinL
        End Get
    End Property

    ''' <summary>
    ''' Returns the radiation-weighted mean of FshDir over day-of-year giorno, with bov, bfi and bob
    ''' choosing which devices count. index is incremented before use, so day 1 covers hours 1 to 24
    ''' and day 2 covers 25 to 48.
    ''' </summary>
    Public Function FshGiorno(giorno As Integer, bov As [Byte], bfi As [Byte], bob As [Byte]) As [Double]
        'calcola il fattore di ombreggiatura intorno ad un mese utilizzando il valor medio della declinazione
        Dim Fsh As Double = 0
        Dim SumRad As Double = 0
        Dim FshRad As Double
        Dim rad As Double 'radiazione su sup. giorno medio
        Dim index As Integer = 24 * (giorno - 1)
        For h As Integer = 1 To 24
            index += 1
            ' Hours where FshDir returns -1 add neither shade nor weight. The call on the next
            ' line recomputes the same value.
            If FshDir(index, bov, bfi, bob) >= 0 Then
                ' The weight uses the hour of the day h, while the sun angles use the hour of the
                ' year index.
                rad = Clima.RadDir(mBeta, mGamma, h)
                Fsh += Me.FshDir(index, bov, bfi, bob) * rad
                SumRad += rad
            End If
        Next
        ' A day with no weighted hour counts as unshaded, with factor 1.
        If SumRad = 0 Then
            FshRad = 1
        Else
            FshRad = Fsh / SumRad
        End If
        Return FshRad
    End Function

    ''' <summary>
    ''' Uses the same weighting as FshGiorno over 365 days, or 8760 hourly indexes, with every
    ''' device enabled.
    ''' </summary>
    Public Function FshMedioAnno() As [Double]
        'calcola Fshade medio annuale diurno
        Dim Fsh As Double = 0
        Dim SumRad As Double = 0
        Dim FshAnnuo As Double
        Dim Rad As Double 'radiazione su sup. giorno medio
        Dim index As Integer = 0
        For Gg As Integer = 1 To 365
            For h As Integer = 1 To 24
                index += 1
                If FshDir(index, 1, 1, 1) >= 0 Then
                    Rad = Clima.RadDir(mBeta, mGamma, h)
                    Fsh += Me.FshDir(index, 1, 1, 1) * Rad
                    SumRad += Rad
                End If
            Next
        Next
        If SumRad = 0 Then
            FshAnnuo = 1
        Else
            FshAnnuo = Fsh / SumRad
        End If
        Return FshAnnuo
    End Function

    ''' <summary>
    ''' Index is the hour of the year passed to AlphaS and GammaS. The result is the sunlit fraction
    ''' in [0, 1], or 1 when the window has no area, or -1 when the hour is skipped. The flag bytes
    ''' can switch off a device even when its B field enables it.
    ''' </summary>
    Public Function FshDir(Index As Integer, bov As [Byte], bfi As [Byte], bob As [Byte]) As [Double]
        'calcola il fattore di ombreggiatura di una superficie verticale al tempo t
        If mHw * mLw = 0 Then
            Return 1
        Else
            Dim AlfaS As Double = Clima.AlphaS(Index)
            Dim GammaS As Double = Clima.GammaS(Index)
            ' The hour is skipped when the sun is at or below the horizon, when the azimuth
            ' difference lies between 90 and 270 degrees of either sign, or when tilt minus
            ' altitude falls outside ±90 degrees.
            If (AlfaS <= 0) Or
                ((mGamma - GammaS > Math.PI / 2) And (mGamma - GammaS < 3 * Math.PI / 2)) Or
                ((mGamma - GammaS < -Math.PI / 2) And (mGamma - GammaS > -3 * Math.PI / 2)) Or
                ((mBeta - AlfaS > Math.PI / 2) Or (mBeta - AlfaS < -Math.PI / 2)) Then
                'sole o superficie non visibili
                mHsun = 0
                mWsun = 0
                Return -1
            End If

            'calcolo altezza ombra di un aggetto orizzontale
            If (mBovh = 0) Or (bov = 0) Then
                mHovh = 0
            Else
                ' The overhang shadow is depth times tan(altitude), divided by cos of the relative
                ' azimuth, minus the gap Lovh, then clamped to [0, Hw]. Example: Dovh 1, altitude
                ' 45 degrees, sun straight ahead and Lovh 0.2 give 0.8.
                mHovh = mDovh * Math.Tan(AlfaS) / Math.Cos(GammaS - mGamma) - mLovh
                If mHovh < 0 Then mHovh = 0
                If mHovh > mHw Then mHovh = mHw
            End If

            'calcolo larghezza ombra aggetto verticale destro rispetto all'osservatore
            If (mBfinR = 0) Or (bfi = 0) Then
                mWfinR = 0
            Else
                ' The tangent is negative when the sun is on the other side, so the clamp makes
                ' this fin cast nothing. The left fin uses the opposite sign, so at most one fin
                ' shades at a time.
                Dim Temp1 As Double = Math.Tan(mGamma - GammaS)
                mWfinR = mDfinR * Temp1 - mLfinR
                If mWfinR < 0 Then mWfinR = 0
                If mWfinR > mLw Then mWfinR = mLw
            End If

            'calcolo larghezza ombra aggetto verticale sinistra rispetto all'osservatore
            If (mBfinL = 0) Or (bfi = 0) Then
                mWfinL = 0
            Else
                Dim Temp2 As Double = Math.Tan(GammaS - mGamma)
                mWfinL = mDfinL * Temp2 - mLfinL
                If mWfinL < 0 Then mWfinL = 0
                If mWfinL > mLw Then mWfinL = mLw
            End If

            'calcolo altezza ombra obstacle
            If (mBobst = 0) Or (bob = 0) Then
                mHhor = 0
            Else
                ' The obstacle shadow rises from the window bottom. It is the obstacle height
                ' above H0 minus the ray's drop over Lobst, then clamped. Example: Hobst 10, H0 2,
                ' Lobst 10 and altitude 30 degrees give 8 - 5.77 = 2.23.
                mHhor = mHobst - mH0 - mLobst * Math.Tan(AlfaS)
                If mHhor < 0 Then mHhor = 0
                If mHhor > mHw Then mHhor = mHw
            End If

            ' The two vertical shadows come from opposite edges, so their sum can exceed Hw, and
            ' the clamp keeps the sunlit height at 0 rather than negative. Example: Hw 2, Lw 1,
            ' Hovh 0.8, Hhor 0.5 and no fins give 0.7 × 1 / 2 = 0.35.
            mHsun = mHw - mHovh - mHhor
            If mHsun < 0 Then mHsun = 0
            mWsun = mLw - mWfinR - mWfinL
            If mWsun < 0 Then mWsun = 0

            Return mHsun * mWsun / (mHw * mLw)
        End If
    End Function

#Region "Proprietà"

    ''' <summary>
    ''' Every setter in this region rebuilds the whole monthly table, so assigning many properties
    ''' costs one full recalculation each.
    ''' </summary>
    Public Property Hw As [Double]
        Get
            Return mHw
        End Get
        Set
            mHw = value
            CalcFshMedio()
        End Set
    End Property

    Public Property Lw As [Double]
        Get
            Return mLw
        End Get
        Set
            mLw = value
            CalcFshMedio()
        End Set
    End Property

    ''' <summary>
    ''' Dimension setters also refresh their own mAng slot: 0 for the obstacle, 1 for the overhang,
    ''' 2 for the right fin and 3 for the left fin.
    ''' </summary>
    Public Property Dovh As [Double]
        Get
            Return mDovh
        End Get
        Set
            mDovh = value
            CalcAng(1)
            CalcFshMedio()
        End Set
    End Property

    Public Property Lovh As [Double]
        Get
            Return mLovh
        End Get
        Set
            mLovh = value
            CalcAng(1)
            CalcFshMedio()
        End Set
    End Property

    Public Property DfinR As [Double]
        Get
            Return mDfinR
        End Get
        Set
            mDfinR = value
            CalcAng(2)
            CalcFshMedio()
        End Set
    End Property


    Public Property LfinR As [Double]
        Get
            Return mLfinR
        End Get
        Set
            mLfinR = value
            CalcAng(2)
            CalcFshMedio()
        End Set
    End Property

    Public Property DfinL As [Double]
        Get
            Return mDfinL
        End Get
        Set
            mDfinL = value
            CalcAng(3)
            CalcFshMedio()
        End Set
    End Property

    Public Property LfinL As [Double]
        Get
            Return mLfinL
        End Get
        Set
            mLfinL = value
            CalcAng(3)
            CalcFshMedio()
        End Set
    End Property

    Public Property H0 As [Double]
        Get
            Return mH0
        End Get
        Set
            mH0 = value
            CalcAng(0)
            CalcFshMedio()
        End Set
    End Property

    Public Property Hobst As [Double]
        Get
            Return mHobst
        End Get
        Set
            mHobst = value
            CalcAng(0)
            CalcFshMedio()
        End Set
    End Property

    Public Property Lobst As [Double]
        Get
            Return mLobst
        End Get
        Set
            mLobst = value
            CalcAng(0)
            CalcFshMedio()
        End Set
    End Property

    ''' <summary>
    ''' Tilt and azimuth are in radians, because FshDir compares them directly with the solar
    ''' angles.
    ''' </summary>
    Public Property Beta As [Double]
        Get
            Return mBeta
        End Get
        Set
            mBeta = value
            CalcFshMedio()
        End Set
    End Property

    Public Property Gamma As [Double]
        Get
            Return mGamma
        End Get
        Set
            mGamma = value
            CalcFshMedio()
        End Set
    End Property

    ''' <summary>
    ''' Any nonzero byte enables the device, and 0 removes its shadow from every calculation.
    ''' </summary>
    Public Property Bovh As [Byte]
        Get
            Return mBovh
        End Get
        Set
            mBovh = value
            CalcFshMedio()
        End Set
    End Property

    Public Property BfinR As [Byte]
        Get
            Return mBfinR
        End Get
        Set
            mBfinR = value
            CalcFshMedio()
        End Set
    End Property
    Public Property BfinL As [Byte]
        Get
            Return mBfinL
        End Get
        Set
            mBfinL = value
            CalcFshMedio()
        End Set
    End Property

    Public Property Bobst As [Byte]
        Get
            Return mBobst
        End Get
        Set
            mBobst = value
            CalcFshMedio()
        End Set
    End Property

    ''' <summary>
    ''' Index is the month, 1 to 12, and tipo is the column, 0 to 3, as described at mFshMedio. The
    ''' values reflect the most recent CalcFshMedio run.
    ''' </summary>
    Default Public ReadOnly Property FshMedio(Index As Integer, tipo As Integer) As [Double]
        Get
            Return mFshMedio(Index, tipo)
        End Get
    End Property

#End Region

#Region "Carica da DB"

    ''' <summary>
    ''' Each column passes through its setter, so the table is rebuilt after every assignment. If
    ''' reading Lw fails, Hw is not read either, and both keep their previous values.
    ''' </summary>
    Public Overrides Sub Apri(DR As IDataReader)
        Bovh = DR.Item("Bovh")
        Dovh = DR.Item("Dovh")
        Lovh = DR.Item("Lovh")
        BfinR = DR.Item("BfinR")
        DfinR = DR.Item("DfinR")
        LfinR = DR.Item("LfinR")
        BfinL = DR.Item("BfinL")
        DfinL = DR.Item("DfinL")
        LfinL = DR.Item("LfinL")
        Bobst = DR.Item("Bobst")
        H0 = DR.Item("H0")
        Hobst = DR.Item("Hobst")
        Lobst = DR.Item("Lobst")
        Beta = DR.Item("Beta")
        Gamma = DR.Item("Gamma")
        Try
            Lw = DR.Item("Lw")
            Hw = DR.Item("Hw")
        Catch

        End Try
    End Sub

    Public Overrides Sub Apri(cnn As SQLite.SQLiteConnection, ID As Integer)
        ' The row is keyed by mBtrasp, the record ID and the orientation index. Only the first
        ' matching row is loaded, and an empty result leaves the object unchanged.
        Dim cmd As New SQLite.SQLiteCommand(String.Format("SELECT * FROM ombreOra WHERE tipo={0} AND ID={1} AND nr={2}", mBtrasp, ID, mIndOrient), cnn)
        Dim DR As SQLite.SQLiteDataReader
        Try
            ' If the query fails, the command is disposed and the method returns without touching
            ' the object.
            DR = cmd.ExecuteReader
        Catch
            cmd.Dispose()
            Exit Sub
        End Try
        Try
            If DR.HasRows Then
                DR.Read()
                Apri(DR)
            End If
        Finally
            ' Runs even if loading throws, so the reader and the command are always released.
            DR.Close()
            cmd.Dispose()
        End Try
    End Sub

    Public Overrides Sub Apri(cnn As OleDb.OleDbConnection, ID As Integer)
        ' Behaves like the SQLite overload, using the OleDb provider.
        Dim cmd As New OleDb.OleDbCommand(String.Format("SELECT * FROM ombreOra WHERE tipo={0} AND ID={1} AND nr={2}", mBtrasp, ID, mIndOrient), cnn)
        Dim DR As OleDb.OleDbDataReader
        Try
            DR = cmd.ExecuteReader
        Catch
            cmd.Dispose()
            Exit Sub
        End Try
        Try
            If DR.HasRows Then
                DR.Read()
                Apri(DR)
            End If
        Finally
            DR.Close()
            cmd.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Always inserts and never updates an existing row with the same key. OleDb binds parameters
    ''' by position, so the AddWithValue calls must keep the order of the VALUES list. Errors
    ''' propagate to the caller.
    ''' </summary>
    Public Overrides Sub Salva(cnn As OleDb.OleDbConnection, ID As Integer)
        Dim Cmd As New OleDb.OleDbCommand("", cnn) With {
                .CommandText = "INSERT INTO ombreOra (tipo, ID, nr, Bovh, Dovh, Lovh, BfinR, DfinR, LfinR, BfinL, DfinL, LfinL, Bobst, H0, Hobst, Lobst, Beta, Gamma, Lw, Hw) VALUES (@tipo, @ID, @nr, @Bovh, @Dovh, @Lovh, @BfinR, @DfinR, @LfinR, @BfinL, @DfinL, @LfinL, @Bobst, @H0, @Hobst, @Lobst, @Beta, @Gamma, @Lw, @Hw)"
            }
        With Cmd.Parameters
            .AddWithValue("@tipo", mBtrasp)
            .AddWithValue("@ID", ID)
            .AddWithValue("@nr", mIndOrient)
            .AddWithValue("@Bovh", Bovh)
            .AddWithValue("@Dovh", Dovh)
            .AddWithValue("@Lovh", Lovh)
            .AddWithValue("@BfinR", BfinR)
            .AddWithValue("@DfinR", DfinR)
            .AddWithValue("@LfinR", LfinR)
            .AddWithValue("@BfinL", BfinL)
            .AddWithValue("@DfinL", DfinL)
            .AddWithValue("@LfinL", LfinL)
            .AddWithValue("@Bobst", Bobst)
            .AddWithValue("@H0", H0)
            .AddWithValue("@Hobst", Hobst)
            .AddWithValue("@Lobst", Lobst)
            .AddWithValue("@Beta", Beta)
            .AddWithValue("@Gamma", Gamma)
            .AddWithValue("@Lw", Lw)
            .AddWithValue("@Hw", Hw)

        End With
        Cmd.ExecuteNonQuery()
    End Sub

#End Region

End Class
