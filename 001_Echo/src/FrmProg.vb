''' <summary>
''' Edits the project's client details, intended use and confidence setting, writing each control's
''' value straight into the shared Prog object as it changes. On each activation Carica reloads
''' every control from Prog, so changes made elsewhere appear when the form regains focus. Picking
''' an intended use stores it, refreshes the limits grid through ScriviLim and has FrmMainEcho
''' rebuild its tree. The grid keeps five fixed rows, plus a sixth only for use 5.
''' </summary>
Public Class FrmProg

    Public Sub New()

        ' La chiamata è richiesta da Progettazione Windows.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Inizializza(Me)
        ' ScriviLim fills rows 0 to 4 from Prog.Lim(1) to Prog.Lim(5), so these headers must
        ' follow the order of Prog.Lim.
        With Me.GrdLim.Rows
            .Add(5)
            .Item(0).HeaderCell.Value = "D 2m,nT,w"
            .Item(1).HeaderCell.Value = "R'w"
            .Item(2).HeaderCell.Value = "L'nw"
            .Item(3).HeaderCell.Value = "L Aeq"
            .Item(4).HeaderCell.Value = "L ASmax"
        End With

    End Sub

    Private Sub TxtCommitt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtCommitt.TextChanged
        Prog.Anagr.committente = TxtCommitt.Text
    End Sub

    Private Sub TxtIndir_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtIndir.TextChanged
        Prog.Anagr.indirizzo = TxtIndir.Text
    End Sub

    Private Sub TxtTel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtTel.TextChanged
        Prog.Anagr.telefono = TxtTel.Text
    End Sub

    Private Sub TxtEmail_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtEmail.TextChanged
        Prog.Anagr.email = TxtEmail.Text
    End Sub

    Private Sub TxtEsecut_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtEsecut.TextChanged
        Prog.Anagr.esecutore = TxtEsecut.Text
    End Sub

    Private Sub TxtComm_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtComm.TextChanged
        Prog.Anagr.commento = TxtComm.Text
    End Sub

    Private Sub Carica()

        Me.GrdLim.CurrentCell = Nothing
        Me.TxtDescr.Text = Prog.Descr
        With Prog.Anagr
            Me.TxtCommitt.Text = .committente
            Me.TxtIndir.Text = .indirizzo
            Me.TxtTel.Text = .telefono
            Me.TxtEmail.Text = .email
            Me.TxtEsecut.Text = .esecutore
            Me.TxtComm.Text = .commento
        End With

        ' Clearing the selection first means an out-of-range DestUso leaves the combo empty rather
        ' than showing a stale choice.
        Me.CboDestUso.SelectedIndex = -1
        ' The Count checks stop repeated activations from removing or adding the two extra uses
        ' more than once.
        If Prog.Bclass = 1 Then
            If Me.CboDestUso.Items.Count = 5 Then
                Me.CboDestUso.Items.RemoveAt(4)
                Me.CboDestUso.Items.RemoveAt(3)
            End If
            Me.GrpDpcm.Visible = False
        Else
            If Me.CboDestUso.Items.Count = 3 Then
                Me.CboDestUso.Items.Add("Edifici adibiti ad ospedali, cliniche o case di cura")
                Me.CboDestUso.Items.Add("Edifici adibiti ad attività scolastiche a tutti i livelli")
            End If
            Me.GrpDpcm.Visible = True
        End If

        ' DestUso is 1-based, so DestUso 4 selects index 3. With only three items, 4 or 5 leaves
        ' nothing selected.
        If Prog.DestUso <= Me.CboDestUso.Items.Count Then
            Me.CboDestUso.SelectedIndex = Prog.DestUso - 1
        End If
        ' Unlike DestUso, Bfiducia is stored as the 0-based index itself.
        Me.CboBfiducia.SelectedIndex = Prog.Bfiducia
        Me.pnlMis.Visible = Prog.TipoCalc = 2

    End Sub

    Private Sub TxtDescr_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtDescr.TextChanged
        Prog.Descr = Trim(Me.TxtDescr.Text)
    End Sub

    Private Sub CboDestUso_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboDestUso.SelectedIndexChanged
        ' The -1 set in Carica is ignored here, so reloading never overwrites Prog.DestUso. Valid
        ' selections made in Carica do pass, so each activation also refreshes the limits and the
        ' tree.
        If Me.CboDestUso.SelectedIndex >= 0 Then
            Prog.DestUso = Me.CboDestUso.SelectedIndex + 1
            ScriviLim()
            FrmMainEcho.CaricaAlbero()
        End If
    End Sub

    Private Sub ScriviLim()
        With Me.GrdLim
            Dim n As Integer = 1
            Do While n <= 5
                .Rows(n - 1).Cells(0).Value = Prog.Lim(n)
                n += 1
            Loop
            ' Only use 5 gets the extra "T 60" row. The Count checks keep it from being added
            ' twice or removed when absent.
            If Prog.DestUso = 5 Then
                If .Rows.Count < 6 Then
                    .Rows.Add()
                    .Rows(5).HeaderCell.Value = "T 60"
                    .Rows(5).Cells(0).Value = "1.2 - 2.2 s"
                End If
            ElseIf .Rows.Count > 5 Then
                .Rows.RemoveAt(5)
            End If
            .CurrentCell = Nothing
        End With
    End Sub

    Private Sub CboBfiducia_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboBfiducia.SelectedIndexChanged
        If Me.CboBfiducia.SelectedIndex >= 0 Then
            Prog.Bfiducia = Me.CboBfiducia.SelectedIndex
        End If
    End Sub

    Private Sub FrmProg_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Carica()
    End Sub

End Class
