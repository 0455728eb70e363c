' Dialog for editing a base wall element (par) and an added layer (strAdd), and for showing the
' resulting delta Rw values. Carica copies both objects into the controls and then re-checks radio
' buttons so that their CheckedChanged handlers rebuild the panels. Each input handler writes its
' value straight into par or strAdd and then calls Aggiorna, which runs CalcDeltaRw and refreshes
' the result labels. TipoDeltaR holds two choices in one number: the units digit is the layer type
' (1 or 2, from the radio TabIndex), and 10 is added for the external position.
Imports it.zenvozo.base

Public Class FrmDeltaRw

    ''' <summary>
    ''' Edits go into these objects as soon as each control validates. Cancel only sets
    ''' DialogResult, so it does not undo those edits.
    ''' </summary>
    Public par As New ClsPareteAcu
    Public strAdd As New ClsPareteAcu
    Private Sub Carica()

        With par
            txtMs.Text = .Acu.MassaSup.ToString("0.0")
            txtRw.Text = .Acu.Rw.ToString("0.0")
        End With
        With strAdd
            txtDescrStrAdd.Text = .Descr
            TxtMsAdd.Text = .Acu.MassaSup.ToString("0.0")
            For Each rdb As RadioButton In GrpStrAdd.Controls.OfType(Of RadioButton)
                rdb.Checked = False
            Next

            ' First throws if no radio in GrpStrAdd has a TabIndex equal to BdeltaRwlab. Checking
            ' that radio fires RbtDeltaRw_CheckedChanged, which sets up the lab or calculated
            ' panels.
            GrpStrAdd.Controls.OfType(Of RadioButton).Where(Function(x) Convert.ToByte(x.TabIndex) = .Acu.BdeltaRwlab).First().Checked = True
            If .Acu.TipoDeltaR > 0 Then
                If .Acu.TipoDeltaR = 2 Or .Acu.TipoDeltaR = 12 Then 'intercapedine
                    ' Setting False and then True forces CheckedChanged even when the radio is
                    ' already checked, so the handler always shows the panels. Because the tens
                    ' value is kept, a stored 12 stays 12.
                    RbtTipoDeltaRw2.Checked = False
                    RbtTipoDeltaRw2.Checked = True
                    txtSpessCav.Text = (100 * strAdd.Acu(0)).ToString()
                Else
                    RbtTipoDeltaRw1.Checked = False
                    RbtTipoDeltaRw1.Checked = True
                    txtRigDin.Text = strAdd.Acu.RigDin.ToString("0.0")
                End If
            Else
                ' A type of 0 means no layer type yet, so no position radio stays checked and
                ' DisegnaImm will hide the picture.
                For Each rbtpos As RadioButton In GrpElem.Controls.OfType(Of RadioButton)
                    rbtpos.Checked = False
                Next

            End If
            ' The same False/True toggle runs RbtTipoDeltaRwPos_CheckedChanged, which adds or
            ' removes 10 only when needed, so TipoDeltaR is not shifted twice.
            If .Acu.TipoDeltaR >= 10 Then
                RbtTipoDeltaRwEst.Checked = False
                RbtTipoDeltaRwEst.Checked = True
            Else
                RbtTipoDeltaRwInt.Checked = False
                RbtTipoDeltaRwInt.Checked = True
            End If

            ' PnlEst was just made visible or hidden by the handlers above (only when TipoDeltaR =
            ' 11), so the insulation fields are loaded only in that case.
            If PnlEst.Visible Then
                For Each RBtiso As RadioButton In GrpIso.Controls.OfType(Of RadioButton)
                    RBtiso.Checked = (CByte(RBtiso.Tag) = strAdd.Acu.TipoIso)
                Next
                ChkAncor.Checked = (strAdd.Acu.Bancor = 1)
                TxtS0.Text = strAdd.Acu.S0.ToString()
            End If

            ChkCorr.Checked = (.Acu.BdeltaRwCorr = 1)
        End With

        Aggiorna()

    End Sub

    Private Sub DisegnaImm()
        ' A picture is shown only if a position radio is checked and cat is set. Like with "AP*"
        ' matches any cat that starts with AP.
        If GrpElem.Controls.OfType(Of RadioButton).Any(Function(x) x.Checked) AndAlso strAdd.cat IsNot Nothing Then
            picBoxDRw.Visible = True
        Else
            picBoxDRw.Visible = False
            Exit Sub
        End If
        Select Case True
            Case strAdd.cat Like "AP*"
                If RbtTipoDeltaRw1.Checked Then
                    picBoxDRw.Image = My.Resources.contropareti_in_adesione
                ElseIf RbtTipoDeltaRw2.Checked Then
                    picBoxDRw.Image = My.Resources.contropareti_con_struttura_di_sostegno
                End If
            Case strAdd.cat Like "AC*"
                If RbtTipoDeltaRw1.Checked Then
                    picBoxDRw.Image = My.Resources.rivestimenti_esterni
                ElseIf RbtTipoDeltaRw2.Checked Then
                    picBoxDRw.Image = My.Resources.contropareti_con_struttura_di_sostegno
                End If
            Case strAdd.cat Like "AM*"
                picBoxDRw.Image = My.Resources.massetti_galleggianti_in_calcestruzzo
            Case strAdd.cat Like "AS*"
                picBoxDRw.Image = My.Resources.controsoffitti

        End Select
    End Sub
    ''' <summary>
    ''' Activated fires each time the form regains focus, so the controls are reloaded from par and
    ''' strAdd each time. Text still being edited and not yet validated is replaced.
    ''' </summary>
    Private Sub FrmDeltaRw_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        Carica()
        DisegnaImm()
    End Sub
    Public Sub New()

        ' La chiamata è richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Prog.ColForm(Me)


        BindMathLogic(Me)

    End Sub
    Private Sub BtnOk_Click(sender As System.Object, e As System.EventArgs) Handles BtnOk.Click

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub BtnAnnulla_Click(sender As System.Object, e As System.EventArgs) Handles BtnAnnulla.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub TxtMs_Validated(sender As Object, e As System.EventArgs) Handles txtMs.Validated
        ' Val reads the leading number and returns 0 for text that is not numeric. For example,
        ' "12,5" gives 12 because only '.' is read as the decimal point.
        par.MassaSup = Val(Me.txtMs.Text)
        Aggiorna()
    End Sub

    Private Sub BtnArch_Click(sender As System.Object, e As System.EventArgs) Handles btnArch.Click

        If FrmElem.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
            ' par now refers to the element picked in FrmElem, so later Aggiorna calls use its
            ' mass and Rw.
            par = FrmElem.elem
            Me.txtMs.Text = par.MassaSup.ToString("0.0")
            Me.txtRw.Text = par.Acu.Rw.ToString("0.0")
        End If
    End Sub

    Private Sub TxtSpessCav_Validated(sender As Object, e As System.EventArgs) Handles txtSpessCav.Validated
        ' The text is 100 times the stored value: entering 5 stores 0.05, and Carica and the type
        ' handler multiply by 100 to show it again.
        strAdd.Acu(0) = Val(txtSpessCav.Text) / 100.0#
        Aggiorna()
    End Sub

    Private Sub TxtRigDin_Validated(sender As Object, e As System.EventArgs) Handles txtRigDin.Validated
        strAdd.Acu.RigDin = Val(txtRigDin.Text)
        Aggiorna()
    End Sub


    Private Sub TxtAreaColl_Validated(sender As Object, e As System.EventArgs) Handles TxtS0.Validated
        strAdd.Acu.S0 = Val(TxtS0.Text)
        Aggiorna()
    End Sub

    Private Sub ChkAncor_CheckedChanged(sender As Object, e As System.EventArgs) Handles ChkAncor.CheckedChanged
        ' Convert.ToByte gives 1 for True and 0 for False, which matches the = 1 test in Carica.
        strAdd.Acu.Bancor = Convert.ToByte(ChkAncor.Checked)
        Aggiorna()
    End Sub

    Private Sub RbtTipoDeltaRw_CheckedChanged(sender As Object, e As System.EventArgs) Handles RbtTipoDeltaRw2.CheckedChanged, RbtTipoDeltaRw1.CheckedChanged
        Dim rbt As RadioButton = sender
        ' Hides every panel next to the radio, and hides the resistance button, before showing the
        ' one panel that belongs to the chosen type.
        For Each pnl As Panel In rbt.Parent.Controls.OfType(Of Panel)
            pnl.Visible = False
        Next
        btnAddRigDin.Visible = False
        If rbt.Checked Then
            ' Replaces the units digit and keeps the external offset. For example, a stored 11
            ' with TabIndex 2 becomes 12, and a stored 0 with TabIndex 1 becomes 1.
            strAdd.Acu.TipoDeltaR = If(strAdd.Acu.TipoDeltaR < 10, rbt.TabIndex, rbt.TabIndex + 10)
            PnlEst.Visible = (strAdd.Acu.TipoDeltaR = 11)
            If rbt.TabIndex = 2 Then
                pnlSpessCav.Visible = True
                txtSpessCav.Text = (100 * strAdd.Acu(0)).ToString()
            Else ' 1
                pnlRigDin.Visible = True
                txtRigDin.Text = strAdd.Acu.RigDin.ToString("0.0")
                btnAddRigDin.Visible = True
            End If
            Aggiorna()
            DisegnaImm()
        End If

    End Sub

    Private Sub RbtTipoDeltaRwPos_CheckedChanged(sender As Object, e As System.EventArgs) Handles RbtTipoDeltaRwEst.CheckedChanged, RbtTipoDeltaRwInt.CheckedChanged
        Dim rbt As RadioButton = sender

        If rbt.Checked Then
            PnlEst.Visible = False
            ' Tag 10 marks the external position. The guard stops 10 from being added to a value
            ' that already holds it.
            If CByte(rbt.Tag) = 10 Then
                If strAdd.Acu.TipoDeltaR < 10 Then strAdd.Acu.TipoDeltaR += 10
                If strAdd.Acu.TipoDeltaR = 11 Then PnlEst.Visible = True
                PnlAX.Visible = True
                PnlRef.Visible = True
            Else
                ' Going back to internal removes the offset: 12 becomes 2. Values below 10 stay as
                ' they are.
                If strAdd.Acu.TipoDeltaR >= 10 Then strAdd.Acu.TipoDeltaR -= 10
                PnlAX.Visible = False
                PnlRef.Visible = False
            End If
            Aggiorna()
        End If


    End Sub

    Private Sub Aggiorna()
        ' Every edit ends here, so the labels always show CalcDeltaRw run on the current base mass
        ' and Rw.
        strAdd.Acu.CalcDeltaRw(par.MassaSup, par.Acu.Rw)
        lblF0.Text = strAdd.Acu.F0.ToString("0")
        LblA.Text = strAdd.Acu.A.ToString("0.00")
        LblX.Text = strAdd.Acu.X.ToString()
        LblDeltaRwRef.Text = strAdd.Acu.DeltaRwRif.ToString("0.0")
        lblDeltaRw.Text = strAdd.Acu.DeltaRw.ToString("0.0")
    End Sub

    Private Sub RbtDeltaRw_CheckedChanged(sender As Object, e As System.EventArgs) Handles RbtDeltaRwLab.CheckedChanged, RbtDeltaRwCalc.CheckedChanged
        Dim rbt As RadioButton = sender
        If rbt.Checked Then
            GrpElem.BringToFront()
            GrpCalc.Visible = False
            PnlRef.Visible = False
            PnlLab.Visible = False
            lblTipoDato.Visible = False
            ' The Tag value becomes BdeltaRwlab. A value of 0 picks the calculated path with
            ' GrpCalc; any other value shows the lab value entry.
            strAdd.Acu.BdeltaRwlab = CByte(rbt.Tag)
            If strAdd.Acu.BdeltaRwlab = 0 Then
                GrpCalc.Visible = True
                PnlRef.Visible = True
            Else
                PnlLab.Visible = True
                TxtDeltaRwLab.Text = strAdd.Acu.DeltaRwLab.ToString()
                If TypeOf strAdd Is ClsPareteAcuFreq Then
                    If (DirectCast(strAdd, ClsPareteAcuFreq).Acu.TipoDato.Any(Function(x) x.Contains("DRw"))) Then
                        lblTipoDato.Visible = True
                        ' Shows the second space-separated word of the first TipoDato entry that
                        ' contains "DRw". An entry with no space would make index 1 out of range.
                        lblTipoDato.Text = DirectCast(strAdd, ClsPareteAcuFreq).Acu.TipoDato.FirstOrDefault(Function(x) x.Contains("DRw")).Split(" "c)(1)
                        ' GrpAcuFreq goes in front only when no TipoDato entry contains "heavy";
                        ' otherwise GrpElem, brought to the front above, stays on top.
                        If Not DirectCast(strAdd, ClsPareteAcuFreq).Acu.TipoDato.Any(Function(x) x.Contains("heavy")) Then GrpAcuFreq.BringToFront()

                    End If
                End If

            End If

            Aggiorna()
        End If

    End Sub

    Private Sub TxtDeltaRwLab_Validated(sender As Object, e As System.EventArgs) Handles TxtDeltaRwLab.Validated
        strAdd.Acu.DeltaRwLab = Val(TxtDeltaRwLab.Text)
        Aggiorna()
    End Sub

    Private Sub TxtMsAdd_Validated(sender As Object, e As System.EventArgs) Handles TxtMsAdd.Validated
        strAdd.MassaSup = Val(TxtMsAdd.Text)
        Aggiorna()
    End Sub
    Private Sub RbtTipoIso_CheckedChanged(sender As Object, e As System.EventArgs) Handles RbtTipoIsoLM.CheckedChanged, RbtTipoIsoPS.CheckedChanged
        Dim rbt As RadioButton = sender
        If rbt.Checked Then
            strAdd.Acu.TipoIso = CByte(rbt.Tag)
            Aggiorna()
        End If
    End Sub


    Private Sub TxtRw_Validated(sender As Object, e As System.EventArgs) Handles txtRw.Validated
        par.Acu.Rw = Val(txtRw.Text)
        ' The range check allows 20 to 60. For example, 65 with Yes becomes 60. Answering No keeps
        ' the value out of range and skips Aggiorna.
        If par.Acu.Rw < 20 Or par.Acu.Rw > 60 Then
            If MessageBox.Show("Formule valide per Rw compreso tra 20 e 60 dB, correggere?", "!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then Exit Sub
            If par.Acu.Rw < 20 Then par.Acu.Rw = 20
            If par.Acu.Rw > 60 Then par.Acu.Rw = 60
            txtRw.Text = par.Acu.Rw.ToString()
        End If
        Aggiorna()
    End Sub

    Private Sub ChkCorr_CheckedChanged(sender As Object, e As System.EventArgs) Handles ChkCorr.CheckedChanged
        strAdd.Acu.BdeltaRwCorr = Convert.ToByte(ChkCorr.Checked)
        Aggiorna()

    End Sub

    Private Sub TxtDescrStrAdd_Validated(sender As Object, e As System.EventArgs) Handles txtDescrStrAdd.Validated
        ' The description has no part in the calculation, so Aggiorna is not called here.
        strAdd.Descr = txtDescrStrAdd.Text
    End Sub
    Private Sub BtnAddRigDin_Click(sender As Object, e As EventArgs) Handles btnAddRigDin.Click
        ' Using disposes the archive dialog. bRes is set before ShowDialog, and the material's
        ' RigDin is copied into the layer only on OK.
        Using frm As New FrmArchMat
            frm.bRes = True
            If frm.ShowDialog() = DialogResult.OK Then

                Dim mat = frm.UcArchMat1.materiale
                strAdd.Acu.descrMatRes = mat.Descr
                strAdd.Acu.RigDin = mat.RigDin
                txtRigDin.Text = mat.RigDin.ToString("0.0")
                Aggiorna()
            End If
        End Using

    End Sub
End Class
