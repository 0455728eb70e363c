' Dialog that edits a `ClsParComp`, held in `pc`, which must be assigned before the form is first
' activated. It has a main wall chosen read-only from `FrmArchElem` and a grid of further
' elements, each with a description, Rw and area. Each handler writes the control's value straight
' into `pc`, or into the wall or element it holds. Most handlers then call `Aggiorna`, which runs
' `pc.CalcRwM` and shows the recalculated results. `Activated` reloads all fields from `pc` every
' time the form regains focus.
Imports it.zenvozo.base

Public Class FrmParComp

    Public pc As ClsParComp

    Public Sub New()

        ' La chiamata è richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Prog.ColForm(Me)
        BindMathLogic(Me)

    End Sub

    ''' <summary>
    ''' Enter is turned into Tab so the user moves to the next field; `SuppressKeyPress` keeps the
    ''' Enter from also reaching the focused control.
    ''' </summary>
    Private Sub Form1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Enter Then

            e.SuppressKeyPress = True

            SendKeys.Send("{TAB}")

        End If

    End Sub

    ''' <summary>
    ''' Runs on every activation, including the return from child dialogs, so the fields and grid
    ''' are rebuilt from `pc` each time.
    ''' </summary>
    Private Sub FrmParComp_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        TxtDescr.Text = pc.Descr
        TxtAreaTot.Text = pc.Area.ToString("0.00")

        CaricaParPrinc()
        CaricaElem()
        Aggiorna()

    End Sub

    Private Sub TxtDescr_Validated(sender As Object, e As EventArgs) Handles TxtDescr.Validated

        pc.Descr = TxtDescr.Text

    End Sub

    ''' <summary>
    ''' Opens the archive in single-pick mode. The chosen wall comes back through the archive form's
    ''' `Tag` and replaces the main wall.
    ''' </summary>
    Private Sub BtnAggP_Click(sender As Object, e As EventArgs) Handles BtnAggP.Click

        Using Frm As New FrmArchElem

            Frm.btnNuovo.Visible = False
            Frm.btnSalva.Visible = False
            Frm.btnElim.Visible = False
            Frm.btnRep.Visible = False
            Frm.btnApri1.Visible = True
            Frm.btnApriMany.Visible = False

            ' The lambda is declared before it is assigned so it can call itself. It returns the
            ' text boxes and buttons at each level plus those inside every child, so containers
            ' that are not matched are still searched.
            Dim GetAllControls As Func(Of Control, IEnumerable(Of Control))
            GetAllControls = Function(contenitore As Control)
                                 Dim controlli = contenitore.Controls.Cast(Of Control)()
                                 Return controlli.Where(Function(c) TypeOf c Is TextBox OrElse TypeOf c Is Button).Concat(controlli.SelectMany(Function(c) GetAllControls(c)))
                             End Function

            ' Turns the archive's detail panel into read-only viewing while picking.
            GetAllControls(Frm.PnlDettElem).ToList.ForEach(Sub(x) x.Enabled = False)

            If Frm.ShowDialog = DialogResult.OK Then

                pc.ParPrinc = TryCast(Frm.Tag, ClsPareteAcu)
                CaricaParPrinc()
            End If

        End Using

    End Sub

    Private Sub CaricaParPrinc()

        With pc.ParPrinc

            TxtDescrP.Text = .Descr
            TxtRwP.Text = .Acu.Rw.ToString("0.0")
            TxtMsP.Text = .MassaSup.ToString("0.0")

        End With

        Aggiorna()

    End Sub

    Private Sub TxtDescrP_Validated(sender As Object, e As EventArgs) Handles TxtDescrP.Validated

        pc.ParPrinc.Descr = TxtDescrP.Text

    End Sub

    Private Sub TxtRwP_Validated(sender As Object, e As EventArgs) Handles TxtRwP.Validated

        pc.ParPrinc.Acu.Rw = LeggiNumero(TxtRwP.Text)
        Aggiorna()

    End Sub

    Private Sub TxtAreaTot_Validated(sender As Object, e As EventArgs) Handles TxtAreaTot.Validated

        pc.Area = LeggiNumero(TxtAreaTot.Text)
        Aggiorna()

    End Sub

    Private Sub TxtMsP_Validated(sender As Object, e As EventArgs) Handles TxtMsP.Validated

        pc.ParPrinc.MassaSup = LeggiNumero(TxtMsP.Text)

    End Sub

    ''' <summary>
    ''' Parses with the current culture first, so "12,5" gives 12.5 under a comma-decimal culture.
    ''' It falls back to `Val` when that fails.
    ''' </summary>
    Private Shared Function LeggiNumero(testo As String) As Double

        Dim v As Double
        If Double.TryParse(testo, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.CurrentCulture, v) Then Return v
        Return Val(testo)

    End Function

    ''' <summary>
    ''' The labels are read after `CalcRwM`, so they show the values from the recalculation.
    ''' </summary>
    Private Sub Aggiorna()

        pc.CalcRwM()
        LblAreaP.Text = pc.ParPrinc.Area.ToString("0.00")
        LblRwM.Text = pc.Acu.Rw.ToString("0.0")

    End Sub

    ''' <summary>
    ''' `Index` is 1-based: row `Index - 1` and element `Index - 1` are written. The header keeps
    ''' the 1-based number that `GrdElem_CellClick` reads back.
    ''' </summary>
    Private Sub ScriviRiga(Index As Integer)

        With GrdElem.Rows(Index - 1)

            .HeaderCell.Value = Index.ToString

            .Cells(0).Value = pc(Index - 1).Descr
            .Cells(1).Value = pc(Index - 1).Acu.Rw.ToString("0.0")
            .Cells(2).Value = pc(Index - 1).Area.ToString("0.00")

            GrdElem.CurrentCell = GrdElem.Rows(Index - 1).Cells(0)

        End With

    End Sub

    Private Sub BtnAggNuovo_Click(sender As Object, e As EventArgs) Handles BtnAggNuovo.Click

        Dim par As New ClsPareteAcu

        pc.AddElem(par)
        GrdElem.Rows.Add()
        ' After `AddElem`, the count is the 1-based position of the new element, e.g. a third
        ' element writes row 2.
        ScriviRiga(pc.Elem.Count)
        Aggiorna()

    End Sub

    Private Sub BtnAggArch_Click(sender As Object, e As EventArgs) Handles BtnAggArch.Click

        Using Frm As New FrmArchElem

            Frm.btnNuovo.Visible = False
            Frm.btnSalva.Visible = False
            Frm.btnElim.Visible = False
            Frm.btnRep.Visible = False
            Frm.btnApri1.Visible = False
            Frm.btnApriMany.Visible = True

            Dim GetAllControls As Func(Of Control, IEnumerable(Of Control))
            GetAllControls = Function(contenitore As Control)
                                 Dim controlli = contenitore.Controls.Cast(Of Control)()
                                 Return controlli.Where(Function(c) TypeOf c Is TextBox OrElse TypeOf c Is Button).Concat(controlli.SelectMany(Function(c) GetAllControls(c)))
                             End Function

            GetAllControls(Frm.PnlDettElem).ToList.ForEach(Sub(x) x.Enabled = False)

            ' The archive form calls this for each element it hands back. The grid is rebuilt so
            ' that rows stay in the same order as `pc.Elem`.
            Frm.CallAddElem = Sub(par As ClsPareteAcu)
                                  pc.Elem.Add(par)
                                  CaricaElem()
                                  Aggiorna()
                              End Sub
            Frm.ShowDialog()

        End Using

    End Sub

    Private Sub GrdElem_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles GrdElem.CellClick

        ' Column 3 is the delete column. Only two buttons are offered, so any answer other than No
        ' means Yes.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = 3 Then

            Dim index = CInt(GrdElem.Rows(e.RowIndex).HeaderCell.Value)

            If MessageBox.Show(String.Format("Eliminare '{0}'?", pc(index - 1).Descr), "Elimina", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.No Then

                pc.ElimElem(index - 1)
                CaricaElem()
                Aggiorna()

            End If

        End If

    End Sub

    Private Sub CaricaElem()

        GrdElem.Rows.Clear()

        ' `ScriviRiga` moves the current cell each time, so after the fill it is cleared to leave
        ' nothing selected.
        If pc.Elem.Any Then

            GrdElem.Rows.Add(pc.Elem.Count)

            For k = 1 To pc.Elem.Count

                ScriviRiga(k)

            Next

            GrdElem.CurrentCell = Nothing

        End If

    End Sub

    Private Sub GrdElem_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles GrdElem.CellEndEdit

        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then

            If e.ColumnIndex = 0 Then

                ' The row index is used directly as the element index, which holds only because
                ' `CaricaElem` writes rows in element order.
                pc(e.RowIndex).Descr = GrdElem.Rows(e.RowIndex).Cells(0).Value.ToString

            Else

                ' A plain number is read in the current culture; otherwise Val reads the leading number
                ' with a period as decimal mark, e.g. "12.5 dB" gives 12.5, and text with no number gives 0.
                Dim valore = LeggiNumero(GrdElem.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString)

                Select Case e.ColumnIndex

                    Case 1
                        pc(e.RowIndex).Acu.Rw = valore

                    Case 2
                        pc(e.RowIndex).Area = valore

                End Select

            End If

            Aggiorna()

        End If

    End Sub

    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles BtnOK.Click

        ' `pc` has already been changed in place by the handlers above. Both buttons only set the
        ' result the caller's `ShowDialog` returns, and Cancel does not undo those edits.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub BtnEsci_Click(sender As Object, e As EventArgs) Handles BtnAnnulla.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

End Class
