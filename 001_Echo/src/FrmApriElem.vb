' Lists saved elements of one kind from the user SQLite database in a grid, lets the user tick
' rows, then loads the ticked elements into the project through FrmRap.Aggiungi or deletes them.
' The caller sets tipoRap before the form loads. Load copies it into tr, the partition radio
' buttons may remap tr, and Carica builds the query for tr and rebinds the grid. Open and delete
' both read the same tick column (index 2) and branch on Prog.TipoCalc and tr. The tick count
' decides whether the two buttons are enabled.
Imports it.zenvozo.base
Public Class FrmApriElem

    ''' <summary>
    ''' Kind code of the element requested by the caller. The code handles 0 to 9, 13 and 17, and
    ''' tipoRap above 5 selects the variant codes.
    ''' </summary>
    Public tipoRap As Byte
    ''' <summary>
    ''' Kind code actually queried and opened. It starts equal to tipoRap and is changed only by the
    ''' partition radio buttons.
    ''' </summary>
    Private tr As Byte
    ''' <summary>
    ''' Mirrors the nrElem spinner as an integer and is updated on every change.
    ''' </summary>
    Public nr As Integer
    ''' <summary>
    ''' True while InitializeComponent runs, so radio events raised during construction do not query
    ''' the database.
    ''' </summary>
    Private bLoading As Boolean = True

    Public Sub New()
        InitializeComponent()
        Prog.ColForm(Me)
    End Sub

    Private Sub FrmApriElem_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Cleared first so the radio checks set below reach RbtPartiz_CheckedChanged, which runs
        ' Carica.
        bLoading = False
        ZenvozoForm.EnableDoubleBuffered(grdElem)
        ChkSel.Checked = False
        tr = tipoRap
        ' Unchecking every radio first makes the later Checked = True a real change, so
        ' CheckedChanged fires even if the designer had already checked that button.
        PnlPartiz.Controls.OfType(Of RadioButton).ToList().ForEach(Sub(x As RadioButton)
                                                                       x.Checked = False
                                                                   End Sub)
        ' Samples (TipoCalc 2) and kinds 1 and 9 offer no partition choice, so the grid loads at
        ' once with tr unchanged.
        If (Prog.TipoCalc = 2 OrElse tr = 1 Or tr = 9) Then
            PnlPartiz.Visible = False
            Carica()
            Return
        End If
        PnlPartiz.Controls.OfType(Of RadioButton).ToList().ForEach(Sub(x As RadioButton)
                                                                       x.Enabled = True
                                                                   End Sub)
        ' Checking a radio here triggers the handler, which remaps tr and loads the grid. For 4
        ' and 5 nothing is checked, so no query runs until the user picks a radio.
        Select Case tr
            Case 2, 6
                PnlPartiz.Visible = True
                RbtPartizRwSol.Enabled = False
                RbtPartizRwPar.Checked = True
            Case 0, 8
                PnlPartiz.Visible = True
                RbtPartizRwPar.Enabled = False
                RbtPartizRwSol.Checked = True
            Case 3, 7, 13, 17
                PnlPartiz.Visible = True
                RbtPartizLnw.Checked = True
            Case 1, 4, 5
        End Select
    End Sub

    Private Sub RbtPartiz_CheckedChanged(sender As Object, e As EventArgs) Handles RbtPartizRwPar.CheckedChanged, RbtPartizRwSol.CheckedChanged, RbtPartizLnw.CheckedChanged
        Dim rb As RadioButton = CType(sender, RadioButton)
        If bLoading OrElse Not rb.Checked Then Return
        ' The Tag holds the base code 0, 2 or 3, which is shifted to the variant code when tipoRap
        ' is above 5. For example, with tipoRap 6 the Lnw tag 3 becomes 7 and then 17. With
        ' tipoRap 2 it becomes 13.
        tr = CByte(rb.Tag)
        Select Case tr
            Case 0
                If (tipoRap > 5) Then tr = 8
            Case 2
                If (tipoRap > 5) Then tr = 6
            Case 3
                If (tipoRap > 5) Then tr = 7
                If (tipoRap = 2 OrElse tipoRap = 6) Then tr += CByte(10)
        End Select
        Carica()
    End Sub

    Private Sub Carica()
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()
        Dim sql As String = ""
        If (Prog.TipoCalc = 2) Then
            PnlPartiz.Visible = False
            sql = String.Format("SELECT ID, descr, Xh AS indice FROM calc WHERE tipo={0}", tr)
        Else
            ' Kinds 6 and 8 read DnTw in place of indice. Both are aliased as indice so the grid
            ' column binds the same way.
            Dim d As String = If(tr = 6 OrElse tr = 8, "DnTw", "indice")
            Select Case tr
                Case 1
                    ' WHERE 1=1 lets the filter clause below always start with AND.
                    sql = String.Format("SELECT ID, descr, {0} AS indice FROM facciate WHERE 1=1", d)
                Case 0, 2, 6, 8
                    sql = String.Format("SELECT ID, descr, {0} AS indice FROM divisori WHERE tipo={1}", d, tr)
                Case 3, 7, 13, 17
                    ' When tr equals tipoRap the rows of code tr+10 are included too, so tr 3
                    ' lists tipo 3 and 13. A remapped tr such as 13 lists only its own code.
                    sql = String.Format("SELECT ID, descr, {0} AS indice FROM calpestio ", d) &
                          String.Format("WHERE {0}", If(tr = tipoRap, String.Format("(tipo={0} OR tipo={1})", tr, tr + 10), String.Format("tipo={0}", tr)))
                Case 9
                    sql = String.Format("SELECT ID, descr, {0} AS indice FROM assorb WHERE 1=1", d)
            End Select
        End If
        ' The filter text goes through a parameter, and the wildcards are added when it is bound.
        If Not String.IsNullOrEmpty(txtFiltro.Text) Then
            sql &= " AND descr LIKE @filtro"
        End If
        sql &= " ORDER BY ID"
        Dim tabella As New DataTable
        Try
            Using cmd As New SQLite.SQLiteCommand(sql, ZenvozoIO.connUte)
                If Not String.IsNullOrEmpty(txtFiltro.Text) Then
                    cmd.Parameters.AddWithValue("@filtro", "%" & txtFiltro.Text & "%")
                End If
                tabella.Load(cmd.ExecuteReader())
            End Using
        Catch ex As Exception
            ' On failure the grid is emptied and both buttons disabled. A missing table is not
            ' reported, and any other error is shown to the user.
            grdElem.DataSource = Nothing
            btnApri.Enabled = False
            btnElim.Enabled = False
            Cursor.Current = Cursors.Default
            Application.DoEvents()
            If Not ex.Message Like "*no such table*" Then MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
        grdElem.DataSource = Nothing
        Try
            ' WM_SETREDRAW stops grid painting while the new table is bound, and
            ' the Finally block turns painting back on.
            ZenvozoForm.SendMessage(grdElem.Handle, WM_SETREDRAW, False, 0)
            grdElem.SuspendLayout()
            ' Autosizing is switched off for the bind and restored in Finally, so the grid is not
            ' measured row by row while it fills.
            grdElem.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            grdElem.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            ' Only the designer columns are shown, mapped by name to the query's descr and indice
            ' fields.
            grdElem.AutoGenerateColumns = False
            grdElem.Columns("colDescr").DataPropertyName = "descr"
            grdElem.Columns("colIndice").DataPropertyName = "indice"
            grdElem.DataSource = tabella
        Finally
            ' A freshly bound table has no ticked rows, so both buttons start disabled.
            btnApri.Enabled = False
            btnElim.Enabled = False
            grdElem.ResumeLayout()
            ZenvozoForm.SendMessage(grdElem.Handle, WM_SETREDRAW, True, 0)
            grdElem.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
            grdElem.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
            grdElem.Refresh()
            grdElem.CurrentCell = Nothing
        End Try
        Cursor.Current = Cursors.Default
        Application.DoEvents()
    End Sub

    Private Sub BtnApri_Click(sender As Object, e As EventArgs) Handles btnApri.Click
        Cursor.Current = Cursors.WaitCursor
        ' Column 2 is the tick column. The ID is read from the bound data row.
        For Each r As DataGridViewRow In grdElem.Rows.Cast(Of DataGridViewRow).Where(Function(x As DataGridViewRow) CBool(x.Cells(2).Value))
            ' The ID comes from the bound DataRow, not from the row header, which only displays
            ' it.
            Dim ID As Integer = CInt(CType(r.DataBoundItem, DataRowView).Row("ID"))
            If (Prog.TipoCalc = 2) Then
                ' Samples are opened with tipoRap, never with the remapped tr.
                Dim camp As New ClsCampione(Prog.Bfiducia) With {.Tipo = tipoRap}
                camp.Apri(ZenvozoIO.connUte, tipoRap, ID)
                FrmRap.Aggiungi(camp)
            Else
                ' Plain ClsRap stays only if tr matches none of the cases.
                Dim rap As ClsRap = New ClsRap
                Select Case tr
                    Case 1
                        rap = New ClsFacciata()
                    Case 0, 2, 6, 8
                        rap = New ClsDivisorio(tr, Nothing)
                    Case 3, 7, 13, 17
                        rap = New ClsCalpestio(tr, Nothing)
                    Case 9
                        rap = New ClsAssorb
                End Select
                rap.Apri(ZenvozoIO.connUte, ID)
                ' Walls with a non-empty Descr are merged into Prog.ParProg. Duplicates by Descr
                ' keep their first occurrence, an existing entry with the same Descr is replaced
                ' in place, and any other is appended.
                Dim lPa As New List(Of ClsPareteAcu)
                rap.ForEachParete(Sub(lista As List(Of ClsPareteAcu))
                                      lPa.AddRange(lista.Where(Function(p) Not String.IsNullOrEmpty(p.Descr)))
                                  End Sub)
                For Each x As ClsPareteAcu In lPa.GroupBy(Function(p) p.Descr).Select(Function(g) g.First).ToList
                    Dim d As String = x.Descr
                    Dim y As ClsPareteAcu = Prog.ParProg.FirstOrDefault(Function(p) p.Descr = d)
                    If (y IsNot Nothing) Then
                        Prog.ParProg(Prog.ParProg.IndexOf(y)) = x
                    Else
                        Prog.ParProg.Add(x)
                    End If
                Next
                rap.DestUso = Prog.DestUso

                ' When the user chose a different partition, the loaded object is rebuilt from the
                ' other kind with code tr. For example, tipoRap 2 with Lnw chosen loads a
                ' ClsCalpestio with tr 13, and it is wrapped in a ClsDivisorio.
                If tr <> tipoRap Then
                    Select Case tipoRap
                        Case 1, 4, 5
                        Case 0, 2, 6, 8
                            rap = New ClsDivisorio(tr, CType(rap, ClsCalpestio))
                        Case 3, 7, 13, 17
                            If TypeOf rap Is ClsDivisorio Then rap = New ClsCalpestio(tr, CType(rap, ClsDivisorio))
                    End Select
                End If
                ' The index is computed after DestUso and any conversion are applied, just before
                ' the element is added.
                rap.CalcIndice()
                FrmRap.Aggiungi(rap)
            End If
        Next
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub BtnElim_Click(sender As Object, e As EventArgs) Handles btnElim.Click
        Dim ris As DialogResult = MessageBox.Show("Eliminare gli elementi selezionati?", "Elimina", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If (ris = DialogResult.No) Then Return
        ' Deletion needs only the ID, so each kind is built with a fixed code.
        For Each r As DataGridViewRow In grdElem.Rows.Cast(Of DataGridViewRow).Where(Function(x As DataGridViewRow) CBool(x.Cells(2).Value))
            Dim ID As Integer = CInt(CType(r.DataBoundItem, DataRowView).Row("ID"))
            If (Prog.TipoCalc = 2) Then
                Dim camp As New ClsCampione(Prog.Bfiducia) With {.Tipo = tipoRap}
                camp.Elimina(ZenvozoIO.connUte, ID)
                Continue For
            End If
            Select Case tr
                Case 1
                    Dim rap As ClsFacciata = New ClsFacciata
                    rap.Elimina(ZenvozoIO.connUte, ID)
                Case 0, 2, 6, 8
                    Dim rap As ClsDivisorio = New ClsDivisorio(0, Nothing)
                    rap.Elimina(ZenvozoIO.connUte, ID)
                Case 3, 7, 13, 17
                    Dim rap As ClsCalpestio = New ClsCalpestio(3, Nothing)
                    rap.Elimina(ZenvozoIO.connUte, ID)
                Case 9
                    Dim rap As ClsAssorb = New ClsAssorb
                    rap.Elimina(ZenvozoIO.connUte, ID)
            End Select
        Next
        ' Reload so the deleted rows disappear and the buttons are reset.
        Carica()
    End Sub

    Private Sub NrElem_ValueChanged(sender As Object, e As EventArgs) Handles nrElem.ValueChanged
        nr = Convert.ToInt32(nrElem.Value)
    End Sub

    Private Sub TxtFiltro_TextChanged(sender As Object, e As EventArgs) Handles txtFiltro.TextChanged
        ' Every keystroke runs a new query.
        Carica()
    End Sub

    Private Sub ChkSel_CheckedChanged(sender As Object, e As EventArgs) Handles ChkSel.CheckedChanged
        For Each r As DataGridViewRow In grdElem.Rows
            ' Ticks or clears every row. The button state then follows the checkbox and whether
            ' the grid has rows.
            r.Cells(2).Value = ChkSel.Checked
        Next
        grdElem.CurrentCell = Nothing
        ' This local shadows the nr field and only counts grid rows.
        Dim nr As Integer = grdElem.Rows.Count
        btnApri.Enabled = (ChkSel.Checked AndAlso nr > 0)
        btnElim.Enabled = (ChkSel.Checked AndAlso nr > 0)
    End Sub

    Private Sub GrdElem_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles grdElem.ColumnWidthChanged
        ZenvozoForm.DisegnaChkSelInGrd(ChkSel, grdElem, 0)
    End Sub

    Private Sub FrmApriElem_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ZenvozoForm.DisegnaChkSelInGrd(ChkSel, grdElem, 0)
    End Sub

    Private Sub GrdElem_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles grdElem.CellFormatting
        ' Header cells (row -1) and rows without a DataRowView are skipped.
        If (e.RowIndex < 0) Then Return
        Dim r As DataGridViewRow = grdElem.Rows(e.RowIndex)
        Dim rv As DataRowView = TryCast(r.DataBoundItem, DataRowView)
        If (rv Is Nothing) Then Return
        Dim id As String = rv.Row("ID").ToString()
        ' The header is written only when it differs, so repeated formatting passes do not
        ' reassign it.
        If (r.HeaderCell.Value IsNot Nothing AndAlso r.HeaderCell.Value.ToString() = id) Then Return
        r.HeaderCell.Value = id
    End Sub

    Private Sub GrdElem_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles grdElem.CurrentCellDirtyStateChanged, grdElem.CellContentClick
        ' Reacts only to the tick column. Committing at once makes the new value visible to the
        ' count below without waiting for the cell to lose focus. Mono raises only
        ' CellContentClick for a tick, and never marks the cell dirty.
        If grdElem.CurrentCell.RowIndex < 0 OrElse grdElem.CurrentCell.ColumnIndex <> 2 Then Return
        grdElem.CommitEdit(DataGridViewDataErrorContexts.Commit)
        ' Counts ticked rows after the commit, so the count includes the click that raised this
        ' event.
        Dim vis As Integer = grdElem.Rows.Cast(Of DataGridViewRow).Count(Function(r As DataGridViewRow) Convert.ToBoolean(r.Cells(2).Value))
        btnApri.Enabled = (vis > 0)
        btnElim.Enabled = (vis > 0)
    End Sub

End Class
