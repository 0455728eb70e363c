' Models a sampled group of homogeneous elements: raw readings get a type-dependent offset, are
' averaged, and are reduced to one representative value for the group. Setting Mh, Ch or Mui, or
' setting Bfiducia to zero, goes through VerifCh, which resizes the reading arrays and then runs
' CalcK, CalcSs and CalcX in that order. A non-zero Bfiducia goes straight to CalcK. A reading
' written through X reruns only CalcSs and CalcX. The same state is written to a grid row, a
' MigraDoc report and OleDb or SQLite tables, and Apri reloads it from SQLite.
Imports it.zenvozo.Base
Imports System.Runtime.InteropServices.Marshal
Imports OleDb
Imports System.Data.SQLite
Imports System.Windows.Forms
Imports System.Math

Public Class ClsCampione
    Inherits ClsCalcolo

    ''' <summary>
    ''' Zero means no sampling statistics: VerifCh then forces Ch to Mh and CalcK keeps K at 0.
    ''' </summary>
    Private mBfiducia As Byte
    ''' <summary>
    ''' Offset added to every raw reading to get its corrected value; only the Tipo setter assigns
    ''' it.
    ''' </summary>
    Private mCorr As Double
    Private mCh As Integer = 1
    Private mMh As Integer = 1
    ''' <summary>
    ''' Both arrays are 1-based with slot 0 unused; VerifCh sizes them to an upper bound of mCh.
    ''' </summary>
    Private mX(1) As Double
    Private mXc(1) As Double
    Private mXe As Double
    Private mSs As Double
    Private mK As Double
    Private mUs As Double
    Private mXh As Double
    ''' <summary>
    ''' Cleared by CalcSs when a tested slot holds a reading of zero or below; CalcSs leaves it
    ''' untouched when the group or the sample has one element.
    ''' </summary>
    Public bCompl As Boolean = True
    ''' <summary>
    ''' Persisted, loaded and copied, but no calculation in this class reads it.
    ''' </summary>
    Public bTipoAmb As Byte
    ''' <summary>
    ''' Builds the copy through the public setters, so every derived value is recomputed. Mh must
    ''' come before Ch because setting Mh can reset Ch. Both must come before the X loop so the
    ''' arrays are already sized. Tipo comes before X so each copied reading gets the right offset.
    ''' </summary>
    Protected Overrides Function CreaCopia() As ClsCalcolo
        Dim cmp As New ClsCampione(0)
        With cmp
            .Bfiducia = Bfiducia
            .Descr = Descr
            .Tipo = Tipo
            .Mh = Mh
            .Ch = Ch
            .Mui = Mui
            .bTipoAmb = bTipoAmb
            For i As Integer = 1 To .Ch
                .X(i) = mX(i)
            Next
        End With
        Return cmp
    End Function

    ''' <summary>
    ''' Returns the concrete type so callers need no cast from the base copy.
    ''' </summary>
    Public Shadows Function Clone() As ClsCampione
        Return CreaCopia()
    End Function

    Public Property Bfiducia As Byte
        Get
            Return mBfiducia
        End Get
        Set(value As Byte)
            mBfiducia = value
            ' With zero, Ch is raised to Mh and VerifCh then makes them equal. A non-zero value
            ' only refreshes K and the statistics, and Ch stays as it is.
            If mBfiducia = 0 Then
                If mCh < mMh Then mCh = mMh
                VerifCh()
            Else : CalcK()
            End If
        End Set
    End Property

    Public ReadOnly Property Xe As Double
        Get
            Return mXe
        End Get
    End Property
    Public ReadOnly Property Ss As Double
        Get
            Return mSs
        End Get
    End Property

    Public ReadOnly Property Us As Double
        Get
            Return mUs
        End Get
    End Property

    Private Sub CalcX()
        mUs = Round(mSs * mK, 1)
        ' A zero uncertainty (no confidence level, fewer than three tested, or no spread) switches
        ' to an energy average of the corrected readings. Slots whose raw reading is zero or below
        ' count as not measured.
        If mUs = 0 Then
            Dim n As Integer = 0
            Dim tot As Double
            ' These types average 10^(-x/10), which favours low values: readings 50 and 60 give
            ' -10·log10((1e-5+1e-6)/2) ≈ 52.6.
            If mTipo < 3 Or Tipo = 6 Or Tipo = 8 Then
                For i As Integer = 1 To mCh
                    If mX(i) > 0 Then
                        tot += Exp(-mXc(i) * Log(10) / 10)
                        n += 1
                    End If
                Next
                ' With no usable reading the result is set to 0, so the logarithm of zero is never
                ' taken.
                If n = 0 Then
                    mXh = 0
                Else
                    mXh = -10 * Log10(tot / n)
                End If
            Else
                ' The other types average 10^(x/10), which favours high values: 50 and 60 give
                ' 10·log10((1e5+1e6)/2) ≈ 57.4.
                For i As Integer = 1 To mCh
                    If mX(i) > 0 Then
                        tot += Exp(mXc(i) * Log(10) / 10)
                        n += 1
                    End If
                Next
                If n = 0 Then
                    mXh = 0
                Else
                    mXh = 10 * Log10(tot / n)
                End If
            End If
        Else
            ' Otherwise the mean is moved by Us: down for the types that use the low-weighted
            ' average, up for the rest. For example, Xe 52.0 with Ss 1.76 and K 2.92 gives Us 5.1,
            ' so Xh is 46.9 or 57.1.
            If mTipo < 3 Or Tipo = 6 Or Tipo = 8 Then
                mXh = mXe - mUs
            Else
                mXh = mXe + mUs
            End If

        End If
    End Sub

    Private Sub CalcK()
        ' K stays 0 without a confidence level or with fewer than three tested elements, which
        ' makes Us 0 in CalcX.
        If mBfiducia = 0 Or mCh < 3 Then
            mK = 0
        Else
            Dim prove As Integer = mCh
            ' Sample counts above 30 share the row for 30.
            If prove > 30 Then prove = 30
            Dim cmd As New OleDbCommand(String.Format("SELECT * FROM tStud WHERE prove={0}", prove), connAcu)
            Dim rd As OleDbDataReader = cmd.ExecuteReader
            If rd.IsClosed = False Then
                rd.Read()
                ' The confidence byte is used as the column ordinal within that row, so its value
                ' must match an existing column.
                mK = Round(CDbl(rd(CInt(mBfiducia))), 2)
                rd.Close()
            End If
        End If
        ' CalcSs runs even when K did not change, because callers rely on CalcK to refresh the
        ' whole chain.
        CalcSs()
    End Sub

    Public ReadOnly Property Corr As Double
        Get
            Return mCorr
        End Get
    End Property

    Default Public ReadOnly Property Xc(ByVal Index As Integer) As Double
        Get
            Return mXc(Index)
        End Get
    End Property

    ''' <summary>
    ''' Index 0 recorrects every slot, which Tipo and size changes need. A positive index recorrects
    ''' only that slot, but the mean and spread are always recomputed over all slots.
    ''' </summary>
    Private Sub CalcSs(Optional ByVal Index As Integer = 0)
        Dim tot As Double
        If Index = 0 Then
            For i As Integer = 1 To mCh
                mXc(i) = mX(i) + mCorr
            Next
        Else
            mXc(Index) = mX(Index) + mCorr
        End If
        Dim n As Integer = 0

        For i As Integer = 1 To mCh
            If mX(i) > 0 Then
                tot += mXc(i)
                n += 1
            End If
        Next
        ' With Ch of 0 the mean and spread keep their previous values, and CalcX still runs.
        If mCh > 0 Then
            If n = 0 Then
                mXe = 0
            Else
                mXe = Round(tot / n, 1)
            End If
            If mCh = 1 Or mMh = 1 Then
                mSs = 0
            Else
                tot = 0
                Me.bCompl = True
                For i As Integer = 1 To mCh
                    If mX(i) > 0 Then
                        tot += Math.Pow(mXe - mXc(i), 2)
                    Else
                        Me.bCompl = False
                    End If
                Next
                If n = 1 Then
                    mSs = 0
                Else
                    ' Spread with a finite-group factor. For example, Mh 10 with readings 50, 52
                    ' and 54 gives tot 8 and sqrt(8·7/(2·9)) ≈ 1.76. When every element is tested
                    ' (n equals Mh) the factor is zero and Ss is 0.
                    mSs = Round(Math.Sqrt(tot * (mMh - n) / ((n - 1) * (mMh - 1))), 2)
                End If
            End If
        End If
        CalcX()
    End Sub

    ''' <summary>
    ''' The index must lie within 1..Ch, since the arrays are sized to Ch. Writing a value refreshes
    ''' the mean, spread and Xh.
    ''' </summary>
    Property X(ByVal index As Integer) As Double
        Get
            Return mX(index)
        End Get
        Set(ByVal value As Double)
            mX(index) = value
            CalcSs(index)
        End Set
    End Property

    Public Property Mh As Integer
        Get
            Return mMh
        End Get
        Set(ByVal value As Integer)
            mMh = value
            VerifCh()
        End Set
    End Property
    Public Overrides Property Mui As Integer
        Get
            Return MyBase.Mui
        End Get
        Set(ByVal value As Integer)
            MyBase.Mui = value
            VerifCh()
        End Set
    End Property
    Public Property Ch As Integer
        Get
            Return mCh
        End Get
        Set(ByVal value As Integer)
            mCh = value
            VerifCh()
        End Set
    End Property

    ''' <summary>
    ''' Without a confidence level, or with three or fewer elements, every element is tested.
    ''' Otherwise Ch is at least 3 and at least a tenth of Mh, rounded up. Math.Round rounds halves
    ''' to even, so the extra increment is needed: Mh 45 gives 4.5 → 4 → 5, and Mh 52 gives 5.2 → 5
    ''' → 6.
    ''' </summary>
    Private Sub VerifCh()
        If mBfiducia = 0 Or mMh <= 3 Then
            mCh = mMh
        Else
            If mCh < 3 Then mCh = 3
            If mCh < mMh / 10 Then
                mCh = CInt(Round(mMh / 10))
                If mCh < mMh / 10 Then mCh += 1
            End If
        End If
        ' Assigning Mui re-enters VerifCh through its setter. The inner call finds Mui in range,
        ' so the recursion stops after one level.
        If Me.Mui > mMh Then Me.Mui = mMh
        ' Preserve keeps readings in the slots that survive a resize; new slots start at 0 and so
        ' count as not measured.
        ReDim Preserve mX(mCh), mXc(mCh)
        CalcK()
    End Sub

    Public Overrides Property Tipo As Byte
        Get
            Return mTipo
        End Get
        Set(ByVal value As Byte)
            mTipo = value
            ' A type code with no case keeps the previous offset.
            Select Case mTipo
                Case 1
                    mCorr = -0.9
                Case 0, 2, 6, 8
                    mCorr = -0.9
                Case 3, 7
                    mCorr = 1
                Case 4
                    mCorr = 1.1
                Case 5
                    mCorr = 2.4
            End Select
            ' Recorrects all slots so existing readings take the new offset.
            CalcSs()
        End Set
    End Property

    Public ReadOnly Property Xh As Double
        Get
            Return mXh
        End Get
    End Property

    Public Overrides Property Indice As Double
        Get
            Return mXh
        End Get
        Set(ByVal value As Double)
            mIndice = value
        End Set
    End Property

    ''' <summary>
    ''' Stores the confidence level without the setter chain, so both counts stay 1 and nothing is
    ''' computed until another setter runs.
    ''' </summary>
    Public Sub New(bf As Byte)
        mBfiducia = bf
    End Sub

    ''' <summary>
    ''' The Ch/Mh cell turns red while bCompl is false. The Xh cell is editable only when a single
    ''' element is tested.
    ''' </summary>
    Public Overrides Sub ScriviRiga(ByRef grd As DataGridView, index As Integer)
        With grd.Rows(index)
            .HeaderCell.Value = (index + 1).ToString
            .Cells(0).Value = Descr
            If bCompl Then
                .Cells(1).Style.ForeColor = Color.Black
            Else
                .Cells(1).Style.ForeColor = Color.Red
            End If
            .Cells(1).Value = Ch.ToString + "/" + Mh.ToString
            .Cells(2).Value = Mui
            .Cells(3).Value = Me.Xh
            .Cells(3).ReadOnly = Not (Ch = 1)
            grd.CurrentCell = .Cells(0)
        End With
    End Sub


    ''' <summary>
    ''' Wraps the body written by ScriviCamp between the styles and the footer that Prog defines.
    ''' </summary>
    Public Function CreaDoc() As MigraDoc.DocumentObjectModel.Document

        Dim doc As New MigraDoc.DocumentObjectModel.Document With {.UseCmykColor = True}
        Dim sec As MigraDoc.DocumentObjectModel.Section = doc.AddSection
        Prog.DefinisciStili(sec)
        ScriviCamp(sec)
        Prog.DefinisciFooter(sec)
        Return doc
    End Function

    Public Sub ScriviCamp(ByRef sec As MigraDoc.DocumentObjectModel.Section)
        ' The unit label gains an A only for types 4 and 5.
        Dim amb As String = String.Format("[dB{0}]",
        If(Me.Tipo = 4 OrElse Me.Tipo = 5, "A", ""))

        Dim tbl As MigraDoc.DocumentObjectModel.Tables.Table = sec.AddTable
        With tbl
            .Borders.Width = 1
            .Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Center
            .AddColumn("9cm").Shading.Color = it.zenvozo.base.ZenvozoRtfRep.lightGray
            .AddColumn("8cm").Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
            With .AddRow()
                .Cells(0).AddParagraph("Numero elementi tecnici omogenei")
                .Cells(1).AddParagraph(Me.Mh.ToString)
            End With
            With .AddRow()
                .Cells(0).AddParagraph("Numero elementi sottoposti a prova")
                .Cells(1).AddParagraph(Me.Ch.ToString)
            End With
            With .AddRow()
                .Cells(0).AddParagraph("Numero elementi appartenenti all'unità immobiliare")
                .Cells(1).AddParagraph(Me.Mui.ToString)
            End With
        End With
        sec.AddParagraph()
        sec.AddParagraph().AddFormattedText("Misure", MigraDoc.DocumentObjectModel.TextFormat.Bold)

        tbl = sec.AddTable
        With tbl
            .Borders.Width = 1
            .Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Center
            .Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
            .AddColumn("1.5cm").Shading.Color = it.zenvozo.base.ZenvozoRtfRep.lightGray
            .AddColumn("7.5cm")
            .AddColumn("8cm")
            With .AddRow()
                .Shading.Color = it.zenvozo.base.ZenvozoRtfRep.lightGray
                .Cells(1).AddParagraph(String.Format("Valore misurato {0}", amb))
                .Cells(2).AddParagraph(String.Format("Valore utile {0}", amb))
            End With
            ' Each row pairs a raw reading with its corrected value.
            For i As Integer = 1 To Me.Ch
                With .AddRow()
                    .Cells(0).AddParagraph(i.ToString)
                    .Cells(1).AddParagraph(Me.X(i).ToString)
                    .Cells(2).AddParagraph(Me.Xc(i).ToString)
                End With
            Next
        End With

        sec.AddParagraph()
        sec.AddParagraph().AddFormattedText("Risultati", "Heading4")

        tbl = sec.AddTable
        With tbl
            .Borders.Width = 1
            .Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Center

            .AddColumn("9cm").Shading.Color = it.zenvozo.base.ZenvozoRtfRep.lightGray
            .AddColumn("8cm").Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center

            With .AddRow()
                .Cells(0).AddParagraph(String.Format("Media aritmetica {0}", amb))
                .Cells(1).AddParagraph(Me.Xe.ToString("0.0"))
            End With

            ' These two rows depend on the confidence setting in Prog, not on this instance's
            ' Bfiducia.
            If Prog.Bfiducia > 0 Then
                With .AddRow()
                    .Cells(0).AddParagraph(String.Format("Scarto tipo di campionamento {0}", amb))
                    .Cells(1).AddParagraph(Me.Ss.ToString("0.0"))
                End With
                With .AddRow()
                    .Cells(0).AddParagraph(String.Format("Incertezza estesa di campionamento {0}", amb))
                    .Cells(1).AddParagraph(Me.Us.ToString("0.0"))
                End With
            End If
            With .AddRow()
                .Cells(0).AddParagraph(String.Format("Valore rappresentativo del gruppo {0}", amb))
                .Cells(1).AddParagraph(Me.Xh.ToString("0.0"))
            End With
        End With
    End Sub

    ''' <summary>
    ''' Mh is assigned before Ch because setting Mh may reset Ch, and each setter reruns the
    ''' calculation chain. Tipo is not assigned here, so the offsets come from the instance's
    ''' current type.
    ''' </summary>
    Public Overloads Sub Apri(ByVal cnn As SQLiteConnection, tipo As Integer, ID As Integer)
        Dim cmd As New SQLiteCommand(String.Format("SELECT * FROM calc WHERE ID={0} AND tipo={1}", ID, tipo), cnn)
        Dim rd As SQLiteDataReader = cmd.ExecuteReader
        If rd.HasRows Then
            rd.Read()
            Descr = rd("descr").ToString
            Mh = CInt(rd("Mh"))
            Ch = CInt(rd("Ch"))
            Mui = CInt(rd("mui"))
            Try
                bTipoAmb = Convert.ToByte(rd("bTipoAmb"))
            Catch ex As Exception
                ' When bTipoAmb cannot be read (an older row or table), it is derived from tipo,
                ' and some tipo codes are remapped. The remapped code is the one used below to
                ' read the measurements.
                bTipoAmb = CByte(If(tipo = 0 OrElse tipo = 2, 1, If(tipo Mod 10 = 3, 1, 2)))
                Select Case tipo
                    Case 8
                        tipo = 0
                    Case 6
                        tipo = 2
                    Case 7
                        tipo = 3
                    Case 17
                        tipo = 13
                End Select
            End Try
        End If
        rd.Close()

        cmd.CommandText = String.Format("SELECT * FROM mis WHERE ID={0} AND tipo={1} ORDER BY IDmis", ID, tipo)
        rd = cmd.ExecuteReader
        Dim iM As Integer
        ' Readings fill slots 1, 2, … in IDmis order, each through X so the statistics update as
        ' they arrive.
        While rd.Read
            iM += 1
            X(iM) = CDbl(rd("X"))
        End While
        rd.Close()

    End Sub

    ''' <summary>
    ''' Runs in one transaction: the header row first, then one mis row per reading, committed only
    ''' at the end. Leaving the Using block without Commit rolls everything back. OleDb binds
    ''' parameters by position, so the add order must follow the column list.
    ''' </summary>
    Public Overrides Sub Salva(ByVal cnn As OleDbConnection, ByVal ID As Integer)
        Using trn As OleDbTransaction = cnn.BeginTransaction
        Dim cmd As New OleDbCommand("", cnn, trn)
        cmd.CommandText = "INSERT INTO calc (tipo, ID, descr, Mh, Ch, mui, Xh, bTipoAmb) VALUES (@tipo, @ID, @descr, @Mh, @Ch, @mui, @Xh, @bTipoAmb)"
        With cmd.Parameters
            .AddWithValue("@tipo", Tipo)
            .AddWithValue("@ID", ID)
            .AddWithValue("@descr", Descr)
            .AddWithValue("@Mh", Mh)
            .AddWithValue("@Ch", Ch)
            .AddWithValue("@mui", Mui)
            .AddWithValue("@Xh", Xh)
            .AddWithValue("@bTipoAmb", bTipoAmb)
        End With
        cmd.ExecuteNonQuery()
        For i As Integer = 1 To Ch
            cmd.CommandText = "INSERT INTO mis (tipo, ID, IDmis, X) VALUES (@tipo, @ID, @IDmis, @X)"
            With cmd.Parameters
                ' The same command is reused for every reading, so the previous parameters are
                ' cleared before each row's are added.
                .Clear()
                .AddWithValue("@tipo", Tipo)
                .AddWithValue("@ID", ID)
                .AddWithValue("@IDmis", i)
                .AddWithValue("@X", X(i))
            End With
            cmd.ExecuteNonQuery()
        Next
        trn.Commit()
        End Using
    End Sub
    ''' <summary>
    ''' Inserts the header with its numbers formatted into the SQL and only descr as a parameter. Xh
    ''' and bTipoAmb follow as separate updates, so older tables get each missing column on the
    ''' first failure.
    ''' </summary>
    Public Overrides Sub Salva(ByVal cnn As SQLiteConnection, ByVal ID As Integer)
        Dim cmd As New SQLiteCommand("", cnn)
        cmd.CommandText = String.Format("INSERT INTO calc (tipo,ID,descr,Mh,Ch,mui) VALUES ({0},{1},@descr,{2},{3},{4})",
                                        Tipo, ID, Mh, Ch, Mui)
        cmd.Parameters.AddWithValue("@descr", Descr)
        cmd.ExecuteNonQuery()
        cmd.Parameters.Clear()

        Try
            cmd.CommandText = String.Format("UPDATE calc SET Xh={0} WHERE tipo={1} AND ID={2}",
                                            VirgPunto(Xh.ToString), Tipo, ID)
            cmd.ExecuteNonQuery()
        Catch
            ' The catch treats any failure as a missing Xh column: it adds the column, sets Xh to
            ' zero on every row, then retries.
            cmd.CommandText = "ALTER TABLE calc ADD Xh DOUBLE DEFAULT 0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE calc SET Xh=0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = String.Format("UPDATE calc SET Xh={0} WHERE tipo={1} AND ID={2}",
                                            VirgPunto(Xh.ToString), Tipo, ID)
            cmd.ExecuteNonQuery()
        End Try
        ' The room type is stored the same way: tables made before it get the column, and their
        ' older rows stay empty, so Apri derives the type for them as before.
        cmd.CommandText = "UPDATE calc SET bTipoAmb=@bTipoAmb WHERE tipo=@tipo AND ID=@ID"
        cmd.Parameters.AddWithValue("@bTipoAmb", bTipoAmb)
        cmd.Parameters.AddWithValue("@tipo", Tipo)
        cmd.Parameters.AddWithValue("@ID", ID)
        Try
            cmd.ExecuteNonQuery()
        Catch
            Call New SQLiteCommand("ALTER TABLE calc ADD bTipoAmb TINYINT", cnn).ExecuteNonQuery()
            cmd.ExecuteNonQuery()
        End Try
        cmd.Parameters.Clear()

        For i As Integer = 1 To Ch
            ' Each reading becomes its own row, with its text passed through VirgPunto before
            ' being embedded.
            cmd.CommandText = String.Format("INSERT INTO mis (tipo,ID,IDmis,X) VALUES ({0},{1},{2},{3})",
                                            Tipo, ID, i, VirgPunto(X(i).ToString))
            cmd.ExecuteNonQuery()
        Next
    End Sub
    ''' <summary>
    ''' bSalva is passed ByRef so the user's choice carries back to the caller. With 1 or -1 an
    ''' overwrite dialog is shown, and a negative result cancels. With 0 a yes/no box is shown, and
    ''' yes turns it into 1. Any other value overwrites without asking.
    ''' </summary>
    Public Overrides Sub Salva(ByVal cnn As SQLiteConnection, ByRef bSalva As ZenvozoIO.Salva)
        Dim rd As SQLiteDataReader
        If String.IsNullOrEmpty(Descr) Then
            MessageBox.Show("Inserire la descrizione", "Inserisci")
            Exit Sub
        End If
        Dim cmd As New SQLiteCommand(String.Format("SELECT * FROM calc WHERE descr=@descr AND tipo={0}",
                                                   Me.Tipo), cnn)
        cmd.Parameters.AddWithValue("@descr", Descr)
        Dim ID As Integer = 1
        Try
            rd = cmd.ExecuteReader
            If rd.HasRows Then
                If bSalva = 1 Or bSalva = -1 Then
                    Dim frm As New FrmSalvaProgToArch
                    frm.lblSalva.Text = String.Format("Elemento '{0}' già presente, sovrascrivere?", Descr)
                    frm.ShowDialog()
                    bSalva = frm.DR
                    frm = Nothing
                    If bSalva < 0 Then rd.Close() : Exit Sub
                ElseIf bSalva = 0 Then
                    If MessageBox.Show(String.Format("Elemento '{0}' già presente, sovrascrivere?", Descr),
                                       "Salva", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                        rd.Close()
                        Exit Sub
                    Else
                        bSalva = CType(1, ZenvozoIO.Salva)
                    End If
                End If
                ' The existing row's ID is reused: its rows are deleted, then rewritten under the
                ' same ID.
                rd.Read()
                ID = CInt(rd("ID"))
                rd.Close()
                Elimina(cnn, ID)
            Else
                rd.Close()
                cmd.Parameters.Clear()
                cmd.CommandText = "SELECT MAX(ID) FROM calc"
                Try
                    ' On an empty table MAX returns null, the conversion throws, and ID stays 1.
                    ID = CInt(cmd.ExecuteScalar) + 1
                Catch
                End Try
                If bSalva <= 0 Then bSalva = CType(1, ZenvozoIO.Salva)
            End If
        Catch ex As Exception
            ' A missing table is created and the save continues with ID 1. Other errors are
            ' swallowed and the save is still attempted.
            If ex.Message Like "*no such table*" Then CreaTabella(cnn)
            If bSalva <= 0 Then bSalva = CType(1, ZenvozoIO.Salva)
        End Try
        CalcIndice()
        Salva(cnn, ID)
    End Sub


    ''' <summary>
    ''' Deletes the header and reading rows for this ID under the current Tipo only. Salva calls it
    ''' before reinserting.
    ''' </summary>
    Public Overrides Sub Elimina(ByVal cnn As SQLiteConnection, ByVal ID As Integer)
        Dim cmd As New SQLiteCommand(String.Format("DELETE FROM calc WHERE ID={0} AND tipo={1}", ID, Tipo), cnn)
        cmd.ExecuteNonQuery()
        cmd.CommandText = String.Format("DELETE FROM mis WHERE ID={0} AND tipo={1}", ID, Tipo)
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Both tables are created with Xh and bTipoAmb already present, so the column-adding fallbacks
    ''' in Salva do not run on them.
    ''' </summary>
    Public Overrides Sub CreaTabella(ByVal cnn As SQLite.SQLiteConnection)
        Dim sql As String = "CREATE TABLE calc ("
        sql &= "tipo INTEGER DEFAULT 0,"
        sql &= "ID INTEGER DEFAULT 0,"
        sql &= "descr TEXT,"
        sql &= "Mh INTEGER DEFAULT 0,"
        sql &= "Ch INTEGER DEFAULT 0,"
        sql &= "mui INTEGER DEFAULT 0,"
        sql &= "Xh DOUBLE DEFAULT 0,"
        sql &= "bTipoAmb TINYINT);"
        Dim cmd As New SQLiteCommand(sql, cnn)
        cmd.ExecuteNonQuery()

        sql = "CREATE TABLE mis ("
        sql &= "tipo INTEGER DEFAULT 0,"
        sql &= "ID INTEGER DEFAULT 0,"
        sql &= "IDmis INTEGER DEFAULT 0,"
        sql &= "X DOUBLE DEFAULT 0);"
        cmd.CommandText = sql
        cmd.ExecuteNonQuery()
    End Sub


End Class
