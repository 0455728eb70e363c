' Shows the frequency-dependent acoustic data of one element, held in parete, in a read-only form.
' The constructor sets fixed rows and row headers on the grids. The Load handler fills the labels,
' the images, the material list, thickness and mass, and the standards. It then picks one of two
' layouts, depending on whether the first TipoDato entry starts with "DR". RiempiCampiIndice draws
' one index curve with its single-number values, while RiempiCampiDeltaRw draws the base and
' coated curves plus the improvement ΔR.
Imports it.zenvozo.base
Imports System.Windows.Forms.DataVisualization

Public Class FrmArchElemFreq
    Inherits System.Windows.Forms.Form

#Region "Variabili globali"
    ''' <summary>
    ''' Everything is read from this instance. The constructor already uses its norme keys for the
    ''' GrdNorme headers, and the Load handler reads all the other data from whatever instance the
    ''' field holds at that moment.
    ''' </summary>
    Public parete As ClsPareteAcuFreq = New ClsPareteAcuFreq
#End Region

#Region "Inizializzazione"
    Public Sub New()
        InitializeComponent()
        Prog.ColForm(Me)

        ' Row 0 is thickness and row 1 is surface mass. In the DR layout, column 0 holds the base,
        ' column 1 the coating and column 2 the total.
        With GrdParSpessMassa.Rows
            .Add(2)
            .Item(0).HeaderCell.Value = "Spessore [m]"
            .Item(1).HeaderCell.Value = "Massa superficiale [kg/m²]"
        End With

        With GrdDescr.Rows
            .Add(2)
            .Item(0).HeaderCell.Value = "Descrizione del campione"
            .Item(1).HeaderCell.Value = "Descrizione del solaio di base"
        End With

        With GrdNorme.Rows
            ' Ten rows are added, but headers are set only for keys 0 to Count-2, so the last
            ' norme key gets no row. The Load handler uses the same bound, so headers and values
            ' stay aligned.
            .Add(10)
            For idx As Int32 = 0 To parete.norme.Keys.Count - 2
                .Item(idx).HeaderCell.Value = parete.norme.Keys(idx)
            Next
        End With

        With GrdDeltaFono.Rows
            .Add(2)
            .Item(0).HeaderCell.Value = "Struttura di base"
            .Item(1).HeaderCell.Value = "Struttura rivestita"
        End With

        GrdDelta.Rows.Add()

        pnlDRw.Size = Panel1.Size
    End Sub
#End Region

#Region "Eventi pulsanti"

    ''' <summary>
    ''' The form is closed first, then a report built by parete.CreaDoc is shown modally. The
    ''' callback handed to the report clears the selected node of the main form's tree.
    ''' </summary>
    Private Sub BtnRel_Click(sender As Object, e As EventArgs) Handles BtnRel.Click
        Me.Close()

        Using objFrmReg As FrmRtfRep = New FrmRtfRep(ZenvozoGraf.colEcho)
            objFrmReg.doc = parete.CreaDoc
            objFrmReg.CallChiudi = Sub() FrmMainEcho.TrvProg.SelectedNode = Nothing
            objFrmReg.ShowDialog()
        End Using
    End Sub
#End Region

#Region "Attivazione della form"
    ''' <summary>
    ''' Runs on Load. Every step reads parete, so the element must already be assigned.
    ''' </summary>
    Private Sub FrmArchCertifDett_Activated(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim idx1 As Int32

        ' Single quotes are doubled so the company name stays a valid RowFilter literal. The first
        ' matching row is read, so at least one match is expected.
        With dsCertif.Tables("datiGen").DefaultView
            .RowFilter = "azienda='" & parete.azienda.Replace("'", "''") & "'"
            lblFonte.Text = .Item(0)("nomeDB").ToString
            lblFrase.Text = .Item(0)("frase").ToString
        End With

        ' Takes the text before the first "-", minus one more character for the space. For
        ' example, "Pareti - doppia" has its dash at index 7, so Left(…, 6) gives "Pareti".
        lblCategoria.Text = Microsoft.VisualBasic.Left(parete.descrDett, parete.descrDett.IndexOf("-") - 1)
        lblCodice.Text = parete.file

        Dim dirOut As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "Software ZENVOZO", "ECHO", "CERTIFICATI", parete.azienda)
        ' The logo is loaded outside the Try, so it must exist. The per-element picture is
        ' optional, and a missing or unreadable file just leaves PicPar empty.
        PicAzienda.Image = Bitmap.FromFile(IO.Path.Combine(dirOut, "Logo.png"))
        Try
            PicPar.Image = Bitmap.FromFile(IO.Path.Combine(dirOut, "Immagini", parete.file & ".png"))
        Catch
        End Try

        With GrdParMat.Rows
            .Clear()
            ' idx1 starts at 0 after Clear and follows each appended row, one per material.
            For Each mat As ClsMateriale In parete.materiali
                .Add()
                .Item(idx1).Cells(0).Value = mat.Descr
                .Item(idx1).Cells(1).Value = mat.Spess.ToString("0.000")
                idx1 += 1
            Next
        End With

        With GrdDescr.Rows
            ' Keeps the text after the first " - ", so "Pareti - doppia" gives "doppia". The floor
            ' row appears only when DescrSol is non-empty.
            .Item(0).Cells(0).Value = parete.descrDett.Substring(parete.descrDett.IndexOf(" - ") + " - ".Length).Trim
            .Item(1).Visible = False
            If Not String.IsNullOrEmpty(parete.Acu.DescrSol) Then
                .Item(1).Visible = True
                .Item(1).Cells(0).Value = parete.Acu.DescrSol
            End If
        End With

        With GrdParSpessMassa
            .Rows(0).Cells(2).Value = parete.Spess.ToString("0.000")
            ' In the DR case, base is shown as total minus coating. For example, Spess 0.300 and
            ' DeltaSpess 0.050 give base 0.250, coating 0.050 and total 0.300.
            If parete.Acu.TipoDato.First.StartsWith("DR") Then
                .ColumnHeadersVisible = True
                .Columns(0).Visible = True
                .Columns(1).Visible = True
                .Rows(0).Cells(0).Value = (parete.Spess - parete.Acu.DeltaSpess).ToString("0.000")
                .Rows(0).Cells(1).Value = parete.Acu.DeltaSpess.ToString("0.000")
                .Rows(1).Cells(0).Value = (parete.MassaSup - parete.Acu.MassaSup).ToString("0.0")
                .Rows(1).Cells(1).Value = parete.Acu.MassaSup.ToString("0.0")
                .Rows(1).Cells(2).Value = parete.MassaSup.ToString("0.0")
            Else
                ' Otherwise only the total column is shown, and the mass row appears only when
                ' MassaSup is above zero.
                .ColumnHeadersVisible = False
                .Columns(0).Visible = False
                .Columns(1).Visible = False
                .Rows(1).Visible = False
                If parete.MassaSup > 0 Then
                    .Rows(1).Visible = True
                    .Rows(1).Cells(2).Value = parete.MassaSup.ToString("0.0")
                End If
            End If
        End With

        For idx As Int32 = 0 To parete.norme.Keys.Count - 2
            ' A null or empty standard is shown as "-".
            If Not String.IsNullOrEmpty(parete.norme.ElementAt(idx).Value) Then
                GrdNorme.Rows(idx).Cells(0).Value = parete.norme.ElementAt(idx).Value
            Else
                GrdNorme.Rows(idx).Cells(0).Value = "-"
            End If
        Next

        If parete.Acu.TipoDato.First.StartsWith("DR") Then
            RiempiCampiDeltaRw()
        Else
            RiempiCampiIndice()
        End If

        ' GrdDescr is added because it is not inside Panel2. Clearing the current cell leaves no
        ' cell highlighted in any grid.
        For Each ctr As DataGridView In Panel2.Controls.OfType(Of DataGridView).Union({GrdDescr})
            ctr.ClearSelection()
            ctr.CurrentCell = Nothing
        Next
    End Sub


    ''' <summary>
    ''' GrdDescr is sized to its first row plus 20 px when row 1 is visible, plus a 10 px margin.
    ''' Panel2 is moved just below it. For example, a 22 px row with row 1 visible gives a 52 px
    ''' grid, and Panel2.Top becomes GrdDescr.Top + 52.
    ''' </summary>
    Private Sub Panel2_Paint(sender As Object, e As PaintEventArgs) Handles Panel2.Paint
        Dim intHeight As Int32
        With GrdDescr
            intHeight = .GetCellDisplayRectangle(0, 0, False).Height
            If .Rows(1).Visible Then
                intHeight += 20
            End If
            .Size = New Size(.Width, intHeight + 10)
        End With

        Panel2.Top = GrdDescr.Top + intHeight + 10

        For Each ctr In Panel2.Controls.OfType(Of DataGridView)
            ctr.Size = New Size(GrdDescr.Width, ctr.Height)
        Next
    End Sub

#End Region

#Region "riempimento delle tabelle"
    Private Sub RiempiCampiIndice()
        pnlDRw.Visible = False
        pnlRw.Visible = True
        ' strInd is the first word of TipoDato with D shown as Δ, and strTy is its first two
        ' characters without "w". For example, "DLw" gives "ΔLw" and "ΔL", while "Rw" gives "Rw"
        ' and "R".
        Dim strInd As String = Split(parete.Acu.TipoDato.First.Replace("D", "Δ")).First
        Dim strTy As String = Microsoft.VisualBasic.Left(strInd, 2).Replace("w", "")

        ChrRw.Series.Clear()
        ChrRw.ChartAreas.Item(0).AxisY.Title = strTy & " [dB]"
        Dim crvInd As DataVisualization.Charting.Series = ChrRw.Series.Add(strInd)
        crvInd.ChartType = DataVisualization.Charting.SeriesChartType.Line
        crvInd.BorderWidth = 2

        GrdRw.Columns(1).HeaderCell.Value = strTy & " [dB]"
        With GrdRw.Rows
            .Clear()
            ' One row per frequency. A null index value shows "-" and adds no chart point, so the
            ' curve skips that band.
            For idx As Int32 = 0 To parete.Acu.ValuesFreq.Length - 1
                .Add()
                .Item(idx).Cells(0).Value = parete.Acu.ValuesFreq(idx)
                Dim val = parete.Acu.IndiceFreq(parete.Acu.TipoDato.First)(idx)
                If val IsNot Nothing Then
                    Dim dpt As New DataVisualization.Charting.DataPoint
                    dpt.SetValueXY(parete.Acu.ValuesFreq(idx).ToString, parete.Acu.IndiceFreq(parete.Acu.TipoDato.First)(idx))
                    crvInd.Points.Add(dpt)
                    .Item(idx).Cells(1).Value = String.Format("{0:0.0}", parete.Acu.IndiceFreq(parete.Acu.TipoDato.First)(idx))
                Else
                    .Item(idx).Cells(1).Value = "-"
                End If
            Next
        End With

        With GrdFono.Rows
            .Clear()
            .Add(1)
            .Item(0).HeaderCell.Value = strInd & " [dB]"
            Dim val As Double
            Dim strVl As String

            ' A TipoDato containing R shows Rw. Otherwise, one containing D shows DeltaLw, and any
            ' other shows Lnw.
            If Not parete.Acu.TipoDato.First.Contains("R") Then
                If Not parete.Acu.TipoDato.First.Contains("D") Then
                    val = parete.Acu.Lnw
                    strVl = val.ToString("0.0")
                Else
                    val = parete.Acu.DeltaLw
                    strVl = val.ToString("0.0")
                End If
            Else
                val = parete.Acu.Rw
                strVl = val.ToString("0.0")
            End If
            .Item(0).Cells(0).Value = strVl

            ' Adds one row per C term of this TipoDato, with the term's key as the header. A null
            ' term shows "-".
            For idx As Int32 = 0 To parete.Acu.C(parete.Acu.TipoDato.First).Count - 1
                .Add()
                .Item(idx + 1).HeaderCell.Value = parete.Acu.C(parete.Acu.TipoDato.First).ElementAt(idx).Key & " [dB]"
                If parete.Acu.C(parete.Acu.TipoDato.First).ElementAt(idx).Value IsNot Nothing Then
                    .Item(idx + 1).Cells(0).Value = parete.Acu.C(parete.Acu.TipoDato.First).ElementAt(idx).Value
                Else
                    .Item(idx + 1).Cells(0).Value = "-"
                End If
            Next
        End With

        For Each ctr As DataGridView In pnlRw.Controls.OfType(Of DataGridView)
            ctr.ClearSelection()
            ctr.CurrentCell = Nothing
        Next
    End Sub

    Private Sub RiempiCampiDeltaRw()
        pnlRw.Visible = False
        pnlDRw.Visible = True

        ChrRwbase.Series.Clear()
        ChrDeltaRw.Series.Clear()
        ' Base R is solid blue and Rtot is dashed red on the same chart, while ΔR gets its own
        ' chart.
        Dim crvRwb As DataVisualization.Charting.Series = ChrRwbase.Series.Add("Rbase")
        crvRwb.Color = Drawing.Color.Blue
        crvRwb.ChartType = DataVisualization.Charting.SeriesChartType.Line
        crvRwb.BorderWidth = 2
        Dim crvRw As DataVisualization.Charting.Series = ChrRwbase.Series.Add("Rtot")
        crvRw.Color = Drawing.Color.Red
        crvRw.BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
        crvRw.ChartType = DataVisualization.Charting.SeriesChartType.Line
        crvRw.BorderWidth = 2
        Dim crvDRw As DataVisualization.Charting.Series = ChrDeltaRw.Series.Add("ΔR")
        crvDRw.Color = Drawing.Color.Blue
        crvDRw.ChartType = DataVisualization.Charting.SeriesChartType.Line
        crvDRw.BorderWidth = 2

        GrdRwbase.Rows.Clear()
        GrdDeltaRw.Rows.Clear()
        For idx As Int32 = 0 To parete.Acu.ValuesFreq.Length - 1
            GrdRwbase.Rows.Add()
            GrdDeltaRw.Rows.Add()

            GrdRwbase.Rows(idx).Cells(0).Value = parete.Acu.ValuesFreq(idx)
            GrdDeltaRw.Rows(idx).Cells(0).Value = parete.Acu.ValuesFreq(idx)

            ' Rtot and ΔR points are added only where the DRw entry at the same index has a value;
            ' otherwise the Rtot cell shows "-".
            If parete.Acu.IndiceFreq("Rwbase")(idx) IsNot Nothing Then
                Dim dpt As New DataVisualization.Charting.DataPoint,
                    dptb As New DataVisualization.Charting.DataPoint,
                    dptd As New DataVisualization.Charting.DataPoint
                dpt.SetValueXY(parete.Acu.ValuesFreq(idx).ToString, parete.Acu.IndiceFreq("Rwbase")(idx))
                crvRwb.Points.Add(dpt)
                ' Rtot at each frequency is Rwbase plus DRw. For example, 40.0 and 5.5 give 45.5.
                Dim bDRw As Boolean = parete.Acu.IndiceFreq("DRw")(idx) IsNot Nothing
                If bDRw Then
                    dptb.SetValueXY(parete.Acu.ValuesFreq(idx).ToString, parete.Acu.IndiceFreq("Rwbase")(idx) + parete.Acu.IndiceFreq("DRw")(idx))
                    crvRw.Points.Add(dptb)
                    dptd.SetValueXY(parete.Acu.ValuesFreq(idx).ToString, parete.Acu.IndiceFreq("DRw")(idx))
                    crvDRw.Points.Add(dptd)
                End If

                GrdRwbase.Rows(idx).Cells(1).Value = String.Format("{0:0.0}", parete.Acu.IndiceFreq("Rwbase")(idx))
                GrdRwbase.Rows(idx).Cells(2).Value = If(bDRw, String.Format("{0:0.0}", parete.Acu.IndiceFreq("Rwbase")(idx) + parete.Acu.IndiceFreq("DRw")(idx)), "-")
                ' Formatting a null DRw through String.Format yields an empty cell rather than
                ' "-".
                GrdDeltaRw.Rows(idx).Cells(1).Value = String.Format("{0:0.0}", parete.Acu.IndiceFreq("DRw")(idx))
            Else
                GrdRwbase.Rows(idx).Cells(1).Value = "-"
                GrdRwbase.Rows(idx).Cells(2).Value = "-"
                GrdDeltaRw.Rows(idx).Cells(1).Value = "-"
            End If
        Next

        With GrdDeltaFono.Rows
            ' Row 0 is the base structure and row 1 the coated one. Columns 1 and 2 hold the first
            ' two C terms, so each C collection needs at least two entries.
            .Item(0).Cells(0).Value = parete.Acu.RwBase
            .Item(1).Cells(0).Value = parete.Acu.Rw

            For idx As Int32 = 0 To 1
                .Item(0).Cells(1 + idx).Value = parete.Acu.C("Rwbase").ElementAt(idx).Value
                ' Coated C is base C plus the DRw term minus DeltaRwLab. For example, -2 + 1 - 4
                ' gives -5.
                .Item(1).Cells(1 + idx).Value = parete.Acu.C("Rwbase").ElementAt(idx).Value + parete.Acu.C("DRw").ElementAt(idx).Value - parete.Acu.DeltaRwLab
            Next
        End With
        With GrdDelta.Rows
            ' Shows the second space-separated word of TipoDato, so TipoDato must contain at least
            ' one space.
            .Item(0).Cells(0).Value = Split(parete.Acu.TipoDato.First, " ")(1)
            .Item(0).Cells(1).Value = parete.Acu.DeltaRwLab
            .Item(0).Cells(2).Value = parete.Acu.C("DRw").ElementAt(0).Value
            .Item(0).Cells(3).Value = parete.Acu.C("DRw").ElementAt(1).Value
        End With

        ' Clears the selection in every grid of the ΔR panel, as done for the index layout.
        For Each ctr As DataGridView In pnlDRw.Controls.OfType(Of DataGridView)
            ctr.ClearSelection()
            ctr.CurrentCell = Nothing
        Next
    End Sub

#End Region

End Class
