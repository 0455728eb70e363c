''' <summary>
''' Holds a partition's walls, junctions and the Kij values derived from wall masses. CalcKij walks
''' junctions 1 to 4 and takes the surface masses of par(0), par(i) and par(i+4). It turns their
''' ratio into a mass term per path in mM, then turns that into mKij through each junction's Trasm
''' coefficients. The M indexer and the Kij property read those arrays, so CalcKij must run after
''' par and giunto are filled. ForEachParete hands both wall lists, par then strAdd, to one action.
''' </summary>
Public Class ClsPartizione
    Inherits ClsRap

    Public par As New List(Of ClsPareteAcu)
    Public strAdd As New List(Of ClsPareteAcu)
    Public giunto(4) As ClsGiunto
    Public BKijLab As Byte
    ''' <summary>
    ''' Rows 1 to 4 are junctions and columns 1 to 3 are paths. CalcKij never writes row 0 or column
    ''' 0.
    ''' </summary>
    Protected mM(4, 3) As Double
    Protected mKij(4, 3) As Double
    Private mVol As Double
    Public bTipoAmb As Byte

    Public Overrides Sub ForEachParete(azione As Action(Of List(Of ClsPareteAcu)))
        azione(par)
        azione(strAdd)
    End Sub

    Public Property Vol() As Double
        Get
            Return mVol
        End Get
        Set(value As Double)
            mVol = value
        End Set
    End Property

    Default Public ReadOnly Property M(Index1 As Integer, Index2 As Integer) As Double
        Get
            Return mM(Index1, Index2)
        End Get
    End Property

    Public Property Kij(Index As Integer, Index1 As Integer) As Double
        Get
            Return mKij(Index, Index1)
        End Get
        Set(value As Double)
            mKij(Index, Index1) = value
        End Set
    End Property

    ''' <summary>
    ''' This class always returns 0; the property is overridable.
    ''' </summary>
    Public Overridable ReadOnly Property DnTw As Double
        Get
            Return 0
        End Get
    End Property

    Protected Sub CalcKij()
        ' Considerare nel calcolo del Kij il valore medio
        ' in base alla massa calcolata anche la parete laterale opposta
        Dim S As Double
        Dim i As Integer

        ' Needs par to reach index 8 and giunto(1) to giunto(4) to be set. A TipoGeom other than
        ' 0, 1 or 2 leaves that junction's mM as it was, and Kij is still recomputed from it.
        For i = 1 To 4
            Select Case giunto(i).TipoGeom
                Case 0
                    ' solo giunti ad X
                    If par(i).MassaSup * par(i + 4).MassaSup = 0 Then
                        If par(i).MassaSup = 0 Then S = par(i + 4).MassaSup Else S = par(i).MassaSup
                    Else
                        S = 0.5 * (par(i).MassaSup + par(i + 4).MassaSup)
                    End If
                    If S * par(0).MassaSup = 0 Then
                        For Int As Integer = 1 To 3
                            mM(i, Int) = 0
                        Next
                    Else
                        mM(i, 1) = Math.Log10(par(0).MassaSup / S)
                        mM(i, 2) = Math.Log10(par(0).MassaSup / S)
                        mM(i, 3) = Math.Log10(S / par(0).MassaSup)
                    End If
                Case 1
                    ' parete d
                    If par(i + 4).MassaSup = 0 Then
                        S = par(0).MassaSup
                    Else
                        S = 0.5 * (par(0).MassaSup + par(i + 4).MassaSup)
                    End If
                    If S * par(i).MassaSup = 0 Then
                        For Int As Integer = 1 To 3
                            mM(i, Int) = 0
                        Next
                    Else
                        mM(i, 1) = Math.Log10(S / par(i).MassaSup)
                        mM(i, 2) = Math.Log10(S / par(i).MassaSup)
                        mM(i, 3) = Math.Log10(par(i).MassaSup / S)
                    End If
                Case 2
                    ' parete c (Giunto a T)
                    If par(i).MassaSup = 0 Then
                        S = par(0).MassaSup
                    Else
                        S = 0.5 * (par(i).MassaSup + par(0).MassaSup)
                    End If
                    If S * par(i + 4).MassaSup = 0 Then
                        For Int As Integer = 1 To 3
                            mM(i, Int) = 0
                        Next
                    Else
                        For Int As Integer = 1 To 3
                            mM(i, Int) = Math.Log10(par(i + 4).MassaSup / S)
                        Next
                    End If
            End Select
            For Int As Integer = 1 To 3
                With giunto(i).Trasm(Int)
                    ' With M 0.301 and only c0 = 5 and c1 = 10 set, Kij is 8.01 before any DeltaL
                    ' term or clamping.
                    mKij(i, Int) = .c0 + .c1 * mM(i, Int) + .c2 * mM(i, Int) ^ 2 + .cAbs * Math.Abs(mM(i, Int))
                    If .nrDeltaL > 0 Then
                        mKij(i, Int) += .nrDeltaL * giunto(i).DeltaL
                    End If
                    ' A min of -100 or below, or a max of 100 or above, means no bound on that
                    ' side.
                    If .min > -100 AndAlso mKij(i, Int) < .min Then mKij(i, Int) = .min
                    If .max < 100 AndAlso mKij(i, Int) > .max Then mKij(i, Int) = .max
                End With
            Next Int
        Next i
    End Sub

End Class
