' Lets the user tick which items go into a report: confirming saves each checkbox state into
' Prog.bSelRel, closes this dialog and shows the report built by Prog.CreaDoc in a modal window,
' while the select-all box toggles the other boxes.
Imports it.zenvozo.base.ZenvozoGraf

Public Class FrmSelRel

    Private Sub BtnAnnulla_Click(sender As Object, e As EventArgs) Handles btnAnnulla.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BtnRel_Click(sender As Object, e As EventArgs) Handles btnRel.Click
        Cursor.Current = Cursors.WaitCursor

        'memorizzo in variabile la selezione delle check
        For Each ck In Panel1.Controls.OfType(Of CheckBox).Except({ChkSelAll})
            ' Each checkbox's Tag is its key, so every box needs a non-null Tag.
            Prog.bSelRel(ck.Tag.ToString) = ck.Checked
        Next
        Me.Close()
        Using Frm = New it.zenvozo.base.FrmRtfRep(colEcho)
            Frm.doc = Prog.CreaDoc
            ' The callback passed here clears the selection in the main form's tree.
            Frm.CallChiudi = Sub() FrmMainEcho.TrvProg.SelectedNode = Nothing
            Frm.ShowDialog()
        End Using

        Cursor.Current = Cursors.Default
    End Sub

    Public Sub New()
        InitializeComponent()
        Prog.ColForm(Me)
    End Sub


    Private Sub ChkSelAll_CheckedChanged(sender As Object, e As EventArgs) Handles ChkSelAll.CheckedChanged
        ' Disabled or hidden boxes keep their state, yet BtnRel_Click still saves them.
        For Each i In Panel1.Controls.OfType(Of CheckBox).Except({ChkSelAll}).Where(Function(x) x.Enabled And x.Visible)
            i.Checked = ChkSelAll.Checked
        Next
    End Sub
End Class
