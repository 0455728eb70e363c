Imports System.ComponentModel
Imports System.Data.SQLite
Imports it.zenvozo.base

Public Class FrmArchElem

    ''' <summary>
    ''' This is the element edited in the detail panel. ResetControls, a grid selection or an OK
    ''' dialog result replaces it, and it is not Nothing after Load.
    ''' </summary>
    Private elem As ClsPareteAcu

    ''' <summary>
    ''' cat is the Name of the selected tree node. Its prefix picks the panels and its last letter
    ''' picks the source: U, A and Z use the user connection, and the rest use connAcu.
    ''' </summary>
    Private cat, azienda As String

    Public Sub New()
        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Prog.ColForm(Me)

        BindMathLogic(Me)

        ' Imposto il colore predefinito del bottone p/g
        btnMassaSup.BackColor = ZenvozoGraf.colPan

    End Sub

    Private Sub TrvElem_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvElem.AfterSelect
        ' Disattivo tutti i pannelli di controllo
        For Each ctl As Control In (From pOb In PnlDettElem.Controls Where TypeOf pOb Is Panel Or TypeOf pOb Is Button)
            ctl.Visible = False
        Next
        ' Ripristino, a seguito dell’eventuale variazione dovuta all'elemento “Area” delle schede “Limitazione di tipo C”,
        ' i riferimenti alle grandezze dimensionali mostrati nella scheda “Struttura piana” (GrpTipo = 1).
        LblArea.Text = "Area"
        LblM2.Text = "m²"
        LblRw.Text = "Rw"
        GrdElem.Columns("colArea").HeaderText = "A" & vbCrLf & "[m²]"
        GrdElem.Columns("colArea").ToolTipText = "Area"
        GrdElem.DataSource = Nothing
        ' Every grid column except the checkbox and description is hidden. InitPnlDettElem makes
        ' the rest visible again per category.
        For Each col As DataGridViewColumn In (From c As DataGridViewColumn In GrdElem.Columns Where c.Name <> "colChk" AndAlso c.Name <> "colDescr")
            col.Visible = False
        Next
        cat = e.Node.Name
        lblCat.Text = CatMapDescr(cat)
        ResetControls()
        PnlFiltro.BringToFront()
        txtFiltro.Text = ""
        ' Visibilità pannelli
        pnlAziende.Visible = False
        PnlDettElem.Visible = True
        BtnDettagli.Visible = False
        ' The root node has no category, so the grid stays empty and the detail panel stays blank.
        If e.Node.Name <> "root" Then
            InitPnlDettElem()
            CaricaElementi(GrdElem, cat, "", "", "")
            ' Se la categoria esaminata è tra quelle derivanti da pareti aziende ZENVOZO è visibile il pannello di selezione dell'azienda produttrice
            ' e verrà caricare a questo punto la combo box "cboCatCertif" contenente la lista delle categorie relativa alla prima voce della combo
            ' box "cboAziende"
            If cat.EndsWith("A") Then
                pnlAziende.Visible = True
                CaricaAziende()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the panels, buttons and grid columns for the current cat. T and A categories use
    ''' thickness and mass, the others area, and G categories use length and Rs.
    ''' </summary>
    Private Sub InitPnlDettElem()
        GrdElem.Columns("colRw").Visible = True
        GrdElem.Columns("colRw").HeaderText = "Rw" & vbCrLf & "[dB]"
        If cat.StartsWith("T") OrElse cat.StartsWith("A") Then
            btnMassaSup.Visible = True
            pnlSpessMassa.Visible = True
            GrdElem.Columns("colSpess").Visible = True
            GrdElem.Columns("colMassaSup").Visible = True
        Else
            pnlArea.Visible = True
            GrdElem.Columns("colArea").Visible = True
            ' This tests elem.cat, not cat. ResetControls sets elem.cat to cat before the first
            ' call from AfterSelect.
            If elem.cat.StartsWith("G") Then
                LblArea.Text = "Lunghezza"
                LblM2.Text = "m"
                GrdElem.Columns("colArea").HeaderText = "L" & vbCrLf & "[m]"
                GrdElem.Columns("colArea").ToolTipText = "Lunghezza"
                LblRw.Text = "Rs"
                GrdElem.Columns("colRw").HeaderText = "Rs" & vbCrLf & "[dB]"
                pnlRw.Visible = True
            End If
        End If
        If cat.StartsWith("T") OrElse cat.StartsWith("S") Then
            pnlRw.Visible = True
            If Not cat.StartsWith("S") Then
                ' btnRw is shown for all T categories except the predefined walls: TP categories
                ' ending in neither A nor U, such as TPE, TPS and TPL.
                If Not (cat.StartsWith("TP") And (Not cat.EndsWith("A") AndAlso Not cat.EndsWith("U"))) Then
                    btnRw.Visible = True
                End If
            End If
        End If
        ' Only the first matching prefix applies. SE, SU and GU match none of these cases.
        Select Case True
            Case cat.StartsWith("TS")
                pnlLnw.Visible = True
                lblLw.Text = "Ln,eq,0,w"
                GrdElem.Columns("colLnw").HeaderText = "Ln,eq,0,w" & vbCrLf & "[dB]"
                GrdElem.Columns("colLnw").Visible = True
                btnLnw.Visible = True
            Case cat.StartsWith("SC")
                pnlRw.Visible = True
                LblRw.Text = "Rw,m"
                ' Modifico il titolo della griglia contenente i dati degli elementi
                GrdElem.Columns("colRw").HeaderText = "Rw,m" & vbCrLf & "[dB]"
                btnRw.Visible = False
                BtnRwM.Visible = True
            Case cat.StartsWith("P")
                pnlDnew.Visible = True
                btnDnew.Visible = True
                GrdElem.Columns("colArea").Visible = False
                ' Modifico il titolo della griglia contenente i dati degli elementi
                GrdElem.Columns("colRw").HeaderText = "Dnew" & vbCrLf & "[dB]"
            Case cat.StartsWith("A")
                pnlDeltaRw.Visible = True
                ' Modifico il titolo della griglia contenente i dati degli elementi
                GrdElem.Columns("colRw").HeaderText = "ΔRw" & vbCrLf & "[dB]"
                btnDeltaRw.Visible = True
                If cat.StartsWith("AM") OrElse cat.StartsWith("AS") Then
                    pnlDeltaLw.Visible = True
                    lblDLw.Text = "ΔLw"
                    ' Nel caso dei massetti e dei controsoffitti il dato ΔLw viene espresso come integrale dello spettro MF nei pressi del picco,
                    ' replicando lo stesso grafico di output dei solai normalizzati
                    GrdElem.Columns("colLnw").HeaderText = "ΔLw" & vbCrLf & "[dB]"
                    GrdElem.Columns("colLnw").Visible = True
                    If cat.StartsWith("AM") Then
                        GrdElem.Columns("colRw").Visible = False
                        btnDeltaLw.Visible = True
                    End If
                End If
        End Select

        ' Se la categoria corrente prevede l'utilizzo del metodo "assoluto", a partire dalle grandezze in ingresso vengono calcolate le grandezze
        ' di output previste per il metodo "relativo" e visualizzate tali grandezze. Modifico, conseguentemente, anche i titoli delle griglie. 
        ' Sono coinvolti (in *****Grafico, *****CalcTot e qui per i titoli delle GrdElem:
        ' - pareti multistrato;
        ' - massetti;
        ' - rivestimenti anticalpestio;
        ' - controsoffitti;
        ' - rivestimenti esterni.
        If cat.EndsWith("Z") Then
            Select Case True
                Case cat.StartsWith("AM")
                    lblDLw.Text = "ΔLw"
                    ' Modifico il titolo della griglia contenente i dati degli elementi
                    GrdElem.Columns("colLnw").HeaderText = "ΔLw" & vbCrLf & "[dB]"
                Case cat.StartsWith("AS")
                    lblDLw.Text = "ΔLw,d"
                    ' Modifico il titolo della griglia contenente i dati degli elementi
                    GrdElem.Columns("colLnw").HeaderText = "ΔLw,d" & vbCrLf & "[dB]"
                Case cat.StartsWith("TS")
                    lblLw.Text = "Ln,w"
                    ' Modifico il titolo della griglia contenente i dati degli elementi
                    GrdElem.Columns("colLnw").HeaderText = "Ln,w" & vbCrLf & "[dB]"
            End Select
        End If

        ' Nel caso delle pareti derivanti da aziende ZENVOZO e limitazioni EN1996-1-112 tutti i pulsanti CALC sono disattivati.
        If cat.EndsWith("A") Or cat.EndsWith("Z") Then
            ' This runs last and hides every calculation button for A and Z categories, whatever
            ' the earlier steps turned on.
            For Each btn As Button In (From x As Button In PnlDettElem.Controls.OfType(Of Button)() Where x.Visible)
                btn.Visible = False
            Next
        End If

    End Sub

    Private Sub GrdElem_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GrdElem.SelectionChanged
        ' Per evitare comportamenti anomali verifichiamo che ci sia effettivamente una riga selezionata, e solo una
        If GrdElem.Focused AndAlso GrdElem.SelectedRows.Count = 1 Then
            Dim N As Integer = GrdElem.SelectedRows(0).Index
            Dim IDparete As Integer = GrdElem.Rows(N).HeaderCell.Value
            ' An ID of 0 means the header cell holds no ID, and the row is ignored.
            If IDparete <> 0 Then
                ' Creiamo l’oggetto parete corrispondente e lo riempiamo con i dati presenti sul database
                elem = modEcho.CreaParete(cat, "")
                elem.cat = cat
                elem.azienda = azienda
                ' U, A and Z categories are read through the user connection with their material
                ' table. Every other category comes from connAcu. The same rule is repeated
                ' wherever an element is opened.
                If cat.EndsWith("U") OrElse cat.EndsWith("A") OrElse cat.EndsWith("Z") Then
                    elem.Apri(ZenvozoIO.connUte, "pareti", "paretiMat", 0, IDparete, cat)
                Else
                    elem.Apri(connAcu, "pareti", "", 0, IDparete, cat)
                End If
                Carica()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the detail boxes from elem. S, P and G categories fill the area box and the others
    ''' fill thickness, with two decimals for area and one for acoustic values.
    ''' </summary>
    Private Sub Carica()
        With elem
            txtDescr.Text = .Descr
            txtDescrDett.Text = .descrDett
            If .cat.StartsWith("S") Or .cat.StartsWith("P") Then
                txtArea.Text = .Area.ToString("0.00")
            ElseIf .cat.StartsWith("G") Then
                txtArea.Text = .Area.ToString("0.00")
            Else
                ' Thickness is stored in metres and shown in centimetres. For example, 0.25 m is
                ' shown as 25, and TxtSpess_Validated divides by 100 on the way back.
                txtSpess.Text = (.Spess * 100).ToString
            End If
            txtRw.Text = .Acu.Rw.ToString("0.0")
            txtMassaSup.Text = .Acu.MassaSup.ToString("0.0")
            If .cat.StartsWith("TS") Then
                txtLnw.Text = .Acu.Lnw.ToString("0.0")
            ElseIf .cat.StartsWith("AM") Or .cat.StartsWith("AS") Then
                txtDeltaLw.Text = .Acu.DeltaLw.ToString("0.0")
                ' Z categories show the laboratory ΔRw value instead of the calculated one.
                txtDeltaRw.Text = If(.cat.EndsWith("Z"), .Acu.DeltaRwLab.ToString("0.0"), .Acu.DeltaRw.ToString("0.0"))
            End If
            If .cat.StartsWith("P") Then
                ' Small elements keep Dnew in Acu.Lnw.
                txtDnew.Text = .Acu.Lnw.ToString("0.0")
            ElseIf .cat.StartsWith("A") Then
                txtDeltaRw.Text = If(.cat.EndsWith("Z"), .Acu.DeltaRwLab.ToString("0.0"), .Acu.DeltaRw.ToString("0.0"))
                If .cat = "ASU" Then txtDeltaLw.Text = .Acu.DeltaLw.ToString("0.0")
            End If
            ' Grafico
            elem.Grafico(picPar)
            ' The picture box stays hidden when Grafico produced no image.
            picPar.Visible = picPar.Image IsNot Nothing
        End With
    End Sub

    Private Sub BtnNuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuovo.Click
        If elem IsNot Nothing Then
            Select Case MessageBox.Show("Salvare l'elemento corrente?", "Salva", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                Case DialogResult.Cancel
                    Exit Sub
                Case DialogResult.Yes
                    Dim Flag As ZenvozoIO.Salva
                    elem.Salva(ZenvozoIO.connUte, Flag)
                    ' A flag of zero or less means the save did not complete. The current element
                    ' is then kept and the controls are not reset.
                    If Flag <= 0 Then Exit Sub
                    MessageBox.Show("Salvataggio completato")
            End Select
        End If
        ResetControls()
    End Sub

    Private Sub BtnSalva_Click(sender As Object, e As EventArgs) Handles btnSalva.Click
        If elem Is Nothing Then Return
        Dim Flag As ZenvozoIO.Salva
        elem.Salva(ZenvozoIO.connUte, Flag)
        If Flag > 0 Then
            MessageBox.Show("Salvataggio completato")
            ' The selection is cleared and the category found again so that AfterSelect reloads
            ' the grid, including the element just saved.
            trvElem.SelectedNode = Nothing
            Dim bNode As Boolean
            Dim node As TreeNode
            For Each node In trvElem.Nodes
                If bNode Then Exit Sub
                NavigateTree(node, elem.cat, bNode)
            Next
        End If
    End Sub

    Private Sub BtnApriMany_Click(sender As Object, e As EventArgs) Handles btnApriMany.Click
        ' Sono state selezionate più pareti e, al clic su “Apri” i dati delle stesse presenti in archivio vengono recuperati ed associati
        ' ai corrispondenti oggetti della stessa classe istanziati a livello applicativo, e disponibili in quella stessa sede in ragione
        ' della proprietà Tag.
        Cursor.Current = Cursors.WaitCursor
        For Each ro As DataGridViewRow In (From x As DataGridViewRow In GrdElem.Rows Where x.Cells("colChk").Value)
            Dim IDparete As Integer = CType(ro.DataBoundItem, DataRowView).Row("colIDpar")
            Dim parete As ClsPareteAcu = modEcho.CreaParete(cat, "")
            parete.cat = cat
            parete.azienda = azienda
            If cat.EndsWith("U") OrElse cat.EndsWith("A") OrElse cat.EndsWith("Z") Then
                parete.Apri(ZenvozoIO.connUte, "pareti", "paretiMat", 0, IDparete, cat)
            Else
                parete.Apri(connAcu, "pareti", "", 0, IDparete, cat)
            End If
            ' Every checked element is added to the project, and the form stays open.
            Prog.ParProg.Add(parete)
        Next
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub BtnApri1_Click(sender As Object, e As EventArgs) Handles btnApri1.Click
        ' This button is enabled only when exactly one row is checked, so First always finds a
        ' row.
        Dim IDparete As Integer = (From x As DataGridViewRow In GrdElem.Rows Where x.Cells("colChk").Value).First.HeaderCell.Value
        Dim parete As ClsPareteAcu = modEcho.CreaParete(cat, "")
        parete.cat = cat
        parete.azienda = azienda
        If cat.EndsWith("U") OrElse cat.EndsWith("A") OrElse cat.EndsWith("Z") Then
            parete.Apri(ZenvozoIO.connUte, "pareti", "paretiMat", 0, IDparete, cat)
        Else
            parete.Apri(connAcu, "pareti", "", 0, IDparete, cat)
        End If
        ' The opened element is returned to the caller through Tag together with DialogResult OK.
        Tag = parete
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub BtnElim_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElim.Click

        If MessageBox.Show("Eliminare gli elementi selezionati?", "Elimina", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            Exit Sub
        End If

        ' Deletion always works on the user database by IDpar. The button is enabled only for A
        ' and U categories.
        For Each row As DataGridViewRow In (From x As DataGridViewRow In GrdElem.Rows Where x.Cells("colChk").Value)
            Dim IDparete As Integer = CType(row.DataBoundItem, DataRowView).Row("colIDpar")
            Dim parete As New ClsPareteAcu
            parete.Elimina(ZenvozoIO.connUte, IDparete, "pareti", "IDpar")
        Next

        trvElem.SelectedNode = Nothing
        Dim bNode As Boolean
        Dim node As TreeNode
        For Each node In trvElem.Nodes
            If bNode Then Exit Sub
            ' The current category is reselected so the grid drops the deleted rows.
            NavigateTree(node, cat, bNode)
        Next

    End Sub
    ''' <summary>
    ''' This is a depth-first search by node Name. Names are unique in the designer tree, so at most
    ''' one node matches. bNode is set when it is found.
    ''' </summary>
    Public Sub NavigateTree(ByVal node As TreeNode, ByVal cat As String, ByRef bNode As Boolean)
        Dim nd As TreeNode
        For Each nd In node.Nodes
            If nd.Name.Equals(cat) Then
                ' TopNode is selected first so that selecting nd is always a real change and
                ' raises AfterSelect, which reloads the grid even if nd was already selected.
                trvElem.SelectedNode = trvElem.TopNode
                trvElem.SelectedNode = nd
                bNode = True
                Exit Sub
            End If
            NavigateTree(nd, cat, bNode)
        Next
    End Sub

    Private Sub TxtDescrDett_Validated(sender As Object, e As EventArgs) Handles txtDescrDett.Validated
        elem.descrDett = Trim(txtDescrDett.Text)
    End Sub

    Private Sub TxtSpess_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSpess.Validated
        elem.Spess = Val(txtSpess.Text) / 100
    End Sub

    Private Sub TxtMassaSup_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMassaSup.Validated
        elem.MassaSup = Val(txtMassaSup.Text)
        txtDeltaLw.Text = elem.Acu.DeltaLw.ToString("0.0")
    End Sub

    Private Sub TxtArea_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtArea.Validated
        elem.Area = Val(txtArea.Text.Replace(",", "."))
    End Sub

    Private Sub TxtRw_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRw.Validated
        Dim Rw As Double = Val(txtRw.Text)
        elem.Acu.Rw = Rw
        ' For composite structures, the main wall's Rw is kept equal to the value typed here.
        If cat = "SCU" Then CType(elem, ClsParComp).ParPrinc.Acu.Rw = Rw
    End Sub

    Private Sub TxtDnew_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDnew.Validated
        elem.Acu.Lnw = Val(txtDnew.Text)
    End Sub

    Private Sub TxtLnw_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLnw.Validated
        elem.Acu.Lnw = Val(txtLnw.Text)
    End Sub

    Private Sub BtnMassaSup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMassaSup.Click
        ' The copy handed to the mass dialog always carries the current category and supplier.
        If elem.cat Is Nothing Then elem.cat = cat
        If elem.azienda Is Nothing Then elem.azienda = azienda

        With FrmPareteAcu
            ' Passo all’oggetto in ingresso alla scheda delle informazioni acustiche una copia del corrente; l’utente può sovrascrivere, in qualsiasi momento,
            ' il corrente (comprensivo dei dati acustici) riproponendo alla form un clone che lo rappresenti ed impostando un esito OK
            ' in chiusura
            .Parete = elem.Clone
            ' Form di calcolo massa superficiale
            .cboTipo.Enabled = False
            ' Disattiva la possibilità di modificare le informazioni dettagliate se il calcolo DEVE partire dagli stati limite di tipo C
            .txtDescrDett.Enabled = False

            .btnApri.Visible = False

            If .ShowDialog = DialogResult.OK Then
                ' The edited copy replaces elem only on OK, and the surface mass is recalculated
                ' before the boxes are refilled.
                elem = .Parete
                elem.CalcMassaSup()
                Carica()
            End If
        End With

    End Sub

    Private Sub BtnRw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRw.Click
        With FrmRwMassa
            ' Acu.MassaSup is overwritten only when the two masses differ after rounding to whole
            ' kg/m². For example, 250.3 and 249.8 both round to 250 and are left as they are.
            If Math.Round(elem.Acu.MassaSup, 0) <> Math.Round(elem.MassaSup, 0) Then
                elem.Acu.MassaSup = elem.MassaSup
            End If
            ' The dialog edits elem.Acu.Clone. Its result is assigned back only on OK, so
            ' cancelling leaves elem.Acu as it was.
            .acu = elem.Acu.Clone
            If .ShowDialog = DialogResult.OK Then
                elem.Acu = .acu
                txtMassaSup.Text = elem.Acu.MassaSup.ToString("0.0")
                txtRw.Text = elem.Acu.Rw.ToString("0.0")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Starts a fresh element for the current category, empties every text box in the detail panel,
    ''' and disables the buttons that need checked rows.
    ''' </summary>
    Private Sub ResetControls()
        Dim TrovaTextBox As Func(Of Control, IEnumerable(Of TextBox))
        ' SCU always gets a ClsParComp, which the CType casts in TxtRw_Validated rely on. While
        ' cat is still Nothing at form load, a plain ClsPareteAcu is used.
        elem = If(cat IsNot Nothing AndAlso cat = "SCU", New ClsParComp, New ClsPareteAcu)
        elem.cat = cat
        ' Rimozione delle precedenti assegnazioni: svuoto tutte le caselle di testo contenute, a qualsiasi livello, nel pannello di dettaglio
        TrovaTextBox = Function(contenitore As Control)
                           Dim controlli As IEnumerable(Of Control) = contenitore.Controls.Cast(Of Control)()
                           Return controlli.OfType(Of TextBox)().Concat(controlli.SelectMany(Function(c) TrovaTextBox(c)))
                       End Function
        Dim caselle As List(Of TextBox) = TrovaTextBox(PnlDettElem).ToList()
        caselle.ForEach(Sub(x) x.Text = "")
        picPar.Image = Nothing
        picPar.Visible = False
        ' Ripristino stato iniziale pulsanti "Elimina" e "Apri"
        btnElim.Enabled = False
        btnApriMany.Enabled = False
        btnApri1.Enabled = False
        ' Inizializzo a disabilitato il pulsante "Report"
        btnRep.Enabled = False

    End Sub
    Private Sub PnlAziende_VisibleChanged(sender As Object, e As EventArgs) Handles pnlAziende.VisibleChanged
        ' La visualizzazione o la scomparsa da parte del pannello contenente le informazioni sul tipo di elemento che si vuole esaminare
        ' implica l'azzeramento della selezione delle ComboBox in esso contenute.
        If pnlAziende.Visible Then
            ' Setting both combos to -1 makes the user choose a source type and a supplier again
            ' for each new category. cboTipoFonte's handler returns early on -1.
            cboTipoFonte.SelectedIndex = -1
            cboAziende.SelectedIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' Fills cboAziende with the sorted union of suppliers from the user database for cat and from
    ''' dsCertif for the Z sibling of cat.
    ''' </summary>
    Public Sub CaricaAziende()
        ' Carica le aziende produttrici che hanno reso disponibile qualche risultato di prova, dal DB referente delle pareti aziende ZENVOZO, nella ComboBox “cboAziende”
        '   (elenco filtrato in funzione della categoria di tali pareti oggetto di esame);
        ' N.B. Nel caso delle limitazioni “Rw,i(m)” derivanti dalle pareti di tamponamento aziende ZENVOZO vengono considerate esclusivamente le informazioni
        ' derivanti dalle strutture leggere con profilo metallico (TPL).

        ' Svuoto i riferimenti alle aziende produttrici già presenti all'interno della combo delle aziende
        Dim myAziende As New List(Of String)
        cboAziende.Items.Clear()

        Try
            ' Aggiungo, in coda, la ragione sociale delle aziende produttrici del database utente
            Using cmd As New SQLiteCommand("SELECT DISTINCT azienda FROM pareti WHERE cat=@cat AND azienda<>'' ORDER BY azienda", ZenvozoIO.connUte)
            cmd.Parameters.AddWithValue("@cat", If(cat, ""))
            Using dtrAzi As SQLiteDataReader = cmd.ExecuteReader
            While dtrAzi.Read
                myAziende.Add(dtrAzi("azienda").ToString)
            End While
            dtrAzi.Close()
            End Using
            End Using
        Catch
        End Try
        Try

            ' Aggiungo, in coda, la ragione sociale delle aziende produttrici i cui risultati di prova sono stati rilasciati in forma riservata e, pertanto,
            ' non sono presenti sul database utente. In quanto alle prove rilasciate con reportistica standard le aziende, a meno che non abbiano scelto
            ' la forma riservata, restano abbinate al sul database utente.
            With dsCertif.Tables("pareti").DefaultView
                ' The Z sibling of the current category is used, e.g. TPA filters on TPZ. An empty
                ' cat clears the filter. ToTable(True, ...) keeps each supplier once.
                .RowFilter = If(Not String.IsNullOrEmpty(cat), "cat='" & cat.Substring(0, cat.Length - 1) & "Z'", "")
                For Each rowV As DataRowView In .ToTable(True, "azienda").DefaultView
                    ' A supplier found in both sources is listed once. The comparison is
                    ' case-sensitive.
                    If myAziende.Contains(rowV(0).ToString) = False Then
                        myAziende.Add(rowV(0).ToString)
                    End If
                Next
            End With

        Catch ex As Exception
            MessageBox.Show("Errore nel caricamento delle aziende: " & ex.Message, "!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

        ' This is reached even when a query fails. The list then holds only the names read before
        ' the error.
        myAziende.Sort()
        cboAziende.Items.AddRange(myAziende.ToArray)

    End Sub

    Private Sub CboTipoFonte_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTipoFonte.SelectedIndexChanged
        ' Concepito per ottenere l'accesso delle pareti derivanti da aziende ZENVOZO tramite tre livelli successivi :
        '    1) selezione del TIPO (descrizione sintetica, report, ecc.);
        '    2) selezione della CATEGORIA;
        '    3) scelta del componente rispondente alle caratteristiche cercate.

        ' Disattivo visualizzazione di eventuali grafici relativi ad elementi che non ho selezionato
        picPar.Visible = False
        ' -1 comes from the reset when the supplier panel appears, and nothing is loaded.
        If cboTipoFonte.SelectedIndex < 0 Then Return
        Dim Descr As String = ""
        ' Index 0 of cboTipoFonte selects the A variant of the category and indexes 1 to 3 select
        ' the Z variant. Only the last character of cat is swapped, so TPA becomes TPZ and back.
        Dim tipo As String = ""

        ' La form è predisposta per la ricerca all'interno dei dati tabellari di norma UNI 11516 2022 (ex allegati B e C UNI 8270:1987); i risultati ricavabili
        ' da tali dati sono "Descrizione sintetica" degli elementi di chiusura, "Rapporto di prova" e "Dato tabellare".
        If cboTipoFonte.SelectedIndex > 0 Then
            ' Le tre tipologie evidenziate sono riportate a livello di DB delle aziende ZENVOZO con indice corrispondente a "Z"
            cat = Strings.Left(cat, Len(cat) - 1) & "Z"
            tipo = cboTipoFonte.SelectedItem?.ToString
            ' Rendo il controllo contenente la via al richiamo delle informazioni dettagliate (se disponibili) e le informazioni
            ' sintetiche reperibili nel momento in cui effettuo la scelta della singola categoria stratigrafica
            BtnDettagli.Visible = True

            PnlCatCertif.BringToFront()

            CboCatCertif.Items.Clear()
            ' Single quotes in the supplier name are doubled below so the DataView filter
            ' expression stays valid.
            With dsCertif.Tables("pareti").DefaultView

                ' Inserisce in combo le categorie rilevabili in funzione dell'elemento e dell'azienda.
                .RowFilter = "cat='" & cat & "' AND azienda='" & If(azienda, "").Replace("'", "''") & "'"
                ' Visualizzo su combobox le categorie aziendali
                CboCatCertif.Items.Add("Tutte le categorie")

                For Each rowV As DataRowView In .ToTable(True, "descr").DefaultView
                    CboCatCertif.Items.Add(rowV(0).ToString)
                Next

            End With
            ' The combo has just been refilled and nothing is selected yet, so the grid loads
            ' every category. A later choice in CboCatCertif reloads it.
            If CboCatCertif.SelectedIndex > 0 Then Descr = CboCatCertif.SelectedItem?.ToString
        Else
            ' Le pareti dotate di informazioni acustiche di prodotto per cui si deve far riferimento esclusivamente al database aziende ZENVOZO, riservate
            ' alle prove effettuate con procedura inusuale (e non fornire quindi anche report) e non desiderate, sono identificate dalla lettera “A”.
            cat = Strings.Left(cat, Len(cat) - 1) & "A"
            ' Escludo la possibilità di visualizzare eventuali informazioni dettagliate che potrebbero essere trasmesse dalle aziende per le prove
            ' riportate nei propri database
            BtnDettagli.Visible = False
            ' La ricerca da parte dell’utente è filtrata a livello di categoria stratigrafica, per cui invece della combo box “cboCatCertif”
            ' accedo alla textbox “txtFiltro”
            PnlFiltro.BringToFront()
            Descr = txtFiltro.Text
        End If

        ' Anche avere inserito la via al prelievo in esame possibile individuare una qualsiasi forma di limitazione è necessario due ulteriori elementi,
        ' ossia : azienda produttrice e tipologia stratigrafica. Tipo e descrizione dell’elemento di chiusura verticale sono selezionati dall’utente.
        lblCat.Text = CatMapDescr(cat)
        ' This runs after cat has changed suffix, because button visibility depends on it. With A
        ' or Z, every calculation button ends up hidden.
        InitPnlDettElem()
        ' The grid is loaded only once both a supplier and a source type are chosen.
        If cboAziende.SelectedIndex >= 0 AndAlso cboTipoFonte.SelectedIndex >= 0 Then CaricaElementi(GrdElem, cat, Descr, azienda, tipo)

        ' Ripristino stato iniziale pulsanti "Elimina" e "Apri"
        btnElim.Enabled = False
        btnApriMany.Enabled = False
        btnApri1.Enabled = False
        ' Inizializzo a disabilitato il pulsante "Report"
        btnRep.Enabled = False

    End Sub

    Private Sub CboCatCertif_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboCatCertif.SelectedIndexChanged
        ' In tale combo vengono riportate, (partendo dal nome tabellare e disattivando la procedura di conversione in nome sintetico) tutte le denominazioni stratigrafiche
        ' rilevabili collegate a dati sperimentali in almeno una delle forme previste dalla norma UNI 8270 2007 (“Descrizione sintetica”, “Rapporto di prova”
        ' e “Dato tabellare”) per la coppia "Azienda produttrice/Categoria stratigrafica” precedentemente selezionata nelle due combo box
        ' "cboAziende" e "cboTipoFonte".
        Dim Descr As String = ""
        ' La scomparsa o la comparsa, per qualche motivo, della forma per inserimento/selezione della categoria implica azzeramento della rispettiva combo box
        Dim Tipo As String = cboTipoFonte.SelectedItem?.ToString
        ' Index 0 is "Tutte le categorie" and leaves the description filter empty.
        If CboCatCertif.SelectedIndex > 0 Then Descr = CboCatCertif.SelectedItem?.ToString

        lblCat.Text = CatMapDescr(Me.cat)
        InitPnlDettElem()
        ' Passo ora alla ricerca delle prove che presentano caratteristiche compatibili con quelle precedentemente indicate, lavorando
        ' a livello di categoria stratigrafica
        CaricaElementi(GrdElem, cat, Descr, azienda, Tipo)

    End Sub

    Private Sub CboAziende_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAziende.SelectedIndexChanged

        azienda = cboAziende.SelectedItem?.ToString
        Dim Descr As String = ""
        Dim fonte As String = ""
        ' A source type is passed only for indexes 1 to 3. Index 0 filters by the free text in
        ' txtFiltro instead.
        If cboTipoFonte.SelectedIndex > 0 Then
            fonte = cboTipoFonte.SelectedItem?.ToString
            ' Controllo sull'ingresso della categoria stratigrafica (escluso per la prima voce "Tutte le categorie")
            If CboCatCertif.SelectedIndex > 0 Then Descr = CboCatCertif.SelectedItem?.ToString
        Else
            Descr = txtFiltro.Text
        End If
        lblCat.Text = CatMapDescr(Me.cat)

        InitPnlDettElem()

        ' A questo punto posso accedere alla ricerca a livello di categoria stratigrafica
        If cboAziende.SelectedIndex >= 0 AndAlso cboTipoFonte.SelectedIndex >= 0 Then CaricaElementi(GrdElem, cat, Descr, azienda, fonte)

        ' Ripristino stato iniziale pulsanti "Elimina" e "Apri"
        btnElim.Enabled = False
        btnApriMany.Enabled = False
        btnApri1.Enabled = False
        ' Inizializzo a disabilitato il pulsante "Report"
        btnRep.Enabled = False

    End Sub

    Private Sub BtnLnw_Click(sender As Object, e As EventArgs) Handles btnLnw.Click

        With FrmLnwMassa
            If Math.Round(elem.Acu.MassaSup, 0) <> Math.Round(elem.MassaSup) Then
                elem.Acu.MassaSup = elem.MassaSup
            End If
            .acu = elem.Acu.Clone
            If .ShowDialog = DialogResult.OK Then
                elem.Acu = .acu
                txtMassaSup.Text = elem.Acu.MassaSup.ToString("0.0")
                txtLnw.Text = elem.Acu.Lnw.ToString("0.0")
            End If
        End With

    End Sub

    Private Sub BtnDeltaLw_Click(sender As Object, e As EventArgs) Handles btnDeltaLw.Click

        With FrmDeltaLw
            If Math.Round(elem.Acu.MassaSup, 0) <> Math.Round(elem.MassaSup, 0) Then
                elem.Acu.MassaSup = elem.MassaSup
            End If
            .strAdd = elem.Clone
            If .ShowDialog = DialogResult.OK Then
                elem = .strAdd
                txtMassaSup.Text = elem.MassaSup.ToString("0.0")
                txtDeltaLw.Text = elem.Acu.DeltaLw.ToString("0.0")
            End If
        End With

    End Sub

    Private Sub BtnDeltaRw_Click(sender As Object, e As EventArgs) Handles btnDeltaRw.Click

        With FrmDeltaRw
            If Math.Round(elem.Acu.MassaSup, 0) <> Math.Round(elem.MassaSup, 0) Then
                elem.Acu.MassaSup = elem.MassaSup
            End If
            .strAdd = elem.Clone

            ' Each radio button is unchecked and then checked again so its CheckedChanged event
            ' fires in FrmDeltaRw even when it was already checked. AC categories use the external
            ' calculation and all others use the internal one.
            If cat.StartsWith("AC") Then
                ' Calcolo di DeltaRw esterno
                .RbtTipoDeltaRwEst.Checked = False
                .RbtTipoDeltaRwEst.Checked = True
            Else
                ' Calcolo di DeltaRw interno
                .RbtTipoDeltaRwInt.Checked = False
                .RbtTipoDeltaRwInt.Checked = True
            End If

            If .ShowDialog = DialogResult.OK Then
                elem = .strAdd
                txtMassaSup.Text = elem.MassaSup.ToString("0.0")
                txtDeltaRw.Text = elem.Acu.DeltaRw.ToString("0.0")
            End If
        End With

    End Sub

    Private Sub BtnDnew_Click(sender As Object, e As EventArgs) Handles btnDnew.Click

        ' Zero area is refused here because log10(0) would give an infinite Dnew.
        If elem.Area = 0 Then
            MessageBox.Show("Inserire l'area del piccolo elemento", "!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtArea.Focus()
            Return
        End If

        ' Dnew = -10·log10(A/10), with the natural-log ratio giving log10. For A = 0.1 m² that is
        ' -10·log10(0.01) = 20 dB; for A = 1 m² it is 10 dB. The result is stored in Acu.Lnw,
        ' which small-element categories use to hold Dnew.
        elem.Acu.Lnw = -10 * Math.Log(elem.Area / 10) / Math.Log(10)
        txtDnew.Text = elem.Acu.Lnw.ToString("0.0")

    End Sub

    ''' <summary>
    ''' This only warns. e.Cancel is left unset, so the value is still accepted.
    ''' </summary>
    Private Sub TxtArea_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtArea.Validating
        ' La porzione di elemento idoneo ad essere trattata resta stabilita sui 10 cm² (0.1 m²) corrispondenti alla dimensione di una ipotetica
        ' apertura di area sufficientemente ridotta, ma non tale da consentire la formalizzazione di una componente diretta.
        If elem.cat.StartsWith("P") And Val(txtArea.Text.Replace(",", ".")) > 1 Then MessageBox.Show("Superficie del piccolo elemento superiore a 1 m².", "!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    Private Sub TxtDescr_Validated(sender As Object, e As EventArgs) Handles txtDescr.Validated
        elem.Descr = txtDescr.Text
        If cat = "SCU" Then elem.Descr = txtDescr.Text
    End Sub

    Private Sub TxtDeltaLw_Validated(sender As Object, e As EventArgs) Handles txtDeltaLw.Validated
        ' A ΔLw typed by hand marks its source as a document value.
        elem.Acu.TipoDeltaL = tipoDL.Documento
        elem.Acu.DeltaLw = Val(txtDeltaLw.Text)
    End Sub

    Private Sub TxtFiltro_TextChanged(sender As Object, e As EventArgs) Handles txtFiltro.TextChanged
        ' The grid is reloaded on every keystroke, without supplier or source filters.
        CaricaElementi(GrdElem, cat, txtFiltro.Text, "", "")
    End Sub

    Private Sub BtnRep_Click(sender As Object, e As EventArgs) Handles btnRep.Click
        ' This local variable shadows the field, so building the report leaves the element being
        ' edited untouched.
        Dim elem As ClsPareteAcu
        Dim Doc As MigraDoc.DocumentObjectModel.Document
        Dim Sezione As MigraDoc.DocumentObjectModel.Section

        ' With no checked row, no report is produced.
        If GrdElem.Rows.Cast(Of DataGridViewRow).Any(Function(x) Convert.ToBoolean(x.Cells("colChk").Value)) Then
            Doc = New MigraDoc.DocumentObjectModel.Document With {.UseCmykColor = True}
            Sezione = Doc.AddSection
            For Each ro As DataGridViewRow In (From x As DataGridViewRow In GrdElem.Rows Where x.Cells("colChk").Value)
                Dim IDparete As Integer = CType(ro.DataBoundItem, DataRowView).Row("colIDpar")
                elem = modEcho.CreaParete(cat, "")
                elem.cat = cat
                elem.azienda = azienda

                If cat.EndsWith("U") OrElse cat.EndsWith("A") OrElse cat.EndsWith("Z") Then
                    elem.Apri(ZenvozoIO.connUte, "pareti", "paretiMat", 0, IDparete, cat)
                Else
                    elem.Apri(connAcu, "pareti", "", 0, IDparete, cat)
                End If
                elem.ScriviPar(Sezione)
            Next
            ' Closing the report clears the main window's project-tree selection. Using disposes
            ' the report form afterwards.
            Using frmRep As New FrmRtfRep(ZenvozoGraf.colEcho) With {.doc = Doc, .CallChiudi = Sub() FrmMainEcho.TrvProg.SelectedNode = Nothing}
                frmRep.ShowDialog()
            End Using
        End If

    End Sub

    Private Sub FrmArchElem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ResetControls()
        PnlFiltro.BringToFront()
        txtFiltro.Text = ""
        ' Visibilità pannelli
        pnlAziende.Visible = False
        PnlDettElem.Visible = True
        BtnDettagli.Visible = False
        trvElem.ExpandAll()
        ' Selecting root raises AfterSelect with "root", which shows an empty grid.
        trvElem.SelectedNode = trvElem.Nodes(0)
        trvElem.SelectedNode.EnsureVisible()
        chkSel.Visible = False
        ZenvozoForm.EnableDoubleBuffered(GrdElem)
    End Sub

    Private Sub BtnRwM_Click(sender As Object, e As EventArgs) Handles BtnRwM.Click
        With FrmParComp
            .pc = elem.Clone
            If .ShowDialog = DialogResult.OK Then
                elem = .pc
                Carica()
            End If
        End With
    End Sub

    Private Sub BtnDettagli_Click(sender As Object, e As EventArgs) Handles BtnDettagli.Click
        ' Se la selezione dalla griglia contenente i dati del tipo di elemento riguarda una, e una sola, riga è possibile richiamare le informazioni
        ' in frequenza
        If GrdElem.SelectedRows.Count <> 1 Then Return
        ' This shows the element loaded by the last grid selection.
        FrmArchElemFreq.parete = elem
        FrmArchElemFreq.Show()
    End Sub

    Private Sub ChkSel_CheckedChanged(sender As Object, e As EventArgs) Handles chkSel.CheckedChanged
        ' Seleziona o disseleziona tutte le pareti
        For Each row As DataGridViewRow In GrdElem.Rows
            row.Cells("colChk").Value = chkSel.Checked
        Next
        ' Clearing the current cell leaves no checkbox in edit mode holding its old value.
        GrdElem.CurrentCell = Nothing
        ' Abilitazione pulsanti "Elimina" e "Apri"
        Dim Righe As Integer = (From row As DataGridViewRow In GrdElem.Rows.Cast(Of DataGridViewRow)()).Count
        ' Righe counts all rows, not checked ones, so enabling follows the header checkbox.
        ' Deletion is allowed only for A and U categories.
        btnElim.Enabled = (cat.EndsWith("A") OrElse cat.EndsWith("U")) AndAlso chkSel.Checked AndAlso Righe > 0
        ' L'abilitazione del pulsante è vincolata alla presenza di almeno una riga
        btnApriMany.Enabled = chkSel.Checked AndAlso Righe > 0
        btnApri1.Enabled = chkSel.Checked AndAlso Righe = 1
        ' Abilitazione pulsante stampa relazione
        btnRep.Enabled = chkSel.Checked AndAlso Righe > 0

    End Sub

    Private Sub GrdElem_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles GrdElem.ColumnWidthChanged
        ' The header checkbox is repositioned over the checkbox column whenever a column width
        ' changes, and again when the form is first shown.
        ZenvozoForm.DisegnaChkSelInGrd(chkSel, GrdElem, 0)
    End Sub

    Private Sub FrmArchElem_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ZenvozoForm.DisegnaChkSelInGrd(chkSel, GrdElem, 0)
    End Sub

    Private Sub GrdElem_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles GrdElem.CellFormatting
        If e.RowIndex >= 0 Then
            Dim row As DataGridViewRow = GrdElem.Rows(e.RowIndex)
            Dim dataItem As DataRowView = TryCast(row.DataBoundItem, DataRowView)
            If dataItem IsNot Nothing Then
                Dim idPar As String = dataItem.Row("colIDpar").ToString()
                ' The header cell shows the element ID, which the selection handler reads. It
                ' is written only when it differs, so the formatting pass does not keep
                ' invalidating the row.
                If row.HeaderCell.Value Is Nothing OrElse row.HeaderCell.Value.ToString() <> idPar Then
                    row.HeaderCell.Value = idPar
                End If
            End If
            ' A row without an image shows none (Mono would convert DBNull to Image and throw).
            If IsDBNull(e.Value) AndAlso e.DesiredType Is GetType(Image) Then e.Value = Nothing : e.FormattingApplied = True
        End If
    End Sub

    Private Sub GrdElem_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles GrdElem.CurrentCellDirtyStateChanged, GrdElem.CellContentClick
        ' The edit is committed at once so the checked count below already includes the click.
        ' Otherwise the checkbox value would only commit when the cell is left. Mono raises only
        ' CellContentClick for a tick, and never marks the cell dirty.
        If GrdElem.CurrentCell.RowIndex >= 0 AndAlso GrdElem.CurrentCell.ColumnIndex = colChk.Index Then
            GrdElem.CommitEdit(DataGridViewDataErrorContexts.Commit)
            Dim Righe As Integer = (GrdElem.Rows.Cast(Of DataGridViewRow)().Where(Function(x) Convert.ToBoolean(x.Cells(colChk.Index).Value))).Count
            btnElim.Enabled = (cat.EndsWith("A") OrElse cat.EndsWith("U")) AndAlso Righe > 0
            btnApriMany.Enabled = Righe > 0
            btnApri1.Enabled = Righe = 1
            btnRep.Enabled = Righe > 0
        End If
    End Sub

    Private Sub GrdElem_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles GrdElem.CellDoubleClick
        ' N.B. per le pareti fornite di informazioni acustiche in frequenza presenti sul DB delle aziende ZENVOZO l’accesso a tali informazioni in frequenza è solo in consultazione.
        If Not cat.EndsWith("Z") OrElse GrdElem.SelectedRows.Count <> 1 Then Return
        FrmArchElemFreq.parete = elem
        FrmArchElemFreq.Show()
    End Sub

End Class
