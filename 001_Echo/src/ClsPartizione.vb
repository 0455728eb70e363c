''' <summary>
''' Holds two lists of ClsPareteAcu, five joint slots and the M and Kij tables that CalcKij fills
''' for joints 1 to 4 and bands 1 to 3. For each joint i, CalcKij compares the MassaSup of par(0)
''' with those of par(i) and par(i+4), picking the formula by the joint's TipoGeom. It then turns
''' each M into Kij through the joint's Trasm coefficients. For this, par must hold at least nine
''' entries and giunto(1) to giunto(4) must be set before CalcKij runs.
''' </summary>
Public Class ClsPartizione
	Inherits ClsRap

#Region "Proprietà"

	Public par As New List(Of ClsPareteAcu)
	Public strAdd As New List(Of ClsPareteAcu)
	Public giunto(4) As ClsGiunto

	''' <summary>
	''' The row is the joint (1 to 4) and the column is the band (1 to 3). CalcKij never writes
	''' index 0.
	''' </summary>
	Protected mM(4, 3) As Double
	Protected mKij(4, 3) As Double
	Public BKijLab As Byte

	Private mVol As Double

	Public bTipoAmb As Byte

#End Region

	Public Overrides Sub ForEachParete(ByVal azione As Action(Of List(Of ClsPareteAcu)))
		azione.Invoke(par)
		azione.Invoke(strAdd)
	End Sub

	''' <summary>
	''' Volume protetto dell'ambiente
	''' </summary>
	Public Property Vol() As Double
		Get
			Vol = mVol
		End Get
		Set(ByVal Value As Double)
			mVol = Value
		End Set
	End Property

	''' <summary>
	''' Coefficienti matematici
	''' </summary>
	Default Public ReadOnly Property M(ByVal Index1 As Integer, ByVal Index2 As Integer) As Double
		Get
			M = mM(Index1, Index2)
		End Get
	End Property

	''' <summary>
	''' Per indipendenze statistiche
	''' </summary>
	Public Property Kij(ByVal Index As Integer, ByVal Index1 As Integer) As Double
		Get
			Kij = mKij(Index, Index1)
		End Get
		Set(ByVal value As Double)
			mKij(Index, Index1) = value
		End Set
	End Property

	Public Overridable ReadOnly Property DnTw() As Double
		Get
			DnTw = 0
		End Get
	End Property

#Region "Procedure"

	Protected Sub CalcKij()
		Dim mTemp As Double
		For Idx1 As Integer = 1 To 4

			Select Case giunto(Idx1).TipoGeom

				Case ClsGiunto.tipoInter.nessuno

					' The pair's mass is the mean of the two, or the nonzero one if one is 0. For
					' example, 200 and 300 give 250, and 200 and 0 give 200.
					If par(Idx1).MassaSup * par(Idx1 + 4).MassaSup = 0 Then
						If par(Idx1).MassaSup = 0 Then
							mTemp = par(Idx1 + 4).MassaSup
						Else
							mTemp = par(Idx1).MassaSup
						End If
					Else
						mTemp = 0.5 * (par(Idx1).MassaSup + par(Idx1 + 4).MassaSup)
					End If

					' A zero mass would make the logarithm undefined, so M is set to 0 for all
					' bands.
					If mTemp * par(0).MassaSup = 0 Then
						For Idx2 As Integer = 1 To 3
							mM(Idx1, Idx2) = 0
						Next
					Else
						' For example, par(0) at 400 and mTemp at 200 give 0.301 for bands 1 and 2
						' and -0.301 for band 3.
						mM(Idx1, 1) = Math.Log10(par(0).MassaSup / mTemp)
						mM(Idx1, 2) = Math.Log10(par(0).MassaSup / mTemp)
						mM(Idx1, 3) = Math.Log10(mTemp / par(0).MassaSup)
					End If

				Case ClsGiunto.tipoInter.src

					If par(Idx1 + 4).MassaSup = 0 Then
						mTemp = par(0).MassaSup
					Else
						mTemp = 0.5 * (par(0).MassaSup + par(Idx1 + 4).MassaSup)
					End If

					If mTemp * par(Idx1).MassaSup = 0 Then
						For Idx2 As Integer = 1 To 3
							mM(Idx1, Idx2) = 0
						Next
					Else
						mM(Idx1, 1) = Math.Log10(mTemp / par(Idx1).MassaSup)
						mM(Idx1, 2) = Math.Log10(mTemp / par(Idx1).MassaSup)
						mM(Idx1, 3) = Math.Log10(par(Idx1).MassaSup / mTemp)
					End If

				' Here all three bands get the same sign. Any TipoGeom other than the three cases
				' leaves the joint's M row as it was.
				Case ClsGiunto.tipoInter.rcs

					If par(Idx1).MassaSup = 0 Then
						mTemp = par(0).MassaSup
					Else
						mTemp = 0.5 * (par(Idx1).MassaSup + par(0).MassaSup)
					End If

					If mTemp * par(Idx1 + 4).MassaSup = 0 Then
						For Idx2 As Integer = 1 To 3
							mM(Idx1, Idx2) = 0
						Next
					Else
						For Idx2 As Integer = 1 To 3
							mM(Idx1, Idx2) = Math.Log10(par(Idx1 + 4).MassaSup / mTemp)
						Next
					End If

			End Select

			' Kij = c0 + c1·M + c2·M² + cAbs·|M|, plus nrDeltaL·DeltaL when nrDeltaL is positive,
			' then clamped. A min of -100 or lower, or a max of 100 or higher, means no bound. For
			' example, c0 5, c1 10 and M 0.301 give 8.01, which a min of 9 raises to 9.
			For Idx2 As Integer = 1 To 3 'freq_attp
				With giunto(Idx1).Trasm(Idx2)
					mKij(Idx1, Idx2) = .c0 + .c1 * mM(Idx1, Idx2) + .c2 * mM(Idx1, Idx2) ^ 2 + .cAbs * Math.Abs(mM(Idx1, Idx2))
					If .nrDeltaL > 0 Then
						mKij(Idx1, Idx2) += .nrDeltaL * giunto(Idx1).DeltaL
					End If
					If .min > -100 AndAlso mKij(Idx1, Idx2) < .min Then
						mKij(Idx1, Idx2) = .min
					End If
					If .max < 100 AndAlso mKij(Idx1, Idx2) > .max Then
						mKij(Idx1, Idx2) = .max
					End If
				End With
			Next

		Next

	End Sub

#End Region

End Class
