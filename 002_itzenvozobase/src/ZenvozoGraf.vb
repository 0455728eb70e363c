Imports System.Runtime.CompilerServices
Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>
''' Colori del programma, serie dei grafici e disegno della stratigrafia di una parete.
''' </summary>
Public Module ZenvozoGraf

    Public colEcho As Color = Color.FromArgb(74, 190, 255)
    Public colPan As Color = Color.FromArgb(255, 192, 128)
    ''' <summary>Colore del programma in uso.</summary>
    Public ApplCol As Color = colEcho

    ''' <summary>Colore dei testi abbinato al colore del programma (una sua tonalità scura, leggibile su fondo bianco).</summary>
    <Extension>
    Public Function ColTesti(c As Color) As Color
        Return ControlPaint.Dark(c, 0.5F)
    End Function

    ''' <summary>Colore di riempimento della categoria di materiale: fisso per intercapedini (INA) e strati resilienti (RES),
    ''' altrimenti una tinta chiara ricavata dal codice, uguale per la stessa categoria.</summary>
    Public Function Colore(cat As String) As Color
        Select Case UCase(Trim(cat))
            Case "INA" : Return Color.AliceBlue
            Case "RES" : Return Color.YellowGreen
            Case "" : Return Color.LightGray
        End Select
        Dim k As Integer = 0
        For Each ch As Char In UCase(Trim(cat))
            k = (k * 31 + AscW(ch)) Mod 1191016
        Next
        Return Color.FromArgb(150 + k Mod 106, 150 + (k \ 106) Mod 106, 150 + (k \ 11236) Mod 106)
    End Function

    ''' <summary>Aggiunge al grafico la serie a linea nome, con testo di legenda titolo.</summary>
    Public Sub AddSerie(chart As Chart, nome As String, colore As Color, titolo As String,
                        Optional spessore As Integer = 1, Optional stile As ChartDashStyle = ChartDashStyle.Solid)
        Dim s As Series = chart.Series.Add(nome)
        s.ChartType = SeriesChartType.Line
        s.Color = colore
        s.BorderWidth = spessore
        s.BorderDashStyle = stile
        s.LegendText = titolo
    End Sub

    ''' <summary>Porta la casella "seleziona tutto" sull'intestazione della colonna di spunta della griglia e la colora
    ''' (colonna: quale delle colonne di spunta, 0 = la prima, dovunque stia tra le colonne).</summary>
    Public Sub DisegnaChkSelInGrd(chk As CheckBox, grd As DataGridView, colore As Color, colonna As Integer)
        If chk.Parent IsNot grd Then grd.Controls.Add(chk)
        Dim r As Rectangle = grd.GetCellDisplayRectangle(grd.Columns.OfType(Of DataGridViewCheckBoxColumn)().ElementAt(colonna).Index, -1, True)
        chk.Visible = grd.ColumnHeadersVisible AndAlso r.Width > 0
        chk.BackColor = colore
        chk.Location = New Point(r.X + (r.Width - chk.Width) \ 2, r.Y + (r.Height - chk.Height) \ 2)
        chk.BringToFront()
    End Sub

End Module
