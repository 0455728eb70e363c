''' <summary>
''' Adds to ClsCalcolo a use (DestUso), three check flags and a table of limits with one row per
''' use. IndiceRif reads and writes this table. CreaCopia copies the use and the flags but not the
''' table, so subclasses copy it themselves.
''' </summary>
Public Class ClsRap
	Inherits ClsCalcolo

#Region "Proprietà"

	Protected mDestUso As Byte
	Public bDPCM As Boolean
	Public bCAM As Boolean
	Public bUte As Boolean
	Protected mIndiceRif As List(Of Double())
#End Region

	Protected Overrides Function CreaCopia() As ClsCalcolo
		Dim oNew As ClsRap = MyBase.CreaCopia()
		oNew.DestUso = DestUso
		oNew.bDPCM = bDPCM
		oNew.bCAM = bCAM
		oNew.bUte = bUte
		Return oNew
	End Function

	Public Shadows Function Clone() As ClsRap
		Return CreaCopia()
	End Function

	''' <summary>
	''' Destinazione d'uso
	''' </summary>
	Public Property DestUso() As Byte
		Get
			Return mDestUso
		End Get
		Set(ByVal Value As Byte)
			mDestUso = Value
		End Set
	End Property

	''' <summary>
	''' Indici di riferimenti, in funzione della destinazione d'uso e del tipo d'ambiente (limiti DPCM, limiti di utente...)
	''' </summary>
	Public Overridable Property IndiceRif(ByVal _destUso As Byte, ByVal _tipoAmb As Byte) As Double
		Get
			If _destUso = 0 Then
				Return 0
			Else
				Return mIndiceRif(_destUso - 1)(_tipoAmb)
			End If
		End Get
		Set(ByVal Value As Double)
			If _destUso > 0 Then
				mIndiceRif(_destUso - 1)(_tipoAmb) = Value
			End If
		End Set
	End Property

	Public Overridable ReadOnly Property IndiceRif() As Double
		Get
			Return 0
		End Get
	End Property

End Class
