Imports System.ComponentModel
Imports System.Reflection
Imports Echo
Imports it.zenvozo.base
Imports Xunit

Public Class DivisorioTests
    ' Wall S: m' 300 kg/m², Rw 50 dB, 10 m², lining ΔRw 6 dB on side 1; flanking walls m' 150, Rw 45;
    ' four cross junctions of 4 m; 50 m³. EN 12354-1 (as ClsPartizione.CalcKij/ClsDivisorio.CalcRij):
    ' M = lg(300/150) = 0.301, K13 = 8.7 + 17.1 M + 5.7 M² = 14.36, K12 = K23 = 8.7 + 5.7 M² = 9.22;
    ' RDd = 56; R(i,1) = 45 + 14.36 + 10 lg(10/4) = 63.34; R(i,2) = 47.5 + 9.22 + 3.98 = 60.70;
    ' R(i,3) = 60.70 + 6 = 66.70; R'w = -10 lg(10^-5.6 + 4 Σ 10^-R/10) = 50.64;
    ' DnT,w = R'w + 10 lg(50 / (3.2·10)) = 52.58.
    <Fact>
    Public Sub PareteDaElementiGiuntiEVolumeDaRwDnTwConfrontati()
        Dim f = Parete()
        f.cboDestUso.SelectedIndex = 0
        f.chkDPCM.Checked = True
        Scheda(f, 3)

        Assert.Equal("50.6", f.lblRw.Text)
        Assert.Equal("52.6", f.lblDnTw.Text)
        Assert.Equal(63.34, CDbl(f.grdRij.Rows(1).Cells(2).Value), 2)
        Assert.Equal(66.7, CDbl(f.grdRij.Rows(9).Cells(2).Value), 2)
        Assert.Equal({"0.30", "14.36"}, {f.GrdKij.Rows(0).Cells(1).Value, f.GrdKij.Rows(0).Cells(2).Value})
        Assert.Equal("50", f.lblRwDPCM.Text)
        Assert.Equal(Color.LightGreen, f.lblRwDPCM.BackColor)
        ' Hospitals (use 4) ask 55 dB: the comparison turns red.
        f.cboDestUso.SelectedIndex = 3
        Assert.Equal("55", f.lblRwDPCM.Text)
        Assert.Equal(Color.Salmon, f.lblRwDPCM.BackColor)
        f.Close()
    End Sub

    ' Same wall. Coefficients are τ-shares of τ' (EN 12354-1 Annex K): Kij of each path τij/τ',
    ' C19 (1-5) = 10^-6.334/τ' = 0.0537, C23 (1-S) = 10^-6.070/τ' = 0.0987, C27 (S-5) = 0.0248;
    ' C0 = (τDd + 4·½(τ12 + τ13))/τ' = 0.5382; u = √(0.64 + 4 Σ C²) = 2.09 dB.
    <Fact>
    Public Sub CoefficientiDiSensibilitaPerPercorso()
        Dim f = Parete()
        Scheda(f, 3)
        Dim righe As String() = Nothing
        Chiudi(Of FrmCdiv)(Sub(c) righe = {c.GrdR.Rows(0).Cells(0).Value, c.GrdK.Rows(0).Cells(0).Value, c.GrdK.Rows(4).Cells(0).Value, c.GrdK.Rows(8).Cells(0).Value})
        Alza(f.BtnC, "Click", EventArgs.Empty)

        Assert.Equal({"0.5382", "0.0537", "0.0987", "0.0248"}, righe)
        Assert.Equal("2.09", f.LblURw.Text)
        f.Close()
    End Sub

    ' Corridor path on side 1-5: RhS = RhR = 45 (the flanking walls), SS = 12, SR = 15 m², Ah = 20 m²:
    ' Dn,s = 45 + 45 + 10 lg(20·10/(12·15)) = 90.46 dB (EN 12354-1 H); Ah = 0 is refused. With an
    ' "other" path typed at 55 dB: Dn,s = -10 lg(10^-9.046 + 10^-5.5) = 55.0 and
    ' R'w = -10 lg(10^-5.064 + 10/10 · (10^-9.046 + 10^-5.5)) = 49.28.
    <Fact>
    Public Sub TrasmissioneLateraleDaStruttureAhECd()
        Dim f = Parete()
        NuovaTrasmLat(f, 1)
        Chiudi(Of FrmTrasmLat)(
            Sub(t)
                Alza(t, "Activated", EventArgs.Empty)
                t.TxtAreaS.Text = "12" : t.TxtAreaR.Text = "15"
                Scrivi(t.TxtAh, "0")
                Scrivi(t.TxtAh, "20")
                t.DialogResult = DialogResult.OK
            End Sub)
        Clicca(f.GrdDns, 2, 0)
        Assert.Equal("Inserire un valore > 0", Ambiente.Messaggi.Last())
        Assert.Equal("90.5", f.GrdDns.Rows(0).Cells(1).Value)
        NuovaTrasmLat(f, 0)
        f.GrdDns.Rows(1).Cells(1).Value = "55"
        Alza(f.GrdDns, "CellEndEdit", New DataGridViewCellEventArgs(1, 1))
        Scheda(f, 3)

        Assert.Equal({1, -1}, CType(modEcho.Prog.calcoli(2)(0), ClsDivisorio).trasmLat.Select(Function(x) x.Tipo))
        Assert.Equal("55.0", f.LblDns.Text)
        Assert.Equal("49.3", f.lblRw.Text)
        f.Close()
    End Sub

    Private Shared Sub NuovaTrasmLat(f As FrmDivInt, voce As Integer)
        Chiudi(Of FrmNuovaTrasmLat)(Sub(n)
                                        n.LstTipo.SelectedIndex = voce
                                        n.DialogResult = DialogResult.OK
                                    End Sub)
        Alza(f.BtnAggH, "Click", EventArgs.Empty)
    End Sub

    ' Lab Dn,f,ij = 60 dB on all paths, 4 m junctions, wall of 10 m² (type 2: sides 1 and 3 take
    ' 2.5, sides 2 and 4 4.5): Rij = 60 + 10 lg(2.5·10/40) = 57.96 or 60 + 10 lg(4.5·10/40) = 60.51;
    ' R'w = -10 lg(10^-5.6 + 6·10^-5.796 + 6·10^-6.051) = 47.58. The choice of Dn,f,ij stays when
    ' the calculation is opened again.
    <Fact>
    Public Sub DatiDiLaboratorioDnfijRestanoAllaRiapertura()
        Dim f = Parete()
        f.RbtGiuntiMis.Checked = True
        f.RbtLabDnfij.Checked = True
        For r = 0 To 11
            f.GrdDnfw.Rows(r).Cells(1).Value = "60"
            Alza(f.GrdDnfw, "CellEndEdit", New DataGridViewCellEventArgs(1, r))
        Next
        f.Close()
        f = Apri()
        Scheda(f, 3)

        Assert.True(f.RbtLabDnfij.Checked)
        Assert.Equal(57.96, CDbl(f.grdRij.Rows(5).Cells(2).Value), 2)
        Assert.Equal("47.6", f.lblRw.Text)
        f.Close()
    End Sub

    ' Company junctions from the user archive's giunti (one row per path): Kij 12/15/15 reach the
    ' junction as they are, whatever junction was there before; deleting the company empties the table.
    <Fact>
    Public Sub GiuntiAziendaDallArchivioEEliminati()
        Ambiente.Avvia()
        Try : modIO.CreaTabellaGiunti(ZenvozoIO.connUte) : Catch : End Try
        For Each r In {(1, 1, 12.0, "Giunto A"), (1, 2, 15.0, "Giunto A"), (1, 3, 15.0, "Giunto A")}
            Dim c As New SQLite.SQLiteCommand("INSERT INTO giunti (azienda, ID, trasm, Kij, testo) VALUES ('Acme', @id, @t, @k, @testo)", ZenvozoIO.connUte)
            c.Parameters.AddWithValue("@id", r.Item1) : c.Parameters.AddWithValue("@t", r.Item2)
            c.Parameters.AddWithValue("@k", r.Item3) : c.Parameters.AddWithValue("@testo", r.Item4)
            c.ExecuteNonQuery()
        Next
        Dim cartella = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Software ZENVOZO\ECHO\GIUNTI\Acme"
        IO.Directory.CreateDirectory(cartella)
        Dim f = Parete(False)
        Giunti(f, f.RbtGiuntiAziende, f.LvwGiuntiAz, 0)

        Dim d As ClsDivisorio = modEcho.Prog.calcoli(2)(0)
        Assert.Equal("Giunto A", f.GrdLati.Rows(0).Cells(2).Value)
        Assert.Equal({12.0, 15.0, 15.0}, {d.Kij(1, 1), d.Kij(1, 2), d.Kij(1, 3)})
        Ambiente.Risposte.Enqueue(DialogResult.Yes)
        Alza(f.BtnElimGiunti, "Click", EventArgs.Empty)
        Assert.Equal(0L, New SQLite.SQLiteCommand("SELECT COUNT(*) FROM giunti", ZenvozoIO.connUte).ExecuteScalar())
        Assert.False(IO.Directory.Exists(cartella))
        f.Close()
    End Sub

    ' A zero or unreadable area is refused: the box turns red and the results are not computed.
    <Fact>
    Public Sub AreaNullaRifiutata()
        Dim f = Parete()
        f.txtArea.Text = "abc"
        Dim c As New CancelEventArgs
        Alza(f.txtArea, "Validating", c)
        Scheda(f, 3)

        Assert.True(c.Cancel)
        Assert.Equal(Color.Salmon, f.txtArea.BackColor)
        Assert.Equal(0, f.tabDivInt.SelectedIndex)
        f.Close()
    End Sub

    ' Only a row that does not suit the chosen element asks before taking it. On this wall (type 2)
    ' the wall S and its lining fit row S, the flanking wall grid rows 2, 4, 6 and 8 (elements 1, 3,
    ' 5 and 7), not 3, 5, 7 and 9.
    <Fact>
    Public Sub SoloElementiInadattiChiedonoConferma()
        Dim f = Parete()
        Assert.Equal(4, Ambiente.Messaggi.Where(Function(m) m = "L'elemento selezionato non sembra adeguato, inserirlo comunque?").Count)
        f.Close()
    End Sub

    ' ---- helpers: the form is an MDI child of the hidden main window, so events are raised here ----
    ' The wall of the first test, typed into FrmDivInt as a user does (junctions: heavy cross).
    Private Shared Function Parete(Optional avvia As Boolean = True) As FrmDivInt
        If avvia Then Ambiente.Avvia()
        With modEcho.Prog
            .ParProg.Add(New ClsPareteAcu With {.Descr = "Muro 300", .cat = "TPS", .MassaSup = 300, .Rw = 50})
            .ParProg.Add(New ClsPareteAcu With {.Descr = "Laterale 150", .cat = "TPS", .MassaSup = 150, .Rw = 45})
            Dim c As New ClsPareteAcu With {.Descr = "Controparete", .cat = "APU", .MassaSup = 20}
            c.Acu.DeltaRw = 6
            .ParProg.Add(c)
            .calcoli(2).Add(New ClsDivisorio(2) With {.Descr = "Parete A"})
        End With
        ' Built once: clearing a built tree selects its other nodes and opens their forms.
        If Principale.TrvProg.Nodes.Count = 0 Then Principale.CaricaAlbero()
        Dim f = Apri()
        Scegli(f, "Muro 300") : Clicca(f.GrdElem, "colAggPar", 0)
        Scegli(f, "Controparete") : Clicca(f.GrdElem, "colAggAdd", 0)
        Scegli(f, "Laterale 150")
        For riga = 2 To 9 : Clicca(f.GrdElem, "colAggPar", riga) : Next
        Scrivi(f.txtArea, "10")
        Giunti(f, f.RbtGiuntiPes, f.LvwGiuntiPes, 0)
        Scrivi(f.txtVol, "50")
        Return f
    End Function

    ' Opens the calculation as FrmMainEcho does; with no window manager the window is never
    ' activated, so its Activated handler is raised here.
    Private Shared Function Apri() As FrmDivInt
        Dim f = Echo.My.MyProject.Forms.FrmDivInt
        f.TipoRap = 2 : f.ID = 0 : f.Show()
        Alza(f, "Activated", EventArgs.Empty)
        Return f
    End Function

    ' Acts on the dialog of type T once it shows, then closes it (ShowDialog would block the test).
    Private Shared Sub Chiudi(Of T As Form)(azione As Action(Of T))
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick,
            Sub()
                Dim d = Application.OpenForms.OfType(Of T).FirstOrDefault()
                If d Is Nothing OrElse Not d.Visible Then Return
                tm.Stop() : tm.Dispose()
                azione(d)
                If d.Visible Then d.Close()
            End Sub
        tm.Start()
    End Sub

    Private Shared Sub Scheda(f As FrmDivInt, indice As Integer)
        f.tabDivInt.SelectedIndex = indice
        Alza(f.tabDivInt, "SelectedIndexChanged", EventArgs.Empty)
    End Sub


    Private Shared Sub Clicca(g As DataGridView, colonna As Object, riga As Integer)
        Alza(g, "CellClick", New DataGridViewCellEventArgs(If(TypeOf colonna Is String, g.Columns(CStr(colonna)).Index, CInt(colonna)), riga))
    End Sub

    Private Shared Sub Scrivi(t As TextBox, testo As String)
        t.Text = testo
        Dim c As New CancelEventArgs
        Alza(t, "Validating", c)
        If Not c.Cancel Then Alza(t, "Validated", EventArgs.Empty)
    End Sub

    ' Picks an element in FrmElem (opened by btnSel) by clicking its "Seleziona" cell.
    Private Shared Sub Scegli(f As FrmDivInt, descr As String)
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick,
                Sub()
                    Dim fe = Application.OpenForms.OfType(Of FrmElem).FirstOrDefault()
                    If fe Is Nothing OrElse Not fe.Visible Then Return
                    t.Stop()
                    Dim g = fe.UcAbaco.GrdElem
                    Dim r = g.Rows.Cast(Of DataGridViewRow).First(Function(x) CType(x.DataBoundItem, ClsPareteAcu).Descr = descr)
                    Clicca(g, "colSeleziona", r.Index)
                End Sub
            t.Start()
            Alza(f.btnSel, "Click", EventArgs.Empty)
        End Using
    End Sub

    ' Chooses a junction family and item, then gives the four sides 4 m and that junction.
    Private Shared Sub Giunti(f As FrmDivInt, famiglia As RadioButton, lista As ListView, voce As Integer)
        famiglia.Checked = True
        Dim h = lista.Handle
        lista.Items(voce).Selected = True
        Alza(lista, "SelectedIndexChanged", EventArgs.Empty)
        For r = 0 To 3
            f.GrdLati.Rows(r).Cells(3).Value = "4"
            Alza(f.GrdLati, "CellEndEdit", New DataGridViewCellEventArgs(3, r))
            Clicca(f.GrdLati, 1, r)
        Next
    End Sub
End Class
