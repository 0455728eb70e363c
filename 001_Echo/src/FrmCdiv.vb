''' <summary>
''' Displays the ClsDivisorio array Div.C in two grids with four decimals. The fixed row layout is
''' built in the constructor, so Load only writes cell values; Div must be set before the form
''' loads.
''' </summary>
Public Class FrmCdiv
    Public Div As ClsDivisorio
    Public Sub New()
        InitializeComponent()
        Prog.ColForm(Me)
        ' Inizializzazione delle griglie
        With GrdR
            .Rows.Add(10)
            .Rows(0).HeaderCell.Value = "S"
            For i As Integer = 1 To 8
                ' Row 1 gets no header; rows 2 to 9 are labelled 1 to 8.
                .Rows(i + 1).HeaderCell.Value = i.ToString
            Next
        End With
        With GrdK
            .Rows.Add(12)
            .Rows(0).HeaderCell.Value = "S"
            For i As Integer = 1 To 4
                .Rows(i - 1).HeaderCell.Value = i.ToString & "-" & (i + 4).ToString
                .Rows(i + 3).HeaderCell.Value = i.ToString & "-S"
                .Rows(i + 7).HeaderCell.Value = "S-" & (i + 4).ToString
            Next
        End With
    End Sub
    Private Sub FrmC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CaricaR()
        CaricaK()
    End Sub

    Private Sub CaricaR()
        With GrdR
            .Rows(0).Cells(0).Value = Div.C(0).ToString("0.0000")
            ' Only positive values are printed; zero or negative entries show a dash.
            If Div.C(9) > 0 Then .Rows(0).Cells(1).Value = Div.C(9).ToString("0.0000") Else .Rows(0).Cells(1).Value = "-"
            If Div.C(10) > 0 Then .Rows(1).Cells(1).Value = Div.C(10).ToString("0.0000") Else .Rows(1).Cells(1).Value = "-"
            For i As Integer = 1 To 8
                .Rows(i + 1).Cells(0).Value = Div.C(i).ToString("0.0000")
                ' Column 1 takes the entry ten indices later, e.g. row 2 shows C(1) and C(11).
                If Div.C(i + 10) > 0 Then .Rows(i + 1).Cells(1).Value = Div.C(i + 10).ToString("0.0000") Else .Rows(i + 1).Cells(1).Value = "-"
            Next
            .CurrentCell = Nothing
        End With
    End Sub
    Private Sub CaricaK()
        With GrdK
            For i As Integer = 1 To 12
                ' The twelve rows read C(19) to C(30) in order.
                .Rows(i - 1).Cells(0).Value = Div.C(i + 18).ToString("0.0000")
            Next
            .CurrentCell = Nothing
        End With
    End Sub
End Class
