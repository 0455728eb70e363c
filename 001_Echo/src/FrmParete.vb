' Edits the layer stack of an acoustic wall or floor held in the parete field and shows its
' surface mass, Rw and Lnw. Materials are browsed in GrdMat, filtered by category, data source and
' company and paged through CaricaMat, and come either from the standards library on conn or from
' the user database on connUte. GetMateriali turns the current pick into ClsMateriale objects,
' which the insert, replace, duplicate, delete and move handlers apply to parete.materiali. Every
' change ends in AggiornaDati, which recomputes the mass and rebuilds GrdStrati so that row i
' always shows list entry i.
Imports OleDb
Imports System.Data.SQLite
Imports it.zenvozo.base

Public Class FrmParete

    ''' <summary>
    ''' Set by the caller before the form loads; Load swaps it for its Clone, so edits go to that
    ''' result rather than to the instance assigned.
    ''' </summary>
    Public parete As ClsPareteAcu           'Parete

    ''' <summary>
    ''' Three-character category code, cut from the start of the cboCat item.
    ''' </summary>
    Private cat As String
    ''' <summary>
    ''' Tag of the checked source radio button: "ute", "azienda" or a standard code that is also
    ''' used as the norma filter in the library queries.
    ''' </summary>
    Private provDato As String
    ''' <summary>
    ''' Company filter passed to CaricaMat; reset to "" whenever a source radio button is checked.
    ''' </summary>
    Private azienda As String = ""
    ''' <summary>
    ''' ID of the material last clicked in GrdMat; 0 means none, and GetMateriali refuses to build
    ''' layers.
    ''' </summary>
    Private IDmat As Integer
    ''' <summary>
    ''' Paging offset for CaricaMat; it moves in steps of nRec and is reset to 0 whenever the filter
    ''' changes.
    ''' </summary>
    Private iIni As Integer
    Private iFin As Integer
    Private nRec As Integer = 50

    Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        ColForm(Me, My.Resources.echo, ApplCol)

        'carica le categorie dei materiali
        With Me.cboCat
            ' Each item is written as "code - description", and CboCat_SelectedIndexChanged reads
            ' the code back as its first three characters.
            .Items.Clear()

            Dim cDR As OleDbDataReader
            Dim cC As New OleDbCommand("SELECT * FROM catMat ORDER BY cat", conn)
            cDR = cC.ExecuteReader

            While cDR.Read
                .Items.Add(cDR("cat").ToString & " - " & cDR("descr").ToString)
            End While
            cDR.Close()
        End With

        ' Column 2 (thickness) is tinted because it is the only column GrdStrati_CellEndEdit
        ' accepts edits for.
        GrdStrati.DefaultCellStyle.BackColor = Color.White
        GrdStrati.Columns(2).DefaultCellStyle.BackColor = Color.LightYellow

    End Sub

    Private Sub FrmParete_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Me.parete Is Nothing Then
            Me.parete = New ClsPareteAcu
        Else
            ' With no parete given, a new empty element is edited.
            Me.parete = CType(Me.parete.Clone, ClsPareteAcu)
        End If
        ' Carica sets cboTipo, which also runs CboTipo_SelectedIndexChanged and so another
        ' AggiornaDati.
        Carica()
    End Sub

    Private Sub CboCat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCat.SelectedIndexChanged
        If Me.cboCat.SelectedIndex >= 0 Then
            ' A new category invalidates the previous material pick, so inserting stays blocked
            ' until a grid row is clicked again.
            IDmat = 0
            ' Every source control starts disabled; only those whose Tag matches a norma present
            ' for this category in the library are re-enabled below.
            For Each ctrl As Control In grpDati.Controls
                ctrl.Enabled = False
            Next
            cboAziende.Enabled = True
            Dim rDR As OleDbDataReader
            cat = Me.cboCat.SelectedItem.ToString.Substring(0, 3)
            Dim c As New OleDbCommand("SELECT DISTINCT norma FROM materiali WHERE cat=?", conn)
            c.Parameters.AddWithValue("@cat", If(cat, ""))
            rDR = c.ExecuteReader
            While rDR.Read
                For Each ctrl As Control In grpDati.Controls
                    If ctrl.Tag.ToString = rDR("norma").ToString Then
                        ctrl.Enabled = True
                        Exit For
                    End If
                Next
            End While
            rDR.Close()

            cboAziende.Visible = False
            cboAziende.Items.Clear()
            Dim cu As New Data.SQLite.SQLiteCommand(connUte)
            Try
                ' Company entries count only on rows with nr<=0. A blank or "UTE" company enables
                ' the user-data button instead of adding a company.
                cu.CommandText = "SELECT DISTINCT azienda FROM materiali WHERE cat=@cat AND nr<=0 ORDER BY azienda"
                cu.Parameters.AddWithValue("@cat", If(cat, ""))
                Dim ru As SQLiteDataReader
                ru = cu.ExecuteReader
                While ru.Read
                    Dim stmp = ru("azienda").ToString
                    If ru("azienda").ToString = "" Or ru("azienda").ToString = "UTE" Then
                        rbtDatoUte.Enabled = True
                    Else
                        rbtDatoAz.Enabled = True
                        cboAziende.Items.Add(ru("azienda"))
                    End If
                End While
                ru.Close()
            Catch
                Me.rbtDatoUte.Enabled = True
            End Try

            ' For air gaps ("INA") the 6946 source is checked, which through
            ' RbtDato_CheckedChanged sets provDato and loads the grid.
            If cat = "INA" Then Me.rbtDato6946.Checked = True

            ' A source left checked but now disabled is unchecked and provDato cleared, so no
            ' query runs against a source the category lacks.
            For Each rb As RadioButton In Me.grpDati.Controls.OfType(Of RadioButton).Where(Function(x) Not x.Enabled And x.Checked)
                rb.Checked = False
                provDato = ""
            Next

            ' For company data the grid is filled by CboAziende_SelectedIndexChanged once a
            ' company is chosen; a single company is picked automatically.
            If provDato = "azienda" Then
                cboAziende.Visible = True
                If cboAziende.Items.Count = 1 Then
                    cboAziende.SelectedIndex = 0
                End If
                Exit Sub
            End If

            iIni = 0
            CaricaMat(GrdMat, LblNrElem, BtnSucc, cat, azienda, provDato, iIni, nRec, 0)

        End If
    End Sub

    Private Sub TxtSpess_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSpess.KeyPress
        e.KeyChar = Reali(e.KeyChar)
    End Sub

    Private Sub GrdMat_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles GrdMat.CellClick
        If e.RowIndex < 0 Then Exit Sub
        ' The row header cell holds the material ID, not the row position.
        Me.IDmat = GrdMat.Rows(e.RowIndex).HeaderCell.Value

        Dim myDR As IDataReader

        ' User and company materials live in the SQLite database; the nr<1 filter reads only the
        ' material's main row.
        If provDato = "ute" Or provDato = "azienda" Then ' matUte
            Dim myCU As New SQLiteCommand
            With myCU
                .CommandText = "SELECT * FROM materiali WHERE cat=@cat AND ID=@ID AND nr<1"
                .Connection = connUte
                .Parameters.AddWithValue("@cat", If(cat, ""))
                .Parameters.AddWithValue("@ID", IDmat)
            End With
            Try
                myDR = myCU.ExecuteReader
            Catch
                ' If the filtered query fails, the read is retried without the nr condition.
                myCU.CommandText = "SELECT * FROM materiali WHERE cat=@cat AND ID=@ID"
                myDR = myCU.ExecuteReader
            End Try
            ' Only the thickness is copied to txtSpess as a default; the full material is read
            ' later by GetMateriali.
            myDR.Read()
            Me.txtSpess.Text = myDR("spess").ToString
            myDR.Close()
            Exit Sub
        Else  ' mat UNI TR 11552
            Dim myOC As New OleDbCommand With {
                .CommandText = "SELECT * FROM materiali WHERE cat=? AND norma=? AND ID=?",
                .Connection = conn
                }
            myOC.Parameters.AddWithValue("@cat", If(cat, ""))
            myOC.Parameters.AddWithValue("@norma", If(provDato, ""))
            myOC.Parameters.AddWithValue("@ID", IDmat)
            myDR = myOC.ExecuteReader
            myDR.Read()
            Me.txtSpess.Text = myDR("spess").ToString
            myDR.Close()
            Exit Sub

        End If

    End Sub

    ''' <summary>
    ''' Returns Nothing after showing a message when no material, thickness or position is given;
    ''' callers stop on Nothing. User materials give every row sharing the ID ordered by nr, library
    ''' materials exactly one row.
    ''' </summary>
    Private Function GetMateriali() As List(Of ClsMateriale)
        Dim materiali As New List(Of ClsMateriale)

        If IDmat = 0 Then
            MsgBox("Selezionare il materiale")
            Return Nothing
        End If
        ' Val returns 0 for empty or non-numeric text, so both are rejected as a missing
        ' thickness.
        If Val(VirgPunto(Me.txtSpess.Text)) = 0 Then
            MsgBox("Inserire spessore")
            Me.txtSpess.Focus()
            Return Nothing
        End If
        If CInt(Me.updNr.Value) < 1 Then
            MsgBox("Inserire posizione")
            Me.updNr.Focus()
            Return Nothing
        End If

        If Me.provDato = "ute" Or Me.provDato = "azienda" Then ' matUte

            Dim myCU As New SQLiteCommand("SELECT * FROM materiali WHERE ID=@ID ORDER BY nr", connUte)
            myCU.Parameters.AddWithValue("@ID", IDmat)
            Dim myDR As SQLiteDataReader = myCU.ExecuteReader
            While myDR.Read
                Dim MAT As New ClsMateriale
                MAT.Apri(myDR)
                MAT.bUte = 1
                ' Rows saved with zero thickness take the thickness typed in txtSpess.
                If MAT.Spess = 0 Then MAT.Spess = Val(VirgPunto(Me.txtSpess.Text))
                materiali.Add(MAT)
            End While

            myDR.Close()

        Else  ' mat UNI TR 11552

            Dim myDC As New OleDbCommand("SELECT * FROM materiali WHERE cat=? AND norma=? AND ID=?", conn)
            myDC.Parameters.AddWithValue("@cat", If(cat, ""))
            myDC.Parameters.AddWithValue("@norma", If(provDato, ""))
            myDC.Parameters.AddWithValue("@ID", IDmat)
            Dim myDR As OleDbDataReader = myDC.ExecuteReader
            ' One matching row is expected; the result list then holds a single layer.
            myDR.Read()
            Dim MAT As New ClsMateriale
            MAT.Apri(myDR)
            MAT.bUte = 0
            materiali.Add(MAT)
            myDR.Close()

        End If

        Return materiali

    End Function

    Private Sub InserisciMateriali(sender As Object, e As EventArgs) Handles btnInserisci.Click
        Dim materiali = GetMateriali()
        If materiali Is Nothing Then Exit Sub

        'Inserisce gli strati alla posizione indicata sostituendo tutti quelli selezionati
        Dim nr As Integer = CInt(Me.updNr.Value)
        ' updNr is 1-based: position 1 is the first layer, and Count+1 appends.
        AggiungiMateriali(nr, materiali)
        AggiornaDati()
    End Sub

    Private Sub SostituisciMateriali(sender As Object, e As EventArgs) Handles btnSostituisci.Click
        Dim materiali = GetMateriali()
        If materiali Is Nothing Then Exit Sub

        'Sostituisce tutti gli strati selezionati con i nuovi strati selezionati, facendoli partire dalla posizione del primo degli strati selezionati eliminati
        Dim selRows = Me.GrdStrati.SelectedRows.OfType(Of DataGridViewRow).ToList
        ' The sort is by descending position so that RemoveAt on higher indices does not shift the
        ' rows still waiting to be removed.
        selRows.Sort(Function(r1, r2) CInt(r2.HeaderCell.Value).CompareTo(CInt(r1.HeaderCell.Value)))
        If Not selRows.Any Then
            MsgBox("Selezionare almeno uno strato da sostituire")
            Exit Sub
        End If

        ' The density check uses the same elements AggiungiMateriali inserts (element 0 alone for
        ' one material, elements from index 1 otherwise) and runs before anything is deleted, so a
        ' rejected material leaves the stack untouched.
        If materiali.Skip(If(materiali.Count = 1, 0, 1)).Any(Function(m) m.Rho = 0) Then
            MessageBox.Show("Selezionare un materiale con densità maggiore di zero")
            Exit Sub
        End If

        'Elimina gli strati
        ' After the descending sort, the last row holds the lowest position among the deleted ones.
        Dim nr As Integer = CInt(selRows.Last.HeaderCell.Value)
        ' Rows match list entries one to one, so row.Index is also the layer's list index.
        For Each row In selRows
            parete.materiali.RemoveAt(row.Index)
        Next

        'Inserisce gli strati
        AggiungiMateriali(nr, materiali)
        AggiornaDati()
    End Sub

    ''' <summary>
    ''' nr is the 1-based target position. A single material takes the typed thickness and goes at
    ''' index nr-1; from a multi-row list, elements from index 1 go to consecutive positions.
    ''' Example: nr=3 with three elements puts element 1 at index 2 and element 2 at index 3, while
    ''' element 0 is not inserted.
    ''' </summary>
    Private Sub AggiungiMateriali(nr As Integer, mtrl As List(Of ClsMateriale))
        'inserisce nuovi materiali nella stratigrafia

        If mtrl.Count = 1 Then
            'aggiunge singolo materiale
            mtrl(0).Spess = Val(VirgPunto(Me.txtSpess.Text))
            ' Air-gap layers take the element's orientation.
            If mtrl(0).cat = "INA" Then
                mtrl(0).Orient = parete.Orient 'orientamento intercapedine
            End If
            ' A zero-density layer is refused before insertion.
            If mtrl(0).Rho = 0 Then
                MessageBox.Show("Selezionare un materiale con densità maggiore di zero")
                Exit Sub
            End If

            ' A position past the end, such as the default Count+1, appends.
            If nr > parete.materiali.Count Then 'aggiunge strato in coda
                parete.materiali.Add(mtrl(0))
            Else
                parete.materiali.Insert(nr - 1, mtrl(0)) 'inserisce strato scalando quelli successivi
            End If
        Else
            'aggiunge più materiale
            For ii = 1 To mtrl.Count - 1
                ' The same orientation and density rules as the single case are applied per
                ' element, inside the loop.
                If mtrl(ii).cat = "INA" Then
                    mtrl(ii).Orient = parete.Orient 'orientamento intercapedine
                End If
                If mtrl(ii).Rho = 0 Then
                    MessageBox.Show("Selezionare un materiale con densità maggiore di zero")
                    Exit Sub
                End If

                If nr + ii - 1 > parete.materiali.Count Then 'aggiunge strato in coda
                    parete.materiali.Add(mtrl(ii))
                Else
                    ' nr-2+ii gives nr-1 for the first inserted element, and the index grows by
                    ' one for each next one, keeping them contiguous.
                    parete.materiali.Insert(nr - 2 + ii, mtrl(ii)) 'inserisce strato scalando quelli successivi
                End If
            Next
        End If
    End Sub

    Private Sub DuplicaStrato(sender As Object, e As EventArgs) Handles btnDuplica.Click
        Dim selRows = Me.GrdStrati.SelectedRows.OfType(Of DataGridViewRow).ToList
        ' Ascending sort, so the copies are appended in the order the layers already have.
        selRows.Sort(Function(r1, r2) CInt(r1.HeaderCell.Value).CompareTo(CInt(r2.HeaderCell.Value)))

        If Not selRows.Any Then
            MsgBox("Selezionare almeno uno strato da duplicare")
            Exit Sub
        End If

        'Duplica gli strati alla fine
        For Each row In selRows
            ' Clone gives each appended layer its own object instead of a second reference to the
            ' same one.
            parete.materiali.Add(parete.materiali(row.Index).Clone)
        Next

        AggiornaDati()

        ' AggiornaDati points updNr past the end; it is moved back to the last layer, the newest
        ' copy.
        Me.updNr.Value = parete.materiali.Count
    End Sub

    ''' <summary>
    ''' Fills the controls from parete. Setting cboTipo.SelectedIndex fires
    ''' CboTipo_SelectedIndexChanged, which rewrites parete.cat and Orient from the chosen index.
    ''' </summary>
    Public Sub Carica()

        txtDescr.Text = CType(parete, ClsInvolucro).Descr
        txtDescrDett.Text = parete.descrDett

        ' Two-letter prefixes in the same order as the three-letter codes in
        ' CboTipo_SelectedIndexChanged, so an index maps both ways, e.g. "APU" gives "AP" and
        ' index 2.
        Dim codice = {"TP", "TS", "AP", "AC", "AM", "AS"}.ToList
        Try
            ' With no category, orientation alone decides: positive selects the wall type (0),
            ' otherwise the floor type (1).
            If parete.cat.Equals("") Then
                cboTipo.SelectedIndex = If(parete.Orient > 0, 0, 1) ' parete o solaio
            Else
                ' An unknown prefix gives IndexOf = -1, which leaves no type selected.
                cboTipo.SelectedIndex = codice.IndexOf(parete.cat.Substring(0, 2))
            End If
        Catch
            ' A category too short for Substring, or Nothing, ends up here with no type selected.
            cboTipo.SelectedIndex = -1
        End Try

        AggiornaDati()

        txtRw.Text = parete.Acu.Rw.ToString("0.0")
        txtLnw.Text = parete.Acu.Lnw.ToString("0.0")

        ' Lnw is shown only for elements with Orient <= 0.
        pnlLnw.Visible = (parete.Orient <= 0)

    End Sub

    ''' <summary>
    ''' Writes layer index of parete.materiali into grid row index; the header shows the 1-based
    ''' position that the sort and delete handlers read back.
    ''' </summary>
    Private Sub ScriviRiga(index As Integer)
        Dim mtr = parete.materiali(index)
        With GrdStrati
            .Rows(index).HeaderCell.Value = (index + 1).ToString
            .Rows(index).Cells(0).Style.BackColor = Colore(mtr.cat)
            .Rows(index).Cells(0).Value = mtr.cat
            ' User materials (bUte = 1) are shown in blue to set them apart from library ones.
            If mtr.bUte = 1 Then .Rows(index).Cells(1).Style.ForeColor = Color.Blue Else .Rows(index).Cells(1).Style.ForeColor = ApplCol.ColTesti
            .Rows(index).Cells(1).Value = mtr.Descr
            .Rows(index).Cells(2).Value = mtr.Spess.ToString("0.000")
            .Rows(index).Cells(3).Value = mtr.Rho.ToString("0")
            .Rows(index).Cells(4).Value = mtr.Lambda.ToString("0.000")
            .Rows(index).Cells(5).Value = mtr.C.ToString("0")
            .Rows(index).Cells(6).Value = mtr.Mu.ToString("0")
            .Rows(index).Cells(7).Value = mtr.MassaSup.ToString("0.0")
            ' For a ventilated air gap the resistance column shows resDebVent instead of Res.
            If mtr.cat = "INA" And mtr.Vent = 1 Then
                .Rows(index).Cells(8).Value = mtr.resDebVent.ToString("0.000")
            Else
                .Rows(index).Cells(8).Value = mtr.Res.ToString("0.000")
            End If
            .Rows(index).Cells(9).Value = mtr.SpEq.ToString("0.000")
            ' Diff is multiplied by 1,000,000 before formatting, so a value of 0.0000005 shows as
            ' 0.500.
            .Rows(index).Cells(10).Value = (1000000.0 * mtr.Diff).ToString("0.000")
        End With
    End Sub

    ''' <summary>
    ''' Recomputes the surface mass first so the totals and chart below use the current layers, then
    ''' rebuilds the grid from scratch.
    ''' </summary>
    Private Sub AggiornaDati()
        parete.CalcMassaSup()

        Try
            With GrdStrati
                ' Adding Count empty rows first lets ScriviRiga address each row by its list
                ' index.
                .Rows.Clear()
                .Rows.Add(parete.materiali.Count)
                For Each mtr In parete.materiali
                    ' IndexOf returns the first equal entry, which matches this layer's own
                    ' position as long as each entry is a distinct object.
                    ScriviRiga(parete.materiali.IndexOf(mtr))
                Next

                Try
                    ' Clearing the current cell keeps an edit cursor from landing on the first row
                    ' after the rebuild.
                    .CurrentCell = Nothing
                Catch
                End Try
            End With
        Catch
        End Try

        'risultati
        Me.lblSpess.Text = parete.Spess.ToString("0.000")
        Me.lblMassaSup.Text = parete.MassaSup.ToString("0.00")

        'grafico
        parete.Grafico(picGraf, 10, 20, 10, 20, 1, "", 0, 0, 100)
        ' Count+1 makes the next insert default to appending at the end.
        Me.updNr.Value = parete.materiali.Count + 1
    End Sub

    Private Sub BtnElim_Click(sender As Object, e As EventArgs) Handles btnElimina.Click

        Dim selRows = Me.GrdStrati.SelectedRows.OfType(Of DataGridViewRow).ToList
        ' Descending by position so each RemoveAt leaves the indices of the rows still to be
        ' removed unchanged.
        selRows.Sort(Function(r1, r2) CInt(r2.HeaderCell.Value).CompareTo(CInt(r1.HeaderCell.Value)))

        If Not selRows.Any Then
            MsgBox("Selezionare almeno uno strato da eliminare")
            Exit Sub
        End If

        ' A single layer is confirmed by its description, several with a generic question.
        Dim res As MsgBoxResult = If(selRows.Count = 1,
            MsgBox(String.Format("Eliminare '{0}'?", parete.materiali(selRows.First.Index).Descr), MsgBoxStyle.YesNo),
            MsgBox("Eliminare gli strati selezionati?", MsgBoxStyle.YesNo))
        If res = MsgBoxResult.No Then
            Exit Sub
        End If

        'Elimina gli strati
        For Each row In selRows
            ' Row index and list index coincide because AggiornaDati writes row i from entry i.
            parete.materiali.RemoveAt(row.Index)
        Next

        AggiornaDati()

    End Sub

    Private Sub GrdStrati_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles GrdStrati.CellEndEdit
        ' Only the thickness column is editable; the header row (index -1) is ignored.
        If e.ColumnIndex <> 2 OrElse e.RowIndex < 0 Then Exit Sub
        With Me.GrdStrati.Rows(e.RowIndex).Cells(e.ColumnIndex)
            Dim valore = .Value
            ' ValCella receives the value with the bounds 0 and 1000 before it is written back and
            ' parsed as the layer's thickness.
            ValCella(valore, 0, 1000, 0)
            .Value = valore
            parete.materiali(e.RowIndex).Spess = Val(VirgPunto(Me.GrdStrati.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString))
            AggiornaDati()
            ' AggiornaDati rebuilt every row, so the edited cell is made current again.
            Me.GrdStrati.CurrentCell = Me.GrdStrati.Rows(e.RowIndex).Cells(e.ColumnIndex)
        End With
    End Sub

    ''' <summary>
    ''' Clicking a layer makes its position the target for insert and move.
    ''' </summary>
    Private Sub GrdStrati_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles GrdStrati.CellClick
        If e.RowIndex >= 0 Then
            Me.updNr.Value = e.RowIndex + 1
        End If
    End Sub

    ''' <summary>
    ''' Swaps the layer at 1-based position NR with the one above it. Example: NR=3 swaps indices 1
    ''' and 2, and the position becomes 2.
    ''' </summary>
    Private Sub BtnSu_Click(sender As Object, e As EventArgs) Handles btnSu.Click
        Dim NR As Integer
        NR = CInt(Me.updNr.Value)
        ' The first layer cannot move up, and positions past the end (such as the default Count+1)
        ' do nothing.
        If NR <= 1 Or NR > parete.materiali.Count Then Exit Sub
        Dim tmp = parete.materiali(NR - 2)
        parete.materiali(NR - 2) = parete.materiali(NR - 1)
        parete.materiali(NR - 1) = tmp
        NR = NR - 1
        AggiornaDati()
        ' Set after AggiornaDati, which would otherwise leave updNr at Count+1.
        Me.updNr.Value = NR
    End Sub

    ''' <summary>
    ''' Swaps the layer at position NR with the next one; NR=2 swaps indices 1 and 2 and follows the
    ''' layer to position 3.
    ''' </summary>
    Private Sub BtnGiu_Click(sender As Object, e As EventArgs) Handles btnGiu.Click
        Dim NR As Integer
        NR = CInt(Me.updNr.Value)
        ' The last layer and anything past it cannot move down.
        If NR = 0 Or NR >= parete.materiali.Count Then Exit Sub
        Dim tmp = parete.materiali(NR - 1)
        parete.materiali(NR - 1) = parete.materiali(NR)
        parete.materiali(NR) = tmp
        NR = NR + 1
        AggiornaDati()
        Me.updNr.Value = NR
    End Sub

    ''' <summary>
    ''' One handler for every source radio button; the button's Tag names the source.
    ''' </summary>
    Private Sub RbtDato_CheckedChanged(sender As Object, e As EventArgs) Handles rbtDatoBiblio.CheckedChanged, rbtDatoAz.CheckedChanged, rbtDatoUte.CheckedChanged, rbtDato6946.CheckedChanged, rbtDato11552.CheckedChanged, rbtDato10456.CheckedChanged, rbtDato10355.CheckedChanged, rbtDato10351n.CheckedChanged, rbtDato10351.CheckedChanged
        Dim rb As RadioButton
        rb = CType(sender, RadioButton)
        ' CheckedChanged fires for the button being unchecked as well; only the newly checked one
        ' acts.
        If rb.Checked Then
            provDato = rb.Tag.ToString
            azienda = ""
            ' For company data the grid is emptied until a company is chosen in cboAziende.
            If provDato = "azienda" Then
                cboAziende.Visible = True
                cboAziende.SelectedIndex = -1
                GrdMat.Rows.Clear()
                ' With only one company it is selected at once, which loads the grid through
                ' CboAziende_SelectedIndexChanged.
                If cboAziende.Items.Count = 1 Then
                    cboAziende.SelectedIndex = 0
                End If
            Else
                ' Other sources load the first page straight away with no company filter.
                cboAziende.Visible = False
                iIni = 0
                CaricaMat(GrdMat, LblNrElem, BtnSucc, cat, azienda, provDato, iIni, nRec, 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Offers to save a non-empty element, then starts a new ClsPareteAcu; Cancel keeps the current
    ''' one.
    ''' </summary>
    Private Sub BtnNuovo_Click(sender As Object, e As EventArgs) Handles btnNuovo.Click
        If parete.materiali.Any Then
            Select Case MessageBox.Show("Salvare l'elemento corrente?", "Salva", MessageBoxButtons.YesNoCancel)
                Case DialogResult.Cancel
                    Exit Sub
                Case DialogResult.Yes
                    Dim res As Salva
                    ' Salva returns its outcome in res; a positive value means it saved.
                    parete.Salva(connUte, res)
                    If res > 0 Then MessageBox.Show("Salvataggio effettuato")
            End Select
        End If

        parete = New ClsPareteAcu
        Carica()
    End Sub

    Private Sub BtnApri_Click(sender As Object, e As EventArgs) Handles btnApri.Click
        If parete.materiali.Any Then
            Select Case MessageBox.Show("Salvare l'elemento corrente?", "Salva", MessageBoxButtons.YesNoCancel)
                Case DialogResult.Cancel
                    Exit Sub
                Case DialogResult.Yes
                    Dim res As Salva
                    parete.Salva(connUte, res)
                    If res > 0 Then MessageBox.Show("Salvataggio effettuato")
            End Select
        End If

        ' Carica reloads the controls only when the open dialog returns OK.
        If FrmApriPar.ShowDialog = DialogResult.OK Then
            Carica()
        End If

    End Sub

    ''' <summary>
    ''' Both save buttons run the same save of the current element, which needs at least one layer.
    ''' </summary>
    Private Sub BtnSalva_Click(sender As Object, e As EventArgs) Handles btnSalva.Click, btnSalvaArch.Click
        If Not (parete.materiali.Any) Then
            MessageBox.Show("Inserire almeno uno strato", "Salva")
            Exit Sub
        End If

        ' res is set to 0 before the call, so no success message appears unless Salva sets a
        ' positive value.
        Dim res As Salva = 0
        parete.Salva(connUte, res)
        If res > 0 Then MessageBox.Show("Salvataggio effettuato")

    End Sub

    Private Sub BtnAnn_Click(sender As Object, e As EventArgs) Handles btnAnn.Click
        ' On cancel the surface mass of the edited element is set to 0 before closing.
        parete.MassaSup = 0
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes with the edited parete as it stands.
    ''' </summary>
    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The description is written through the ClsInvolucro view of parete, trimmed on every
    ''' keystroke.
    ''' </summary>
    Private Sub TxtDescr_TextChanged(sender As Object, e As EventArgs) Handles txtDescr.TextChanged
        CType(parete, ClsInvolucro).Descr = Trim(Me.txtDescr.Text)
    End Sub

    Private Sub TxtDescrDett_TextChanged(sender As Object, e As EventArgs) Handles txtDescrDett.TextChanged
        parete.descrDett = Trim(Me.txtDescrDett.Text)
    End Sub

    Private Sub CboTipo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTipo.SelectedIndexChanged
        If cboTipo.SelectedIndex >= 0 Then
            ' Maps the type index to the element's three-letter category, in the same order as the
            ' prefix list in Carica.
            parete.cat = {"TPU", "TSU", "APU", "ACU", "AMU", "ASU"}(cboTipo.SelectedIndex)
            ' Converting a Boolean to a byte gives 1 for TPU, APU and ACU and 0 for the other
            ' types.
            parete.Orient = Convert.ToByte(parete.cat Like "*PU" Or parete.cat = "ACU")
            AggiornaDati()
        End If
    End Sub

    ''' <summary>
    ''' Passes the current surface mass and Rw to the Rw dialog; a positive Rw from it replaces the
    ''' element's value.
    ''' </summary>
    Private Sub BtnRw_Click(sender As Object, e As EventArgs) Handles btnRw.Click
        If Not (parete.materiali.Any) Then
            MessageBox.Show("Inserire almeno uno strato")
            Exit Sub
        End If

        With FrmRwMassa
            .acu.MassaSup = Me.parete.MassaSup
            .acu.Rw = Me.parete.Acu.Rw
            .ShowDialog()
            ' A result of 0 or less is taken as no answer and keeps the old Rw.
            If .acu.Rw > 0 Then
                Me.parete.Acu.Rw = .acu.Rw
                Me.txtRw.Text = parete.Acu.Rw.ToString("0.0")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same exchange as BtnRw_Click, for Lnw.
    ''' </summary>
    Private Sub BtnLnw_Click(sender As Object, e As EventArgs) Handles btnLnw.Click
        If Not (parete.materiali.Any) Then
            MessageBox.Show("Inserire almeno uno strato")
            Exit Sub
        End If

        With FrmLnwMassa
            .acu.MassaSup = Me.parete.MassaSup
            .acu.Lnw = Me.parete.Acu.Lnw
            .ShowDialog()
            If .acu.Lnw > 0 Then
                Me.parete.Acu.Lnw = .acu.Lnw
                Me.txtLnw.Text = parete.Acu.Lnw.ToString("0.0")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Lnw follows the text on every key release; Val turns text it cannot parse into 0.
    ''' </summary>
    Private Sub TxtLnw_KeyUp(sender As Object, e As KeyEventArgs) Handles txtLnw.KeyUp
        parete.Acu.Lnw = Val(VirgPunto(Me.txtLnw.Text))
    End Sub

    ''' <summary>
    ''' A -1 index, as set by RbtDato_CheckedChanged when resetting, loads nothing.
    ''' </summary>
    Private Sub CboAziende_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboAziende.SelectedIndexChanged
        If cboAziende.SelectedIndex < 0 Then Exit Sub
        azienda = cboAziende.SelectedItem.ToString
        iIni = 0
        CaricaMat(GrdMat, LblNrElem, BtnSucc, cat, azienda, provDato, iIni, nRec, 0)
    End Sub

    ''' <summary>
    ''' Moves back one page of nRec rows; reaching offset 0 disables the Previous button.
    ''' </summary>
    Private Sub BtnPrec_Click(sender As Object, e As EventArgs) Handles BtnPrec.Click
        iIni -= nRec
        ' Clamping stops the offset from going negative, e.g. 30-50 becomes 0.
        If iIni <= 0 Then
            iIni = 0
            Me.BtnPrec.Enabled = False
        End If
        CaricaMat(GrdMat, LblNrElem, BtnSucc, cat, azienda, provDato, iIni, nRec, 0)
    End Sub

    ''' <summary>
    ''' Moves forward one page and turns Previous back on, since the offset is now above 0.
    ''' </summary>
    Private Sub BtnSucc_Click(sender As Object, e As EventArgs) Handles BtnSucc.Click
        iIni += nRec
        CaricaMat(GrdMat, LblNrElem, BtnSucc, cat, azienda, provDato, iIni, nRec, 0)
        BtnPrec.Enabled = True
    End Sub

    ''' <summary>
    ''' Selects the grid row matching the 1-based position in updNr.
    ''' </summary>
    Private Sub UpdNr_ValueChanged(sender As Object, e As EventArgs) Handles updNr.ValueChanged
        ' Only a change made by the user in the spinner clears the selection; changes made by code
        ' add the row to the current selection.
        If Me.updNr.Focused Then Me.GrdStrati.ClearSelection()

        Dim R = CInt(Me.updNr.Value)
        ' Positions outside the grid, such as the default Count+1, select nothing.
        If Me.GrdStrati.Rows.Count = 0 Or R < 1 Or R > Me.GrdStrati.Rows.Count Then Exit Sub
        Me.GrdStrati.Rows(CInt(Me.updNr.Value) - 1).Selected = True
    End Sub

    ''' <summary>
    ''' Rw and Lnw share the same key filter as the thickness box.
    ''' </summary>
    Private Sub TxtRw_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtRw.KeyPress, txtLnw.KeyPress
        e.KeyChar = Reali(e.KeyChar)
    End Sub

    ''' <summary>
    ''' Rw follows the typed text on every key release, overriding a value set by the Rw dialog.
    ''' </summary>
    Private Sub TxtRw_KeyUp(sender As Object, e As KeyEventArgs) Handles txtRw.KeyUp
        parete.Acu.Rw = Val(VirgPunto(Me.txtRw.Text))
    End Sub

End Class
