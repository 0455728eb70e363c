' Holds two sound levels, LA and Li, with a table of limits per use inherited from ClsRap. Apri
' reads them from the joined rap and impianti tables, and Salva writes one row to each inside a
' transaction. The type, whether read or set, decides which DPCM and CAM limits apply. ScriviCalc
' checks the levels for the current DestUso: LA against the DPCM limit and the first user limit,
' and Li, through Indice, against the CAM limit and the second user limit. Copies made by Clone
' get their own limit rows.
Imports it.zenvozo.base

Public Class ClsImpianto
	Inherits ClsRap

	''' <summary>
	''' ScriviCalc compares it with column 0 (DPCM) and column 2 (user). Apri sets it equal to Li
	''' when the columns LA and destUso are not both read.
	''' </summary>
	Public LA As Double
	''' <summary>
	''' ScriviCalc compares it, through Indice, with column 1 (CAM) and column 3 (user).
	''' </summary>
	Public Li As Double

	Public Sub New()
		' There is one row per use, 1 to 7. Columns 0 and 1 are the DPCM and CAM limits. Columns 2
		' and 3 are the user limits; they start at 0 and are filled by Apri. Tipo is still 0 here,
		' so the Tipo setter below brings in the table of type 4.
		If Tipo = 4 Then
			mIndiceRif = New List(Of Double()) From {
				New Double() {25, 28, 0, 0},
				New Double() {25, 28, 0, 0},
				New Double() {25, 28, 0, 0},
				New Double() {25, 28, 0, 0},
				New Double() {25, 28, 0, 0},
				New Double() {25, 28, 0, 0},
				New Double() {25, 28, 0, 0}}
		Else
			' For types other than 4, uses 4 and 5 (rows 3 and 4) have a CAM limit of 34, and the
			' other uses have 33.
			mIndiceRif = New List(Of Double()) From {
				New Double() {35, 33, 0, 0},
				New Double() {35, 33, 0, 0},
				New Double() {35, 33, 0, 0},
				New Double() {35, 34, 0, 0},
				New Double() {35, 34, 0, 0},
				New Double() {35, 33, 0, 0},
				New Double() {35, 33, 0, 0}}
		End If
	End Sub

	Public Overrides Property Tipo As Byte
		Get
			Return mTipo
		End Get
		Set(ByVal Value As Byte)
			' Any value other than 4 leaves the table as it is, so a table once switched to type 4
			' stays that way.
			mTipo = Value
			' Type 4 has its own DPCM and CAM limits; the user limits stay.
			If Value = 4 Then mIndiceRif = mIndiceRif.ConvertAll(Function(x) New Double() {25, 28, x(2), x(3)})
		End Set
	End Property

	''' <summary>
	''' The Li limit checks in ScriviCalc compare this value, which is Li.
	''' </summary>
	Public Overrides Property Indice As Double
		Get
			Return Li
		End Get
		Set(ByVal Value As Double)
			Li = Value
		End Set
	End Property

	Public Overrides Sub Show()
		With FrmImpianto
			.imp = Me
			.Show()
		End With
	End Sub

	Protected Overrides Function CreaCopia() As ClsCalcolo
		' The base copy already carries DestUso and the three check flags.
		Dim oNew As ClsImpianto = MyBase.CreaCopia()
		oNew.LA = LA
		oNew.Li = Li
		' Tipo is set before the table is copied. For type 4 the setter rebuilds oNew's table, and
		' the next step then replaces it with this object's rows.
		oNew.Tipo = Tipo
		' Each row of limits is copied, so a user limit written on one leaves the other alone.
		oNew.mIndiceRif = mIndiceRif.ConvertAll(Function(x) x.ToArray())
		Return oNew
	End Function

	Public Shadows Function Clone() As ClsImpianto
		Return CreaCopia()
	End Function

	Public Overrides Sub Apri(cnn As OleDb.OleDbConnection, ByVal ID As Integer)
		Dim cmd As New OleDb.OleDbCommand("SELECT rap.*, impianti.* FROM rap INNER JOIN impianti " &
										  "ON rap.ID=impianti.ID AND rap.tipo=impianti.tipo WHERE rap.ID=@ID " &
										  "ORDER BY impianti.tipo, impianti.ID", cnn)
		cmd.Parameters.AddWithValue("@ID", ID)
		Dim dr As OleDb.OleDbDataReader
		' If the joined query throws, the same command is run again on impianti alone, so the
		' column checks below decide which fields can be read.
		Try
			dr = cmd.ExecuteReader
		Catch ex As Exception
			cmd.CommandText = "SELECT * FROM impianti WHERE ID=@ID"
			dr = cmd.ExecuteReader
		End Try
		' Only the first returned row is used.
		dr.Read()
		' Names are matched ignoring case, so optional fields are read only when the reader
		' exposes them.
		Dim colNames As HashSet(Of String) = Enumerable.Range(0, dr.FieldCount) _
											.Select(Function(i) dr.GetName(i)) _
											.ToHashSet(StringComparer.OrdinalIgnoreCase)
		If colNames.Contains("Mui") Then Mui = dr("Mui")
		Descr = dr("descr").ToString
		Li = dr("Li")
		If colNames.Contains("LA") AndAlso colNames.Contains("destUso") Then
			LA = dr("LA")
			DestUso = dr("destUso")
		Else
			LA = Li
			DestUso = Prog.DestUso
		End If
		' In the join both tables have a tipo column, and rap's is used when the reader names it
		' rap.tipo.
		If colNames.Contains("rap.tipo") Then
			Tipo = dr("rap.tipo")
		Else
			Tipo = dr("tipo")
		End If
		' Stored types 0 to 3 are moved up by 4. A stored 1 becomes 5, and a stored 0 becomes 4,
		' which loads the type-4 limits through the setter.
		If Tipo < 4 Then
			Tipo += 4
		End If
		If colNames.Contains("bDPCM") Then
			bDPCM = Convert.ToBoolean(dr("bDPCM"))
			bCAM = Convert.ToBoolean(dr("bCAM"))
			bUte = Convert.ToBoolean(dr("bUte"))
			' DestUso is already set at this point, so the user limits go into its row. With
			' DestUso 0 the IndiceRif setter drops them.
			IndiceRif(DestUso, 2) = dr("indiceUte")
			IndiceRif(DestUso, 3) = dr("DnTwUte")
		Else
			' Without the flag columns exactly one check is turned on: CAM when Prog.BClass is 1,
			' otherwise DPCM. bUte keeps its current value.
			If Prog.BClass = 1 Then
				bCAM = True
			Else
				bDPCM = True
			End If
		End If
		dr.Close()
	End Sub

	Public Overrides Sub Salva(cnn As OleDb.OleDbConnection, ID As Integer)
		' Both inserts share one transaction. If either throws, the Using block disposes it
		' without a commit, so neither row is kept.
		Dim trn As OleDb.OleDbTransaction = cnn.BeginTransaction
		Using trn
		Dim cmd As New OleDb.OleDbCommand
		cmd.Connection = cnn
		cmd.Transaction = trn
		cmd.CommandText = "INSERT INTO rap (ID, tipo, destUso, bDPCM, bCAM, bUte, Mui, indiceUte, DnTwUte) VALUES (@ID, @tipo, @destUso, @bDPCM, @bCAM, @bUte, @Mui, @indiceUte, @DnTwUte)"
		' OleDb binds parameters by position, so these calls must be in the same order as the
		' VALUES list.
		With cmd.Parameters
			.AddWithValue("@ID", ID)
			.AddWithValue("@tipo", Tipo)
			.AddWithValue("@destUso", DestUso)
			.AddWithValue("@bDPCM", bDPCM)
			.AddWithValue("@bCAM", bCAM)
			.AddWithValue("@bUte", bUte)
			.AddWithValue("@Mui", Mui)
			' Only the user limits of the current DestUso are stored. With DestUso 0 both read as
			' 0.
			.AddWithValue("@indiceUte", IndiceRif(DestUso, 2))
			.AddWithValue("@DnTwUte", IndiceRif(DestUso, 3))
		End With
		cmd.ExecuteNonQuery()
		cmd.CommandText = "INSERT INTO impianti (ID, tipo, descr, LA, Li) VALUES (@ID, @tipo, @descr, @LA, @Li)"
		With cmd.Parameters
			' The parameters are cleared so that the second insert binds only its own five values,
			' in order.
			.Clear()
			.AddWithValue("@ID", ID)
			.AddWithValue("@tipo", Tipo)
			.AddWithValue("@descr", Descr)
			.AddWithValue("@LA", LA)
			.AddWithValue("@Li", Li)
		End With
		cmd.ExecuteNonQuery()
		trn.Commit()
		End Using
	End Sub

	Public Overrides Sub ScriviCalc(sec As MigraDoc.DocumentObjectModel.Section)
		sec.AddParagraph(Descr, "Heading3")
		sec.AddParagraph()
		sec.AddParagraph().AddFormattedText("Livello rumore impianto", MigraDoc.DocumentObjectModel.TextFormat.Bold)
		sec.Add(ZenvozoRtfRep.Table2.Clone)
		Dim tbl As MigraDoc.DocumentObjectModel.Tables.Table = sec.LastTable
		Dim row As MigraDoc.DocumentObjectModel.Tables.Row
		row = tbl.AddRow
		' Type 4 labels the two levels A,eq and i,c, and any other type uses A,S,max and i,d. The
		' checks below use the same pairs.
		ZenvozoRtfRep.T(ZenvozoRtfRep.FT(row.Cells(0).AddParagraph("L"), If(Tipo = 4, "A,eq", "A,S,max"), "ped"), " [dBA]")
		row.Cells(1).AddParagraph(LA.ToString("0.0"))
		row = tbl.AddRow
		ZenvozoRtfRep.T(ZenvozoRtfRep.FT(row.Cells(0).AddParagraph("L"), If(Tipo = 4, "i,c", "i,d"), "ped"), " [dBA]")
		row.Cells(1).AddParagraph(Li.ToString("0.0"))
		If Prog.BClass = 1 Then
			row = tbl.AddRow
			row.Cells(0).AddParagraph("Numero di impianti uguali")
			row.Cells(1).AddParagraph(Mui.ToString)
		End If
		sec.AddParagraph()
		sec.AddParagraph().AddFormattedText("Valori di riferimento", "Heading4")
		tbl = sec.AddTable
		tbl.Borders.Width = 1
		tbl.Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Center
		tbl.AddColumn("8.5cm").Shading.Color = ZenvozoRtfRep.lightGray
		tbl.AddColumn("8.5cm").Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
		row = tbl.AddRow
		row.Cells(0).AddParagraph("Destinazione d'uso")
		row.Cells(1).AddParagraph(SdestUsoDescr(DestUso))
		If bDPCM Then
			row = tbl.AddRow
			ZenvozoRtfRep.T(ZenvozoRtfRep.FT(row.Cells(0).AddParagraph("L"), If(Tipo = 4, "A,eq", "A,S,max"), "ped"), " massimo DPCM 5/12/97 [dBA]")
			row.Cells(1).AddParagraph(Me.IndiceRif(DestUso, 0).ToString("0.0"))
			row = tbl.AddRow
			row.Cells(0).AddParagraph("Verifica limite DPCM 5/12/97")
			' Convert.ToInt32 gives 1 when the level is within the limit and 0 otherwise. For
			' example, DestUso 1, Tipo 5 and LA 33.2 against 35 gives 1. With DestUso 0 the limit
			' reads as 0, so any positive level gives 0.
			ZenvozoRtfRep.V(row.Cells(1).AddParagraph(), Convert.ToInt32(LA <= Me.IndiceRif(DestUso, 0)))
		End If
		If bCAM Then
			row = tbl.AddRow
			ZenvozoRtfRep.T(ZenvozoRtfRep.FT(row.Cells(0).AddParagraph("L"), If(Tipo = 4, "i,c", "i,d"), "ped"), " massimo CAM 2026 [dBA]")
			row.Cells(1).AddParagraph(Me.IndiceRif(DestUso, 1).ToString("0.0"))
			row = tbl.AddRow
			row.Cells(0).AddParagraph("Verifica limite CAM 2026")
			' Uses Indice, which is Li, against column 1. For example, Tipo 4 and Li 29 against 28
			' gives 0.
			ZenvozoRtfRep.V(row.Cells(1).AddParagraph(), Convert.ToInt32(Indice <= Me.IndiceRif(DestUso, 1)))
		End If
		' Both levels are checked against columns 2 and 3, which stay 0 unless Apri read them or
		' something else set them.
		If bUte Then
			row = tbl.AddRow
			ZenvozoRtfRep.T(ZenvozoRtfRep.FT(row.Cells(0).AddParagraph("L"), If(Tipo = 4, "A,eq", "A,S,max"), "ped"), " massimo utente [dBA]")
			row.Cells(1).AddParagraph(Me.IndiceRif(DestUso, 2).ToString("0.0"))
			row = tbl.AddRow
			ZenvozoRtfRep.T(ZenvozoRtfRep.FT(row.Cells(0).AddParagraph("Verifica limite L"), If(Tipo = 4, "A,eq", "A,S,max"), "ped"), " utente [dBA]")
			ZenvozoRtfRep.V(row.Cells(1).AddParagraph(), Convert.ToInt32(LA <= Me.IndiceRif(DestUso, 2)))
			row = tbl.AddRow
			ZenvozoRtfRep.T(ZenvozoRtfRep.FT(row.Cells(0).AddParagraph("L"), If(Tipo = 4, "i,c", "i,d"), "ped"), " massimo utente [dBA]")
			row.Cells(1).AddParagraph(Me.IndiceRif(DestUso, 3).ToString("0.0"))
			row = tbl.AddRow
			ZenvozoRtfRep.T(ZenvozoRtfRep.FT(row.Cells(0).AddParagraph("Verifica limite L"), If(Tipo = 4, "i,c", "i,d"), "ped"), " utente [dBA]")
			ZenvozoRtfRep.V(row.Cells(1).AddParagraph(), Convert.ToInt32(Indice <= Me.IndiceRif(DestUso, 3)))
		End If
		sec.AddParagraph()
		' Each call ends with a page break, so the next item written to the section starts on a
		' new page.
		sec.AddPageBreak()
	End Sub

End Class
