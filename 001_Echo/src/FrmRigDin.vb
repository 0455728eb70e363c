' Dialog whose grid rows each hold a value; s1 keeps one number per row, and after every edit
' S1tot becomes the reciprocal of the sum of the reciprocals of the positive values and is shown
' in the label. Closing with OK or Cancel sets DialogResult, and S1tot stays readable afterwards.
Imports it.zenvozo.base
Public Class FrmRigDin
    ''' <summary>
    ''' Indexed like the grid rows, so row additions and removals must keep it in step.
    ''' </summary>
    Dim s1 As New List(Of Double)
    Public S1tot As Double
    Public Sub New()
        InitializeComponent()
        Prog.ColForm(Me)
        BindMathLogic(Me)
    End Sub

    Private Sub GrdRigDin_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles GrdRigDin.RowsAdded
        s1.Add(0)
    End Sub
    Private Sub GrdRigDin_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles GrdRigDin.RowsRemoved
        ' Mono removes, while the designer adds the column, a row it never announced as added.
        If e.RowIndex < s1.Count Then s1.RemoveAt(e.RowIndex)
    End Sub

    Private Sub GrdRigDin_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles GrdRigDin.CellEndEdit
        ' The new row, left without a value, is skipped; a cleared cell counts as blank.
        If e.RowIndex >= 0 AndAlso Not GrdRigDin.Rows(e.RowIndex).IsNewRow Then
            Dim valore As String = GrdRigDin.Rows(e.RowIndex).Cells(0).Value?.ToString
            s1(e.RowIndex) = ZenvozoUtil.Val(valore)

            ' Values zero or below are skipped, which avoids dividing by zero; rows 2 and 2 give
            ' 0.5 + 0.5 = 1, so S1tot is 1.
            Dim SommaTemp As Double = s1.Where(Function(x) x > 0).Sum(Function(x) 1 / x)
            ' With no positive value, S1tot keeps its previous result.
            If SommaTemp > 0 Then S1tot = 1 / SommaTemp
            LblRigDin.Text = S1tot.ToString("0.0")
        End If
    End Sub

    Private Sub BtnAnnulla_Click(sender As Object, e As EventArgs) Handles BtnAnnulla.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles BtnOK.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub
End Class
