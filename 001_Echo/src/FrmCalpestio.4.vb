' Drives the impact-noise part of the form: joint type selection, editing of joint geometry and
' junction values in grids, loading and deleting saved company joint sets from the SQLite
' connection connUte and their image folder, and showing and checking the results. The handlers
' share the calp and giunto objects. Grid edits write into calp.Giunto, calp.Kij and calp.Lnfw,
' and CaricaRis reads them back after calp.CalcIndice. CaricaRis then calls Confr and ConfrDnTw,
' which refresh the limit checkboxes so their handlers recolour the results against calp.Item
' limits.
Imports System.Data.SQLite
Imports it.zenvozo.base.ZenvozoForm
Imports it.zenvozo.base.ZenvozoIO
Imports it.zenvozo.base.ZenvozoUtil

Partial Public Class FrmCalpestio
    Inherits MyForm

    ' Scelta tipo di giunto
    Private Sub RbtGiunti_CheckedChanged(sender As Object, e As EventArgs) Handles RbtGiuntiPes.CheckedChanged, RbtGiuntiCLT.CheckedChanged, RbtGiuntiLegg.CheckedChanged, RbtGiuntiLater.CheckedChanged, RbtGiuntiMis.CheckedChanged, RbtGiuntiAziende.CheckedChanged
        ' Switching radio buttons raises CheckedChanged for the one being cleared as well, so only
        ' the newly checked button continues.
        Dim rbt As RadioButton = CType(sender, RadioButton)
        If Not rbt.Checked Then Exit Sub

        ' Nasconde tutti i controlli di selezione
        For Each ctrl As Control In PnlGiunti.Controls

            ' Every child of PnlGiunti is hidden, and each ListView loses its selection so that
            ' giunto.Tipo returns to 0 until a new joint is picked.
            ctrl.Visible = False
            If TypeOf ctrl Is ListView Then
                CType(ctrl, ListView).SelectedItems.Clear()
                giunto.Tipo = 0
            End If

        Next

        Me.CboGiuntiAz.Visible = False
        CboGiuntiAz.SelectedItem = -1
        BtnElimGiunti.Visible = False
        ' Catalogue categories use mode 0 with the Kij grid; only tag 10 switches to mode 1 and to
        ' the PnlDnfij panel.
        calp.BKijLab = 0
        GrdKij.Visible = True
        BtnInfoUNIGiuntiCLT.Visible = False
        BtnInfoUNIGiuntiLegg.Visible = False

        ' The button Tag must convert to a byte. Tags 1–4 show a catalogue list, 10 the lab-data
        ' panel and 20 the company list; any other tag leaves every selector hidden.
        Select Case CByte(rbt.Tag)
            Case Is = 1
                Me.LvwGiuntiPes.Visible = True
            Case Is = 2
                Me.LvwGiuntiCLT.Visible = True
                BtnInfoUNIGiuntiCLT.Visible = True
            Case Is = 3
                Me.LvwGiuntiLegg.Visible = True
                BtnInfoUNIGiuntiLegg.Visible = True
            Case Is = 4
                LvwGiuntiLater.Visible = True
            Case Is = 10
                PnlDnfij.Visible = True
                calp.BKijLab = 1
                GrdKij.Visible = False
            Case Is = 20
                CboGiuntiAz.Visible = True
                ' With a single company listed, selecting index 0 fires
                ' CboGiuntiAz_SelectedIndexChanged, which loads that company's joints at once.
                If CboGiuntiAz.Items.Count = 1 Then CboGiuntiAz.SelectedIndex = 0
                Me.LvwGiuntiAz.Visible = True
        End Select

    End Sub

    ' Modifica dei parametri geometrici
    Private Sub GrdLati_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles GrdLati.CellEndEdit

        With GrdLati
            ' Controlla il valore inserito nelle righe dei parametri
            If e.RowIndex > 2 And e.RowIndex < 6 Then
                ' Rows 3 to 5 pass through ValCella, which receives the value by reference and may
                ' rewrite it before it goes back into the cell.
                Dim c As DataGridViewCell = (.Rows(e.RowIndex).Cells(e.ColumnIndex))
                Dim v As Object = c.Value
                ValCella(v)
                c.Value = v
            End If
            ' Val reads only the leading numeric part of the text, so text that does not start
            ' with a number is stored as 0.
            Dim dVal As Double = Val(.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString)
            ' Column 3 sets the length, 4 sets S1 and 5 sets Carico. After S1 or Carico the
            ' recomputed DeltaL is written to column 6, which raises CellValueChanged and so
            ' AggiornaGiunti.
            Select Case e.ColumnIndex
                Case 3
                    ' Integer division groups calp.Tipo by tens, e.g. Tipo 12 \ 10 = 1. That band
                    ' uses Giunto(2) whatever the row; otherwise row r maps to Giunto(r + 1), e.g.
                    ' row 0 to Giunto(1).
                    If calp.Tipo \ 10 = 1 Then
                        calp.Giunto(2).Lungh = dVal
                    Else
                        calp.Giunto(e.RowIndex + 1).Lungh = dVal
                    End If
                Case 4
                    If calp.Tipo \ 10 = 1 Then
                        calp.Giunto(2).S1 = dVal
                        .Rows(e.RowIndex).Cells(6).Value = calp.Giunto(2).DeltaL
                    Else
                        calp.Giunto(e.RowIndex + 1).S1 = dVal
                        .Rows(e.RowIndex).Cells(6).Value = calp.Giunto(e.RowIndex + 1).DeltaL
                    End If
                Case 5
                    If calp.Tipo \ 10 = 1 Then
                        calp.Giunto(2).Carico = dVal
                        .Rows(e.RowIndex).Cells(6).Value = calp.Giunto(2).DeltaL
                    Else
                        calp.Giunto(e.RowIndex + 1).Carico = dVal
                        .Rows(e.RowIndex).Cells(6).Value = calp.Giunto(e.RowIndex + 1).DeltaL
                    End If
            End Select
        End With

    End Sub

    Private Sub GrdLati_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles GrdLati.CellValueChanged

        ' Aggiorna i giunti al variare della colonna 6
        If e.RowIndex < 0 OrElse e.ColumnIndex <> 6 Then Exit Sub
        ' Adds one so the row maps to the same 1-based joint number that CellEndEdit uses.
        AggiornaGiunti(e.RowIndex + 1)

    End Sub

    ' Selezione delle configurazioni di giunto precedentemente salvate su file
    Private Sub CboGiuntiAz_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboGiuntiAz.SelectedIndexChanged
        ' SelectedIndex is -1 when the combo is cleared, so there is nothing to load.
        If CboGiuntiAz.SelectedIndex < 0 Then Exit Sub
        Dim sAz As String = CboGiuntiAz.SelectedItem.ToString
        FrmImageList.ImlGiuntiAz.Images.Clear()

        ' Determina il numero minimo e massimo di giunti
        Dim sqc As New SQLiteCommand("SELECT MAX(ID) FROM giunti WHERE azienda=@azienda", connUte)
        sqc.Parameters.AddWithValue("@azienda", sAz)
        Dim nMax As Integer
        Try
            nMax = CInt(sqc.ExecuteScalar)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        sqc.CommandText = "SELECT MIN(ID) FROM giunti WHERE azienda=@azienda"
        Dim nMin As Integer
        Try
            nMin = CInt(sqc.ExecuteScalar)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        ' Only rows with trasm=1 are listed, one per joint, in ID order. The n-th row read is
        ' paired with image n.jpg in the company folder under My Documents.
        sqc.CommandText = "SELECT * FROM giunti WHERE azienda=@azienda AND trasm=1 ORDER BY ID"

        Dim sqr As SQLiteDataReader
        Try
            sqr = sqc.ExecuteReader
        Catch
            Exit Sub
        End Try

        Dim sDirGiunti As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Software ZENVOZO\ECHO\GIUNTI\" & sAz
        If Not My.Computer.FileSystem.DirectoryExists(sDirGiunti) Then
            MessageBox.Show("Impossibile trovare le immagini dei giunti", "!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            sqr.Close()
            Exit Sub
        End If

        Dim i As Integer = 0

        Dim img As Image
        ' The bound nMax - nMin + 1 is inclusive in VB, so IDs 5..8 give an upper bound of 4 and
        ' five slots.
        Dim sVoce() As String = New String(nMax - nMin + 1) {}

        While sqr.Read
            sVoce(i) = sqr.Item("testo").ToString
            img = Image.FromFile(PercorsoImg(sDirGiunti & "\" & (i + 1).ToString & ".jpg"))
            FrmImageList.ImlGiuntiAz.Images.Add(img)
            i += 1
        End While

        sqr.Close()

        ' Aggiorna la lista immagini
        LvwGiuntiAz.Items.Clear()
        LvwGiuntiAz.LargeImageList = FrmImageList.ImlGiuntiAz
        i = 0
        ' Item i takes image index i and label sVoce(i), so text and picture keep the order in
        ' which the reader returned them.
        For Each img In FrmImageList.ImlGiuntiAz.Images
            LvwGiuntiAz.Items.Add(sVoce(i), i)
            i += 1
        Next
        BtnElimGiunti.Visible = True
    End Sub

    Private Sub BtnElimGiunti_Click(sender As Object, e As EventArgs) Handles BtnElimGiunti.Click

        Dim sAz As String = CboGiuntiAz.SelectedItem.ToString

        ' An empty company name means nothing to delete.
        If sAz = "" Then
            MessageBox.Show("Selezionare i giunti da eliminare", "Elimina", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If MessageBox.Show(String.Format("Eliminare definitivamente tutti i giunti {0}?", sAz), "Elimina", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub

        ' Removes the database rows, the combo entry, the list items and the cached images. If
        ' this fails the message is shown, but the folder deletion below is still attempted.
        Try
            Me.BtnElimGiunti.Visible = False
            Dim sqc As New SQLiteCommand("DELETE FROM giunti WHERE azienda=@azienda", connUte)
            sqc.Parameters.AddWithValue("@azienda", sAz)
            sqc.ExecuteNonQuery()
            CboGiuntiAz.Items.RemoveAt(CboGiuntiAz.SelectedIndex)
            LvwGiuntiAz.Items.Clear()
            FrmImageList.ImlGiuntiAz.Images.Clear()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        Try
            ' Deletes the company's image folder together with all its files.
            My.Computer.FileSystem.DeleteDirectory(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Software ZENVOZO\ECHO\GIUNTI\" & sAz, FileIO.DeleteDirectoryOption.DeleteAllContents)
        Catch

            MessageBox.Show(String.Format("Impossibile eliminare le immagini dei giunti. Si consiglia di eliminare manualmente la cartella '{0}\Software ZENVOZO\ECHO\GIUNTI\{1}'", My.Computer.FileSystem.SpecialDirectories.MyDocuments, sAz))
        End Try

    End Sub

    Private Sub LvwGiuntiAz_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LvwGiuntiAz.SelectedIndexChanged

        ' Seleziona la configurazione di giunto scelta nella dropdown list
        If LvwGiuntiAz.SelectedIndices.Count = 0 Then Exit Sub

        Dim sAz As String = CboGiuntiAz.SelectedItem.ToString
        Dim sqc As New SQLiteCommand("SELECT MIN (ID) FROM giunti WHERE azienda=@azienda", connUte)
        sqc.Parameters.AddWithValue("@azienda", sAz)
        Dim nMin As Integer = CInt(sqc.ExecuteScalar)
        ' Converts the list position to a database ID by offset from the company's smallest ID,
        ' e.g. min ID 40 and the third item (index 2) give ID 42.
        Dim idGiunto As Integer = LvwGiuntiAz.SelectedIndices(0) + nMin
        ' Tipo 100 marks the joint as coming from company data, as opposed to the catalogue values
        ' 1–4.
        giunto.Tipo = 100 ' Forza i controlli Trasm e Kij
        sqc.CommandText = String.Format("SELECT * FROM giunti WHERE ID={0} ORDER BY trasm", idGiunto)
        Dim sqr As SQLiteDataReader = sqc.ExecuteReader
        Dim i As Integer = 0
        ' The rows sharing this ID are ordered by trasm and fill Kij(1), Kij(2)… in turn; only the
        ' first row supplies the description.
        While sqr.Read
            i += 1
            giunto.Kij(i) = CDbl(sqr.Item("Kij"))
            If i = 1 Then giunto.Descr = sqr.Item("testo").ToString
        End While
        sqr.Close()

    End Sub

    ' Visualizzazione dei risultati di calcolo
    Private Sub CaricaRis()

        ' Valutazione di lunghezza e area
        If Val(txtArea.Text) = 0 Then
            ' A zero or non-numeric area stops the calculation, returns to the first tab and
            ' highlights the field.
            tabCalp.SelectedIndex = 0
            txtArea.BackColor = Color.Salmon
            txtArea.Focus()
            Exit Sub
        End If

        ' Calcolo del rumore di calpestio
        calp.CalcIndice()

        With GrdLij
            ' Visualizza i risultati

            If calp.Tipo \ 10 = 1 Then
                .Rows(0).Cells(1).Value = calp.Giunto(2).Descr
                .Rows(0).Cells(2).Value = calp.Lij(2, 2)
                .Rows(1).Cells(1).Value = calp.Giunto(2).Descr
                .Rows(1).Cells(2).Value = calp.Lij(2, 1)
            Else
                .Rows(0).Cells(2).Value = calp.Lij(0, 0)
                For i As Integer = 1 To 4
                    .Rows(i).Cells(1).Value = calp.Giunto(i).Descr
                    .Rows(i).Cells(2).Value = calp.Lij(i, 3)
                Next
            End If
        End With

        LblLnw.Text = calp.Indice.ToString("0.0")
        lblDnTw.Text = calp.DnTw.ToString("0.0")
        LblULw.Text = calp.ULw.ToString("0.00")

        ' Rechecks the limits against the new Indice and DnTw.
        Confr()

    End Sub

    Private Sub Confr()
        ' Confronto con limiti (abitazioni residenziali, DPCM 97 e successive modificazioni)
        RemoveHandler chkDPCM.CheckedChanged, AddressOf ChkDPCM_CheckedChanged
        chkDPCM.Checked = False
        pnlDPCM.Visible = False
        AddHandler chkDPCM.CheckedChanged, AddressOf ChkDPCM_CheckedChanged
        chkDPCM.Checked = calp.bDPCM
        ConfrDnTw()
    End Sub

    Private Sub ConfrDnTw()
        ' Same detach, reset and restore sequence as Confr, applied to the CAM and user-limit
        ' checks.
        RemoveHandler chkCAM.CheckedChanged, AddressOf ChkCAM_CheckedChanged
        chkCAM.Checked = False
        pnlCAM.Visible = False
        AddHandler chkCAM.CheckedChanged, AddressOf ChkCAM_CheckedChanged
        chkCAM.Checked = calp.bCAM

        RemoveHandler chkUte.CheckedChanged, AddressOf ChkUte_CheckedChanged
        chkUte.Checked = False
        pnlUte.Visible = False
        AddHandler chkUte.CheckedChanged, AddressOf ChkUte_CheckedChanged
        chkUte.Checked = calp.bUte
    End Sub

    Private Sub ChkDPCM_CheckedChanged(sender As Object, e As EventArgs) Handles chkDPCM.CheckedChanged
        ' Conformità con il DPCM
        If Not chkDPCM.Checked Then
            calp.bDPCM = False
            pnlDPCM.Visible = False
            Exit Sub
        End If
        calp.bDPCM = True
        pnlDPCM.Visible = True
        ' Column 0 of calp.Item, indexed by DestUso, holds this limit. The index passes when it is
        ' not above the limit, e.g. limit 58 and index 56.3 turn the label green.
        Dim lim As Double = calp.Item(calp.DestUso, 0)
        lblLnwDPCM.Text = lim.ToString
        lblLnwDPCM.BackColor = If(calp.Indice <= lim, Color.LightGreen, Color.Salmon)
    End Sub

    Private Sub ChkCAM_CheckedChanged(sender As Object, e As EventArgs) Handles chkCAM.CheckedChanged
        If Not chkCAM.Checked Then
            calp.bCAM = False
            pnlCAM.Visible = False
        Else
            calp.bCAM = True
            pnlCAM.Visible = True

            ' Unchecking all buttons first lets re-checking the stored one raise CheckedChanged,
            ' which recomputes the limit label.
            Dim radButtons As List(Of RadioButton) = grpTipoAmb.Controls. _
                OfType(Of RadioButton)().ToList()
            radButtons.ForEach(Sub(x)
                                   x.Checked = False
                               End Sub)

            For Each radBtn As RadioButton In grpTipoAmb.Controls.OfType(Of RadioButton)
                ' A button's TabIndex is the stored bTipoAmb value and is also the calp.Item
                ' column for that limit.
                If radBtn.TabIndex = calp.bTipoAmb Then
                    radBtn.Checked = True
                    Exit For
                End If
            Next radBtn
        End If
    End Sub

    Private Sub RbtTipoAmb_CheckedChanged(sender As Object, e As EventArgs) Handles rbtTipoAmb1.CheckedChanged, rbtTipoAmb2.CheckedChanged
        Dim rbt = CType(sender, RadioButton)
        If Not rbt.Checked Then Exit Sub

        calp.bTipoAmb = CByte(rbt.TabIndex)
        Dim lim = calp.Item(calp.DestUso, calp.bTipoAmb)
        lblLnwCAM.Text = lim.ToString
        ' A limit of 0 is treated as no limit and shown grey rather than pass or fail.
        lblLnwCAM.BackColor = If(lim = 0, Color.LightGray, If(calp.Indice <= lim, Color.LightGreen, Color.Salmon))

    End Sub

    Private Sub ChkUte_CheckedChanged(sender As Object, e As EventArgs) Handles chkUte.CheckedChanged
        If Not chkUte.Checked Then
            calp.bUte = False
            pnlUte.Visible = False
        Else
            calp.bUte = True
            pnlUte.Visible = True

            ' Columns 3 and 4 hold the user's own limits for the index and for DnTw.
            Dim limRw = calp.Item(calp.DestUso, 3)
            Dim limDnTw = calp.Item(calp.DestUso, 4)

            txtLnwUte.Text = limRw.ToString
            txtLnwUte.BackColor = If(limRw = 0, Color.LightGray, If(calp.Indice <= limRw, Color.LightGreen, Color.Salmon))
            txtDnTwUte.Text = limDnTw.ToString
            txtDnTwUte.BackColor = If(limDnTw = 0, Color.LightGray, If(calp.DnTw <= limDnTw, Color.LightGreen, Color.Salmon))
        End If
    End Sub
    Private Sub TxtRwUte_Validated(sender As Object, e As EventArgs) Handles txtLnwUte.Validated

        Dim limRw = Val(txtLnwUte.Text)
        ' Writes the edited limit back into the table, so the next ChkUte refresh shows it.
        calp.Item(calp.DestUso, 3) = limRw
        txtLnwUte.BackColor = If(limRw = 0, Color.LightGray, If(calp.Indice <= limRw, Color.LightGreen, Color.Salmon))
    End Sub

    Private Sub TxtDnTwUte_Validated(sender As Object, e As EventArgs) Handles txtDnTwUte.Validated

        Dim limDnTw = Val(txtDnTwUte.Text)
        ' Same write-back as the index limit, but compared against DnTw.
        calp.Item(calp.DestUso, 4) = limDnTw
        txtDnTwUte.BackColor = If(limDnTw = 0, Color.LightGray, If(calp.DnTw <= limDnTw, Color.LightGreen, Color.Salmon))
    End Sub


    Private Sub TxtVol_Validated(sender As Object, e As EventArgs) Handles txtVol.Validated
        ' The volume changes only DnTw, so only the DnTw-related checks are refreshed and the DPCM
        ' check, based on Indice, is left alone.
        calp.Vol = Val(txtVol.Text)
        lblDnTw.Text = calp.DnTw.ToString("0.0")
        ConfrDnTw()
    End Sub

    Private Sub GrdRij_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles GrdLij.CellMouseMove
        'Visualizzazione dell'immagine
        If e.RowIndex < 0 Then Exit Sub
        ' The hovered row picks the image at the same position: tens band 0 uses ImlPercG1, any
        ' other band ImlPercD1, so each list needs at least as many images as grid rows.
        If calp.Tipo \ 10 = 0 Then
            picDivInt.Image = FrmImageList.ImlPercG1.Images(e.RowIndex)
        Else
            picDivInt.Image = FrmImageList.ImlPercD1.Images(e.RowIndex)
        End If
    End Sub

    Private Sub GrdDnfw_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles GrdLnfw.CellEndEdit
        Dim c As DataGridViewCell = GrdLnfw.Rows(e.RowIndex).Cells(1)
        Dim v As Object = c.Value
        ValCella(v)
        c.Value = v

        ' Assegna i valori inseriti (Kij, Dv,ij,n o Ln,f,ij,w) ai giunti
        Dim i As Integer
        Dim j As Integer

        ' Tens band 1 maps row 0 to column 2 and row 1 to column 1 of joint 2, matching the layout
        ' in CaricaRis and RbtLab_CheckedChanged; otherwise row r goes to joint r + 1, column 3.
        If calp.Tipo \ 10 = 1 Then
            i = 2
            j = 2 - e.RowIndex
        Else
            i = 1 + e.RowIndex
            j = 3
        End If

        Dim s As String = GrdLnfw.Rows(e.RowIndex).Cells(1).Value.ToString

        ' Mode 3 stores into Lnfw; modes 1 and 2 both store into Kij, so Kij and Dv,ij,n values
        ' share one array.
        If calp.BKijLab = 3 Then
            calp.Lnfw(i, j) = Val(s)
        Else
            calp.Kij(i, j) = Val(s)
        End If

    End Sub

    Private Sub RbtLab_CheckedChanged(sender As Object, e As EventArgs) Handles RbtLabKij.CheckedChanged, RbtLabDvij.CheckedChanged, RbtLabLnfij.CheckedChanged

        Dim rbt As RadioButton = CType(sender, RadioButton)
        If Not rbt.Checked Then Exit Sub

        ' The Tag of the checked button, 1, 2 or 3, becomes the entry mode and sets the column
        ' header.
        calp.BKijLab = CByte(rbt.Tag)
        Select Case calp.BKijLab

            Case 1
                GrdLnfw.Columns(1).HeaderCell.Value = "Kij"
            Case 2
                GrdLnfw.Columns(1).HeaderCell.Value = "Dv,ij,n"
            Case 3
                GrdLnfw.Columns(1).HeaderCell.Value = "Ln,f,ij,w"
        End Select

        ' After a mode change the column is reloaded from stored values: Lnfw for mode 3, Kij
        ' otherwise, row by row as the edits store them.
        If calp.Tipo \ 10 = 1 Then
            If calp.BKijLab = 3 Then
                GrdLnfw.Rows(0).Cells(1).Value = calp.Lnfw(2, 2)
                GrdLnfw.Rows(1).Cells(1).Value = calp.Lnfw(2, 1)
            Else
                GrdLnfw.Rows(0).Cells(1).Value = calp.Kij(2, 2)
                GrdLnfw.Rows(1).Cells(1).Value = calp.Kij(2, 1)
            End If
        Else
            For i As Integer = 1 To 4
                If calp.BKijLab = 3 Then
                    GrdLnfw.Rows(i - 1).Cells(1).Value = calp.Lnfw(i, 3)
                Else
                    GrdLnfw.Rows(i - 1).Cells(1).Value = calp.Kij(i, 3)
                End If

            Next
        End If

    End Sub

    Private Sub BtnC_Click(sender As Object, e As EventArgs) Handles btnC.Click
        ' Gives the dialog the same calp instance and waits until it closes.
        FrmCcalp.Calp = calp
        FrmCcalp.ShowDialog()
    End Sub

    ''' <summary>
    ''' These info buttons only show fixed explanatory text and change no state.
    ''' </summary>
    Private Sub BtnUNIGiuntiCLT_Click(sender As Object, e As EventArgs) Handles BtnInfoUNIGiuntiCLT.Click
        Dim sMsg As String = "Gli schemi per giunti realizzati con pannelli in CLT sono generici e non si riferiscono ad una specifica presenza di viti, piastre, e in generale di carpenteria metallica normalmente presente in tali tipologie costruttive. Qualora si sia a conoscenza del numero o della tipologia dei sistemi di ancoraggio si suggerisce l'utilizzo di tali dati derivanti da misure sperimentali."
        MessageBox.Show(sMsg, "?", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub BtnUNIDati_Click(sender As Object, e As EventArgs) Handles BtnInfoUNIDati.Click
        Dim sMsg As String = "Nel caso di dati sperimentali, qualora il calcolo della trasmissione laterale sia fatto attraverso l'indice mononumerico deve essere utilizzato il valore di Kij medio calcolato in base alle norme UNI EN ISO 10848 (200 - 1250 Hz) e non il valore alla frequenza di 500 Hz."
        MessageBox.Show(sMsg, "?", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub BtnUNIGiuntiLegg_Click(sender As Object, e As EventArgs) Handles BtnInfoUNIGiuntiLegg.Click
        Dim sMsg As String = "Formule valide per i seguenti valori di massa superficiale dei pannelli (va escluso quindi il contributo delle strutture interne):" & vbCrLf & "a) solai: massa superficiale m' tra 30 e 70 kg/m²;" & vbCrLf & "b) facciate: massa superficiale m' tra 25 e 45 kg/m²;" & vbCrLf & "c) pareti con doppio telaio: massa superficiale m' tra 35 e 75 kg/m²;" & vbCrLf & "d) pareti con singolo telaio: massa superficiale m' tra 20 e 40 kg/m²."
        MessageBox.Show(sMsg, "?", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub BtnInfoRc_Click(sender As Object, e As EventArgs) Handles BtnInfoRc.Click
        Dim sMsg As String = "L'incertezza è stata valutata seguendo le indicazioni dell'Appendice K di UNI EN ISO 12354-1:2017. È valida solo se i dati di ingresso sono prestazioni misurate in laboratorio."
        MessageBox.Show(sMsg, "?", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Class
