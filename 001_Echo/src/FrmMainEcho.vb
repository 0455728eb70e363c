' Main window of the Echo program: it builds a tree of the current project from the shared Prog
' object, and opens the matching detail form whenever a tree node is selected. Each calculation
' node maps, through nodesMapping, to an index into Prog.calcoli, and its position under its
' category is the index of one calculation in that list. CaricaAlbero must run after any change of
' Prog (open, new project) so that node positions and list indexes agree. The menus create, open
' and save projects, open the archive forms, and import an external certificate database into the
' tables on connAcuFreq. The same five tables are then reloaded into dsCertif.
Imports System.Linq
Imports System.IO
Imports it.zenvozo.base

Public Class FrmMainEcho
    ''' <summary>
    ''' Download link for the newer version reported at load; empty until FrmMainEcho_Load finds an
    ''' update, and then opened by LnkAggiorn_LinkClicked.
    ''' </summary>
    Dim lnkDl As String = ""
    Private Sub ExitToolsStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub
    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        lblZenvozo.Text = "Echo " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build
        ' Ensures the user's documents folder has the program's working directory before anything
        ' is written there.
        If Not My.Computer.FileSystem.DirectoryExists(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Software ZENVOZO\ECHO") Then My.Computer.FileSystem.CreateDirectory(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Software ZENVOZO\ECHO")
        dsCertif = New DataSet
        ' The certificate tables are loaded into a fresh dsCertif, each sorted by IDpar; the same
        ' table list is reloaded after an import.
        Dim selTables = {"datiGen", "normePar", "pareti", "paretiMat", "paretiAcu"}
        For Each ts In selTables
            ' Fill opens connAcuFreq itself if it is closed and leaves it in its previous state,
            ' so no explicit Open is needed here.
            Dim oleSel = New OleDb.OleDbDataAdapter(String.Format("SELECT * FROM {0} ORDER BY IDpar", ts), connAcuFreq)
            oleSel.Fill(dsCertif, ts)
        Next
    End Sub
    ''' <summary>
    ''' Closes every open form except this main window, so that a new selection or project starts
    ''' with no stale detail form.
    ''' </summary>
    Private Sub PulisciForm()
        ' Errors from a form refusing or failing to close are skipped, so the loop still reaches
        ' the remaining forms.
        On Error Resume Next
        Dim i As Int32
        ' Walks backwards because each Close removes the form from OpenForms, which would shift
        ' the indexes of a forward loop.
        For i = Application.OpenForms.Count - 1 To 0 Step -1
            If Application.OpenForms.Item(i) IsNot Me Then
                Application.OpenForms.Item(i).Close()
            End If
        Next
    End Sub
    ' As the main window closes, Mono validates every box of every detail form (MDI children),
    ' also of those never shown; Windows validates only the focused box (see MyForm).
    Public Overrides Function ValidateChildren() As Boolean
        Return True
    End Function
    ''' <summary>
    ''' Releases every database connection when the window is gone; any failure is swallowed so
    ''' shutdown is never interrupted.
    ''' </summary>
    Private Sub FrmMainEcho_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            If ZenvozoIO.conn.State = ConnectionState.Open Then ZenvozoIO.conn.Close()
            If ZenvozoIO.connUte.State = ConnectionState.Open Then ZenvozoIO.connUte.Close()
            If connAcu.State = ConnectionState.Open Then connAcu.Close()
            If connAcuFreq.State = ConnectionState.Open Then connAcuFreq.Close()
            'chiudi connessione a server SQL, se aperta
            ZenvozoIO.ChiudiConnServer()
        Catch
        End Try
    End Sub
    Private Sub ArchivioElementiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ArchivioElementiToolStripMenuItem.Click
        ' The element archive is opened here for browsing and editing, not for picking, so both
        ' open buttons are hidden.
        FrmArchElem.btnApriMany.Visible() = False
        FrmArchElem.btnApri1.Visible() = False
        ' The lambda is declared as Nothing first so that its own body can call it recursively.
        Dim controlliFigli As Func(Of Control, IEnumerable(Of Control)) = Nothing
        controlliFigli = Function(contenitore As Control)
                             Dim figli = contenitore.Controls.Cast(Of Control)
                             ' Returns the text boxes and buttons among the direct children, then
                             ' those found at any depth inside every child.
                             Return figli.Where(Function(c) TypeOf c Is TextBox OrElse TypeOf c Is Button).Concat(figli.SelectMany(Function(c) controlliFigli(c)))
                         End Function
        ' Enables every text box and button nested at any depth in the detail panel before the
        ' modal dialog is shown.
        controlliFigli(FrmArchElem.PnlDettElem).ToList.ForEach(Sub(x) x.Enabled = True)
        FrmArchElem.ShowDialog()
    End Sub
    Private Sub ArchivioMaterialiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ArchivioMaterialiToolStripMenuItem.Click
        FrmArchMat.ShowDialog()
    End Sub
    Private Sub ArchivioMaterialeFonoassorbentiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ArchivioMaterialeFonoassorbentiToolStripMenuItem.Click
        FrmAssUte.ShowDialog()
    End Sub
    ''' <summary>
    ''' Rebuilds the project tree from Prog: top-level sections, one category per calculation type,
    ''' and one leaf per calculation.
    ''' </summary>
    Public Sub CaricaAlbero()
        PnlLeft.Visible() = True
        With TrvProg
            .BeginUpdate()
            'pulisci albero corrente
            .SelectedNode = Nothing
            .Nodes.Clear()
            'aggiungi i nodi padre
            .Nodes.Add(New TreeNode("Dati di progetto") With {.Name = "ndProg"})
            ' The structures node is only shown when TipoCalc is 0 or 1.
            If Prog.TipoCalc < 2 Then
                .Nodes.Add(New TreeNode("Abaco strutture") With {.Name = "ndPar"})
            End If
            .Nodes.Add(New TreeNode("Calcoli") With {.Name = "ndCalc"})
            'aggiungi nodi figlio comuni al tipo di calcolo (fac, rwpar, livp, lnwinter)
            .Nodes("ndCalc").Nodes.Add(New TreeNode("Isolamento facciate (D2m,nT,w)") With {.Name = "ndD2mn"})
            .Nodes("ndCalc").Nodes.Add(New TreeNode("Isolamento pareti (R'w - DnT,w)") With {.Name = "ndRwPar"})
            .Nodes("ndCalc").Nodes.Add(New TreeNode("Isolamento solai (R'w - DnT,w)") With {.Name = "ndRwSol"})
            .Nodes("ndCalc").Nodes.Add(New TreeNode("Livello rumore da calpestio (L'n,w - L'nT,w)") With {.Name = "ndLnw"})

            ' Keys follow the same order in which the category nodes are added under ndCalc, and
            ' the values are indexes into Prog.calcoli. For example ndRwSol is the third category
            ' and reads Prog.calcoli(0).
            nodesMapping = New Dictionary(Of String, Byte) From {
                {"ndD2mn", 1}, {"ndRwPar", 2}, {"ndRwSol", 0}, {"ndLnw", 3}, {"ndLc", 4}, {"ndLd", 5}
            }

            ' With Bclass 1 the classification node is inserted at index 2. With TipoCalc below 2
            ' the nodes are ndProg, ndPar, ndCalc, so it lands before ndCalc; with TipoCalc 2 they
            ' are ndProg, ndCalc, so it lands after ndCalc.
            If Prog.Bclass = 1 Then
                .Nodes("ndCalc").Nodes.Add(New TreeNode("Impianti a funzionamento continuo (Li,c)") With {.Name = "ndLc"})
                .Nodes("ndCalc").Nodes.Add(New TreeNode("Impianti a funzionamento discontinuo (Li,d)") With {.Name = "ndLd"})
                .Nodes.Insert(2, New TreeNode("Classificazione acustica") With {.Name = "ndClass"})
            Else
                .Nodes("ndCalc").Nodes.Add(New TreeNode("Impianti a funzionamento continuo (LA,eq - Li,c)") With {.Name = "ndLc"})
                .Nodes("ndCalc").Nodes.Add(New TreeNode("Impianti a funzionamento discontinuo (LA,S,max - Li,d)") With {.Name = "ndLd"})
                .Nodes("ndCalc").Nodes.Add(New TreeNode("Comfort acustico ambienti (T - C50 - STI)") With {.Name = "ndT60"})
                ' The comfort category exists only when Bclass is not 1, so its mapping is added
                ' only in this branch, keeping keys and categories aligned.
                nodesMapping.Add("ndT60", 9)
            End If

            .Nodes.Add(New TreeNode("Relazione") With {.Name = "ndRel"})

            'scorri i tipi e poi i calcoli per caricare i nodi della struttura
            Dim tainer = 0
            For Each pair In nodesMapping
                For Each calc In Prog.calcoli(pair.Value)
                    ' An empty node is added first; ScriviNodo then fills its text from the
                    ' calculation at the position found by IndexOf.
                    .Nodes("ndCalc").Nodes(tainer).Nodes.Add(New TreeNode)
                    ScriviNodo(tainer, Prog.calcoli(pair.Value).IndexOf(calc))
                Next
                tainer += 1
            Next
            .CollapseAll()
            .Nodes("ndProg").Expand()
            .Nodes("ndCalc").Expand()
            'selezione nodo
            .SelectedNode = Nothing
            .SelectedNode = .Nodes("ndProg")
            .EndUpdate()
        End With
    End Sub
    ''' <summary>
    ''' Sets the text of one calculation leaf to the description of its calculation; both indexes
    ''' must already exist in the tree and in Prog.calcoli.
    ''' </summary>
    Public Sub ScriviNodo(nodeIndex As Int32, calcIndex As Int32)
        'prendi nodo figlio
        Dim nodo As ClsCalcolo = Prog.calcoli(nodesMapping(nodesMapping.Keys(nodeIndex)))(calcIndex)
        'modifica proprietà
        TrvProg.Nodes("ndCalc").Nodes(nodeIndex).Nodes(calcIndex).Text = nodo.Descr
    End Sub
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        FrmAbout.ShowDialog()
    End Sub
    Private Sub ManualeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManualeToolStripMenuItem.Click
        ApriConSistema(My.Application.Info.DirectoryPath & "/MANUALE/ManualeEcho8.4.pdf")
    End Sub
    Private Sub TvwEcho_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TrvProg.AfterSelect
        ' Each selection first closes every other form, so only the form for the new node stays
        ' open.
        PulisciForm()
        ' Maps the category name of a calculation leaf to the detail form that edits it; used when
        ' TipoCalc is not 2.
        Dim tar As New Dictionary(Of String, MyForm) From {
            {"ndD2mn", FrmFacciata},
            {"ndRwPar", FrmDivInt},
            {"ndRwSol", FrmDivInt},
            {"ndLnw", FrmCalpestio},
            {"ndLc", FrmImpianto},
            {"ndLd", FrmImpianto},
            {"ndDnTwPar", FrmDivInt},
            {"ndDnTwSol", FrmDivInt},
            {"ndLnwInt", FrmCalpestio},
            {"ndT60", FrmAssorb}
        }
        ' Level 0 nodes open the section forms; only the report choice is modal.
        If e.Node.Level = 0 Then
            Select Case e.Node.Name
                Case "ndProg"
                    FrmProgEcho.Show()
                Case "ndPar"
                    FrmAbaco.Show()
                Case "ndClass"
                    FrmClassificazione.Show()
                Case "ndRel"
                    FrmSelRel.ShowDialog()
            End Select
            Return
        End If
        ' Level 1 is a calculation category: the summary form is set to that type and the node is
        ' expanded to show its calculations.
        If e.Node.Level = 1 Then
            FrmRap.TipoRap = nodesMapping(e.Node.Name)
            FrmRap.Show()
            e.Node.Expand
            Return
        End If
        ' Level 2 is one calculation. Its Index is its position in the Prog.calcoli list of its
        ' category, matching the order used by CaricaAlbero. With TipoCalc 2 every type uses
        ' FrmCampione.
        If Prog.TipoCalc = 2 Then
            With FrmCampione
                .TipoRap = nodesMapping(e.Node.Parent.Name)
                .ID = e.Node.Index
                .Show()
            End With
        Else
            ' TipoRap and ID must be set before Show so that the form loads the right calculation.
            Dim form As MyForm = tar(e.Node.Parent.Name)
            form.TipoRap = nodesMapping(e.Node.Parent.Name)
            form.ID = e.Node.Index
            form.Show()
        End If
    End Sub
    ''' <summary>
    ''' Cancels a collapse when the mouse is over the node label, so clicking a label does not fold
    ''' an expanded node; the plus/minus area still collapses it.
    ''' </summary>
    Private Sub TrvProg_BeforeCollapse(sender As Object, e As TreeViewCancelEventArgs) Handles TrvProg.BeforeCollapse
        Dim point As System.Drawing.Point = TrvProg.PointToClient(MousePosition)
        Dim info As TreeViewHitTestInfo = TrvProg.HitTest(point)
        e.Cancel = If(info.Location = TreeViewHitTestLocations.Label, True, False)
    End Sub

    ''' <summary>
    ''' Expansion is left allowed when the mouse is away from the label.
    ''' </summary>
    Private Sub TrvProg_BeforeExpand(sender As Object, e As TreeViewCancelEventArgs) Handles TrvProg.BeforeExpand
        Dim point As System.Drawing.Point = TrvProg.PointToClient(MousePosition)
        Dim info As TreeViewHitTestInfo = TrvProg.HitTest(point)
        If info.Location <> TreeViewHitTestLocations.Label Then
            e.Cancel = False
        End If
    End Sub

    Private Sub LnkAggiorn_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkAggiorn.LinkClicked
        Process.Start(lnkDl)
    End Sub

    Private Sub ImportaDaDatabaseEsterniToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportaDaDatabaseEsterniToolStripMenuItem.Click
        FrmImportaDBacu.ShowDialog()
    End Sub

    ''' <summary>
    ''' Lets the user point to a different user archive; the chosen folder is stored in
    ''' percorsoDb.txt, and then the connections and activation are restarted on it.
    ''' </summary>
    Private Sub ModificaPercorsoArchivioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModificaPercorsoArchivioToolStripMenuItem.Click
        Dim tav As New OpenFileDialog With {
            .InitialDirectory = ZenvozoIO.percorsoDb,
            .Filter = "File zenvozoU.db|zenvozoU.db",
            .Title = "Selezionare il file di archivio utente"
        }
        If tav.ShowDialog() = DialogResult.OK Then
            ' The previous path is kept in old_percorsoDb before it is overwritten.
            ZenvozoIO.old_percorsoDb = ZenvozoIO.percorsoDb
            ZenvozoIO.percorsoDb = Path.GetDirectoryName(tav.FileName)
            File.WriteAllText(ZenvozoIO.percorsoUte & "\percorsoDb.txt", ZenvozoIO.percorsoDb)
            MessageBox.Show(String.Format("Selezionato il percorso '{0}'", ZenvozoIO.percorsoDb), "Modifica percorso archivio", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ZenvozoIO.ApriConnUte()
            ApriConnAcuFreq()
            ZenvozoAttiv.AvviaSoftware(ZenvozoAttiv.VerifAttiv(True), Sub() Me.Show())
        End If
    End Sub

    ''' <summary>
    ''' Returns the space left for child forms: the window size minus the left panel, when shown,
    ''' the menu and the bottom panel.
    ''' </summary>
    Public Function MisuraInt() As Drawing.Size
        Dim a As Drawing.Size
        ' Convert.ToByte turns True into 1 and False into 0, so with a width of 1200 and a visible
        ' 250-wide panel the result is 950.
        a.Width = Me.Width - Convert.ToByte(PnlLeft.Visible) * PnlLeft.Width
        a.Height = Me.Height - MenuStrip.Height - pnlZenvozo.Height
        Return a
    End Function

    Private Sub PnlLeft_MouseMove(sender As Object, e As MouseEventArgs) Handles PnlLeft.MouseMove
        ' The resize cursor appears only to the right of the tree, where the panel's own edge is.
        If e.X > TrvProg.Left + TrvProg.Width Then PnlLeft.Cursor = Cursors.SizeWE Else PnlLeft.Cursor = Cursors.Default
        TrvProg.Cursor = Cursors.Default
        ' Dragging with the left button sets the panel width to the mouse position plus 5 pixels.
        If e.Button = MouseButtons.Left Then PnlLeft.Width = e.X + 5
    End Sub

    Private Sub LicenzaDusoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LicenzaDusoToolStripMenuItem.Click
        ApriConSistema("https://www.zenvozo.it/software/LicenzaSoftwareZENVOZO.pdf")
    End Sub

    ''' <summary>
    ''' Imports a company's certificate database found in a chosen folder: its existing rows are
    ''' removed on request, the source rows are appended with shifted IDs, then dsCertif is reloaded
    ''' and images are copied.
    ''' </summary>
    Private Sub ImportaArchivioCertificatiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportaArchivioCertificatiToolStripMenuItem.Click
        If MessageBox.Show("Selezionare la cartella contenente i certificati aziendali da importare", "Importa", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then Return
        'selezione cartella
        Dim FBD = New FolderBrowserDialog
        FBD.ShowDialog()
        Dim cPath = FBD.SelectedPath
        If Not String.IsNullOrEmpty(cPath) Then
            'prendi file mdb
            Dim mdbSource = My.Computer.FileSystem.GetFiles(cPath, FileIO.SearchOption.SearchTopLevelOnly, "*.mdb").DefaultIfEmpty(String.Empty).First
            If Not String.IsNullOrEmpty(mdbSource) Then
                Dim selTables = {"datiGen", "normePar", "pareti", "paretiMat", "paretiAcu"}
                'apri connessione a DB certificati acustici sorgente
                Dim oleSourceConn As New OleDb.OleDbConnection With {.ConnectionString = ZenvozoIO.StringaConn(ZenvozoIO.TipoConn.Access, mdbSource, ZenvozoIO.psswdTEP)}
                Dim rid As Integer
                'recupera il massimo ID di parete in archivio L'ID degli elementi in importazione verrà incrementato di questo valore
                Dim oleSelconn = New OleDb.OleDbDataAdapter("SELECT * FROM pareti", oleSourceConn)
                Dim oleReconn = New OleDb.OleDbDataAdapter("SELECT * FROM pareti", connAcuFreq)

                Dim ds As New DataSet
                oleSelconn.Fill(ds, "paretiSource")
                oleReconn.Fill(ds, "paretiDest")
                ' The company name is read from the first source wall row and upper-cased; an
                ' empty source table would fail here.
                Dim azienda As String = ZenvozoUtil.Apo2(ds.Tables("paretiSource").DefaultView.Item(0)("azienda").ToString.ToUpper)
                Dim oleCmd As New OleDb.OleDbCommand("", connAcuFreq)
                ' paretiDest is filled before any delete, so this check, and the one after the
                ' import, describe the archive as it was before.
                If ds.Tables("paretiDest").Select(String.Format("[azienda]='{0}'", azienda)).Any Then
                    If MessageBox.Show(String.Format("Il database contiene già certificati {0}, sovrascrivere?", azienda), "Importa", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then
                        Return
                    End If
                    'cancella dati da database
                    oleCmd.CommandText = String.Format("DELETE FROM datiGen WHERE azienda='{0}'", azienda)
                    oleCmd.ExecuteNonQuery()
                    For Each ts In {"normePar", "paretiMat", "paretiAcu", "pareti"}
                        oleCmd.CommandText = String.Format("DELETE FROM {0} WHERE IDpar IN (SELECT IDpar FROM pareti WHERE azienda='{1}')", ts, azienda)
                        oleCmd.ExecuteNonQuery()
                    Next
                End If

                Using oleSourceConn
                    oleSourceConn.Open()
                    'recupera indice dal quale iniziare inserimento
                    Using oleCmdMaxId As New OleDb.OleDbCommand("SELECT MAX(IDpar) FROM pareti", connAcuFreq)
                        Try
                            rid = Convert.ToInt32(oleCmdMaxId.ExecuteScalar)
                        Catch
                        End Try
                    End Using
                    'inizia inserimento (usare INSERT INTO)
                    For Each ts In selTables
                        Using oleSelCmd As New OleDb.OleDbCommand(String.Format("SELECT * FROM {0}", ts), oleSourceConn)
                            Using oleDataR = oleSelCmd.ExecuteReader
                                Do While oleDataR.Read
                                    ' Every imported ID is shifted by the current maximum. For
                                    ' example, with a maximum of 120, source IDpar 3 becomes 123
                                    ' in every table, which keeps the tables linked without
                                    ' clashing.
                                    Dim rowID As Int32 = Convert.ToInt32(oleDataR.Item("IDpar")) + rid
                                    Dim mdbCommandText As String = String.Format("INSERT INTO {0} VALUES (", ts)
                                    ' Builds one placeholder per source column; the values are
                                    ' added below in the same order, which is how OleDb matches
                                    ' them.
                                    For i = 0 To oleDataR.FieldCount - 1
                                        mdbCommandText += String.Format("@{0}", i)
                                        If i < oleDataR.FieldCount - 1 Then mdbCommandText += ", "
                                    Next
                                    mdbCommandText += ")"
                                    Using CMD As New OleDb.OleDbCommand(mdbCommandText, connAcuFreq)
                                        'prima colonna è ID incrementato del massimo ID in archivio
                                        CMD.Parameters.AddWithValue(String.Format("@{0}", 0), rowID)
                                        For i = 1 To oleDataR.FieldCount - 1 'posizione di base colonne (eccetto la prima)
                                            CMD.Parameters.AddWithValue(String.Format("@{0}", i), oleDataR.GetValue(i))
                                        Next
                                        CMD.ExecuteNonQuery()
                                    End Using
                                Loop
                            End Using
                        End Using
                    Next
                End Using
                'ricarica dataset
                dsCertif = New DataSet
                Dim selTables2 = {"datiGen", "normePar", "pareti", "paretiMat", "paretiAcu"}
                For Each ts In selTables2
                    Dim oleSel = New OleDb.OleDbDataAdapter(String.Format("SELECT * FROM {0} ORDER BY IDpar", ts), connAcuFreq)
                    oleSel.Fill(dsCertif, ts)
                Next

                Dim arPath As String = ZenvozoIO.percorsoDb & "\ECHO\CERTIFICATI\"
                ' Copies the company's images into the archive under ECHO\CERTIFICATI, then
                ' deletes the file named like the source database from the company's folder there.
                CopiaImmagini(cPath, arPath, azienda)
                My.Computer.FileSystem.DeleteFile(arPath & azienda & "\" & Path.GetFileName(mdbSource))
                MessageBox.Show("Importazione completata")
                ' The company list is reloaded only when the company did not exist before the
                ' import.
                If Not ds.Tables("paretiDest").Select(String.Format("[azienda]='{0}'", azienda)).Any Then FrmArchElem.CaricaAziende()
            End If
        End If
    End Sub
    Private Sub MnuItemSalvaArch_Click(sender As Object, e As EventArgs) Handles mnuItemSalvaCalcArch.Click
        SalvaArch()
    End Sub

    Private Sub TrvProg_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles TrvProg.NodeMouseClick
        ' A click inside the label bounds of a node with children expands it.
        If e.X > e.Node.Bounds.Left AndAlso e.X < e.Node.Bounds.Right AndAlso e.Node.Nodes.Count > 0 Then e.Node.Expand()
        ' A right-click on a calculation leaf selects it and shows the calculation menu; saving to
        ' the archive is hidden under the two plant categories.
        If e.Button = MouseButtons.Right AndAlso e.Node.Level = 2 Then
            TrvProg.SelectedNode = e.Node
            SalvaInArchivioToolStripMenuItem.Visible = Not e.Node.Parent.Text.Contains("Impianti")
            MnuCalcolo.Show(TrvProg, e.Location)
        End If
    End Sub

    Private Sub DuplicaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DuplicaToolStripMenuItem.Click
        ' TipoRap must be set from the parent category before the call, so that FrmRap acts on the
        ' right list at the leaf's index.
        FrmRap.TipoRap = nodesMapping(TrvProg.SelectedNode.Parent.Name)
        FrmRap.Duplica(TrvProg.SelectedNode.Index)
    End Sub

    Private Sub EliminaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EliminaToolStripMenuItem.Click
        FrmRap.TipoRap = nodesMapping(TrvProg.SelectedNode.Parent.Name)
        FrmRap.Elimina(TrvProg.SelectedNode.Index)
    End Sub

    Private Sub SalvaInArchivioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalvaInArchivioToolStripMenuItem.Click
        FrmRap.TipoRap = nodesMapping(TrvProg.SelectedNode.Parent.Name)
        FrmRap.Salva(TrvProg.SelectedNode.Index)
    End Sub

    Private Sub MnuItemSalvaParArch_Click(sender As Object, e As EventArgs) Handles mnuItemSalvaParArch.Click
        SalvaParProgArch()
    End Sub

    Private Sub VideoTutorialToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VideoTutorialToolStripMenuItem.Click
        ApriConSistema("https://www.youtube.com/playlist?list=PLlBumpttzZAaGy9xH1O6B7ET-6MPf7jy1")
    End Sub

    ''' <summary>
    ''' Asks to save only when at least one calculation list has entries; Cancel aborts, and No
    ''' opens without saving.
    ''' </summary>
    Public Async Sub OpenFile(sender As Object, e As EventArgs) Handles mnuItemApri.Click
        'ask user for saving current program
        If Prog.calcoli.Where(Function(x) x.Any).Any() Then
            Select Case MessageBox.Show("Salvare il progetto corrente?", "Salva", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                Case Windows.Forms.DialogResult.Yes
                    Await SalvaProgEcho()
                Case Windows.Forms.DialogResult.Cancel
                    Return
            End Select
        End If
        With New OpenFileDialog()
            .Filter = "File ECHO (*.echo)|*.echo"
            If .ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then Return
            sFile = .FileName
            ' The open forms close first, so that what they validate goes to the project they show.
            PulisciForm()
            Await ApriProgEcho()
            CaricaAlbero()
            ' The title follows the type of the loaded project; any other TipoCalc leaves the
            ' title as it was.
            Select Case Prog.TipoCalc
                Case 0
                    Text = "ECHO 8 - Caratteristiche acustiche interne di ambienti confinanti (UNI 11532) - " & sFile
                Case 1
                    If Prog.Bclass = 1 Then
                        Text = "ECHO 8 - Classificazione acustica - Progettazione - " & sFile
                    Else
                        Text = "ECHO 8 - Progettazione requisiti acustici passivi - " & sFile
                    End If
                Case 2
                    Text = "ECHO 8 - Classificazione acustica - Collaudo - " & sFile
            End Select

        End With
    End Sub

    Private Async Sub SaveAsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveAsToolStripMenuItem.Click
        With New SaveFileDialog()
            .Filter = "File ECHO (*.echo)|*.echo"
            ' The result is not checked; a cancelled dialog leaves FileName empty, so nothing is
            ' saved.
            .ShowDialog(Me)
            If Not String.IsNullOrEmpty(.FileName) Then
                sFile = .FileName
                Await SalvaProgEcho()
            End If
        End With
    End Sub

    Private Async Sub SaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveToolStripMenuItem.Click
        Await SalvaProgEcho()
    End Sub

    ''' <summary>
    ''' The handler returns to the caller at its first Await, so e.Cancel must already be set for
    ''' the window to stay open while the save runs.
    ''' </summary>
    Private Async Sub FrmMainEcho_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Prog.calcoli.Where(Function(x) x.Any).Any() Then
            Select Case MessageBox.Show("Salvare il progetto corrente?", "Chiusura in corso", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                ' The close is cancelled first; after a successful save the handler is removed, so
                ' that the second Close does not ask again.
                Case DialogResult.Yes
                    'salva progetto corrente prima di chiudere programma
                    e.Cancel = True
                Case DialogResult.Cancel
                    'annulla chiusura programma
                    e.Cancel = True
                    Return
                ' No lets the close go on without saving; with no calculations at all the window
                ' closes with no prompt.
                Case Else
                    Return
            End Select
            Try
                Await SalvaProgEcho()
                RemoveHandler Me.FormClosing, AddressOf FrmMainEcho_FormClosing
                Me.Close()
            Catch ex As Exception
                MessageBox.Show(String.Format("Errore durante il salvataggio: {0}", ex.Message), "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Starts a new design project (TipoCalc 1, Bclass 0) after the same save prompt; the file name
    ''' is cleared and the tree is rebuilt.
    ''' </summary>
    Public Async Sub RapProgToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RapProgToolStripMenuItem.Click
        If Prog.calcoli.Where(Function(x) x.Any).Any() Then
            Select Case MessageBox.Show("Salvare il progetto corrente?", "Salva", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                Case Windows.Forms.DialogResult.Yes
                    Await SalvaProgEcho()
                Case Windows.Forms.DialogResult.Cancel
                    Return
            End Select
        End If
        PulisciForm()
        ' The old forms are closed before Prog is replaced, so none of them is left working on the
        ' old project.
        Prog = New ClsProgEcho(1) With {.Bclass = 0}
        sFile = ""
        CaricaAlbero()
        Text = "ECHO 8 - Progettazione requisiti acustici passivi"
    End Sub

    Public Async Sub ClassProgToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClassProgToolStripMenuItem.Click
        If Prog.calcoli.Where(Function(x) x.Any).Any() Then
            Select Case MessageBox.Show("Salvare il progetto corrente?", "Salva", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                Case Windows.Forms.DialogResult.Yes
                    Await SalvaProgEcho()
                Case Windows.Forms.DialogResult.Cancel
                    Return
            End Select
        End If
        PulisciForm()
        ' Same as the design project, but with Bclass 1, which adds the classification node and
        ' its plant categories.
        Prog = New ClsProgEcho(1) With {.Bclass = 1}
        sFile = ""
        CaricaAlbero()
        Text = "ECHO 8 - Classificazione acustica - Progettazione"
    End Sub

    Public Async Sub ClassCollToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClassCollToolStripMenuItem.Click
        If Prog.calcoli.Where(Function(x) x.Any).Any() Then
            Select Case MessageBox.Show("Salvare il progetto corrente?", "Salva", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                Case Windows.Forms.DialogResult.Yes
                    Await SalvaProgEcho()
                Case Windows.Forms.DialogResult.Cancel
                    Return
            End Select
        End If
        PulisciForm()
        ' TipoCalc 2 drops the structures node and routes every calculation leaf to FrmCampione.
        Prog = New ClsProgEcho(2) With {.Bclass = 1}
        sFile = ""
        CaricaAlbero()
        Text = "ECHO 8 - Classificazione acustica - Collaudo"
    End Sub

    Private Async Sub FrmMainEcho_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The splash screen is closed as soon as the main window loads.
        If FrmSplash IsNot Nothing Then FrmSplash.Close()
        ' VerificaAggiorn returns the new version in element 0, which is empty when there is none,
        ' and the download link in element 1; it is called once for each use.
        If String.IsNullOrEmpty(ZenvozoAttiv.VerificaAggiorn()(0)) Then
            lnkAggiorn.Visible = False
        Else
            lnkAggiorn.Text = "È disponibile la versione " & ZenvozoAttiv.VerificaAggiorn()(0) & ". Scaricala ora."
            lnkDl = ZenvozoAttiv.VerificaAggiorn()(1)
            lnkAggiorn.Visible = True
        End If
        'se passato un file come parametro di input, aprilo
        'in alternativa mostra finestra default
        If Command() <> "" Then
            sFile = Command.Replace("""", "")
            Await ApriProgEcho()
            CaricaAlbero()
            ' Any TipoCalc other than 0 or 1 gets the Collaudo title here.
            If Prog.TipoCalc = 1 Then
                If Prog.Bclass = 1 Then
                    Text = String.Format("ECHO 8 - Classificazione acustica - Progettazione - {0}", sFile)
                Else
                    Text = String.Format("ECHO 8 - Progettazione requisiti acustici passivi - {0}", sFile)
                End If
            ElseIf Prog.TipoCalc = 0 Then
                Text = String.Format("ECHO 8 - Caratteristiche acustiche interne di ambienti confinanti (UNI 11532) - {0}", sFile)
            Else
                Text = String.Format("ECHO 8 - Classificazione acustica - Collaudo - {0}", sFile)
            End If
        End If
    End Sub
End Class
