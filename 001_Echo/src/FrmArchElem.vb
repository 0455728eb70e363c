' Windows Forms window for browsing, editing and picking archived elements (ClsPareteAcu) by
' category code. Selecting a tree node stores the node's Name in cat, rebuilds which panels,
' buttons and grid columns show through InitPnlDettElem, and fills GrdElem through CaricaElementi;
' selecting one grid row loads that element into elem through Apri, and Carica shows it. The last
' letter of cat picks the source: U, A and Z read from connUte with the paretiMat table, others
' from connAcu, and the supplier and source-type combos switch an A category to its Z form and
' back. Edits flow into elem through Validated handlers and through dialogs that receive a clone.
' Checked rows can be passed to CallAddElem, returned through Tag, deleted, or printed as one
' report.
Imports MigraDoc.DocumentObjectModel

Imports it.zenvozo.base
Imports it.zenvozo.base.ZenvozoIO
Imports it.zenvozo.base.ZenvozoUtil
Imports System.Data.SQLite

Public Class FrmArchElem
    ''' <summary>
    ''' Element shown in the detail panel; ResetControls replaces it with an empty one, row
    ''' selection with one loaded from the database, and the calculation dialogs with their edited
    ''' copy on OK.
    ''' </summary>
    Private elem As ClsPareteAcu
    ''' <summary>
    ''' Category code taken from the selected tree node's Name; its first letters choose the layout
    ''' in InitPnlDettElem and its last letter (U, A, Z or other) chooses the connection and whether
    ''' deleting is enabled. CboTipoFonte rewrites that last letter in place.
    ''' </summary>
    Private cat As String
    ''' <summary>
    ''' Supplier picked in cboAziende; copied onto every element opened here and used as a filter
    ''' when loading rows.
    ''' </summary>
    Private azienda As String

    ''' <summary>
    ''' Optional callback set by the host to receive each element opened with btnApriMany; if it is
    ''' not set, the loop still opens the elements but passes them to nothing.
    ''' </summary>
    Public CallAddElem As Action(Of ClsPareteAcu)

    Sub New()

        InitializeComponent()

        ' Runs after InitializeComponent because both calls work on the created controls.
        Prog.ColForm(Me)
        BindMathLogic(Me)

        btnMassaSup.BackColor = ZenvozoGraf.colPan

    End Sub

    ''' <summary>
    ''' Rebuilds the detail area for the new category. First everything returns to a neutral state:
    ''' all panels and buttons in PnlDettElem hidden, area labels and headers restored, grid
    ''' unbound, only the check and description columns shown. Then InitPnlDettElem switches on what
    ''' the category needs. InitPnlDettElem mostly switches items on, so without this reset, panels
    ''' from the previous category would stay visible.
    ''' </summary>
    Private Sub TrvElem_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvElem.AfterSelect

        For Each x In PnlDettElem.Controls.OfType(Of Control).Where(Function(pOb) TypeOf (pOb) Is Panel Or TypeOf (pOb) Is Button)
            x.Visible = False
        Next

        LblArea.Text = "A"
        LblM2.Text = "m²"
        lblRw.BringToFront()

        ' Header and tooltip go back to the area defaults because InitPnlDettElem relabels them as
        ' length only for G categories.
        GrdElem.Columns("colArea").HeaderText = String.Format("A{0}[m²]", vbCrLf)
        GrdElem.Columns("colArea").ToolTipText = "Area"

        GrdElem.DataSource = Nothing
        For Each col As DataGridViewColumn In GrdElem.Columns.OfType(Of DataGridViewColumn).Where( _
                Function(c) c.Name <> "colChk" AndAlso c.Name <> "colDescr")
            col.Visible = False
        Next

        ' cat must be set before ResetControls, which stamps it on the new empty element and picks
        ' ClsParComp for SCU.
        cat = e.Node.Name
        lblCat.Text = CatMapDescr(cat)

        ResetControls()

        PnlFiltro.BringToFront()
        ' Clearing the filter raises TextChanged if it held text, which reloads the grid for the
        ' new cat with an empty filter.
        txtFiltro.Text = ""

        ' Hidden first so that making it visible below for A categories is a real change and
        ' raises VisibleChanged, which clears both combo selections.
        pnlAziende.Visible = False

        PnlDettElem.Visible = True
        btnDettagli.Visible = False
        ' A node named root only resets the view; any other node loads its elements with no
        ' description, supplier or source filter.
        If e.Node.Name <> "root" Then
            InitPnlDettElem()
            CaricaElementi(GrdElem, cat, "", "", "")
            If cat.EndsWith("A") Then
                pnlAziende.Visible = True
                CaricaAziende()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Shows panels, buttons and grid columns for cat in layers, later layers overriding earlier
    ''' ones. For TSU: the T prefix shows the mass button, thickness/mass panel and their columns;
    ''' the T/S block shows pnlRw and, because TSU is not a TP code, btnRw; Select Case adds the Lnw
    ''' panel, button and column; nothing is hidden at the end because the suffix is U. For TSA the
    ''' same steps run, but every visible button is then hidden again.
    ''' </summary>
    Private Sub InitPnlDettElem()

        GrdElem.Columns("colRw").Visible = True
        GrdElem.Columns("colRw").HeaderText = String.Format("R_w{0}[dB]", vbCrLf)

        If cat.StartsWith("T") OrElse cat.StartsWith("A") Then
            btnMassaSup.Visible = True
            pnlSpessMassa.Visible = True
            GrdElem.Columns("colSpess").Visible = True
            GrdElem.Columns("colMassaSup").Visible = True
        Else
            pnlArea.Visible = True
            GrdElem.Columns("colArea").Visible = True
            ' Reads elem.cat rather than cat; when called from TrvElem_AfterSelect, ResetControls
            ' has already set the two to the same value.
            If elem.cat.StartsWith("G") Then
                LblArea.Text = "L"
                LblM2.Text = "m"
                GrdElem.Columns("colArea").HeaderText = String.Format("L{0}[m]", vbCrLf)
                GrdElem.Columns("colArea").ToolTipText = "Lunghezza"
                GrdElem.Columns("colRw").HeaderText = String.Format("R_s{0}[dB]", vbCrLf)
                pnlRw.Visible = True
                lblRs.BringToFront()
            End If
        End If

        If cat.StartsWith("T") OrElse cat.StartsWith("S") Then
            pnlRw.Visible = True
            If Not cat.StartsWith("S") Then
                ' btnRw stays hidden only for TP codes whose suffix is neither A nor U; TPU passes
                ' the test and shows it. TPA passes as well, but the A-suffix sweep at the end
                ' hides it again.
                If Not (cat.StartsWith("TP") And Not cat.EndsWith("A") And Not cat.EndsWith("U")) Then
                    btnRw.Visible = True
                End If
            End If

        End If


        ' Select Case True runs only the first branch whose prefix test holds, so each category
        ' gets one of these four layouts or none; SC reuses pnlRw but swaps btnRw for BtnRwM.
        Select Case True

            Case cat.StartsWith("TS")
                pnlLnw.Visible = True
                lblLneqw.BringToFront()
                GrdElem.Columns("colLnw").HeaderText = String.Format("L_n,eq,w{0}[dB]", vbCrLf)
                GrdElem.Columns("colLnw").Visible = True
                btnLnw.Visible = True

            Case cat.StartsWith("SC")
                pnlRw.Visible = True
                lblRwm.BringToFront()
                GrdElem.Columns("colRw").HeaderText = String.Format("R_w,m{0}[dB]", vbCrLf)
                btnRw.Visible = False
                BtnRwM.Visible = True

            Case cat.StartsWith("P")
                pnlDnew.Visible = True
                btnDnew.Visible = True
                GrdElem.Columns("colArea").Visible = False
                GrdElem.Columns("colRw").HeaderText = String.Format("D_new{0}[dB]", vbCrLf)


            ' A categories relabel colRw as ΔR_w; AM and AS also show the ΔL_w panel and column,
            ' and AM additionally drops the ΔR_w column and gets the ΔL_w button.
            Case cat.StartsWith("A")
                pnlDeltaRw.Visible = True
                GrdElem.Columns("colRw").HeaderText = String.Format("ΔR_w{0}[dB]", vbCrLf)
                btnDeltaRw.Visible = True
                If cat.StartsWith("AM") OrElse cat.StartsWith("AS") Then
                    pnlDeltaLw.Visible = True
                    lblDLw.BringToFront()
                    GrdElem.Columns("colLnw").HeaderText = String.Format("ΔL_w{0}[dB]", vbCrLf)
                    GrdElem.Columns("colLnw").Visible = True
                    If cat.StartsWith("AM") Then
                        GrdElem.Columns("colRw").Visible = False
                        btnDeltaLw.Visible = True
                    End If
                End If

        End Select

        ' Z categories keep the panels chosen above but relabel the Lnw column and label: AS
        ' becomes ΔL_w,d and TS becomes L_n,w instead of L_n,eq,w.
        If cat.EndsWith("Z") Then
            Select Case True
                Case cat.StartsWith("AM")
                    lblDLw.BringToFront()
                    GrdElem.Columns("colLnw").HeaderText = String.Format("ΔL_w{0}[dB]", vbCrLf)
                Case cat.StartsWith("AS")
                    lblDLwd.BringToFront()
                    GrdElem.Columns("colLnw").HeaderText = String.Format("ΔL_w,d{0}[dB]", vbCrLf)
                Case cat.StartsWith("TS")
                    lblLnw.BringToFront()
                    GrdElem.Columns("colLnw").HeaderText = String.Format("L_n,w{0}[dB]", vbCrLf)
            End Select
        End If

        ' A and Z categories are shown without calculation buttons: every button in PnlDettElem
        ' made visible above is hidden again.
        If cat.EndsWith("A") Or cat.EndsWith("Z") Then
            For Each btn As Button In PnlDettElem.Controls.OfType(Of Button).Where( _
                    Function(x) x.Visible = True)
                btn.Visible = False
            Next

        End If

    End Sub

    ''' <summary>
    ''' Enter moves focus the way Tab does; SuppressKeyPress keeps the Enter key itself from
    ''' reaching the focused control.
    ''' </summary>
    Private Sub Form1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            SendKeys.Send("{TAB}")
        End If
    End Sub

    ''' <summary>
    ''' Loads the clicked element into elem. The Focused test ignores selection changes made while
    ''' another control has focus. The id comes from the header cell that GrdElem_CellFormatting
    ''' fills, and a zero id skips loading. A U, A or Z suffix opens from connUte with paretiMat,
    ''' other suffixes from connAcu without it; the same split recurs in btnApriMany, btnApri1 and
    ''' btnRep.
    ''' </summary>
    Private Sub GrdElem_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GrdElem.SelectionChanged

        If GrdElem.Focused AndAlso GrdElem.SelectedRows.Count = 1 Then
            Dim idx As Integer = GrdElem.SelectedRows(0).Index
            Dim idPar As Integer = GrdElem.Rows(idx).HeaderCell.Value

            If idPar Then
                elem = CreaParete(cat, "")
                elem.cat = cat
                elem.azienda = azienda
                If cat.EndsWith("U") OrElse cat.EndsWith("A") OrElse cat.EndsWith("Z") Then
                    elem.Apri(connUte, "pareti", "paretiMat", 0, idPar, cat)
                Else
                    elem.Apri(connAcu, "pareti", "", 0, idPar, cat)
                End If
                Carica()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Copies elem into the text boxes. S, P and G show area; other prefixes show thickness times
    ''' 100, the inverse of TxtSpess_Validated, so 0.25 shows as 25. For Z suffixes ΔR_w comes from
    ''' DeltaRwLab instead of DeltaRw. P reuses Acu.Lnw as its D_new value, matching
    ''' TxtDnew_Validated and BtnDnew. The picture is shown only when Grafico leaves an image in
    ''' picPar.
    ''' </summary>
    Private Sub Carica()
        With elem
            Me.txtDescr.Text = .Descr
            Me.txtDescrDett.Text = .descrDett
            If .cat.StartsWith("S") Or .cat.StartsWith("P") Then
                txtArea.Text = .Area.ToString("0.00")
            ElseIf .cat.StartsWith("G") Then
                txtArea.Text = .Area.ToString("0.00")
            Else
                txtSpess.Text = (.Spess * 100).ToString
            End If
            txtRw.Text = .Acu.Rw.ToString("0.0")
            txtMassaSup.Text = .Acu.MassaSup.ToString("0.0")
            If .cat.StartsWith("TS") Then
                txtLnw.Text = .Acu.Lnw.ToString("0.0")
            ElseIf .cat.StartsWith("AM") Or .cat.StartsWith("AS") Then
                txtDeltaLw.Text = .Acu.DeltaLw.ToString("0.0")
                txtDeltaRw.Text = If(.cat.EndsWith("Z"), .Acu.DeltaRwLab.ToString("0.0"), .Acu.DeltaRw.ToString("0.0"))
            End If
            If .cat.StartsWith("P") Then
                txtDnew.Text = .Acu.Lnw.ToString("0.0")
            ElseIf .cat.StartsWith("A") Then
                txtDeltaRw.Text = If(.cat.EndsWith("Z"), .Acu.DeltaRwLab.ToString("0.0"), .Acu.DeltaRw.ToString("0.0"))
                If .cat = "ASU" Then
                    txtDeltaLw.Text = .Acu.DeltaLw.ToString("0.0")
                End If
            End If
            elem.Grafico(picPar)
            picPar.Visible = picPar.Image IsNot Nothing
        End With
    End Sub

    ''' <summary>
    ''' Cancel aborts; Yes saves to connUte and aborts if the result is not above zero; No falls
    ''' through. Whenever the handler does not abort, the form returns to an empty element.
    ''' </summary>
    Private Sub BtnNuovo_Click(sender As System.Object, e As System.EventArgs) Handles btnNuovo.Click
        Dim Salva As ZenvozoIO.Salva
        If elem Is Nothing OrElse Not String.IsNullOrEmpty(elem.Descr) Then
            If Not elem.materiali.Any Then
                Select Case MessageBox.Show("Salvare l'elemento corrente?", "Salva", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    Case DialogResult.Cancel
                        Exit Sub
                    Case DialogResult.Yes
                        ' Salva is read after the call as the save result; zero or below keeps the
                        ' current element on screen.
                        elem.Salva(connUte, Salva)
                        If Salva <= 0 Then Exit Sub
                        MessageBox.Show("Salvataggio completato")
                End Select
            End If
        End If
        ResetControls()

    End Sub

    ''' <summary>
    ''' After a successful save the tree selection is cleared, and NavigateTree reselects the node
    ''' whose Name equals elem.cat, so AfterSelect reloads the grid including the saved element.
    ''' </summary>
    Private Sub BtnSalva_Click(sender As System.Object, e As System.EventArgs) Handles btnSalva.Click

        If elem IsNot Nothing Then
            Dim Salva As ZenvozoIO.Salva
            elem.Salva(connUte, Salva)
            If Salva > 0 Then
                MessageBox.Show("Salvataggio completato")

                ' Clearing the selection first makes the reselect a real change, so AfterSelect
                ' runs even when that node was already selected.
                trvElem.SelectedNode = Nothing
                Dim bNode As Boolean

                ' Only this top-level loop checks bNode; NavigateTree searches the nodes below
                ' each top-level node.
                For Each node As TreeNode In trvElem.Nodes
                    '' Se ho trovato il nodo esco
                    If bNode = True Then
                        Exit For
                    End If

                    NavigateTree(node, elem.cat, bNode)
                Next

            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens each checked row, reading the id from the bound row's colIDpar, and passes each one to
    ''' CallAddElem. Afterwards the grid is reloaded with no filters and the detail area is reset.
    ''' </summary>
    Private Sub BtnApriMany_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApriMany.Click
        Cursor.Current = Cursors.WaitCursor
        For Each r As DataGridViewRow In GrdElem.Rows.OfType(Of DataGridViewRow).Where( _
                Function(x) CBool(x.Cells("colChk").Value))
            Dim idPar As Integer = CType(r.DataBoundItem, DataRowView).Row("colIDpar")
            Dim cur As ClsPareteAcu = CreaParete(cat, "")
            cur.cat = cat
            cur.azienda = azienda
            If cat.EndsWith("U") OrElse cat.EndsWith("A") OrElse cat.EndsWith("Z") Then
                cur.Apri(connUte, "pareti", "paretiMat", 0, idPar, cat)
            Else
                cur.Apri(connAcu, "pareti", "", 0, idPar, cat)
            End If
            CallAddElem?.Invoke(cur)

        Next
        CaricaElementi(GrdElem, cat, "", "", "")
        ResetControls()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the first checked row and hands it back through Tag with DialogResult OK, then closes.
    ''' First needs at least one checked row; the enabling rules turn this button on only for one
    ''' checked row, or for a one-row grid with all rows checked.
    ''' </summary>
    Private Sub BtnApri1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApri1.Click
        Dim idPar As Integer = GrdElem.Rows.OfType(Of DataGridViewRow).Where( _
                Function(x) CBool(x.Cells("colChk").Value)).First.HeaderCell.Value

        Dim cur As ClsPareteAcu = CreaParete(cat, "")
        cur.cat = cat
        cur.azienda = azienda
        If cat.EndsWith("U") OrElse cat.EndsWith("A") OrElse cat.EndsWith("Z") Then
            cur.Apri(connUte, "pareti", "paretiMat", 0, idPar, cat)
        Else
            cur.Apri(connAcu, "pareti", "", 0, idPar, cat)
        End If
        Me.Tag = cur
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only the No answer cancels. Each delete goes through connUte using a fresh element, and the
    ''' button is enabled only for A and U categories. The tree reselect at the end works as in
    ''' BtnSalva_Click and reloads the grid for cat.
    ''' </summary>
    Private Sub BtnElim_Click(sender As System.Object, e As System.EventArgs) Handles btnElim.Click

        If MessageBox.Show("Eliminare gli elementi selezionati?", "Elimina", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> System.Windows.Forms.DialogResult.No Then

            For Each r As DataGridViewRow In GrdElem.Rows.OfType(Of DataGridViewRow).Where( _
                    Function(x) CBool(x.Cells("colChk").Value))
                Dim idPar As Integer = CType(r.DataBoundItem, DataRowView).Row("colIDpar")
                Dim cur As ClsPareteAcu = New ClsPareteAcu
                cur.Elimina(connUte, idPar)
            Next


            trvElem.SelectedNode = Nothing
            Dim bNode As Boolean

            For Each node As TreeNode In trvElem.Nodes
                '' Se ho trovato il nodo esco
                If bNode = True Then
                    Exit For
                End If

                NavigateTree(node, cat, bNode)
            Next

        End If

    End Sub

    ''' <summary>
    ''' Depth-first search below node for a child whose Name equals cat; the node passed in is never
    ''' compared itself. On a match it selects the tree's top node and then the match, so
    ''' AfterSelect ends up handling the match, and it sets bNode. Exit For leaves only the current
    ''' level, so callers check bNode to stop their own loop.
    ''' </summary>
    Sub NavigateTree(ByVal node As TreeNode, cat As String, ByRef bNode As Boolean)
        For Each childNode As TreeNode In node.Nodes
            '' Se ho trovato il nodo esco
            If childNode.Name.Equals(cat) Then
                trvElem.SelectedNode = trvElem.TopNode
                trvElem.SelectedNode = childNode
                bNode = True
                Exit For
            End If

            NavigateTree(childNode, cat, bNode)
        Next
    End Sub

    Private Sub TxtDescrDett_Validated(sender As Object, e As System.EventArgs) Handles txtDescrDett.Validated
        elem.descrDett = Trim$(txtDescrDett.Text)

    End Sub

    ''' <summary>
    ''' Inverse of Carica's ×100 display: typing 25 stores 0.25. Val reads only up to the first
    ''' character it cannot parse, so 2,5 is read as 2.
    ''' </summary>
    Private Sub TxtSpess_Validated(sender As Object, e As EventArgs) Handles txtSpess.Validated
        elem.Spess = Val(txtSpess.Text) / 100
    End Sub

    ''' <summary>
    ''' txtDeltaLw is refreshed from elem.Acu.DeltaLw right after the mass is stored, so the display
    ''' follows whatever the element holds after the assignment.
    ''' </summary>
    Private Sub TxtMassaSup_Validated(sender As Object, e As EventArgs) Handles txtMassaSup.Validated
        elem.MassaSup = Val(txtMassaSup.Text)
        txtDeltaLw.Text = elem.Acu.DeltaLw.ToString("0.0")
    End Sub

    ''' <summary>
    ''' Commas become points first because Val accepts only a point as the decimal separator: 0,75
    ''' would otherwise become 0.
    ''' </summary>
    Private Sub TxtArea_Validated(sender As Object, e As EventArgs) Handles txtArea.Validated
        elem.Area = Val(txtArea.Text.Replace(",", "."))
    End Sub

    ''' <summary>
    ''' For SCU the cast expects elem to be a ClsParComp, which is what ResetControls creates for
    ''' that category; the value is also written to ParPrinc so both hold the same R_w.
    ''' </summary>
    Private Sub TxtRw_Validated(sender As Object, e As EventArgs) Handles txtRw.Validated
        Dim R As Double = Val(txtRw.Text)
        elem.Acu.Rw = R
        If cat = "SCU" Then
            DirectCast(elem, ClsParComp).ParPrinc.Acu.Rw = R
        End If

    End Sub

    ''' <summary>
    ''' In P categories the D_new value is kept in Acu.Lnw, the same field TxtLnw_Validated writes
    ''' for TS categories.
    ''' </summary>
    Private Sub TxtDnew_Validated(sender As Object, e As EventArgs) Handles txtDnew.Validated
        elem.Acu.Lnw = Val(txtDnew.Text)
    End Sub

    Private Sub TxtLnw_Validated(sender As Object, e As EventArgs) Handles txtLnw.Validated
        elem.Acu.Lnw = Val(txtLnw.Text)
    End Sub

    ''' <summary>
    ''' Fills in cat and azienda if they are still missing, then gives the dialog a clone so Cancel
    ''' leaves elem untouched. FrmPareteAcu is the form's default instance, so its state carries
    ''' over between openings. On OK the returned element replaces elem, its mass is recalculated
    ''' and the fields are reloaded.
    ''' </summary>
    Private Sub BtnMassaSup_Click(sender As System.Object, e As System.EventArgs) Handles btnMassaSup.Click
        If elem.cat Is Nothing Then elem.cat = cat
        If elem.azienda Is Nothing Then elem.azienda = azienda

        With FrmPareteAcu
            .Parete = elem.Clone
            .cboTipo.Enabled = False
            .btnApri.Visible = False
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                elem = .Parete
                elem.CalcMassaSup()
                Carica()
            End If
        End With

    End Sub

    ''' <summary>
    ''' Acu.MassaSup is first set to elem.MassaSup when the two differ after rounding to whole
    ''' numbers: 120.4 and 119.6 both round to 120 and stay as they are, while 120.6 and 119.4 (121
    ''' against 119) copy the element value over. On OK the dialog's Acu replaces elem.Acu, and mass
    ''' and R_w are shown again.
    ''' </summary>
    Private Sub BtnRw_Click(sender As System.Object, e As System.EventArgs) Handles btnRw.Click
        With FrmRwMassa
            If Math.Round(elem.Acu.MassaSup, 0) <> Math.Round(elem.MassaSup, 0) Then elem.Acu.MassaSup = elem.MassaSup
            .acu = elem.Acu.Clone
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                elem.Acu = .acu
                txtMassaSup.Text = elem.Acu.MassaSup.ToString("0.0")
                txtRw.Text = elem.Acu.Rw.ToString("0.0")
            End If
        End With

    End Sub
    ''' <summary>
    ''' Starts a fresh element for cat: ClsParComp for SCU, ClsPareteAcu otherwise, including when
    ''' cat is still Nothing at load. It clears every text box in PnlDettElem and the picture,
    ''' disables the row-action buttons and clears the grid selection.
    ''' </summary>
    Private Sub ResetControls()
        elem = If(cat IsNot Nothing AndAlso cat = "SCU", New ClsParComp, New ClsPareteAcu)
        elem.cat = cat

        With Me
            ' Recursive lambda that returns the text boxes directly inside a container and then
            ' those of every child, so nested panels are covered at any depth. It can call itself
            ' because the variable is assigned before the lambda first runs.
            Dim ControlliTesto As Func(Of Control, IEnumerable(Of TextBox)) = Function(contenitore As Control) contenitore.Controls.Cast(Of Control).OfType(Of TextBox).
                                                                  Concat(contenitore.Controls.Cast(Of Control).SelectMany(ControlliTesto))
            ControlliTesto(.PnlDettElem).ToList.ForEach(Sub(x) x.Text = "")
            .picPar.Image = Nothing
            .picPar.Visible = False
            .btnElim.Enabled = False
            .btnApriMany.Enabled = False
            .btnApri1.Enabled = False
            .btnRep.Enabled = False
            .GrdElem.ClearSelection()

        End With
    End Sub


    ''' <summary>
    ''' Each time the supplier panel appears, both combos start with nothing selected, so no rows
    ''' load until a supplier and a source type are both picked.
    ''' </summary>
    Private Sub PnlAziende_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlAziende.VisibleChanged
        If pnlAziende.Visible Then
            cboTipoFonte.SelectedIndex = -1
            cboAziende.SelectedIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' Builds the supplier list for cat from two sources. The first is the distinct non-empty
    ''' azienda values in connUte's pareti table for cat. The second is the distinct azienda values
    ''' in dsCertif's pareti rows whose cat is cat with its last letter replaced by Z, so TSA looks
    ''' up TSZ. Names already present are skipped.
    ''' </summary>
    Public Sub CaricaAziende()
        Dim lItems As New List(Of String)

        cboAziende.Items.Clear()
        Try '' Elenco aziende 
            Using cm As New SQLiteCommand("SELECT DISTINCT azienda FROM pareti WHERE cat=@cat AND azienda<>'' ORDER BY azienda", connUte)
                cm.Parameters.AddWithValue("@cat", cat)
                Using dr As SQLiteDataReader = cm.ExecuteReader

                    While dr.Read
                        lItems.Add(dr("azienda").ToString)
                    End While
                    dr.Close()
                End Using
            End Using

            Dim dv As DataView
            dv = dsCertif.Tables("pareti").DefaultView
            ' With an empty cat the filter is empty, and every row is read.
            dv.RowFilter = If(Not String.IsNullOrEmpty(cat), String.Format("cat='{0}Z'", cat.Substring(0, cat.Length - 1)), "")
            For Each item As DataRowView In dv.ToTable(True, "azienda").DefaultView
                If Not lItems.Contains(item(0).ToString) Then
                    lItems.Add(item(0).ToString)
                End If
            Next

        Catch
        End Try
        ' A failure in either query is ignored, so the combo gets whatever names were gathered
        ' before it, sorted.
        lItems.Sort()
        cboAziende.Items.AddRange(lItems.ToArray)
    End Sub


    ''' <summary>
    ''' Index 0 keeps cat in its A form and uses the text filter. A higher index switches cat to its
    ''' Z form (TSA becomes TSZ), shows the details button and fills CboCatCertif with the distinct
    ''' descriptions from dsCertif for that category and supplier; the first entry means no
    ''' description filter. Rows load only when both combos have a selection.
    ''' </summary>
    Private Sub CboTipoFonte_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTipoFonte.SelectedIndexChanged

        picPar.Visible = False
        If cboTipoFonte.SelectedIndex >= 0 Then
            Dim descrCat As String = ""
            Dim tipoFonte As String = ""
            If cboTipoFonte.SelectedIndex > 0 Then
                ' Strings.Left drops the last letter before the new suffix is appended.
                cat = String.Format("{0}Z", Strings.Left(cat, Len(cat) - 1))
                tipoFonte = cboTipoFonte.SelectedItem?.ToString
                btnDettagli.Visible = True
                PnlCatCertif.BringToFront()

                CboCatCertif.Items.Clear()
                Dim dv As DataView
                dv = dsCertif.Tables("pareti").DefaultView
                ' Single quotes in the supplier name are doubled so the DataView filter string
                ' stays valid.
                dv.RowFilter = String.Format("cat='{0}' AND azienda='{1}'", cat, azienda?.Replace("'", "''"))

                CboCatCertif.Items.Add("Tutte le categorie")
                For Each item As DataRowView In dv.ToTable(True, "descr").DefaultView
                    CboCatCertif.Items.Add(item(0).ToString())
                Next
                ' Items.Clear leaves nothing selected, so descrCat stays empty here and the first
                ' load uses no description filter.
                If CboCatCertif.SelectedIndex > 0 Then
                    descrCat = CboCatCertif.SelectedItem?.ToString
                End If
            Else
                cat = String.Format("{0}A", Strings.Left(cat, Len(cat) - 1))
                btnDettagli.Visible = False
                PnlFiltro.BringToFront()
                descrCat = txtFiltro.Text
            End If
            lblCat.Text = CatMapDescr(cat)

            InitPnlDettElem()
            If cboAziende.SelectedIndex >= 0 AndAlso cboTipoFonte.SelectedIndex >= 0 Then
                CaricaElementi(GrdElem, cat, descrCat, azienda, tipoFonte)
            End If

            btnElim.Enabled = False
            btnApriMany.Enabled = False
            btnApri1.Enabled = False
            btnRep.Enabled = False

        End If
    End Sub


    ''' <summary>
    ''' Index 0 ("Tutte le categorie") or no selection sends an empty description filter.
    ''' </summary>
    Private Sub CboCatCertif_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboCatCertif.SelectedIndexChanged
        Dim descrCat As String = ""
        Dim tipoFonte As String = cboTipoFonte.SelectedItem?.ToString
        If CboCatCertif.SelectedIndex > 0 Then
            descrCat = CboCatCertif.SelectedItem?.ToString
        End If

        lblCat.Text = CatMapDescr(cat)

        InitPnlDettElem()

        CaricaElementi(GrdElem, cat, descrCat, azienda, tipoFonte)
    End Sub

    ''' <summary>
    ''' Stores the supplier, then reloads with the filters of the current source: the source type
    ''' and certified category for an index above 0, otherwise the free-text filter.
    ''' </summary>
    Private Sub CboAziende_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboAziende.SelectedIndexChanged
        azienda = cboAziende.SelectedItem?.ToString
        Dim descrCat As String = ""
        Dim tipoFonte As String = ""
        If cboTipoFonte.SelectedIndex > 0 Then
            tipoFonte = cboTipoFonte.SelectedItem?.ToString
            If CboCatCertif.SelectedIndex > 0 Then
                descrCat = CboCatCertif.SelectedItem?.ToString
            End If
        Else
            descrCat = txtFiltro.Text
        End If
        lblCat.Text = CatMapDescr(cat)

        InitPnlDettElem()
        If cboAziende.SelectedIndex >= 0 AndAlso cboTipoFonte.SelectedIndex >= 0 Then
            CaricaElementi(GrdElem, cat, descrCat, azienda, tipoFonte)
        End If
        btnElim.Enabled = False
        btnApriMany.Enabled = False
        btnApri1.Enabled = False
        btnRep.Enabled = False

    End Sub

    ''' <summary>
    ''' Same mass alignment as BtnRw_Click; Math.Round without digits gives the same whole-number
    ''' rounding. On OK, mass and L_n,w are shown again.
    ''' </summary>
    Private Sub BtnLnw_Click(sender As System.Object, e As System.EventArgs) Handles btnLnw.Click
        With FrmLnwMassa
            If Math.Round(elem.Acu.MassaSup, 0) <> Math.Round(elem.MassaSup) Then elem.Acu.MassaSup = elem.MassaSup
            .acu = elem.Acu.Clone
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                elem.Acu = .acu
                txtMassaSup.Text = elem.Acu.MassaSup.ToString("0.0")
                txtLnw.Text = elem.Acu.Lnw.ToString("0.0")
            End If
        End With


    End Sub

    ''' <summary>
    ''' Same mass alignment, but the dialog receives a clone of the whole element, which replaces
    ''' elem on OK; mass and ΔL_w are then shown again.
    ''' </summary>
    Private Sub BtnDeltaLw_Click(sender As System.Object, e As System.EventArgs) Handles btnDeltaLw.Click
        With FrmDeltaLw
            If Math.Round(elem.Acu.MassaSup, 0) <> Math.Round(elem.MassaSup, 0) Then elem.Acu.MassaSup = elem.MassaSup
            .strAdd = elem.Clone
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                elem = .strAdd
                txtMassaSup.Text = elem.MassaSup.ToString("0.0")
                txtDeltaLw.Text = elem.Acu.DeltaLw.ToString("0.0")
            End If
        End With

    End Sub

    ''' <summary>
    ''' Each radio button is unchecked and then checked so its CheckedChanged runs even if it was
    ''' already checked. AC categories start on the Est option and all others on Int.
    ''' </summary>
    Private Sub BtnDeltaRw_Click(sender As System.Object, e As System.EventArgs) Handles btnDeltaRw.Click

        With FrmDeltaRw
            .btnArch.Visible = True
            .btnAbaco.Visible = False
            If Math.Round(elem.Acu.MassaSup, 0) <> Math.Round(elem.MassaSup, 0) Then elem.Acu.MassaSup = elem.MassaSup
            .strAdd = elem.Clone
            If cat.StartsWith("AC") Then
                .RbtTipoDeltaRwEst.Checked = False
                .RbtTipoDeltaRwEst.Checked = True
            Else
                .RbtTipoDeltaRwInt.Checked = False
                .RbtTipoDeltaRwInt.Checked = True
            End If
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                elem = .strAdd
                txtMassaSup.Text = elem.MassaSup.ToString("0.0")
                txtDeltaRw.Text = elem.Acu.DeltaRw.ToString("0.0")
            End If
        End With

    End Sub

    ''' <summary>
    ''' Requires a non-zero area. D_new = -10·log10(A/10): A = 0.1 m² gives -10·log10(0.01) = 20 dB,
    ''' and A = 1 m² gives 10 dB. The result is stored in Acu.Lnw, which Carica reads back as D_new.
    ''' </summary>
    Private Sub BtnDnew_Click(sender As System.Object, e As System.EventArgs) Handles btnDnew.Click
        If elem.Area = 0 Then
            MessageBox.Show("Inserisci l'area del piccolo elemento", "!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtArea.Focus()
            Exit Sub
        End If
        With elem
            .Acu.Lnw = -10 * Math.Log(.Area / 10) / Math.Log(10)
            txtDnew.Text = .Acu.Lnw.ToString("0.0")
        End With

    End Sub

    ''' <summary>
    ''' Warns only for P categories above 1 m². e.Cancel is not set, so the value is still accepted
    ''' and TxtArea_Validated stores it.
    ''' </summary>
    Private Sub TxtArea_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) _
        Handles txtArea.Validating
        If elem.cat.StartsWith("P") AndAlso Val(txtArea.Text.Replace(",", ".")) > 1 Then
            MessageBox.Show("Superficie del piccolo elemento superiore a 1 m².", "!", MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
        End If

    End Sub

    Private Sub TxtDescr_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles txtDescr.Validated
        elem.Descr = txtDescr.Text
        If cat = "SCU" Then
            elem.Descr = txtDescr.Text
        End If
    End Sub

    ''' <summary>
    ''' A typed ΔL_w sets TipoDeltaL to 0 before the value is stored.
    ''' </summary>
    Private Sub TxtDeltaLw_Validated(sender As Object, e As EventArgs) Handles txtDeltaLw.Validated
        elem.Acu.TipoDeltaL = 0
        elem.Acu.DeltaLw = Val(txtDeltaLw.Text)
    End Sub

    ''' <summary>
    ''' Every change reloads the grid with the text as the description filter and no supplier or
    ''' source filter.
    ''' </summary>
    Private Sub TxtFiltro_TextChanged(sender As Object, e As EventArgs) Handles txtFiltro.TextChanged
        CaricaElementi(GrdElem, cat, txtFiltro.Text, "", "")
    End Sub

    ''' <summary>
    ''' Does nothing unless at least one row is checked. Each checked element is opened as in
    ''' btnApriMany and writes its details into the same single section, so all elements follow one
    ''' another in one document, which FrmRtfRep shows. Using disposes the report form when it
    ''' closes.
    ''' </summary>
    Private Sub BtnRep_Click(sender As Object, e As EventArgs) Handles btnRep.Click


        If GrdElem.Rows.OfType(Of DataGridViewRow).Any( _
                Function(x) Convert.ToBoolean(x.Cells("colChk").Value)) Then
            Dim Doc = New Document() With {.UseCmykColor = True}
            Dim tab As Section = Doc.AddSection()

            For Each r As DataGridViewRow In GrdElem.Rows.OfType(Of DataGridViewRow).Where( _
                    Function(x) CBool(x.Cells("colChk").Value))

                Dim idPar As Integer = CType(r.DataBoundItem, DataRowView).Row("colIDpar")
                Dim cur As ClsPareteAcu = CreaParete(cat, "")
                cur.cat = cat
                cur.azienda = azienda
                If cat.EndsWith("U") OrElse cat.EndsWith("A") OrElse cat.EndsWith("Z") Then
                    cur.Apri(connUte, "pareti", "paretiMat", 0, idPar, cat)
                Else
                    cur.Apri(connAcu, "pareti", "", 0, idPar, cat)
                End If
                cur.ScriviDettaglio(tab)
            Next

            Using Rif = New FrmRtfRep(ZenvozoGraf.colEcho) With {.doc = Doc}
                Rif.ShowDialog()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' ResetControls must run first so elem exists before any handler touches it. Selecting the
    ''' first tree node raises AfterSelect, which builds the layout and loads that node's elements
    ''' unless the node is named root.
    ''' </summary>
    Private Sub FrmArchElem_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ResetControls()

        PnlFiltro.BringToFront()
        txtFiltro.Text = ""

        pnlAziende.Visible = False

        PnlDettElem.Visible = True
        btnDettagli.Visible = False

        trvElem.ExpandAll()

        trvElem.SelectedNode = trvElem.Nodes(0)
        trvElem.SelectedNode.EnsureVisible()

        chkSel.Visible = False
        ZenvozoForm.EnableDoubleBuffered(GrdElem)

    End Sub


    ''' <summary>
    ''' Passes a clone cast to ClsParComp, so elem must be a composite here; BtnRwM is made visible
    ''' only for SC categories.
    ''' </summary>
    Private Sub BtnRwM_Click(sender As Object, e As EventArgs) Handles BtnRwM.Click

        With FrmParComp
            .pc = DirectCast(elem.Clone, ClsParComp)
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                elem = .pc
                Carica()
            End If
        End With
    End Sub

    ''' <summary>
    ''' The cast expects the loaded element to be a ClsPareteAcuFreq. The button becomes visible
    ''' only after a source type above index 0 switches cat to its Z form.
    ''' </summary>
    Private Sub BtnDettagli_Click(sender As Object, e As EventArgs) Handles BtnDettagli.Click
        If GrdElem.SelectedRows.Count = 1 Then
            FrmArchElemFreq.parete = DirectCast(elem, ClsPareteAcuFreq)
            FrmArchElemFreq.ShowDialog()
        End If
    End Sub


    ''' <summary>
    ''' Checks or unchecks every row; clearing CurrentCell ends the edit of the current cell. These
    ''' rules count all rows: delete only for A and U categories, open-one only when the grid holds
    ''' exactly one row.
    ''' </summary>
    Private Sub ChkSel_CheckedChanged(sender As Object, e As EventArgs) Handles chkSel.CheckedChanged

        For Each Rg As DataGridViewRow In GrdElem.Rows
            Rg.Cells("colChk").Value = chkSel.Checked
        Next
        GrdElem.CurrentCell = Nothing

        Dim numRig As Integer = GrdElem.Rows.OfType(Of DataGridViewRow)().Count()
        btnElim.Enabled = (cat.EndsWith("A") OrElse cat.EndsWith("U")) AndAlso chkSel.Checked AndAlso numRig > 0
        btnApriMany.Enabled = chkSel.Checked AndAlso numRig > 0
        btnApri1.Enabled = chkSel.Checked AndAlso numRig = 1
        btnRep.Enabled = chkSel.Checked AndAlso numRig > 0

    End Sub

    ''' <summary>
    ''' Repeated on each width change so chkSel is placed against the current column layout; it also
    ''' runs once in Shown.
    ''' </summary>
    Private Sub GrdElem_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) _
        Handles GrdElem.ColumnWidthChanged
        ZenvozoForm.DisegnaChkSelInGrd(chkSel, GrdElem, 0)
    End Sub

    Private Sub FrmArchElem_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ZenvozoForm.DisegnaChkSelInGrd(chkSel, GrdElem, 0)
    End Sub

    Private Sub GrdElem_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles GrdElem.CellFormatting
        If e.RowIndex >= 0 Then
            Dim row As DataGridViewRow = GrdElem.Rows(e.RowIndex)
            Dim drv As DataRowView = TryCast(row.DataBoundItem, DataRowView)
            If drv IsNot Nothing Then
                ' The element id is shown in the row header cell, which the selection and Apri1
                ' handlers read back through HeaderCell.Value.
                Dim valoreDaVisualizzare As String = drv.Row("colIDpar").ToString()
                ' Written only when the value differs, so repeated formatting passes do not keep
                ' reassigning it.
                If row.HeaderCell.Value Is Nothing OrElse row.HeaderCell.Value.ToString() <> valoreDaVisualizzare Then
                    row.HeaderCell.Value = valoreDaVisualizzare
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Column index 8 is read as the check column. Committing at once makes the new check state
    ''' readable in this event, so the counts below include it; otherwise it stays pending until the
    ''' cell loses focus. Unlike ChkSel_CheckedChanged, these rules count checked rows.
    ''' </summary>
    Private Sub GrdElem_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles GrdElem.CurrentCellDirtyStateChanged
        If GrdElem.CurrentCell.RowIndex >= 0 AndAlso GrdElem.CurrentCell.ColumnIndex >= 8 AndAlso GrdElem.IsCurrentCellDirty Then
            Dim colIdx As Integer = GrdElem.CurrentCell.ColumnIndex
            If colIdx = 8 Then
                GrdElem.CommitEdit(DataGridViewDataErrorContexts.Commit)

                Dim numRig As Integer = (From r As DataGridViewRow In GrdElem.Rows Where Convert.ToBoolean(r.Cells(8).Value)).Count()
                btnElim.Enabled = (cat.EndsWith("A") OrElse cat.EndsWith("U")) AndAlso numRig > 0
                btnApriMany.Enabled = numRig > 0
                btnApri1.Enabled = numRig = 1
                btnRep.Enabled = numRig > 0
            End If

        End If
    End Sub


    ''' <summary>
    ''' Opens FrmArchElemFreq only for Z categories with one selected row, using elem as loaded by
    ''' the selection handler.
    ''' </summary>
    Private Sub GrdElem_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles GrdElem.CellDoubleClick
        If cat.EndsWith("Z") AndAlso GrdElem.SelectedRows.Count = 1 Then
            FrmArchElemFreq.parete = DirectCast(elem, ClsPareteAcuFreq)
            FrmArchElemFreq.ShowDialog()
        End If
    End Sub
End Class
