Imports System.Reflection
Imports Echo
Imports Xunit

Public Class FacciataTests
    Private Shared Sub Scrivi(txt As TextBox, testo As String)
        txt.Text = testo
        Alza(txt, "Validated", EventArgs.Empty)
    End Sub
    Private Shared Sub Cella(grd As DataGridView, r As Integer, c As Integer, v As String)
        grd.Rows(r).Cells(c).Value = v
        Alza(grd, "CellEndEdit", New DataGridViewCellEventArgs(c, r))
    End Sub
    ' A modal dialog of type T is driven by azione from a timer, while the caller waits in ShowDialog.
    ' Xvfb has no window manager to activate it, so its Activated is raised first.
    Private Shared Function Guida(Of T As Form)(azione As Action(Of T)) As Timer
        Dim tm As New Timer With {.Interval = 100}
        Dim visto = False
        AddHandler tm.Tick, Sub()
                                Dim f = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Visible)
                                If f IsNot Nothing AndAlso visto Then tm.Stop() : Alza(f, "Activated", EventArgs.Empty) : azione(f)
                                visto = f IsNot Nothing
                            End Sub
        tm.Start()
        Return tm
    End Function

    ' The façade opened as the tree opens it (FrmMainEcho.TvwEcho_AfterSelect: TipoRap, ID, Show).
    ' Its parent window is hidden in tests, so the MDI child's Load is raised here.
    Private Shared Function ApriFacciata(Optional vol As Double = 50) As FrmFacciata
        Ambiente.Avvia()
        Echo.My.MyProject.Forms.FrmFacciata = Nothing
        modEcho.Prog.calcoli(1).Add(New ClsFacciata With {.Descr = "Facciata sud"})
        Principale.CaricaAlbero()
        Principale.TrvProg.SelectedNode = Principale.TrvProg.Nodes("ndCalc").Nodes("ndD2mn").Nodes(0)
        Dim f = Echo.My.MyProject.Forms.FrmFacciata
        Alza(f, "Load", EventArgs.Empty)
        Scrivi(f.txtVol, vol.ToString())
        f.OpacoToolStripMenuItem.PerformClick()
        Cella(f.GrdElem, 0, 1, "10")
        Cella(f.GrdElem, 0, 2, "50")
        Return f
    End Function

    <Fact>
    Public Sub D2mnTwDallaFacciata()
        Dim f = ApriFacciata()
        f.rbtConnRig.Checked = True
        f.SerramentoToolStripMenuItem.PerformClick()
        Cella(f.GrdElem, 1, 1, "2")
        Cella(f.GrdElem, 1, 2, "35")
        ' Internal lining of the opaque row through FrmDeltaRw (column 6): in adhesion, base
        ' 200 kg/m², lining 20 kg/m², s' 20 MN/m³: f0 = 160·√(20·(1/200+1/20)) = 167.8 Hz,
        ' ΔRw = 74.4 − 20·log 160 − 50/2 = 5.32 dB.
        Guida(Of FrmDeltaRw)(Sub(d)
                                 Scrivi(d.txtMs, "200")
                                 Scrivi(d.TxtMsAdd, "20")
                                 d.RbtTipoDeltaRw1.Checked = True
                                 Scrivi(d.txtRigDin, "20")
                                 d.BtnOk.PerformClick()
                             End Sub)
        Alza(f.GrdElem, "CellClick", New DataGridViewCellEventArgs(6, 0))
        ' Shape through FrmFormaFacc: open terrace (8), h 1.5–2.5 m, αw 0.6 → ΔLfs = 4 (DeltaLfs table).
        Guida(Of FrmFormaFacc)(Sub(d)
                                   d.lvwFacc.SelectedIndices.Clear()
                                   d.lvwFacc.SelectedIndices.Add(8)
                                   d.rbtH1.Checked = True
                                   d.rbtAlpha1.Checked = True
                                   d.btnOK.PerformClick()
                               End Sub)
        Alza(f.btnCalcDeltaL, "Click", EventArgs.Empty)
        f.cboDestUso.SelectedValue = CByte(1)
        f.chkDPCM.Checked = True

        ' τ = (10·10^−5.532 + 2·10^−3.5)/12; R'w = −10·log τ − K(2); D = R'w + 4 + 10·log(0.16·50/(0.5·12)).
        Dim tau = (10 * 10 ^ (-(50 + 5.32) / 10) + 2 * 10 ^ -3.5) / 12
        Dim rw = -10 * Math.Log10(tau) - 2
        Assert.Equal("5.3", f.GrdElem.Rows(0).Cells(5).Value)
        Assert.Equal("4", f.lblDeltaL.Text)
        Assert.Equal(rw.ToString("0.0"), f.lblRw.Text)
        Assert.Equal((rw + 4 + 10 * Math.Log10(0.16 * 50 / 6)).ToString("0.0"), f.lblD2mnTw.Text)
        Assert.Equal("12", f.lblAreaTot.Text)
        Assert.Equal("40", f.lblD2mnTwDPCM.Text)
        Assert.Equal(Color.LightGreen, f.lblD2mnTwDPCM.BackColor)
    End Sub

    <Fact>
    Public Sub RwMinimoDelSerramentoEInserimento()
        Dim f = ApriFacciata(60)
        f.rbtConnRig.Checked = True
        f.cboDestUso.SelectedValue = CByte(1)
        f.chkDPCM.Checked = True
        f.chkRwSerr.Checked = True
        Scrivi(f.txtAreaFin, "2")
        ' Allowed τ = 10^((10·log(0.16·60/(0.5·12)) − 2 − 40)/10); walls' share 10·10^−5/12;
        ' the window takes the rest: Rw = −10·log(12·(τ − τwall)/2) = 32.6 dB.
        Dim tau = 10 ^ ((10 * Math.Log10(0.16 * 60 / 6) - 2 - 40) / 10)
        Dim rwMin = -10 * Math.Log10(12 * (tau - 10 * 0.00001 / 12) / 2)
        Assert.Equal(rwMin.ToString("0.0"), f.lblRwFin.Text)
        Assert.True(Mostrato(f.btnInsFin))

        Alza(f.btnInsFin, "Click", EventArgs.Empty)
        ' The window goes in with Int(32.6) + 1 = 33 dB and 2 m², and the façade then meets 40 dB.
        Assert.Equal(2, f.GrdElem.Rows.Count)
        Assert.Equal("33.0", f.GrdElem.Rows(1).Cells(2).Value)
        Assert.Equal("SU", f.facc.elementi(1).cat)
        Assert.True(f.facc.Indice >= 40)
        Assert.Equal(Color.LightGreen, f.lblD2mnTwDPCM.BackColor)
    End Sub

    ' Rw 30 over 10 m²: the walls alone give D2m,nT,w ≈ 30 dB, so no window reaches 40 dB (warning);
    ' with no window area nothing is computed; with no use chosen the user is asked for one.
    <Theory>
    <InlineData(30, "2", True, "")>
    <InlineData(50, "0", False, "")>
    <InlineData(50, "2", True, "Seleziona la destinazione d'uso")>
    Public Sub RwMinimoSenzaSoluzione(rw As Double, area As String, avviso As Boolean, messaggio As String)
        Dim f = ApriFacciata(60)
        Cella(f.GrdElem, 0, 2, rw.ToString())
        If messaggio = "" Then f.cboDestUso.SelectedValue = CByte(1)
        f.chkDPCM.Checked = True
        f.chkRwSerr.Checked = True
        Scrivi(f.txtAreaFin, area)
        Assert.Equal("", f.lblRwFin.Text)
        Assert.Equal(avviso, Mostrato(f.lblAvv))
        Assert.False(Mostrato(f.btnInsFin))
        Assert.Equal(messaggio, String.Join("", Ambiente.Messaggi))
    End Sub

    ' Two façades of the project (Rw 45 and 40 over 10 m², V 50 m³: D2m,nT,w = Rw + 10·log 1.6), the
    ' corner room on the ground floor, two walls, source position 1: ΔD = 15 dB on wall 0's flank.
    <Fact>
    Public Sub FacciataAngolare()
        Ambiente.Avvia()
        For Each rw In {45.0, 40.0}
            Dim fc As New ClsFacciata With {.Descr = "Facciata " & rw, .Vol = 50}
            fc.elementi.Add(New ClsPareteAcu With {.cat = "TPU", .Area = 10})
            fc.elementi(0).Acu.Rw = rw
            fc.elemAddEst.Add(New ClsPareteAcu) : fc.elemAddInt.Add(New ClsPareteAcu)
            fc.CalcIndice()
            modEcho.Prog.calcoli(1).Add(fc)
        Next
        Echo.My.MyProject.Forms.FrmRap = Nothing
        Dim rap = Echo.My.MyProject.Forms.FrmRap
        rap.TipoRap = 1
        Alza(rap, "Activated", EventArgs.Empty)
        Dim passi As New List(Of String)
        Guida(Of FrmFaccAngolo)(Sub(d)
                                    ' First a mistake: no floor chosen, the dialog says so and stays open.
                                    d.TxtDescr.Text = "Camera d'angolo"
                                    d.BtnOk.PerformClick()
                                    passi.Add(d.Visible.ToString())
                                    d.LstPiano.SelectedIndex = 0
                                    d.LstAmbiente.SelectedIndex = 0
                                    d.LvwSorgente.Items(1).Selected = True
                                    d.Lvw0.Items(0).Selected = True
                                    d.Lvw1.Items(1).Selected = True
                                    d.cboDestUso.SelectedIndex = 0
                                    d.chkDPCM.Checked = True
                                    d.BtnCalcola.PerformClick()
                                    passi.Add(d.TxtRis.Text)
                                    passi.Add(d.lblD2mnTwDPCM.Text)
                                    d.BtnOk.PerformClick()
                                End Sub)
        Alza(rap.BtnAggAng, "Click", EventArgs.Empty)

        Dim i0 = 45 + 10 * Math.Log10(1.6), i1 = 40 + 10 * Math.Log10(1.6)
        Dim p0 = -10 * Math.Log10(10 ^ (-i0 / 10) + 10 ^ (-i1 / 10))
        Dim p1 = -10 * Math.Log10(10 ^ (-i1 / 10) + 10 ^ (-(i0 + 15) / 10))
        Dim atteso = (-10 * Math.Log10((10 ^ (-p0 / 10) + 10 ^ (-p1 / 10)) / 2)).ToString("0.0")
        Assert.Equal({"Selezionare il piano"}, Ambiente.Messaggi)
        Assert.Equal({"True", atteso, "40"}, passi)
        Dim ang = CType(modEcho.Prog.calcoli(10).Single(), ClsFaccAngolo)
        Assert.Equal({0, 1, -1}, ang.IFacc)
        Assert.Equal(atteso, rap.GrdFaccAng.Rows(0).Cells(2).Value)
    End Sub

    ' Second row from the "Nuovo" menu on a 10 m², Rw 50 wall: a small element counts
    ' 10·10^(−Dn,e,w/10) and adds its area; a sealed joint counts l·10^(−Rs/10) and adds no area.
    <Theory>
    <InlineData("PU", 1, 45, 11)>
    <InlineData("GU", 4, 55, 10)>
    Public Sub ElementiDelMenuNuovo(cat As String, misura As Double, valore As Double, area As Double)
        Dim f = ApriFacciata()
        f.cmsNuovo.Items.OfType(Of ToolStripMenuItem).Single(Function(m) m.Tag.ToString() = cat).PerformClick()
        Cella(f.GrdElem, 1, 1, misura.ToString())
        Cella(f.GrdElem, 1, 2, valore.ToString())
        Dim tau = (10 * 0.00001 + If(cat = "PU", 10, misura) * 10 ^ (-valore / 10)) / area
        Assert.Equal((-10 * Math.Log10(tau)).ToString("0.0"), f.lblRw.Text)
        Assert.Equal(area.ToString(), f.lblAreaTot.Text)
    End Sub

    ' Linings typed in the grid: the higher ΔRw counts in full and the other at half; when both
    ' are ≤ 0 the lower counts in full. One 10 m² wall: R'w = 50 + ΔR.
    <Theory>
    <InlineData("6", "2", 7.0)>
    <InlineData("-4", "-2", -5.0)>
    Public Sub StratiAddizionali(est As String, int As String, deltaR As Double)
        Dim f = ApriFacciata()
        Cella(f.GrdElem, 0, 3, est)
        Cella(f.GrdElem, 0, 5, int)
        Assert.Equal((50 + deltaR).ToString("0.0"), f.lblRw.Text)
    End Sub
End Class
