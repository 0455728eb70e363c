Public Class FrmSTI

    ''' <summary>
    ''' Riferimento al calcolo nell’array calcoli (variabile pubblica in Prog)
    ''' </summary>
    Public ID As Integer

    ''' <summary>
    ''' Oggetto STI contenente i dati da mostrare
    ''' </summary>
    Dim STI As New ClsSTI

    ''' <summary>
    ''' Inizializza la maschera
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere il codice di inizializzazione dopo la chiamata InitializeComponent().
        Prog.ColForm(Me)

        'Inizializza le tabelle
        GrdMfF.Rows.Add(14)
        GrdMfF.TopLeftHeaderCell.Value = "m_f,F"
        For i As Integer = 1 To 14
            ' Row labels use Fmod of the ClsSTI created with the form, since ID cannot be set
            ' before New runs.
            GrdMfF.Rows(i - 1).HeaderCell.Value = STI.Fmod(i).ToString & " Hz"
        Next

        GrdM1fF.Rows.Add(14)
        GrdM1fF.TopLeftHeaderCell.Value = "m'_f,F"
        For i As Integer = 1 To 14
            GrdM1fF.Rows(i - 1).HeaderCell.Value = STI.Fmod(i).ToString & " Hz"
        Next

        GrdSNeff.Rows.Add(14)
        GrdSNeff.TopLeftHeaderCell.Value = "(S/N)_f,F"
        For i As Integer = 1 To 14
            GrdSNeff.Rows(i - 1).HeaderCell.Value = STI.Fmod(i).ToString & " Hz"
        Next

        GrdTI.Rows.Add(14)
        GrdTI.TopLeftHeaderCell.Value = "TI_f,F"
        For i As Integer = 1 To 14
            GrdTI.Rows(i - 1).HeaderCell.Value = STI.Fmod(i).ToString & " Hz"
        Next
    End Sub

    ''' <summary>
    ''' Aggiorna la mschera con i dati presenti in STI
    ''' </summary>
    Private Sub Aggiorna()
        ' Indices are 1-based. i is the octave band, written to column i-1 (125Hz to 8kHz). j is
        ' the modulation frequency, written to row j-1 of the 14 rows added in New.
        For i As Integer = 1 To 7
            For j As Integer = 1 To 14
                GrdMfF.Rows(j - 1).Cells(i - 1).Value = STI.MfF(i, j).ToString("0.00")
                GrdM1fF.Rows(j - 1).Cells(i - 1).Value = STI.M1fF(i, j).ToString("0.00")
                GrdSNeff.Rows(j - 1).Cells(i - 1).Value = STI.SNeff(i, j).ToString("0.00")
                GrdTI.Rows(j - 1).Cells(i - 1).Value = STI.TI(i, j).ToString("0.00")
            Next
        Next
    End Sub

    ''' <summary>
    ''' Aggiorna la maschera all’attivazione
    ''' </summary>
    Private Sub FrmSTI_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Replaced on every activation, so the grids follow the current calculation for ID.
        ' DirectCast throws if that entry is not a ClsAssorb.
        STI = DirectCast(Prog.calcoli(9)(ID), ClsAssorb).STI

        Aggiorna()

    End Sub
End Class
