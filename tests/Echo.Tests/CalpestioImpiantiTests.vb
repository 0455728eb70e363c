Imports System.Reflection
Imports System.Data.SQLite
Imports Echo
Imports Xunit

' Impact noise (FrmCalpestio, FrmDeltaLw, FrmCcalp) and services noise (FrmImpianto).
Public Class CalpestioImpiantiTests
    Private Shared errDialogo As Exception
    Private Shared ReadOnly timer As New Timer With {.Interval = 50}
    Private Shared azioneDialogo As Action

    <Fact>
    Public Sub CalpestioSolaioDaNodoAlRisultato()
        Ambiente.Avvia()
        modEcho.Prog.DestUso = 1 : modEcho.Prog.bDPCM = True
        Materiale("Feltro prova", 20)
        Principale.CaricaAlbero()
        Nuovo("ndLnw", Sub(d As FrmTipoCalp)
                           d.RdbSolaio.Checked = True
                           d.BtnOK.PerformClick()
                       End Sub)
        Dim calp = Assert.IsType(Of ClsCalpestio)(modEcho.Prog.calcoli(3).Single())
        Assert.Equal(3, calp.Tipo)
        Dim f = Apri(Of FrmCalpestio)("ndLnw", 0)
        ' Row 0 is the floor (slot 0), row 6 the flanking wall of junction 1 (slot 5).
        Cella(f.GrdElem, 0, 3, 300) : Cella(f.GrdElem, 0, 5, 78) : Cella(f.GrdElem, 0, 6, 55)
        Cella(f.GrdElem, 6, 3, 300) : Cella(f.GrdElem, 6, 6, 50)
        f.txtArea.Text = "20" : Alza(f.txtArea, "Validated")
        f.LvwGiuntiPes.Handle.ToInt64()
        f.LvwGiuntiPes.Items(0).Selected = True
        Cella(f.GrdLati, 0, 3, 5)
        Alza(f.GrdLati, "CellClick", New DataGridViewCellEventArgs(1, 0))
        Dim dLw As String = Nothing
        Dialogo(Sub(d As FrmDeltaLw)
                    d.rbtResUte.Checked = False : d.rbtResUte.Checked = True
                    d.rbtTipoMassCls.Checked = True
                    d.TxtMassaSup.Text = "100" : Alza(d.TxtMassaSup, "Validated")
                    Dim r = d.grdRig.Rows.Cast(Of DataGridViewRow).First(Function(x) CStr(x.Cells(0).Value) = "Feltro prova").Index
                    Alza(d.grdRig, "CellClick", New DataGridViewCellEventArgs(0, r))
                    dLw = d.lblDeltaL.Text
                    d.btnOk.PerformClick()
                End Sub)
        Alza(f.GrdElem, "CellClick", New DataGridViewCellEventArgs(11, 0))
        Attendi()
        f.txtVol.Text = "50" : Alza(f.txtVol, "Validated")
        Scheda(f.tabCalp, 2)

        ' EN 12354-2 C.1 (screed on concrete): ΔLw = 13 lg m' - 14.2 lg s' + 20.8.
        Dim dL = 13 * Math.Log10(100) - 14.2 * Math.Log10(20) + 20.8
        ' Direct path Ln,w - ΔLw; path 1: + (55 - 50)/2 - Kij (X junction, equal masses: 8.7) - 10 lg(20/5);
        ' paths 2..4 have no junction length and stay at 0 dB.
        Dim l0 = 78 - dL, l1 = l0 + 2.5 - 8.7 - 10 * Math.Log10(4)
        Dim sum = 10 ^ (l0 / 10) + 10 ^ (l1 / 10) + 3
        Dim lnw = 10 * Math.Log10(sum)
        ' Weights: Ln,eq 1, ΔLw -1, floor Rw 0.5·s1, flank Rw -0.5·s1, Kij -s1 (s1 = share of path 1).
        Dim s1 = 10 ^ (l1 / 10) / sum
        Dim u = Math.Sqrt(0.64 + 4 * (2 + 2 * (0.5 * s1) ^ 2 + s1 ^ 2))
        Assert.Equal(dL.ToString("0.0"), dLw)
        Assert.Equal(lnw.ToString("0.0"), f.LblLnw.Text)
        Assert.Equal((lnw - 10 * Math.Log10(50 / 30)).ToString("0.0"), f.lblDnTw.Text)
        Assert.Equal(u.ToString("0.00"), f.LblULw.Text)
        Assert.Equal("63", f.lblLnwDPCM.Text)
        Assert.Equal(Color.LightGreen, f.lblLnwDPCM.BackColor)
        ' Intended use 3 (DPCM limit 55).
        f.cboDestUso.SelectedIndex = f.cboDestUso.Items.Cast(Of ClsCboItem).ToList.FindIndex(Function(x) x.indice = 3)
        Assert.Equal(3, calp.DestUso)
        Assert.Equal("55", f.lblLnwDPCM.Text)
        f.Dispose()
    End Sub

    ' The generic case (two flanking paths through junction 2) with lab Kij: the weights that FrmCcalp shows.
    <Fact>
    Public Sub CoefficientiSensibilitaCasoGenerico()
        Ambiente.Avvia()
        modEcho.Prog.DestUso = 1
        Principale.CaricaAlbero()
        Nuovo("ndLnw", Sub(d As FrmTipoCalp)
                           d.RdbGenerico.Checked = True
                           d.BtnOK.PerformClick()
                       End Sub)
        Dim calp = CType(modEcho.Prog.calcoli(3).Single(), ClsCalpestio)
        Assert.Equal(ClsCalpestio.enuClasse.SV1, CType(calp.Tipo, ClsCalpestio.enuClasse))
        With calp
            .par(2).MassaSup = 300 : .par(2).Area = 20 : .par(2).Acu.Lnw = 78 : .par(2).Acu.Rw = 55
            .par(6).Acu.Rw = 50 : .par(0).Acu.Rw = 45
            .strAdd(0).Descr = "Listelli" : .strAdd(0).Acu.DeltaRw = 4
            .giunto(2).Lungh = 5
            .BKijLab = 1 : .Kij(2, 1) = 10 : .Kij(2, 2) = 5
        End With
        Dim f = Apri(Of FrmCalpestio)("ndLnw", 0)
        Dim r As String() = Nothing, k As String() = Nothing
        Dialogo(Sub(d As FrmCcalp)
                    r = {d.GrdR.Rows(0).Cells(0).Value, d.GrdR.Rows(0).Cells(1).Value, d.GrdR.Rows(0).Cells(2).Value,
                         d.GrdR.Rows(1).Cells(2).Value, d.GrdR.Rows(2).Cells(2).Value, d.GrdR.Rows(2).Cells(3).Value}
                    k = {d.GrdK.Rows(0).Cells(0).Value, d.GrdK.Rows(1).Cells(0).Value}
                    d.Close()
                End Sub)
        Alza(f.btnC, "Click")
        Attendi()
        f.Dispose()
        ' L2,1 = 78 + (55-50)/2 - 10 - 10 lg(20/5); L2,2 = 78 + (55-45)/2 - 5 - 10 lg(20/5) - ΔRw 4 (slot 0).
        Dim e1 = 10 ^ ((78 + 2.5 - 10 - 10 * Math.Log10(4)) / 10), e2 = 10 ^ ((78 + 5 - 5 - 10 * Math.Log10(4) - 4) / 10)
        Dim s1 = e1 / (e1 + e2), s2 = e2 / (e1 + e2)
        ' Ln,eq 1; no ΔLw (slot 2 empty): "-"; base Rw 0.5·(s1+s2); flank Rw -0.5·s; ΔRw of slot 0 -s2; Kij -s.
        Assert.Equal({"1.0000", "-", "0.5000", (-0.5 * s1).ToString("0.0000"), (-0.5 * s2).ToString("0.0000"), (-s2).ToString("0.0000")}, r)
        Assert.Equal({(-s1).ToString("0.0000"), (-s2).ToString("0.0000")}, k)
    End Sub

    <Fact>
    Public Sub ImpiantoContinuoDaNodoAlConfronto()
        Ambiente.Avvia()
        modEcho.Prog.DestUso = 1 : modEcho.Prog.bDPCM = True : modEcho.Prog.bCAM = True
        Principale.CaricaAlbero()
        Nuovo(Of Form)("ndLc", Nothing)
        Nuovo(Of Form)("ndLc", Nothing)
        Assert.Equal(2, modEcho.Prog.calcoli(4).Count)
        Dim f = Apri(Of FrmImpianto)("ndLc", 1)
        Dim imp = CType(modEcho.Prog.calcoli(4)(1), ClsImpianto)
        f.txtLA.Text = "27" : Alza(f.txtLA, "Validated")
        f.txtLi.Text = "26" : Alza(f.txtLi, "Validated")
        ' DPCM 5/12/97, continuous services: LA,eq <= 25 dB(A); CAM: Li,c <= 28.
        Assert.Equal(27.0, imp.LA)
        Assert.Equal("25", f.lblLADPCM.Text)
        Assert.Equal(Color.Salmon, f.lblLADPCM.BackColor)
        Assert.Equal("28", f.lblLiCAM.Text)
        Assert.Equal(Color.LightGreen, f.lblLiCAM.BackColor)
        f.cboDestUso.SelectedIndex = f.cboDestUso.Items.Cast(Of ClsCboItem).ToList.FindIndex(Function(x) x.indice = 6)
        Assert.Equal(6, imp.DestUso)
        Assert.Equal(0.0, CType(modEcho.Prog.calcoli(4)(0), ClsImpianto).LA)
        f.Dispose()
    End Sub

    ' The report checks LA,eq against the DPCM limit (continuous services: 25 dB(A)), as FrmImpianto
    ' does, and Li,c against the CAM limit (28).
    <Fact>
    Public Sub RelazioneImpiantoVerificaDPCMSuLA()
        Ambiente.Avvia()
        Dim imp As New ClsImpianto With {.Descr = "Ascensore", .Tipo = 4, .DestUso = 1, .LA = 27, .Li = 20, .bDPCM = True, .bCAM = True}
        Dim doc As New MigraDoc.DocumentObjectModel.Document
        imp.ScriviCalc(doc.AddSection())
        Dim rtf = Ambiente.FileTemp(".rtf")
        Call New MigraDoc.RtfRendering.RtfDocumentRenderer().Render(doc, rtf, Nothing)
        Dim testo = IO.File.ReadAllText(rtf)
        ' The verdict (a tick or a cross) is in the row of its label.
        Dim esito = Function(voce As String) testo.Substring(testo.IndexOf(voce)).Split({"\row"}, StringSplitOptions.None)(0)
        Assert.Contains("\u10008", esito("Verifica limite DPCM"))
        Assert.Contains("\u10004", esito("Verifica limite CAM"))
    End Sub

    ' Continuous (4) and discontinuous (5) services keep their own limits, as FrmRap creates them
    ' (DPCM LA: 25 / 35; CAM Li, intended use 4: 28 / 34).
    <Theory>
    <InlineData(4, 25.0, 28.0)>
    <InlineData(5, 35.0, 34.0)>
    Public Sub LimitiImpiantoSecondoTipo(tipo As Byte, dpcm As Double, cam As Double)
        Dim nuovo As New ClsImpianto With {.Tipo = tipo, .DestUso = 4}
        Assert.Equal({dpcm, cam}, {nuovo(4, 0), nuovo(4, 1)})
    End Sub

    ' A duplicate keeps the laboratory Kij (BKijLab 1) that the calculation uses, so its levels are
    ' the original's.
    <Fact>
    Public Sub CopiaCalpestioConKijDiLaboratorio()
        Dim calp As New ClsCalpestio(3) With {.Descr = "Solaio", .BKijLab = 1, .Vol = 50}
        calp.par(0) = New ClsPareteAcu With {.Descr = "Solaio 300", .MassaSup = 300, .Area = 20, .Rw = 55, .Lnw = 78}
        calp.par(5) = New ClsPareteAcu With {.Descr = "Parete 300", .MassaSup = 300, .Rw = 50}
        calp.giunto(1).Lungh = 5
        calp.Kij(1, 3) = 12
        calp.CalcIndice()
        Dim copia = calp.Clone()
        Assert.Equal({calp.Indice, calp.DnTw, calp.ULw}, {copia.Indice, copia.DnTw, copia.ULw})
    End Sub

    ' A laboratory value typed in the first row of a generic floor's paths stays in that row when
    ' the kind of laboratory value changes.
    <Fact>
    Public Sub ValoreDiLaboratorioRestaNellaSuaRiga()
        Ambiente.Avvia()
        modEcho.Prog.calcoli(3).Add(New ClsCalpestio(13) With {.Descr = "Solaio generico"})
        Principale.CaricaAlbero()
        Dim f = Apri(Of FrmCalpestio)("ndLnw", 0)
        f.RbtLabKij.Checked = True
        Cella(f.GrdLnfw, 0, 1, 7)
        f.RbtLabDvij.Checked = True
        Assert.Equal(7.0, CDbl(f.GrdLnfw.Rows(0).Cells(1).Value))
        f.Dispose()
    End Sub

    ' What FrmCalpestio checks before it takes input: a junction type, an element with Rw, an area.
    <Fact>
    Public Sub CalpestioRifiutaDatiMancanti()
        Ambiente.Avvia()
        modEcho.Prog.calcoli(3).Add(New ClsCalpestio(3) With {.Descr = "Solaio", .DestUso = 1})
        Principale.CaricaAlbero()
        Dim f = Apri(Of FrmCalpestio)("ndLnw", 0)
        Alza(f.GrdLati, "CellClick", New DataGridViewCellEventArgs(1, 0))
        Alza(f.GrdElem, "CellClick", New DataGridViewCellEventArgs(1, 0))
        Scheda(f.tabCalp, 2)
        Application.DoEvents()
        Assert.Equal({"Selezionare il tipo di giunto", "Selezionare un elemento con Rw > 0"}, Ambiente.Messaggi)
        Assert.Equal(0, f.tabCalp.SelectedIndex)
        Assert.Equal(Color.Salmon, f.txtArea.BackColor)
        Assert.Equal(0, CType(modEcho.Prog.calcoli(3)(0), ClsCalpestio).giunto(1).Tipo)
        f.Dispose()
    End Sub

    ' Only a row that does not suit the chosen element asks before taking it: a floor fits row S of
    ' a floor over rooms, not the flanking wall of grid row 6 (element 5), which a No leaves empty.
    <Fact>
    Public Sub CalpestioChiedeSoloPerElementoInadatto()
        Ambiente.Avvia()
        modEcho.Prog.ParProg.Add(New ClsPareteAcu With {.Descr = "Solaio 300", .cat = "TSL", .MassaSup = 300, .Rw = 55, .Lnw = 78})
        modEcho.Prog.calcoli(3).Add(New ClsCalpestio(3) With {.Descr = "Solaio"})
        Principale.CaricaAlbero()
        Dim f = Apri(Of FrmCalpestio)("ndLnw", 0)
        Dialogo(Sub(d As FrmElem)
                    Dim g = d.UcAbaco.GrdElem
                    Dim r = g.Rows.Cast(Of DataGridViewRow).First(Function(x) CType(x.DataBoundItem, ClsPareteAcu).Descr = "Solaio 300").Index
                    Alza(g, "CellClick", New DataGridViewCellEventArgs(g.Columns("colSeleziona").Index, r))
                End Sub)
        Alza(f.btnSel, "Click")
        Attendi()
        Dim col = f.GrdElem.Columns("colAggPar").Index
        Alza(f.GrdElem, "CellClick", New DataGridViewCellEventArgs(col, 0))
        Assert.Empty(Ambiente.Messaggi)
        Ambiente.Risposte.Enqueue(DialogResult.No)
        Alza(f.GrdElem, "CellClick", New DataGridViewCellEventArgs(col, 6))
        Assert.Equal({"L'elemento selezionato non sembra adeguato, inserirlo comunque?"}, Ambiente.Messaggi)
        Dim calp = CType(modEcho.Prog.calcoli(3)(0), ClsCalpestio)
        Assert.Equal({"Solaio 300", Nothing}, {calp.par(0).Descr, calp.par(5).Descr})
        f.Dispose()
    End Sub

    ' Level-1 node → FrmRap → "Nuovo"; the dialog asked on creation (FrmTipoCalp) is answered by azione.
    Private Shared Sub Nuovo(Of T As Form)(nodo As String, azione As Action(Of T))
        Principale.TrvProg.SelectedNode = Principale.TrvProg.Nodes("ndCalc").Nodes(nodo)
        If azione IsNot Nothing Then Dialogo(azione)
        Alza(Echo.My.MyProject.Forms.FrmRap.BtnNuovo, "Click")
        If azione IsNot Nothing Then Attendi()
    End Sub

    ' Level-2 node → the detail form with TipoRap/ID, as FrmMainEcho opens it.
    Private Shared Function Apri(Of T As MyForm)(nodo As String, id As Integer) As T
        Principale.TrvProg.SelectedNode = Principale.TrvProg.Nodes("ndCalc").Nodes(nodo).Nodes(id)
        Dim f = CType(CallByName(Echo.My.MyProject.Forms, GetType(T).Name, CallType.Get), T)
        ' The form is an MDI child of the main window, which the tests leave hidden: no Activated of its own.
        Assert.Equal({nodesMapping(nodo), id}, {CInt(f.TipoRap), f.ID})
        Alza(f, "Activated")
        Return f
    End Function


    ' The hidden MDI child's tab control does not raise its own event.
    Private Shared Sub Scheda(t As TabControl, i As Integer)
        t.SelectedIndex = i
        Alza(t, "SelectedIndexChanged")
    End Sub

    Private Shared Sub Cella(g As DataGridView, r As Integer, c As Integer, v As Object)
        g.Rows(r).Cells(c).Value = v
        Alza(g, "CellEndEdit", New DataGridViewCellEventArgs(c, r))
    End Sub

    ' A modal dialog of type T gets azione once it shows (azione closes it).
    Private Shared Sub Dialogo(Of T As Form)(azione As Action(Of T))
        errDialogo = Nothing
        azioneDialogo = Sub()
                            Dim d = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Visible)
                            If d Is Nothing Then Return
                            timer.Stop()
                            Try
                                azione(d)
                            Catch ex As Exception
                                errDialogo = ex : d.Close()
                            End Try
                        End Sub
        RemoveHandler timer.Tick, AddressOf Tick
        AddHandler timer.Tick, AddressOf Tick
        timer.Start()
    End Sub

    Private Shared Sub Tick(sender As Object, e As EventArgs)
        azioneDialogo()
    End Sub

    Private Shared Sub Attendi()
        timer.Stop()
        If errDialogo IsNot Nothing Then Throw New Exception("dialogo", errDialogo)
    End Sub

    ' A resilient material in the user archive (the materials archive's own table and columns).
    Private Shared Sub Materiale(descr As String, rigDin As Double)
        Using cmd As New SQLiteCommand("CREATE TABLE IF NOT EXISTS materiali (ID INTEGER DEFAULT 0, nr INTEGER DEFAULT 0, azienda VARCHAR(255) DEFAULT 'UTE', " &
            "cat VARCHAR(5), descr TEXT, spess DOUBLE DEFAULT 0, rho DOUBLE DEFAULT 0, lambda DOUBLE DEFAULT 0, c DOUBLE DEFAULT 0, mu DOUBLE DEFAULT 0, " &
            "rigDin DOUBLE DEFAULT 0, epsEst DOUBLE DEFAULT 0.9, epsInt DOUBLE DEFAULT 0.9)", it.zenvozo.base.ZenvozoIO.connUte)
            cmd.ExecuteNonQuery()
            cmd.CommandText = "INSERT INTO materiali (ID, azienda, cat, descr, rigDin) VALUES ((SELECT IFNULL(MAX(ID), 0) + 1 FROM materiali), 'UTE', 'RES', @descr, @rig)"
            cmd.Parameters.AddWithValue("@descr", descr)
            cmd.Parameters.AddWithValue("@rig", rigDin)
            cmd.ExecuteNonQuery()
        End Using
    End Sub
End Class
