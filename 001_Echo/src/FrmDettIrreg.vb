''' <summary>
''' Shows a 15-row detail grid for one entry of Prog.calcoli(9), chosen by ID. The constructor
''' creates and labels the rows once. The Activated handler refills the first six cells of each row
''' as two-decimal text on every activation, so the row order must match between the two methods.
''' </summary>
Public Class FrmDettIrreg

    ''' <summary>
    ''' Index into Prog.calcoli(9); set it before the form is first activated, because the Activated
    ''' handler reads it.
    ''' </summary>
    Public ID As Integer
    Public Sub New()
        MyBase.New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere il codice di inizializzazione dopo la chiamata a InitializeComponent
        Prog.ColForm(Me)
        With GrdDett.Rows()
            ' Creates rows 0 to 14, which the labels below and the Activated handler address by
            ' fixed index.
            .Add(15)
            .Item(0).HeaderCell.Value = "Nx"
            .Item(1).HeaderCell.Value = "Ny"
            .Item(2).HeaderCell.Value = "Nz"

            .Item(3).HeaderCell.Value = "Ad"
            .Item(4).HeaderCell.Value = "Ax"
            .Item(5).HeaderCell.Value = "Ay"
            .Item(6).HeaderCell.Value = "Az"

            .Item(7).HeaderCell.Value = "A'd"
            .Item(8).HeaderCell.Value = "A'x"
            .Item(9).HeaderCell.Value = "A'y"
            .Item(10).HeaderCell.Value = "A'z"

            .Item(11).HeaderCell.Value = "A*d"
            .Item(12).HeaderCell.Value = "A*x"
            .Item(13).HeaderCell.Value = "A*y"
            .Item(14).HeaderCell.Value = "A*z"

        End With
    End Sub

    Private Sub FrmDettIrreg_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim c As ClsAssorb = Prog.calcoli(9)(ID)
        ' Writes columns 0 to 5, so the grid needs at least six columns; row 0 reads c's default
        ' indexer rather than a named member.
        For i As Integer = 0 To 5
            ' The format stores text rounded to two places, so 3.14159 shows as 3.14.
            GrdDett.Rows(0).Cells(i).Value = c(i).ToString("0.00")
            GrdDett.Rows(1).Cells(i).Value = c.Ny(i).ToString("0.00")
            GrdDett.Rows(2).Cells(i).Value = c.Nz(i).ToString("0.00")

            GrdDett.Rows(3).Cells(i).Value = c.Ad(i).ToString("0.00")
            GrdDett.Rows(4).Cells(i).Value = c.Ax(i).ToString("0.00")
            GrdDett.Rows(5).Cells(i).Value = c.Ay(i).ToString("0.00")
            GrdDett.Rows(6).Cells(i).Value = c.Az(i).ToString("0.00")

            GrdDett.Rows(7).Cells(i).Value = c.A1d(i).ToString("0.00")
            GrdDett.Rows(8).Cells(i).Value = c.A1x(i).ToString("0.00")
            GrdDett.Rows(9).Cells(i).Value = c.A1y(i).ToString("0.00")
            GrdDett.Rows(10).Cells(i).Value = c.A1z(i).ToString("0.00")

            GrdDett.Rows(11).Cells(i).Value = c.AstarD(i).ToString("0.00")
            GrdDett.Rows(12).Cells(i).Value = c.AstarX(i).ToString("0.00")
            GrdDett.Rows(13).Cells(i).Value = c.AstarY(i).ToString("0.00")
            GrdDett.Rows(14).Cells(i).Value = c.AstarZ(i).ToString("0.00")
        Next
    End Sub

End Class
