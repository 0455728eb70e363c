Imports MigraDoc.Rendering.Forms
Imports MigraDoc.DocumentObjectModel.Tables

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmRTFrep
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ChartArea3 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend3 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea4 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend4 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series4 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmRTFrep))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pnlView = New System.Windows.Forms.Panel()
        Me.ChrT = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnZoomPiu = New System.Windows.Forms.Button()
        Me.btnZoomMeno = New System.Windows.Forms.Button()
        Me.btnLast = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnFirst = New System.Windows.Forms.Button()
        Me.txtPag = New System.Windows.Forms.TextBox()
        Me.lblPagTot = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnPDF = New System.Windows.Forms.Button()
        Me.btnRTF = New System.Windows.Forms.Button()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.ChrRw = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Panel1.SuspendLayout()
        Me.pnlView.SuspendLayout()
        CType(Me.ChrT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChrRw, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(93, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel1.Controls.Add(Me.pnlView)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.btnZoomPiu)
        Me.Panel1.Controls.Add(Me.btnZoomMeno)
        Me.Panel1.Controls.Add(Me.btnLast)
        Me.Panel1.Controls.Add(Me.btnNext)
        Me.Panel1.Controls.Add(Me.btnBack)
        Me.Panel1.Controls.Add(Me.btnFirst)
        Me.Panel1.Controls.Add(Me.txtPag)
        Me.Panel1.Controls.Add(Me.lblPagTot)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.btnPrint)
        Me.Panel1.Controls.Add(Me.btnPDF)
        Me.Panel1.Controls.Add(Me.btnRTF)
        Me.Panel1.Controls.Add(Me.btnChiudi)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1176, 863)
        Me.Panel1.TabIndex = 0
        '
        'pnlView
        '
        Me.pnlView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlView.BackColor = System.Drawing.Color.White
        Me.pnlView.Controls.Add(Me.ChrRw)
        Me.pnlView.Controls.Add(Me.ChrT)
        Me.pnlView.Location = New System.Drawing.Point(0, 0)
        Me.pnlView.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlView.Name = "pnlView"
        Me.pnlView.Size = New System.Drawing.Size(1030, 795)
        Me.pnlView.TabIndex = 65
        '
        'ChrT
        '
        Me.ChrT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        ChartArea3.AlignmentOrientation = System.Windows.Forms.DataVisualization.Charting.AreaAlignmentOrientations.Horizontal
        ChartArea3.AxisX.IsLabelAutoFit = False
        ChartArea3.AxisX.MajorGrid.LineColor = System.Drawing.Color.Blue
        ChartArea3.AxisX.MajorTickMark.Enabled = False
        ChartArea3.AxisY.IsLabelAutoFit = False
        ChartArea3.AxisY.LabelStyle.Format = "0.0 s"
        ChartArea3.AxisY.MajorGrid.LineColor = System.Drawing.Color.Blue
        ChartArea3.AxisY.MajorTickMark.Enabled = False
        ChartArea3.BorderWidth = 2
        ChartArea3.Name = "ChartArea1"
        Me.ChrT.ChartAreas.Add(ChartArea3)
        Legend3.Name = "Legend1"
        Me.ChrT.Legends.Add(Legend3)
        Me.ChrT.Location = New System.Drawing.Point(33, 252)
        Me.ChrT.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ChrT.Name = "ChrT"
        Me.ChrT.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.None
        Me.ChrT.PaletteCustomColors = New System.Drawing.Color() {System.Drawing.Color.Blue, System.Drawing.Color.DarkCyan, System.Drawing.Color.DeepSkyBlue, System.Drawing.Color.Black, System.Drawing.Color.Red}
        Series3.ChartArea = "ChartArea1"
        Series3.Legend = "Legend1"
        Series3.Name = "Series1"
        Me.ChrT.Series.Add(Series3)
        Me.ChrT.Size = New System.Drawing.Size(984, 469)
        Me.ChrT.TabIndex = 35
        Me.ChrT.Text = "ChrT"
        Me.ChrT.Visible = False
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(460, 820)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 20)
        Me.Label2.TabIndex = 79
        Me.Label2.Text = "Zoom"
        '
        'btnZoomPiu
        '
        Me.btnZoomPiu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnZoomPiu.BackColor = System.Drawing.Color.White
        Me.btnZoomPiu.BackgroundImage = My.Resources.Resources.Zoom_Piu
        Me.btnZoomPiu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnZoomPiu.Location = New System.Drawing.Point(520, 811)
        Me.btnZoomPiu.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnZoomPiu.Name = "btnZoomPiu"
        Me.btnZoomPiu.Size = New System.Drawing.Size(38, 38)
        Me.btnZoomPiu.TabIndex = 78
        Me.btnZoomPiu.UseVisualStyleBackColor = False
        '
        'btnZoomMeno
        '
        Me.btnZoomMeno.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnZoomMeno.BackColor = System.Drawing.Color.White
        Me.btnZoomMeno.BackgroundImage = My.Resources.Resources.Zoom_Meno
        Me.btnZoomMeno.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnZoomMeno.Location = New System.Drawing.Point(567, 811)
        Me.btnZoomMeno.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnZoomMeno.Name = "btnZoomMeno"
        Me.btnZoomMeno.Size = New System.Drawing.Size(38, 38)
        Me.btnZoomMeno.TabIndex = 77
        Me.btnZoomMeno.UseVisualStyleBackColor = False
        '
        'btnLast
        '
        Me.btnLast.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnLast.BackColor = System.Drawing.Color.White
        Me.btnLast.BackgroundImage = My.Resources.Resources.Move_Last
        Me.btnLast.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnLast.Location = New System.Drawing.Point(338, 814)
        Me.btnLast.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnLast.Name = "btnLast"
        Me.btnLast.Size = New System.Drawing.Size(30, 31)
        Me.btnLast.TabIndex = 75
        Me.btnLast.UseVisualStyleBackColor = False
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNext.BackColor = System.Drawing.Color.White
        Me.btnNext.BackgroundImage = My.Resources.Resources.Move_Next
        Me.btnNext.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnNext.Location = New System.Drawing.Point(298, 814)
        Me.btnNext.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(30, 31)
        Me.btnNext.TabIndex = 74
        Me.btnNext.UseVisualStyleBackColor = False
        '
        'btnBack
        '
        Me.btnBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnBack.BackColor = System.Drawing.Color.White
        Me.btnBack.BackgroundImage = My.Resources.Resources.Move_Back
        Me.btnBack.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnBack.Location = New System.Drawing.Point(260, 814)
        Me.btnBack.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(30, 31)
        Me.btnBack.TabIndex = 73
        Me.btnBack.UseVisualStyleBackColor = False
        '
        'btnFirst
        '
        Me.btnFirst.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnFirst.BackColor = System.Drawing.Color.White
        Me.btnFirst.BackgroundImage = My.Resources.Resources.Move_First
        Me.btnFirst.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnFirst.Location = New System.Drawing.Point(220, 814)
        Me.btnFirst.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnFirst.Name = "btnFirst"
        Me.btnFirst.Size = New System.Drawing.Size(30, 31)
        Me.btnFirst.TabIndex = 72
        Me.btnFirst.UseVisualStyleBackColor = False
        '
        'txtPag
        '
        Me.txtPag.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtPag.Location = New System.Drawing.Point(93, 814)
        Me.txtPag.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtPag.Name = "txtPag"
        Me.txtPag.Size = New System.Drawing.Size(44, 26)
        Me.txtPag.TabIndex = 71
        Me.txtPag.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPagTot
        '
        Me.lblPagTot.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblPagTot.AutoSize = True
        Me.lblPagTot.Location = New System.Drawing.Point(144, 820)
        Me.lblPagTot.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPagTot.Name = "lblPagTot"
        Me.lblPagTot.Size = New System.Drawing.Size(13, 20)
        Me.lblPagTot.TabIndex = 70
        Me.lblPagTot.Text = "/"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(26, 820)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 20)
        Me.Label1.TabIndex = 69
        Me.Label1.Text = "Pagina"
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.BackColor = System.Drawing.Color.White
        Me.btnPrint.Location = New System.Drawing.Point(1047, 195)
        Me.btnPrint.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(120, 62)
        Me.btnPrint.TabIndex = 68
        Me.btnPrint.Text = "Stampa"
        Me.btnPrint.UseVisualStyleBackColor = False
        Me.btnPrint.Visible = False
        '
        'btnPDF
        '
        Me.btnPDF.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPDF.BackColor = System.Drawing.Color.White
        Me.btnPDF.Location = New System.Drawing.Point(1047, 112)
        Me.btnPDF.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnPDF.Name = "btnPDF"
        Me.btnPDF.Size = New System.Drawing.Size(120, 62)
        Me.btnPDF.TabIndex = 67
        Me.btnPDF.Text = "Esporta PDF"
        Me.btnPDF.UseVisualStyleBackColor = False
        '
        'btnRTF
        '
        Me.btnRTF.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRTF.BackColor = System.Drawing.Color.White
        Me.btnRTF.Location = New System.Drawing.Point(1047, 25)
        Me.btnRTF.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnRTF.Name = "btnRTF"
        Me.btnRTF.Size = New System.Drawing.Size(120, 62)
        Me.btnRTF.TabIndex = 66
        Me.btnRTF.Text = "Esporta RTF"
        Me.btnRTF.UseVisualStyleBackColor = False
        '
        'btnChiudi
        '
        Me.btnChiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChiudi.BackColor = System.Drawing.Color.White
        Me.btnChiudi.Location = New System.Drawing.Point(1047, 732)
        Me.btnChiudi.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(120, 62)
        Me.btnChiudi.TabIndex = 76
        Me.btnChiudi.Text = "Chiudi"
        Me.btnChiudi.UseVisualStyleBackColor = False
        '
        'ChrRw
        '
        Me.ChrRw.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ChartArea4.AxisX.IntervalAutoMode = System.Windows.Forms.DataVisualization.Charting.IntervalAutoMode.VariableCount
        ChartArea4.AxisX.IsLabelAutoFit = False
        ChartArea4.AxisX.LabelStyle.Angle = -90
        ChartArea4.AxisX.LabelStyle.Interval = 0.0R
        ChartArea4.AxisX.LabelStyle.IntervalOffset = 0.0R
        ChartArea4.AxisX.LabelStyle.IntervalOffsetType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea4.AxisX.LabelStyle.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea4.AxisX.Title = "Frequenza [Hz]"
        ChartArea4.AxisX.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea4.AxisY.MajorGrid.Interval = 0.0R
        ChartArea4.AxisY.MajorTickMark.Interval = 0.0R
        ChartArea4.AxisY.Title = "Potere fonoisolante [dB]"
        ChartArea4.AxisY.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea4.Name = "ChartArea1"
        Me.ChrRw.ChartAreas.Add(ChartArea4)
        Legend4.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
        Legend4.Enabled = False
        Legend4.Name = "Legend1"
        Me.ChrRw.Legends.Add(Legend4)
        Me.ChrRw.Location = New System.Drawing.Point(231, 66)
        Me.ChrRw.Name = "ChrRw"
        Series4.ChartArea = "ChartArea1"
        Series4.Legend = "Legend1"
        Series4.Name = "Series1"
        Me.ChrRw.Series.Add(Series4)
        Me.ChrRw.Size = New System.Drawing.Size(569, 662)
        Me.ChrRw.TabIndex = 43
        Me.ChrRw.Visible = False
        '
        'FrmRTFrep
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1176, 863)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "FrmRTFrep"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Relazione"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlView.ResumeLayout(False)
        CType(Me.ChrT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChrRw, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlView As System.Windows.Forms.Panel
    Friend WithEvents ChrT As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnZoomPiu As System.Windows.Forms.Button
    Friend WithEvents btnZoomMeno As System.Windows.Forms.Button
    Friend WithEvents btnLast As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnFirst As System.Windows.Forms.Button
    Friend WithEvents txtPag As System.Windows.Forms.TextBox
    Friend WithEvents lblPagTot As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnPDF As System.Windows.Forms.Button
    Friend WithEvents btnRTF As System.Windows.Forms.Button
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents ChrRw As System.Windows.Forms.DataVisualization.Charting.Chart
End Class
