''' <summary>
''' Selection dialog: hides the grid's action columns, and when the abacus control raises Seleziona
''' it keeps a clone of the chosen item in elem and closes with OK.
''' </summary>
Public Class FrmElem
    Public elem As ClsPareteAcu
    Sub New()
        InitializeComponent()
        Prog.ColForm(Me)
        ' Hiding these four columns leaves the grid for picking only.
        UcAbaco.GrdElem.Columns("colModifica").Visible = False
        UcAbaco.GrdElem.Columns("colDuplica").Visible = False
        UcAbaco.GrdElem.Columns("colElimina").Visible = False
        UcAbaco.GrdElem.Columns("colSalva").Visible = False

    End Sub


    Private Sub UcAbaco_Seleziona(item As ClsPareteAcu) Handles UcAbaco.Seleziona
        elem = item.Clone
        ' Callers should read elem only after an OK result.
        DialogResult = DialogResult.OK
        Close()
    End Sub
    Private Sub FrmElem_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Deseleziono la cella visualizzata di default
        UcAbaco.GrdElem.CurrentCell = Nothing
    End Sub
End Class
