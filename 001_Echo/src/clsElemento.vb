' Models an element made of layers (strati), each a ClsMateriale kept in a 1-based Collection, and
' derives a total thickness and a surface mass from them. calcTot adds up the layers, keeps the
' thickness in a private field and writes the mass into the acu object. grafico calls calcTot
' first, then draws each layer to scale as a coloured band, optionally shows the bitmap in a
' PictureBox and saves it as PNG. clone builds a copy layer by layer and reruns calcTot so the
' copy's totals match its own layers.
Imports it.zenvozo.base

Public Class clsElemento
    Public cat As String
    Public cod As String
    Public titolo As String
    Public descr As String
    Private mSpessTot As Double
    Public area As Double
    Public orient As Integer = 1
    Public strati As New Collection
    Public acu As New ClsAcu

    Public Function clone() As clsElemento
        Dim rVal As New clsElemento
        With rVal
            .cat = cat
            .cod = cod
            .titolo = titolo
            .descr = descr
            .area = area
            .orient = orient
            ' acu and each layer are cloned rather than shared, so changing the copy's layers or
            ' acoustic data leaves the source untouched.
            .acu = acu.Clone
            For Each st As ClsMateriale In strati
                Dim stClone As ClsMateriale = st.Clone
                .strati.Add(stClone)
            Next
            ' mSpessTot is not copied; with no layers it stays at its default of 0 and the cloned
            ' acu keeps its own MassaSup.
            If .strati.Count > 0 Then
                .calcTot()
            End If
        End With
        Return rVal
    End Function

    Public Sub grafico(ByRef pic As PictureBox, Optional sFile As String = "",
                       Optional L As Integer = 0, Optional H As Integer = 0)
        Dim gr As Graphics, c As Color
        Dim i As Integer, s As Single

        calcTot()

        If L = 0 Then L = pic.Width
        If H = 0 Then H = pic.Height

        Dim bmp As New Bitmap(L, H)
        gr = Graphics.FromImage(bmp)
        Dim f As New Font(FrmMainEcho.Font, FontStyle.Regular)
        ' The old image is cleared first, so an element with no layers leaves the picture empty
        ' after the early exit.
        If Not pic Is Nothing Then pic.Image = Nothing
        With strati
            If .Count = 0 Then
                f.Dispose()
                gr.Dispose()
                bmp.Dispose()
                Exit Sub
            End If
            gr.FillRectangle(Brushes.White, 0, 0, L, H)
            gr.DrawRectangle(Pens.Black, 10, 10, L - 30, H - 30)
            Dim sp2 As Single = 10 ' spessore cumulativo nel disegno della sandwich
            Dim h2 As Single
            ' h2 is the band's extent across the stacking direction: the inner frame height when
            ' layers run left to right (orient 1), its width otherwise.
            If orient = 1 Then
                h2 = H - 30
            Else
                h2 = L - 30
            End If
            Dim b As SolidBrush
            Dim bH As Drawing2D.HatchBrush

            For i = 1 To .Count
                Dim st As ClsMateriale = .Item(i)
                c = ZenvozoGraf.Colore(st.cat)
                b = New SolidBrush(c)
                bH = New Drawing2D.HatchBrush(Drawing2D.HatchStyle.BackwardDiagonal, Color.Black, c)
                Select Case orient
                    Case 0
                        ' Thickness is scaled to the frame; e.g. layers 0.1 and 0.3 with L=430 in
                        ' orient 1 give (430-30)/0.4 = 1000 px per unit, bands 100 and 300 wide,
                        ' ending at x=410, the frame's right edge.
                        s = st.Spess * (H - 30) / mSpessTot
                        ' Layers with bUte = 1 get a diagonal hatch over their colour instead of a
                        ' plain fill.
                        If st.bUte = 1 Then
                            gr.FillRectangle(bH, 10, sp2, h2, s)
                        Else
                            gr.FillRectangle(b, 10, sp2, h2, s)
                        End If

                        gr.DrawRectangle(Pens.Black, 10, sp2, h2, s)
                        gr.DrawString(i.ToString, f, Brushes.Black, L - 20, sp2 + s / 2)
                    Case 1
                        s = st.Spess * (L - 30) / mSpessTot
                        If st.bUte = 1 Then
                            gr.FillRectangle(bH, sp2, 10, s, h2)
                        Else
                            gr.FillRectangle(b, sp2, 10, s, h2)
                        End If
                        gr.DrawRectangle(Pens.Black, sp2, 10, s, h2)
                        gr.DrawString(i.ToString, f, Brushes.Black, sp2 + s / 2, H - 20)
                    ' Any orient other than 0 or 1 stacks the bands upward from the bottom edge,
                    ' so layer 1 sits lowest.
                    Case Else
                        s = st.Spess * (H - 30) / mSpessTot
                        If st.bUte = 1 Then
                            gr.FillRectangle(bH, 10, H - 10 - sp2 - s, h2, s)
                        Else
                            gr.FillRectangle(b, 10, H - 10 - sp2 - s, h2, s)
                        End If

                        gr.DrawRectangle(Pens.Black, 10, H - 10 - sp2 - s, h2, s)
                        gr.DrawString(i.ToString, f, Brushes.Black, L - 20, H - 10 - sp2 - s / 2)
                End Select
                b.Dispose()
                bH.Dispose()
                ' sp2 carries the running offset so the next band starts where this one ended.
                sp2 = sp2 + s
            Next
            gr.Flush()
            ' The picture gets a clone because bmp is disposed a few lines later.
            If Not pic Is Nothing Then pic.Image = bmp.Clone
            If Not String.IsNullOrEmpty(sFile) Then
                bmp.Save(sFile, Drawing.Imaging.ImageFormat.Png)
            End If
            gr.Dispose()
            bmp.Dispose()
            f.Dispose()
        End With
    End Sub

    Public Sub calcTot()
        Dim st As ClsMateriale
        Dim spess = 0.0
        Dim massaS = 0.0
        For Each st In strati
            spess = spess + st.Spess
            massaS = massaS + st.MassaSup
        Next
        mSpessTot = spess
        ' Overwrites acu.MassaSup, so any value set through massaSup is replaced whenever totals
        ' are recalculated, including on every grafico call.
        acu.MassaSup = massaS
    End Sub

    Public Property massaSup() As Double
        Get
            Return acu.MassaSup
        End Get
        Set(ByVal value As Double)
            acu.MassaSup = value
        End Set
    End Property

    ''' <summary>
    ''' A value set here lasts only until the next calcTot, which recomputes it from the layers.
    ''' </summary>
    Public Property spessTot() As Double
        Get
            Return mSpessTot
        End Get
        Set(ByVal value As Double)
            mSpessTot = value
        End Set
    End Property
End Class
