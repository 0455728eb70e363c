Imports Echo
Imports Xunit
Imports it.zenvozo.base

' Jobs of the project menu and of the calculation lists (FrmRap, FrmApriElem, user archive).
Public Class ProgettiTests
    Private Const Priv = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance

    Private Shared Function Avvia() As FrmMainEcho
        Ambiente.Avvia()
        Return Ambiente.Principale
    End Function

    ' Runs a handler of a form or a class, as its control's event does.
    Private Shared Sub Chiama(ogg As Object, nome As String, ParamArray args() As Object)
        ogg.GetType().GetMethod(nome, Priv).Invoke(ogg, args)
    End Sub

    ' Pumps the message loop until cond holds (an Async Sub handler has ended its work).
    Private Shared Sub Pompa(cond As Func(Of Boolean))
        Dim fine = Now.AddSeconds(30)
        Do Until cond() OrElse Now > fine
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
        Assert.True(cond(), String.Join(" / ", Ambiente.Messaggi) & " / " & Ambiente.Principale.Text)
    End Sub

    ' Answers the next open/save file dialog with percorso, as the user typing it and pressing its button (Mono's dialog).
    Private Shared Sub ScegliFile(percorso As String)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f In Application.OpenForms.Cast(Of Form).ToList()
                                   Dim dlg = TryCast(f.GetType().GetField("owner", Priv)?.GetValue(f), FileDialog)
                                   If dlg IsNot Nothing AndAlso f.Visible Then
                                       t.Stop()
                                       CType(GetType(FileDialog).GetField("fileNameComboBox", Priv).GetValue(dlg), ComboBox).Text = percorso
                                       CType(GetType(FileDialog).GetField("openSaveButton", Priv).GetValue(dlg), Button).PerformClick()
                                   End If
                               Next
                           End Sub
        t.Start()
    End Sub

    ' Answers FrmSalvaProgToArch with the buttons named in risposte, one per question; the texts are kept in domande.
    Private Shared Function RispondiArchivio(ParamArray risposte() As String) As List(Of String)
        Dim domande As New List(Of String), coda As New Queue(Of String)(risposte)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f In Application.OpenForms.OfType(Of FrmSalvaProgToArch).Where(Function(x) x.Visible).ToList()
                                   domande.Add(f.lblSalva.Text)
                                   Dim testo = coda.Dequeue()
                                   If coda.Count = 0 Then t.Stop()
                                   f.Controls.OfType(Of Button).First(Function(b) b.Text = testo).PerformClick()
                               Next
                           End Sub
        t.Start()
        Return domande
    End Function

    Private Shared ReadOnly Property Forms As Echo.My.MyProject.MyForms
        Get
            Return Echo.My.MyProject.Forms
        End Get
    End Property

    Private Shared Function Nomi(nodi As TreeNodeCollection) As String
        Return String.Join(" ", nodi.Cast(Of TreeNode).Select(Function(n) n.Name))
    End Function

    ' Each kind of new project gives its tree and its title.
    <Theory>
    <InlineData("RapProgToolStripMenuItem_Click", 1, 0, "ECHO 8 - Progettazione requisiti acustici passivi", "ndProg ndPar ndCalc ndRel", "ndD2mn ndRwPar ndRwSol ndLnw ndLc ndLd ndT60")>
    <InlineData("ClassProgToolStripMenuItem_Click", 1, 1, "ECHO 8 - Classificazione acustica - Progettazione", "ndProg ndPar ndClass ndCalc ndRel", "ndD2mn ndRwPar ndRwSol ndLnw ndLc ndLd")>
    <InlineData("ClassCollToolStripMenuItem_Click", 2, 1, "ECHO 8 - Classificazione acustica - Collaudo", "ndProg ndCalc ndClass ndRel", "ndD2mn ndRwPar ndRwSol ndLnw ndLc ndLd")>
    Public Sub NuovoProgettoDiOgniTipo(voce As String, tipoCalc As Byte, bClass As Byte, titolo As String, radici As String, categorie As String)
        Dim main = Avvia()
        Chiama(main, voce, Nothing, EventArgs.Empty)
        Assert.Equal(tipoCalc, modEcho.Prog.TipoCalc)
        Assert.Equal(bClass, modEcho.Prog.Bclass)
        Assert.Equal(titolo, main.Text)
        Assert.Equal(radici, Nomi(main.TrvProg.Nodes))
        Assert.Equal(categorie, Nomi(main.TrvProg.Nodes("ndCalc").Nodes))
    End Sub

    ' A project of the kind tipo (0 passive requirements, 1 classification design, 2 on-site tests) with its data.
    Private Shared Function Progetto(tipo As Integer) As ClsProgEcho
        Dim p As New ClsProgEcho(If(tipo = 2, 2, 1)) With {.Bclass = If(tipo = 0, 0, 1), .Descr = "Casa Bianchi", .DestUso = 3}
        p.Anagr.committente = "Anna Bianchi" : p.Anagr.indirizzo = "Via Roma 1" : p.Anagr.telefono = "0471 123"
        p.Anagr.email = "a@b.it" : p.Anagr.esecutore = "Ing. Verdi" : p.Anagr.commento = "prima stesura"
        If tipo = 2 Then
            p.Bfiducia = 3
            p.calcoli(1).Add(New ClsCampione(3) With {.Descr = "Facciata sud", .Tipo = 1, .Mh = 4, .Ch = 2})
            p.calcoli(2).Add(New ClsCampione(3) With {.Descr = "Parete scale", .Tipo = 2, .bTipoAmb = 2})
            Return p
        End If
        p.bCAM = True : p.bUte = True
        p.ParProg.Add(New ClsPareteAcu With {.cat = "TPU", .Descr = "Muro in laterizio"})
        p.calcoli(1).Add(New ClsFacciata With {.Descr = "Facciata nord", .Vol = 45})
        p.calcoli(2).Add(New ClsDivisorio(2) With {.Descr = "Parete A"})
        p.calcoli(0).Add(New ClsDivisorio(0) With {.Descr = "Solaio B"})
        p.calcoli(3).Add(New ClsCalpestio(13) With {.Descr = "Solaio C"})
        p.calcoli(4).Add(New ClsImpianto With {.Descr = "Ascensore", .Tipo = 4})
        p.calcoli(5).Add(New ClsImpianto With {.Descr = "Scarico", .Tipo = 5})
        If tipo = 0 Then p.calcoli(9).Add(New ClsAssorb With {.Descr = "Aula", .VolL = 180})
        Return p
    End Function

    ' What a project holds: its data, then per list the class, name and kind of each calculation.
    Private Shared Function Contenuto(p As ClsProgEcho) As String
        Dim a = p.Anagr
        Dim righe As New List(Of String) From {
            String.Join("|", p.TipoCalc, p.Bclass, p.Bfiducia, p.Descr, p.DestUso, p.bDPCM, p.bCAM, p.bUte),
            String.Join("|", a.committente, a.indirizzo, a.telefono, a.email, a.esecutore, a.commento),
            String.Join("|", p.ParProg.Select(Function(x) x.cat & ":" & x.Descr))}
        For i = 0 To 10
            righe.Add(i & ": " & String.Join("|", p.calcoli(i).Select(Function(c) c.GetType().Name & ":" & c.Descr & ":" & c.Tipo & If(TypeOf c Is ClsCampione, ":" & CType(c, ClsCampione).bTipoAmb, ""))))
        Next
        Return String.Join(vbLf, righe)
    End Function

    ' A project of each kind saved through "Salva con nome" and opened through "Apri" comes back the same,
    ' and the tree and the title follow its kind.
    <Theory>
    <InlineData(0, "ECHO 8 - Progettazione requisiti acustici passivi - ")>
    <InlineData(1, "ECHO 8 - Classificazione acustica - Progettazione - ")>
    <InlineData(2, "ECHO 8 - Classificazione acustica - Collaudo - ")>
    Public Sub SalvaConNomeEApriDaiDialoghi(tipo As Integer, titolo As String)
        Dim main = Avvia()
        modEcho.Prog = Progetto(tipo)
        Dim atteso = Contenuto(modEcho.Prog)
        Dim file = Ambiente.FileTemp(".echo")

        ScegliFile(file)
        Chiama(main, "SaveAsToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        Pompa(Function() Ambiente.Messaggi.Contains("Salvataggio completato"))
        Assert.Equal("ECHO 8 - " & file, main.Text)
        Ambiente.Risposte.Enqueue(DialogResult.No)
        Chiama(main, "RapProgToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        ScegliFile(file)
        Chiama(main, "OpenFile", Nothing, EventArgs.Empty)
        Pompa(Function() main.Text = titolo & file)

        Assert.Equal(atteso, Contenuto(modEcho.Prog))
        Dim categorie = main.TrvProg.Nodes("ndCalc").Nodes
        For Each nodo As TreeNode In categorie
            Assert.Equal(modEcho.Prog.calcoli(modEcho.nodesMapping(nodo.Name)).Select(Function(c) c.Descr), nodo.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        Next
        Assert.Equal({"Salvataggio completato", "Salvare il progetto corrente?"}, Ambiente.Messaggi)
    End Sub

    ' The main window shown, as the user sees it, with its detail forms made by the tree.
    Private Shared Function Mostra() As FrmMainEcho
        Dim main = Avvia()
        main.Show()
        Application.DoEvents()
        modIO.sFile = Nothing
        Return main
    End Function

    Private Shared Sub Seleziona(main As FrmMainEcho, ParamArray nodi() As String)
        Dim n = main.TrvProg.Nodes(nodi(0))
        For Each nome In nodi.Skip(1)
            n = If(IsNumeric(nome), n.Nodes(CInt(nome)), n.Nodes(nome))
        Next
        main.TrvProg.SelectedNode = n
        Application.DoEvents()
    End Sub

    ' The prompt of every way out of a project, here Esci, with the façade, the project data
    ' and a room opened from the tree before, asks to save; Yes saves and closes, No closes, Cancel
    ' stays. Closed, the window has closed the connections.
    <Theory>
    <InlineData(DialogResult.Yes, True, True)>
    <InlineData(DialogResult.No, True, False)>
    <InlineData(DialogResult.Cancel, False, False)>
    Public Sub EsciChiedeDiSalvare(risposta As DialogResult, chiuso As Boolean, salvato As Boolean)
        Dim main = Mostra()
        Try
            modEcho.Prog.calcoli(1).Add(New ClsFacciata With {.Descr = "Facciata est"})
            modEcho.Prog.calcoli(9).Add(New ClsAssorb With {.Descr = "Aula", .VolL = 180})
            main.CaricaAlbero()
            Seleziona(main, "ndCalc", "ndD2mn", "0")
            Seleziona(main, "ndProg")
            Seleziona(main, "ndCalc", "ndT60", "0")
            modIO.sFile = Ambiente.FileTemp(".echo")
            Ambiente.Risposte.Enqueue(risposta)

            main.ExitToolStripMenuItem.PerformClick()
            Pompa(Function() Ambiente.Messaggi.Contains("Salvare il progetto corrente?") AndAlso (main.IsDisposed = chiuso))

            Assert.Empty(Ambiente.Errori)
            Assert.Equal(salvato, IO.File.Exists(modIO.sFile))
            Assert.Equal(If(chiuso, ConnectionState.Closed, ConnectionState.Open), ZenvozoIO.connUte.State)
            Assert.Equal(If(chiuso, ConnectionState.Closed, ConnectionState.Open), modIO.connAcu.State)
        Finally
            If main.IsDisposed Then
                ' The next test starts as the program does, with the connections open again.
                Using New FrmSplash()
                End Using
            Else
                main.Hide()
            End If
        End Try
    End Sub

    ' New and Open while a detail form is open: the façade and the wall of area 0 close with the
    ' project they show, and the project data typed in FrmProgEcho stay in the project they were
    ' typed for; the opened file keeps its own data and calculations.
    <Fact>
    Public Sub NuovoEApriConUnCalcoloAperto()
        Dim main = Mostra()
        Try
            modEcho.Prog = Progetto(0)
            Dim atteso = Contenuto(modEcho.Prog)
            Dim file = Ambiente.FileTemp(".echo")
            modIO.sFile = file
            Attendi(modIO.SalvaProgEcho())
            main.CaricaAlbero()
            Seleziona(main, "ndCalc", "ndD2mn", "0")
            Ambiente.Risposte.Enqueue(DialogResult.No)
            Chiama(main, "RapProgToolStripMenuItem_Click", Nothing, EventArgs.Empty)
            modEcho.Prog.calcoli(2).Add(New ClsDivisorio(2) With {.Descr = "Parete senza area"})
            main.CaricaAlbero()
            Seleziona(main, "ndCalc", "ndRwPar", "0")
            Ambiente.Risposte.Enqueue(DialogResult.No)
            Chiama(main, "ClassProgToolStripMenuItem_Click", Nothing, EventArgs.Empty)
            Assert.Empty(modEcho.Prog.calcoli(2))
            Seleziona(main, "ndProg")
            Dim f = Forms.FrmProgEcho
            f.TxtDescr.Text = "Casa Rossi" : Alza(f.TxtDescr, "Validated")
            f.TxtCommitt.Text = "Mario Rossi" : Alza(f.TxtCommitt, "Validated")

            Ambiente.Risposte.Enqueue(DialogResult.No)
            ScegliFile(file)
            Chiama(main, "OpenFile", Nothing, EventArgs.Empty)
            Pompa(Function() main.Text.EndsWith(file))
            Seleziona(main, "ndCalc", "ndD2mn", "0")

            Assert.Equal(atteso, Contenuto(modEcho.Prog))
            Assert.Empty(Ambiente.Errori)
        Finally
            main.Hide()
        End Try
    End Sub

    ' The prompt of a new project: Cancel keeps the project, Yes saves it before the new one.
    <Theory>
    <InlineData(DialogResult.Cancel, False)>
    <InlineData(DialogResult.Yes, True)>
    Public Sub NuovoProgettoChiedeDiSalvare(risposta As DialogResult, nuovo As Boolean)
        Dim main = Avvia()
        Dim vecchio = modEcho.Prog
        vecchio.calcoli(3).Add(New ClsCalpestio(3) With {.Descr = "Solaio 1"})
        Dim file = Ambiente.FileTemp(".echo")
        modIO.sFile = file
        Ambiente.Risposte.Enqueue(risposta)

        Chiama(main, "ClassProgToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        Pompa(Function() nuovo = (modEcho.Prog IsNot vecchio) AndAlso Ambiente.Messaggi.Count > 0)

        Assert.Equal(nuovo, IO.File.Exists(file))
        Assert.Equal(If(nuovo, 1, 0), modEcho.Prog.Bclass)
    End Sub

    ' The project data typed in FrmProgEcho go to the project, and are shown again on activation.
    <Fact>
    Public Sub DatiDiProgettoNelProgetto()
        Dim main = Avvia()
        ' PulisciForm closes the shown form before a new project; here it is hidden, so it goes by hand.
        Forms.FrmProgEcho.Dispose()
        Chiama(main, "ClassProgToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        Dim f = Forms.FrmProgEcho
        Chiama(f, "FrmProg_Activated", f, EventArgs.Empty)
        f.TxtDescr.Text = "  Scuola media  " : Chiama(f, "TxtDescr_Validated", f.TxtDescr, EventArgs.Empty)
        f.TxtCommitt.Text = "Comune" : Chiama(f, "TxtCommitt_Validated", f.TxtCommitt, EventArgs.Empty)
        f.TxtEmail.Text = "u@c.it" : Chiama(f, "TxtEmail_Validated", f.TxtEmail, EventArgs.Empty)
        f.TxtComm.Text = "lotto 2" : Chiama(f, "TxtComm_Validated", f.TxtComm, EventArgs.Empty)
        ' With classification the intended uses 4 and 5 are not offered: code 6 is the fourth item.
        Assert.Equal({1, 2, 3, 6, 7}, f.CboDestUso.Items.Cast(Of ClsCboItem).Select(Function(i) CInt(i.indice)))
        f.CboDestUso.SelectedIndex = 3
        f.chkCAM.Checked = True : f.chkUte.Checked = True : f.chkDPCM.Checked = False

        Dim p = modEcho.Prog
        Assert.Equal({"Scuola media", "Comune", "u@c.it", "lotto 2"}, {p.Descr, p.Anagr.committente, p.Anagr.email, p.Anagr.commento})
        Assert.Equal(6, p.DestUso)
        Assert.Equal({False, True, True}, {p.bDPCM, p.bCAM, p.bUte})

        p.Descr = "Palestra" : p.DestUso = 7
        Chiama(f, "FrmProg_Activated", f, EventArgs.Empty)
        Assert.Equal("Palestra", f.TxtDescr.Text)
        Assert.Equal("7", CType(f.CboDestUso.SelectedItem, ClsCboItem).indice.ToString())
    End Sub

    ' On-site tests: the confidence level goes to the project and to each of its samples.
    <Fact>
    Public Sub LivelloDiFiduciaNeiCampioni()
        Dim main = Avvia()
        Chiama(main, "ClassCollToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        Dim p = modEcho.Prog
        p.calcoli(1).Add(New ClsCampione(0) With {.Descr = "Facciata 1", .Tipo = 1})
        p.calcoli(3).Add(New ClsCampione(0) With {.Descr = "Solaio 1", .Tipo = 3})
        Dim f = Forms.FrmProgEcho
        Chiama(f, "FrmProg_Activated", f, EventArgs.Empty)

        f.CboBfiducia.SelectedIndex = 10

        Assert.Equal(10, p.Bfiducia)
        Assert.Equal({10, 10}, {p.calcoli(1)(0), p.calcoli(3)(0)}.Select(Function(c) CInt(CType(c, ClsCampione).Bfiducia)))
    End Sub

    ' FrmRap on the category node nodo, as the tree opens it.
    Private Shared Function ApriCategoria(main As FrmMainEcho, nodo As String) As FrmRap
        main.TrvProg.SelectedNode = main.TrvProg.Nodes("ndCalc").Nodes(nodo)
        Dim f = Forms.FrmRap
        Chiama(f, "FrmRap_Activated", f, EventArgs.Empty)
        Return f
    End Function

    Private Shared Function Testi(nodo As TreeNode) As String()
        Return nodo.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray()
    End Function

    ' Add, rename (names kept unique) and reorder the calculations of a category; list, grid and tree agree.
    <Fact>
    Public Sub CalcoliDiUnaCategoria()
        Dim main = Avvia()
        Chiama(main, "RapProgToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        Dim f = ApriCategoria(main, "ndRwPar")
        Dim nodo = main.TrvProg.Nodes("ndCalc").Nodes("ndRwPar")
        Dim lista = modEcho.Prog.calcoli(2)

        Chiama(f, "BtnNuovo_Click", f.BtnNuovo, EventArgs.Empty)
        Chiama(f, "BtnNuovo_Click", f.BtnNuovo, EventArgs.Empty)
        Assert.Equal({"Nuovo potere fonoisolante dei divisori", "Nuovo potere fonoisolante dei divisori (2)"}, Testi(nodo))
        Assert.All(lista, Sub(c) Assert.Equal(2, CType(c, ClsDivisorio).Tipo))

        f.GrdRap.Rows(1).Cells(0).Value = "Parete bagno"
        Chiama(f, "GrdRap_CellEndEdit", f.GrdRap, New DataGridViewCellEventArgs(0, 1))
        f.GrdRap.Rows(0).Cells(0).Value = "Parete bagno"
        Chiama(f, "GrdRap_CellEndEdit", f.GrdRap, New DataGridViewCellEventArgs(0, 0))
        Assert.Equal({"Parete bagno (2)", "Parete bagno"}, lista.Select(Function(c) c.Descr))

        f.GrdRap.CurrentCell = f.GrdRap.Rows(1).Cells(0)
        Chiama(f, "BtnSu_Click", f.btnSu, EventArgs.Empty)
        Assert.Equal({"Parete bagno", "Parete bagno (2)"}, lista.Select(Function(c) c.Descr))
        Assert.Equal({"Parete bagno", "Parete bagno (2)"}, Testi(nodo))
        Assert.Equal({"Parete bagno", "Parete bagno (2)"}, f.GrdRap.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)))
        Assert.Equal(0, f.GrdRap.CurrentCell.RowIndex)
    End Sub

    ' Open, duplicate and delete from the grid's buttons and from the tree's context menu.
    <Fact>
    Public Sub ApriDuplicaEliminaUnCalcolo()
        Dim main = Avvia()
        Chiama(main, "RapProgToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        Dim f = ApriCategoria(main, "ndLnw")
        Dim nodo = main.TrvProg.Nodes("ndCalc").Nodes("ndLnw")
        Dim lista = modEcho.Prog.calcoli(3)
        f.Aggiungi(New ClsCalpestio(13) With {.Descr = "Solaio 1", .Vol = 40})
        f.Aggiungi(New ClsCalpestio(3) With {.Descr = "Solaio 2"})

        Chiama(f, "GrdRap_CellClick", f.GrdRap, New DataGridViewCellEventArgs(5, 0))
        Assert.Equal({"Solaio 1", "Solaio 2", "Solaio 1 (2)"}, Testi(nodo))
        Assert.Equal({13, 40}, {lista(2).Tipo, CType(lista(2), ClsCalpestio).Vol})
        Assert.NotSame(lista(0), lista(2))

        Ambiente.Risposte.Enqueue(DialogResult.No)
        Chiama(f, "GrdRap_CellClick", f.GrdRap, New DataGridViewCellEventArgs(6, 1))
        Assert.Equal(3, lista.Count)
        Ambiente.Risposte.Enqueue(DialogResult.Yes)
        Chiama(f, "GrdRap_CellClick", f.GrdRap, New DataGridViewCellEventArgs(6, 1))
        Assert.Equal({"Solaio 1", "Solaio 1 (2)"}, Testi(nodo))
        Assert.Equal({"Eliminare il calcolo 'Solaio 2'?", "Eliminare il calcolo 'Solaio 2'?"}, Ambiente.Messaggi)

        main.TrvProg.SelectedNode = nodo.Nodes(1)
        Chiama(main, "DuplicaToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        Ambiente.Risposte.Enqueue(DialogResult.Yes)
        main.TrvProg.SelectedNode = nodo.Nodes(0)
        Chiama(main, "EliminaToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        Assert.Equal({"Solaio 1 (2)", "Solaio 1 (2) (2)"}, lista.Select(Function(c) c.Descr))
        Assert.Equal({"Solaio 1 (2)", "Solaio 1 (2) (2)"}, Testi(nodo))

        f = ApriCategoria(main, "ndLnw")
        Chiama(f, "GrdRap_CellClick", f.GrdRap, New DataGridViewCellEventArgs(4, 1))
        Assert.Same(nodo.Nodes(1), main.TrvProg.SelectedNode)
        Assert.Equal({3, 1}, {CInt(Forms.FrmCalpestio.TipoRap), Forms.FrmCalpestio.ID})
    End Sub

    ' Deleting a façade also deletes, if confirmed, the corner rooms that use it, and renumbers the others' façades.
    <Fact>
    Public Sub EliminaFacciataUsataNegliAngoli()
        Dim main = Avvia()
        Chiama(main, "RapProgToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        Dim p = modEcho.Prog
        For Each d In {"F0", "F1", "F2"}
            p.calcoli(1).Add(New ClsFacciata With {.Descr = d})
        Next
        p.calcoli(10).Add(New ClsFaccAngolo With {.Descr = "A", .IFacc = {0, 2, -1}, .piano = 0, .ambiente = 0})
        p.calcoli(10).Add(New ClsFaccAngolo With {.Descr = "B", .IFacc = {1, 2, -1}, .piano = 0, .ambiente = 0})
        main.CaricaAlbero()
        Dim f = ApriCategoria(main, "ndD2mn")
        Ambiente.Risposte.Enqueue(DialogResult.Yes) : Ambiente.Risposte.Enqueue(DialogResult.Yes)

        f.Elimina(1)

        Assert.Equal({"F0", "F2"}, p.calcoli(1).Select(Function(c) c.Descr))
        Assert.Equal("A", p.calcoli(10).Single().Descr)
        Assert.Equal({0, 1, -1}, CType(p.calcoli(10).Single(), ClsFaccAngolo).IFacc)
        Assert.Equal("Calcolo 'F1' utilizzato nei calcoli di ambienti d'angolo, eliminare ovunque?", Ambiente.Messaggi(1))
    End Sub

    ' A duplicate has its own user limit: it starts with the original's, and a change on either
    ' leaves the other alone (the column of the user limit differs by kind).
    <Fact>
    Public Sub CopiaConLimiteUtenteProprio()
        Dim calcoli As ClsRap() = {New ClsDivisorio(2), New ClsCalpestio(3), New ClsFacciata, New ClsImpianto, New ClsFaccAngolo}
        Dim colonne As Byte() = {4, 3, 2, 2, 2}
        For i = 0 To 4
            Dim c = calcoli(i), k = colonne(i)
            c.DestUso = 1 : c(1, k) = 45
            Dim copia = CType(c.Clone(), ClsRap), iniziale = copia(1, k)
            copia(1, k) = 50
            Assert.Equal({45.0, 45.0, 50.0}, {iniziale, c(1, k), copia(1, k)})
        Next
    End Sub

    ' A value read from the user archive.
    Private Shared Function Archivio(sql As String, descr As String) As Object
        Using cmd As New SQLite.SQLiteCommand(sql, ZenvozoIO.connUte)
            cmd.Parameters.AddWithValue("@d", descr)
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ' The calculations go to the user archive; names already there are asked through FrmSalvaProgToArch
    ' (yes, yes to all, no, no to all); no to all stops the save, the later lists included.
    <Theory>
    <InlineData("Sì,No", 60.0, 30.0, 2)>
    <InlineData("Sì a tutti", 60.0, 50.0, 1)>
    <InlineData("No a tutti", 40.0, 30.0, 1)>
    Public Sub CalcoliInArchivio(risposte As String, volFacciata As Double, volParete As Double, domande As Integer)
        Avvia()
        Dim n = Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim facc As New ClsFacciata With {.Descr = "Facciata " & n, .Vol = 40}
        Dim par As New ClsDivisorio(2) With {.Descr = "Parete " & n, .Vol = 30}
        facc.elementi.Add(New ClsPareteAcu With {.cat = "SE", .Descr = "Finestra", .Area = 2})
        facc.elemAddEst.Add(New ClsPareteAcu) : facc.elemAddInt.Add(New ClsPareteAcu)
        modEcho.Prog.calcoli(1).Add(facc) : modEcho.Prog.calcoli(2).Add(par)
        modIO.SalvaArch()
        Assert.Equal({"Salvataggio completato"}, Ambiente.Messaggi)
        Assert.Equal(40.0, CDbl(Archivio("SELECT vol FROM facciate WHERE descr=@d", facc.Descr)))
        facc.Vol = 60 : par.Vol = 50

        Dim chieste = RispondiArchivio(risposte.Split(","c))
        modIO.SalvaArch()

        Assert.Equal(domande, chieste.Count)
        Assert.Equal($"Elemento 'Facciata {n}' già presente, sovrascrivere?", chieste(0))
        Assert.Equal(volFacciata, CDbl(Archivio("SELECT vol FROM facciate WHERE descr=@d", facc.Descr)))
        Assert.Equal(volParete, CDbl(Archivio("SELECT vol FROM divisori WHERE descr=@d", par.Descr)))
    End Sub

    ' Only the user structures (category ending in U) of the project go to the archive.
    <Fact>
    Public Sub StruttureInArchivio()
        Avvia()
        Dim n = Guid.NewGuid().ToString("N").Substring(0, 8)
        modEcho.Prog.ParProg.Add(New ClsPareteAcu With {.cat = "TPU", .Descr = "Muro " & n})
        modEcho.Prog.ParProg.Add(New ClsPareteAcu With {.cat = "TPS", .Descr = "Catalogo " & n})

        Ambiente.Principale.mnuItemSalvaParArch.PerformClick()
        Dim chieste = RispondiArchivio("No")
        Ambiente.Principale.mnuItemSalvaParArch.PerformClick()

        Assert.Equal(1L, CLng(Archivio("SELECT COUNT(*) FROM pareti WHERE descr=@d", "Muro " & n)))
        Assert.Equal(0L, CLng(Archivio("SELECT COUNT(*) FROM pareti WHERE descr=@d", "Catalogo " & n)))
        Assert.Equal({$"Elemento 'Muro {n}' già presente, sovrascrivere?"}, chieste)
        Assert.Equal({"Salvataggio completato"}, Ambiente.Messaggi)
    End Sub

    ' One calculation saved to the archive from FrmRap, loaded back through FrmApriElem (filter,
    ' partition type: an impact calculation becomes a floor), then deleted from the archive.
    <Fact>
    Public Sub CalcoliDallArchivio()
        Dim main = Avvia()
        Chiama(main, "RapProgToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        Dim n = Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim f = ApriCategoria(main, "ndLnw")
        f.Aggiungi(New ClsCalpestio(3) With {.Descr = "Calpestio " & n, .Vol = 55})
        Chiama(f, "GrdRap_CellClick", f.GrdRap, New DataGridViewCellEventArgs(7, 0))
        f = ApriCategoria(main, "ndRwSol")
        f.Aggiungi(New ClsDivisorio(0) With {.Descr = "Solaio " & n, .Vol = 35})
        main.TrvProg.SelectedNode = main.TrvProg.Nodes("ndCalc").Nodes("ndRwSol").Nodes(0)
        Chiama(main, "SalvaInArchivioToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        Assert.Equal({"Salvataggio completato", "Salvataggio completato"}, Ambiente.Messaggi)

        Chiama(main, "RapProgToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        f = ApriCategoria(main, "ndRwSol")
        Dim ae = Forms.FrmApriElem
        ae.tipoRap = 0
        ae.Show()
        ae.txtFiltro.Text = n
        Assert.Equal({"Solaio " & n}, ae.grdElem.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("colDescr").Value)))
        Ambiente.Spunta(ae.grdElem, 0, "colChk")
        Assert.Equal({True, True}, {ae.btnApri.Enabled, ae.btnElim.Enabled})
        Ambiente.Alza(ae.btnApri, "Click")
        ae.RbtPartizLnw.Checked = True
        Assert.Equal({"Calpestio " & n}, ae.grdElem.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("colDescr").Value)))
        Ambiente.Spunta(ae.grdElem, 0, "colChk")
        Ambiente.Alza(ae.btnApri, "Click")

        Dim lista = modEcho.Prog.calcoli(0)
        Assert.Equal({"Solaio " & n, "Calpestio " & n}, lista.Select(Function(c) c.Descr))
        Assert.All(lista, Sub(c) Assert.Equal(0, CType(c, ClsDivisorio).Tipo))
        Assert.Equal(35.0, CType(lista(0), ClsDivisorio).Vol)
        Assert.Equal({"Solaio " & n, "Calpestio " & n}, Testi(main.TrvProg.Nodes("ndCalc").Nodes("ndRwSol")))

        Assert.True(ae.btnElim.Enabled)
        Ambiente.Risposte.Enqueue(DialogResult.Yes)
        Ambiente.Alza(ae.btnElim, "Click")
        ae.Close()
        Assert.Equal(0, ae.grdElem.Rows.Count)
        Assert.Equal(0L, CLng(Archivio("SELECT COUNT(*) FROM calpestio WHERE descr=@d", "Calpestio " & n)))
    End Sub

    ' Deleting from a list longer than the window: every calculation ticked with the select-all box is deleted.
    <Fact>
    Public Sub EliminaTuttiICalcoliDellArchivio()
        Avvia()
        Dim n = Guid.NewGuid().ToString("N").Substring(0, 8)
        For i = 1 To 25
            Dim d As New ClsDivisorio(0) With {.Descr = "Solaio " & n & " " & i}
            d.Salva(ZenvozoIO.connUte, ZenvozoIO.Salva.Yes)
        Next
        Dim ae = Forms.FrmApriElem
        ae.tipoRap = 0
        ae.Show()
        ae.txtFiltro.Text = n
        Assert.Equal(25, ae.grdElem.Rows.Count)
        ae.ChkSel.Checked = True
        Ambiente.Risposte.Enqueue(DialogResult.Yes)
        Ambiente.Alza(ae.btnElim, "Click")
        ae.Close()
        Assert.Equal(0L, CLng(Archivio("SELECT COUNT(*) FROM divisori WHERE descr LIKE @d", "Solaio " & n & " %")))
    End Sub

    ' Façades in a new user's archive (no façade tables yet): a façade with no elements is saved
    ' first, and a façade with a window saved after it comes back from the archive with its element.
    <Fact>
    Public Sub FacciateInArchivioNuovo()
        Dim main = Avvia()
        Dim tabelle = New SQLite.SQLiteCommand("SELECT group_concat('DROP TABLE ' || name || ';', '') FROM sqlite_master WHERE type='table' AND name LIKE 'facc%'", ZenvozoIO.connUte).ExecuteScalar()
        If tabelle IsNot DBNull.Value Then Call New SQLite.SQLiteCommand(CStr(tabelle), ZenvozoIO.connUte).ExecuteNonQuery()
        Chiama(main, "RapProgToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        Dim n = Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim f = ApriCategoria(main, "ndD2mn")
        f.Aggiungi(New ClsFacciata With {.Descr = "Vuota " & n})
        Chiama(f, "GrdRap_CellClick", f.GrdRap, New DataGridViewCellEventArgs(7, 0))
        Dim facc As New ClsFacciata With {.Descr = "Facciata " & n, .Vol = 40}
        facc.elementi.Add(New ClsPareteAcu With {.cat = "SE", .Descr = "Finestra", .Area = 2})
        facc.elemAddEst.Add(New ClsPareteAcu) : facc.elemAddInt.Add(New ClsPareteAcu)
        f.Aggiungi(facc)
        Chiama(f, "GrdRap_CellClick", f.GrdRap, New DataGridViewCellEventArgs(7, 1))
        Assert.Equal({"Salvataggio completato", "Salvataggio completato"}, Ambiente.Messaggi)

        modEcho.Prog.calcoli(1).Clear()
        Dim ae = Forms.FrmApriElem
        ae.tipoRap = 1
        ae.Show()
        ae.txtFiltro.Text = n
        Assert.Equal({"Vuota " & n, "Facciata " & n}, ae.grdElem.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("colDescr").Value)))
        Ambiente.Spunta(ae.grdElem, 1, "colChk")
        Ambiente.Alza(ae.btnApri, "Click")
        ae.Close()

        Dim letto = CType(modEcho.Prog.calcoli(1).Single(), ClsFacciata)
        Assert.Equal({"Facciata " & n, "Finestra"}, {letto.Descr, letto.elementi.Single().Descr})
        Assert.Equal(2.0, letto.elementi(0).Area)

        ' A façade table of an older layout refuses the insert: the save stops, and no element is left without its façade.
        Call New SQLite.SQLiteCommand("DROP TABLE facciate; CREATE TABLE facciate (ID INT, descr TEXT)", ZenvozoIO.connUte).ExecuteNonQuery()
        Assert.ThrowsAny(Of SQLite.SQLiteException)(Sub() letto.Salva(ZenvozoIO.connUte, ZenvozoIO.Salva.Nulla))
        Assert.Equal(0L, CLng(New SQLite.SQLiteCommand("SELECT COUNT(*) FROM faccElem WHERE ID=1", ZenvozoIO.connUte).ExecuteScalar()))
        Call New SQLite.SQLiteCommand("DROP TABLE facciate", ZenvozoIO.connUte).ExecuteNonQuery()
    End Sub

    ' When the chosen file cannot be written, the project is kept in a time-stamped file beside it.
    <Fact>
    Public Sub SalvataggioRecuperatoInAltroFile()
        Dim main = Avvia()
        modEcho.Prog.Descr = "Villa"
        Dim cartella = Ambiente.FileTemp(".echo")
        IO.Directory.CreateDirectory(cartella)
        modIO.sFile = cartella

        Chiama(main, "SaveToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        Pompa(Function() Ambiente.Messaggi.Contains("Salvataggio completato"))

        Dim recuperato = modIO.sFile
        Assert.StartsWith(cartella.Substring(0, cartella.Length - 5), recuperato)
        Assert.Equal("Problema di salvataggio: progetto recuperato nel file: " & recuperato, Ambiente.Messaggi(1))
        Ambiente.Attendi(modIO.ApriProgEcho())
        Assert.Equal("Villa", modEcho.Prog.Descr)
    End Sub

    ' Numbers typed in the grid (units in classification, the index of services); text counts as 0.
    <Theory>
    <InlineData("ndD2mn", 2, "3", 3.0)>
    <InlineData("ndLc", 3, "31", 31.0)>
    <InlineData("ndLd", 3, "forte", 0.0)>
    Public Sub NumeriScrittiNellaGriglia(nodo As String, colonna As Integer, testo As String, atteso As Double)
        Dim main = Avvia()
        Chiama(main, "ClassProgToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        Dim f = ApriCategoria(main, nodo)
        Chiama(f, "BtnNuovo_Click", f.BtnNuovo, EventArgs.Empty)
        Dim calc = modEcho.Prog.calcoli(modEcho.nodesMapping(nodo)).Single()
        calc.Indice = 25

        f.GrdRap.Rows(0).Cells(colonna).Value = testo
        Chiama(f, "GrdRap_CellEndEdit", f.GrdRap, New DataGridViewCellEventArgs(colonna, 0))

        Assert.Equal(atteso, If(colonna = 2, calc.Mui, calc.Indice))
        Assert.Equal(atteso, CDbl(f.GrdRap.Rows(0).Cells(colonna).Value))
    End Sub

    ' An on-site project: a sample saved to the archive from FrmRap comes back with its measurements.
    <Fact>
    Public Sub CampioneDallArchivio()
        Dim main = Avvia()
        Chiama(main, "ClassCollToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        Dim n = Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim f = ApriCategoria(main, "ndD2mn")
        Chiama(f, "BtnNuovo_Click", f.BtnNuovo, EventArgs.Empty)
        Dim camp = CType(modEcho.Prog.calcoli(1).Single(), ClsCampione)
        camp.Descr = "Facciata " & n : camp.Mh = 2 : camp.X(1) = 41 : camp.X(2) = 43
        f.Salva(0)

        Chiama(main, "ClassCollToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        f = ApriCategoria(main, "ndD2mn")
        Dim ae = Forms.FrmApriElem
        ae.tipoRap = 1
        ae.Show()
        ae.txtFiltro.Text = n
        Ambiente.Spunta(ae.grdElem, 0, "colChk")
        Assert.Equal({True, True}, {ae.btnApri.Enabled, ae.btnElim.Enabled})
        Ambiente.Alza(ae.btnApri, "Click")
        Ambiente.Risposte.Enqueue(DialogResult.Yes)
        Ambiente.Alza(ae.btnElim, "Click")
        ae.Close()

        Assert.Equal(0L, CLng(Archivio("SELECT COUNT(*) FROM calc WHERE descr=@d", "Facciata " & n)))
        Dim letto = CType(modEcho.Prog.calcoli(1).Single(), ClsCampione)
        Assert.Equal({"Facciata " & n, "1", "2", "41", "43"}, {letto.Descr, CStr(letto.Tipo), CStr(letto.Ch), CStr(letto.X(1)), CStr(letto.X(2))})
        Assert.Equal(camp.Xh, letto.Xh)
        Assert.Equal({"Facciata " & n}, Testi(main.TrvProg.Nodes("ndCalc").Nodes("ndD2mn")))
    End Sub

    ' A sample of type 8 (the second room type) comes back from the archive with its room type and
    ' its measurements.
    <Fact>
    Public Sub CampioneSecondoTipoAmbienteDallArchivio()
        Avvia()
        Dim descr = "Solaio " & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim camp As New ClsCampione(3) With {.Descr = descr, .Tipo = 8, .Mh = 2, .bTipoAmb = 2}
        camp.X(1) = 58 : camp.X(2) = 60
        camp.Salva(ZenvozoIO.connUte, CType(0, ZenvozoIO.Salva))
        Dim letto As New ClsCampione(3) With {.Tipo = 8}
        letto.Apri(ZenvozoIO.connUte, 8, CInt(Archivio("SELECT ID FROM calc WHERE descr=@d", descr)))
        Assert.Equal({2.0, 58.0, 60.0}, {CDbl(letto.bTipoAmb), letto.X(1), letto.X(2)})
    End Sub

    ' A project file of an older version, with neither the corner-facade table nor the walls table,
    ' still gets its catalogue from the walls that its calculations use.
    <Fact>
    Public Sub ProgettoSenzaAngoliNeParetiRicostruisceIlCatalogo()
        Avvia()
        Dim facc As New ClsFacciata With {.Descr = "Facciata nord", .Vol = 45}
        facc.elementi.Add(New ClsPareteAcu With {.cat = "TPU", .Descr = "Muro in laterizio", .Area = 10})
        facc.elemAddEst.Add(New ClsPareteAcu) : facc.elemAddInt.Add(New ClsPareteAcu)
        modEcho.Prog.calcoli(1).Add(facc)
        modIO.sFile = Ambiente.FileTemp(".echo")
        Ambiente.Attendi(modIO.SalvaProgEcho())
        Using cnn As New SQLite.SQLiteConnection("Data Source=" & modIO.sFile)
            cnn.Open()
            Call New SQLite.SQLiteCommand("DROP TABLE faccAngoli; DROP TABLE pareti", cnn).ExecuteNonQuery()
        End Using
        SQLite.SQLiteConnection.ClearAllPools()

        Ambiente.Attendi(modIO.ApriProgEcho())
        Assert.Equal("Facciata nord", modEcho.Prog.calcoli(1).Single().Descr)
        Assert.Equal({"TPU:Muro in laterizio"}, modEcho.Prog.ParProg.Select(Function(x) x.cat & ":" & x.Descr))
    End Sub
End Class
