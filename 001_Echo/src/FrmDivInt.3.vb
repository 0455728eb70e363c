' Edits one internal partition calculation held in div through three grids. GrdElem holds
' partitions (div.par) and additional layers (div.strAdd), GrdLati and GrdKij hold junctions
' (div.giunto), and GrdDns lists lateral transmissions. The user first picks a current element,
' elem, from FrmElem, FrmPareteAcu or a row header. StileTasti then tags each insert button as
' suited or not to that element. Insert clicks store clones of elem into div, and AggElem writes
' the stored values back to the row. elem, div and giunto are form-level state shared by every
' handler, so StileTasti must run whenever elem changes, or the tags that drive the confirmation
' prompts go stale.
Imports it.zenvozo.base

Partial Public Class FrmDivInt
    Inherits MyForm

    ''' <summary>
    ''' Rebuilds GrdDns from div.trasmLat, writing each row through ScriviRiga, then recalculates
    ''' div so the total in LblDns matches the list just shown.
    ''' </summary>
    Private Sub CaricaTrasmLat()
        Dim i, nr As Integer

        GrdDns.Rows.Clear()

        ' Rows.Add with a count needs at least 1, so an empty list skips the call and leaves the
        ' grid with no rows.
        If div.trasmLat.Any Then
            GrdDns.Rows.Add(div.trasmLat.Count)
        End If
        For i = 0 To div.trasmLat.Count - 1
            ScriviRiga(i)
        Next
        ' Clearing the current cell leaves no row highlighted after the rebuild.
        GrdDns.CurrentCell = Nothing
        div.CalcIndice()
        LblDns.Text = div.Dns.ToString("0.0")
    End Sub
    Private Sub TxtDescr_Validated(ByVal sender As Object,
    ByVal e As EventArgs) Handles txtDescr.Validated
        Dim s As String
        ' The name is made unique only against the other calculations of the same report type,
        ' with div excluded so it can keep its own name unchanged.
        s = ZenvozoStringhe.GetUniqueName(modEcho.Prog.calcoli(TipoRap).Except({div}), txtDescr.Text)
        txtDescr.Text = s
        div.Descr = s
        ' The tree node is addressed by position ID under the node for this partition type, so it
        ' is renamed only when that many calculations exist.
        If modEcho.Prog.calcoli(TipoRap).Count > ID Then
            FrmMainEcho.TrvProg.Nodes.Item("ndCalc").Nodes(SelNodo(div.Tipo)).Nodes(ID).Text = div.Descr
        End If
    End Sub
    Private Sub TxtArea_Validated(ByVal sender As Object,
    ByVal e As EventArgs) Handles txtArea.Validated
        ' Val reads only a leading number with a period as decimal point, so "12,5" is stored as
        ' 12. The Validating handler has already rejected any text that reads as 0.
        div.par(0).Area = Val(txtArea.Text)
    End Sub
    Private Sub TxtArea_Validating(ByVal sender As Object,
    ByVal e As System.ComponentModel.CancelEventArgs) Handles txtArea.Validating
        ' Any text Val reads as 0, including non-numeric text, cancels validation and keeps focus
        ' in the box. A negative value is accepted.
        If Val(txtArea.Text) = 0 Then
            txtArea.BackColor = Color.Salmon
            e.Cancel = True
        Else
            txtArea.BackColor = Color.White
            e.Cancel = False
        End If
    End Sub
    ''' <summary>
    ''' Gives the same colour feedback while typing, but never blocks anything; blocking is left to
    ''' Validating.
    ''' </summary>
    Private Sub TxtArea_TextChanged(ByVal sender As Object, e As EventArgs) Handles txtArea.TextChanged
        If Val(txtArea.Text) = 0 Then
            txtArea.BackColor = Color.Salmon
        Else
            txtArea.BackColor = Color.White
        End If

    End Sub
    Private Sub BtnStrati_Click(ByVal sender As Object,
    ByVal e As EventArgs) Handles btnStrati.Click
        With FrmPareteAcu
            ' The dialog works on a clone, so elem changes only when the user confirms with OK.
            ' The type combo and the open button are turned off so only the layers of this element
            ' can be edited.
            .Parete = elem.Clone
            .cboTipo.Enabled = False
            .btnApri.Visible = False
            .grpAcu.Visible = True
            If .ShowDialog = DialogResult.OK Then
                elem = .Parete
                RiempiCampiElem()
            End If
        End With
    End Sub
    Private Sub BtnSel_Click(ByVal sender As Object,
    ByVal e As EventArgs) Handles btnSel.Click
        ' Every result except Cancel is accepted, so OK or any other button takes FrmElem.elem.
        If FrmElem.ShowDialog <> DialogResult.Cancel Then
            elem = FrmElem.elem
            StileTasti()
            ' StileTasti must run before the user clicks an insert button, so that its tags match
            ' the new element. The Rw panel is hidden for categories starting with "A", the
            ' additional-layer categories handled by colAggAdd.
            PnlRw.Visible = Not elem.cat.StartsWith("A")
            RiempiCampiElem()
        End If
    End Sub
    Private Sub RiempiCampiElem()
        lblCat.Text = CatMapDescr(elem.cat)
        txtTitolo.Text = elem.Descr
        txtDescrDett.Text = elem.descrDett
        ' When bRwInt is set, the element shows RwInt in place of Rw. The partition insert copies
        ' the same choice into Rw.
        lblRwElem.Text = If(elem.Acu.bRwInt, elem.Acu.RwInt.ToString("0.0"), elem.Acu.Rw.ToString("0.0"))
        lblMassaSup.Text = elem.Acu.MassaSup.ToString("0.0")
        ' Layers can only be opened when the element has materials to list.
        btnStrati.Enabled = elem.materiali.Any()
    End Sub
    Private Sub GrdElem_RowEnter(ByVal sender As Object,
    ByVal e As DataGridViewCellEventArgs) Handles GrdElem.RowEnter
        ' Rows 0 and 1 both show image 0, and every later row r shows image r-1. For example, row
        ' 3 shows image 2. Tipo 0 uses the G image list and any other Tipo uses the D list.
        If div Is Nothing OrElse e.RowIndex < 0 Then Exit Sub
        If div.Tipo = 0 Then
            If e.RowIndex = 0 Then
                picDivInt.Image = FrmImageList.imlParetiG.Images(0)
            Else
                picDivInt.Image = FrmImageList.imlParetiG.Images(e.RowIndex - 1)
            End If
        Else
            If e.RowIndex = 0 Then
                picDivInt.Image = FrmImageList.imlParetiD.Images(0)
            Else
                picDivInt.Image = FrmImageList.imlParetiD.Images(e.RowIndex - 1)
            End If
        End If
    End Sub
    Private Sub GrdElem_CellClick(ByVal sender As Object,
       ByVal e As DataGridViewCellEventArgs) Handles GrdElem.CellClick
        Dim ind As Integer
        Dim row As DataGridViewRow

        If e.RowIndex < 0 Then Exit Sub
        ' RigaToInd maps the visible row to the slot index in div. Index 9 has no partition of its
        ' own: it only takes an additional layer, which is computed against par(0).
        ind = RigaToInd(e.RowIndex)
        ' A click on the row header has a column index of -1 and only selects the stored partition
        ' as the current element. It does not refresh the row.
        If e.ColumnIndex < 0 Then

            If ind < 9 Then
                elem = div.par(ind)
                StileTasti()
                PnlRw.Visible = elem.cat IsNot Nothing AndAlso Not elem.cat.StartsWith("A")
                RiempiCampiElem()
            End If

        Else

            With GrdElem
                Select Case .Columns(e.ColumnIndex).Name
                    Case "colAggPar"
                        ' Slot 9 has no partition to replace.
                        If ind = 9 Then Exit Sub

                        'è un pilastro
                        If elem.Acu.Rw = 0 Or elem.MassaSup = 0 Then
                            MessageBox.Show("Selezionare un elemento con Rw > 0", "!",
                                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        End If
                        ' A Tag of FlatStyle.Flat (or none yet) marks a row StileTasti judged
                        ' unsuited to the current element, and the user must confirm before
                        ' inserting. Mono's button cells keep no FlatStyle, so the Tag holds it.
                        If GrdElem.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag = FlatStyle.Flat AndAlso
                                MessageBox.Show("L'elemento selezionato non sembra adeguato, inserirlo comunque?", "Inserisci",
                                MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then Exit Sub

                        ' A clone is stored so that later edits to elem or to the grid row do not
                        ' affect each other. When the element uses RwInt, that value is then
                        ' frozen into the stored Rw.
                        div.par(ind) = elem.Clone
                        If div.par(ind).Acu.bRwInt Then div.par(ind).Acu.Rw = div.par(ind).Acu.RwInt
                        Dim area As Double = Val(txtArea.Text)
                        ' Only slot 0 takes its area from txtArea, and only when the box holds a
                        ' positive number.
                        If ind = 0 AndAlso area > 0 Then div.par(0).Area = area

                    ' The button text holds either "Elimina" or "Inserisci", so it shows whether a
                    ' layer is present and which action a click performs.
                    Case "colAggAdd"
                        'è uno strato addizionale
                        If GrdElem.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing AndAlso
                            GrdElem.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.Contains("Elimina") Then
                            'devo eliminare
                            If MessageBox.Show($"Eliminare lo strato addizionale '{div.strAdd(ind).Descr}'?", "Elimina",
                                            MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
                            ' Removing a layer means putting an empty ClsPareteAcu in the slot.
                            ' StileTasti then runs again because the button now reads "Inserisci",
                            ' so its tag must be recomputed for the current element.
                            div.strAdd(ind) = New ClsPareteAcu
                            GrdElem.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = GrdElem.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.Replace("Elimina", "Inserisci")
                            StileTasti()
                        Else
                            ' Layers need only a non-zero mass, while partitions also need a
                            ' non-zero Rw.
                            If elem.Acu.MassaSup = 0 Then
                                MessageBox.Show("Selezionare un elemento con massa superficiale > 0", "!",
                                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If
                            If GrdElem.Rows(e.RowIndex).Cells(GrdElem.Columns.Item("colAggAdd").Index).Tag = FlatStyle.Flat AndAlso
                                 MessageBox.Show("L'elemento selezionato non sembra adeguato, inserirlo comunque?", "Inserisci",
                                 MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then Exit Sub

                            div.strAdd(ind) = elem.Clone
                            GrdElem.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = GrdElem.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.Replace("Inserisci", "Elimina")
                            ' A filled slot is marked Standard, so a later StileTasti keeps it as
                            ' not needing confirmation while the text says "Elimina".
                            GrdElem.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag = FlatStyle.Standard

                            ' For categories ending in "A" or "Z", the handler runs again as a
                            ' click on column 9 of the same row, so that column's case is
                            ' processed right after the insert.
                            If elem.cat.EndsWith("A") Or elem.cat.EndsWith("Z") Then
                                GrdElem_CellClick(sender, New DataGridViewCellEventArgs(9, e.RowIndex))
                            End If
                        End If

                    Case "colCalcAdd"

                        With FrmDeltaRw
                            ' Slot 9's layer is paired with par(0). Both objects are cloned, so
                            ' cancelling FrmDeltaRw leaves div untouched. On OK the results are
                            ' written back to the same slots they came from.
                            .par = If(ind = 9, div.par(0), div.par(ind)).Clone
                            .strAdd = div.strAdd(ind).Clone
                            If .ShowDialog = DialogResult.OK Then
                                If ind = 9 Then
                                    div.par(0) = .par
                                Else
                                    div.par(ind) = .par
                                End If
                                div.strAdd(ind) = .strAdd
                            End If
                        End With

                    ' Clicks on the partition or layer data cells select the stored partition, the
                    ' same as a row header click.
                    Case Else
                        If ind < 9 Then
                            elem = div.par(ind)
                            StileTasti()
                            PnlRw.Visible = elem.cat IsNot Nothing AndAlso Not elem.cat.StartsWith("A")
                            RiempiCampiElem()
                        End If

                End Select
            End With
            ' Any click on a data cell repaints the row from div, which also recomputes a
            ' calculated DeltaRw.
            AggElem(e.RowIndex)
        End If
    End Sub
    Private Sub GrdElem_CellEndEdit(ByVal sender As Object,
    ByVal e As DataGridViewCellEventArgs) Handles GrdElem.CellEndEdit
        Dim ind As Integer

        ' Only columns 2 to 7 map to stored fields: 2 and 6 are descriptions, 3 and 5 are
        ' partition mass and Rw, and 7 is the layer DeltaRw.
        If e.RowIndex < 0 OrElse e.ColumnIndex <= 1 Or e.ColumnIndex >= 8 Then Exit Sub
        ind = RigaToInd(e.RowIndex)
        If e.ColumnIndex = 2 OrElse e.ColumnIndex = 6 Then
            'è uno strato addizionale
            If e.ColumnIndex = 2 Then
                div.par(ind).Descr = GrdElem.Rows(e.RowIndex).Cells(2).Value.ToString()
            Else
                div.strAdd(ind).Descr = GrdElem.Rows(e.RowIndex).Cells(6).Value.ToString()
            End If
        Else
            ' Val turns a blank or non-numeric entry into 0.
            Dim s As Double = Val(GrdElem.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString)
            Select Case e.ColumnIndex
                Case 3
                    div.par(ind).MassaSup = s
                Case 5
                    div.par(ind).Acu.Rw = s
                Case 7
                    div.strAdd(ind).Acu.DeltaRw = s
                    ' A typed DeltaRw sets TipoDeltaR to 0. AggElem recomputes DeltaRw only when
                    ' TipoDeltaR is above 0, so the typed value is kept.
                    div.strAdd(ind).Acu.TipoDeltaR = 0
                    If div.strAdd(ind).Acu.DeltaRw <> 0 AndAlso String.IsNullOrEmpty(div.strAdd(ind).Descr) Then
                        MessageBox.Show("Inserire la descrizione dello strato addizionale", "!",
                                        MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        GrdElem.ClearSelection()
                        GrdElem.Rows(e.RowIndex).Cells(6).Selected = True
                    End If

            End Select
        End If
        ' Every edit, including one on a partition column, resets the layer category from the slot
        ' index. For Tipo 0, slot 0 gets "AMU", slot 9 gets "ASU" and the rest get "APU".
        ' Otherwise slots 2 and 6 get "AMU", 4 and 8 get "ASU" and the rest get "APU".
        If div.Tipo = 0 Then
            If ind = 0 Then
                div.strAdd(ind).cat = "AMU"
            ElseIf ind = 9 Then
                div.strAdd(ind).cat = "ASU"
            Else
                div.strAdd(ind).cat = "APU"
            End If
        Else
            If ind = 2 Or ind = 6 Then
                div.strAdd(ind).cat = "AMU"
            ElseIf ind = 4 Or ind = 8 Then
                div.strAdd(ind).cat = "ASU"
            Else
                div.strAdd(ind).cat = "APU"
            End If
        End If
        AggElem(e.RowIndex)
    End Sub

    'Gestisce lo stile dei tasti in base all'elemento selezionato
    Private Sub StileTasti()
        ' Assumes GrdElem has at least the 10 rows indexed below. The tags set here are read by
        ' the colAggPar and colAggAdd cases of GrdElem_CellClick, where Flat makes the user
        ' confirm the insert.
        Dim g As DataGridView
        g = GrdElem
        With g
            ' Resets all 10 rows first. Every partition button becomes Flat, and a layer button
            ' stays Standard only when its slot already holds a layer.
            For i = 0 To 9
                .Rows(i).Cells(.Columns("colAggPar").Index).Tag = FlatStyle.Flat
                If .Rows(i).Cells(.Columns("colAggAdd").Index).Value IsNot Nothing AndAlso
                            .Rows(i).Cells(.Columns("colAggAdd").Index).Value.ToString.Contains("Elimina") Then
                    .Rows(i).Cells(.Columns("colAggAdd").Index).Tag = FlatStyle.Standard
                Else
                    .Rows(i).Cells(.Columns("colAggAdd").Index).Tag = FlatStyle.Flat
                End If
            Next
            ' An empty category leaves every insert button Flat, so each insert asks for
            ' confirmation.
            If Not String.IsNullOrEmpty(elem.cat) Then
                Select Case elem.cat
                    Case "SCU"
                        ' For example, an "SCU" element with Orient above 0 and div.Tipo 0 marks
                        ' partition rows 2 to 9. Rows 0 and 1 stay Flat and ask for confirmation.
                        If elem.Orient > 0 Then
                            If div.Tipo = 0 Then
                                For i = 2 To 9
                                    .Rows(i).Cells(.Columns("colAggPar").Index).Tag = FlatStyle.Standard
                                Next
                            Else
                                .Rows(0).Cells(.Columns("colAggPar").Index).Tag = FlatStyle.Standard
                                .Rows(2).Cells(.Columns("colAggPar").Index).Tag = FlatStyle.Standard
                                .Rows(4).Cells(.Columns("colAggPar").Index).Tag = FlatStyle.Standard
                                .Rows(6).Cells(.Columns("colAggPar").Index).Tag = FlatStyle.Standard
                                .Rows(8).Cells(.Columns("colAggPar").Index).Tag = FlatStyle.Standard
                            End If
                        Else
                            If div.Tipo = 0 Then
                                .Rows(0).Cells(.Columns("colAggPar").Index).Tag = FlatStyle.Standard
                            Else
                                .Rows(3).Cells(.Columns("colAggPar").Index).Tag = FlatStyle.Standard
                                .Rows(5).Cells(.Columns("colAggPar").Index).Tag = FlatStyle.Standard
                                .Rows(7).Cells(.Columns("colAggPar").Index).Tag = FlatStyle.Standard
                                .Rows(9).Cells(.Columns("colAggPar").Index).Tag = FlatStyle.Standard
                            End If
                        End If
                    Case "TSL", "TSP", "TSU", "TSA", "TSZ"
                        If div.Tipo = 0 Then
                            .Rows(0).Cells(.Columns("colAggPar").Index).Tag = FlatStyle.Standard
                        Else
                            .Rows(3).Cells(.Columns("colAggPar").Index).Tag = FlatStyle.Standard
                            .Rows(5).Cells(.Columns("colAggPar").Index).Tag = FlatStyle.Standard
                            .Rows(7).Cells(.Columns("colAggPar").Index).Tag = FlatStyle.Standard
                            .Rows(9).Cells(.Columns("colAggPar").Index).Tag = FlatStyle.Standard
                        End If
                    ' Categories starting with "A" enable only layer buttons. All other categories
                    ' enable only partition buttons.
                    Case "APE", "APU", "APA", "APZ"
                        If div.Tipo = 0 Then
                            For i = 2 To 9
                                .Rows(i).Cells(.Columns("colAggAdd").Index).Tag = FlatStyle.Standard
                            Next
                        Else
                            .Rows(0).Cells(.Columns("colAggAdd").Index).Tag = FlatStyle.Standard
                            .Rows(1).Cells(.Columns("colAggAdd").Index).Tag = FlatStyle.Standard
                            .Rows(2).Cells(.Columns("colAggAdd").Index).Tag = FlatStyle.Standard
                            .Rows(4).Cells(.Columns("colAggAdd").Index).Tag = FlatStyle.Standard
                            .Rows(6).Cells(.Columns("colAggAdd").Index).Tag = FlatStyle.Standard
                            .Rows(8).Cells(.Columns("colAggAdd").Index).Tag = FlatStyle.Standard
                        End If
                    Case "AME", "AMU", "AMA", "AMZ"
                        If div.Tipo = 0 Then
                            .Rows(0).Cells(.Columns("colAggAdd").Index).Tag = FlatStyle.Standard
                        Else
                            .Rows(3).Cells(.Columns("colAggAdd").Index).Tag = FlatStyle.Standard
                            .Rows(7).Cells(.Columns("colAggAdd").Index).Tag = FlatStyle.Standard
                        End If
                    Case "ASE", "ASU", "ASA", "ASZ"
                        If div.Tipo = 0 Then
                            .Rows(1).Cells(.Columns("colAggAdd").Index).Tag = FlatStyle.Standard
                        Else
                            .Rows(5).Cells(.Columns("colAggAdd").Index).Tag = FlatStyle.Standard
                            .Rows(9).Cells(.Columns("colAggAdd").Index).Tag = FlatStyle.Standard
                        End If
                    ' Any other category is marked on the same rows as an "SCU" element with
                    ' Orient above 0.
                    Case Else
                        If div.Tipo = 0 Then
                            For i = 2 To 9
                                .Rows(i).Cells(.Columns("colAggPar").Index).Tag = FlatStyle.Standard
                            Next
                        Else
                            .Rows(0).Cells(.Columns("colAggPar").Index).Tag = FlatStyle.Standard
                            .Rows(2).Cells(.Columns("colAggPar").Index).Tag = FlatStyle.Standard
                            .Rows(4).Cells(.Columns("colAggPar").Index).Tag = FlatStyle.Standard
                            .Rows(6).Cells(.Columns("colAggPar").Index).Tag = FlatStyle.Standard
                            .Rows(8).Cells(.Columns("colAggPar").Index).Tag = FlatStyle.Standard
                        End If
                End Select
            End If
        End With
    End Sub

    ''' <summary>
    ''' Copies slot RigaToInd(riga) of div into the visible row. Partition columns 2 to 5 are
    ''' written only for slots below 9. The layer columns 6 and 7 are written for every slot.
    ''' </summary>
    Private Sub AggElem(riga As Integer)
        Dim ind As Integer

        ind = RigaToInd(riga)
        With GrdElem
            'parete o solaio...
            If ind < 9 Then
                .Rows(riga).Cells(2).Value = div.par(ind).Descr
                .Rows(riga).Cells(3).Value = div.par(ind).MassaSup
                .Rows(riga).Cells(4).Value = div.par(ind).Area
                .Rows(riga).Cells(5).Value = div.par(ind).Acu.Rw
            End If
            'strato addizionale
            .Rows(riga).Cells(6).Value = div.strAdd(ind).Descr
            ' A positive TipoDeltaR means DeltaRw is derived from the host partition's surface
            ' mass and Rw, using par(0) for slot 9. It is recalculated on every refresh, so
            ' changing the partition changes the layer's DeltaRw.
            If div.strAdd(ind).Acu.TipoDeltaR > 0 Then
                If ind = 9 Then
                    div.strAdd(ind).Acu.CalcDeltaRw(div.par(0).Acu.MassaSup, div.par(0).Acu.Rw)
                Else
                    div.strAdd(ind).Acu.CalcDeltaRw(div.par(ind).Acu.MassaSup, div.par(ind).Acu.Rw)
                End If
            End If
            .Rows(riga).Cells(7).Value = div.strAdd(ind).Acu.DeltaRw

        End With
    End Sub

    Private Sub AggiornaGiunti(ByVal Index As Integer)
        ' The recalculation must come first so that M and Kij reflect the junction just changed.
        div.CalcIndice()
        With GrdKij
            ' Junction Index (1 to 4) owns one row in each of three blocks of four. For example,
            ' Index 2 writes rows 1, 5 and 9. Column 1 takes M and column 2 the matching Kij.
            .Rows(Index - 1).Cells(1).Value = div.M(Index, 1).ToString("0.00")
            .Rows(Index + 3).Cells(1).Value = div.M(Index, 2).ToString("0.00")
            .Rows(Index + 7).Cells(1).Value = div.M(Index, 3).ToString("0.00")

            .Rows(Index - 1).Cells(2).Value = div.Kij(Index, 1).ToString("0.00")
            .Rows(Index + 3).Cells(2).Value = div.Kij(Index, 2).ToString("0.00")
            .Rows(Index + 7).Cells(2).Value = div.Kij(Index, 3).ToString("0.00")
        End With
    End Sub

    Private Sub LvwGiunti_SelectedIndexChanged(ByVal sender As Object,
        ByVal e As EventArgs) Handles LvwGiuntiLater.SelectedIndexChanged, LvwGiuntiCLT.SelectedIndexChanged,
        LvwGiuntiLegg.SelectedIndexChanged, LvwGiuntiPes.SelectedIndexChanged
        ' The four lists share this handler. Each list's Tag holds an offset added to the selected
        ' position. For example, with Tag 5 the third item (position 2) gives Tipo 7.
        Dim l As ListView
        l = CType(sender, ListView)
        ' SelectedIndexChanged also fires when the selection is cleared. With nothing selected the
        ' previous Tipo is kept.
        If l.SelectedIndices.Count Then
            giunto.Tipo = l.SelectedIndices.Item(0) + CInt(l.Tag)
        End If
    End Sub

    Private Sub GrdLati_CellClick(ByVal sender As Object,
      ByVal e As DataGridViewCellEventArgs) Handles GrdLati.CellClick
        ' Only column 1 applies the chosen junction type. Grid row r is junction r + 1, because
        ' div.giunto is indexed from 1.
        If e.RowIndex < 0 OrElse e.ColumnIndex <> 1 Then Exit Sub
        ' Tipo 0 means no type has been chosen, so focus moves to the first list.
        If giunto.Tipo = 0 Then
            MessageBox.Show("Selezionare il tipo di giunto", "!",
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            LvwGiuntiPes.Focus()
            Exit Sub
        End If
        ' For types 5 to 12, columns 4 and 5 become editable and are highlighted. For any other
        ' type they are locked and columns 4 to 6 show "-".
        If giunto.Tipo > 4 AndAlso giunto.Tipo < 13 Then 'trasmissione laterale
            'giunto pesante
            GrdLati.Rows(e.RowIndex).Cells(4).ReadOnly = False
            GrdLati.Rows(e.RowIndex).Cells(5).ReadOnly = False
            GrdLati.Rows(e.RowIndex).Cells(4).Style.BackColor = Color.LightYellow
            GrdLati.Rows(e.RowIndex).Cells(5).Style.BackColor = Color.LightYellow
        Else
            GrdLati.Rows(e.RowIndex).Cells(4).ReadOnly = True
            GrdLati.Rows(e.RowIndex).Cells(5).ReadOnly = True
            GrdLati.Rows(e.RowIndex).Cells(4).Value = "-"
            GrdLati.Rows(e.RowIndex).Cells(5).Value = "-"
            GrdLati.Rows(e.RowIndex).Cells(6).Value = "-"
            GrdLati.Rows(e.RowIndex).Cells(4).Style.BackColor = Color.White
            GrdLati.Rows(e.RowIndex).Cells(5).Style.BackColor = Color.White
        End If
        GrdLati.Rows(e.RowIndex).Cells(2).Value = giunto.Descr
        ' A zero length only raises a warning. The type is still assigned and the indices still
        ' recalculated.
        If div.giunto(e.RowIndex + 1).Lungh = 0 Then
            MessageBox.Show("Inserire la lunghezza del giunto", "!",
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        div.giunto(e.RowIndex + 1).Tipo = giunto.Tipo
        'MAI ASSEGNARE LA DESCR: impedisce la modifica do Lungh
        If giunto.Tipo = 100 Then
            ' Only type 100 copies the description and the three indexed values from giunto. For
            ' other types only Tipo changes, as the existing warning requires.
            div.giunto(e.RowIndex + 1).Descr = giunto.Descr
            For i = 1 To 3
                div.giunto(e.RowIndex + 1)(i) = giunto(i)
            Next
        End If
        ' Refreshes the three M and Kij rows for this junction.
        AggiornaGiunti(e.RowIndex + 1)
    End Sub

    Private Sub GrdLati_CellMouseMove(ByVal sender As Object,
     ByVal e As DataGridViewCellMouseEventArgs) Handles GrdLati.CellMouseMove
        ' Hovering over a junction row shows the picture for that side, taken from the G or D list
        ' according to div.Tipo.
        If e.RowIndex < 0 Then Exit Sub
        If div.Tipo = 0 Then
            picDivInt.Image = FrmImageList.imlLatiParG.Images(e.RowIndex)
        Else
            picDivInt.Image = FrmImageList.imlLatiParD.Images(e.RowIndex)
        End If
    End Sub

End Class
