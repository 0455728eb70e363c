Partial Class FrmAssorb
    Inherits MyForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAssorb))
        Dim DataGridViewCellStyle62 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle63 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle64 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle65 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle66 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle67 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle68 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle69 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle70 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle71 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle72 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle73 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle74 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle75 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle76 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle77 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle78 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle79 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle80 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle81 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle82 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle83 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle84 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle85 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle86 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle87 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle88 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle89 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle90 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle91 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle92 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle93 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle94 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle95 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle96 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle97 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle98 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle99 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle100 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle101 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle102 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle103 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle104 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        GrdTxyzd.ReadOnly = True
        DataGridViewCellStyle62.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle62.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle62.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle62.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle62.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle62.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle62.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        GrdTxyzd.RowHeadersDefaultCellStyle = DataGridViewCellStyle62
        GrdTxyzd.RowHeadersWidth = 150
        GrdTxyzd.Size = New System.Drawing.Size(702, 231)
        GrdTxyzd.TabIndex = 3
        GrdTxyzd.TabStop = False
        DataGridViewCellStyle63.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle63.Format = "F2"
        DataGridViewTextBoxColumn67.DefaultCellStyle = DataGridViewCellStyle63
        DataGridViewTextBoxColumn67.HeaderText = "125Hz"
        DataGridViewTextBoxColumn67.MinimumWidth = 10
        DataGridViewTextBoxColumn67.Name = "DataGridViewTextBoxColumn67"
        DataGridViewTextBoxColumn67.ReadOnly = True
        DataGridViewTextBoxColumn67.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn67.Width = 60
        DataGridViewCellStyle64.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle64.Format = "F2"
        DataGridViewTextBoxColumn68.DefaultCellStyle = DataGridViewCellStyle64
        DataGridViewTextBoxColumn68.HeaderText = "250Hz"
        DataGridViewTextBoxColumn68.MinimumWidth = 10
        DataGridViewTextBoxColumn68.Name = "DataGridViewTextBoxColumn68"
        DataGridViewTextBoxColumn68.ReadOnly = True
        DataGridViewTextBoxColumn68.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn68.Width = 60
        DataGridViewCellStyle65.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle65.Format = "F2"
        DataGridViewTextBoxColumn69.DefaultCellStyle = DataGridViewCellStyle65
        DataGridViewTextBoxColumn69.HeaderText = "500Hz"
        DataGridViewTextBoxColumn69.MinimumWidth = 10
        DataGridViewTextBoxColumn69.Name = "DataGridViewTextBoxColumn69"
        DataGridViewTextBoxColumn69.ReadOnly = True
        DataGridViewTextBoxColumn69.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn69.Width = 60
        DataGridViewCellStyle66.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle66.Format = "F2"
        DataGridViewTextBoxColumn70.DefaultCellStyle = DataGridViewCellStyle66
        DataGridViewTextBoxColumn70.HeaderText = "1kHz"
        DataGridViewTextBoxColumn70.MinimumWidth = 10
        DataGridViewTextBoxColumn70.Name = "DataGridViewTextBoxColumn70"
        DataGridViewTextBoxColumn70.ReadOnly = True
        DataGridViewTextBoxColumn70.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn70.Width = 60
        DataGridViewCellStyle67.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle67.Format = "F2"
        DataGridViewTextBoxColumn71.DefaultCellStyle = DataGridViewCellStyle67
        DataGridViewTextBoxColumn71.HeaderText = "2kHz"
        DataGridViewTextBoxColumn71.MinimumWidth = 10
        DataGridViewTextBoxColumn71.Name = "DataGridViewTextBoxColumn71"
        DataGridViewTextBoxColumn71.ReadOnly = True
        DataGridViewTextBoxColumn71.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn71.Width = 60
        DataGridViewCellStyle68.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle68.Format = "F2"
        DataGridViewTextBoxColumn72.DefaultCellStyle = DataGridViewCellStyle68
        DataGridViewTextBoxColumn72.HeaderText = "4kHz"
        DataGridViewTextBoxColumn72.MinimumWidth = 10
        DataGridViewTextBoxColumn72.Name = "DataGridViewTextBoxColumn72"
        DataGridViewTextBoxColumn72.ReadOnly = True
        DataGridViewTextBoxColumn72.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn72.Width = 60
        TabPage9.Controls.Add(Me.chrConfr)
        TabPage9.Location = New System.Drawing.Point(4, 22)
        TabPage9.Name = "TabPage9"
        TabPage9.Padding = New System.Windows.Forms.Padding(3)
        TabPage9.Size = New System.Drawing.Size(724, 261)
        TabPage9.TabIndex = 2
        TabPage9.Text = "Confronto grafico"
        TabPage9.UseVisualStyleBackColor = True
        '
        'chrConfr
        '
        chrConfr.Dock = System.Windows.Forms.DockStyle.Fill
        chrConfr.Location = New System.Drawing.Point(3, 3)
        chrConfr.Name = "chrConfr"
        chrConfr.Size = New System.Drawing.Size(718, 255)
        chrConfr.TabIndex = 9
        '
        'TabPage10
        '
        TabPage10.Controls.Add(Me.GrdTottIrr)
        TabPage10.Controls.Add(Me.GrdConfrTab)
        TabPage10.Location = New System.Drawing.Point(4, 22)
        TabPage10.Name = "TabPage10"
        TabPage10.Padding = New System.Windows.Forms.Padding(3)
        TabPage10.Size = New System.Drawing.Size(724, 261)
        TabPage10.TabIndex = 3
        TabPage10.Text = "Confronto tabellare"
        TabPage10.UseVisualStyleBackColor = True
        '
        'GrdTottIrr
        '
        GrdTottIrr.AllowUserToAddRows = False
        GrdTottIrr.AllowUserToDeleteRows = False
        GrdTottIrr.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GrdTottIrr.BorderStyle = System.Windows.Forms.BorderStyle.None
        GrdTottIrr.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        GrdTottIrr.ColumnHeadersVisible = False
        GrdTottIrr.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {DataGridViewTextBoxColumn78})
        DataGridViewCellStyle69.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle69.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle69.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle69.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle69.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle69.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle69.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        GrdTottIrr.DefaultCellStyle = DataGridViewCellStyle69
        GrdTottIrr.Location = New System.Drawing.Point(4, 127)
        GrdTottIrr.Name = "GrdTottIrr"
        GrdTottIrr.ReadOnly = True
        GrdTottIrr.RowHeadersWidth = 220
        GrdTottIrr.Size = New System.Drawing.Size(700, 138)
        GrdTottIrr.TabIndex = 2
        GrdTottIrr.TabStop = False
        '
        'DataGridViewTextBoxColumn78
        '
        DataGridViewTextBoxColumn78.HeaderText = "Column14"
        DataGridViewTextBoxColumn78.MinimumWidth = 8
        DataGridViewTextBoxColumn78.Name = "DataGridViewTextBoxColumn78"
        DataGridViewTextBoxColumn78.ReadOnly = True
        DataGridViewTextBoxColumn78.Width = 70
        '
        'GrdConfrTab
        '
        GrdConfrTab.AllowUserToAddRows = False
        GrdConfrTab.AllowUserToDeleteRows = False
        GrdConfrTab.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GrdConfrTab.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        GrdConfrTab.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle70.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle70.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle70.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle70.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle70.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle70.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle70.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        GrdConfrTab.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle70
        GrdConfrTab.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        GrdConfrTab.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Column18, Column19, Column20, Column21, Column22, Column23})
        DataGridViewCellStyle71.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle71.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle71.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle71.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle71.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle71.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle71.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        GrdConfrTab.DefaultCellStyle = DataGridViewCellStyle71
        GrdConfrTab.Location = New System.Drawing.Point(4, 3)
        GrdConfrTab.Name = "GrdConfrTab"
        GrdConfrTab.RowHeadersWidth = 250
        GrdConfrTab.Size = New System.Drawing.Size(700, 120)
        GrdConfrTab.TabIndex = 1
        GrdConfrTab.TabStop = False
        '
        'Column18
        '
        Column18.HeaderText = "125Hz"
        Column18.MinimumWidth = 10
        Column18.Name = "Column18"
        Column18.ReadOnly = True
        Column18.Width = 60
        '
        'Column19
        '
        Column19.HeaderText = "250Hz"
        Column19.MinimumWidth = 10
        Column19.Name = "Column19"
        Column19.ReadOnly = True
        Column19.Width = 60
        '
        'Column20
        '
        Column20.HeaderText = "500Hz"
        Column20.MinimumWidth = 10
        Column20.Name = "Column20"
        Column20.ReadOnly = True
        Column20.Width = 60
        '
        'Column21
        '
        Column21.HeaderText = "1kHz"
        Column21.MinimumWidth = 10
        Column21.Name = "Column21"
        Column21.ReadOnly = True
        Column21.Width = 60
        '
        'Column22
        '
        Column22.HeaderText = "2kHz"
        Column22.MinimumWidth = 10
        Column22.Name = "Column22"
        Column22.ReadOnly = True
        Column22.Width = 60
        '
        'Column23
        '
        Column23.HeaderText = "4kHz"
        Column23.MinimumWidth = 10
        Column23.Name = "Column23"
        Column23.ReadOnly = True
        Column23.Width = 60
        '
        'GroupBox17
        '
        GroupBox17.Controls.Add(Me.BtnInfoDelta)
        GroupBox17.Controls.Add(Me.BtnApriDelta)
        GroupBox17.Controls.Add(Me.GrdDelta)
        GroupBox17.Location = New System.Drawing.Point(3, 276)
        GroupBox17.Name = "GroupBox17"
        GroupBox17.Size = New System.Drawing.Size(560, 341)
        GroupBox17.TabIndex = 5
        GroupBox17.TabStop = False
        GroupBox17.Text = "Coefficienti di dispersione delle superfici"
        '
        'BtnInfoDelta
        '
        BtnInfoDelta.BackColor = System.Drawing.Color.White
        BtnInfoDelta.FlatAppearance.BorderColor = System.Drawing.Color.White
        BtnInfoDelta.FlatAppearance.BorderSize = 0
        BtnInfoDelta.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        BtnInfoDelta.ForeColor = System.Drawing.Color.Transparent
        BtnInfoDelta.Image = CType(resources.GetObject("BtnInfoDelta.Image"), System.Drawing.Image)
        BtnInfoDelta.Location = New System.Drawing.Point(95, 22)
        BtnInfoDelta.Name = "BtnInfoDelta"
        BtnInfoDelta.Size = New System.Drawing.Size(32, 35)
        BtnInfoDelta.TabIndex = 6
        BtnInfoDelta.UseVisualStyleBackColor = False
        '
        'BtnApriDelta
        '
        BtnApriDelta.Location = New System.Drawing.Point(9, 19)
        BtnApriDelta.Name = "BtnApriDelta"
        BtnApriDelta.Size = New System.Drawing.Size(80, 40)
        BtnApriDelta.TabIndex = 5
        BtnApriDelta.Text = "Apri da archivio"
        BtnApriDelta.UseVisualStyleBackColor = True
        '
        'GrdDelta
        '
        GrdDelta.AllowUserToAddRows = False
        GrdDelta.AllowUserToDeleteRows = False
        GrdDelta.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GrdDelta.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        GrdDelta.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle72.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle72.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle72.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle72.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle72.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle72.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle72.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        GrdDelta.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle72
        GrdDelta.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        GrdDelta.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {DataGridViewTextBoxColumn66, DataGridViewTextBoxColumn73, DataGridViewTextBoxColumn74, DataGridViewTextBoxColumn75, DataGridViewTextBoxColumn76, DataGridViewTextBoxColumn77, Column17})
        DataGridViewCellStyle73.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle73.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle73.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle73.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle73.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle73.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle73.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        GrdDelta.DefaultCellStyle = DataGridViewCellStyle73
        GrdDelta.Location = New System.Drawing.Point(9, 70)
        GrdDelta.Name = "GrdDelta"
        DataGridViewCellStyle74.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle74.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle74.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle74.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle74.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle74.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle74.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        GrdDelta.RowHeadersDefaultCellStyle = DataGridViewCellStyle74
        GrdDelta.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        GrdDelta.Size = New System.Drawing.Size(545, 263)
        GrdDelta.TabIndex = 4
        GrdDelta.TabStop = False
        '
        'DataGridViewTextBoxColumn66
        '
        DataGridViewCellStyle75.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle75.Format = "F2"
        DataGridViewTextBoxColumn66.DefaultCellStyle = DataGridViewCellStyle75
        DataGridViewTextBoxColumn66.HeaderText = "125Hz"
        DataGridViewTextBoxColumn66.MinimumWidth = 10
        DataGridViewTextBoxColumn66.Name = "DataGridViewTextBoxColumn66"
        DataGridViewTextBoxColumn66.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn66.Width = 60
        '
        'DataGridViewTextBoxColumn73
        '
        DataGridViewCellStyle76.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle76.Format = "F2"
        DataGridViewTextBoxColumn73.DefaultCellStyle = DataGridViewCellStyle76
        DataGridViewTextBoxColumn73.HeaderText = "250Hz"
        DataGridViewTextBoxColumn73.MinimumWidth = 10
        DataGridViewTextBoxColumn73.Name = "DataGridViewTextBoxColumn73"
        DataGridViewTextBoxColumn73.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn73.Width = 60
        '
        'DataGridViewTextBoxColumn74
        '
        DataGridViewCellStyle77.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle77.Format = "F2"
        DataGridViewTextBoxColumn74.DefaultCellStyle = DataGridViewCellStyle77
        DataGridViewTextBoxColumn74.HeaderText = "500Hz"
        DataGridViewTextBoxColumn74.MinimumWidth = 10
        DataGridViewTextBoxColumn74.Name = "DataGridViewTextBoxColumn74"
        DataGridViewTextBoxColumn74.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn74.Width = 60
        '
        'DataGridViewTextBoxColumn75
        '
        DataGridViewCellStyle78.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle78.Format = "F2"
        DataGridViewTextBoxColumn75.DefaultCellStyle = DataGridViewCellStyle78
        DataGridViewTextBoxColumn75.HeaderText = "1kHz"
        DataGridViewTextBoxColumn75.MinimumWidth = 10
        DataGridViewTextBoxColumn75.Name = "DataGridViewTextBoxColumn75"
        DataGridViewTextBoxColumn75.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn75.Width = 60
        '
        'DataGridViewTextBoxColumn76
        '
        DataGridViewCellStyle79.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle79.Format = "F2"
        DataGridViewTextBoxColumn76.DefaultCellStyle = DataGridViewCellStyle79
        DataGridViewTextBoxColumn76.HeaderText = "2kHz"
        DataGridViewTextBoxColumn76.MinimumWidth = 10
        DataGridViewTextBoxColumn76.Name = "DataGridViewTextBoxColumn76"
        DataGridViewTextBoxColumn76.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn76.Width = 60
        '
        'DataGridViewTextBoxColumn77
        '
        DataGridViewCellStyle80.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle80.Format = "F2"
        DataGridViewTextBoxColumn77.DefaultCellStyle = DataGridViewCellStyle80
        DataGridViewTextBoxColumn77.HeaderText = "4kHz"
        DataGridViewTextBoxColumn77.MinimumWidth = 10
        DataGridViewTextBoxColumn77.Name = "DataGridViewTextBoxColumn77"
        DataGridViewTextBoxColumn77.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn77.Width = 60
        '
        'Column17
        '
        DataGridViewCellStyle81.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle81.NullValue = "Salva"
        Column17.DefaultCellStyle = DataGridViewCellStyle81
        Column17.HeaderText = ""
        Column17.MinimumWidth = 8
        Column17.Name = "Column17"
        Column17.Width = 80
        '
        'TabMis
        '
        TabMis.Controls.Add(Me.TlpMis)
        TabMis.Location = New System.Drawing.Point(4, 22)
        TabMis.Margin = New System.Windows.Forms.Padding(2)
        TabMis.Name = "TabMis"
        TabMis.Size = New System.Drawing.Size(1311, 617)
        TabMis.TabIndex = 5
        TabMis.Text = "Tempo di riverberazione misurato"
        TabMis.UseVisualStyleBackColor = True
        '
        'TlpMis
        '
        TlpMis.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TlpMis.ColumnCount = 2
        TlpMis.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TlpMis.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TlpMis.Controls.Add(Me.GroupBox18, 0, 2)
        TlpMis.Controls.Add(Me.TabTmis, 1, 2)
        TlpMis.Controls.Add(Me.GroupBox19, 0, 1)
        TlpMis.Controls.Add(Me.Panel4, 0, 0)
        TlpMis.Location = New System.Drawing.Point(-1, 0)
        TlpMis.Name = "TlpMis"
        TlpMis.RowCount = 3
        TlpMis.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        TlpMis.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        TlpMis.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        TlpMis.Size = New System.Drawing.Size(1312, 619)
        TlpMis.TabIndex = 26
        '
        'GroupBox18
        '
        GroupBox18.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        GroupBox18.Controls.Add(Me.GrdStruttMis)
        GroupBox18.Controls.Add(Me.BtnElimMis)
        GroupBox18.Location = New System.Drawing.Point(3, 342)
        GroupBox18.Name = "GroupBox18"
        GroupBox18.Size = New System.Drawing.Size(653, 274)
        GroupBox18.TabIndex = 24
        GroupBox18.TabStop = False
        GroupBox18.Text = "Superficie di assorbimento equivalente delle persone"
        '
        'GrdStruttMis
        '
        GrdStruttMis.AllowUserToAddRows = False
        GrdStruttMis.AllowUserToDeleteRows = False
        GrdStruttMis.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GrdStruttMis.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        GrdStruttMis.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle82.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle82.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle82.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle82.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle82.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle82.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle82.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        GrdStruttMis.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle82
        GrdStruttMis.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        GrdStruttMis.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {DataGridViewTextBoxColumn85, DataGridViewTextBoxColumn86, DataGridViewTextBoxColumn87, DataGridViewTextBoxColumn88, DataGridViewTextBoxColumn89, DataGridViewTextBoxColumn90, DataGridViewTextBoxColumn91})
        DataGridViewCellStyle83.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle83.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle83.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle83.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle83.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle83.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle83.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        GrdStruttMis.DefaultCellStyle = DataGridViewCellStyle83
        GrdStruttMis.Location = New System.Drawing.Point(14, 30)
        GrdStruttMis.Name = "GrdStruttMis"
        DataGridViewCellStyle84.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle84.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle84.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle84.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle84.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle84.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle84.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        GrdStruttMis.RowHeadersDefaultCellStyle = DataGridViewCellStyle84
        GrdStruttMis.RowHeadersWidth = 160
        GrdStruttMis.Size = New System.Drawing.Size(624, 187)
        GrdStruttMis.TabIndex = 1
        GrdStruttMis.TabStop = False
        '
        'DataGridViewTextBoxColumn85
        '
        DataGridViewCellStyle85.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle85.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewTextBoxColumn85.DefaultCellStyle = DataGridViewCellStyle85
        DataGridViewTextBoxColumn85.HeaderText = "A / Nr"
        DataGridViewTextBoxColumn85.MinimumWidth = 10
        DataGridViewTextBoxColumn85.Name = "DataGridViewTextBoxColumn85"
        DataGridViewTextBoxColumn85.ToolTipText = "Area o Numero"
        DataGridViewTextBoxColumn85.Width = 60
        '
        'DataGridViewTextBoxColumn86
        '
        DataGridViewCellStyle86.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle86.Format = "F2"
        DataGridViewTextBoxColumn86.DefaultCellStyle = DataGridViewCellStyle86
        DataGridViewTextBoxColumn86.HeaderText = "125Hz"
        DataGridViewTextBoxColumn86.MinimumWidth = 10
        DataGridViewTextBoxColumn86.Name = "DataGridViewTextBoxColumn86"
        DataGridViewTextBoxColumn86.ReadOnly = True
        DataGridViewTextBoxColumn86.Width = 60
        '
        'DataGridViewTextBoxColumn87
        '
        DataGridViewCellStyle87.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle87.Format = "F2"
        DataGridViewTextBoxColumn87.DefaultCellStyle = DataGridViewCellStyle87
        DataGridViewTextBoxColumn87.HeaderText = "250Hz"
        DataGridViewTextBoxColumn87.MinimumWidth = 10
        DataGridViewTextBoxColumn87.Name = "DataGridViewTextBoxColumn87"
        DataGridViewTextBoxColumn87.ReadOnly = True
        DataGridViewTextBoxColumn87.Width = 60
        '
        'DataGridViewTextBoxColumn88
        '
        DataGridViewCellStyle88.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle88.Format = "F2"
        DataGridViewTextBoxColumn88.DefaultCellStyle = DataGridViewCellStyle88
        DataGridViewTextBoxColumn88.HeaderText = "500Hz"
        DataGridViewTextBoxColumn88.MinimumWidth = 10
        DataGridViewTextBoxColumn88.Name = "DataGridViewTextBoxColumn88"
        DataGridViewTextBoxColumn88.ReadOnly = True
        DataGridViewTextBoxColumn88.Width = 60
        '
        'DataGridViewTextBoxColumn89
        '
        DataGridViewCellStyle89.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle89.Format = "F2"
        DataGridViewTextBoxColumn89.DefaultCellStyle = DataGridViewCellStyle89
        DataGridViewTextBoxColumn89.HeaderText = "1kHz"
        DataGridViewTextBoxColumn89.MinimumWidth = 10
        DataGridViewTextBoxColumn89.Name = "DataGridViewTextBoxColumn89"
        DataGridViewTextBoxColumn89.ReadOnly = True
        DataGridViewTextBoxColumn89.Width = 60
        '
        'DataGridViewTextBoxColumn90
        '
        DataGridViewCellStyle90.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle90.Format = "F2"
        DataGridViewTextBoxColumn90.DefaultCellStyle = DataGridViewCellStyle90
        DataGridViewTextBoxColumn90.HeaderText = "2kHz"
        DataGridViewTextBoxColumn90.MinimumWidth = 10
        DataGridViewTextBoxColumn90.Name = "DataGridViewTextBoxColumn90"
        DataGridViewTextBoxColumn90.ReadOnly = True
        DataGridViewTextBoxColumn90.Width = 60
        '
        'DataGridViewTextBoxColumn91
        '
        DataGridViewCellStyle91.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle91.Format = "F2"
        DataGridViewTextBoxColumn91.DefaultCellStyle = DataGridViewCellStyle91
        DataGridViewTextBoxColumn91.HeaderText = "4kHz"
        DataGridViewTextBoxColumn91.MinimumWidth = 10
        DataGridViewTextBoxColumn91.Name = "DataGridViewTextBoxColumn91"
        DataGridViewTextBoxColumn91.ReadOnly = True
        DataGridViewTextBoxColumn91.Width = 60
        '
        'BtnElimMis
        '
        BtnElimMis.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        BtnElimMis.Enabled = False
        BtnElimMis.Location = New System.Drawing.Point(555, 223)
        BtnElimMis.Name = "BtnElimMis"
        BtnElimMis.Size = New System.Drawing.Size(80, 40)
        BtnElimMis.TabIndex = 0
        BtnElimMis.Text = "Elimina"
        BtnElimMis.UseVisualStyleBackColor = True
        '
        'TabTmis
        '
        TabTmis.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TabTmis.Controls.Add(Me.TabPage11)
        TabTmis.Controls.Add(Me.TabPage12)
        TabTmis.Location = New System.Drawing.Point(662, 342)
        TabTmis.Name = "TabTmis"
        TabTmis.SelectedIndex = 0
        TabTmis.Size = New System.Drawing.Size(647, 274)
        TabTmis.TabIndex = 20
        '
        'TabPage11
        '
        TabPage11.Controls.Add(Me.chrTmis)
        TabPage11.Location = New System.Drawing.Point(4, 22)
        TabPage11.Name = "TabPage11"
        TabPage11.Padding = New System.Windows.Forms.Padding(3)
        TabPage11.Size = New System.Drawing.Size(639, 248)
        TabPage11.TabIndex = 0
        TabPage11.Text = "Visualizzazione grafica"
        TabPage11.UseVisualStyleBackColor = True
        '
        'chrTmis
        '
        chrTmis.Dock = System.Windows.Forms.DockStyle.Fill
        chrTmis.Location = New System.Drawing.Point(3, 3)
        chrTmis.Name = "chrTmis"
        chrTmis.Size = New System.Drawing.Size(633, 242)
        chrTmis.TabIndex = 1
        '
        'TabPage12
        '
        TabPage12.Controls.Add(Me.GrdTottMis)
        TabPage12.Controls.Add(Me.GrdTcalc)
        TabPage12.Location = New System.Drawing.Point(4, 22)
        TabPage12.Name = "TabPage12"
        TabPage12.Padding = New System.Windows.Forms.Padding(3)
        TabPage12.Size = New System.Drawing.Size(639, 248)
        TabPage12.TabIndex = 1
        TabPage12.Text = "Visualizzazione tabellare"
        TabPage12.UseVisualStyleBackColor = True
        '
        'GrdTottMis
        '
        GrdTottMis.AllowUserToAddRows = False
        GrdTottMis.AllowUserToDeleteRows = False
        GrdTottMis.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        GrdTottMis.BorderStyle = System.Windows.Forms.BorderStyle.None
        GrdTottMis.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        GrdTottMis.ColumnHeadersVisible = False
        GrdTottMis.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {DataGridViewTextBoxColumn79})
        DataGridViewCellStyle92.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle92.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle92.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle92.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle92.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle92.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle92.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        GrdTottMis.DefaultCellStyle = DataGridViewCellStyle92
        GrdTottMis.Location = New System.Drawing.Point(4, 88)
        GrdTottMis.Name = "GrdTottMis"
        GrdTottMis.ReadOnly = True
        GrdTottMis.RowHeadersWidth = 250
        GrdTottMis.Size = New System.Drawing.Size(370, 154)
        GrdTottMis.TabIndex = 22
        GrdTottMis.TabStop = False
        '
        'DataGridViewTextBoxColumn79
        '
        DataGridViewTextBoxColumn79.HeaderText = "Column14"
        DataGridViewTextBoxColumn79.MinimumWidth = 8
        DataGridViewTextBoxColumn79.Name = "DataGridViewTextBoxColumn79"
        DataGridViewTextBoxColumn79.ReadOnly = True
        DataGridViewTextBoxColumn79.Width = 70
        '
        'GrdTcalc
        '
        GrdTcalc.AllowUserToAddRows = False
        GrdTcalc.AllowUserToDeleteRows = False
        GrdTcalc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GrdTcalc.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllHeaders
        GrdTcalc.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle93.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle93.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle93.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle93.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle93.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle93.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle93.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        GrdTcalc.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle93
        GrdTcalc.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        GrdTcalc.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {DataGridViewTextBoxColumn80, DataGridViewTextBoxColumn81, DataGridViewTextBoxColumn82, DataGridViewTextBoxColumn83, DataGridViewTextBoxColumn84, DataGridViewTextBoxColumn99})
        DataGridViewCellStyle94.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle94.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle94.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle94.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle94.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle94.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle94.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        GrdTcalc.DefaultCellStyle = DataGridViewCellStyle94
        GrdTcalc.Location = New System.Drawing.Point(4, 3)
        GrdTcalc.Name = "GrdTcalc"
        GrdTcalc.ReadOnly = True
        GrdTcalc.RowHeadersWidth = 250
        GrdTcalc.Size = New System.Drawing.Size(629, 82)
        GrdTcalc.TabIndex = 21
        GrdTcalc.TabStop = False
        '
        'DataGridViewTextBoxColumn80
        '
        DataGridViewTextBoxColumn80.HeaderText = "125Hz"
        DataGridViewTextBoxColumn80.MinimumWidth = 8
        DataGridViewTextBoxColumn80.Name = "DataGridViewTextBoxColumn80"
        DataGridViewTextBoxColumn80.ReadOnly = True
        DataGridViewTextBoxColumn80.Width = 70
        '
        'DataGridViewTextBoxColumn81
        '
        DataGridViewTextBoxColumn81.HeaderText = "250Hz"
        DataGridViewTextBoxColumn81.MinimumWidth = 8
        DataGridViewTextBoxColumn81.Name = "DataGridViewTextBoxColumn81"
        DataGridViewTextBoxColumn81.ReadOnly = True
        DataGridViewTextBoxColumn81.Width = 70
        '
        'DataGridViewTextBoxColumn82
        '
        DataGridViewTextBoxColumn82.HeaderText = "500Hz"
        DataGridViewTextBoxColumn82.MinimumWidth = 8
        DataGridViewTextBoxColumn82.Name = "DataGridViewTextBoxColumn82"
        DataGridViewTextBoxColumn82.ReadOnly = True
        DataGridViewTextBoxColumn82.Width = 70
        '
        'DataGridViewTextBoxColumn83
        '
        DataGridViewTextBoxColumn83.HeaderText = "1kHz"
        DataGridViewTextBoxColumn83.MinimumWidth = 8
        DataGridViewTextBoxColumn83.Name = "DataGridViewTextBoxColumn83"
        DataGridViewTextBoxColumn83.ReadOnly = True
        DataGridViewTextBoxColumn83.Width = 70
        '
        'DataGridViewTextBoxColumn84
        '
        DataGridViewTextBoxColumn84.HeaderText = "2kHz"
        DataGridViewTextBoxColumn84.MinimumWidth = 8
        DataGridViewTextBoxColumn84.Name = "DataGridViewTextBoxColumn84"
        DataGridViewTextBoxColumn84.ReadOnly = True
        DataGridViewTextBoxColumn84.Width = 70
        '
        'DataGridViewTextBoxColumn99
        '
        DataGridViewTextBoxColumn99.HeaderText = "4kHz"
        DataGridViewTextBoxColumn99.MinimumWidth = 8
        DataGridViewTextBoxColumn99.Name = "DataGridViewTextBoxColumn99"
        DataGridViewTextBoxColumn99.ReadOnly = True
        DataGridViewTextBoxColumn99.Width = 70
        '
        'GroupBox19
        '
        GroupBox19.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TlpMis.SetColumnSpan(GroupBox19, 2)
        GroupBox19.Controls.Add(Me.cboCatMis)
        GroupBox19.Controls.Add(Me.btnUteMis)
        GroupBox19.Controls.Add(Me.chrAlphaMis)
        GroupBox19.Controls.Add(Me.grdElemMis)
        GroupBox19.Controls.Add(Me.btnAggMis)
        GroupBox19.Controls.Add(Me.PnlAreaMis)
        GroupBox19.Controls.Add(Me.PnlNrMis)
        GroupBox19.Location = New System.Drawing.Point(3, 64)
        GroupBox19.Name = "GroupBox19"
        GroupBox19.Size = New System.Drawing.Size(1306, 272)
        GroupBox19.TabIndex = 23
        GroupBox19.TabStop = False
        GroupBox19.Text = "Definizione superfici ed elementi"
        '
        'cboCatMis
        '
        cboCatMis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboCatMis.FormattingEnabled = True
        cboCatMis.Items.AddRange(New Object() {"Pavimenti", "Soffitti", "Pareti", "Buffles", "Risuonatori", "Elementi umani", "Elementi di arredo", "Varie", "Materiali utente"})
        cboCatMis.Location = New System.Drawing.Point(12, 19)
        cboCatMis.Name = "cboCatMis"
        cboCatMis.Size = New System.Drawing.Size(236, 21)
        cboCatMis.TabIndex = 17
        '
        'btnUteMis
        '
        btnUteMis.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        btnUteMis.Location = New System.Drawing.Point(445, 226)
        btnUteMis.Name = "btnUteMis"
        btnUteMis.Size = New System.Drawing.Size(104, 41)
        btnUteMis.TabIndex = 16
        btnUteMis.Text = "Superfici/elementi utente"
        btnUteMis.UseVisualStyleBackColor = True
        '
        'grdElemMis
        '
        grdElemMis.AllowUserToAddRows = False
        grdElemMis.AllowUserToDeleteRows = False
        grdElemMis.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        grdElemMis.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        grdElemMis.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle95.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle95.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle95.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle95.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle95.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle95.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle95.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        grdElemMis.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle95
        grdElemMis.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        grdElemMis.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {DataGridViewTextBoxColumn92, DataGridViewTextBoxColumn93, DataGridViewTextBoxColumn94, DataGridViewTextBoxColumn95, DataGridViewTextBoxColumn96, DataGridViewTextBoxColumn97, DataGridViewTextBoxColumn98})
        DataGridViewCellStyle96.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle96.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle96.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle96.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle96.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle96.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle96.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        grdElemMis.DefaultCellStyle = DataGridViewCellStyle96
        grdElemMis.Location = New System.Drawing.Point(12, 46)
        grdElemMis.Name = "grdElemMis"
        grdElemMis.ReadOnly = True
        DataGridViewCellStyle97.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle97.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle97.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle97.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle97.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle97.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle97.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        grdElemMis.RowHeadersDefaultCellStyle = DataGridViewCellStyle97
        grdElemMis.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        grdElemMis.Size = New System.Drawing.Size(623, 173)
        grdElemMis.TabIndex = 2
        grdElemMis.TabStop = False
        '
        'DataGridViewTextBoxColumn92
        '
        DataGridViewCellStyle98.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewTextBoxColumn92.DefaultCellStyle = DataGridViewCellStyle98
        DataGridViewTextBoxColumn92.HeaderText = "Descrizione"
        DataGridViewTextBoxColumn92.MinimumWidth = 10
        DataGridViewTextBoxColumn92.Name = "DataGridViewTextBoxColumn92"
        DataGridViewTextBoxColumn92.ReadOnly = True
        DataGridViewTextBoxColumn92.Width = 160
        '
        'DataGridViewTextBoxColumn93
        '
        DataGridViewCellStyle99.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle99.Format = "F2"
        DataGridViewTextBoxColumn93.DefaultCellStyle = DataGridViewCellStyle99
        DataGridViewTextBoxColumn93.HeaderText = "125Hz"
        DataGridViewTextBoxColumn93.MinimumWidth = 10
        DataGridViewTextBoxColumn93.Name = "DataGridViewTextBoxColumn93"
        DataGridViewTextBoxColumn93.ReadOnly = True
        DataGridViewTextBoxColumn93.Width = 60
        '
        'DataGridViewTextBoxColumn94
        '
        DataGridViewCellStyle100.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle100.Format = "F2"
        DataGridViewTextBoxColumn94.DefaultCellStyle = DataGridViewCellStyle100
        DataGridViewTextBoxColumn94.HeaderText = "250Hz"
        DataGridViewTextBoxColumn94.MinimumWidth = 10
        DataGridViewTextBoxColumn94.Name = "DataGridViewTextBoxColumn94"
        DataGridViewTextBoxColumn94.ReadOnly = True
        DataGridViewTextBoxColumn94.Width = 60
        '
        'DataGridViewTextBoxColumn95
        '
        DataGridViewCellStyle101.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle101.Format = "F2"
        DataGridViewTextBoxColumn95.DefaultCellStyle = DataGridViewCellStyle101
        DataGridViewTextBoxColumn95.HeaderText = "500Hz"
        DataGridViewTextBoxColumn95.MinimumWidth = 10
        DataGridViewTextBoxColumn95.Name = "DataGridViewTextBoxColumn95"
        DataGridViewTextBoxColumn95.ReadOnly = True
        DataGridViewTextBoxColumn95.Width = 60
        '
        'DataGridViewTextBoxColumn96
        '
        DataGridViewCellStyle102.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle102.Format = "F2"
        DataGridViewTextBoxColumn96.DefaultCellStyle = DataGridViewCellStyle102
        DataGridViewTextBoxColumn96.HeaderText = "1kHz"
        DataGridViewTextBoxColumn96.MinimumWidth = 10
        DataGridViewTextBoxColumn96.Name = "DataGridViewTextBoxColumn96"
        DataGridViewTextBoxColumn96.ReadOnly = True
        DataGridViewTextBoxColumn96.Width = 60
        '
        'DataGridViewTextBoxColumn97
        '
        DataGridViewCellStyle103.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle103.Format = "F2"
        DataGridViewTextBoxColumn97.DefaultCellStyle = DataGridViewCellStyle103
        DataGridViewTextBoxColumn97.HeaderText = "2kHz"
        DataGridViewTextBoxColumn97.MinimumWidth = 10
        DataGridViewTextBoxColumn97.Name = "DataGridViewTextBoxColumn97"
        DataGridViewTextBoxColumn97.ReadOnly = True
        DataGridViewTextBoxColumn97.Width = 60
        '
        'DataGridViewTextBoxColumn98
        '
        DataGridViewCellStyle104.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle104.Format = "F2"
        DataGridViewTextBoxColumn98.DefaultCellStyle = DataGridViewCellStyle104
        DataGridViewTextBoxColumn98.HeaderText = "4kHz"
        DataGridViewTextBoxColumn98.MinimumWidth = 10
        DataGridViewTextBoxColumn98.Name = "DataGridViewTextBoxColumn98"
        DataGridViewTextBoxColumn98.ReadOnly = True
        DataGridViewTextBoxColumn98.Width = 60
        '
        'btnAggMis
        '
        btnAggMis.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        btnAggMis.Location = New System.Drawing.Point(555, 226)
        btnAggMis.Name = "btnAggMis"
        btnAggMis.Size = New System.Drawing.Size(80, 40)
        btnAggMis.TabIndex = 1
        btnAggMis.Text = "Aggiungi"
        btnAggMis.UseVisualStyleBackColor = True
        '
        'PnlAreaMis
        '
        PnlAreaMis.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        PnlAreaMis.Controls.Add(Me.Label71)
        PnlAreaMis.Controls.Add(Me.txtAreaMis)
        PnlAreaMis.Controls.Add(Me.Label72)
        PnlAreaMis.Location = New System.Drawing.Point(15, 230)
        PnlAreaMis.Name = "PnlAreaMis"
        PnlAreaMis.Size = New System.Drawing.Size(160, 35)
        PnlAreaMis.TabIndex = 11
        '
        'Label71
        '
        Label71.AutoSize = True
        Label71.Location = New System.Drawing.Point(129, 10)
        Label71.Name = "Label71"
        Label71.Size = New System.Drawing.Size(18, 13)
        Label71.TabIndex = 7
        Label71.Text = "m²"
        '
        'txtAreaMis
        '
        txtAreaMis.Location = New System.Drawing.Point(73, 6)
        txtAreaMis.Name = "txtAreaMis"
    End Sub

End Class
