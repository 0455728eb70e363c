' Event handlers that let the user pick and edit the four joints of div, manage its flanking paths
' and compare its results with limits. Joint category radio buttons choose which list or panel in
' PnlGiunti is visible. Grid edits write straight into div.giunto, div.Kij, div.DnFw and
' div.trasmLat, then div.CalcIndice is re-run and labels refreshed. CaricaGiunti loads the joint
' grids from div and the company list from the giunti table on connUte, while CaricaRis writes
' results and then Confr re-syncs the limit check boxes from div's flags. Company joints pair
' database rows with numbered jpg files in a per-company folder under My Documents, matched by
' position.
Imports System.Data.SQLite
Imports System.ComponentModel
Imports it.zenvozo.base
Partial Public Class FrmDivInt
    Inherits MyForm

    ''' <summary>
    ''' The Tag of the checked button picks the view: 1 to 4 show a predefined joint list, 10 shows
    ''' PnlDnfij, sets BKijLab to 1 and hides GrdKij, and 20 shows the company combo and list. Every
    ''' child of PnlGiunti is first hidden and list selections are cleared, resetting giunto.Tipo to
    ''' 0 so a joint chosen in another category stops being active.
    ''' </summary>
    Private Sub RbtGiunti_CheckedChanged(sender As Object, e As EventArgs) Handles RbtGiuntiCLT.CheckedChanged, RbtGiuntiLegg.CheckedChanged, RbtGiuntiPes.CheckedChanged, RbtGiuntiMis.CheckedChanged, RbtGiuntiLater.CheckedChanged, RbtGiuntiAziende.CheckedChanged
        Dim CurrInput As RadioButton = DirectCast(sender, RadioButton)
        ' CheckedChanged fires for the button losing the check as well as the one gaining it, so
        ' only the newly checked button does the work.
        If CurrInput.Checked Then
            For Each ctl As Control In PnlGiunti.Controls
                ctl.Visible = False
                If TypeOf ctl Is ListView Then
                    DirectCast(ctl, ListView).SelectedItems.Clear()
                    giunto.Tipo = 0
                End If
            Next
            CboGiuntiAz.Visible = False
            CboGiuntiAz.SelectedItem = -1
            BtnElimGiunti.Visible = False
            ' These are the defaults for every category; only Tag 10 overrides BKijLab and GrdKij.
            div.BKijLab = 0
            GrdKij.Visible = True
            BtnInfoUNIGiuntiCLT.Visible = False
            BtnInfoUNIGiuntiLegg.Visible = False
            Select Case CByte(CurrInput.Tag)
                Case 1
                    LvwGiuntiPes.Visible = True
                Case 2
                    LvwGiuntiCLT.Visible = True
                    BtnInfoUNIGiuntiCLT.Visible = True
                Case 3
                    LvwGiuntiLegg.Visible = True
                    BtnInfoUNIGiuntiLegg.Visible = True
                Case 4
                    LvwGiuntiLater.Visible = True
                Case 10
                    PnlDnfij.Visible = True
                    div.BKijLab = 1
                    GrdKij.Visible = False
                Case 20
                    CboGiuntiAz.Visible = True
                    ' With exactly one company the combo selects it automatically, which fires
                    ' CboGiuntiAz_SelectedIndexChanged and fills LvwGiuntiAz.
                    If CboGiuntiAz.Items.Count = 1 Then CboGiuntiAz.SelectedIndex = 0
                    LvwGiuntiAz.Visible = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Grid row r edits div.giunto(r + 1), because joints are indexed from 1. Column 3 is the
    ''' length, 4 is S1 and 5 is Carico. After 4 or 5 the recomputed DeltaL is written into column
    ''' 6, which triggers GrdLati_CellValueChanged and so AggiornaGiunti for that joint.
    ''' </summary>
    Private Sub GrdLati_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles GrdLati.CellEndEdit
        If e.RowIndex <= 2 And e.RowIndex >= 6 Then Exit Sub
        ' Val reads only the leading number with a dot as decimal separator, so "12,5" becomes 12
        ' and non-numeric text becomes 0.
        Dim s As String = GrdLati.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
        Select Case e.ColumnIndex
            Case 3 'aggiorna la lunghezza
                div.giunto(e.RowIndex + 1).Lungh = Val(s)
            Case 4 'aggiorna la rigidezza della molla (per calcolare la Kij)
                div.giunto(e.RowIndex + 1).S1 = Val(s)
                GrdLati.Rows(e.RowIndex).Cells(6).Value = div.giunto(e.RowIndex + 1).DeltaL
            Case 5
                div.giunto(e.RowIndex + 1).Carico = Val(s)
                GrdLati.Rows(e.RowIndex).Cells(6).Value = div.giunto(e.RowIndex + 1).DeltaL
        End Select
    End Sub

    ''' <summary>
    ''' GrdDnfw holds blocks of four rows, so row r maps to element (r Mod 4 + 1, r \ 4 + 1); for
    ''' example row 6 gives j = 3 and i = 2. The value goes to DnFw when BKijLab is 3 and to Kij
    ''' otherwise, the same switch RbtLab_CheckedChanged uses when it fills the grid.
    ''' </summary>
    Private Sub GrdDnfw_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles GrdDnfw.CellEndEdit
        If e.ColumnIndex = 1 Then
            ValCella(GrdDnfw.Rows(e.RowIndex).Cells(1).Value, 0, -1, 0)
            Dim j As Integer = e.RowIndex Mod 4 + 1
            Dim i As Integer = e.RowIndex \ 4 + 1
            Dim v As Double = Val(GrdDnfw.Rows(e.RowIndex).Cells(1).Value.ToString)
            If div.BKijLab = 3 Then
                div.DnFw(j, i) = v
            Else
                div.Kij(j, i) = v
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hands the current div to FrmCdiv and shows that form modally.
    ''' </summary>
    Private Sub BtnC_Click(sender As Object, e As EventArgs) Handles BtnC.Click
        FrmCdiv.Div = div
        FrmCdiv.ShowDialog()
    End Sub

    ''' <summary>
    ''' The checked button's Tag becomes BKijLab and its text becomes the column header. Column 1 is
    ''' then refilled with the inverse of the GrdDnfw_CellEndEdit mapping: rows 0 to 3 take index 1,
    ''' rows 4 to 7 index 2 and rows 8 to 11 index 3.
    ''' </summary>
    Private Sub RbtLab_CheckedChanged(sender As Object, e As EventArgs) Handles RbtLabKij.CheckedChanged, RbtLabDvij.CheckedChanged, RbtLabDnfij.CheckedChanged
        Dim x As RadioButton = CType(sender, RadioButton)

        If x.Checked Then
            div.BKijLab = x.Tag
            GrdDnfw.Columns(1).HeaderCell.Value = x.Text
            For i As Integer = 1 To 4
                'la Dnfw ha tre colonne, trasmessione da 1 a 3, 2 e 3 punti di misura su tre lati
                If div.BKijLab = 3 Then
                    GrdDnfw.Rows(i - 1).Cells(1).Value = div.DnFw(i, 1)
                    GrdDnfw.Rows(i + 3).Cells(1).Value = div.DnFw(i, 2)
                    GrdDnfw.Rows(i + 7).Cells(1).Value = div.DnFw(i, 3)
                Else
                    GrdDnfw.Rows(i - 1).Cells(1).Value = div.Kij(i, 1)
                    GrdDnfw.Rows(i + 3).Cells(1).Value = div.Kij(i, 2)
                    GrdDnfw.Rows(i + 7).Cells(1).Value = div.Kij(i, 3)
                End If
            Next
        End If
    End Sub

    Private Sub GrdLati_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles GrdLati.CellValueChanged
        ' Column 6 changes both from user edits and from code in GrdLati_CellEndEdit and
        ' CaricaGiunti, so AggiornaGiunti runs for joint row + 1 in each case. Header events with
        ' row -1 are skipped.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = 6 Then AggiornaGiunti(e.RowIndex + 1)
    End Sub

    ''' <summary>
    ''' Fills the company combo from the distinct azienda values. It then writes the four joints
    ''' into GrdLati rows 0 to 3 and restores the measured-data selection from BKijLab.
    ''' </summary>
    Private Sub CaricaGiunti()
        CboGiuntiAz.Items.Clear()
        Dim comm As New SQLiteCommand("SELECT DISTINCT azienda FROM giunti", connUte)
        Dim reader As SQLiteDataReader
        Try
            reader = comm.ExecuteReader()
            While reader.Read()
                CboGiuntiAz.Items.Add(reader("azienda").ToString())
            End While
            reader.Close()
        Catch : End Try
        RbtGiuntiAziende.Enabled = CboGiuntiAz.Items.Count > 0

        With div
            For i As Integer = 1 To 4
                With .giunto(i)
                    GrdLati.Rows(i - 1).Cells(2).Value = .Descr

                    GrdLati.Rows(i - 1).Cells(3).Value = .Lungh

                    ' Only joint types 5 to 12 show S1, Carico and DeltaL, with columns 4 and 5
                    ' editable and yellow. Any other type shows "-" in read-only white cells.
                    If .Tipo > 4 And .Tipo < 13 Then
                        GrdLati.Rows(i - 1).Cells(4).Value = .S1

                        GrdLati.Rows(i - 1).Cells(5).Value = .Carico

                        GrdLati.Rows(i - 1).Cells(6).Value = .DeltaL
                        For j As Integer = 4 To 5
                            GrdLati.Rows(i - 1).Cells(j).ReadOnly = False
                            GrdLati.Rows(i - 1).Cells(j).Style.BackColor = Color.LightYellow
                        Next
                    Else
                        GrdLati.Rows(i - 1).Cells(4).Value = "-"

                        GrdLati.Rows(i - 1).Cells(5).Value = "-"

                        GrdLati.Rows(i - 1).Cells(6).Value = "-"
                        For j As Integer = 4 To 5
                            GrdLati.Rows(i - 1).Cells(j).ReadOnly = True
                            GrdLati.Rows(i - 1).Cells(j).Style.BackColor = Color.White
                        Next
                    End If
                End With
                AggiornaGiunti(i)
            Next i

            If div.BKijLab > 0 Then
                ' Kept first: checking RbtGiuntiMis sets BKijLab to 1.
                Dim lab As Byte = div.BKijLab
                RbtGiuntiMis.Checked = True
                ' Checks the first button in GrpBKijLab whose Tag matches the saved value. This
                ' fires RbtLab_CheckedChanged, which puts BKijLab back and refills GrdDnfw.
                For Each rbt As RadioButton In GrpBKijLab.Controls.OfType(Of RadioButton).Where(Function(x) CByte(x.Tag) = lab)
                    rbt.Checked = True
                    Exit For
                Next
            Else
                ' With no measured data the radio button is cleared and its panel hidden directly.
                RbtGiuntiMis.Checked = False
                PnlDnfij.Visible = False
            End If
        End With

    End Sub

    ''' <summary>
    ''' Each row of the company with trasm = 1, in ID order, adds one text and one image. Row k uses
    ''' file k.jpg from the company folder. If loading fails, the Image_error resource is used
    ''' instead, so texts and images stay aligned; for example the third row uses 3.jpg at image
    ''' index 2.
    ''' </summary>
    Private Sub CboGiuntiAz_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboGiuntiAz.SelectedIndexChanged
        If CboGiuntiAz.SelectedIndex >= 0 Then
            Dim NomeAz As String = CboGiuntiAz.SelectedItem.ToString()

            FrmImageList.ImlGiuntiAz.Images.Clear()
            Dim comm As New SQLiteCommand("SELECT * FROM giunti WHERE azienda=@azienda AND trasm=1 ORDER BY ID", connUte)
            comm.Parameters.AddWithValue("@azienda", NomeAz)
            Dim reader As SQLiteDataReader
            Try
                reader = comm.ExecuteReader()
            Catch ex As Exception
                ' If the query fails, the image list has already been cleared but LvwGiuntiAz
                ' keeps its old items.
                Exit Sub
            End Try
            Dim CurrDir As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments _
                & "\Software ZENVOZO\ECHO\GIUNTI\" & NomeAz
            ' A missing folder stops loading after a warning, and the list view is not rebuilt.
            If Not My.Computer.FileSystem.DirectoryExists(CurrDir) Then
                MessageBox.Show("Impossibile trovare le immagini dei giunti", "!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                reader.Close()
                Exit Sub
            End If
            Dim i As Integer = 0
            Dim currImg As Image
            Dim Dati As New List(Of String)
            While reader.Read()
                Dati.Add(reader("testo").ToString)
                Try
                    ' The built file path is passed through PercorsoImg before loading.
                    currImg = Image.FromFile(PercorsoImg(CurrDir & "\" & (i + 1).ToString & ".jpg"))
                Catch
                    currImg = CType(My.Resources.ResourceManager.GetObject("Image_error"), Image)
                End Try
                FrmImageList.ImlGiuntiAz.Images.Add(currImg)
                i += 1
            End While
            reader.Close()

            LvwGiuntiAz.Items.Clear()
            LvwGiuntiAz.LargeImageList = FrmImageList.ImlGiuntiAz
            i = 0
            ' The loop uses the images only to count, pairing text Dati(i) with image index i.
            For Each currImg In FrmImageList.ImlGiuntiAz.Images
                LvwGiuntiAz.Items.Add(Dati(i), i)
                i += 1
            Next
            BtnElimGiunti.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The selected position is turned into a database ID by adding the company's smallest ID; for
    ''' example, with MIN(ID) = 40 the third item (index 2) gives ID 42. Rows with that ID are read
    ''' in trasm order, and the k-th row's Kij goes to giunto.Kij(k). The description is taken from
    ''' the first row, and Tipo 100 marks a company joint.
    ''' </summary>
    Private Sub LvwGiuntiAz_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LvwGiuntiAz.SelectedIndexChanged
        If LvwGiuntiAz.SelectedIndices.Count = 0 Then Exit Sub
        Dim NomeAz As String = CboGiuntiAz.SelectedItem.ToString()
        Dim comm As New SQLiteCommand("SELECT MIN (ID) FROM giunti WHERE azienda=@azienda", connUte)
        comm.Parameters.AddWithValue("@azienda", NomeAz)
        Dim minID As Integer = comm.ExecuteScalar()
        Dim currID As Integer = LvwGiuntiAz.SelectedIndices(0) + minID
        giunto.Tipo = 100
        comm.Parameters.Clear()
        comm.CommandText = $"SELECT * FROM giunti WHERE ID={currID} ORDER BY trasm"
        Dim reader As SQLiteDataReader = comm.ExecuteReader()
        Dim i As Integer = 0
        While reader.Read()
            i += 1
            giunto.Kij(i) = reader("Kij")
            If i = 1 Then giunto.Descr = reader("testo").ToString
        End While
        reader.Close()
    End Sub

    ''' <summary>
    ''' Deletes every row of the selected company and then its image folder. The two steps have
    ''' separate Try blocks, so the folder is still attempted if the database delete fails, and on
    ''' failure the user is given the folder path to remove by hand.
    ''' </summary>
    Private Sub BtnElimGiunti_Click(sender As Object, e As EventArgs) Handles BtnElimGiunti.Click
        'la funzione è visualizzata solo dopo che è stato selezionato un item
        Dim NomeAz As String = CboGiuntiAz.SelectedItem.ToString()
        If NomeAz = "" Then
            MessageBox.Show("Selezionare i giunti da eliminare", "Elimina", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' Answering No leaves both the database and the folder untouched.
        If MessageBox.Show($"Eliminare definitivamente tutti i giunti {NomeAz}?", "Elimina", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then Exit Sub

        Try
            BtnElimGiunti.Visible = False
            Dim comm As New SQLiteCommand("DELETE FROM giunti WHERE azienda=@azienda", connUte)
            comm.Parameters.AddWithValue("@azienda", NomeAz)
            comm.ExecuteNonQuery()
            ' The combo entry, list items and images are removed only after the delete command has
            ' run without an exception.
            CboGiuntiAz.Items.RemoveAt(CboGiuntiAz.SelectedIndex)
            LvwGiuntiAz.Items.Clear()
            FrmImageList.ImlGiuntiAz.Images.Clear()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        Try
            My.Computer.FileSystem.DeleteDirectory(My.Computer.FileSystem.SpecialDirectories.MyDocuments _
                & "\Software ZENVOZO\ECHO\GIUNTI\" & NomeAz, FileIO.DeleteDirectoryOption.DeleteAllContents)
        Catch
            MessageBox.Show($"Impossibile eliminare le immagini dei giunti. Si consiglia di eliminare manualmente la cartella '{My.Computer.FileSystem.SpecialDirectories.MyDocuments}\Software ZENVOZO\ECHO\GIUNTI\{NomeAz}'")
        End Try

    End Sub

    ''' <summary>
    ''' A zero or non-numeric area sends the user back to the first tab, highlights and focuses the
    ''' area box, and leaves the results as they were. Otherwise CalcIndice runs and grdRij is
    ''' filled.
    ''' </summary>
    Private Sub CaricaRis()
        If Val(txtArea.Text) = 0 Then
            tabDivInt.SelectedIndex = 0
            txtArea.BackColor = Color.Salmon
            txtArea.Focus()
            Exit Sub
        End If
        div.CalcIndice()
        With grdRij
            ' Rows 1 to 4, 5 to 8 and 9 to 12 are three groups of four joints; each row shows its
            ' joint description in column 1 and div(i, group) in column 2, and row 0 shows div(0,
            ' 0).
            For j As Integer = 0 To 3
                .Rows(j + 1).Cells(1).Value = div.giunto(j + 1).Descr
                .Rows(j + 5).Cells(1).Value = div.giunto(j + 1).Descr
                .Rows(j + 9).Cells(1).Value = div.giunto(j + 1).Descr 'solo per il verticale
            Next

            .Rows(0).Cells(2).Value = div(0, 0)
            For i As Integer = 1 To 4
                .Rows(i).Cells(2).Value = div(i, 1) 'prima parte del grafico
                .Rows(i + 4).Cells(2).Value = div(i, 2) 'seconda parte del grafico
                .Rows(i + 8).Cells(2).Value = div(i, 3) 'solo per il verticale
            Next
        End With
        ' Indice and DnTw are shown with one decimal and URw with two.
        lblRw.Text = div.Indice.ToString("0.0")

        lblDnTw.Text = div.DnTw.ToString("0.0")

        LblURw.Text = div.URw.ToString("0.00")

        Confr()
    End Sub

    ''' <summary>
    ''' The handler is detached while the box is reset, so hiding the panel does not write
    ''' div.bDPCM. After it is attached again, setting Checked to div.bDPCM fires the handler only
    ''' when the flag is True, because only then does the value change. That shows the panel and
    ''' recomputes the comparison.
    ''' </summary>
    Private Sub Confr()
        RemoveHandler chkDPCM.CheckedChanged, AddressOf ChkDPCM_CheckedChanged
        chkDPCM.Checked = False
        pnlDPCM.Visible = False
        AddHandler chkDPCM.CheckedChanged, AddressOf ChkDPCM_CheckedChanged
        chkDPCM.Checked = div.bDPCM


        ConfrDnTw()
    End Sub

    ''' <summary>
    ''' The same detach, reset and reattach sequence is used for the environmental and user limit
    ''' boxes. The flags in div decide whether each panel reappears and is refreshed.
    ''' </summary>
    Private Sub ConfrDnTw()
        RemoveHandler chkCAM.CheckedChanged, AddressOf ChkCAM_CheckedChanged
        chkCAM.Checked = False
        pnlCAM.Visible = False
        AddHandler chkCAM.CheckedChanged, AddressOf ChkCAM_CheckedChanged
        chkCAM.Checked = div.bCAM

        RemoveHandler chkUte.CheckedChanged, AddressOf ChkUte_CheckedChanged
        chkUte.Checked = False
        pnlUte.Visible = False
        AddHandler chkUte.CheckedChanged, AddressOf ChkUte_CheckedChanged
        chkUte.Checked = div.bUte

    End Sub

    ''' <summary>
    ''' The limit is column 0 of div.Item for the current use class, and the label turns green when
    ''' Indice is at least that limit; for example a limit of 50 with Indice 52.3 is green.
    ''' </summary>
    Private Sub ChkDPCM_CheckedChanged(sender As Object, e As EventArgs) Handles chkDPCM.CheckedChanged
        If chkDPCM.Checked Then
            div.bDPCM = True
            pnlDPCM.Visible = True
            Dim valDPCM As Double = div.Item(div.DestUso, 0)
            lblRwDPCM.Text = valDPCM.ToString
            lblRwDPCM.BackColor = If(div.Indice >= valDPCM, Color.LightGreen, Color.Salmon)
        Else
            div.bDPCM = False
            pnlDPCM.Visible = False
        End If
    End Sub

    Private Sub ChkCAM_CheckedChanged(sender As Object, e As EventArgs) Handles chkCAM.CheckedChanged
        If chkCAM.Checked Then
            div.bCAM = True
            pnlCAM.Visible = True
            ' Clearing every button first makes the matching one change from False to True. That
            ' way RbtTipoAmb_CheckedChanged fires and refreshes the labels even if the button was
            ' already checked.
            grpTipoAmb.Controls.OfType(Of RadioButton).ToList.ForEach(Sub(x) x.Checked = False)
            For Each x As RadioButton In grpTipoAmb.Controls.OfType(Of RadioButton)
                ' A button's TabIndex is the environment type stored in bTipoAmb and used as the
                ' Item column.
                If x.TabIndex = div.bTipoAmb Then
                    x.Checked = True
                    Exit For
                End If
            Next
        Else
            div.bCAM = False
            pnlCAM.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Types below 2 give an Rw limit compared with Indice, and higher types give a DnTw limit
    ''' compared with DnTw. A limit of 0 counts as no limit and is shown grey, and the unused label
    ''' is blanked and greyed.
    ''' </summary>
    Private Sub RbtTipoAmb_CheckedChanged(sender As Object, e As EventArgs) Handles rbtTipoAmb1.CheckedChanged, rbtTipoAmb2.CheckedChanged, rbtTipoAmb3.CheckedChanged
        Dim x As RadioButton = sender
        If x.Checked Then
            div.bTipoAmb = x.TabIndex
            Dim valDPCM As Double = div.Item(div.DestUso, div.bTipoAmb)
            If div.bTipoAmb < 2 Then
                'il valore è un Rw
                lblRwCAM.Text = valDPCM.ToString
                lblRwCAM.BackColor = If(valDPCM = 0, Color.LightGray, If(div.Indice >= valDPCM, Color.LightGreen, Color.Salmon))
                lblDnTwCAM.Text = ""
                lblDnTwCAM.BackColor = Color.LightGray
            Else
                lblDnTwCAM.Text = If(valDPCM = 0, "", valDPCM.ToString)
                lblDnTwCAM.BackColor = If(valDPCM = 0, Color.LightGray, If(div.DnTw >= valDPCM, Color.LightGreen, Color.Salmon))
                lblRwCAM.Text = ""
                lblRwCAM.BackColor = Color.LightGray
            End If
        End If
    End Sub

    Private Sub ChkUte_CheckedChanged(sender As Object, e As EventArgs) Handles chkUte.CheckedChanged
        If chkUte.Checked Then
            div.bUte = True
            pnlUte.Visible = True
            ' Columns 4 and 5 of Item hold the user's own Rw and DnTw limits for the current use
            ' class.
            Dim ValUteRw As Double = div.Item(div.DestUso, 4) 'Ute index = 4
            Dim ValUteDnTw As Double = div.Item(div.DestUso, 5)
            txtRwUte.Text = ValUteRw.ToString
            ' A stored 0 means no user limit, shown grey; otherwise the label is green or salmon
            ' against Indice, and DnTw is handled the same way below.
            txtRwUte.BackColor = If(ValUteRw = 0, Color.LightGray, If(div.Indice >= ValUteRw, Color.LightGreen, Color.Salmon))
            txtDnTwUte.Text = ValUteDnTw.ToString
            txtDnTwUte.BackColor = If(ValUteDnTw = 0, Color.LightGray, If(div.DnTw >= ValUteDnTw, Color.LightGreen, Color.Salmon))
        Else
            div.bUte = False
            pnlUte.Visible = False
        End If
    End Sub

    Private Sub TxtRwUte_Validated(sender As Object, e As EventArgs) Handles txtRwUte.Validated
        Dim v As Double = Val(txtRwUte.Text)
        ' The edited limit is stored back into Item for the current use class, so it persists with
        ' div.
        div.Item(div.DestUso, 4) = v
        txtRwUte.BackColor = If(v = 0, Color.LightGray, If(div.Indice >= v, Color.LightGreen, Color.Salmon))
    End Sub

    ''' <summary>
    ''' Like the Rw box, but the DnTw limit goes into column 5 and is compared with DnTw.
    ''' </summary>
    Private Sub TxtDnTwUte_Validated(sender As Object, e As EventArgs) Handles txtDnTwUte.Validated
        Dim v As Double = Val(txtDnTwUte.Text)
        div.Item(div.DestUso, 5) = v
        txtDnTwUte.BackColor = If(v = 0, Color.LightGray, If(div.DnTw >= v, Color.LightGreen, Color.Salmon))
    End Sub

    ''' <summary>
    ''' Volume changes DnTw, so its label and the DnTw-based comparisons are refreshed through
    ''' ConfrDnTw. The DPCM comparison uses Indice and is not redone here.
    ''' </summary>
    Private Sub TxtVol_Validated(sender As Object, e As EventArgs) Handles txtVol.Validated
        div.Vol = Val(txtVol.Text)
        lblDnTw.Text = div.DnTw.ToString("0.0")
        ConfrDnTw()
    End Sub

    ''' <summary>
    ''' Shows the image at the hovered row's index, from imlPercG when div.Tipo is 0 and from
    ''' imlPercD otherwise, so each list needs at least as many images as grdRij has rows.
    ''' </summary>
    Private Sub GrdRij_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grdRij.CellMouseMove
        If e.RowIndex < 0 Then Exit Sub
        If div.Tipo = 0 Then
            picDivInt.Image = FrmImageList.imlPercG.Images(e.RowIndex)
        Else
            picDivInt.Image = FrmImageList.imlPercD.Images(e.RowIndex)
        End If
    End Sub

    ''' <summary>
    ''' A positive type copies clones of div.par(Tipo) and div.par(Tipo + 4) as the two components;
    ''' for example type 2 uses par(2) and par(6). Each new path is appended to div.trasmLat with a
    ''' matching grid row, keeping list index and row index equal for ScriviRiga.
    ''' </summary>
    Private Sub BtnAggH_Click(sender As Object, e As EventArgs) Handles BtnAggH.Click
        If FrmNuovaTrasmLat.ShowDialog() = DialogResult.Cancel Then Exit Sub
        Dim TL As New ClsTrasmLat(FrmNuovaTrasmLat.Tipo)
        If FrmNuovaTrasmLat.Tipo > 0 Then
            TL.ParCompS.ParPrinc = div.par(TL.Tipo).Clone()
            TL.ParCompR.ParPrinc = div.par(TL.Tipo + 4).Clone()
        End If

        div.trasmLat.Add(TL)
        GrdDns.Rows.Add()
        ScriviRiga(div.trasmLat.Count - 1)
    End Sub

    ''' <summary>
    ''' Paths of type -1 get no button text, flat style and a selection colour equal to the
    ''' background, so the cell looks inactive. GrdDns_CellClick also ignores column 2 for them.
    ''' </summary>
    Private Sub ScriviRiga(ByVal Index As Integer)
        GrdDns.Rows(Index).HeaderCell.Value = (Index + 1).ToString
        GrdDns.Rows(Index).Cells(0).Value = div.trasmLat(Index).Descr
        GrdDns.Rows(Index).Cells(1).Value = div.trasmLat(Index).Dns.ToString("0.0")
        If div.trasmLat(Index).Tipo = -1 Then
            GrdDns.Rows(Index).Cells(2).Value = ""
            CType(GrdDns.Rows(Index).Cells(2), DataGridViewButtonCell).FlatStyle = FlatStyle.Flat
            CType(GrdDns.Rows(Index).Cells(2), DataGridViewButtonCell).Style.SelectionBackColor = GrdDns.Rows(Index).Cells(2).Style.BackColor
        Else
            GrdDns.Rows(Index).Cells(2).Value = "Calcola"
            CType(GrdDns.Rows(Index).Cells(2), DataGridViewButtonCell).FlatStyle = FlatStyle.Standard
        End If
    End Sub

    ''' <summary>
    ''' Column 0 updates the description unless the cell is empty, and column 1 sets Dns through
    ''' Val. Any finished edit on a valid row recomputes the index and refreshes LblDns.
    ''' </summary>
    Private Sub GrdDns_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles GrdDns.CellEndEdit
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse e.RowIndex >= div.trasmLat.Count Then Exit Sub
        Select Case e.ColumnIndex
            Case 0
                If GrdDns.Rows(e.RowIndex).Cells(0).Value IsNot Nothing Then div.trasmLat(e.RowIndex).Descr = GrdDns.Rows(e.RowIndex).Cells(0).Value.ToString
            Case 1
                Dim s As String = GrdDns.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                div.trasmLat(e.RowIndex).Dns = Val(s)
        End Select
        div.CalcIndice()
        LblDns.Text = div.Dns.ToString("0.0")
    End Sub

    ''' <summary>
    ''' Column 2 opens FrmTrasmLat for this path and redraws the row afterwards. Column 3 appends a
    ''' clone at the end, and column 4 removes the path from both the list and the grid after
    ''' confirmation. Header numbers are then rewritten from the removed row down.
    ''' </summary>
    Private Sub GrdDns_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles GrdDns.CellClick
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse e.RowIndex >= div.trasmLat.Count Then Exit Sub
        Select Case e.ColumnIndex
            Case 2
                If div.trasmLat(e.RowIndex).Tipo >= 0 Then
                    With FrmTrasmLat
                        .TipoRap = TipoRap
                        .IDdiv = ID
                        .IDtl = e.RowIndex
                        .ShowDialog()
                        ScriviRiga(e.RowIndex)
                    End With
                End If
            Case 3 'duplica
                div.trasmLat.Add(div.trasmLat(e.RowIndex).Clone)
                GrdDns.Rows.Add()
                ScriviRiga(div.trasmLat.Count - 1)
            Case 4 'elimina
                If MessageBox.Show($"Eliminare '{div.trasmLat(e.RowIndex).Descr}'?", "Elimina", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
                div.trasmLat.RemoveAt(e.RowIndex)
                GrdDns.Rows.RemoveAt(e.RowIndex)
                For i As Integer = e.RowIndex To GrdDns.Rows.Count - 1
                    GrdDns.Rows(i).HeaderCell.Value = (i + 1).ToString
                Next
        End Select
        ' The recalculation runs after every click on a valid row, whatever the column.
        div.CalcIndice()
        LblDns.Text = div.Dns.ToString("0.0")
    End Sub


    ''' <summary>
    ''' Only shows a fixed information message and changes no state; the buttons below do the same.
    ''' </summary>
    Private Sub BtnInfoRc_Click(sender As Object, e As EventArgs) Handles BtnInfoRc.Click
        MessageBox.Show("L'incertezza è stata valutata seguendo le indicazioni dell'Appendice K di UNI EN ISO 12354-1:2017. È valida solo se i dati di ingresso sono prestazioni misurate in laboratorio.", "?",
                      MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub BtnUNIGiuntiCLT_Click(sender As Object, e As EventArgs) Handles BtnInfoUNIGiuntiCLT.Click
        MessageBox.Show("Gli schemi per giunti realizzati con pannelli in CLT sono generici e non si riferiscono ad una specifica presenza di viti, piastre, e in generale di carpenteria metallica normalmente presente in tali tipologie costruttive. Qualora si sia a conoscenza del numero o della tipologia dei sistemi di ancoraggio si suggerisce l'utilizzo di tali dati derivanti da misure sperimentali.", "?",
                       MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub BtnUNIDati_Click(sender As Object, e As EventArgs) Handles BtnInfoUNIDati.Click
        MessageBox.Show("Nel caso di dati sperimentali, qualora il calcolo della trasmissione laterale sia fatto attraverso l'indice mononumerico deve essere utilizzato il valore di Kij medio calcolato in base alle norme UNI EN ISO 10848 (200 - 1250 Hz) e non il valore alla frequenza di 500 Hz.", "?",
                      MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub BtnUNIGiuntiLegg_Click(sender As Object, e As EventArgs) Handles BtnInfoUNIGiuntiLegg.Click
        MessageBox.Show("Formule valide per i seguenti valori di massa superficiale dei pannelli (va escluso quindi il contributo delle strutture interne):" & vbNewLine &
                        "a) solai: massa superficiale m' tra 30 e 70 kg/m²;" & vbNewLine &
                        "b) facciate: massa superficiale m' tra 25 e 45 kg/m²;" & vbNewLine &
                        "c) pareti con doppio telaio: massa superficiale m' tra 35 e 75 kg/m²;" & vbNewLine &
                        "d) pareti con singolo telaio: massa superficiale m' tra 20 e 40 kg/m².",
                        "?", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Class
