' Drives two grids of the form. In GrdElem the user puts clones of the selected element elem into
' the slots of calp.par and calp.strAdd. In GrdLati the user assigns a joint type to entries of
' calp.giunto. Grid rows are never slot numbers: RigaToInd converts them, and the tens digit of
' calp.Tipo (0 or 1) picks one of two row layouts that every method here tests. Each GrdElem
' action follows the same order: it checks elem against the row, writes into calp, and then calls
' AggElem to redraw the row from calp. StileTasti marks button cells through their Tag so that the
' click handler can ask for confirmation. On the joint side, a ListView selection sets
' giunto.Tipo, a click in GrdLati column 1 copies it into calp.giunto, and AggiornaGiunti
' recalculates and shows M and Kij.
Imports Color = System.Drawing.Color
Imports it.zenvozo
Imports it.zenvozo.Base
Imports System.Data.SQLite
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.Rendering

Partial Public Class FrmCalpestio
    Inherits MyForm

#Region "Pareti"
    'Click su cella
    Private Sub GrdElem_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) _
        Handles GrdElem.CellClick

        ' Header and out-of-grid clicks are ignored, so RigaToInd never receives -1.
        If e.RowIndex < 0 Then Exit Sub

        'Prende l'indice dell'elemento
        Dim i As Integer = Me.RigaToInd(e.RowIndex)

        'Se è stata cliccata una cella nella prima colonna, visualizza parametri...
        If e.ColumnIndex < 0 Then
            'Sposta elemento e visualizza i parametri
            If i < 9 Then elem = calp.par(i)
            Me.StileTasti()
            Me.RiempiCampiElem()
            ' Exits before AggElem because calp has not changed.
            Exit Sub
        End If

        Select Case Me.GrdElem.Columns(e.ColumnIndex).Name
            'Aggiunta elemento parallelo
            Case "colAggPar"
                ' Slot 9 only takes additional layers and DeltaRw, never a parallel element.
                If i = 9 Then Exit Sub
                ' Or evaluates both sides, and either a zero Rw or a zero surface mass rejects the
                ' element.
                If elem.Acu.Rw = 0 Or elem.MassaSup = 0 Then
                    MessageBox.Show("Selezionare un elemento con Rw > 0", "!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    'Esce senza fare nulla
                    Exit Sub
                End If

                'Controllo su Rw + DeltaLw
                If (e.RowIndex = 0 AndAlso elem.Acu.Lnw = 0) Then
                    MessageBox.Show("Selezionare un elemento con Ln,eq,0,w > 0", "!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    'Esce senza fare nulla
                    Exit Sub
                End If

                ' A Tag of FlatStyle.Flat (or none yet) was set by StileTasti and means the selected
                ' element's category does not fit this row. The user must then confirm the
                ' insertion. Mono's button cells keep no FlatStyle, so the Tag holds it.
                If GrdElem.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag = FlatStyle.Flat AndAlso
                    MessageBox.Show("L'elemento selezionato non sembra adeguato, inserirlo comunque?", "Inserisci", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then Exit Sub

                ' Stores a clone, so elem stays separate from the stored entry. When bRwInt is
                ' set, only the stored copy gets RwInt as its Rw.
                calp.par(i) = elem.Clone()
                If calp.par(i).Acu.bRwInt Then calp.par(i).Acu.Rw = calp.par(i).Acu.RwInt
                ' A positive area from txtArea goes to the element on grid row 0 when slot 0 is
                ' filled. For example, in layout 1 a click on row 1 (slot 0) with area 12 writes
                ' 12 into par(2); in layout 0 it writes into par(0).
                Dim area As Double = ZenvozoUtil.Val(txtArea.Text)
                If i = 0 AndAlso area > 0 Then
                    If calp.Tipo \ 10 = 1 Then
                        calp.par(2).Area = area
                    Else
                        calp.par(0).Area = area
                    End If
                End If

            'Aggiunta strato addizionale
            Case "colAggAdd"
                ' In layout 0, rows 2–5 (slots 1–4) take no additional layer. StileTasti never
                ' marks these rows as suitable in colAggAdd either.
                If calp.Tipo \ 10 = 0 And i > 0 And i < 5 Then Exit Sub
                ' The cell text, toggled between "Inserisci" and "Elimina", decides whether the
                ' click removes or inserts the layer.
                If GrdElem.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing AndAlso GrdElem.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.Contains("Elimina") Then
                    If MessageBox.Show(String.Format("Eliminare lo strato addizionale '{0}'?", calp.strAdd(i).Descr), "Elimina", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
                    ' A removed layer becomes an empty ClsPareteAcu rather than Nothing, so
                    ' AggElem can still read its Descr and Acu.
                    calp.strAdd(i) = New ClsPareteAcu
                    GrdElem.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = GrdElem.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.Replace("Elimina", "Inserisci")
                    ' Restyling returns this row's colAggAdd Tag to Flat now that its text no
                    ' longer says "Elimina".
                    Me.StileTasti()
                Else
                    If elem.MassaSup = 0 Then
                        MessageBox.Show("Selezionare un elemento con massa superficiale > 0", "!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        'Esce senza fare nulla
                        Exit Sub
                    End If

                    ' This is the same suitability prompt as for parallel elements, with the
                    ' column found by name.
                    If GrdElem.Rows(e.RowIndex).Cells(GrdElem.Columns("colAggAdd").Index).Tag = FlatStyle.Flat AndAlso
                        MessageBox.Show("L'elemento selezionato non sembra adeguato, inserirlo comunque?", "Inserisci", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then Exit Sub

                    calp.strAdd(i) = elem.Clone()
                    GrdElem.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = GrdElem.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.Replace("Inserisci", "Elimina")
                    ' A Standard Tag marks the row as holding a layer, which is the same rule
                    ' StileTasti applies from the cell text.
                    GrdElem.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag = FlatStyle.Standard

                    'Doppio Layer
                    If e.RowIndex > 0 AndAlso (elem.cat.EndsWith("A") Or elem.cat.EndsWith("Z")) Then
                        ' For a category ending in A or Z on any row but 0, the click is replayed
                        ' as column 11 of the same row, so that column's case also runs with the
                        ' same elem. AggElem then runs for the row in both calls.
                        GrdElem_CellClick(sender, New DataGridViewCellEventArgs(11, e.RowIndex))
                    End If

                End If

            'Definizione DeltaLw
            Case "colCalcAdd"
                ' Excludes the same layout 0 slots 1–4 as colAggAdd.
                If calp.Tipo \ 10 = 0 And i > 0 And i < 5 Then Exit Sub

                ' Only slot 0 in layout 0 and slot 2 in layout 1 open FrmDeltaLw. Every other
                ' slot, including 9, opens FrmDeltaRw.
                If (calp.Tipo \ 10 = 0 And i = 0) Or (calp.Tipo \ 10 = 1 And i = 2) Then
                    'DeltaLw
                    With FrmDeltaLw
                        ' The dialog edits a clone, so calp changes only when the user confirms
                        ' with OK.
                        .strAdd = calp.strAdd(i).Clone
                        If .ShowDialog = DialogResult.OK Then
                            calp.strAdd(i) = .strAdd
                        End If
                    End With

                Else
                    'DeltaRw
                    With FrmDeltaRw
                        ' Slot 9 borrows par(0) as its base element and writes the dialog result
                        ' back into par(0).
                        .par = If(i = 9, calp.par(0), calp.par(i)).Clone()
                        .strAdd = calp.strAdd(i).Clone
                        If .ShowDialog = DialogResult.OK Then
                            If i = 9 Then
                                calp.par(0) = .par
                            Else
                                calp.par(i) = .par
                            End If
                            calp.strAdd(i) = .strAdd
                        End If
                    End With
                End If

            ' Any other column selects the row's element like a header click, but here AggElem
            ' still runs afterwards.
            Case Else

                If i < 9 Then
                    elem = calp.par(i)
                    Me.StileTasti()
                    Me.RiempiCampiElem()
                End If

        End Select

        ' Every case that did not exit early ends by redrawing the row from calp.
        AggElem(e.RowIndex)

    End Sub

    'Cella selezionata
    Private Sub GrdElem_RowEnter(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) _
        Handles GrdElem.RowEnter

        If e.RowIndex < 0 Then Exit Sub

        ' In layout 0, rows 0 and 1 share image 0 and row n ≥ 2 shows image n−1 (row 5 shows image
        ' 4). In layout 1 the row number is the image index.
        If calp.Tipo \ 10 = 0 Then
            If e.RowIndex = 0 Then
                picDivInt.Image = FrmImageList.imlParetiG.Images(0)
            Else
                picDivInt.Image = FrmImageList.imlParetiG.Images(e.RowIndex - 1)
            End If
        Else
            picDivInt.Image = FrmImageList.imlParetiD1.Images(e.RowIndex)
        End If

    End Sub

    'Fine modifica cella
    Private Sub GrdElem_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) _
        Handles GrdElem.CellEndEdit

        If e.RowIndex < 0 Then Exit Sub

        ' Only columns 2–9 are handled. Columns 2 and 7 hold descriptions; the others are numeric
        ' and go through ZenvozoForm.ValCella first.
        If (e.ColumnIndex > 1 And e.ColumnIndex < 10) Then
            If e.ColumnIndex > 2 And e.ColumnIndex <> 7 Then
                With GrdElem.Rows(e.RowIndex).Cells(e.ColumnIndex)
                    ZenvozoForm.ValCella(.Value, 0, -1, 0)
                End With
            Else
                ' An empty description cell is set to String.Empty so that the ToString calls
                ' below do not fail on Nothing.
                If GrdElem.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then GrdElem.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = String.Empty
            End If

            Dim i As Integer = Me.RigaToInd(e.RowIndex)

            If e.ColumnIndex = 2 OrElse e.ColumnIndex = 7 Then
                If e.ColumnIndex = 2 Then
                    calp.par(i).Descr = GrdElem.Rows(e.RowIndex).Cells(2).Value.ToString()
                Else
                    calp.strAdd(i).Descr = GrdElem.Rows(e.RowIndex).Cells(7).Value.ToString()
                End If
            Else
                ' Numeric cell text is parsed with ZenvozoUtil.Val before it is written into calp.
                Dim c As Double = ZenvozoUtil.Val(GrdElem.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString())
                Select Case e.ColumnIndex
                    Case 3
                        calp.par(i).MassaSup = c
                    Case 5
                        calp.par(i).Acu.Lnw = c
                    Case 6
                        calp.par(i).Acu.Rw = c
                    Case 8
                        calp.strAdd(i).Acu.DeltaLw = c
                    Case 9
                        calp.strAdd(i).Acu.DeltaRw = c
                        ' A DeltaRw typed by hand sets TipoDeltaR to 0. AggElem recomputes DeltaRw
                        ' through CalcDeltaRw only when TipoDeltaR > 0, so the typed value
                        ' survives.
                        calp.strAdd(i).Acu.TipoDeltaR = 0
                        ' A nonzero DeltaRw without a description keeps the value, warns, and
                        ' selects the description cell in column 7.
                        If calp.strAdd(i).Acu.DeltaRw <> 0 AndAlso String.IsNullOrEmpty(calp.strAdd(i).Descr) Then
                            MessageBox.Show("Inserire la descrizione dello strato addizionale", "!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            GrdElem.ClearSelection()
                            GrdElem.Rows(e.RowIndex).Cells(7).Selected = True
                        End If
                End Select
            End If

            'Tipo 
            If calp.Tipo \ 10 = 0 Then
                ' After any edit in columns 2–9, the layer category is reset from the layout and
                ' slot alone, e.g. layout 1 slot 6 → "AMU". The codes fall in the AM, AS and AP
                ' groups that StileTasti tests.
                If i = 0 Then       'Muratura 0 
                    calp.strAdd(i).cat = "AMU"
                ElseIf i = 9 Then   'Soffitto 9
                    calp.strAdd(i).cat = "ASU"
                Else                'Intonaco 
                    calp.strAdd(i).cat = "APU"
                End If
            ElseIf i = 2 Or i = 6 Then
                calp.strAdd(i).cat = "AMU"
            Else
                calp.strAdd(i).cat = "APU"
            End If

            ' Redraws the row so that parsed values and recomputed DeltaRw replace the typed text.
            AggElem(e.RowIndex)

        End If

    End Sub
    'Gestione stile tasti
    Private Sub StileTasti()

        ' A Flat Tag means unsuitable, and GrdElem_CellClick asks for confirmation before
        ' inserting. A Standard Tag means suitable, or that a layer is already present. The loop
        ' resets every row, then the Select marks the rows that fit elem.cat.
        With GrdElem

            'Rimette tutti i tasti normali
            For riga As Integer = 0 To .Rows.Count - 1
                'Aggiunta elemento
                .Rows(riga).Cells(.Columns("colAggPar").Index).Tag = FlatStyle.Flat
                'Aggiunta strato addizionale
                If .Rows(riga).Cells(.Columns("colAggAdd").Index).Value IsNot Nothing AndAlso .Rows(riga).Cells(.Columns("colAggAdd").Index).Value.ToString.Contains("Elimina") Then
                    .Rows(riga).Cells(.Columns("colAggAdd").Index).Tag = FlatStyle.Standard
                Else
                    .Rows(riga).Cells(.Columns("colAggAdd").Index).Tag = FlatStyle.Flat
                End If
            Next

            ' With no category, every cell stays Flat except colAggAdd cells that already hold a
            ' layer.
            If Not String.IsNullOrEmpty(elem.cat) Then

                ' Rows are addressed by fixed numbers, so layout 0 needs at least 10 rows and
                ' layout 1 at least 3. For example, "APA" in layout 0 marks colAggAdd rows 6–9,
                ' which are slots 5–8.
                Select Case elem.cat
                    Case "TSL", "TSP", "TSU", "TSA", "TSZ"
                        If calp.Tipo \ 10 = 0 Then
                            .Rows(0).Cells(.Columns("colAggPar").Index).Tag = FlatStyle.Standard
                        Else
                            .Rows(0).Cells(.Columns("colAggPar").Index).Tag = FlatStyle.Standard
                            .Rows(2).Cells(.Columns("colAggPar").Index).Tag = FlatStyle.Standard
                        End If
                    Case "APE", "APU", "APA", "APZ" 'Intonaco
                        If calp.Tipo \ 10 = 0 Then
                            For pos As Integer = 6 To 9
                                .Rows(pos).Cells(.Columns("colAggAdd").Index).Tag = FlatStyle.Standard
                            Next
                        Else
                            .Rows(1).Cells(.Columns("colAggAdd").Index).Tag = FlatStyle.Standard
                        End If
                    Case "AME", "AMU", "AMA", "AMZ" 'Strato addizionale massivo
                        If calp.Tipo \ 10 = 0 Then
                            .Rows(0).Cells(.Columns("colAggAdd").Index).Tag = FlatStyle.Standard
                        Else
                            .Rows(0).Cells(.Columns("colAggAdd").Index).Tag = FlatStyle.Standard
                            .Rows(2).Cells(.Columns("colAggAdd").Index).Tag = FlatStyle.Standard
                        End If
                    Case "ASE", "ASU", "ASA", "ASZ" 'Strato addizionale sotto soffitto
                        If calp.Tipo \ 10 = 0 Then
                            .Rows(1).Cells(.Columns("colAggAdd").Index).Tag = FlatStyle.Standard
                        End If
                    ' Any unlisted category counts as a parallel element: rows 2–9 in layout 0 and
                    ' row 1 in layout 1.
                    Case Else
                        'Elemento parallelo
                        If calp.Tipo \ 10 = 0 Then
                            For pos As Integer = 2 To 9
                                .Rows(pos).Cells(.Columns("colAggPar").Index).Tag = FlatStyle.Standard
                            Next
                        Else
                            .Rows(1).Cells(.Columns("colAggPar").Index).Tag = FlatStyle.Standard
                        End If
                End Select
            End If

        End With

    End Sub

    'Indice da numero di riga
    Private Function RigaToInd(ByVal riga As Integer) As Integer

        ' In layout 1, rows above 2 fall through the Select and keep slot 0.
        Dim i As Integer = 0
        If calp.Tipo \ 10 = 1 Then
            Select Case riga
                Case 0          'Tramezzo
                    i = 2
                Case 1          'Listelli
                    i = 0
                Case 2          'Impianto
                    i = 6
            End Select
        Else
            Select Case riga
                Case 0          'Muratura/i
                    i = 0
                Case 1          'Soffitto
                    i = 9
                Case Else       'Trattamenti per parete
                    i = riga - 1
            End Select
        End If

        Return i

    End Function

    'Inserimento nella griglia
    Private Sub AggElem(ByVal riga As Integer)

        ' Writes only the cells that suit the slot and layout; cells not written keep their
        ' previous contents.
        Dim i As Integer = Me.RigaToInd(riga)

        With GrdElem

            ' Slot 9 has no element, so its row gets only the layer columns 7–9.
            If i < 9 Then
                .Rows(riga).Cells(2).Value = calp.par(i).Descr
                .Rows(riga).Cells(3).Value = calp.par(i).MassaSup
                .Rows(riga).Cells(4).Value = calp.par(i).Area
                If riga = 0 Then
                    .Rows(riga).Cells(5).Value = calp.par(i).Acu.Lnw
                End If
                ' The Rw column is filled for slots 0 and 5–8 in layout 0, and for every slot in
                ' layout 1. For example, layout 0 row 3 (slot 2) gets no Rw, while row 7 (slot 6)
                ' does.
                If (calp.Tipo \ 10 = 0 AndAlso (i = 0 OrElse i > 4)) OrElse calp.Tipo \ 10 = 1 Then
                    .Rows(riga).Cells(6).Value = calp.par(i).Acu.Rw
                End If
            End If
            .Rows(riga).Cells(7).Value = calp.strAdd(i).Descr

            'Disabilita delta lw per parete
            If (calp.Tipo \ 10 = 0 AndAlso (i = 0 OrElse i = 9)) OrElse
                (calp.Tipo \ 10 = 1 AndAlso i = 2) Then
                ' DeltaLw appears only for layout 0 slots 0 and 9 and for layout 1 slot 2.
                .Rows(riga).Cells(8).Value = calp.strAdd(i).Acu.DeltaLw
            End If
            ' DeltaRw appears for layout 0 slots 0 and 5–9 and for layout 1 rows 1–2 (slots 0 and
            ' 6).
            If (calp.Tipo \ 10 = 0 AndAlso (i = 0 OrElse i > 4)) OrElse (calp.Tipo \ 10 = 1 AndAlso riga > 0) Then 'Disabilita listelli
                ' A positive TipoDeltaR means a computed DeltaRw. It is recalculated on every
                ' redraw from the base element's mass and Rw, with par(0) serving as the base for
                ' slot 9.
                If calp.strAdd(i).Acu.TipoDeltaR > 0 Then
                    If i = 9 Then
                        calp.strAdd(i).Acu.CalcDeltaRw(calp.par(0).MassaSup, calp.par(0).Acu.Rw)
                    Else
                        calp.strAdd(i).Acu.CalcDeltaRw(calp.par(i).MassaSup, calp.par(i).Acu.Rw)
                    End If
                End If
                .Rows(riga).Cells(9).Value = calp.strAdd(i).Acu.DeltaRw
            End If

        End With

    End Sub
#End Region

#Region "Giunti"
    Private Sub CaricaGiunti()

        'Nome delle aziende
        CboGiuntiAz.Items.Clear()
        ' Reads the distinct azienda values of table giunti through ZenvozoIO.connUte.
        Dim oCmd As New SQLiteCommand("SELECT DISTINCT azienda FROM giunti", ZenvozoIO.connUte)
        Dim oDrd As SQLiteDataReader = Nothing
        ' Any exception while reading is ignored and the combo box keeps the names read so far.
        ' The reader is closed and the command disposed in either case.
        Try
            oDrd = oCmd.ExecuteReader
            While oDrd.Read()
                CboGiuntiAz.Items.Add(CType(oDrd("azienda"), Object).ToString)
            End While
        Catch
        Finally
            If oDrd IsNot Nothing Then oDrd.Close()
            oCmd.Dispose()
        End Try
        ' The radio button is enabled only when at least one name was loaded.
        Me.RbtGiuntiAziende.Enabled = (CboGiuntiAz.Items.Count > 0)

        'Descrizione giunto
        With GrdLati
            ' Layout 1 shows a single joint, calp.giunto(2), in row 0. Layout 0 shows joints 1–4
            ' in rows 0–3.
            If calp.Tipo \ 10 = 1 Then
                Dim giu As ClsGiunto = calp.giunto(2)
                .Rows(0).Cells(2).Value = giu.Descr
                .Rows(0).Cells(3).Value = giu.Lungh
                ' Joint types 5 through 12 unlock S1 and Carico (columns 4–5, yellow). Any other
                ' type shows "-" in columns 4–6 and locks columns 4–5.
                If giu.Tipo > 4 AndAlso giu.Tipo < 13 Then
                    .Rows(0).Cells(4).Value = giu.S1
                    .Rows(0).Cells(5).Value = giu.Carico
                    .Rows(0).Cells(6).Value = giu.DeltaL
                    For col As Integer = 4 To 5
                        .Rows(0).Cells(col).ReadOnly = False
                        .Rows(0).Cells(col).Style.BackColor = Color.LightYellow
                    Next
                Else
                    .Rows(0).Cells(4).Value = "-"
                    .Rows(0).Cells(5).Value = "-"
                    .Rows(0).Cells(6).Value = "-"
                    For col As Integer = 4 To 5
                        .Rows(0).Cells(col).ReadOnly = True
                        .Rows(0).Cells(col).Style.BackColor = Color.White
                    Next
                End If
                ' Each loaded joint also refreshes its M and Kij figures.
                AggiornaGiunti(2)
            Else
                For pos As Integer = 1 To 4
                    Dim giu As ClsGiunto = calp.giunto(pos)
                    .Rows(pos - 1).Cells(2).Value = giu.Descr
                    .Rows(pos - 1).Cells(3).Value = giu.Lungh
                    If giu.Tipo > 4 And giu.Tipo < 13 Then
                        .Rows(pos - 1).Cells(4).Value = giu.S1
                        .Rows(pos - 1).Cells(5).Value = giu.Carico
                        .Rows(pos - 1).Cells(6).Value = giu.DeltaL
                        For col As Integer = 4 To 5
                            .Rows(pos - 1).Cells(col).ReadOnly = False
                            .Rows(pos - 1).Cells(col).Style.BackColor = Color.LightYellow
                        Next
                    Else
                        .Rows(pos - 1).Cells(4).Value = "-"
                        .Rows(pos - 1).Cells(5).Value = "-"
                        .Rows(pos - 1).Cells(6).Value = "-"
                        For col As Integer = 4 To 5
                            .Rows(pos - 1).Cells(col).ReadOnly = True
                            .Rows(pos - 1).Cells(col).Style.BackColor = Color.White
                        Next
                    End If
                    AggiornaGiunti(pos)
                Next
            End If
        End With

        'Valori sperimentali
        If calp.BKijLab > 0 Then
            RbtGiuntiMis.Checked = True
            ' Checks the first radio button whose Tag, converted to Byte, equals BKijLab. Every
            ' Tag in GrpBKijLab must therefore convert to Byte.
            For Each rbt As RadioButton In GrpBKijLab.Controls.OfType(Of RadioButton).Where(Function(x) CByte(x.Tag) = calp.BKijLab)
                rbt.Checked = True
                Exit For
            Next
        Else
            RbtGiuntiMis.Checked = False
            ' PnlDnfij is hidden only in this branch.
            PnlDnfij.Visible = False
        End If

    End Sub

    'Aggiornamento giunti
    Private Sub AggiornaGiunti(ByVal Index As Integer)

        ' calp.CalcIndice runs before M and Kij are read.
        calp.CalcIndice()

        With GrdKij
            ' Layout 1 ignores Index and fills GrdKij rows 0 and 1 from joint 2, pairs (2,2) and
            ' (2,1). Layout 0 fills row Index−1 from pair (Index,3).
            If calp.Tipo \ 10 = 1 Then
                ' ToString("0.00") uses the current culture's decimal separator.
                .Rows(0).Cells(1).Value = calp.M(2, 2).ToString("0.00")
                .Rows(0).Cells(2).Value = calp.Kij(2, 2).ToString("0.00")
                .Rows(1).Cells(1).Value = calp.M(2, 1).ToString("0.00")
                .Rows(1).Cells(2).Value = calp.Kij(2, 1).ToString("0.00")
            Else
                .Rows(Index - 1).Cells(1).Value = calp.M(Index, 3).ToString("0.00")
                .Rows(Index - 1).Cells(2).Value = calp.Kij(Index, 3).ToString("0.00")
            End If
        End With

    End Sub

    'Seleziona giunto
    Private Sub LvwGiunti_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles LvwGiuntiCLT.SelectedIndexChanged, LvwGiuntiLegg.SelectedIndexChanged, _
                LvwGiuntiPes.SelectedIndexChanged, LvwGiuntiLater.SelectedIndexChanged

        ' One handler serves four ListViews, and each ListView's Tag holds an offset added to the
        ' item index: with Tag 5, the third item gives Tipo 7. A cleared selection is skipped, so
        ' giunto.Tipo keeps its last value.
        With DirectCast(sender, ListView)
            If .SelectedIndices.Count = 0 Then Exit Sub
            giunto.Tipo = .SelectedIndices(0) + CInt(.Tag)
        End With

    End Sub

    'Click su cella
    Private Sub GrdLati_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GrdLati.CellClick

        If e.RowIndex < 0 Then Exit Sub

        ' Only column 1 assigns the selected joint type to the row.
        If e.ColumnIndex = 1 Then

            'Controlla se è selezionato il giunto
            If giunto.Tipo = 0 Then

                ' Tipo 0 means no type has been chosen yet, so the joint is not assigned and focus
                ' moves to LvwGiuntiPes.
                MessageBox.Show("Selezionare il tipo di giunto", "!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                LvwGiuntiPes.Focus()
                Exit Sub

            Else

                With GrdLati
                    ' Uses the same 5–12 rule as CaricaGiunti, but the editable branch leaves
                    ' column 6 untouched.
                    If giunto.Tipo > 4 And giunto.Tipo < 13 Then
                        .Rows(e.RowIndex).Cells(4).ReadOnly = False
                        .Rows(e.RowIndex).Cells(5).ReadOnly = False
                        .Rows(e.RowIndex).Cells(4).Style.BackColor = Color.LightYellow
                        .Rows(e.RowIndex).Cells(5).Style.BackColor = Color.LightYellow
                    Else
                        .Rows(e.RowIndex).Cells(4).ReadOnly = True
                        .Rows(e.RowIndex).Cells(5).ReadOnly = True
                        .Rows(e.RowIndex).Cells(4).Value = "-"
                        .Rows(e.RowIndex).Cells(5).Value = "-"
                        .Rows(e.RowIndex).Cells(6).Value = "-"
                        .Rows(e.RowIndex).Cells(4).Style.BackColor = Color.White
                        .Rows(e.RowIndex).Cells(5).Style.BackColor = Color.White
                    End If
                    .Rows(e.RowIndex).Cells(2).Value = giunto.Descr
                    ' When calp.Tipo is exactly 1, or in layout 1, every row writes joint 2.
                    ' Otherwise row r writes joint r+1.
                    If calp.Tipo = 1 Or calp.Tipo \ 10 = 1 Then
                        ' A zero length only warns; the type is assigned anyway.
                        If calp.giunto(2).Lungh = 0 Then MessageBox.Show("Inserire la lunghezza del giunto", "!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        calp.giunto(2).Tipo = giunto.Tipo
                        AggiornaGiunti(2)
                    Else
                        If calp.giunto(e.RowIndex + 1).Lungh = 0 Then MessageBox.Show("Inserire la lunghezza del giunto", "!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        calp.giunto(e.RowIndex + 1).Tipo = giunto.Tipo
                        ' Type 100 also copies Descr and the three indexed values of giunto into
                        ' calp's joint; any other type copies only Tipo.
                        If giunto.Tipo = 100 Then
                            calp.giunto(e.RowIndex + 1).Descr = giunto.Descr
                            For pos As Integer = 1 To 3
                                calp.giunto(e.RowIndex + 1)(pos) = giunto(pos)
                            Next
                        End If
                        AggiornaGiunti(e.RowIndex + 1)
                    End If
                End With

            End If

        End If

    End Sub

    'Passaggio mouse su cella
    Private Sub GrdLati_CellMouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles GrdLati.CellMouseMove

        If e.RowIndex < 0 Then Exit Sub

        ' Hovering a row shows its picture, indexed directly by row in both layouts.
        If calp.Tipo \ 10 = 0 Then
            picDivInt.Image = FrmImageList.imlLatiParG.Images(e.RowIndex)
        Else
            picDivInt.Image = FrmImageList.imlLatiParD1.Images(e.RowIndex)
        End If

    End Sub

#End Region

End Class
