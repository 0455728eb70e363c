' Dialog for editing one ClsTrasmLat entry: a description, two groups of wall elements (S and R),
' the value Ah and the value Cd with its checkbox, and the resulting Dns. On every activation the
' entry is looked up again through TipoRap, IDdiv and IDtl, and Carica refills all the controls.
' Each edit is written straight into tl, and most edits then call Aggiorna, which runs tl.CalcDns
' and refreshes the result labels. Row i of each grid is kept matched to element i of its group,
' so adding and deleting always change the model and the grid together.
Imports System
Imports System.Windows.Forms
Imports it.zenvozo.base

Public Class FrmTrasmLat

    ''' <summary>
    ''' The entry being edited. Handlers change it in place, and the form keeps no copy to restore
    ''' when Cancel is pressed.
    ''' </summary>
    Private tl As ClsTrasmLat
    ''' <summary>
    ''' IDdiv, IDtl and TipoRap are the lookup keys used in Activated, so the caller must set them
    ''' before the form is shown.
    ''' </summary>
    Public IDdiv As Integer
    Public IDtl As Integer
    Public TipoRap As Byte

    Sub New()

        InitializeComponent()

        Prog.ColForm(Me)

        BindMathLogic(Me)

        LblNota.BackColor = Color.Yellow
        LblNota.ForeColor = Color.Black
        ' dimensioni della form
        Me.Size = New System.Drawing.Size(725, 675)

    End Sub

    'evento activated
    Private Sub FrmTrasmLat_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated

        ' This runs on every activation, not only the first, so the grids are cleared and rebuilt
        ' each time the form regains focus.
        tl = CType(Prog.calcoli(TipoRap)(IDdiv), ClsDivisorio).trasmLat(IDtl)
        Carica()
    End Sub

    'aggiorno le variabili
    Private Sub TxtDescr_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtDescr.TextChanged

        tl.Descr = TxtDescr.Text

    End Sub

    Private Sub TxtAreaS_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtAreaS.TextChanged

        ' While Carica is filling the form, setting TxtAreaS.Text also fires this handler, so
        ' loading writes the area back into the model and recalculates.
        tl.ParCompS.Area = ZenvozoUtil.Val(TxtAreaS.Text)
        Aggiorna()

    End Sub

    Private Sub TxtAreaR_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtAreaR.TextChanged

        tl.ParCompR.Area = ZenvozoUtil.Val(TxtAreaR.Text)
        Aggiorna()

    End Sub

    Private Sub TxtAh_Validated(sender As Object, e As EventArgs) Handles TxtAh.Validated

        ' A zero value is stored anyway. The result label is set to 0.0 and focus goes back to the
        ' box, and no recalculation runs until a nonzero value is validated.
        tl.Ah = ZenvozoUtil.Val(TxtAh.Text)
        If tl.Ah = 0 Then
            MessageBox.Show("Inserire un valore > 0", "!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            LblDns.Text = "0.0"
            TxtAh.Focus()
        Else
            Aggiorna()
        End If

    End Sub

    Private Sub ChkCd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkCd.CheckedChanged

        ' The checkbox is stored as 1 for checked and 0 for unchecked. Writing tl.Cd into TxtCd
        ' then fires TxtCd_TextChanged, which stores Cd again and calls Aggiorna.
        tl.BposPorte = Convert.ToByte(ChkCd.Checked)
        TxtCd.Text = tl.Cd.ToString

    End Sub

    Private Sub TxtCd_Validated(sender As Object, e As EventArgs) Handles TxtCd.Validated

        tl.Cd = ZenvozoUtil.Val(TxtCd.Text)

    End Sub

    Private Sub GrdStruttS_CellEndEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GrdStruttS.CellEndEdit


        ' Clicks on headers give a negative index and are ignored.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then

            Dim String1 As String

            String1 = GrdStruttS.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString

            ' Column 1 holds the area, and column 0 (the only other editable value) holds Rw. The
            ' row index is used directly as the element index.
            If (e.ColumnIndex = 1) Then
                tl.ParCompS.Item(e.RowIndex).Area = ZenvozoUtil.Val(String1)
            Else
                tl.ParCompS.Item(e.RowIndex).Acu.Rw = ZenvozoUtil.Val(String1)
            End If

            Aggiorna()

        End If


    End Sub

    Private Sub GrdStruttR_CellEndEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GrdStruttR.CellEndEdit


        ' This is the same guard as in the S grid, written as an early exit.
        If e.RowIndex < 0 Or e.ColumnIndex < 0 Then Exit Sub

        Dim String1 As String

        String1 = GrdStruttR.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString

        If (e.ColumnIndex = 1) Then
            tl.ParCompR.Item(e.RowIndex).Area = ZenvozoUtil.Val(String1)
        Else
            tl.ParCompR.Item(e.RowIndex).Acu.Rw = ZenvozoUtil.Val(String1)
        End If

        Aggiorna()

    End Sub

    ''' <summary>
    ''' Fills every control from tl. Several assignments fire change handlers that write back into
    ''' tl and recalculate along the way.
    ''' </summary>
    Private Sub Carica()
        'carica le variabili nella form

        Dim Cd As Double

        TxtDescr.Text = tl.Descr

        ' Struttura 1
        With tl.ParCompS

            GrdStruttS.Rows.Clear()
            LblRwS.Text = .ParPrinc.Acu.Rw.ToString

            ' carica le righe della struttura se presenti
            If .Elem.Any Then
                TxtAreaS.Text = .Area.ToString
                ' One grid row is added per element before the loop, so CaricaRiga can address
                ' each row by index.
                GrdStruttS.Rows.Add(.Elem.Count)
                For indice As Integer = 0 To .Elem.Count - 1
                    CaricaRiga(indice, 1)
                Next
            End If

        End With


        ' Struttura 2
        With tl.ParCompR

            GrdStruttR.Rows.Clear()
            LblRwR.Text = .ParPrinc.Acu.Rw.ToString

            ' carica le righe della struttura se presenti
            If .Elem.Any Then
                TxtAreaR.Text = .Area.ToString
                GrdStruttR.Rows.Add(.Elem.Count)
                For intRiga As Integer = 0 To .Elem.Count - 1
                    CaricaRiga(intRiga, 2)
                Next
            End If

        End With

        TxtAh.Text = tl.Ah.ToString

        ' Cd is read before the checkbox is set, because setting the checkbox starts the
        ' CheckedChanged chain that rewrites TxtCd. Assigning the saved value afterwards makes
        ' that value the one shown and stored through TxtCd_TextChanged.
        Cd = tl.Cd
        ' BposPorte is converted implicitly, so any nonzero value checks the box.
        ChkCd.Checked = tl.BposPorte

        TxtCd.Text = Cd.ToString

        Aggiorna()

        ' pulisce le selezioni
        GrdStruttR.CurrentCell = Nothing
        ' With no current cell, no row appears selected and no cell is in edit mode after loading.
        GrdStruttS.CurrentCell = Nothing

    End Sub

    ''' <summary>
    ''' CalcDns must run first, because every label below reads values it produces.
    ''' </summary>
    Private Sub Aggiorna()

        ' richiama i calcoli
        tl.CalcDns()

        'aggiorna i risultati
        If tl.ParCompS.Elem.Any Then
            ' The principal wall's area is shown only when the group has added elements.
            LblAreaS.Text = tl.ParCompS.ParPrinc.Area.ToString  'messa così per aggiornare la visualizzazione dei limiti della parete principale
        End If
        LblRhS.Text = tl.ParCompS.Acu.Rw.ToString("0.0")
        If tl.ParCompR.Elem.Any Then
            LblAreaR.Text = tl.ParCompR.ParPrinc.Area.ToString  'messa così per aggiornare la visualizzazione dei limiti della parete principale
        End If
        LblRhR.Text = tl.ParCompR.Acu.Rw.ToString("0.0")
        LblDns.Text = tl.Dns.ToString("0.0")

    End Sub

    Private Sub TxtCd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtCd.TextChanged

        tl.Cd = ZenvozoUtil.Val(TxtCd.Text)
        Aggiorna()

    End Sub

    ''' <summary>
    ''' The element is added to the model and the grid row is added in the same step, so the new
    ''' row's index (Count - 1) matches the new element's index. No recalculation runs here.
    ''' </summary>
    Private Sub BtnAggS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAggS.Click

        Dim aStrutt As New ClsPareteAcu

        tl.ParCompS.AddElem(aStrutt)

        GrdStruttS.Rows.Add()

        CaricaRiga(GrdStruttS.Rows.Count - 1, 1)

    End Sub

    Private Sub BtnAggR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAggR.Click

        Dim aStrutt As New ClsPareteAcu

        tl.ParCompR.AddElem(aStrutt)

        GrdStruttR.Rows.Add()

        CaricaRiga(GrdStruttR.Rows.Count - 1, 2)

    End Sub

    ''' <summary>
    ''' Index is both the grid row and the element index. A tipo of 2 selects the R group, and any
    ''' other value selects S. Column 2 is the delete button text.
    ''' </summary>
    Private Sub CaricaRiga(ByVal Index As Integer, ByVal tipo As Byte)

        ' carica le singole righe dei parametri di parete

        If tipo = 2 Then
            'riga di struttura del ricevente
            With tl.ParCompR.Item(Index)
                GrdStruttR.Rows(Index).HeaderCell.Value = (Index + 1).ToString
                GrdStruttR.Rows(Index).Cells(0).Value = .Acu.Rw.ToString
                GrdStruttR.Rows(Index).Cells(1).Value = .Area.ToString
                GrdStruttR.Rows(Index).Cells(2).Value = "Elimina"
            End With
        Else
            'riga di struttura del sorgente
            With tl.ParCompS.Item(Index)
                GrdStruttS.Rows(Index).HeaderCell.Value = (Index + 1).ToString
                GrdStruttS.Rows(Index).Cells(0).Value = .Acu.Rw.ToString
                GrdStruttS.Rows(Index).Cells(1).Value = .Area.ToString
                GrdStruttS.Rows(Index).Cells(2).Value = "Elimina"
            End With
        End If

    End Sub

    Private Sub GrdStruttS_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GrdStruttS.CellClick

        ' Column 2 is the Elimina cell. Any answer except No goes ahead with the deletion.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = 2 Then
            Dim str As String = "Eliminare l'elemento '{0}'?"
            Dim i As Integer = e.RowIndex + 1
            Dim Msg As String = String.Format(str, i.ToString)

            If MessageBox.Show(Msg, "Elimina", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.No Then
                tl.ParCompS.ElimElem(e.RowIndex)
                ' The same index is removed from the model and from the grid, so the two stay in
                ' step.
                GrdStruttS.Rows.RemoveAt(e.RowIndex)

                ' Later rows move up, so their header numbers are rewritten from the removed
                ' position on. For example, deleting index 1 of four rows relabels the old rows 3
                ' and 4 as 2 and 3.
                For intRiga As Integer = e.RowIndex To GrdStruttS.Rows.Count - 1
                    GrdStruttS.Rows(intRiga).HeaderCell.Value = (intRiga + 1).ToString
                Next
                Aggiorna()
            End If

        End If

    End Sub

    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click

        ' The result is only reported through DialogResult. The edits were already made to tl
        ' while the form was open.
        DialogResult = Windows.Forms.DialogResult.OK
        Close()

    End Sub

    Private Sub BtnAnnulla_Click(sender As Object, e As EventArgs) Handles btnAnnulla.Click

        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()

    End Sub

    Private Sub BtnInfo_Click(sender As Object, e As EventArgs)

        MessageBox.Show("Questa sezione utilizza un modello di calcolo semplificato per 'indici di valutazione', " &
                        "ipotizzato a partire dal modello 'In frequenza' descritto nella Appendice H di UNI EN ISO 12354-1:2017." & ChrW(160) & vbCrLf &
                        "I risultati dei calcoli possono variare in modo significativo tra i due modelli, in base alle " &
                        "caratteristiche dei dati di ingresso." & ChrW(160) & vbCrLf &
                        "Si suggerisce di verificare i risultati di entrambi i modelli e di utilizzare dati di ingresso " &
                        "caratterizzati da adeguati margini di sicurezza.")

    End Sub

    Private Sub GrdStruttR_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GrdStruttR.CellClick

        ' This mirrors the delete handler for the S grid, applied to the R group.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = 2 Then
            Dim str As String = "Eliminare l'elemento '{0}'?"
            Dim i As Integer = e.RowIndex + 1
            Dim Msg As String = String.Format(str, i.ToString)

            If MessageBox.Show(Msg, "Elimina", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.No Then
                tl.ParCompR.ElimElem(e.RowIndex)
                GrdStruttR.Rows.RemoveAt(e.RowIndex)

                For intRiga As Integer = e.RowIndex To GrdStruttR.Rows.Count - 1
                    GrdStruttR.Rows(intRiga).HeaderCell.Value = (intRiga + 1).ToString
                Next
                Aggiorna()
            End If

        End If

    End Sub

End Class
