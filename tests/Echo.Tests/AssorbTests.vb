Imports System.Data.SQLite
Imports Echo
Imports Xunit

Public Class AssorbTests
    ' FrmAssorb opened from its tree node, as FrmMainEcho opens it; the main window stays hidden,
    ' so Activated is raised by hand.
    Private Shared Function Apri(a As ClsAssorb) As FrmAssorb
        modEcho.Prog.calcoli(9).Add(a)
        Echo.My.MyProject.Forms.FrmAssorb = Nothing
        Principale.CaricaAlbero()
        Principale.TrvProg.SelectedNode = Principale.TrvProg.Nodes("ndCalc").Nodes("ndT60").Nodes(0)
        Dim f = Echo.My.MyProject.Forms.FrmAssorb
        Alza(f, "Activated", EventArgs.Empty)
        Return f
    End Function


    Private Shared Sub Clic(c As Object)
        Alza(c, "Click", EventArgs.Empty)
    End Sub

    Private Shared Function C(Of T As Control)(f As Control, nome As String) As T
        Return CType(f.Controls.Find(nome, True).Single(), T)
    End Function

    Private Shared Function Testo(f As Control, nome As String) As String
        Return C(Of Control)(f, nome).Text
    End Function

    ' Without a window the tab control does not raise SelectedIndexChanged itself.
    Private Shared Sub Pagina(f As FrmAssorb, nome As String)
        Dim tab = C(Of TabControl)(f, "TabAssorb")
        tab.SelectedTab = C(Of TabPage)(f, nome)
        If Not tab.IsHandleCreated Then Alza(tab, "SelectedIndexChanged", EventArgs.Empty)
    End Sub

    ' A cell typed and its edit ended, as the user does.
    Private Shared Sub Scrivi(g As DataGridView, r As Integer, col As Integer, v As Object)
        g.Rows(r).Cells(col).Value = v
        Alza(g, "CellEndEdit", New DataGridViewCellEventArgs(col, r))
    End Sub

    Private Shared Function Cella(f As Control, grd As String, r As Integer, col As Integer) As String
        Return CStr(C(Of DataGridView)(f, grd).Rows(r).Cells(col).Value)
    End Function

    ' Runs azione on the first visible form of the given type name while a dialog is open.
    Private Shared Function Dialogo(tipo As String, azione As Action(Of Form)) As Timer
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim d = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.GetType().Name = tipo AndAlso x.Visible)
                               If d Is Nothing Then Exit Sub
                               t.Stop()
                               azione(d)
                           End Sub
        t.Start()
        Return t
    End Function

    ' The start-up, then one element in the user's archive (alpha of zenvozoU.db), α the same in
    ' every band.
    Private Shared Sub Avvia(descr As String, tipo As Integer, alpha As Double)
        Ambiente.Avvia()
        Dim cmd As New SQLiteCommand("DELETE FROM alpha", it.zenvozo.base.ZenvozoIO.connUte)
        Try : cmd.ExecuteNonQuery() : Catch : modIO.CreaTabellaAlpha(it.zenvozo.base.ZenvozoIO.connUte) : End Try
        cmd.CommandText = "INSERT INTO alpha (nr, tipo, azienda, descr, Hz125, Hz250, Hz500, kHz1, kHz2, kHz4) VALUES (1, @t, 'UTE', @d, @a, @a, @a, @a, @a, @a)"
        cmd.Parameters.AddWithValue("@t", tipo) : cmd.Parameters.AddWithValue("@d", descr) : cmd.Parameters.AddWithValue("@a", alpha)
        cmd.ExecuteNonQuery()
    End Sub

    ' Picks category i of the combo, clicks the first element of its grid, types the area or
    ' count in box and adds it.
    Private Shared Sub Aggiungi(f As FrmAssorb, mis As String, categoria As Integer, box As String, quanto As String)
        C(Of ComboBox)(f, "cboCat" & mis).SelectedIndex = categoria
        Alza(C(Of DataGridView)(f, "grdElem" & mis), "CellClick", New DataGridViewCellEventArgs(0, 0))
        C(Of TextBox)(f, box & mis).Text = quanto
        Clic(C(Of Button)(f, "btnAgg" & mis))
    End Sub

    <Fact>
    Public Sub TempoDiRiverberazioneConOggettiElementiELimiti()
        Avvia("Pannello", 0, 0.5)
        ' A counted element of echo.mdb (Elementi umani), 0.4 m² each.
        Dim cmd As New OleDb.OleDbCommand("INSERT INTO alpha (nr, tipo, cat, descr, Hz125, Hz250, Hz500, kHz1, kHz2, kHz4) VALUES (9001, 1, 'UMA', 'Persona', 0.4, 0.4, 0.4, 0.4, 0.4, 0.4)", modIO.connAcu)
        cmd.ExecuteNonQuery()
        Try
            Dim a As New ClsAssorb With {.Descr = "Aula"}
            Dim f = Apri(a)
            Pagina(f, "TabAmb")
            C(Of TextBox)(f, "txtVol").Text = "180"
            Clic(C(Of Button)(f, "BtnAdd"))
            Scrivi(C(Of DataGridView)(f, "grdVol"), 0, 0, "Banchi")
            Scrivi(C(Of DataGridView)(f, "grdVol"), 0, 1, "0.5")
            Scrivi(C(Of DataGridView)(f, "grdVol"), 0, 2, "10")
            Assert.Equal(175.ToString("0.000"), Testo(f, "LblVn"))

            Pagina(f, "TabRif")
            C(Of RadioButton)(f, "rbtDestUsoScuola").Checked = True
            C(Of RadioButton)(f, "rbtScuolaAule").Checked = True
            C(Of ComboBox)(f, "CboCatCam").SelectedIndex = 1
            Assert.Equal("1.2", Testo(f, "lblTlim"))
            ' A2: 0.37·log10(175) - 0.14 = 0.690 s.
            Assert.Equal(0.69.ToString("0.00"), Testo(f, "LblTottCam"))

            Pagina(f, "TabRiv")
            Aggiungi(f, "", 8, "txtArea", "40")
            ' The first key of a formula in the count box.
            C(Of TextBox)(f, "txtNr").Text = "="
            Aggiungi(f, "", 5, "txtNr", "10")
            Assert.Equal({"Pannello", "Persona"}, a.ElemAss.Select(Function(x) x.descr))
            ' A = 40·0.5 + 10·0.4 + 4·175·m/1000 (m 0.3, 0.6, 1, 1.7 ‰ at 20 °C, 50-70 %):
            ' T = 0.16·175/A = 1.157, 1.147, 1.134, 1.112 s from 250 Hz to 2 kHz, mean 1.137 s.
            Assert.Equal(1.15.ToString("0.00"), Cella(f, "grdT60", 0, 2))
            Assert.Equal(1.14.ToString("0.00"), Testo(f, "lblTrivM"))
            Assert.Equal(Color.LightGreen, C(Of Label)(f, "lblTrivM").BackColor)
            ' 125 Hz: 0.65 and 1.45 times T ottimale.
            Assert.Equal(0.45.ToString("0.00") & " - " & 1.0.ToString("0.00"), Cella(f, "grdT60", 1, 0))

            ' A delete asks first for a row, then removes the one picked.
            Clic(C(Of Button)(f, "btnElim"))
            Alza(C(Of DataGridView)(f, "GrdStrutt"), "CellClick", New DataGridViewCellEventArgs(0, 1))
            Ambiente.Risposte.Enqueue(DialogResult.Yes)
            Clic(C(Of Button)(f, "btnElim"))
            Assert.Equal({"Selezionare l'elemento da eliminare", "Eliminare l'elemento 'Persona'?"}, Ambiente.Messaggi)
            ' Without the people, A(500 Hz) = 20.42 m² and T = 1.371 s > 1.2 s.
            Assert.Equal(Color.Salmon, C(Of Label)(f, "lblTrivM").BackColor)
            f.Close()
        Finally
            cmd.CommandText = "DELETE FROM alpha WHERE nr=9001" : cmd.ExecuteNonQuery()
        End Try
    End Sub

    <Fact>
    Public Sub ChiarezzaEIntelligibilita()
        Avvia("Pannello", 0, 0.5)
        Dim a As New ClsAssorb With {.Descr = "Aula", .VolL = 180}
        Dim f = Apri(a)
        Pagina(f, "TabRif")
        C(Of ComboBox)(f, "CboCatCam").SelectedIndex = 1
        Pagina(f, "TabRiv")
        Aggiungi(f, "", 8, "txtArea", "40")
        Pagina(f, "TabSTI")
        Clic(C(Of Button)(f, "BtnTcalc"))
        Assert.Equal(a.Triv(2), C(Of DataGridView)(f, "GrdT").Rows(0).Cells(2).Value)
        Dim g = C(Of DataGridView)(f, "GrdT")
        For i = 0 To 6 : Scrivi(g, 0, i, "0.5") : Next
        For i = 0 To 6
            Scrivi(C(Of DataGridView)(f, "GrdQ"), 0, i, "2")
            Scrivi(C(Of DataGridView)(f, "GrdLn"), 0, i, "30")
        Next
        C(Of ComboBox)(f, "CboSforzo").SelectedIndex = 1
        Assert.Equal("60", Testo(f, "TxtLsA"))
        Assert.Equal(3.0.ToString("0.0"), Cella(f, "GrdQ", 1, 0))
        ' Diffuse field: C50 = 10·log10(e^(0.691/T) - 1) = 4.75 dB > 2 dB (A2, V < 250 m³).
        Assert.Equal(4.7.ToString("0.0"), Testo(f, "LblC50medio"))
        Assert.Equal(Color.LightGreen, C(Of Label)(f, "LblC50medio").BackColor)
        Assert.Equal("0.55", Testo(f, "LblStiLim"))
        Assert.Equal(a.STI.STI.ToString("0.00"), Testo(f, "LblSTI"))
        Assert.Equal(If(a.STI.STI > 0.55, Color.LightGreen, Color.Salmon), C(Of Label)(f, "LblSTI").BackColor)

        ' The detail: m(F) at 125 Hz and 0.63 Hz = 1/(√(1 + (2π·0.63·T/13.8)²)·(1 + 10^(-(Lsr-Ln)/10)))
        ' with Lsr = 60 + 2.9 - 10·log10(2) - 10·log10(0.0032·180/0.5).
        Dim lsr = 62.9 - 10 * Math.Log10(2) - 10 * Math.Log10(0.0032 * 180 / 0.5)
        Dim m = 1 / (Math.Sqrt(1 + (2 * Math.PI * 0.63 * 0.5 / 13.8) ^ 2) * (1 + 10 ^ (-(lsr - 30) / 10)))
        Dim letto As String = Nothing
        Dialogo("FrmSTI", Sub(d)
                              Alza(d, "Activated", EventArgs.Empty)
                              letto = Cella(d, "GrdMfF", 0, 0)
                              d.Close()
                          End Sub)
        Clic(C(Of Button)(f, "BtnDettSti"))
        Assert.Equal(m.ToString("0.00"), letto)

        ' Direct field at 2 m: C50 = 10·log10((100/R² + k(1 - e^(-0.691/T))·e^(-0.04R/T)) / (k·e^(-0.691/T)·e^(-0.04R/T))), k = 31200·T/V.
        C(Of RadioButton)(f, "RbtCampoDir").Checked = True
        C(Of TextBox)(f, "TxtR").Text = "2"
        Dim k = 31200 * 0.5 / 180, ed = Math.Exp(-0.04 * 2 / 0.5), e5 = Math.Exp(-0.691 / 0.5)
        Assert.Equal(2.0, a.STI.R)
        Assert.Equal((10 * Math.Log10((25 + k * (1 - e5) * ed) / (k * e5 * ed))).ToString("0.0"), Testo(f, "LblC50medio"))
        C(Of RadioButton)(f, "RbtCampoDiff").Checked = True
        Assert.Equal(0.0, a.STI.R)
        f.Close()
    End Sub

    <Fact>
    Public Sub AssorbimentoIrregolare()
        Avvia("Pannello", 0, 0.5)
        Try : Call New SQLiteCommand("DELETE FROM assDelta", it.zenvozo.base.ZenvozoIO.connUte).ExecuteNonQuery() : Catch : End Try
        Dim a As New ClsAssorb With {.Descr = "Aula"}
        Dim f = Apri(a)
        Pagina(f, "TabRiv")
        Aggiungi(f, "", 8, "txtArea", "40")
        Pagina(f, "TabIrreg")
        For Each d In {"TxtL", "TxtB", "TxtH"}.Zip({"8", "5", "3"}, Function(n, v) Tuple.Create(n, v))
            C(Of TextBox)(f, d.Item1).Text = d.Item2
            Alza(C(Of TextBox)(f, d.Item1), "Validated", EventArgs.Empty)
        Next
        Assert.Equal(120.0, a.VolL)

        ' The whole panel goes on the floor (z = 0).
        Dialogo("FrmSupAss", Sub(d)
                                 Scrivi(C(Of DataGridView)(d, "GrdSupAss"), 4, 0, "40")
                                 Clic(C(Of Button)(d, "BtnOK"))
                             End Sub)
        Alza(C(Of DataGridView)(f, "GrdSuperf"), "CellClick", New DataGridViewCellEventArgs(1, 0))
        Assert.Equal({5}, a.ElemAss.Select(Function(x) x.supAss))
        Assert.Equal(40.0, a.ElemAss.Sum(Function(x) x.Area))
        ' T at 500 Hz = 0.16·120/(40·0.5 + 4·120·0.6/1000) = 0.946 s, as before the association.
        Assert.Equal(0.95.ToString("0.00"), Cella(f, "GrdConfrTab", 0, 2))
        ' Ft = 3006.72/120^(1/3) = 610 Hz; below it T_estimate = 55.3/345.6·V/(A·e^(-A/S) + 4mV)
        ' with A = 20 m², S = 40 m², m = 0.1 ‰ at 125 Hz.
        Assert.Equal("610", Testo(f, "LblFt"))
        Assert.Equal(55.3 / 345.6 * 120 / (20 * Math.Exp(-0.5) + 0.4 * 0.12), CDbl(C(Of DataGridView)(f, "GrdTxyzd").Rows(4).Cells(0).Value), 6)
        ' The factsheet's T_estimate mean (250 Hz to 2 kHz) follows, the T tab not visited.
        Assert.Equal(Enumerable.Range(1, 4).Average(Function(i) a.Testim(i)).ToString("0.00"), Cella(f, "GrdTottIrr", 5, 0))

        ' Scattering of the floor typed, saved to the archive, then applied to x = 0.
        For j = 0 To 5 : Scrivi(C(Of DataGridView)(f, "GrdDelta"), 4, j, "0.3") : Next
        Assert.Equal(0.3, a.Delta(4, 3))
        ' The InputBox is a plain Form.
        Dialogo("Form", Sub(d)
                            d.Controls.OfType(Of TextBox).First().Text = "Moquette"
                            d.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                        End Sub)
        Alza(C(Of DataGridView)(f, "GrdDelta"), "CellClick", New DataGridViewCellEventArgs(6, 4))
        Dialogo("FrmApriAssDelta", Sub(d)
                                       Alza(d, "Activated", EventArgs.Empty)
                                       Alza(C(Of DataGridView)(d, "GrdDelta"), "CellClick", New DataGridViewCellEventArgs(0, 0))
                                       Clic(C(Of Button)(d, "BtnSel"))
                                       C(Of CheckBox)(d, "chkSup0").Checked = True
                                       Clic(C(Of Button)(d, "BtnSel"))
                                   End Sub)
        Clic(C(Of Button)(f, "BtnApriDelta"))
        Assert.Equal({"Salvataggio completato", "Selezionare almeno un superficie"}, Ambiente.Messaggi)
        Assert.Equal({0.3, 0.3, 0.3, 0.3, 0.3, 0.3}, Enumerable.Range(0, 6).Select(Function(j) a.Delta(0, j)))
        Assert.Equal(0.05, a.Delta(1, 0))
        Assert.Equal(a.Tx(2).ToString("0.00"), CDbl(C(Of DataGridView)(f, "GrdTxyzd").Rows(0).Cells(2).Value).ToString("0.00"))

        Clic(C(Of Button)(f, "BtnDettIrreg"))
        Alza(Echo.My.MyProject.Forms.FrmDettIrreg, "Activated", EventArgs.Empty)
        Assert.Equal(a.AstarD(0).ToString("0.00"), Cella(Echo.My.MyProject.Forms.FrmDettIrreg, "GrdDett", 11, 0))
        Echo.My.MyProject.Forms.FrmDettIrreg.Close()
        f.Close()
    End Sub

    <Fact>
    Public Sub TempoMisuratoEElementiAggiunti()
        Avvia("Pannello", 0, 0.5)
        Dim a As New ClsAssorb With {.Descr = "Aula", .VolL = 200}
        Dim f = Apri(a)
        Pagina(f, "TabMis")
        For i = 0 To 5 : Scrivi(C(Of DataGridView)(f, "GrdTmis"), 0, i, "1.2") : Next
        Assert.Equal(1.2.ToString("0.00"), Cella(f, "grdTcalc", 0, 3))
        Clic(C(Of Button)(f, "BtnElimMis"))
        Aggiungi(f, "Mis", 8, "txtArea", "20")
        ' Tcalc = Tmis/(1 + Tmis·A/(0.16·V)) = 1.2/(1 + 1.2·10/32) = 0.873 s.
        Assert.Equal(0.87.ToString("0.00"), Cella(f, "grdTcalc", 0, 3))
        Assert.Equal(0.87.ToString("0.00"), Cella(f, "grdTottMis", 4, 0))
        Assert.Equal(10.0, C(Of DataGridView)(f, "GrdStruttMis").Rows(1).Cells(3).Value)
        Assert.Equal({"Selezionare l'elemento da eliminare"}, Ambiente.Messaggi)
        f.Close()
    End Sub

    ' UNI 11532-2 optimum by room category: A1 0.45·log10(V) + 0.07 from 30 m³, A4 only below
    ' 500 m³, A5 fixed at 2 s from 10000 m³, A6 0.16/(A/V)min with A/V from the height above
    ' 2.5 m, else fixed per subcategory.
    <Theory>
    <InlineData(1, 100, 0, 0, 0.97)>
    <InlineData(4, 600, 0, 0, 0.0)>
    <InlineData(5, 20000, 0, 0, 2.0)>
    <InlineData(6, 100, 4, 3, 0.952589)>
    <InlineData(6, 100, 2.5, 5, 0.533333)>
    Public Sub TottimaleSecondoCategoria(tipoAmb As Byte, vol As Double, h As Double, stt As Byte, atteso As Double)
        Dim a As New ClsAssorb With {.VolL = vol, .H = h, .TipoAmb = tipoAmb, .SttCatA6 = stt}
        Assert.Equal(atteso, a.TottCam, 5)
    End Sub

    ' The report's comparison table puts each band's UNI 11532-2 range under its own band, as
    ' the chart and the form do: 125 Hz 0.65-1.45, 4 kHz 0.65-1.2 times T ottimale.
    <Fact>
    Public Sub RelazioneConfrontoTabellareBandaPerBanda()
        Ambiente.Avvia()
        Dim a As New ClsAssorb With {.Descr = "Aula", .L = 8, .B = 5, .H = 3, .TipoAmb = 2}
        Dim el As New ClsElemAssorb With {.Area = 40, .supAss = 5}
        For i = 0 To 5 : el.Alpha(i) = 0.5 : Next
        a.ElemAss.Add(el) : a.CalcIndice()
        modEcho.Prog.calcoli(9).Add(a)
        Dim doc As New MigraDoc.DocumentObjectModel.Document
        a.ScriviCalc(doc.AddSection())
        Dim rtf = Ambiente.FileTemp(".rtf")
        Call New MigraDoc.RtfRendering.RtfDocumentRenderer().Render(doc, rtf, Nothing)
        Dim testo = IO.File.ReadAllText(rtf)
        Dim t = 0.37 * Math.Log10(120) - 0.14
        Dim r = Function(x As Double, y As Double) (x * t).ToString("0.00") & " - " & (y * t).ToString("0.00")
        Assert.DoesNotContain(r(0.5, 1.7), testo)
        Assert.Equal(2, (testo.Length - testo.Replace(r(0.65, 1.2), "").Length) \ r(0.65, 1.2).Length)
        Assert.Equal(2, (testo.Length - testo.Replace(r(0.65, 1.45), "").Length) \ r(0.65, 1.45).Length)
    End Sub

    ' In the irregular-room report a face without elements keeps its own row, so the two
    ' elements of the next face (x = L) are merged from their own first row, row 2.
    <Fact>
    Public Sub RelazioneIrregolareFacciaSenzaElementi()
        Ambiente.Avvia()
        Dim a As New ClsAssorb With {.Descr = "Aula", .L = 8, .B = 5, .H = 3, .TipoAmb = 2}
        For k = 1 To 2
            Dim el As New ClsElemAssorb With {.Area = 15, .supAss = 2}
            For i = 0 To 5 : el.Alpha(i) = 0.5 : Next
            a.ElemAss.Add(el)
        Next
        a.CalcIndice()
        modEcho.Prog.calcoli(9).Add(a)
        Dim sec = New MigraDoc.DocumentObjectModel.Document().AddSection()
        a.ScriviCalc(sec)
        Dim t = sec.Elements.OfType(Of MigraDoc.DocumentObjectModel.Tables.Table).Single(Function(x) x.Columns.Count = 9)
        Assert.Equal(0, t.Rows(1).Cells(0).MergeDown)
        Assert.Equal(1, t.Rows(2).Cells(0).MergeDown)
    End Sub

    ' Elements with their α and surface, measured times, scattering and STI inputs come back from
    ' the project file.
    <Fact>
    Public Sub ProgettoSalvatoERiaperto()
        Ambiente.Avvia()
        Dim a As New ClsAssorb With {.Descr = "Aula", .VolL = 200, .TipoAmb = 2}
        Dim el As New ClsElemAssorb With {.descr = "Pannello", .Area = 40, .supAss = 5}
        For i = 0 To 5 : el.Alpha(i) = 0.5 : Next
        a.ElemAss.Add(el)
        a.Tmis(2) = 1.2 : a.Delta(4, 2) = 0.3 : a.STI.Q(3) = 2
        modEcho.Prog.calcoli(9).Add(a)
        modIO.sFile = Ambiente.FileTemp(".echo")
        Ambiente.Attendi(modIO.SalvaProgEcho())
        Ambiente.Attendi(modIO.ApriProgEcho())
        Dim b = CType(modEcho.Prog.calcoli(9).Single(), ClsAssorb)
        Assert.NotSame(a, b)
        Assert.Equal(20.0, b.ElemAss.Single().Aass(3))
        Assert.Equal(5, b.ElemAss.Single().supAss)
        ' 0.16·200/(40·0.5 + 4·200·1/1000) at 1 kHz.
        Assert.Equal(32 / 20.8, b.Triv(3), 9)
        Assert.Equal(1.2, b.Tmis(2))
        Assert.Equal(0.3, b.Delta(4, 2))
        Assert.Equal(2.0, b.STI.Q(3))
    End Sub

    ' A duplicated room (FrmRap's Duplica) keeps its measured-correction elements, the
    ' scattering coefficients and its room type, so its corrected and irregular-room times and
    ' its optimum time are the original's.
    <Fact>
    Public Sub CopiaDelVanoConElementiMisuratiEDispersione()
        Dim a As New ClsAssorb With {.Descr = "Aula", .L = 8, .B = 5, .H = 3, .TipoAmb = 2}
        Dim el As New ClsElemAssorb With {.Area = 40, .supAss = 5}
        Dim em As New ClsElemAssorb With {.Area = 20}
        For i = 0 To 5 : el.Alpha(i) = 0.5 : em.Alpha(i) = 0.5 : a.Tmis(i) = 1.2 : Next
        a.ElemAss.Add(el) : a.ElemAssMis.Add(em)
        a.Delta(4, 2) = 0.3
        a.CalcIndice()
        Dim b = a.Clone()
        Assert.Equal(10.0, b.Amis(2))
        Assert.Equal(a.Tcalc, b.Tcalc)
        Assert.Equal(0.3, b.Delta(4, 2))
        Assert.Equal(a.Tx(2), b.Tx(2))
        ' UNI 11532-2 optimum for the room type: 0.37·log10(120) − 0.14.
        Assert.Equal(0.37 * Math.Log10(120) - 0.14, b.TottCam, 9)
    End Sub

    ' IEC 60268-16 masking slope from the level of the band below: continuous at 63 dB, so a
    ' 125 Hz level of 62.995 dB masks the 250 Hz band as 62.98 dB does.
    <Fact>
    Public Sub MascheramentoAlLimiteDei63dB()
        Dim sti = Function(l1 As Double)
                      Dim s As New ClsSTI With {.Vol = 180, .LsA = 60}
                      For i = 1 To 7 : s.T(i) = 0.5 : s.Q(i) = 2 : s(i) = 20 : Next
                      ' Noise in the 125 Hz band brings its total level to l1.
                      s(1) = 10 * Math.Log10(10 ^ (l1 / 10) - 10 ^ (s.Lsr(1) / 10))
                      Return s.STI
                  End Function
        Assert.Equal(sti(62.98), sti(62.995), 3)
    End Sub

    ' A room saved to the user archive and opened again gives the same STI: the reverberation
    ' times read back set the critical distances.
    <Fact>
    Public Sub ArchivioSTIRiaperto()
        Ambiente.Avvia()
        Dim a As New ClsAssorb With {.Descr = "Aula STI", .VolL = 180, .TipoAmb = 2}
        For i = 1 To 7 : a.STI.T(i) = 0.8 : a.STI.Q(i) = 2 : a.STI(i) = 30 : Next
        a.Delta(4, 2) = 0.3
        Dim r As it.zenvozo.base.ZenvozoIO.Salva = CType(2, it.zenvozo.base.ZenvozoIO.Salva)
        a.Salva(it.zenvozo.base.ZenvozoIO.connUte, r)
        Dim cmd As New SQLiteCommand("SELECT ID FROM assorb WHERE descr='Aula STI'", it.zenvozo.base.ZenvozoIO.connUte)
        Dim b As New ClsAssorb
        b.Apri(it.zenvozo.base.ZenvozoIO.connUte, CInt(cmd.ExecuteScalar()))
        Assert.Equal(0.8, b.STI.T(3))
        Assert.Equal(a.STI.Rc(3), b.STI.Rc(3))
        Assert.Equal(a.STI.STI, b.STI.STI, 9)
        ' The archive's coefficient table has a descr column before the bands.
        Assert.Equal(0.3, b.Delta(4, 2))
    End Sub

    ' Deleting an object row that is not the last renumbers the rows below it, so an edit there
    ' reaches its own object.
    <Fact>
    Public Sub OggettoEliminatoRigheRinumerate()
        Avvia("Pannello", 0, 0.5)
        Dim a As New ClsAssorb With {.Descr = "Aula", .VolL = 180}
        Dim f = Apri(a)
        Pagina(f, "TabAmb")
        Dim g = C(Of DataGridView)(f, "grdVol")
        For r = 0 To 1
            Clic(C(Of Button)(f, "BtnAdd"))
            Scrivi(g, r, 1, "1")
            Scrivi(g, r, 2, "1")
        Next
        Ambiente.Risposte.Enqueue(DialogResult.Yes)
        Alza(g, "CellClick", New DataGridViewCellEventArgs(3, 0))
        Scrivi(g, 0, 1, "2")
        Assert.Equal(2.0, a.Oggetti.Single().Vol)
        Assert.Equal(178.ToString("0.000"), Testo(f, "LblVn"))
        f.Close()
    End Sub
End Class
