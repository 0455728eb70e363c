' Edits one ClsImpianto, taken from Prog.calcoli(TipoRap) at position ID when the form is
' activated and held in imp. Carica copies the object into the controls and ends with Confr. Each
' validated text box writes its parsed value back to imp. Changes to LA, Li or intended use call
' Confr again, which re-runs the three checkbox handlers. Each ticked box shows a panel that
' colours the measured value green when it is within the limit the object supplies and salmon when
' it exceeds it.
Imports it.zenvozo.base
Public Class FrmImpianto

    'Impianto in elaborazione
    Private imp As ClsImpianto

    Public Sub New()
        ' La chiamata è richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Dim f As Form = CType(Me, Form)
        Inizializza(f)

        'Inizializzo le destinazioni d'uso
        cboDestUso.Items.Clear()
        ' Codes 1 to 7 are added, but 4 and 5 are skipped when Prog.Bclass = 1, so a list position
        ' does not always match its code; Carica and the selection handler therefore work with the
        ' item's indice.
        For d As Byte = 1 To 7
            If Prog.Bclass = 1 AndAlso (d = 4 OrElse d = 5) Then Continue For

            cboDestUso.Items.Add(New ClsCboItem(SdestUsoDescr(d), d))
        Next
        ' Wired by hand once the list is filled; the handler writes into imp, which is only
        ' assigned on activation.
        AddHandler cboDestUso.SelectedIndexChanged, AddressOf CboDestUso_SelectedIndexChanged
    End Sub
    ''' <summary>
    ''' Aggiorna la descrizione dell'oggetto corrente
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TxtDescr_Validated(sender As Object, e As EventArgs) Handles txtDescr.Validated
        ' The name is made unique against the other calculations of this report type; imp is
        ' excluded so that keeping its current name is not seen as a clash.
        Dim d As String = ZenvozoStringhe.GetUniqueName(Prog.calcoli(TipoRap).Except(New ClsCalcolo() {imp}), txtDescr.Text)
        txtDescr.Text = d
        imp.Descr = d
        ' The tree node is renamed only when ID is within the list's count.
        If Prog.calcoli(TipoRap).Count > ID Then
            My.Forms.FrmMainEcho.TrvProg.Nodes("ndCalc").Nodes(SelNodo(TipoRap)).Nodes(ID).Text = imp.Descr
        End If
    End Sub
    Private Sub TxtLA_Validated(sender As Object, e As EventArgs) Handles txtLA.Validated
        imp.LA = ZenvozoUtil.Val(txtLA.Text)
        ' Confr re-runs the limit comparisons against the new LA.
        Confr()
    End Sub
    Private Sub TxtLi_Validated(sender As Object, e As EventArgs) Handles txtLi.Validated
        imp.Li = ZenvozoUtil.Val(txtLi.Text)
        Confr()
    End Sub
    Private Sub UpdMui_ValueChanged(sender As Object, e As EventArgs) Handles updMui.ValueChanged
        ' ValueChanged can fire while imp is still Nothing; that case is skipped.
        If imp Is Nothing Then Exit Sub
        imp.Mui = CInt(updMui.Value)
    End Sub
    Private Sub FrmImpianto_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' A negative ID means no object is selected, so the form keeps its current contents.
        If ID >= 0 Then
            imp = CType(Prog.calcoli(TipoRap)(ID), ClsImpianto)
            Text = My.Forms.FrmMainEcho.TrvProg.Nodes("ndCalc").Nodes(SelNodo(TipoRap)).Text
            Carica()
        End If
    End Sub
    Private Sub Carica()
        ' Tipo 4 uses one pair of subscripts and every other type uses the other; copying them
        ' into the reference labels fires their alignment handlers.
        If imp.Tipo = 4 Then
            lblpedLA.Text = "A,eq"
            lblpedLi.Text = "i,c"
        Else
            lblpedLA.Text = "A,S,max"
            lblpedLi.Text = "i,d"
        End If

        lblpedDPCM.Text = lblpedLA.Text
        lblpedCAM.Text = lblpedLi.Text
        lblpedUteLA.Text = lblpedLA.Text
        lblpedUteLi.Text = lblpedLi.Text

        'Destuso
        cboDestUso.SelectedIndex = cboDestUso.Items.Cast(Of ClsCboItem).ToList.FindIndex(Function(item) item.indice = imp.DestUso)
        'Descrizione
        txtDescr.Text = imp.Descr
        'Valori
        txtLA.Text = imp.LA.ToString("0.0")
        txtLi.Text = imp.Li.ToString("0.0")
        ' The Mui panel is shown and loaded only when Bclass = 1.
        If Prog.Bclass = 1 Then
            pnlBclass.Visible = True
            updMui.Value = imp.Mui
        End If

        Confr()
    End Sub
    Private Sub Confr()
        'DPCM
        RemoveHandler chkDPCM.CheckedChanged, AddressOf ChkDPCM_CheckedChanged
        ' Unhooking stops the handler from writing False into imp.bDPCM. Forcing the box to False
        ' first means a stored True always changes the state, so the handler fires and recomputes
        ' the limit even if the box was already ticked.
        chkDPCM.Checked = False
        pnlDPCM.Visible = False
        AddHandler chkDPCM.CheckedChanged, AddressOf ChkDPCM_CheckedChanged
        chkDPCM.Checked = imp.bDPCM

        'CAM
        RemoveHandler chkCAM.CheckedChanged, AddressOf ChkCAM_CheckedChanged
        chkCAM.Checked = False
        pnlCAM.Visible = False
        AddHandler chkCAM.CheckedChanged, AddressOf ChkCAM_CheckedChanged
        chkCAM.Checked = imp.bCAM

        'UTENTE
        RemoveHandler chkUte.CheckedChanged, AddressOf ChkUte_CheckedChanged
        chkUte.Checked = False
        pnlUte.Visible = False
        AddHandler chkUte.CheckedChanged, AddressOf ChkUte_CheckedChanged
        chkUte.Checked = imp.bUte
    End Sub
    Private Sub ChkDPCM_CheckedChanged(sender As Object, e As EventArgs) Handles chkDPCM.CheckedChanged
        If chkDPCM.Checked Then
            imp.bDPCM = True
            pnlDPCM.Visible = True
            ' With a limit of 35 from rDPCM_LA, an LA of 30.0 shows green and an LA of 40.0 shows
            ' salmon.
            Dim ld As Double = imp.rDPCM_LA()
            lblLADPCM.Text = ld.ToString
            lblLADPCM.BackColor = If(imp.LA <= ld, Color.LightGreen, Color.Salmon)
        Else
            imp.bDPCM = False
            pnlDPCM.Visible = False
        End If
    End Sub
    Private Sub ChkCAM_CheckedChanged(sender As Object, e As EventArgs) Handles chkCAM.CheckedChanged
        If chkCAM.Checked Then
            imp.bCAM = True
            pnlCAM.Visible = True
            Dim Li As Double = imp.rCAM_Li()
            lblLiCAM.Text = Li.ToString
            lblLiCAM.BackColor = If(imp.Li <= Li, Color.LightGreen, Color.Salmon)
        Else
            imp.bCAM = False
            pnlCAM.Visible = False
        End If
    End Sub
    Private Sub ChkUte_CheckedChanged(sender As Object, e As EventArgs) Handles chkUte.CheckedChanged
        If chkUte.Checked Then
            imp.bUte = True
            pnlUte.Visible = True
            Dim La As Double = imp.rUte_LA
            Dim Li As Double = imp.rUte_Li
            txtLAUte.Text = La.ToString
            ' A user limit of 0 counts as not set and is shown grey, with no comparison made.
            txtLAUte.BackColor = If(La = 0, Color.LightGray, If(imp.LA <= La, Color.LightGreen, Color.Salmon))
            txtLiUte.Text = Li.ToString
            txtLiUte.BackColor = If(Li = 0, Color.LightGray, If(imp.Li <= Li, Color.LightGreen, Color.Salmon))
        Else
            imp.bUte = False
            pnlUte.Visible = False
        End If
    End Sub
    Private Sub TxtLAUte_Validated(sender As Object, e As EventArgs) Handles txtLAUte.Validated
        Dim d As Double = ZenvozoUtil.Val(txtLAUte.Text)
        imp.rUte_LA = d
        ' The same colouring is applied when the limit is typed in, so a value of 0 turns the box
        ' grey.
        txtLAUte.BackColor = If(d = 0, Color.LightGray, If(imp.LA <= d, Color.LightGreen, Color.Salmon))
    End Sub
    Private Sub TxtLiUte_Validated(sender As Object, e As EventArgs) Handles txtLiUte.Validated
        Dim d As Double = ZenvozoUtil.Val(txtLiUte.Text)
        imp.rUte_Li = d
        txtLiUte.BackColor = If(d = 0, Color.LightGray, If(imp.Li <= d, Color.LightGreen, Color.Salmon))
    End Sub
    Private Sub LblpedLA_TextChanged(sender As Object, e As EventArgs) Handles lblpedLA.TextChanged
        ''Mi assicuro che la descrizione pedice sia allineata a sinistra del testo
        Try
            Dim lbl As Label = DirectCast(sender, Label)
            ' Uses the first TextBox and the label with TabIndex 0 in the same container. With
            ' txt.Left 100 and a label 30 wide, lbl.Left is 80 and lblL.Left is 70. If a control
            ' is missing, the exception is swallowed and the layout stays as it was.
            Dim txt As TextBox = lbl.Parent.Controls.OfType(Of TextBox).First()
            Dim lblL As Label = lbl.Parent.Controls.OfType(Of Label).Where(Function(x) x.TabIndex = 0).First()

            lbl.Left = txt.Left - lbl.Width + 10
            lblL.Left = lbl.Left - 10
        Catch
        End Try
    End Sub
    Private Sub LblpedLArif_TextChanged(sender As Object, e As EventArgs) Handles lblpedUteLA.TextChanged, lblpedDPCM.TextChanged
        ''Mi assicuro che la descrizione pedice sia allineata a sinistra del testo
        Try
            Dim lbl As Label = DirectCast(sender, Label)
            ' Here the subscript is aligned to the "≤" label in the same container, not to a text
            ' box.
            Dim lblL As Label = lbl.Parent.Controls.OfType(Of Label).Where(Function(x) x.Text = "≤").First()
            Dim lblD As Label = lbl.Parent.Controls.OfType(Of Label).Where(Function(x) x.TabIndex = 0).First()

            lbl.Left = lblL.Left - lbl.Width + 10
            lblD.Left = lbl.Left - 10
        Catch
        End Try
    End Sub

    Private Sub CboDestUso_SelectedIndexChanged(sender As Object, e As EventArgs)
        If cboDestUso.SelectedIndex >= 0 Then
            ' The item's code is stored, not its list position.
            imp.DestUso = CType(cboDestUso.SelectedItem, ClsCboItem).indice
            Confr()
        End If
    End Sub
End Class
