' A form that edits the ClsImpianto held in imp. On Load it fills the controls from imp, and it
' writes each edited value back as controls are validated or changed. It then compares the noise
' levels LA and Li with reference limits read from imp's two-argument indexer for the chosen
' destination of use. imp must be assigned before the form loads, because Load and most handlers
' use it without a check. Confr drives the three checkbox handlers, which show or hide the
' reference panels and colour each limit.
Imports it.zenvozo.base


Public Class FrmImpianto
    Public imp As ClsImpianto

    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Inizializza(Me)

        'Carica i valori per la destinazione d'uso
        Dim cmbItems As New List(Of Object)
        ' Indices 1 to 7 are offered, skipping 4 and 5 when Prog.Bclass is 1, so that case lists
        ' five entries. Valore keeps the original index, so SelectedValue still matches the
        ' SdestUsoDescr numbering and imp.DestUso.
        For i As Byte = 1 To 7
            'Salta il cantiere se il calcolo è tipo B
            If Prog.Bclass = 1 AndAlso (i = 4 OrElse i = 5) Then Continue For
            cmbItems.Add(New With {.Testo = SdestUsoDescr(i), .Valore = i})
        Next
        With cboDestUso
            ' The handler is detached while DataSource is rebound, so binding cannot run
            ' CboDestUso_SelectedIndexChanged while imp is still unset during construction.
            RemoveHandler cboDestUso.SelectedIndexChanged, AddressOf CboDestUso_SelectedIndexChanged
            .DataSource = Nothing
            .DisplayMember = "Testo"
            .ValueMember = "Valore"
            .DataSource = cmbItems
            AddHandler cboDestUso.SelectedIndexChanged, AddressOf CboDestUso_SelectedIndexChanged
        End With

    End Sub

    Private Sub TxtDescr_Validated(sender As Object, e As EventArgs) Handles txtDescr.Validated
        ' imp itself is excluded, so keeping its current name is not treated as a clash with
        ' another calculation of the same Tipo.
        Dim n As String = ZenvozoStringhe.GetUniqueName(Prog.calcoli(imp.Tipo).Except({imp}), txtDescr.Text)
        'Ricava l'indice del nodo
        Dim nIndex As Integer = Prog.calcoli(imp.Tipo).FindIndex(Function(x) x.Descr = imp.Descr)
        txtDescr.Text = n
        imp.Descr = n
        'Aggiorna il nome nell'albero
        FrmMainEcho.TrvProg.Nodes("ndCalc").Nodes(SelNodo(imp.Tipo)).Nodes(nIndex).Text = imp.Descr
    End Sub

    Private Sub TxtLA_Validated(sender As Object, e As EventArgs) Handles txtLA.Validated
        ' Confr follows so that the limit colours are recomputed against the new LA.
        imp.LA = ZenvozoUtil.Val(txtLA.Text)
        Confr()
    End Sub

    Private Sub TxtLi_Validated(sender As Object, e As EventArgs) Handles txtLi.Validated
        imp.Li = ZenvozoUtil.Val(txtLi.Text)
        Confr()
    End Sub

    Private Sub UpdMui_ValueChanged(sender As Object, e As EventArgs) Handles updMui.ValueChanged
        ' The Nothing check is needed because ValueChanged can fire during InitializeComponent,
        ' before imp is assigned.
        If imp IsNot Nothing Then imp.Mui = updMui.Value
    End Sub

    Private Sub FrmImpianto_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = FrmMainEcho.TrvProg.Nodes("ndCalc").Nodes(SelNodo(imp.Tipo)).Text
        Carica()
    End Sub

    ''' <summary>
    ''' The two label sets share positions on the form, so BringToFront picks which is visible: LAeq
    ''' and Lic for Tipo 4, LASmax and Lid for any other Tipo.
    ''' </summary>
    Private Sub Carica()
        'Inserisce i pannelli al posto giusto
        If imp.Tipo = 4 Then
            'Impianti con LAeq
            lblLaeq.BringToFront()
            lblLic.BringToFront()
            lblLaeqDPCM.BringToFront()
            lblLicCAM.BringToFront()
            lblLicUTE.BringToFront()
        Else
            'Impianti con LASmax
            lblLASmax.BringToFront()
            lblLid.BringToFront()
            lblLASmaxDPCM.BringToFront()
            lblLidCAM.BringToFront()
            lblLidUTE.BringToFront()
        End If

        'Combo destinazione d'uso
        cboDestUso.SelectedValue = imp.DestUso
        'Descrizione
        txtDescr.Text = imp.Descr
        'Valori rumore
        txtLA.Text = imp.LA.ToString("0.0")
        txtLi.Text = imp.Li.ToString("0.0")
        'Gestione calcolo tipologia B
        If Prog.Bclass = 1 Then
            ' The B-class panel and Mui are shown only when Prog.Bclass is 1; otherwise updMui
            ' keeps its designer value.
            pnlBclass.Visible = True
            updMui.Value = imp.Mui
        End If
        'Visualizza i riferimenti
        Confr()
    End Sub

    Private Sub CboDestUso_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDestUso.SelectedIndexChanged
        ' SelectedValue can be Nothing while the list is empty or being rebound.
        If cboDestUso.SelectedValue IsNot Nothing Then
            imp.DestUso = CByte(cboDestUso.SelectedValue)
            Confr()
        End If
    End Sub

    ''' <summary>
    ''' Each box is first cleared silently and then set to the stored flag. Whenever that flag is
    ''' True, the handler therefore fires and recomputes the limits for the current LA, Li and
    ''' DestUso, even if the box was already checked.
    ''' </summary>
    Private Sub Confr()
        'Visualizza i riferimenti presenti
        RemoveHandler chkDPCM.CheckedChanged, AddressOf ChkDPCM_CheckedChanged
        chkDPCM.Checked = False
        AddHandler chkDPCM.CheckedChanged, AddressOf ChkDPCM_CheckedChanged
        chkDPCM.Checked = imp.bDPCM

        RemoveHandler chkCAM.CheckedChanged, AddressOf ChkCAM_CheckedChanged
        chkCAM.Checked = False
        AddHandler chkCAM.CheckedChanged, AddressOf ChkCAM_CheckedChanged
        chkCAM.Checked = imp.bCAM

        RemoveHandler chkUte.CheckedChanged, AddressOf ChkUte_CheckedChanged
        chkUte.Checked = False
        AddHandler chkUte.CheckedChanged, AddressOf ChkUte_CheckedChanged
        chkUte.Checked = imp.bUte
    End Sub

    Private Sub ChkDPCM_CheckedChanged(sender As Object, e As EventArgs) Handles chkDPCM.CheckedChanged
        If chkDPCM.Checked Then
            imp.bDPCM = True
            pnlDPCM.Visible = True
            ' Column 0 holds the DPCM limit, 1 the CAM limit, and 2 and 3 the user limits for LA
            ' and Li. For example, LA 45.0 against a limit of 50 shows green, while 52.3 shows
            ' salmon.
            Dim val As Double = imp(imp.DestUso, 0)
            lblLADPCM.Text = val.ToString()
            lblLADPCM.BackColor = If(imp.LA <= val, Color.LightGreen, Color.Salmon)
        Else
            imp.bDPCM = False
            pnlDPCM.Visible = False
        End If
    End Sub

    Private Sub ChkCAM_CheckedChanged(sender As Object, e As EventArgs) Handles chkCAM.CheckedChanged
        If chkCAM.Checked Then
            imp.bCAM = True
            pnlCAM.Visible = True
            Dim val As Double = imp(imp.DestUso, 1)
            lblLiCAM.Text = val.ToString()
            lblLiCAM.BackColor = If(imp.Li <= val, Color.LightGreen, Color.Salmon)
        Else
            imp.bCAM = False
            pnlCAM.Visible = False
        End If
    End Sub

    Private Sub ChkUte_CheckedChanged(sender As Object, e As EventArgs) Handles chkUte.CheckedChanged
        If chkUte.Checked Then
            imp.bUte = True
            pnlUte.Visible = True
            Dim valA As Double = imp(imp.DestUso, 2)
            Dim valI As Double = imp(imp.DestUso, 3)
            txtLAUte.Text = valA.ToString()
            ' A limit of zero is shown grey with no comparison.
            txtLAUte.BackColor = If(valA = 0, Color.LightGray, If(imp.LA <= valA, Color.LightGreen, Color.Salmon))
            txtLiUte.Text = valI.ToString()
            txtLiUte.BackColor = If(valI = 0, Color.LightGray, If(imp.Li <= valI, Color.LightGreen, Color.Salmon))
        Else
            imp.bUte = False
            pnlUte.Visible = False
        End If
    End Sub

    Private Sub TxtLAUte_Validated(sender As Object, e As EventArgs) Handles txtLAUte.Validated
        Dim val As Double = ZenvozoUtil.Val(txtLAUte.Text)
        ' The user limit is stored under the current DestUso, so each destination of use keeps its
        ' own values.
        imp(imp.DestUso, 2) = val
        txtLAUte.BackColor = If(val = 0, Color.LightGray, If(imp.LA <= val, Color.LightGreen, Color.Salmon))
    End Sub

    Private Sub TxtLiUte_Validated(sender As Object, e As EventArgs) Handles txtLiUte.Validated
        Dim val As Double = ZenvozoUtil.Val(txtLiUte.Text)
        imp(imp.DestUso, 3) = val
        txtLiUte.BackColor = If(val = 0, Color.LightGray, If(imp.Li <= val, Color.LightGreen, Color.Salmon))
    End Sub
End Class
