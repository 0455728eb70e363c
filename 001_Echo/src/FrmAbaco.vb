' Form for managing the project's list of structures, held in Prog.Abaco and shown in the grid
' UcAbaco.GrdElem. Each action works directly on that shared list: adding, duplicating, deleting,
' reordering, saving a single item, editing a cloned copy in FrmPareteAcu, and importing from the
' archive form or from a .pan database file. The grid's current cell decides which row gets moved.
Imports it.zenvozo.base
Imports gFile = it.zenvozo.base.ZenvozoIO
Imports gGraf = it.zenvozo.base.ZenvozoGraf

''' <summary>Form che contiene la lista delle pareti acustiche presenti sul progetto</summary>
Public Class FrmAbaco
    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Inizializza(Me)

        btnProgPan.BackColor = gGraf.colPan
    End Sub

    Private Sub FrmParProg_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' No row starts selected, so Sposta does nothing until the user picks a row.
        UcAbaco.GrdElem.CurrentCell = Nothing

        ' Messaggio all'apertura
        If it.zenvozo.base.My.Settings.BShow Then
            Using mess As New FrmPopup
                mess.sTesto = String.Format("Ora puoi caricare le strutture di progetto nell'abaco strutture.{0}Ogni modifica a una struttura dell'abaco si propaga in tutti i calcoli che utilizzano quella struttura.", vbCrLf)
                mess.ShowDialog()
            End Using
        End If
    End Sub

    Private Sub BtnAgg_Click(sender As Object, e As EventArgs) Handles btnAgg.Click
        Dim listElem = Prog.Abaco
        Dim item As New ClsPareteAcu With {.Descr = "Nuova struttura"}
        listElem.Add(item)

        ' Seleziono l'ultima struttura inserita
        UcAbaco.GrdElem.CurrentCell = UcAbaco.GrdElem.Rows(UcAbaco.GrdElem.Rows.Count - 1).Cells(0)
    End Sub

    Private Sub BtnArch_Click(sender As Object, e As EventArgs) Handles btnArch.Click
        Dim tuttiControlli As Func(Of Control, IEnumerable(Of Control))
        With FrmArchElem
            .btnNuovo.Visible = False
            .btnSalva.Visible = False
            .btnElim.Visible = False
            .btnRep.Visible = False
            .btnApri1.Visible = False
            .btnApriMany.Visible = True

            ' Disattiva i controlli inutili
            tuttiControlli = Function(contenitore As Control)
                                 Dim figli = contenitore.Controls.Cast(Of Control)
                                 Return figli.Where(Function(c) TypeOf c Is TextBox OrElse TypeOf c Is Button).
                                     Concat(figli.SelectMany(Function(c) tuttiControlli(c)))
                             End Function
            tuttiControlli(.PnlDettElem).ToList.
            ForEach(Sub(x) x.Enabled = False)

            ' The archive form calls this for each element it opens, adding it to the project
            ' list.
            .CallAddElem = Sub(par) Prog.Abaco.Add(par)

            .ShowDialog()
        End With
    End Sub

    Private Sub BtnSalva_Click(sender As Object, e As EventArgs) Handles btnSalva.Click
        ' Salva la lista dei parametri nella tabella PAR_PROG
        SalvaParProgArch()
    End Sub


    Private Sub UcAbaco_Modifica(item As ClsPareteAcu) Handles UcAbaco.Modifica
        Dim listElem = Prog.Abaco
        Dim i = listElem.IndexOf(item)
        With FrmPareteAcu
            .btnApri.Visible = True
            ' A clone is edited so that cancelling leaves the original untouched. On OK the edited
            ' copy replaces the item at the index found before the dialog opened.
            .Parete = item.Clone
            If .ShowDialog = DialogResult.OK Then
                listElem(i) = .Parete
            End If
        End With
    End Sub

    Private Sub UcAbaco_Duplica(item As ClsPareteAcu) Handles UcAbaco.Duplica
        Dim listElem = Prog.Abaco
        listElem.Add(item.Clone)
    End Sub

    Private Sub UcAbaco_Elimina(item As ClsPareteAcu) Handles UcAbaco.Elimina
        Dim listElem = Prog.Abaco
        listElem.Remove(item)
    End Sub

    Private Sub UcAbaco_Salva(item As ClsPareteAcu) Handles UcAbaco.Salva
        Dim out As gFile.Salva
        item.Salva(gFile.connUte, out)
        ' Only a positive result counts as success; otherwise no message is shown.
        If out > 0 Then
            MessageBox.Show("Salvataggio completato")
        End If
    End Sub

    Private Sub BtnSu_Click(sender As Object, e As EventArgs) Handles BtnSu.Click
        Sposta(-1)
    End Sub

    Private Sub BtnGiu_Click(sender As Object, e As EventArgs) Handles BtnGiu.Click
        Sposta(1)
    End Sub

    ''' <summary>
    ''' Swaps the selected row with the row delta positions away, and the selection follows it.
    ''' Example: row 2 selected with delta -1 gives idx2 = 1, so rows 1 and 2 swap and row 1 becomes
    ''' current. With row 0 selected and delta -1, idx2 = -1 and the method exits.
    ''' </summary>
    Private Sub Sposta(delta As Integer)
        Dim listElem = Prog.Abaco
        If Not listElem.Any Then Exit Sub
        If UcAbaco.GrdElem.CurrentCell Is Nothing Then Exit Sub
        Dim idx1 = UcAbaco.GrdElem.CurrentCell.RowIndex
        Dim idx2 = idx1 + delta
        If Not idx2 >= 0 Then Exit Sub
        If Not idx2 <= listElem.Count - 1 Then Exit Sub

        ' Items come from the grid rows and their positions are then looked up in the list, rather
        ' than assuming row index equals list index.
        Dim item1 As ClsPareteAcu = UcAbaco.GrdElem.Rows(idx1).DataBoundItem
        Dim item2 As ClsPareteAcu = UcAbaco.GrdElem.Rows(idx2).DataBoundItem

        Dim i = listElem.IndexOf(item1)
        Dim j = listElem.IndexOf(item2)
        ' The handler is detached during the two assignments, so it does not see the middle state
        ' where item2 appears twice. Finally reattaches it even if an assignment throws.
        RemoveHandler listElem.CollectionChanged, AddressOf Prog.Abaco_CollectionChanged
        Try
            listElem(i) = item2
            listElem(j) = item1
        Finally
            AddHandler listElem.CollectionChanged, AddressOf Prog.Abaco_CollectionChanged
        End Try

        UcAbaco.GrdElem.CurrentCell = UcAbaco.GrdElem.Rows(idx2).Cells(0)
    End Sub

    Private Sub BtnProgPan_Click(sender As Object, e As EventArgs) Handles btnProgPan.Click
        Dim ofd As New OpenFileDialog With {.Filter = "File PAN (*.pan)|*.pan", .FilterIndex = 1, .RestoreDirectory = False}
        If ofd.ShowDialog <> DialogResult.Cancel Then
            Dim connStr As String
            Dim DB = ofd.FileName
            ' A file whose first line starts with "SQLite" is opened as SQLite, anything else as
            ' Access through OleDb. An empty file yields Nothing, which becomes False.
            Dim sqlite As Boolean = If(IO.File.ReadLines(DB).FirstOrDefault?.StartsWith("SQLite"), False)
            If sqlite Then
                connStr = gFile.StringaConn(gFile.TipoConn.DbSQLite, DB, "")
            Else
                connStr = gFile.StringaConn(gFile.TipoConn.DbAccess, DB, "")
            End If

            ' Typed as IDbConnection so that FrmImporta receives one generic command for either
            ' database kind.
            Using conn As IDbConnection = If(sqlite, CType(New SQLite.SQLiteConnection(connStr), IDbConnection), New OleDb.OleDbConnection(connStr))
                conn.Open()
                Using frmImp As New FrmImporta With {.item = New ClsPareteAcu, .cmd = conn.CreateCommand}
                    frmImp.CallAddItem = Sub(item As ClsInvolucro)
                                             Prog.Abaco.Add(CType(item, ClsPareteAcu))
                                         End Sub
                    frmImp.ShowDialog()
                End Using
            End Using
        End If
    End Sub

End Class
