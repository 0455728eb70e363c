''' <summary>
''' Lets the user pick a formula for Rw from the surface mass M' and shows the result that the
''' shared acu object works out. Each radio button or grid row carries a formula code in its Tag,
''' and that code is copied into acu.FormRw. acu then supplies Rw and the bounds Mmin and Mmax, and
''' CheckMinMax tests those bounds against acu.MassaSup. A checked radio button reveals the child
''' GroupBox whose Tag matches its own, and a child group that holds a grid is filled with the Rw of
''' every row. Editing M' recomputes the visible grid or clears the current choice, and OK is
''' refused while acu.Rw is still 0.
''' </summary>
Public Class FrmRwMassa

    ''' <summary>
    ''' Stays True until Load runs, so every CheckedChanged handler ignores the events raised while
    ''' InitializeComponent and the constructor set up the controls.
    ''' </summary>
    Private bLoading As Boolean = True

    ''' <summary>
    ''' Public and read again on every activation, so MassaSup and Rw set on it from outside appear
    ''' when the form is shown.
    ''' </summary>
    Public acu As New ClsAcu

    ''' <summary>
    ''' Cleared by CheckMinMax or TxtDE_Validated when the user declines a formula outside its
    ''' validity range; RbtUNI_CheckedChanged copies it back into the radio button to undo that
    ''' choice.
    ''' </summary>
    Private bIsChecked As Boolean = True

    Private Sub FrmRw_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        ' Runs on every activation, not only the first, so the mass and Rw shown match acu's
        ' values at that moment.
        TxtMassa.Text = acu.MassaSup.ToString("0.0")
        lblRw.Text = acu.Rw.ToString("0.0")
    End Sub

    Private Sub FrmRw_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Cleared before the loops below, so unchecking buttons here does raise CheckedChanged,
        ' but those handlers leave at once because the button is no longer checked.
        bLoading = False

        ' Only the formula chooser starts visible; the child groups appear later through
        ' GrpFigli_Carica.
        For Each g In grpRw.Controls.OfType(Of GroupBox).Except({grpFormula})
            g.Visible = False
        Next

        For Each rb In grpFormula.Controls.OfType(Of RadioButton).Where(Function(x) x.Checked)
            rb.Checked = False
        Next

    End Sub

    Private Sub Form1_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        ' Enter moves focus on like Tab, and leaving a text box that way fires its Validated
        ' handler, which recomputes Rw.
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True 'This suppresses the enter key
            SendKeys.Send("{TAB}")

        End If
    End Sub
    Public Sub New()
        InitializeComponent()
        Dim I, J As Int32
        Prog.ColForm(Me)
        BindMathLogic(Me)
        With grd12354
            .Rows.Add(6)
            .Rows(0).Cells(0).Value = "Elementi omogenei a singolo strato costituiti da: mattoni di argilla, calcestruzzo, blocchi di silicato di calcio, blocchi di gesso, calcestruzzo aerato autoclavato, 'vari tipi di calcestruzzo leggero'. Malta e intonaco possono essere inclusi nella determinazione di M'. Questa relazione può essere utilizzata anche per elementi forati se i fori sono di piccola dimensione e il volume dei fori è inferiore al 15% del volume totale."
            .Rows(0).Cells(1).Value = "M' > 150"
            .Rows(1).Cells(0).Value = "Elementi omogenei a singolo strato (Austria)"
            .Rows(1).Cells(1).Value = "M' ≥ 100"
            .Rows(2).Cells(0).Value = "Elementi omogenei a singolo strato (Francia)"
            .Rows(2).Cells(1).Value = "M' ≥ 150"
            .Rows(3).Cells(0).Value = "Elementi omogenei a singolo strato (Gran Bretagna)"
            .Rows(3).Cells(1).Value = "M' ≥ 50"
            .Rows(4).Cells(0).Value = "Elementi omogenei a singolo strato (Italia)"
            .Rows(4).Cells(1).Value = "M' ≥ 80"

            .Rows(5).Cells(0).Value = "Pareti omogenee in cemento, blocchi calcio silicato, mattoni e solai in cemento (Germania)"
            .Rows(5).Cells(1).Value = "65 ≤ M' ≤ 720"
            Dim iLast As Int32 = grd12354.Rows.Count - 1
            For I = 0 To iLast
                .Rows(I).Tag = I + 1
            Next

        End With

        With grd11175
            .Rows.Add(10)
            .Rows(0).Cells(0).Value = "Partizioni orizzontali e pareti di tipo massivo singole o doppie, realizzate con materiali in uso in Italia. Nel caso di pareti doppie, l'intercapedine deve essere vuota e di spessore ≤ 5 cm. Per pareti doppie con intercapedine vuota di spessore > 5 cm, o con intercapedine riempita (anche parzialmente) di materiale fonoassorbente, i risultati risultano cautelativi"
            .Rows(0).Cells(1).Value = "M' > 80"
            ' Rows 1 to 3 and rows 6 to 7 leave the description cell empty; Grd11175_Paint draws
            ' one merged description over each of those blocks.
            .Rows(1).Cells(1).Value = "80 < M' ≤ 250"
            .Rows(2).Cells(1).Value = "250 < M' ≤ 380"
            .Rows(3).Cells(1).Value = "M' > 380"

            .Rows(4).Cells(0).Value = "Solai laterocemento"
            .Rows(4).Cells(1).Value = "250 ≤ M' ≤ 500"

            .Rows(5).Cells(0).Value = "Solai CLT (legno a lamelle incrociate)"
            .Rows(5).Cells(1).Value = "46,7 ≤ M' ≤ 130"
            .Rows(6).Cells(1).Value = "50 ≤ M' < 150"
            .Rows(7).Cells(1).Value = "150 ≤ M' ≤ 300"
            .Rows(8).Cells(0).Value = "Solaio in calcestruzzo aerato autoclavato (CAA) con strato di calcestruzzo (cappa collaborante) con M' dello strato collaborante in calcestruzzo inferiore o uguale alla metà di M' dell'elemento in CAA"
            .Rows(8).Cells(1).Value = "150 ≤ M' ≤ 300"
            .Rows(9).Cells(0).Value = "Solaio in calcestruzzo aerato autoclavato (CAA) con strato di calcestruzzo (cappa collaborante) con M' dello strato collaborante in calcestruzzo superiore alla metà di M' dell'elemento in CAA"
            .Rows(9).Cells(1).Value = "65 ≤ M' ≤ 720"
            ' With I = 6 the loop runs J from 6 to 15 and tags rows 0 to 9 with codes 7 to 16; J
            ' ends at 16.
            Dim jInt32 As Int32 = I
            Dim i2 As Int32 = I + .Rows.Count - 1
            For J = jInt32 To i2
                .Rows(J - I).Tag = J + 1
            Next

        End With

        With grdMono

            .Rows.Add(5)
            .Rows(0).Cells(0).Value = "Pareti a singolo strato (Germania)"
            .Rows(0).Cells(1).Value = "M' > 150"
            .Rows(1).Cells(0).Value = "Pareti a singolo strato (Francia)"
            .Rows(1).Cells(1).Value = "M' < 150"
            .Rows(2).Cells(0).Value = "Pareti a singolo strato in laterizio alleggerito (Italia)"
            .Rows(2).Cells(1).Value = "M' > 100"
            .Rows(3).Cells(0).Value = "Pareti a singolo strato in laterizio (Italia)"
            .Rows(3).Cells(1).Value = "80 < M' < 400"
            .Rows(4).Cells(0).Value = "Pareti a singolo strato in blocchi di argilla espansa (Italia)"
            .Rows(4).Cells(1).Value = "115 < M' < 400"
            ' With J = 16 this tags rows 0 to 4 with codes 17 to 21.
            Dim j1 As Int32 = J
            Dim i1 As Int32 = J + .Rows.Count - 1
            For I = j1 To i1
                .Rows(I - J).Tag = I + 1
            Next

        End With

    End Sub

    Private Sub RbtForm_CheckedChanged(sender As Object, e As EventArgs) Handles RbtForm12354.CheckedChanged, rbtFormAltre.CheckedChanged, rbtFormUNI.CheckedChanged, rbtAltreGesso.CheckedChanged, rbtAltreMono.CheckedChanged, rbtAltreDoppie.CheckedChanged
        Dim rb As RadioButton = CType(sender, RadioButton)
        ' Unchecking a button raises the same event, so only the newly checked button drives the
        ' child groups.
        If bLoading Or Not rb.Checked Then Exit Sub
        GrpFigli_Carica(rb)
    End Sub


    ''' <summary>
    ''' Only groups in the same container whose Tag is higher than the Tag of the button's own group
    ''' are touched, so the chooser levels above stay as they are. The group whose Tag equals the
    ''' button's Tag is shown and its grid refreshed. Every other deeper group is hidden and its
    ''' buttons are unchecked, so a stale choice cannot stay active.
    ''' </summary>
    Private Sub GrpFigli_Carica(rb As RadioButton)
        'Visualizzare e popolare il Groupbox figlio
        For Each g As GroupBox In rb.Parent.Parent.Controls.OfType(Of GroupBox).Where(Function(x) CInt(x.Tag) > CInt(rb.Parent.Tag))

            If g.Tag.Equals(rb.Tag) Then
                g.Visible = True
                If g.Controls.OfType(Of DataGridView).Any Then
                    Grd_Update(g.Controls.OfType(Of DataGridView).First)
                    g.Controls.OfType(Of DataGridView).First.CurrentCell = Nothing
                End If
            Else
                g.Visible = False
                For Each rb2 As RadioButton In g.Controls.OfType(Of RadioButton)
                    rb2.Checked = False
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' The bounds acu reports pick the case. When both are positive the valid range is an open
    ''' interval, so with Mmin 80 and Mmax 250 a mass of exactly 80 already prompts. Mmax 0 means
    ''' only a lower bound, and otherwise only the upper bound is tested. If both are 0 the second
    ''' case applies, and only a mass of 0 or less prompts. Answering No zeroes FormRw and Rw, so
    ''' BtnOk_Click refuses to close.
    ''' </summary>
    Private Sub CheckMinMax()
        'Controllo che la massa del materiale o dello strato omogeneo rientri negli intervalli di validità della
        'formula utilizzata
        bIsChecked = True
        With acu
            If .Mmin > 0 And .Mmax > 0 Then
                If .MassaSup <= .Mmin Or .MassaSup >= .Mmax Then
                    If MessageBox.Show(String.Format("M' = {0} kg/m². Formula valida per M' compreso tra {1} e {2} kg/m², continuare?", .MassaSup, .Mmin, .Mmax), "!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then bIsChecked = False
                End If
            ElseIf .Mmax = 0 Then
                If .MassaSup <= .Mmin Then
                    If MessageBox.Show(String.Format("M' = {0} kg/m². Formula valida per M' maggiore di {1} kg/m², continuare?", .MassaSup, .Mmin), "!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then bIsChecked = False
                End If
            Else
                If .MassaSup >= .Mmax Then
                    If MessageBox.Show(String.Format("M' = {0} kg/m². Formula valida per M' minore di {1} kg/m², continuare?", .MassaSup, .Mmax), "!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then bIsChecked = False
                End If
            End If

            If bIsChecked Then
                lblRw.Text = .Rw.ToString("0.0")
            Else
                .FormRw = 0
                .Rw = 0
                lblRw.Text = ""
            End If
        End With
    End Sub

    Private Sub RbtUNI_CheckedChanged(sender As Object, e As EventArgs) Handles rbtUNI80.CheckedChanged, rbtUNI250.CheckedChanged, rbtUNI380.CheckedChanged, rbtSolai.CheckedChanged, rbtSolaiCLT.CheckedChanged
        If bLoading Then Exit Sub
        Dim rb As RadioButton = CType(sender, RadioButton)
        If rb.Checked = False Then Exit Sub
        ' The code is stored first because CheckMinMax reads acu's bounds and Rw only after it is
        ' set.
        acu.FormRw = rb.Tag
        CheckMinMax()
        ' A declined formula unchecks the button; the CheckedChanged this raises exits at once
        ' because the button is then unchecked.
        rb.Checked = bIsChecked
    End Sub

    ''' <summary>
    ''' Writes each row's Rw into the grid's last column. Afterwards acu holds the Rw of the
    ''' selected row if exactly one row is selected, or 0 otherwise, so OK stays blocked until a row
    ''' is picked.
    ''' </summary>
    Private Sub Grd_Update(grd As DataGridView)
        With grd
            For i As Int32 = 0 To grd.Rows.Count - 1
                ' Every row is evaluated by switching FormRw to its code, so FormRw is set back
                ' to the selected row's code below.
                acu.FormRw = .Rows(i).Tag
                .Rows(i).Cells(.Columns.Count - 1).Value = acu.Rw.ToString("0.0")
            Next
            grd.CurrentCell = Nothing
            acu.Rw = 0
            If .SelectedRows.Count = 1 Then
                acu.FormRw = .SelectedRows(0).Tag
                acu.Rw = .SelectedCells(.Columns.Count - 1).Value
            End If
        End With
    End Sub

    Private Sub RbtDoppie_CheckedChanged(sender As Object, e As EventArgs) Handles rbtDoppie0.CheckedChanged, rbtDoppie1.CheckedChanged, rbtDoppie2.CheckedChanged
        If bLoading Then Exit Sub
        Dim rb As RadioButton = CType(sender, RadioButton)
        If rb.Checked = False Then Exit Sub
        ' The thickness panel is shown only for formula code 24, the code that TxtSpess_Validated
        ' sets.
        pnlSpess.Visible = CByte(rb.Tag) = 24
        acu.FormRw = rb.Tag
        CheckMinMax()

    End Sub
    Private Sub TxtSpess_Validated(sender As Object, e As EventArgs) Handles txtSpess.Validated
        ' The thickness goes into acu's first indexed value, and the code is set to 24 because
        ' this box is shown only while code 24 is chosen.
        acu(1) = it.zenvozo.base.ZenvozoUtil.Val(txtSpess.Text)
        acu.FormRw = 24
        CheckMinMax()
    End Sub
    Private Sub RbtGesso_CheckedChanged(sender As Object, e As EventArgs) Handles rbtGessoSing.CheckedChanged, rbtGessoDopp.CheckedChanged
        If bLoading Then Exit Sub

        Dim rb As RadioButton = CType(sender, RadioButton)
        If rb.Checked = False Then Exit Sub
        Dim d As Double = it.zenvozo.base.ZenvozoUtil.Val(txtD.Text)
        ' d must be nonzero before the formula is taken; otherwise the button is unchecked again
        ' and focus returns to the d box.
        If d = 0 Then
            MessageBox.Show("Inserisci d", "!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtD.Focus()
            rb.Checked = False
            Exit Sub
        End If
        With acu
            .FormRw = rb.Tag
            CheckMinMax()
            acu(1) = d
            .SpessE = it.zenvozo.base.ZenvozoUtil.Val(txtE.Text)
        End With
    End Sub

    Private Sub TxtDE_Validated(sender As Object, e As EventArgs) Handles txtD.Validated, txtE.Validated
        Dim txt As TextBox = CType(sender, TextBox)
        Dim d As Double = it.zenvozo.base.ZenvozoUtil.Val(txt.Text)
        ' The Tag tells the two boxes apart: "e" is limited to 6 cm, and the other box is d,
        ' limited to 25 cm. Entering 8 in e prompts, and answering No clears the box and the Rw
        ' label while leaving acu unchanged.
        If txt.Tag.ToString = "e" Then
            If d > 6 Then
                If MessageBox.Show(String.Format("e = {0} cm. Formula valida per e ≤ 6 cm, continuare?", txt.Text), "!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then
                    bIsChecked = False
                    lblRw.Text = ""
                    txt.Text = ""
                    Exit Sub
                End If
            End If
            acu.SpessE = d
        Else
            If d > 25 Then
                If MessageBox.Show(String.Format("d = {0} cm. Formula valida per d ≤ 25 cm, continuare?", txt.Text), "!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then
                    bIsChecked = False
                    lblRw.Text = ""
                    txt.Text = ""
                    Exit Sub
                End If
            End If
            acu(1) = d
        End If
        ' The label is refreshed from acu so a new d or e shows up in Rw at once.
        lblRw.Text = acu.Rw.ToString("0.0")
    End Sub

    Private Sub BtnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ' An Rw of 0 marks that no valid formula is chosen; CheckMinMax sets it on refusal and
        ' Grd_Update sets it when no row is selected.
        If acu.Rw = 0 Then
            MessageBox.Show("Seleziona la formula di calcolo", "!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub BtnAnn_Click(sender As Object, e As EventArgs) Handles btnAnn.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ' Mono validates every box on closing, which would rerun their formulas; Windows validates none on closing a dialog.
    Public Overrides Function ValidateChildren() As Boolean
        Return True
    End Function


    Private Sub TxtMassa_Validated(sender As Object, e As EventArgs) Handles TxtMassa.Validated
        If bLoading Then Exit Sub
        acu.MassaSup = it.zenvozo.base.ZenvozoUtil.Val(TxtMassa.Text)

        Dim g As GroupBox
        Try
            ' The deepest visible group is the one with the highest Tag; Last throws when none is
            ' visible, and the catch then falls back to grpRw itself.
            g = grpRw.Controls.OfType(Of GroupBox).Where(Function(x) x.Visible).OrderBy(Function(x) CInt(x.Tag)).Last()
        Catch
            g = Me.grpRw
        End Try

        ' A grid is recomputed for the new mass. Radio button choices are cleared instead, with Rw
        ' zeroed if one was chosen, so the user must choose again and CheckMinMax then tests the
        ' new mass.
        If g.Controls.OfType(Of DataGridView).Any Then
            Grd_Update(g.Controls.OfType(Of DataGridView).First)
        Else
            For Each rb0 As RadioButton In g.Controls.OfType(Of RadioButton)
                If rb0.Checked Then acu.Rw = 0
                rb0.Checked = False
            Next
        End If
        lblRw.Text = acu.Rw.ToString("0.0")
    End Sub

    Private Sub Grd_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grd12354.CellClick, grdMono.CellClick, grd11175.CellClick
        ' RowIndex is -1 for the column header, which carries no formula code.
        If bLoading OrElse e.RowIndex < 0 Then Exit Sub
        With CType(sender, DataGridView)
            acu.FormRw = .Rows(e.RowIndex).Tag
        End With
        CheckMinMax()
    End Sub

    Private Sub Grd11175_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles grd11175.Paint
		' Column 0 of rows 1 to 3 and of rows 6 and 7 is painted over as one tall cell per block;
		' the heights assume every row in a block is as tall as its first row.
		Dim r1 As Rectangle = grd11175.GetCellDisplayRectangle(0, 1, False)
		Dim r As New Rectangle(r1.X, r1.Y, r1.Width, r1.Height * 3)
		Dim r2 As Rectangle = grd11175.GetCellDisplayRectangle(0, 6, False)
		Dim r3 As New Rectangle(r2.X, r2.Y, r2.Width, r2.Height * 2)
		Dim brushWhite As New SolidBrush(Color.White)
		Dim brushGridColor As New SolidBrush(grd11175.GridColor)
		Dim gridPen As New Pen(brushGridColor)

		Try
			e.Graphics.FillRectangle(brushWhite, r)
			' The block's bottom and right borders are redrawn because the white fill covers the
			' grid lines.
			e.Graphics.DrawLine(gridPen, r.Left, r.Bottom - 1, r.Right - 1, r.Bottom - 1)    'Orizzontale
			e.Graphics.DrawLine(gridPen, r.Right - 1, r.Top, r.Right - 1, r.Bottom)      'A destra
			e.Graphics.DrawString("Partizioni monostrato in elementi di laterizio forati, aventi percentuale di foratura non " & vbCrLf & "superiore al 65% e caratterizzati da fori distribuiti pressoché uniformemente sulla faccia " & vbCrLf & "dell'elemento, posati con giunti orizzontali e verticali di malta", grd11175.DefaultCellStyle.Font, Brushes.Black,
						   r.X + 2, r.Y + 2, StringFormat.GenericDefault)

			e.Graphics.FillRectangle(brushWhite, r3)
			e.Graphics.DrawLine(gridPen, r3.Left, r3.Bottom - 1, r3.Right - 1, r3.Bottom - 1)    'Orizzontale
			e.Graphics.DrawLine(gridPen, r3.Right - 1, r3.Top, r3.Right - 1, r3.Bottom)      'A destra
			e.Graphics.DrawString("Partizioni orizzontali e verticali, omogenee, monostrato in calcestruzzo aerato " & vbCrLf & "autoclavato (CAA)", grd11175.DefaultCellStyle.Font, Brushes.Black,
						   r3.X + 2, r3.Y + 2, StringFormat.GenericDefault)
		Finally
			' The brushes and pen are disposed even if drawing throws.
			gridPen.Dispose()
			brushGridColor.Dispose()
			brushWhite.Dispose()
		End Try
    End Sub

    Private Sub grd11175_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles grd11175.CellContentClick

    End Sub
End Class
