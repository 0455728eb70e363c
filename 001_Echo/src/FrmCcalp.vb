''' <summary>
''' Displays the numbers held by a ClsCalpestio in two grids, GrdR and GrdK, formatted to four
''' decimals. On load the grids are cleared and given a row layout chosen by Calp.Tipo: a small one
''' for SV1 and a larger one otherwise. CaricaR and CaricaK then fill those rows, so they depend on
''' the row counts created just before them.
''' </summary>
Public Class FrmCcalp
    ''' <summary>
    ''' Must be assigned before the form loads, since Load reads Tipo and the indexed values.
    ''' </summary>
    Public Calp As ClsCalpestio
    Public Sub New()
        InitializeComponent()
        Prog.ColForm(Me)
    End Sub
    Private Sub FrmCcalp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Inizializzazione delle griglie
        GrdR.Rows.Clear()
        GrdK.Rows.Clear()
        If Calp.Tipo = ClsCalpestio.enuClasse.SV1 Then
            With GrdR
                .Rows.Add(3)
                .Rows(0).HeaderCell.Value = "S"
                For i As Integer = 1 To 2
                    .Rows(i).HeaderCell.Value = i.ToString
                Next
            End With
            With GrdK
                .Rows.Add(2)
                For i As Integer = 1 To 2
                    .Rows(i - 1).HeaderCell.Value = "S-" & i.ToString
                Next
            End With
        Else
            With GrdR
                .Rows.Add(6)
                .Rows(0).HeaderCell.Value = "S"
                For i As Integer = 1 To 4
                    ' Row 1 is left without a header; rows 2 to 5 are labelled 5 to 8, e.g. i = 1
                    ' labels row 2 as 5.
                    .Rows(i + 1).HeaderCell.Value = (i + 4).ToString
                Next
            End With
            With GrdK
                .Rows.Add(4)
                For i As Integer = 1 To 4
                    .Rows(i - 1).HeaderCell.Value = "S-" & (i + 4).ToString
                Next
            End With
        End If
        ' Caricamento delle informazioni
        CaricaR()
        CaricaK()
    End Sub

    ''' <summary>
    ''' Writes entries into fixed cells: indices 0 and 3 go to row 0, and each data row takes one
    ''' value in column 2 and the entry four indices later in column 3.
    ''' </summary>
    Private Sub CaricaR()
        With GrdR
            If Calp.Tipo = ClsCalpestio.enuClasse.SV1 Then
                .Rows(0).Cells(0).Value = Calp(0).ToString("0.0000")
                ' A zero entry is shown as a dash; negative values are still printed.
                If Calp(1) <> 0 Then .Rows(0).Cells(1).Value = Calp(1).ToString("0.0000") Else .Rows(0).Cells(1).Value = "-"
                .Rows(0).Cells(2).Value = Calp(3).ToString("0.0000")
                For i As Integer = 4 To 5
                    .Rows(i - 3).Cells(2).Value = Calp(i).ToString("0.0000")
                    If Calp(i + 4) <> 0 Then .Rows(i - 3).Cells(3).Value = Calp(i + 4).ToString("0.0000") Else .Rows(i - 3).Cells(3).Value = "-"
                Next
            Else
                .Rows(0).Cells(0).Value = Calp(0).ToString("0.0000")
                If Calp(1) <> 0 Then .Rows(0).Cells(1).Value = Calp(1).ToString("0.0000") Else .Rows(0).Cells(1).Value = "-"
                If Calp(2) <> 0 Then .Rows(1).Cells(1).Value = Calp(2).ToString("0.0000") Else .Rows(1).Cells(1).Value = "-"
                .Rows(0).Cells(2).Value = Calp(3).ToString("0.0000")
                For i As Integer = 4 To 7
                    ' Offset 2 skips row 1, which only holds Calp(2); e.g. i = 4 fills row 2 with
                    ' Calp(4) and Calp(8).
                    .Rows(i - 2).Cells(2).Value = Calp(i).ToString("0.0000")
                    If Calp(i + 4) <> 0 Then .Rows(i - 2).Cells(3).Value = Calp(i + 4).ToString("0.0000") Else .Rows(i - 2).Cells(3).Value = "-"
                Next
            End If
            .CurrentCell = Nothing
        End With
    End Sub
    Private Sub CaricaK()
        With GrdK
            If Calp.Tipo = ClsCalpestio.enuClasse.SV1 Then
                For i As Integer = 1 To 2
                    ' Reads from index 12 onward, one per row: 12 and 13 for SV1, 12 to 15
                    ' otherwise.
                    .Rows(i - 1).Cells(0).Value = Calp(i + 11).ToString("0.0000")
                Next
            Else
                For i As Integer = 1 To 4
                    .Rows(i - 1).Cells(0).Value = Calp(i + 11).ToString("0.0000")
                Next
            End If
            .CurrentCell = Nothing
        End With
    End Sub
End Class
