' Edits one absorption calculation object, assorb, which is taken from Prog.calcoli when the form
' is activated; each tab fills its controls from assorb when it is selected. The event handlers
' write edits back into assorb, call its Calc methods, then redraw the charts and grids. Materials
' are listed from a SQLite user database for the user and company categories, and from an OleDb
' database for the built-in ones. A picked material is held in the shared elem, and clones of it
' go into ElemAss (design) or ElemAssMis (measured). The bCarica flag stops volume text set during
' loading from being written back.
Imports Color = System.Drawing.Color
Imports System.Drawing.Drawing2D
Imports it.zenvozo.base
Imports OleDb
Imports System.Data.SQLite
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.Rendering

Partial Public Class FrmAssorb
    Inherits MyForm

    ''' <summary>
    ''' Loads the room tab from assorb: the volume, one grid row per object, and the temperature and
    ''' humidity radio buttons. IndTemp and IndUr must each equal the Tag of one button in their
    ''' group, because First has no fallback when nothing matches.
    ''' </summary>
    Private Sub CaricaVol()

        'carica volume
        txtVol.Text = assorb.VolL.ToString("0.000")

        'carica grdvol
        grdVol.Rows.Clear()
        ' All rows are added in one batch first, so that ScriviRiga can address each object's row
        ' by its list index.
        If assorb.Oggetti.Any Then
            grdVol.Rows.Add(assorb.Oggetti.Count)
            For Each oggetto In assorb.Oggetti
                oggetto.ScriviRiga(grdVol, assorb.Oggetti.IndexOf(oggetto))
            Next
        End If

        'grptemp
        GrpTemp.Controls.OfType(Of RadioButton).Where(Function(rbt) CByte(rbt.Tag) = assorb.IndTemp).First.Checked = True
        GrpUr.Controls.OfType(Of RadioButton).Where(Function(rbt) CByte(rbt.Tag) = assorb.IndUr).First.Checked = True

        grdVol.CurrentCell = Nothing

        'stampa volume
        AggiornaVol()

    End Sub
    ''' <summary>
    ''' Shows the derived VolN and Psi and refreshes the air row; it runs after every volume, object
    ''' or index change.
    ''' </summary>
    Private Sub AggiornaVol()
        'agiornamento valori volume
        LblVn.Text = assorb.VolN.ToString("0.000")
        LblPsi.Text = assorb.Psi.ToString("0.000")
        AggiornaAair()
    End Sub
    ''' <summary>
    ''' The new empty object's grid row index equals its list index, Count - 1. Nothing is
    ''' recalculated until one of its cells is edited.
    ''' </summary>
    Private Sub BtnAdd_Click(sender As Object, e As EventArgs) Handles BtnAdd.Click

        Dim oggetto As New ClsElemAssorb
        assorb.Oggetti.Add(oggetto)
        grdVol.Rows.Add()
        oggetto.ScriviRiga(grdVol, assorb.Oggetti.Count - 1)

    End Sub

    ''' <summary>
    ''' Column 3 works as a delete button. The row header holds the object's 1-based number, so
    ''' numob - 1 is its list index.
    ''' </summary>
    Private Sub GrdVol_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles GrdVol.CellClick

        ' RowIndex -1 is the column header row, so clicks there are ignored.
        If e.ColumnIndex = 3 AndAlso e.RowIndex >= 0 Then
            Dim numob As Integer = grdVol.Rows(e.RowIndex).HeaderCell.Value
            If MessageBox.Show($"Eliminare '{assorb.Oggetti(numob - 1).descr}'?", "Elimina", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                assorb.Oggetti.RemoveAt(numob - 1)
                grdVol.Rows.RemoveAt(e.RowIndex)
                ' Rewrites each following row from the object now at that index, so grid rows and
                ' list positions stay aligned. For example, deleting the second of four objects
                ' rewrites rows 1 and 2 from the objects that moved up.
                For i = e.RowIndex To assorb.Oggetti.Count - 1
                    assorb.Oggetti(i).ScriviRiga(grdVol, i)
                Next
                assorb.CalcVolN()
                AggiornaVol()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Unchecking the old button also raises this event, so only the newly checked button stores
    ''' its Tag as the index.
    ''' </summary>
    Private Sub RbtTemp_CheckedChanged(sender As Object, e As EventArgs) Handles RbtTemp1.CheckedChanged, RbtTemp2.CheckedChanged
        Dim rbt As RadioButton = sender
        If rbt.Checked Then
            assorb.IndTemp = CByte(rbt.Tag)
            AggiornaAair()
        End If
    End Sub
    Private Sub RbtUr_CheckedChanged(sender As Object, e As EventArgs) Handles RbtUr1.CheckedChanged, RbtUr2.CheckedChanged, RbtUr3.CheckedChanged
        Dim rbt As RadioButton = sender
        If rbt.Checked Then
            assorb.IndUr = CByte(rbt.Tag)
            AggiornaAair()
        End If
    End Sub

    ''' <summary>
    ''' Copies the six Aair values into cells 0 to 5 of the single row of grdAria, so that grid
    ''' needs at least six columns.
    ''' </summary>
    Private Sub AggiornaAair()
        For i = 0 To 5
            grdAria.Rows(0).Cells(i).Value = assorb.Aair(i)
        Next
        grdAria.CurrentCell = Nothing
    End Sub

    ''' <summary>
    ''' Column 0 is the description, 1 the volume and 2 the count. Column 3 is the delete button and
    ''' is skipped here. After any edit the VolN sum is recalculated and shown again.
    ''' </summary>
    Private Sub GrdVol_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles GrdVol.CellEndEdit
        If e.ColumnIndex < 3 Then
            Dim numob As Integer = grdVol.Rows(e.RowIndex).HeaderCell.Value
            If e.ColumnIndex = 0 Then
                ' A cleared cell holds Nothing, so it is stored as an empty description.
                If grdVol.Rows(e.RowIndex).Cells(0).Value Is Nothing Then
                    assorb.Oggetti(numob - 1).descr = ""
                Else
                    assorb.Oggetti(numob - 1).descr = grdVol.Rows(e.RowIndex).Cells(0).Value.ToString
                End If
            ElseIf e.ColumnIndex = 2 Then
                ' Convert.ToString turns a Nothing cell into an empty string before
                ' ZenvozoUtil.Val parses it. For example, typing 3 sets Nr to Val("3").
                Dim nrs = Convert.ToString(grdVol.Rows(e.RowIndex).Cells(2).Value)
                assorb.Oggetti(numob - 1).Nr = ZenvozoUtil.Val(nrs)
            Else
                Dim vols = Convert.ToString(grdVol.Rows(e.RowIndex).Cells(1).Value)
                assorb.Oggetti(numob - 1).Vol = ZenvozoUtil.Val(vols)
            End If
            assorb.CalcVolN()
            AggiornaVol()
        End If

    End Sub

    ''' <summary>
    ''' Colours the index label by comparing Indice with IndiceRif; an IndiceRif of 0 means there is
    ''' no reference value.
    ''' </summary>
    Private Sub Confr()

        ' With no reference value the label takes the application colour, and the check panel is
        ' swapped for the alternate label.
        If assorb.IndiceRif = 0 Then
            lblTrivM.BackColor = Prog.ApplCol
            pnlVerTlim.Visible = False
            lblVerTlim51297.Visible = True
            Exit Sub
        End If

        ' A lower or equal index passes: Indice 0.80 against IndiceRif 1.00 gives green, while
        ' 1.20 gives salmon.
        lblTrivM.BackColor = If(assorb.Indice <= assorb.IndiceRif, Color.LightGreen, Color.Salmon)
        pnlVerTlim.Visible = True
        lblVerTlim51297.Visible = False


    End Sub

    ''' <summary>
    ''' TipoAmb and SttCatA6 are 1-based, while the combo indexes are 0-based. Setting SelectedIndex
    ''' raises the combo handlers, which store the value back and redraw the chart. Setting txtAlt
    ''' raises TxtAlt_TextChanged, which recalculates only while that box is visible.
    ''' </summary>
    Private Sub CaricaCam()
        cboCatCam.SelectedIndex = assorb.TipoAmb - 1
        If assorb.STI.Bamplif = 1 Then RbtAmplif1.Checked = True Else RbtAmplif0.Checked = True
        cboSttCat.SelectedIndex = assorb.SttCatA6 - 1
        txtAlt.Text = assorb.H.ToString
    End Sub
    Private Sub AggiornaCam()

        ' A TottCam of 0 is shown as "-" and hides the occupancy note.
        If assorb.TottCam = 0 Then LblTottCam.Text = "-" : LblNotaT.Visible = False Else LblTottCam.Text = assorb.TottCam.ToString("0.00") : LblNotaT.Visible = True

        ' Both notes are hidden first, so that only the branches below that show a value can turn
        ' them back on.
        lblNotaSTI.Visible = False : lblNotaSTI2.Visible = False
        ' C50min is shown when it is non-zero, and also when it is zero but DestUso is 0 with Tipo
        ' 10. lblNotaSTI appears only for a non-zero DestUso, while lblNotaSTI2 appears whenever a
        ' value is shown.
        If assorb.STI.C50min = 0 AndAlso Not (assorb.DestUso = 0 And assorb.Tipo = 10) Then
            LblC50min.Text = "-"
        Else
            LblC50min.Text = assorb.STI.C50min.ToString
            If assorb.DestUso <> 0 Then lblNotaSTI.Visible = True
            lblNotaSTI2.Visible = True
        End If
        If assorb.STI.STImin = 0 Then
            LblSTImin.Text = "-"
        Else
            LblSTImin.Text = assorb.STI.STImin.ToString
            If assorb.DestUso <> 0 Then lblNotaSTI.Visible = True
            lblNotaSTI2.Visible = True
        End If


    End Sub
    ''' <summary>
    ''' The ambient kind is stored as Tipo = 9 + Tag; for example, Tag 1 gives Tipo 10, which
    ''' AggiornaCam tests for C50min.
    ''' </summary>
    Private Sub RbtAmb_CheckedChanged(sender As Object, e As EventArgs) Handles rbtAmbParl.CheckedChanged, rbtAmbSport.CheckedChanged, rbtAmbAltro.CheckedChanged

        Dim rbt As RadioButton = sender
        If rbt.Checked Then

            assorb.Tipo = 9 + CByte(rbt.Tag)

            ' The Tott and Tmax panel is shown only for a positive Tott; otherwise the alternate
            ' label replaces it.
            If assorb.Tott > 0 Then
                pnlVerTott.Visible = True
                lblTott.Text = assorb.Tott.ToString("0.00")
                lblTmax.Text = assorb.Tmax.ToString("0.00")
                LblVerTott11367.Visible = False
            Else
                pnlVerTott.Visible = False
                LblVerTott11367.Visible = True
            End If

            ' The chart, the T60 grids and the room labels are redrawn because they all depend on
            ' Tipo.
            assorb.DisegnaTriv(chrTriv, "")
            ScriviTriv()
            AggiornaCam()

        End If

    End Sub

    ''' <summary>
    ''' DestUso 5 shows the school panels. Any other value shows the ambient group and clears the
    ''' category combo.
    ''' </summary>
    Private Sub RbtDestUso_CheckedChanged(sender As Object, e As EventArgs) Handles rbtDestUsoScuola.CheckedChanged, rbtDestUsoAltro.CheckedChanged

        Dim rbt As RadioButton = sender
        If rbt.Checked Then

            GrpAmb.Visible = False : grpDestUsoScuola.Visible = False
            assorb.DestUso = CByte(rbt.Tag)

            If assorb.DestUso = 5 Then
                pnlScuola.Visible = True
                grpDestUsoScuola.Visible = True
            Else
                ' Clearing the combo raises CboCatCam_SelectedIndexChanged, which stores TipoAmb =
                ' 0, applies the non-6 headers and redraws.
                cboCatCam.SelectedIndex = -1
                pnlScuola.Visible = False
                GrpAmb.Visible = True
            End If

            ' DestUso and TipoScuola can change IndiceRif, so the comparison colour is recomputed.
            Confr()

        End If

    End Sub

    Private Sub RbtScuola_CheckedChanged(sender As Object, e As EventArgs) Handles rbtScuolaAule.CheckedChanged, rbtScuolaPalestre.CheckedChanged, rbtScuolaAltro.CheckedChanged

        Dim rbt As RadioButton = sender
        If rbt.Checked Then
            assorb.TipoScuola = CByte(rbt.Tag)
            ' An IndiceRif of zero has no limit to show and is displayed as "-".
            lblTlim.Text = If(assorb.IndiceRif > 0, assorb.IndiceRif.ToString, "-")
            Confr()
        End If

    End Sub

    ''' <summary>
    ''' Stores the 1-based room category and picks the note text: categories above 4 get the
    ''' furnished note, lower ones the 80% occupancy note. Category 6 switches every limit header
    ''' from a conformity range to a maximum T, and the factsheets to a minimum A/V. It also shows
    ''' the A6 panel and its sub-category combo.
    ''' </summary>
    Private Sub CboCatCam_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCatCam.SelectedIndexChanged

        assorb.TipoAmb = CboCatCam.SelectedIndex + 1
        lblNotaT.Text = If(assorb.TipoAmb > 4, "ambiente arredato e con due persone al massimo", "ambiente occupato all'80%")

        If assorb.TipoAmb = 6 Then

            'curva T60 zoommata
            PnlA6.Visible = True : cboSttCat.Visible = True : lblTottMax.Text = "T massimo"
            grdT60.Rows(1).HeaderCell.Value = "T massimo (UNI 11532-2) [s]"
            grdTcalc.Rows(1).HeaderCell.Value = "T massimo (UNI 11532-2) [s]"

            'factsheet
            grdTott.Rows(0).HeaderCell.Value = "A/V minimo [m²/m³]"
            grdTottMis.Rows(0).HeaderCell.Value = "A/V minimo [m²/m³]"

            'confronto tabellare
            grdConfrTab.Rows(2).HeaderCell.Value = "T massimo (UNI 11532-2) [s]"

            'factsheet - arricchita
            grdTottIrr.Rows(0).HeaderCell.Value = "A/V minimo [m²/m³]"


        Else

            'curva T60 zoommata
            PnlA6.Visible = False : cboSttCat.Visible = False : lblTottMax.Text = "T ottimale"
            grdT60.Rows(1).HeaderCell.Value = "Intervallo di conformità (UNI 11532-2) [s]"
            grdTcalc.Rows(1).HeaderCell.Value = "Intervallo di conformità (UNI 11532-2) [s]"

            'factsheet
            grdTott.Rows(0).HeaderCell.Value = "T ottimale (UNI 11532-2) [s]"
            grdTottMis.Rows(0).HeaderCell.Value = "T ottimale (UNI 11532-2) [s]"

            'confronto tabellare
            grdConfrTab.Rows(2).HeaderCell.Value = "Intervallo di conformità (UNI 11532-2) [s]"

            'factsheet - arricchita
            grdTottIrr.Rows(0).HeaderCell.Value = "T ottimale (UNI 11532-2) [s]"


        End If

        ' The headers are set before the values, so ScriviTriv fills rows whose meaning already
        ' matches TipoAmb.
        assorb.DisegnaTriv(chrTriv, "")
        ScriviTriv()
        AggiornaCam()

    End Sub

    Private Sub RbtAmplif_CheckedChanged(sender As Object, e As EventArgs) Handles RbtAmplif1.CheckedChanged, RbtAmplif0.CheckedChanged
        Dim rbt As RadioButton = sender
        If rbt.Checked Then
            assorb.STI.Bamplif = CByte(rbt.Tag)
            AggiornaCam()
        End If
    End Sub

    Private Sub CboSttCat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSttCat.SelectedIndexChanged

        ' An index of -1 comes from clearing the combo and is ignored, so that SttCatA6 never
        ' becomes 0.
        If cboSttCat.SelectedIndex < 0 Then Exit Sub
        assorb.SttCatA6 = cboSttCat.SelectedIndex + 1
        lblEsSttCat.Text = SesSttCatDescr(assorb.SttCatA6)
        AggAsuV()
        assorb.DisegnaTriv(chrTriv, "")
        ScriviTriv()

    End Sub
    ''' <summary>
    ''' Recomputes Tott, then shows AsuVmin and TottCam. "-" is used only when AsuVmin is 0 and its
    ''' label is visible. A hidden label, or a non-zero value, gets the numbers and shows the note.
    ''' </summary>
    Private Sub AggAsuV()
        assorb.CalcTott()
        If assorb.AsuVmin = 0 AndAlso LblAsuVmin.Visible Then LblAsuVmin.Text = "-" : LblTottCam.Text = "-" : LblNotaT.Visible = False Else LblAsuVmin.Text = assorb.AsuVmin.ToString("0.00") : LblTottCam.Text = assorb.TottCam.ToString("0.00") : LblNotaT.Visible = True
    End Sub
    Private Sub TxtAlt_TextChanged(sender As Object, e As EventArgs) Handles txtAlt.TextChanged
        ' Text loaded into a hidden box by CaricaCam is not parsed or used for a recalculation.
        If txtAlt.Visible Then
            assorb.H = ZenvozoUtil.Val(txtAlt.Text)
            AggAsuV()
        End If
    End Sub
    ''' <summary>
    ''' Serves both material combos. Indexes 0 to 8 map to the built-in codes, and index 8 maps to
    ''' "UTE". Any later item is a company, whose name is the item text after its first nine
    ''' characters. cat and azienda are shared fields, which the grid click handlers read when
    ''' opening an element.
    ''' </summary>
    Private Sub CboCat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCat.SelectedIndexChanged, cboCatMis.SelectedIndexChanged
        Dim hbx As ComboBox = sender
        If hbx.SelectedIndex < 0 Then Exit Sub
        'carica materiali categoria
        Dim cats() As String = {"PAV", "SOF", "PAR", "BUF", "RIS", "UMA", "ARR", "VAR", "UTE"}
        If (hbx.SelectedIndex >= 0) AndAlso (hbx.SelectedIndex < cats.Length) Then
            cat = cats(hbx.SelectedIndex)
        Else
            cat = "azienda"
            azienda = hbx.SelectedItem.ToString.Substring(9)
        End If
        If hbx Is cboCat Then
            CaricaMat(grdElem, cat)
            ' The add button stays off until an element is picked from the refreshed list.
            btnAgg.Enabled = False
        Else
            CaricaMat(grdElemMis, cat)
            btnAggMis.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Fills a material grid: the row header holds nr, cell 0 the description, and cells 1 to 6 six
    ''' band values formatted to two decimals. The user and company categories read the SQLite alpha
    ''' table, and every other code reads the OleDb alpha table filtered by cat.
    ''' </summary>
    Private Sub CaricaMat(ByRef grd As DataGridView, ct As String)

        If ct = "UTE" Or ct = "azienda" Then

            Dim C As New SQLiteCommand(ZenvozoIO.connUte)
            If ct = "azienda" Then
                C.CommandText = "SELECT * FROM alpha WHERE azienda=@azienda ORDER BY nr"
                C.Parameters.AddWithValue("@azienda", azienda)
            Else
                ' The user category also takes rows whose azienda is NULL.
                C.CommandText = $"SELECT * FROM alpha WHERE azienda='UTE' OR azienda IS NULL ORDER BY nr"
            End If
            Dim SR As SQLiteDataReader
            Try
                SR = C.ExecuteReader
            Catch ex As Exception
                ' On a first failure, a missing table is created and an error naming the azienda
                ' column removes the filter. The query is then retried once; if that fails too,
                ' the message is shown and the grid is left as it was.
                If ex.Message Like "*no such table*" Then CreaTabellaAlpha(ZenvozoIO.connUte)
                If ex.Message Like "*azienda*" Then
                    C.CommandText = $"SELECT * FROM alpha ORDER BY nr"
                End If
                Try
                    SR = C.ExecuteReader
                Catch exx As Exception
                    MessageBox.Show(exx.Message)
                    Exit Sub
                End Try
            End Try
            With grd
                .Rows.Clear()
                Do While SR.Read
                    .Rows.Add()
                    With .Rows(.Rows.Count - 1)
                        'intestazione
                        .HeaderCell.Value = SR("nr").ToString
                        'descrizione
                        .Cells(0).Value = SR("descr")
                        'octave
                        Dim iBase As Integer = SR.GetOrdinal("Hz125")
                        ' The six band columns are found from the ordinal of Hz125. For example,
                        ' if Hz125 is column 3, columns 3 to 8 fill cells 1 to 6.
                        For iCur = iBase To iBase + 5
                            .Cells(iCur - iBase + 1).Value = CDbl(SR(iCur)).ToString("0.00")
                        Next
                    End With
                Loop
            End With
            SR.Close()

        Else

            Dim strCmd As String = "SELECT * FROM alpha WHERE cat=? ORDER BY nr"
            ' The OleDb command uses a positional ? placeholder, so only the order in which
            ' parameters are added matters, not their name.
            Dim C As New OleDbCommand(strCmd, modIO.connAcu)
            C.Parameters.AddWithValue("cat", ct)
            Dim SR As OleDbDataReader
            Try
                SR = C.ExecuteReader
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                Exit Sub
            End Try
            With grd
                .Rows.Clear()
                Do While SR.Read
                    .Rows.Add()
                    With .Rows(.Rows.Count - 1)
                        'intestazione
                        .HeaderCell.Value = SR("nr").ToString
                        'descrizione
                        .Cells(0).Value = SR("descr")
                        'octave
                        For i As Byte = 1 To 6
                            ' The built-in table has fixed positions: i = 1 reads column 5, and i
                            ' = 6 reads column 10.
                            .Cells(i).Value = CDbl(SR(i + 4)).ToString("0.00")
                        Next
                    End With
                Loop
            End With
            SR.Close()

        End If

        grd.CurrentCell = Nothing

    End Sub

    ''' <summary>
    ''' Opens the clicked material into the shared elem, using the current cat and azienda, and
    ''' draws it. Tipo 1 is count-based and shows the count panel; any other Tipo shows the area
    ''' panel. Add is enabled at once only when the opened element already has a positive Nr or
    ''' Area.
    ''' </summary>
    Private Sub GrdElem_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdElem.CellClick

        If e.RowIndex >= 0 Then
            pnlArea.Visible = False : pnlNr.Visible = False
            'apre elemento
            Dim nr As Integer = grdElem.Rows(e.RowIndex).HeaderCell.Value
            elem.cat = cat : elem.azienda = azienda : elem.Apri(nr)
            'disegna grafici
            elem.Disegna(chrAlpha)
            btnAgg.Enabled = False
            If elem.Tipo = 1 Then
                pnlNr.Visible = True
                If elem.Nr > 0 Then btnAgg.Enabled = True
            Else
                pnlArea.Visible = True
                If elem.Area > 0 Then btnAgg.Enabled = True
            End If
        End If


    End Sub

    ''' <summary>
    ''' Same as GrdElem_CellClick, for the measured tab. It uses the same elem, so picking here
    ''' replaces the element picked on the design tab.
    ''' </summary>
    Private Sub GrdElemMis_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdElemMis.CellClick

        If e.RowIndex >= 0 Then
            PnlAreaMis.Visible = False : PnlNrMis.Visible = False
            'apre elemento
            Dim nr As Integer = grdElemMis.Rows(e.RowIndex).HeaderCell.Value
            elem.cat = cat : elem.azienda = azienda : elem.Apri(nr)
            'disegna grafici
            elem.Disegna(chrAlphaMis)
            btnAggMis.Enabled = False
            If elem.Tipo = 1 Then
                PnlNrMis.Visible = True
                If elem.Nr > 0 Then btnAggMis.Enabled = True
            Else
                PnlAreaMis.Visible = True
                If elem.Area > 0 Then btnAggMis.Enabled = True
            End If
        End If


    End Sub

    Private Sub TxtArea_TextChanged(sender As Object, e As EventArgs) Handles txtArea.TextChanged, txtAreaMis.TextChanged
        Dim txt As TextBox = sender
        ' Typing an area clears both count boxes (a cleared box leaves them as typed), and both
        ' add buttons follow whether the area is above zero.
        If txt.Text <> "" Then txtNr.Text = "" : txtNrMis.Text = ""
        ' The parsed area goes into the shared elem, whichever of the two boxes raised the event.
        elem.Area = ZenvozoUtil.Val(txt.Text)
        If elem.Area > 0 Then btnAgg.Enabled = True : btnAggMis.Enabled = True Else btnAgg.Enabled = False : btnAggMis.Enabled = False
    End Sub
    ''' <summary>
    ''' Appends a clone of elem to the design list, then recomputes the index and redraws.
    ''' </summary>
    Private Sub BtnAgg_Click(sender As Object, e As EventArgs) Handles btnAgg.Click
        assorb.ElemAss.Add(elem.Clone)
        AggiornaTriv()
    End Sub
    Private Sub BtnAggMis_Click(sender As Object, e As EventArgs) Handles btnAggMis.Click
        assorb.ElemAssMis.Add(elem.Clone)
        AggiornaTmis()
    End Sub
    ''' <summary>
    ''' Row 0 of grdT60 gets Triv for each of the six bands; row 1 gets the limit. For category 6
    ''' the limit is the single TottCam value, and the first and last bands are blanked. Otherwise
    ''' it is a "min - max" range.
    ''' </summary>
    Private Sub ScriviTriv()

        If assorb.TipoAmb = 6 Then

            'intervallo di conformità
            For i = 0 To 5
                grdT60.Rows(0).Cells(i).Value = assorb.Triv(i).ToString("0.00")
                grdT60.Rows(1).Cells(i).Value = assorb.TottCam.ToString("0.00")
            Next
            grdT60.Rows(1).Cells(0).Value = ""
            grdT60.Rows(1).Cells(5).Value = ""

            'factsheet
            grdTott.Rows(0).Cells(0).Value = assorb.AsuVmin.ToString("0.00")

            'factsheet - arricchita
            grdTottIrr.Rows(0).Cells(0).Value = assorb.AsuVmin.ToString("0.00")

        Else

            'intervallo di conformità
            For i = 0 To 5
                grdT60.Rows(0).Cells(i).Value = assorb.Triv(i).ToString("0.00")
                ' TminCam and TmaxCam are read one index higher than the band: band 0 uses
                ' TminCam(1) and TmaxCam(1).
                grdT60.Rows(1).Cells(i).Value = assorb.TminCam(i + 1).ToString("0.00") & " - " & assorb.TmaxCam(i + 1).ToString("0.00")
            Next

            'factsheet
            grdTott.Rows(0).Cells(0).Value = assorb.TottCam.ToString("0.00")

            'factsheet - arricchta
            grdTottIrr.Rows(0).Cells(0).Value = assorb.TottCam.ToString("0.00")

        End If

        'factsheet
        grdTott.Rows(1).Cells(0).Value = assorb.Tott.ToString("0.00")
        grdTott.Rows(2).Cells(0).Value = assorb.Tmax.ToString("0.00")
        grdTott.Rows(3).Cells(0).Value = assorb.IndiceRif.ToString("0.00")
        grdTott.Rows(4).Cells(0).Value = assorb.Indice.ToString("0.00")

        ' factsheet - arricchita
        grdTottIrr.Rows(1).Cells(0).Value = assorb.Tott.ToString("0.00")
        grdTottIrr.Rows(2).Cells(0).Value = assorb.Tmax.ToString("0.00")
        grdTottIrr.Rows(3).Cells(0).Value = assorb.IndiceRif.ToString("0.00")
        grdTottIrr.Rows(4).Cells(0).Value = assorb.Indice.ToString("0.00")
        grdTottIrr.Rows(5).Cells(0).Value = assorb.AvgTestim.ToString("0.00")

        grdT60.CurrentCell = Nothing
        grdTott.CurrentCell = Nothing
        grdTottIrr.CurrentCell = Nothing


    End Sub
    ''' <summary>
    ''' The measured counterpart of ScriviTriv, writing Tcalc and the same limits into grdTcalc and
    ''' grdTottMis.
    ''' </summary>
    Private Sub ScriviTcalc()

        If assorb.TipoAmb = 6 Then

            For i = 0 To 5
                grdTcalc.Rows(0).Cells(i).Value = assorb.Tcalc(i).ToString("0.00")
                grdTcalc.Rows(1).Cells(i).Value = assorb.TottCam.ToString("0.00")
            Next
            grdTcalc.Rows(1).Cells(0).Value = ""
            grdTcalc.Rows(1).Cells(5).Value = ""
            grdTottMis.Rows(0).Cells(0).Value = assorb.AsuVmin.ToString("0.00")

        Else

            For i = 0 To 5
                grdTcalc.Rows(0).Cells(i).Value = assorb.Tcalc(i).ToString("0.00")
                grdTcalc.Rows(1).Cells(i).Value = assorb.TminCam(i + 1).ToString("0.00") & " - " & assorb.TmaxCam(i + 1).ToString("0.00")
            Next
            grdTottMis.Rows(0).Cells(0).Value = assorb.TottCam.ToString("0.00")

        End If

        grdTottMis.Rows(1).Cells(0).Value = assorb.Tott.ToString("0.00")
        grdTottMis.Rows(2).Cells(0).Value = assorb.Tmax.ToString("0.00")
        grdTottMis.Rows(3).Cells(0).Value = assorb.IndiceRif.ToString("0.00")
        ' Averages the four middle bands, 1 to 4. For example, Tcalc values 1.0, 1.2, 1.1 and 0.9
        ' in those bands give 1.05.
        grdTottMis.Rows(4).Cells(0).Value = assorb.Tcalc.Skip(1).Take(4).Average.ToString("0.00")

        grdTcalc.CurrentCell = Nothing
        grdTottMis.CurrentCell = Nothing

    End Sub
    Private Sub AggiornaTriv()

        ' CalcIndice runs before drawing, so the chart, grids and label all use the new index.
        assorb.CalcIndice()
        ' A drawing or grid error is discarded, so the index label and the element table below are
        ' still refreshed.
        Try
            assorb.DisegnaTriv(chrTriv, "")
            ScriviTriv()
        Catch

        End Try

        'indice riverb
        lblTrivM.Text = (assorb.Indice).ToString("0.00")
        Confr()

        'grdstrutt
        With grdStrutt.Rows
            .Clear()
            ' One row per design element, plus a final TOTALE row. Each row locates its element
            ' with IndexOf, and its first cell shows Nr or Area according to Tipo. An empty list
            ' leaves the grid with no rows.
            If assorb.ElemAss.Any Then
                .Add(assorb.ElemAss.Count + 1)
                For Each elem As ClsElemAssorb In assorb.ElemAss
                    With .Item(assorb.ElemAss.IndexOf(elem))
                        'intestazione
                        .HeaderCell.Value = elem.descr
                        .Cells(0).Value = If(elem.Tipo = 1, elem.Nr, elem.Area)
                        For i = 1 To 6
                            .Cells(i).Value = elem.Aass(i - 1)
                        Next
                    End With
                Next
                'totale
                .Item(.Count - 1).HeaderCell.Value = "TOTALE"
                .Item(.Count - 1).Cells(0).Value = assorb.AreaTot
                .Item(.Count - 1).DefaultCellStyle.BackColor = Color.LightGray
                For i = 1 To 6
                    ' Each band total is the sum of Aass for that band over all design elements.
                    .Item(.Count - 1).Cells(i).Value = assorb.ElemAss.Sum(Function(a) a.Aass(i - 1))
                Next
                grdStrutt.CurrentCell = Nothing
            End If
        End With


    End Sub
    Private Sub AggiornaTmis()


        ' CalcTcalc runs first, so the measured chart and grids show the current list.
        assorb.CalcTcalc()

        Try
            assorb.DisegnaTmis(chrTmis, "")
            ScriviTcalc()
        Catch

        End Try

        'grdstrutt
        With grdStruttMis.Rows
            .Clear()
            If assorb.ElemAssMis.Any Then
                .Add(assorb.ElemAssMis.Count + 1)
                For Each elem As ClsElemAssorb In assorb.ElemAssMis
                    With .Item(assorb.ElemAssMis.IndexOf(elem))
                        'intestazione
                        .HeaderCell.Value = elem.descr
                        .Cells(0).Value = If(elem.Tipo = 1, elem.Nr, elem.Area)
                        For i = 1 To 6
                            .Cells(i).Value = elem.Aass(i - 1)
                        Next
                    End With
                Next
                'totale
                .Item(.Count - 1).HeaderCell.Value = "TOTALE"
                .Item(.Count - 1).Cells(0).Value = assorb.AreaTot
                .Item(.Count - 1).DefaultCellStyle.BackColor = Color.LightGray
                For i = 1 To 6
                    ' Unlike the design table, the measured totals come from assorb.Amis rather
                    ' than a sum of the rows, and the area total is AreaTot.
                    .Item(.Count - 1).Cells(i).Value = assorb.Amis(i - 1)
                Next
                grdStruttMis.CurrentCell = Nothing
            End If
        End With

    End Sub

    ''' <summary>
    ''' Set only while a tab is being loaded; TxtVol_TextChanged reads it to ignore text written by
    ''' CaricaVol.
    ''' </summary>
    Dim bCarica As Boolean

    ''' <summary>
    ''' An ID below 0 means no calculation is selected. Otherwise assorb is fetched again on each
    ''' activation, elem starts empty, the title comes from the tree node, and the current tab is
    ''' loaded by calling its handler directly.
    ''' </summary>
    Private Sub FrmAssorb_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If ID < 0 Then Exit Sub
        assorb = CType(Prog.calcoli(TipoRap)(ID), ClsAssorb)
        elem = New ClsElemAssorb
        Text = FrmMainEcho.TrvProg.Nodes("ndCalc").Nodes(SelNodo(TipoRap)).Text
        txtDescr.Text = assorb.Descr
        TabAssorb_SelectedIndexChanged(TabAssorb, EventArgs.Empty)
    End Sub

    Private Sub TabAssorb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabAssorb.SelectedIndexChanged
        If assorb Is Nothing Then Exit Sub
        bCarica = True
        ' Each tab loads only its own section, so values on other tabs are refreshed when those
        ' tabs are selected.
        Select Case TabAssorb.SelectedTab.Name
            Case TabAmb.Name
                CaricaVol()
            Case TabRif.Name
                CaricaCam()
                AggiornaCam()
                Confr()
            Case TabRiv.Name
                AggiornaTriv()
            Case TabSTI.Name
                CaricaSTI()
            Case TabIrreg.Name
                CaricaIrreg()
            Case TabMis.Name
                ' The six stored measured values are copied into GrdTmis before AggiornaTmis
                ' recomputes from them.
                For i As Integer = 0 To 5
                    GrdTmis.Rows(0).Cells(i).Value = assorb.Tmis(i)
                Next
                AggiornaTmis()
        End Select
        bCarica = False
    End Sub

    Private Sub TxtDescr_Validated(sender As Object, e As EventArgs) Handles txtDescr.Validated
        ' The name is made unique against the other calculations of the same type, excluding
        ' assorb itself, so keeping the current name leaves it unchanged.
        Dim DESCR As String = ZenvozoStringhe.GetUniqueName(Prog.calcoli(TipoRap).Except(New ClsCalcolo() {assorb}), txtDescr.Text)
        txtDescr.Text = DESCR
        assorb.Descr = DESCR
        ' The tree node is renamed only when ID is within the list's count.
        If Prog.calcoli(TipoRap).Count > ID Then
            FrmMainEcho.TrvProg.Nodes("ndCalc").Nodes(SelNodo(TipoRap)).Nodes(ID).Text = assorb.Descr
        End If
    End Sub

    Private Sub TxtVol_TextChanged(sender As Object, e As EventArgs) Handles txtVol.TextChanged
        ' Text set during loading, or before a calculation is attached, is ignored. A typed volume
        ' updates the volume labels and then the reverberation results.
        If bCarica OrElse assorb Is Nothing Then Exit Sub
        assorb.VolL = ZenvozoUtil.Val(txtVol.Text)
        AggiornaVol()
        AggiornaTriv()
    End Sub
End Class
