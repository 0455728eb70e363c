' Edits one sample object, taken from the calculation list of the current report type at index ID,
' by loading its fields into the controls on each activation and writing every control change
' straight back to it. Changing the total count resets the limits of the two count spinners,
' changing the count rebuilds the grid, and grid edits store values and refresh the computed
' labels. The handlers check campione for Nothing because control events can fire before the first
' activation has assigned it.
Imports it.zenvozo.base

''' <summary>
''' Form per l'inserimento dei dati di UNA CAMPIONE
''' </summary>
Public Class FrmCampione
    Private campione As ClsCampione
    Private Sub FrmCampione_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Re-read on each activation, so the form follows whatever object sits at that index now;
        ' assigning txtMh can raise TxtMh_TextChanged, which sets the spinner limits before their
        ' values are set below.
        campione = DirectCast(Prog.Calcoli(TipoRap)(ID), ClsCampione)
        txtDescr.Text = campione.Descr
        txtMh.Text = campione.Mh.ToString
        numCh.Value = campione.Ch
        numMui.Value = campione.Mui

        pnlCamp.Visible = (Prog.bFiducia)
        CaricaGrdX()
        Aggiorna()


        ' Shown for horizontal and outgoing vertical reports and for any type whose value modulo
        ' 10 equals InVerticale; changing visibility triggers GrpTipoAmb_VisibleChanged.
        grpTipoAmb.Visible = TipoRap = TipoRapporto.OutVerticale OrElse TipoRap = TipoRapporto.Orizzontale OrElse TipoRap Mod 10 = TipoRapporto.InVerticale

    End Sub

    Private Sub GrpTipoAmb_VisibleChanged(sender As Object, e As EventArgs) Handles grpTipoAmb.VisibleChanged
        If grpTipoAmb.Visible Then
            ' Unchecking all first makes the chosen button raise CheckedChanged; value 2 picks the
            ' second button, any other value the first.
            grpTipoAmb.Controls.OfType(Of RadioButton).ToList.ForEach(Sub(x) x.Checked = False)
            If campione.bTipoAmb = 2 Then
                rbtTipoAmb2.Checked = True
            Else
                rbtTipoAmb1.Checked = True
            End If
        End If
    End Sub


    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent()
        Inizializza(Me)
    End Sub

    Private Sub TxtMh_TextChanged(sender As Object, e As EventArgs) Handles txtMh.TextChanged

        ' Val gives 0 for non-numeric text, so such text leaves the object untouched.
        If Val(txtMh.Text) <> 0 AndAlso campione IsNot Nothing Then
            campione.Mh = txtMh.Text
            With numCh
                ' Here the count is locked equal to Mh; otherwise it ranges from the larger of 3
                ' and Mh/10 rounded up, to Mh. Example Mh=45: CInt(4.5) gives 4, below 4.5, so the
                ' minimum becomes 5.
                If Prog.bFiducia = 0 Or campione.Mh <= 3 Then
                    .Maximum = campione.Mh
                    .Minimum = campione.Mh
                    .Value = campione.Mh
                    .Enabled = False
                Else
                    .Maximum = campione.Mh
                    .Minimum = 3
                    If .Minimum < campione.Mh / 10 Then
                        .Minimum = CInt(campione.Mh / 10)
                        If .Minimum < campione.Mh / 10 Then .Minimum += 1
                    End If
                    .Enabled = True
                End If
            End With

            With numMui
                If Prog.bFiducia = 0 Then
                    .Maximum = campione.Mh
                    .Minimum = campione.Mh
                    .Value = campione.Mh
                    .Enabled = False
                Else
                    Dim mui As Decimal = campione.Mui
                    .Maximum = campione.Mh
                    .Minimum = 1
                    ' Clamps the stored value into 1..Mh, so 0 becomes 1.
                    .Value = Math.Min(.Maximum, Math.Max(.Minimum, mui))
                    .Enabled = True
                End If

            End With
        End If

    End Sub
    Private Sub NumCh_ValueChanged(sender As Object, e As EventArgs) Handles numCh.ValueChanged
        If campione IsNot Nothing Then
            campione.Ch = numCh.Value
            CaricaGrdX()
            Aggiorna()
        End If
    End Sub

    Private Sub CaricaGrdX()
        With grdX
            .TopLeftHeaderCell.Value = $"[dB{If(campione.Tipo = TipoCampione.LiberoDal0Ponderato OrElse campione.Tipo = TipoCampione.Breve0Ponderato, "A", "")}]"
            .Rows.Add(1)
            .Rows(0).HeaderCell.Value = "1"
            .Rows.Clear()
            ' Grid rows map to 1-based indices of X; only positive X values are shown, with the
            ' object's indexed value beside them.
            .Rows.Add(campione.Ch)
            For i As Integer = 1 To campione.Ch
                .Rows(i - 1).HeaderCell.Value = i.ToString
                If campione.X(i) > 0 Then
                    .Rows(i - 1).Cells(0).Value = campione.X(i)
                    .Rows(i - 1).Cells(1).Value = campione(i)
                End If
            Next
            .CurrentCell = Nothing
        End With
    End Sub


    Private Sub GrdX_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles grdX.CellValueChanged
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = 0 Then
            ' Column 0 is parsed with Val and stored at index RowIndex+1, then column 1 is
            ' recomputed from the object.
            Dim s As String = grdX.Rows(e.RowIndex).Cells(0).Value.ToString
            campione.X(e.RowIndex + 1) = Val(s)
            grdX.Rows(e.RowIndex).Cells(1).Value = campione(e.RowIndex + 1).ToString
        End If
        Aggiorna()
    End Sub

    Private Sub Aggiorna()
        lblXe.Text = campione.Xe.ToString("0.0")
        lblSs.Text = campione.Ss.ToString("0.00")
        lblUs.Text = campione.Us.ToString("0.0")
        lblXh.Text = campione.Xh.ToString("0.0")

    End Sub

    Private Sub TxtDescr_Validated(sender As Object, e As EventArgs) Handles txtDescr.Validated
        ' The name is made unique against the other items, and the tree node is renamed only when
        ' ID is inside the list.
        Dim S As String = GetUniqueName(Prog.Calcoli(TipoRap).Except({campione}), txtDescr.Text)
        txtDescr.Text = S
        campione.Descr = S
        If Prog.Calcoli(TipoRap).Count > ID Then
            FrmMainEcho.TrvProg.Nodes("ndCalc").Nodes(SelNodo(TipoRap)).Nodes(ID).Text = campione.Descr
        End If

    End Sub

    Private Sub NumMui_ValueChanged(sender As Object, e As EventArgs) Handles numMui.ValueChanged
        If campione IsNot Nothing Then
            campione.Mui = numMui.Value
        End If
    End Sub

    Private Sub BtnRel_Click(sender As Object, e As EventArgs) Handles btnRel.Click

        Using f As New FrmRtfRep(colEcho)
            f.doc = campione.CreaDoc
            ' Closing the report clears the tree selection.
            f.CallChiudi = Sub() FrmMainEcho.TrvProg.SelectedNode = Nothing
            f.ShowDialog()
        End Using
    End Sub

    Private Sub RbtTipoAmb_CheckedChanged(sender As Object, e As EventArgs) Handles rbtTipoAmb1.CheckedChanged, rbtTipoAmb2.CheckedChanged
        Dim r As RadioButton = DirectCast(sender, RadioButton)
        If r.Checked Then
            ' The button's TabIndex is the stored ambient type, so tab order sets these values.
            campione.bTipoAmb = r.TabIndex
        End If
    End Sub
End Class
