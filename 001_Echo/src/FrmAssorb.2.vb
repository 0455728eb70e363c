' Connects the room-acoustics form to one shared ClsAssorb model, assorb. Edits in grids, text
' boxes, radio buttons and the combo box write values into assorb, then the matching refresh
' routine reads the derived results back into grids, labels and charts. The constructor builds
' every result grid's fixed rows once, so the loaders that follow write cells by row index and
' assume those rows exist. The element lists share the IDel selection for deletion. The STI tab is
' redrawn through AggiornaSTI, and the irregular-room tab through AggiornaIrreg followed by
' ScriviConfr. Every handler except RbtCampo_CheckedChanged reads assorb with no Nothing check, so
' assorb must be set before the user can edit.
Imports System.Data.SQLite
Imports it.zenvozo.base

Partial Public Class FrmAssorb
    Inherits MyForm

    ''' <summary>
    ''' Calculation model that the handlers write inputs into and read every displayed result back
    ''' from.
    ''' </summary>
    Dim assorb As ClsAssorb
    ''' <summary>
    ''' Element being built in the add panel; TxtNr_TextChanged stores the typed count in it.
    ''' </summary>
    Dim elem As ClsElemAssorb
    ''' <summary>
    ''' One-based index of the row last clicked in GrdStrutt or GrdStruttMis, where 0 means nothing
    ''' is selected; a click in either grid overwrites it.
    ''' </summary>
    Dim IDel As Integer
    Dim cat As String
    Dim azienda As String

    ''' <summary>
    ''' InitGrd runs once, after InitializeComponent has created the grids; calling it again would
    ''' append a second set of rows.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Inizializza(Me)
        InitGrd()
    End Sub

    ''' <summary>
    ''' The result grids have fixed rows, which the loaders and handlers write by index.
    ''' </summary>
    Private Sub InitGrd()
        ' The number of header strings fixes each grid's row count. For example, GrdTott gets 5
        ' rows and GrdTottIrr gets 6, and ScriviConfr fills row index 5 of GrdTottIrr.
        Dim righe As New Dictionary(Of DataGridView, String()) From {
            {GrdAria, {"A [m²]"}},
            {GrdT60, {"T calcolato [s]", "Intervallo di conformità (UNI 11532-2) [s]"}},
            {GrdTcalc, {"T calcolato [s]", "Intervallo di conformità (UNI 11532-2) [s]"}},
            {GrdTott, {"T ottimale (UNI 11532-2) [s]", "T ottimale (UNI 11367) [s]", "T massimo (UNI 11367) [s]", "T massimo (DPCM 5/12/97) [s]", "T calcolato medio (250Hz - 2kHz) [s]"}},
            {GrdTottMis, {"T ottimale (UNI 11532-2) [s]", "T ottimale (UNI 11367) [s]", "T massimo (UNI 11367) [s]", "T massimo (DPCM 5/12/97) [s]", "T calcolato medio (250Hz - 2kHz) [s]"}},
            {GrdTottIrr, {"T ottimale (UNI 11532-2) [s]", "T ottimale (UNI 11367) [s]", "T massimo (UNI 11367) [s]", "T massimo (DPCM 5/12/97) [s]", "T calcolato medio (250Hz - 2kHz) [s]", "T_estimate medio (250Hz - 2kHz) [s]"}},
            {GrdConfrTab, {"T calcolato [s]", "T_estimate [s]", "Intervallo di conformità (UNI 11532-2) [s]", "T massimo (UNI 11367) [s]"}},
            {GrdTxyzd, {"T_x [s]", "T_y [s]", "T_z [s]", "T_d [s]", "T_estimate [s]"}},
            {GrdDelta, {"x=0", "x=L", "y=0", "y=B", "z=0", "z=H"}},
            {GrdTmis, {"T misurato [s]"}},
            {GrdT, {"T [s]"}},
            {GrdQ, {"Q", "ID [dB]"}},
            {GrdLn, {"Ln [dB]"}},
            {GrdRc, {"rc [m]", "5 rc [m]"}},
            {GrdLs, {"Ls,1m [dB]", "Ls,r [dB]", "Ls,d [dB]"}},
            {GrdMti, {"MTI"}},
            {GrdC50, {"C50 [dB]"}}}
        For Each g In righe
            ' Rows.Add(count) appends that many blank rows, and the headers are then set from
            ' index 0, so this assumes each grid starts empty. GrdQ, for example, gets "Q" at row
            ' 0 and "ID [dB]" at row 1.
            g.Key.Rows.Add(g.Value.Length)
            For i As Integer = 0 To g.Value.Length - 1
                g.Key.Rows(i).HeaderCell.Value = g.Value(i)
            Next
        Next
    End Sub


    ''' <summary>
    ''' The grid has a single row, so row 0 of the edited column is read. Val takes the leading
    ''' number with "." as the decimal point, so "1.2s" gives 1.2 and text with no number gives 0.
    ''' Tcalc is recomputed before the chart and the result grid are redrawn.
    ''' </summary>
    Private Sub GrdTmis_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles GrdTmis.CellEndEdit
        If e.ColumnIndex < 0 Or e.RowIndex < 0 Then Exit Sub
        Dim s As String
        s = GrdTmis.Rows(0).Cells(e.ColumnIndex).Value.ToString
        assorb.Tmis(e.ColumnIndex) = Val(s)
        assorb.CalcTcalc()
        assorb.DisegnaTmis(chrTmis)
        ScriviTcalc()
    End Sub

    Private Sub GrdStrutt_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles GrdStrutt.CellClick
        ' A header click has RowIndex -1 and yields IDel 0. The last row, which the edit handler
        ' also skips, keeps the button disabled: with 3 rows, a click on row index 2 gives IDel 3,
        ' which is not below 3.
        IDel = e.RowIndex + 1
        btnElim.Enabled = IDel > 0 AndAlso IDel < GrdStrutt.Rows.Count
    End Sub
    Private Sub GrdStruttMis_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles GrdStruttMis.CellClick
        IDel = e.RowIndex + 1
        BtnElimMis.Enabled = IDel > 0 AndAlso IDel < GrdStruttMis.Rows.Count
    End Sub

    Private Sub BtnElim_Click(sender As Object, e As EventArgs) Handles btnElim.Click
        ' After removal IDel returns to 0, so a second click cannot delete the row that has moved
        ' into the freed position.
        If IDel = 0 Then
            MessageBox.Show("Selezionare l'elemento da eliminare")
            Exit Sub
        End If

        If MessageBox.Show(String.Format("Eliminare l'elemento '{0}'?", assorb.ElemAss(IDel - 1).descr), "Elimina", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            assorb.ElemAss.RemoveAt(IDel - 1)
            IDel = 0
            btnElim.Enabled = False
            AggiornaTriv()
        End If

    End Sub
    ''' <summary>
    ''' Same flow as BtnElim_Click, applied to the measured list ElemAssMis and refreshed through
    ''' AggiornaTmis.
    ''' </summary>
    Private Sub BtnElimMis_Click(sender As Object, e As EventArgs) Handles BtnElimMis.Click
        If IDel = 0 Then
            MessageBox.Show("Selezionare l'elemento da eliminare")
            Exit Sub
        End If

        If MessageBox.Show(String.Format("Eliminare l'elemento '{0}'?", assorb.ElemAssMis(IDel - 1).descr), "Elimina", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            assorb.ElemAssMis.RemoveAt(IDel - 1)
            IDel = 0
            BtnElimMis.Enabled = False
            AggiornaTmis()
        End If

    End Sub

    ''' <summary>
    ''' Both count boxes write to the same elem. CInt rounds text that is numeric but not whole, so
    ''' "2.6" stores 3.
    ''' </summary>
    Private Sub TxtNr_TextChanged(sender As Object, e As EventArgs) Handles txtNr.TextChanged, TxtNrMis.TextChanged
        Dim txt As TextBox = sender
        ' A new count clears both area boxes; a cleared box leaves the other one as typed.
        If txt.Text <> "" Then
            txtArea.Text = ""
            txtAreaMis.Text = ""
        End If
        ' Text that is not a number, such as a formula still being typed, counts as 0. The add
        ' buttons stay enabled only for a positive count.
        elem.Nr = If(IsNumeric(txt.Text), CInt(txt.Text), 0)
        If elem.Nr > 0 Then
            btnAgg.Enabled = True
            btnAggMis.Enabled = True
        Else
            btnAgg.Enabled = False
            btnAggMis.Enabled = False
        End If

    End Sub


    ''' <summary>
    ''' Handles both buttons with the same modal dialog; nothing on this form is refreshed after it
    ''' closes.
    ''' </summary>
    Private Sub BtnUte_Click(sender As Object, e As EventArgs) Handles btnUte.Click, btnUteMis.Click
        FrmAssUte.ShowDialog()
    End Sub


    ''' <summary>
    ''' Only column 0 is applied. It holds a count for Tipo 1 elements and an area for all other
    ''' elements, and the last row is ignored.
    ''' </summary>
    Private Sub GrdStrutt_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles GrdStrutt.CellEndEdit
        If e.ColumnIndex = 0 Then
            If e.RowIndex < 0 Or e.RowIndex >= GrdStrutt.Rows.Count - 1 Then Exit Sub
            With assorb.ElemAss(e.RowIndex)
                Dim s As String = GrdStrutt.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                If .Tipo = 1 Then
                    .Nr = Val(s)
                Else
                    .Area = Val(s)
                End If
                ' BeginInvoke queues AggiornaTriv to run after CellEndEdit has returned, so the
                ' refresh runs only once the grid has finished closing the edit.
                Me.BeginInvoke(New MethodInvoker(Sub() AggiornaTriv()))
            End With

        End If

    End Sub
    ''' <summary>
    ''' Mirror of GrdStrutt_CellEndEdit for ElemAssMis, refreshed through AggiornaTmis.
    ''' </summary>
    Private Sub GrdStruttMis_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles GrdStruttMis.CellEndEdit
        If e.ColumnIndex = 0 Then
            If e.RowIndex < 0 Or e.RowIndex >= GrdStruttMis.Rows.Count - 1 Then Exit Sub
            With assorb.ElemAssMis(e.RowIndex)
                Dim s As String = GrdStruttMis.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                If .Tipo = 1 Then
                    .Nr = Val(s)
                Else
                    .Area = Val(s)
                End If
                Me.BeginInvoke(New MethodInvoker(Sub() AggiornaTmis()))
            End With

        End If

    End Sub


    ''' <summary>
    ''' STI arrays are indexed 1 to 7 and shown in grid columns 0 to 6.
    ''' </summary>
    Private Sub CaricaSTI()
        Dim i As Integer
        With assorb.STI
            ' R is copied first because setting a radio button's Checked fires
            ' RbtCampo_CheckedChanged, and that handler can overwrite STI.R from the old TxtR
            ' text. In this single-line If, the statement after the colon belongs to the Else
            ' branch: a nonzero R selects the direct field and writes the saved value back into
            ' TxtR.
            Dim r As Double = .R
            If r = 0 Then RbtCampoDiff.Checked = True Else RbtCampoDir.Checked = True : TxtR.Text = r.ToString
            If .Bf = 1 Then RbtParlF.Checked = True Else RbtParlM.Checked = True
            ' LsA is captured before the combo index is set, because
            ' CboSforzo_SelectedIndexChanged refills TxtLsA from STI.LsA. The captured value is
            ' written into the box afterwards. indSforzo is 1-based, while the combo index is
            ' 0-based.
            Dim lsa As Double = .LsA
            CboSforzo.SelectedIndex = .indSforzo - 1
            TxtLsA.Text = lsa.ToString
            For i = 1 To 7
                GrdQ.Rows(0).Cells(i - 1).Value = .Q(i)
                GrdQ.Rows(1).Cells(i - 1).Value = .Idf(i)
            Next
            GrdQ.CurrentCell = Nothing
            For i = 1 To 7
                GrdLn.Rows(0).Cells(i - 1).Value = .Ln(i)
            Next
            GrdLn.CurrentCell = Nothing
        End With
        AggiornaSTI()
    End Sub

    ''' <summary>
    ''' Copies the six calculated band times Triv(0..5) into STI.T(1..6), so Triv(0) appears in GrdT
    ''' column 0. T(0) and T(7) are zeroed, which makes the seventh column show 0.
    ''' </summary>
    Private Sub BtnTcalc_Click(sender As Object, e As EventArgs) Handles BtnTcalc.Click
        With assorb.STI
            For i As Integer = 1 To 6
                .T(i) = assorb.Triv(i - 1)
            Next
            .T(0) = 0
            .T(7) = 0
        End With

        AggiornaSTI()
    End Sub

    Private Sub AggiornaSTI()
        ' Exits while the grids have no rows yet, for example when a control event fires during
        ' InitializeComponent, before InitGrd has run.
        If GrdLs.Rows.Count = 0 Then Exit Sub
        With assorb.STI
            Dim i As Integer
            For i = 1 To 7
                GrdT.Rows(0).Cells(i - 1).Value = .T(i)
                GrdRc.Rows(0).Cells(i - 1).Value = .Rc(i)
                ' The second GrdRc row is five times the critical distance, the limit described in
                ' BtnInfoRc_Click.
                GrdRc.Rows(1).Cells(i - 1).Value = 5 * .Rc(i)
                GrdLs.Rows(0).Cells(i - 1).Value = .Ls1m(i)
                GrdLs.Rows(1).Cells(i - 1).Value = .Lsr(i)
                GrdLs.Rows(2).Cells(i - 1).Value = .Lsd(i)
                GrdMti.Rows(0).Cells(i - 1).Value = .MediaTI(i)
                GrdC50.Rows(0).Cells(i - 1).Value = .C50(i)
            Next

            Try
                GrdT.CurrentCell = Nothing
            Catch
            End Try
            GrdRc.CurrentCell = Nothing
            GrdLs.CurrentCell = Nothing
            GrdMti.CurrentCell = Nothing
            GrdC50.CurrentCell = Nothing

            LblC50medio.Text = .C50medio.ToString("0.0")
            ' A limit of 0 means none applies: the label shows "-" and uses the neutral colour.
            ' Otherwise the value must be strictly above the limit to turn green, so C50medio 2.0
            ' against a limit of 2 is shown in salmon. The STI label below follows the same rule.
            If .C50min = 0 Then
                LblC50Lim.Text = "-"
                LblC50medio.BackColor = colEcho
            Else
                LblC50Lim.Text = .C50min.ToString
                LblC50medio.BackColor = If(.C50medio > .C50min, Color.LightGreen, Color.Salmon)
            End If

            LblSTI.Text = .STI.ToString("0.00")
            If .STImin = 0 Then
                LblStiLim.Text = "-"
                LblSTI.BackColor = colEcho
            Else
                LblStiLim.Text = .STImin.ToString
                LblSTI.BackColor = If(.STI > .STImin, Color.LightGreen, Color.Salmon)
            End If

            LblQual.Text = .QualParl(.IndQualParl)
        End With
    End Sub

    ''' <summary>
    ''' Column c writes STI.T(c + 1), so a typed value replaces what BtnTcalc_Click copied in.
    ''' </summary>
    Private Sub GrdT_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles GrdT.CellEndEdit
        If e.RowIndex <> 0 Then Exit Sub
        Dim s As String = GrdT.Rows(0).Cells(e.ColumnIndex).Value.ToString
        assorb.STI.T(e.ColumnIndex + 1) = Val(s)
        AggiornaSTI()
    End Sub

    ''' <summary>
    ''' Both buttons fire on a switch, and only the newly checked one acts. Its Tag becomes Bf, so
    ''' the Tags must match the test in CaricaSTI, where 1 selects RbtParlF.
    ''' </summary>
    Private Sub RbtParl_CheckedChanged(sender As Object, e As EventArgs) Handles RbtParlF.CheckedChanged, RbtParlM.CheckedChanged
        Dim r As RadioButton = sender
        If r.Checked Then
            assorb.STI.Bf = r.Tag
            AggiornaSTI()
        End If
    End Sub

    Private Sub RbtCampo_CheckedChanged(sender As Object, e As EventArgs) Handles RbtCampoDir.CheckedChanged, RbtCampoDiff.CheckedChanged
        Dim r As RadioButton = sender
        ' Only the button that lost its check acts, so a switch runs the body once. The Nothing
        ' check covers events raised before a model is assigned.
        If r.Checked Then Exit Sub
        If assorb Is Nothing Then Exit Sub
        ' Tag 0 losing its check means the direct field (Tag 1) is now chosen.
        If CByte(r.Tag) = 0 Then
            PnlR.Visible = True
            assorb.STI.R = Val(TxtR.Text)
        Else
            PnlR.Visible = False
            assorb.STI.R = 0
        End If
        AggiornaSTI()
    End Sub

    ''' <summary>
    ''' Runs on every keystroke, so partial text is parsed as typed: "1." gives 1.
    ''' </summary>
    Private Sub TxtR_TextChanged(sender As Object, e As EventArgs) Handles TxtR.TextChanged
        assorb.STI.R = Val(TxtR.Text)
        AggiornaSTI()
    End Sub

    Private Sub CboSforzo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboSforzo.SelectedIndexChanged
        ' SelectedIndex -1, when nothing is selected, is ignored. Otherwise the 0-based index is
        ' stored as the 1-based indSforzo and TxtLsA is refilled from STI.LsA.
        If CboSforzo.SelectedIndex < 0 Then Exit Sub
        assorb.STI.indSforzo = CboSforzo.SelectedIndex + 1
        TxtLsA.Text = assorb.STI.LsA.ToString
        AggiornaSTI()
    End Sub

    Private Sub GrdQ_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles GrdQ.CellEndEdit
        If e.RowIndex < 0 Or e.ColumnIndex < 0 Then Exit Sub
        Dim c As DataGridViewCell = GrdQ.Rows(e.RowIndex).Cells(e.ColumnIndex)
        Dim s As Object = c.Value
        ValCella(s, 0)
        c.Value = s

        ' Q and ID are two views of the same band. The edited row is written to the model, and the
        ' other row is rewritten from the model with one decimal.
        If e.RowIndex = 0 Then
            Dim sq As String = GrdQ.Rows(0).Cells(e.ColumnIndex).Value.ToString
            assorb.STI.Q(e.ColumnIndex + 1) = Val(sq)
            GrdQ.Rows(1).Cells(e.ColumnIndex).Value = assorb.STI.Idf(e.ColumnIndex + 1).ToString("0.0")
        Else
            Dim sd As String = GrdQ.Rows(1).Cells(e.ColumnIndex).Value.ToString
            assorb.STI.Idf(e.ColumnIndex + 1) = Val(sd)
            GrdQ.Rows(0).Cells(e.ColumnIndex).Value = assorb.STI.Q(e.ColumnIndex + 1).ToString("0.0")
        End If

        AggiornaSTI()

    End Sub


    ''' <summary>
    ''' Only row 0 exists; column c maps to STI.Ln(c + 1).
    ''' </summary>
    Private Sub GrdLn_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles GrdLn.CellEndEdit
        If e.RowIndex < 0 Or e.ColumnIndex < 0 Then Exit Sub

        Dim s As String = GrdLn.Rows(0).Cells(e.ColumnIndex).Value.ToString
        assorb.STI.Ln(e.ColumnIndex + 1) = Val(s)
        AggiornaSTI()


    End Sub

    Private Sub BtnDettSti_Click(sender As Object, e As EventArgs) Handles BtnDettSti.Click
        ' Passes the form's ID to the default FrmSTI instance before opening it modally.
        FrmSTI.ID = ID
        FrmSTI.ShowDialog()
    End Sub

    Private Sub BtnInfoRc_Click(sender As Object, e As EventArgs) Handles BtnInfoRc.Click
        MessageBox.Show("Prospetto A2 UNI 11532-1. 5 volte la distanza critica:" + vbNewLine +
                        "Distanza oltre la quale si può considerare il campo" + vbNewLine +
                        "riverberato perfettamente diffuso", "?", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub BtnInfoQ_Click(sender As Object, e As EventArgs) Handles BtnInfoQ.Click
        MessageBox.Show("Secondo UNI 11532 parte 1 si può assumere ID variabile" + vbNewLine +
                        "da 1 a 3 per f≤1kHz e da 2 a 5 per f>1kHz", "?", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub BtnInfoLs1m_Click(sender As Object, e As EventArgs) Handles BtnInfoLs1m.Click
        FrmInfoLs1m.ShowDialog()
    End Sub

    ''' <summary>
    ''' Validated fires when focus leaves the box, so LsA updates on leaving rather than on each
    ''' keystroke as TxtR does.
    ''' </summary>
    Private Sub TxtLsA_Validated(sender As Object, e As EventArgs) Handles TxtLsA.Validated
        Dim s As String = TxtLsA.Text
        assorb.STI.LsA = Val(s)
        AggiornaSTI()
    End Sub

    ''' <summary>
    ''' TxtB_Validated and TxtH_Validated follow the same pattern: store the dimension, then show
    ''' VolL and VolN to three decimals. The T_x/T_y/T_z results are not recomputed here.
    ''' </summary>
    Private Sub TxtL_Validated(sender As Object, e As EventArgs) Handles TxtL.Validated
        assorb.L = Val(TxtL.Text)
        txtVol.Text = assorb.VolL.ToString("0.000")
        LblVn.Text = assorb.VolN.ToString("0.000")

    End Sub

    Private Sub TxtB_Validated(sender As Object, e As EventArgs) Handles TxtB.Validated
        assorb.B = Val(TxtB.Text)
        txtVol.Text = assorb.VolL.ToString("0.000")
        LblVn.Text = assorb.VolN.ToString("0.000")

    End Sub

    Private Sub TxtH_Validated(sender As Object, e As EventArgs) Handles TxtH.Validated
        assorb.H = Val(TxtH.Text)
        txtVol.Text = assorb.VolL.ToString("0.000")
        LblVn.Text = assorb.VolN.ToString("0.000")

    End Sub

    ''' <summary>
    ''' The grid row and the ElemAss entry share Index, so GrdSuperf must hold as many rows as
    ''' ElemAss; CaricaSuperf ensures this. An empty surface text shows a prompt that leads to
    ''' GrdSuperf_CellClick on column 1.
    ''' </summary>
    Private Sub ScriviRigaSuperf(Index As Integer)
        With GrdSuperf.Rows(Index)
            Dim el As ClsElemAssorb = assorb.ElemAss(Index)
            .HeaderCell.Value = el.descr.ToString
            .Cells(0).Value = If(el.Tipo = 1, el.Nr.ToString, el.Area.ToString("0.00"))
            .Cells(1).Value = SsupAss(el.Tipo, el.supAss)
            If SsupAss(el.Tipo, el.supAss) = "" Then .Cells(1).Value = "Associa superficie"
        End With
    End Sub

    ''' <summary>
    ''' ScriviConfr follows AggiornaIrreg, which runs assorb.CalcTirreg. Every call of ScriviConfr
    ''' in this form comes right after AggiornaIrreg.
    ''' </summary>
    Private Sub CaricaIrreg()
        TxtL.Text = assorb.L.ToString
        TxtB.Text = assorb.B.ToString
        TxtH.Text = assorb.H.ToString

        CaricaSuperf()
        CaricaDelta()

        AggiornaIrreg()
        ScriviConfr()
    End Sub

    Private Sub CaricaSuperf()
        GrdSuperf.Rows.Clear()
        ' With an empty list the grid is simply left cleared.
        If Not assorb.ElemAss.Any Then Exit Sub
        GrdSuperf.Rows.Add(assorb.ElemAss.Count)
        For i As Integer = 0 To assorb.ElemAss.Count - 1
            ScriviRigaSuperf(i)
        Next
        GrdSuperf.CurrentCell = Nothing
    End Sub

    ''' <summary>
    ''' Rows are the six surfaces x=0 to z=H and columns 0 to 5 are the bands. Column 6 is handled
    ''' by GrdDelta_CellClick as a save action.
    ''' </summary>
    Private Sub CaricaDelta()
        For i As Integer = 0 To 5
            For j As Integer = 0 To 5
                GrdDelta.Rows(i).Cells(j).Value = assorb.Delta(i, j)
            Next
        Next
        GrdDelta.CurrentCell = Nothing
    End Sub

    ''' <summary>
    ''' Recomputes the irregular-room times, then fills GrdTxyzd rows 0 to 4 for six bands and
    ''' redraws both charts from the new values.
    ''' </summary>
    Private Sub AggiornaIrreg()
        assorb.CalcTirreg()
        LblFt.Text = assorb.Ft.ToString("0")
        With GrdTxyzd
            For j As Integer = 0 To 5
                .Rows(0).Cells(j).Value = assorb.Tx(j)
                .Rows(1).Cells(j).Value = assorb.Ty(j)
                .Rows(2).Cells(j).Value = assorb.Tz(j)
                .Rows(3).Cells(j).Value = assorb.Td(j)
                .Rows(4).Cells(j).Value = assorb.Testim(j)
            Next
            .CurrentCell = Nothing
        End With
        assorb.DisegnaTxyzd(chrT)
        assorb.DisegnaTconfr(chrConfr)

    End Sub

    ''' <summary>
    ''' Confronto tabellare, the rows of the report's table: T calcolato, T_estimate, the UNI
    ''' 11532-2 range (or its maximum for room type 6, 250 Hz to 2 kHz) and the UNI 11367 maximum
    ''' from 250 Hz. TminCam/TmaxCam index 1 is 125 Hz, as in ScriviTriv. The T_estimate mean
    ''' of GrdTottIrr goes with them.
    ''' </summary>
    Private Sub ScriviConfr()
        With GrdConfrTab
            .Rows(2).HeaderCell.Value = If(assorb.TipoAmb = 6, "T massimo (UNI 11532-2) [s]", "Intervallo di conformità (UNI 11532-2) [s]")
            For i As Integer = 0 To 5
                .Rows(0).Cells(i).Value = assorb.Triv(i).ToString("0.00")
                .Rows(1).Cells(i).Value = assorb.Testim(i).ToString("0.00")
                If assorb.TipoAmb = 6 Then
                    .Rows(2).Cells(i).Value = If(i > 0 AndAlso i < 5, assorb.TottCam.ToString("0.00"), "")
                Else
                    .Rows(2).Cells(i).Value = assorb.TminCam(i + 1).ToString("0.00") & " - " & assorb.TmaxCam(i + 1).ToString("0.00")
                End If
                .Rows(3).Cells(i).Value = If(i > 0, assorb.Tmax.ToString("0.00"), "")
            Next
            .CurrentCell = Nothing
        End With
        GrdTottIrr.Rows(5).Cells(0).Value = assorb.AvgTestim.ToString("0.00")
    End Sub

    Private Sub GrdDelta_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles GrdDelta.CellEndEdit
        ' Column 6 holds no coefficient; a click on it saves instead.
        If e.RowIndex < 0 Or e.ColumnIndex < 0 Or e.ColumnIndex = 6 Then Exit Sub

        Dim s As String = GrdDelta.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
        assorb.Delta(e.RowIndex, e.ColumnIndex) = Val(s)
        AggiornaIrreg()
        ScriviConfr()
    End Sub

    ''' <summary>
    ''' Delta is reloaded and everything recomputed after the dialog closes, whether or not anything
    ''' was loaded in it.
    ''' </summary>
    Private Sub BtnApriDelta_Click(sender As Object, e As EventArgs) Handles BtnApriDelta.Click
        FrmApriAssDelta.ID = ID
        FrmApriAssDelta.ShowDialog()
        CaricaDelta()
        AggiornaIrreg()
        ScriviConfr()
    End Sub

    Private Sub BtnInfoDelta_Click(sender As Object, e As EventArgs) Handles BtnInfoDelta.Click
        MessageBox.Show("Il coefficiente di dispersione indica la frazione di energia riflessa diffusamente; il suo valore potrebbe variare tra 0,0 e 1,0. Secondo EN 12354 6 App. D, per le superfici piane rigide un valore tipico è 0,05 o minore. Per pareti con rientranze il valore alle frequenze medie e maggiori può variare tra 0,4 e 0,6.", "?", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub BtnInfoT_Click(sender As Object, e As EventArgs) Handles BtnInfoT.Click
        MessageBox.Show("Secondo UNI EN 12354-6 App. D, se le differenze tra i tempi di riverberazione T_x , T_y , T_z e T_d sono ridotte, il tempo di riverberazione in campo diffuso, calcolato con il metodo semplificato nella scheda 'Tempo di riverberazione', si può considerare come una stima adeguata. In caso contrario probabilmente una stima più realistica può essere T_estimate.", "?", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub BtnDettIrreg_Click(sender As Object, e As EventArgs) Handles BtnDettIrreg.Click
        FrmDettIrreg.ID = ID
        FrmDettIrreg.Show()
    End Sub

    Private Sub GrdDelta_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles GrdDelta.CellClick
        ' A click in column 6 saves the clicked row to table assDelta through connUte. This local
        ' ID is the new key and hides the form's ID.
        If e.RowIndex < 0 Or e.ColumnIndex <> 6 Then Exit Sub
        Dim comm As New SQLiteCommand(connUte)
        Dim ID As Integer = 1

        Try
            ' On an empty table MAX returns NULL, so CInt throws and ID stays 1. If the table is
            ' missing, it is created and ID also stays 1.
            comm.CommandText = "SELECT MAX (ID) FROM assDelta"
            ID = CInt(comm.ExecuteScalar) + 1
        Catch ex As Exception
            If ex.Message Like "*no such table*" Then assorb.CreaTabellaAssDelta(connUte)
        End Try

        Try
            Dim descr As String = InputBox("Inserire la descrizione della superficie")
            assorb.SalvaDelta(connUte, ID, e.RowIndex, descr)
            MessageBox.Show("Salvataggio completato")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Tipo 1 elements always show image 0; the other elements show the image at their supAss
    ''' index. GrdSuperf_CellClick sets supAss from 0 to 6, so ImlIrr needs at least seven images.
    ''' </summary>
    Private Sub GrdSuperf_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles GrdSuperf.CellMouseMove
        If e.RowIndex < 0 Then Exit Sub
        If assorb.ElemAss(e.RowIndex).Tipo = 1 Then
            PicIrr.Image = FrmImageList.ImlIrr.Images(0)
        Else
            PicIrr.Image = FrmImageList.ImlIrr.Images(assorb.ElemAss(e.RowIndex).supAss)
        End If

        PicIrr.SizeMode = PictureBoxSizeMode.Zoom
    End Sub

    Private Sub GrdSuperf_MouseLeave(sender As Object, e As EventArgs) Handles GrdSuperf.MouseLeave
        PicIrr.Image = FrmImageList.ImlIrr.Images(0)
    End Sub


    ''' <summary>
    ''' The dialog edits a clone, so Cancel leaves the list unchanged.
    ''' </summary>
    Private Sub GrdSuperf_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles GrdSuperf.CellClick
        If e.RowIndex < 0 Or e.ColumnIndex <> 1 Then Exit Sub
        With FrmSupAss
            .el = assorb.ElemAss(e.RowIndex).Clone
            If .ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
            ' On OK the original is removed and replaced by one copy per positive area. If all
            ' seven areas are 0, the element is removed with no replacement. Tipo 1 copies store
            ' the value as a count.
            assorb.ElemAss.RemoveAt(e.RowIndex)
            Dim airr As Double
            Dim k As Integer = 0
            ' Each of the seven areas that is > 0 becomes a copy tied to surface i, taking the
            ' edited element's place. Example: if row 2 is edited with areas at i = 1 and 4, the
            ' copies land at rows 2 and 3.
            For i As Integer = 0 To 6
                airr = .Area(i)
                If airr > 0 Then
                    Dim newel As ClsElemAssorb = .el.Clone()
                    If newel.Tipo = 1 Then
                        newel.Nr = airr
                    Else
                        newel.Area = airr
                    End If
                    newel.supAss = i
                    assorb.ElemAss.Insert(e.RowIndex + k, newel)
                    k += 1
                End If
            Next

            CaricaSuperf()
            AggiornaIrreg()
            ScriviConfr()
        End With
    End Sub

    ''' <summary>
    ''' Shared by three tab controls. It clears the current cell of each grid placed directly on any
    ''' page of the sender, so no cell stays highlighted; grids nested inside panels are not
    ''' reached.
    ''' </summary>
    Private Sub Tab_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabTriv.SelectedIndexChanged, TabT.SelectedIndexChanged, TabTmis.SelectedIndexChanged
        Dim tb As TabControl = sender
        If tb.SelectedIndex < 0 Then Exit Sub
        For Each tp As TabPage In tb.Controls.OfType(Of TabPage)
            For Each g As DataGridView In tp.Controls.OfType(Of DataGridView)
                g.CurrentCell = Nothing
            Next
        Next
    End Sub
End Class
