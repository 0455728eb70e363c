' Models a composite wall as one main wall (ParPrinc) plus a list of extra elements (Elem), and
' keeps the overall Acu.Rw up to date by combining them by area in CalcRwM. Every change to the
' parts through AddElem, ElimElem, Item or ParPrinc triggers that recalculation, which also
' rewrites the main wall's Area to the part left over after subtracting the elements. It saves and
' loads the structure from SQLite or OleDb tables as rows with ID -1 for the header, 0 for the
' main wall and 1..n for the elements. ScriviPar renders the same data as a MigraDoc table with an
' optional picture column.
Imports it.zenvozo.base

Public Class ClsParComp
    Inherits ClsPareteAcu

    ''' <summary>
    ''' Holds the main wall; CalcRwM overwrites its Area with the total area minus the elements'
    ''' areas.
    ''' </summary>
    Private mParPrinc As ClsPareteAcu = New ClsPareteAcu
    Private mElem As New List(Of ClsPareteAcu)
    Public Sub New()
        ' The category is fixed to "SCU", and the save and load queries filter on that value.
        cat = "SCU"
    End Sub

    ''' <summary>
    ''' Area is copied before ParPrinc is assigned, so the ParPrinc setter sees a nonzero Area and
    ''' does not recompute it from the parts. Each AddElem recalculates Rw, and the last line then
    ''' copies the source's Rw over the recomputed value.
    ''' </summary>
    Protected Overrides Function CreaCopia() As it.zenvozo.base.ClsInvolucro
        Dim V As New ClsParComp
        V.Descr = Me.Descr
        V.cat = "SCU"
        V.MassaSup = Me.ParPrinc.MassaSup
        V.mArea = Me.mArea
        V.ParPrinc = Me.ParPrinc.Clone()
        For Each el In Me.mElem
            V.AddElem(el.Clone())
        Next
        V.Acu.Rw = Me.Acu.Rw

        Return V
    End Function

    Public Function Clone() As ClsParComp
        Return CType(CreaCopia(), ClsParComp)
    End Function

    ''' <summary>
    ''' Each addition recalculates Rw at once, so adding n elements runs CalcRwM n times.
    ''' </summary>
    Public Sub AddElem(ByVal par As ClsPareteAcu)
        Me.mElem.Add(par)
        Me.CalcRwM()
    End Sub
    ''' <summary>
    ''' An index at or past Count is ignored silently, while a negative index reaches RemoveAt and
    ''' throws.
    ''' </summary>
    Public Sub ElimElem(ByVal Index As Integer)
        If Index < Me.mElem.Count Then
            Me.mElem.RemoveAt(Index)
            Me.CalcRwM()
        End If
    End Sub

    ''' <summary>
    ''' Mass is delegated to the main wall, so the composite has no mass of its own.
    ''' </summary>
    Public Overrides Property MassaSup() As Double
        Get
            Return Me.ParPrinc.MassaSup
        End Get
        Set(ByVal value As Double)
            Me.ParPrinc.MassaSup = value
        End Set
    End Property


    Default Public Property Item(ByVal Index As Integer) As ClsPareteAcu
        Get
            Dim a = mElem(Index)
            Return a
        End Get
        Set(ByVal value As ClsPareteAcu)
            Me.mElem(Index) = value
            Me.CalcRwM()
        End Set
    End Property
    Public Property ParPrinc() As ClsPareteAcu
        Get
            Dim a = mParPrinc
            Return a
        End Get
        Set(ByVal value As ClsPareteAcu)
            Me.mParPrinc = value
            ' Only when no total area is set yet is it taken as the main wall's area plus the sum
            ' of the element areas.
            If Me.Area = 0 Then
                Me.Area = Me.mParPrinc.Area + Me.mElem.Sum(Function(el) el.Area)
            End If
            Me.CalcRwM()
        End Set
    End Property
    Public Property Elem() As List(Of ClsPareteAcu)
        Get
            Dim a = mElem
            Return a
        End Get
        Set(ByVal value As List(Of ClsPareteAcu))
            Me.mElem = value
        End Set
    End Property
    ''' <summary>
    ''' Combines the parts by transmission: each part adds area·10^(-Rw/10), the sum is divided by
    ''' the total Area, and Rw = -10·log10 of that mean. Example: with Area 10, an element of 2 m²
    ''' with Rw 30 and a main wall with Rw 50, the main area becomes 8, so tau = (8·1e-5 +
    ''' 2·1e-3)/10 = 2.08e-4 and Rw ≈ 36.8.
    ''' </summary>
    Public Sub CalcRwM()

        ' A zero total area would divide by zero below, so Rw is left unchanged.
        If Me.Area = 0 Then
            Return
        End If
        Me.mParPrinc.Area = Me.Area
        For Each el In Me.mElem
            With mParPrinc
                .Area -= el.Area
            End With
        Next
        ' If the elements' areas add up to more than the total, the main wall contributes nothing
        ' instead of a negative share.
        If Me.mParPrinc.Area < 0 Then Me.mParPrinc.Area = 0
        Dim TauMedio = Me.mParPrinc.Area * Math.Exp(-Me.mParPrinc.Acu.Rw * 0.1 * Math.Log(10))

        For Each el In Me.mElem
            ' Elements whose category starts with "P" add a fixed 10·10^(-Lnw/10), based on Lnw
            ' and not on their area or Rw.
            If el.cat Like "P*" Then
                TauMedio += 10 * Math.Exp(-el.Acu.Lnw * 0.1 * Math.Log(10))
            Else
                TauMedio += el.Area * Math.Exp(-el.Acu.Rw * 0.1 * Math.Log(10))
            End If
        Next
        TauMedio = TauMedio / Me.Area

        ' A zero mean, for example when every area is zero, would make the logarithm infinite, so
        ' Rw is kept.
        If TauMedio <> 0 Then
            Me.Acu.Rw = -10 * Math.Log(TauMedio) / Math.Log(10)
            Me.MassaSup = Me.mParPrinc.MassaSup
        End If

    End Sub
    Public Overrides Sub ScriviPar(ByRef sec As MigraDoc.DocumentObjectModel.Section)
        Dim r As Integer
        Dim iw = Me.Grafico(Nothing)

        ' nc is 1 when Grafico returns an image and 0 otherwise. All later cell indices are
        ' shifted by nc, so column 0 is kept free for the picture.
        Dim nc As Byte = Convert.ToByte(iw IsNot Nothing)

        Dim t = sec.AddTable()
        t.Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Center
        t.AddColumn("6cm").Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Left
        t.AddColumn("6cm").Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Left
        t.AddColumn("5cm").Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center

        Dim r1 = t.AddRow()

        r1(0).AddParagraph().AddFormattedText(String.Format("Struttura: {0}", Me.Descr), MigraDoc.DocumentObjectModel.TextFormat.Bold)
        r1(0).MergeRight = 2

        If Not String.IsNullOrEmpty(descrDett) Then
            Dim r3 = t.AddRow
            r3(0).AddParagraph(descrDett)
            r3(0).MergeRight = 2
        End If

        ' With a picture, two blank rows are added, and r records the first one as the top of the
        ' merged picture cell.
        If nc = 1 Then
            t.AddRow()
            r = t.Rows.Count - 1
            t.AddRow()
        End If
        With t.AddRow()
            .Borders.Width = "1pt"
            .Cells(0 + nc).Shading.Color = ZenvozoRtfRep.lightGray
            ' Without a picture, cell 1 spans cells 1 and 2 (MergeRight 1). With a picture there
            ' is no merge, because the labels and values sit in columns 1 and 2.
            .Cells(1).MergeRight = 1 - nc
            .Cells(0 + nc).AddParagraph("Tipo di elemento")
            .Cells(1 + nc).AddParagraph(CatMapDescr(Me.cat)).Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
        End With

        With t.AddRow()
            .Borders.Width = "1pt"
            .Cells(0 + nc).Shading.Color = ZenvozoRtfRep.lightGray
            .Cells(1).MergeRight = 1 - nc
            .Cells(0 + nc).AddParagraph("Area totale [m²]")
            .Cells(1 + nc).AddParagraph(Me.Area.ToString("0.00")).Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
        End With
        With t.AddRow()
            .Borders.Width = "1pt"
            .Cells(0 + nc).Shading.Color = ZenvozoRtfRep.lightGray
            Dim par = .Cells(0 + nc).AddParagraph()
            par.AddText("R")
            par.AddFormattedText("w,m", "ped")
            par.AddText(" [dB]")
            .Cells(1).MergeRight = 1 - nc
            .Cells(1 + nc).AddParagraph(Me.Acu.Rw.ToString("0.0")).Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
        End With

        t.AddRow()
        t.AddRow().Cells(0 + nc).AddParagraph("Parete principale").Format.Font.Italic = True
        With t.AddRow()
            .Borders.Width = "1pt"
            .Cells(0 + nc).Shading.Color = ZenvozoRtfRep.lightGray
            .Cells(1).MergeRight = 1 - nc
            .Cells(0 + nc).AddParagraph("Descrizione")
            .Cells(1 + nc).AddParagraph(Me.ParPrinc.Descr).Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
        End With

        With t.AddRow()
            .Borders.Width = "1pt"
            .Cells(0 + nc).Shading.Color = ZenvozoRtfRep.lightGray
            .Cells(1).MergeRight = 1 - nc
            .Cells(0 + nc).AddParagraph("Massa superficiale [kg/m²]")
            .Cells(1 + nc).AddParagraph(Me.ParPrinc.MassaSup.ToString("0.0")).Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
        End With
        With t.AddRow()
            .Borders.Width = "1pt"
            .Cells(0 + nc).Shading.Color = ZenvozoRtfRep.lightGray
            .Cells(1).MergeRight = 1 - nc
            Dim par = .Cells(0 + nc).AddParagraph("R")
            par.AddFormattedText("w", "ped")
            par.AddText(" [dB]")
            .Cells(1 + nc).AddParagraph(Me.ParPrinc.Acu.Rw.ToString("0.0")).Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
        End With

        If Me.Elem.Any Then
            t.AddRow().Cells(0 + nc).AddParagraph("Altri elementi").Format.Font.Italic = True
            With t.AddRow
                ' The element list goes into a text frame holding its own four-column table, whose
                ' widths shrink from 16.9 cm to 10.9 cm when column 0 holds the picture.
                .Cells(0 + nc).MergeRight = 2 - nc
                With .Cells(0 + nc).AddTextFrame()
                    .WrapFormat.DistanceLeft = "0.03cm"
                    .Width = If(nc = 1, "10.9cm", "16.9cm")
                    Dim tel = .AddTable
                    tel.Rows.VerticalAlignment = MigraDoc.DocumentObjectModel.Tables.VerticalAlignment.Center
                    tel.Borders.Width = "1pt"
                    tel.AddColumn("1cm")
                    tel.Columns(0).Shading.Color = ZenvozoRtfRep.lightGray
                    tel.Columns(0).Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center

                    tel.AddColumn(If(nc = 1, "5cm", "11cm")).Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Left
                    tel.AddColumn("2.5cm").Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Right
                    tel.AddColumn("2.5cm").Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Right

                    Dim t1 = tel.AddRow
                    With t1
                        .Shading.Color = ZenvozoRtfRep.lightGray
                        .Format.Alignment = MigraDoc.DocumentObjectModel.ParagraphAlignment.Center
                    End With
                    t1.Cells(1).AddParagraph("Descrizione")
                    Dim per = t1.Cells(2).AddParagraph("R")
                    per.AddFormattedText("w", "ped")
                    per.AddText(String.Format("{0} [dB]", vbCrLf))
                    t1.Cells(3).AddParagraph(String.Format("A{0}[m²]", vbCrLf))
                    With Me
                        For i = 1 To .Elem.Count
                            Dim el = Me.Elem(i - 1)
                            Dim t2 = tel.AddRow
                            t2(0).AddParagraph(i.ToString)
                            t2(1).AddParagraph(el.Descr)
                            t2(2).AddParagraph(el.Acu.Rw.ToString("0.0"))
                            t2(3).AddParagraph(el.Area.ToString("0.00"))
                        Next

                    End With
                End With
            End With
        End If

        ' Keeps the title row on the same page as every row that follows it.
        t.Rows(0).KeepWith = t.Rows.Count - 1
        If nc = 1 Then
            ' Pads the table so the picture cell spans at least 8 rows from r. For example, if 5
            ' rows follow r, rows 5, 6 and 7 are added, and none are added if 8 or more are
            ' already there.
            For i = t.Rows.Count - r To 7
                t.AddRow()
            Next
            t.Columns(0).Borders.Width = 0
            t(r, 0).AddParagraph()
            ' Merges the picture cell from r down to the last row, so the image sits beside all
            ' the data rows.
            t(r, 0).MergeDown = t.Rows.Count - r - 1
            t(r, 0).Borders.Width = 0
            ZenvozoRtfRep.AddImageToParagraph(iw, t(r, 0).AddParagraph, 3, MigraDoc.DocumentObjectModel.ParagraphAlignment.Center)
        End If
        sec.AddParagraph()
    End Sub


    Public Overrides Sub Apri(ByVal cnn As SQLite.SQLiteConnection, ByVal tabella As String, ByVal tabellaMat As String, ByVal ID As Integer, ByVal IDpar As Integer, Optional ByVal ct As String = "")
        ' The element list is emptied before reading, so loading again does not duplicate
        ' elements.
        mElem.Clear()
        Dim cmd As New SQLite.SQLiteCommand("", cnn)
        cmd.CommandText = String.Format("SELECT * FROM pareti WHERE IDpar={0} ORDER BY ID", IDpar)
        Dim myReader As SQLite.SQLiteDataReader
        ' The fallback queries cover tables whose ordering column is IDpc or nr instead of ID.
        ' Only the fallbacks also filter on cat='SCU'.
        Try
            myReader = cmd.ExecuteReader()
        Catch
            Try
                cmd.CommandText = String.Format("SELECT * FROM pareti WHERE cat='SCU' AND IDpar={0} ORDER BY IDpc", IDpar)
                myReader = cmd.ExecuteReader()
            Catch
                cmd.CommandText = String.Format("SELECT * FROM pareti WHERE cat='SCU' AND IDpar={0} ORDER BY nr", IDpar)
                myReader = cmd.ExecuteReader()
            End Try
        End Try

        Try
        While myReader.Read()
            Dim id0 As Integer
            Try
                ' The row's role is read from whichever of ID, IDpc or nr exists, trying them in
                ' the same order as the queries.
                id0 = myReader("ID")
            Catch
                Try
                    id0 = CInt(myReader("IDpc"))
                Catch
                    id0 = CInt(myReader("nr"))
                End Try
            End Try

            ' -1 carries the header (description, detail, total area), 0 the main wall, and any
            ' other value one extra element, added in the order the query returns them.
            Select Case id0
                Case -1
                    Me.Descr = myReader("descr").ToString
                    descrDett = myReader("descrDett").ToString
                    Me.Area = myReader("area")
                Case 0
                    Me.ParPrinc.Apri(cnn, tabella, tabellaMat, id0, IDpar)
                Case Else
                    Dim par As New ClsPareteAcu()
                    par.Apri(cnn, tabella, tabellaMat, id0, IDpar)
                    Me.Elem.Add(par)
            End Select
        End While
        Finally
            myReader.Close()
        End Try
        ' Recomputes Rw after loading, which also resets the main wall's Area from the loaded
        ' total.
        Me.CalcRwM()

    End Sub
    ''' <summary>
    ''' Writes the header row with ID -1, then the Acu data, the main wall at ID 0 and the elements
    ''' at 1..n, which is the numbering Apri reads back.
    ''' </summary>
    Public Overrides Sub Salva(ByVal cnn As SQLite.SQLiteConnection, ByVal tabella As String, ByVal tabellaMat As String, ByVal ID As Integer, ByVal IDpar As Integer)

        Dim cmd As New SQLite.SQLiteCommand

        Dim sCmd As String = String.Format("INSERT INTO {0}" &
                                           " (ID, IDpar, cat, descr, descrDett, area) ", tabella) & "VALUES" &
                                           " (@ID, @IDpar, @cat, @descr, @descrDett, @area)"

        cmd.CommandText = sCmd
        cmd.Connection = cnn
        With cmd.Parameters
            .AddWithValue("@ID", -1)
            .AddWithValue("@IDpar", IDpar)
            .AddWithValue("@cat", Me.cat)
            .AddWithValue("@descr", Me.Descr)
            .AddWithValue("@descrDett", descrDett)
            .AddWithValue("@area", Me.Area)
        End With

        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' A missing table is created and the insert is retried. Any other failure is treated
            ' as a table with an older schema: IDpc or nr is renamed to ID, or an ID column is
            ' added, and then the insert is run again.
            If ex.Message Like "*no such table*" Then
                Me.CreaTabella(cnn, tabella)
            Else
                Dim cmdAlter As New SQLite.SQLiteCommand("", cnn)
                Try
                    cmdAlter.CommandText = String.Format("ALTER TABLE {0} RENAME IDpc TO ID", tabella)
                    cmdAlter.ExecuteNonQuery()
                Catch
                    Try
                        cmdAlter.CommandText = String.Format("ALTER TABLE {0} RENAME nr TO ID", tabella)
                        cmdAlter.ExecuteNonQuery()
                    Catch
                        cmdAlter.CommandText = String.Format("ALTER TABLE {0} ADD ID INTEGER DEFAULT 0", tabella)
                        cmdAlter.ExecuteNonQuery()
                    End Try
                End Try
            End If

            cmd.ExecuteNonQuery()

        End Try

        Me.Acu.Salva(cnn, tabella & "Acu", -1, IDpar)
        Me.ParPrinc.Salva(cnn, tabella, tabellaMat, 0, IDpar)
        For i = 0 To Me.Elem.Count - 1
            Me(i).Salva(cnn, tabella, tabellaMat, i + 1, IDpar)
        Next
    End Sub


    ''' <summary>
    ''' Saves the structure into the "pareti" archive under a header row matching its description
    ''' and category. An existing entry keeps its IDpar and is deleted before rewriting, while a new
    ''' one gets MAX(IDpar)+1.
    ''' </summary>
    Public Overrides Sub Salva(ByVal cnn As SQLite.SQLiteConnection, ByRef bSalva As it.zenvozo.base.ZenvozoIO.Salva)


        Dim cmd As New SQLite.SQLiteCommand("SELECT * FROM pareti WHERE descr=@descr AND cat=@cat AND ID=-1", cnn)
        cmd.Parameters.AddWithValue("@descr", If(Me.Descr, ""))
        cmd.Parameters.AddWithValue("@cat", Me.cat)

        Dim myReader As SQLite.SQLiteDataReader

        Dim nParSalva = 1
        Try

            Try
                myReader = cmd.ExecuteReader()
            Catch
                ' Replace changes only "ID=-1" to "IDpc=-1", since no other part of the query
                ' contains "ID". The last fallback drops the ID condition entirely.
                cmd.CommandText = cmd.CommandText.Replace("ID", "IDpc")
                Try
                    myReader = cmd.ExecuteReader()
                Catch
                    cmd.CommandText = "SELECT * FROM pareti WHERE descr=@descr AND cat=@cat"
                    myReader = cmd.ExecuteReader()
                End Try
            End Try
            If myReader.HasRows Then
                ' With Forza or Verifica, the dialog result replaces bSalva, and a negative result
                ' cancels the save. With 0, a Yes/No box is shown, and Yes turns bSalva into Forza
                ' for later calls. Any other value overwrites without asking.
                If bSalva = it.zenvozo.base.ZenvozoIO.Salva.Forza OrElse bSalva = it.zenvozo.base.ZenvozoIO.Salva.Verifica Then
                    Dim frm As New it.zenvozo.base.FrmSalvaProgToArch
                    frm.lblSalva.Text = String.Format("Elemento '{0}' già presente, sovrascrivere?", Me.Descr)
                    frm.ShowDialog()
                    bSalva = frm.DR
                    frm = Nothing
                    If bSalva < 0 Then
                        myReader.Close()
                        Return
                    End If
                ElseIf bSalva = 0 Then

                    If MessageBox.Show(String.Format("Elemento '{0}' già presente, sovrascrivere?", Me.Descr), "Salva", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                        myReader.Close()
                        Return
                    Else
                        bSalva = it.zenvozo.base.ZenvozoIO.Salva.Forza
                    End If


                End If
                myReader.Read()
                ' Reuses the existing IDpar, and Elimina removes its old rows so the insert below
                ' does not duplicate them.
                nParSalva = CInt(myReader("IDpar"))
                myReader.Close()
                Me.Elimina(cnn, nParSalva, "pareti", "IDpar")
            Else
                myReader.Close()
                cmd.Parameters.Clear()
                cmd.CommandText = "SELECT MAX(IDpar) FROM pareti"

                Try
                    ' If the scalar cannot be converted, for example on an empty table, the
                    ' exception is swallowed and nParSalva stays 1.
                    nParSalva = CInt(cmd.ExecuteScalar()) + 1
                Catch
                End Try
                If bSalva <= 0 Then
                    bSalva = it.zenvozo.base.ZenvozoIO.Salva.Forza
                End If


            End If
        Catch ex As Exception
            ' A missing table is created and the save continues with IDpar 1. Any other error is
            ' rethrown.
            If ex.Message Like "*no such table*" Then
                Me.CreaTabella(cnn, "pareti")
            Else
                Throw
            End If
            If bSalva <= 0 Then
                bSalva = it.zenvozo.base.ZenvozoIO.Salva.Forza
            End If


        End Try
        Me.CalcRwM()
        ' The rows are written through ZenvozoIO.connUte, not through the cnn used for the lookup
        ' above.
        Me.Salva(it.zenvozo.base.ZenvozoIO.connUte, "pareti", "paretiMat", -1, nParSalva)

    End Sub
    Public Overrides Sub Apri(ByVal cnn As OleDb.OleDbConnection, ByVal tabella As String, ByVal tabellaMat As String, ByVal ID As Integer, ByVal IDpar As Integer, Optional ByVal ct As String = "")
        ' Only the "pareti" table is handled; any other table name leaves the object unchanged.
        If tabella <> "pareti" Then Return

        Dim cmd As New OleDb.OleDbCommand("", cnn)
        cmd.CommandText = String.Format("SELECT * FROM {0} WHERE IDpar={1} ORDER BY ID", tabella, IDpar)
        Dim myReader As OleDb.OleDbDataReader = cmd.ExecuteReader()
        While myReader.Read()
            Dim id0 = CInt(myReader("ID"))
            Select Case id0
                Case -1
                    Me.Descr = myReader("descr").ToString
                    descrDett = myReader("descrDett").ToString
                    Me.Area = myReader("area")
                Case 0
                    Me.ParPrinc.Apri(cnn, tabella, tabellaMat, 0, IDpar)
                    ' Clearing at ID 0 relies on ORDER BY ID, which returns the main wall before
                    ' the positive IDs, so elements loaded after it are kept.
                    Me.mElem.Clear()
                Case Else
                    Dim par As New ClsPareteAcu()
                    par.Apri(cnn, tabella, tabellaMat, id0, IDpar)
                    Me.Elem.Add(par)
            End Select
        End While
        myReader.Close()
        Me.CalcRwM()
    End Sub
    Public Overrides Sub Salva(ByVal cnn As OleDb.OleDbConnection, ByVal tabella As String, ByVal tabellaMat As String, ByVal ID As Integer, ByVal IDpar As Integer)
        ' Other tables are saved by the base class as a plain wall.
        If tabella <> "pareti" Then
            MyBase.Salva(cnn, tabella, tabellaMat, ID, IDpar)
            Return
        End If

        Dim cmd As New OleDb.OleDbCommand
        Dim sCmd As String = String.Format("INSERT INTO {0}" &
                                           " (ID, IDpar, cat, descr, descrDett, area) ", tabella) & "VALUES" &
                                           " (@ID, @IDpar, @cat, @descr, @descrDett, @area)"
        cmd.CommandText = sCmd
        cmd.Connection = cnn
        With cmd.Parameters
            .AddWithValue("@ID", -1)
            .AddWithValue("@IDpar", IDpar)
            .AddWithValue("@cat", Me.cat)
            .AddWithValue("@descr", Me.Descr)
            ' A null or empty detail is stored as an empty string.
            .AddWithValue("@descrDett", If(String.IsNullOrEmpty(Me.descrDett), "", Me.descrDett))
            .AddWithValue("@area", Me.Area)
        End With
        cmd.ExecuteNonQuery()
        Me.Acu.Salva(cnn, tabella & "Acu", -1, IDpar)
        Me.ParPrinc.Salva(cnn, tabella, tabellaMat, 0, IDpar)
        For i = 0 To Me.Elem.Count - 1
            Me(i).Salva(cnn, tabella, tabellaMat, i + 1, IDpar)
        Next

    End Sub

End Class
