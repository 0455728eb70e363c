''' <summary>
''' Dialog for editing the acoustic data of the ClsPareteAcu held in strAdd. The caller assigns
''' strAdd before showing the form, and the Activated handler copies its values into the controls.
''' Resilient materials are listed in grdRig from one of three sources: a preloaded OleDb table, the
''' user's own SQLite materials, or one company's SQLite materials. Clicking a row, changing the
''' mass type, or editing stiffness or mass writes straight into strAdd and refreshes lblDeltaL from
''' Acu.DeltaLw. OK also sets Acu.TipoDeltaR to 1 before closing.
''' </summary>
Public Class FrmDeltaLw
    ''' <summary>
    ''' The Activated handler reads whatever instance is held here, so the caller must replace it
    ''' before the form is shown.
    ''' </summary>
    Public strAdd As New ClsPareteAcu
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Colora la maschera
        Prog.ColForm(Me)

        ' MATH LOGIC
        BindMathLogic(Me)

        ' Cerca le aziende
        With CboAziende.Items
            .Clear()
            Try
                ' Rows whose azienda is empty or 'UTE' are left out here because RbtResUte lists
                ' those as the user's own materials. DISTINCT makes each company appear only once
                ' in the combo.
                Dim myReader = New System.Data.SQLite.SQLiteCommand("SELECT DISTINCT azienda FROM materiali WHERE cat='RES' AND (azienda<>'' AND azienda<>'UTE') ORDER BY azienda", it.zenvozo.base.ZenvozoIO.connUte).ExecuteReader
                While myReader.Read
                    .Add(myReader("azienda").ToString)
                End While
                myReader.Close()
            Catch ex As Exception
                ' A missing table is ignored and the combo stays empty. Any other error is shown
                ' to the user.
                If Not ex.Message Like "*no such table*" Then MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End With

    End Sub
    Private Sub FrmDeltaLw_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        ' For a ClsPareteAcuFreq the mass-type and stiffness controls are hidden, and none of the
        ' values below are loaded.
        If TypeOf Me.strAdd Is ClsPareteAcuFreq Then
            'Configurazione picturebox e mediante radiobutton
            Me.GrpTipoMass.Visible = False
            Me.pnlRigDin.Visible = False
            Me.GrpAcuFreq.BringToFront()
        Else
            'Configurazione picturebox e mediante radiobutton
            Me.GrpTipoMass.Visible = True
            Me.pnlRigDin.Visible = True
            Me.GrpMatRes.BringToFront()

            ' Only the value 1 selects rbtTipoMassCls, and any other value selects
            ' rbtTipoMassSecco. Checking a button raises RbtTipoMass_CheckedChanged, which writes
            ' the button's tag back into TipoDeltaL and picks the image.
            If Me.strAdd.Acu.TipoDeltaL = 1 Then
                Me.rbtTipoMassCls.Checked = True
            Else
                Me.rbtTipoMassSecco.Checked = True
            End If

            Me.TxtMassaSup.Text = Me.strAdd.MassaSup.ToString("0.0")
            Me.txtRigDin.Text = Me.strAdd.Acu.RigDin.ToString
            Me.lblDeltaL.Text = Me.strAdd.Acu.DeltaLw.ToString("0.0")
        End If
    End Sub
    Private Sub RbtTipoMass_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbtTipoMassCls.CheckedChanged, rbtTipoMassSecco.CheckedChanged
        Dim myRbt As RadioButton = CType(sender, RadioButton)
        ' Both buttons raise this event when the choice changes, so only the newly checked one is
        ' acted on.
        If myRbt.Checked Then
            Me.strAdd.Acu.TipoDeltaL = CByte(myRbt.Tag)
            Me.lblDeltaL.Text = Me.strAdd.Acu.DeltaLw.ToString("0.0")
            ' The image list is zero-based: tag 1 shows image 0 and tag 2 shows image 1.
            Me.picBoxDLw.Image = immLstDLw.Images(Me.strAdd.Acu.TipoDeltaL - 1)
        End If
    End Sub
    Private Sub GrdRig_CellClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdRig.CellClick
        ' A header click gives RowIndex -1 and is skipped. Column 1 holds stiffness as text and
        ' column 0 holds the description.
        If e.RowIndex >= 0 Then
            strAdd.Acu.RigDin = CDbl(grdRig.Rows(e.RowIndex).Cells(1).Value)
            Me.strAdd.Acu.descrMatRes = grdRig.Rows(e.RowIndex).Cells(0).Value.ToString
            txtRigDin.Text = strAdd.Acu.RigDin.ToString
            lblDeltaL.Text = strAdd.Acu.DeltaLw.ToString("0.0")
        End If
    End Sub
    Private Sub BtnAnn_Click(sender As System.Object, e As System.EventArgs) Handles btnAnn.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub BtnOk_Click(sender As System.Object, e As System.EventArgs) Handles btnOk.Click
        ' Changes made in the other handlers are already written to strAdd, so Cancel does not
        ' revert them. Only this assignment depends on OK.
        Me.strAdd.Acu.TipoDeltaR = 1
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub RbtResPred_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbtResPred.CheckedChanged
        If rbtResPred.Checked Then
            'Materiali resilienti precaricati in DB
            With grdRig.Rows
                .Clear()
                ' Preloaded materials come from the OleDb connection, with stiffness in column
                ' "rig". The other sources read "rigDin" from SQLite.
                Dim myCmd As New OleDb.OleDbCommand("SELECT * FROM rig ORDER BY ID", modIO.connAcu)
                Dim myReader As OleDb.OleDbDataReader = myCmd.ExecuteReader
                Dim nRow As Integer = 0
                While myReader.Read
                    nRow += 1
                    .Add()
                    ' nRow - 1 is the index of the row just added. The row header shows the
                    ' database ID.
                    .Item(nRow - 1).HeaderCell.Value = myReader("ID").ToString
                    .Item(nRow - 1).Cells(0).Value = myReader("descr").ToString
                    .Item(nRow - 1).Cells(1).Value = myReader("rig").ToString
                End While
                myReader.Close()
            End With
            ' Clearing the current cell leaves no row looking chosen, since values are taken only
            ' on CellClick.
            grdRig.CurrentCell = Nothing
        End If
    End Sub
    Private Sub RbtResUte_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbtResUte.CheckedChanged
        If rbtResUte.Checked Then
            'Materiali resilienti inseriti dall'utente
            With grdRig.Rows
                .Clear()
                ' This filter is the complement of the company query, so each material appears
                ' under exactly one source.
                Dim myCmd As New System.Data.SQLite.SQLiteCommand("SELECT * FROM materiali WHERE cat='RES' AND (azienda='' OR azienda='UTE') ORDER BY ID", it.zenvozo.base.ZenvozoIO.connUte)
                Dim myReader As System.Data.SQLite.SQLiteDataReader = myCmd.ExecuteReader
                Dim nRow As Integer = 0
                While myReader.Read
                    nRow += 1
                    .Add()
                    .Item(nRow - 1).HeaderCell.Value = myReader("ID").ToString
                    .Item(nRow - 1).Cells(0).Value = myReader("descr").ToString
                    .Item(nRow - 1).Cells(1).Value = myReader("rigDin").ToString
                End While
                myReader.Close()
            End With
            grdRig.CurrentCell = Nothing
        End If
    End Sub
    Private Sub RbtResAz_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbtResAz.CheckedChanged
        If rbtResAz.Checked Then
            CboAziende.Visible = True
        Else
            CboAziende.Visible = False
            ' Resetting to -1 means that picking the same company again later still raises
            ' SelectedIndexChanged and reloads the grid.
            CboAziende.SelectedIndex = -1
        End If
    End Sub
    Private Sub CboResAz_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CboAziende.SelectedIndexChanged
        'Materiali resilienti dell'azienda selezionata
        If CboAziende.SelectedIndex >= 0 Then
            With grdRig.Rows
                .Clear()
                Dim myCmd As New System.Data.SQLite.SQLiteCommand("SELECT * FROM materiali WHERE cat='RES' AND azienda=@azienda ORDER BY ID", it.zenvozo.base.ZenvozoIO.connUte)
                myCmd.Parameters.AddWithValue("@azienda", CboAziende.SelectedItem)
                Dim myReader As System.Data.SQLite.SQLiteDataReader = myCmd.ExecuteReader
                Dim nRow As Integer = 0
                While myReader.Read
                    nRow += 1
                    .Add()
                    .Item(nRow - 1).HeaderCell.Value = myReader("ID").ToString
                    .Item(nRow - 1).Cells(0).Value = myReader("descr").ToString
                    .Item(nRow - 1).Cells(1).Value = myReader("rigDin").ToString
                End While
                myReader.Close()
            End With
            grdRig.CurrentCell = Nothing
        End If
    End Sub

    Private Sub TxtRigDin_Validated(sender As Object, e As System.EventArgs) Handles txtRigDin.Validated
        ' Validated runs after focus leaves the box. The parsed number replaces RigDin, and the
        ' label is then recomputed.
        Me.strAdd.Acu.RigDin = it.zenvozo.base.ZenvozoUtil.Val(txtRigDin.Text)
        lblDeltaL.Text = strAdd.Acu.DeltaLw.ToString("0.0")
    End Sub

    Private Sub TxtMassaSup_Validated(sender As Object, e As EventArgs) Handles TxtMassaSup.Validated
        ' MassaSup is set on strAdd itself rather than on Acu, and the label is refreshed
        ' afterwards.
        Me.strAdd.MassaSup = it.zenvozo.base.ZenvozoUtil.Val(TxtMassaSup.Text)
        lblDeltaL.Text = strAdd.Acu.DeltaLw.ToString("0.0")
    End Sub
End Class
