' Edits one ClsFacciata object held in the project. Load takes it from Prog.calcoli, and Carica
' fills the header fields. CaricaElem then rebuilds the element grid, and CaricaRis recalculates
' the index, area and Rw and re-applies the three reference checks through Confr. The object keeps
' three index-aligned lists: elementi, elemAddEst and elemAddInt. Every add, copy or delete in
' this form changes all three at the same position. Elements come from the "new" menu, the catalog
' dialog (ShowAbaco), drag and drop or the minimum-Rw helper, and add-ons can attach only to rows
' whose category matches "T*".
Imports it.zenvozo.base

Public Class FrmFacciata
    ''' <summary>
    ''' Stays Nothing until the Load handler runs, so every handler that reads it depends on Load
    ''' having happened first.
    ''' </summary>
    Public facc As ClsFacciata

    Public Sub New()
        InitializeComponent()
        Dim lst As List(Of Object)
        Inizializza(Me)
        ' The form is initialised and styled here, but no data is loaded until Load, because facc
        ' is not yet assigned.
        lblAvv.ForeColor = Color.Red
        ' Columns 4 and 6 hold the ΔRw buttons and column 5 the internal ΔRw value, so these
        ' columns start white. CaricaElem then marks only the editable cells light yellow.
        GrdElem.Columns(4).DefaultCellStyle.BackColor = Color.White
        GrdElem.Columns(5).DefaultCellStyle.BackColor = Color.White
        GrdElem.Columns(6).DefaultCellStyle.BackColor = Color.White
        lst = New List(Of Object)
        ' Builds the use-type list from codes 1 to 7. When Prog.Bclass is 1, codes 4 and 5 are
        ' left out, so with that setting the combo offers 5 entries instead of 7.
        For i As Byte = 1 To 7
            If Prog.Bclass <> 1 OrElse (i <> 4 AndAlso i <> 5) Then
                lst.Add(New With {.Testo = SdestUsoDescr(i), .Valore = i})
            End If
        Next
        ' Detached while binding, because assigning DataSource selects an item and raises
        ' SelectedIndexChanged. The handler would then write to facc, which is still Nothing in
        ' the constructor.
        RemoveHandler cboDestUso.SelectedIndexChanged, AddressOf CboDestUso_SelectedIndexChanged
        With cboDestUso
            ' DataSource is cleared before DisplayMember and ValueMember are set, so the new list
            ' is bound with both members already in place.
            .DataSource = Nothing
            .DisplayMember = "Testo"
            .ValueMember = "Valore"
            .DataSource = lst
        End With
        AddHandler cboDestUso.SelectedIndexChanged, AddressOf CboDestUso_SelectedIndexChanged
    End Sub

    Private Sub Carica()
        txtDescr.Text = facc.Descr
        txtVol.Text = facc.Vol.ToString
        lblK.Text = facc.CorrK.ToString
        ' Only the value 2 selects the rigid-connection button, and any other CorrK selects the
        ' other one. Checking either button fires RbtConn_CheckedChanged, which writes the
        ' button's Tag back into CorrK.
        If facc.CorrK = 2 Then rbtConnRig.Checked = True Else rbtNonConn.Checked = True
        lblDeltaL.Text = facc.DeltaLfs.ToString
        ' Sets the combo by value (1 to 7), and this raises CboDestUso_SelectedIndexChanged. A
        ' value missing from the list leaves SelectedValue Nothing, which that handler ignores.
        cboDestUso.SelectedValue = facc.DestUso

        CaricaElem()
    End Sub
    ''' <summary>
    ''' Rebuilds the grid from scratch, one row per entry of facc.elementi. Cells 3 and 5 read the
    ''' add-on lists at the same index. Ends with CaricaRis, so any caller that changes the lists
    ''' gets fresh totals too.
    ''' </summary>
    Private Sub CaricaElem()
        With GrdElem.Rows

            .Clear()

            If facc.elementi.Any Then

                ' Adds all rows in one call, then fills them by position. The counter i both
                ' addresses the row and indexes elemAddEst and elemAddInt.
                .Add(facc.elementi.Count)

                Dim i As Integer

                For Each str As ClsPareteAcu In facc.elementi
                    With .Item(i)
                        ' The header shows the 1-based position. GrdElem_CellClick reads it back
                        ' and subtracts 1 to find the list index, for example header "3" gives
                        ' index 2.
                        .HeaderCell.Value = (i + 1).ToString
                        .Cells(0).Value = str.Descr
                        ' Column 2 shows Lnw for categories matching "P*" and Rw for all others.
                        ' GrdElem_CellEndEdit writes the edited value back following the same
                        ' rule.
                        .Cells(2).Value = If(str.cat Like "P*", str.Acu.Lnw.ToString("0.0"), str.Acu.Rw.ToString("0.0"))
                        .Cells(1).Value = str.Area.ToString
                        ' Only rows matching "T*" can carry add-ons. They get editable ΔRw cells
                        ' (3 external, 5 internal) and active "Calcola" buttons (4 and 6). Other
                        ' rows show "-", are read-only and get flat, empty buttons.
                        If str.cat Like "T*" Then
                            .Cells(3).Value = facc.elemAddEst.Item(i).Acu.DeltaRw.ToString("0.0")
                            .Cells(3).ReadOnly = False
                            .Cells(3).Style.BackColor = Color.LightYellow

                            .Cells(4).Value = "Calcola ΔR_w,e"
                            DirectCast(.Cells(4), DataGridViewButtonCell).FlatStyle = System.Windows.Forms.FlatStyle.Standard

                            .Cells(5).Value = facc.elemAddInt.Item(i).Acu.DeltaRw.ToString("0.0")
                            .Cells(5).ReadOnly = False
                            .Cells(5).Style.BackColor = Color.LightYellow

                            .Cells(6).Value = "Calcola ΔR_w,i"
                            DirectCast(.Cells(6), DataGridViewButtonCell).FlatStyle = System.Windows.Forms.FlatStyle.Standard

                        Else
                            .Cells(3).Value = "-"
                            .Cells(3).ReadOnly = True
                            .Cells(3).Style.BackColor = Color.White

                            .Cells(4).Value = ""
                            DirectCast(.Cells(4), DataGridViewButtonCell).FlatStyle = System.Windows.Forms.FlatStyle.Flat

                            .Cells(5).Value = "-"
                            .Cells(5).ReadOnly = True
                            .Cells(5).Style.BackColor = Color.White

                            .Cells(6).Value = ""
                            DirectCast(.Cells(6), DataGridViewButtonCell).FlatStyle = System.Windows.Forms.FlatStyle.Flat

                        End If
                    End With
                    i += 1
                Next
            ' Clears the current cell so the rebuilt grid does not open with a cell selected.
            GrdElem.CurrentCell = Nothing

            End If
        End With
        ' Runs even when the list is empty, so the result labels are still refreshed after the
        ' last row is deleted.
        CaricaRis()
    End Sub

    Private Sub CaricaRis()
        ' CalcIndice must run before Indice, Area and Rw are read, otherwise the labels would show
        ' values from before the last edit.
        facc.CalcIndice()
        lblD2mnTw.Text = facc.Indice.ToString("0.0")
        lblAreaTot.Text = facc.Area.ToString
        lblRw.Text = facc.Rw.ToString("0.0")

        If chkRwSerr.Checked Then ScriviRwMin()
        ' Confr re-applies the reference checkboxes, whose handlers compare the freshly computed
        ' Indice with the limits and recolour them.
        Confr()
    End Sub
    Private Sub TxtDescr_Validated(sender As Object, e As EventArgs) Handles txtDescr.Validated
        ' Builds a unique name, checking only against the other calculations of the same Tipo
        ' (facc itself is excluded), so keeping the current name is allowed.
        Dim st = ZenvozoStringhe.GetUniqueName(prog.calcoli(facc.Tipo).Except({facc}), txtDescr.Text)
        ' Looked up before facc.Descr is overwritten, because FindIndex matches on the old
        ' description. The index then addresses the matching node under the first child of
        ' "ndCalc" in the main tree.
        Dim i As Integer = prog.calcoli(facc.Tipo).FindIndex(Function(x) x.Descr = facc.Descr)

        txtDescr.Text = st
        facc.Descr = st


        FrmMainEcho.TrvProg.Nodes("ndCalc").Nodes(0).Nodes(i).Text = facc.Descr
    End Sub

    Private Sub TxtVol_Validated(sender As Object, e As EventArgs) Handles txtVol.Validated
        ' ZenvozoUtil.Val converts the text to a number, and only the results are recalculated
        ' because the element grid does not depend on the volume.
        facc.Vol = ZenvozoUtil.Val(txtVol.Text)

        CaricaRis()
    End Sub

    Private Sub RbtConn_CheckedChanged(sender As Object, e As EventArgs) Handles rbtNonConn.CheckedChanged, rbtConnRig.CheckedChanged
        With DirectCast(sender, RadioButton)
            ' CheckedChanged fires for both buttons when the choice switches. Only the newly
            ' checked one acts, storing its Tag as the K correction.
            If .Checked Then
                facc.CorrK = CByte(.Tag)
                lblK.Text = facc.CorrK.ToString
                CaricaRis()
            End If
        End With
    End Sub

    Private Sub BtnNuovo_Click(sender As Object, e As EventArgs) Handles BtnNuovo.Click
        ' Opens the type menu at the cursor position, converted into coordinates relative to the
        ' button.
        cmsNuovo.Show(BtnNuovo, BtnNuovo.PointToClient(System.Windows.Forms.Cursor.Position))
    End Sub
    Private Sub ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PiccoloElementoToolStripMenuItem.Click, OpacoToolStripMenuItem.Click, GiuntoSigillatoToolStripMenuItem.Click, SerramentoToolStripMenuItem.Click
        With DirectCast(sender, ToolStripMenuItem)
            ' The new element is named "Nuovo" plus the lower-cased menu text, and its category
            ' comes from the clicked item's Tag.
            Dim str As New ClsPareteAcu With {.Descr = $"Nuovo {DirectCast(sender, ToolStripMenuItem).Text.ToLower}",
                                             .cat = DirectCast(sender, ToolStripMenuItem).Tag.ToString}
            facc.elementi.Add(str)
            ' Placeholder add-ons with categories "ACU" and "AMU" keep the three lists the same
            ' length.
            facc.elemAddEst.Add(New ClsPareteAcu() With {.cat = "ACU"})
            facc.elemAddInt.Add(New ClsPareteAcu() With {.cat = "AMU"})

            CaricaElem()
        End With
    End Sub

    Private Sub BtnAgg_Click(sender As Object, e As EventArgs) Handles btnAgg.Click
        ' The catalog shows only entries whose category is Nothing or does not start with "A".
        ' Entries starting with "A" are add-ons and go through BtnAdd_Click instead.
        ShowAbaco(prog.ParProg.Where(Function(p) p.cat Is Nothing OrElse Not p.cat.StartsWith("A")),
                  Sub(elementoSelezionato)
                      facc.elementi.Add(elementoSelezionato.Clone)
                      facc.elemAddEst.Add(New ClsPareteAcu())
                      facc.elemAddInt.Add(New ClsPareteAcu())
                      CaricaElem()
                  End Sub)
    End Sub

    Private Sub BtnAdd_Click(sender As Object, e As EventArgs) Handles BtnAdd.Click
        ' The catalog shows only add-on entries (category starting with "A"). The chosen one must
        ' then be attached to an existing row rather than appended.
        ShowAbaco(prog.ParProg.Where(Function(p) p.cat IsNot Nothing AndAlso p.cat.StartsWith("A")),
                  Sub(elementoSelezionato)
                                  Dim sd = elementoSelezionato.Clone
                                  Dim Dd As New Dictionary(Of Integer, String)
                                  For i = 0 To facc.elementi.Count - 1
                                      ' Collects, keyed by list index, each row that can host
                                      ' add-ons (category "T*"), with a "Riga n - description"
                                      ' label using the 1-based row number.
                                      If facc.elementi(i).cat Like "T*" Then Dd.Add(i, $"Riga {i + 1} - {facc.elementi(i).Descr}")
                                  Next

                                  If Not Dd.Any Then
                                      MessageBox.Show("Nessun elemento valido", "!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                      Exit Sub
                                  End If

                                  ' Writes the add-on into the external list when its category is
                                  ' exactly "ACU" and into the internal list otherwise. ΔRw is
                                  ' then computed from the host row's MassaSup and Rw.
                                  Dim AggAcu = Sub(IDelem As Integer)
                                                   If sd.cat = "ACU" Then
                                                       facc.elemAddEst.Item(IDelem) = sd
                                                       With facc.elemAddEst.Item(IDelem).Acu
                                                           .CalcDeltaRw(facc.elementi.Item(IDelem).MassaSup, facc.elementi.Item(IDelem).Acu.Rw)
                                                       End With
                                                   Else
                                                       facc.elemAddInt.Item(IDelem) = sd
                                                       With facc.elemAddInt.Item(IDelem).Acu
                                                           .CalcDeltaRw(facc.elementi.Item(IDelem).MassaSup, facc.elementi.Item(IDelem).Acu.Rw)
                                                       End With
                                                   End If
                                                   CaricaElem()
                                                   ' If the add-on category ends in neither "A" nor "Z"
                                                   ' and the host matches "T*", the ΔRw dialog opens
                                                   ' right away. It does this by calling the grid click
                                                   ' handler on column 4 (external) or 6 (internal) of
                                                   ' that row.
                                                   If Not (sd.cat.EndsWith("A") OrElse sd.cat.EndsWith("Z")) AndAlso facc.elementi(IDelem).cat.StartsWith("T") Then
                                                       GrdElem_CellClick(BtnAdd, New DataGridViewCellEventArgs(If(sd.cat = "ACU", 4, 6), IDelem))
                                                   End If
                                               End Sub

                                  ' With one eligible row the add-on is attached directly. With
                                  ' two or more, a context menu at the cursor lets the user pick
                                  ' the row.
                                  If Dd.Count = 1 Then
                                      AggAcu.Invoke(Dd.Keys(0))
                                  Else
                                      Dim cm As New ContextMenuStrip()
                                      cm.Items.Add(New ToolStripLabel("Associato all'elemento:") With {.ForeColor = Color.Gray})
                                      cm.Items.Add(New ToolStripSeparator())

                                      For Each kvp As KeyValuePair(Of Integer, String) In Dd
                                          Dim az As String = kvp.Value
                                          Dim tsi As New ToolStripMenuItem(az)
                                          ' Copied into a variable local to each iteration, so
                                          ' each menu item's lambda attaches to its own row.
                                          Dim Id = kvp.Key
                                          AddHandler tsi.Click, Sub()
                                                                    AggAcu.Invoke(Id)
                                                                End Sub
                                          cm.Items.Add(tsi)
                                      Next

                                      cm.Show(System.Windows.Forms.Cursor.Position)
                                  End If
                              End Sub)

    End Sub

    Private Sub BtnCalcDeltaL_Click(sender As Object, e As EventArgs) Handles btnCalcDeltaL.Click
        ' The shape values are copied into the dialog's own object, so cancelling leaves facc
        ' untouched. Only after OK are they copied back.
        With FrmFormaFacc.facc
            .IndForma = facc.IndForma
            .IndH = facc.IndH
            .IndAlpha = facc.IndAlpha
            If FrmFormaFacc.ShowDialog = DialogResult.Cancel Then Exit Sub
            With FrmFormaFacc.facc
                facc.IndForma = .IndForma
                facc.IndH = .IndH
                facc.IndAlpha = .IndAlpha
            End With
        End With
        ' DeltaLfs is read again only after the shape values have been copied back.
        lblDeltaL.Text = facc.DeltaLfs.ToString
        CaricaRis()
    End Sub

    Private Sub FrmFacciata_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Picks the calculation from Prog.calcoli by TipoRap and ID. Carica must follow, because
        ' the controls are empty until then.
        facc = CType(Prog.calcoli(TipoRap)(ID), ClsFacciata)
        Carica()
    End Sub

    Private Sub ChkRwSerr_CheckedChanged(sender As Object, e As EventArgs) Handles chkRwSerr.CheckedChanged
        If chkRwSerr.Checked Then
            grpRwFin.Visible = True
            txtAreaFin.Text = facc.AreaF.ToString("0.0")
            ' DestUso 0 means no use type is chosen (the combo offers only 1 to 7). The group
            ' stays visible, but no minimum is computed until one is chosen.
            If facc.DestUso = 0 Then
                MessageBox.Show("Seleziona la destinazione d'uso")
                Exit Sub
            End If
            ScriviRwMin()
        Else
            grpRwFin.Visible = False
        End If
    End Sub

    Private Sub TxtAreaFin_Validated(sender As Object, e As EventArgs) Handles txtAreaFin.Validated
        facc.AreaF = ZenvozoUtil.Val(txtAreaFin.Text)
        ' An area of 0 counts as no input, so the result, the warning and the insert button are
        ' all hidden instead of showing a minimum.
        If facc.AreaF = 0 Then
            lblRwFin.Text = ""
            lblAvv.Visible = False
            btnInsFin.Visible = False
            Exit Sub
        End If
        ScriviRwMin()
    End Sub

    Private Sub CboDestUso_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDestUso.SelectedIndexChanged
        If cboDestUso.SelectedValue Is Nothing Then Exit Sub
        facc.DestUso = CByte(cboDestUso.SelectedValue)

        If chkRwSerr.Checked Then ScriviRwMin()
        Confr()
    End Sub

    Private Sub ScriviRwMin()
        ' RwMinFin 0 means no minimum could be given. The warning appears only when an area was
        ' entered, so an empty field shows nothing.
        If facc.RwMinFin = 0 Then
            lblRwFin.Text = ""
            lblAvv.Visible = facc.AreaF <> 0
            btnInsFin.Visible = False
        Else
            lblRwFin.Text = facc.RwMinFin.ToString("0.0")
            lblAvv.Visible = False
            btnInsFin.Visible = True
        End If
    End Sub

    Private Sub BtnInsFin_Click(sender As Object, e As EventArgs) Handles btnInsFin.Click
        Dim esf As New ClsPareteAcu
        esf.cat = "SU"
        esf.Descr = "Serramento R_w minimo"
        esf.Area = ZenvozoUtil.Val(txtAreaFin.Text)
        ' Rounds down and adds 1, so the inserted window always exceeds the minimum. For example,
        ' 38.4 gives 39, and an exact 38.0 also gives 39.
        esf.Acu.Rw = Int(facc.RwMinFin) + 1
        facc.elementi.Add(esf)
        facc.elemAddEst.Add(New ClsPareteAcu)
        facc.elemAddInt.Add(New ClsPareteAcu)
        CaricaElem()
        ' Resets the helper so the same window is not inserted twice from the same input.
        facc.AreaF = 0
        txtAreaFin.Text = ""
        lblRwFin.Text = ""
    End Sub

    Private Sub GrdElem_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles GrdElem.CellClick
        ' Reacts only to data rows and to column 4 or columns after 5. Column 5 is the editable
        ' internal ΔRw cell and is handled by CellEndEdit, not here.
        If e.RowIndex >= 0 AndAlso (e.ColumnIndex > 5 Or e.ColumnIndex = 4) Then
            ' The list index is taken from the 1-based header text. BtnAdd_Click also calls this
            ' handler directly with a synthesized row and column.
            Dim ID As Integer = CInt(GrdElem.Rows(e.RowIndex).HeaderCell.Value) - 1
            Select Case e.ColumnIndex
                Case 4
                    If facc.elementi(ID).cat Like "T*" Then
                        With FrmDeltaRw
                            .btnArch.Visible = True
                            .par = facc.elementi(ID)
                            .strAdd = facc.elemAddEst(ID)
                            ' Set to False and then True so CheckedChanged fires even if the
                            ' dialog last closed with this option selected.
                            .RbtTipoDeltaRwEst.Checked = False
                            .RbtTipoDeltaRwEst.Checked = True

                            ' The element and its add-on are replaced only on OK. The grid is
                            ' still rebuilt below either way.
                            If .ShowDialog = DialogResult.OK Then
                                facc.elementi(ID) = .par
                                facc.elemAddEst(ID) = .strAdd
                            End If
                        End With
                    End If
                Case 6
                    If facc.elementi(ID).cat Like "T*" Then
                        With FrmDeltaRw
                            .btnArch.Visible = True
                            .par = facc.elementi(ID)
                            .strAdd = facc.elemAddInt(ID)
                            .RbtTipoDeltaRwInt.Checked = False
                            .RbtTipoDeltaRwInt.Checked = True

                            If .ShowDialog = DialogResult.OK Then
                                facc.elementi(ID) = .par
                                facc.elemAddInt(ID) = .strAdd
                            End If
                        End With
                    End If
                Case 7
                    ' The copy is appended at the end, not next to the source row, and all three
                    ' lists get a copy at the same new index.
                    facc.elementi.Add(facc.elementi(ID).Clone)
                    facc.elemAddEst.Add(facc.elemAddEst(ID).Clone)
                    facc.elemAddInt.Add(facc.elemAddInt(ID).Clone)

                Case 8
                    If MessageBox.Show($"Eliminare '{facc.elementi(ID).Descr}'?", "Elimina", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        ' Removing the same index from all three lists keeps the following rows
                        ' aligned with their add-ons.
                        facc.elementi.RemoveAt(ID)
                        facc.elemAddEst.RemoveAt(ID)
                        facc.elemAddInt.RemoveAt(ID)
                    End If
            End Select
            CaricaElem()
        End If
    End Sub
    Private Sub GrdElem_DragEnter(sender As Object, e As DragEventArgs) Handles GrdElem.DragEnter
        ' Only a ClsPareteAcu payload can be dropped here, and it is always copied, never moved.
        If e.Data.GetDataPresent(GetType(ClsPareteAcu)) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    Private Sub GrdElem_DragOver(sender As Object, e As DragEventArgs) Handles GrdElem.DragOver
        ' Verifichiamo se l'oggetto trascinato è del tipo corretto
        If Not e.Data.GetDataPresent(GetType(ClsPareteAcu)) Then
            e.Effect = DragDropEffects.None
            Return
        End If

        ' Recuperiamo l'oggetto trascinato
        Dim elem = DirectCast(e.Data.GetData(GetType(ClsPareteAcu)), ClsPareteAcu)

        ' Determiniamo se l'elemento è di tipo A (acustica applicata)
        Dim isTypeA As Boolean = (elem.cat IsNot Nothing AndAlso elem.cat.StartsWith("A"))

        ' Otteniamo la posizione del cursore relativa al DataGridView
        Dim clientPoint = GrdElem.PointToClient(New Point(e.X, e.Y))

        ' Calcoliamo le informazioni sul "hit test" alla posizione del cursore
        Dim hitTest = GrdElem.HitTest(clientPoint.X, clientPoint.Y)

        ' Se l'elemento è di tipo A
        If isTypeA Then
            ' Se il cursore è sopra una riga esistente (cioè non siamo oltre l'ultima riga)
            If hitTest.RowIndex >= 0 AndAlso hitTest.RowIndex < facc.elementi.Count Then
                ' Consentiamo il drop e aggiorniamo la selezione della riga
                e.Effect = DragDropEffects.Copy
                GrdElem.ClearSelection()
                ' Highlights the row that an add-on would attach to if dropped here.
                GrdElem.Rows(hitTest.RowIndex).Selected = True
            Else
                ' Se siamo oltre l'ultima riga, non consentiamo il drop e pulizia della selezione
                e.Effect = DragDropEffects.None
                GrdElem.ClearSelection()
            End If
        Else
            ' Per elementi che non sono di tipo A, consentiamo sempre il drop
            e.Effect = DragDropEffects.Copy
            GrdElem.ClearSelection()
        End If
    End Sub
    Private Sub GrdElem_DragDrop(sender As Object, e As DragEventArgs) Handles GrdElem.DragDrop
        ' Verifichiamo se l'oggetto rilasciato è del tipo corretto
        If Not e.Data.GetDataPresent(GetType(ClsPareteAcu)) Then Return

        ' Recuperiamo e cloniamo l'oggetto trascinato
        Dim elem = DirectCast(e.Data.GetData(GetType(ClsPareteAcu)), ClsPareteAcu).Clone()

        ' Determiniamo se l'elemento è di tipo A
        Dim isTypeA As Boolean = (elem.cat IsNot Nothing AndAlso elem.cat.StartsWith("A"))

        ' Calcoliamo la posizione del rilascio rispetto al DataGridView
        Dim clientPoint = GrdElem.PointToClient(New Point(e.X, e.Y))
        Dim hitTest = GrdElem.HitTest(clientPoint.X, clientPoint.Y)

        ' CASO ELEMENTO TIPO A: Dobbiamo aggiornare una riga esistente
        If isTypeA Then
            ' Assicuriamoci che il drop avvenga su una riga valida
            If hitTest.RowIndex >= 0 AndAlso hitTest.RowIndex < facc.elementi.Count Then
                Dim targetRow As Integer = hitTest.RowIndex

                ' Aggiorna le strutture per la riga selezionata
                If elem.cat = "ACU" Then
                    facc.elemAddEst(targetRow) = elem
                    ' ΔRw is worked out from the host row's MassaSup and Rw, just as when an
                    ' add-on is attached through BtnAdd_Click.
                    facc.elemAddEst(targetRow).Acu.CalcDeltaRw(facc.elementi(targetRow).MassaSup, facc.elementi(targetRow).Acu.Rw)
                Else
                    facc.elemAddInt(targetRow) = elem
                    facc.elemAddInt(targetRow).Acu.CalcDeltaRw(facc.elementi(targetRow).MassaSup, facc.elementi(targetRow).Acu.Rw)
                End If

                ' Ricarica le righe e ripristina la selezione sulla riga target
                CaricaElem()
                GrdElem.ClearSelection()
                ' CaricaElem rebuilt every row, so the selection is set again afterwards.
                GrdElem.Rows(targetRow).Selected = True
            End If
            ' Se per qualche motivo il drop avviene oltre l'ultima riga, lo ignoriamo
        Else
            ' CASO ELEMENTO DIVERSO DA TIPO A: Aggiungiamo una nuova riga
            facc.elementi.Add(elem)
            facc.elemAddEst.Add(New ClsPareteAcu())
            facc.elemAddInt.Add(New ClsPareteAcu())
            CaricaElem()

            ' Selezioniamo e portiamo in vista l'ultima riga aggiunta
            If GrdElem.Rows.Count > 0 Then
                Dim newRowIndex As Integer = GrdElem.Rows.Count - 1
                GrdElem.ClearSelection()
                GrdElem.Rows(newRowIndex).Selected = True
                ' Scrolls so the appended row is the first one shown.
                GrdElem.FirstDisplayedScrollingRowIndex = newRowIndex
            End If
        End If
    End Sub

    Private Sub GrdElem_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles GrdElem.CellEndEdit
        ' Ignores the header row (index -1).
        If e.RowIndex >= 0 AndAlso e.RowIndex <> GrdElem.RowCount Then
            Dim cellVal = GrdElem.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            Select Case e.ColumnIndex
                Case 0
                    If cellVal Is Nothing Then
                        ' An emptied description cell returns Nothing and is stored as an empty
                        ' string.
                        facc.elementi(e.RowIndex).Descr = ""
                    Else
                        facc.elementi(e.RowIndex).Descr = cellVal.ToString
                    End If

                Case Else
                    ' Every other column is parsed with ZenvozoUtil.Val before it is routed to its
                    ' field.
                    Dim valD As Double = ZenvozoUtil.Val(cellVal.ToString)
                    Select Case e.ColumnIndex
                        Case 2
                            ' Mirrors CaricaElem: column 2 edits Lnw for "P*" rows and Rw for the
                            ' rest. Columns 3 and 5 write ΔRw into the external and internal
                            ' add-on at the same index.
                            If facc.elementi(e.RowIndex).cat Like "P*" Then
                                facc.elementi(e.RowIndex).Acu.Lnw = valD
                            Else
                                facc.elementi(e.RowIndex).Acu.Rw = valD
                            End If
                        Case 1
                            facc.elementi(e.RowIndex).Area = valD
                        Case 3
                            facc.elemAddEst(e.RowIndex).Acu.DeltaRw = valD
                        Case 5
                            facc.elemAddInt(e.RowIndex).Acu.DeltaRw = valD
                    End Select
            End Select
            ' Only the results are recalculated. The grid is not rebuilt while the cell edit is
            ' ending.
            CaricaRis()
        End If
    End Sub

    Private Sub Confr()
        ' Each box is first cleared with its handler detached, so the stored flag is not reset to
        ' False. After reattaching, setting the stored value fires the handler whenever it is
        ' True. The panel and colours then follow the new Indice even if the box was already
        ' checked.
        RemoveHandler chkDPCM.CheckedChanged, AddressOf ChkDPCM_CheckedChanged
        chkDPCM.Checked = False
        AddHandler chkDPCM.CheckedChanged, AddressOf ChkDPCM_CheckedChanged
        chkDPCM.Checked = facc.bDPCM
        RemoveHandler chkCAM.CheckedChanged, AddressOf ChkCAM_CheckedChanged
        chkCAM.Checked = False
        AddHandler chkCAM.CheckedChanged, AddressOf ChkCAM_CheckedChanged
        chkCAM.Checked = facc.bCAM
        RemoveHandler chkUte.CheckedChanged, AddressOf ChkUte_CheckedChanged
        chkUte.Checked = False
        AddHandler chkUte.CheckedChanged, AddressOf ChkUte_CheckedChanged
        chkUte.Checked = facc.bUte
    End Sub
    Private Sub ChkDPCM_CheckedChanged(sender As Object, e As EventArgs) Handles chkDPCM.CheckedChanged
        If chkDPCM.Checked Then
            facc.bDPCM = True
            pnlDPCM.Visible = True
            ' Limit for the current use type, taken from column 0 of facc.Item. The label turns
            ' green when Indice reaches it (for example 40.0 against 40 is green) and salmon when
            ' Indice is lower.
            Dim v As Double = facc.Item(facc.DestUso, 0)

            lblD2mnTwDPCM.Text = v.ToString
            lblD2mnTwDPCM.BackColor = If(facc.Indice >= v, Color.LightGreen, Color.Salmon)
            If chkRwSerr.Checked Then ScriviRwMin()
        Else
            pnlDPCM.Visible = False
            facc.bDPCM = False
        End If
    End Sub
    Private Sub ChkCAM_CheckedChanged(sender As Object, e As EventArgs) Handles chkCAM.CheckedChanged
        If chkCAM.Checked Then
            facc.bCAM = True
            pnlCAM.Visible = True

            ' Same comparison as the DPCM check, with the limit from column 1.
            Dim v As Double = facc.Item(facc.DestUso, 1)
            lblD2mnTwCAM.Text = v.ToString
            lblD2mnTwCAM.BackColor = If(facc.Indice >= v, Color.LightGreen, Color.Salmon)
            If chkRwSerr.Checked Then ScriviRwMin()
        Else
            facc.bCAM = False
            pnlCAM.Visible = False
        End If

    End Sub
    Private Sub ChkUte_CheckedChanged(sender As Object, e As EventArgs) Handles chkUte.CheckedChanged
        If chkUte.Checked Then
            facc.bUte = True
            pnlUte.Visible = True

            ' The user limit lives in column 2 and is editable. A value of 0 means none was set
            ' and is shown in grey instead of pass or fail.
            Dim v As Double = facc.Item(facc.DestUso, 2)
            txtD2mnTwUte.Text = v.ToString
            txtD2mnTwUte.BackColor = If(v = 0, Color.LightGray, If(facc.Indice >= v, Color.LightGreen, Color.Salmon))
            If chkRwSerr.Checked Then ScriviRwMin()
        Else
            facc.bUte = False
            pnlUte.Visible = False
        End If
    End Sub

    Private Sub TxtD2mnTwUte_Validated(sender As Object, e As EventArgs) Handles txtD2mnTwUte.Validated
        Dim v As Double = ZenvozoUtil.Val(txtD2mnTwUte.Text)
        ' Stored under the current use type, so each use type keeps its own user limit.
        facc.Item(facc.DestUso, 2) = v
        txtD2mnTwUte.BackColor = If(v = 0, Color.LightGray, If(facc.Indice >= v, Color.LightGreen, Color.Salmon))
        If chkRwSerr.Checked Then ScriviRwMin()
    End Sub

    Private Sub BtnInfo_Click(sender As Object, e As EventArgs) Handles BtnInfo.Click
        MessageBox.Show("Il calcolo viene effettuato considerando la prescrizione più restrittiva indicata nei valori di riferimento.", "?", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
    End Sub

    Private Sub btnAgg_Click_1(sender As Object, e As EventArgs)

    End Sub
End Class
