Imports System.Data.SQLite
Imports Echo
Imports it.zenvozo.base
Imports Xunit

' The project's structures (FrmAbaco/UcAbaco), the wall editor FrmPareteAcu
' with UcParete, Rw and Ln,eq,0,w from surface mass, and picking a structure (FrmElem).
Public Class StruttureTests
    Implements IDisposable
    ''' <summary>
    ''' Binding flags that cover public and non-public instance members. Every reflection helper
    ''' below uses them, so private handlers, designer fields and Form.OnActivated can all be
    ''' reached.
    ''' </summary>
    Private Const Priv = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance

    ' Runs azione on the first visible form of type T (and scelta) once it shows: modal dialogs block the test.
    Private Shared Sub Quando(Of T As Form)(azione As Action(Of T), Optional scelta As Func(Of Form, Boolean) = Nothing)
        ' This is a WinForms timer, so Tick runs on the UI thread, including inside the message
        ' loop that a modal ShowDialog runs. Call Quando before the click that opens the dialog,
        ' because that click does not return until the dialog closes.
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                ' When scelta is Nothing, any visible T matches. Forms not yet
                                ' shown are skipped, so the timer keeps ticking every 50 ms until
                                ' the wanted form appears.
                                Dim f = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Visible AndAlso (scelta Is Nothing OrElse scelta(x)))
                                If f Is Nothing Then Return
                                ' The timer is stopped before the action runs, so each Quando
                                ' handles one form. A dialog opened from inside the action needs
                                ' its own Quando, registered inside that action before its click,
                                ' as the nested calls in the tests do.
                                tm.Stop()
                                tm.Dispose()
                                ' Without a window manager Xvfb activates no window: the activation is raised here.
                                If Form.ActiveForm IsNot f Then GetType(Form).GetMethod("OnActivated", Priv).Invoke(f, {EventArgs.Empty})
                                ' An exception is printed rather than rethrown. Rethrowing from a
                                ' Tick handler would escape into whichever message loop is
                                ' running; instead the test's later assertions show the failure.
                                Try
                                    azione(f)
                                Catch ex As Exception
                                    Console.WriteLine(ex.ToString)
                                End Try
                                ' A dialog left open (a job that broke) is closed, so the test fails instead of waiting.
                                If f.Visible Then f.Close()
                            End Sub
        tm.Start()
    End Sub

    ' Runs a form's own private event handler, as the control's event would.
    Private Shared Sub Evento(o As Object, gestore As String, ParamArray argomenti As Object())
        ' GetMethod returns Nothing for an unknown name, and Invoke then fails, so a renamed
        ' handler breaks the test at this call. Pass the sender and EventArgs the handler expects.
        o.GetType().GetMethod(gestore, Priv).Invoke(o, argomenti)
    End Sub

    ''' <summary>
    ''' The field is looked up by its plain name first and then with a leading underscore, the name
    ''' VB gives the backing field of a WithEvents variable. The value is then cast to T.
    ''' </summary>
    Private Shared Function Campo(Of T)(o As Object, nome As String) As T
        Return CType(If(o.GetType().GetField(nome, Priv), o.GetType().GetField("_" & nome, Priv)).GetValue(o), T)
    End Function

    ''' <summary>
    ''' Shared, so the main window's first show, and the cleanup of what its Load opens, happen once
    ''' for every test in the class.
    ''' </summary>
    Private Shared principaleMostrato As Boolean

    ' FrmAbaco is an MDI child of the main window, which must be shown (once: its Load tries the runner's command line).
    Private Shared Function Abaco() As FrmAbaco
        Ambiente.Avvia()
        If Not principaleMostrato Then
            ' Forms already open are recorded here, so only those opened by the main window's Load
            ' are closed afterwards.
            Dim aperte = Application.OpenForms.Cast(Of Form).ToList
            Ambiente.Principale.Show()
            Application.DoEvents()
            ' Its Load takes the runner's command line for a project file: what that opens is closed.
            For Each x In Application.OpenForms.Cast(Of Form).Except(aperte).Where(Function(y) y IsNot Ambiente.Principale).ToList
                x.Close()
            Next
            principaleMostrato = True
            ' Avvia runs again after those forms are closed, so the test starts from a fresh Avvia
            ' rather than from the state the first Load left.
            Ambiente.Avvia()
        End If
        ' The window is shown on every call because Dispose hides it after each test.
        Ambiente.Principale.Show()
        ' One FrmPopup shown from now on is closed as soon as it appears.
        Quando(Of FrmPopup)(Sub(f) f.Close())
        ' My.Forms hands out the default instance. Once a test closes it, the next access creates
        ' a new one, so each test gets a fresh FrmAbaco.
        Dim frm = Echo.My.MyProject.Forms.FrmAbaco
        frm.Show()
        ' DoEvents lets Load and the first paint run before the test touches the grid.
        Application.DoEvents()
        Return frm
    End Function

    ' The main window shown for FrmAbaco is hidden again for the other tests.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' xUnit creates an instance per test and disposes it afterwards, so the main window is
        ' hidden after every test of this class.
        Ambiente.Principale.Hide()
    End Sub

    Private Shared Sub Clic(uc As UcAbaco, colonna As String, riga As Integer)
        ' The column is found by its name and passed as its index, as a real click on that cell
        ' would report it.
        Evento(uc, "GrdElem_CellClick", uc.GrdElem, New DataGridViewCellEventArgs(uc.GrdElem.Columns(colonna).Index, riga))
        ' DoEvents lets any work the handler posted finish before the next step.
        Application.DoEvents()
    End Sub

    Private Shared Function Muro(descr As String, rw As Double) As ClsPareteAcu
        ' The tests treat cat "TPU" with Orient 1 as a wall. The import test shows Orient 0
        ' mapping to "TSU".
        Dim p As New ClsPareteAcu With {.cat = "TPU", .Orient = 1}
        p.Descr = descr
        p.Acu.Rw = rw
        Return p
    End Function

    Private Shared Function Nomi() As String
        ' String.Join writes a Nothing Descr as an empty item. For example, [Muro A (2), Muro A,
        ' blank] gives "Muro A (2)|Muro A|", with the trailing bar.
        Return String.Join("|", modEcho.Prog.ParProg.Select(Function(p) p.Descr))
    End Function

    Private Shared Function Archiviati(descr As String) As Long
        ' Counts the user-archive rows saved under exactly this description. An overwrite keeps
        ' the count at 1, while a duplicate save would raise it to 2.
        Using cmd As New SQLiteCommand("SELECT COUNT(*) FROM pareti WHERE descr=@d", ZenvozoIO.connUte)
            cmd.Parameters.AddWithValue("@d", descr)
            Return CLng(cmd.ExecuteScalar())
        End Using
    End Function

    ' A material of the user archive (UcArchMat makes its table).
    Private Shared Sub Materiale(ID As Integer, cat As String, descr As String, spess As Double, rho As Double)
        Using New UcArchMat()
        End Using
        ' Each row is stored with nr 0 and azienda 'UTE'. The tests pass distinct IDs (101, 102,
        ' 201, 202) so their rows do not collide.
        Using cmd As New SQLiteCommand("INSERT INTO materiali (ID, nr, azienda, cat, descr, spess, rho) VALUES (@ID, 0, 'UTE', @cat, @descr, @spess, @rho)", ZenvozoIO.connUte)
            ' CObj makes the first tuple (String, Object), so the Double and String values of the
            ' other tuples widen to the same element type.
            For Each p In {("@ID", CObj(ID)), ("@cat", cat), ("@descr", descr), ("@spess", spess), ("@rho", rho)}
                cmd.Parameters.AddWithValue(p.Item1, p.Item2)
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    <Fact>
    Public Sub AbacoAggiungeModificaDuplicaEliminaSpostaESalva()
        Dim frm = Abaco()
        Dim prog = modEcho.Prog
        prog.ParProg.Add(Muro("Muro A", 50))
        Dim div As New ClsDivisorio(2) With {.Descr = "Div 1"}
        ' The divider holds a clone, not the list item. Only the "modify everywhere" answer can
        ' carry the new Rw into it.
        div.par(0) = prog.ParProg(0).Clone
        prog.calcoli(2).Add(div)
        Try
            ' btnAgg adds a row without opening a dialog. The FrmPareteAcu registered next is
            ' caught by the colModifica click.
            frm.btnAgg.PerformClick()
            prog.ParProg(1).Descr = "Muro B"
            Quando(Of FrmPareteAcu)(Sub(f)
                                        ' Moving focus off txtRw before OK lets its leave handling
                                        ' take the typed 55.
                                        f.txtRw.Focus()
                                        f.txtRw.Text = "55"
                                        f.txtDescr.Focus()
                                        f.btnOK.PerformClick()
                                    End Sub)
            ' Answers are queued before the click that raises the question, because the handler
            ' asks synchronously. Each queued answer is used in order.
            Ambiente.Risposte.Enqueue(DialogResult.Yes)
            Clic(frm.UcAbaco, "colModifica", 0)
            Clic(frm.UcAbaco, "colDuplica", 0)
            Ambiente.Risposte.Enqueue(DialogResult.Yes)
            Clic(frm.UcAbaco, "colElimina", 1)
            ' BtnSu acts on the current cell, so row 1 (Muro A (2) at this point) moves to the
            ' top.
            frm.UcAbaco.GrdElem.CurrentCell = frm.UcAbaco.GrdElem.Rows(1).Cells(0)
            frm.BtnSu.PerformClick()
            frm.btnAgg.PerformClick()
            Application.DoEvents()
            Clic(frm.UcAbaco, "colSalva", 1)
            ' The archive has "Muro A" already: FrmSalvaProgToArch asks, and "Sì" overwrites it.
            Quando(Of FrmSalvaProgToArch)(Sub(f) f.Controls.OfType(Of Button).First(Function(b) b.Text = "Sì").PerformClick())
            frm.btnSalva.PerformClick()
            Application.DoEvents()

            Assert.Equal(55.0, div.par(0).Rw)
            Assert.Equal("Muro A (2)|Muro A|", Nomi())
            Assert.Equal({"Struttura 'Muro A' utilizzata nel progetto, modificarla ovunque?", "Eliminare la struttura 'Muro B'?",
                          "Salvataggio completato", "Salvataggio completato"}, Ambiente.Messaggi)
            ' Both counts are 1, so overwriting left one Muro A row and the duplicate was saved
            ' once.
            Assert.Equal(1, Archiviati("Muro A"))
            Assert.Equal(1, Archiviati("Muro A (2)"))
            Assert.Equal({"Muro A (2)", "Muro A", Nothing}, frm.UcAbaco.GrdElem.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value))
        Finally
            frm.Close()
        End Try
    End Sub

    ' Declining leaves the calculation's structure and the list as they were; removing a used one empties its slot.
    <Fact>
    Public Sub ModificaRifiutataSiAnnullaEliminazioneSvuotaLaPartizione()
        ' The form is opened only for the setup Abaco performs, then closed at once. The list
        ' events below fire without any grid.
        Abaco().Close()
        Dim prog = modEcho.Prog
        prog.ParProg.Add(Muro("Muro A", 50))
        Dim div As New ClsDivisorio(2) With {.Descr = "Div 1"}
        div.par(0) = prog.ParProg(0).Clone
        div.par(1) = prog.ParProg(0).Clone
        prog.calcoli(2).Add(div)
        ' Replacing an item in use asks first. The queued "No" must be in place before the
        ' assignment.
        Ambiente.Risposte.Enqueue(DialogResult.No)
        prog.ParProg(0) = Muro("Muro A", 60)
        ' Several DoEvents passes let any work posted by the refusal run before the checks.
        For i = 1 To 5
            Application.DoEvents()
        Next
        Assert.Equal(50.0, prog.ParProg(0).Rw)
        Assert.Equal(50.0, div.par(0).Rw)

        Ambiente.Risposte.Enqueue(DialogResult.Yes)
        ' Removal is confirmed with "Yes". Both slots that held clones of Muro A are emptied, not
        ' removed.
        prog.ParProg.RemoveAt(0)
        Assert.Empty(prog.ParProg)
        Assert.Null(div.par(0).Descr)
        Assert.Null(div.par(1).Descr)
        Assert.Equal(10, div.par.Count)
    End Sub

    <Fact>
    Public Sub DaArchivioSiAggiungonoPiuStrutture()
        Dim frm = Abaco()
        ' The same Salva value is passed to both saves, so neither asks about overwriting.
        Dim r As ZenvozoIO.Salva = ZenvozoIO.Salva.NonChiedere
        For Each m In {Muro("Arch 1", 48), Muro("Arch 2", 52)}
            m.materiali.Add(New ClsMateriale With {.cat = "MUR", .Descr = "Mattone", .Spess = 0.12, .Rho = 900})
            m.Salva(ZenvozoIO.connUte, r)
        Next
        Try
            ' The tree is searched in all levels for the "TPU" node. chkSel is ticked before
            ' btnApriMany, and the form is closed explicitly since the pick does not close it.
            Quando(Of FrmArchElem)(Sub(f)
                                       f.trvElem.SelectedNode = f.trvElem.Nodes.Find("TPU", True).First()
                                       f.chkSel.Checked = True
                                       f.btnApriMany.PerformClick()
                                       f.Close()
                                   End Sub)
            frm.btnArch.PerformClick()
            ' Only the two structures saved here are checked, by their "Arch " prefix.
            Dim arch = modEcho.Prog.ParProg.Where(Function(p) p.Descr.StartsWith("Arch ")).ToList
            Assert.Equal({"Arch 1", "Arch 2"}, arch.Select(Function(p) p.Descr).OrderBy(Function(x) x))
            Assert.Equal(52.0, arch.Single(Function(p) p.Descr = "Arch 2").Rw)
            ' 0.12 m × 900 kg/m³
            Assert.Equal(108.0, arch(0).MassaSup, 6)
            Assert.Single(arch(0).materiali)
            ' The grid must show exactly one row per structure in the list after the multiple add.
            Assert.Equal(modEcho.Prog.ParProg.Count, frm.UcAbaco.GrdElem.Rows.Count)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DaFilePanSiImportanoLeStruttureSpuntate()
        Dim frm = Abaco()
        ' The .pan file is a SQLite database. Layers in paretiMat belong to a wall through IDpar
        ' and are ordered by nr. "Altro" has no layers, and only the first two rows get ticked.
        Dim pan = Ambiente.FileTemp(".pan")
        Using c As New SQLiteConnection(ZenvozoIO.StringaConn(ZenvozoIO.TipoConn.SQLite, pan, ""))
            c.Open()
            Using cmd As New SQLiteCommand("CREATE TABLE pareti (ID INT, IDpar INT, cat TEXT, descr TEXT, orient INT, U DOUBLE); CREATE TABLE paretiMat (ID INT, IDpar INT, nr INT, cat TEXT, descr TEXT, spess DOUBLE, rho DOUBLE);" &
                "INSERT INTO pareti VALUES (0, 1, '', 'Muro pan', 1, 0.5), (0, 2, '', 'Solaio pan', 0, 0.8), (0, 3, '', 'Altro', 1, 0.3);" &
                "INSERT INTO paretiMat VALUES (0, 1, 1, 'MUR', 'Mattone', 0.25, 1000), (0, 1, 2, 'INT', 'Intonaco', 0.02, 1500), (0, 2, 1, 'CLS', 'Soletta', 0.2, 2400);", c)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Dim righe As Integer
        Try
            ' The filter matches only forms defined in the same assembly as Form, which is the
            ' platform's file dialog rather than a form of the program. Its empty-text ComboBox
            ' takes the path.
            Quando(Of Form)(Sub(f)
                                f.Controls.OfType(Of ComboBox).First(Function(c) c.Text = "").Text = pan
                                f.Controls.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
                            End Sub, Function(x) x.GetType().Assembly Is GetType(Form).Assembly)
            ' Queued before btnProgPan together with the file dialog's Quando. The two fire one
            ' after the other while the click is running.
            Quando(Of FrmImporta)(Sub(f)
                                      Dim grd = f.Controls.OfType(Of DataGridView).First()
                                      ' righe is read inside the dialog. A value of 3 means every
                                      ' row of pareti was listed, including the unticked one.
                                      righe = grd.Rows.Count
                                      ' Under Mono a click writes the tick straight into the cell.
                                      grd.Rows(0).Cells(0).Value = True
                                      grd.Rows(1).Cells(0).Value = True
                                      f.Controls.OfType(Of Button).First(Function(b) b.Text = "Importa").PerformClick()
                                  End Sub)
            frm.btnProgPan.PerformClick()
            Assert.Equal(3, righe)
            Assert.Equal("Muro pan|Solaio pan", Nomi())
            Dim m = modEcho.Prog.ParProg(0)
            Assert.Equal("TPU", m.cat)
            ' Orient 1 became "TPU" and Orient 0 became "TSU".
            Assert.Equal("TSU", modEcho.Prog.ParProg(1).cat)
            Assert.Equal({"Mattone", "Intonaco"}, m.materiali.Select(Function(x) x.Descr))
            ' 0.25 × 1000 + 0.02 × 1500
            Assert.Equal(280.0, m.MassaSup, 6)
            ' The thickness is the sum of the layers: 0.25 + 0.02 = 0.27 m.
            Assert.Equal(0.27, m.Spess, 6)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub EditorStratiTipoRwELnwDaMassa()
        Dim frm = Abaco()
        ' Both materials go to the user archive under "RES". The editor lists them once that
        ' category and the "ute" source are picked.
        Materiale(101, "RES", "Laterizio", 0.2, 800)
        Materiale(102, "RES", "Intonaco", 0.015, 1400)
        Dim letti As New List(Of String)
        Try
            frm.btnAgg.PerformClick()
            Quando(Of FrmPareteAcu)(Sub(f)
                                        Dim uc = f.UcParete1
                                        uc.cboCat.SelectedItem = "RES - Materiali resilienti"
                                        Dim fonti = uc.Controls.OfType(Of GroupBox).First(Function(g) g.Text = "Provenienza dei dati")
                                        fonti.Controls.OfType(Of RadioButton).First(Function(r) r.Tag = "ute").Checked = True
                                        For Each nome In {"Laterizio", "Intonaco"}
                                            ' Column 1 of grdMat holds the description. Layers are
                                            ' inserted in loop order, so Laterizio becomes layer
                                            ' 1.
                                            Dim riga = uc.grdMat.Rows.Cast(Of DataGridViewRow).First(Function(x) CStr(x.Cells(1).Value) = nome).Index
                                            Evento(uc, "GrdMat_CellClick", uc.grdMat, New DataGridViewCellEventArgs(1, riga))
                                            Campo(Of Button)(uc, "btnInserisci").PerformClick()
                                        Next
                                        ' lblSpess and lblMassaSup are read after both layers are
                                        ' in, giving "0.215 181.00".
                                        letti.Add(f.lblSpess.Text & " " & f.lblMassaSup.Text)
                                        letti.Add((Campo(Of PictureBox)(uc, "picGraf").Image IsNot Nothing).ToString)
                                        ' Choosing "Solaio" is what later shows up as cat "TSU"
                                        ' with Orient 0.
                                        f.cboTipo.SelectedItem = "Solaio"
                                        f.txtDescr.Text = "Solaio 1"
                                        ' Registered before btnRw because FrmRwMassa is modal. Row
                                        ' 5 of grd12354 is the formula whose expected value is
                                        ' traced at the end.
                                        Quando(Of FrmRwMassa)(Sub(r)
                                                                  r.RbtForm12354.Checked = True
                                                                  r.grd12354.Focus()
                                                                  Evento(r, "Grd_CellClick", r.grd12354, New DataGridViewCellEventArgs(0, 5))
                                                                  r.btnOk.Focus()
                                                                  r.btnOk.PerformClick()
                                                              End Sub)
                                        f.btnRw.PerformClick()
                                        ' The same pattern applies to Lnw. The Brosio choice needs
                                        ' no further input.
                                        Quando(Of FrmLnwMassa)(Sub(r)
                                                                   r.RbtFormBrosio.Checked = True
                                                                   r.btnOk.Focus()
                                                                   r.btnOk.PerformClick()
                                                               End Sub)
                                        f.btnLnw.PerformClick()
                                        ' Rw and Lnw are read back from the editor after both
                                        ' dialogs closed.
                                        letti.Add(f.txtRw.Text & " " & f.txtLnw.Text)
                                        f.btnOK.PerformClick()
                                    End Sub)
            ' A "Yes" is queued as the answer to a question this colModifica click may ask.
            Ambiente.Risposte.Enqueue(DialogResult.Yes)
            Clic(frm.UcAbaco, "colModifica", 0)
            ' Opened again, the layers recompute the mass and Rw keeps following its formula.
            Quando(Of FrmPareteAcu)(Sub(f)
                                        letti.Add(f.txtRw.Text & " " & f.txtLnw.Text)
                                        f.btnOK.PerformClick()
                                    End Sub)
            Ambiente.Risposte.Enqueue(DialogResult.Yes)
            Clic(frm.UcAbaco, "colModifica", 0)
            ' Layers: Laterizio 0.2 m × 800 then Intonaco 0.015 m × 1400: 0.215 m, 181 kg/m².
            ' Rw (UNI EN ISO 12354-1, Germany): 30.9 log10(181) − 22.2 = 47.56; Brosio: 160 − 30 log10(181) = 92.27.
            Assert.Equal({"0.215 181.00", "True", "47.6 92.3", "47.6 92.3"}, letti)
            ' Single() also checks that the editing added exactly one structure.
            Dim p = modEcho.Prog.ParProg.Single()
            Assert.Equal({"Laterizio", "Intonaco"}, p.materiali.Select(Function(m) m.Descr))
            Assert.Equal(("Solaio 1", "TSU", 0), (p.Descr, p.cat, p.Orient))
            Assert.Equal(181.0, p.MassaSup, 6)
            Assert.Equal(47.6, p.Rw, 1)
            Assert.Equal(92.3, p.Lnw, 1)
        Finally
            frm.Close()
        End Try
    End Sub

    ' No material picked, or no thickness: the layer is refused with a message.
    <Fact>
    Public Sub StratoSenzaMaterialeOSpessoreRifiutato()
        Ambiente.Avvia()
        Materiale(201, "RES", "Sughero", 0, 120)
        Using f As New FrmPareteAcu With {.Parete = New ClsPareteAcu}
            f.Show()
            Dim uc = f.UcParete1
            ' The first click comes before any material is picked and gives the first message. The
            ' second, with the zero-thickness Sughero picked, gives "Inserire spessore".
            Campo(Of Button)(uc, "btnInserisci").PerformClick()
            uc.cboCat.SelectedItem = "RES - Materiali resilienti"
            uc.Controls.OfType(Of GroupBox).First(Function(g) g.Text = "Provenienza dei dati").Controls.OfType(Of RadioButton).First(Function(r) r.Tag = "ute").Checked = True
            Dim riga = uc.grdMat.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(1).Value = "Sughero").Index
            Evento(uc, "GrdMat_CellClick", uc.grdMat, New DataGridViewCellEventArgs(1, riga))
            Campo(Of Button)(uc, "btnInserisci").PerformClick()
            Application.DoEvents()
            Assert.Equal({"Selezionare il materiale", "Inserire spessore"}, Ambiente.Messaggi)
            Assert.Empty(f.Parete.materiali)
        End Using
    End Sub

    ' Replacing a layer with a material of zero density is refused and the layer stays.
    <Fact>
    Public Sub SostituzioneConDensitaNullaLasciaLoStrato()
        Ambiente.Avvia()
        Materiale(202, "RES", "Senza densità", 0.05, 0)
        Dim p As New ClsPareteAcu
        p.materiali.Add(New ClsMateriale With {.cat = "MUR", .Descr = "Mattone", .Spess = 0.12, .Rho = 900})
        Using f As New FrmPareteAcu With {.Parete = p}
            f.Show()
            Dim uc = f.UcParete1
            uc.cboCat.SelectedItem = "RES - Materiali resilienti"
            uc.Controls.OfType(Of GroupBox).First(Function(g) g.Text = "Provenienza dei dati").Controls.OfType(Of RadioButton).First(Function(r) r.Tag = "ute").Checked = True
            Dim riga = uc.grdMat.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(1).Value = "Senza densità").Index
            Evento(uc, "GrdMat_CellClick", uc.grdMat, New DataGridViewCellEventArgs(1, riga))
            uc.grdStrati.ClearSelection()
            ' The header cell holds the layer number, so the row headed "1" is the only Mattone
            ' layer.
            uc.grdStrati.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.HeaderCell.Value) = "1").Selected = True
            Campo(Of Button)(uc, "btnSostituisci").PerformClick()
            Application.DoEvents()
            ' Exactly one message, and the layer list is unchanged.
            Assert.Equal({"Selezionare un materiale con densità maggiore di zero"}, Ambiente.Messaggi)
            Assert.Equal({"Mattone"}, f.Parete.materiali.Select(Function(m) m.Descr))
        End Using
    End Sub

    Private Shared Function RwMassa(massa As Double) As FrmRwMassa
        Dim f As New FrmRwMassa With {.acu = New ClsAcu With {.MassaSup = massa}}
        f.Show()
        ' Activated is raised directly so the form's activation setup runs before the options are
        ' set. Shown without ShowDialog, it is not activated otherwise.
        GetType(Form).GetMethod("OnActivated", Priv).Invoke(f, {EventArgs.Empty})
        Return f
    End Function

    ' Each method of FrmRwMassa; expected values from ClsAcu's coefficients at the given mass.
    <Theory>
    <InlineData("12354", 0, 300.0, 50.89)>   ' 37.5 log10(300) − 42
    <InlineData("11175", 1, 200.0, 46.02)>   ' 20 log10(200)
    <InlineData("mono", 3, 200.0, 43.82)>    ' 16 log10(200) + 7
    <InlineData("doppie", 5, 200.0, 50.0)>   ' 20 log10(200 × 5) − 10, d = 5 cm
    <InlineData("gesso", 10, 25.0, 44.96)>   ' 20 log10(25) + 10 log10(10) + 2 + 5, d = 10 cm, e = 2 cm
    Public Sub RwDaMassaPerOgniMetodo(metodo As String, valore As Integer, massa As Double, atteso As Double)
        Ambiente.Avvia()
        ' Grid methods pick row valore of their grid. "doppie" and "gesso" use valore as the
        ' thickness in cm.
        Using f = RwMassa(massa)
            Select Case metodo
                Case "12354", "11175", "mono"
                    Dim grd = If(metodo = "12354", f.grd12354, If(metodo = "11175", f.grd11175, f.grdMono))
                    If metodo = "12354" Then f.RbtForm12354.Checked = True
                    If metodo = "11175" Then f.rbtFormUNI.Checked = True
                    ' In a single-line If, both statements after the colon belong to the Then, so
                    ' rbtAltreMono is set only for "mono".
                    If metodo = "mono" Then f.rbtFormAltre.Checked = True : f.rbtAltreMono.Checked = True
                    Evento(f, "Grd_CellClick", grd, New DataGridViewCellEventArgs(0, valore))
                Case "doppie"
                    f.rbtFormAltre.Checked = True
                    f.rbtAltreDoppie.Checked = True
                    f.rbtDoppie2.Checked = True
                    f.txtSpess.Text = valore.ToString
                    Evento(f, "TxtSpess_Validated", f.txtSpess, EventArgs.Empty)
                Case "gesso"
                    f.rbtFormAltre.Checked = True
                    f.rbtAltreGesso.Checked = True
                    f.txtD.Text = valore.ToString
                    Evento(f, "TxtDE_Validated", f.txtD, EventArgs.Empty)
                    ' e typed as a formula with decimal commas: the larger of 1.5 and 2.
                    f.txtE.Text = "=max(1,5;2)"
                    ' Leave is raised before Validated. The expected 44.96 uses e = 2, the
                    ' formula's result.
                    Ambiente.Alza(f.txtE, "Leave")
                    Evento(f, "TxtDE_Validated", f.txtE, EventArgs.Empty)
                    f.rbtGessoSing.Checked = True
            End Select
            f.btnOk.PerformClick()
            Assert.Equal(atteso, f.acu.Rw, 2)
            ' The label shows one decimal, so 50.89 reads "50.9" and 50.0 reads "50.0".
            Assert.Equal(atteso.ToString("0.0"), f.lblRw.Text)
        End Using
    End Sub

    ' A mass outside the formula's range asks; "No" clears Rw, and OK is then refused.
    <Fact>
    Public Sub RwFuoriCampoRifiutatoBloccaOK()
        Ambiente.Avvia()
        Using f = RwMassa(100)
            f.RbtForm12354.Checked = True
            ' With M' = 100 the first formula row asks. The queued "No" leaves Rw at 0.
            Ambiente.Risposte.Enqueue(DialogResult.No)
            Evento(f, "Grd_CellClick", f.grd12354, New DataGridViewCellEventArgs(0, 0))
            f.btnOk.PerformClick()
            ' OK with no formula gives the second message, and the form stays open.
            Assert.Equal({"M' = 100 kg/m². Formula valida per M' maggiore di 150 kg/m², continuare?", "Seleziona la formula di calcolo"}, Ambiente.Messaggi)
            Assert.Equal(0.0, f.acu.Rw)
            Assert.True(f.Visible)
        End Using
    End Sub

    <Theory>
    <InlineData(1, 300.0, 77.30)>   ' 164 − 35 log10(300)
    <InlineData(3, 300.0, 85.69)>   ' 160 − 30 log10(300)
    <InlineData(4, 300.0, 86.95)>   ' 170 − 35 log10(300 − 80 × 0.16/0.2), h = 0.16, H = 0.2
    Public Sub LnwDaMassa(formula As Integer, massa As Double, atteso As Double)
        Ambiente.Avvia()
        Using f As New FrmLnwMassa With {.acu = New ClsAcu With {.MassaSup = massa}}
            f.Show()
            GetType(Form).GetMethod("OnActivated", Priv).Invoke(f, {EventArgs.Empty})
            ' The radio buttons of GrpSolaio are identified by their Tag, the formula number.
            f.GrpSolaio.Controls.OfType(Of RadioButton).First(Function(r) r.Tag = formula.ToString).Checked = True
            ' Formula 4 also needs the total height through TextChanged and h through Validated.
            ' It then uses 300 − 80 × 0.16/0.2 = 236 kg/m².
            If formula = 4 Then
                f.TxtHTot.Text = "0.2"
                Evento(f, "TxtHTot_TextChanged", f.TxtHTot, EventArgs.Empty)
                f.Txth.Text = "0.16"
                Evento(f, "Txth_Validated", f.Txth, EventArgs.Empty)
            End If
            f.btnOk.PerformClick()
            Assert.Equal(atteso, f.acu.Lnw, 2)
            ' A successful OK hides the form.
            Assert.False(f.Visible)
        End Using
    End Sub

    ' Rw from its formula, then Lnw from another: a new mass recomputes each with its own coefficients.
    <Fact>
    Public Sub RwELnwDaMassaConFormuleDistinte()
        Ambiente.Avvia()
        Using f As New FrmLnwMassa With {.acu = New ClsAcu With {.MassaSup = 300, .FormRw = 1}}
            f.Show()
            GetType(Form).GetMethod("OnActivated", Priv).Invoke(f, {EventArgs.Empty})
            f.GrpSolaio.Controls.OfType(Of RadioButton).First(Function(r) r.Tag = "1").Checked = True
            ' The mass is changed after the Lnw choice. OK recomputes Rw with FormRw 1 and Lnw
            ' with formula 1.
            f.TxtMassa.Text = "200"
            f.btnOk.PerformClick()
            Assert.Equal(44.29, f.acu.Rw, 2)    ' 37.5 log10(200) − 42
            Assert.Equal(83.46, f.acu.Lnw, 2)   ' 164 − 35 log10(200)
        End Using
    End Sub

    <Fact>
    Public Sub SelezionaDaAbacoRestituisceUnaCopia()
        Ambiente.Avvia()
        modEcho.Prog.ParProg.Add(Muro("Muro A", 50))
        modEcho.Prog.ParProg.Add(Muro("Muro B", 54))
        Using f As New FrmElem
            Dim esito As DialogResult
            ' colSeleziona on row 1 picks Muro B and closes the dialog with OK.
            Quando(Of FrmElem)(Sub(x) Clic(x.UcAbaco, "colSeleziona", 1))
            esito = f.ShowDialog()
            Assert.Equal(DialogResult.OK, esito)
            Assert.Equal(("Muro B", 54.0), (f.elem.Descr, f.elem.Rw))
            ' The list keeps its own instance, so changes to the returned copy do not reach the
            ' project.
            Assert.NotSame(modEcho.Prog.ParProg(1), f.elem)
        End Using
    End Sub
End Class
