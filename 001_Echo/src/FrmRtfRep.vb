Public Class FrmRtfRep
    Inherits it.zenvozo.base.FrmMyRtfRep

    Public Sub New()

        ' La chiamata è richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Inizializza(Me)

        txtPag.BackColor = it.zenvozo.base.ZenvozoGraf.colEcho
    End Sub

    Public Overrides Sub BtnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
        ' Clear the main tree's selection so no node stays marked after the report closes.
        FrmMainEcho.TrvProg.SelectedNode = Nothing
    End Sub
End Class
