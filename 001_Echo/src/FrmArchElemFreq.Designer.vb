<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmArchElemFreq
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim ChartArea5 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend5 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series5 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea6 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend6 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series6 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim ChartArea4 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend4 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series4 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.PicAzienda = New System.Windows.Forms.PictureBox()
        Me.PicPar = New System.Windows.Forms.PictureBox()
        Me.BtnRel = New System.Windows.Forms.Button()
        Me.lblCategoria = New System.Windows.Forms.Label()
        Me.lblCodice = New System.Windows.Forms.Label()
        Me.lblFonte = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GrdDescr = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblFrase = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GrdNorme = New System.Windows.Forms.DataGridView()
        Me.GrdParSpessMassa = New System.Windows.Forms.DataGridView()
        Me.GrdParMat = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlDRw = New System.Windows.Forms.Panel()
        Me.GrdDelta = New System.Windows.Forms.DataGridView()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GrdDeltaRw = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GrdDeltaFono = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GrdRwbase = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ChrRwbase = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.ChrDeltaRw = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.pnlRw = New System.Windows.Forms.Panel()
        Me.GrdRw = New System.Windows.Forms.DataGridView()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ChrRw = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.GrdFono = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.PicAzienda, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicPar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrdDescr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.GrdNorme, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrdParSpessMassa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrdParMat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDRw.SuspendLayout()
        CType(Me.GrdDelta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrdDeltaRw, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrdDeltaFono, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrdRwbase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChrRwbase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChrDeltaRw, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRw.SuspendLayout()
        CType(Me.GrdRw, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChrRw, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrdFono, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PicAzienda
        '
        Me.PicAzienda.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicAzienda.Location = New System.Drawing.Point(643, 11)
        Me.PicAzienda.Margin = New System.Windows.Forms.Padding(2)
        Me.PicAzienda.Name = "PicAzienda"
        Me.PicAzienda.Size = New System.Drawing.Size(156, 108)
        Me.PicAzienda.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicAzienda.TabIndex = 38
        Me.PicAzienda.TabStop = False
        '
        'PicPar
        '
        Me.PicPar.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PicPar.Location = New System.Drawing.Point(199, 124)
        Me.PicPar.Margin = New System.Windows.Forms.Padding(2)
        Me.PicPar.Name = "PicPar"
        Me.PicPar.Size = New System.Drawing.Size(405, 173)
        Me.PicPar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicPar.TabIndex = 37
        Me.PicPar.TabStop = False
        '
        'BtnRel
        '
        Me.BtnRel.Location = New System.Drawing.Point(17, 12)
        Me.BtnRel.Name = "BtnRel"
        Me.BtnRel.Size = New System.Drawing.Size(80, 40)
        Me.BtnRel.TabIndex = 1
        Me.BtnRel.Text = "Relazione"
        Me.BtnRel.UseVisualStyleBackColor = True
        '
        'lblCategoria
        '
        Me.lblCategoria.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblCategoria.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCategoria.Location = New System.Drawing.Point(264, 48)
        Me.lblCategoria.Name = "lblCategoria"
        Me.lblCategoria.Size = New System.Drawing.Size(340, 18)
        Me.lblCategoria.TabIndex = 3
        Me.lblCategoria.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCodice
        '
        Me.lblCodice.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblCodice.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCodice.Location = New System.Drawing.Point(264, 77)
        Me.lblCodice.Name = "lblCodice"
        Me.lblCodice.Size = New System.Drawing.Size(340, 18)
        Me.lblCodice.TabIndex = 4
        Me.lblCodice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFonte
        '
        Me.lblFonte.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblFonte.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFonte.Location = New System.Drawing.Point(264, 18)
        Me.lblFonte.Name = "lblFonte"
        Me.lblFonte.Size = New System.Drawing.Size(340, 18)
        Me.lblFonte.TabIndex = 2
        Me.lblFonte.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(206, 51)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 13)
        Me.Label3.TabIndex = 73
        Me.Label3.Text = "Categoria"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(218, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 13)
        Me.Label2.TabIndex = 72
        Me.Label2.Text = "Codice"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(224, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 71
        Me.Label1.Text = "Fonte"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrdDescr
        '
        Me.GrdDescr.AllowUserToAddRows = False
        Me.GrdDescr.AllowUserToDeleteRows = False
        Me.GrdDescr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdDescr.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.GrdDescr.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle21.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle21.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdDescr.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle21
        Me.GrdDescr.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrdDescr.ColumnHeadersVisible = False
        Me.GrdDescr.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn13})
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle22.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdDescr.DefaultCellStyle = DataGridViewCellStyle22
        Me.GrdDescr.Location = New System.Drawing.Point(17, 315)
        Me.GrdDescr.Margin = New System.Windows.Forms.Padding(2)
        Me.GrdDescr.MultiSelect = False
        Me.GrdDescr.Name = "GrdDescr"
        Me.GrdDescr.ReadOnly = True
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle23.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle23.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle23.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdDescr.RowHeadersDefaultCellStyle = DataGridViewCellStyle23
        Me.GrdDescr.RowHeadersWidth = 250
        DataGridViewCellStyle24.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdDescr.RowsDefaultCellStyle = DataGridViewCellStyle24
        Me.GrdDescr.RowTemplate.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdDescr.RowTemplate.Height = 50
        Me.GrdDescr.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GrdDescr.Size = New System.Drawing.Size(782, 115)
        Me.GrdDescr.TabIndex = 70
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle25.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle25
        Me.DataGridViewTextBoxColumn13.HeaderText = "Value"
        Me.DataGridViewTextBoxColumn13.MinimumWidth = 200
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.lblFrase)
        Me.Panel1.Controls.Add(Me.lblCategoria)
        Me.Panel1.Controls.Add(Me.lblCodice)
        Me.Panel1.Controls.Add(Me.lblFonte)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.GrdDescr)
        Me.Panel1.Controls.Add(Me.BtnRel)
        Me.Panel1.Controls.Add(Me.PicAzienda)
        Me.Panel1.Controls.Add(Me.PicPar)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(822, 1061)
        Me.Panel1.TabIndex = 0
        '
        'lblFrase
        '
        Me.lblFrase.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFrase.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFrase.Location = New System.Drawing.Point(643, 121)
        Me.lblFrase.Name = "lblFrase"
        Me.lblFrase.Size = New System.Drawing.Size(156, 173)
        Me.lblFrase.TabIndex = 78
        Me.lblFrase.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.AutoScroll = True
        Me.Panel2.Controls.Add(Me.GrdNorme)
        Me.Panel2.Controls.Add(Me.GrdParSpessMassa)
        Me.Panel2.Controls.Add(Me.GrdParMat)
        Me.Panel2.Controls.Add(Me.pnlRw)
        Me.Panel2.Controls.Add(Me.pnlDRw)
        Me.Panel2.Location = New System.Drawing.Point(4, 435)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(815, 617)
        Me.Panel2.TabIndex = 79
        '
        'GrdNorme
        '
        Me.GrdNorme.AllowUserToAddRows = False
        Me.GrdNorme.AllowUserToDeleteRows = False
        Me.GrdNorme.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdNorme.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.GrdNorme.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle26.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle26.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle26.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle26.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle26.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdNorme.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle26
        Me.GrdNorme.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrdNorme.ColumnHeadersVisible = False
        Me.GrdNorme.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn4})
        Me.GrdNorme.Location = New System.Drawing.Point(13, 233)
        Me.GrdNorme.Margin = New System.Windows.Forms.Padding(2)
        Me.GrdNorme.MultiSelect = False
        Me.GrdNorme.Name = "GrdNorme"
        Me.GrdNorme.ReadOnly = True
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle27.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle27.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle27.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle27.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle27.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdNorme.RowHeadersDefaultCellStyle = DataGridViewCellStyle27
        Me.GrdNorme.RowHeadersWidth = 350
        Me.GrdNorme.RowTemplate.Height = 28
        Me.GrdNorme.Size = New System.Drawing.Size(782, 232)
        Me.GrdNorme.TabIndex = 82
        '
        'GrdParSpessMassa
        '
        Me.GrdParSpessMassa.AllowUserToAddRows = False
        Me.GrdParSpessMassa.AllowUserToDeleteRows = False
        Me.GrdParSpessMassa.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.GrdParSpessMassa.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle28.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle28.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle28.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle28.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle28.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdParSpessMassa.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle28
        Me.GrdParSpessMassa.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrdParSpessMassa.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn5, Me.Column1, Me.Column2})
        Me.GrdParSpessMassa.Location = New System.Drawing.Point(13, 151)
        Me.GrdParSpessMassa.Margin = New System.Windows.Forms.Padding(2)
        Me.GrdParSpessMassa.MultiSelect = False
        Me.GrdParSpessMassa.Name = "GrdParSpessMassa"
        Me.GrdParSpessMassa.ReadOnly = True
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle29.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle29.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle29.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle29.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle29.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdParSpessMassa.RowHeadersDefaultCellStyle = DataGridViewCellStyle29
        Me.GrdParSpessMassa.RowHeadersWidth = 250
        Me.GrdParSpessMassa.RowTemplate.Height = 28
        Me.GrdParSpessMassa.Size = New System.Drawing.Size(782, 78)
        Me.GrdParSpessMassa.TabIndex = 80
        '
        'GrdParMat
        '
        Me.GrdParMat.AllowUserToAddRows = False
        Me.GrdParMat.AllowUserToDeleteRows = False
        Me.GrdParMat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdParMat.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.GrdParMat.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GrdParMat.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrdParMat.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn3})
        Me.GrdParMat.Location = New System.Drawing.Point(13, 12)
        Me.GrdParMat.Margin = New System.Windows.Forms.Padding(2)
        Me.GrdParMat.MultiSelect = False
        Me.GrdParMat.Name = "GrdParMat"
        Me.GrdParMat.ReadOnly = True
        Me.GrdParMat.RowHeadersVisible = False
        Me.GrdParMat.RowHeadersWidth = 62
        Me.GrdParMat.RowTemplate.Height = 28
        Me.GrdParMat.Size = New System.Drawing.Size(782, 128)
        Me.GrdParMat.TabIndex = 79
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle30.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle30
        Me.DataGridViewTextBoxColumn1.HeaderText = "Strato"
        Me.DataGridViewTextBoxColumn1.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle31
        Me.DataGridViewTextBoxColumn3.HeaderText = "s [m]"
        Me.DataGridViewTextBoxColumn3.MinimumWidth = 85
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn3.Width = 85
        '
        'pnlDRw
        '
        Me.pnlDRw.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlDRw.AutoScroll = True
        Me.pnlDRw.Controls.Add(Me.GrdDelta)
        Me.pnlDRw.Controls.Add(Me.GrdDeltaRw)
        Me.pnlDRw.Controls.Add(Me.GrdDeltaFono)
        Me.pnlDRw.Controls.Add(Me.GrdRwbase)
        Me.pnlDRw.Controls.Add(Me.ChrRwbase)
        Me.pnlDRw.Controls.Add(Me.ChrDeltaRw)
        Me.pnlDRw.Location = New System.Drawing.Point(8, 474)
        Me.pnlDRw.Name = "pnlDRw"
        Me.pnlDRw.Size = New System.Drawing.Size(787, 953)
        Me.pnlDRw.TabIndex = 81
        '
        'GrdDelta
        '
        Me.GrdDelta.AllowUserToAddRows = False
        Me.GrdDelta.AllowUserToDeleteRows = False
        Me.GrdDelta.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.GrdDelta.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdDelta.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.GrdDelta.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrdDelta.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column5, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn16})
        Me.GrdDelta.Location = New System.Drawing.Point(5, 1225)
        Me.GrdDelta.Margin = New System.Windows.Forms.Padding(2)
        Me.GrdDelta.MultiSelect = False
        Me.GrdDelta.Name = "GrdDelta"
        Me.GrdDelta.ReadOnly = True
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdDelta.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.GrdDelta.RowHeadersVisible = False
        Me.GrdDelta.RowHeadersWidth = 250
        Me.GrdDelta.RowTemplate.Height = 28
        Me.GrdDelta.Size = New System.Drawing.Size(639, 140)
        Me.GrdDelta.TabIndex = 73
        '
        'Column5
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column5.DefaultCellStyle = DataGridViewCellStyle3
        Me.Column5.HeaderText = "Tipo ΔRw"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.Width = 80
        '
        'DataGridViewTextBoxColumn8
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn8.HeaderText = "ΔRw [dB]"
        Me.DataGridViewTextBoxColumn8.MinimumWidth = 80
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.Width = 80
        '
        'DataGridViewTextBoxColumn11
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewTextBoxColumn11.HeaderText = "Δ(Rw+C) [dB]"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        Me.DataGridViewTextBoxColumn11.Width = 80
        '
        'DataGridViewTextBoxColumn16
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn16.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewTextBoxColumn16.HeaderText = "Δ(Rw+Ctr) [dB]"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.ReadOnly = True
        Me.DataGridViewTextBoxColumn16.Width = 80
        '
        'GrdDeltaRw
        '
        Me.GrdDeltaRw.AllowUserToAddRows = False
        Me.GrdDeltaRw.AllowUserToDeleteRows = False
        Me.GrdDeltaRw.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.GrdDeltaRw.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdDeltaRw.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.GrdDeltaRw.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrdDeltaRw.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10})
        Me.GrdDeltaRw.Location = New System.Drawing.Point(80, 718)
        Me.GrdDeltaRw.Margin = New System.Windows.Forms.Padding(2)
        Me.GrdDeltaRw.MultiSelect = False
        Me.GrdDeltaRw.Name = "GrdDeltaRw"
        Me.GrdDeltaRw.ReadOnly = True
        Me.GrdDeltaRw.RowHeadersVisible = False
        Me.GrdDeltaRw.RowHeadersWidth = 62
        Me.GrdDeltaRw.RowTemplate.Height = 28
        Me.GrdDeltaRw.Size = New System.Drawing.Size(211, 455)
        Me.GrdDeltaRw.TabIndex = 70
        '
        'DataGridViewTextBoxColumn9
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridViewTextBoxColumn9.HeaderText = "Hz"
        Me.DataGridViewTextBoxColumn9.MinimumWidth = 90
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn9.Width = 90
        '
        'DataGridViewTextBoxColumn10
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridViewTextBoxColumn10.HeaderText = "ΔR [dB]"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        Me.DataGridViewTextBoxColumn10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn10.Width = 90
        '
        'GrdDeltaFono
        '
        Me.GrdDeltaFono.AllowUserToAddRows = False
        Me.GrdDeltaFono.AllowUserToDeleteRows = False
        Me.GrdDeltaFono.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.GrdDeltaFono.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdDeltaFono.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.GrdDeltaFono.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrdDeltaFono.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn14, Me.DataGridViewTextBoxColumn15})
        Me.GrdDeltaFono.Location = New System.Drawing.Point(5, 548)
        Me.GrdDeltaFono.Margin = New System.Windows.Forms.Padding(2)
        Me.GrdDeltaFono.MultiSelect = False
        Me.GrdDeltaFono.Name = "GrdDeltaFono"
        Me.GrdDeltaFono.ReadOnly = True
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdDeltaFono.RowHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.GrdDeltaFono.RowHeadersWidth = 250
        Me.GrdDeltaFono.RowTemplate.Height = 28
        Me.GrdDeltaFono.Size = New System.Drawing.Size(639, 111)
        Me.GrdDeltaFono.TabIndex = 72
        '
        'DataGridViewTextBoxColumn12
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridViewTextBoxColumn12.HeaderText = "Rw [dB]"
        Me.DataGridViewTextBoxColumn12.MinimumWidth = 80
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.ReadOnly = True
        Me.DataGridViewTextBoxColumn12.Width = 80
        '
        'DataGridViewTextBoxColumn14
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridViewTextBoxColumn14.HeaderText = "C [dB]"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.ReadOnly = True
        Me.DataGridViewTextBoxColumn14.Width = 80
        '
        'DataGridViewTextBoxColumn15
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle14
        Me.DataGridViewTextBoxColumn15.HeaderText = "Ctr [dB]"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.ReadOnly = True
        Me.DataGridViewTextBoxColumn15.Width = 80
        '
        'GrdRwbase
        '
        Me.GrdRwbase.AllowUserToAddRows = False
        Me.GrdRwbase.AllowUserToDeleteRows = False
        Me.GrdRwbase.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.GrdRwbase.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdRwbase.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.GrdRwbase.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrdRwbase.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.Column7, Me.DataGridViewTextBoxColumn7})
        Me.GrdRwbase.Location = New System.Drawing.Point(29, 37)
        Me.GrdRwbase.Margin = New System.Windows.Forms.Padding(2)
        Me.GrdRwbase.MultiSelect = False
        Me.GrdRwbase.Name = "GrdRwbase"
        Me.GrdRwbase.ReadOnly = True
        Me.GrdRwbase.RowHeadersVisible = False
        Me.GrdRwbase.RowHeadersWidth = 62
        Me.GrdRwbase.RowTemplate.Height = 28
        Me.GrdRwbase.Size = New System.Drawing.Size(295, 455)
        Me.GrdRwbase.TabIndex = 41
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle16
        Me.DataGridViewTextBoxColumn2.HeaderText = "Hz"
        Me.DataGridViewTextBoxColumn2.MinimumWidth = 90
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn2.Width = 90
        '
        'Column7
        '
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column7.DefaultCellStyle = DataGridViewCellStyle17
        Me.Column7.HeaderText = "Rbase [dB]"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        Me.Column7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column7.Width = 90
        '
        'DataGridViewTextBoxColumn7
        '
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle18
        Me.DataGridViewTextBoxColumn7.HeaderText = "Rtot [dB]"
        Me.DataGridViewTextBoxColumn7.MinimumWidth = 90
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn7.Width = 90
        '
        'ChrRwbase
        '
        Me.ChrRwbase.BorderlineWidth = 2
        ChartArea5.AxisX.IntervalAutoMode = System.Windows.Forms.DataVisualization.Charting.IntervalAutoMode.VariableCount
        ChartArea5.AxisX.IsLabelAutoFit = False
        ChartArea5.AxisX.LabelStyle.Angle = -90
        ChartArea5.AxisX.LabelStyle.Interval = 0.0R
        ChartArea5.AxisX.LabelStyle.IntervalOffset = 0.0R
        ChartArea5.AxisX.LabelStyle.IntervalOffsetType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea5.AxisX.LabelStyle.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea5.AxisX.Title = "Frequenza [Hz]"
        ChartArea5.AxisX.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea5.AxisY.MajorGrid.Interval = 0.0R
        ChartArea5.AxisY.MajorTickMark.Interval = 0.0R
        ChartArea5.AxisY.Title = "R [dB]"
        ChartArea5.AxisY.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea5.Name = "ChartArea1"
        Me.ChrRwbase.ChartAreas.Add(ChartArea5)
        Legend5.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
        Legend5.Name = "Legend1"
        Me.ChrRwbase.Legends.Add(Legend5)
        Me.ChrRwbase.Location = New System.Drawing.Point(354, 6)
        Me.ChrRwbase.Margin = New System.Windows.Forms.Padding(2)
        Me.ChrRwbase.Name = "ChrRwbase"
        Series5.ChartArea = "ChartArea1"
        Series5.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series5.Legend = "Legend1"
        Series5.Name = "Series1"
        Me.ChrRwbase.Series.Add(Series5)
        Me.ChrRwbase.Size = New System.Drawing.Size(392, 538)
        Me.ChrRwbase.TabIndex = 42
        '
        'ChrDeltaRw
        '
        Me.ChrDeltaRw.BorderlineWidth = 2
        ChartArea6.AxisX.IntervalAutoMode = System.Windows.Forms.DataVisualization.Charting.IntervalAutoMode.VariableCount
        ChartArea6.AxisX.IsLabelAutoFit = False
        ChartArea6.AxisX.LabelStyle.Angle = -90
        ChartArea6.AxisX.LabelStyle.Interval = 0.0R
        ChartArea6.AxisX.LabelStyle.IntervalOffset = 0.0R
        ChartArea6.AxisX.LabelStyle.IntervalOffsetType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea6.AxisX.LabelStyle.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea6.AxisX.Title = "Frequenza [Hz]"
        ChartArea6.AxisX.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea6.AxisY.MajorGrid.Interval = 0.0R
        ChartArea6.AxisY.MajorTickMark.Interval = 0.0R
        ChartArea6.AxisY.Title = "ΔR [dB]"
        ChartArea6.AxisY.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea6.Name = "ChartArea1"
        Me.ChrDeltaRw.ChartAreas.Add(ChartArea6)
        Legend6.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
        Legend6.Enabled = False
        Legend6.Name = "Legend1"
        Me.ChrDeltaRw.Legends.Add(Legend6)
        Me.ChrDeltaRw.Location = New System.Drawing.Point(354, 672)
        Me.ChrDeltaRw.Margin = New System.Windows.Forms.Padding(2)
        Me.ChrDeltaRw.Name = "ChrDeltaRw"
        Series6.ChartArea = "ChartArea1"
        Series6.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series6.Legend = "Legend1"
        Series6.Name = "Series1"
        Me.ChrDeltaRw.Series.Add(Series6)
        Me.ChrDeltaRw.Size = New System.Drawing.Size(392, 551)
        Me.ChrDeltaRw.TabIndex = 71
        '
        'pnlRw
        '
        Me.pnlRw.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlRw.AutoScroll = True
        Me.pnlRw.Controls.Add(Me.GrdRw)
        Me.pnlRw.Controls.Add(Me.ChrRw)
        Me.pnlRw.Controls.Add(Me.GrdFono)
        Me.pnlRw.Location = New System.Drawing.Point(8, 474)
        Me.pnlRw.Name = "pnlRw"
        Me.pnlRw.Size = New System.Drawing.Size(787, 953)
        Me.pnlRw.TabIndex = 78
        '
        'GrdRw
        '
        Me.GrdRw.AllowUserToAddRows = False
        Me.GrdRw.AllowUserToDeleteRows = False
        Me.GrdRw.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.GrdRw.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle32.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle32.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle32.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle32.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle32.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdRw.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle32
        Me.GrdRw.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrdRw.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column3, Me.Column4})
        Me.GrdRw.Location = New System.Drawing.Point(79, 48)
        Me.GrdRw.Margin = New System.Windows.Forms.Padding(2)
        Me.GrdRw.MultiSelect = False
        Me.GrdRw.Name = "GrdRw"
        Me.GrdRw.ReadOnly = True
        Me.GrdRw.RowHeadersVisible = False
        Me.GrdRw.RowHeadersWidth = 62
        Me.GrdRw.RowTemplate.Height = 28
        Me.GrdRw.Size = New System.Drawing.Size(211, 455)
        Me.GrdRw.TabIndex = 41
        '
        'Column3
        '
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle33
        Me.Column3.HeaderText = "Hz"
        Me.Column3.MinimumWidth = 90
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column3.Width = 90
        '
        'Column4
        '
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column4.DefaultCellStyle = DataGridViewCellStyle34
        Me.Column4.HeaderText = "R [dB]"
        Me.Column4.MinimumWidth = 90
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column4.Width = 90
        '
        'ChrRw
        '
        Me.ChrRw.BorderlineWidth = 2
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
        ChartArea4.AxisY.Title = "Rw [dB]"
        ChartArea4.AxisY.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea4.Name = "ChartArea1"
        Me.ChrRw.ChartAreas.Add(ChartArea4)
        Legend4.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
        Legend4.Enabled = False
        Legend4.Name = "Legend1"
        Me.ChrRw.Legends.Add(Legend4)
        Me.ChrRw.Location = New System.Drawing.Point(354, 11)
        Me.ChrRw.Margin = New System.Windows.Forms.Padding(2)
        Me.ChrRw.Name = "ChrRw"
        Series4.ChartArea = "ChartArea1"
        Series4.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series4.IsXValueIndexed = True
        Series4.Legend = "Legend1"
        Series4.Name = "Series1"
        Me.ChrRw.Series.Add(Series4)
        Me.ChrRw.Size = New System.Drawing.Size(392, 538)
        Me.ChrRw.TabIndex = 42
        '
        'GrdFono
        '
        Me.GrdFono.AllowUserToAddRows = False
        Me.GrdFono.AllowUserToDeleteRows = False
        Me.GrdFono.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.GrdFono.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle35.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle35.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle35.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle35.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle35.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdFono.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle35
        Me.GrdFono.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrdFono.ColumnHeadersVisible = False
        Me.GrdFono.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn6})
        Me.GrdFono.Location = New System.Drawing.Point(5, 553)
        Me.GrdFono.Margin = New System.Windows.Forms.Padding(2)
        Me.GrdFono.MultiSelect = False
        Me.GrdFono.Name = "GrdFono"
        Me.GrdFono.ReadOnly = True
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle36.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle36.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle36.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle36.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle36.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdFono.RowHeadersDefaultCellStyle = DataGridViewCellStyle36
        Me.GrdFono.RowHeadersWidth = 250
        Me.GrdFono.RowTemplate.Height = 28
        Me.GrdFono.Size = New System.Drawing.Size(417, 182)
        Me.GrdFono.TabIndex = 69
        '
        'DataGridViewTextBoxColumn6
        '
        DataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle37
        Me.DataGridViewTextBoxColumn6.HeaderText = "Value"
        Me.DataGridViewTextBoxColumn6.MinimumWidth = 80
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Width = 80
        '
        'DataGridViewTextBoxColumn5
        '
        DataGridViewCellStyle38.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle38
        Me.DataGridViewTextBoxColumn5.HeaderText = "Struttura di base"
        Me.DataGridViewTextBoxColumn5.MinimumWidth = 80
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column1
        '
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle19
        Me.Column1.HeaderText = "Rivestimento"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column2
        '
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle20
        Me.Column2.HeaderText = "Totale"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle39.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle39.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle39
        Me.DataGridViewTextBoxColumn4.HeaderText = "Value"
        Me.DataGridViewTextBoxColumn4.MinimumWidth = 200
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'FrmArchElemFreq
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.AutoSize = True
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.ClientSize = New System.Drawing.Size(822, 1061)
        Me.Controls.Add(Me.Panel1)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "FrmArchElemFreq"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dettaglio elemento in frequenza"
        CType(Me.PicAzienda, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicPar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrdDescr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.GrdNorme, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrdParSpessMassa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrdParMat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDRw.ResumeLayout(False)
        CType(Me.GrdDelta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrdDeltaRw, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrdDeltaFono, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrdRwbase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChrRwbase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChrDeltaRw, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRw.ResumeLayout(False)
        CType(Me.GrdRw, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChrRw, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrdFono, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PicAzienda As System.Windows.Forms.PictureBox
    Friend WithEvents PicPar As System.Windows.Forms.PictureBox
    Friend WithEvents BtnRel As System.Windows.Forms.Button
    Friend WithEvents lblCategoria As System.Windows.Forms.Label
    Friend WithEvents lblCodice As System.Windows.Forms.Label
    Friend WithEvents lblFonte As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GrdDescr As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblFrase As System.Windows.Forms.Label
    Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents pnlDRw As System.Windows.Forms.Panel
    Friend WithEvents GrdDelta As System.Windows.Forms.DataGridView
    Friend WithEvents Column5 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn16 As DataGridViewTextBoxColumn
    Friend WithEvents GrdDeltaRw As DataGridView
    Friend WithEvents DataGridViewTextBoxColumn9 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As DataGridViewTextBoxColumn
    Friend WithEvents GrdDeltaFono As DataGridView
    Friend WithEvents DataGridViewTextBoxColumn12 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn15 As DataGridViewTextBoxColumn
    Friend WithEvents GrdRwbase As DataGridView
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents Column7 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As DataGridViewTextBoxColumn
    Friend WithEvents ChrRwbase As DataVisualization.Charting.Chart
    Friend WithEvents ChrDeltaRw As DataVisualization.Charting.Chart
    Friend WithEvents GrdNorme As System.Windows.Forms.DataGridView
    Friend WithEvents GrdParSpessMassa As System.Windows.Forms.DataGridView
    Friend WithEvents GrdParMat As System.Windows.Forms.DataGridView
    Friend WithEvents pnlRw As System.Windows.Forms.Panel
    Friend WithEvents GrdRw As System.Windows.Forms.DataGridView
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ChrRw As DataVisualization.Charting.Chart
    Friend WithEvents GrdFono As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
End Class
