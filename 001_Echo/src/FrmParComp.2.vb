' Edits a ClsParComp held in pc: a main wall (ParPrinc) plus a grid of extra elements, each with a
' description, Rw and area. The caller must assign pc before the form activates, because Activated
' copies its values into the controls. Edits are written straight back into pc. Edits to values
' that feed the result also call Aggiorna, which runs CalcRwM and shows the recalculated figures.
' OK and Cancel only set DialogResult, since pc has already been changed in place.
Imports it.zenvozo.base

Public Class FrmParComp
    Public pc As ClsParComp
    Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        Prog.ColForm(Me)
        BindMathLogic(Me)

        ' Aggiungere qualsiasi istruzione di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

    ''' <summary>
    ''' Runs on every activation, including when focus returns after a FrmArchElem dialog closes, so
    ''' the controls are reloaded from pc each time. Setting TxtDescr here fires TextChanged, which
    ''' writes the same text back into pc.
    ''' </summary>
    Private Sub FrmParComp_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        TxtDescr.Text = pc.Descr
        TxtAreaTot.Text = pc.Area.ToString("0.00")

        CaricaP()
        AggElementi()
        Aggiorna()
    End Sub

    Private Sub TxtDescr_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtDescr.TextChanged
        pc.Descr = TxtDescr.Text
    End Sub

    Private Sub BtnAggP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAggP.Click
        Using f As New FrmArchElem
            ' Recursive selector that returns the TextBox and Button controls of a container and
            ' of every nested child container. It can call itself because tb is assigned before it
            ' is first invoked.
            Dim tb As Func(Of Control, IEnumerable(Of Control)) = Function(contenitore As Control) contenitore.Controls.Cast(Of Control).Where(Function(c) TypeOf c Is TextBox OrElse TypeOf c Is Button).Concat(contenitore.Controls.Cast(Of Control).SelectMany(tb))
            f.btnApri1.Visible = True
            f.btnApriMany.Visible = False
            ' Disables those controls in the detail panel, so the archive dialog is used only to
            ' pick an entry, not to edit it.
            tb(f.PnlDettElem).ToList.ForEach(Sub(x) x.Enabled = False)
            If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The dialog hands back the chosen wall through its Tag.
                pc.ParPrinc = TryCast(f.Tag, ClsPareteAcu)
                CaricaP()
            End If
        End Using
    End Sub

    Private Sub CaricaP()
        With pc.ParPrinc
            TxtDescrP.Text = .Descr
            TxtRwP.Text = .Acu.Rw.ToString("0.0")
            TxtMsP.Text = .MassaSup.ToString("0.0")
        End With

        Aggiorna()
    End Sub

    Private Sub TxtDescrP_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDescrP.Validated
        pc.ParPrinc.Descr = TxtDescrP.Text
    End Sub

    Private Sub TxtRwP_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtRwP.Validated
        pc.ParPrinc.Acu.Rw = ZenvozoUtil.Val(TxtRwP.Text)
        Aggiorna()
    End Sub

    Private Sub TxtAreaTot_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtAreaTot.Validated
        pc.Area = ZenvozoUtil.Val(TxtAreaTot.Text)
        Aggiorna()
    End Sub

    Private Sub TxtMsP_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtMsP.Validated
        pc.ParPrinc.MassaSup = ZenvozoUtil.Val(TxtMsP.Text)
    End Sub

    ''' <summary>
    ''' CalcRwM must run before the labels are read, because it updates the pc.Acu.Rw value shown in
    ''' LblRwM.
    ''' </summary>
    Private Sub Aggiorna()
        pc.CalcRwM()
        LblAreaP.Text = pc.ParPrinc.Area.ToString("0.00")
        LblRwM.Text = pc.Acu.Rw.ToString("0.0")
    End Sub


    ''' <summary>
    ''' Index is 1-based: element 3 goes to grid row 2, and that row's header shows "3". The delete
    ''' click reads this header number back to find the element.
    ''' </summary>
    Private Sub ScriviRiga(ByVal Index As Integer)
        With GrdElem.Rows(Index - 1)
            .HeaderCell.Value = Index.ToString

            .Cells(0).Value = pc.Item(Index - 1).Descr
            .Cells(1).Value = pc.Item(Index - 1).Acu.Rw.ToString("0.0")
            .Cells(2).Value = pc.Item(Index - 1).Area.ToString("0.00")

            GrdElem.CurrentCell = GrdElem.Rows(Index - 1).Cells(0)
        End With
    End Sub

    Private Sub BtnAggNuovo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnAggNuovo.Click
        Dim p As New ClsPareteAcu
        pc.AddElem(p)
        GrdElem.Rows.Add()
        ScriviRiga(pc.Elem.Count)
        Aggiorna()
    End Sub

    Private Sub BtnAggArch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAggArch.Click
        Using f As New FrmArchElem
            Dim tb As Func(Of Control, IEnumerable(Of Control)) = Function(contenitore As Control) contenitore.Controls.Cast(Of Control).Where(Function(c) TypeOf c Is TextBox OrElse TypeOf c Is Button).Concat(contenitore.Controls.Cast(Of Control).SelectMany(tb))
            f.btnApri1.Visible = True
            f.btnApriMany.Visible = False
            tb(f.PnlDettElem).ToList.ForEach(Sub(x) x.Enabled = False)
            If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
                pc.AddElem(TryCast(f.Tag, ClsPareteAcu))
                GrdElem.Rows.Add()
                ScriviRiga(pc.Elem.Count)
                Aggiorna()
            End If
        End Using
    End Sub

    Private Sub GrdElem_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GrdElem.CellClick
        ' Column 3 acts as the delete column, and clicks on the header row (RowIndex -1) are
        ' ignored.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = 3 Then
            Dim Index = CType(GrdElem.Rows(e.RowIndex).HeaderCell.Value, Integer)
            ' The element is deleted on any answer other than No.
            If MessageBox.Show(String.Format("Eliminare '{0}'?", pc.Item(Index - 1).Descr), "Elimina", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.No Then
                pc.ElimElem(Index - 1)
                ' Rebuilding the grid renumbers the headers, so they stay aligned with the shifted
                ' element indexes.
                AggElementi()
            End If

        End If
    End Sub

    Private Sub AggElementi()
        GrdElem.Rows.Clear()

        If pc.Elem.Any Then
            ' Adds every row in one call before filling them, because ScriviRiga expects its row
            ' to already exist.
            GrdElem.Rows.Add(pc.Elem.Count)
            For i As Integer = 1 To pc.Elem.Count
                ScriviRiga(i)
            Next
            ' Clears the selection that the last ScriviRiga call left on the final row.
            GrdElem.CurrentCell = Nothing
        End If
    End Sub

    Private Sub GrdElem_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GrdElem.CellEndEdit
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            If e.ColumnIndex = 0 Then
                ' RowIndex is used directly as the element index, which relies on the grid rows
                ' being in the same order as pc.Elem.
                pc.Item(e.RowIndex).Descr = GrdElem.Rows(e.RowIndex).Cells(0).Value.ToString
            Else
                ' Columns 1 and 2 hold numbers, so the cell text is parsed with ZenvozoUtil.Val
                ' before it is stored as Rw or area.
                Dim v As Double = ZenvozoUtil.Val(GrdElem.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString)
                Select Case e.ColumnIndex
                    Case 1
                        pc.Item(e.RowIndex).Acu.Rw = v
                    Case 2
                        pc.Item(e.RowIndex).Area = v
                End Select
            End If
            Aggiorna()
        End If
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub BtnEsci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAnnulla.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
