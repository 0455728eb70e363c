' A Windows Forms editor for sound absorption elements kept in the alpha table of a SQLite
' connection. Picking a category runs CaricaMat to fill grdElem. Clicking a row loads that record
' into the shared elem, and CaricaElem copies it into the editor controls. Edits to the
' description, the radio buttons and the six band cells write straight into elem and redraw
' chrAlpha. Salva therefore stores whatever elem currently holds, and the list is reloaded
' afterwards. Deletion acts on the rows ticked in checkbox column 7 of grdElem.
Imports System.Data.SQLite
Imports it.zenvozo.base
Public Class FrmAssUte
    ''' <summary>
    ''' The single element being edited. Every editor handler reads or writes it, and BtnNuovo swaps
    ''' in a fresh one.
    ''' </summary>
    Dim elem As New ClsElemAssorb

    Private Sub FrmAssUte_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Index 2 lists every item; selecting it loads them, and saving or deleting reloads the same list.
        cboCat.SelectedIndex = 2
    End Sub
    Sub New()
        InitializeComponent()

        Prog.ColForm(Me)
        BindMathLogic(Me)

        ' Six rows, one per octave band. Row index i matches elem.Alpha(i), which CaricaElem and
        ' GrdAlpha_CellValueChanged depend on.
        With grdAlpha.Rows
            .Add(6)
            .Item(0).HeaderCell.Value = "125Hz"
            .Item(1).HeaderCell.Value = "250Hz"
            .Item(2).HeaderCell.Value = "500Hz"
            .Item(3).HeaderCell.Value = "1kHz"
            .Item(4).HeaderCell.Value = "2kHz"
            .Item(5).HeaderCell.Value = "4kHz"
        End With
    End Sub
    Private Sub CboCat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCat.SelectedIndexChanged
        If cboCat.SelectedIndex < 0 Then Exit Sub
        CaricaMat(cboCat.SelectedIndex)
    End Sub
    Private Sub CaricaMat(tipoCbo As Integer)
        Dim cmd As New SQLiteCommand With {.Connection = ZenvozoIO.connUte}
        ' A tipoCbo of 0 or 1 filters on tipo; 2 or higher lists every type. Either way only rows
        ' with azienda 'UTE' or null are returned.
        If tipoCbo < 2 Then
            cmd.CommandText = String.Format("SELECT * FROM alpha WHERE (azienda='UTE' OR azienda IS NULL) AND tipo={0} ORDER BY nr", tipoCbo)
        Else
            cmd.CommandText = "SELECT * FROM alpha WHERE (azienda='UTE' OR azienda IS NULL) ORDER BY nr"
        End If
        Dim dr As SQLiteDataReader
        Try
            dr = cmd.ExecuteReader()
        Catch ex As Exception
            If ex.Message Like "*no such table*" Then CreaTabellaAlpha(ZenvozoIO.connUte)
            If ex.Message Like "*azienda*" Then
                If tipoCbo < 2 Then
                    cmd.CommandText = String.Format("SELECT * FROM alpha WHERE tipo={0} ORDER BY nr", tipoCbo)
                Else
                    cmd.CommandText = "SELECT * FROM alpha ORDER BY nr"
                End If
            End If
            dr = cmd.ExecuteReader
        End Try
        With grdElem
            .Rows.Clear()
            Do While dr.Read
                .Rows.Add()
                With .Rows(.Rows.Count - 1)
                    .HeaderCell.Value = dr("nr").ToString()
                    .Cells(0).Value = dr("descr")
                    ' The bands are read by position from the Hz125 ordinal, so the table must
                    ' keep its six band columns consecutive. Cell 0 holds descr and cells 1–6 hold
                    ' the bands, e.g. the band at ordinal j+3 goes to cell 4.
                    Dim j As Integer = dr.GetOrdinal("Hz125")
                    For i As Integer = j To j + 5
                        .Cells(i - j + 1).Value = CDbl(dr(i)).ToString("0.00")
                    Next
                End With
            Loop
            .CurrentCell = Nothing
        End With
        dr.Close()
    End Sub
    Private Sub GrdElem_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdElem.CellClick
        If e.RowIndex < 0 Then Exit Sub
        ' The row header keeps nr as text, and it is converted back to Integer here.
        Dim nr As Integer = grdElem.Rows(e.RowIndex).HeaderCell.Value
        Dim cmd As New SQLiteCommand(String.Format("SELECT * FROM alpha WHERE nr={0}", nr), ZenvozoIO.connUte)
        Dim dr As SQLiteDataReader = cmd.ExecuteReader
        dr.Read()
        With elem
            .Tipo = dr("tipo")
            .descr = dr("descr").ToString
            Dim j As Integer = dr.GetOrdinal("Hz125")
            For i As Integer = j To j + 5
                .Alpha(i - j) = dr(i)
            Next
        End With
        dr.Close()
        CaricaElem()
    End Sub

    Private Sub CaricaElem()
        With elem
            ' Tipo 0 selects the coefficient option and any other value selects the area option.
            ' Checking a button also fires RbtDato_CheckedChanged, which sets Tipo again from the
            ' button's Tag.
            If .Tipo = 0 Then
                rbtDatoCoeff.Checked = True
            Else
                rbtDatoArea.Checked = True
            End If
            txtDescr.Text = .descr
            For i As Integer = 0 To 5
                grdAlpha.Rows(i).Cells(0).Value = .Alpha(i).ToString("0.00")
            Next
            grdAlpha.CurrentCell = Nothing
            .Disegna(chrAlpha)
        End With
    End Sub
    Private Sub RbtDato_CheckedChanged(sender As Object, e As EventArgs) Handles rbtDatoArea.CheckedChanged, rbtDatoCoeff.CheckedChanged
        With CType(sender, RadioButton)
            ' Both buttons raise the event, but only the one becoming checked acts. Its Text
            ' becomes the column header and its Tag becomes Tipo.
            If Not .Checked Then Exit Sub
            grdAlpha.Columns(0).HeaderText = .Text
            elem.Tipo = CByte(.Tag)
            elem.Disegna(chrAlpha)
        End With

    End Sub
    Private Sub TxtDescr_TextChanged(sender As Object, e As EventArgs) Handles txtDescr.TextChanged
        elem.descr = Trim(txtDescr.Text)
    End Sub
    Private Sub GrdAlpha_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles grdAlpha.CellValueChanged
        If e.RowIndex < 0 Then Exit Sub
        If e.ColumnIndex < 0 Then Exit Sub
        Dim vs As String = grdAlpha.Rows(e.RowIndex).Cells(0).Value.ToString
        ' The grid has only column 0, so the edited row index alone picks the band.
        elem.Alpha(e.RowIndex) = ZenvozoUtil.Val(vs)
        elem.Disegna(chrAlpha)

    End Sub

    Private Sub BtnSalva_Click(sender As Object, e As EventArgs) Handles btnSalva.Click
        ' TxtDescr_TextChanged stores the trimmed text, so a description made only of spaces
        ' counts as empty here.
        If String.IsNullOrEmpty(elem.descr) Then
            MessageBox.Show("Inserire la descrizione dell'elemento da salvare", "Salva")
            txtDescr.Focus()
            Exit Sub
        End If
        elem.Salva(ZenvozoIO.connUte)
        ' With no category selected, the list falls back to index 2 (all types).
        CaricaMat(If(cboCat.SelectedIndex < 0, 2, cboCat.SelectedIndex))
    End Sub

    Private Sub BtnNuovo_Click(sender As Object, e As EventArgs) Handles btnNuovo.Click
        elem = New ClsElemAssorb
        CaricaElem()
    End Sub

    Private Sub BtnElimina_Click(sender As Object, e As EventArgs) Handles btnElim.Click
        Dim cmd As New SQLiteCommand("", ZenvozoIO.connUte)
        If MessageBox.Show("Eliminare gli elementi selezionati?", "Elimina",
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub

        ' Each ticked row is deleted by the nr in its header, using a throwaway ClsElemAssorb so
        ' elem is left untouched.
        For Each row As DataGridViewRow In grdElem.Rows.Cast(Of DataGridViewRow)().Where(Function(x) x.Cells(7).Value)
            Dim nr As Integer = row.HeaderCell.Value
            With New ClsElemAssorb
                .Elimina(ZenvozoIO.connUte, nr)
            End With
        Next
        CaricaMat(cboCat.SelectedIndex)
        ' Unchecking chkSel fires ChkSel_CheckedChanged, which clears every tick and disables
        ' btnElim.
        If chkSel.Checked Then chkSel.Checked = False
    End Sub


    Private Sub ChkSel_CheckedChanged(sender As Object, e As EventArgs) Handles chkSel.CheckedChanged
        For Each r As DataGridViewRow In grdElem.Rows
            r.Cells(7).Value = chkSel.Checked
        Next
        grdElem.CurrentCell = Nothing
        ' The button is enabled only when everything is ticked and the list is not empty.
        btnElim.Enabled = chkSel.Checked AndAlso grdElem.Rows.Cast(Of DataGridViewRow)().Any()
    End Sub
    Private Sub GrdElem_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles grdElem.ColumnWidthChanged
        ' Whenever a column width changes, ZenvozoForm.DisegnaChkSelInGrd lays chkSel out again
        ' against grdElem.
        ZenvozoForm.DisegnaChkSelInGrd(chkSel, grdElem, 0)
    End Sub
    Private Sub GrdElem_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles grdElem.CurrentCellDirtyStateChanged
        With grdElem
            If Not (.CurrentCell.RowIndex >= 0 AndAlso .CurrentCell.ColumnIndex >= 7) Then Exit Sub

            ' Clicking a checkbox only marks the cell dirty. Committing at once stores the new
            ' value, so btnElim's state reflects the tick immediately: it is enabled while at
            ' least one row is ticked.
            If .IsCurrentCellDirty AndAlso .CurrentCell.ColumnIndex = 7 Then
                .CommitEdit(DataGridViewDataErrorContexts.Commit)
                btnElim.Enabled = .Rows.Cast(Of DataGridViewRow)().Any(Function(x) Convert.ToBoolean(x.Cells(7).Value))
            End If
        End With
    End Sub
End Class
