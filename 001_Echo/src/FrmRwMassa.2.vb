' Lets the user pick a sound-insulation formula for the surface mass m' and shows the resulting
' Rw, with all values held in the shared acu object. Radio buttons open nested group boxes and
' grids, and each formula choice sets acu.FormRw, after which the form reads acu.Rw back.
' CheckMinMax checks m' against the range in acu.Mmin and acu.Mmax, and a declined range clears
' both FormRw and Rw. Handlers stay inert until Load clears bLoading. BtnOk accepts the dialog
' only while acu.Rw is nonzero.
Imports it.zenvozo.base

Public Class FrmRwMassa
    ''' <summary>
    ''' Stays True through the constructor so handlers fired while grids and controls are filled do
    ''' nothing; Load sets it to False.
    ''' </summary>
    Dim bLoading As Boolean = True
    ''' <summary>
    ''' Public, so the caller can fill MassaSup before showing the form and read FormRw and Rw after
    ''' it closes.
    ''' </summary>
    Public acu As New ClsAcu
    ''' <summary>
    ''' Holds the outcome of the last range check or e/d prompt: False after the user answers No to
    ''' a warning.
    ''' </summary>
    Dim bIsChecked As Boolean = True
    ''' <summary>
    ''' Activated also fires whenever the form becomes active again, e.g. after one of its message
    ''' boxes closes, so lblRw is reloaded from acu each time and TxtMassa only when its value differs.
    ''' </summary>
    Private Sub FrmRw_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Comparing numerically avoids rewriting the text, and so firing TxtMassa_TextChanged,
        ' when only its formatting differs from acu.MassaSup.
        If TxtMassa.Text = "" OrElse ZenvozoUtil.Val(TxtMassa.Text) <> acu.MassaSup Then
            TxtMassa.Text = acu.MassaSup.ToString("0.0")
        End If
        lblRw.Text = acu.Rw.ToString("0.0")
    End Sub
    Private Sub FrmRw_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Cleared before the radio buttons below are unchecked; unchecking still does nothing,
        ' because every CheckedChanged handler also exits when Checked is False.
        bLoading = False
        ' Hides every sub-group so only the first-level formula choice shows at start.
        For Each child In grpRw.Controls.OfType(Of GroupBox).Except({grpFormula})
            child.Visible = False
        Next
        For Each child In grpFormula.Controls.OfType(Of RadioButton).Where(Function(x) x.Checked)
            child.Checked = False
        Next
    End Sub
    Public Sub New()
        InitializeComponent()
        With Prog
            .ColForm(Me)
        End With

        BindMathLogic(Me)

        ' i and j are reused across the three grids so that row tags run on without gaps and act
        ' as formula codes for acu.FormRw.
        Dim i, j As Integer

        With grd12354
            .Rows.Add(6)

            .Rows(0).Cells(0).Value = "Elementi omogenei a singolo strato costituiti da: mattoni di argilla, calcestruzzo, blocchi di silicato di calcio, blocchi di gesso, calcestruzzo aerato autoclavato, 'vari tipi di calcestruzzo leggero'. Malta e intonaco possono essere inclusi nella determinazione di m'. Questa relazione può essere utilizzata anche per elementi forati se i fori sono di piccola dimensione e il volume dei fori è inferiore al 15% del volume totale."
            .Rows(0).Cells(1).Value = "m' > 150"

            .Rows(1).Cells(0).Value = "Elementi omogenei a singolo strato (Austria)"
            .Rows(1).Cells(1).Value = "m' ≥ 100"

            .Rows(2).Cells(0).Value = "Elementi omogenei a singolo strato (Francia)"
            .Rows(2).Cells(1).Value = "m' ≥ 150"

            .Rows(3).Cells(0).Value = "Elementi omogenei a singolo strato (Gran Bretagna)"
            .Rows(3).Cells(1).Value = "m' ≥ 50"

            .Rows(4).Cells(0).Value = "Elementi omogenei a singolo strato (Italia)"
            .Rows(4).Cells(1).Value = "m' ≥ 80"

            .Rows(5).Cells(0).Value = "Pareti omogenee in cemento, blocchi calcio silicato, mattoni e solai in cemento (Germania)"
            .Rows(5).Cells(1).Value = "65 ≤ m' ≤ 720"

            ' Here the loop leaves i = 6, after tagging rows 0..5 with codes 1..6.
            For i = 0 To .Rows.Count - 1
                .Rows(i).Tag = i + 1
            Next
        End With
        With grd11175

            .Rows.Add(10)
            .Rows(0).Cells(0).Value = "Partizioni orizzontali e pareti di tipo massivo singole o doppie, realizzate con materiali in uso in Italia. Nel caso di pareti doppie, l'intercapedine deve essere vuota e di spessore ≤ 5 cm. Per pareti doppie con intercapedine vuota di spessore > 5 cm, o con intercapedine riempita (anche parzialmente) di materiale fonoassorbente, i risultati risultano cautelativi"
            .Rows(0).Cells(1).Value = "m' > 80"

            ' Rows 1 to 3 and 6 to 7 leave column 0 empty, because Grd11175_Paint draws one merged
            ' description over each block.
            .Rows(1).Cells(1).Value = "80 < m' ≤ 250"

            .Rows(2).Cells(1).Value = "250 < m' ≤ 380"

            .Rows(3).Cells(1).Value = "m' > 380"

            .Rows(4).Cells(0).Value = "Solai laterocemento"
            .Rows(4).Cells(1).Value = "250 ≤ m' ≤ 500"

            .Rows(5).Cells(0).Value = "Solai CLT (legno a lamelle incrociate)"
            .Rows(5).Cells(1).Value = "46,7 ≤ m' ≤ 130"

            .Rows(6).Cells(1).Value = "50 ≤ m' < 150"

            .Rows(7).Cells(1).Value = "150 ≤ m' ≤ 300"


            .Rows(8).Cells(0).Value = "Solaio in calcestruzzo aerato autoclavato (CAA) con strato di calcestruzzo (cappa collaborante) con m' dello strato collaborante in calcestruzzo inferiore o uguale alla metà di m' dell'elemento in CAA"
            .Rows(8).Cells(1).Value = "150 ≤ m' ≤ 300"

            .Rows(9).Cells(0).Value = "Solaio in calcestruzzo aerato autoclavato (CAA) con strato di calcestruzzo (cappa collaborante) con m' dello strato collaborante in calcestruzzo superiore alla metà di m' dell'elemento in CAA"
            .Rows(9).Cells(1).Value = "65 ≤ m' ≤ 720"

            ' With i = 6, j runs 6..15 and tags rows 0..9 with codes 7..16, then leaves j = 16.
            For j = i To i + .Rows.Count - 1
                .Rows(j - i).Tag = j + 1
            Next
        End With
        With grdMono
            .Rows.Add(5)
            .Rows(0).Cells(0).Value = "Pareti a singolo strato (Germania)"
            .Rows(0).Cells(1).Value = "m' > 150"

            .Rows(1).Cells(0).Value = "Pareti a singolo strato (Francia)"
            .Rows(1).Cells(1).Value = "m' < 150"

            .Rows(2).Cells(0).Value = "Pareti a singolo strato in laterizio alleggerito (Italia)"
            .Rows(2).Cells(1).Value = "m' > 100"

            .Rows(3).Cells(0).Value = "Pareti a singolo strato in laterizio (Italia)"
            .Rows(3).Cells(1).Value = "80 < m' < 400"

            .Rows(4).Cells(0).Value = "Pareti a singolo strato in blocchi di argilla espansa (Italia)"
            .Rows(4).Cells(1).Value = "115 < m' < 400"
            ' With j = 16, i runs 16..20 and tags rows 0..4 with codes 17..21.
            For i = j To j + .Rows.Count - 1
                .Rows(i - j).Tag = i + 1
            Next
        End With

    End Sub
    Private Sub RbtForm_CheckedChanged(sender As Object, e As EventArgs) Handles rbtFormUNI.CheckedChanged, RbtForm12354.CheckedChanged, rbtFormAltre.CheckedChanged, rbtAltreMono.CheckedChanged, rbtAltreDoppie.CheckedChanged, rbtAltreGesso.CheckedChanged

        Dim rb As RadioButton = DirectCast(sender, RadioButton)
        ' Unchecking a radio button also raises CheckedChanged, so only the button being checked
        ' does any work.
        If bLoading Or Not rb.Checked Then Exit Sub
        GrpFigli_Carica(rb)
    End Sub

    ''' <summary>
    ''' Group Tag values serve two purposes: as integers they give a nesting depth, and equality
    ''' with a radio button's Tag names the group that button opens.
    ''' </summary>
    Private Sub GrpFigli_Carica(rb As RadioButton)
        ' Looks only at sibling groups of the button's own group whose Tag is above that group's
        ' Tag, so earlier levels are left alone. Example: a button tagged 3 in a group tagged 2
        ' shows group 3 and hides group 4 and any deeper ones.
        For Each grp In rb.Parent.Parent.Controls.OfType(Of GroupBox).Where(Function(x) CInt(x.Tag) > CInt(rb.Parent.Tag))
            If grp.Tag.Equals(rb.Tag) Then
                grp.Visible = True
                If grp.Controls.OfType(Of DataGridView).Any Then
                    Grd_Update(grp.Controls.OfType(Of DataGridView).First)

                    ' Clearing the current cell means no grid row counts as chosen until the user
                    ' clicks one.
                    grp.Controls.OfType(Of DataGridView).First.CurrentCell = Nothing
                End If
            Else
                grp.Visible = False
                ' Unchecking the buttons of hidden groups keeps a stale choice from surviving when
                ' the group is shown again.
                For Each child In grp.Controls.OfType(Of RadioButton)
                    child.Checked = False
                Next
            End If


        Next
    End Sub


    ''' <summary>
    ''' A zero Mmax means the formula has only a lower bound. Otherwise, a nonpositive Mmin means it
    ''' has only an upper bound. Values equal to either bound count as outside. Example: with Mmin
    ''' 80, Mmax 250 and m' 300, the user is asked; answering No resets FormRw and Rw to 0.
    ''' </summary>
    Private Sub CheckMinMax()
        bIsChecked = True
        With acu
            If .Mmin > 0 And .Mmax > 0 Then
                If (.MassaSup <= .Mmin Or .MassaSup >= .Mmax) AndAlso MessageBox.Show($"m' = {.MassaSup} kg/m². Formula valida per m' compreso tra {.Mmin} e {.Mmax} kg/m², continuare?", "!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                    bIsChecked = False
                End If
            ElseIf .Mmax = 0 Then
                If .MassaSup <= .Mmin AndAlso MessageBox.Show($"m' = {.MassaSup} kg/m². Formula valida per m' maggiore di {.Mmin} kg/m², continuare?", "!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                    bIsChecked = False
                End If
            ElseIf .MassaSup >= .Mmax AndAlso MessageBox.Show($"m' = {.MassaSup} kg/m². Formula valida per m' minore di {.Mmax} kg/m², continuare?", "!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                bIsChecked = False
            End If

            If bIsChecked Then
                ' acu.Rw is read after FormRw has been set by the caller, so the label shows the
                ' chosen formula's value.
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
        Dim rb As RadioButton = DirectCast(sender, RadioButton)
        If Not rb.Checked Then Exit Sub

        acu.FormRw = CByte(rb.Tag)
        CheckMinMax()
        ' When the range is refused this unchecks the button, which re-enters the handler with
        ' Checked False and exits.
        rb.Checked = bIsChecked
    End Sub

    ''' <summary>
    ''' Sets acu.FormRw to each row's tag in turn and writes the acu.Rw read back into the last
    ''' column. Afterwards Rw is 0 unless exactly one row is still selected, in which case its tag
    ''' and displayed value become current. With no selection, FormRw is left at the last row's tag.
    ''' </summary>
    Private Sub Grd_Update(grd As DataGridView)
        With grd
            For i = 0 To grd.Rows.Count - 1
                acu.FormRw = CByte(.Rows(i).Tag)
                .Rows(i).Cells(.Columns.Count - 1).Value = acu.Rw.ToString("0.0")
            Next
            grd.CurrentCell = Nothing
            acu.Rw = 0
            If .SelectedRows.Count = 1 Then
                acu.FormRw = CByte(.SelectedRows(0).Tag)
                acu.Rw = CDbl(.SelectedCells(.Columns.Count - 1).Value)
            End If
        End With
    End Sub

    Private Sub RbtDoppie_CheckedChanged(sender As Object, e As EventArgs) Handles rbtDoppie1.CheckedChanged, rbtDoppie0.CheckedChanged, rbtDoppie2.CheckedChanged
        If bLoading Then Exit Sub

        Dim rb As RadioButton = DirectCast(sender, RadioButton)
        If Not rb.Checked Then Exit Sub
        ' Tag 24 is the only double-wall choice that needs a thickness, so the thickness panel
        ' shows only for it.
        pnlSpess.Visible = CByte(rb.Tag) = 24

        acu.FormRw = CByte(rb.Tag)
        CheckMinMax()
    End Sub

    Private Sub TxtSpess_TextChanged(sender As Object, e As EventArgs) Handles txtSpess.TextChanged
        ' Typing a thickness also forces formula 24, so the check runs for that formula whichever
        ' button was last checked.
        acu(1) = ZenvozoUtil.Val(txtSpess.Text)
        acu.FormRw = 24
        CheckMinMax()
    End Sub
    Private Sub RbtGesso_CheckedChanged(sender As Object, e As EventArgs) Handles rbtGessoDopp.CheckedChanged, rbtGessoSing.CheckedChanged
        If bLoading Then Exit Sub

        Dim rb As RadioButton = DirectCast(sender, RadioButton)
        If Not rb.Checked Then Exit Sub
        Dim dD As Double = ZenvozoUtil.Val(txtD.Text)
        ' This formula cannot be picked without d; a zero or unparsable d unchecks the button
        ' again.
        If dD = 0 Then
            MessageBox.Show("Inserire d", "!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtD.Focus()
            rb.Checked = False
            Exit Sub
        End If
        With acu
            .FormRw = CByte(rb.Tag)
            CheckMinMax()
            ' d and e are stored after the range check, so they are in acu whether or not the user
            ' accepted the range.
            acu(1) = dD
            .SpessE = ZenvozoUtil.Val(txtE.Text)
        End With
    End Sub
    Private Sub TxtDE_TextChanged(sender As Object, e As EventArgs) Handles txtE.TextChanged, txtD.TextChanged
        Dim tb = DirectCast(sender, TextBox)
        Dim dVal As Double = ZenvozoUtil.Val(tb.Text)
        ' The Tag tells the two boxes apart: "e" for the e box, anything else for d.
        If tb.Tag.ToString = "e" Then
            If dVal > 6 AndAlso MessageBox.Show($"e = {tb.Text} cm. Formula valida per e ≤ 6 cm, continuare?", "!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                bIsChecked = False
                lblRw.Text = ""
                ' Clearing the text re-enters this handler with 0, which passes the limit and
                ' stores 0.
                tb.Text = ""
                Exit Sub
            Else
                acu.SpessE = dVal
            End If
        Else
            If dVal > 25 AndAlso MessageBox.Show($"d = {tb.Text} cm. Formula valida per d ≤ 25 cm, continuare?", "!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                bIsChecked = False
                lblRw.Text = ""
                tb.Text = ""
                Exit Sub
            Else
                acu(1) = dVal
            End If
        End If

        lblRw.Text = acu.Rw.ToString("0.0")
    End Sub
    Private Sub BtnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ' Rw stays 0 when no formula was chosen, a grid lost its selection, or a range warning was
        ' declined.
        If acu.Rw = 0 Then
            MessageBox.Show("Selezionare la formula di calcolo", "!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub BtnAnn_Click(sender As Object, e As EventArgs) Handles btnAnn.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub
    Private Sub TxtMassa_TextChanged(sender As Object, e As EventArgs) Handles TxtMassa.TextChanged
        If bLoading Then Exit Sub
        acu.MassaSup = ZenvozoUtil.Val(TxtMassa.Text)

        Dim grp As GroupBox
        Try
            ' Picks the deepest visible group by Tag; Last throws when none is visible, and the
            ' form's top group is used instead.
            grp = grpRw.Controls.OfType(Of GroupBox).Where(Function(g) g.Visible).OrderBy(Function(g) CInt(g.Tag)).Last
        Catch
            grp = grpRw
        End Try

        ' Grids are recomputed for the new mass. Radio choices are cleared instead, so the user
        ' must pick again and the range check runs against the new m'.
        If grp.Controls.OfType(Of DataGridView).Any Then
            Grd_Update(grp.Controls.OfType(Of DataGridView).First)
        Else
            For Each child In grp.Controls.OfType(Of RadioButton)
                child.Checked = False
            Next
        End If
        lblRw.Text = acu.Rw.ToString("0.0")
    End Sub
    Private Sub Grd_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grd11175.CellClick, grdMono.CellClick, grd12354.CellClick
        ' A header click gives row index -1 and is ignored.
        If bLoading Or e.RowIndex < 0 Then Exit Sub

        Dim grd = DirectCast(sender, DataGridView)
        acu.FormRw = CByte(grd.Rows(e.RowIndex).Tag)
        CheckMinMax()

    End Sub
    ''' <summary>
    ''' Paints over column 0 of rows 1 to 3 and rows 6 to 7 to make them look like merged cells.
    ''' Each block is a white rectangle with grid-colored bottom and right edges and shared text.
    ''' The heights are one row's height times 3 and times 2, which assumes rows of equal height.
    ''' </summary>
    Private Sub Grd11175_Paint(sender As Object, e As PaintEventArgs) Handles grd11175.Paint

        Dim rect = grd11175.GetCellDisplayRectangle(0, 1, False)
        Dim rect1 = New Rectangle(rect.X, rect.Y, rect.Width, rect.Height * 3)

        Dim rect2 = grd11175.GetCellDisplayRectangle(0, 6, False)
        Dim rect3 = New Rectangle(rect2.X, rect2.Y, rect2.Width, rect2.Height * 2)

        Dim Rettangolo As New SolidBrush(Color.White)
        Dim BordoB As New SolidBrush(grd11175.GridColor)
        Dim PenRosso As New Pen(BordoB)

        Try
            e.Graphics.FillRectangle(Rettangolo, rect1)
            e.Graphics.DrawLine(PenRosso, rect1.Left, rect1.Bottom - 1, rect1.Right - 1, rect1.Bottom - 1)
            e.Graphics.DrawLine(PenRosso, rect1.Right - 1, rect1.Top, rect1.Right - 1, rect1.Bottom)
            e.Graphics.DrawString("Partizioni monostrato in elementi di laterizio forati, aventi percentuale di foratura non " & Chr(13) & Chr(10) & "superiore al 65% e caratterizzati da fori distribuiti pressoché uniformemente sulla faccia " & Chr(13) & Chr(10) & "dell'elemento, posati con giunti orizzontali e verticali di malta",
                       grd11175.DefaultCellStyle.Font, Brushes.Black, rect1.X + 2, rect1.Y + 2, StringFormat.GenericDefault)

            e.Graphics.FillRectangle(Rettangolo, rect3)
            e.Graphics.DrawLine(PenRosso, rect3.Left, rect3.Bottom - 1, rect3.Right - 1, rect3.Bottom - 1)
            e.Graphics.DrawLine(PenRosso, rect3.Right - 1, rect3.Top, rect3.Right - 1, rect3.Bottom)
            e.Graphics.DrawString("Partizioni orizzontali e verticali, omogenee, monostrato in calcestruzzo aerato " & Chr(13) & Chr(10) & "autoclavato (CAA)",
                       grd11175.DefaultCellStyle.Font, Brushes.Black, rect3.X + 2, rect3.Y + 2, StringFormat.GenericDefault)

        Finally
            ' The pen and brushes are disposed in Finally, so they are released even if a draw
            ' call throws.
            PenRosso.Dispose()
            BordoB.Dispose()
            Rettangolo.Dispose()
        End Try

    End Sub
End Class
