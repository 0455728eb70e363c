''' <summary>
''' Shows seven dB index values and their classes in a two-row grid, plus a global class label. The
''' constructor builds the rows and shows a yellow warning when Prog.TipoCalc is not 2 and
''' Prog.Bclass is 1. Each time the form is activated it reruns Prog.CalcClasse and refreshes the
''' grid and label, colouring by class.
''' </summary>
Public Class FrmClassificazione

#Region " Codice generato da Progettazione Windows Form "

    Public Sub New()
        MyBase.New()

        'Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        'Aggiungere il codice di inizializzazione dopo la chiamata a InitializeComponent
        modCom.Inizializza(Me)

        'Definire le righe
        With grdClasse
            ' Activated writes columns 0 to 6 of both rows, so the grid needs at least seven
            ' columns.
            .Rows.Add(2)
            .Rows(0).HeaderCell.Value = "Indice [dB]"
            .Rows(1).HeaderCell.Value = "Classe"
        End With
        If Prog.TipoCalc <> 2 Then 'Per il calcolo globale-
            If Prog.Bclass = 1 Then
                lblAvv.Visible = True
                lblAvv.BackColor = Color.Yellow
            End If
        End If
    End Sub

#End Region

    Private Sub FrmClass_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Dim colors As Color() = {Color.White, Color.LightGreen, Color.LightGoldenrodYellow, Color.FromArgb(255, 246, 197, 83), Color.Salmon, Color.Salmon, Color.Salmon}

        'Ricalcolo delle classi
        Prog.CalcClasse()
        For i As Integer = 0 To 6
            ' A zero index is shown as "-", any other with one decimal, e.g. 52.34 shows "52.3".
            grdClasse.Rows(0).Cells(i).Value = If(Prog(i) = 0, "-", Prog(i).ToString("0.0"))
            grdClasse.Rows(1).Cells(i).Value = Sclasse(Prog.Classe(i))
            ' Classes 0 to 5 index the colour table directly, and any higher class falls back to
            ' colors(5), e.g. class 6 gets Salmon.
            grdClasse.Rows(1).Cells(i).Style.BackColor = If(Prog.Classe(i) > 5, colors(5), colors(Prog.Classe(i)))
        Next
        ' Clearing the current cell leaves no cell shown as focused after the refresh.
        grdClasse.CurrentCell = Nothing

        'Classi GLOBALI
        lblClasse.Text = Sclasse(Prog.ClasseGl)
        lblClasse.BackColor = If(Prog.ClasseGl > 5, colors(5), colors(Prog.ClasseGl))
    End Sub
End Class
